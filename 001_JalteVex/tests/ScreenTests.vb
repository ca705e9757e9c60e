Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The nag screen and the registration form, opened through TLLInterface from the test's own
''' (non-STA) thread, with their configurations applied.
''' </summary>
Public Class ScreenTests

    ''' <summary>
    ''' The watcher is set up before ShowNagScreen blocks; it checks the configured texts and closes
    ''' the form with OK.
    ''' </summary>
    <Fact>
    Public Sub NagScreenShowsItsConfigurationAndContinues()
        Dim licensing As New EasyIntegration.TLLInterface()
        licensing.NagScreenConfig.WindowTitle = "Nag title"
        licensing.NagScreenConfig.MainLabelText = "Please buy"
        ' With a zero timeout the test expects OK to be enabled at once.
        licensing.NagScreenConfig.CloseTimeout = 0
        licensing.NagScreenConfig.ShowEnterLicenseButton = True
        Dim done = WhenShown(Of NagScreenForm)(
            Sub(frm)
                Assert.Equal("Nag title", frm.Text)
                Assert.Equal("Please buy", frm.TitleLabel.Text)
                Assert.True(frm.RegisterButton.Visible)
                Assert.False(frm.InfoGroup.Visible)
                Assert.True(frm.OkButton.Enabled)
                frm.OkButton.PerformClick()
            End Sub)

        ' Blocks until the form closes; OK gives DialogResult.Ignore.
        Dim result As DialogResult = licensing.ShowNagScreen()

        ' Nothing means the checks ran without failure and the form appeared within the watcher's
        ' 30 seconds.
        Assert.Null(done())
        Assert.Equal(DialogResult.Ignore, result)
    End Sub

    <Fact>
    Public Sub RegistrationFormAppliesItsConfigurationAndGivesAValidFileFilter()
        ' FreePort returns a port that was just released, so the API URL points at a port where
        ' nothing listens, and the public key is empty.
        Dim licensing = NewInterface(NewChunk(String.Empty, apiUrl:="http://localhost:" & FreePort() & "/"))
        licensing.RegistrationFormConfig.Title = "Register me"
        licensing.RegistrationFormConfig.HideAdvancedOptions = True
        licensing.RegistrationFormConfig.DisableAutomaticOnlineActivation = True
        Dim done = WhenShown(Of LicenseActivationForm)(
            Sub(frm)
                Assert.Equal("Register me", frm.Text)
                Assert.False(frm.ExpandPictureBox.Visible)
                Assert.False(frm.PurchaseButton.Visible)
                ' Without the background activation the serial input is ready at once.
                Assert.True(frm.SerialGroup.Visible)
                Assert.True(frm.OkButton.Enabled)
                ' The form holds 36 messages; entry 11 starts the file filter built below.
                Assert.Equal(36, frm.Messages.Count)
                Using dialog As New OpenFileDialog
                    ' Setting Filter throws ArgumentException on a malformed pattern, so this line
                    ' alone tests the filter text.
                    dialog.Filter = frm.Messages(11) & ResourceStringCache.GetString(2102022387)
                End Using
                ' Expanded, the options panel lies inside the form.
                GetType(LicenseActivationForm).GetMethod("ExpandPictureBox_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm.ExpandPictureBox, EventArgs.Empty})
                ' Bounds are in the parent's coordinates, so this holds only while ActionPanel is
                ' a direct child; the message shows both sizes on failure.
                Assert.True(frm.ClientRectangle.Contains(frm.ActionPanel.Bounds), frm.ActionPanel.Bounds.ToString() & " " & frm.ClientSize.ToString())
                frm.CloseButton.PerformClick()
            End Sub)

        Dim result As DialogResult = licensing.ShowRegistrationForm()

        Assert.Null(done())
        ' CloseButton ends the form with Cancel.
        Assert.Equal(DialogResult.Cancel, result)
    End Sub

End Class
