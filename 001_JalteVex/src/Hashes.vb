' Hashes text or file contents with one of four algorithms selected by a name string, returning
' either a lowercase hex string or the raw digest bytes. Each shared method matches the lowercased
' name against resource strings to create MD5, SHA1, SHA256 or SHA512, and an unmatched name
' returns early without hashing. The instance methods only forward to the shared ones, and the
' string-returning variants share ToHexString.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' ''You should only add methods that pick up classes containing the different hash crypto service providers. Thus, if you wish to do MD5 or SHA1, call the corresponding class.''
''' </summary>
Public Class Hashes
    ''' <summary>
    ''' The instance wrappers let callers holding a Hashes object reach the shared methods with
    ''' identical arguments and results.
    ''' </summary>
    Public Function iStringHash(ByVal hash_type As String, ByVal text As String, Optional ByVal salt As String = "") As String
        Return StringHash(hash_type, text, salt)
    End Function

    Public Function iStringHashBytes(ByVal hash_type As String, ByVal text As String, Optional ByVal salt As String = "") As Byte()
        Return StringHashBytes(hash_type, text, salt)
    End Function

    Public Function iFileHash(ByVal hash_type As String, ByVal file_name As String) As String
        Return FileHash(hash_type, file_name)
    End Function

    Public Function iFileHashBytes(ByVal hash_type As String, ByVal file_name As String) As Byte()
        Return FileHashBytes(hash_type, file_name)
    End Function

    ''' <summary>
    ''' The salt is appended after the text, so "abc" with salt "xyz" hashes "abcxyz", UTF-8
    ''' encoded; an empty salt hashes the text alone.
    ''' </summary>
    Public Shared Function StringHash(ByVal hash_type As String, ByVal text As String, Optional ByVal salt As String = "") As String
        text &= salt

        Dim hash As Object

        ' The lowercased hash_type is compared with four resource strings in turn, so the caller's
        ' casing does not matter, but the resource strings themselves are compared as stored.
        If hash_type.ToLower() = ResourceStringCache.GetString(2102029710) Then
            hash = MD5.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102029680) Then
            hash = SHA1.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102027011) Then
            hash = SHA256.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102029691) Then
            hash = SHA512.Create()
        Else
            ' An unmatched type returns this resource string in place of a hex digest instead of
            ' throwing; the byte variants return Nothing instead.
            Return ResourceStringCache.GetString(2102029672)
        End If

        Dim bytes() As Byte = Encoding.UTF8.GetBytes(text)
        ' Because hash is declared as Object, ComputeHash is resolved by late binding at run time
        ' against whichever algorithm was created.
        bytes = hash.ComputeHash(bytes)

        Return ToHexString(bytes)
    End Function

    Public Shared Function StringHashBytes(ByVal hash_type As String, ByVal text As String, Optional ByVal salt As String = "") As Byte()
        text &= salt

        Dim hash As Object

        If hash_type.ToLower() = ResourceStringCache.GetString(2102029710) Then
            hash = MD5.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102029680) Then
            hash = SHA1.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102027011) Then
            hash = SHA256.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102029691) Then
            hash = SHA512.Create()
        Else
            ' Nothing here makes HardwareID's BitConverter.ToString throw, which HardwareID turns
            ' into returning its salt.
            Return Nothing
        End If

        Dim bytes() As Byte = Encoding.UTF8.GetBytes(text)
        Return hash.ComputeHash(bytes)
    End Function

    Public Shared Function FileHash(ByVal hash_type As String, ByVal file_name As String) As String
        Dim hash As Object

        If hash_type.ToLower() = ResourceStringCache.GetString(2102029710) Then
            hash = MD5.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102029680) Then
            hash = SHA1.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102027011) Then
            hash = SHA256.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102029691) Then
            hash = SHA512.Create()
        Else
            Return ResourceStringCache.GetString(2102029672)
        End If

        Dim bytes() As Byte
        ' The type is checked before the file is opened, so an unknown type never touches the
        ' file. File.OpenRead errors, such as a missing file or denied access, are not caught and
        ' reach the caller.
        Using data As FileStream = File.OpenRead(file_name)
            data.Position = 0

            ' ComputeHash reads the stream from its current position to the end, which the
            ' Position reset above makes the start of the file.
            bytes = hash.ComputeHash(data)
        End Using

        Return ToHexString(bytes)
    End Function

    Public Shared Function FileHashBytes(ByVal hash_type As String, ByVal file_name As String) As Byte()
        Dim hash As Object

        If hash_type.ToLower() = ResourceStringCache.GetString(2102029710) Then
            hash = MD5.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102029680) Then
            hash = SHA1.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102027011) Then
            hash = SHA256.Create()
        ElseIf hash_type.ToLower() = ResourceStringCache.GetString(2102029691) Then
            hash = SHA512.Create()
        Else
            Return Nothing
        End If

        Dim bytes() As Byte
        Using data As FileStream = File.OpenRead(file_name)
            data.Position = 0

            bytes = hash.ComputeHash(data)
        End Using

        Return bytes
    End Function

    ''' <summary>
    ''' Formats each byte with the resource format string, concatenates the pieces and lowercases
    ''' the whole, so the result is lowercase. It is declared as Object but returns a String.
    ''' </summary>
    Private Shared Function ToHexString(ByVal bytes As Byte()) As Object
        Dim result As String = String.Empty
        Dim i As Integer

        For i = 0 To bytes.Length - 1
            result &= bytes(i).ToString(ResourceStringCache.GetString(2102029618))
        Next

        Return result.ToLower
    End Function
End Class
