<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.LicenseProvider(GetType(RegistroDLX))> _
Partial Class FormRegistrazione
    Inherits DevExpress.XtraEditors.XtraForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRegistrazione))
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.lblDatiLicenza = New DevExpress.XtraEditors.LabelControl()
        Me.lblemail = New DevExpress.XtraEditors.LabelControl()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtIndirizzo = New System.Windows.Forms.TextBox()
        Me.txtCitta = New System.Windows.Forms.TextBox()
        Me.txtPiva = New System.Windows.Forms.TextBox()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.lblindirizzo = New DevExpress.XtraEditors.LabelControl()
        Me.lblcitta = New DevExpress.XtraEditors.LabelControl()
        Me.lblpiva = New DevExpress.XtraEditors.LabelControl()
        Me.lblazienda = New DevExpress.XtraEditors.LabelControl()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.Status = New System.Windows.Forms.StatusStrip()
        Me.txtNome = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txtVersione = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txtCopyright = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblcountry = New DevExpress.XtraEditors.LabelControl()
        Me.lbltelefono = New DevExpress.XtraEditors.LabelControl()
        Me.lblfax = New DevExpress.XtraEditors.LabelControl()
        Me.Pannelloregistrazione = New DevExpress.XtraEditors.PanelControl()
        Me.id2 = New System.Windows.Forms.TextBox()
        Me.id1 = New System.Windows.Forms.TextBox()
        Me.btnDimostrativo = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRegistrazione = New DevExpress.XtraEditors.SimpleButton()
        Me.logo = New DevExpress.XtraEditors.PictureEdit()
        Me.btnInfo = New DevExpress.XtraEditors.SimpleButton()
        Me.Status.SuspendLayout()
        CType(Me.Pannelloregistrazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pannelloregistrazione.SuspendLayout()
        CType(Me.logo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTelefono
        '
        Me.txtTelefono.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTelefono.Location = New System.Drawing.Point(79, 153)
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(126, 21)
        Me.txtTelefono.TabIndex = 7
        '
        'txtCountry
        '
        Me.txtCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCountry.Location = New System.Drawing.Point(79, 101)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(126, 21)
        Me.txtCountry.TabIndex = 4
        '
        'lblDatiLicenza
        '
        Me.lblDatiLicenza.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatiLicenza.Appearance.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblDatiLicenza.Appearance.Options.UseFont = True
        Me.lblDatiLicenza.Appearance.Options.UseForeColor = True
        Me.lblDatiLicenza.Location = New System.Drawing.Point(79, 3)
        Me.lblDatiLicenza.Name = "lblDatiLicenza"
        Me.lblDatiLicenza.Size = New System.Drawing.Size(243, 16)
        Me.lblDatiLicenza.TabIndex = 46
        Me.lblDatiLicenza.Text = "Dati relativi alla licenza del prodotto"
        '
        'lblemail
        '
        Me.lblemail.Location = New System.Drawing.Point(15, 129)
        Me.lblemail.Name = "lblemail"
        Me.lblemail.Size = New System.Drawing.Size(24, 13)
        Me.lblemail.TabIndex = 45
        Me.lblemail.Text = "email"
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Location = New System.Drawing.Point(79, 127)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(310, 21)
        Me.txtEmail.TabIndex = 6
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIndirizzo.Location = New System.Drawing.Point(79, 50)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Size = New System.Drawing.Size(310, 21)
        Me.txtIndirizzo.TabIndex = 1
        '
        'txtCitta
        '
        Me.txtCitta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCitta.Location = New System.Drawing.Point(79, 75)
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.Size = New System.Drawing.Size(310, 21)
        Me.txtCitta.TabIndex = 3
        '
        'txtPiva
        '
        Me.txtPiva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPiva.Location = New System.Drawing.Point(263, 101)
        Me.txtPiva.Name = "txtPiva"
        Me.txtPiva.Size = New System.Drawing.Size(126, 21)
        Me.txtPiva.TabIndex = 5
        '
        'txtCompany
        '
        Me.txtCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompany.Location = New System.Drawing.Point(79, 24)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(310, 21)
        Me.txtCompany.TabIndex = 0
        '
        'lblindirizzo
        '
        Me.lblindirizzo.Location = New System.Drawing.Point(15, 52)
        Me.lblindirizzo.Name = "lblindirizzo"
        Me.lblindirizzo.Size = New System.Drawing.Size(40, 13)
        Me.lblindirizzo.TabIndex = 42
        Me.lblindirizzo.Text = "indirizzo"
        '
        'lblcitta
        '
        Me.lblcitta.Location = New System.Drawing.Point(15, 77)
        Me.lblcitta.Name = "lblcitta"
        Me.lblcitta.Size = New System.Drawing.Size(23, 13)
        Me.lblcitta.TabIndex = 41
        Me.lblcitta.Text = "città"
        '
        'lblpiva
        '
        Me.lblpiva.Location = New System.Drawing.Point(214, 103)
        Me.lblpiva.Name = "lblpiva"
        Me.lblpiva.Size = New System.Drawing.Size(26, 13)
        Me.lblpiva.TabIndex = 40
        Me.lblpiva.Text = "piva"
        '
        'lblazienda
        '
        Me.lblazienda.Location = New System.Drawing.Point(15, 26)
        Me.lblazienda.Name = "lblazienda"
        Me.lblazienda.Size = New System.Drawing.Size(38, 13)
        Me.lblazienda.TabIndex = 39
        Me.lblazienda.Text = "azienda"
        '
        'txtFax
        '
        Me.txtFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFax.Location = New System.Drawing.Point(263, 153)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(126, 21)
        Me.txtFax.TabIndex = 8
        '
        'Status
        '
        Me.Status.AutoSize = False
        Me.Status.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Status.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtNome, Me.txtVersione, Me.txtCopyright})
        Me.Status.Location = New System.Drawing.Point(0, 351)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(420, 26)
        Me.Status.TabIndex = 50
        Me.Status.Text = "StatusStrip1"
        '
        'txtNome
        '
        Me.txtNome.AutoSize = False
        Me.txtNome.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.txtNome.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.txtNome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(120, 21)
        Me.txtNome.Text = "Nome Applicazione"
        '
        'txtVersione
        '
        Me.txtVersione.AutoSize = False
        Me.txtVersione.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.txtVersione.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.txtVersione.Name = "txtVersione"
        Me.txtVersione.Size = New System.Drawing.Size(100, 21)
        Me.txtVersione.Text = "Versione"
        '
        'txtCopyright
        '
        Me.txtCopyright.AutoSize = False
        Me.txtCopyright.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.txtCopyright.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.Size = New System.Drawing.Size(140, 21)
        Me.txtCopyright.Text = "copyright"
        '
        'lblcountry
        '
        Me.lblcountry.Location = New System.Drawing.Point(15, 103)
        Me.lblcountry.Name = "lblcountry"
        Me.lblcountry.Size = New System.Drawing.Size(38, 13)
        Me.lblcountry.TabIndex = 51
        Me.lblcountry.Text = "country"
        '
        'lbltelefono
        '
        Me.lbltelefono.Location = New System.Drawing.Point(15, 155)
        Me.lbltelefono.Name = "lbltelefono"
        Me.lbltelefono.Size = New System.Drawing.Size(18, 13)
        Me.lbltelefono.TabIndex = 52
        Me.lbltelefono.Text = "tel.:"
        '
        'lblfax
        '
        Me.lblfax.Location = New System.Drawing.Point(214, 155)
        Me.lblfax.Name = "lblfax"
        Me.lblfax.Size = New System.Drawing.Size(18, 13)
        Me.lblfax.TabIndex = 53
        Me.lblfax.Text = "fax:"
        '
        'Pannelloregistrazione
        '
        Me.Pannelloregistrazione.Appearance.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Pannelloregistrazione.Appearance.Options.UseBackColor = True
        Me.Pannelloregistrazione.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
        Me.Pannelloregistrazione.Controls.Add(Me.id2)
        Me.Pannelloregistrazione.Controls.Add(Me.id1)
        Me.Pannelloregistrazione.Controls.Add(Me.lblfax)
        Me.Pannelloregistrazione.Controls.Add(Me.lbltelefono)
        Me.Pannelloregistrazione.Controls.Add(Me.lblcountry)
        Me.Pannelloregistrazione.Controls.Add(Me.txtFax)
        Me.Pannelloregistrazione.Controls.Add(Me.txtTelefono)
        Me.Pannelloregistrazione.Controls.Add(Me.txtCountry)
        Me.Pannelloregistrazione.Controls.Add(Me.lblDatiLicenza)
        Me.Pannelloregistrazione.Controls.Add(Me.lblemail)
        Me.Pannelloregistrazione.Controls.Add(Me.txtEmail)
        Me.Pannelloregistrazione.Controls.Add(Me.txtIndirizzo)
        Me.Pannelloregistrazione.Controls.Add(Me.txtCitta)
        Me.Pannelloregistrazione.Controls.Add(Me.txtPiva)
        Me.Pannelloregistrazione.Controls.Add(Me.txtCompany)
        Me.Pannelloregistrazione.Controls.Add(Me.lblindirizzo)
        Me.Pannelloregistrazione.Controls.Add(Me.lblcitta)
        Me.Pannelloregistrazione.Controls.Add(Me.lblpiva)
        Me.Pannelloregistrazione.Controls.Add(Me.lblazienda)
        Me.Pannelloregistrazione.Location = New System.Drawing.Point(12, 92)
        Me.Pannelloregistrazione.Name = "Pannelloregistrazione"
        Me.Pannelloregistrazione.Size = New System.Drawing.Size(396, 216)
        Me.Pannelloregistrazione.TabIndex = 54
        '
        'id2
        '
        Me.id2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.id2.Enabled = False
        Me.id2.Location = New System.Drawing.Point(263, 179)
        Me.id2.Name = "id2"
        Me.id2.Size = New System.Drawing.Size(126, 21)
        Me.id2.TabIndex = 55
        '
        'id1
        '
        Me.id1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.id1.Enabled = False
        Me.id1.Location = New System.Drawing.Point(79, 179)
        Me.id1.Name = "id1"
        Me.id1.Size = New System.Drawing.Size(126, 21)
        Me.id1.TabIndex = 54
        '
        'btnDimostrativo
        '
        Me.btnDimostrativo.Location = New System.Drawing.Point(243, 314)
        Me.btnDimostrativo.Name = "btnDimostrativo"
        Me.btnDimostrativo.Size = New System.Drawing.Size(136, 23)
        Me.btnDimostrativo.TabIndex = 57
        Me.btnDimostrativo.Text = "Versione Dimostrativa"
        '
        'btnRegistrazione
        '
        Me.btnRegistrazione.Location = New System.Drawing.Point(12, 314)
        Me.btnRegistrazione.Name = "btnRegistrazione"
        Me.btnRegistrazione.Size = New System.Drawing.Size(136, 23)
        Me.btnRegistrazione.TabIndex = 58
        Me.btnRegistrazione.Text = "Conferma"
        '
        'logo
        '
        Me.logo.Location = New System.Drawing.Point(13, 3)
        Me.logo.Name = "logo"
        Me.logo.Properties.ReadOnly = True
        Me.logo.Properties.ShowMenu = False
        Me.logo.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.logo.Size = New System.Drawing.Size(395, 83)
        Me.logo.TabIndex = 59
        '
        'btnInfo
        '
        Me.btnInfo.Image = CType(resources.GetObject("btnInfo.Image"), System.Drawing.Image)
        Me.btnInfo.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnInfo.Location = New System.Drawing.Point(385, 314)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(23, 23)
        Me.btnInfo.TabIndex = 60
        '
        'FormRegistrazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 377)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.logo)
        Me.Controls.Add(Me.btnRegistrazione)
        Me.Controls.Add(Me.btnDimostrativo)
        Me.Controls.Add(Me.Pannelloregistrazione)
        Me.Controls.Add(Me.Status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormRegistrazione"
        Me.Text = "  Licenza prodotto"
        Me.Status.ResumeLayout(False)
        Me.Status.PerformLayout()
        CType(Me.Pannelloregistrazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pannelloregistrazione.ResumeLayout(False)
        Me.Pannelloregistrazione.PerformLayout()
        CType(Me.logo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents txtCitta As System.Windows.Forms.TextBox
    Friend WithEvents txtPiva As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents Status As System.Windows.Forms.StatusStrip
    Friend WithEvents txtNome As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtVersione As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtCopyright As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents id2 As System.Windows.Forms.TextBox
    Friend WithEvents id1 As System.Windows.Forms.TextBox
    Public WithEvents lblDatiLicenza As DevExpress.XtraEditors.LabelControl
    Public WithEvents lblemail As DevExpress.XtraEditors.LabelControl
    Public WithEvents lblindirizzo As DevExpress.XtraEditors.LabelControl
    Public WithEvents lblcitta As DevExpress.XtraEditors.LabelControl
    Public WithEvents lblpiva As DevExpress.XtraEditors.LabelControl
    Public WithEvents lblazienda As DevExpress.XtraEditors.LabelControl
    Public WithEvents lblcountry As DevExpress.XtraEditors.LabelControl
    Public WithEvents lbltelefono As DevExpress.XtraEditors.LabelControl
    Public WithEvents lblfax As DevExpress.XtraEditors.LabelControl
    Public WithEvents btnDimostrativo As DevExpress.XtraEditors.SimpleButton
    Public WithEvents btnRegistrazione As DevExpress.XtraEditors.SimpleButton
    Public WithEvents logo As DevExpress.XtraEditors.PictureEdit
    Public WithEvents Pannelloregistrazione As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnInfo As DevExpress.XtraEditors.SimpleButton
End Class
