' Toggles a grid view between squeezing all columns into the visible width and keeping each
' column's own width.
Imports System
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Windows.Forms

Imports DevExpress.Data.Filtering
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Customization.Controls


Public Module GridviewPersonalizzato

    Public Sub GridViewSizeChanged(ByVal gridview As GridView, ByVal zoom As Boolean)
        ' With True, columns shrink to fit the view. With False, they keep their widths.
        gridview.OptionsView.ColumnAutoWidth = zoom
    End Sub

End Module
