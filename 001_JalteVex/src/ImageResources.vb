''' <summary>
''' Stand-in for the missing art: each image is a blank placeholder of the size its picture box
''' shows. A new image is made on every call, because each form disposes its own.
''' </summary>
Friend NotInheritable Class ImageResources

    Private Sub New()
    End Sub

    Public Shared Function Logo() As Image
        Return BlankImage(80, 80)
    End Function

    Public Shared Function ActivationLogo() As Image
        Return BlankImage(80, 80)
    End Function

    Public Shared Function ArrowExpand() As Image
        Return BlankImage(30, 30)
    End Function

    Private Shared Function BlankImage(ByVal width As Integer, ByVal height As Integer) As Image
        ' A new Bitmap is fully transparent, so only the picture box border shows.
        Return New Bitmap(width, height)
    End Function

End Class
