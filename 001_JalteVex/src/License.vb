''' <summary>
''' An end user's licence. Its signed form is the XMLSerializeHelper text of this class, with
''' Signature holding the RSA signature over the same text serialized with an empty Signature.
''' </summary>
Public Class License
    Public Property OwnerName() As String = String.Empty
    Public Property ProductName() As String = String.Empty
    Public Property IsDemo() As Boolean = False
    ''' <summary>
    ''' Free text; "TRIAL" marks a trial licence for the callers.
    ''' </summary>
    Public Property Restrictions() As String = String.Empty
    ''' <summary>
    ''' Names of features the licence does not include; compared whole with Contains.
    ''' </summary>
    Public Property BlockedFeatures() As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Base64 RSA signature (SHA-256, PKCS#1 v1.5); empty in the text that is signed.
    ''' </summary>
    Public Property Signature() As String = String.Empty
End Class
