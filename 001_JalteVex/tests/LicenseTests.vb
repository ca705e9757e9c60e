Imports System.IO
Imports System.Text
Imports JalteVex.EasyIntegration
Imports Microsoft.Win32

''' <summary>
''' Signed licences: verification, storage in LicenseFilePath and in the registry, the refusals of
''' IsLicenseValid and Register, and the developer licence that never validates.
''' </summary>
Public Class LicenseTests

    ''' <summary>
    ''' A licence verifies against the public half of the key that signed it and loses both the
    ''' licence and the success once its signed XML is altered.
    ''' </summary>
    <Fact>
    Public Sub SignedLicenceVerifiesAndATamperedOneDoesNot()
        Using key = NewKey()
            Dim text As String = Sign(SampleLicense(), key)
            Dim verifier As New LicenseVerification(key.ToXmlString(False))
            Dim err As String = Nothing
            Dim lic As License = Nothing

            ' err is passed as the assertion message, so a failure shows the verifier's reason.
            Assert.True(verifier.VerifyLicenseString(text, err, lic), err)
            Assert.Equal("Test Product", lic.ProductName)
            Assert.Contains("Feature B", lic.BlockedFeatures)

            ' Sign covers the whole serialised licence, so changing the product name after signing
            ' breaks the signature; the out parameter is reset to Nothing.
            Assert.False(verifier.VerifyLicenseString(text.Replace("Test Product", "Other Product"), err, lic))
            Assert.Null(lic)
            Assert.NotEqual(String.Empty, err)
        End Using
    End Sub

    ''' <summary>
    ''' Each case spoils exactly one input, either the key or the text, and keeps the other valid.
    ''' </summary>
    <Theory>
    <InlineData("no key")>
    <InlineData("bad key")>
    <InlineData("other key")>
    <InlineData("unsigned")>
    <InlineData("malformed")>
    <InlineData("empty")>
    Public Sub VerificationRefusesWithAReason(ByVal kind As String)
        Using key = NewKey(), other = NewKey()
            Dim publicKey As String = key.ToXmlString(False)
            Dim text As String = Sign(SampleLicense(), key)
            Select Case kind
                Case "no key" : publicKey = String.Empty
                ' Well-formed XML whose modulus is not a usable key.
                Case "bad key" : publicKey = "<RSAKeyValue><Modulus>not a key</Modulus></RSAKeyValue>"
                Case "other key" : publicKey = other.ToXmlString(False)
                ' Serialised without Sign, so the Signature element is absent or empty.
                Case "unsigned" : text = XMLSerializeHelper.XMLSerialize(SampleLicense())
                ' Integer division keeps the first half: a 900-character text becomes 450
                ' characters with unclosed elements.
                Case "malformed" : text = text.Substring(0, text.Length \ 2)
                Case "empty" : text = String.Empty
            End Select
            Dim err As String = Nothing
            Dim lic As License = Nothing

            ' Every spoiled input must give False, Nothing and a non-empty reason, not an
            ' exception.
            Assert.False(New LicenseVerification(publicKey).VerifyLicenseString(text, err, lic))
            Assert.Null(lic)
            Assert.False(String.IsNullOrEmpty(err))
        End Using
    End Sub

    ''' <summary>
    ''' Register writes the licence to the file store, and a second interface built from the same
    ''' chunk reads it back at construction.
    ''' </summary>
    <Fact>
    Public Sub RegisteredLicenceIsStoredObfuscatedInTheFileAndLoadedByTheNextInterface()
        Using key = NewKey()
            Dim chunk = NewChunk(key.ToXmlString(False))
            Dim licensing = NewInterface(chunk)
            Try
                ' Register returns a fixed success string; the licence text is written to a temp
                ' file first because Register takes a path.
                Assert.Equal(ResourceStringCache.GetString(2102026684), licensing.Register(WriteTemp(Sign(SampleLicense(), key))))
                ' The stored file must not hold the plain product name.
                Assert.DoesNotContain("Test Product", File.ReadAllText(chunk.LicenseFilePath))

                ' MyLicense is filled straight after construction, so loading happens in the
                ' constructor.
                Dim reloaded = NewInterface(chunk)
                Assert.Equal("Test Owner", reloaded.MyLicense.OwnerName)
                Dim message As String = Nothing
                Assert.True(reloaded.IsLicenseValid(message))

                ' For a file-backed chunk, DeleteLicenseInRegistry also removes the file, as the
                ' last assertion checks.
                reloaded.DeleteLicenseInRegistry()
                Assert.False(reloaded.IsLicenseValid(message))
                Assert.Null(reloaded.MyLicense)
                Assert.False(File.Exists(chunk.LicenseFilePath))
            Finally
                ' Removes the per-chunk Guid folder that NewChunk put under the temp JalteVexTests
                ' folder.
                Directory.Delete(Path.GetDirectoryName(chunk.LicenseFilePath), True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RegisteredLicenceIsStoredInTheRegistryKey()
        ' A fresh Guid subkey keeps each run's value separate from earlier runs.
        Dim testKey As String = "Software\JalteVexTests\" & Guid.NewGuid().ToString("N")
        Using key = NewKey()
            Dim chunk = NewChunk(key.ToXmlString(False), testKey)
            Try
                Assert.Equal(ResourceStringCache.GetString(2102026684), NewInterface(chunk).Register(WriteTemp(Sign(SampleLicense(), key))))
                ' Registry.GetValue takes the full path including the hive and returns Nothing
                ' when the key or value is missing.
                Dim stored = CStr(Registry.GetValue(chunk.LicenseRegistryFullPath, chunk.RegistryValueName, Nothing))
                Assert.False(String.IsNullOrEmpty(stored))
                Assert.DoesNotContain("Test Product", stored)

                Dim reloaded = NewInterface(chunk)
                Assert.Equal("TRIAL", reloaded.MyLicense.Restrictions)
                reloaded.DeleteLicenseInRegistry()
                Assert.Null(Registry.GetValue(chunk.LicenseRegistryFullPath, chunk.RegistryValueName, Nothing))
            Finally
                ' False stops the delete from throwing when the key is already gone. The shared
                ' parent is removed only when no subkeys remain.
                Registry.CurrentUser.DeleteSubKeyTree(testKey, False)
                Using parent = Registry.CurrentUser.OpenSubKey("Software\JalteVexTests")
                    If parent IsNot Nothing AndAlso parent.SubKeyCount = 0 Then Registry.CurrentUser.DeleteSubKey("Software\JalteVexTests", False)
                End Using
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A stored licence read with no public key, with another obfuscation pass, or with no store
    ''' at all: False with a reason, never an exception.
    ''' </summary>
    <Fact>
    Public Sub IsLicenseValidRefusesWithAReasonAndNeverThrows()
        Using key = NewKey()
            Dim chunk = NewChunk(key.ToXmlString(False))
            Try
                NewInterface(chunk).Register(WriteTemp(Sign(SampleLicense(), key)))
                Dim noKey = NewChunk(String.Empty)
                noKey.LicenseFilePath = chunk.LicenseFilePath
                Dim otherPass = NewChunk(key.ToXmlString(False))
                otherPass.LicenseFilePath = chunk.LicenseFilePath
                otherPass.ObfuscationPass = "other"

                ' Two broken readers of a real store, an interface with no store, and one built
                ' from bytes that are not JSON with the third argument False.
                For Each licensing In {NewInterface(noKey), NewInterface(otherPass), New TLLInterface(), New TLLInterface(Encoding.UTF8.GetBytes("not json"), "", False)}
                    Dim message As String = Nothing
                    Assert.False(licensing.IsLicenseValid(message))
                    Assert.False(String.IsNullOrEmpty(message))
                    Assert.Null(licensing.MyLicense)
                Next
                ' The same bad bytes with True make construction throw.
                Assert.ThrowsAny(Of Exception)(Function() New TLLInterface(Encoding.UTF8.GetBytes("not json"), "", True))
            Finally
                Directory.Delete(Path.GetDirectoryName(chunk.LicenseFilePath), True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RegisterRefusesAMissingFileAndATamperedLicenceAndStoresNothing()
        Using key = NewKey()
            Dim chunk = NewChunk(key.ToXmlString(False))
            Dim licensing = NewInterface(chunk)

            ' A fresh Guid name under the temp folder, so the file does not exist.
            Dim missing As String = licensing.Register(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")))
            ' Changing TRIAL to FULL after signing breaks the signature.
            Dim tampered As String = licensing.Register(WriteTemp(Sign(SampleLicense(), key).Replace("TRIAL", "FULL")))

            For Each result In {missing, tampered}
                Assert.NotEqual(ResourceStringCache.GetString(2102026684), result)
                Assert.False(String.IsNullOrEmpty(result))
            Next
            ' Neither refusal may create the store file or set MyLicense.
            Assert.False(File.Exists(chunk.LicenseFilePath))
            Assert.Null(licensing.MyLicense)
        End Using
    End Sub

    ''' <summary>
    ''' The developer key never parses as a key, so even a well-signed licence is refused.
    ''' </summary>
    <Fact>
    Public Sub DeveloperLicenseRefusesEveryLicence()
        Using key = NewKey()
            Dim text As String = Sign(SampleLicense(), key)
            ' DeveloperLicenseContent is shared state; the assembly-wide serial execution stops
            ' other tests from seeing it mid-test.
            DeveloperLicense.DeveloperLicenseContent = text

            Assert.False(DeveloperLicense.ValidateDeveloperLicense())
            Assert.False(String.IsNullOrEmpty(DeveloperLicense.ValidationError))
            Dim lic As License = Nothing
            ' Even text signed by a real key is refused, and lic is left Nothing.
            Assert.False(DeveloperLicense.CheckDeveloperLicenseString(text, lic))
            Assert.Null(lic)
        End Using
    End Sub

End Class
