Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs a test's window work on its own thread, and answers the dialogs it opens as a person
''' would: a click on a button of the dialog, from a timer.
''' </summary>
Public Module Interfaccia

    ''' <summary>What a dialog showed: its caption and, for a message box, its text.</summary>
    Public Class Dialogo
        Public Titolo As String
        Public Testo As String
        Public Aperto As Boolean
    End Class

    Public Sub SuThreadUi(ByVal corpo As Action)
        Dim errore As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    corpo()
                                Catch ex As Exception
                                    errore = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("window work did not end")
        If errore IsNot Nothing Then Throw New Exception(errore.Message, errore)
    End Sub

    ''' <summary>When the next dialog of this thread shows, hands it to azione.</summary>
    Public Function AllaProssimaFinestra(ByVal azione As Action(Of Form)) As Dialogo
        Dim visto As New Dialogo
        Dim gia As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 150}
        Dim inizio As DateTime = DateTime.Now
        AddHandler timer.Tick, Sub()
                                   Dim finestra As Form = Application.OpenForms.Cast(Of Form).ToList.LastOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Not gia.Contains(f))
                                   If finestra Is Nothing Then
                                       If (DateTime.Now - inizio).TotalSeconds > 30 Then timer.Stop()
                                       Return
                                   End If
                                   timer.Stop()
                                   visto.Aperto = True
                                   visto.Titolo = finestra.Text
                                   Dim campo As FieldInfo = finestra.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   If campo IsNot Nothing Then visto.Testo = CStr(campo.GetValue(finestra))
                                   Try
                                       azione(finestra)
                                   Catch ex As Exception
                                       ' A dialog the test cannot answer is closed, so the test fails instead of waiting.
                                       finestra.Close()
                                   End Try
                               End Sub
        timer.Start()
        Return visto
    End Function

    ''' <summary>Clicks the button with this text on the next dialog.</summary>
    Public Function Premi(ByVal testoPulsante As String) As Dialogo
        Return AllaProssimaFinestra(Sub(f) Pulsante(f, testoPulsante).PerformClick())
    End Function

    Public Function Pulsante(ByVal contenitore As Control, ByVal testo As String) As Button
        Return Controlli(contenitore).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = testo)
    End Function

    Public Function Controlli(ByVal contenitore As Control) As List(Of Control)
        Dim elenco As New List(Of Control)
        For Each c As Control In contenitore.Controls
            elenco.Add(c)
            elenco.AddRange(Controlli(c))
        Next
        Return elenco
    End Function

    ''' <summary>Raises a control's event as its own input would, through its protected On… method.</summary>
    Public Sub Solleva(ByVal controllo As Control, ByVal metodo As String, ByVal argomento As EventArgs)
        controllo.GetType.GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {argomento.GetType}, Nothing).Invoke(controllo, {argomento})
    End Sub

    ''' <summary>Lets the window's thread handle what is queued for a moment.</summary>
    Public Sub Attendi(Optional ByVal millisecondi As Integer = 200)
        Dim fine As DateTime = DateTime.Now.AddMilliseconds(millisecondi)
        While DateTime.Now < fine
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

End Module
