' Drives a TWAIN scanner through a GdPicture imaging object to build one multipage PDF in
' DirectoryTrattosuccessivo, then records that PDF in the form's file list. PdfMultipagina opens
' the default source and has VisualizzaImpostazione reset the session fields and send the saved
' scanner settings. It then loops over acquisitions, passing each image through OttimizzaImmagine
' before appending it to the PDF and releasing it. The fields _outputConversion, _iImage, _pdfId
' and _BloccaChiusura carry one scan session across these steps, and AggiungiPdfToElencofile
' rebuilds the path from _outputConversion, so it must run before the next session clears it. The
' other methods update the status bar and set the form's texts from resource strings passed
' through Localizzazione.Traduci.
Imports GdPicture

Imports System.IO
Imports SelriTro.Util

Partial Public Class FormScan
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Tells AccettaNomeFile which file type to ask a name for; only pdf is used in these methods.
    ''' </summary>
    Enum EnumTipofile
        jpeg
        pdf
    End Enum

    ''' <summary>
    ''' Base name of the PDF, without folder or extension; it is combined with
    ''' DirectoryTrattosuccessivo and ".pdf" both when the PDF is started and when it is listed.
    ''' </summary>
    Dim _outputConversion As String
    ''' <summary>
    ''' Handle of the image currently acquired; zero means the last acquisition returned no image.
    ''' </summary>
    Dim _iImage As Integer
    Dim _iPages As Integer
    ''' <summary>
    ''' Handle from TwainPdfStart; every page append and the final TwainPdfStop must use it.
    ''' </summary>
    Dim _pdfId As Integer
    ''' <summary>
    ''' Last argument of the window title format in Traduzione.
    ''' </summary>
    Dim _AppAziendaInCorso As String
    ''' <summary>
    ''' Set to True once at least one page is acquired in the current session; PdfMultipagina lists
    ''' the PDF only in that case.
    ''' </summary>
    Dim _BloccaChiusura As Boolean

    Public Sub PdfMultipagina()
        If _GdPictureImaging.TwainOpenDefaultSource(Me.Handle) Then
            VisualizzaImpostazione()
            _BloccaChiusura = False
            ' VisualizzaImpostazione has just cleared _outputConversion, so this branch runs on
            ' every call and a name is asked for each time; an empty answer skips the scan.
            If String.IsNullOrEmpty(_outputConversion) Then
                _outputConversion = AccettaNomeFile(EnumTipofile.pdf)
            End If
            If Not String.IsNullOrEmpty(_outputConversion) Then
                ' For example, the name "Fattura" produces DirectoryTrattosuccessivo\Fattura.pdf,
                ' and the base name is also passed as a text argument.
                _pdfId = _GdPictureImaging.TwainPdfStart(Path.Combine(DirectoryTrattosuccessivo, _outputConversion & ".pdf"), My.Settings.pdfa, _outputConversion, "", "", "", "")
                ' The Do...Loop While form runs the body once before the TWAIN state is checked,
                ' so at least one acquisition is always attempted.
                Do
                    _iImage = _GdPictureImaging.TwainAcquireToGdPictureImage(Me.Handle)
                    ' On a zero handle nothing is appended, and the loop condition alone decides
                    ' whether to try again.
                    If _iImage <> 0 Then
                        _BloccaChiusura = True
                        OttimizzaImmagine(_iImage)

                        _GdPictureImaging.TwainAddGdPictureImageToPdf(_pdfId, _iImage)

                        ' Each image is released right after it is appended, so at most one
                        ' acquired image is held at a time.
                        _GdPictureImaging.ReleaseGdPictureImage(_iImage)
                    End If
                Loop While _GdPictureImaging.TwainGetState() > TwainStatus.TWAIN_SOURCE_ENABLED
                ' The PDF is stopped even when it received no pages; such a PDF is not added to
                ' the list.
                _GdPictureImaging.TwainPdfStop(_pdfId)
                If _BloccaChiusura Then
                    AggiungiPdfToElencofile()
                End If
            End If
            ' The source is closed on every path after opening, including when no name was given.
            _GdPictureImaging.TwainCloseSource()
        Else
            ' The current TWAIN state number is formatted into the error text next to the
            ' translated operation name.
            MsgBox(String.Format(My.Resources.Errore_apertura_scanner_state, Localizzazione.Traduci(My.Resources.Apertura_dello_scanner), _GdPictureImaging.TwainGetState()))
        End If

    End Sub

    ''' <summary>
    ''' Aggiunge il file pdf alla lista se non è già presente
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AggiungiPdfToElencofile()
        ' This must be the same path given to TwainPdfStart, so it depends on _outputConversion
        ' still holding the name of the PDF just written.
        Dim _fileName As String = Path.Combine(DirectoryTrattosuccessivo, _outputConversion & ".pdf")
        Dim trovato As Boolean = False
        ' Items are compared by exact text; on a match that entry is selected and no duplicate is
        ' added, for example when a scan reuses an existing name.
        For index As Integer = 0 To ListBoxControlElencofile.Items.Count - 1
            If ListBoxControlElencofile.Items(index).ToString = _fileName Then
                trovato = True
                ListBoxControlElencofile.SelectedIndex = index
                Exit For
            End If
        Next
        ' A new path is added at the end and selected, so the latest PDF becomes the selection.
        If Not trovato Then
            ListBoxControlElencofile.Items.Add(_fileName)
            ListBoxControlElencofile.SelectedIndex = ListBoxControlElencofile.Items.Count - 1
        End If

    End Sub

    ''' <summary>
    ''' Carica la impostazioni dello scanner
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VisualizzaImpostazione()
        ' Clearing these fields starts each scan session fresh; clearing _outputConversion is what
        ' forces a new name prompt in PdfMultipagina.
        _iImage = 0
        _iPages = 0
        _outputConversion = ""
        _pdfId = 0
        ' Auto feed and auto scan let the source deliver page after page without a request for
        ' each one, which is what keeps the acquisition loop going.
        _GdPictureImaging.TwainSetAutoFeed(True)
        _GdPictureImaging.TwainSetAutoScan(True)
        ' The setting asks to show the driver's own dialog, so HideUI takes its opposite.
        _GdPictureImaging.TwainSetHideUI(Not My.Settings.mostrainterfacciascanner)
        _GdPictureImaging.TwainSetIndicators(True)

        ' When auto brightness is on, the stored luminosita value is never sent.
        If My.Settings.autoluminosita = True Then
            _GdPictureImaging.TwainSetAutoBrightness(True)
        Else
            _GdPictureImaging.TwainSetAutoBrightness(False)
            _GdPictureImaging.TwainSetBrightness(My.Settings.luminosita)
        End If

        _GdPictureImaging.TwainSetContrast(My.Settings.contrasto)
        _GdPictureImaging.TwainEnableDuplex(My.Settings.duplex)
        _GdPictureImaging.TwainSetResolution(My.Settings.risoluzione)
        ' A tiposcansione of 0 gives RGB at bit depth 8 and 1 gives grey at depth 8; any other
        ' value gives black and white at depth 1.
        If My.Settings.tiposcansione = 0 Then
            _GdPictureImaging.TwainSetPixelType(TwainPixelType.TWPT_RGB)
            _GdPictureImaging.TwainSetBitDepth(8)
        ElseIf My.Settings.tiposcansione = 1 Then
            _GdPictureImaging.TwainSetPixelType(TwainPixelType.TWPT_GRAY)
            _GdPictureImaging.TwainSetBitDepth(8)
        Else
            _GdPictureImaging.TwainSetPixelType(TwainPixelType.TWPT_BW)
            _GdPictureImaging.TwainSetBitDepth(1)
        End If
    End Sub
    ''' <summary>
    ''' Ottimizza l'immagine prima di inserirlo nel pdf
    ''' </summary>
    ''' <param name="Imgid">Immagine da ottimizzare</param>
    ''' <remarks></remarks>
    Private Sub OttimizzaImmagine(ByRef Imgid As Integer)
        'Rotazione o di 90° o di 180° 

        If My.Settings.negativo Then
            ' Inversion comes first, so dot removal, deskew and border cropping all work on the
            ' inverted image.
            _GdPictureImaging.FxNegative(Imgid)
        End If
        ' Dot removal runs only on 1-bit images, such as those from the black-and-white scan mode.
        If My.Settings.eliminapuntineri And _GdPictureImaging.GetBitDepth(Imgid) = 1 Then
            _GdPictureImaging.FxBitonalRemoveIsolatedDots2x2(Imgid)
        End If
        ' When both rotations are set, one 270° turn replaces doing them in sequence, since 90 +
        ' 180 = 270.
        If My.Settings.rotazione90 And My.Settings.rotazione180 Then
            _GdPictureImaging.Rotate(Imgid, Drawing.RotateFlipType.Rotate270FlipNone)
        Else
            If My.Settings.rotazione90 Then
                _GdPictureImaging.Rotate(Imgid, Drawing.RotateFlipType.Rotate90FlipNone)
            End If
            If My.Settings.rotazione180 Then
                _GdPictureImaging.Rotate(Imgid, Drawing.RotateFlipType.Rotate180FlipNone)
            End If
        End If

        ' Deskew and border cropping come after rotation, so they act on the image's final
        ' orientation.
        If My.Settings.raddrizza Then
            _GdPictureImaging.AutoDeskew(Imgid)
        End If
        If My.Settings.eliminabordineri Then
            _GdPictureImaging.CropBlackBordersEx(Imgid)
        End If
    End Sub
    ''' <summary>
    ''' Aggiunge un messaggio sulla barra di stato
    ''' </summary>
    ''' <param name="messaggio">Mesasggio da visualizzare</param>
    ''' <remarks></remarks>
    Public Sub AggiornaStatus(ByVal messaggio As String)
        BarraStatus.Caption = messaggio
        ' DoEvents lets the form repaint the new caption before the caller's work goes on; it also
        ' processes any other pending window messages.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Imposta i messaggi in base alla lingua
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Traduzione()

        Me.Text = String.Format(My.Resources.Titolo_finestra, Dichiarazioni.APP_NAME, Licenza.ReturnVersion(Dichiarazioni.EnumVersione.Major, Dichiarazioni.APP_VERSION), Dichiarazioni.APP_COPYRIGHT, _AppAziendaInCorso)
        BarButtonItemInformazioni.Description = Localizzazione.Traduci(My.Resources.Informazioni)

        BarButtonItemScantoJpg.Caption = Localizzazione.Traduci(My.Resources.Scansiona_in_immagine)

        BarButtonItemScanToPdf.Caption = Localizzazione.Traduci(My.Resources.Scansiona_in_pdf)
        BarButtonItemImpostazioniscanner.Caption = Localizzazione.Traduci(My.Resources.Imposta_scanner)
        ' Two different buttons are given the same Imposta_scanner text.
        BarButtonItemImpostaScanner.Caption = Localizzazione.Traduci(My.Resources.Imposta_scanner)
        BarButtonItemAiuto.Caption = Localizzazione.Traduci(My.Resources.Guida)

        BarButtonItemUscita.Caption = Localizzazione.Traduci(My.Resources.Chiudi)

        RibbonPageGroupScanning.Text = Localizzazione.Traduci(My.Resources.Scansione)
        RibbonPageGroupImpostazioni.Text = Localizzazione.Traduci(My.Resources.Impostazioni)

        RibbonPageGroupAiuto.Text = Localizzazione.Traduci(My.Resources.Aiuto)

        RibbonPageGroupUscita.Text = Localizzazione.Traduci(My.Resources.Uscita)


        XtraTabPageEsplorafile.Text = Localizzazione.Traduci(My.Resources.EsploraFile)

        GroupControlEsplorafile.Text = Localizzazione.Traduci(My.Resources.Esplora_risorse)
        GroupControlElencofile.Text = Localizzazione.Traduci(My.Resources.Elenco_file_acquisiti)

        ' This replaces any message set earlier through AggiornaStatus.
        BarraStatus.Caption = Localizzazione.Traduci(My.Resources.Pronto)

        XtraTabPagemerge.Text = Localizzazione.Traduci(My.Resources.UnisciPDF)
        XtraTabPageSplit.Text = Localizzazione.Traduci(My.Resources.DividiPDF)

        BarButtonItemNuovalista.Caption = Localizzazione.Traduci(My.Resources.Nuovo_elenco)
        BarButtonItemSu.Caption = Localizzazione.Traduci(My.Resources.Sposta_su)
        BarButtonItemSotto.Caption = Localizzazione.Traduci(My.Resources.Sposta_giu)
        BarButtonItemElimina.Caption = Localizzazione.Traduci(My.Resources.Cancella)
        BarButtonItemSalva.Caption = Localizzazione.Traduci(My.Resources.Salvapdf)

        GroupControlDividiPdf.Text = Localizzazione.Traduci(My.Resources.Dividi_pdf)
        btnDividiPdf.Text = Localizzazione.Traduci(My.Resources.Dividi_pdf)
        btnEstraiPdf.Text = Localizzazione.Traduci(My.Resources.Estrai)
        btnEscludipdf.Text = Localizzazione.Traduci(My.Resources.Escludi)
        labelDividiilfiledallapagina.Text = Localizzazione.Traduci(My.Resources.Dividi_il_file_dalla_pagina)
        LabelEstraifiledallapagina.Text = Localizzazione.Traduci(My.Resources.Estrai_il_file_dalla_pagina_numero)
        LabelEscludifiledallapagina.Text = Localizzazione.Traduci(My.Resources.Escludi_il_file_dalla_pagina_numero_alla_pagina_numero_compresa)
        ' Several labels share the inclusa and alla resources, so changing one of those strings
        ' changes all of them.
        LabelControl3inclusa.Text = Localizzazione.Traduci(My.Resources.inclusa)
        LabelControl6inclusa.Text = Localizzazione.Traduci(My.Resources.inclusa)
        LabelControl7inclusa.Text = Localizzazione.Traduci(My.Resources.inclusa)
        LabelControl8inclusa.Text = Localizzazione.Traduci(My.Resources.inclusa)
        LabelControlinclusa.Text = Localizzazione.Traduci(My.Resources.inclusa)
        LabelControl1alla.Text = Localizzazione.Traduci(My.Resources.alla)
        LabelControl2alla.Text = Localizzazione.Traduci(My.Resources.alla)

        SaveFileDialog1.Title = Localizzazione.Traduci(My.Resources.Salva_il_file_PDF)

    End Sub
End Class
