' Converts objects to and from JSON text with DataContractJsonSerializer, using UTF-8 and an
' in-memory stream for both directions. The type T must be serializable by that serializer, and
' the instance methods only forward to the shared ones.
Imports System.IO
Imports System.Runtime.Serialization.Json
Imports System.Text

Public Class JsonHelper
    Public Shared Function JsonSerialize(Of T)(ByVal tp As T) As String
        Dim serializer As New DataContractJsonSerializer(GetType(T))
        Dim stream As New MemoryStream
        serializer.WriteObject(stream, tp)

        ' ToArray copies every written byte regardless of the stream position, so no rewind is
        ' needed before decoding.
        Dim json As String = Encoding.UTF8.GetString(stream.ToArray)
        stream.Close()

        Return json
    End Function

    Public Shared Function JsonDeserialize(Of T)(ByVal jsonString As String) As T
        Dim serializer As New DataContractJsonSerializer(GetType(T))
        Dim stream As New MemoryStream(Encoding.UTF8.GetBytes(jsonString))

        ' Malformed JSON or JSON not matching T's contract makes ReadObject throw, and the
        ' exception reaches the caller.
        Return DirectCast(serializer.ReadObject(stream), T)
    End Function

    Public Function iJsonSerialize(Of T)(ByVal tp As T) As String
        Return JsonSerialize(Of T)(tp)
    End Function

    Public Function iJsonDeserialize(Of T)(ByVal jsonString As String) As T
        Return JsonDeserialize(Of T)(jsonString)
    End Function
End Class
