Imports JalteVex
Imports JalteVex.EasyIntegration

''' <summary>
''' Shows JalteVex's integration API: an init chunk pointing at the licence server (the first
''' argument, or the stand-in's default address), the hardware ID, the licence check, a trial
''' activation, then the nag screen and the registration form.
''' With "--close-after N" every open window is closed after N seconds, for unattended runs.
''' </summary>
Module Program

    Private Const DefaultApiUrl As String = "http://localhost:8931/"

    <STAThread()>
    Sub Main(ByVal args As String())
        Dim apiUrl As String = DefaultApiUrl
        Dim closeAfter As Integer = 0
        Dim i As Integer = 0
        While i < args.Length
            If args(i) = "--close-after" AndAlso i + 1 < args.Length Then
                closeAfter = CInt(args(i + 1))
                i += 1
            Else
                apiUrl = args(i)
            End If
            i += 1
        End While

        ' The example keeps its licence in a file of its own and carries no public key, so no
        ' licence can validate: it always runs as a demo.
        Dim chunk As New TLLInitChunk
        chunk.APIURL = apiUrl
        chunk.ProductID = 1
        chunk.ObfuscationPass = "JalteVexExample"
        chunk.ObfuscationSalt = "example-salt"
        chunk.ObfuscationIV = "example-iv"
        chunk.LicenseFilePath = IO.Path.Combine(IO.Path.GetTempPath(), "JalteVexExample", "license.dat")

        Dim licensing As New TLLInterface(Text.Encoding.UTF8.GetBytes(JsonHelper.JsonSerialize(chunk)), String.Empty, False)

        Console.WriteLine("Licence server: " & apiUrl)
        Console.WriteLine("Hardware ID: " & licensing.GetActualHardwareID())

        Dim message As String = String.Empty
        Console.WriteLine("Licence valid: " & licensing.IsLicenseValid(message) & " (" & message & ")")
        Console.WriteLine("Trial activation: " & licensing.ActivateTrial(String.Empty))

        If closeAfter > 0 Then StartCloser(closeAfter)

        licensing.NagScreenConfig.MoreInformationText = "This is the JalteVex example. No licence is installed."
        licensing.NagScreenConfig.ShowEnterLicenseButton = True
        licensing.NagScreenConfig.CloseTimeout = 3
        Console.WriteLine("Nag screen: " & licensing.ShowNagScreen().ToString())

        licensing.RegistrationFormConfig.Title = "JalteVex example - registration"
        Console.WriteLine("Registration form: " & licensing.ShowRegistrationForm().ToString())
    End Sub

    ''' <summary>
    ''' Closes the open windows every few seconds, from their own threads.
    ''' </summary>
    Private Sub StartCloser(ByVal seconds As Integer)
        Dim closer As New Threading.Thread(
            Sub()
                Do
                    Threading.Thread.Sleep(seconds * 1000)
                    For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                        frm.BeginInvoke(New MethodInvoker(AddressOf frm.Close))
                    Next
                Loop
            End Sub)
        closer.IsBackground = True
        closer.Start()
    End Sub

End Module
