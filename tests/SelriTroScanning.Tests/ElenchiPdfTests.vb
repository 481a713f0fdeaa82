Imports LogicNP.FileViewControl
Imports SelriTro.Scanning

''' <summary>
''' Covers the pdf side of the window: the folder tree and file view, dragging into the list,
''' reordering and deleting list entries, and splitting, extracting and excluding pages. Each test
''' makes its own folder and pdfs through Supporto, then drives the form on the STA thread of
''' SuThreadUi. Messages are answered by a Premi armed before the click.
''' </summary>
Public Class ElenchiPdfTests

    <Fact>
    Public Sub CartellaSceltaETrascinamentoFermoAllEstensioneNascosta()
        ' A one-page pdf in a new folder gives the file view exactly one entry to show.
        Dim cartella As String = Supporto.NuovaCartella()
        Supporto.CreaPdf(Path.Combine(cartella, "documento.pdf"), 1)
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   Dim nodi As TreeNodeCollection = modulo.Esplorarisorse.Nodes
                                   Dim nodo As TreeNode = Nothing
                                   ' The tree is walked from its first root node, one child per
                                   ' path segment. For /tmp/x the pieces are tmp and x, and the
                                   ' empty piece before the leading slash is dropped.
                                   For Each parte As String In cartella.Split("/"c).Where(Function(p) p <> "")
                                       ' On the first segment nodo is Nothing, so the walk starts
                                       ' at the root. After that it continues from the last match.
                                       ' Expand comes first so that the children are there to
                                       ' search.
                                       Dim padre As TreeNode = If(nodo, nodi(0))
                                       padre.Expand()
                                       nodo = padre.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = parte)
                                   Next
                                   ' Selecting the folder's node is expected to fill Elencofile
                                   ' with that folder's files, here only documento.pdf.
                                   modulo.Esplorarisorse.SelectedNode = nodo
                                   Assert.Equal({"documento.pdf"}, modulo.Elencofile.Items.Cast(Of ListViewItem).Select(Function(v) v.Text).ToArray)
                                   modulo.Elencofile.Items(0).Selected = True
                                   ' An event cannot be raised from outside its class, so the drag
                                   ' start is raised by reading the event's VB backing field,
                                   ' FileViewDragStartEvent, and invoking that delegate directly.
                                   Dim avvio As [Delegate] = CType(Supporto.Campo(modulo.Elencofile, "FileViewDragStartEvent"), [Delegate])
                                   avvio.DynamicInvoke(modulo.Elencofile, New FileViewDragStartEventArgs)
                                   ' Solleva calls the protected OnDragDrop with a DragEventArgs
                                   ' that carries no data. The list is expected to stay empty
                                   ' afterwards.
                                   Interfaccia.Solleva(modulo.ListBoxControlElencofile, "OnDragDrop", New DragEventArgs(Nothing, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                                   Assert.Equal(0, modulo.ListBoxControlElencofile.Items.Count)
                                   modulo.Close()
                               End Sub)
    End Sub

    <Fact>
    Public Sub ElencoSpostatoRimossoESvuotato()
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   Dim elenco As ListBox = modulo.ListBoxControlElencofile
                                   elenco.Items.AddRange(New Object() {"a.pdf", "b.pdf", "c.pdf"})
                                   elenco.SelectedIndex = 0
                                   ' Moving the first item up changes nothing.
                                   modulo.BarButtonItemSu.PerformClick()
                                   Assert.Equal({"a.pdf", "b.pdf", "c.pdf"}, elenco.Items.Cast(Of String).ToArray)
                                   ' Moving a down swaps it with b, and the selection follows a to
                                   ' index 1.
                                   modulo.BarButtonItemSotto.PerformClick()
                                   Assert.Equal({"b.pdf", "a.pdf", "c.pdf"}, elenco.Items.Cast(Of String).ToArray)
                                   Assert.Equal(1, elenco.SelectedIndex)
                                   ' ClearSelected comes first so that only index 2 ends up
                                   ' selected, even where the list allows several selected items.
                                   elenco.ClearSelected()
                                   elenco.SelectedIndex = 2
                                   ' On the last item Sotto changes nothing. Su then moves c above
                                   ' a, which gives b, c, a.
                                   modulo.BarButtonItemSotto.PerformClick()
                                   modulo.BarButtonItemSu.PerformClick()
                                   Assert.Equal({"b.pdf", "c.pdf", "a.pdf"}, elenco.Items.Cast(Of String).ToArray)
                                   ' With c still selected, SetSelected(0, True) adds b. Su with
                                   ' the top item selected leaves the order as it was.
                                   elenco.SetSelected(0, True)
                                   modulo.BarButtonItemSu.PerformClick()
                                   Assert.Equal({"b.pdf", "c.pdf", "a.pdf"}, elenco.Items.Cast(Of String).ToArray)
                                   ' Elimina removes every selected item, b and c, so only a is
                                   ' left.
                                   modulo.BarButtonItemElimina.PerformClick()
                                   Assert.Equal({"a.pdf"}, elenco.Items.Cast(Of String).ToArray)
                                   ' Salva is expected to stop with ArgumentException, like the
                                   ' other steps that need a file name.
                                   Assert.Throws(Of ArgumentException)(Sub() modulo.BarButtonItemSalva.PerformClick())
                                   modulo.BarButtonItemNuovalista.PerformClick()
                                   Assert.Equal(0, elenco.Items.Count)
                                   modulo.Close()
                               End Sub)
    End Sub

    <Fact>
    Public Sub DividiEstraiEdEscludiScrivonoIPdf()
        Dim cartella As String = Supporto.NuovaCartella()
        Dim sorgente As String = Supporto.CreaPdf(Path.Combine(cartella, "doc.pdf"), 5)
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   ' The Split tab is selected because the split, extract and
                                   ' exclude controls live there.
                                   modulo.XtraTabControlSpliteMerge.SelectedTabPage = modulo.XtraTabPageSplit
                                   modulo.ListBoxControlElencofile.Items.Add(sorgente)
                                   modulo.ListBoxControlElencofile.SelectedIndex = 0
                                   ' Selecting a list item does not fill the source box, and the
                                   ' buttons stay disabled until that box has text.
                                   Assert.Equal("", modulo.txtPdfdadividere.Text)
                                   Assert.False(modulo.btnDividiPdf.Enabled)
                                   modulo.txtPdfdadividere.Text = sorgente
                                   Assert.True(modulo.btnDividiPdf.Enabled AndAlso modulo.btnEstraiPdf.Enabled AndAlso modulo.btnEscludipdf.Enabled)

                                   ' Splitting the five-page file at 3 is expected to give two
                                   ' files, of 2 and 3 pages.
                                   modulo.txtDividi.Text = "3"
                                   modulo.btnDividiPdf.PerformClick()
                                   Assert.Equal(2, Supporto.Pagine(cartella & "8520doc8526"))
                                   Assert.Equal(3, Supporto.Pagine(cartella & "8542doc8548"))
                                   ' Extracting pages 2 to 5 gives 5 - 2 + 1 = 4 pages.
                                   modulo.txtEstraida.Text = "2"
                                   modulo.txtEstraia.Text = "5"
                                   modulo.btnEstraiPdf.PerformClick()
                                   Assert.Equal(4, Supporto.Pagine(cartella & "8684doc86902869658702"))
                                   ' Excluding pages 2 to 4 of 5 leaves 2 pages, the first and the
                                   ' last.
                                   modulo.txtEscludida.Text = "2"
                                   modulo.txtEscludia.Text = "4"
                                   modulo.btnEscludipdf.PerformClick()
                                   Assert.Equal(2, Supporto.Pagine(cartella & "8834doc88402884648852"))
                               End Sub)
    End Sub

    ''' <summary>
    ''' Each row names the from field, the to field (empty when there is only one), the values as
    ''' from-to, and the exact message text expected. Rows with a single field use only the first
    ''' part. On the five-page file, "3-2" is a reversed range and "1-9" runs past the last page.
    ''' </summary>
    <Theory>
    <InlineData("txtDividi", "", "5", "8564")>
    <InlineData("txtDividi", "", "0", "8616")>
    <InlineData("txtDividi", "", "x", "8650")>
    <InlineData("txtEstraida", "txtEstraia", "2-6", "8714")>
    <InlineData("txtEstraida", "txtEstraia", "3-2", "8766")>
    <InlineData("txtEscludida", "txtEscludia", "1-9", "8864")>
    <InlineData("txtEscludida", "txtEscludia", "x-2", "8950")>
    Public Sub PagineFuoriIntervalloSegnalate(ByVal campoDa As String, ByVal campoA As String, ByVal valori As String, ByVal atteso As String)
        ' Each row gets a new folder with its own five-page pdf.
        Dim sorgente As String = Supporto.CreaPdf(Path.Combine(Supporto.NuovaCartella(), "doc.pdf"), 5)
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As FormScan = Supporto.ApriFormScan()
                                   modulo.XtraTabControlSpliteMerge.SelectedTabPage = modulo.XtraTabPageSplit
                                   modulo.txtPdfdadividere.Text = sorgente
                                   Dim parti As String() = valori.Split("-"c)
                                   ' The text boxes are reached through their backing fields, the
                                   ' names with a leading underscore that VB gives WithEvents
                                   ' fields.
                                   CType(Supporto.Campo(modulo, "_" & campoDa), Control).Text = parti(0)
                                   If campoA <> "" Then CType(Supporto.Campo(modulo, "_" & campoA), Control).Text = parti(1)
                                   ' The button is picked by the row's first field: txtDividi
                                   ' splits, txtEstraida extracts, and anything else excludes.
                                   Dim pulsante As Button = If(campoDa = "txtDividi", modulo.btnDividiPdf, If(campoDa = "txtEstraida", CType(modulo.btnEstraiPdf, Button), modulo.btnEscludipdf))
                                   ' Premi is armed before the click because the message box
                                   ' blocks PerformClick until the timer presses OK.
                                   Dim messaggio As Interfaccia.Dialogo = Interfaccia.Premi("OK")
                                   pulsante.PerformClick()
                                   ' The whole message text must match, not just part of it.
                                   Assert.Equal(atteso, messaggio.Testo)
                                   modulo.Close()
                               End Sub)
    End Sub

End Class
