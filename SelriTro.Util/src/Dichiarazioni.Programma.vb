Imports System.IO
Imports System.Data.SqlClient

Partial Module Dichiarazioni


#Region "Variabili programma utilizzate da tutti i moduli"

    'indirizzo applicazione
    Public APP_Indirizzo As String
    ' Folder dove sono memorizzati i report
    Public APP_DIR_REPORT As String
    Public APP_DIR_EXPORT As String
    Public APP_DIR_IMMAGINI As String
    ' Folder log
    Public APP_DIR_LOG As String
    Public APP_DIR_SCANNERIZZATI As String
    Public APP_DIR_CRYSTALENGINE As String

    ' Directory temporanea per effettuare correttamente la creazione e la lettura dei files temporanei
    Public APP_TempDir As String
    Public APP_TemplateDir As String

    ''' <summary>
    ''' Connection settings shared by every module, alongside the object alias and credentials
    ''' below.
    ''' </summary>
    Public APP_UTLConnInfo As SqlConnectionStringBuilder
    Public APP_ObjAlias As String
    Public APP_Userid As String
    Public APP_Password As String

    'In questo appa ci serve anche l'utente
    Public APP_UserName As String

    'Language

    'Impostazioni editor html
    Public APP_RichTextEditor As String

    'Simbolo valuta
    Public APP_VALUTA As String
#End Region

End Module
