' Holds registration form settings as auto-implemented properties: strings start empty, Owner and
' Icon start as Nothing, and both flags start False.
Namespace EasyIntegration
Public Class RegistrationFormConfiguration
    Public Property Owner() As Form = Nothing
    Public Property Title() As String = String.Empty
    Public Property BuyNowURL() As String = String.Empty
    Public Property Icon() As Image = Nothing
    Public Property HideAdvancedOptions() As Boolean = False
    Public Property DisableAutomaticOnlineActivation() As Boolean = False
End Class
End Namespace
