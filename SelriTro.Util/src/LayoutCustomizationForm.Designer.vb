Partial Public Class LayoutCustomizationForm
    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        CType(layoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        layoutControl1.SuspendLayout()
        CType(layoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(buttonsPanelItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(tabbedControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutTreeViewGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutTreeViewItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(hiddenItemsList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(hiddenItemsListItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(propertyGridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(splitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(hiddenItemsGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' layoutControl1
        ' 
        layoutControl1.Size = New System.Drawing.Size(234, 316)
        Me.layoutControl1.Controls.SetChildIndex(Me.buttonsPanel1, 0)
        Me.layoutControl1.Controls.SetChildIndex(Me.layoutTreeView1, 0)
        Me.layoutControl1.Controls.SetChildIndex(Me.hiddenItemsList1, 0)
        Me.layoutControl1.Controls.SetChildIndex(Me.customizationPropertyGrid1, 0)
        ' 
        ' layoutTreeView1
        ' 
        layoutTreeView1.Size = New System.Drawing.Size(76, 217)
        ' 
        ' buttonsPanel1
        ' 
        buttonsPanel1.Size = New System.Drawing.Size(100, 25)
        ' 
        ' layoutControlGroup1
        ' 
        layoutControlGroup1.Size = New System.Drawing.Size(234, 316)
        ' 
        ' buttonsPanelItem
        ' 
        buttonsPanelItem.Size = New System.Drawing.Size(214, 29)
        ' 
        ' tabbedControlGroup1
        ' 
        tabbedControlGroup1.Size = New System.Drawing.Size(104, 267)
        ' 
        ' layoutTreeViewGroup
        ' 
        layoutTreeViewGroup.Size = New System.Drawing.Size(80, 221)
        ' 
        ' layoutTreeViewItem
        ' 
        layoutTreeViewItem.Size = New System.Drawing.Size(80, 221)
        ' 
        ' hiddenItemsList1
        ' 
        hiddenItemsList1.Size = New System.Drawing.Size(76, 217)
        ' 
        ' hiddenItemsListItem
        ' 
        hiddenItemsListItem.Size = New System.Drawing.Size(80, 221)
        ' 
        ' customizationPropertyGrid1
        ' 
        customizationPropertyGrid1.Location = New System.Drawing.Point(122, 41)
        customizationPropertyGrid1.Size = New System.Drawing.Size(100, 263)
        ' 
        ' propertyGridItem
        ' 
        propertyGridItem.Location = New System.Drawing.Point(110, 29)
        propertyGridItem.Size = New System.Drawing.Size(104, 267)
        ' 
        ' splitterItem1
        ' 
        splitterItem1.Location = New System.Drawing.Point(104, 29)
        splitterItem1.Size = New System.Drawing.Size(6, 267)
        ' 
        ' hiddenItemsGroup
        ' 
        hiddenItemsGroup.Size = New System.Drawing.Size(80, 221)
        ' 
        ' LayoutCustomizationForm
        ' 
        ClientSize = New System.Drawing.Size(234, 316)
        Name = "LayoutCustomizationForm"
        CType(layoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        layoutControl1.ResumeLayout(False)
        CType(layoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(buttonsPanelItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(tabbedControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutTreeViewGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutTreeViewItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(hiddenItemsList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(hiddenItemsListItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(propertyGridItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(splitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(hiddenItemsGroup, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
End Class
