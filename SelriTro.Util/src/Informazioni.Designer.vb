Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Informazioni
    Inherits System.Windows.Forms.Form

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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Informazioni))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblsoftware = New DevExpress.XtraEditors.LabelControl
        Me.lblbuild = New DevExpress.XtraEditors.LabelControl
        Me.lblcopyright = New DevExpress.XtraEditors.LabelControl
        Me.lblautore = New DevExpress.XtraEditors.LabelControl
        Me.lblfax = New DevExpress.XtraEditors.LabelControl
        Me.btnok = New System.Windows.Forms.Button
        Me.lblsitoweb = New System.Windows.Forms.LinkLabel
        Me.lblsupporto = New System.Windows.Forms.LinkLabel
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("Resource.Windows.Finestre.Informazioni_PictureBox1"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(420, 89)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 55
        Me.PictureBox1.TabStop = False
        '
        'lblsoftware
        '
        Me.lblsoftware.AutoSize = True
        Me.lblsoftware.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsoftware.Location = New System.Drawing.Point(31, 104)
        Me.lblsoftware.Name = "lblsoftware"
        Me.lblsoftware.Size = New System.Drawing.Size(49, 16)
        Me.lblsoftware.TabIndex = 56
        Me.lblsoftware.Text = "Software"
        '
        'lblbuild
        '
        Me.lblbuild.AutoSize = True
        Me.lblbuild.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbuild.Location = New System.Drawing.Point(31, 129)
        Me.lblbuild.Name = "lblbuild"
        Me.lblbuild.Size = New System.Drawing.Size(49, 16)
        Me.lblbuild.TabIndex = 57
        Me.lblbuild.Text = "Build: "
        '
        'lblcopyright
        '
        Me.lblcopyright.AutoSize = True
        Me.lblcopyright.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcopyright.Location = New System.Drawing.Point(31, 154)
        Me.lblcopyright.Name = "lblcopyright"
        Me.lblcopyright.Size = New System.Drawing.Size(49, 16)
        Me.lblcopyright.TabIndex = 58
        Me.lblcopyright.Text = "Copyright"
        '
        'lblautore
        '
        Me.lblautore.AutoSize = True
        Me.lblautore.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblautore.Location = New System.Drawing.Point(31, 179)
        Me.lblautore.Name = "lblautore"
        Me.lblautore.Size = New System.Drawing.Size(49, 16)
        Me.lblautore.TabIndex = 59
        Me.lblautore.Text = "Autore:"
        '
        'lblfax
        '
        Me.lblfax.AutoSize = True
        Me.lblfax.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfax.Location = New System.Drawing.Point(31, 254)
        Me.lblfax.Name = "lblfax"
        Me.lblfax.Size = New System.Drawing.Size(49, 16)
        Me.lblfax.TabIndex = 62
        Me.lblfax.Text = "Fax:"
        '
        'btnok
        '
        Me.btnok.Location = New System.Drawing.Point(303, 289)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(75, 23)
        Me.btnok.TabIndex = 63
        Me.btnok.Text = "Chiudi"
        Me.btnok.UseVisualStyleBackColor = True
        '
        'lblsitoweb
        '
        Me.lblsitoweb.AutoSize = True
        Me.lblsitoweb.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsitoweb.Location = New System.Drawing.Point(31, 204)
        Me.lblsitoweb.Name = "lblsitoweb"
        Me.lblsitoweb.Size = New System.Drawing.Size(53, 16)
        Me.lblsitoweb.TabIndex = 64
        Me.lblsitoweb.TabStop = True
        Me.lblsitoweb.Text = "Sito Web"
        '
        'lblsupporto
        '
        Me.lblsupporto.AutoSize = True
        Me.lblsupporto.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsupporto.Location = New System.Drawing.Point(31, 229)
        Me.lblsupporto.Name = "lblsupporto"
        Me.lblsupporto.Size = New System.Drawing.Size(65, 16)
        Me.lblsupporto.TabIndex = 65
        Me.lblsupporto.TabStop = True
        Me.lblsupporto.Text = "Supporto:"
        '
        'Informazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 324)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblsupporto)
        Me.Controls.Add(Me.lblsitoweb)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.lblfax)
        Me.Controls.Add(Me.lblautore)
        Me.Controls.Add(Me.lblcopyright)
        Me.Controls.Add(Me.lblbuild)
        Me.Controls.Add(Me.lblsoftware)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Informazioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Informazioni"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblsoftware As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblbuild As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblcopyright As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblautore As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblfax As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents lblsitoweb As System.Windows.Forms.LinkLabel
    Friend WithEvents lblsupporto As System.Windows.Forms.LinkLabel
End Class
