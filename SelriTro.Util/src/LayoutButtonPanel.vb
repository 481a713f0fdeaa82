' A layout panel's button set whose save button writes the owning layout control's arrangement to
' XML through SalvaLayoutPersonalizzato. Loading keeps the base behaviour.
Imports System
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraLayout.Customization.Controls
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraScheduler

Public Class LayoutButtonPanel
    Inherits ButtonsPanel

    Dim nomeLayout As String


    ''' <summary>
    ''' The name stored here is used only when the owning layout control has no Tag, because the
    ''' save prefers Tag.
    ''' </summary>
    Sub New(ByVal layoutname As String)
        MyBase.New()
        nomeLayout = layoutname
    End Sub

    Protected Overrides Sub OnLoadLayoutButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.OnLoadLayoutButtonClick(sender, e)
    End Sub

    Protected Overrides Sub OnSaveLayoutButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The owner must be a LayoutControl or CType throws. Nothing is written while
        ' Usaformpersonalizzate is False.
        SalvaLayoutPersonalizzato(CType(Me.OwnerControl, DevExpress.XtraLayout.LayoutControl), nomeLayout, Dichiarazioni.APP_CONFIGURAZIONE.Usaformpersonalizzate)
    End Sub


End Class
