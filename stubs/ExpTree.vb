' Stand-in for ExpTree, the shell folder tree control that the program was built with. It is a
' UserControl holding a TreeView over the file system, with only the members that the program
' uses: its root is My Computer, holding the drives; a folder's subfolders are read when it is
' expanded, and selecting a node raises ExpTreeNodeSelected with that node's CShItem.
Imports System.IO

Public Class ExpTree
    Inherits UserControl

    Public Enum StartDir
        Desktop = 0
    End Enum

    Public Event ExpTreeNodeSelected(ByVal pathName As String, ByVal CSI As CShItem)

    Private WithEvents Tree As New TreeView
    Private StartDirectory As StartDir

    Public Sub New()
        Tree.Dock = DockStyle.Fill
        Tree.HideSelection = False
        Controls.Add(Tree)
        Dim Root As TreeNode = NewNode(CShItem.GetCShItem(CShItem.strMyComputer))
        Tree.Nodes.Add(Root)
        Fill(Root)
        Root.Expand()
    End Sub

    ''' <summary>
    ''' Kept for the designer; the tree always starts at My Computer.
    ''' </summary>
    Public Property StartUpDirectory() As StartDir
        Get
            Return StartDirectory
        End Get
        Set(ByVal value As StartDir)
            StartDirectory = value
        End Set
    End Property

    Public Property ShowRootLines() As Boolean
        Get
            Return Tree.ShowRootLines
        End Get
        Set(ByVal value As Boolean)
            Tree.ShowRootLines = value
        End Set
    End Property

    Public Property AllowFolderRename() As Boolean
        Get
            Return Tree.LabelEdit
        End Get
        Set(ByVal value As Boolean)
            Tree.LabelEdit = value
        End Set
    End Property

    Public ReadOnly Property SelectedItem() As CShItem
        Get
            If Tree.SelectedNode Is Nothing Then Return Nothing
            Return Tree.SelectedNode.Tag
        End Get
    End Property

    ''' <summary>
    ''' Opens the tree down to the folder and selects it, which raises ExpTreeNodeSelected.
    ''' Returns False, selecting nothing, when there is no such folder.
    ''' </summary>
    Public Function ExpandANode(ByVal newPath As String) As Boolean
        If String.IsNullOrEmpty(newPath) OrElse Not Directory.Exists(newPath) Then Return False
        Dim Target As String = CShItem.GetCShItem(newPath).Path
        Dim Node As TreeNode = Tree.Nodes(0)
        Do Until CType(Node.Tag, CShItem).Path = Target
            Fill(Node)
            Node.Expand()
            Dim NextNode As TreeNode = Nothing
            For Each Child As TreeNode In Node.Nodes
                Dim ChildPath As String = CType(Child.Tag, CShItem).Path
                If Not ChildPath.EndsWith(Path.DirectorySeparatorChar) Then ChildPath &= Path.DirectorySeparatorChar
                If (Target & Path.DirectorySeparatorChar).StartsWith(ChildPath) Then NextNode = Child
            Next
            If NextNode Is Nothing Then Return False
            Node = NextNode
        Loop
        Tree.SelectedNode = Node
        Node.EnsureVisible()
        Return True
    End Function

    Private Function NewNode(ByVal Item As CShItem) As TreeNode
        Dim Node As New TreeNode(Item.DisplayName)
        Node.Tag = Item
        ' An empty child gives every folder its expand button until it is read.
        Node.Nodes.Add(New TreeNode)
        Return Node
    End Function

    Private Sub Fill(ByVal Node As TreeNode)
        If Node.Nodes.Count <> 1 OrElse Node.Nodes(0).Tag IsNot Nothing Then Exit Sub
        Node.Nodes.Clear()
        Dim Folders As ArrayList = CType(Node.Tag, CShItem).GetDirectories(True)
        Folders.Sort()
        For Each Item As CShItem In Folders
            Node.Nodes.Add(NewNode(Item))
        Next
    End Sub

    Private Sub Tree_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles Tree.BeforeExpand
        Fill(e.Node)
    End Sub

    Private Sub Tree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles Tree.AfterSelect
        Dim Item As CShItem = e.Node.Tag
        RaiseEvent ExpTreeNodeSelected(Item.Path, Item)
    End Sub
End Class
