' Holds the program's shared enums and its global state: connection objects, user privileges,
' feature paths, license and demo data, and the wait forms that other code shows and closes. As
' module members they are all shared, and field initializers, including the Traduzione.Rl calls,
' run when the module is first used. Any code can read or overwrite these fields, so their values
' depend on the order in which startup code sets them.
Imports DevExpress.Utils
Imports System.Reflection
Imports System.Deployment.Application
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraEditors
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Data.Filtering
Imports System.Data.SqlClient
Imports System.DirectoryServices
Imports DevExpress.LookAndFeel

Public Module Dichiarazioni

#Region " Enumeratori "


    Public Enum EnumCaptionMessaggio
        Attenzione
        Errore
        Messaggio
    End Enum

    ''' <summary>
    ''' ConnettiXpo acts only on Sql; Access configures no data layer.
    ''' </summary>
    Public Enum EnumDatabase
        Sql
        Access
    End Enum


    Public Enum EnumVersione
        Major
        MajorMinor
        MajorMinorFix
    End Enum

    ''' <summary>
    ''' Values start at 1, so an unassigned variable of this type holds 0, which matches no member.
    ''' </summary>
    Public Enum EnumRigastato
        nuovo = 1
        varia = 2
        ricerca = 3
        inattesa = 4
    End Enum

    Public Enum EnumMS
        Gen
        Doc
        Con
        Tra
        Ass
        Pro
        Com
        Kb
    End Enum

    Public Enum EnumStato
        Nuovo
        Salva
        Modifica
        Annulla
        Elimina
        Stampa
    End Enum

    Public Enum EnumDatanavigatorButtonsCustomizzati
        Modifica
        ModificaStampa
        ModificaStampaReload
        ModificaAnteprimaStampaReload
        ModificaAnteprimaStampa
    End Enum

    Public Enum EnumTipoOperazioneTabella
        Importazione
        Azzeramento
    End Enum

    Public Enum EnumTipoUtente
        Admin
        User
        Guest
        Supervisor
    End Enum

#End Region

#Region " Dichiarazione Variabili "

    Public APP_CONFIG As String
    Public APP_NAME As String
    Public APP_VERSION As String
    Public APP_VERSIONEDATABASE As String = ""
    Public APP_COPYRIGHT As String
    Public APP_PREFISSO As String
    Public APP_CONFIGURAZIONE As Configurazione
    Public APP_LanguageItems As Dictionary(Of String, String)
    Public APP_HELP As String
    ''' <summary>
    ''' As an enum field it defaults to Admin, the member with value 0, until something assigns it.
    ''' </summary>
    Public APP_PRIVILEGIUTENTE As EnumTipoUtente
    Public APP_USCITA As Boolean = False
    Public APP_CONNESSIONE As SqlConnection
    Public APP_CONNESSIONEAZIENDA As SqlConnection
    Public APP_CONNESSIONESERVER As SqlConnection
    Public APP_TMPREADER As SqlDataReader
    Public APP_SITOWEB As String
    Public APP_SITOREGISTRAZIONE As String
    Public APP_SITOACQUISTO As String
    Public APP_ATTESA As FormAttendere
    ''' <summary>
    ''' A single slot shared by all callers: TrovaServer creates, shows and closes its form through
    ''' this field, so a second wait started meanwhile would replace the reference.
    ''' </summary>
    Public APP_ATTESANONDEFINITA As FormAttendereNonDefinito
    Public APP_AZIENDA As String
    Public APP_ERRORE As String
    Public APP_MODULISOFTWARE As String
    Public APP_POSTAZIONI As Integer
    Public APP_EMAILSOFTWARE As String
    ''' <summary>
    ''' Captured at initialization; element 0 is the executable path, so user arguments start at
    ''' index 1.
    ''' </summary>
    Public APP_ARGS() As String = Environment.GetCommandLineArgs
    Public APP_MODULIATTIVATI As ModuliAttivati
    ''' <summary>
    ''' Read once when the module initializes; a later rename of the machine is not reflected.
    ''' </summary>
    Public APP_NOMECOMPUTER As String = Environment.MachineName
    Public APP_UTENTICOLLECTION As XPCollection
    Public APP_LOOKANDFEEL As String

    Public APP_PATH As String
    Public APP_PATHALLEGATI As String
    Public APP_PATHVALUES As String
    Public APP_PATHREPORT As String
    Public APP_PATHLAYOUT As String
    Public APP_LANGUAGE As String
    Public APP_PATHFILES As String
    Public APP_PATHPRATICHE As String
    Public APP_PATHPROTOCOLLO As String
    Public APP_PATHCORRENTE As String
    Public APP_PATHSOGGETTI As String
    Public APP_PATHCONTRATTI As String
    Public APP_PATHDOCUMENTI As String
    Public APP_PATHPRIMANOTA As String
    Public APP_PATHARTICOLI As String
    Public APP_PATHPARTITARIO As String
    Public APP_PATHTRASPORTI As String
    Public APP_PATHMODELLI As String
    Public APP_PATHCATEGORIACLIENTE As String
    Public APP_PATHHID As String

    ''' <summary>
    ''' Set by calling Traduzione.Rl when the module initializes, so Traduzione must already be
    ''' usable at that point.
    ''' </summary>
    Public APP_LICENSEFAILED As String = Traduzione.Rl(8790)
    Public APP_LICENSEKEY As String = Traduzione.Rl(8810)
    Public APP_INIZIOVALIDITA As DateTime
    Public APP_TIMEBOMB As DateTime
    Public APP_NL As Integer
    Public APP_IDCPU As String
    Public APP_IDHD As String
    Public APP_MESSAGE As String
    Public APP_LICENSEFILE As String

    Public APP_DIMOSTRATIVO As String = Traduzione.Rl(8902)
    Public APP_DEMO As Boolean = False

    Public APP_GENERALIC As String = Traduzione.Rl(8946)


#End Region

End Module
