Imports SelriTro.Util

Public Class DialoghiTests

    ''' <summary>
    ''' Programs named as the links, first on the PATH: Process.Start runs them in place of the
    ''' browser and the mail program (Mono opens no link by itself) and each records its name.
    ''' </summary>
    Private Shared Function PreparaProgrammi(ByVal ParamArray nomi As String()) As String
        ' Every call uses a new folder, so a program prepared by an earlier test is never picked
        ' up.
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "selritro_apri_" & Guid.NewGuid.ToString("N"))
        Dim registro As String = Path.Combine(cartella, "aperti.txt")
        For Each nome As String In nomi
            Dim programma As String = Path.Combine(cartella, nome.Replace("//", "/"))
            Directory.CreateDirectory(Path.GetDirectoryName(programma))
            ' Each script appends its own name as one line to aperti.txt. The log file exists only
            ' after at least one script has run.
            File.WriteAllText(programma, "#!/bin/sh" & vbLf & "echo '" & nome & "' >> '" & registro & "'" & vbLf)
            ' The test waits for chmod to finish so the script is executable before anything tries
            ' to run it.
            Process.Start("chmod", "+x '" & programma & "'").WaitForExit()
        Next
        ' ":" is the Unix PATH separator. Putting the folder first means these scripts win over
        ' real programs of the same name.
        Environment.SetEnvironmentVariable("PATH", cartella & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return registro
    End Function

    <Fact>
    Public Sub MessaggiConTitoloTestoEPulsante()
        ' The key is stored upper case but Xm is asked for "msgprova", so the lookup ignores case.
        Dichiarazioni.APP_LanguageItems = New Dictionary(Of String, String) From {{"MSGPROVA", "Testo tradotto"}}
        Interfaccia.SuThreadUi(Sub()
                                   Dim messaggio As Interfaccia.Dialogo = Interfaccia.Premi("Cancel")
                                   ' With an exception and the third argument True, the text is
                                   ' the translation, a line break, then the exception's text, and
                                   ' the caption enum becomes the title "Attenzione:". Xm returns
                                   ' the button that was pressed.
                                   Assert.Equal(DialogResult.Cancel, GestioneMessaggi.Xm("msgprova", New InvalidOperationException("guasto"), True, True, MessageBoxButtons.OKCancel, Dichiarazioni.EnumCaptionMessaggio.Attenzione))
                                   Assert.Equal("Attenzione:", messaggio.Titolo)
                                   Assert.StartsWith("Testo tradotto" & vbCrLf & "System.InvalidOperationException: guasto", messaggio.Testo)
                                   messaggio = Interfaccia.Premi("OK")
                                   ' With the third argument False, the exception is left out and
                                   ' only the translation is shown.
                                   Assert.Equal(DialogResult.OK, GestioneMessaggi.Xm("msgprova", New Exception("x"), False, True, MessageBoxButtons.OK, Dichiarazioni.EnumCaptionMessaggio.Messaggio))
                                   Assert.Equal("Messaggio:", messaggio.Titolo)
                                   Assert.Equal("Testo tradotto", messaggio.Testo)
                                   ' With the fourth argument False, Xm returns DialogResult.None,
                                   ' and no button press is arranged for this call.
                                   Assert.Equal(DialogResult.None, GestioneMessaggi.Xm("msgprova", Nothing, True, False))
                               End Sub)
    End Sub

    Private Shared Sub Configura()
        ' With no translation table, texts come back as their keys. That is why the labels checked
        ' later begin with keys such as clientebuild.
        Dichiarazioni.APP_LanguageItems = Nothing
        Dichiarazioni.APP_NAME = "SelriTro Prova"
        Dichiarazioni.APP_VERSION = "1.0.0.0"
        Dichiarazioni.APP_COPYRIGHT = "Copyright © SelriTro"
        Dichiarazioni.APP_EMAILSOFTWARE = "mailto:licenze@fornitore.example"
        Dichiarazioni.APP_CONFIGURAZIONE = New Configurazione With {.Company = "Ditta Prova Srl", .Indirizzo = "Via Roma 10", .Citta = "Milano", .Country = "Italia",
                                                                    .Email = "info@ditta.it", .Partitaiva = "12345678901", .Telefono = "02 123", .Fax = "02 124"}
    End Sub

    <Fact>
    Public Sub RegistrazioneRifiutaICampiNonValidi()
        Configura()
        Interfaccia.SuThreadUi(Sub()
                                   ' The form fills its fields from APP_CONFIGURAZIONE and shows
                                   ' the CPU and disk ids packed by Licenza.Pack.
                                   Dim modulo As New FormRegistrazione
                                   modulo.Show()
                                   Assert.Equal("Ditta Prova Srl", modulo.txtCompany.Text)
                                   Assert.Equal("12345678901", modulo.txtPiva.Text)
                                   Assert.Equal(Licenza.Pack(Licenza.RilevaIdCPu), modulo.id1.Text)
                                   Assert.Equal(Licenza.Pack(Licenza.RilevaIdHd), modulo.id2.Text)
                                   ' Each case names a field, a value the form rejects, and the
                                   ' error text the form should show for it.
                                   For Each caso As String() In {({"txtCompany", "Corta", modulo.err_nomeaziendanonvalido}), ({"txtIndirizzo", "Via", modulo.err_indirizzononvalido}),
                                                                 ({"txtCitta", "Rho", modulo.err_cittanonvalida}), ({"txtEmail", "senza-chiocciola", modulo.err_emailnonvalida}),
                                                                 ({"txtPiva", "123", modulo.err_partitaivanonvalida})}
                                       ' Controls.Find with True also searches nested containers;
                                       ' the first match is taken.
                                       Dim campo As TextBox = CType(modulo.Controls.Find(caso(0), True)(0), TextBox)
                                       Dim prima As String = campo.Text
                                       campo.Text = caso(1)
                                       Dim messaggio As Interfaccia.Dialogo = Interfaccia.Premi("OK")
                                       modulo.btnRegistrazione.PerformClick()
                                       Assert.Equal(caso(2), messaggio.Testo)
                                       Assert.Equal("errore:", messaggio.Titolo)
                                       ' The old value is restored, so the next case has only its
                                       ' own field invalid.
                                       campo.Text = prima
                                   Next
                                   ' After all the rejected attempts the form is still open.
                                   Assert.True(modulo.Visible)
                                   ' With every field valid, the form asks whether to send the
                                   ' request. Answering No disposes it.
                                   Dim risposta As Interfaccia.Dialogo = Interfaccia.Premi("No")
                                   modulo.btnRegistrazione.PerformClick()
                                   Assert.Equal(modulo.msg_inviaremessaggio, risposta.Testo)
                                   Assert.True(modulo.IsDisposed)
                               End Sub)
    End Sub

    <Fact>
    Public Sub RegistrazioneInviaLaRichiestaEConservaIDati()
        Configura()
        Dichiarazioni.APP_MESSAGE = "Dettaglio licenza"
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As New FormRegistrazione
                                   modulo.Show()
                                   Dim dettaglio As Interfaccia.Dialogo = Interfaccia.Premi("OK")
                                   ' Double-clicking btnInfo shows APP_MESSAGE in a message box.
                                   Interfaccia.Solleva(modulo.btnInfo, "OnDoubleClick", EventArgs.Empty)
                                   Assert.Equal("Dettaglio licenza", dettaglio.Testo)
                                   modulo.txtCompany.Text = "Nuova Ditta Spa"
                                   ' The button is disabled by hand and the email is then filled
                                   ' in. The text change alone must enable the button again.
                                   modulo.txtEmail.Text = ""
                                   modulo.btnRegistrazione.Enabled = False
                                   modulo.txtEmail.Text = "info@ditta.it"
                                   Assert.True(modulo.btnRegistrazione.Enabled)
                                   ' APP_USCITA is cleared first, so the assert that follows shows
                                   ' this click set it.
                                   Dichiarazioni.APP_USCITA = False
                                   ' Yes confirms sending. The form closes and the typed company
                                   ' is stored in APP_CONFIGURAZIONE.
                                   Interfaccia.Premi("Yes")
                                   modulo.btnRegistrazione.PerformClick()
                                   Assert.True(modulo.IsDisposed)
                                   Assert.True(Dichiarazioni.APP_USCITA)
                                   Assert.Equal("Nuova Ditta Spa", Dichiarazioni.APP_CONFIGURAZIONE.Company)

                                   Dim dimostrativa As New FormRegistrazione
                                   dimostrativa.Show()
                                   dimostrativa.txtCitta.Text = "Torino"
                                   Dichiarazioni.APP_USCITA = False
                                   ' The demo button also closes the form, sets APP_USCITA and
                                   ' keeps the edited city.
                                   dimostrativa.btnDimostrativo.PerformClick()
                                   Assert.True(dimostrativa.IsDisposed)
                                   Assert.True(Dichiarazioni.APP_USCITA)
                                   Assert.Equal("Torino", Dichiarazioni.APP_CONFIGURAZIONE.Citta)
                               End Sub)
    End Sub

    <Fact>
    Public Sub InformazioniMostraIlProgrammaEApreILink()
        Configura()
        Interfaccia.SuThreadUi(Sub()
                                   Dim modulo As New Informazioni
                                   modulo.Show()
                                   Assert.Equal("SelriTro Prova", modulo.lblsoftware.Text)
                                   ' The build label uses Application.ProductVersion, not the
                                   ' APP_VERSION set in Configura.
                                   Assert.Equal("clientebuild " & Application.ProductVersion, modulo.lblbuild.Text)
                                   Assert.Equal("clientecopyright Copyright © SelriTro", modulo.lblcopyright.Text)
                                   Assert.Equal("clienteautore Fornitore Esempio", modulo.lblautore.Text)
                                   ' The scripts are named after the two links' label texts, so
                                   ' opening a link runs the matching script.
                                   Dim registro As String = PreparaProgrammi(modulo.lblsitoweb.Text, modulo.lblsupporto.Text)
                                   ' The event args carry no link, so the handlers take the target
                                   ' from the label itself.
                                   Interfaccia.Solleva(modulo.lblsitoweb, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                                   Interfaccia.Solleva(modulo.lblsupporto, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                                   ' The scripts run as separate processes. The test waits for
                                   ' them, then sorts the lines because the two may finish in
                                   ' either order.
                                   Interfaccia.Attendi(1500)
                                   Assert.Equal({"http://www.fornitore.example", "mailto:supporto@fornitore.example"}, File.ReadAllLines(registro).OrderBy(Function(r) r))
                                   modulo.btnok.PerformClick()
                                   Assert.True(modulo.IsDisposed)
                               End Sub)
    End Sub

End Class
