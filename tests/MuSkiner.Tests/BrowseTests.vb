Imports System.IO

Public Class BrowseTests

    <Fact>
    Public Sub StartListsTheStartFolderInTheStoredLanguage()
        ' NewFolder points StartFolder at this empty folder in English, and the Language written
        ' afterwards is already stored when Open builds the window, so the Portuguese labels
        ' checked below must come from it.
        Dim Folder As String = NewFolder()
        ' Ten zero bytes are enough, since only the file's name has to be listed.
        File.WriteAllBytes(Path.Combine(Folder, "tex.OZJ"), New Byte(9) {})
        Setting("Language", "Portuguese")
        Using Form As MuSkiner = Open()
            Assert.Equal(Folder, Find(Of TextBox)(Form, "DirectFolder").Text)
            Assert.Equal({"tex.OZJ"}, Names(Form))
            Assert.Equal("Converter", Find(Of Button)(Form, "BConvert").Text)
            Assert.Equal("Nome", List(Form).Columns(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub FirstStartMakesTheSettingsKey()
        ' Under a fresh HOME, mono starts with an empty registry, so the program finds no settings
        ' key and its Startup handler writes the defaults into values.xml.
        Dim Home As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "MuSkinerHome" & Guid.NewGuid.ToString("N"))).FullName
        Dim Start As New Diagnostics.ProcessStartInfo("mono", """" & GetType(MuSkiner).Assembly.Location & """")
        Start.UseShellExecute = False
        Start.EnvironmentVariables("HOME") = Home
        Dim Values As String = Path.Combine(Home, ".mono", "registry", "CurrentUser", "software", "mu skiner", "values.xml")
        Using Program As Diagnostics.Process = Diagnostics.Process.Start(Start)
            ' Up to 300 waits of 100 ms, ending once Language, the last value the handler writes,
            ' is in the file; the still-open window is then killed.
            For Wait As Integer = 1 To 300
                If File.Exists(Values) AndAlso File.ReadAllText(Values).Contains("Language") Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Program.Kill()
        End Using
        Dim Text As String = File.ReadAllText(Values)
        ' The expected StartFolder text is Home itself, and one ">Ask<" stands for both conversion
        ' settings.
        For Each Expected As String In {"""StartFolder""", "type=""string"">" & Home & "<", ">False<", """MuToImg""", """ImgToMu""", ">Ask<", ">English<"}
            Assert.Contains(Expected, Text)
        Next
    End Sub

    <Fact>
    Public Sub BrowseListsSizesAndTypesAndFiltersMuFiles()
        Dim Folder As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(Folder, "Data"))
        ' 415 bytes must show as "415 Bytes" and 3618 bytes as "4 KB" (3618 / 1024 is about 3.5);
        ' the folder row has an empty size, and rows come sorted by name regardless of case.
        File.WriteAllBytes(Path.Combine(Folder, "small.txt"), New Byte(414) {})
        File.WriteAllBytes(Path.Combine(Folder, "big.ozt"), New Byte(3617) {})
        Using Form As MuSkiner = Open()
            Dim Rows = From Item As ListViewItem In List(Form).Items Select Item.Text & "|" & Item.SubItems(1).Text & "|" & Item.SubItems(2).Text
            Assert.Equal({"big.ozt|4 KB|OZT File", "Data||File Folder", "small.txt|415 Bytes|TXT File"}, Rows.ToArray)
        End Using
        ' Only small.txt drops out: the folder stays, and the lowercase .ozt still counts as a Mu
        ' file.
        Setting("ShowOnlyMuFiles", "True")
        Using Form As MuSkiner = Open()
            Assert.Equal({"big.ozt", "Data"}, Names(Form))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickingAFolderOpensIt()
        Dim Folder As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(Folder, "Data", "Inner"))
        Using Form As MuSkiner = Open()
            SelectItems(Form, "Data")
            ' Data was selected just before, so the double click acts on it.
            Raise(List(Form), "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
            Assert.Equal(Path.Combine(Folder, "Data"), Find(Of TextBox)(Form, "DirectFolder").Text)
            Assert.Equal({"Inner"}, Names(Form))
        End Using
    End Sub
End Class
