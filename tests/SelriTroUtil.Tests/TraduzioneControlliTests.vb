Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout
Imports SelriTro.Util

''' <summary>
''' Each test reloads the shared translation table and then checks which control names map to which
''' entries. The keys are upper-case, and control names match them whatever their case.
''' </summary>
Public Class TraduzioneControlliTests

    ''' <summary>
    ''' Replaces APP_LanguageItems with a new dictionary, so entries left by other tests are
    ''' dropped.
    ''' </summary>
    Private Shared Sub CaricaTabella()
        Dichiarazioni.APP_LanguageItems = New Dictionary(Of String, String)
        ' Each pair is a key followed by its translated text. The TIT_ keys supply lookup column
        ' captions.
        For Each voce As String() In {({"LBLNOME", "Nome cliente"}), ({"PAGINADATI", "Dati"}), ({"TXTNOTE", "Note"}), ({"ANAGRAFICA", "Anagrafica"}),
                                      ({"CODICE", "Codice"}), ({"TIT_SOCIALE", "Ragione sociale"}), ({"TIT_CODICE", "Cod."}), ({"BTNSALVA", "Salva"}),
                                      ({"CHECKATTIVO", "Attivo"}), ({"LBLETICHETTA", "Etichetta"}), ({"NUOVO", "Nuovo record"}), ({"NOTE", "Annotazioni"}),
                                      ({"SELEZIONA TUTTO", "Tutti"}), ({"MODIFICA", "Cambia"}), ({"DUPLICA RIGA", "Copia riga"})}
            Dichiarazioni.APP_LanguageItems.Add(voce(0), voce(1))
        Next
    End Sub

    <Fact>
    Public Sub TestiDiPannelliSchedeEFinestreTradotti()
        CaricaTabella()
        Dim pannello As New PanelControl
        pannello.Controls.Add(New LabelControl With {.Name = "lblNome"})
        ' The label name lblNome matches the LBLNOME key as a whole, prefix included.
        Traduzione.Traduci(pannello)
        Assert.Equal("Nome cliente", pannello.Controls(0).Text)
        Dim schede As New DevExpress.XtraTab.XtraTabControl
        schede.TabPages.Add(New DevExpress.XtraTab.XtraTabPage With {.Name = "paginaDati"})
        ' Tab pages are reached through TabPages, not through Controls.
        Traduzione.Traduci(schede)
        Assert.Equal("Dati", schede.TabPages(0).Text)
        Dim finestra As New XtraForm
        finestra.Controls.Add(New TextBox With {.Name = "txtNote"})
        Dim elenco As New LookUpEdit
        ' The field ANAGR_CODICE has no entry of its own. Its caption comes from TIT_CODICE: the
        ' part after the last underscore, with TIT_ in front.
        elenco.Properties.Columns.Add(New LookUpColumnInfo("ANAGR_CODICE", ""))
        finestra.Controls.Add(elenco)
        Traduzione.Traduci(finestra)
        Assert.Equal("Note", finestra.Controls(0).Text)
        Assert.Equal("Cod.", elenco.Properties.Columns(0).Caption)
        ' Translating a lookup also turns off null input.
        Assert.False(elenco.Properties.AllowNullInput)
        Dim riquadro As New GroupBox
        ' The names use the BTN, CHECK and LBL prefixes in mixed case. The label already has text,
        ' so the test can see whether it is left alone.
        riquadro.Controls.AddRange(New Control() {New Button With {.Name = "BTNSalva"}, New CheckBox With {.Name = "CHECKAttivo"}, New Label With {.Name = "LBLEtichetta", .Text = "prima"}})
        ' With False, the button and the check box are translated but the label keeps its text.
        ' With True, labels are translated as well.
        Traduzione.TraduciControllo(riquadro, False)
        Assert.Equal({"Salva", "Attivo", "prima"}, riquadro.Controls.Cast(Of Control).Select(Function(c) c.Text).ToArray)
        Traduzione.TraduciControllo(riquadro, True)
        Assert.Equal("Etichetta", riquadro.Controls(2).Text)
    End Sub

    <Fact>
    Public Sub GruppiELookupTradottiConLeRegoleDeiNomi()
        CaricaTabella()
        ' The group name loses its TIT prefix and is looked up as ANAGRAFICA, which sets both the
        ' text and the customization text.
        Dim gruppo As New LayoutControlGroup With {.Name = "TITAnagrafica"}
        ' LBLCodice takes the CODICE entry, so the LBL prefix is dropped before the lookup.
        ' LBLLBLx finds no entry and keeps its text, and an item without the prefix is not
        ' touched.
        gruppo.Items.AddRange(New BaseLayoutItem() {New LayoutControlItem With {.Name = "LBLCodice", .Text = "c"}, New LayoutControlItem With {.Name = "LBLLBLx", .Text = "prima"}, New LayoutControlItem With {.Name = "altro", .Text = "resta"}})
        Traduzione.TraduciControllo(gruppo)
        Assert.Equal("Anagrafica", gruppo.Text)
        Assert.Equal("Anagrafica", gruppo.CustomizationFormText)
        Assert.Equal({"Codice", "prima", "resta"}, gruppo.Items.Select(Function(i) i.Text).ToArray)

        Dim layout As New LayoutControl
        Dim lookup As New LookUpEdit
        ' CLI_RAG_SOCIALE uses only its last part, SOCIALE. A field without an underscore, such as
        ' CODICE, still maps to TIT_CODICE.
        lookup.Properties.Columns.Add(New LookUpColumnInfo("CLI_RAG_SOCIALE", ""))
        lookup.Properties.Columns.Add(New LookUpColumnInfo("CODICE", ""))
        layout.Controls.Add(lookup)
        ' The lookup is reached through the child controls of the layout control.
        Traduzione.TraduciControllo(layout)
        Assert.False(lookup.Properties.AllowNullInput)
        Assert.Equal({"Ragione sociale", "Cod."}, lookup.Properties.Columns.Select(Function(c) c.Caption).ToArray)

        Dim griglia As New DevExpress.XtraGrid.GridControl
        Dim repository As New RepositoryItemLookUpEdit
        repository.Columns.Add(New LookUpColumnInfo("ART_CODICE", ""))
        ' Lookups held as grid repository items are translated too, including the null-input
        ' setting.
        griglia.RepositoryItems.Add(repository)
        Traduzione.TraduciControllo(griglia)
        Assert.False(repository.AllowNullInput)
        Assert.Equal("Cod.", repository.Columns(0).Caption)
        Dim diretto As New LookUpEdit
        diretto.Properties.Columns.Add(New LookUpColumnInfo("X_SOCIALE", ""))
        ' A lookup passed directly, outside any container, is also translated.
        Traduzione.TraduciControllo(diretto)
        Assert.Equal("Ragione sociale", diretto.Properties.Columns(0).Caption)
    End Sub

    <Fact>
    Public Sub SuggerimentiDeiNavigatori()
        CaricaTabella()
        ' Custom buttons are identified by the tag passed to Add. The tag picks the table entry,
        ' and it is not the key itself.
        Dim navigatore As New DataNavigator
        navigatore.Buttons.CustomButtons.Add("notes")
        navigatore.Buttons.CustomButtons.Add("first")
        navigatore.Buttons.CustomButtons.Add("altro").Hint = "invariato"
        ' Tooltips are switched on so that the hints are shown.
        Traduzione.TraduciDataNavigator(navigatore)
        Assert.True(navigatore.ShowToolTips)
        ' Append takes the NUOVO entry. First gets "Seleziona", a text that is not in the table.
        Assert.Equal("Nuovo record", navigatore.Buttons.Append.Hint)
        Assert.Equal("Seleziona", navigatore.Buttons.First.Hint)
        ' The tag notes maps to NOTE and first maps to SELEZIONA TUTTO. An unknown tag keeps its
        ' hint.
        Assert.Equal({"Annotazioni", "Tutti", "invariato"}, navigatore.Buttons.CustomButtons.Select(Function(b) b.Hint).ToArray)

        Dim controllo As New ControlNavigator
        controllo.Buttons.CustomButtons.Add("first")
        ' The control navigator handles the same first tag differently: its hint becomes empty,
        ' and Last reads "Deseleziona".
        Traduzione.TraduciControlNavigator(controllo)
        Assert.Equal("", controllo.Buttons.CustomButtons(0).Hint)
        Assert.Equal("Deseleziona", controllo.Buttons.Last.Hint)

        Dim incorporato As New ControlNavigator
        incorporato.Buttons.CustomButtons.Add("duplicate")
        ' The grid-embedded variant maps Edit to MODIFICA and the duplicate tag to DUPLICA RIGA.
        Traduzione.TraduciControlNavigatorEmbeddedGridControl(incorporato)
        Assert.Equal("Cambia", incorporato.Buttons.Edit.Hint)
        Assert.Equal("Copia riga", incorporato.Buttons.CustomButtons(0).Hint)

        Dim senzaTag As New DataNavigator
        senzaTag.Buttons.CustomButtons.Add(Nothing)
        Assert.Throws(Of NullReferenceException)(Sub() Traduzione.TraduciDataNavigator(senzaTag))
    End Sub

End Class
