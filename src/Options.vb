''' <summary>
''' A settings dialog that loads its values from the current user's "Software\Mu Skiner" registry
''' key and writes them back. Two settings, MuToImg and ImgToMu, each store either "ConSame", "Ask",
''' or a folder path, and each maps onto a group of three options in the dialog. Ok writes the
''' settings and closes the dialog, while Cancel only closes it. The CheckedChanged handlers keep
''' each folder textbox and its browse button enabled only while that group's folder option is
''' checked.
''' </summary>
Public Class Options
    ''' <summary>
    ''' The three browse handlers share one BrowseFolder dialog. If the user cancels the dialog, the
    ''' target textbox keeps its current text.
    ''' </summary>
    Private Sub SearchStartFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchStartFolder.Click
        If BrowseFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            StartFolder.Text = BrowseFolder.SelectedPath
        End If
    End Sub

    Private Sub SearchMuToImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchMuToImg.Click
        If BrowseFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            MuToImgFolder.Text = BrowseFolder.SelectedPath
        End If
    End Sub

    Private Sub SearchImgToMu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchImgToMu.Click
        If BrowseFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            ImgToMuFolder.Text = BrowseFolder.SelectedPath
        End If
    End Sub


    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MuToImg, ImgToMu As String

        StartFolder.Text = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("StartFolder")
        ' The value read here is the one Ok stores from MuFiles.Checked, and it is converted back
        ' for the checkbox.
        MuFiles.Checked = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("ShowOnlyMuFiles")
        MuToImg = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("MuToImg")
        If MuToImg = "ConSame" Then ConSame.Checked = True
        If MuToImg = "Ask" Then Ask.Checked = True
        ' Any value other than the two keywords counts as a folder path. For example, "C:\Out"
        ' checks Folder and puts that path into MuToImgFolder.
        If MuToImg <> "ConSame" And MuToImg <> "Ask" Then
            Folder.Checked = True
            MuToImgFolder.Text = MuToImg
        End If
        ImgToMu = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner").GetValue("ImgToMu")
        If ImgToMu = "ConSame" Then ConSameInvert.Checked = True
        If ImgToMu = "Ask" Then AskInvert.Checked = True
        ' The reverse direction is decoded the same way, using the Invert options and
        ' ImgToMuFolder.
        If ImgToMu <> "ConSame" And ImgToMu <> "Ask" Then
            FolderInvert.Checked = True
            ImgToMuFolder.Text = ImgToMu
        End If
    End Sub


    Private Sub Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ok.Click

        ' Passing True to OpenSubKey opens the key for writing, which SetValue needs.
        My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("StartFolder", StartFolder.Text)
        My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("ShowOnlyMuFiles", MuFiles.Checked)
        ' These three checks are independent of each other. If none of the options is checked,
        ' MuToImg keeps the value it already had in the registry.
        If ConSame.Checked Then
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("MuToImg", "ConSame")
        End If
        If Ask.Checked Then
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("MuToImg", "Ask")
        End If
        If Folder.Checked Then
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("MuToImg", MuToImgFolder.Text)
        End If

        ' ImgToMu follows the same rule: when no option is checked, the stored value is left
        ' unchanged.
        If ConSameInvert.Checked Then
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("ImgToMu", "ConSame")
        End If
        If AskInvert.Checked Then
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("ImgToMu", "Ask")
        End If
        If FolderInvert.Checked Then
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Mu Skiner", True).SetValue("ImgToMu", ImgToMuFolder.Text)
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing without writing to the registry discards every edit made in the dialog.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler only enables the controls. The ConSame/Ask handler disables them again when one
    ''' of those options becomes checked.
    ''' </summary>
    Private Sub Folder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Folder.CheckedChanged
        If Folder.Checked Then
            MuToImgFolder.Enabled = True
            SearchMuToImg.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both options. It also fires when an option is unchecked, so the Or test
    ''' makes it act only when one of the two is left checked.
    ''' </summary>
    Private Sub ConSameAndAsk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConSame.CheckedChanged, Ask.CheckedChanged
        If ConSame.Checked Or Ask.Checked Then
            MuToImgFolder.Enabled = False
            SearchMuToImg.Enabled = False
        End If
    End Sub

    Private Sub FolderInvert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderInvert.CheckedChanged
        If FolderInvert.Checked Then
            ImgToMuFolder.Enabled = True
            SearchImgToMu.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' This mirrors the MuToImg handler for the ImgToMu folder controls.
    ''' </summary>
    Private Sub ConSameInvertAndAskInvert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConSameInvert.CheckedChanged, AskInvert.CheckedChanged
        If ConSameInvert.Checked Or AskInvert.Checked Then
            ImgToMuFolder.Enabled = False
            SearchImgToMu.Enabled = False
        End If
    End Sub
End Class
