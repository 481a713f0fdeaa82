' Stand-in for DevExpress XtraTab, XtraGrid and XtraScheduler: only the members that the
' project's files call. Tabs are Windows Forms tabs; a grid view and a scheduler keep the options
' the project sets and write them to / read them from an XML layout file with the view's name.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq

Namespace DevExpress.XtraTab
    Public Class XtraTabPage
        Inherits TabPage
    End Class

    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize
        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(ByVal value As XtraTabPage)
                SelectedTab = value
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.Utils
    ''' <summary>Writes the Options… objects of a view (their simple properties) and its name.</summary>
    Friend Module PersistenzaLayout
        Friend Sub Salva(ByVal oggetto As Object, ByVal nome As String, ByVal file As String)
            Dim radice As New XElement("Layout", New XAttribute("Name", If(nome, "")))
            For Each p As PropertyInfo In oggetto.GetType.GetProperties().Where(Function(x) x.Name.StartsWith("Options"))
                Dim opzioni As Object = p.GetValue(oggetto, Nothing)
                Dim elemento As New XElement(p.Name)
                For Each o As PropertyInfo In opzioni.GetType.GetProperties().Where(Function(x) x.CanWrite)
                    elemento.Add(New XElement(o.Name, Convert.ToString(o.GetValue(opzioni, Nothing), Globalization.CultureInfo.InvariantCulture)))
                Next
                radice.Add(elemento)
            Next
            radice.Save(file)
        End Sub

        Friend Function Carica(ByVal oggetto As Object, ByVal file As String) As String
            Dim radice As XElement = XElement.Load(file)
            For Each elemento As XElement In radice.Elements
                Dim p As PropertyInfo = oggetto.GetType.GetProperty(elemento.Name.LocalName)
                If p Is Nothing Then Continue For
                Dim opzioni As Object = p.GetValue(oggetto, Nothing)
                For Each valore As XElement In elemento.Elements
                    Dim o As PropertyInfo = opzioni.GetType.GetProperty(valore.Name.LocalName)
                    If o Is Nothing OrElse Not o.CanWrite Then Continue For
                    If o.PropertyType.IsEnum Then
                        o.SetValue(opzioni, [Enum].Parse(o.PropertyType, valore.Value), Nothing)
                    Else
                        o.SetValue(opzioni, Convert.ChangeType(valore.Value, o.PropertyType, Globalization.CultureInfo.InvariantCulture), Nothing)
                    End If
                Next
            Next
            Return CStr(radice.Attribute("Name"))
        End Function
    End Module

    Public Class OptionsLayoutBase
        Public Property LayoutVersion As String = ""
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Enum NewItemRowPosition
        None
        Top
        Bottom
    End Enum

    Public Class GridOptionsView
        Public Property ColumnAutoWidth As Boolean = True
        Public Property NewItemRowPosition As NewItemRowPosition
        Public Property ShowAutoFilterRow As Boolean
    End Class

    Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Public Class GridView
        Inherits Component
        Public Property Name As String = ""
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsLayout As New DevExpress.Utils.OptionsLayoutBase

        ''' <summary>
        ''' Only the view's name and the writable properties of its Options objects are written, in
        ''' this stub's own XML shape; DevExpress layouts also hold columns, sorting and grouping,
        ''' and its layout files use a different structure.
        ''' </summary>
        Public Sub SaveLayoutToXml(ByVal xmlFile As String)
            DevExpress.Utils.PersistenzaLayout.Salva(Me, Name, xmlFile)
        End Sub

        Public Sub RestoreLayoutFromXml(ByVal xmlFile As String)
            Name = DevExpress.Utils.PersistenzaLayout.Carica(Me, xmlFile)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid
    Public Class GridControl
        Inherits DataGridView
        Public ReadOnly Property RepositoryItems As New DevExpress.XtraEditors.Repository.RepositoryItemCollection
    End Class
End Namespace

Namespace DevExpress.XtraScheduler
    ''' <summary>
    ''' A plain month calendar: it shows no appointments or scheduler views, unlike the DevExpress
    ''' scheduler.
    ''' </summary>
    Public Class SchedulerControl
        Inherits MonthCalendar
        Public ReadOnly Property OptionsLayout As New DevExpress.Utils.OptionsLayoutBase

        Public Sub SaveLayoutToXml(ByVal xmlFile As String)
            DevExpress.Utils.PersistenzaLayout.Salva(Me, Name, xmlFile)
        End Sub

        Public Sub RestoreLayoutFromXml(ByVal xmlFile As String)
            Name = DevExpress.Utils.PersistenzaLayout.Carica(Me, xmlFile)
        End Sub
    End Class
End Namespace
