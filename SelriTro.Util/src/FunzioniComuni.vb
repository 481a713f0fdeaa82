' Shared helpers for a DevExpress WinForms application: reflection type lookup, file and folder
' checks that report failures in message boxes, decimal-string and character-stripping
' conversions, reading the root element name of a translation XML file, and switching editors,
' grids and DataNavigator buttons between editable and read-only states. The enabling routines
' read the global APP_PRIVILEGIUTENTE, and a Guest user always ends with editors and edit buttons
' disabled, whatever the caller asks for. User-facing texts come from Traduzione.Rl by numeric id,
' and error boxes use APP_ERRORE as their caption. SoloDueDecimali feeds
' DecimaleToStringsenzaVirgola, and ControlliAbilitati hands each child to ControllaControl.
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Localization


Public Module FunzioniComuni

  ''' <summary>
  ''' Trova un oggetto di tipo Type da un nome 
  ''' </summary>
  ''' <param name="name">nome della classe da cercare</param>
  ''' <returns>tipo da cercare</returns>
  Public Function FindType(ByVal name As String) As Type
    ' Si cerca nell'assembly dell'applicazione
    Dim type As Type = System.Reflection.Assembly.GetEntryAssembly.GetType(name, False, True)
    If type IsNot Nothing Then
      Return type
    End If

    ' Si prova con l'assembly in esecuzione
    type = System.Reflection.Assembly.GetExecutingAssembly.GetType(name, False, True)
    If type IsNot Nothing Then
      Return type
    End If

    ' Si cerca in tutti gli assembly caricati nel dominio
    For Each assembly As System.Reflection.Assembly In System.AppDomain.CurrentDomain.GetAssemblies
      type = assembly.GetType(name, False, True)
      If type IsNot Nothing Then
        Return type
      End If
    Next

    ' Nothing when no loaded assembly defines the name.
    Return Nothing
  End Function

  ''' <summary>
  ''' DebuggerStepThrough makes the debugger step over this method.
  ''' </summary>
  <DebuggerStepThrough()> _
  Public Function VerificaEsistenzaDirectory(ByVal path As String, ByVal labelcampo As String, Optional ByVal crea As Boolean = False) As Boolean
    Try
      ' An existing folder returns True at once, with no message and no creation.
      If Directory.Exists(path) Then
        Return True
      Else
        If crea = False Then
          ' With crea False a missing folder is only reported: the box text is the translated
          ' message followed by labelcampo.
          MessageBox.Show(Traduzione.Rl(9202) & labelcampo, APP_ERRORE)
          Return False
        Else
          ' A folder that can't be created goes on to the outer Catch: its message, and False.
          Try
            ' CreateDirectory also creates any missing parent folders.
            Directory.CreateDirectory(path)
          Catch ex As Exception
            Throw
          End Try
          Return True
        End If

      End If
    Catch ex As Exception
      MessageBox.Show(Traduzione.Rl(9246) & labelcampo, APP_ERRORE)
      Return False
    End Try

  End Function

  <DebuggerStepThrough()> _
  Public Function VerificaEsistenzaFile(ByVal path As String, ByVal labelcampo As String) As Boolean
    Try
      ' True only for an existing file; a folder path or a missing file shows the message with
      ' labelcampo appended.
      If File.Exists(path) Then
        Return True
      Else
        MessageBox.Show(Traduzione.Rl(9290) & labelcampo, APP_ERRORE)
        Return False
      End If
    Catch ex As Exception
      MessageBox.Show(Traduzione.Rl(9324) & labelcampo, APP_ERRORE)
      Return False
    End Try
  End Function

  <DebuggerStepThrough()> _
  Public Function VerificaEsistenzaFile(ByVal path As String) As Boolean
    Try
      If File.Exists(path) Then
        Return True
      Else
        Return False
      End If
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Returns the name of the document's first element, i.e. the root tag of the translation file,
  ''' and stops reading there.
  ''' </summary>
  Public Function Returnlingua(ByVal filetraduzione As String) As String
    Dim stringa As String = ""
    Dim lettoreXml As Xml.XmlTextReader = Nothing
    Try
      lettoreXml = New Xml.XmlTextReader(filetraduzione)
      ' A Nothing resolver keeps the reader from fetching external DTDs or entities.
      lettoreXml.XmlResolver = Nothing
      Dim radiceTrovata As Boolean = False
      While lettoreXml.Read
        If lettoreXml.NodeType = Xml.XmlNodeType.Element Then
          If radiceTrovata = False Then
            radiceTrovata = True
            stringa = lettoreXml.Name
            Exit While
          Else
            Continue While
          End If
        End If
      End While
      lettoreXml.Close()
    Catch ex As Exception
      If lettoreXml IsNot Nothing Then lettoreXml.Close()
      ' Any read or parse failure returns the fixed text "9358" instead of an element name, so
      ' callers must compare against that string.
      Return "9358"
    End Try

    ' A file with no element at all returns the empty string.
    Return stringa
  End Function

  ''' <summary>
  ''' Cuts, without rounding, to at most two digits after the first separator; a comma is searched
  ''' first and a point only if no comma exists. "3,14159" gives "3,14", "1.234,567" gives
  ''' "1.234,56", "3.5" stays "3.5", and "7" becomes "7,00".
  ''' </summary>
  Public Function SoloDueDecimali(ByVal campo As String) As String
    campo = Trim(campo)
    Dim virgola As Int32 = 0
    virgola = InStr(campo, ",")
    If virgola = 0 Then
      virgola = InStr(campo, ".")
    End If

    If virgola > 0 Then
      campo = Microsoft.VisualBasic.Left(campo, virgola + 2)
    Else
      ' With no separator ",00" is appended, so an empty input returns ",00".
      campo = campo & ",00"
    End If

    Return campo
  End Function

  Public Function DecimaliSostuisciVirgolaConPunto(ByVal campo As String) As String
    Return Replace(campo, ",", ".")
  End Function

  Public Function DataPrimoGiornoMese(ByVal data As Date) As DateTime
    Dim mese, anno As Int32
    mese = data.Month
    anno = data.Year
    ' Built from its parts, so no culture reads it; the time part is midnight.
    Return New DateTime(anno, mese, 1)
  End Function

  ''' <summary>
  ''' Str always writes a point as separator and a leading space for non-negative values;
  ''' SoloDueDecimali trims the space and handles the point. For 12 the chain is " 12" then "12,00"
  ''' then "1200".
  ''' </summary>
  Public Function DecimaleToStringsenzaVirgola(ByVal valoredecimale As Decimal) As String
    Dim result As String = SoloDueDecimali(Str(valoredecimale))
    result = Replace(result, ",", "")
    Return result
  End Function

  ''' <summary>
  ''' Removes every listed character and trims. Each removal deletes only the first occurrence, then
  ''' recurses so the whole list is checked again. "A.B C" loses the space to give "A.BC", then the
  ''' point to give "ABC". Recursion depth grows with the number of characters removed.
  ''' </summary>
  Public Function ConvertiSenzaChrSpeciali(ByVal nome As String) As String
    Dim posizione As Integer
    Dim stringa As String = Trim(nome)
    Dim i As Integer
    Dim elementi() As String = {" ", "'", ".", ",", "-", "+", "/", "*", "#", "°", "[", "]", "(", ")", "{", "}", "\", "%", "£", "&", "$", "!", "?"}
    For i = 0 To elementi.Length - 1
      posizione = InStr(stringa, elementi(i))
      If posizione > 0 Then
        ' Left up to the character and Mid after it rejoin the string without that one character.
        stringa = String.Format("{0}{1}", Microsoft.VisualBasic.Left(stringa, posizione - 1), Microsoft.VisualBasic.Mid(stringa, posizione + 1))
        stringa = ConvertiSenzaChrSpeciali(stringa)
      End If
    Next
    Return stringa
  End Function


  ''' <summary>
  ''' Same as ConvertiSenzaChrSpeciali but the list has no space, so inner spaces are kept. The Trim
  ''' on each recursion drops spaces that a removal exposes at the ends: "- x" becomes " x", then
  ''' "x".
  ''' </summary>
  Public Function ConvertiSenzaChrSpecialiConSpazi(ByVal nome As String) As String
    Dim posizione As Integer
    Dim stringa As String = Trim(nome)
    Dim i As Integer
    Dim elementi() As String = {"'", ".", ",", "-", "+", "/", "*", "#", "°", "[", "]", "(", ")", "{", "}", "\", "%", "£", "&", "$", "!", "?"}
    For i = 0 To elementi.Length - 1
      posizione = InStr(stringa, elementi(i))
      If posizione > 0 Then
        stringa = String.Format("{0}{1}", Microsoft.VisualBasic.Left(stringa, posizione - 1), Microsoft.VisualBasic.Mid(stringa, posizione + 1))
        stringa = ConvertiSenzaChrSpecialiConSpazi(stringa)
      End If
    Next
    Return stringa
  End Function

  ''' <summary>
  ''' semplificati tutti i controlll del pannello
  ''' </summary>
  ''' <remarks>Se l'utente è Guest i controlli non si possono modificare</remarks>
  Public Sub ControlliAbilitati(ByVal pannello As DevExpress.XtraLayout.LayoutControl, ByVal attivo As Boolean)
    ' The Guest check overrides the caller's attivo, so a Guest never gets enabled editors from
    ' any of these overloads.
    If APP_PRIVILEGIUTENTE = Dichiarazioni.EnumTipoUtente.Guest Then
      attivo = False
    End If
    ' Only direct children are visited and ControllaControl does not recurse, so editors inside
    ' nested containers are not changed.
    For Each cont As Object In pannello.Controls
      ControllaControl(cont, attivo)
    Next

    ' Layout items are also passed through, but ControllaControl changes only the editor types it
    ' tests for.
    For Each cont As Object In pannello.Items
      ControllaControl(cont, attivo)
    Next
  End Sub

  ''' <summary>
  ''' Same rule for the direct children of a tab page.
  ''' </summary>
  Public Sub ControlliAbilitati(ByVal pannello As DevExpress.XtraTab.XtraTabPage, ByVal attivo As Boolean)
    If APP_PRIVILEGIUTENTE = Dichiarazioni.EnumTipoUtente.Guest Then
      attivo = False
    End If
    For Each cont As Object In pannello.Controls
      ControllaControl(cont, attivo)
    Next
  End Sub

  ''' <summary>
  ''' Same rule for the direct children of a panel.
  ''' </summary>
  Public Sub ControlliAbilitati(ByVal pannello As DevExpress.XtraEditors.PanelControl, ByVal attivo As Boolean)
    If APP_PRIVILEGIUTENTE = Dichiarazioni.EnumTipoUtente.Guest Then
      attivo = False
    End If
    For Each cont As Object In pannello.Controls
      ControllaControl(cont, attivo)
    Next
  End Sub


  ''' <summary>
  ''' E' procedura di abilitazione dei controlli , va utilizzata per semplificare il processo
  ''' </summary>
  ''' <param name="control">controlli del form</param>
  ''' <param name="attivo">valore Boolean</param>
  ''' <remarks>la variabile APP_PRIVILEGIUTENTE viene impostata nell'accesso al DB e confrontata sulla variabile APP_UTENTE nella tabella Utenti </remarks>
  Public Sub ControllaControl(ByVal control As Object, ByVal attivo As Boolean)
    ' The type tests are separate Ifs, not ElseIf, so an object matching several listed types runs
    ' each matching branch. Enabled editors get black text, disabled ones blue; anything not
    ' matched is left unchanged.
    If TypeOf control Is DevExpress.XtraEditors.TextEdit Then
      Dim xx As DevExpress.XtraEditors.TextEdit = control
      xx.Enabled = attivo
      ' BackColor is forced to white only in the TextEdit branch.
      xx.BackColor = Color.White
      If attivo = True Then

        xx.ForeColor = Color.Black
      Else
        xx.ForeColor = Color.Blue
      End If
    End If
    If TypeOf control Is DevExpress.XtraEditors.CheckEdit Then
      Dim xx As DevExpress.XtraEditors.CheckEdit = control
      xx.Enabled = attivo

      If attivo = True Then
        xx.ForeColor = Color.Black
      Else
        xx.ForeColor = Color.Blue
      End If
    End If
    If TypeOf control Is DevExpress.XtraEditors.LookUpEdit Then
      Dim xx As DevExpress.XtraEditors.LookUpEdit = control
      xx.Enabled = attivo
      If attivo = True Then

        xx.ForeColor = Color.Black
      Else
        xx.ForeColor = Color.Blue
      End If
    End If
    If TypeOf control Is DevExpress.XtraEditors.ImageEdit Then
      Dim xx As DevExpress.XtraEditors.ImageEdit = control
      xx.Enabled = attivo
      If attivo = True Then

        xx.ForeColor = Color.Black
      Else
        xx.ForeColor = Color.Blue
      End If
    End If

    If TypeOf control Is DevExpress.XtraEditors.ImageComboBoxEdit Then
      Dim xx As DevExpress.XtraEditors.ImageComboBoxEdit = control
      xx.Enabled = attivo
      If attivo = True Then
        xx.ForeColor = Color.Black
      Else
        xx.ForeColor = Color.Blue
      End If
    End If
    If TypeOf control Is DevExpress.XtraEditors.PictureEdit Then
      Dim xx As DevExpress.XtraEditors.PictureEdit = control
      xx.Enabled = attivo
      If attivo = True Then
        xx.ForeColor = Color.Black
      Else
        xx.ForeColor = Color.Blue
      End If
    End If
    If TypeOf control Is DevExpress.XtraEditors.MemoEdit Then
      Dim xx As DevExpress.XtraEditors.MemoEdit = control
      xx.Enabled = attivo
      If attivo = True Then
        xx.ForeColor = Color.Black
      Else
        xx.ForeColor = Color.Blue
      End If
    End If
  End Sub

  Public Sub GridviewAbilitato(ByVal gridview As DevExpress.XtraGrid.Views.Grid.GridView, ByVal abilitato As Boolean, Optional ByVal inserisciriga As Boolean = False, Optional ByVal sotto As Boolean = False)
    ' Editable is set regardless of inserisciriga. When inserting, the new-row line goes to the
    ' top, or the bottom when sotto is True, and the auto-filter row is hidden. Otherwise there is
    ' no new-row line and the filter row is shown.
    gridview.OptionsBehavior.Editable = abilitato
    If inserisciriga = True Then
      If sotto = False Then
        gridview.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
      Else
        gridview.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
      End If
      gridview.OptionsView.ShowAutoFilterRow = False
    Else
      gridview.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None
      gridview.OptionsView.ShowAutoFilterRow = True
    End If
  End Sub


  Public Sub DataNavigatorAttivaBottoniBase(ByRef datanavigator1 As DevExpress.XtraEditors.DataNavigator, ByVal stato As Boolean)
    ' Only the six navigation buttons; the Append, Remove, EndEdit, CancelEdit and custom buttons
    ' are set by the caller.
    datanavigator1.Buttons.First.Enabled = stato
    datanavigator1.Buttons.Last.Enabled = stato
    datanavigator1.Buttons.Next.Enabled = stato
    datanavigator1.Buttons.NextPage.Enabled = stato
    datanavigator1.Buttons.Prev.Enabled = stato
    datanavigator1.Buttons.PrevPage.Enabled = stato
  End Sub
  Public Sub DataNavigatorStatoBottoni(ByRef datanavigator1 As DevExpress.XtraEditors.DataNavigator, ByVal stato As EnumStato, Optional ByVal enumDatanavigatorButtonscustomizzati As EnumDatanavigatorButtonsCustomizzati = EnumDatanavigatorButtonsCustomizzati.ModificaStampa)
    Dim numero As Boolean = False

    ' The DataSource must be an XPCollection, because the cast and Count run before any state
    ' check. numero records whether the collection holds any item.
    Dim coll As DevExpress.Xpo.XPCollection = datanavigator1.DataSource
    numero = coll.Count > 0

    ' While a record is new or being edited, navigation, Append, Remove and the custom buttons are
    ' disabled, so only confirm or cancel remain, and a Guest gets neither.
    If stato = EnumStato.Nuovo Or stato = EnumStato.Modifica Then
      DataNavigatorAttivaBottoniBase(datanavigator1, False)
      datanavigator1.Buttons.Append.Enabled = False
      If APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
        datanavigator1.Buttons.EndEdit.Enabled = True
      Else
        datanavigator1.Buttons.EndEdit.Enabled = False
      End If
      datanavigator1.Buttons.Remove.Enabled = False
      If APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
        datanavigator1.Buttons.CancelEdit.Enabled = True
      Else
        datanavigator1.Buttons.CancelEdit.Enabled = False
      End If
      ' The number of custom buttons disabled depends on the enum: 1 for Modifica, 2 for
      ' ModificaStampa, 3 for ModificaStampaReload and ModificaAnteprimaStampa, 4 for
      ' ModificaAnteprimaStampaReload. CustomButtons must hold at least that many entries, or the
      ' index throws.
      Select Case enumDatanavigatorButtonscustomizzati
        Case EnumDatanavigatorButtonsCustomizzati.Modifica
          datanavigator1.Buttons.CustomButtons(0).Enabled = False
        Case EnumDatanavigatorButtonsCustomizzati.ModificaStampa
          datanavigator1.Buttons.CustomButtons(0).Enabled = False
          datanavigator1.Buttons.CustomButtons(1).Enabled = False
        Case EnumDatanavigatorButtonsCustomizzati.ModificaStampaReload
          datanavigator1.Buttons.CustomButtons(0).Enabled = False
          datanavigator1.Buttons.CustomButtons(1).Enabled = False
          datanavigator1.Buttons.CustomButtons(2).Enabled = False
        Case EnumDatanavigatorButtonsCustomizzati.ModificaAnteprimaStampaReload
          datanavigator1.Buttons.CustomButtons(0).Enabled = False
          datanavigator1.Buttons.CustomButtons(1).Enabled = False
          datanavigator1.Buttons.CustomButtons(2).Enabled = False
          datanavigator1.Buttons.CustomButtons(3).Enabled = False
        Case EnumDatanavigatorButtonsCustomizzati.ModificaAnteprimaStampa
          datanavigator1.Buttons.CustomButtons(0).Enabled = False
          datanavigator1.Buttons.CustomButtons(1).Enabled = False
          datanavigator1.Buttons.CustomButtons(2).Enabled = False
      End Select
    ElseIf stato = EnumStato.Annulla Or stato = EnumStato.Elimina Or stato = EnumStato.Salva Then

      If APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
        DataNavigatorAttivaBottoniBase(datanavigator1, True)
      Else
        DataNavigatorAttivaBottoniBase(datanavigator1, False)
      End If
      If APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
        datanavigator1.Buttons.Append.Enabled = True
      Else
        datanavigator1.Buttons.Append.Enabled = False
      End If
      datanavigator1.Buttons.EndEdit.Enabled = False
      If APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
        datanavigator1.Buttons.Remove.Enabled = True
      Else
        datanavigator1.Buttons.Remove.Enabled = False
      End If
      datanavigator1.Buttons.CancelEdit.Enabled = False

      Select Case enumDatanavigatorButtonscustomizzati
        Case EnumDatanavigatorButtonsCustomizzati.Modifica
          ' After Elimina at least two items are required, so a Count of 1 leaves custom button 0
          ' disabled. For the other states one item is enough.
          If stato = EnumStato.Elimina Then
            numero = coll.Count > 1
          End If
          If numero = True And APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
            datanavigator1.Buttons.CustomButtons(0).Enabled = True
          Else
            datanavigator1.Buttons.CustomButtons(0).Enabled = False
          End If
        Case EnumDatanavigatorButtonsCustomizzati.ModificaStampa
          If stato = EnumStato.Elimina Then
            numero = coll.Count > 1
          End If
          If numero = True And APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
            datanavigator1.Buttons.CustomButtons(0).Enabled = True
          Else
            datanavigator1.Buttons.CustomButtons(0).Enabled = False
          End If
          ' Custom buttons after the first are enabled for every user, Guest included, and
          ' whatever the item count.
          datanavigator1.Buttons.CustomButtons(1).Enabled = True
        Case EnumDatanavigatorButtonsCustomizzati.ModificaStampaReload
          If stato = EnumStato.Elimina Then
            numero = coll.Count > 1
          End If
          If numero = True And APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
            datanavigator1.Buttons.CustomButtons(0).Enabled = True
          Else
            datanavigator1.Buttons.CustomButtons(0).Enabled = False
          End If
          datanavigator1.Buttons.CustomButtons(1).Enabled = True
          datanavigator1.Buttons.CustomButtons(2).Enabled = True
        Case EnumDatanavigatorButtonsCustomizzati.ModificaAnteprimaStampa
          If stato = EnumStato.Elimina Then
            numero = coll.Count > 1
          End If
          If numero = True And APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
            datanavigator1.Buttons.CustomButtons(0).Enabled = True
          Else
            datanavigator1.Buttons.CustomButtons(0).Enabled = False
          End If
          datanavigator1.Buttons.CustomButtons(1).Enabled = True
          datanavigator1.Buttons.CustomButtons(2).Enabled = True
        Case EnumDatanavigatorButtonsCustomizzati.ModificaAnteprimaStampaReload
          If stato = EnumStato.Elimina Then
            numero = coll.Count > 1
          End If
          If numero = True And APP_PRIVILEGIUTENTE <> EnumTipoUtente.Guest Then
            datanavigator1.Buttons.CustomButtons(0).Enabled = True
          Else
            datanavigator1.Buttons.CustomButtons(0).Enabled = False
          End If
          datanavigator1.Buttons.CustomButtons(1).Enabled = True
          datanavigator1.Buttons.CustomButtons(2).Enabled = True
          datanavigator1.Buttons.CustomButtons(3).Enabled = True
      End Select
    End If
  End Sub

  Public Sub LookUpReload(ByVal sender As Object)
    ' sender must be a LookUpEdit whose DataSource is an XPCollection; Reload reloads the
    ' collection's items.
    Dim dpl As DevExpress.XtraEditors.LookUpEdit = CType(sender, DevExpress.XtraEditors.LookUpEdit)
    Dim conten As DevExpress.Xpo.XPCollection = CType(dpl.Properties.DataSource, DevExpress.Xpo.XPCollection)
    conten.Reload()
  End Sub

  Public Sub LookUpClose(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CloseUpEventArgs)
    ' Closing the popup with Cancel clears the editor and accepts the empty value, rather than
    ' keeping the previous one.
    If e.CloseMode = PopupCloseMode.Cancel Then
      e.Value = Nothing
      e.AcceptValue = True
    End If
  End Sub

  Public Sub AperturaForm()
    ' Each call creates a new wait form with the translated message and stores it in the global,
    ' replacing the previous reference. Show is non-modal, so the caller keeps running.
    APP_ATTESANONDEFINITA = New FormAttendereNonDefinito(Traduzione.Rl(9738))
    APP_ATTESANONDEFINITA.Show()
  End Sub


  ''' <summary>
  ''' Percentage of position over the range width, snapped to the nearest multiple of passo.
  ''' Position 50, start 0, final 150, passo 10 gives 33.33, which CInt turns into 33, then 3.3
  ''' becomes 3, so 30. Position is not offset by start. CInt uses banker's rounding, so 18.5
  ''' becomes 18.
  ''' </summary>
  Public Function PassoProgressbar(ByVal position As Integer, ByVal start As Integer, ByVal final As Integer, ByVal passo As Integer) As Integer
    Dim risultato As Integer
    ' An empty or reversed range returns 0 instead of dividing by zero or a negative width.
    If (final - start) > 0 Then
      risultato = CInt(100 * position / (final - start))
      Debug.Print("passo Progressbar " & risultato)
      If risultato > 0 Then

        ' passo must not be zero, because 33/0 is infinity and CInt then throws an overflow.
        Return CInt((risultato / passo)) * passo
      Else
        Return 0
      End If
    Else
      Return 0
    End If
  End Function

End Module
