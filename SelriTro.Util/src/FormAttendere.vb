''' <summary>
''' Small wait window showing a message while the program works.
''' </summary>
Public Class FormAttendere
    Inherits DevExpress.XtraEditors.XtraForm

    Private ReadOnly lblMessaggio As New System.Windows.Forms.Label

    Public Sub New(ByVal messaggio As String)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(320, 70)
        Me.Text = Dichiarazioni.APP_NAME
        lblMessaggio.Dock = DockStyle.Fill
        lblMessaggio.TextAlign = ContentAlignment.MiddleCenter
        lblMessaggio.Text = messaggio
        Me.Controls.Add(lblMessaggio)
    End Sub

End Class

''' <summary>
''' Wait window for a task of unknown length: the message over a running bar.
''' </summary>
Public Class FormAttendereNonDefinito
    Inherits FormAttendere

    Public Sub New(ByVal messaggio As String)
        MyBase.New(messaggio)
        Dim barra As New ProgressBar
        barra.Style = ProgressBarStyle.Marquee
        barra.Dock = DockStyle.Bottom
        Me.Controls.Add(barra)
    End Sub

End Class
