Namespace EasyIntegration
''' <summary>
''' A serializable TLL initialization chunk
''' </summary>
<System.Serializable()>
Public Class TLLInitChunk
    ''' <summary>
    ''' OptionalField lets data that lacks this field still deserialize. Field initializers do not
    ''' run during deserialization, so for such data LicenseFilePath returns Nothing rather than an
    ''' empty string.
    ''' </summary>
    <System.Runtime.Serialization.OptionalField()>
    Private _LicenseFilePath As String = String.Empty

    ''' <summary>
    ''' The fields from here on carry no OptionalField attribute, so serialized data being read back
    ''' must contain each of them.
    ''' </summary>
    Private _TLLLicense As String = String.Empty
    Private _PublicKey As String = String.Empty
    Private _ObfuscationPass As String = String.Empty
    Private _ObfuscationSalt As String = String.Empty
    Private _ObfuscationIV As String = String.Empty
    Private _ObfuscationIterations As Integer = 10000
    Private _RegistryScope As String = String.Empty
    Private _RegistryKey As String = String.Empty
    Private _RegistryValueName As String = String.Empty
    Private _APIURL As String = String.Empty
    ''' <summary>
    ''' With this default of 1 rather than 0, a chunk that never sets ProductID still reports
    ''' product 1.
    ''' </summary>
    Private _ProductID As Integer = 1

    Property TLLLicense() As String
        Get
            Return _TLLLicense
        End Get
        Set(ByVal value As String)
            _TLLLicense = value
        End Set
    End Property
    Property PublicKey() As String
        Get
            Return _PublicKey
        End Get
        Set(ByVal value As String)
            _PublicKey = value
        End Set
    End Property
    Property ObfuscationPass() As String
        Get
            Return _ObfuscationPass
        End Get
        Set(ByVal value As String)
            _ObfuscationPass = value
        End Set
    End Property
    Property ObfuscationSalt() As String
        Get
            Return _ObfuscationSalt
        End Get
        Set(ByVal value As String)
            _ObfuscationSalt = value
        End Set
    End Property
    Property ObfuscationIV() As String
        Get
            Return _ObfuscationIV
        End Get
        Set(ByVal value As String)
            _ObfuscationIV = value
        End Set
    End Property
    Property ObfuscationIterations() As Integer
        Get
            Return _ObfuscationIterations
        End Get
        Set(ByVal value As Integer)
            _ObfuscationIterations = value
        End Set
    End Property
    Property RegistryScope() As String
        Get
            Return _RegistryScope
        End Get
        Set(ByVal value As String)
            _RegistryScope = value
        End Set
    End Property
    Property RegistryKey() As String
        Get
            Return _RegistryKey
        End Get
        Set(ByVal value As String)
            _RegistryKey = value
        End Set
    End Property
    Property RegistryValueName() As String
        Get
            Return _RegistryValueName
        End Get
        Set(ByVal value As String)
            _RegistryValueName = value
        End Set
    End Property
    Property APIURL() As String
        Get
            Return _APIURL
        End Get
        Set(ByVal value As String)
            _APIURL = value
        End Set
    End Property
    Property ProductID() As Integer
        Get
            Return _ProductID
        End Get
        Set(ByVal value As Integer)
            _ProductID = value
        End Set
    End Property
    Property LicenseFilePath() As String
        Get
            Return _LicenseFilePath
        End Get
        Set(ByVal value As String)
            _LicenseFilePath = value
        End Set
    End Property
    ReadOnly Property LicenseRegistryFullPath() As String
        Get
            ' Joins the two parts with no separator, so the scope must end with its own backslash;
            ' for example, "HKCU\" and "Software\App" give "HKCU\Software\App". A part that is
            ' empty or Nothing adds nothing to the result.
            Return RegistryScope & RegistryKey
        End Get
    End Property
End Class
End Namespace
