' Stand-in for LogicNP's folder and file browsing controls: only the members that the project's
' files call. FolderView is the folder tree of this machine; choosing a folder lists its files in
' the FileView its FileView property names. Dragging an item of the FileView raises
' FileViewDragStart and drags its path as a file drop.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms

Namespace LogicNP.FileViewControl

    Public Class FileViewDragStartEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub FileViewDragStartEventHandler(ByVal sender As Object, ByVal e As FileViewDragStartEventArgs)

    Public Class FileViewItem
        Public ReadOnly Property Path As String
        Public Sub New(ByVal percorso As String)
            Path = percorso
        End Sub
    End Class

    Public Class FileView
        Inherits ListView
        Public Property ShowHiddenItems As Boolean
        Public Property ShowSpecialFolders As Boolean
        Public Event FileViewDragStart As FileViewDragStartEventHandler

        Public Sub New()
            View = System.Windows.Forms.View.Details
            Columns.Add("Nome", 260)
            Columns.Add("Dimensione", 90, HorizontalAlignment.Right)
            Columns.Add("Modificato", 140)
            FullRowSelect = True
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        ''' <summary>The first selected item, or an item with an empty path when none is selected.</summary>
        Public ReadOnly Property FirstSelectedItem As FileViewItem
            Get
                If SelectedItems.Count = 0 Then Return New FileViewItem("")
                Return New FileViewItem(CStr(SelectedItems(0).Tag))
            End Get
        End Property

        Friend Sub MostraCartella(ByVal cartella As String)
            BeginUpdate()
            Items.Clear()
            Try
                ' Only files are listed here, with no subfolders. LogicNP's FileView lists folders
                ' along with files, as Explorer does.
                For Each percorso As String In Directory.GetFiles(cartella).OrderBy(Function(f) f, StringComparer.OrdinalIgnoreCase)
                    Dim info As New FileInfo(percorso)
                    If Not ShowHiddenItems AndAlso (info.Name.StartsWith(".") OrElse (info.Attributes And FileAttributes.Hidden) <> 0) Then Continue For
                    Dim voce As New ListViewItem(New String() {info.Name, info.Length.ToString("N0"), info.LastWriteTime.ToString("g")})
                    voce.Tag = percorso
                    Items.Add(voce)
                Next
            Catch ex As UnauthorizedAccessException
            Catch ex As IOException
            End Try
            EndUpdate()
        End Sub

        Protected Overrides Sub OnItemDrag(ByVal e As ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            Dim argomenti As New FileViewDragStartEventArgs
            RaiseEvent FileViewDragStart(Me, argomenti)
            If SelectedItems.Count = 0 Then Return
            Dim percorsi As String() = SelectedItems.Cast(Of ListViewItem).Select(Function(v) CStr(v.Tag)).ToArray
            DoDragDrop(New DataObject(DataFormats.FileDrop, percorsi), DragDropEffects.Copy)
        End Sub
    End Class

End Namespace

Namespace LogicNP.FolderViewControl

    ''' <summary>The folder tree: the root folder and the home folder, each opened on demand.</summary>
    Public Class FolderView
        Inherits TreeView
        Public Property FileView As LogicNP.FileViewControl.FileView
        Public Property ExpandSelectedNode As Boolean
        Public Property ShowHiddenObjects As Boolean
        Public Property ShowSpecialFolders As Boolean

        Public Property HasLinesAtRoot As Boolean
            Get
                Return ShowRootLines
            End Get
            Set(ByVal value As Boolean)
                ShowRootLines = value
            End Set
        End Property

        Public Sub New()
            HideSelection = False
            ' Only the current drive's root and the home folder are shown, and ShowSpecialFolders
            ' is never read. LogicNP's FolderView shows the shell namespace with its special
            ' folders.
            Nodes.Add(CreaNodo(Path.GetPathRoot(Environment.CurrentDirectory), Path.GetPathRoot(Environment.CurrentDirectory)))
            Dim casa As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
            If Directory.Exists(casa) Then Nodes.Add(CreaNodo(casa, casa))
        End Sub

        Private Shared Function CreaNodo(ByVal testo As String, ByVal percorso As String) As TreeNode
            Dim nodo As New TreeNode(testo) With {.Tag = percorso}
            nodo.Nodes.Add(New TreeNode(""))
            Return nodo
        End Function

        Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
            MyBase.OnBeforeExpand(e)
            If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Tag Is Nothing Then
                e.Node.Nodes.Clear()
                Try
                    For Each cartella As String In Directory.GetDirectories(CStr(e.Node.Tag)).OrderBy(Function(d) d, StringComparer.OrdinalIgnoreCase)
                        Dim nome As String = Path.GetFileName(cartella)
                        If Not ShowHiddenObjects AndAlso nome.StartsWith(".") Then Continue For
                        e.Node.Nodes.Add(CreaNodo(nome, cartella))
                    Next
                Catch ex As UnauthorizedAccessException
                Catch ex As IOException
                End Try
            End If
        End Sub

        Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            If ExpandSelectedNode Then e.Node.Expand()
            If FileView IsNot Nothing Then FileView.MostraCartella(CStr(e.Node.Tag))
        End Sub
    End Class

End Namespace
