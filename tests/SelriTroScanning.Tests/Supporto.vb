Imports System.Drawing
Imports System.Reflection
Imports PdfSharp.Pdf

''' <summary>The form as the start creates it, and the files a test hands it.</summary>
Public Module Supporto

    ''' <summary>
    ''' Shows the form and calls Interfaccia.Attendi before handing it back, so the caller gets a
    ''' form that has already been shown.
    ''' </summary>
    Public Function ApriFormScan() As FormScan
        Dim modulo As New FormScan()
        modulo.Show()
        Interfaccia.Attendi()
        Return modulo
    End Function

    ''' <summary>
    ''' The GUID in "N" format is 32 hex digits with no hyphens, so each call creates a separate
    ''' folder under the temp path and no two tests share files.
    ''' </summary>
    Public Function NuovaCartella() As String
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "selritro_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(cartella)
        Return cartella
    End Function

    ''' <summary>A PDF of the given number of pages.</summary>
    Public Function CreaPdf(ByVal percorso As String, ByVal pagine As Integer) As String
        ' The loop runs pagine times, so 3 gives a three-page document; with zero or a negative
        ' count no page is added. The path is returned unchanged so the call can be nested inside
        ' another.
        Dim documento As New PdfDocument
        For i As Integer = 1 To pagine
            documento.AddPage()
        Next
        documento.Save(percorso)
        Return percorso
    End Function

    ''' <summary>
    ''' Opens the file in Import mode only to read PageCount, which is how a test checks the page
    ''' count of a PDF the code under test wrote.
    ''' </summary>
    Public Function Pagine(ByVal percorso As String) As Integer
        Return PdfSharp.Pdf.IO.PdfReader.Open(percorso, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount
    End Function

    ''' <summary>The pages of the stand-in scanner: a folder of images the test made.</summary>
    Public Function PagineScanner(ByVal quante As Integer) As String
        ' For quante = 3 this writes blank 80×120 images pagina1.png, pagina2.png and pagina3.png
        ' into a new folder.
        Dim cartella As String = NuovaCartella()
        For i As Integer = 1 To quante
            Using immagine As New Bitmap(80, 120)
                immagine.Save(Path.Combine(cartella, "pagina" & i & ".png"), Imaging.ImageFormat.Png)
            End Using
        Next
        ' The environment variable is set for the whole test process, so any later code that reads
        ' the variable named by VariabileCartella finds this folder until another call replaces
        ' it.
        Environment.SetEnvironmentVariable(GdPicture.GdPictureImaging.VariabileCartella, cartella)
        Return cartella
    End Function

    ''' <summary>
    ''' Reads a private instance field by reflection. GetField returns Nothing when no field of that
    ''' name is declared on the runtime type (private fields of base classes are not searched), and
    ''' GetValue then fails.
    ''' </summary>
    Public Function Campo(ByVal oggetto As Object, ByVal nome As String) As Object
        Return oggetto.GetType.GetField(nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oggetto)
    End Function

End Module
