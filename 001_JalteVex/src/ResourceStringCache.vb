''' <summary>
''' Stand-in for the hidden string table: every id gives a placeholder naming the id ("#" and the
''' id), and nothing else. No text is kept or decoded here.
''' </summary>
Friend NotInheritable Class ResourceStringCache

    Private Sub New()
    End Sub

    Public Shared Function GetString(ByVal id As Integer) As String
        Return "#" & id
    End Function

End Class
