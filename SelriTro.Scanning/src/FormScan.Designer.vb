Partial Class FormScan
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormScan))
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl
        Me.ApplicationMenu1 = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.BarButtonItemInformazioni = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItemScantoJpg = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItemScanToPdf = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItemImpostaScanner = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItemUscita = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItemLookAndFeel = New DevExpress.XtraBars.BarSubItem
        Me.BarraStatus = New DevExpress.XtraBars.BarStaticItem
        Me.BarButtonItemImpostazioniscanner = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItemAiuto = New DevExpress.XtraBars.BarButtonItem
        Me.RibbonPageScanning = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RibbonPageGroupScanning = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroupImpostazioni = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroupAiuto = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroupUscita = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar
        Me.ClientPanel = New DevExpress.XtraEditors.PanelControl
        Me.XtraTabControlScanning = New DevExpress.XtraTab.XtraTabControl
        Me.XtraTabPageEsplorafile = New DevExpress.XtraTab.XtraTabPage
        Me.SplitContainerControlMain = New DevExpress.XtraEditors.SplitContainerControl
        Me.GroupControlEsplorafile = New DevExpress.XtraEditors.GroupControl
        Me.Esplorarisorse = New LogicNP.FolderViewControl.FolderView
        Me.Elencofile = New LogicNP.FileViewControl.FileView(Me.components)
        Me.SplitContainerControlSlave = New DevExpress.XtraEditors.SplitContainerControl
        Me.GroupControlElencofile = New DevExpress.XtraEditors.GroupControl
        Me.XtraTabControlSpliteMerge = New DevExpress.XtraTab.XtraTabControl
        Me.XtraTabPagemerge = New DevExpress.XtraTab.XtraTabPage
        Me.ListBoxControlElencofile = New DevExpress.XtraEditors.ListBoxControl
        Me.StandaloneBarDockControlUniscipdf = New DevExpress.XtraBars.StandaloneBarDockControl
        Me.XtraTabPageSplit = New DevExpress.XtraTab.XtraTabPage
        Me.GroupControlDividiPdf = New DevExpress.XtraEditors.GroupControl
        Me.LabelControl7inclusa = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl8inclusa = New DevExpress.XtraEditors.LabelControl
        Me.LabelControlinclusa = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl6inclusa = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl3inclusa = New DevExpress.XtraEditors.LabelControl
        Me.btnEstraiPdf = New DevExpress.XtraEditors.SimpleButton
        Me.btnEscludipdf = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl1alla = New DevExpress.XtraEditors.LabelControl
        Me.txtEscludia = New DevExpress.XtraEditors.TextEdit
        Me.txtEscludida = New DevExpress.XtraEditors.TextEdit
        Me.LabelEscludifiledallapagina = New System.Windows.Forms.Label
        Me.LabelControl2alla = New DevExpress.XtraEditors.LabelControl
        Me.txtEstraida = New DevExpress.XtraEditors.TextEdit
        Me.txtEstraia = New DevExpress.XtraEditors.TextEdit
        Me.LabelEstraifiledallapagina = New System.Windows.Forms.Label
        Me.btnDividiPdf = New DevExpress.XtraEditors.SimpleButton
        Me.txtDividi = New DevExpress.XtraEditors.TextEdit
        Me.labelDividiilfiledallapagina = New System.Windows.Forms.Label
        Me.txtPdfdadividere = New DevExpress.XtraEditors.TextEdit
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarUniscipdf = New DevExpress.XtraBars.Bar
        Me.BarButtonItemNuovalista = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItemSu = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItemSotto = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItemElimina = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItemSalva = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.BarButtonItemDividiPdf = New DevExpress.XtraBars.BarButtonItem
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.XtraTabControlScanning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControlScanning.SuspendLayout()
        Me.XtraTabPageEsplorafile.SuspendLayout()
        CType(Me.SplitContainerControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControlMain.SuspendLayout()
        CType(Me.GroupControlEsplorafile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlEsplorafile.SuspendLayout()
        CType(Me.SplitContainerControlSlave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControlSlave.SuspendLayout()
        CType(Me.GroupControlElencofile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlElencofile.SuspendLayout()
        CType(Me.XtraTabControlSpliteMerge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControlSpliteMerge.SuspendLayout()
        Me.XtraTabPagemerge.SuspendLayout()
        CType(Me.ListBoxControlElencofile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageSplit.SuspendLayout()
        CType(Me.GroupControlDividiPdf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlDividiPdf.SuspendLayout()
        CType(Me.txtEscludia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEscludida.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEstraida.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEstraia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDividi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPdfdadividere.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.AllowMinimizeRibbon = False
        Me.RibbonControl.ApplicationButtonDropDownControl = Me.ApplicationMenu1
        Me.RibbonControl.ApplicationIcon = CType(resources.GetObject("RibbonControl.ApplicationIcon"), System.Drawing.Bitmap)
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemScantoJpg, Me.BarButtonItemScanToPdf, Me.BarButtonItemImpostaScanner, Me.BarButtonItemUscita, Me.BarSubItemLookAndFeel, Me.BarraStatus, Me.BarButtonItemImpostazioniscanner, Me.BarButtonItemInformazioni, Me.BarButtonItemAiuto})
        Me.RibbonControl.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl.MaxItemId = 11
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPageScanning})
        Me.RibbonControl.SelectedPage = Me.RibbonPageScanning
        Me.RibbonControl.ShowToolbarCustomizeItem = False
        Me.RibbonControl.Size = New System.Drawing.Size(792, 143)
        Me.RibbonControl.StatusBar = Me.RibbonStatusBar
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.BarSubItemLookAndFeel)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ApplicationMenu1
        '
        Me.ApplicationMenu1.AllowRibbonQATMenu = False
        Me.ApplicationMenu1.BottomPaneControlContainer = Nothing
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarButtonItemInformazioni)
        Me.ApplicationMenu1.Name = "ApplicationMenu1"
        Me.ApplicationMenu1.Ribbon = Me.RibbonControl
        Me.ApplicationMenu1.RightPaneControlContainer = Nothing
        '
        'BarButtonItemInformazioni
        '
        Me.BarButtonItemInformazioni.Caption = "Informazioni"
        Me.BarButtonItemInformazioni.Description = "Informazioni"
        Me.BarButtonItemInformazioni.Glyph = CType(resources.GetObject("BarButtonItemInformazioni.Glyph"), System.Drawing.Image)
        Me.BarButtonItemInformazioni.Id = 8
        Me.BarButtonItemInformazioni.Name = "BarButtonItemInformazioni"
        '
        'BarButtonItemScantoJpg
        '
        Me.BarButtonItemScantoJpg.Caption = "Scan to image"
        Me.BarButtonItemScantoJpg.Glyph = CType(resources.GetObject("BarButtonItemScantoJpg.Glyph"), System.Drawing.Image)
        Me.BarButtonItemScantoJpg.Id = 0
        Me.BarButtonItemScantoJpg.LargeGlyph = CType(resources.GetObject("BarButtonItemScantoJpg.LargeGlyph"), System.Drawing.Image)
        Me.BarButtonItemScantoJpg.LargeWidth = 130
        Me.BarButtonItemScantoJpg.Name = "BarButtonItemScantoJpg"
        Me.BarButtonItemScantoJpg.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarButtonItemScanToPdf
        '
        Me.BarButtonItemScanToPdf.Caption = "Scan multipage tiff"
        Me.BarButtonItemScanToPdf.Glyph = CType(resources.GetObject("BarButtonItemScanToPdf.Glyph"), System.Drawing.Image)
        Me.BarButtonItemScanToPdf.Id = 1
        Me.BarButtonItemScanToPdf.LargeWidth = 145
        Me.BarButtonItemScanToPdf.Name = "BarButtonItemScanToPdf"
        Me.BarButtonItemScanToPdf.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarButtonItemImpostaScanner
        '
        Me.BarButtonItemImpostaScanner.Caption = "Seleziona scanner"
        Me.BarButtonItemImpostaScanner.Glyph = CType(resources.GetObject("BarButtonItemImpostaScanner.Glyph"), System.Drawing.Image)
        Me.BarButtonItemImpostaScanner.Id = 2
        Me.BarButtonItemImpostaScanner.LargeWidth = 100
        Me.BarButtonItemImpostaScanner.Name = "BarButtonItemImpostaScanner"
        Me.BarButtonItemImpostaScanner.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarButtonItemUscita
        '
        Me.BarButtonItemUscita.Caption = "Chiudi"
        Me.BarButtonItemUscita.Glyph = CType(resources.GetObject("BarButtonItemUscita.Glyph"), System.Drawing.Image)
        Me.BarButtonItemUscita.Id = 3
        Me.BarButtonItemUscita.LargeWidth = 100
        Me.BarButtonItemUscita.Name = "BarButtonItemUscita"
        Me.BarButtonItemUscita.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarSubItemLookAndFeel
        '
        Me.BarSubItemLookAndFeel.Caption = "Skin"
        Me.BarSubItemLookAndFeel.Id = 5
        Me.BarSubItemLookAndFeel.Name = "BarSubItemLookAndFeel"
        '
        'BarraStatus
        '
        Me.BarraStatus.Caption = "Barra di stato"
        Me.BarraStatus.Id = 6
        Me.BarraStatus.Name = "BarraStatus"
        Me.BarraStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarButtonItemImpostazioniscanner
        '
        Me.BarButtonItemImpostazioniscanner.Caption = "Impostazioni scanner"
        Me.BarButtonItemImpostazioniscanner.Glyph = CType(resources.GetObject("BarButtonItemImpostazioniscanner.Glyph"), System.Drawing.Image)
        Me.BarButtonItemImpostazioniscanner.Id = 7
        Me.BarButtonItemImpostazioniscanner.LargeWidth = 50
        Me.BarButtonItemImpostazioniscanner.Name = "BarButtonItemImpostazioniscanner"
        Me.BarButtonItemImpostazioniscanner.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarButtonItemAiuto
        '
        Me.BarButtonItemAiuto.Caption = "Guida"
        Me.BarButtonItemAiuto.Glyph = CType(resources.GetObject("BarButtonItemAiuto.Glyph"), System.Drawing.Image)
        Me.BarButtonItemAiuto.Id = 10
        Me.BarButtonItemAiuto.LargeWidth = 50
        Me.BarButtonItemAiuto.Name = "BarButtonItemAiuto"
        Me.BarButtonItemAiuto.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'RibbonPageScanning
        '
        Me.RibbonPageScanning.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupScanning, Me.RibbonPageGroupImpostazioni, Me.RibbonPageGroupAiuto, Me.RibbonPageGroupUscita})
        Me.RibbonPageScanning.Name = "RibbonPageScanning"
        Me.RibbonPageScanning.Text = "Scanning"
        '
        'RibbonPageGroupScanning
        '
        Me.RibbonPageGroupScanning.ItemLinks.Add(Me.BarButtonItemScantoJpg)
        Me.RibbonPageGroupScanning.ItemLinks.Add(Me.BarButtonItemScanToPdf)
        Me.RibbonPageGroupScanning.Name = "RibbonPageGroupScanning"
        Me.RibbonPageGroupScanning.ShowCaptionButton = False
        Me.RibbonPageGroupScanning.Text = "Scanning"
        '
        'RibbonPageGroupImpostazioni
        '
        Me.RibbonPageGroupImpostazioni.ItemLinks.Add(Me.BarButtonItemImpostazioniscanner)
        Me.RibbonPageGroupImpostazioni.ItemLinks.Add(Me.BarButtonItemImpostaScanner)
        Me.RibbonPageGroupImpostazioni.Name = "RibbonPageGroupImpostazioni"
        Me.RibbonPageGroupImpostazioni.ShowCaptionButton = False
        Me.RibbonPageGroupImpostazioni.Text = "Impostazioni"
        '
        'RibbonPageGroupAiuto
        '
        Me.RibbonPageGroupAiuto.ItemLinks.Add(Me.BarButtonItemAiuto)
        Me.RibbonPageGroupAiuto.Name = "RibbonPageGroupAiuto"
        Me.RibbonPageGroupAiuto.ShowCaptionButton = False
        Me.RibbonPageGroupAiuto.Text = "Aiuto"
        '
        'RibbonPageGroupUscita
        '
        Me.RibbonPageGroupUscita.ItemLinks.Add(Me.BarButtonItemUscita)
        Me.RibbonPageGroupUscita.Name = "RibbonPageGroupUscita"
        Me.RibbonPageGroupUscita.ShowCaptionButton = False
        Me.RibbonPageGroupUscita.Text = "Uscita"
        '
        'RibbonStatusBar
        '
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarraStatus)
        Me.RibbonStatusBar.Location = New System.Drawing.Point(0, 574)
        Me.RibbonStatusBar.Name = "RibbonStatusBar"
        Me.RibbonStatusBar.Ribbon = Me.RibbonControl
        Me.RibbonStatusBar.Size = New System.Drawing.Size(792, 25)
        '
        'ClientPanel
        '
        Me.ClientPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ClientPanel.Controls.Add(Me.XtraTabControlScanning)
        Me.ClientPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientPanel.Location = New System.Drawing.Point(0, 143)
        Me.ClientPanel.Name = "ClientPanel"
        Me.ClientPanel.Size = New System.Drawing.Size(792, 431)
        Me.ClientPanel.TabIndex = 2
        '
        'XtraTabControlScanning
        '
        Me.XtraTabControlScanning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControlScanning.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControlScanning.Name = "XtraTabControlScanning"
        Me.XtraTabControlScanning.SelectedTabPage = Me.XtraTabPageEsplorafile
        Me.XtraTabControlScanning.Size = New System.Drawing.Size(792, 431)
        Me.XtraTabControlScanning.TabIndex = 0
        Me.XtraTabControlScanning.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageEsplorafile})
        '
        'XtraTabPageEsplorafile
        '
        Me.XtraTabPageEsplorafile.Controls.Add(Me.SplitContainerControlMain)
        Me.XtraTabPageEsplorafile.Name = "XtraTabPageEsplorafile"
        Me.XtraTabPageEsplorafile.Size = New System.Drawing.Size(785, 402)
        Me.XtraTabPageEsplorafile.Text = "Esplora file"
        '
        'SplitContainerControlMain
        '
        Me.SplitContainerControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControlMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControlMain.Name = "SplitContainerControlMain"
        Me.SplitContainerControlMain.Panel1.Controls.Add(Me.GroupControlEsplorafile)
        Me.SplitContainerControlMain.Panel1.Text = "Panel1"
        Me.SplitContainerControlMain.Panel2.Controls.Add(Me.SplitContainerControlSlave)
        Me.SplitContainerControlMain.Panel2.Text = "Panel2"
        Me.SplitContainerControlMain.Size = New System.Drawing.Size(785, 402)
        Me.SplitContainerControlMain.SplitterPosition = 188
        Me.SplitContainerControlMain.TabIndex = 2
        Me.SplitContainerControlMain.Text = "SplitContainerControl1"
        '
        'GroupControlEsplorafile
        '
        Me.GroupControlEsplorafile.Controls.Add(Me.Esplorarisorse)
        Me.GroupControlEsplorafile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlEsplorafile.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlEsplorafile.Name = "GroupControlEsplorafile"
        Me.GroupControlEsplorafile.Size = New System.Drawing.Size(188, 402)
        Me.GroupControlEsplorafile.TabIndex = 1
        Me.GroupControlEsplorafile.Text = "Esplora file"
        '
        'Esplorarisorse
        '
        Me.Esplorarisorse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Esplorarisorse.ExpandSelectedNode = True
        Me.Esplorarisorse.FileView = Me.Elencofile
        Me.Esplorarisorse.HasLinesAtRoot = True
        Me.Esplorarisorse.Location = New System.Drawing.Point(2, 22)
        Me.Esplorarisorse.Name = "Esplorarisorse"
        Me.Esplorarisorse.ShowHiddenObjects = False
        Me.Esplorarisorse.ShowSpecialFolders = False
        Me.Esplorarisorse.Size = New System.Drawing.Size(184, 378)
        Me.Esplorarisorse.TabIndex = 0
        Me.Esplorarisorse.Text = "Esplora Risorse"
        '
        'Elencofile
        '
        Me.Elencofile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Elencofile.Location = New System.Drawing.Point(2, 22)
        Me.Elencofile.Name = "Elencofile"
        Me.Elencofile.ShowHiddenItems = False
        Me.Elencofile.ShowSpecialFolders = False
        Me.Elencofile.Size = New System.Drawing.Size(587, 221)
        Me.Elencofile.TabIndex = 1
        Me.Elencofile.Text = "Elenco file"
        '
        'SplitContainerControlSlave
        '
        Me.SplitContainerControlSlave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControlSlave.Horizontal = False
        Me.SplitContainerControlSlave.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControlSlave.Name = "SplitContainerControlSlave"
        Me.SplitContainerControlSlave.Panel1.Controls.Add(Me.GroupControlElencofile)
        Me.SplitContainerControlSlave.Panel1.Text = "Panel1"
        Me.SplitContainerControlSlave.Panel2.Controls.Add(Me.XtraTabControlSpliteMerge)
        Me.SplitContainerControlSlave.Panel2.MinSize = 100
        Me.SplitContainerControlSlave.Panel2.Text = "Panel2"
        Me.SplitContainerControlSlave.Size = New System.Drawing.Size(591, 402)
        Me.SplitContainerControlSlave.SplitterPosition = 245
        Me.SplitContainerControlSlave.TabIndex = 0
        Me.SplitContainerControlSlave.Text = "sdsd"
        '
        'GroupControlElencofile
        '
        Me.GroupControlElencofile.Controls.Add(Me.Elencofile)
        Me.GroupControlElencofile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlElencofile.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlElencofile.Name = "GroupControlElencofile"
        Me.GroupControlElencofile.Size = New System.Drawing.Size(591, 245)
        Me.GroupControlElencofile.TabIndex = 2
        Me.GroupControlElencofile.Text = "Elenco file"
        '
        'XtraTabControlSpliteMerge
        '
        Me.XtraTabControlSpliteMerge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControlSpliteMerge.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControlSpliteMerge.Name = "XtraTabControlSpliteMerge"
        Me.XtraTabControlSpliteMerge.SelectedTabPage = Me.XtraTabPagemerge
        Me.XtraTabControlSpliteMerge.Size = New System.Drawing.Size(591, 151)
        Me.XtraTabControlSpliteMerge.TabIndex = 4
        Me.XtraTabControlSpliteMerge.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPagemerge, Me.XtraTabPageSplit})
        '
        'XtraTabPagemerge
        '
        Me.XtraTabPagemerge.Controls.Add(Me.ListBoxControlElencofile)
        Me.XtraTabPagemerge.Controls.Add(Me.StandaloneBarDockControlUniscipdf)
        Me.XtraTabPagemerge.Name = "XtraTabPagemerge"
        Me.XtraTabPagemerge.Size = New System.Drawing.Size(584, 122)
        Me.XtraTabPagemerge.Text = "Unisci Pdf"
        '
        'ListBoxControlElencofile
        '
        Me.ListBoxControlElencofile.AllowDrop = True
        Me.ListBoxControlElencofile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxControlElencofile.Location = New System.Drawing.Point(0, 29)
        Me.ListBoxControlElencofile.Name = "ListBoxControlElencofile"
        Me.ListBoxControlElencofile.Size = New System.Drawing.Size(584, 93)
        Me.ListBoxControlElencofile.TabIndex = 1
        '
        'StandaloneBarDockControlUniscipdf
        '
        Me.StandaloneBarDockControlUniscipdf.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControlUniscipdf.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControlUniscipdf.Name = "StandaloneBarDockControlUniscipdf"
        Me.StandaloneBarDockControlUniscipdf.Size = New System.Drawing.Size(584, 29)
        Me.StandaloneBarDockControlUniscipdf.Text = "StandaloneBarDockControl2"
        '
        'XtraTabPageSplit
        '
        Me.XtraTabPageSplit.Controls.Add(Me.GroupControlDividiPdf)
        Me.XtraTabPageSplit.Name = "XtraTabPageSplit"
        Me.XtraTabPageSplit.Size = New System.Drawing.Size(584, 122)
        Me.XtraTabPageSplit.Text = "Dividi Pdf"
        '
        'GroupControlDividiPdf
        '
        Me.GroupControlDividiPdf.Controls.Add(Me.LabelControl7inclusa)
        Me.GroupControlDividiPdf.Controls.Add(Me.LabelControl8inclusa)
        Me.GroupControlDividiPdf.Controls.Add(Me.LabelControlinclusa)
        Me.GroupControlDividiPdf.Controls.Add(Me.LabelControl6inclusa)
        Me.GroupControlDividiPdf.Controls.Add(Me.LabelControl3inclusa)
        Me.GroupControlDividiPdf.Controls.Add(Me.btnEstraiPdf)
        Me.GroupControlDividiPdf.Controls.Add(Me.btnEscludipdf)
        Me.GroupControlDividiPdf.Controls.Add(Me.LabelControl1alla)
        Me.GroupControlDividiPdf.Controls.Add(Me.txtEscludia)
        Me.GroupControlDividiPdf.Controls.Add(Me.txtEscludida)
        Me.GroupControlDividiPdf.Controls.Add(Me.LabelEscludifiledallapagina)
        Me.GroupControlDividiPdf.Controls.Add(Me.LabelControl2alla)
        Me.GroupControlDividiPdf.Controls.Add(Me.txtEstraida)
        Me.GroupControlDividiPdf.Controls.Add(Me.txtEstraia)
        Me.GroupControlDividiPdf.Controls.Add(Me.LabelEstraifiledallapagina)
        Me.GroupControlDividiPdf.Controls.Add(Me.btnDividiPdf)
        Me.GroupControlDividiPdf.Controls.Add(Me.txtDividi)
        Me.GroupControlDividiPdf.Controls.Add(Me.labelDividiilfiledallapagina)
        Me.GroupControlDividiPdf.Controls.Add(Me.txtPdfdadividere)
        Me.GroupControlDividiPdf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlDividiPdf.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlDividiPdf.Name = "GroupControlDividiPdf"
        Me.GroupControlDividiPdf.Size = New System.Drawing.Size(584, 122)
        Me.GroupControlDividiPdf.TabIndex = 0
        Me.GroupControlDividiPdf.Text = "Dividi Pdf"
        '
        'LabelControl7inclusa
        '
        Me.LabelControl7inclusa.Location = New System.Drawing.Point(379, 77)
        Me.LabelControl7inclusa.Name = "LabelControl7inclusa"
        Me.LabelControl7inclusa.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl7inclusa.TabIndex = 24
        Me.LabelControl7inclusa.Text = "inclusa"
        '
        'LabelControl8inclusa
        '
        Me.LabelControl8inclusa.Location = New System.Drawing.Point(379, 100)
        Me.LabelControl8inclusa.Name = "LabelControl8inclusa"
        Me.LabelControl8inclusa.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl8inclusa.TabIndex = 23
        Me.LabelControl8inclusa.Text = "inclusa"
        '
        'LabelControlinclusa
        '
        Me.LabelControlinclusa.Location = New System.Drawing.Point(237, 77)
        Me.LabelControlinclusa.Name = "LabelControlinclusa"
        Me.LabelControlinclusa.Size = New System.Drawing.Size(32, 13)
        Me.LabelControlinclusa.TabIndex = 22
        Me.LabelControlinclusa.Text = "inclusa"
        '
        'LabelControl6inclusa
        '
        Me.LabelControl6inclusa.Location = New System.Drawing.Point(237, 100)
        Me.LabelControl6inclusa.Name = "LabelControl6inclusa"
        Me.LabelControl6inclusa.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl6inclusa.TabIndex = 21
        Me.LabelControl6inclusa.Text = "inclusa"
        '
        'LabelControl3inclusa
        '
        Me.LabelControl3inclusa.Location = New System.Drawing.Point(237, 54)
        Me.LabelControl3inclusa.Name = "LabelControl3inclusa"
        Me.LabelControl3inclusa.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl3inclusa.TabIndex = 20
        Me.LabelControl3inclusa.Text = "inclusa"
        '
        'btnEstraiPdf
        '
        Me.btnEstraiPdf.Enabled = False
        Me.btnEstraiPdf.Location = New System.Drawing.Point(421, 74)
        Me.btnEstraiPdf.Name = "btnEstraiPdf"
        Me.btnEstraiPdf.Size = New System.Drawing.Size(46, 20)
        Me.btnEstraiPdf.TabIndex = 19
        Me.btnEstraiPdf.Text = "Estrai"
        '
        'btnEscludipdf
        '
        Me.btnEscludipdf.Enabled = False
        Me.btnEscludipdf.Location = New System.Drawing.Point(421, 97)
        Me.btnEscludipdf.Name = "btnEscludipdf"
        Me.btnEscludipdf.Size = New System.Drawing.Size(46, 20)
        Me.btnEscludipdf.TabIndex = 18
        Me.btnEscludipdf.Text = "Escludi"
        '
        'LabelControl1alla
        '
        Me.LabelControl1alla.Location = New System.Drawing.Point(292, 100)
        Me.LabelControl1alla.Name = "LabelControl1alla"
        Me.LabelControl1alla.Size = New System.Drawing.Size(16, 13)
        Me.LabelControl1alla.TabIndex = 17
        Me.LabelControl1alla.Text = "alla"
        '
        'txtEscludia
        '
        Me.txtEscludia.Location = New System.Drawing.Point(314, 97)
        Me.txtEscludia.MenuManager = Me.RibbonControl
        Me.txtEscludia.Name = "txtEscludia"
        Me.txtEscludia.Properties.Appearance.Options.UseTextOptions = True
        Me.txtEscludia.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtEscludia.Properties.Mask.EditMask = "n0"
        Me.txtEscludia.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtEscludia.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtEscludia.Size = New System.Drawing.Size(59, 20)
        Me.txtEscludia.TabIndex = 16
        '
        'txtEscludida
        '
        Me.txtEscludida.Location = New System.Drawing.Point(172, 97)
        Me.txtEscludida.MenuManager = Me.RibbonControl
        Me.txtEscludida.Name = "txtEscludida"
        Me.txtEscludida.Properties.Appearance.Options.UseTextOptions = True
        Me.txtEscludida.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtEscludida.Properties.Mask.EditMask = "n0"
        Me.txtEscludida.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtEscludida.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtEscludida.Size = New System.Drawing.Size(59, 20)
        Me.txtEscludida.TabIndex = 15
        '
        'LabelEscludifiledallapagina
        '
        Me.LabelEscludifiledallapagina.AutoSize = True
        Me.LabelEscludifiledallapagina.Location = New System.Drawing.Point(5, 100)
        Me.LabelEscludifiledallapagina.Name = "LabelEscludifiledallapagina"
        Me.LabelEscludifiledallapagina.Size = New System.Drawing.Size(150, 13)
        Me.LabelEscludifiledallapagina.TabIndex = 14
        Me.LabelEscludifiledallapagina.Text = "Escludi file ripulito dalla pagina"
        '
        'LabelControl2alla
        '
        Me.LabelControl2alla.Location = New System.Drawing.Point(292, 77)
        Me.LabelControl2alla.Name = "LabelControl2alla"
        Me.LabelControl2alla.Size = New System.Drawing.Size(16, 13)
        Me.LabelControl2alla.TabIndex = 13
        Me.LabelControl2alla.Text = "alla"
        '
        'txtEstraida
        '
        Me.txtEstraida.Location = New System.Drawing.Point(172, 74)
        Me.txtEstraida.MenuManager = Me.RibbonControl
        Me.txtEstraida.Name = "txtEstraida"
        Me.txtEstraida.Properties.Appearance.Options.UseTextOptions = True
        Me.txtEstraida.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtEstraida.Properties.Mask.EditMask = "n0"
        Me.txtEstraida.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtEstraida.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtEstraida.Size = New System.Drawing.Size(59, 20)
        Me.txtEstraida.TabIndex = 12
        '
        'txtEstraia
        '
        Me.txtEstraia.Location = New System.Drawing.Point(314, 74)
        Me.txtEstraia.MenuManager = Me.RibbonControl
        Me.txtEstraia.Name = "txtEstraia"
        Me.txtEstraia.Properties.Appearance.Options.UseTextOptions = True
        Me.txtEstraia.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtEstraia.Properties.Mask.EditMask = "n0"
        Me.txtEstraia.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtEstraia.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtEstraia.Size = New System.Drawing.Size(59, 20)
        Me.txtEstraia.TabIndex = 11
        '
        'LabelEstraifiledallapagina
        '
        Me.LabelEstraifiledallapagina.AutoSize = True
        Me.LabelEstraifiledallapagina.Location = New System.Drawing.Point(5, 77)
        Me.LabelEstraifiledallapagina.Name = "LabelEstraifiledallapagina"
        Me.LabelEstraifiledallapagina.Size = New System.Drawing.Size(130, 13)
        Me.LabelEstraifiledallapagina.TabIndex = 10
        Me.LabelEstraifiledallapagina.Text = "Estrai file dalla pagina "
        '
        'btnDividiPdf
        '
        Me.btnDividiPdf.Enabled = False
        Me.btnDividiPdf.Location = New System.Drawing.Point(421, 51)
        Me.btnDividiPdf.Name = "btnDividiPdf"
        Me.btnDividiPdf.Size = New System.Drawing.Size(46, 20)
        Me.btnDividiPdf.TabIndex = 9
        Me.btnDividiPdf.Text = "Dividi"
        '
        'txtDividi
        '
        Me.txtDividi.Location = New System.Drawing.Point(172, 51)
        Me.txtDividi.MenuManager = Me.RibbonControl
        Me.txtDividi.Name = "txtDividi"
        Me.txtDividi.Properties.Appearance.Options.UseTextOptions = True
        Me.txtDividi.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtDividi.Properties.Mask.EditMask = "n0"
        Me.txtDividi.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtDividi.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtDividi.Size = New System.Drawing.Size(59, 20)
        Me.txtDividi.TabIndex = 4
        '
        'labelDividiilfiledallapagina
        '
        Me.labelDividiilfiledallapagina.AutoSize = True
        Me.labelDividiilfiledallapagina.Location = New System.Drawing.Point(5, 54)
        Me.labelDividiilfiledallapagina.Name = "labelDividiilfiledallapagina"
        Me.labelDividiilfiledallapagina.Size = New System.Drawing.Size(138, 13)
        Me.labelDividiilfiledallapagina.TabIndex = 1
        Me.labelDividiilfiledallapagina.Text = "DIvidi il file dalla pagina  "
        '
        'txtPdfdadividere
        '
        Me.txtPdfdadividere.AllowDrop = True
        Me.txtPdfdadividere.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPdfdadividere.Location = New System.Drawing.Point(2, 22)
        Me.txtPdfdadividere.MenuManager = Me.RibbonControl
        Me.txtPdfdadividere.Name = "txtPdfdadividere"
        Me.txtPdfdadividere.Properties.ReadOnly = True
        Me.txtPdfdadividere.Size = New System.Drawing.Size(580, 20)
        Me.txtPdfdadividere.TabIndex = 0
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Title = "Salva pdf"
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.AllowShowToolbarsPopup = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarUniscipdf})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControlUniscipdf)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemNuovalista, Me.BarButtonItemSu, Me.BarButtonItemSotto, Me.BarButtonItemElimina, Me.BarButtonItemSalva, Me.BarButtonItemDividiPdf})
        Me.BarManager1.MainMenu = Me.BarUniscipdf
        Me.BarManager1.MaxItemId = 6
        '
        'BarUniscipdf
        '
        Me.BarUniscipdf.BarName = "Uniscipdf"
        Me.BarUniscipdf.DockCol = 0
        Me.BarUniscipdf.DockRow = 0
        Me.BarUniscipdf.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.BarUniscipdf.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemNuovalista), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemSu), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemSotto), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemElimina), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemSalva)})
        Me.BarUniscipdf.OptionsBar.AllowQuickCustomization = False
        Me.BarUniscipdf.OptionsBar.DrawDragBorder = False
        Me.BarUniscipdf.OptionsBar.UseWholeRow = True
        Me.BarUniscipdf.StandaloneBarDockControl = Me.StandaloneBarDockControlUniscipdf
        Me.BarUniscipdf.Text = "Uniscipdf"
        '
        'BarButtonItemNuovalista
        '
        Me.BarButtonItemNuovalista.Caption = "Nuova lista"
        Me.BarButtonItemNuovalista.Glyph = CType(resources.GetObject("BarButtonItemNuovalista.Glyph"), System.Drawing.Image)
        Me.BarButtonItemNuovalista.Hint = "Nuova Lista "
        Me.BarButtonItemNuovalista.Id = 0
        Me.BarButtonItemNuovalista.Name = "BarButtonItemNuovalista"
        Me.BarButtonItemNuovalista.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItemSu
        '
        Me.BarButtonItemSu.Caption = "Su"
        Me.BarButtonItemSu.Description = "Su"
        Me.BarButtonItemSu.Glyph = CType(resources.GetObject("BarButtonItemSu.Glyph"), System.Drawing.Image)
        Me.BarButtonItemSu.Hint = "Sposta su"
        Me.BarButtonItemSu.Id = 1
        Me.BarButtonItemSu.Name = "BarButtonItemSu"
        Me.BarButtonItemSu.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItemSotto
        '
        Me.BarButtonItemSotto.Caption = "Sotto"
        Me.BarButtonItemSotto.Glyph = CType(resources.GetObject("BarButtonItemSotto.Glyph"), System.Drawing.Image)
        Me.BarButtonItemSotto.Hint = "Sposta Sotto"
        Me.BarButtonItemSotto.Id = 2
        Me.BarButtonItemSotto.Name = "BarButtonItemSotto"
        Me.BarButtonItemSotto.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItemElimina
        '
        Me.BarButtonItemElimina.Caption = "Rimuovi"
        Me.BarButtonItemElimina.Glyph = CType(resources.GetObject("BarButtonItemElimina.Glyph"), System.Drawing.Image)
        Me.BarButtonItemElimina.Hint = "Rimuovi dalla lista il file evidenziato"
        Me.BarButtonItemElimina.Id = 3
        Me.BarButtonItemElimina.Name = "BarButtonItemElimina"
        Me.BarButtonItemElimina.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItemSalva
        '
        Me.BarButtonItemSalva.Caption = "Salva"
        Me.BarButtonItemSalva.Glyph = CType(resources.GetObject("BarButtonItemSalva.Glyph"), System.Drawing.Image)
        Me.BarButtonItemSalva.Hint = "Salva"
        Me.BarButtonItemSalva.Id = 4
        Me.BarButtonItemSalva.Name = "BarButtonItemSalva"
        Me.BarButtonItemSalva.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItemDividiPdf
        '
        Me.BarButtonItemDividiPdf.Caption = "Dividi PDf"
        Me.BarButtonItemDividiPdf.Glyph = CType(resources.GetObject("BarButtonItemDividiPdf.Glyph"), System.Drawing.Image)
        Me.BarButtonItemDividiPdf.Id = 5
        Me.BarButtonItemDividiPdf.Name = "BarButtonItemDividiPdf"
        Me.BarButtonItemDividiPdf.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'FormScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 599)
        Me.Controls.Add(Me.ClientPanel)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.Controls.Add(Me.RibbonControl)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormScan"
        Me.Ribbon = Me.RibbonControl
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.StatusBar = Me.RibbonStatusBar
        Me.Text = "Octagon Pa Plus Scanning"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.XtraTabControlScanning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControlScanning.ResumeLayout(False)
        Me.XtraTabPageEsplorafile.ResumeLayout(False)
        CType(Me.SplitContainerControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControlMain.ResumeLayout(False)
        CType(Me.GroupControlEsplorafile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlEsplorafile.ResumeLayout(False)
        CType(Me.SplitContainerControlSlave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControlSlave.ResumeLayout(False)
        CType(Me.GroupControlElencofile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlElencofile.ResumeLayout(False)
        CType(Me.XtraTabControlSpliteMerge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControlSpliteMerge.ResumeLayout(False)
        Me.XtraTabPagemerge.ResumeLayout(False)
        CType(Me.ListBoxControlElencofile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageSplit.ResumeLayout(False)
        CType(Me.GroupControlDividiPdf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlDividiPdf.ResumeLayout(False)
        Me.GroupControlDividiPdf.PerformLayout()
        CType(Me.txtEscludia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEscludida.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEstraida.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEstraia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDividi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPdfdadividere.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
