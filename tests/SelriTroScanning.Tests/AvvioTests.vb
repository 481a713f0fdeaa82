Imports SelriTro.Scanning
Imports SelriTro.Util

''' <summary>
''' Checks the main window on startup: its captions are translated, no label is blank, a changed
''' size and splitter come back after a restart, and Traduci's lookup works. Each window check runs
''' through Interfaccia.SuThreadUi, which builds and closes the form on one STA thread, waits up to
''' two minutes and rethrows any failure on the test thread.
''' </summary>
Public Class AvvioTests

    <Fact>
    Public Sub LaFinestraPrincipaleSiApreTradotta()
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   Assert.StartsWith("SelriTro Scanning 1 - Copyright", modulo.Text)
                                   Assert.Equal("Pronto", modulo.BarraStatus.Caption)
                                   Assert.Equal("Scansiona in pdf", modulo.BarButtonItemScanToPdf.Caption)
                                   Assert.Equal("Escludi il file dalla pagina numero alla pagina numero compresa", modulo.LabelEscludifiledallapagina.Text)
                                   Dim vuoti As New List(Of String)
                                   ' Items from both the ribbon and the bar manager are checked,
                                   ' so a caption left blank in either one is reported by the
                                   ' item's Name.
                                   For Each item As DevExpress.XtraBars.BarItem In modulo.RibbonControl.Items.Concat(modulo.BarManager1.Items)
                                       If item.Caption = "" Then vuoti.Add(item.Name)
                                   Next
                                   ' Controlli also walks nested containers, so labels inside
                                   ' panels and tab pages count too. Only labels, tab pages and
                                   ' SimpleButtons are checked, because a text box may be empty.
                                   For Each c As Control In Interfaccia.Controlli(modulo)
                                       If (TypeOf c Is Label OrElse TypeOf c Is TabPage OrElse TypeOf c Is DevExpress.XtraEditors.SimpleButton) AndAlso c.Text = "" Then vuoti.Add(c.Name)
                                   Next
                                   ' Names are gathered first and asserted once, so a single
                                   ' failure lists every blank control.
                                   Assert.Empty(vuoti)
                                   Assert.True(modulo.Esplorarisorse.Nodes.Count > 0)
                                   Assert.True(File.Exists(Dichiarazioni.APP_HELP))
                                   Assert.Equal("1.0.0.0", Dichiarazioni.APP_VERSION)
                                   modulo.Close()
                               End Sub)
    End Sub

    <Fact>
    Public Sub DimensioniEDivisoriRitrovatiAlRiavvio()
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   modulo.Size = New Size(900, 640)
                                   Dim divisore As SplitContainer = modulo.SplitContainerControlMain.Controls.OfType(Of SplitContainer).Single
                                   divisore.SplitterDistance = 250
                                   ' Attendi pumps the message loop for 200 ms so the resize and
                                   ' the splitter move are handled before Close, which the asserts
                                   ' below expect to store them.
                                   Interfaccia.Attendi()
                                   modulo.Close()
                                   ' Reload reads the stored settings again, so the asserts see
                                   ' what Close saved and not values still held in memory.
                                   Global.SelriTro.Scanning.My.MySettings.Default.Reload()
                                   Assert.Equal(900, Global.SelriTro.Scanning.My.MySettings.Default.Sizeorizzontale)
                                   Assert.Equal(250, Global.SelriTro.Scanning.My.MySettings.Default.SplitterMainPosition)
                                   Dim riaperto As FormScan = Supporto.ApriFormScan()
                                   Assert.Equal(New Size(900, 640), riaperto.Size)
                                   ' The position was set on the inner SplitContainer's
                                   ' SplitterDistance, and the reopened form is expected to report
                                   ' it through SplitterPosition.
                                   Assert.Equal(250, riaperto.SplitContainerControlMain.SplitterPosition)
                                   riaperto.Close()
                               End Sub)
    End Sub

    <Fact>
    Public Sub TraduciConoscePocheEtichetteERestituisceLeAltre()
        ' Only some Italian captions have an English form; text Traduci does not know, such as
        ' "Pronto" or a number, comes back unchanged.
        Assert.Equal("Name", Localizzazione.Traduci("Nome"))
        Assert.Equal("FILE MODEL", Localizzazione.Traduci("MODELLO FILE"))
        Assert.Equal("Pronto", Localizzazione.Traduci("Pronto"))
        Assert.Equal("8564", Localizzazione.Traduci("8564"))
    End Sub

    <Fact>
    Public Sub NomeFileFermoAlFiltroNascosto()
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   ' AccettaNomeFile is expected to throw ArgumentException for
                                   ' both file types rather than return a name.
                                   Assert.Throws(Of ArgumentException)(Function() modulo.AccettaNomeFile(FormScan.EnumTipofile.pdf))
                                   Assert.Throws(Of ArgumentException)(Function() modulo.AccettaNomeFile(FormScan.EnumTipofile.jpeg))
                                   modulo.Close()
                               End Sub)
    End Sub

End Class
