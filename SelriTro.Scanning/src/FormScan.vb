Imports System.IO
Imports System.Management
Imports SelriTro
Imports SelriTro.Util
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab
Imports DevExpress.XtraBars.Localization
Imports DevExpress.LookAndFeel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormScan
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region " Componenti Windows Form Designer generated "

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RibbonControl As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPageScanning As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupScanning As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonStatusBar As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents ClientPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents XtraTabControlScanning As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageEsplorafile As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BarButtonItemScantoJpg As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemScanToPdf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemImpostaScanner As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemUscita As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupImpostazioni As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupUscita As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents BarSubItemLookAndFeel As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarraStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Elencofile As LogicNP.FileViewControl.FileView
    Friend WithEvents Esplorarisorse As LogicNP.FolderViewControl.FolderView
    Friend WithEvents SplitContainerControlMain As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents SplitContainerControlSlave As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents StandaloneBarDockControlUniscipdf As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarUniscipdf As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents GroupControlEsplorafile As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControlElencofile As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ListBoxControlElencofile As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents BarButtonItemNuovalista As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemSu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemSotto As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemElimina As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemSalva As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemImpostazioniscanner As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ApplicationMenu1 As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Friend WithEvents BarButtonItemInformazioni As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemAiuto As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupAiuto As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents XtraTabControlSpliteMerge As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPagemerge As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageSplit As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BarButtonItemDividiPdf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GroupControlDividiPdf As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtPdfdadividere As DevExpress.XtraEditors.TextEdit
    Friend WithEvents labelDividiilfiledallapagina As System.Windows.Forms.Label
    Friend WithEvents txtDividi As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnDividiPdf As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnEstraiPdf As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnEscludipdf As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1alla As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtEscludia As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtEscludida As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelEscludifiledallapagina As System.Windows.Forms.Label
    Friend WithEvents LabelControl2alla As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtEstraida As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtEstraia As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelEstraifiledallapagina As System.Windows.Forms.Label
    Friend WithEvents LabelControl3inclusa As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7inclusa As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8inclusa As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControlinclusa As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6inclusa As DevExpress.XtraEditors.LabelControl

#End Region

#Region "proprietà variabili ecc"
#Region "campi classe"

    ''' <summary>
    ''' Created in FormScan_Load and used by every scanner call, so it is Nothing if any scan
    ''' handler runs before Load.
    ''' </summary>
    Private _GdPictureImaging As GdPicture.GdPictureImaging

    'Abilitazione a salvare il file
    Private Salvaonvia As String

    Private npagine As Integer

    Private m_OCRLANGUAGE As String

    'Timeout della scansione
    Private m_timeout As Integer

    Private m_tesseractDictionnary As GdPicture.TesseractDictionary
    Private m_language As Integer
    'Copie da stampare
    Private m_copies As Integer

    Private m_page As Integer

    'numero pagine del pdf inizio
    Private PDFDAPAGINA As String

    'numero pagine del pdf fine
    Private PDFAPAGINA As String

    Private ListaFile As System.Collections.ArrayList

    Private ADA As Boolean

    Private mantienitotto As Boolean

    Private Causemerge As Boolean

    Private nomefile As String

    Private oldAct As Integer

    Private nuovoind As Integer

    Private indayday As Integer

    Private IndeElencofileMan As String

    Private IndicePDFSOST As Integer

    Private MaxPage As Integer

    Private Sorgente As String

    Private DomandaOCR As Boolean

    ''' <summary>
    ''' This starts at the zero member of Dichiarazioni.EnumMS until assigned.
    ''' </summary>
    Private ModuloAttivo As Dichiarazioni.EnumMS

#End Region
#End Region

#Region "caricamento e comandi"

    ''' <summary>
    ''' Size and splitter positions are restored before their handlers may save them.
    ''' </summary>
    Private Sub FormScan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Created first because the scanner buttons depend on it as soon as the form is shown.
        _GdPictureImaging = New GdPicture.GdPictureImaging

        ' Nome, versione e copyright sono quelli dell'assembly del programma
        Dim informazioni As New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(GetType(FormScan).Assembly)
        Dichiarazioni.APP_NAME = informazioni.Title
        Dichiarazioni.APP_VERSION = informazioni.Version.ToString
        Dichiarazioni.APP_COPYRIGHT = informazioni.Copyright
        ' The program folder is the directory of the running assembly's file, which is why the
        ' help page below is looked up next to the executable.
        Dichiarazioni.APP_PATH = Path.GetDirectoryName(GetType(FormScan).Assembly.Location)
        ' La guida è la pagina che accompagna il programma
        Dichiarazioni.APP_HELP = Path.Combine(Dichiarazioni.APP_PATH, "Guida.html")

        Me.Size = New Size(My.Settings.Sizeorizzontale, My.Settings.Sizeverticale)
        Me.SplitContainerControlMain.SplitterPosition = My.Settings.SplitterMainPosition
        Me.SplitContainerControlSlave.SplitterPosition = My.Settings.SplitterSlavePosition
        AbilitaSalvaSizeFormOrizzontale = True
        AbilitaSalvaSplitMainSize = True
        AbilitaSalvaSplitSlaveSize = True

        ' The skin items built below keep the raw skin names as captions.
        Traduzione()

        ' Una voce per ogni skin, con il nome nel Tag
        For Each skin As DevExpress.Skins.SkinContainer In DevExpress.Skins.SkinManager.Default.Skins
            Dim voce As New DevExpress.XtraBars.BarButtonItem
            voce.Caption = skin.SkinName
            voce.Name = skin.SkinName
            voce.Tag = skin.SkinName
            ' Every skin item shares this one handler, so its Caption, Name and Tag are all that
            ' identify which skin was clicked.
            AddHandler voce.ItemClick, AddressOf Gestionegrafica_ItemClick
            BarSubItemLookAndFeel.AddItem(voce)
        Next
    End Sub

    ''' <summary>
    ''' Scan-to-PDF delegates entirely to PdfMultipagina.
    ''' </summary>
    Private Sub BarButtonItemScanToPdf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemScanToPdf.ItemClick
        PdfMultipagina()
    End Sub

    Private Sub BarButtonItemScantoJpg_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemScantoJpg.ItemClick
        ImmaginiMultipagina()
    End Sub

    ''' <summary>
    ''' Same flow as PdfMultipagina, each page saved as a JPEG named after the chosen name and its
    ''' page number.
    ''' </summary>
    Public Sub ImmaginiMultipagina()
        ' The form handle is passed so the TWAIN dialogs open as children of this window. If the
        ' source cannot open, nothing is scanned and only the TWAIN state is reported.
        If _GdPictureImaging.TwainOpenDefaultSource(Me.Handle) Then
            ' The settings are shown before the name is asked for.
            VisualizzaImpostazione()
            _outputConversion = AccettaNomeFile(EnumTipofile.jpeg)
            ' An empty or Nothing name cancels the acquisition, but execution still falls through
            ' to TwainCloseSource, so the source is closed either way.
            If Not String.IsNullOrEmpty(_outputConversion) Then
                ' Do...Loop While acquires at least once. It repeats while the TWAIN state is
                ' above source-enabled, which under the TWAIN state model means the source still
                ' has transfers pending, for example more sheets in the feeder.
                Do
                    _iImage = _GdPictureImaging.TwainAcquireToGdPictureImage(Me.Handle)
                    ' A zero image id means nothing was acquired. That pass is skipped and uses no
                    ' page number.
                    If _iImage <> 0 Then
                        ' The counter is incremented before saving. If it is 0 on entry and the
                        ' name is "fattura", the pages become fattura_1.jpg, fattura_2.jpg and so
                        ' on.
                        _iPages += 1
                        OttimizzaImmagine(_iImage)
                        _GdPictureImaging.SaveAsJPEG(_iImage, Path.Combine(DirectoryTrattosuccessivo, _outputConversion & "_" & _iPages & ".jpg"))
                        ' Each image is released right after it is saved, so memory does not grow
                        ' with the number of pages scanned.
                        _GdPictureImaging.ReleaseGdPictureImage(_iImage)
                    End If
                Loop While _GdPictureImaging.TwainGetState() > GdPicture.TwainStatus.TWAIN_SOURCE_ENABLED
            End If
            _GdPictureImaging.TwainCloseSource()
        Else
            ' The message is built from a resource format string, the translated title of the
            ' operation, and the numeric TWAIN state at the moment of failure.
            MsgBox(String.Format(My.Resources.Errore_apertura_scanner_state, Localizzazione.Traduci(My.Resources.Apertura_dello_scanner), _GdPictureImaging.TwainGetState()))
        End If
    End Sub

    Private Sub BarButtonItemImpostaScanner_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemImpostaScanner.ItemClick
        ' Opens the TWAIN source-selection dialog. The source chosen there is the default that
        ' TwainOpenDefaultSource opens on later scans.
        _GdPictureImaging.TwainSelectSource(Me.Handle)
    End Sub

    ''' <summary>
    ''' The scan settings of My.Settings in a property grid: OK saves them, Cancel reloads them.
    ''' </summary>
    Private Sub BarButtonItemImpostazioniscanner_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemImpostazioniscanner.ItemClick
        ' The dialog is built in code. Using disposes it and its child controls once ShowDialog
        ' returns.
        Using dlgImpostazioni As New Form
            Dim griglia As New PropertyGrid
            Dim pulsanti As New FlowLayoutPanel
            Dim btnOk As New Button
            Dim btnAnnulla As New Button
            dlgImpostazioni.Text = BarButtonItemImpostazioniscanner.Caption
            dlgImpostazioni.ClientSize = New Size(360, 420)
            griglia.Dock = DockStyle.Fill
            ' The grid edits the live settings object directly. This is why the Cancel path must
            ' call Reload to throw the edits away instead of just closing.
            griglia.SelectedObject = My.Settings
            btnOk.Text = "OK"
            btnOk.DialogResult = DialogResult.OK
            btnAnnulla.Text = "Annulla"
            btnAnnulla.DialogResult = DialogResult.Cancel
            pulsanti.Dock = DockStyle.Bottom
            pulsanti.FlowDirection = FlowDirection.RightToLeft
            pulsanti.Height = 34
            ' With right-to-left flow, Annulla is added first so it sits at the far right, with OK
            ' to its left.
            pulsanti.Controls.AddRange(New Control() {btnAnnulla, btnOk})
            ' With griglia added first and pulsanti second, the bottom panel is docked before the
            ' fill, so the grid stops above the buttons instead of running under them.
            dlgImpostazioni.Controls.AddRange(New Control() {griglia, pulsanti})
            ' Enter triggers OK and Esc triggers Annulla, each setting the DialogResult tested
            ' below.
            dlgImpostazioni.AcceptButton = btnOk
            dlgImpostazioni.CancelButton = btnAnnulla
            If dlgImpostazioni.ShowDialog(Me) = DialogResult.OK Then
                My.Settings.Save()
            Else
                My.Settings.Reload()
            End If
        End Using
    End Sub

    Private Sub BarButtonItemUscita_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemUscita.ItemClick
        Me.Close()
    End Sub

    Private Sub BarButtonItemNuovalista_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemNuovalista.ItemClick
        ' Only the list entries are removed; no file on disk is touched.
        Me.ListBoxControlElencofile.Items.Clear()
    End Sub

    ''' <summary>
    ''' Merges the listed PDFs, in list order, into one PDF named through AccettaNomeFile.
    ''' </summary>
    Private Sub BarButtonItemSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSalva.ItemClick
        ' An empty list exits before the user is asked for a name.
        If Me.ListBoxControlElencofile.Items.Count = 0 Then Exit Sub
        Dim NomePdf As String = AccettaNomeFile(EnumTipofile.pdf)
        If String.IsNullOrEmpty(NomePdf) Then Exit Sub
        Dim pdfdocumentounito As New PdfSharp.Pdf.PdfDocument
        For Each NomeFile As Object In Me.ListBoxControlElencofile.Items
            ' Each item is turned into a path with ToString. PdfSharp only lets pages be added to
            ' another document when the source was opened in Import mode.
            Dim pdfdocumentorigine As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(NomeFile.ToString, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            For Each pagina As PdfSharp.Pdf.PdfPage In pdfdocumentorigine.Pages
                ' Pages are appended in list order and then page order. A list of A (2 pages) then
                ' B (3 pages) gives A1, A2, B1, B2, B3.
                pdfdocumentounito.AddPage(pagina)
            Next
        Next
        ' The extension is appended here, so the name from AccettaNomeFile is a bare base name.
        ' The status bar below shows the same full path.
        pdfdocumentounito.Save(Path.Combine(DirectoryTrattosuccessivo, NomePdf & ".pdf"))
        AggiornaStatus(Path.Combine(DirectoryTrattosuccessivo, NomePdf & ".pdf"))
    End Sub

    Private Sub ListBoxControlElencofile_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles ListBoxControlElencofile.DragEnter, ListBoxControlElencofile.DragOver
        ' Both DragEnter and DragOver come here, so every drag over the list is offered as a copy,
        ' whatever the data format.
        e.Effect = DragDropEffects.Copy
    End Sub

#End Region

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are only disposed on an explicit dispose, not during finalization.
        ' The base form is disposed last in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
