Option Explicit On

Imports System.Windows.Forms

''' <summary>
''' Shows what the user needs to activate on another computer: the activation page address, the
''' hardware ID and the instructions. LicenseActivationForm.DoManualActivate fills every text.
''' </summary>
Friend Class ManualActivationForm

    Private Sub WebLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebLabel.Click
        ' Without a browser to hand the address to, the reason is shown; the address stays in
        ' UrlTextBox to copy.
        Try
            Process.Start(UrlTextBox.Text)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

End Class
