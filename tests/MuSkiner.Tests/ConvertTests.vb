Imports System.IO

Public Class ConvertTests

    <Fact>
    Public Sub PreviewShowsOneSelectedImageOnly()
        Dim Folder As String = NewFolder()
        WriteImage(Folder, "a.OZJ")
        WriteImage(Folder, "b.OZB")
        File.WriteAllText(Path.Combine(Folder, "c.txt"), "text")
        Using Form As MuSkiner = Open()
            Dim Pic As PictureBox = Find(Of PictureBox)(Form, "Pic")
            ' Both Mu files must decode to the 20 x 10 image behind their copied header bytes.
            For Each Name As String In {"a.OZJ", "b.OZB"}
                SelectItems(Form, Name)
                Assert.Equal(New Size(20, 10), Pic.Image.Size)
            Next
            SelectItems(Form, "c.txt")
            Assert.Null(Pic.Image)
            ' b.OZB is shown alone first, so the two-file selection must clear a preview that was
            ' there; c.txt above shows that a non-image clears it too.
            SelectItems(Form, "b.OZB")
            SelectItems(Form, "a.OZJ", "b.OZB")
            Assert.Null(Pic.Image)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewShowsTheOwnPixelsOfTgaAndOzt()
        Dim Folder As String = NewFolder()
        WriteImage(Folder, "a.TGA")
        WriteImage(Folder, "b.OZT")
        Using Form As MuSkiner = Open()
            For Each Name As String In {"a.TGA", "b.OZT"}
                SelectItems(Form, Name)
                Dim Image As Bitmap = Find(Of PictureBox)(Form, "Pic").Image
                Assert.Equal(New Size(20, 10), Image.Size)
                ' TGA is lossless, so pixels are compared exactly: (0,0) and (19,0) end the first
                ' row and (3,9) lies in the last, so a flipped or mirrored read fails;
                ' Pixel(19,0), for instance, is red 228, green 0, blue 105.
                For Each Point As Point In {New Point(0, 0), New Point(19, 0), New Point(3, 9), New Point(11, 6)}
                    Assert.Equal(Pixel(Point.X, Point.Y).ToArgb, Image.GetPixel(Point.X, Point.Y).ToArgb)
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ConvertDropsOrCopiesTheHeaderBesideTheSource()
        ' NewFolder sets both directions to ConSame, so each output is written beside its source
        ' with no question asked.
        Dim Folder As String = NewFolder()
        Dim Source As New Dictionary(Of String, Byte())
        For Each Name As String In {"m.OZJ", "t.OZT", "b.OZB", "j.JPG", "g.TGA", "p.BMP"}
            Source(Name) = WriteImage(Folder, Name)
        Next
        Using Form As MuSkiner = Open()
            SelectItems(Form, Source.Keys.ToArray)
            Find(Of Button)(Form, "BConvert").PerformClick()
            ' m.OZJ is the JPEG behind 24 copied bytes, so dropping those 24 must give exactly the
            ' JPEG; OZT and OZB drop 4.
            Assert.Equal(Source("m.OZJ").Skip(24), File.ReadAllBytes(Path.Combine(Folder, "m.jpg")))
            Assert.Equal(Source("t.OZT").Skip(4), File.ReadAllBytes(Path.Combine(Folder, "t.tga")))
            Assert.Equal(Source("b.OZB").Skip(4), File.ReadAllBytes(Path.Combine(Folder, "b.bmp")))
            ' The other way, the image's first 24 (JPG) or 4 (TGA, BMP) bytes are copied in front
            ' of the whole file.
            Assert.Equal(Joined(Source("j.JPG").Take(24), Source("j.JPG")), File.ReadAllBytes(Path.Combine(Folder, "j.OZJ")))
            Assert.Equal(Joined(Source("g.TGA").Take(4), Source("g.TGA")), File.ReadAllBytes(Path.Combine(Folder, "g.OZT")))
            Assert.Equal(Joined(Source("p.BMP").Take(4), Source("p.BMP")), File.ReadAllBytes(Path.Combine(Folder, "p.OZB")))
            ' Six sources plus six outputs: the list is read again after converting.
            Assert.Equal(12, Names(Form).Length)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertToTheSettingsFoldersAndBackGivesTheOriginal()
        Dim Folder As String = NewFolder()
        ' Folder paths in both settings send each conversion into that folder instead of beside
        ' the source.
        Dim MuFolder As String = Directory.CreateDirectory(Path.Combine(Folder, "Mu")).FullName
        Dim ImgFolder As String = Directory.CreateDirectory(Path.Combine(Folder, "Img")).FullName
        Setting("ImgToMu", MuFolder)
        Setting("MuToImg", ImgFolder)
        Dim Original As Byte() = WriteImage(Folder, "tex.JPG")
        Using Form As MuSkiner = Open()
            SelectItems(Form, "tex.JPG")
            ' Enter converts the selected JPG into MuFolder; ExpandANode then selects that folder
            ' in the tree, which lists it so tex.OZJ can be picked.
            Raise(List(Form), "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Find(Of ExpTree)(Form, "ExpTree1").ExpandANode(MuFolder)
            SelectItems(Form, "tex.OZJ")
            RightClick(Form).Items("TConvert").PerformClick()
        End Using
        ' Checked after the window is closed: adding the 24 header bytes and dropping them again
        ' must leave the JPEG unchanged byte for byte.
        Assert.Equal(Original, File.ReadAllBytes(Path.Combine(ImgFolder, "tex.jpg")))
    End Sub

    <Fact>
    Public Sub ContextMenuOffersWhatTheFileTypeAllows()
        Dim Folder As String = NewFolder()
        For Each Name As String In {"a.JPG", "b.PNG", "c.OZT"}
            WriteImage(Folder, Name)
        Next
        File.WriteAllText(Path.Combine(Folder, "d.txt"), "text")
        Using Form As MuSkiner = Open()
            Dim Shown As New List(Of String)
            For Each Name As String In {"a.JPG", "b.PNG", "c.OZT", "d.txt"}
                SelectItems(Form, Name)
                Dim Menu As ContextMenuStrip = RightClick(Form)
                If Menu Is Nothing Then
                    Shown.Add(Name & ": none")
                Else
                    ' Only items left Available count, so the names show which entries the menu
                    ' offers for that file.
                    Shown.Add(Name & ":" & String.Concat(From Item As ToolStripItem In Menu.Items Where Item.Available Select " " & Item.Name))
                End If
            Next
            ' A JPG can be opened or converted, a PNG only opened, an OZT converted or converted
            ' and opened, and a non-image gets no menu at all.
            Assert.Equal({"a.JPG: TOpen TConvert", "b.PNG: TOpen", "c.OZT: TConvert TConvertAndOpen", "d.txt: none"}, Shown.ToArray)
        End Using
    End Sub
End Class
