Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports SelriTro.Util

Public Class EditoriEPulsantiTests

    <Fact>
    Public Sub EditoriAbilitatiSecondoIlPrivilegio()
        ' Editors are placed in three kinds of container: a LayoutControl, a tab page and a panel.
        ' The green Label shows that controls which are not editors are left alone.
        Dim layout As New LayoutControl
        Dim testo As New TextEdit
        Dim spunta As New CheckEdit
        Dim etichetta As New Label With {.ForeColor = Color.Green}
        layout.Controls.AddRange(New Control() {testo, spunta, etichetta})
        Dim pagina As New DevExpress.XtraTab.XtraTabPage
        Dim memo As New MemoEdit
        pagina.Controls.Add(memo)
        Dim pannello As New PanelControl
        Dim lookup As New LookUpEdit
        pannello.Controls.Add(lookup)

        Dichiarazioni.APP_PRIVILEGIUTENTE = Dichiarazioni.EnumTipoUtente.User
        ' For a User, disabling turns each editor off and paints it blue on white. The label keeps
        ' its green.
        FunzioniComuni.ControlliAbilitati(layout, False)
        Assert.False(testo.Enabled OrElse spunta.Enabled)
        Assert.Equal(Color.Blue, testo.ForeColor)
        Assert.Equal(Color.White, testo.BackColor)
        Assert.Equal(Color.Green, etichetta.ForeColor)
        ' Enabling turns the editors on again and sets the text back to black.
        FunzioniComuni.ControlliAbilitati(layout, True)
        Assert.True(testo.Enabled AndAlso spunta.Enabled)
        Assert.Equal(Color.Black, spunta.ForeColor)

        Dichiarazioni.APP_PRIVILEGIUTENTE = Dichiarazioni.EnumTipoUtente.Guest
        ' For a Guest, editors stay disabled even when True is asked, whichever container holds
        ' them.
        FunzioniComuni.ControlliAbilitati(pagina, True)
        FunzioniComuni.ControlliAbilitati(pannello, True)
        Assert.False(memo.Enabled OrElse lookup.Enabled)
        Assert.Equal(Color.Blue, lookup.ForeColor)
        ' Restored to Admin because the privilege is a shared global that later tests read.
        Dichiarazioni.APP_PRIVILEGIUTENTE = Dichiarazioni.EnumTipoUtente.Admin

        Dim vista As New GridView
        ' Editable with the new-item row at the top and no auto-filter row. Passing False removes
        ' the new-item row and shows the filter row.
        FunzioniComuni.GridviewAbilitato(vista, True, True)
        Assert.True(vista.OptionsBehavior.Editable)
        Assert.Equal(NewItemRowPosition.Top, vista.OptionsView.NewItemRowPosition)
        Assert.False(vista.OptionsView.ShowAutoFilterRow)
        FunzioniComuni.GridviewAbilitato(vista, False)
        Assert.Equal(NewItemRowPosition.None, vista.OptionsView.NewItemRowPosition)
        Assert.True(vista.OptionsView.ShowAutoFilterRow)
        ' With False, the view stops fitting its columns to its width.
        GridviewPersonalizzato.GridViewSizeChanged(vista, False)
        Assert.False(vista.OptionsView.ColumnAutoWidth)
    End Sub

    Private Shared Function Navigatore(ByVal oggetti As Integer, ByVal pulsanti As Integer) As DataNavigator
        ' Connects to a new database, saves oggetti Versione records with codes N1…Nn, and adds
        ' pulsanti custom buttons named b1…bn.
        Database.ConnettiXpo(Dichiarazioni.EnumDatabase.Sql, "server01", "nav_" & Guid.NewGuid.ToString("N"), "sa", "pw", False)
        For i As Integer = 1 To oggetti
            ' Call lets Save run on the new object without a variable to hold it.
            Call New Versione(XpoDefault.Session) With {.Codice = "N" & i}.Save()
        Next
        Dim nav As New DataNavigator With {.DataSource = New XPCollection(XpoDefault.Session, GetType(Versione))}
        For i As Integer = 1 To pulsanti
            nav.Buttons.CustomButtons.Add("b" & i)
        Next
        Return nav
    End Function

    <Fact>
    Public Sub PulsantiDelNavigatorePerStato()
        Dichiarazioni.APP_PRIVILEGIUTENTE = Dichiarazioni.EnumTipoUtente.Admin
        Dim nav As DataNavigator = Navigatore(1, 2)
        ' In Nuovo state only EndEdit and CancelEdit are on; navigation, Append, Remove and both
        ' custom buttons are off.
        FunzioniComuni.DataNavigatorStatoBottoni(nav, Dichiarazioni.EnumStato.Nuovo)
        Assert.False(nav.Buttons.First.Enabled OrElse nav.Buttons.NextPage.Enabled OrElse nav.Buttons.Append.Enabled OrElse nav.Buttons.Remove.Enabled)
        Assert.True(nav.Buttons.EndEdit.Enabled AndAlso nav.Buttons.CancelEdit.Enabled)
        Assert.False(nav.Buttons.CustomButtons(0).Enabled OrElse nav.Buttons.CustomButtons(1).Enabled)
        ' Salva reverses that: navigation and editing buttons are on, the confirm and cancel
        ' buttons are off.
        FunzioniComuni.DataNavigatorStatoBottoni(nav, Dichiarazioni.EnumStato.Salva)
        Assert.True(nav.Buttons.First.Enabled AndAlso nav.Buttons.Append.Enabled AndAlso nav.Buttons.Remove.Enabled)
        Assert.False(nav.Buttons.EndEdit.Enabled OrElse nav.Buttons.CancelEdit.Enabled)
        Assert.True(nav.Buttons.CustomButtons(0).Enabled AndAlso nav.Buttons.CustomButtons(1).Enabled)
        ' Elimina and Stampa both leave the first custom button off.
        FunzioniComuni.DataNavigatorStatoBottoni(nav, Dichiarazioni.EnumStato.Elimina)
        Assert.False(nav.Buttons.CustomButtons(0).Enabled)
        FunzioniComuni.DataNavigatorStatoBottoni(nav, Dichiarazioni.EnumStato.Stampa)
        Assert.False(nav.Buttons.CustomButtons(0).Enabled)
        ' Turning the base buttons off disables moving between records but leaves Append enabled.
        FunzioniComuni.DataNavigatorAttivaBottoniBase(nav, False)
        Assert.False(nav.Buttons.Last.Enabled OrElse nav.Buttons.Prev.Enabled OrElse nav.Buttons.PrevPage.Enabled OrElse nav.Buttons.Next.Enabled)
        Assert.True(nav.Buttons.Append.Enabled)
    End Sub

    <Fact>
    Public Sub PulsantiDelNavigatorePerOspiteELayout()
        Dim nav As DataNavigator = Navigatore(2, 4)
        Dichiarazioni.APP_PRIVILEGIUTENTE = Dichiarazioni.EnumTipoUtente.Guest
        ' With the ModificaAnteprimaStampaReload arrangement, a Guest in Modifica gets no EndEdit,
        ' no CancelEdit and no fourth custom button.
        FunzioniComuni.DataNavigatorStatoBottoni(nav, Dichiarazioni.EnumStato.Modifica, Dichiarazioni.EnumDatanavigatorButtonsCustomizzati.ModificaAnteprimaStampaReload)
        Assert.False(nav.Buttons.EndEdit.Enabled OrElse nav.Buttons.CancelEdit.Enabled OrElse nav.Buttons.CustomButtons(3).Enabled)
        ' In Annulla the Guest loses navigation, Append, Remove and the first custom button, but
        ' the fourth custom button is on.
        FunzioniComuni.DataNavigatorStatoBottoni(nav, Dichiarazioni.EnumStato.Annulla, Dichiarazioni.EnumDatanavigatorButtonsCustomizzati.ModificaAnteprimaStampaReload)
        Assert.False(nav.Buttons.First.Enabled OrElse nav.Buttons.Append.Enabled OrElse nav.Buttons.Remove.Enabled OrElse nav.Buttons.CustomButtons(0).Enabled)
        Assert.True(nav.Buttons.CustomButtons(3).Enabled)
        Dichiarazioni.APP_PRIVILEGIUTENTE = Dichiarazioni.EnumTipoUtente.Admin
        ' With the Modifica arrangement, Elimina leaves the first custom button on, unlike the
        ' default arrangement above.
        FunzioniComuni.DataNavigatorStatoBottoni(nav, Dichiarazioni.EnumStato.Elimina, Dichiarazioni.EnumDatanavigatorButtonsCustomizzati.Modifica)
        Assert.True(nav.Buttons.CustomButtons(0).Enabled)
        ' The default arrangement uses a second custom button: with only one, Nuovo throws
        ' ArgumentOutOfRangeException, while two are enough in PulsantiDelNavigatorePerStato.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() FunzioniComuni.DataNavigatorStatoBottoni(Navigatore(1, 1), Dichiarazioni.EnumStato.Nuovo))
    End Sub

    <Fact>
    Public Sub LookupRicaricatoEAnnullato()
        Database.ConnettiXpo(Dichiarazioni.EnumDatabase.Sql, "server01", "lk_" & Guid.NewGuid.ToString("N"), "sa", "pw", False)
        Dim lookup As New LookUpEdit
        Dim elenco As New XPCollection(XpoDefault.Session, GetType(Versione))
        lookup.Properties.DataSource = elenco
        Call New Versione(XpoDefault.Session) With {.Codice = "L1"}.Save()
        ' The collection bound to the lookup does not show the record saved afterwards until
        ' LookUpReload reloads it.
        Assert.Equal(0, elenco.Count)
        FunzioniComuni.LookUpReload(lookup)
        Assert.Equal(1, elenco.Count)
        Dim annulla As New CloseUpEventArgs("valore", False, PopupCloseMode.Cancel)
        ' Closing with Cancel clears the value and marks it accepted, so the editor ends up empty.
        FunzioniComuni.LookUpClose(lookup, annulla)
        Assert.Null(annulla.Value)
        Assert.True(annulla.AcceptValue)
        Dim normale As New CloseUpEventArgs("valore", False, PopupCloseMode.Normal)
        ' A normal close keeps the value.
        FunzioniComuni.LookUpClose(lookup, normale)
        Assert.Equal("valore", normale.Value)
    End Sub

    <Fact>
    Public Sub FinestraDiAttesaConIlMessaggio()
        Interfaccia.SuThreadUi(Sub()
                                   ' AperturaForm shows the shared wait window
                                   ' APP_ATTESANONDEFINITA. The window is closed at the end
                                   ' because later tests use the same object.
                                   FunzioniComuni.AperturaForm()
                                   Interfaccia.Attendi()
                                   Assert.True(Dichiarazioni.APP_ATTESANONDEFINITA.Visible)
                                   Assert.Contains(Interfaccia.Controlli(Dichiarazioni.APP_ATTESANONDEFINITA), Function(c) c.Text = "9738")
                                   Dichiarazioni.APP_ATTESANONDEFINITA.Close()
                               End Sub)
    End Sub

    <Fact>
    Public Sub StampantiDiQuestaMacchina()
        ' Starts the print service with its errors discarded and waits a second for it to come up.
        ' Then two printers are added, enabled with -E and both writing to /dev/null.
        For Each comando As String In {"cupsd 2>/dev/null; sleep 1", "lpadmin -p SelriTro_Uno -E -v file:///dev/null", "lpadmin -p SelriTro_Due -E -v file:///dev/null"}
            ' UseShellExecute False runs /bin/sh directly with the command passed through -c.
            Using p As Process = Process.Start(New ProcessStartInfo("/bin/sh", "-c """ & comando & """") With {.UseShellExecute = False})
                p.WaitForExit()
            End Using
        Next
        Dim combo As ComboBoxEdit = Caricacombobox.CaricaCmbStampanti(New ComboBoxEdit)
        Assert.Contains("SelriTro_Uno", combo.Properties.Items)
        Assert.Contains("SelriTro_Due", combo.Properties.Items)
        ' The repository item is filled with the same printers in the same order as the standalone
        ' editor.
        Dim repository As DevExpress.XtraEditors.Repository.RepositoryItemComboBox = Caricacombobox.CaricaCmbStampanti(New DevExpress.XtraEditors.Repository.RepositoryItemComboBox)
        Assert.Equal(combo.Properties.Items, repository.Items)
    End Sub

End Class
