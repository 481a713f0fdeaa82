' On load, swaps the button panel hosted in the form's layout for a new LayoutButtonPanel,
' disposing the old panel and registering the new one.
#Region "Using"
Imports System
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Customization
#End Region
Partial Public Class LayoutCustomizationForm
    Inherits DevExpress.XtraLayout.Customization.CustomizationForm

    Public Sub New()
        InitializeComponent()
    End Sub
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' Any exception is swallowed, so the form still opens; if no item hosts buttonsPanel1, the
        ' original panel stays.
        Try
            Dim existingPanelItem As LayoutControlItem = layoutControl1.GetItemByControl(buttonsPanel1)
            ' Captured before reassignment, since afterwards the item's Control returns newPanel.
            Dim oldControl As System.Windows.Forms.Control = existingPanelItem.Control
            Dim newPanel As New LayoutButtonPanel("")
            ' Swap inside BeginInit/EndInit so the item lays out once; clearing
            ' oldControl.Parent removes it from layoutControl1, and it is released.
            existingPanelItem.BeginInit()
            existingPanelItem.Control = newPanel
            oldControl.Parent = Nothing
            oldControl.Dispose()
            existingPanelItem.EndInit()
            newPanel.Register()
            existingPanelItem.Update()
        Catch ex As Exception
        End Try
    End Sub


End Class
