' Shows a DevExpress message box whose caption is picked from the caption enum, with the caption
' and the message both passed through Traduzione.Rl, and returns the button the user pressed.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
<LicenseProvider(GetType(RegistroDLX))> _
Public Module GestioneMessaggi

#Region "Gestione Messaggi"
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Function Xm(ByVal msg As String, Optional ByVal exception As System.Exception = Nothing, Optional ByVal booLog As Boolean = False, Optional ByVal booShowMessage As Boolean = True, Optional ByVal messageboxbutton As System.Windows.Forms.MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal captionmessaggio As Dichiarazioni.EnumCaptionMessaggio = Dichiarazioni.EnumCaptionMessaggio.Errore) As System.Windows.Forms.DialogResult
        Dim _sCaption As String = String.Empty
        '¬1"errore:"
        '¬1"Attenzione:"
        '¬1"Messaggio:"
        Select Case captionmessaggio
            Case Dichiarazioni.EnumCaptionMessaggio.Errore
                _sCaption = Traduzione.Rl("errore:")
            Case Dichiarazioni.EnumCaptionMessaggio.Attenzione
                _sCaption = Traduzione.Rl("Attenzione:")
            Case Dichiarazioni.EnumCaptionMessaggio.Messaggio
                _sCaption = Traduzione.Rl("Messaggio:")
        End Select
        ' When booShowMessage is False no box appears and the function returns the default
        ' DialogResult, which is None.
        If booShowMessage Then
            ' booLog only decides whether the exception's ToString text is added on a new line
            ' under the message; with no exception, the plain message is shown.
            If booLog And Not exception Is Nothing Then
                Return XtraMessageBox.Show(Traduzione.Rl(msg) & vbCrLf & exception.ToString, _sCaption, messageboxbutton)
            Else
                Return XtraMessageBox.Show(Traduzione.Rl(msg), _sCaption, messageboxbutton)
            End If
        End If
    End Function
#End Region

End Module
