' Holds display settings for a timed dialog as auto-implemented properties with defaults and no
' logic. The title, main label and the button, link and groupbox captions start from the resource
' string cache. The purchase link and more-information text start empty, WindowParent and Icon
' start as Nothing, CloseTimeout starts at 5, and AutoClose and ShowEnterLicenseButton start off.
Namespace EasyIntegration
Public Class NagScreenConfiguration
    Public Property WindowTitle() As String = ResourceStringCache.GetString(2102032431)
    Public Property MainLabelText() As String = ResourceStringCache.GetString(2102032414)
    Public Property CloseTimeout() As Integer = 5
    Public Property MoreInformationText() As String = String.Empty
    Public Property PurchaseLink() As String = String.Empty
    Public Property WindowParent() As Form = Nothing
    Public Property Icon() As Image = Nothing
    Public Property ShowEnterLicenseButton() As Boolean = False
    Public Property EnterLicenseButtonText() As String = ResourceStringCache.GetString(2102033407)
    Public Property OKButtonText() As String = ResourceStringCache.GetString(2102033387)
    Public Property PurchaseLinkText() As String = ResourceStringCache.GetString(2102033370)
    Public Property MoreInformationGroupboxHeaderText() As String = ResourceStringCache.GetString(2102033333)
    Public Property AutoClose() As Boolean = False
End Class
End Namespace
