' Runs a license activation dialog over a TLLInterface supplied through Licensing, with its
' captions taken by index from Messages; both must be set before the form loads. On load, init_UI
' picks one of three layouts: management options for a non-demo license, online mode that starts a
' hardware-ID activation at once, or a demo layout for registering a file. OK then runs serial
' activation or file registration on a new STA thread. Each worker thread is kept in threads so
' that closing aborts it. Workers set controls directly and report through showError, which
' collapses the form into a status view. The dialog result stays Cancel unless a worker stores OK
' in DR.
Option Strict On

Imports JalteVex.EasyIntegration

Friend NotInheritable Class LicenseActivationForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Variables"
    ''' <summary>
    ''' Every worker started by SetUIFor_Online, doActivateSerial, doActivateNewFile and
    ''' StartDeactivate is added here and never removed, so FormClosing walks all threads started
    ''' during the form's life, finished or not.
    ''' </summary>
    Private threads As New List(Of System.Threading.Thread)
    ''' <summary>
    ''' Only DoActivate and DoNewFileActivation set this to OK, after a success result; FormClosing
    ''' copies it into DialogResult, so every other way of closing reports Cancel.
    ''' </summary>
    Private DR As DialogResult = DialogResult.Cancel
    ''' <summary>
    ''' An empty value hides PurchaseButton in init_UI; otherwise PurchaseButton_Click passes it
    ''' straight to Process.Start.
    ''' </summary>
    Friend Property PurchaseUrl As String = String.Empty
    ''' <summary>
    ''' Must be assigned before Load, since init_UI reads MyLicense and InitChunk on it without a
    ''' null check.
    ''' </summary>
    Friend Property Licensing As TLLInterface = Nothing
    ''' <summary>
    ''' Read by fixed index up to 35, so the caller must supply at least 36 entries or an index
    ''' access throws.
    ''' </summary>
    Friend Property Messages As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Read only by SetUIFor_Online: when True the automatic online activation is skipped and the
    ''' serial entry is offered directly.
    ''' </summary>
    Friend Property IsBusy As Boolean = False
    Private bOnlineMode As Boolean = False

    ''' <summary>
    ''' Lets a worker thread hand a parameterless member to Invoke so it runs on the UI thread.
    ''' </summary>
    Private Delegate Sub UiAction()
#End Region

#Region "Startup & Teardown"

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' bOnlineMode is True only in the online layout set up by init_UI, where OK activates the
        ' serial; otherwise OK registers the text box contents, usually a path chosen by
        ' ImportFile.
        If bOnlineMode Then
            doActivateSerial()
        Else
            doActivateNewFile()
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Form Closing sub.
    ''' </summary>
    ''' <remarks>
    ''' * Kill all child threads on close
    ''' </remarks>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub LicenseActivationForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' DR is copied here so a value set on a worker thread becomes the form's dialog result.
        Me.DialogResult = DR
        e.Cancel = False
        Try
            For Each thread As Threading.Thread In threads
                Try
                    ' Each abort has its own Try, so one failing abort does not stop the loop over
                    ' the remaining threads.
                    thread.Abort()
                Catch
                End Try
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Form Load.
    ''' </summary>
    ''' <remarks>
    ''' * Set form texts.
    ''' * Set up form UI.
    ''' </remarks>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub LicenseActivationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'allow worker threads to access the controls.
        Control.CheckForIllegalCrossThreadCalls = False

        ' Set form UI info
        init_Translations()
        ' Captions are set first because init_UI's demo path overwrites SerialGroup.Text with
        ' Messages(19).
        init_UI()
    End Sub

    Private Sub init_Translations()
        KeyGroup.Text = Messages(13)
        SerialGroup.Text = Messages(14)
        CloseButton.Text = Messages(15)
        OkButton.Text = Messages(16)
        PurchaseButton.Text = Messages(17)
        BrowseLabel.Text = Messages(18)
        Me.ToolTips.SetToolTip(Me.ExpandPictureBox, Messages(20)) 'expand/collapse
        DeactivateButton.Text = Messages(21)
        OfflineActivationButton.Text = Messages(22)
        RetryButton.Text = Messages(23)
        DeleteLicenseButton.Text = Messages(24)
        CopyHardwareIdButton.Text = Messages(25)
        ManualActivationButton.Text = Messages(29)
    End Sub

    ''' <summary>
    ''' Initializes and sets UI info.
    ''' </summary>
    Private Sub init_UI()

        'hide the options panel.
        HideOptions()

        If Me.PurchaseUrl = String.Empty Then
            PurchaseButton.Visible = False
        End If

        'If license is already good...
        If (Licensing.MyLicense IsNot Nothing) AndAlso (Licensing.MyLicense.IsDemo = False) Then
            ' A stored non-demo license skips activation entirely and goes straight to the
            ' management layout.
            SetUIFor_AllOptions()
            Exit Sub
        End If

        ' Online mode needs an API URL that is non-empty and also differs from the cached resource
        ' string with that ID.
        If (Licensing.InitChunk.APIURL <> String.Empty) And (Licensing.InitChunk.APIURL <> ResourceStringCache.GetString(2102022435)) Then
            bOnlineMode = True
            ' DeactivateButton starts deactivation, so it is disabled here; DeleteLicenseButton is
            ' disabled when no license is stored.
            DeactivateButton.Enabled = False
            If Licensing.MyLicense Is Nothing Then DeleteLicenseButton.Enabled = False
            SetUIFor_Online()
            Exit Sub
        End If

        'Else
        SetUIFor_Demo()
        If Licensing.MyLicense Is Nothing Then DeleteLicenseButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Same test as init_UI's online condition; decides whether DeactivateButton is shown in the
    ''' management layout.
    ''' </summary>
    Private Function getDeactivateButtonEnabled() As Boolean
        If (Licensing.InitChunk.APIURL <> String.Empty) And (Licensing.InitChunk.APIURL <> ResourceStringCache.GetString(2102022435)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The serial box becomes a multi-line area and SerialGroup grows by 65 pixels on every call,
    ''' while the form grows only while KeyGroup is hidden. The status text starts with Messages(1),
    ''' which StatusLabel_DoubleClick checks before copying the hardware ID.
    ''' </summary>
    Private Sub SetUIFor_Demo()
        'set text box
        SerialTextBox.Multiline = True
        SerialTextBox.ScrollBars = ScrollBars.Vertical
        'expand form
        If KeyGroup.Visible = False Then Me.Height += 65
        SerialGroup.Height += 65
        'set demo controls
        bOnlineMode = False
        KeyGroup.Visible = False
        BrowseLabel.Visible = True
        ' Placed after the growth so the label sits 2 pixels below the enlarged group.
        BrowseLabel.Top = SerialGroup.Top + SerialGroup.Height + 2
        'set activation state
        StatusLabel.Text = Messages(1) & Licensing.GetActualHardwareID
        SerialGroup.Text = Messages(19)
        OfflineActivationButton.Visible = False
        RetryButton.Visible = False
        DeactivateButton.Visible = False

    End Sub

    ''' <summary>
    ''' When not busy, OK, Close, the serial group and the options panel are disabled and
    ''' doActivateCurrent runs on its own thread, which re-enables them when done.
    ''' </summary>
    Private Sub SetUIFor_Online()
        If IsBusy = False Then 'set these form elements.
            StatusLabel.Text = Messages(3)

            OkButton.Enabled = False
            CloseButton.Enabled = False
            SerialGroup.Visible = False

            ActionPanel.Enabled = False

            'Activate us online
            Me.UseWaitCursor = True
            Dim t As New System.Threading.Thread(AddressOf doActivateCurrent)
            t.TrySetApartmentState(Threading.ApartmentState.STA)
            t.Start()
            threads.Add(t)

            Exit Sub
        End If

        ' Busy case: no online call is made; the serial entry is shown with OK and Close enabled.
        StatusLabel.Text = Messages(6)
        SerialGroup.Visible = True
        OkButton.Enabled = True
        CloseButton.Enabled = True
    End Sub

    Private Sub doActivateCurrent()

        ' A result equal to the cached success string switches to the status view with Messages(4)
        ' in black; any other result leaves the serial entry open for the user.
        If Licensing.ActivateHWID() = ResourceStringCache.GetString(2102026684) Then
            Me.showError(Messages(4), False)
        Else
            StatusLabel.Text = Messages(6)
            SerialGroup.Visible = True
            OkButton.Enabled = True
            CloseButton.Enabled = True
        End If
        Me.UseWaitCursor = False
        OkButton.Enabled = True
        ActionPanel.Enabled = True
        SerialGroup.Focus()

        ' Focus on the text box goes through Invoke when running on the worker thread; the plain
        ' assignments above rely on Load having turned off cross-thread checks.
        If Me.InvokeRequired Then
            Me.Invoke(New UiAction(AddressOf SerialTextBox.Focus))
        Else
            SerialTextBox.Focus()
        End If
    End Sub

#End Region

#Region "Non-UI Actions"

    ''' <summary>
    ''' An empty entry only refocuses the box; no thread starts and the controls stay enabled.
    ''' </summary>
    Private Sub doActivateSerial()

        'Exit if we have not entered any serial
        If SerialTextBox.Text = String.Empty Then
            SerialTextBox.Focus()
            Exit Sub
        End If

        'set ui
        OkButton.Enabled = False
        CloseButton.Enabled = False
        Me.UseWaitCursor = True
        StatusLabel.Text = Messages(7)
        ActionPanel.Enabled = False

        'activate
        Dim t As New System.Threading.Thread(AddressOf DoActivate)
        t.TrySetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        threads.Add(t)
    End Sub

    ''' <summary>
    ''' Calls ActivateSerial with the serial and key text until a result leaves through one of the
    ''' branches. A result equal to the cached string with ID 2102022414 matches no branch, so the
    ''' call repeats with the same inputs.
    ''' </summary>
    Private Sub DoActivate()

        Do
            'Activate this serial
            Dim activateResult As String = Licensing.ActivateSerial(SerialTextBox.Text, String.Empty, String.Empty, KeyTextBox.Text)

            'if good...
            If activateResult = ResourceStringCache.GetString(2102026684) Then
                ' Passing an empty message makes showError display Messages(8).
                Me.showError(String.Empty, False)
                Me.DR = Windows.Forms.DialogResult.OK
                Exit Do
            ElseIf activateResult.StartsWith(ResourceStringCache.GetString(2102026516)) Then

                ' A result starting with the cached 2102026516 prefix asks whether to activate
                ' manually; any answer but Yes ends the loop.
                Dim result As DialogResult = MessageBox.Show(Me, Messages(9), Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If result <> Windows.Forms.DialogResult.Yes Then Exit Do

                ' The manual form is shown modally from this worker thread; once it closes, the
                ' demo layout is applied on the UI thread through Invoke.
                DoManualActivate()
                If Me.InvokeRequired Then
                    Me.Invoke(New UiAction(AddressOf SetUIFor_Demo))
                Else
                    SetUIFor_Demo()
                End If
                Exit Do
            ElseIf activateResult = ResourceStringCache.GetString(2102027625) Then
                ' This result reveals KeyGroup through SetUIFor_Serial, so the next OK sends
                ' KeyTextBox's contents along with the serial.
                If Me.InvokeRequired Then
                    Me.Invoke(New UiAction(AddressOf SetUIFor_Serial))
                Else
                    SetUIFor_Serial()
                End If
                Exit Do
            ElseIf activateResult <> ResourceStringCache.GetString(2102022414) Then
                ' Every other result is shown in red as the error text.
                showError(activateResult, True)
                Exit Do
            End If
        Loop
        ' Runs after every exit from the loop, including success, where showError has already
        ' hidden OK, so enabling it has no visible effect there.
        OkButton.Enabled = True
        CloseButton.Enabled = True
        SerialGroup.Enabled = True
        ActionPanel.Enabled = True
        Me.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' The first call adds KeyGroup.Height + 10 to the form and shows the group; later calls only
    ''' repeat the message, so the height is added once.
    ''' </summary>
    Private Sub SetUIFor_Serial()
        If KeyGroup.Visible Then 'set these form elements.
            StatusLabel.Text = Messages(10)
            MessageBox.Show(Me, Messages(10), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Me.Height += KeyGroup.Height + 10
            KeyGroup.Visible = True
            MessageBox.Show(Me, Messages(10), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            KeyTextBox.Focus()
            StatusLabel.Text = Messages(10)
        End If
    End Sub

    Private Sub PurchaseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseButton.Click
        System.Diagnostics.Process.Start(Me.PurchaseUrl)
    End Sub

    'browse for lic file.
    Private Sub ImportFile()
        'set a dialog for choosing the file to import
        Dim ImportDialog As New OpenFileDialog
        ' Messages(11) and the cached string together must form a valid description|pattern
        ' filter, or the dialog throws.
        ImportDialog.Filter = Messages(11) & ResourceStringCache.GetString(2102022387)

        If ImportDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            SerialTextBox.Text = ImportDialog.FileName
        End If
    End Sub

    Private Sub BrowseLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseLabel.Click
        ImportFile()
    End Sub

    Private Sub StatusLabel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusLabel.DoubleClick
        ' Copies only while the status still holds the Messages(1) text set by SetUIFor_Demo.
        If StatusLabel.Text.Contains(Messages(1)) Then
            My.Computer.Clipboard.SetText(Licensing.GetActualHardwareID)
        End If
    End Sub

    Private Sub doActivateNewFile()

        'Exit if we have not entered anything
        If SerialTextBox.Text = String.Empty Then
            SerialTextBox.Focus()
            Exit Sub
        End If

        'set ui
        OkButton.Enabled = False
        CloseButton.Enabled = False
        Me.UseWaitCursor = True
        StatusLabel.Text = Messages(12)
        ActionPanel.Enabled = False

        'activate
        Dim t As New System.Threading.Thread(AddressOf DoNewFileActivation)
        t.TrySetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        threads.Add(t)

    End Sub


    ''' <summary>
    ''' Register receives whatever the text box holds, usually a path from ImportFile; success is
    ''' judged by the same cached string as serial activation.
    ''' </summary>
    Private Sub DoNewFileActivation()

        'Register this license
        Dim activateresult As String = Licensing.Register(SerialTextBox.Text)

        'if good...
        If activateresult = ResourceStringCache.GetString(2102026684) Then
            Me.showError(String.Empty, False)
            Me.DR = Windows.Forms.DialogResult.OK
        Else
            showError(activateresult, True)
        End If

        OkButton.Enabled = True
        CloseButton.Enabled = True
        SerialGroup.Enabled = True
        Me.UseWaitCursor = False
        ActionPanel.Enabled = True

    End Sub

    ''' <summary>
    ''' Each call shrinks the form by the panel height and moves five controls down by it. With a
    ''' 60-pixel panel, the form loses 60 and each control moves 60 down; ShowOptions undoes both.
    ''' </summary>
    Private Sub HideOptions()

        ' Visible while the form shrinks, so that the bottom-anchored panel moves with it (a hidden
        ' one stays put under Mono); hidden again below.
        ActionPanel.Visible = True
        'shrink the form back down
        Me.Height -= ActionPanel.Height
        PurchaseButton.Top += ActionPanel.Height
        ButtonLayout.Top += ActionPanel.Height
        BrowseLabel.Top += ActionPanel.Height
        KeyGroup.Top += ActionPanel.Height
        ExpandPictureBox.Top += ActionPanel.Height

        'hide it
        ActionPanel.Visible = False
        ' The border style marks the collapsed state; ShowOptions sets Fixed3D for expanded.
        ExpandPictureBox.BorderStyle = BorderStyle.FixedSingle
    End Sub

    'show the options panel.
    Private Sub ShowOptions()

        'expand the form so it all shows up
        Me.Height += ActionPanel.Height
        ' Exact inverse of HideOptions; the two must stay paired or controls drift by
        ' ActionPanel.Height.
        PurchaseButton.Top -= ActionPanel.Height
        ButtonLayout.Top -= ActionPanel.Height
        BrowseLabel.Top -= ActionPanel.Height
        KeyGroup.Top -= ActionPanel.Height
        ExpandPictureBox.Top -= ActionPanel.Height

        'show it
        ActionPanel.Visible = True
        ExpandPictureBox.BorderStyle = BorderStyle.Fixed3D
    End Sub

    ''' <summary>
    ''' Switches to the demo layout and shows the manual button; SetUIFor_Demo clears bOnlineMode,
    ''' so OK now registers the text box contents instead of activating a serial.
    ''' </summary>
    Private Sub OfflineActivationButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OfflineActivationButton.Click
        ManualActivationButton.Visible = True
        SetUIFor_Demo()
    End Sub

    Private Sub DeactivateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeactivateButton.Click
        StartDeactivate()
    End Sub

    Private Sub StartDeactivate()
        Me.UseWaitCursor = True
        ActionPanel.Enabled = False
        Dim t As New System.Threading.Thread(AddressOf doDeactivate)
        t.TrySetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        threads.Add(t)
    End Sub

    Private Sub doDeactivate()

        ' On success the status shows Messages(26); otherwise the cached 2102026516 prefix is
        ' removed from the result before it is shown in red.
        Dim deactivateResult As String = Licensing.DeactivateLicense()

        If deactivateResult = ResourceStringCache.GetString(2102026684) Then
            Me.showError(Messages(26), False)
        Else
            Me.showError(deactivateResult.Replace(ResourceStringCache.GetString(2102026516), String.Empty), True)
        End If

        Me.UseWaitCursor = False
        ActionPanel.Enabled = True

    End Sub

    Private Sub RetryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetryButton.Click
        SetUIFor_Online()
    End Sub

    Private Sub DeleteLicenseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLicenseButton.Click
        ' The stored license is deleted without confirmation and the form goes straight to the
        ' status view.
        Licensing.DeleteLicenseInRegistry()
        Me.showError(Messages(27), False)
    End Sub

    Private Sub CopyHardwareIdButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyHardwareIdButton.Click
        'copy the hwid to clipboard.
        My.Computer.Clipboard.SetText(Licensing.GetActualHardwareID)

        'msg
        MessageBox.Show(Me, Messages(28), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub KeyTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyTextBox.TextChanged
        ' Trimming on every change removes leading and trailing whitespace as soon as it is typed
        ' or pasted, so none reaches ActivateSerial or Register.
        KeyTextBox.Text = KeyTextBox.Text.Trim
    End Sub

    Private Sub SerialTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialTextBox.TextChanged
        SerialTextBox.Text = SerialTextBox.Text.Trim
    End Sub

    ''' <summary>
    ''' Turns the form into a final status view, with an empty err replaced by Messages(8) and
    ''' bIsError choosing red or black. When ButtonLayout sits at ActionPanel.Top, as
    ''' SetUIFor_AllOptions leaves it, it moves up by its own height. Inputs and the options panel
    ''' are then hidden and only Close stays usable.
    ''' </summary>
    Private Sub showError(ByVal err As String, ByRef bIsError As Boolean)

        If err <> String.Empty Then
            StatusLabel.Text = err
        Else
            StatusLabel.Text = Messages(8)
        End If

        If bIsError Then
            StatusLabel.ForeColor = Color.Red
        Else
            StatusLabel.ForeColor = Color.Black
        End If

        'show error
        If Me.ButtonLayout.Top = ActionPanel.Top Then
            Me.ButtonLayout.Top -= Me.ButtonLayout.Height
        End If
        ' Each call adds SerialGroup.Height again, so repeated calls, such as deleting after
        ' deactivating, keep growing the label.
        StatusLabel.Height += SerialGroup.Height
        CloseButton.Text = Messages(5) 'close
        CloseButton.Enabled = True

        If ActionPanel.Visible Then HideOptions()
        ExpandPictureBox.Visible = False
        OkButton.Visible = False
        PurchaseButton.Visible = False
        SerialGroup.Visible = False
        KeyGroup.Visible = False
        BrowseLabel.Visible = False
    End Sub

    ''' <summary>
    ''' Management layout for a non-demo license: the status joins Messages(30), a cached string and
    ''' the owner name. The options panel is expanded with the offline, retry, copy and manual
    ''' buttons hidden, and deactivate shown only when the online condition holds.
    ''' </summary>
    Private Sub SetUIFor_AllOptions()

        'set these form elements.

        StatusLabel.Text = Messages(30) & ResourceStringCache.GetString(2102022374) & Licensing.MyLicense.OwnerName
        CloseButton.Text = Messages(5) 'close

        If ActionPanel.Visible = False Then ShowOptions()

        ExpandPictureBox.Visible = False
        OkButton.Visible = False
        PurchaseButton.Visible = False
        SerialGroup.Visible = False
        KeyGroup.Visible = False
        BrowseLabel.Visible = False

        OfflineActivationButton.Visible = False
        RetryButton.Visible = False
        CopyHardwareIdButton.Visible = False
        ManualActivationButton.Visible = False

        DeactivateButton.Visible = getDeactivateButtonEnabled()

        ButtonLayout.Top = ActionPanel.Top
        ' Sized for two delete-sized buttons plus a gap, e.g. 100-pixel buttons give a 215-pixel
        ' panel.
        ActionPanel.Width = DeleteLicenseButton.Width * 2 + 15

    End Sub

    Private Sub ExpandPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpandPictureBox.Click
        If ActionPanel.Visible Then
            HideOptions()
        Else
            ShowOptions()
        End If
    End Sub

    ''' <summary>
    ''' Form Shown.
    ''' </summary>
    ''' <remarks>
    ''' * Focus on the serial text box.
    ''' </remarks>
    ''' <param name="sender"></param>
    '''<param name="e"></param>
    Private Sub LicenseActivationForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        SerialTextBox.Focus()
    End Sub

    Private Sub ManualActivationButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualActivationButton.Click
        DoManualActivate()
    End Sub

    ''' <summary>
    ''' The first cached string is appended to the API URL only if the URL does not already end with
    ''' it, so it appears once; the second cached string always follows.
    ''' </summary>
    Private Sub DoManualActivate()

        Dim url As String = Licensing.InitChunk.APIURL

        If Not url.EndsWith(ResourceStringCache.GetString(2102022382)) Then url &= ResourceStringCache.GetString(2102022382)

        url &= ResourceStringCache.GetString(2102022358)

        'init the form and set its URL and HWID data..
        Dim frm As New ManualActivationForm()
        ' ShowDialog blocks the calling thread until the form closes; DoActivate relies on this,
        ' calling in from its worker thread and applying the demo layout only afterwards.
        frm.Owner = Me 'Set Owner form
        frm.UrlTextBox.Text = url
        frm.HardwareIdTextBox.Text = Licensing.GetActualHardwareID
        frm.Text = Messages(31)

        frm.HardwareIdLabel.Text = Messages(32)
        frm.HardwareIdHintLabel.Text = Messages(33)
        frm.InstructionsTextBox.Text = Messages(34)
        frm.WebLabel.Text = Messages(35)

        frm.CloseButton.Text = Messages(5)

        'show the form
        frm.ShowDialog()
    End Sub

#End Region

End Class
