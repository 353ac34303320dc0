Imports System.IO
Imports System.Reflection

''' <summary>
''' Drives the program's window as a user would: through its named controls, and through the
''' protected On... methods that a mouse or key raises.
''' </summary>
Public Module Window

    Public Sub Setting(ByVal Name As String, ByVal Value As String)
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\Mu Skiner").SetValue(Name, Value)
    End Sub

    Public Function Setting(ByVal Name As String) As String
        Return My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue(Name)
    End Function

    ''' <summary>
    ''' A new empty folder, and the settings a test starts from: English, all files shown, and
    ''' the window opening on that folder.
    ''' </summary>
    Public Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "MuSkinerTest" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Folder)
        Setting("StartFolder", Folder)
        Setting("Language", "English")
        Setting("ShowOnlyMuFiles", "False")
        Setting("MuToImg", "ConSame")
        Setting("ImgToMu", "ConSame")
        Return Folder
    End Function

    Public Function Open() As MuSkiner
        Dim Form As New MuSkiner
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

    Public Function Find(Of T As Control)(ByVal Form As Control, ByVal Name As String) As T
        Return CType(Form.Controls.Find(Name, True)(0), T)
    End Function

    Public Function List(ByVal Form As MuSkiner) As ListView
        Return Find(Of ListView)(Form, "ListaItems")
    End Function

    Public Function Names(ByVal Form As MuSkiner) As String()
        Return (From Item As ListViewItem In List(Form).Items Select Item.Text).ToArray
    End Function

    ''' <summary>
    ''' Selects exactly the items with these names, as a click and Ctrl+clicks would.
    ''' </summary>
    Public Sub SelectItems(ByVal Form As MuSkiner, ByVal ParamArray ItemNames As String())
        For Each Item As ListViewItem In List(Form).Items
            Item.Selected = ItemNames.Contains(Item.Text)
        Next
        Application.DoEvents()
    End Sub

    Public Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        Target.GetType.GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, New Object() {Args})
    End Sub

    ''' <summary>
    ''' Right-clicks the list, and returns the context menu it then has.
    ''' </summary>
    Public Function RightClick(ByVal Form As MuSkiner) As ContextMenuStrip
        Raise(List(Form), "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        Return List(Form).ContextMenuStrip
    End Function

    Public Function MenuItem(ByVal Form As MuSkiner, ByVal Name As String) As ToolStripMenuItem
        Dim Items As ToolStripItemCollection = Form.MainMenuStrip.Items
        If Not Items.ContainsKey(Name) Then Items = CType(Items("MLanguage"), ToolStripMenuItem).DropDownItems
        Return CType(Items(Name), ToolStripMenuItem)
    End Function
End Module

Public Module Files

    ''' <summary>
    ''' Writes a 20 x 10 image whose pixel (x, y) is Pixel(x, y), and returns the file's bytes. A Mu
    ''' file holds the image behind a copy of its first 24 (OZJ) or 4 bytes. The format comes from the
    ''' extension: TGA is written by hand, uncompressed; OZJ holds a JPEG, OZT a TGA, OZB a BMP.
    ''' </summary>
    Public Function WriteImage(ByVal Folder As String, ByVal Name As String) As Byte()
        Dim Extension As String = IO.Path.GetExtension(Name).ToUpper
        Dim Bytes As Byte()
        If Extension = ".TGA" Or Extension = ".OZT" Then
            Dim Tga As New List(Of Byte)({0, 0, 2, 0, 0, 0, 0, 0, 0, 0, 0, 0, 20, 0, 10, 0, 24, 32})
            For Y As Integer = 0 To 9
                For X As Integer = 0 To 19
                    Dim Colour As Color = Pixel(X, Y)
                    Tga.AddRange({Colour.B, Colour.G, Colour.R})
                Next
            Next
            Bytes = Tga.ToArray
        Else
            Using Image As New Bitmap(20, 10), Stream As New IO.MemoryStream
                For Y As Integer = 0 To 9
                    For X As Integer = 0 To 19
                        Image.SetPixel(X, Y, Pixel(X, Y))
                    Next
                Next
                Image.Save(Stream, If(Extension = ".BMP" Or Extension = ".OZB", Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Jpeg))
                Bytes = Stream.ToArray
            End Using
        End If
        If Extension.StartsWith(".OZ") Then Bytes = Joined(Bytes.Take(If(Extension = ".OZJ", 24, 4)), Bytes)
        IO.File.WriteAllBytes(IO.Path.Combine(Folder, Name), Bytes)
        Return Bytes
    End Function

    Public Function Pixel(ByVal X As Integer, ByVal Y As Integer) As Color
        Return Color.FromArgb(X * 12, Y * 25, 200 - X * 5)
    End Function

    Public Function Joined(ByVal First As IEnumerable(Of Byte), ByVal Second As IEnumerable(Of Byte)) As Byte()
        Return First.Concat(Second).ToArray
    End Function
End Module

Public Module OptionsWindow

    ''' <summary>
    ''' Clicks the Options menu and returns the window it shows.
    ''' </summary>
    Public Function ShowOptions(ByVal Form As MuSkiner) As Options
        MenuItem(Form, "MOptions").PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of Options).Single
    End Function

    Public Sub Click(ByVal Window As Options, ByVal Name As String)
        Raise(Find(Of Control)(Window, Name), "OnClick", EventArgs.Empty)
    End Sub
End Module
