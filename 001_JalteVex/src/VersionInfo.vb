' Reads the version number of the assembly containing this code, offered both as a shared property
' and through an instance.
Imports System.Reflection
Public Class VersionInfo

#Region "Public Properties"
    Public Shared ReadOnly Property AssemblyVersion As System.Version
        Get
            ' The executing assembly, not the caller's.
            Return Assembly.GetExecutingAssembly.GetName().Version
        End Get
    End Property
#End Region

#Region "Interface-exposed properties"
    Public ReadOnly Property iAssemblyVersion As System.Version
        Get
            Return VersionInfo.AssemblyVersion
        End Get
    End Property
#End Region

End Class
