''' <summary>
''' An about dialog that on load fills its title, button and labels from Traduzione.Rl captions,
''' Dichiarazioni constants and the product version; its two link labels pass their own text to the
''' operating system to open.
''' </summary>
Public Class Informazioni

    Private Sub Informazioni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Traduzione.Rl("labeldlg" & "Informazioni") 'Informazioni"
        btnok.Text = Traduzione.Rl("btnOk") '"Chiudi"
        lblsoftware.Text = Dichiarazioni.APP_NAME
        lblbuild.Text = Traduzione.Rl("clientebuild") & " " & Application.ProductVersion
        lblcopyright.Text = Traduzione.Rl("clientecopyright") & " " & Dichiarazioni.APP_COPYRIGHT
        lblautore.Text = Traduzione.Rl("clienteautore") & " " & "Fornitore Esempio"

        lblsitoweb.Text = "http://www.fornitore.example"
        lblsupporto.Text = "mailto:supporto@fornitore.example"
        lblfax.Text = Traduzione.Rl("clientefax")

    End Sub


    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        Me.Close()
    End Sub

    Private Sub lblsitoweb_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblsitoweb.LinkClicked
        Dim browser As New Process()
        ' The label's displayed text is also the launch target, so changing the caption set in
        ' Load changes what the click opens.
        browser.StartInfo.FileName = lblsitoweb.Text
        Try
            browser.Start()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblsupporto_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblsupporto.LinkClicked

        Dim browser As New Process()
        browser.StartInfo.FileName = lblsupporto.Text
        Try
            ' Same pattern as the site link; a failed start is caught, leaving the dialog open.
            browser.Start()
        Catch ex As Exception

        End Try
    End Sub

End Class
