' Holds the application's settings and module switches, and stores one persistent version record.
' Configurazione is written to and read back from an XML file through XmlSerializer. A separate
' static routine fills the shared APP_LanguageItems table from a language XML file, keyed by
' upper-cased element names. ModuliAttivati reads the shared APP_DEMO flag and APP_MODULISOFTWARE
' string once, in its constructor, so its flags keep the values seen at that moment, while its
' static Visibile reads the string again on every call. Versione is an XPO persistent object with
' two length-limited text fields.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DevExpress.Xpo
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraLayout
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraBars
Imports DevExpress.XtraScheduler

''' <summary>
''' XmlSerializer does not need this attribute; it writes each public read/write property as an
''' element and relies on the public parameterless constructor the class gets implicitly.
''' </summary>
<Serializable()> _
Public Class Configurazione

    Property Tiposerver As Integer
        Property Server As String
        ''' <summary>
        ''' These initialisers run before deserialisation sets any values, so an element missing
        ''' from the file keeps its default. For example, a file without Verificautenti loads it as
        ''' True, the Integer properties stay 0 and the Strings without initialisers stay Nothing.
        ''' </summary>
        Property Azienda As String = ""
        Property Language As String = "Italiano"
        Property User As String
        Property Usersql As String
        Property Pwsql As String
        Property Security As Boolean
        Property Company As String = ""
        Property Indirizzo As String = ""
        Property Citta As String = ""
        Property Country As String = ""
        Property Email As String = ""
        Property Partitaiva As String = ""
        Property Telefono As String = ""
        Property Fax As String = ""
        Property Lookandfeel As String
        Property Avviaultimaazienda As Boolean
        Property RibbonPageSelected As String
        Property Usaformpersonalizzate As Boolean
        Property Verificautenti As Boolean = True


        Property LocationY As Integer
        Property LocationX As Integer

        Property Sizeorizzontale As Integer
        Property Sizeverticale As Integer


        ''' <summary>
        ''' Creates LocalApplicationData\Mivonia and then Mivonia\APP_NAME, parent first. Only
        ''' these two folders are made, so a file path elsewhere must already have its folder.
        ''' </summary>
        Shared Sub Save(ByVal file As String, ByVal cfg As Configurazione)
            ' Any failure while creating the folders or writing the file is caught and passed to
            ' Xm instead of being thrown, so the caller cannot tell from this call whether the
            ' file was written.
            Try
                If Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Mivonia") Then

                Else
                    Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Mivonia")
                End If
                ' This is checked after the parent folder, so the path is created one level at a
                ' time.
                If Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Mivonia\" & APP_NAME) Then

                Else
                    Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Mivonia\" & APP_NAME)
                End If

                ' FileMode.Create replaces an existing file entirely, so the saved XML holds only
                ' the current values of cfg.
                Dim sw As New FileStream(file, FileMode.Create)
                Dim serializer As New XmlSerializer(GetType(Configurazione))
                serializer.Serialize(sw, cfg)
                sw.Close()
            Catch ex As Exception
                Xm("", ex, True, True, Windows.Forms.MessageBoxButtons.OK, EnumCaptionMessaggio.Errore)
            End Try

        End Sub

        Public Shared Function LoadFromFile(ByVal strFile As String) As Configurazione

            ' The file is opened before the Try, so a missing file or a bad path throws straight
            ' to the caller, and there is nothing to close in that case.
            Dim fs As New FileStream(strFile, FileMode.Open)
            Try
                Dim serializer As New XmlSerializer(GetType(Configurazione))
                ' Deserialize throws InvalidOperationException on malformed XML or on a different
                ' root element. The Finally block still closes the stream, and the exception
                ' reaches the caller.
                Dim _cfg As Configurazione = CType(serializer.Deserialize(fs), Configurazione)
                Return _cfg
            Finally
                fs.Close()
            End Try
        End Function

        ''' <summary>
        ''' Reads a flat XML language file and adds one entry to APP_LanguageItems for each leaf
        ''' element, mapping the upper-cased element name to its text.
        ''' </summary>
        Public Shared Sub LoadLanguageItems(ByVal strFile As String)
            Dim nomeitem As String = ""
            Dim descrizioneitem As String = ""
            Dim reader As XmlTextReader = Nothing
            Try
                reader = New XmlTextReader(strFile)
                Dim isNome As Boolean = False
                Dim readText As Boolean = False
                ' For example, with <Root><Salva>Save</Salva></Root> the Root element only turns
                ' isNome on, Salva sets nomeitem, and the text node adds the pair "SALVA" →
                ' "Save". Only Element and Text nodes change state; end tags, comments and
                ' attributes are passed over.
                Do While (reader.Read())

                    Select Case reader.NodeType
                        Case XmlNodeType.Element
                            If isNome Then
                                nomeitem = reader.Name
                            Else
                                isNome = True
                            End If
                        Case XmlNodeType.Text
                            descrizioneitem = reader.Value
                            readText = True
                    End Select

                    If readText Then
                        ' Keys are compared in upper case, so Salva and SALVA in the same file
                        ' count as a duplicate. The first value is kept and the user is told about
                        ' the second.
                        If Not APP_LanguageItems.ContainsKey(UCase(nomeitem)) Then
                            APP_LanguageItems.Add(UCase(nomeitem), descrizioneitem)
                            readText = False
                        Else
                            MsgBox(nomeitem & " Item Trovato due Volte In file Language:" & descrizioneitem)
                        End If
                        readText = False
                    End If
                Loop
                reader.Close()
            Catch ex As Exception
                If reader IsNot Nothing Then reader.Close()
                MsgBox(nomeitem & " Item : " & descrizioneitem & ex.ToString)
            End Try

        End Sub

    End Class

Public Class ModuliAttivati

        Private _assistenza As Boolean
        Private _pratiche As Boolean
        Private _contabilita As Boolean
        Private _documenti As Boolean
        Private _knowledgebase As Boolean
        Private _protocollo As Boolean
        Private _trasporti As Boolean
        Private _medicinalavoro As Boolean

        ''' <summary>
        ''' The flags are set only here, so a later change to APP_DEMO or APP_MODULISOFTWARE does
        ''' not reach an instance that already exists.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            If APP_DEMO Then
                _assistenza = True
                _pratiche = True
                _contabilita = True
                _documenti = True
                _knowledgebase = True
                _protocollo = True
                _trasporti = True
                _medicinalavoro = True
            Else
                ' InStr returns the 1-based position of the code, or 0 when it is absent, so each
                ' flag is a substring test. For example, with APP_MODULISOFTWARE = "SASS;SDOC"
                ' only _assistenza and _documenti become True.
                _assistenza = InStr(APP_MODULISOFTWARE, "SASS") > 0
                _pratiche = InStr(APP_MODULISOFTWARE, "SPR") > 0
                _contabilita = InStr(APP_MODULISOFTWARE, "SCON") > 0
                _documenti = InStr(APP_MODULISOFTWARE, "SDOC") > 0
                _knowledgebase = InStr(APP_MODULISOFTWARE, "SKNW") > 0
                _protocollo = InStr(APP_MODULISOFTWARE, "SPR") > 0
                _trasporti = InStr(APP_MODULISOFTWARE, "STR") > 0
                _medicinalavoro = InStr(APP_MODULISOFTWARE, "SML") > 0
            End If
        End Sub

        ReadOnly Property isAssistenza As Boolean
            Get
                Return _assistenza
            End Get
        End Property

        ReadOnly Property isPratiche As Boolean
            Get
                Return _pratiche
            End Get
        End Property

        ReadOnly Property isContabilita As Boolean
            Get
                Return _contabilita
            End Get
        End Property

        ReadOnly Property isDocumenti As Boolean
            Get
                Return _documenti
            End Get
        End Property

        ReadOnly Property isKnowledgebase As Boolean
            Get
                Return _knowledgebase
            End Get
        End Property

        ReadOnly Property isProtocollo As Boolean
            Get
                Return _protocollo
            End Get
        End Property

        ReadOnly Property isTrasporti As Boolean
            Get
                Return _trasporti
            End Get
        End Property

        ReadOnly Property isMedicinalavoro As Boolean
            Get
                Return _medicinalavoro
            End Get
        End Property


        ''' <summary>
        ''' Tests each character of stringa on its own against APP_MODULISOFTWARE and returns Always
        ''' at the first one found; for example, "AB" against "XBZ" matches on B. An empty stringa
        ''' gives Never, and Nothing throws when Length is read.
        ''' </summary>
        Public Shared Function Visibile(ByVal stringa As String) As BarItemVisibility
            Dim risultato As BarItemVisibility = BarItemVisibility.Never
            For i As Integer = 0 To stringa.Length - 1
                If InStr(Dichiarazioni.APP_MODULISOFTWARE, CStr(stringa(i))) > 0 Then
                    risultato = BarItemVisibility.Always
                    Exit For
                End If
            Next
            Return risultato
        End Function

    End Class

Public Class Versione
    Inherits XPObject
    Implements DevExpress.XtraEditors.DXErrorProvider.IDXDataErrorInfo

    Private _Temp As String
    ''' <summary>
    ''' SizeAttribute sets the column length XPO uses for this string: 50 here and 10 for Codice.
    ''' </summary>
    <SizeAttribute(50)> Property Temp() As String
        Get
            Return _Temp
        End Get
        Set(ByVal value As String)
            ' SetPropertyValue stores value into the field passed ByRef and raises XPO's change
            ' notification for "Temp", which a plain assignment would not do.
            SetPropertyValue("Temp", _Temp, value)
        End Set
    End Property

    Private _Codice As String
    <SizeAttribute(10)> Property Codice() As String
        Get
            Return _Codice
        End Get
        Set(ByVal value As String)
            SetPropertyValue("Codice", _Codice, value)
        End Set
    End Property

    Public Sub New()
        ' Without a session the object goes to the default one.
        MyBase.New(Session.DefaultSession)
    End Sub

    Public Sub New(ByVal session As Session)
        ' This constructor is used when an object is loaded from a persistent storage.
        MyBase.New(session)
    End Sub
    Public Overrides Sub AfterConstruction()
        ' Place here your initialization code.
        MyBase.AfterConstruction()
    End Sub

    Public Sub GetPropertyError(ByVal propertyName As String, ByVal info As DXErrorProvider.ErrorInfo) Implements DXErrorProvider.IDXDataErrorInfo.GetPropertyError
        Select Case propertyName
        End Select
    End Sub

    Public Sub GetError(ByVal info As DXErrorProvider.ErrorInfo) Implements DXErrorProvider.IDXDataErrorInfo.GetError

    End Sub
    ''' <summary>
    ''' Sets the message and the severity on the ErrorInfo that the error provider passed in.
    ''' </summary>
    Private Sub SetError(ByVal e As DXErrorProvider.ErrorInfo, ByVal message As String, ByVal ErrorType As DXErrorProvider.ErrorType)
        e.ErrorText = message
        e.ErrorType = ErrorType
    End Sub

End Class
