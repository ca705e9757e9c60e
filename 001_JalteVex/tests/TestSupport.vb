Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms
Imports JalteVex.EasyIntegration

' Registry, temp files, the shared DeveloperLicense state and the screens are not for parallel use.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test-only helpers: a throwaway RSA key to sign licences with, init chunks that store in a temp
''' file or a test-only registry key, a one-answer HTTP listener on localhost, and a watcher that
''' acts on a screen once it is open.
''' </summary>
Friend Module TestSupport

    Function NewKey() As RSACryptoServiceProvider
        Return New RSACryptoServiceProvider(1024) With {.PersistKeyInCsp = False}
    End Function

    Function Sign(ByVal lic As License, ByVal key As RSA) As String
        lic.Signature = String.Empty
        Dim data() As Byte = Encoding.UTF8.GetBytes(XMLSerializeHelper.XMLSerialize(lic))
        lic.Signature = Convert.ToBase64String(key.SignData(data, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1))
        Return XMLSerializeHelper.XMLSerialize(lic)
    End Function

    Function SampleLicense() As License
        Dim lic As New License With {.OwnerName = "Test Owner", .ProductName = "Test Product", .Restrictions = "TRIAL"}
        lic.BlockedFeatures.Add("Feature B")
        Return lic
    End Function

    ''' <summary>
    ''' A chunk storing in a file under a new temp folder (registryKey Nothing) or in the given
    ''' key below HKEY_CURRENT_USER.
    ''' </summary>
    Function NewChunk(ByVal publicKey As String, Optional ByVal registryKey As String = Nothing, Optional ByVal apiUrl As String = "") As TLLInitChunk
        Dim chunk As New TLLInitChunk With {.PublicKey = publicKey, .APIURL = apiUrl, .ProductID = 42,
            .ObfuscationPass = "pass", .ObfuscationSalt = "salt", .ObfuscationIV = "iv", .ObfuscationIterations = 100,
            .RegistryValueName = "License"}
        If registryKey Is Nothing Then
            chunk.LicenseFilePath = Path.Combine(Path.GetTempPath(), "JalteVexTests", Guid.NewGuid().ToString("N"), "license.dat")
        Else
            chunk.RegistryScope = "HKEY_CURRENT_USER\"
            chunk.RegistryKey = registryKey
        End If
        Return chunk
    End Function

    Function NewInterface(ByVal chunk As TLLInitChunk) As TLLInterface
        Return New TLLInterface(Encoding.UTF8.GetBytes(JsonHelper.JsonSerialize(chunk)), String.Empty, False)
    End Function

    Function WriteTemp(ByVal text As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "JalteVexTests", Guid.NewGuid().ToString("N") & ".lic")
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Answers every request with the given status and body; the request bodies are kept.
    ''' </summary>
    Friend Class OneAnswerServer
        Implements IDisposable
        Public ReadOnly Url As String = "http://localhost:" & FreePort() & "/"
        Public ReadOnly Requests As New List(Of String)
        Public Property Status As Integer = 200
        Public Property Answer As String = String.Empty
        Private ReadOnly listener As New HttpListener

        Sub New(ByVal status As Integer, ByVal answer As String)
            Me.Status = status
            Me.Answer = answer
            listener.Prefixes.Add(Url)
            listener.Start()
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start()
        End Sub

        Private Sub Serve()
            Try
                Do
                    Dim ctx As HttpListenerContext = listener.GetContext()
                    Using reader As New StreamReader(ctx.Request.InputStream)
                        SyncLock Requests
                            Requests.Add(reader.ReadToEnd())
                        End SyncLock
                    End Using
                    Dim data() As Byte = Encoding.UTF8.GetBytes(Answer)
                    ctx.Response.StatusCode = Status
                    ctx.Response.ContentType = "text/plain"
                    ctx.Response.ContentLength64 = data.Length
                    ctx.Response.OutputStream.Write(data, 0, data.Length)
                    ctx.Response.Close()
                Loop
            Catch
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Waits (on a background thread) for a shown form of type T, then runs act on its own thread.
    ''' A failure inside act is kept for the test to rethrow.
    ''' </summary>
    Function WhenShown(Of T As Form)(ByVal act As Action(Of T)) As Func(Of Exception)
        Dim failure As Exception = Nothing
        Dim watcher As New Thread(
            Sub()
                Dim deadline As Date = Date.Now.AddSeconds(30)
                Do While Date.Now < deadline
                    Dim frm As T = Nothing
                    Try
                        frm = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso f.IsHandleCreated)
                    Catch
                    End Try
                    If frm IsNot Nothing Then
                        Thread.Sleep(300)
                        frm.Invoke(New MethodInvoker(
                            Sub()
                                Try
                                    act(frm)
                                Catch ex As Exception
                                    failure = ex
                                    frm.Dispose()
                                End Try
                            End Sub))
                        Return
                    End If
                    Thread.Sleep(100)
                Loop
                failure = New TimeoutException(GetType(T).Name & " was not shown.")
            End Sub) With {.IsBackground = True}
        watcher.Start()
        Return Function()
                   watcher.Join()
                   Return failure
               End Function
    End Function

End Module
