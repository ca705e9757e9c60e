Imports System.IO
Imports JalteVex.EasyIntegration

''' <summary>
''' HardwareID, Hashes, SecureRandom and the JSON and XML helpers.
''' </summary>
Public Class HelperTests

    ''' <summary>
    ''' Reads one HardwareID under four settings and checks that each gives its own ID, while
    ''' repeated reads with nothing changed return the cached string.
    ''' </summary>
    <Fact>
    Public Sub HardwareIdChangesWithSaltAndModesAndIsCachedUntilASettingChanges()
        Dim hw As New HardwareID
        Dim plain As String = hw.ActualHardwareID
        ' With no salt set, the property matches an explicit call with DefaultHardwareIDSalt, so
        ' that constant is the default salt.
        Assert.Equal(hw.GetActualHardwareID(HardwareID.DefaultHardwareIDSalt), plain)
        Assert.NotEqual(plain, hw.GetActualHardwareID("other salt"))
        ' Computing afresh leaves the cache alone.
        Assert.Same(plain, hw.ActualHardwareID)

        ' Each mode is switched off before the next setting changes, so each later ID differs from
        ' plain by exactly one setting.
        hw.EnableMoreDistinctMode = True
        Dim distinct As String = hw.ActualHardwareID
        hw.EnableMoreDistinctMode = False
        hw.EnableTerminalServicesMode = True
        Dim terminal As String = hw.ActualHardwareID
        hw.EnableTerminalServicesMode = False
        hw.HardwareIDSalt = "salted"
        Dim salted As String = hw.ActualHardwareID

        ' Five distinct strings: the plain ID, the two modes, the changed salt and the explicit
        ' other salt.
        Assert.Equal(5, {plain, distinct, terminal, salted, hw.GetActualHardwareID("other salt")}.Distinct().Count())
        ' Assert.Same checks reference identity, so this read must return the cached instance;
        ' with True only equal content is required.
        Assert.Same(salted, hw.ActualHardwareID)
        Assert.Equal(salted, hw.ActualHardwareID(True))
    End Sub

    ''' <summary>
    ''' The four algorithm names that every hash test loops over, in the order of the digest lengths
    ''' checked below.
    ''' </summary>
    Private Shared ReadOnly HashNames As String() = {
        ResourceStringCache.GetString(2102029710), ResourceStringCache.GetString(2102029680),
        ResourceStringCache.GetString(2102027011), ResourceStringCache.GetString(2102029691)}

    <Fact>
    Public Sub StringAndFileHashesAgreeForEachAlgorithm()
        Dim file As String = WriteTemp("hash me")
        Try
            For Each name In HashNames
                Assert.Equal(Hashes.StringHash(name, "hash me"), Hashes.FileHash(name, file))
                ' Several string parts hash as their concatenation: "ha" and "sh " give "hash ".
                Assert.Equal(Hashes.StringHashBytes(name, "hash "), Hashes.StringHashBytes(name, "ha", "sh "))
                Assert.Equal(Hashes.StringHashBytes(name, "hash me"), Hashes.FileHashBytes(name, file))
            Next
            ' The byte digests of the four names are 16, 20, 32 and 64 bytes long.
            Assert.Equal({16, 20, 32, 64}, HashNames.Select(Function(n) Hashes.StringHashBytes(n, "x").Length))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub UnknownHashNameGivesTheFixedStringOrNothing()
        Dim file As String = WriteTemp("x")
        Try
            ' An unrecognised name gives the same fixed string from both text variants and Nothing
            ' from both byte variants, not an exception.
            Assert.Equal(ResourceStringCache.GetString(2102029672), Hashes.StringHash("crc", "x"))
            Assert.Equal(ResourceStringCache.GetString(2102029672), Hashes.FileHash("crc", file))
            Assert.Null(Hashes.StringHashBytes("crc", "x"))
            Assert.Null(Hashes.FileHashBytes("crc", file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub SecureRandomStaysWithinItsInclusiveBounds()
        ' With four possible values, the chance that one never appears in 400 draws is at most 4 ×
        ' (3/4)^400, so seeing all of -1 to 2 shows that both bounds are inclusive.
        Dim draws = Enumerable.Range(0, 400).Select(Function(i) SecureRandom.RandomNumber(-1, 2)).ToList()
        Assert.Equal({-1, 0, 1, 2}, draws.Distinct().OrderBy(Function(n) n))
        Assert.Equal(7, SecureRandom.RandomNumber(7, 7))
        ' The test expects an upper bound of Integer.MaxValue to raise OverflowException instead
        ' of returning a draw.
        Assert.Throws(Of OverflowException)(Function() SecureRandom.RandomNumber(0, Integer.MaxValue))

        Dim plain As String = SecureRandom.RandomString(500)
        Assert.Equal(500, plain.Length)
        ' Char.IsLetter accepts any Unicode letter, while digits are limited to ASCII 0 to 9.
        Assert.True(plain.All(Function(c) Char.IsLetter(c) OrElse (c >= "0"c AndAlso c <= "9"c)))
        ' With True, 500 characters must include at least one of the five symbols.
        Assert.Contains(SecureRandom.RandomString(500, True), Function(c) "%$@!*".Contains(c))
        Assert.Equal(String.Empty, SecureRandom.RandomString(0))
    End Sub

    <Fact>
    Public Sub InitChunkJsonRoundTripsAndOnlyTheLicenseFilePathMayBeMissing()
        Dim chunk = NewChunk("<RSAKeyValue/>", "Software\App")
        chunk.APIURL = "http://localhost:8931/"
        ' Equality is judged on the JSON text, so serialising the deserialised chunk must give
        ' exactly the same string.
        Dim json As String = JsonHelper.JsonSerialize(chunk)
        Dim back = JsonHelper.JsonDeserialize(Of TLLInitChunk)(json)
        Assert.Equal(json, JsonHelper.JsonSerialize(back))
        ' The full path joins RegistryScope, which NewChunk sets to the HKEY_CURRENT_USER prefix,
        ' with RegistryKey.
        Assert.Equal("HKEY_CURRENT_USER\Software\App", back.LicenseRegistryFullPath)

        ' A registry-backed chunk writes an empty file-path member. Dropping it leaves
        ' LicenseFilePath Nothing and other members, such as the 100 iterations, unchanged.
        Dim withoutPath = JsonHelper.JsonDeserialize(Of TLLInitChunk)(json.Replace("""_LicenseFilePath"":"""",", ""))
        Assert.Null(withoutPath.LicenseFilePath)
        Assert.Equal(100, withoutPath.ObfuscationIterations)
        ' Dropping the ProductID member (42 from NewChunk) instead makes deserialisation throw.
        Assert.ThrowsAny(Of Exception)(Function() JsonHelper.JsonDeserialize(Of TLLInitChunk)(json.Replace("""_ProductID"":42,", "")))
    End Sub

    <Fact>
    Public Sub LicenseXmlRoundTripsAndGarbageGivesNothing()
        Dim xml As String = XMLSerializeHelper.XMLSerialize(SampleLicense())
        Dim back = XMLSerializeHelper.XMLDeserialize(Of License)(xml)
        Assert.Equal(xml, XMLSerializeHelper.XMLSerialize(back))
        Assert.Equal({"Feature B"}, back.BlockedFeatures)
        ' A truncated document with a non-boolean IsDemo gives Nothing rather than an exception.
        Assert.Null(XMLSerializeHelper.XMLDeserialize(Of License)("<License><IsDemo>maybe</IsDemo>"))
    End Sub

End Class
