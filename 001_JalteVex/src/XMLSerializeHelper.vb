Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Converts objects to and from XML strings with XmlSerializer, using UTF-8 as the byte encoding
''' both ways so that one method's output can be read back by the other. The shared methods do the
''' work, and the instance methods forward to them.
''' </summary>
Public Class XMLSerializeHelper

    Public Shared Function XMLSerialize(Of T)(ObjectToSerialize As T) As String
        Dim ms As MemoryStream = New MemoryStream()
        Dim xs As XmlSerializer = New XmlSerializer(GetType(T))
        xs.Serialize(ms, ObjectToSerialize)
        ' XmlSerializer writes UTF-8 to a stream by default, so the bytes are decoded the same
        ' way.
        Dim resultString As String = System.Text.Encoding.UTF8.GetString(ms.ToArray())
        ms.Close()
        Return resultString
    End Function

    Public Shared Function XMLDeserialize(Of T)(XMLStringToDeserialize As String) As T

        Try
            Dim xs As XmlSerializer = New XmlSerializer(GetType(T))
            Dim ms As MemoryStream = New MemoryStream(Text.Encoding.UTF8.GetBytes(XMLStringToDeserialize))  'We need to use UTF8.
            Return DirectCast(xs.Deserialize(ms), T)
        Catch
            ' Any exception, including malformed XML or a null string, yields Nothing, which for a
            ' value-type T is its default value.
            Return Nothing
        End Try

    End Function

#Region "Interface-exposed Methods"
    Public Function iXMLSerialize(Of T)(ObjectToSerialize As T) As String
        ' T is inferred from the argument.
        Return XMLSerialize(ObjectToSerialize)
    End Function

    Public Function iXMLDeserialize(Of T)(XMLStringToDeserialize As String) As T
        ' T must be given explicitly here, since no argument carries it.
        Return XMLDeserialize(Of T)(XMLStringToDeserialize)
    End Function
#End Region

End Class
