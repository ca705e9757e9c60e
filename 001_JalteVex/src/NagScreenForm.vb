' Shows a licensing reminder dialog that cannot be closed until its countdown ends or registration
' succeeds. On load it sets up the layout from Licensing.NagScreenConfig, then either shows the
' countdown on the OK button or enables OK at once when WaitSeconds is zero or less. Each timer
' tick advances the counter, and when the wait is over it unlocks closing through the flag that
' FormClosing checks. Licensing must be assigned before the form loads.
Option Explicit On

Imports System.Windows.Forms
Imports JalteVex.EasyIntegration

Friend Class NagScreenForm

    Private AutoCloseCounter As Integer = 0
    Public WaitSeconds As Integer = 5
    Public PurchaseUrl As String = String.Empty
    ''' <summary>
    ''' Stays False until the wait ends or registration succeeds; while False, FormClosing cancels
    ''' every close, including the title-bar close button.
    ''' </summary>
    Dim _GracePeriodConfigured As Object = False
    Friend Licensing As TLLInterface = Nothing

    Private Sub NagScreenForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Licensing.NagScreenConfig.PurchaseLink = String.Empty Then
            PurchaseLinkLabel.Visible = False
        Else
            PurchaseLinkLabel.Visible = True
        End If

        If (Licensing.NagScreenConfig.Icon IsNot Nothing) Then
            Me.LogoPictureBox.Image = Licensing.NagScreenConfig.Icon
        End If

        If Licensing.NagScreenConfig.MoreInformationText = String.Empty Then
            ' Shrinks the form by the group's height so hiding the group leaves no empty band.
            Me.Height -= InfoGroup.Height
            InfoGroup.Visible = False
        End If

        If WaitSeconds > 0 Then
            ' With WaitSeconds 5 the button reads "5"; the ticks then show 4, 3, 2, 1.
            Me.OkButton.Text = CStr(WaitSeconds - AutoCloseCounter)
        Else
            CountdownTimer.Enabled = False
            OkButton.Text = Licensing.NagScreenConfig.OKButtonText
            OkButton.Enabled = True
            _GracePeriodConfigured = True
        End If
        Me.PerformAutoScale()

    End Sub

    Private Sub CountdownTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountdownTimer.Tick

        AutoCloseCounter += 1

        ' On the fifth tick with WaitSeconds 5, the counter reaches 5 and the countdown ends.
        If AutoCloseCounter >= (WaitSeconds) Then
            CountdownTimer.Enabled = False
            OkButton.Enabled = True
            OkButton.Text = Licensing.NagScreenConfig.OKButtonText
            _GracePeriodConfigured = True
            ' The flag was already set above, so this Close is not cancelled by FormClosing.
            If (Licensing.NagScreenConfig.AutoClose) AndAlso (Licensing.NagScreenConfig.CloseTimeout > 0) Then Me.Close()

        Else
            OkButton.Text = CStr(WaitSeconds - AutoCloseCounter)

        End If

    End Sub

    Private Sub PurchaseLinkLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseLinkLabel.Click
        Process.Start(PurchaseUrl)
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        ' Ignore lets the caller tell a plain dismissal apart from a successful registration,
        ' which returns OK.
        Me.DialogResult = DialogResult.Ignore
        Me.Close()

    End Sub

    Private Sub RegisterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterButton.Click
        ' Any result other than OK leaves the nag open and closing still blocked.
        If Licensing.ShowRegistrationForm() = DialogResult.OK Then
            _GracePeriodConfigured = True
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub NagScreenForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If Not _GracePeriodConfigured Then
            e.Cancel = True
        End If

    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
