' Stand-in for DevExpress XtraBars and its Ribbon: only the members that the project's files call.
' No renderer is rebuilt: the ribbon's pages are tabs, its groups boxes, its item links plain
' buttons; the application menu, the quick-access toolbar, a standalone bar and the status bar
' are rows of buttons and texts. A click raises the item's ItemClick; a later Caption shows at once.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.XtraBars

    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum

    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionInMenu
        CaptionGlyph
    End Enum

    Public Enum BarDockStyle
        None
        Left
        Top
        Right
        Bottom
        Standalone
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem
        Public Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub
    End Class

    Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    Public Class BarItem
        Inherits Component
        Private _caption As String = ""
        Public Property Description As String = ""
        Public Property Glyph As Image
        Public Property LargeGlyph As Image
        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property Hint As String = ""
        Public Property Tag As Object
        Public Property PaintStyle As BarItemPaintStyle
        Public Property RibbonStyle As Ribbon.RibbonItemStyles
        Public Property LargeWidth As Integer
        Public Property Visibility As BarItemVisibility
        Public Event ItemClick As ItemClickEventHandler
        Friend Event Cambiato As EventHandler

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub

        ''' <summary>The control that shows this item: a button, or a text for a static item.</summary>
        Friend Overridable Function CreaControllo() As Control
            ' Only Name and Caption reach the button. Glyph, Hint and PaintStyle are not shown,
            ' while XtraBars draws the glyph and shows the hint as a tooltip.
            Dim pulsante As New Button With {.Name = Name, .Text = Caption, .AutoSize = True}
            AddHandler pulsante.Click, Sub() PerformClick()
            AddHandler Cambiato, Sub() pulsante.Text = Caption
            Return pulsante
        End Function

        Friend Shared Function Riga(ByVal items As IEnumerable(Of BarItem)) As FlowLayoutPanel
            Dim pannello As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
            For Each item As BarItem In items
                ' Only Never hides an item here, so an OnlyInCustomizing item is shown as well,
                ' while XtraBars shows it only during customization.
                If item.Visibility <> BarItemVisibility.Never Then pannello.Controls.Add(item.CreaControllo())
            Next
            Return pannello
        End Function
    End Class

    Public Class BarItemLinkCollection
        Inherits List(Of BarItem)
        Public Shadows Function Add(ByVal item As BarItem) As BarItem
            MyBase.Add(item)
            Return item
        End Function
    End Class

    Public Class BarItems
        Inherits List(Of BarItem)
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarStaticItem
        Inherits BarItem
        Public Property TextAlignment As StringAlignment
        Friend Overrides Function CreaControllo() As Control
            Dim testo As New Label With {.Name = Name, .Text = Caption, .AutoSize = True, .Padding = New Padding(0, 5, 0, 0)}
            AddHandler Cambiato, Sub() testo.Text = Caption
            Return testo
        End Function
    End Class

    ''' <summary>A button whose click drops down its sub-items, read at each click.</summary>
    Public Class BarSubItem
        Inherits BarItem
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Sub AddItem(ByVal item As BarItem)
            ItemLinks.Add(item)
        End Sub
        Friend Overrides Function CreaControllo() As Control
            Dim pulsante As Button = CType(MyBase.CreaControllo(), Button)
            AddHandler ItemClick, Sub()
                                      Dim menu As New ContextMenuStrip
                                      For Each figlio As BarItem In ItemLinks
                                          Dim f As BarItem = figlio
                                          ' Each sub-item becomes a menu entry that raises its
                                          ' ItemClick. A nested BarSubItem does not open its own
                                          ' list here, unlike in XtraBars.
                                          menu.Items.Add(f.Caption, Nothing, Sub() f.PerformClick())
                                      Next
                                      menu.Show(pulsante, New Point(0, pulsante.Height))
                                  End Sub
            Return pulsante
        End Function
    End Class

    Public Class LinkPersistInfo
        Public ReadOnly Property Item As BarItem
        Public Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class OptionsBar
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Private _dock As StandaloneBarDockControl
        Public Property BarName As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        ''' <summary>
        ''' DockStyle is only stored. A bar is shown only in a StandaloneBarDockControl, while
        ''' XtraBars docks a Top or Bottom bar to that edge of the form.
        ''' </summary>
        Public Property DockStyle As BarDockStyle
        Public Property Text As String = ""
        Public ReadOnly Property OptionsBar As New OptionsBar
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Public Property StandaloneBarDockControl As StandaloneBarDockControl
            Get
                Return _dock
            End Get
            Set(ByVal value As StandaloneBarDockControl)
                _dock = value
                If value IsNot Nothing Then value.Barra = Me
            End Set
        End Property
    End Class

    Public Class BarDockControl
        Inherits Panel
        Public Sub New()
            Size = Size.Empty
        End Sub
    End Class

    ''' <summary>Shows the links of the bar docked in it as a row of buttons.</summary>
    Public Class StandaloneBarDockControl
        Inherits BarDockControl
        Friend Barra As Bar
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            Controls.Clear()
            ' The row is built once, when the handle is created, so links added later do not
            ' appear, unlike in XtraBars. The ribbon and the status bar below behave the same way.
            If Barra IsNot Nothing Then Controls.Add(BarItem.Riga(Barra.LinksPersistInfo.Select(Function(l) l.Item)))
        End Sub
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize
        Public Sub New()
        End Sub
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
        Public Property AllowCustomization As Boolean = True
        Public Property AllowQuickCustomization As Boolean = True
        Public Property AllowShowToolbarsPopup As Boolean = True
        Public Property Form As Control
        Public Property MainMenu As Bar
        Public Property MaxItemId As Integer
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public ReadOnly Property Items As New BarItems
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonItemStyles
        [Default]
        Large
        SmallWithText
        SmallWithoutText
        All
    End Enum

    Public Class RibbonForm
        Inherits DevExpress.XtraEditors.XtraForm
        Public Property Ribbon As RibbonControl
        Public Property StatusBar As RibbonStatusBar
    End Class

    Public Class RibbonPageGroup
        Inherits Component
        Private _testo As String = ""
        Public Property Name As String = ""
        Public Property ShowCaptionButton As Boolean = True
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Friend Event Cambiato As EventHandler
        Public Property Text As String
            Get
                Return _testo
            End Get
            Set(ByVal value As String)
                _testo = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Function CreaControllo() As Control
            Dim riga As FlowLayoutPanel = BarItem.Riga(ItemLinks)
            riga.Location = New Point(4, 16)
            Dim riquadro As New GroupBox With {.Name = Name, .Text = Text, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .MaximumSize = New Size(0, 58)}
            riquadro.Controls.Add(riga)
            AddHandler Cambiato, Sub() riquadro.Text = Text
            Return riquadro
        End Function
    End Class

    Public Class RibbonPageGroupCollection
        Inherits List(Of RibbonPageGroup)
    End Class

    Public Class RibbonPage
        Inherits Component
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public ReadOnly Property Groups As New RibbonPageGroupCollection
    End Class

    Public Class RibbonQuickAccessToolbar
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property ShowCustomizeItem As Boolean = True
    End Class

    Public Class ApplicationMenu
        Inherits Component
        Implements ISupportInitialize
        Public Sub New()
        End Sub
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
        Public Property Name As String = ""
        Public Property AllowRibbonQATMenu As Boolean = True
        Public Property BottomPaneControlContainer As Object
        Public Property RightPaneControlContainer As Object
        Public Property Ribbon As RibbonControl
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' The application menu button and the quick-access toolbar on a first row, then one tab per
    ''' page holding its groups.
    ''' </summary>
    Public Class RibbonControl
        Inherits Panel
        Implements ISupportInitialize
        Public Sub New()
            Dock = DockStyle.Top
        End Sub
        Public Property AllowMinimizeRibbon As Boolean = True
        Public Property ApplicationButtonDropDownControl As Object
        Public Property ApplicationIcon As Bitmap
        Public Property MaxItemId As Integer
        Public Property SelectedPage As RibbonPage
        Public Property ShowToolbarCustomizeItem As Boolean = True
        Public Property StatusBar As RibbonStatusBar
        Public ReadOnly Property Items As New BarItems
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            Controls.Clear()
            Dim schede As New TabControl With {.Dock = DockStyle.Fill}
            For Each pagina As RibbonPage In Pages
                Dim scheda As New TabPage(pagina.Text) With {.Name = pagina.Name}
                Dim gruppi As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
                For Each gruppo As RibbonPageGroup In pagina.Groups
                    gruppi.Controls.Add(gruppo.CreaControllo())
                Next
                scheda.Controls.Add(gruppi)
                schede.TabPages.Add(scheda)
                ' The choice runs one way: switching tabs does not update SelectedPage, which in
                ' DevExpress follows the page the user picks.
                If pagina Is SelectedPage Then schede.SelectedTab = scheda
            Next
            Controls.Add(schede)
            Dim primaRiga As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 30, .WrapContents = False}
            Dim menu As ApplicationMenu = TryCast(ApplicationButtonDropDownControl, ApplicationMenu)
            If menu IsNot Nothing Then
                ' The button always reads File and ApplicationIcon is not shown, while the
                ' DevExpress ribbon's application button shows that icon.
                Dim pulsante As New Button With {.Name = "ApplicationButton", .Text = "File", .AutoSize = True}
                AddHandler pulsante.Click, Sub()
                                               Dim tendina As New ContextMenuStrip
                                               For Each voce As BarItem In menu.ItemLinks
                                                   Dim v As BarItem = voce
                                                   tendina.Items.Add(v.Caption, v.Glyph, Sub() v.PerformClick())
                                               Next
                                               tendina.Show(pulsante, New Point(0, pulsante.Height))
                                           End Sub
                primaRiga.Controls.Add(pulsante)
            End If
            primaRiga.Controls.Add(BarItem.Riga(Toolbar.ItemLinks))
            Controls.Add(primaRiga)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RibbonStatusBar
        Inherits Panel
        Public Sub New()
            Dock = DockStyle.Bottom
        End Sub
        Public Property Ribbon As RibbonControl
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            Controls.Clear()
            Controls.Add(BarItem.Riga(ItemLinks))
        End Sub
    End Class

End Namespace
