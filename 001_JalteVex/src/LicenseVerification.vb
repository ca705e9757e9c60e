Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Checks signed licence texts against one RSA public key (the XML form of RSAParameters).
''' The constructor never throws: a key that does not parse is kept as an error, and every
''' verification then fails with it.
''' </summary>
Public Class LicenseVerification
    Private ReadOnly rsaKey As RSACryptoServiceProvider = Nothing
    Private ReadOnly keyError As String = String.Empty

    Public Sub New(ByVal publicKey As String)
        If String.IsNullOrEmpty(publicKey) Then
            keyError = "No public key is set, so no licence can be verified."
            Return
        End If

        Try
            Dim rsa As New RSACryptoServiceProvider
            rsa.PersistKeyInCsp = False
            rsa.FromXmlString(publicKey)
            rsaKey = rsa
        Catch ex As Exception
            keyError = "The public key cannot be read: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' True only when the text is a licence whose signature the key confirms; then license holds
    ''' it. Otherwise err gives the reason and license is Nothing.
    ''' </summary>
    Public Function VerifyLicenseString(ByVal text As String, ByRef err As String, ByRef license As License) As Boolean
        license = Nothing
        err = String.Empty

        If rsaKey Is Nothing Then
            err = keyError
            Return False
        End If

        If String.IsNullOrEmpty(text) OrElse text.Trim = String.Empty Then
            err = "The licence is empty."
            Return False
        End If

        Dim candidate As License = XMLSerializeHelper.XMLDeserialize(Of License)(text.Trim)
        If candidate Is Nothing Then
            err = "The licence text is not a licence."
            Return False
        End If

        Dim signature() As Byte
        Try
            signature = Convert.FromBase64String(candidate.Signature)
        Catch
            signature = Nothing
        End Try
        If signature Is Nothing OrElse signature.Length = 0 Then
            err = "The licence is not signed."
            Return False
        End If

        Dim valid As Boolean
        Try
            candidate.Signature = String.Empty
            Dim signedBytes() As Byte = Encoding.UTF8.GetBytes(XMLSerializeHelper.XMLSerialize(candidate))
            valid = rsaKey.VerifyData(signedBytes, signature, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
        Catch ex As Exception
            err = "The licence signature cannot be checked: " & ex.Message
            Return False
        End Try

        If Not valid Then
            err = "The licence signature is not valid."
            Return False
        End If

        candidate.Signature = Convert.ToBase64String(signature)
        license = candidate
        Return True
    End Function
End Class
