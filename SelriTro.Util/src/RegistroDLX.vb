Imports System.ComponentModel

''' <summary>
''' Licence provider of the library's classes (LicenseProvider attributes). A licence is granted
''' only when Licenza.LeggiLicenza accepts the licence file; otherwise the class is refused.
''' </summary>
Public Class RegistroDLX
    Inherits LicenseProvider

    Public Overrides Function GetLicense(ByVal context As LicenseContext, ByVal type As Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As License
        If Licenza.LeggiLicenza() Then
            Return New LicenzaConcessa(type.FullName)
        End If
        If allowExceptions Then
            Throw New LicenseException(type, instance, Dichiarazioni.APP_LICENSEFAILED)
        End If
        Return Nothing
    End Function

    Private Class LicenzaConcessa
        Inherits License

        Private ReadOnly _chiave As String

        Public Sub New(ByVal chiave As String)
            _chiave = chiave
        End Sub

        Public Overrides ReadOnly Property LicenseKey As String
            Get
                Return _chiave
            End Get
        End Property

        Public Overrides Sub Dispose()
        End Sub
    End Class

End Class
