Imports JalteVex.EasyIntegration
Imports System.IO

''' <summary>
''' What the activation calls make of the licence server's answers, against a listener on
''' localhost, and of no server at all.
''' </summary>
Public Class ActivationTests

    ''' <summary>
    ''' The single canned answer serves every request, so activation stores the licence and the
    ''' later deactivation also gets LICENSE, which deletes it.
    ''' </summary>
    <Fact>
    Public Sub SignedLicenceInTheAnswerIsStoredAndDeactivationRemovesIt()
        Using key = NewKey(), server As New OneAnswerServer(200, "LICENSE" & vbLf & Sign(SampleLicense(), key))
            Dim chunk = NewChunk(key.ToXmlString(False), apiUrl:=server.Url)
            Dim licensing = NewInterface(chunk)
            Try
                ' s2 and s3 are dropped by ActivateSerial; success is the placeholder text
                ' StoreVerifiedLicense returns after verifying and writing the licence.
                Assert.Equal(ResourceStringCache.GetString(2102026684), licensing.ActivateSerial("SER-1", "", "", "KEY 2"))
                Assert.Equal("Test Product", licensing.MyLicense.ProductName)
                ' A fresh interface loads the stored licence in its constructor, so this proves
                ' the licence was written, not just kept in memory.
                Assert.Equal("Test Product", NewInterface(chunk).MyLicense.ProductName)

                ' Splitting on "&" and "=" works because Uri.EscapeDataString escapes both in
                ' values; "KEY 2" arrives as KEY%202 and is unescaped back.
                Dim fields = server.Requests.Single().Split("&"c).ToDictionary(Function(f) f.Split("="c)(0), Function(f) Uri.UnescapeDataString(f.Split("="c)(1)))
                Assert.Equal("serial", fields("action"))
                Assert.Equal("42", fields("productid"))
                Assert.Equal(licensing.GetActualHardwareID(), fields("hwid"))
                Assert.Equal("SER-1", fields("serial"))
                Assert.Equal("KEY 2", fields("key"))

                ' For the deactivate action a LICENSE answer deletes the stored licence instead of
                ' storing the payload.
                Assert.Equal(ResourceStringCache.GetString(2102026684), licensing.DeactivateLicense())
                Dim message As String = Nothing
                Assert.False(licensing.IsLicenseValid(message))
            Finally
                If Directory.Exists(Path.GetDirectoryName(chunk.LicenseFilePath)) Then Directory.Delete(Path.GetDirectoryName(chunk.LicenseFilePath), True)
            End Try
        End Using
    End Sub

    <Theory>
    <InlineData(200, "REFUSED" & vbCrLf & "Serial blocked" & vbCrLf, "Serial blocked")>
    <InlineData(200, "KEYREQUIRED", "#2102027625")>
    <InlineData(200, "Not the protocol", "Not the protocol")>
    <InlineData(503, "Down for maintenance", "503")>
    Public Sub ServerAnswerGivesTheResult(ByVal status As Integer, ByVal answer As String, ByVal expected As String)
        Using server As New OneAnswerServer(status, answer)
            Dim licensing = NewInterface(NewChunk(String.Empty, apiUrl:=server.Url))
            ' Each call posts once, so the server records three requests in this order.
            Dim results = {licensing.ActivateTrial(""), licensing.ActivateHWID(), licensing.ActivateSerial("S", "", "", "")}

            For Each result In results
                ' For REFUSED, the keyword line is cut at LF and trimmed, dropping the CR, and the
                ' payload is trimmed to "Serial blocked". For 503, the WebException carries the
                ' response, so StatusText gives "503 " and the description.
                Assert.StartsWith(expected, result)
            Next
            ' Substring(7) removes "action=", the first field of every body.
            Assert.Equal({"trial", "hwid", "serial"}, server.Requests.Select(Function(r) r.Split("&"c)(0).Substring(7)))
        End Using
    End Sub

    <Fact>
    Public Sub LicenceWithABadSignatureIsRefusedAndNotStored()
        Using key = NewKey(), other = NewKey(), server As New OneAnswerServer(200, "LICENSE" & vbLf & Sign(SampleLicense(), other))
            Dim chunk = NewChunk(key.ToXmlString(False), apiUrl:=server.Url)
            Dim licensing = NewInterface(chunk)

            ' The signature check fails before WriteStoredLicense, so nothing is written and
            ' MyLicense stays Nothing.
            Dim result As String = licensing.ActivateHWID()

            Assert.NotEqual(ResourceStringCache.GetString(2102026684), result)
            ' The server did answer, so the result is the verification error, not the
            ' no-connection text.
            Assert.False(result.StartsWith(ResourceStringCache.GetString(2102026516)))
            Assert.Null(licensing.MyLicense)
            Assert.False(File.Exists(chunk.LicenseFilePath))
        End Using
    End Sub

    <Fact>
    Public Sub NoServerGivesTheNoConnectionResult()
        Dim licensing = NewInterface(NewChunk(String.Empty, apiUrl:="http://localhost:" & FreePort() & "/"))

        ' With nothing listening, the request throws without a response and lands in the general
        ' Catch, which prefixes the no-connection text.
        Assert.StartsWith(ResourceStringCache.GetString(2102026516), licensing.ActivateTrial(""))
        Assert.StartsWith(ResourceStringCache.GetString(2102026516), New TLLInterface().ActivateHWID())
    End Sub

End Class
