''' <summary>
''' Collects the customer's registration details, checks them and turns them into a licence request
''' that opens in the default mail program, with the packed CPU and disk identifiers in the body.
''' All state is shared through APP_ globals: APP_CONFIGURAZIONE supplies the initial field values
''' and gets them back through TextBoxVsCls. When the program gets exactly five arguments and the
''' second equals APP_GENERALIC, the same confirm path also parses an expiry date, a licence count
''' and a module name into globals and calls Licenza.ScriviLicenza. Every way of closing the form
''' sets APP_USCITA.
''' </summary>
Public Class FormRegistrazione
    ''' <summary>
    ''' Error texts shown by Conferma_Click, one for each check that can fail.
    ''' </summary>
    Public err_nomeaziendanonvalido As String = "Inserire dati validi nella ragione sociale"
    Public err_indirizzononvalido As String = "Inserire un indirizzo valido"
    Public err_cittanonvalida As String = "Inserire dati validi nella città"
    Public err_emailnonvalida As String = "Inserire dati validi nel campo e-mail"
    Public err_partitaivanonvalida As String = "Inserire dati validi nel codice fiscale o nella partita iva"

    ''' <summary>
    ''' Pieces of the request email; the subject line is completed with the computer name, and the
    ''' body with the form fields.
    ''' </summary>
    Public msg_oggettoemail As String = "Info relative a configurazione " & APP_NAME
    Public msg_oggetto As String = "Oggetto : richiesta licenza "
    Public msg_spettlesoges As String = "Spett. SelriTro, sono interessato all'acquisto di una licenza "
    Public msg_saluti As String = "Saluti"
    Public msg_argomentierrati As String = "Argomenti in linea di comando errati, Contattare l'assistenza"
    Public msg_inviaremessaggio As String = "Inviare un messaggio di richiesta licenza a SelriTro S.a.s. ?"
    Public msg_invioemail As String = "Verrà aperto il programma di posta elettronica da Lei predefinito, provvedere ad inviare il messaggio." & vbNewLine & "Se il messaggio non verrà inviato non si otterrà la licenza del prodotto"


    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtCopyright.Text = APP_COPYRIGHT
        txtVersione.Text = APP_VERSION
        txtNome.Text = APP_NAME
        txtCompany.Text = APP_CONFIGURAZIONE.Company
        txtIndirizzo.Text = APP_CONFIGURAZIONE.Indirizzo
        txtCitta.Text = APP_CONFIGURAZIONE.Citta
        txtCountry.Text = APP_CONFIGURAZIONE.Country
        txtEmail.Text = APP_CONFIGURAZIONE.Email
        txtPiva.Text = APP_CONFIGURAZIONE.Partitaiva
        txtTelefono.Text = APP_CONFIGURAZIONE.Telefono
        txtFax.Text = APP_CONFIGURAZIONE.Fax

        ' Both identifiers go into the email body, and in key generation mode they become
        ' APP_IDCPU and APP_IDHD.
        id1.Text = Licenza.Pack(Licenza.RilevaIdCPu)
        id2.Text = Licenza.Pack(Licenza.RilevaIdHd())

        ' The identifier boxes are enabled here only when the program received more than one
        ' command-line argument.
        If APP_ARGS.Length > 1 Then
            id1.Enabled = True
            id2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure. Company needs at least 8 characters, so a
    ''' 5-character name is rejected. Address and city each need at least 5.
    ''' </summary>
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistrazione.Click
        If Len(txtCompany.Text) < 8 Then
            GestioneMessaggi.Xm(err_nomeaziendanonvalido, , False, True, MessageBoxButtons.OK, EnumCaptionMessaggio.Errore)
            Exit Sub
        End If
        If Len(txtIndirizzo.Text) < 5 Then
            GestioneMessaggi.Xm(err_indirizzononvalido, , False, True, MessageBoxButtons.OK, EnumCaptionMessaggio.Errore)
            Exit Sub
        End If
        If Len(txtCitta.Text) < 5 Then
            GestioneMessaggi.Xm(err_cittanonvalida, , False, True, MessageBoxButtons.OK, EnumCaptionMessaggio.Errore)
            Exit Sub
        End If
        If Not Validazione.IsEmail(txtEmail.Text) Then
            GestioneMessaggi.Xm(err_emailnonvalida, , False, True, MessageBoxButtons.OK, EnumCaptionMessaggio.Errore)
            Exit Sub
        End If
        ' The fiscal field passes if it validates either as a partita iva or as a codice fiscale.
        If Not Validazione.IsPartitaIva(txtPiva.Text) And Not Validazione.IsCodiceFiscale(txtPiva.Text) Then
            GestioneMessaggi.Xm(err_partitaivanonvalida, , False, True, MessageBoxButtons.OK, EnumCaptionMessaggio.Errore)
            Exit Sub
        End If
        '
        ' Componiamo il messaggio da inviare alle Mivonia Sofware
        '

        Dim Risposta As DialogResult = GestioneMessaggi.Xm(msg_inviaremessaggio, , False, True, MessageBoxButtons.YesNo, EnumCaptionMessaggio.Attenzione)

        ' Any answer other than Yes closes the form without opening the mail program or saving the
        ' fields.
        If Risposta <> Windows.Forms.DialogResult.Yes Then
            Me.Close()
            Exit Sub

        End If

        Dim x As String
        Dim Oggetto As String
        Oggetto = msg_oggetto & SystemInformation.ComputerName

        ' The body lists company, address, city, fiscal code, email, phone, fax, country and both
        ' identifiers, one per line.
        x = msg_spettlesoges & _
        vbNewLine & _
        msg_oggettoemail & _
        vbNewLine & _
        vbNewLine & _
        txtCompany.Text & _
        vbNewLine & _
        txtIndirizzo.Text & _
        vbNewLine & _
        txtCitta.Text & _
        vbNewLine & _
        txtPiva.Text & _
        vbNewLine & _
        txtEmail.Text & _
        vbNewLine & _
        txtTelefono.Text & _
        vbNewLine & _
        txtFax.Text & _
        vbNewLine & _
        txtCountry.Text & _
        vbNewLine & _
        id1.Text & _
        vbNewLine & _
        id2.Text & _
        vbNewLine & _
        vbNewLine & _
        msg_saluti

        Dim mailclient As System.Diagnostics.Process = New System.Diagnostics.Process
        ' The subject is appended as it is, while the body goes through Licenza.HtmlEncode. A
        ' failed start is swallowed, so saving and key generation still run.
        mailclient.StartInfo.FileName = APP_EMAILSOFTWARE & "?subject=" & Oggetto & "&body=" & Licenza.HtmlEncode(x)
        Try
            mailclient.Start()

        Catch ext As Exception
        End Try
        ' Fields are copied back to APP_CONFIGURAZIONE before hiding, whether or not the mail
        ' client started.
        TextBoxVsCls()
        Me.Visible = False


        '
        ' Modalita' generazione chiavi, gli argomenti dovranno essere nella seguente sequenza
        '
        ' APP_ARGS(2) = Timebomb aaaa-mm-gg
        ' APP_ARGS(3) = Numero licenze
        ' APP_ARGS(4) = Modulename

        If APP_ARGS.Length() = 5 Then

            ' Key generation mode needs exactly five arguments and a second argument equal to
            ' APP_GENERALIC. Five arguments with another value skip both branches.
            If APP_ARGS(1) = APP_GENERALIC Then

                Try
                    ' If the date does not parse, or CInt fails (for example on "abc" as the
                    ' licence count), an error with the exception is shown and the form closes
                    ' with no licence written.
                    APP_TIMEBOMB = Date.Parse(APP_ARGS(2))
                    APP_NL = CInt(APP_ARGS(3))
                    APP_MODULISOFTWARE = APP_ARGS(4)

                Catch ext As Exception
                    GestioneMessaggi.Xm(msg_argomentierrati, ext, False, True, MessageBoxButtons.OK, EnumCaptionMessaggio.Errore)

                    Me.Close()

                    Exit Sub

                End Try

                ' Licenza.ScriviLicenza takes no arguments, so these globals must be set first.
                ' The identifiers come from the text boxes, which are enabled in this mode.
                APP_INIZIOVALIDITA = Date.Today
                APP_IDCPU = id1.Text
                APP_IDHD = id2.Text

                Licenza.ScriviLicenza()

                ' Set only after the licence has been written.
                APP_DEMO = False

            End If

        Else
            ' Outside key generation mode, the identifiers are recomputed from the hardware,
            ' replacing any typed values.
            id1.Text = Licenza.Pack(Licenza.RilevaIdCPu)
            id2.Text = Licenza.Pack(Licenza.RilevaIdHd())

        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' The demo button saves the fields without validation or email and closes.
    ''' </summary>
    Private Sub btnVersione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDimostrativo.Click

        TextBoxVsCls()

        Me.Close()

    End Sub

    Private Sub Campi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTelefono.TextChanged, txtCountry.TextChanged, txtIndirizzo.TextChanged, txtCitta.TextChanged, txtPiva.TextChanged, txtCompany.TextChanged, txtFax.TextChanged, txtEmail.TextChanged

        ' The register button becomes enabled once all eight boxes are non-empty. This handler
        ' never disables it again.
        If txtCompany.Text <> "" And txtIndirizzo.Text <> "" And txtCitta.Text <> "" And txtCountry.Text <> "" And txtPiva.Text <> "" And txtEmail.Text <> "" And txtFax.Text <> "" And txtTelefono.Text <> "" Then

            btnRegistrazione.Enabled = True

        End If

    End Sub

    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Runs on every close path, including after registration or a refused confirmation.
        APP_USCITA = True

        Me.Close()

    End Sub

    Public Sub TextBoxVsCls()

        ' Copies eight fields back. Name and version are display-only and not copied.
        APP_CONFIGURAZIONE.Company = txtCompany.Text
        APP_CONFIGURAZIONE.Indirizzo = txtIndirizzo.Text
        APP_CONFIGURAZIONE.Citta = txtCitta.Text
        APP_CONFIGURAZIONE.Email = txtEmail.Text
        APP_CONFIGURAZIONE.Partitaiva = txtPiva.Text
        APP_CONFIGURAZIONE.Telefono = txtTelefono.Text
        APP_CONFIGURAZIONE.Fax = txtFax.Text
        APP_CONFIGURAZIONE.Country = txtCountry.Text

    End Sub

    Private Sub btnInfo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.DoubleClick

        ' Double-clicking the info button shows APP_MESSAGE with the error caption.
        GestioneMessaggi.Xm(APP_MESSAGE, , False, True, MessageBoxButtons.OK, EnumCaptionMessaggio.Errore)

    End Sub

End Class
