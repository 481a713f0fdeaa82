' Stand-in for DevExpress XtraEditors: only the members that the project's files call. Each
' editor is the matching Windows Forms control, so it shows and works in a real window.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None
        Numeric
        DateTime
        RegEx
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String = ""
        Public Property MaskType As MaskType
        Public Property UseMaskAsDisplayFormat As Boolean
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
    End Enum

    Public Enum PictureSizeMode
        Clip
        Stretch
        Zoom
        Squeeze
    End Enum

    Public Class LookUpColumnInfo
        Public Property FieldName As String
        Public Property Caption As String
        Public Sub New(ByVal fieldName As String, ByVal caption As String)
            Me.FieldName = fieldName
            Me.Caption = caption
        End Sub
    End Class

    Public Class LookUpColumnInfoCollection
        Inherits List(Of LookUpColumnInfo)
    End Class

    Public Class CloseUpEventArgs
        Inherits EventArgs
        Public Property Value As Object
        Public Property AcceptValue As Boolean
        Public ReadOnly Property CloseMode As PopupCloseMode
        Public Sub New(ByVal value As Object, ByVal acceptValue As Boolean, ByVal closeMode As PopupCloseMode)
            Me.Value = value
            Me.AcceptValue = acceptValue
            Me.CloseMode = closeMode
        End Sub
    End Class

    Public Class ComboBoxItemCollection
        Inherits List(Of Object)
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize
        Public Property [ReadOnly] As Boolean
        ''' <summary>
        ''' AllowNullInput, Appearance and the mask's UseMaskAsDisplayFormat are only stored here
        ''' and never change how an editor looks or behaves, whereas DevExpress applies them.
        ''' </summary>
        Public Property AllowNullInput As Boolean = True
        Public ReadOnly Property Appearance As New AppearanceObject(Nothing)
        Public ReadOnly Property Mask As New Mask.MaskProperties
        Friend Event Cambiato As EventHandler
        Friend Sub Notifica()
            RaiseEvent Cambiato(Me, EventArgs.Empty)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Notifica()
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemTextEdit
        Public ReadOnly Property Items As New ComboBoxItemCollection
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemTextEdit
        Public ReadOnly Property Columns As New LookUpColumnInfoCollection
        Public Property DataSource As Object
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Public Property ShowMenu As Boolean = True
        Public Property SizeMode As PictureSizeMode
    End Class

    Public Class RepositoryItemCollection
        Inherits List(Of RepositoryItem)
    End Class
End Namespace

Namespace DevExpress.XtraEditors

    Public Enum PopupCloseMode
        Normal
        Cancel
        Immediate
        ButtonClick
        CloseUpKey
    End Enum

    Public Class XtraForm
        Inherits Form
    End Class

    Public Enum ImageLocation
        [Default]
        TopCenter
        TopLeft
        TopRight
        MiddleCenter
        MiddleLeft
        MiddleRight
        BottomCenter
        BottomLeft
        BottomRight
    End Enum

    Public Class LabelControl
        Inherits Label
        Public Sub New()
            AutoSize = True
            Appearance = New AppearanceObject(Me)
        End Sub
        Public ReadOnly Property Appearance As AppearanceObject
    End Class

    ''' <summary>A button that also raises DoubleClick, as the suite's button does.</summary>
    Public Class SimpleButton
        Inherits Button
        Public Sub New()
            SetStyle(ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, True)
        End Sub
        Public Property ImageLocation As ImageLocation
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Public Sub New()
            Appearance = New AppearanceObject(Me)
        End Sub
        Public ReadOnly Property Appearance As AppearanceObject
        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return _bordo
            End Get
            Set(ByVal value As BorderStyles)
                _bordo = value
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, If(value = BorderStyles.Style3D, System.Windows.Forms.BorderStyle.Fixed3D, System.Windows.Forms.BorderStyle.FixedSingle))
            End Set
        End Property
        Private _bordo As BorderStyles
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A panel with its caption drawn on a band at the top.</summary>
    Public Class GroupControl
        Inherits PanelControl
        Public Sub New()
            Padding = New Padding(2, 20, 2, 2)
            MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, 0, 0, Width, 19)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Point(4, 3), ForeColor)
        End Sub
        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    ''' <summary>A text box; with a numeric mask it takes digits only.</summary>
    Public Class TextEdit
        Inherits TextBox
        Implements ISupportInitialize
        Private _properties As RepositoryItemTextEdit
        Public Sub New()
            _properties = CreaProperties()
            ' Properties.ReadOnly reaches the text box only when the repository item's EndInit
            ' runs, so changing it afterwards leaves the box as it was; in DevExpress the editor
            ' becomes read-only at once.
            AddHandler _properties.Cambiato, Sub() MyBase.ReadOnly = _properties.ReadOnly
        End Sub
        Protected Overridable Function CreaProperties() As RepositoryItemTextEdit
            Return New RepositoryItemTextEdit
        End Function
        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return _properties
            End Get
        End Property
        Public Property MenuManager As Object
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' Only a Numeric mask whose EditMask is exactly "n0" filters keys here, and then only
            ' to digits and control keys; DateTime, RegEx and other numeric masks are not applied,
            ' while DevExpress editors enforce every mask type.
            If _properties.Mask.MaskType = Mask.MaskType.Numeric AndAlso _properties.Mask.EditMask = "n0" AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class MemoEdit
        Inherits TextEdit
        Public Sub New()
            Multiline = True
        End Sub
    End Class

    Public Class ImageEdit
        Inherits TextEdit
    End Class

    Public Class ComboBoxEdit
        Inherits TextEdit
        Protected Overrides Function CreaProperties() As RepositoryItemTextEdit
            ' Items are only stored: this stub draws a plain text box with no drop-down, unlike
            ' DevExpress, which lists them in a popup.
            Return New RepositoryItemComboBox
        End Function
        Public Shadows ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return CType(MyBase.Properties, RepositoryItemComboBox)
            End Get
        End Property
    End Class

    Public Class ImageComboBoxEdit
        Inherits ComboBoxEdit
    End Class

    Public Class LookUpEdit
        Inherits TextEdit
        Protected Overrides Function CreaProperties() As RepositoryItemTextEdit
            ' Columns and DataSource are only stored; no drop-down lists the data source here,
            ' unlike the DevExpress lookup editor.
            Return New RepositoryItemLookUpEdit
        End Function
        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemLookUpEdit)
            End Get
        End Property
    End Class

    Public Class CheckEdit
        Inherits CheckBox
    End Class

    Public Class PictureEdit
        Inherits PictureBox
        Public ReadOnly Property Properties As New RepositoryItemPictureEdit
        Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
            ' Squeeze and Clip both fall back to Normal here, so a large image is cut off rather
            ' than shrunk as DevExpress does for Squeeze; ShowMenu is ignored.
            SizeMode = If(Properties.SizeMode = PictureSizeMode.Zoom, PictureBoxSizeMode.Zoom, If(Properties.SizeMode = PictureSizeMode.Stretch, PictureBoxSizeMode.StretchImage, PictureBoxSizeMode.Normal))
            MyBase.OnPaint(pe)
        End Sub
    End Class

    ''' <summary>
    ''' A list box that allows selecting several items; replacing an item keeps its selection, and
    ''' setting SelectedIndex selects that item alone.
    ''' </summary>
    Public Class ListBoxControl
        Inherits ListBox
        Implements ISupportInitialize
        Public Sub New()
            ' Extended multiple selection is on from the start here, whereas the DevExpress list
            ' box starts in single selection.
            SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
            IntegralHeight = False
        End Sub
        Protected Overrides Function CreateItemCollection() As ObjectCollection
            Return New ListBoxItemCollection(Me)
        End Function
        Public Shadows Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                ClearSelected()
                If value >= 0 Then SetSelected(value, True)
            End Set
        End Property
        Public Shadows ReadOnly Property Items As ListBoxItemCollection
            Get
                Return CType(MyBase.Items, ListBoxItemCollection)
            End Get
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ListBoxItemCollection
        Inherits ListBox.ObjectCollection
        Private ReadOnly _lista As ListBox
        Public Sub New(ByVal lista As ListBox)
            MyBase.New(lista)
            _lista = lista
        End Sub
        Default Public Shadows Property Item(ByVal index As Integer) As Object
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As Object)
                Dim selezionato As Boolean = _lista.GetSelected(index)
                MyBase.Item(index) = value
                If selezionato Then _lista.SetSelected(index, True)
            End Set
        End Property
    End Class

    Public Class SplitGroupPanel
        Inherits Panel
        Friend Proprietario As SplitContainerControl
        Friend EPrimo As Boolean
        Public Property MinSize As Integer
            Get
                Return If(EPrimo, Proprietario.Divisore.Panel1MinSize, Proprietario.Divisore.Panel2MinSize)
            End Get
            Set(ByVal value As Integer)
                If EPrimo Then Proprietario.Divisore.Panel1MinSize = value Else Proprietario.Divisore.Panel2MinSize = value
            End Set
        End Property
    End Class

    ''' <summary>A split container. Horizontal puts the panels side by side (the default).</summary>
    Public Class SplitContainerControl
        Inherits Panel
        Implements ISupportInitialize
        Friend ReadOnly Divisore As New SplitContainer
        Private _posizione As Integer = -1
        Public ReadOnly Property Panel1 As New SplitGroupPanel With {.Dock = DockStyle.Fill, .EPrimo = True}
        Public ReadOnly Property Panel2 As New SplitGroupPanel With {.Dock = DockStyle.Fill}
        Public Event SplitterMoved As EventHandler

        Public Sub New()
            Panel1.Proprietario = Me
            Panel2.Proprietario = Me
            Divisore.Dock = DockStyle.Fill
            Divisore.Orientation = Orientation.Vertical
            Divisore.Panel1.Controls.Add(Panel1)
            Divisore.Panel2.Controls.Add(Panel2)
            Controls.Add(Divisore)
            AddHandler Divisore.SplitterMoved, Sub(s, e)
                                                   _posizione = Divisore.SplitterDistance
                                                   RaiseEvent SplitterMoved(Me, EventArgs.Empty)
                                               End Sub
        End Sub

        Public Property Horizontal As Boolean
            Get
                Return Divisore.Orientation = Orientation.Vertical
            End Get
            Set(ByVal value As Boolean)
                Divisore.Orientation = If(value, Orientation.Vertical, Orientation.Horizontal)
            End Set
        End Property

        Public Property SplitterPosition As Integer
            Get
                Return If(_posizione >= 0, _posizione, Divisore.SplitterDistance)
            End Get
            Set(ByVal value As Integer)
                _posizione = value
                Applica()
            End Set
        End Property

        ''' <summary>The position is applied once the control is large enough to hold it.</summary>
        Private Sub Applica()
            Dim totale As Integer = If(Horizontal, Divisore.Width, Divisore.Height)
            If _posizione > Divisore.Panel1MinSize AndAlso _posizione < totale - Divisore.Panel2MinSize - Divisore.SplitterWidth Then
                Divisore.SplitterDistance = _posizione
            End If
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If _posizione >= 0 AndAlso Divisore.SplitterDistance <> _posizione Then Applica()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A real message box; returns the button pressed.</summary>
    Public NotInheritable Class XtraMessageBox
        Private Sub New()
        End Sub
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
            ' Shows the standard Windows Forms message box, not a skinned DevExpress dialog.
            Return MessageBox.Show(text, caption, buttons)
        End Function
    End Class

    Public Class NavigatorButton
        Public Property Enabled As Boolean = True
        Public Property Hint As String = ""
    End Class

    Public Class NavigatorCustomButton
        Inherits NavigatorButton
        Public Property Tag As Object
        Public Sub New(ByVal tag As Object)
            Me.Tag = tag
        End Sub
    End Class

    Public Class NavigatorCustomButtons
        Inherits List(Of NavigatorCustomButton)
        Public Shadows Function Add(ByVal tag As Object) As NavigatorCustomButton
            Dim pulsante As New NavigatorCustomButton(tag)
            MyBase.Add(pulsante)
            Return pulsante
        End Function
    End Class

    Public Class NavigatorButtons
        Public ReadOnly Property First As New NavigatorButton
        Public ReadOnly Property PrevPage As New NavigatorButton
        Public ReadOnly Property Prev As New NavigatorButton
        Public ReadOnly Property [Next] As New NavigatorButton
        Public ReadOnly Property NextPage As New NavigatorButton
        Public ReadOnly Property Last As New NavigatorButton
        Public ReadOnly Property Append As New NavigatorButton
        Public ReadOnly Property Remove As New NavigatorButton
        Public ReadOnly Property Edit As New NavigatorButton
        Public ReadOnly Property EndEdit As New NavigatorButton
        Public ReadOnly Property CancelEdit As New NavigatorButton
        Public ReadOnly Property CustomButtons As New NavigatorCustomButtons
    End Class

    Public Class NavigatorBase
        Inherits FlowLayoutPanel
        ''' <summary>
        ''' Button settings are only stored; the panel shows no navigation buttons, and
        ''' DataNavigator does not move through its DataSource, unlike DevExpress navigators.
        ''' </summary>
        Public ReadOnly Property Buttons As New NavigatorButtons
        Public Property ShowToolTips As Boolean
        Public Sub New()
            Height = 24
        End Sub
    End Class

    Public Class DataNavigator
        Inherits NavigatorBase
        Public Property DataSource As Object
    End Class

    Public Class ControlNavigator
        Inherits NavigatorBase
    End Class

End Namespace

Namespace DevExpress.XtraEditors.DXErrorProvider
    Public Enum ErrorType
        None
        [Default]
        Information
        Warning
        Critical
    End Enum

    Public Class ErrorInfo
        Public Property ErrorText As String = ""
        Public Property ErrorType As ErrorType
    End Class

    Public Interface IDXDataErrorInfo
        Sub GetPropertyError(ByVal propertyName As String, ByVal info As ErrorInfo)
        Sub GetError(ByVal info As ErrorInfo)
    End Interface
End Namespace
