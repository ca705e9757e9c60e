<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class NagScreenForm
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
        Me.components = New System.ComponentModel.Container()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.InfoGroup = New System.Windows.Forms.GroupBox()
        Me.MoreInformationLabel = New System.Windows.Forms.Label()
        Me.PurchaseLinkLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CountdownTimer = New System.Windows.Forms.Timer(Me.components)
        Me.RegisterButton = New System.Windows.Forms.Button()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InfoGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(94, 10)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(338, 80)
        Me.TitleLabel.TabIndex = 3
        Me.TitleLabel.Text = "ZENRORA Telbeza"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = ImageResources.Logo()
        Me.LogoPictureBox.Location = New System.Drawing.Point(10, 10)
        Me.LogoPictureBox.Margin = New System.Windows.Forms.Padding(2)
        Me.LogoPictureBox.Name = "PictureBox1"
        Me.LogoPictureBox.Size = New System.Drawing.Size(80, 80)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabIndex = 2
        Me.LogoPictureBox.TabStop = False
        '
        'InfoGroup
        '
        Me.InfoGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoGroup.Controls.Add(Me.MoreInformationLabel)
        Me.InfoGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.InfoGroup.Location = New System.Drawing.Point(10, 106)
        Me.InfoGroup.Margin = New System.Windows.Forms.Padding(2)
        Me.InfoGroup.Name = "GroupBox1"
        Me.InfoGroup.Padding = New System.Windows.Forms.Padding(2)
        Me.InfoGroup.Size = New System.Drawing.Size(425, 130)
        Me.InfoGroup.TabIndex = 7
        Me.InfoGroup.TabStop = False
        Me.InfoGroup.Text = "More Information:"
        '
        'MoreInformationLabel
        '
        Me.MoreInformationLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MoreInformationLabel.Location = New System.Drawing.Point(2, 17)
        Me.MoreInformationLabel.Name = "MoreInformationLabel"
        Me.MoreInformationLabel.Size = New System.Drawing.Size(421, 111)
        Me.MoreInformationLabel.TabIndex = 0
        '
        'PurchaseLinkLabel
        '
        Me.PurchaseLinkLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PurchaseLinkLabel.AutoSize = True
        Me.PurchaseLinkLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PurchaseLinkLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.PurchaseLinkLabel.ForeColor = System.Drawing.Color.Blue
        Me.PurchaseLinkLabel.Location = New System.Drawing.Point(12, 256)
        Me.PurchaseLinkLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PurchaseLinkLabel.Name = "PurchaseLinkLabel"
        Me.PurchaseLinkLabel.Size = New System.Drawing.Size(81, 15)
        Me.PurchaseLinkLabel.TabIndex = 6
        Me.PurchaseLinkLabel.Text = "Purchase Now"
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Enabled = False
        Me.OkButton.Location = New System.Drawing.Point(328, 253)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(2)
        Me.OkButton.Name = "OKButton"
        Me.OkButton.Size = New System.Drawing.Size(106, 25)
        Me.OkButton.TabIndex = 5
        Me.OkButton.Text = "Continue"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CountdownTimer
        '
        Me.CountdownTimer.Enabled = True
        Me.CountdownTimer.Interval = 1000
        '
        'RegisterButton
        '
        Me.RegisterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RegisterButton.Location = New System.Drawing.Point(217, 253)
        Me.RegisterButton.Margin = New System.Windows.Forms.Padding(2)
        Me.RegisterButton.Name = "BuyNowButton"
        Me.RegisterButton.Size = New System.Drawing.Size(106, 25)
        Me.RegisterButton.TabIndex = 8
        Me.RegisterButton.Text = "Register Now"
        Me.RegisterButton.UseVisualStyleBackColor = True
        '
        'NagScreenForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(444, 286)
        Me.Controls.Add(Me.RegisterButton)
        Me.Controls.Add(Me.InfoGroup)
        Me.Controls.Add(Me.PurchaseLinkLabel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NagScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unregistered"
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InfoGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents InfoGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PurchaseLinkLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CountdownTimer As System.Windows.Forms.Timer
    Friend WithEvents RegisterButton As System.Windows.Forms.Button
    Friend WithEvents MoreInformationLabel As System.Windows.Forms.Label
End Class
