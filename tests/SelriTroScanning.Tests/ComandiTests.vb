Imports GdPicture
Imports SelriTro.Scanning
Imports SelriTro.Util

''' <summary>
''' Drives the ribbon commands: scanning with the saved settings, a missing scanner, the scanner
''' settings dialog, choosing the source, the about box, help, skins and exit. Values are put into
''' the shared MySettings.Default before SuThreadUi, so the form reads them when it opens. A dialog
''' opened by a click is answered by a handler armed beforehand through Interfaccia.
''' </summary>
Public Class ComandiTests

    ''' <summary>
    ''' Every write through this property changes the one shared settings object that each form and
    ''' later test reads, until Reload or Save.
    ''' </summary>
    Private Shared ReadOnly Property Impostazioni As Global.SelriTro.Scanning.My.MySettings
        Get
            Return Global.SelriTro.Scanning.My.MySettings.Default
        End Get
    End Property

    <Fact>
    Public Sub ScansioniFermeAlNomeFileConLeImpostazioniApplicate()
        ' Prepares a two-page scanner through Supporto. The folder it returns is not needed here.
        Supporto.PagineScanner(2)
        ' Resolution 150, scan type 1 and showing the scanner interface are expected to reach
        ' TWAIN as Resolution 150.0, PixelType TWPT_GRAY and HideUI False, as the asserts below
        ' check.
        Impostazioni.risoluzione = 150
        Impostazioni.tiposcansione = 1
        Impostazioni.mostrainterfacciascanner = True
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   Dim imaging As GdPictureImaging = CType(Supporto.Campo(modulo, "_GdPictureImaging"), GdPictureImaging)
                                   ' The scan is expected to stop with ArgumentException at the
                                   ' file name step, after the TWAIN settings were applied and the
                                   ' source opened, which is what the next asserts read.
                                   Assert.Throws(Of ArgumentException)(Sub() modulo.BarButtonItemScanToPdf.PerformClick())
                                   Assert.Equal(150.0F, CSng(imaging.ImpostazioniTwain("Resolution")))
                                   Assert.Equal(TwainPixelType.TWPT_GRAY, imaging.ImpostazioniTwain("PixelType"))
                                   Assert.False(CBool(imaging.ImpostazioniTwain("HideUI")))
                                   Assert.Equal(TwainStatus.TWAIN_SOURCE_OPEN, imaging.TwainGetState())
                                   Assert.Throws(Of ArgumentException)(Sub() modulo.BarButtonItemScantoJpg.PerformClick())
                                   ' The recorded settings are cleared so that the BitDepth
                                   ' checked below can come only from the OCR call.
                                   imaging.ImpostazioniTwain.Clear()
                                   Assert.Throws(Of ArgumentException)(Sub() modulo.PdfMultipaginaOcr())
                                   Assert.Equal(8, CInt(imaging.ImpostazioniTwain("BitDepth")))
                                   ' No file reaches the list because each of the three scans
                                   ' stopped with the exception.
                                   Assert.Equal(0, modulo.ListBoxControlElencofile.Items.Count)
                                   modulo.Close()
                               End Sub)
    End Sub

    <Fact>
    Public Sub ScannerMancanteSegnalato()
        ' The scanner folder variable is pointed at a path this test does not create, so no source
        ' can be opened.
        Environment.SetEnvironmentVariable(GdPictureImaging.VariabileCartella, Path.Combine(Path.GetTempPath(), "nessuno_scanner"))
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   ' Premi is armed before the click because the message box is
                                   ' modal. The click blocks until the timer in
                                   ' AllaProssimaFinestra presses OK, and by then messaggio.Testo
                                   ' holds the box's text.
                                   Dim messaggio As Interfaccia.Dialogo = Interfaccia.Premi("OK")
                                   modulo.BarButtonItemScanToPdf.PerformClick()
                                   ' The message names the TWAIN state the open reached: the
                                   ' source manager was open, but no source.
                                   Assert.Equal("Errore di apertura dello scanner, stato TWAIN: TWAIN_SOURCE_MANAGER_OPEN", messaggio.Testo)
                                   messaggio = Interfaccia.Premi("OK")
                                   modulo.PdfMultipaginaOcr()
                                   ' The OCR path shows the same state after a numeric prefix.
                                   Assert.Equal("9182TWAIN_SOURCE_MANAGER_OPEN", messaggio.Testo)
                                   modulo.Close()
                               End Sub)
    End Sub

    <Fact>
    Public Sub ImpostazioniScannerSalvateOAnnullate()
        ' 200 is saved first so that the stored value the OK case must change is known.
        Impostazioni.risoluzione = 200
        Impostazioni.Save()
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   ' scelta arms a handler for the next dialog. It writes the
                                   ' value into the MySettings shown in the dialog's PropertyGrid
                                   ' and then clicks the named button.
                                   Dim scelta As Func(Of Integer, String, Interfaccia.Dialogo) =
                                       Function(valore, pulsante) Interfaccia.AllaProssimaFinestra(Sub(f)
                                                                                                       Dim griglia As PropertyGrid = Interfaccia.Controlli(f).OfType(Of PropertyGrid).Single
                                                                                                       CType(griglia.SelectedObject, Global.SelriTro.Scanning.My.MySettings).risoluzione = valore
                                                                                                       Interfaccia.Pulsante(f, pulsante).PerformClick()
                                                                                                   End Sub)
                                   Dim dialogo As Interfaccia.Dialogo = scelta(300, "OK")
                                   modulo.BarButtonItemImpostazioniscanner.PerformClick()
                                   ' Aperto shows that the dialog really appeared, so the assert
                                   ' below does not pass on untouched settings.
                                   Assert.True(dialogo.Aperto)
                                   ' Reload reads the stored value, so 300 here proves that OK
                                   ' saved it.
                                   Impostazioni.Reload()
                                   Assert.Equal(300, Impostazioni.risoluzione)
                                   ' The Dialogo returned here is not kept. Only the setting is
                                   ' checked afterwards.
                                   scelta(600, "Annulla")
                                   modulo.BarButtonItemImpostazioniscanner.PerformClick()
                                   ' There is no Reload here. The in-memory value must still be
                                   ' 300, so Annulla is expected to undo the 600 written into the
                                   ' grid's object.
                                   Assert.Equal(300, Impostazioni.risoluzione)
                                   modulo.Close()
                               End Sub)
    End Sub

    <Fact>
    Public Sub SceltaScannerInformazioniSkinEChiusura()
        Dim cartella As String = Supporto.PagineScanner(1)
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   ' The source chooser is answered with OK. After that, the
                                   ' scanner folder variable is expected to name the folder that
                                   ' PagineScanner prepared.
                                   Dim sorgente As Interfaccia.Dialogo = Interfaccia.Premi("OK")
                                   modulo.BarButtonItemImpostaScanner.PerformClick()
                                   Assert.True(sorgente.Aperto)
                                   Assert.Equal(cartella, Environment.GetEnvironmentVariable(GdPictureImaging.VariabileCartella))

                                   Dim dimensione As Size
                                   ' The handler runs inside the about box's modal loop, so
                                   ' dimensione is set before PerformClick returns. A failed
                                   ' assertion in it is caught and only closes the dialog, so it
                                   ' shows up later as a wrong Titolo or dimensione.
                                   Dim informazioni As Interfaccia.Dialogo = Interfaccia.AllaProssimaFinestra(Sub(f)
                                                                                                                   Assert.IsType(Of SplashScreen)(f)
                                                                                                                   dimensione = f.Size
                                                                                                                   Interfaccia.Pulsante(f, "btnOk").PerformClick()
                                                                                                               End Sub)
                                   modulo.BarButtonItemInformazioni.PerformClick()
                                   Assert.Equal("labeldlgInformazioni", informazioni.Titolo)
                                   Assert.Equal(New Size(420, 150), dimensione)

                                   ' Only that opening help does not throw is checked.
                                   modulo.BarButtonItemAiuto.PerformClick()

                                   Dim voci As List(Of DevExpress.XtraBars.BarItem) = modulo.BarSubItemLookAndFeel.ItemLinks
                                   ' The menu is expected to hold one entry per installed skin.
                                   ' Index 2 below needs at least three.
                                   Assert.Equal(DevExpress.Skins.SkinManager.Default.Skins.Count, voci.Count)
                                   voci(2).PerformClick()
                                   Assert.Equal(voci(2).Caption, modulo.DefaultLookAndFeel1.LookAndFeel.SkinName)
                                   ' Choosing a skin must both apply it and store its name in
                                   ' APP_LOOKANDFEEL.
                                   Assert.Equal(voci(2).Caption, Dichiarazioni.APP_LOOKANDFEEL)

                                   modulo.BarButtonItemUscita.PerformClick()
                                   ' Exit is expected to close and dispose the form itself, which
                                   ' is why no Close follows.
                                   Assert.True(modulo.IsDisposed)
                               End Sub)
    End Sub

End Class
