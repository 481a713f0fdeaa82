Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraScheduler
Imports SelriTro.Util

Public Class LayoutTests

    ''' <summary>
    ''' APP_PATHLAYOUT and APP_VERSION are shared globals read by the layout code. The returned
    ''' prefix is Setting/Layout_&lt;computer&gt;_, so a key K is stored as prefix &amp; K &amp;
    ''' ".xml".
    ''' </summary>
    Private Shared Function Prepara() As String
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "selritro_layout_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(cartella, "Setting"))
        Dichiarazioni.APP_PATHLAYOUT = cartella
        Dichiarazioni.APP_VERSION = "2.3.0.1"
        Return Path.Combine(cartella, "Setting", "Layout_" & Dichiarazioni.APP_NOMECOMPUTER & "_")
    End Function

    Private Shared Function NuovoLayout() As LayoutControl
        Dim layout As New LayoutControl With {.Dock = DockStyle.Fill}
        ' A single item, named LBLNome and labelled Nome, so a changed label shows whether a saved
        ' layout was applied.
        layout.Root.Items.Add(New LayoutControlItem With {.Name = "LBLNome", .Text = "Nome", .Control = New TextBox})
        Return layout
    End Function

    <Fact>
    Public Sub LayoutPerComputerSalvatoERicaricato()
        Dim prefisso As String = Prepara()
        Dim layout As LayoutControl = NuovoLayout()
        LayoutControlPersonalizzato.InizializzaLayout(layout, "Clienti", True)
        Assert.Equal("Clienti", layout.Tag)
        Assert.Equal("2.3", layout.LayoutVersion)
        Assert.True(layout.OptionsSerialization.DiscardOldItems)
        layout.Root.Items(0).Text = "Ragione sociale"
        LayoutControlPersonalizzato.SalvaLayoutPersonalizzato(layout, "AltroNome", True)
        Assert.True(File.Exists(prefisso & "Clienti.xml"))
        Dim riaperto As LayoutControl = NuovoLayout()
        LayoutControlPersonalizzato.CaricaLayoutPersonalizzato(riaperto, "Clienti", False)
        Assert.Equal("Nome", riaperto.Root.Items(0).Text)
        LayoutControlPersonalizzato.InizializzaLayout(riaperto, "Clienti", True)
        Assert.Equal("Ragione sociale", riaperto.Root.Items(0).Text)
        Dim senzaTag As LayoutControl = NuovoLayout()
        LayoutControlPersonalizzato.SalvaLayoutPersonalizzato(senzaTag, "Fornitori", False)
        Assert.False(File.Exists(prefisso & "Fornitori.xml"))
        LayoutControlPersonalizzato.SalvaLayoutPersonalizzato(senzaTag, "Fornitori", True)
        Assert.True(File.Exists(prefisso & "Fornitori.xml"))
    End Sub

    <Fact>
    Public Sub GriglieConLivelliEAgendaSalvateERicaricate()
        ' Each grid level is saved under the main key followed by "_" and the view's Name.
        ' Ordini_gridView2 is the file that restores nuovoLivello when it is passed in the levels
        ' collection.
        Dim prefisso As String = Prepara()
        Dim vista As New GridView With {.Name = "gridView1"}
        vista.OptionsView.ColumnAutoWidth = False
        Dim livello As New GridView With {.Name = "gridView2"}
        livello.OptionsBehavior.Editable = False
        LayoutControlPersonalizzato.SalvaLayoutPersonalizzato(vista, "Ordini", True)
        LayoutControlPersonalizzato.SalvaLayoutPersonalizzato(livello, "Ordini_gridView2", True)
        ' With False nothing is written, so Mai.xml must not appear.
        LayoutControlPersonalizzato.SalvaLayoutPersonalizzato(New GridView, "Mai", False)
        Assert.False(File.Exists(prefisso & "Mai.xml"))
        Dim nuovaVista As New GridView With {.Name = "gridView1"}
        Dim nuovoLivello As New GridView With {.Name = "gridView2"}
        LayoutControlPersonalizzato.CaricaLayoutPersonalizzato(nuovaVista, "Ordini", True, True, New Collections.ObjectModel.Collection(Of GridView) From {nuovoLivello})
        Assert.False(nuovaVista.OptionsView.ColumnAutoWidth)
        Assert.Equal("2.3", nuovaVista.OptionsLayout.LayoutVersion)
        Assert.False(nuovoLivello.OptionsBehavior.Editable)
        Dim senzaLivelli As New GridView
        ' A view with no name and no levels still gets the main view's saved settings.
        LayoutControlPersonalizzato.CaricaLayoutPersonalizzato(senzaLivelli, "Ordini", True, True)
        Assert.False(senzaLivelli.OptionsView.ColumnAutoWidth)

        Dim agenda As New SchedulerControl
        LayoutControlPersonalizzato.SalvaLayoutPersonalizzato(agenda, "Agenda")
        Dim nuovaAgenda As New SchedulerControl
        LayoutControlPersonalizzato.CaricaLayoutPersonalizzato(nuovaAgenda, "Agenda", True)
        Assert.Equal("2.3", nuovaAgenda.OptionsLayout.LayoutVersion)

        ' The name given is <computer>_Ordini.xml. The deleted file is prefix & "Ordini.xml",
        ' because the prefix adds Layout_ in front of that name.
        LayoutControlPersonalizzato.DeleteLayoutPersonalizzato(New DevExpress.XtraGrid.GridControl, Dichiarazioni.APP_NOMECOMPUTER & "_Ordini.xml")
        Assert.False(File.Exists(prefisso & "Ordini.xml"))
    End Sub

    <Fact>
    Public Sub PersonalizzazioneDalMenuDelLayout()
        Dim prefisso As String = Prepara()
        ' With Usaformpersonalizzate False, Save Layout in the customization form writes no file;
        ' after it is turned on, the same button writes Clienti.xml.
        Dichiarazioni.APP_CONFIGURAZIONE = New Configurazione With {.Usaformpersonalizzate = False}
        Interfaccia.SuThreadUi(Sub()
                                   Dim finestra As New Form
                                   Dim layout As LayoutControl = NuovoLayout()
                                   finestra.Controls.Add(layout)
                                   LayoutControlPersonalizzato.InizializzaLayout(layout, "Clienti", True)
                                   finestra.Show()
                                   ' InizializzaLayout has given the layout a context menu whose
                                   ' "Customize layout" item opens the customization form.
                                   layout.ContextMenuStrip.Items.Cast(Of ToolStripItem).Single(Function(v) v.Text = "Customize layout").PerformClick()
                                   Interfaccia.Attendi()
                                   Dim personalizza As LayoutCustomizationForm = Application.OpenForms.OfType(Of LayoutCustomizationForm).Single
                                   Dim pannello As LayoutButtonPanel = Interfaccia.Controlli(personalizza).OfType(Of LayoutButtonPanel).Single
                                   Interfaccia.Pulsante(pannello, "Save Layout").PerformClick()
                                   Assert.False(File.Exists(prefisso & "Clienti.xml"))
                                   Dichiarazioni.APP_CONFIGURAZIONE.Usaformpersonalizzate = True
                                   layout.Root.Items(0).Text = "Cliente"
                                   Interfaccia.Pulsante(pannello, "Save Layout").PerformClick()
                                   Assert.True(File.Exists(prefisso & "Clienti.xml"))

                                   layout.Root.Items(0).Text = "Cambiato"
                                   ' The handler for the file dialog is registered before Load
                                   ' Layout is clicked, because the dialog opens during that
                                   ' click. It types the saved file's path and presses Open, which
                                   ' brings back the label saved as "Cliente".
                                   Interfaccia.AllaProssimaFinestra(Sub(dialogo)
                                                                        Interfaccia.Controlli(dialogo).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = prefisso & "Clienti.xml"
                                                                        Interfaccia.Pulsante(dialogo, "Open").PerformClick()
                                                                    End Sub)
                                   Interfaccia.Pulsante(pannello, "Load Layout").PerformClick()
                                   Assert.Equal("Cliente", layout.Root.Items(0).Text)
                                   ' Both windows are closed so no open form is left for later
                                   ' tests.
                                   personalizza.Close()
                                   finestra.Close()
                               End Sub)
    End Sub

End Class
