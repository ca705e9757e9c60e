''' <summary>
''' Checks license strings against one public key read from the resource string cache, using a
''' single shared LicenseVerification built from that key when the class is first used. Shared field
''' initializers run in textual order, so the key is loaded before the verifier is created.
''' ValidateDeveloperLicense verifies whatever DeveloperLicenseContent last held and passes the
''' shared error and license fields to the verifier, and ValidationError reads that error field.
''' CheckDeveloperLicenseString verifies any given string without touching that shared state. The
''' legacy instance members only forward to the shared ones, so every instance sees the same state.
''' </summary>
Public Class DeveloperLicense
    Shared c_DeveloperPublicKey As String = ResourceStringCache.GetString(2102034197)
    Shared m_Verifier As New LicenseVerification(c_DeveloperPublicKey)
    Shared m_ValidationLicense As License = Nothing
    Shared m_ValidationError As String = String.Empty
    Shared m_DeveloperLicenseContent As String = String.Empty
    Public Shared Property DeveloperLicenseContent() As String
        Get
            Return m_DeveloperLicenseContent
        End Get
        Set(ByVal value As String)
            m_DeveloperLicenseContent = value
        End Set
    End Property
    Public Shared ReadOnly Property AuthorPublicKey() As String
        Get
            Return c_DeveloperPublicKey
        End Get
    End Property
    Public Shared Function ValidateDeveloperLicense() As Boolean
        Return m_Verifier.VerifyLicenseString(DeveloperLicenseContent, m_ValidationError, m_ValidationLicense)
    End Function
    Public Shared Function CheckDeveloperLicenseString(strLicense As String, Optional ByRef l As License = Nothing, Optional ByRef strErr As String = "") As Boolean
        Return m_Verifier.VerifyLicenseString(strLicense, strErr, l)
    End Function
    Public Shared ReadOnly Property ValidationError() As String
        Get
            Return m_ValidationError
        End Get
    End Property
#Region "legacy"
    Public ReadOnly Property iValidationError() As String
        Get
            Return ValidationError
        End Get
    End Property
    Public Function iValidateDeveloperLicense() As Boolean
        Return ValidateDeveloperLicense()
    End Function
    Public Property iDeveloperLicenseContent() As String
        Get
            Return DeveloperLicenseContent
        End Get
        Set(ByVal value As String)
            DeveloperLicenseContent = value
        End Set
    End Property
#End Region
End Class
