' Stand-in for DevExpress XtraLayout and its customization form: only the members that the
' project's files call. A LayoutControl places its controls through items, one under the other
' with the item's text beside; its layout (each item's text, visibility and size) is written to
' and read from XML; its context menu "Customize layout" opens the registered customization form.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports DevExpress.XtraLayout.Customization
Imports DevExpress.XtraLayout.Customization.Controls

Namespace DevExpress.XtraLayout.Utils
    Public Enum LayoutVisibility
        Always
        Never
        OnlyInCustomization
        OnlyInRuntime
    End Enum
End Namespace

Namespace DevExpress.XtraLayout

    Public Class BaseLayoutItem
        Inherits Component
        Implements ISupportInitialize
        Private _testo As String = ""
        Friend Proprietario As LayoutControl
        Public Property Name As String = ""
        Public Property CustomizationFormText As String = ""
        Public Property Location As Point
        Public Property Size As Size
        Public Property TextVisible As Boolean = True
        Public Property Text As String
            Get
                Return _testo
            End Get
            Set(ByVal value As String)
                _testo = value
                Aggiorna()
            End Set
        End Property
        Public Property Visibility As Utils.LayoutVisibility
            Get
                Return _visibilita
            End Get
            Set(ByVal value As Utils.LayoutVisibility)
                _visibilita = value
                Aggiorna()
            End Set
        End Property
        Private _visibilita As Utils.LayoutVisibility
        Public Sub Update()
            Aggiorna()
        End Sub
        Protected Sub Aggiorna()
            If Proprietario IsNot Nothing Then Proprietario.PerformLayout() : Proprietario.Invalidate()
        End Sub
        Public Overrides Function ToString() As String
            Return If(Name <> "", Name, _testo)
        End Function
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Aggiorna()
        End Sub
    End Class

    Public Class LayoutControlItem
        Inherits BaseLayoutItem
        Private _controllo As Control
        ''' <summary>Setting the control puts it into the item's LayoutControl.</summary>
        Public Property Control As Control
            Get
                Return _controllo
            End Get
            Set(ByVal value As Control)
                _controllo = value
                If value IsNot Nothing AndAlso Proprietario IsNot Nothing AndAlso value.Parent IsNot Proprietario Then Proprietario.Controls.Add(value)
                Aggiorna()
            End Set
        End Property
    End Class

    Public Class EmptySpaceItem
        Inherits BaseLayoutItem
    End Class

    Public Class SplitterItem
        Inherits BaseLayoutItem
    End Class

    Public Class LayoutGroupItemCollection
        Inherits List(Of BaseLayoutItem)
        Friend Gruppo As LayoutControlGroup
        Public Shadows Sub Add(ByVal item As BaseLayoutItem)
            MyBase.Add(item)
            Gruppo.Collega(item)
        End Sub
        Public Shadows Sub AddRange(ByVal items As BaseLayoutItem())
            For Each item As BaseLayoutItem In items
                Add(item)
            Next
        End Sub
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem
        Public ReadOnly Property Items As New LayoutGroupItemCollection With {.Gruppo = Me}
        Default Public ReadOnly Property Item(ByVal index As Integer) As BaseLayoutItem
            Get
                Return Items(index)
            End Get
        End Property
        Friend Sub Collega(ByVal item As BaseLayoutItem)
            If Proprietario IsNot Nothing Then Proprietario.Collega(item)
        End Sub
    End Class

    Public Class TabbedControlGroup
        Inherits LayoutControlGroup
    End Class

    Public Class OptionsSerialization
        Public Property DiscardOldItems As Boolean
    End Class

    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize
        Private _root As LayoutControlGroup
        Private _tipoPersonalizzazione As Type = GetType(CustomizationForm)
        Public ReadOnly Property OptionsSerialization As New OptionsSerialization
        Public Property LayoutVersion As String = ""

        Public Sub New()
            Root = New LayoutControlGroup With {.Name = "Root"}
            ContextMenuStrip = New ContextMenuStrip
            ContextMenuStrip.Items.Add("Customize layout", Nothing, Sub() ShowCustomizationForm())
            AutoScroll = True
        End Sub

        Public Property Root As LayoutControlGroup
            Get
                Return _root
            End Get
            Set(ByVal value As LayoutControlGroup)
                _root = value
                Collega(value)
            End Set
        End Property

        Friend Sub Collega(ByVal item As BaseLayoutItem)
            item.Proprietario = Me
            Dim lci As LayoutControlItem = TryCast(item, LayoutControlItem)
            If lci IsNot Nothing AndAlso lci.Control IsNot Nothing AndAlso lci.Control.Parent IsNot Me Then Controls.Add(lci.Control)
            Dim gruppo As LayoutControlGroup = TryCast(item, LayoutControlGroup)
            If gruppo IsNot Nothing Then
                For Each figlio As BaseLayoutItem In gruppo.Items
                    Collega(figlio)
                Next
            End If
            PerformLayout()
        End Sub

        ''' <summary>Every item of the layout, groups included, the root first.</summary>
        Public ReadOnly Property Items As List(Of BaseLayoutItem)
            Get
                Dim elenco As New List(Of BaseLayoutItem)
                Dim visita As Action(Of BaseLayoutItem) = Nothing
                visita = Sub(i)
                             elenco.Add(i)
                             If TypeOf i Is LayoutControlGroup Then
                                 For Each f As BaseLayoutItem In CType(i, LayoutControlGroup).Items
                                     visita(f)
                                 Next
                             End If
                         End Sub
                visita(_root)
                Return elenco
            End Get
        End Property

        Public Function GetItemByControl(ByVal control As Control) As LayoutControlItem
            Return Items.OfType(Of LayoutControlItem).FirstOrDefault(Function(i) i.Control Is control)
        End Function

        Public Sub RegisterUserCustomizatonForm(ByVal customizationFormType As Type)
            _tipoPersonalizzazione = customizationFormType
        End Sub

        ''' <summary>Opens the registered customization form for this layout.</summary>
        Public Sub ShowCustomizationForm()
            Dim modulo As CustomizationForm = CType(Activator.CreateInstance(_tipoPersonalizzazione), CustomizationForm)
            modulo.Assegna(Me)
            modulo.Show(FindForm())
        End Sub

        ''' <summary>
        ''' Each item keeps only its name, text, visibility and size in this file. DevExpress
        ''' serializes many more layout properties of each item.
        ''' </summary>
        Public Sub SaveLayoutToXml(ByVal xmlFile As String)
            Dim radice As New XElement("XtraSerializer", New XAttribute("version", If(LayoutVersion, "")))
            For Each item As BaseLayoutItem In Items
                radice.Add(New XElement("Item", New XAttribute("Name", item.Name), New XAttribute("Text", item.Text), New XAttribute("Visibility", item.Visibility.ToString),
                                        New XAttribute("Width", item.Size.Width), New XAttribute("Height", item.Size.Height)))
            Next
            radice.Save(xmlFile)
        End Sub

        ''' <summary>Items of the file that the control lacks are dropped with DiscardOldItems, else added empty.</summary>
        Public Sub RestoreLayoutFromXml(ByVal xmlFile As String)
            ' The file's version attribute is not compared with LayoutVersion here. DevExpress
            ' raises LayoutUpgrade when the two differ.
            For Each elemento As XElement In XElement.Load(xmlFile).Elements("Item")
                Dim nome As String = CStr(elemento.Attribute("Name"))
                Dim item As BaseLayoutItem = Items.FirstOrDefault(Function(i) i.Name = nome)
                If item Is Nothing Then
                    If OptionsSerialization.DiscardOldItems Then Continue For
                    item = New EmptySpaceItem With {.Name = nome}
                    _root.Items.Add(item)
                End If
                item.Text = CStr(elemento.Attribute("Text"))
                item.Visibility = CType([Enum].Parse(GetType(Utils.LayoutVisibility), CStr(elemento.Attribute("Visibility"))), Utils.LayoutVisibility)
                item.Size = New Size(CInt(elemento.Attribute("Width")), CInt(elemento.Attribute("Height")))
            Next
            PerformLayout()
            Invalidate()
        End Sub

        Private Const LarghezzaTesto As Integer = 110

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If _root Is Nothing Then Return
            Dim y As Integer = 4
            ' Tabbed groups, splitters and empty space take no room in this stub: each visible
            ' item that has a control is stacked in one column, in tree order. DevExpress lays
            ' items out in rows, columns and tabs instead.
            For Each item As LayoutControlItem In Items.OfType(Of LayoutControlItem)
                If item.Control Is Nothing Then Continue For
                ' OnlyInCustomization counts as visible here, so such items show at runtime.
                ' DevExpress shows them only while the layout is being customized.
                Dim visibile As Boolean = item.Visibility <> Utils.LayoutVisibility.Never
                item.Control.Visible = visibile
                If Not visibile Then Continue For
                Dim altezza As Integer = If(item.Size.Height > 0, item.Size.Height, item.Control.Height)
                Dim sinistra As Integer = If(item.TextVisible, LarghezzaTesto, 4)
                item.Control.SetBounds(sinistra, y, Math.Max(20, ClientSize.Width - sinistra - 4), altezza)
                item.Location = New Point(0, y)
                y += altezza + 4
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each item As LayoutControlItem In Items.OfType(Of LayoutControlItem)
                If item.Control IsNot Nothing AndAlso item.Control.Visible AndAlso item.TextVisible Then
                    TextRenderer.DrawText(e.Graphics, item.Text, Font, New Point(4, item.Control.Top + 3), ForeColor)
                End If
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraLayout.Customization.Controls

    Public Class HiddenItemsList
        Inherits ListBox
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The load and save buttons of the customization form.</summary>
    Public Class ButtonsPanel
        Inherits FlowLayoutPanel
        Private _proprietario As LayoutControl
        Private ReadOnly LoadButton As New Button With {.Text = "Load Layout", .AutoSize = True}
        Private ReadOnly SaveButton As New Button With {.Text = "Save Layout", .AutoSize = True}

        Public Sub New()
            Controls.Add(LoadButton)
            Controls.Add(SaveButton)
            AddHandler LoadButton.Click, AddressOf OnLoadLayoutButtonClick
            AddHandler SaveButton.Click, AddressOf OnSaveLayoutButtonClick
        End Sub

        ''' <summary>The layout being customized: that of the customization form holding this panel.</summary>
        Public ReadOnly Property OwnerControl As LayoutControl
            Get
                Return _proprietario
            End Get
        End Property

        Public Sub Register()
            Dim modulo As CustomizationForm = TryCast(FindForm(), CustomizationForm)
            If modulo IsNot Nothing Then _proprietario = modulo.OwnerControl
        End Sub

        Protected Overridable Sub OnLoadLayoutButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            Using dialogo As New OpenFileDialog With {.Filter = "XML files (*.xml)|*.xml"}
                If dialogo.ShowDialog() = DialogResult.OK Then OwnerControl.RestoreLayoutFromXml(dialogo.FileName)
            End Using
        End Sub

        Protected Overridable Sub OnSaveLayoutButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            Using dialogo As New SaveFileDialog With {.Filter = "XML files (*.xml)|*.xml"}
                If dialogo.ShowDialog() = DialogResult.OK Then OwnerControl.SaveLayoutToXml(dialogo.FileName)
            End Using
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraLayout.Customization

    ''' <summary>
    ''' The layout customization form: the tree of the items, the hidden items, a property grid
    ''' for the selected item and the load/save buttons, each placed through an item.
    ''' </summary>
    Public Class CustomizationForm
        Inherits DevExpress.XtraEditors.XtraForm
        Protected layoutControl1 As New LayoutControl With {.Dock = DockStyle.Fill}
        Protected layoutControlGroup1 As New LayoutControlGroup With {.Name = "layoutControlGroup1"}
        Protected buttonsPanel1 As New ButtonsPanel With {.Height = 32}
        Protected buttonsPanelItem As New LayoutControlItem With {.Name = "buttonsPanelItem", .TextVisible = False}
        Protected tabbedControlGroup1 As New TabbedControlGroup With {.Name = "tabbedControlGroup1"}
        Protected layoutTreeViewGroup As New LayoutControlGroup With {.Name = "layoutTreeViewGroup"}
        Protected layoutTreeView1 As New TreeView With {.Height = 120, .HideSelection = False}
        Protected layoutTreeViewItem As New LayoutControlItem With {.Name = "layoutTreeViewItem", .TextVisible = False}
        Protected hiddenItemsGroup As New LayoutControlGroup With {.Name = "hiddenItemsGroup"}
        Protected hiddenItemsList1 As New HiddenItemsList With {.Height = 60}
        Protected hiddenItemsListItem As New LayoutControlItem With {.Name = "hiddenItemsListItem", .TextVisible = False}
        Protected customizationPropertyGrid1 As New PropertyGrid With {.Height = 160, .ToolbarVisible = False}
        Protected propertyGridItem As New LayoutControlItem With {.Name = "propertyGridItem", .TextVisible = False}
        Protected splitterItem1 As New SplitterItem With {.Name = "splitterItem1"}
        Private _proprietario As LayoutControl

        Public Sub New()
            Text = "Customization"
            layoutControl1.Root = layoutControlGroup1
            buttonsPanelItem.Control = buttonsPanel1
            layoutTreeViewItem.Control = layoutTreeView1
            hiddenItemsListItem.Control = hiddenItemsList1
            propertyGridItem.Control = customizationPropertyGrid1
            layoutTreeViewGroup.Items.Add(layoutTreeViewItem)
            hiddenItemsGroup.Items.Add(hiddenItemsListItem)
            tabbedControlGroup1.Items.AddRange(New BaseLayoutItem() {layoutTreeViewGroup, hiddenItemsGroup})
            layoutControlGroup1.Items.AddRange(New BaseLayoutItem() {buttonsPanelItem, tabbedControlGroup1, splitterItem1, propertyGridItem})
            Controls.Add(layoutControl1)
            AddHandler layoutTreeView1.AfterSelect, Sub(s, e) customizationPropertyGrid1.SelectedObject = e.Node.Tag
            AddHandler customizationPropertyGrid1.PropertyValueChanged, Sub(s, e) Aggiorna()
            AddHandler hiddenItemsList1.DoubleClick, Sub(s, e)
                                                         Dim item As BaseLayoutItem = TryCast(hiddenItemsList1.SelectedItem, BaseLayoutItem)
                                                         If item IsNot Nothing Then item.Visibility = Utils.LayoutVisibility.Always : Aggiorna()
                                                     End Sub
        End Sub

        Public ReadOnly Property OwnerControl As LayoutControl
            Get
                Return _proprietario
            End Get
        End Property

        Friend Sub Assegna(ByVal proprietario As LayoutControl)
            _proprietario = proprietario
            Aggiorna()
        End Sub

        Private Sub Aggiorna()
            If _proprietario Is Nothing Then Return
            layoutTreeView1.Nodes.Clear()
            hiddenItemsList1.Items.Clear()
            For Each item As BaseLayoutItem In _proprietario.Items
                ' Every item, the root and groups included, becomes a top-level node, so the tree
                ' is flat in this stub. The DevExpress customization form nests items under their
                ' groups.
                layoutTreeView1.Nodes.Add(New TreeNode(item.ToString) With {.Tag = item})
                If item.Visibility = Utils.LayoutVisibility.Never Then hiddenItemsList1.Items.Add(item)
            Next
        End Sub
    End Class

End Namespace
