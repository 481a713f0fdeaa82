' Manages the list of files shown on the scanning form and the page tools that work on the
' selected file. Entries are added by dragging from the file view, and can be removed or moved up
' and down. PdfSharp opens the chosen file and writes new files holding a leading or trailing part
' of its pages, a page range, or every page outside a range. NomefileselezionatoDropEnabled
' carries a path from drag start to drop. The text of txtPdfdadividere is the shared source for
' the split, extract and exclude buttons and decides whether they are enabled. Other handlers save
' layout sizes to My.Settings, show the about box, help and skins, ask for a save name, and scan
' TWAIN pages with OCR into one PDF through GdPicture.
Imports GdPicture
Imports SelriTro.Util
Imports System.IO
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports LogicNP.FileViewControl
Imports System.Globalization
Imports SelriTro.Util.Traduzioni
Imports SelriTro.Util.Comuni

Partial Public Class FormScan
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Handle of the image just acquired in PdfMultipaginaOcr; zero means that acquisition returned
    ''' no image.
    ''' </summary>
    Private Immaginecorrente As Integer
    Private Dizionariotesseract As TesseractDictionary
    Private Conta_Pass_OCR As Integer
    ''' <summary>
    ''' Handle from PdfOCRStart, passed to every page add and then to PdfOCRStop.
    ''' </summary>
    Private Pdfcorrente As Integer
    Private Linguaocr As String
    ''' <summary>
    ''' Folder of the last file chosen in AccettaNomeFile; it becomes the next dialog's starting
    ''' folder and the folder PdfMultipaginaOcr writes to.
    ''' </summary>
    Private DirectoryTrattosuccessivo As String
    ''' <summary>
    ''' While False, the Resize handler leaves the saved window size untouched; the two flags below
    ''' gate the splitter handlers the same way.
    ''' </summary>
    Private AbilitaSalvaSizeFormOrizzontale As Boolean
    Private AbilitaSalvaSplitMainSize As Boolean
    Private AbilitaSalvaSplitSlaveSize As Boolean
    ''' <summary>
    ''' Path taken when a drag starts in Elencofile and read at the drop; it is emptied when the
    ''' suffix check fails, so the drop adds nothing.
    ''' </summary>
    Private NomefileselezionatoDropEnabled As String
    ''' <summary>
    ''' Page count of the PDF last opened by selection or by a page tool; set to 0 when opening the
    ''' selected entry throws.
    ''' </summary>
    Private PagineTotali As Integer
    Private LanguageLocale As String
    Private DimensioneCarattereOCR As Integer
    Private Tipofontinstallatodanome As Integer
    ''' <summary>
    ''' Becomes True once any page is acquired in the current scan, so a scan that yields no image
    ''' adds nothing to the list.
    ''' </summary>
    Private Immaginepresente As Boolean

    ''' <summary>
    ''' Selected items are first copied to a separate list, because removing items while walking
    ''' SelectedIndices would shift the indices being enumerated. With nothing selected,
    ''' SelectedIndex is -1 and nothing is removed.
    ''' </summary>
    Private Sub Btn_Stacca_Click(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BarButtonItemElimina.ItemClick
        Dim Selezionati As ArrayList
        If Me.ListBoxControlElencofile.SelectedIndex > -1 Then
            Selezionati = New ArrayList
            For Each indice As Integer In Me.ListBoxControlElencofile.SelectedIndices
                Selezionati.Add(Me.ListBoxControlElencofile.Items(indice))
            Next
            For Each Nomefilerimosso As Object In Selezionati
                Me.ListBoxControlElencofile.Items.Remove(Nomefilerimosso)
            Next
        End If
    End Sub

    Private Sub FormScan_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Width and height are written and saved on every resize step, but only while the flag is
        ' set.
        If AbilitaSalvaSizeFormOrizzontale Then
            My.Settings.Sizeorizzontale = Me.Size.Width
            My.Settings.Sizeverticale = Me.Size.Height
            My.Settings.Save()
        End If
    End Sub

    Private Sub SplitContainerControlMain_SplitterMoved(ByVal sender As Object, ByVal e As EventArgs) Handles SplitContainerControlMain.SplitterMoved
        ' The splitter position is saved immediately after each move.
        If AbilitaSalvaSplitMainSize Then
            My.Settings.SplitterMainPosition = Me.SplitContainerControlMain.SplitterPosition
            My.Settings.Save()
        End If
    End Sub

    Private Sub SplitContainerControlSlave_SplitterMoved(ByVal sender As Object, ByVal e As EventArgs) Handles SplitContainerControlSlave.SplitterMoved
        If AbilitaSalvaSplitSlaveSize Then
            My.Settings.SplitterSlavePosition = Me.SplitContainerControlSlave.SplitterPosition
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Only the first selected item's path is taken, even when several are selected. If its last
    ''' three characters differ from the suffix read from Stringhe, the stored name is cleared and
    ''' the later drop ignores it.
    ''' </summary>
    Private Sub Elencofile_FileViewDragStart(ByVal sender As Object, ByVal e As FileViewDragStartEventArgs) Handles Elencofile.FileViewDragStart
        'Verifica estensione file
        NomefileselezionatoDropEnabled = Elencofile.FirstSelectedItem.Path
        If Not String.IsNullOrEmpty(NomefileselezionatoDropEnabled) Then
            If Strings.Right(NomefileselezionatoDropEnabled, 3) <> Stringhe.Leggi(8490) Then
                NomefileselezionatoDropEnabled = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The added name is the one captured at drag start, checked again against a suffix read from
    ''' Stringhe; the event's own data is not read. Nothing stops the same path from being added
    ''' twice, and any exception is swallowed, so a failed drop leaves the list unchanged.
    ''' </summary>
    Private Sub ListBoxControlElencofile_DragDrop(ByVal sender As Object, ByVal e As EventArgs) Handles ListBoxControlElencofile.DragDrop
        Try
            If Not String.IsNullOrEmpty(NomefileselezionatoDropEnabled) Then
                If Strings.Right(NomefileselezionatoDropEnabled, 3) = Stringhe.Leggi(8500) Then
                    Me.ListBoxControlElencofile.Items.Add(NomefileselezionatoDropEnabled)
                End If
            End If
        Catch ex As Exception
            'Errore aggiunta
        End Try
    End Sub

    ''' <summary>
    ''' The split source is the list entry just selected. It is cleared first, so a non-matching
    ''' or empty name leaves the split buttons disabled.
    ''' </summary>
    Private Sub ListBoxControlElencofile_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBoxControlElencofile.SelectedIndexChanged
        Me.txtPdfdadividere.Text = ""
        Try
            If Not String.IsNullOrEmpty(CStr(Me.ListBoxControlElencofile.SelectedItem)) Then
                If Strings.Right(CStr(Me.ListBoxControlElencofile.SelectedItem), 3) = Stringhe.Leggi(8510) Then
                    Me.txtPdfdadividere.Text = CStr(Me.ListBoxControlElencofile.SelectedItem)
                    ' The file is opened in import mode only to read its page count. If opening
                    ' throws, the text box keeps the name, so the buttons stay enabled while
                    ' PagineTotali becomes 0.
                    Dim pdfdocumentorigine As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(Me.txtPdfdadividere.Text, PdfDocumentOpenMode.Import)
                    PagineTotali = pdfdocumentorigine.PageCount
                End If
            End If
        Catch ex As Exception
            PagineTotali = 0
        End Try
    End Sub

    Private Sub BtnSu_Click(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BarButtonItemSu.ItemClick
        Dim Sinistra As String
        Dim Destra As String
        ' Only a single selected item that is not already first can move. It swaps with the item
        ' above and the selection follows it, so repeated clicks keep moving the same file.
        ' Example: in A, B, C with C at index 2, the list becomes A, C, B and the index becomes 1.
        ' Setting SelectedIndex raises SelectedIndexChanged, which reloads the split source from
        ' the moved entry.
        If Me.ListBoxControlElencofile.SelectedIndices.Count = 1 AndAlso Me.ListBoxControlElencofile.SelectedIndex > 0 Then
            Sinistra = CStr(Me.ListBoxControlElencofile.Items.Item(Me.ListBoxControlElencofile.SelectedIndex - 1))
            Destra = CStr(Me.ListBoxControlElencofile.Items.Item(Me.ListBoxControlElencofile.SelectedIndex))
            Me.ListBoxControlElencofile.Items.Item(Me.ListBoxControlElencofile.SelectedIndex - 1) = Destra
            Me.ListBoxControlElencofile.Items.Item(Me.ListBoxControlElencofile.SelectedIndex) = Sinistra
            Me.ListBoxControlElencofile.SelectedIndex = Me.ListBoxControlElencofile.SelectedIndex - 1
        End If
    End Sub

    Private Sub BtnGiu_Click(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BarButtonItemSotto.ItemClick
        Dim Sinistra As String
        Dim Destra As String
        ' Mirror of the move-up handler; the last item cannot move down. Example: in A, B, C with
        ' A selected, the list becomes B, A, C and the index becomes 1.
        If Me.ListBoxControlElencofile.SelectedIndices.Count = 1 AndAlso Me.ListBoxControlElencofile.SelectedIndex < Me.ListBoxControlElencofile.Items.Count - 1 Then
            Sinistra = CStr(Me.ListBoxControlElencofile.Items.Item(Me.ListBoxControlElencofile.SelectedIndex))
            Destra = CStr(Me.ListBoxControlElencofile.Items.Item(Me.ListBoxControlElencofile.SelectedIndex + 1))
            Me.ListBoxControlElencofile.Items.Item(Me.ListBoxControlElencofile.SelectedIndex) = Destra
            Me.ListBoxControlElencofile.Items.Item(Me.ListBoxControlElencofile.SelectedIndex + 1) = Sinistra
            Me.ListBoxControlElencofile.SelectedIndex = Me.ListBoxControlElencofile.SelectedIndex + 1
        End If
    End Sub

    Private Sub txtPdfdadividere_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPdfdadividere.TextChanged
        ' The three page buttons are enabled exactly when a source name is present, so they follow
        ' what SelectedIndexChanged writes into the box.
        If String.IsNullOrEmpty(Me.txtPdfdadividere.Text) Then
            Me.btnDividiPdf.Enabled = False
            Me.btnEscludipdf.Enabled = False
            Me.btnEstraiPdf.Enabled = False
        Else
            Me.btnDividiPdf.Enabled = True
            Me.btnEscludipdf.Enabled = True
            Me.btnEstraiPdf.Enabled = True
        End If
    End Sub

    Private Sub btnDividiPdf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDividiPdf.Click
        If Not String.IsNullOrEmpty(Me.txtPdfdadividere.Text) Then
            Try
                Dim Pagineapartireda As Integer = 0
                ' The outer Try catches a non-numeric txtDividi, since CInt throws. The inner Try
                ' catches failures to open or save.
                Pagineapartireda = CInt(Me.txtDividi.Text)
                If Pagineapartireda > 0 Then
                    Try
                        Dim pdfdocumentorigine As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(Me.txtPdfdadividere.Text, PdfDocumentOpenMode.Import)
                        Dim NomePdf As String = Path.GetFileNameWithoutExtension(Me.txtPdfdadividere.Text)
                        Dim Percorso As String = Path.GetDirectoryName(Me.txtPdfdadividere.Text)
                        Dim pdfdocumentodadividere As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
                        PagineTotali = pdfdocumentorigine.PageCount
                        ' The split page must be strictly less than the page count, so the last
                        ' page can never start the second part. Example: with 10 pages and a value
                        ' of 4, the first loop (0 to 2) writes pages 1–3 and the second loop (3 to
                        ' 9) writes pages 4–10. With a value of 1, the first loop runs zero times,
                        ' so no first file is saved.
                        If PagineTotali > Pagineapartireda Then
                            For fori As Integer = 0 To Pagineapartireda - 2
                                pdfdocumentodadividere.AddPage(pdfdocumentorigine.Pages(fori))
                                ' Save runs on every iteration and rewrites the same path, so the
                                ' file ends up holding all the pages added so far. The name is
                                ' built from the source folder, the source name and strings read
                                ' from Stringhe.
                                pdfdocumentodadividere.Save(Percorso & Stringhe.Leggi(8520) & NomePdf & Stringhe.Leggi(8526))
                            Next fori
                            ' A new document starts the second part; reusing the first one would
                            ' carry its pages along.
                            pdfdocumentodadividere = New PdfSharp.Pdf.PdfDocument()
                            For fori As Integer = Pagineapartireda - 1 To PagineTotali - 1
                                pdfdocumentodadividere.AddPage(pdfdocumentorigine.Pages(fori))
                                pdfdocumentodadividere.Save(Percorso & Stringhe.Leggi(8542) & NomePdf & Stringhe.Leggi(8548))
                            Next fori
                        Else
                            MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8564)))
                        End If
                    Catch ex As Exception
                        MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8598)))
                    End Try
                Else
                    MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8616)))
                End If
            Catch ex As Exception
                MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8650)))
            End Try
        End If
    End Sub

    Private Sub btnEstraiPdf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEstraiPdf.Click
        If Not String.IsNullOrEmpty(Me.txtPdfdadividere.Text) Then
            Try
                Dim Pagineda As Integer = 0
                Dim Pagineadestinazione As Integer = 0
                Pagineda = CInt(Me.txtEstraida.Text)
                Pagineadestinazione = CInt(Me.txtEstraia.Text)
                ' The range is 1-based and inclusive. Both ends must be positive, and the end must
                ' not come before the start.
                If Pagineda > 0 And Pagineadestinazione > 0 And Pagineadestinazione >= Pagineda Then
                    Try
                        Dim pdfdocumentorigine As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(Me.txtPdfdadividere.Text, PdfDocumentOpenMode.Import)
                        Dim NomePdf As String = Path.GetFileNameWithoutExtension(Me.txtPdfdadividere.Text)
                        Dim Percorso As String = Path.GetDirectoryName(Me.txtPdfdadividere.Text)
                        Dim pdfdocumentodadividere As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
                        PagineTotali = pdfdocumentorigine.PageCount
                        ' Example: extracting pages 2 to 5 from an 8-page file runs the loop over
                        ' indices 1 to 4, so pages 2–5 are written. The output name includes both
                        ' numbers.
                        If PagineTotali >= Pagineadestinazione Then
                            For fori As Integer = Pagineda - 1 To Pagineadestinazione - 1
                                pdfdocumentodadividere.AddPage(pdfdocumentorigine.Pages(fori))
                                pdfdocumentodadividere.Save(Percorso & Stringhe.Leggi(8684) & NomePdf & Stringhe.Leggi(8690) & Pagineda.ToString & Stringhe.Leggi(8696) & Pagineadestinazione.ToString & Stringhe.Leggi(8702))
                            Next fori
                        Else
                            MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8714)))
                        End If
                    Catch ex As Exception
                        MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8748)))
                    End Try
                Else
                    MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8766)))
                End If
            Catch ex As Exception
                MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8800)))
            End Try
        End If
    End Sub

    Private Sub btnEscludipdf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEscludipdf.Click
        If Not String.IsNullOrEmpty(Me.txtPdfdadividere.Text) Then
            Try
                Dim Pagineda As Integer = 0
                Dim Pagineadestinazione As Integer = 0
                Pagineda = CInt(Me.txtEscludida.Text)
                Pagineadestinazione = CInt(Me.txtEscludia.Text)
                ' Same bounds rule as extraction, but the pages inside the range are dropped
                ' instead of kept.
                If Pagineda > 0 And Pagineadestinazione > 0 And Pagineadestinazione >= Pagineda Then
                    Try
                        Dim pdfdocumentorigine As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(Me.txtPdfdadividere.Text, PdfDocumentOpenMode.Import)
                        Dim NomePdf As String = Path.GetFileNameWithoutExtension(Me.txtPdfdadividere.Text)
                        Dim Percorso As String = Path.GetDirectoryName(Me.txtPdfdadividere.Text)
                        Dim pdfdocumentodadividere As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
                        PagineTotali = pdfdocumentorigine.PageCount
                        If PagineTotali >= Pagineadestinazione Then
                            For fori As Integer = 0 To PagineTotali - 1
                                ' Example: excluding 2–4 from 6 pages skips indices 1, 2 and 3 and
                                ' keeps pages 1, 5 and 6. If the range covers every page, nothing
                                ' is added and no file is saved, because Save happens only inside
                                ' this If.
                                If Not (fori >= Pagineda - 1 And fori <= Pagineadestinazione - 1) Then
                                    pdfdocumentodadividere.AddPage(pdfdocumentorigine.Pages(fori))
                                    pdfdocumentodadividere.Save(Percorso & Stringhe.Leggi(8834) & NomePdf & Stringhe.Leggi(8840) & Pagineda.ToString & Stringhe.Leggi(8846) & Pagineadestinazione.ToString & Stringhe.Leggi(8852))
                                End If
                            Next fori
                        Else
                            MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8864)))
                        End If
                    Catch ex As Exception
                        MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8898)))
                    End Try
                Else
                    MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8916)))
                End If
            Catch ex As Exception
                MsgBox(Localizzazione.Traduci(Stringhe.Leggi(8950)))
            End Try
        End If
    End Sub

    Private Sub BtnSplash_Click(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BarButtonItemInformazioni.ItemClick
        ' The about box receives the language and OCR font settings.
        Dim Dlgabout As SplashScreen = New SplashScreen(LanguageLocale, DimensioneCarattereOCR, Tipofontinstallatodanome)
        Dlgabout.ControlBox = True
        Dlgabout.FormBorderStyle = FormBorderStyle.FixedSingle
        Dlgabout.MaximizeBox = False
        Dlgabout.MinimizeBox = False
        ' A demo licence shrinks the box to 420×150.
        If Licenza.VersioneDimostrativa() Then
            Dlgabout.Size = New Size(420, 150)
        End If
        ' The title is replaced when the current culture's two-letter prefix differs from a string
        ' read from Stringhe.
        If Strings.Left(CultureInfo.CurrentCulture.Name, 2) <> Stringhe.Leggi(8984) Then
            Dlgabout.Text = Stringhe.Leggi(8992)
        End If
        Dlgabout.ShowDialog()
    End Sub

    Private Sub BtnHelp_Click(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BarButtonItemAiuto.ItemClick
        ' Any failure to start the help target is swallowed, so no message appears.
        Try
            Process.Start(Dichiarazioni.APP_HELP)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause in this file. The item's Tag must hold a skin name; the
    ''' name is applied and also stored in Dichiarazioni.APP_LOOKANDFEEL.
    ''' </summary>
    Private Sub Gestionegrafica_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        DefaultLookAndFeel1.LookAndFeel.SetSkinStyle(e.Item.Tag.ToString)
        Dichiarazioni.APP_LOOKANDFEEL = e.Item.Tag.ToString
    End Sub

    ''' <summary>
    ''' Returns the chosen file name without its folder or extension, and stores the folder in
    ''' DirectoryTrattosuccessivo. It returns "" when the dialog is cancelled or the separator is
    ''' not found. A type other than jpeg or pdf keeps whatever filter was set before.
    ''' </summary>
    Public Function AccettaNomeFile(ByVal tipofile As EnumTipofile) As String
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.InitialDirectory = DirectoryTrattosuccessivo
        If tipofile = EnumTipofile.jpeg Then
            SaveFileDialog1.Filter = Stringhe.Leggi(9018)
        ElseIf tipofile = EnumTipofile.pdf Then
            SaveFileDialog1.Filter = Stringhe.Leggi(9086)
        End If
        Dim risultato_Salva As System.Windows.Forms.DialogResult = SaveFileDialog1.ShowDialog
        If risultato_Salva = System.Windows.Forms.DialogResult.OK Then
            Dim NomeFileDallaFineConEstensione As String
            Dim x As Integer
            ' InStrRev with a start of -1 searches from the end, so x is the position of the last
            ' separator. Mid takes the text after it, and Left(x - 1) takes the folder before it.
            x = InStrRev(SaveFileDialog1.FileName, Stringhe.Leggi(9152), -1)
            If x > 0 Then
                NomeFileDallaFineConEstensione = Mid(SaveFileDialog1.FileName, x + 1)
                DirectoryTrattosuccessivo = Strings.Left(SaveFileDialog1.FileName, x - 1)
                ' The name is cut at the last occurrence of a second Stringhe string; when that
                ' string is absent, the whole name is kept.
                x = InStrRev(NomeFileDallaFineConEstensione, Stringhe.Leggi(9158), -1)
                If x > 0 Then
                    NomeFileDallaFineConEstensione = Strings.Left(NomeFileDallaFineConEstensione, x - 1)
                End If
                ' A folder exactly two characters long gets a further Stringhe string appended
                ' before it is stored.
                If Len(DirectoryTrattosuccessivo) = 2 Then
                    DirectoryTrattosuccessivo += Stringhe.Leggi(9164)
                End If
                Return NomeFileDallaFineConEstensione
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function

    Private Sub Pagina_in_Scan_Corrente_Multipagina()
        ' Sets a single OCR pass for multipage scans; PdfMultipaginaOcr reads Conta_Pass_OCR right
        ' after this call.
        Conta_Pass_OCR = 1
    End Sub

    ''' <summary>
    ''' Order matters here: open the source, reinitialise OCR, start the PDF, add pages, stop the
    ''' PDF, then close the source. Each image is released right after it is added, so memory does
    ''' not grow with the number of pages.
    ''' </summary>
    Public Sub PdfMultipaginaOcr()
        If _GdPictureImaging.TwainOpenDefaultSource(Me.Handle) Then
            VisualizzaImpostazione()
            Pagina_in_Scan_Corrente_Multipagina()
            _GdPictureImaging.OCRTesseractReinit()
            _GdPictureImaging.OCRTesseractSetPassCount(Conta_Pass_OCR)
            Immaginepresente = False
            ' VisualizzaImpostazione has just cleared _outputConversion, so a name is always asked
            ' for here, as in PdfMultipagina.
            If String.IsNullOrEmpty(_outputConversion) Then
                _outputConversion = AccettaNomeFile(EnumTipofile.pdf)
            End If
            If Not String.IsNullOrEmpty(_outputConversion) Then
                ' The output path joins DirectoryTrattosuccessivo with the name plus a suffix from
                ' Stringhe. The PDF/A choice comes from My.Settings, and the name is passed again
                ' as the third argument.
                Pdfcorrente = _GdPictureImaging.PdfOCRStart(Path.Combine(DirectoryTrattosuccessivo, _outputConversion & Stringhe.Leggi(9170)), My.Settings.pdfa, _outputConversion, "", "", "", "")
                ' Do…Loop While runs the body at least once, so one acquisition is always tried.
                ' Scanning stops once the TWAIN state is no longer above TWAIN_SOURCE_ENABLED.
                Do
                    Immaginecorrente = _GdPictureImaging.TwainAcquireToGdPictureImage(Me.Handle)
                    If Immaginecorrente <> 0 Then
                        Immaginepresente = True
                        OttimizzaImmagine(Immaginecorrente)
                        _GdPictureImaging.PdfAddGdPictureImageToPdfOCR(Pdfcorrente, Immaginecorrente, Dizionariotesseract, Linguaocr, "")
                        _GdPictureImaging.ReleaseGdPictureImage(Immaginecorrente)
                    End If
                Loop While _GdPictureImaging.TwainGetState() > TwainStatus.TWAIN_SOURCE_ENABLED
                ' The PDF is closed even when no page arrived, but it is added to the list only if
                ' at least one image was acquired.
                _GdPictureImaging.PdfOCRStop(Pdfcorrente)
                If Immaginepresente Then
                    AggiungiPdfToElencofile()
                End If
            End If
            ' The source is closed whenever it was opened, including when no name was chosen.
            _GdPictureImaging.TwainCloseSource()
        Else
            ' When the default source fails to open, the message shows the current TWAIN state
            ' after a Stringhe text.
            MsgBox(Stringhe.Leggi(9182) & _GdPictureImaging.TwainGetState().ToString)
            'errore stato twain
        End If
    End Sub

End Class
