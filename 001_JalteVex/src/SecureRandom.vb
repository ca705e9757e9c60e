''' <summary>
''' Produces random alphanumeric strings and bounded integers from one generator shared by the whole
''' type. RandomString picks each character by asking RandomNumber for a list index. The instance
''' methods only forward to the shared ones, so the same features can be reached through an object.
''' </summary>
Public Class SecureRandom
    Private Shared g As New RandomGenerator

#Region "Public Shared Methods"

    Public Shared Function RandomString(length As Integer, Optional AddSpecialChars As Boolean = False) As String
        Dim sb As New System.Text.StringBuilder

        'Define the legal chars
        Dim allowed() As String = {"a", "A", "b", "B", "c", "C", "d", "D", "e", "E", "f", "F", "g", "G", "h", "H", "i", "I", "j", "J", "k", "K", "l", "L", "m", "M", "n", "N", _
        "o", "O", "p", "P", "q", "Q", "r", "R", "s", "S", "t", "T", "u", "U", "v", "V", "w", "W", "x", "X", "y", "Y", "z", "Z", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}

        Dim i As Integer
        Dim allowedchars As New List(Of String)

        allowedchars.AddRange(allowed)
        If AddSpecialChars Then
            allowedchars.AddRange(New String() {"%", "$", "@", "!", "*"})
        End If

        ' Last valid index: 61 for the 62 letters and digits, or 66 when the five special
        ' characters are added.
        Dim CharsMax As Integer = allowedchars.Count - 1

        ' A length of zero or less skips the loop and returns an empty string.
        For i = 1 To length
            sb.Append(allowedchars(RandomNumber(0, CharsMax)))
        Next

        Return sb.ToString()
    End Function

    Public Shared Function RandomNumber(min As Integer, max As Integer) As Integer
        Return g.Next(min, max + 1)
    End Function

#End Region

#Region "Interface-exposed Methods"
    Public Function iRandomString(length As Integer, Optional AddSpecialChars As Boolean = False) As String
        Return RandomString(length, AddSpecialChars)
    End Function

    Public Function iRandomNumber(min As Integer, max As Integer) As Integer
        Return RandomNumber(min, max)
    End Function

#End Region


End Class
