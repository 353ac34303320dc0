' A folder browser form that previews images and converts files between .OZJ/.OZT/.OZB and
' .jpg/.tga/.bmp. A conversion adds or strips a fixed-size leading header: 24 bytes for the JPEG
' pair and 4 bytes for the other two. The tree control picks a folder, and
' ExpTree1_ExpTreeNodeSelected fills ListaItems, tagging each row with its CShItem; the other
' handlers read those tags. Every setting (start folder, language, target folders for each
' direction, Mu-only filter) is read from HKCU\Software\Mu Skiner on each use, so Options changes
' apply at once. After converting or deleting, the handlers call the listing handler directly to
' re-list the affected folder.
Imports System.IO

Public Class MuSkiner

    ''' <summary>
    ''' Every registry read in this form assumes the Software\Mu Skiner key exists; OpenSubKey
    ''' returns Nothing when it does not, and the chained GetValue call then fails.
    ''' </summary>
    Private Sub MuSkiner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens the tree at the saved start folder, which in turn fills the list through the
        ' tree's selection handler.
        ExpTree1.ExpandANode(My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("StartFolder"))
        ' Clicking the matching menu item reuses its handler to relabel the form, which writes the
        ' same Language value back. Any other stored value leaves the designer's captions in
        ' place.
        If My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "Portuguese" Then
            MPortuguese.PerformClick()
        ElseIf My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "Spanish" Then
            MSpanish.PerformClick()
        ElseIf My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "English" Then
            MEnglish.PerformClick()
        End If
    End Sub

    Private Sub MOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MOptions.Click
        Options.Show()
    End Sub

    ''' <summary>
    ''' End stops the process at once, without raising the form's closing events.
    ''' </summary>
    Private Sub BExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BExit.Click
        End
    End Sub

    ''' <summary>
    ''' Delete removes the selected files after a confirmation in the saved language, and Enter
    ''' converts the selection through the Convert button. The parent folder is worked out on every
    ''' key release, before the key is checked.
    ''' </summary>
    Private Sub ListaItems_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListaItems.KeyUp
        If Not IsNothing(ListaItems.SelectedItems) Then
            If ListaItems.SelectedItems.Count < 1 Then
                Exit Sub
            End If

            Dim CSI As CShItem = ListaItems.SelectedItems(0).Tag
            ' Taken before deletion so the folder can be re-listed afterwards. A drive has no parent,
            ' so My Computer, which lists it, is re-listed instead.
            Dim ParentFolder As String = If(Directory.GetParent(CSI.Path)?.ToString, CShItem.strMyComputer)

            If e.KeyCode = Keys.Delete Then
                ' Nothing gives the enum its zero value, which is not Yes, so an unknown saved
                ' language shows no prompt and deletes nothing.
                Dim response As MsgBoxResult = Nothing
                If My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "Portuguese" Then
                    response = MsgBox("Tem a certeza que quer eliminar os ficheiros selecionados?", MsgBoxStyle.YesNo)
                ElseIf My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "Spanish" Then
                    response = MsgBox("¿Eres seguro tú deseas suprimir los archivos seleccionados?", MsgBoxStyle.YesNo)
                ElseIf My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "English" Then
                    response = MsgBox("Are you sure you want to delete the selected files?", MsgBoxStyle.YesNo)
                End If

                If response = MsgBoxResult.Yes Then
                    Dim A As Short
                    Dim Item As CShItem

                    ' Each selected row is looked up through its Tag, so the rows must still be
                    ' the ones the listing handler built.
                    For A = 0 To ListaItems.SelectedItems.Count - 1 Step 1
                        Item = ListaItems.SelectedItems(A).Tag
                        ' Files are deleted directly and do not go to the Recycle Bin. Folders and
                        ' drives are left.
                        If Not Item.IsFolder Then File.Delete(Item.Path)
                    Next A

                    ' The re-list rebuilds the rows from disk, so deleted files drop out and the
                    ' selection is cleared.
                    Dim Parent As CShItem = CShItem.GetCShItem(ParentFolder)
                    ExpTree1_ExpTreeNodeSelected(ParentFolder, Parent)
                End If
            End If

            ' Enter is handled apart from Delete, so it converts the selection even when Delete
            ' was not pressed.
            If e.KeyCode = Keys.Enter Then
                BConvert.PerformClick()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds a target path with no extension for each Mu or image file and lets Convert append the
    ''' new one. For one file the folder setting is applied directly. For several, each kind asks
    ''' for its folder at most once.
    ''' </summary>
    Private Sub BConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BConvert.Click
        If Not IsNothing(ListaItems.SelectedItems) Then
            If ListaItems.SelectedItems.Count < 1 Then
                Exit Sub
            End If

            ' Each value is "ConSame" (beside the source), "Ask" (folder dialog), or any other
            ' string, which is used as the target folder path.
            Dim MuToImg As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("MuToImg")
            Dim ImgToMu As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("ImgToMu")
            Dim NewPath As String = Nothing

            ' Only the six convertible extensions do anything here; any other single selection,
            ' including a folder, returns with no conversion and no re-list.
            If ListaItems.SelectedItems.Count = 1 Then
                Dim CSI As CShItem = ListaItems.SelectedItems(0).Tag
                Dim extension As String = Path.GetExtension(CSI.Path).ToUpper
                If extension = ".OZJ" Or extension = ".OZT" Or extension = ".OZB" Then
                    If MuToImg = "ConSame" Then
                        ' Example: C:\skins\logo.OZJ with ConSame gives C:\skins\logo, which
                        ' Convert writes as C:\skins\logo.jpg.
                        NewPath = Path.GetDirectoryName(CSI.Path) & "\" & Path.GetFileNameWithoutExtension(CSI.Path)
                    ElseIf MuToImg = "Ask" Then
                        Dim DFR As Windows.Forms.DialogResult = FolderBrowser.ShowDialog
                        If DFR = DialogResult.OK Then
                            NewPath = FolderBrowser.SelectedPath & "\" & Path.GetFileNameWithoutExtension(CSI.Path)
                        End If
                    ElseIf MuToImg <> "ConSame" And MuToImg <> "Ask" Then
                        ' Any value other than the two keywords is taken as a folder path; it is
                        ' used as stored, with no check that the folder exists.
                        NewPath = MuToImg & "\" & Path.GetFileNameWithoutExtension(CSI.Path)
                    End If

                    ' Cancelling the folder dialog leaves NewPath Nothing, so nothing is
                    ' converted, but the list is still re-listed.
                    If NewPath IsNot Nothing Then Convert(CSI.Path, NewPath)

                    ' The source's folder is re-listed even when the output went elsewhere, so a
                    ' new file appears in the list only when written beside the source.
                    Dim Parent As CShItem = CShItem.GetCShItem(Directory.GetParent(CSI.Path).ToString)
                    ExpTree1_ExpTreeNodeSelected(Directory.GetParent(CSI.Path).ToString, Parent)
                ElseIf extension = ".JPG" Or extension = ".TGA" Or extension = ".BMP" Then
                    ' Same three folder rules as the Mu branch, read from ImgToMu; the output gets
                    ' a .OZJ, .OZT or .OZB extension from Convert.
                    If ImgToMu = "ConSame" Then
                        NewPath = Path.GetDirectoryName(CSI.Path) & "\" & Path.GetFileNameWithoutExtension(CSI.Path)
                    ElseIf ImgToMu = "Ask" Then
                        Dim DFR As Windows.Forms.DialogResult = FolderBrowser.ShowDialog
                        If DFR = DialogResult.OK Then
                            NewPath = FolderBrowser.SelectedPath & "\" & Path.GetFileNameWithoutExtension(CSI.Path)
                        End If
                    ElseIf ImgToMu <> "ConSame" And ImgToMu <> "Ask" Then
                        NewPath = ImgToMu & "\" & Path.GetFileNameWithoutExtension(CSI.Path)
                    End If

                    If NewPath IsNot Nothing Then Convert(CSI.Path, NewPath)

                    Dim Parent As CShItem = CShItem.GetCShItem(Directory.GetParent(CSI.Path).ToString)
                    ExpTree1_ExpTreeNodeSelected(Directory.GetParent(CSI.Path).ToString, Parent)
                End If
            ElseIf ListaItems.SelectedItems.Count > 1 Then

                ' A first pass counts convertible non-folder files of each kind, so the folder
                ' dialog is shown only for a kind that is present.
                Dim MuTotal As Integer = 0
                Dim ImgTotal As Integer = 0

                Dim MuAlternative As String = Nothing
                Dim ImgAlternative As String = Nothing

                Dim A As Short
                Dim CSI As CShItem
                Dim extension As String
                For A = 0 To ListaItems.SelectedItems.Count - 1 Step 1
                    CSI = ListaItems.SelectedItems(A).Tag
                    extension = Path.GetExtension(CSI.Path).ToUpper
                    If CSI.IsFolder = False And (extension = ".OZJ" Or extension = ".OZT" Or extension = ".OZB") Then
                        MuTotal += 1
                    ElseIf CSI.IsFolder = False And (extension = ".JPG" Or extension = ".TGA" Or extension = ".BMP") Then
                        ImgTotal += 1
                    End If
                Next A

                ' With three .OZJ files selected and MuToImg "Ask", the dialog opens once here,
                ' and all three go to the folder picked.
                If MuTotal > 0 Then
                    If MuToImg = "Ask" Then
                        If My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "Portuguese" Then
                            FolderBrowser.Description = "Escolha para onde quer converter os ficheiros Mu."
                        ElseIf My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "Spanish" Then
                            FolderBrowser.Description = "Elegir donde convertir los archivos de Mu"
                        ElseIf My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "English" Then
                            FolderBrowser.Description = "Choose where to convert Mu Files."
                        End If
                        ' Cancelling leaves MuAlternative Nothing, and the second pass then skips
                        ' every Mu file.
                        Dim DFR As Windows.Forms.DialogResult = FolderBrowser.ShowDialog
                        If DFR = DialogResult.OK Then
                            MuAlternative = FolderBrowser.SelectedPath
                        End If
                    End If
                End If

                If ImgTotal > 0 Then
                    If ImgToMu = "Ask" Then
                        If My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "Portuguese" Then
                            FolderBrowser.Description = "Escolha para onde quer converter os ficheiros Img."
                        ElseIf My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "Spanish" Then
                            FolderBrowser.Description = "Elegir donde convertir los archivos de Img"
                        ElseIf My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("Language") = "English" Then
                            FolderBrowser.Description = "Choose where to convert Img Files."
                        End If
                        Dim DFR As Windows.Forms.DialogResult = FolderBrowser.ShowDialog
                        If DFR = DialogResult.OK Then
                            ImgAlternative = FolderBrowser.SelectedPath
                        End If
                    End If
                End If

                ' Taken before converting, because re-listing afterwards clears the selection.
                Dim FirstItem As CShItem = ListaItems.SelectedItems(0).Tag

                Dim B As Short
                Dim CSI2 As CShItem
                Dim extension2 As String
                For B = 0 To ListaItems.SelectedItems.Count - 1 Step 1
                    CSI2 = ListaItems.SelectedItems(B).Tag
                    extension2 = Path.GetExtension(CSI2.Path).ToUpper
                    ' Folders are skipped even when their name ends in a convertible extension.
                    If CSI2.IsFolder = False And (extension2 = ".OZJ" Or extension2 = ".OZT" Or extension2 = ".OZB") Then
                        If MuToImg = "ConSame" Then
                            NewPath = Path.GetDirectoryName(CSI2.Path) & "\" & Path.GetFileNameWithoutExtension(CSI2.Path)
                        ElseIf MuToImg = "Ask" Then
                            NewPath = MuAlternative & "\" & Path.GetFileNameWithoutExtension(CSI2.Path)
                        ElseIf MuToImg <> "ConSame" And MuToImg <> "Ask" Then
                            NewPath = MuToImg & "\" & Path.GetFileNameWithoutExtension(CSI2.Path)
                        End If
                        ' A cancelled Ask dialog blocks only this kind; the files of the other
                        ' kind are still converted.
                        If MuToImg <> "Ask" Or MuAlternative IsNot Nothing Then Convert(CSI2.Path, NewPath)
                    ElseIf CSI2.IsFolder = False And (extension2 = ".JPG" Or extension2 = ".TGA" Or extension2 = ".BMP") Then
                        If ImgToMu = "ConSame" Then
                            NewPath = Path.GetDirectoryName(CSI2.Path) & "\" & Path.GetFileNameWithoutExtension(CSI2.Path)
                        ElseIf ImgToMu = "Ask" Then
                            NewPath = ImgAlternative & "\" & Path.GetFileNameWithoutExtension(CSI2.Path)
                        ElseIf ImgToMu <> "ConSame" And ImgToMu <> "Ask" Then
                            NewPath = ImgToMu & "\" & Path.GetFileNameWithoutExtension(CSI2.Path)
                        End If
                        ' Same guard as the Mu branch, using ImgAlternative for image files.
                        If ImgToMu <> "Ask" Or ImgAlternative IsNot Nothing Then Convert(CSI2.Path, NewPath)
                    End If
                Next B

                ' Drives under My Computer have no parent, so My Computer is re-listed for them.
                Dim ParentFolder As String = If(Directory.GetParent(FirstItem.Path)?.ToString, CShItem.strMyComputer)
                Dim ParentCSI As CShItem = CShItem.GetCShItem(ParentFolder)

                ' Re-lists the first selected item's folder, on the assumption that all selected
                ' items share it, as they do in one listing.
                ExpTree1_ExpTreeNodeSelected(ParentFolder, ParentCSI)
            End If

        End If
    End Sub

    'ficheiro.m_u
    Private Sub Convert(ByVal FullPath As String, ByVal NewPath As String)
        ' Chooses the branch by upper-case extension. The target file is NewPath plus the new
        ' extension and is always overwritten, while a missing source makes the Open mode throw.
        Dim UpperExtension As String = Path.GetExtension(FullPath).ToUpper

        ' A Mu JPEG is a JPEG with 24 extra leading bytes. Example: a 1,000-byte .OZJ becomes a
        ' 976-byte .jpg.
        If UpperExtension = ".OZJ" Then
            'Se não existe a criar
            Dim FSMJ As New FileStream(FullPath, FileMode.Open)
            ' FileMode.Create replaces any file already at the target, including one of the same
            ' name beside the source.
            Dim MJ As New FileStream(NewPath & ".jpg", FileMode.Create)
            Dim ReadMJ(FSMJ.Length - 1) As Byte
            FSMJ.Read(ReadMJ, 0, ReadMJ.Length)

            ' A source shorter than 24 bytes makes the count negative, and Write then throws after
            ' the target file has been created.
            MJ.Write(ReadMJ, 24, ReadMJ.Length - 24)

            FSMJ.Close()
            MJ.Close()
        End If

        ' OZT and OZB carry a 4-byte header, so a 500-byte .OZT gives a 496-byte .tga.
        If UpperExtension = ".OZT" Then
            'Se não existe a criar
            Dim FSMT As New FileStream(FullPath, FileMode.Open)
            Dim MT As New FileStream(NewPath & ".tga", FileMode.Create)
            Dim ReadMT(FSMT.Length - 1) As Byte
            FSMT.Read(ReadMT, 0, ReadMT.Length)

            MT.Write(ReadMT, 4, ReadMT.Length - 4)

            FSMT.Close()
            MT.Close()
        End If

        ' Same 4-byte strip as OZT, producing a .bmp.
        If UpperExtension = ".OZB" Then
            'Se não existe a criar
            Dim FSMB As New FileStream(FullPath, FileMode.Open)
            Dim MB As New FileStream(NewPath & ".bmp", FileMode.Create)
            Dim ReadMB(FSMB.Length - 1) As Byte
            FSMB.Read(ReadMB, 0, ReadMB.Length)

            MB.Write(ReadMB, 4, ReadMB.Length - 4)

            FSMB.Close()
            MB.Close()
        End If

        '####################################
        '.jpg.m_u & .tga.m_u & .bmp.m_u
        '####################################

        If UpperExtension = ".JPG" Then
            'Se não existe a criar
            Dim FSJ As New FileStream(FullPath, FileMode.Open)
            ' The reverse direction writes the image's own first 24 bytes as the header, then the
            ' whole image. A 976-byte .jpg becomes a 1,000-byte .OZJ, and converting it back
            ' strips those 24 bytes to give the original 976 bytes.
            Dim J As New FileStream(NewPath & ".OZJ", FileMode.Create)
            Dim ReadJ(FSJ.Length - 1) As Byte
            ' Declared with upper bound 24, but only its first 24 elements are read and written.
            Dim Header(24) As Byte

            'Copio o cabeçalho antes de apagar
            FSJ.Read(Header, 0, 24)
            'Volto a zero
            FSJ.Position = 0
            'Leio o ficheiro até o fim
            FSJ.Read(ReadJ, 0, ReadJ.Length)

            'Escrevo o cabeçalho
            J.Write(Header, 0, 24)
            'Escrevo o ficheiro
            J.Write(ReadJ, 0, ReadJ.Length)

            FSJ.Close()
            J.Close()
        End If

        ' TGA gets its own first 4 bytes as a header, so a 496-byte .tga becomes a 500-byte .OZT.
        If UpperExtension = ".TGA" Then
            'Se não existe a criar
            Dim FST As New FileStream(FullPath, FileMode.Open)
            Dim T As New FileStream(NewPath & ".OZT", FileMode.Create)
            Dim ReadT(FST.Length - 1) As Byte
            Dim Header(4) As Byte

            'Copio o cabeçalho antes de apagar
            FST.Read(Header, 0, 4)
            'Volto a zero
            FST.Position = 0
            'Leio o ficheiro até o fim
            FST.Read(ReadT, 0, ReadT.Length)

            'Escrevo o cabeçalho
            T.Write(Header, 0, 4)
            'Escrevo o ficheiro
            T.Write(ReadT, 0, ReadT.Length)

            FST.Close()
            T.Close()
        End If

        ' BMP follows the TGA rule: 4 copied bytes in front of the whole file.
        If UpperExtension = ".BMP" Then
            'Se não existe a criar
            Dim FSB As New FileStream(FullPath, FileMode.Open)
            Dim B As New FileStream(NewPath & ".OZB", FileMode.Create)
            Dim ReadB(FSB.Length - 1) As Byte
            Dim Header(4) As Byte

            'Copio o cabeçalho antes de apagar
            FSB.Read(Header, 0, 4)
            'Volto a zero
            FSB.Position = 0
            'Leio o ficheiro até o fim
            FSB.Read(ReadB, 0, ReadB.Length)

            'Escrevo o cabeçalho
            B.Write(Header, 0, 4)
            'Escrevo o ficheiro
            B.Write(ReadB, 0, ReadB.Length)

            FSB.Close()
            B.Close()
        End If
    End Sub

    ''' <summary>
    ''' Previews only a single selection. Several selected rows clear the preview, and an emptied
    ''' selection returns early, so the last preview and ActualSelection stay in place.
    ''' </summary>
    Private Sub ListaItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListaItems.SelectedIndexChanged
        If Not IsNothing(ListaItems.SelectedItems) Then
            If ListaItems.SelectedItems.Count < 1 Then
                Exit Sub
            End If

            If ListaItems.SelectedItems.Count = 1 Then
                Dim CSI As CShItem = ListaItems.SelectedItems(0).Tag
                ' ActualSelection and Index are read later by the context menu and by Convert and
                ' Open.
                ActualSelection = CSI
                Index = ListaItems.SelectedItems(0).Index
                ' Clearing first means a file with no preview branch leaves the box empty instead
                ' of showing the previous image.
                Pic.Image = Nothing
                Preview(CSI.Path)
            ElseIf ListaItems.SelectedItems.Count > 1 Then
                Pic.Image = Nothing
            End If

        End If
    End Sub

    'ficheiro.m_u
    Private Sub Preview(ByVal FullPath As String)
        ' Mu files are shown after stripping the same header sizes Convert uses, so a preview
        ' matches what a conversion would write.
        Dim UpperExtension As String = Path.GetExtension(FullPath).ToUpper
        ' Works in memory: the 24-byte header is skipped while copying into the MemoryStream, and
        ' the stream is rewound so decoding starts at the image data.
        If UpperExtension = ".OZJ" Then
            Dim FSMJ As New FileStream(FullPath, FileMode.Open)
            Dim ReadMJ(FSMJ.Length - 1) As Byte
            Dim ms As New MemoryStream
            FSMJ.Read(ReadMJ, 0, ReadMJ.Length)
            FSMJ.Close()

            ms.Write(ReadMJ, 24, ReadMJ.Length - 24)
            ms.Position = 0

            ' A copy is shown, so the image no longer needs the stream that is closed next.
            Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
            Pic.Image = New Bitmap(img)
            ms.Close()

        ElseIf UpperExtension = ".OZT" Then
            'Se não existe a criar
            Dim FSMT As New FileStream(FullPath, FileMode.Open)
            Dim MT As FileStream
            ' TGA data goes through FreeImage, which is given a file path, so the stripped bytes
            ' are written to a fixed temp file that each .OZT preview overwrites.
            Dim TGAPath As String = Path.Combine(Path.GetTempPath, "TempTga.tga")
            MT = New FileStream(TGAPath, FileMode.Create)
            Dim ReadMT(FSMT.Length - 1) As Byte
            FSMT.Read(ReadMT, 0, ReadMT.Length)

            MT.Write(ReadMT, 4, ReadMT.Length - 4)

            FSMT.Close()
            MT.Close()

            Dim T As FreeImage
            T = FreeImage.FromFile(TGAPath)

            Pic.Image = T.ToBitmap
            ' The temp file is removed once the bitmap has been taken from FreeImage.
            File.Delete(TGAPath)

        ElseIf UpperExtension = ".OZB" Then
            ' Same in-memory route as .OZJ, with a 4-byte header.
            Dim FSMB As New FileStream(FullPath, FileMode.Open)
            Dim ReadMB(FSMB.Length - 1) As Byte
            Dim ms As New MemoryStream
            FSMB.Read(ReadMB, 0, ReadMB.Length)
            FSMB.Close()

            ms.Write(ReadMB, 4, ReadMB.Length - 4)
            ms.Position = 0

            Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
            Pic.Image = New Bitmap(img)
            ms.Close()
        ElseIf UpperExtension = ".TGA" Then
            ' Plain .tga files also go through FreeImage, read straight from their own path.
            Dim TGAPic As FreeImage
            TGAPic = FreeImage.FromFile(FullPath)
            Pic.Image = TGAPic.ToBitmap
        ElseIf UpperExtension = ".BMP" Or UpperExtension = ".GIF" Or UpperExtension = ".JPEG" Or _
                        UpperExtension = ".JPG" Or UpperExtension = ".PNG" Or UpperExtension = ".TIF" Or _
                        UpperExtension = ".TIFF" Then

            ' PictureBox.Load reads the file itself for the formats it decodes.
            Pic.Load(FullPath)
        Else
            ' Folders and any other file types clear the preview.
            Pic.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The CShItem of the last single selection; it stays Nothing until one row has been selected
    ''' alone.
    ''' </summary>
    Dim ActualSelection As CShItem
    ''' <summary>
    ''' List position of that selection. Convert and Open falls back to it when the converted file
    ''' is not found in the list.
    ''' </summary>
    Dim Index As Integer = 0

    ''' <summary>
    ''' The new order comes from the list's current Sorting, not from the clicked column. After a
    ''' re-list Sorting is Ascending, so the first click on any column sorts it descending and the
    ''' next click on any column sorts ascending.
    ''' </summary>
    Private Sub ListaItems_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListaItems.ColumnClick
        Dim CS As ListViewSorter = Nothing
        If ListaItems.Sorting = SortOrder.Ascending Or ListaItems.Sorting = SortOrder.None Then
            CS = New ListViewSorter(e.Column, SortOrder.Descending)
        ElseIf ListaItems.Sorting = SortOrder.Descending Then
            CS = New ListViewSorter(e.Column, SortOrder.Ascending)
        End If
        ' Sorting takes the order the sorter was built with, so the next click sees it.
        ListaItems.Sorting = CS.UserSortOrder
        ListaItems.ListViewItemSorter = CS
    End Sub

    ''' <summary>
    ''' Only a folder double-click does anything: the tree is opened at that folder.
    ''' </summary>
    Private Sub ListaItems_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListaItems.MouseDoubleClick
        If Not IsNothing(ListaItems.SelectedItems) Then
            If ListaItems.SelectedItems.Count < 1 Then
                Exit Sub
            End If

            Dim CSI As CShItem = ListaItems.SelectedItems(0).Tag
            If CSI.IsFolder Then
                ' DirectFolder shows the tree's current selection here; the listing handler sets
                ' it again from the tree.
                DirectFolder.Text = ExpTree1.SelectedItem.Path
                ExpTree1.ExpandANode(CSI.Path)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Fills the list with the children of CSI, folders first and then files, each group sorted.
    ''' Convert and Delete also call this directly with a CShItem they look up. pathName is not
    ''' read, and DirectFolder always takes the tree's selection.
    ''' </summary>
    Private Sub ExpTree1_ExpTreeNodeSelected(ByVal pathName As String, ByVal CSI As CShItem) Handles ExpTree1.ExpTreeNodeSelected
        SystemImageListManager.SetListViewImageList(ListaItems, False, False)
        DirectFolder.Text = ExpTree1.SelectedItem.Path
        Dim dirs As New ArrayList
        Dim files As New ArrayList
        ' Under My Computer only directories are asked for, which lists the drives and shell
        ' folders without files.
        If CSI.DisplayName.Equals(CShItem.strMyComputer) Then
            'any time that the parent is My Computer just set flags to
            'return a listing of directories and disk drives
            dirs = CSI.GetDirectories(True)
        Else
            dirs = CSI.GetDirectories(True)
            files = CSI.GetFiles
        End If

        ' An empty folder skips the rebuild and only clears the list.
        Dim cnt As Integer = dirs.Count + files.Count
        Dim all As ArrayList
        Dim Item As CShItem
        If cnt > 0 Then
            ' Sorted apart so that all folders come before all files.
            dirs.Sort()
            files.Sort()
            all = New ArrayList(cnt)
            all.AddRange(dirs)
            all.AddRange(files)

            ListaItems.BeginUpdate()
            ListaItems.Items.Clear()

            Dim ShowOnlyMuFiles As Boolean
            ' The registry value is converted to Boolean; the filter below applies when it is
            ' True.
            ShowOnlyMuFiles = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("ShowOnlyMuFiles")
            For Each Item In all
                If ShowOnlyMuFiles = False Then
                    Dim LVI As New ListViewItem(Item.DisplayName)
                    With LVI
                        If Not Item.IsDisk And Item.IsFileSystem And Not Item.IsFolder Then
                            ' Sizes over 1,024 bytes are shown in rounded KB: 1,536 bytes is 1.5
                            ' KB and shows as "2 KB". Smaller sizes show in bytes, such as "900
                            ' Bytes".
                            If Item.Length > 1024 Then
                                .SubItems.Add(Format(Item.Length / 1024, "#,### KB"))
                            Else
                                .SubItems.Add(Format(Item.Length, "##0 Bytes"))
                            End If
                        Else
                            'if the node is a directory or a drive then blank the size
                            .SubItems.Add("")
                        End If
                        'subitem representing the file type
                        .SubItems.Add(Item.TypeName)
                        ' Drive rows get one more empty cell after the type.
                        If Item.IsDisk Then .SubItems.Add("")
                        'imageindex settor representing the file's icon
                        .ImageIndex = SystemImageListManager.GetIconIndex(Item, False, False)
                        'set item's tag to instance of the CShItem object associated with this listitem
                        .Tag = Item
                    End With
                    ' Each row's Tag holds its CShItem; every other handler in this form reads the
                    ' item back from there.
                    ListaItems.Items.Add(LVI)
                ElseIf ShowOnlyMuFiles = True Then
                    Dim extension As String = Path.GetExtension(Item.DisplayName).ToUpper
                    ' Path.GetExtension returns an empty string for a name with no dot, and VB
                    ' treats that as equal to Nothing. So folders and drives are kept, but a
                    ' folder whose display name has a dot is hidden.
                    If extension = Nothing Or extension = ".OZJ" Or extension = ".OZT" Or extension = ".OZB" Or extension = ".JPG" Or extension = ".TGA" Or extension = ".BMP" Then
                        Dim LVI As New ListViewItem(Item.DisplayName)
                        With LVI
                            If Not Item.IsDisk And Item.IsFileSystem And Not Item.IsFolder Then
                                If Item.Length > 1024 Then
                                    .SubItems.Add(Format(Item.Length / 1024, "#,### KB"))
                                Else
                                    .SubItems.Add(Format(Item.Length, "##0 Bytes"))
                                End If
                            Else
                                'if the node is a directory or a drive then blank the size
                                .SubItems.Add("")
                            End If
                            'subitem representing the file type
                            .SubItems.Add(Item.TypeName)
                            If Item.IsDisk Then .SubItems.Add("")
                            'imageindex settor representing the file's icon
                            .ImageIndex = SystemImageListManager.GetIconIndex(Item, False, False)
                            'set item's tag to instance of the CShItem object associated with this listitem
                            .Tag = Item
                        End With
                        ListaItems.Items.Add(LVI)
                    End If
                End If
            Next

            ListaItems.EndUpdate()

            ' Each re-list returns to ascending order, whatever column sort was in place before.
            ListaItems.Sorting = SortOrder.Ascending
        Else
            ListaItems.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Opens the tree at a folder picked in the dialog; a cancelled dialog changes nothing.
    ''' </summary>
    Private Sub SearchDirectFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchDirectFolder.Click
        Dim DFR As DialogResult = FolderBrowser.ShowDialog
        If DFR = DialogResult.OK Then
            ExpTree1.ExpandANode(FolderBrowser.SelectedPath)
            DirectFolder.Text = FolderBrowser.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Attaches the context menu only when the last single selection is an image or Mu file. On a
    ''' right-click with one row selected, it shows only the menu entries that fit that file type.
    ''' </summary>
    Private Sub ListaItems_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListaItems.MouseUp
        Dim extension As String

        If IsNothing(ListaItems.SelectedItems) Then
            ListaItems.ContextMenuStrip = Nothing
            Exit Sub
        End If
        If ListaItems.SelectedItems.Count < 1 Then
            ListaItems.ContextMenuStrip = Nothing
            Exit Sub
        End If

        ' Uses ActualSelection rather than the rows, so with several rows selected the menu
        ' follows the last row that was selected alone.
        extension = Path.GetExtension(ActualSelection.Path).ToUpper

        If extension = ".BMP" Or extension = ".JPG" Or extension = ".TGA" Or extension = ".GIF" Or extension = ".JPEG" Or _
                     extension = ".PNG" Or extension = ".TIF" Or extension = ".TIFF" Or extension = ".OZB" Or extension = ".OZT" Or extension = ".OZJ" Then
            ListaItems.ContextMenuStrip = COpen
        Else
            ListaItems.ContextMenuStrip = Nothing
        End If

        ' Images Convert handles get Open and Convert, other images get Open only, and Mu files
        ' get Convert and Convert and Open. .JPEG counts as open-only because Convert only matches
        ' .JPG.
        If ListaItems.SelectedItems.Count = 1 And e.Button = Windows.Forms.MouseButtons.Right Then
            Dim CSI As CShItem = ListaItems.SelectedItems(0).Tag
            Dim extension2 As String = Path.GetExtension(CSI.Path).ToUpper
            If extension2 = ".BMP" Or extension2 = ".JPG" Or extension2 = ".TGA" Then
                TOpen.Visible = True
                TConvert.Visible = True
                TConvertAndOpen.Visible = False
            ElseIf extension2 = ".GIF" Or extension2 = ".JPEG" Or extension2 = ".PNG" Or extension2 = ".TIF" Or extension2 = ".TIFF" Then
                TOpen.Visible = True
                TConvert.Visible = False
                TConvertAndOpen.Visible = False
            ElseIf extension2 = ".OZB" Or extension2 = ".OZT" Or extension2 = ".OZJ" Then
                TOpen.Visible = False
                TConvert.Visible = True
                TConvertAndOpen.Visible = True
            End If


        End If

    End Sub

    ''' <summary>
    ''' Uses the first selected row, which the menu setup found to be a single row.
    ''' </summary>
    Private Sub TOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TOpen.Click
        Dim CSI As CShItem = ListaItems.SelectedItems(0).Tag
        Dim extension As String = Path.GetExtension(CSI.Path).ToUpper

        If extension = ".BMP" Or extension = ".GIF" Or extension = ".JPEG" Or extension = ".JPG" Or extension = ".PNG" Or extension = ".TIF" Or extension = ".TIFF" Or extension = ".TGA" Then
            ' The path is handed to the shell, which opens it in the program registered for that
            ' file type.
            Process.Start(CSI.Path)
        End If
    End Sub

    Private Sub TConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TConvert.Click
        BConvert.PerformClick()
    End Sub

    ''' <summary>
    ''' Converts the selected Mu file, then tries to open the image produced. The expected name is
    ''' the source name with the matching lower-case image extension, such as skin.OZT giving
    ''' skin.tga.
    ''' </summary>
    Private Sub TConvertAndOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TConvertAndOpen.Click
        Dim extension_1 As String = Path.GetExtension(ActualSelection.Path).ToUpper
        Dim FileToOpen As String = Nothing

        If extension_1 = ".OZB" Then
            FileToOpen = Path.GetFileNameWithoutExtension(ActualSelection.Path) & ".bmp"
        ElseIf extension_1 = ".OZJ" Then
            FileToOpen = Path.GetFileNameWithoutExtension(ActualSelection.Path) & ".jpg"
        ElseIf extension_1 = ".OZT" Then
            FileToOpen = Path.GetFileNameWithoutExtension(ActualSelection.Path) & ".tga"
        End If

        ' Converting re-lists the folder, which clears the selection, so the converted image
        ' is selected when the listed folder holds that exact name, else the item at the
        ' remembered Index.
        BConvert.PerformClick()
        ' Matches the whole row text (not a prefix) from the first row. With ConSame, the
        ' re-listed folder holds skin.tga and it is found.
        Dim Converted As ListViewItem = ListaItems.FindItemWithText(FileToOpen, False, 0, False)
        ' When the output went to another folder, no match is found, and Index selects whatever
        ' row now sits at the old position.
        If Converted IsNot Nothing Then Index = Converted.Index

        ' Selecting the row raises SelectedIndexChanged, which resets ActualSelection and Index
        ' and previews the row.
        ListaItems.Items(Index).Selected = True
        Dim CSI As CShItem = ListaItems.SelectedItems(0).Tag
        Dim extension_2 As String = Path.GetExtension(CSI.Path).ToUpper

        ' Opens only when the selected row is an image type; if the fallback lands on a Mu file or
        ' a folder, nothing opens.
        If extension_2 = ".BMP" Or extension_2 = ".GIF" Or extension_2 = ".JPEG" Or extension_2 = ".JPG" Or extension_2 = ".PNG" Or extension_2 = ".TIF" Or extension_2 = ".TIFF" Or extension_2 = ".TGA" Then
            Process.Start(CSI.Path)
        End If
    End Sub

    ''' <summary>
    ''' Saves the choice and relabels this form, the list columns, the context menu and the Options
    ''' form. Load replays this handler for a saved Portuguese setting.
    ''' </summary>
    Private Sub MPortuguese_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MPortuguese.Click
        ' The key is opened writable here, unlike the read-only opens elsewhere, so SetValue can
        ' store the choice.
        My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("Language", "Portuguese")
        Browse.Text = "Procurar"
        GPreview.Text = "Pré-Visualizar"
        BConvert.Text = "Converter"
        BExit.Text = "&Sair"
        MOptions.Text = "&Opcções"
        MLanguage.Text = "&Linguagem"
        MPortuguese.Text = "&Portugês"
        MSpanish.Text = "&Espanhol"
        MEnglish.Text = "&Inglês"
        ListaItems.Columns(0).Text = "Nome"
        ListaItems.Columns(1).Text = "Tamanho"
        ListaItems.Columns(2).Text = "Tipo"
        TOpen.Text = "Abrir"
        TConvert.Text = "Converter"
        TConvertAndOpen.Text = "Converter e Abrir"
        ' Options is the project's default form instance, so its captions change even when it is
        ' not open.
        Options.Text = "Opções"
        Options.LStartFolder.Text = "Pasta Inicial:"
        Options.MuFiles.Text = "Mostrar só ficheiros Mu"
        Options.GMuToImg.Text = "Converter ficheiros Mu para ficheiros Img"
        Options.GImgToMu.Text = "Converter ficheiros Img para ficheiros Mu"
        Options.ConSame.Text = "Converter para a mesma pasta"
        Options.Ask.Text = "Perguntar para que pasta converter"
        Options.Folder.Text = "Converter sempre para a pasta:"
        Options.ConSameInvert.Text = "Converter para a mesma pasta"
        Options.AskInvert.Text = "Perguntar para que pasta converter"
        Options.FolderInvert.Text = "Converter sempre para a pasta:"
    End Sub

    ''' <summary>
    ''' Same steps as the Portuguese handler, with Spanish captions and "Spanish" stored.
    ''' </summary>
    Private Sub MSpanish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSpanish.Click
        My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("Language", "Spanish")
        Browse.Text = "Hojear"
        GPreview.Text = "Inspección previo"
        BConvert.Text = "Convertir"
        BExit.Text = "&Salir"
        MOptions.Text = "&Opción"
        MLanguage.Text = "&Lengua"
        MPortuguese.Text = "&Portugués"
        MSpanish.Text = "&Español"
        MEnglish.Text = "&Inglés"
        ListaItems.Columns(0).Text = "Nombre"
        ListaItems.Columns(1).Text = "Tamaño"
        ListaItems.Columns(2).Text = "Tipo"
        TOpen.Text = "Abrir"
        TConvert.Text = "Convertir"
        TConvertAndOpen.Text = "Convertir y Abrir"
        Options.Text = "Opción"
        Options.LStartFolder.Text = "Comenzar no directorio:"
        Options.MuFiles.Text = "Demostrar solamente los archivos de Mu"
        Options.GMuToImg.Text = "El convertir de los archivos de Mu a los archivos de Img"
        Options.GImgToMu.Text = "El convertir de los archivos de Img a los archivos de Mu"
        Options.ConSame.Text = "Convertir al mismo directorio"
        Options.Ask.Text = "Preguntar qué directorio a convertir"
        Options.Folder.Text = "Siempre convertir al directorio:"
        Options.ConSameInvert.Text = "Convertir al mismo directorio"
        Options.AskInvert.Text = "Preguntar qué directorio a convertir"
        Options.FolderInvert.Text = "Siempre convertir al directorio:"
    End Sub

    ''' <summary>
    ''' Same steps as the Portuguese handler, with English captions and "English" stored.
    ''' </summary>
    Private Sub MEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MEnglish.Click
        My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("Language", "English")
        Browse.Text = "Browse"
        GPreview.Text = "Preview"
        BConvert.Text = "Convert"
        BExit.Text = "&Exit"
        MOptions.Text = "&Options"
        MLanguage.Text = "&Language"
        MPortuguese.Text = "&Portuguese"
        MSpanish.Text = "&Spanish"
        MEnglish.Text = "&English"
        ListaItems.Columns(0).Text = "Name"
        ListaItems.Columns(1).Text = "Size"
        ListaItems.Columns(2).Text = "Type"
        TOpen.Text = "Open"
        TConvert.Text = "Convert"
        TConvertAndOpen.Text = "Convert and Open"
        Options.Text = "Options"
        Options.LStartFolder.Text = "Starting Folder:"
        Options.MuFiles.Text = "Show only Mu files"
        Options.GMuToImg.Text = "Converting from Mu Files to Img Files"
        Options.GImgToMu.Text = "Converting from Img Files to Mu Files"
        Options.ConSame.Text = "Convert to the same directory"
        Options.Ask.Text = "Ask which directory to convert to"
        Options.Folder.Text = "Always convert to the directory:"
        Options.ConSameInvert.Text = "Convert to the same directory"
        Options.AskInvert.Text = "Ask which directory to convert to"
        Options.FolderInvert.Text = "Always convert to the directory:"
    End Sub

    ''' <summary>
    ''' The two image buttons swap among three resource images: Hover on enter, Down on press, and
    ''' Up on release or leave.
    ''' </summary>
    Private Sub BConvert_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BConvert.MouseDown
        BConvert.BackgroundImage = My.Resources.Down
    End Sub

    Private Sub BConvert_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BConvert.MouseEnter
        BConvert.BackgroundImage = My.Resources.Hover
    End Sub

    Private Sub BConvert_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BConvert.MouseLeave
        BConvert.BackgroundImage = My.Resources.Up
    End Sub

    ''' <summary>
    ''' Release returns to Up even while the pointer is still over the button; Hover returns only on
    ''' the next enter.
    ''' </summary>
    Private Sub BConvert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BConvert.MouseUp
        BConvert.BackgroundImage = My.Resources.Up
    End Sub

    ''' <summary>
    ''' The Exit button swaps images by the same rules as Convert.
    ''' </summary>
    Private Sub BExit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BExit.MouseDown
        BExit.BackgroundImage = My.Resources.Down
    End Sub

    Private Sub BExit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BExit.MouseEnter
        BExit.BackgroundImage = My.Resources.Hover
    End Sub

    Private Sub BExit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BExit.MouseLeave
        BExit.BackgroundImage = My.Resources.Up
    End Sub

    Private Sub BExit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BExit.MouseUp
        BExit.BackgroundImage = My.Resources.Up
    End Sub

End Class
