<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseActivationForm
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
        Me.ButtonLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SerialGroup = New System.Windows.Forms.GroupBox()
        Me.SerialTextBox = New System.Windows.Forms.TextBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.PurchaseButton = New System.Windows.Forms.Button()
        Me.KeyGroup = New System.Windows.Forms.GroupBox()
        Me.KeyTextBox = New System.Windows.Forms.TextBox()
        Me.BrowseLabel = New System.Windows.Forms.Label()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.DeactivateButton = New System.Windows.Forms.Button()
        Me.OfflineActivationButton = New System.Windows.Forms.Button()
        Me.ActionPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.RetryButton = New System.Windows.Forms.Button()
        Me.DeleteLicenseButton = New System.Windows.Forms.Button()
        Me.CopyHardwareIdButton = New System.Windows.Forms.Button()
        Me.ManualActivationButton = New System.Windows.Forms.Button()
        Me.ExpandPictureBox = New System.Windows.Forms.PictureBox()
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonLayout.SuspendLayout()
        Me.SerialGroup.SuspendLayout()
        Me.KeyGroup.SuspendLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionPanel.SuspendLayout()
        CType(Me.ExpandPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonLayout
        '
        Me.ButtonLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonLayout.ColumnCount = 2
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonLayout.Controls.Add(Me.OkButton, 0, 0)
        Me.ButtonLayout.Controls.Add(Me.CloseButton, 1, 0)
        Me.ButtonLayout.Location = New System.Drawing.Point(422, 125)
        Me.ButtonLayout.Name = ResourceStringCache.GetString(2102024107)
        Me.ButtonLayout.RowCount = 1
        Me.ButtonLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.ButtonLayout.Size = New System.Drawing.Size(214, 36)
        Me.ButtonLayout.TabIndex = 2
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.Font = New System.Drawing.Font(ResourceStringCache.GetString(2102028917), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.OkButton.Location = New System.Drawing.Point(3, 3)
        Me.OkButton.Name = ResourceStringCache.GetString(2102023858)
        Me.OkButton.Size = New System.Drawing.Size(100, 30)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = ResourceStringCache.GetString(2102027427)
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Font = New System.Drawing.Font(ResourceStringCache.GetString(2102028917), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CloseButton.Location = New System.Drawing.Point(110, 3)
        Me.CloseButton.Name = ResourceStringCache.GetString(2102023846)
        Me.CloseButton.Size = New System.Drawing.Size(100, 30)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = ResourceStringCache.GetString(2102027454)
        '
        'SerialGroup
        '
        Me.SerialGroup.Controls.Add(Me.SerialTextBox)
        Me.SerialGroup.Location = New System.Drawing.Point(106, 42)
        Me.SerialGroup.Name = ResourceStringCache.GetString(2102023830)
        Me.SerialGroup.Size = New System.Drawing.Size(530, 55)
        Me.SerialGroup.TabIndex = 0
        Me.SerialGroup.TabStop = False
        Me.SerialGroup.Text = ResourceStringCache.GetString(2102027458)
        '
        'SerialTextBox
        '
        Me.SerialTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SerialTextBox.Location = New System.Drawing.Point(3, 23)
        Me.SerialTextBox.Name = ResourceStringCache.GetString(2102023814)
        Me.SerialTextBox.Size = New System.Drawing.Size(524, 27)
        Me.SerialTextBox.TabIndex = 0
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel.Font = New System.Drawing.Font(ResourceStringCache.GetString(2102028831), 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(109, 12)
        Me.StatusLabel.Name = ResourceStringCache.GetString(2102023798)
        Me.StatusLabel.Size = New System.Drawing.Size(524, 26)
        Me.StatusLabel.TabIndex = 2
        Me.StatusLabel.Text = ResourceStringCache.GetString(2102023776)
        '
        'PurchaseButton
        '
        Me.PurchaseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PurchaseButton.Font = New System.Drawing.Font(ResourceStringCache.GetString(2102028917), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.PurchaseButton.Location = New System.Drawing.Point(12, 128)
        Me.PurchaseButton.Name = ResourceStringCache.GetString(2102023745)
        Me.PurchaseButton.Size = New System.Drawing.Size(120, 30)
        Me.PurchaseButton.TabIndex = 3
        Me.PurchaseButton.Text = ResourceStringCache.GetString(2102027410)
        '
        'KeyGroup
        '
        Me.KeyGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.KeyGroup.Controls.Add(Me.KeyTextBox)
        Me.KeyGroup.Location = New System.Drawing.Point(106, 42)
        Me.KeyGroup.Name = ResourceStringCache.GetString(2102023729)
        Me.KeyGroup.Size = New System.Drawing.Size(530, 55)
        Me.KeyGroup.TabIndex = 1
        Me.KeyGroup.TabStop = False
        Me.KeyGroup.Text = ResourceStringCache.GetString(2102027485)
        Me.KeyGroup.Visible = False
        '
        'KeyTextBox
        '
        Me.KeyTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KeyTextBox.Location = New System.Drawing.Point(3, 23)
        Me.KeyTextBox.Name = ResourceStringCache.GetString(2102023712)
        Me.KeyTextBox.Size = New System.Drawing.Size(524, 27)
        Me.KeyTextBox.TabIndex = 0
        '
        'BrowseLabel
        '
        Me.BrowseLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BrowseLabel.AutoSize = True
        Me.BrowseLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BrowseLabel.Font = New System.Drawing.Font(ResourceStringCache.GetString(2102028917), 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.BrowseLabel.ForeColor = System.Drawing.Color.Blue
        Me.BrowseLabel.Location = New System.Drawing.Point(109, 100)
        Me.BrowseLabel.Name = ResourceStringCache.GetString(2102023703)
        Me.BrowseLabel.Size = New System.Drawing.Size(152, 20)
        Me.BrowseLabel.TabIndex = 4
        Me.BrowseLabel.Text = ResourceStringCache.GetString(2102027404)
        Me.BrowseLabel.Visible = False
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = ImageResources.ActivationLogo()
        Me.LogoPictureBox.Location = New System.Drawing.Point(12, 18)
        Me.LogoPictureBox.Name = ResourceStringCache.GetString(2102028955)
        Me.LogoPictureBox.Size = New System.Drawing.Size(80, 80)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabIndex = 5
        Me.LogoPictureBox.TabStop = False
        '
        'DeactivateButton
        '
        Me.DeactivateButton.Location = New System.Drawing.Point(3, 3)
        Me.DeactivateButton.Name = ResourceStringCache.GetString(2102023688)
        Me.DeactivateButton.Size = New System.Drawing.Size(120, 25)
        Me.DeactivateButton.TabIndex = 7
        Me.DeactivateButton.Text = ResourceStringCache.GetString(2102027326)
        Me.DeactivateButton.UseVisualStyleBackColor = True
        '
        'OfflineActivationButton
        '
        Me.OfflineActivationButton.Location = New System.Drawing.Point(129, 3)
        Me.OfflineActivationButton.Name = ResourceStringCache.GetString(2102022649)
        Me.OfflineActivationButton.Size = New System.Drawing.Size(120, 25)
        Me.OfflineActivationButton.TabIndex = 8
        Me.OfflineActivationButton.Text = ResourceStringCache.GetString(2102027284)
        Me.OfflineActivationButton.UseVisualStyleBackColor = True
        '
        'ActionPanel
        '
        Me.ActionPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ActionPanel.Controls.Add(Me.DeactivateButton)
        Me.ActionPanel.Controls.Add(Me.OfflineActivationButton)
        Me.ActionPanel.Controls.Add(Me.RetryButton)
        Me.ActionPanel.Controls.Add(Me.DeleteLicenseButton)
        Me.ActionPanel.Controls.Add(Me.CopyHardwareIdButton)
        Me.ActionPanel.Controls.Add(Me.ManualActivationButton)
        Me.ActionPanel.Font = New System.Drawing.Font(ResourceStringCache.GetString(2102028917), 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ActionPanel.Location = New System.Drawing.Point(9, 165)
        Me.ActionPanel.Name = ResourceStringCache.GetString(2102022634)
        Me.ActionPanel.Size = New System.Drawing.Size(639, 32)
        Me.ActionPanel.TabIndex = 9
        Me.ActionPanel.Visible = False
        '
        'RetryButton
        '
        Me.RetryButton.Location = New System.Drawing.Point(255, 3)
        Me.RetryButton.Name = ResourceStringCache.GetString(2102022593)
        Me.RetryButton.Size = New System.Drawing.Size(120, 25)
        Me.RetryButton.TabIndex = 9
        Me.RetryButton.Text = ResourceStringCache.GetString(2102027277)
        Me.RetryButton.UseVisualStyleBackColor = True
        '
        'DeleteLicenseButton
        '
        Me.DeleteLicenseButton.Location = New System.Drawing.Point(381, 3)
        Me.DeleteLicenseButton.Name = ResourceStringCache.GetString(2102022591)
        Me.DeleteLicenseButton.Size = New System.Drawing.Size(120, 25)
        Me.DeleteLicenseButton.TabIndex = 10
        Me.DeleteLicenseButton.Text = ResourceStringCache.GetString(2102028283)
        Me.DeleteLicenseButton.UseVisualStyleBackColor = True
        '
        'CopyHardwareIdButton
        '
        Me.CopyHardwareIdButton.Location = New System.Drawing.Point(507, 3)
        Me.CopyHardwareIdButton.Name = ResourceStringCache.GetString(2102022548)
        Me.CopyHardwareIdButton.Size = New System.Drawing.Size(120, 25)
        Me.CopyHardwareIdButton.TabIndex = 11
        Me.CopyHardwareIdButton.Text = ResourceStringCache.GetString(2102028245)
        Me.CopyHardwareIdButton.UseVisualStyleBackColor = True
        '
        'ManualActivationButton
        '
        Me.ManualActivationButton.Location = New System.Drawing.Point(3, 34)
        Me.ManualActivationButton.Name = ResourceStringCache.GetString(2102022534)
        Me.ManualActivationButton.Size = New System.Drawing.Size(120, 25)
        Me.ManualActivationButton.TabIndex = 12
        Me.ManualActivationButton.Text = ResourceStringCache.GetString(2102022515)
        Me.ManualActivationButton.UseVisualStyleBackColor = True
        Me.ManualActivationButton.Visible = False
        '
        'ExpandPictureBox
        '
        Me.ExpandPictureBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpandPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ExpandPictureBox.Image = ImageResources.ArrowExpand()
        Me.ExpandPictureBox.Location = New System.Drawing.Point(386, 128)
        Me.ExpandPictureBox.Name = ResourceStringCache.GetString(2102022485)
        Me.ExpandPictureBox.Size = New System.Drawing.Size(30, 30)
        Me.ExpandPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ExpandPictureBox.TabIndex = 10
        Me.ExpandPictureBox.TabStop = False
        '
        'LicenseActivationForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(651, 204)
        Me.Controls.Add(Me.ExpandPictureBox)
        Me.Controls.Add(Me.ActionPanel)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Controls.Add(Me.BrowseLabel)
        Me.Controls.Add(Me.KeyGroup)
        Me.Controls.Add(Me.PurchaseButton)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.SerialGroup)
        Me.Controls.Add(Me.ButtonLayout)
        Me.Font = New System.Drawing.Font(ResourceStringCache.GetString(2102028917), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ResourceStringCache.GetString(2102022490)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ResourceStringCache.GetString(2102022452)
        Me.ButtonLayout.ResumeLayout(False)
        Me.SerialGroup.ResumeLayout(False)
        Me.SerialGroup.PerformLayout()
        Me.KeyGroup.ResumeLayout(False)
        Me.KeyGroup.PerformLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionPanel.ResumeLayout(False)
        CType(Me.ExpandPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonLayout As System.Windows.Forms.TableLayoutPanel
    Public WithEvents OkButton As System.Windows.Forms.Button
    Public WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SerialGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SerialTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Public WithEvents PurchaseButton As System.Windows.Forms.Button
    Friend WithEvents KeyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents KeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BrowseLabel As System.Windows.Forms.Label
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents DeactivateButton As System.Windows.Forms.Button
    Friend WithEvents OfflineActivationButton As System.Windows.Forms.Button
    Friend WithEvents ActionPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents RetryButton As System.Windows.Forms.Button
    Friend WithEvents DeleteLicenseButton As System.Windows.Forms.Button
    Friend WithEvents CopyHardwareIdButton As System.Windows.Forms.Button
    Friend WithEvents ExpandPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents ManualActivationButton As System.Windows.Forms.Button
End Class
