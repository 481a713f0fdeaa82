Imports DevExpress.XtraLayout
Imports SelriTro.Util

''' <summary>
''' A caller of SelriTro.Util: it sets the globals, then opens a window whose layout is kept per
''' computer, with buttons for the registration and about dialogs.
''' </summary>
Public Module Esempio

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for dialogs, drag and drop and the
    ''' clipboard, so the attribute sits on the entry point.
    ''' </summary>
    <STAThread>
    Public Sub Main()
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "EsempioUtil")
        ' CreateDirectory also creates the missing parent folder and does nothing if both already
        ' exist, so the example can run again without error.
        Directory.CreateDirectory(Path.Combine(cartella, "Setting"))
        Dichiarazioni.APP_NAME = "Esempio SelriTro.Util"
        Dichiarazioni.APP_VERSION = "1.0.0.0"
        Dichiarazioni.APP_COPYRIGHT = "Copyright © SelriTro"
        Dichiarazioni.APP_PATHLAYOUT = cartella
        Dichiarazioni.APP_EMAILSOFTWARE = "mailto:licenze@fornitore.example"
        ' Add throws on a duplicate key, so each key is entered only once.
        Dichiarazioni.APP_LanguageItems = New Dictionary(Of String, String)
        Dichiarazioni.APP_LanguageItems.Add("BTNOK", "Chiudi")
        Dichiarazioni.APP_LanguageItems.Add("LABELDLGINFORMAZIONI", "Informazioni")
        Dichiarazioni.APP_LanguageItems.Add("CLIENTEBUILD", "Build:")
        Dichiarazioni.APP_LanguageItems.Add("CLIENTECOPYRIGHT", "Diritti:")
        Dichiarazioni.APP_LanguageItems.Add("CLIENTEAUTORE", "Autore:")
        Dichiarazioni.APP_LanguageItems.Add("CLIENTEFAX", "Fax:")
        Dichiarazioni.APP_CONFIGURAZIONE = New Configurazione With {.Company = "Ditta Esempio Srl", .Citta = "Milano", .Usaformpersonalizzate = True}

        Dim finestra As New Form With {.Text = Dichiarazioni.APP_NAME, .ClientSize = New Size(420, 200)}
        Dim layout As New LayoutControl With {.Dock = DockStyle.Fill, .Name = "layoutEsempio"}
        Dim btnRegistrazione As New Button With {.Text = "Registrazione..."}
        Dim btnInformazioni As New Button With {.Text = "Informazioni..."}
        Dim txtNote As New TextBox
        layout.Root.Items.AddRange(New BaseLayoutItem() {
            New LayoutControlItem With {.Name = "LBLNote", .Text = "Note", .Control = txtNote},
            New LayoutControlItem With {.Name = "LBLRegistrazione", .Text = "Licenza", .Control = btnRegistrazione},
            New LayoutControlItem With {.Name = "LBLInformazioni", .Text = "Programma", .Control = btnInformazioni}})
        ' This runs after the three items are in Root, with the flag taken from the configuration
        ' set just above.
        LayoutControlPersonalizzato.InizializzaLayout(layout, "Esempio", Dichiarazioni.APP_CONFIGURAZIONE.Usaformpersonalizzate)
        ' Each click builds a new dialog, and ShowDialog with finestra as owner keeps it modal
        ' over the window until closed.
        AddHandler btnRegistrazione.Click, Sub() Call New FormRegistrazione().ShowDialog(finestra)
        AddHandler btnInformazioni.Click, Sub() Call New Informazioni().ShowDialog(finestra)
        finestra.Controls.Add(layout)
        ' Application.Run blocks until finestra closes, and then Main returns.
        Application.Run(finestra)
    End Sub

End Module
