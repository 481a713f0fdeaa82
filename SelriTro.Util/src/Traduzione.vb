' Looks up interface texts in the shared translation table APP_LanguageItems and writes them onto
' DevExpress and WinForms controls. Rl is the only lookup, and every other routine goes through
' it: it searches the table by the upper-cased label and falls back to the label itself, so an
' empty or partial table leaves the keys visible as captions. The Traduci and TraduciControllo
' overloads walk the direct children, layout items or lookup columns of a container. They build a
' key from a control name or field name by removing or adding prefixes and assign the result to
' Text, Caption or Hint. The navigator routines give fixed hints to the standard buttons and pick
' hints for custom buttons by their Tag. The table must be loaded before these run, or they only
' copy keys into captions.
Imports DevExpress.XtraLayout
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTab
Imports System.Windows.Forms

Public Module Traduzione
#Region "Metodi per la traduzione dei text.."

    ''' <summary>
    ''' Keys are matched after UCase, so "Nuovo" and "NUOVO" find the same entry, while the stored
    ''' translation is returned as written. Null or empty input gives "", and a missing table or key
    ''' gives the input back unchanged.
    ''' </summary>
    Public Function Rl(ByVal etichetta As String) As String


        If String.IsNullOrEmpty(etichetta) Then Return ""
        If Not APP_LanguageItems Is Nothing Then
            If APP_LanguageItems.ContainsKey(UCase(etichetta)) Then
                Return APP_LanguageItems(UCase(etichetta))
            Else
                Return etichetta
            End If
        Else
            Return (etichetta)
        End If

    End Function

    ''' <summary>
    ''' Only LabelControl children directly inside the panel are changed, and the key is the
    ''' control's full Name. Labels nested in inner containers are not visited.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub Traduci(ByVal panelcontrol As PanelControl)
        Dim maschera As Object
        Dim etichetta As LabelControl

        For Each maschera In panelcontrol.Controls
            If TypeOf (maschera) Is LabelControl Then
                etichetta = maschera
                etichetta.Text = Rl(etichetta.Name.ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each direct child gets its translated Name as Text, and the empty Catch lets the loop go on
    ''' when a control rejects the assignment.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub Traduci(ByVal form As XtraTabControl)
        Dim maschera As Control
        For Each maschera In form.Controls
            Try
                maschera.Text = Rl(maschera.Name)
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Besides setting Text from Name, lookup columns get the key "TIT_" plus the field name from
    ''' its seventh character on. For example, "ANAGR_CODICE" becomes "CODICE", so the key is
    ''' "TIT_CODICE". This fixed cut differs from the last-underscore rule in the TraduciControllo
    ''' overloads.
    ''' </summary>
    Public Sub Traduci(ByVal form As XtraForm)
        Dim col As LookUpColumnInfo
        Dim maschera As Control
        For Each maschera In form.Controls
            Try
                maschera.Text = Rl(maschera.Name)
            Catch ex As Exception

            End Try
            If TypeOf (maschera) Is LookUpEdit Then
                For Each col In CType(maschera, LookUpEdit).Properties.Columns
                    col.Caption = Rl("TIT_" & Mid(col.FieldName.ToString, 7))
                    ' The assignment sits inside the column loop, so a lookup with no columns
                    ' keeps its AllowNullInput setting.
                    CType(maschera, LookUpEdit).Properties.AllowNullInput = False
                Next

            End If
        Next

    End Sub

    ''' <summary>
    ''' ShowToolTips is switched on because the hints set below are only shown as tooltips. First
    ''' and Last get the select and deselect hints rather than navigation ones.
    ''' </summary>
    Public Sub TraduciDataNavigator(ByRef datanavigator As DevExpress.XtraEditors.DataNavigator)
        Dim tag As String
        Dim i As Integer
        datanavigator.ShowToolTips = True
        datanavigator.Buttons.Append.Hint = Rl("Nuovo")
        datanavigator.Buttons.CancelEdit.Hint = Rl("Annulla la modifica")
        datanavigator.Buttons.EndEdit.Hint = Rl("Conferma modifica")
        datanavigator.Buttons.Remove.Hint = Rl("Cancella")
        datanavigator.Buttons.Prev.Hint = Rl("Precedente")
        datanavigator.Buttons.PrevPage.Hint = Rl("Indietro di 10 posizioni")
        datanavigator.Buttons.NextPage.Hint = Rl("Avanti di 10 posizioni")
        datanavigator.Buttons.Next.Hint = Rl("Successivo")
        For i = 0 To datanavigator.Buttons.CustomButtons.Count - 1
            ' Tag.ToString is called on every custom button, so each custom button needs a Tag.
            ' Tags outside the four listed keep their current hint.
            tag = datanavigator.Buttons.CustomButtons(i).Tag.ToString
            Select Case tag
                Case "notes" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Note")
                Case "calendar" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Calendario")
                Case "excel" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Esporta in Excel")
                Case "first" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Seleziona tutto")
            End Select

        Next
        datanavigator.Buttons.First.Hint = Rl("Seleziona")
        datanavigator.Buttons.Last.Hint = Rl("Deseleziona")
    End Sub

    ''' <summary>
    ''' Same scheme as TraduciDataNavigator, except that a custom button tagged "first" gets no hint
    ''' here.
    ''' </summary>
    Public Sub TraduciControlNavigator(ByRef datanavigator As DevExpress.XtraEditors.ControlNavigator)


        Dim tag As String
        Dim i As Integer
        datanavigator.ShowToolTips = True
        datanavigator.Buttons.Append.Hint = Rl("Nuovo")
        datanavigator.Buttons.CancelEdit.Hint = Rl("Annulla la modifica")
        datanavigator.Buttons.EndEdit.Hint = Rl("Conferma modifica")
        datanavigator.Buttons.Remove.Hint = Rl("Cancella")
        datanavigator.Buttons.Prev.Hint = Rl("Precedente")
        datanavigator.Buttons.PrevPage.Hint = Rl("Indietro di 10 posizioni")
        datanavigator.Buttons.NextPage.Hint = Rl("Avanti di 10 posizioni")
        datanavigator.Buttons.Next.Hint = Rl("Successivo")
        For i = 0 To datanavigator.Buttons.CustomButtons.Count - 1
            tag = datanavigator.Buttons.CustomButtons(i).Tag.ToString
            Select Case tag
                Case "notes" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Note")
                Case "calendar" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Calendario")
                Case "excel" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Esporta in Excel")
            End Select

        Next
        datanavigator.Buttons.First.Hint = Rl("Seleziona")
        datanavigator.Buttons.Last.Hint = Rl("Deseleziona")
    End Sub

    ''' <summary>
    ''' Extends TraduciControlNavigator with a hint for the Edit button and for custom buttons
    ''' tagged "print" and "duplicate".
    ''' </summary>
    Public Sub TraduciControlNavigatorEmbeddedGridControl(ByRef datanavigator As DevExpress.XtraEditors.ControlNavigator)
        Dim tag As String
        Dim i As Integer
        datanavigator.ShowToolTips = True
        datanavigator.Buttons.Append.Hint = Rl("Nuovo")
        datanavigator.Buttons.CancelEdit.Hint = Rl("Annulla la modifica")
        datanavigator.Buttons.EndEdit.Hint = Rl("Conferma modifica")
        datanavigator.Buttons.Remove.Hint = Rl("Cancella")
        datanavigator.Buttons.Prev.Hint = Rl("Precedente")
        datanavigator.Buttons.PrevPage.Hint = Rl("Indietro di 10 posizioni")
        datanavigator.Buttons.NextPage.Hint = Rl("Avanti di 10 posizioni")
        datanavigator.Buttons.Next.Hint = Rl("Successivo")
        datanavigator.Buttons.Edit.Hint = Rl("Modifica")
        For i = 0 To datanavigator.Buttons.CustomButtons.Count - 1
            tag = datanavigator.Buttons.CustomButtons(i).Tag.ToString
            Select Case tag
                Case "notes" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Note")
                Case "calendar" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Calendario")
                Case "excel" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Esporta in Excel")
                Case "print" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Stampa lista")
                Case "duplicate" : datanavigator.Buttons.CustomButtons.Item(i).Hint = Rl("Duplica Riga")
            End Select

        Next
        datanavigator.Buttons.First.Hint = Rl("Seleziona")
        datanavigator.Buttons.Last.Hint = Rl("Deseleziona")
    End Sub

    Public Sub TraduciControllo(ByVal pannello As DevExpress.XtraLayout.LayoutControlGroup)
        Dim voce As DevExpress.XtraLayout.LayoutControlItem
        Dim nome As String
        Dim testoprec As String
        Dim k As Integer
        ' A group named with a TIT prefix is looked up without it, so "TITDATI" uses the key
        ' "DATI". Any other name is used whole.
        If Left(pannello.Name.ToString, 3) = "TIT" Then
            pannello.Text = Rl(Mid(pannello.Name.ToString, 4))
        Else
            pannello.Text = Rl(pannello.Name.ToString)
        End If
        ' Copies the caption to CustomizationFormText so the layout customization list shows the
        ' same text.
        pannello.CustomizationFormText = pannello.Text
        For k = 0 To pannello.Items.Count - 1
            If TypeOf pannello(k) Is DevExpress.XtraLayout.LayoutControlItem Then
                voce = pannello(k)
                ' Only items whose name starts with LBL are translated, with the prefix dropped,
                ' so "LBLNOME" is looked up as "NOME". The old caption is saved first so it can be
                ' put back.
                If Left(voce.Name, 3) = "LBL" Then

                    nome = Mid(voce.Name, 4)
                    testoprec = voce.Text
                    voce.Text = Rl(nome)

                    ' A name missing from the table counts as untranslated, and the previous
                    ' caption is restored.
                    If APP_LanguageItems Is Nothing OrElse Not APP_LanguageItems.ContainsKey(UCase(nome)) Then
                        voce.Text = testoprec
                    Else
                        ' The customization text is updated only when a real translation was
                        ' found.
                        voce.CustomizationFormText = voce.Text
                    End If

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' For each lookup directly on the layout control, null input is turned off. Each column
    ''' caption is keyed on "TIT_" plus the text after the last underscore of the field name. For
    ''' example, "CLI_RAG_SOC" gives pos 8, then Mid from 9 gives "SOC", so the key is "TIT_SOC". A
    ''' name without an underscore is used whole.
    ''' </summary>
    Public Sub TraduciControllo(ByVal form As DevExpress.XtraLayout.LayoutControl)
        Dim lookup As LookUpEdit
        Dim controllo As Control
        Dim pos As Integer
        Dim k As Integer
        For Each controllo In form.Controls
            If TypeOf (controllo) Is DevExpress.XtraEditors.LookUpEdit Then
                lookup = controllo
                lookup.Properties.AllowNullInput = False
                For k = 0 To lookup.Properties.Columns.Count - 1
                    pos = InStrRev(lookup.Properties.Columns(k).FieldName.ToString, "_")
                    If pos > 0 Then
                        lookup.Properties.Columns(k).Caption = Rl(String.Format("TIT_{0}", Mid(lookup.Properties.Columns(k).FieldName.ToString, pos + 1)))
                    Else
                        lookup.Properties.Columns(k).Caption = Rl(String.Format("TIT_{0}", lookup.Properties.Columns(k).FieldName))
                    End If
                Next
            End If
        Next

    End Sub


    ''' <summary>
    ''' Handles only the lookup editors in the grid's repository, turning off null input and passing
    ''' each one to the RepositoryItemLookUpEdit overload for its captions. Grid column headers are
    ''' not changed.
    ''' </summary>
    Public Sub TraduciControllo(ByVal grid As DevExpress.XtraGrid.GridControl)
        Dim lookup As RepositoryItemLookUpEdit
        Dim elemento As Object
        For Each elemento In grid.RepositoryItems
            If TypeOf (elemento) Is DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit Then
                lookup = elemento
                lookup.AllowNullInput = False
                TraduciControllo(lookup)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the same last-underscore key rule to repository lookup columns, but does not change
    ''' AllowNullInput.
    ''' </summary>
    Public Sub TraduciControllo(ByVal lookup As RepositoryItemLookUpEdit)
        Dim pos As Integer
        Dim k As Integer
        For k = 0 To lookup.Columns.Count - 1
            pos = InStrRev(lookup.Columns(k).FieldName.ToString, "_")
            If pos > 0 Then
                lookup.Columns(k).Caption = Rl(String.Format("TIT_{0}", Mid(lookup.Columns(k).FieldName.ToString, pos + 1)))
            Else
                lookup.Columns(k).Caption = Rl(String.Format("TIT_{0}", lookup.Columns(k).FieldName))
            End If
        Next
    End Sub


    ''' <summary>
    ''' Applies the same caption rule to a single LookUpEdit and leaves AllowNullInput as it is.
    ''' </summary>
    Public Sub TraduciControllo(ByVal lookup As DevExpress.XtraEditors.LookUpEdit)
        Dim pos As Integer
        Dim col As LookUpColumnInfo
        For Each col In lookup.Properties.Columns
            pos = InStrRev(col.FieldName.ToString, "_")
            If pos > 0 Then
                col.Caption = Rl(String.Format("TIT_{0}", Mid(col.FieldName.ToString, pos + 1)))
            Else
                col.Caption = Rl(String.Format("TIT_{0}", col.FieldName))
            End If
        Next
    End Sub


    ''' <summary>
    ''' Unlike the layout group overload, the key is the full control name with its prefix still on.
    ''' BTN and CHECK controls are always translated, and LBL controls only when anchechk is True.
    ''' </summary>
    Public Sub TraduciControllo(ByVal group As System.Windows.Forms.GroupBox, ByVal anchechk As Boolean)
        Dim controllo As Control
        For Each controllo In group.Controls
            ' The empty Catch keeps the loop going when one control fails to take the new text.
            Try
                If Left(controllo.Name, 3) = "BTN" Or Left(controllo.Name, 5) = "CHECK" Then
                    controllo.Text = Rl(controllo.Name)
                End If

                If Left(controllo.Name, 3) = "LBL" And anchechk Then
                    controllo.Text = Rl(controllo.Name)
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

#End Region
End Module
