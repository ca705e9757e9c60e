<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ManualActivationForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.HardwareIdLabel = New System.Windows.Forms.Label()
        Me.HardwareIdTextBox = New System.Windows.Forms.TextBox()
        Me.HardwareIdHintLabel = New System.Windows.Forms.Label()
        Me.InstructionsTextBox = New System.Windows.Forms.TextBox()
        Me.UrlTextBox = New System.Windows.Forms.TextBox()
        Me.WebLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'HardwareIdLabel
        '
        Me.HardwareIdLabel.AutoSize = True
        Me.HardwareIdLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.HardwareIdLabel.Location = New System.Drawing.Point(12, 12)
        Me.HardwareIdLabel.Name = "HardwareIdLabel"
        Me.HardwareIdLabel.Size = New System.Drawing.Size(84, 15)
        Me.HardwareIdLabel.TabIndex = 0
        Me.HardwareIdLabel.Text = "Hardware ID:"
        '
        'HardwareIdTextBox
        '
        Me.HardwareIdTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HardwareIdTextBox.Location = New System.Drawing.Point(15, 32)
        Me.HardwareIdTextBox.Name = "HardwareIdTextBox"
        Me.HardwareIdTextBox.ReadOnly = True
        Me.HardwareIdTextBox.Size = New System.Drawing.Size(490, 20)
        Me.HardwareIdTextBox.TabIndex = 1
        '
        'HardwareIdHintLabel
        '
        Me.HardwareIdHintLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HardwareIdHintLabel.ForeColor = System.Drawing.Color.DimGray
        Me.HardwareIdHintLabel.Location = New System.Drawing.Point(12, 56)
        Me.HardwareIdHintLabel.Name = "HardwareIdHintLabel"
        Me.HardwareIdHintLabel.Size = New System.Drawing.Size(493, 18)
        Me.HardwareIdHintLabel.TabIndex = 2
        '
        'InstructionsTextBox
        '
        Me.InstructionsTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstructionsTextBox.Location = New System.Drawing.Point(15, 80)
        Me.InstructionsTextBox.Multiline = True
        Me.InstructionsTextBox.Name = "InstructionsTextBox"
        Me.InstructionsTextBox.ReadOnly = True
        Me.InstructionsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.InstructionsTextBox.Size = New System.Drawing.Size(490, 90)
        Me.InstructionsTextBox.TabIndex = 3
        '
        'UrlTextBox
        '
        Me.UrlTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UrlTextBox.Location = New System.Drawing.Point(15, 178)
        Me.UrlTextBox.Name = "UrlTextBox"
        Me.UrlTextBox.ReadOnly = True
        Me.UrlTextBox.Size = New System.Drawing.Size(490, 20)
        Me.UrlTextBox.TabIndex = 4
        '
        'WebLabel
        '
        Me.WebLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.WebLabel.AutoSize = True
        Me.WebLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.WebLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.WebLabel.ForeColor = System.Drawing.Color.Blue
        Me.WebLabel.Location = New System.Drawing.Point(12, 216)
        Me.WebLabel.Name = "WebLabel"
        Me.WebLabel.Size = New System.Drawing.Size(140, 15)
        Me.WebLabel.TabIndex = 5
        Me.WebLabel.Text = "Open the activation page"
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(405, 210)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(100, 27)
        Me.CloseButton.TabIndex = 6
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ManualActivationForm
        '
        Me.AcceptButton = Me.CloseButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(517, 249)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.WebLabel)
        Me.Controls.Add(Me.UrlTextBox)
        Me.Controls.Add(Me.InstructionsTextBox)
        Me.Controls.Add(Me.HardwareIdHintLabel)
        Me.Controls.Add(Me.HardwareIdTextBox)
        Me.Controls.Add(Me.HardwareIdLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ManualActivationForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manual activation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HardwareIdLabel As System.Windows.Forms.Label
    Friend WithEvents HardwareIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HardwareIdHintLabel As System.Windows.Forms.Label
    Friend WithEvents InstructionsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WebLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
