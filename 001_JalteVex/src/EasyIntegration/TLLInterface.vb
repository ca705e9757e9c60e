Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32

Namespace EasyIntegration
''' <summary>
''' The one object an application needs: it loads, checks, activates and stores the end user's
''' licence as its TLLInitChunk describes, and shows the nag screen and the registration form.
''' </summary>
Public Class TLLInterface

#Region "Variables"
    ''' <summary>
    ''' Licence server answer keywords (first line of the answer) and request actions.
    ''' </summary>
    Private Const AnswerLicense As String = "LICENSE"
    Private Const AnswerKeyRequired As String = "KEYREQUIRED"
    Private Const AnswerRefused As String = "REFUSED"
    Private Const ActionDeactivate As String = "deactivate"
    Private Const RequestTimeout As Integer = 10000

    Private ReadOnly m_InitChunk As TLLInitChunk
    Private ReadOnly m_HardwareID As New HardwareID
    Private m_MyLicense As License = Nothing

    Public Property NagScreenConfig() As NagScreenConfiguration = New NagScreenConfiguration
    Public Property RegistrationFormConfig() As RegistrationFormConfiguration = New RegistrationFormConfiguration
#End Region

#Region "Constructors"
    ''' <summary>
    ''' initChunk is the UTF-8 JSON of a TLLInitChunk (JsonHelper); developerLicenseKey goes to
    ''' DeveloperLicense.DeveloperLicenseContent. A chunk that does not deserialize throws when
    ''' throwOnInvalidChunk is True; otherwise a default chunk is used, under which no licence
    ''' validates. The stored licence is loaded at once, so MyLicense is set when it is valid.
    ''' </summary>
    Public Sub New(ByVal initChunk As Byte(), ByVal developerLicenseKey As String, ByVal throwOnInvalidChunk As Boolean)
        Dim chunk As TLLInitChunk = Nothing
        Try
            chunk = JsonHelper.JsonDeserialize(Of TLLInitChunk)(Encoding.UTF8.GetString(initChunk))
        Catch
            If throwOnInvalidChunk Then Throw
        End Try
        If chunk Is Nothing Then chunk = New TLLInitChunk
        m_InitChunk = chunk

        DeveloperLicense.DeveloperLicenseContent = developerLicenseKey

        LoadStoredLicense()
    End Sub

    ''' <summary>
    ''' Uses a default TLLInitChunk: no public key, no store, no server.
    ''' </summary>
    Public Sub New()
        m_InitChunk = New TLLInitChunk
        LoadStoredLicense()
    End Sub

    Private Sub LoadStoredLicense()
        Dim message As String = String.Empty
        IsLicenseValid(message)
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property InitChunk() As TLLInitChunk
        Get
            Return m_InitChunk
        End Get
    End Property

    ''' <summary>
    ''' The last licence that verified; Nothing while none did.
    ''' </summary>
    Public ReadOnly Property MyLicense() As License
        Get
            Return m_MyLicense
        End Get
    End Property
#End Region

#Region "Licence storage and validation"
    ''' <summary>
    ''' Loads the stored licence and verifies it with InitChunk.PublicKey. False with the reason in
    ''' message when there is none or it does not verify; never throws.
    ''' </summary>
    Public Function IsLicenseValid(ByRef message As String) As Boolean
        m_MyLicense = Nothing

        Dim stored As String
        Try
            stored = ReadStoredLicense()
        Catch ex As Exception
            message = "The stored licence cannot be read: " & ex.Message
            Return False
        End Try

        If String.IsNullOrEmpty(stored) Then
            message = "No licence is stored."
            Return False
        End If

        Dim lic As License = Nothing
        If Not VerifyLicense(stored, message, lic) Then Return False

        m_MyLicense = lic
        message = String.Empty
        Return True
    End Function

    ''' <summary>
    ''' Reads a licence file, verifies it and stores it. Gives the success string or the reason.
    ''' </summary>
    Public Function Register(ByVal path As String) As String
        Dim text As String
        Try
            text = File.ReadAllText(path)
        Catch ex As Exception
            Return "The licence file cannot be read: " & ex.Message
        End Try

        Return StoreVerifiedLicense(text)
    End Function

    ''' <summary>
    ''' Removes the stored licence (from LicenseFilePath when set, else from the registry).
    ''' </summary>
    Public Sub DeleteLicenseInRegistry()
        m_MyLicense = Nothing
        Try
            If UsesLicenseFile() Then
                If File.Exists(m_InitChunk.LicenseFilePath) Then File.Delete(m_InitChunk.LicenseFilePath)
            Else
                Using key As RegistryKey = OpenLicenseRegistryKey(True)
                    If key IsNot Nothing Then key.DeleteValue(m_InitChunk.RegistryValueName, False)
                End Using
            End If
        Catch
        End Try
    End Sub

    Public Function GetActualHardwareID() As String
        Return m_HardwareID.ActualHardwareID
    End Function

    Private Function VerifyLicense(ByVal text As String, ByRef err As String, ByRef lic As License) As Boolean
        Dim verifier As New LicenseVerification(m_InitChunk.PublicKey)
        Return verifier.VerifyLicenseString(text, err, lic)
    End Function

    Private Function StoreVerifiedLicense(ByVal text As String) As String
        Dim err As String = String.Empty
        Dim lic As License = Nothing
        If Not VerifyLicense(text, err, lic) Then Return err

        Try
            WriteStoredLicense(text.Trim)
        Catch ex As Exception
            Return "The licence cannot be stored: " & ex.Message
        End Try

        m_MyLicense = lic
        Return ResourceStringCache.GetString(2102026684)
    End Function

    Private Function UsesLicenseFile() As Boolean
        Return Not String.IsNullOrEmpty(m_InitChunk.LicenseFilePath)
    End Function

    Private Function ReadStoredLicense() As String
        Dim stored As String = Nothing
        If UsesLicenseFile() Then
            If File.Exists(m_InitChunk.LicenseFilePath) Then stored = File.ReadAllText(m_InitChunk.LicenseFilePath)
        Else
            Using key As RegistryKey = OpenLicenseRegistryKey(False)
                If key IsNot Nothing Then stored = TryCast(key.GetValue(m_InitChunk.RegistryValueName), String)
            End Using
        End If

        If String.IsNullOrEmpty(stored) Then Return String.Empty
        Return Deobfuscate(stored)
    End Function

    Private Sub WriteStoredLicense(ByVal text As String)
        Dim stored As String = Obfuscate(text)
        If UsesLicenseFile() Then
            Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(m_InitChunk.LicenseFilePath))
            Directory.CreateDirectory(folder)
            File.WriteAllText(m_InitChunk.LicenseFilePath, stored)
        Else
            Registry.SetValue(m_InitChunk.LicenseRegistryFullPath, m_InitChunk.RegistryValueName, stored)
        End If
    End Sub

    ''' <summary>
    ''' Opens InitChunk.LicenseRegistryFullPath ("HKEY_CURRENT_USER\Software\App" and the like);
    ''' Nothing when the key does not exist. A path without a known root throws.
    ''' </summary>
    Private Function OpenLicenseRegistryKey(ByVal writable As Boolean) As RegistryKey
        Dim fullPath As String = m_InitChunk.LicenseRegistryFullPath
        Dim separator As Integer = fullPath.IndexOf("\"c)
        Dim rootName As String = If(separator < 0, fullPath, fullPath.Substring(0, separator))
        Dim subKey As String = If(separator < 0, String.Empty, fullPath.Substring(separator + 1)).Trim("\"c)

        Dim root As RegistryKey
        Select Case rootName.ToUpperInvariant()
            Case "HKEY_CURRENT_USER"
                root = Registry.CurrentUser
            Case "HKEY_LOCAL_MACHINE"
                root = Registry.LocalMachine
            Case "HKEY_USERS"
                root = Registry.Users
            Case Else
                Throw New ArgumentException("the registry path '" & fullPath & "' has no known root key.")
        End Select

        If subKey = String.Empty Then Return root
        Return root.OpenSubKey(subKey, writable)
    End Function

    ''' <summary>
    ''' AES with a key derived (PBKDF2) from the chunk's ObfuscationPass, ObfuscationSalt and
    ''' ObfuscationIterations, and an IV taken from ObfuscationIV; salt and IV are hashed first, so
    ''' texts of any length serve. The result is Base64.
    ''' </summary>
    Private Function Obfuscate(ByVal text As String) As String
        Using aes As Aes = CreateObfuscationCipher()
            Using encryptor As ICryptoTransform = aes.CreateEncryptor()
                Dim plain() As Byte = Encoding.UTF8.GetBytes(text)
                Return Convert.ToBase64String(encryptor.TransformFinalBlock(plain, 0, plain.Length))
            End Using
        End Using
    End Function

    Private Function Deobfuscate(ByVal stored As String) As String
        Using aes As Aes = CreateObfuscationCipher()
            Using decryptor As ICryptoTransform = aes.CreateDecryptor()
                Dim cipher() As Byte = Convert.FromBase64String(stored)
                Return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(cipher, 0, cipher.Length))
            End Using
        End Using
    End Function

    Private Function CreateObfuscationCipher() As Aes
        Dim salt() As Byte
        Dim iv() As Byte
        Using sha As SHA256 = SHA256.Create()
            salt = sha.ComputeHash(Encoding.UTF8.GetBytes(If(m_InitChunk.ObfuscationSalt, String.Empty)))
            iv = sha.ComputeHash(Encoding.UTF8.GetBytes(If(m_InitChunk.ObfuscationIV, String.Empty)))
        End Using

        Dim aes As Aes = Aes.Create()
        Using derive As New Rfc2898DeriveBytes(If(m_InitChunk.ObfuscationPass, String.Empty), salt, Math.Max(1, m_InitChunk.ObfuscationIterations))
            aes.Key = derive.GetBytes(32)
        End Using
        aes.IV = iv.Take(16).ToArray()
        Return aes
    End Function
#End Region

#Region "Activation"
    Public Function ActivateTrial(ByVal trialInfo As String) As String
        Return Activate("trial", trialInfo, String.Empty)
    End Function

    Public Function ActivateHWID() As String
        Return Activate("hwid", String.Empty, String.Empty)
    End Function

    ''' <summary>
    ''' s2 and s3 are accepted for the callers but not sent: the licence server protocol has no
    ''' field for them.
    ''' </summary>
    Public Function ActivateSerial(ByVal serial As String, ByVal s2 As String, ByVal s3 As String, ByVal key As String) As String
        Return Activate("serial", serial, key)
    End Function

    ''' <summary>
    ''' Asks the server to release this machine's licence; when it agrees (LICENSE), the stored
    ''' licence is deleted.
    ''' </summary>
    Public Function DeactivateLicense() As String
        Return Activate(ActionDeactivate, String.Empty, String.Empty)
    End Function

    ''' <summary>
    ''' Results: the success string; the key-required string; a text starting with the
    ''' no-connection string; otherwise the refusal text.
    ''' </summary>
    Private Function Activate(ByVal action As String, ByVal serial As String, ByVal key As String) As String
        Dim keyword As String = String.Empty
        Dim payload As String = String.Empty
        Dim failure As String = PostRequest(action, serial, key, keyword, payload)
        If failure IsNot Nothing Then Return failure

        Select Case keyword
            Case AnswerLicense
                If action = ActionDeactivate Then
                    DeleteLicenseInRegistry()
                    Return ResourceStringCache.GetString(2102026684)
                End If
                Return StoreVerifiedLicense(payload)
            Case AnswerKeyRequired
                Return ResourceStringCache.GetString(2102027625)
            Case Else
                Return If(payload.Trim = String.Empty, AnswerRefused, payload.Trim)
        End Select
    End Function

    ''' <summary>
    ''' POSTs the form fields to InitChunk.APIURL. Gives Nothing with keyword and payload set for an
    ''' answer in the protocol; otherwise the text that stands as the refusal.
    ''' </summary>
    Private Function PostRequest(ByVal action As String, ByVal serial As String, ByVal key As String, ByRef keyword As String, ByRef payload As String) As String
        Dim body As String = "action=" & Uri.EscapeDataString(action) &
            "&productid=" & Uri.EscapeDataString(m_InitChunk.ProductID.ToString()) &
            "&hwid=" & Uri.EscapeDataString(GetActualHardwareID()) &
            "&serial=" & Uri.EscapeDataString(If(serial, String.Empty)) &
            "&key=" & Uri.EscapeDataString(If(key, String.Empty))

        Dim answer As String
        Try
            Dim request As HttpWebRequest = CType(WebRequest.Create(m_InitChunk.APIURL), HttpWebRequest)
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.Timeout = RequestTimeout
            request.ReadWriteTimeout = RequestTimeout
            Dim data() As Byte = Encoding.UTF8.GetBytes(body)
            request.ContentLength = data.Length
            Using stream As Stream = request.GetRequestStream()
                stream.Write(data, 0, data.Length)
            End Using

            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                answer = ReadAnswer(response)
                If response.StatusCode <> HttpStatusCode.OK Then Return StatusText(response, answer)
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            Using response As HttpWebResponse = CType(ex.Response, HttpWebResponse)
                Return StatusText(response, ReadAnswer(response))
            End Using
        Catch ex As Exception
            Return ResourceStringCache.GetString(2102026516) & ex.Message
        End Try

        Dim lineEnd As Integer = answer.IndexOf(ControlChars.Lf)
        keyword = If(lineEnd < 0, answer, answer.Substring(0, lineEnd)).Trim
        payload = If(lineEnd < 0, String.Empty, answer.Substring(lineEnd + 1))

        If keyword = AnswerLicense OrElse keyword = AnswerKeyRequired OrElse keyword = AnswerRefused Then Return Nothing
        Return If(answer.Trim = String.Empty, "The licence server gave an empty answer.", answer.Trim)
    End Function

    Private Shared Function ReadAnswer(ByVal response As HttpWebResponse) As String
        Try
            Using reader As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
                Return reader.ReadToEnd()
            End Using
        Catch
            Return String.Empty
        End Try
    End Function

    Private Shared Function StatusText(ByVal response As HttpWebResponse, ByVal answer As String) As String
        Dim status As String = CInt(response.StatusCode).ToString() & " " & response.StatusDescription
        If answer.Trim = String.Empty Then Return status
        Return status & ": " & answer.Trim
    End Function
#End Region

#Region "Screens"
    ''' <summary>
    ''' Shows LicenseActivationForm with RegistrationFormConfig applied. Callable from any thread:
    ''' an owner living on another thread shows it through that thread, a thread that is not STA
    ''' shows it on a new STA thread.
    ''' </summary>
    Public Function ShowRegistrationForm() As DialogResult
        Dim config As RegistrationFormConfiguration = RegistrationFormConfig
        Return ShowModal(config.Owner,
            Function(owner As Form)
                Using frm As New LicenseActivationForm
                    frm.Licensing = Me
                    frm.Messages = RegistrationMessages()
                    frm.PurchaseUrl = If(config.BuyNowURL, String.Empty)
                    If Not String.IsNullOrEmpty(config.Title) Then frm.Text = config.Title
                    If config.Icon IsNot Nothing Then frm.LogoPictureBox.Image = config.Icon
                    If config.HideAdvancedOptions Then frm.ExpandPictureBox.Visible = False
                    ' IsBusy True makes the form skip its background activation.
                    frm.IsBusy = config.DisableAutomaticOnlineActivation
                    Return If(owner Is Nothing, frm.ShowDialog(), frm.ShowDialog(owner))
                End Using
            End Function)
    End Function

    ''' <summary>
    ''' Shows NagScreenForm with NagScreenConfig applied; callable from any thread, as
    ''' ShowRegistrationForm. Ignore means the user waited and continued, OK that a licence was
    ''' entered.
    ''' </summary>
    Public Function ShowNagScreen() As DialogResult
        Dim config As NagScreenConfiguration = NagScreenConfig
        Return ShowModal(config.WindowParent,
            Function(owner As Form)
                Using frm As New NagScreenForm
                    frm.Licensing = Me
                    frm.Text = config.WindowTitle
                    frm.TitleLabel.Text = config.MainLabelText
                    frm.MoreInformationLabel.Text = config.MoreInformationText
                    frm.InfoGroup.Text = config.MoreInformationGroupboxHeaderText
                    frm.PurchaseLinkLabel.Text = config.PurchaseLinkText
                    frm.PurchaseUrl = If(config.PurchaseLink, String.Empty)
                    frm.WaitSeconds = config.CloseTimeout
                    frm.RegisterButton.Visible = config.ShowEnterLicenseButton
                    frm.RegisterButton.Text = config.EnterLicenseButtonText
                    Return If(owner Is Nothing, frm.ShowDialog(), frm.ShowDialog(owner))
                End Using
            End Function)
    End Function

    Private Shared Function ShowModal(ByVal owner As Form, ByVal show As Func(Of Form, DialogResult)) As DialogResult
        If owner IsNot Nothing AndAlso owner.IsDisposed Then owner = Nothing

        If owner IsNot Nothing AndAlso owner.InvokeRequired Then
            Return CType(owner.Invoke(show, owner), DialogResult)
        End If

        If Threading.Thread.CurrentThread.GetApartmentState() <> Threading.ApartmentState.STA Then
            Dim result As DialogResult = DialogResult.None
            Dim failure As Exception = Nothing
            Dim t As New Threading.Thread(
                Sub()
                    Try
                        result = show(Nothing)
                    Catch ex As Exception
                        failure = ex
                    End Try
                End Sub)
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.Start()
            t.Join()
            If failure IsNot Nothing Then Throw New InvalidOperationException(failure.Message, failure)
            Return result
        End If

        Return show(owner)
    End Function

    ''' <summary>
    ''' The texts LicenseActivationForm indexes (0 to 35). Entry 11 is completed by the form with
    ''' one more filter pattern, so it ends with a description and a bar.
    ''' </summary>
    Private Shared Function RegistrationMessages() As List(Of String)
        Return New List(Of String) From {
            "Licence activation",
            "Not activated. Double-click to copy the hardware ID: ",
            "Activated.",
            "Activating online, please wait...",
            "This copy has been activated. Thank you!",
            "Close",
            "Please enter your serial number.",
            "Activating the serial number, please wait...",
            "The licence has been activated. Thank you!",
            "The licence server cannot be reached. Do you want to activate manually?",
            "This serial number needs an activation key. Please enter the key.",
            "Licence files (*.lic)|*.lic|All files (*.*)|*.*|Licence files|",
            "Registering the licence file, please wait...",
            "Activation key",
            "Serial number",
            "Cancel",
            "Activate",
            "Buy now",
            "Import a licence file...",
            "Licence file",
            "Show or hide more options",
            "Deactivate",
            "Offline activation",
            "Retry online",
            "Delete licence",
            "Copy hardware ID",
            "The licence has been deactivated on this computer.",
            "The stored licence has been deleted.",
            "The hardware ID has been copied to the clipboard.",
            "Manual activation",
            "Licensed",
            "Manual activation",
            "Hardware ID:",
            "Give this ID on the activation page.",
            "On a computer with internet access, open the activation page below, enter your serial number and this hardware ID, and save the licence file you receive. Then import that file here with ""Import a licence file"".",
            "Open the activation page"
        }
    End Function
#End Region

End Class
End Namespace
