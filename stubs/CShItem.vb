' Stand-in for CShItem, the shell item class that came with the ExpTree folder tree control. It is
' not the shell's item: it reads the file system itself, with only the members that the program
' calls. My Computer holds the drives; every other item is a drive, a folder or a file.
Imports System.IO

Public Class CShItem
    Implements IComparable

    Public Shared strMyComputer As String = "My Computer"

    Private ItemPath, ItemName, ItemType As String
    Private ItemLength As Long
    Private Folder, Disk, FileSystem As Boolean

    Private Sub New(ByVal FullPath As String, ByVal Name As String, ByVal TypeText As String)
        ItemPath = FullPath
        ItemName = Name
        ItemType = TypeText
    End Sub

    ''' <summary>
    ''' The item for a drive, folder or file path, or for My Computer when given strMyComputer.
    ''' </summary>
    Public Shared Function GetCShItem(ByVal ItemPath As String) As CShItem
        If ItemPath = strMyComputer Then
            Dim Computer As New CShItem(strMyComputer, strMyComputer, "System Folder")
            Computer.Folder = True
            Return Computer
        End If
        Dim FullPath As String = IO.Path.GetFullPath(ItemPath)
        Dim Root As String = IO.Path.GetPathRoot(FullPath)
        If FullPath.Length > Root.Length Then FullPath = FullPath.TrimEnd(IO.Path.DirectorySeparatorChar)
        Dim Item As CShItem
        If FullPath = Root Then
            Item = New CShItem(FullPath, FullPath, "Local Disk")
            Item.Disk = True
            Item.Folder = True
        ElseIf Directory.Exists(FullPath) Then
            Item = New CShItem(FullPath, IO.Path.GetFileName(FullPath), "File Folder")
            Item.Folder = True
        Else
            Dim Extension As String = IO.Path.GetExtension(FullPath).TrimStart("."c).ToUpper
            Item = New CShItem(FullPath, IO.Path.GetFileName(FullPath), (Extension & " File").Trim)
            Item.ItemLength = New FileInfo(FullPath).Length
        End If
        Item.FileSystem = True
        Return Item
    End Function

    Public ReadOnly Property Path() As String
        Get
            Return ItemPath
        End Get
    End Property

    Public ReadOnly Property DisplayName() As String
        Get
            Return ItemName
        End Get
    End Property

    Public ReadOnly Property TypeName() As String
        Get
            Return ItemType
        End Get
    End Property

    Public ReadOnly Property Length() As Long
        Get
            Return ItemLength
        End Get
    End Property

    Public ReadOnly Property IsFolder() As Boolean
        Get
            Return Folder
        End Get
    End Property

    Public ReadOnly Property IsDisk() As Boolean
        Get
            Return Disk
        End Get
    End Property

    Public ReadOnly Property IsFileSystem() As Boolean
        Get
            Return FileSystem
        End Get
    End Property

    ''' <summary>
    ''' The drives under My Computer, else the subfolders. Both are read anew from the disk on
    ''' every call, so doRefresh changes nothing.
    ''' </summary>
    Public Function GetDirectories(ByVal doRefresh As Boolean) As ArrayList
        If ItemPath = strMyComputer Then Return Items(Directory.GetLogicalDrives())
        Return Items(Directory.GetDirectories(ItemPath))
    End Function

    Public Function GetFiles() As ArrayList
        Return Items(Directory.GetFiles(ItemPath))
    End Function

    Private Shared Function Items(ByVal Paths As String()) As ArrayList
        Dim List As New ArrayList(Paths.Length)
        For Each ItemPath As String In Paths
            List.Add(GetCShItem(ItemPath))
        Next
        Return List
    End Function

    ''' <summary>
    ''' Items sort by their display name, ignoring case.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Return String.Compare(ItemName, CType(obj, CShItem).DisplayName, StringComparison.OrdinalIgnoreCase)
    End Function
End Class
