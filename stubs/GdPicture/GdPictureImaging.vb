' Stand-in for GdPicture's imaging object and the TWAIN scanner behind it (a device: not
' rebuilt). The source's pages are the image files of the folder named by the environment
' variable SELRITRO_SCANNER_DIR, in name order; the TwainSet…/Enable… calls record the settings.
' Images are System.Drawing bitmaps behind integer ids; FxNegative and Rotate do the real work,
' the deskew, border and dot cleaning calls leave the image as it is. The PDF calls write a real
' PDF of the pages with PDFsharp (OCR cannot be had here: no text layer is written).
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Forms
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace GdPicture

    Public Enum GdPictureStatus
        OK = 0
        GenericError = 1
        InvalidParameter = 2
    End Enum

    Public Enum TwainPixelType
        TWPT_BW = 0
        TWPT_GRAY = 1
        TWPT_RGB = 2
    End Enum

    Public Enum TwainStatus
        TWAIN_SOURCE_MANAGER_OPEN = 3
        TWAIN_SOURCE_OPEN = 4
        TWAIN_SOURCE_ENABLED = 5
        TWAIN_TRANSFER_READY = 6
    End Enum

    Public Enum TesseractDictionary
        TesseractDictionaryEnglish
        TesseractDictionaryItalian
    End Enum

    Public Class GdPictureImaging

        ''' <summary>The environment variable naming the folder of the stand-in scanner's pages.</summary>
        Public Const VariabileCartella As String = "SELRITRO_SCANNER_DIR"

        Private ReadOnly _immagini As New Dictionary(Of Integer, Bitmap)
        Private ReadOnly _pdf As New Dictionary(Of Integer, KeyValuePair(Of String, PdfDocument))
        Private _ultimoId As Integer
        Private _pagine As New List(Of String)
        Private _prossima As Integer
        Private _stato As TwainStatus = TwainStatus.TWAIN_SOURCE_MANAGER_OPEN

        ''' <summary>The settings the TwainSet… and TwainEnable… calls recorded, by name.</summary>
        Public ReadOnly Property ImpostazioniTwain As New Dictionary(Of String, Object)

        Private Sub Registra(ByVal nome As String, ByVal valore As Object)
            ImpostazioniTwain(nome) = valore
        End Sub

        Public Function TwainSelectSource(ByVal hwnd As IntPtr) As Boolean
            Using scelta As New FolderBrowserDialog
                scelta.Description = "Sorgente TWAIN: cartella delle pagine"
                scelta.SelectedPath = If(Environment.GetEnvironmentVariable(VariabileCartella), "")
                If scelta.ShowDialog() <> DialogResult.OK Then Return False
                Environment.SetEnvironmentVariable(VariabileCartella, scelta.SelectedPath)
            End Using
            Return True
        End Function

        ''' <summary>Opens the folder source: its image files, in name order.</summary>
        Public Function TwainOpenDefaultSource(ByVal hwnd As IntPtr) As Boolean
            Dim cartella As String = Environment.GetEnvironmentVariable(VariabileCartella)
            If String.IsNullOrEmpty(cartella) OrElse Not Directory.Exists(cartella) Then Return False
            Dim estensioni As String() = {".png", ".jpg", ".jpeg", ".bmp", ".tif", ".tiff", ".gif"}
            _pagine = Directory.GetFiles(cartella).Where(Function(f) estensioni.Contains(Path.GetExtension(f).ToLowerInvariant)).OrderBy(Function(f) f, StringComparer.Ordinal).ToList
            _prossima = 0
            _stato = TwainStatus.TWAIN_SOURCE_OPEN
            Return True
        End Function

        Public Function TwainCloseSource() As Boolean
            _pagine.Clear()
            _stato = TwainStatus.TWAIN_SOURCE_MANAGER_OPEN
            Return True
        End Function

        ''' <summary>Above 5 while more pages wait in the feeder.</summary>
        Public Function TwainGetState() As TwainStatus
            Return _stato
        End Function

        Public Sub TwainSetAutoFeed(ByVal valore As Boolean)
            Registra("AutoFeed", valore)
        End Sub
        Public Sub TwainSetAutoScan(ByVal valore As Boolean)
            Registra("AutoScan", valore)
        End Sub
        Public Sub TwainSetHideUI(ByVal valore As Boolean)
            Registra("HideUI", valore)
        End Sub
        Public Sub TwainSetIndicators(ByVal valore As Boolean)
            Registra("Indicators", valore)
        End Sub
        Public Sub TwainSetAutoBrightness(ByVal valore As Boolean)
            Registra("AutoBrightness", valore)
        End Sub
        Public Sub TwainSetBrightness(ByVal valore As Double)
            Registra("Brightness", valore)
        End Sub
        Public Sub TwainSetContrast(ByVal valore As Double)
            Registra("Contrast", valore)
        End Sub
        Public Sub TwainEnableDuplex(ByVal valore As Boolean)
            Registra("Duplex", valore)
        End Sub
        Public Sub TwainSetResolution(ByVal valore As Single)
            Registra("Resolution", valore)
        End Sub
        Public Sub TwainSetPixelType(ByVal valore As TwainPixelType)
            Registra("PixelType", valore)
        End Sub
        Public Sub TwainSetBitDepth(ByVal valore As Integer)
            Registra("BitDepth", valore)
        End Sub

        ''' <summary>The next page of the source as an image id, or 0 when none is left.</summary>
        Public Function TwainAcquireToGdPictureImage(ByVal hwnd As IntPtr) As Integer
            If _stato < TwainStatus.TWAIN_SOURCE_OPEN OrElse _prossima >= _pagine.Count Then
                If _stato >= TwainStatus.TWAIN_SOURCE_OPEN Then _stato = TwainStatus.TWAIN_SOURCE_ENABLED
                Return 0
            End If
            Dim immagine As Bitmap
            Using originale As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(_pagine(_prossima))))
                immagine = New Bitmap(originale)
            End Using
            _prossima += 1
            _stato = If(_prossima < _pagine.Count, TwainStatus.TWAIN_TRANSFER_READY, TwainStatus.TWAIN_SOURCE_ENABLED)
            _ultimoId += 1
            _immagini(_ultimoId) = immagine
            Return _ultimoId
        End Function

        Public Function GetBitDepth(ByVal imageId As Integer) As Integer
            Return Image.GetPixelFormatSize(_immagini(imageId).PixelFormat)
        End Function

        Public Function ReleaseGdPictureImage(ByVal imageId As Integer) As GdPictureStatus
            If Not _immagini.ContainsKey(imageId) Then Return GdPictureStatus.InvalidParameter
            _immagini(imageId).Dispose()
            _immagini.Remove(imageId)
            Return GdPictureStatus.OK
        End Function

        ''' <summary>Inverts every colour of the image.</summary>
        Public Function FxNegative(ByVal imageId As Integer) As GdPictureStatus
            Dim sorgente As Bitmap = _immagini(imageId)
            Dim negativo As New Bitmap(sorgente.Width, sorgente.Height, PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(negativo)
                g.DrawImage(sorgente, 0, 0, sorgente.Width, sorgente.Height)
            End Using
            Dim area As New Rectangle(0, 0, negativo.Width, negativo.Height)
            Dim dati As BitmapData = negativo.LockBits(area, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
            Dim byteImmagine(dati.Stride * dati.Height - 1) As Byte
            Runtime.InteropServices.Marshal.Copy(dati.Scan0, byteImmagine, 0, byteImmagine.Length)
            For i As Integer = 0 To byteImmagine.Length - 1 Step 4
                byteImmagine(i) = CByte(255 - byteImmagine(i))
                byteImmagine(i + 1) = CByte(255 - byteImmagine(i + 1))
                byteImmagine(i + 2) = CByte(255 - byteImmagine(i + 2))
            Next
            Runtime.InteropServices.Marshal.Copy(byteImmagine, 0, dati.Scan0, byteImmagine.Length)
            negativo.UnlockBits(dati)
            sorgente.Dispose()
            _immagini(imageId) = negativo
            Return GdPictureStatus.OK
        End Function

        Public Function Rotate(ByVal imageId As Integer, ByVal rotazione As RotateFlipType) As GdPictureStatus
            _immagini(imageId).RotateFlip(rotazione)
            Return GdPictureStatus.OK
        End Function

        ''' <summary>
        ''' GdPicture straightens the page by its detected skew angle here. It also crops black
        ''' borders in CropBlackBordersEx and clears isolated 2x2 dots of a bitonal image in
        ''' FxBitonalRemoveIsolatedDots2x2. In this stub the three calls only return OK.
        ''' </summary>
        Public Function AutoDeskew(ByVal imageId As Integer) As GdPictureStatus
            Return GdPictureStatus.OK
        End Function

        Public Function CropBlackBordersEx(ByVal imageId As Integer) As GdPictureStatus
            Return GdPictureStatus.OK
        End Function

        Public Function FxBitonalRemoveIsolatedDots2x2(ByVal imageId As Integer) As GdPictureStatus
            Return GdPictureStatus.OK
        End Function

        Public Function SaveAsJPEG(ByVal imageId As Integer, ByVal filePath As String) As GdPictureStatus
            _immagini(imageId).Save(filePath, ImageFormat.Jpeg)
            Return GdPictureStatus.OK
        End Function

        ''' <summary>
        ''' pdfa and creator are ignored, so the output is always a plain PDF with no creator set.
        ''' GdPicture writes a PDF/A file when pdfa is true.
        ''' </summary>
        Public Function TwainPdfStart(ByVal filePath As String, ByVal pdfa As Boolean, ByVal title As String, ByVal creator As String, ByVal author As String, ByVal subject As String, ByVal keywords As String) As Integer
            Dim documento As New PdfDocument
            documento.Info.Title = If(title, "")
            documento.Info.Author = If(author, "")
            documento.Info.Subject = If(subject, "")
            documento.Info.Keywords = If(keywords, "")
            _ultimoId += 1
            _pdf(_ultimoId) = New KeyValuePair(Of String, PdfDocument)(filePath, documento)
            Return _ultimoId
        End Function

        ''' <summary>One page of the image's size (at its resolution) showing the image.</summary>
        Public Function TwainAddGdPictureImageToPdf(ByVal pdfId As Integer, ByVal imageId As Integer) As GdPictureStatus
            Dim immagine As Bitmap = _immagini(imageId)
            Dim documento As PdfDocument = _pdf(pdfId).Value
            Dim pagina As PdfPage = documento.AddPage()
            Dim dpiX As Single = If(immagine.HorizontalResolution > 0, immagine.HorizontalResolution, 96)
            Dim dpiY As Single = If(immagine.VerticalResolution > 0, immagine.VerticalResolution, 96)
            pagina.Width = XUnit.FromPoint(immagine.Width * 72.0 / dpiX)
            pagina.Height = XUnit.FromPoint(immagine.Height * 72.0 / dpiY)
            Using flusso As New MemoryStream
                immagine.Save(flusso, ImageFormat.Png)
                flusso.Position = 0
                Using grafica As XGraphics = XGraphics.FromPdfPage(pagina), figura As XImage = XImage.FromStream(flusso)
                    grafica.DrawImage(figura, 0, 0, pagina.Width.Point, pagina.Height.Point)
                End Using
            End Using
            Return GdPictureStatus.OK
        End Function

        Public Function TwainPdfStop(ByVal pdfId As Integer) As GdPictureStatus
            Dim voce As KeyValuePair(Of String, PdfDocument) = _pdf(pdfId)
            ' A document with no page cannot be saved: nothing is written.
            If voce.Value.PageCount > 0 Then voce.Value.Save(voce.Key)
            voce.Value.Close()
            _pdf.Remove(pdfId)
            Return GdPictureStatus.OK
        End Function

        Public Sub OCRTesseractReinit()
        End Sub

        Public Sub OCRTesseractSetPassCount(ByVal passCount As Integer)
        End Sub

        Public Function PdfOCRStart(ByVal filePath As String, ByVal pdfa As Boolean, ByVal title As String, ByVal creator As String, ByVal author As String, ByVal subject As String, ByVal keywords As String) As Integer
            Return TwainPdfStart(filePath, pdfa, title, creator, author, subject, keywords)
        End Function

        ''' <summary>
        ''' dictionary, dictionaryPath and charWhiteList are ignored here. GdPicture passes them to
        ''' Tesseract to recognise the page's text.
        ''' </summary>
        Public Function PdfAddGdPictureImageToPdfOCR(ByVal pdfId As Integer, ByVal imageId As Integer, ByVal dictionary As TesseractDictionary, ByVal dictionaryPath As String, ByVal charWhiteList As String) As GdPictureStatus
            Return TwainAddGdPictureImageToPdf(pdfId, imageId)
        End Function

        Public Function PdfOCRStop(ByVal pdfId As Integer) As GdPictureStatus
            Return TwainPdfStop(pdfId)
        End Function

    End Class

End Namespace
