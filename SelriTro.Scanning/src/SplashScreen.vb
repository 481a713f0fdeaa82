Imports SelriTro.Util

''' <summary>
''' The about box: Informazioni of SelriTro.Util, under the name FormScan opens it by. Language,
''' character size and font are not used by that form.
''' </summary>
Public Class SplashScreen
    Inherits Informazioni

    Public Sub New(ByVal lingua As String, ByVal dimensionecarattere As Integer, ByVal tipofont As Integer)
        MyBase.New()
    End Sub

End Class
