Imports System.IO

Public Class WindowTests

    ''' <summary>
    ''' Answers the next message box with the button whose text is Answer, and tells whether one
    ''' was shown, as a user at the screen would.
    ''' </summary>
    Private Class Answerer
        Public Asked As Boolean
        ''' <summary>
        ''' A Windows Forms timer ticks through the message loop, which keeps running while a
        ''' message box is shown, so it can click the box's button; it stops after one answer.
        ''' </summary>
        Private WithEvents Clock As New Timer With {.Interval = 100, .Enabled = True}
        Private ReadOnly Answer As String

        Public Sub New(ByVal Answer As String)
            Me.Answer = Answer
        End Sub

        Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
            For Each Box As Form In Application.OpenForms
                For Each Choice As Control In Box.Controls
                    ' The & that marks a mnemonic is stripped, so a button labelled "&Yes" still
                    ' matches.
                    If TypeOf Choice Is Button AndAlso Choice.Text.Replace("&", "") = Answer Then
                        Asked = True
                        Clock.Enabled = False
                        CType(Choice, Button).PerformClick()
                        Return
                    End If
                Next
            Next
        End Sub
    End Class

    <Fact>
    Public Sub DeleteAsksInTheStoredLanguageThenDeletes()
        Dim Folder As String = NewFolder()
        For Each Name As String In {"a.txt", "b.txt", "c.txt"}
            File.WriteAllText(Path.Combine(Folder, Name), Name)
        Next
        Directory.CreateDirectory(Path.Combine(Folder, "d"))
        Using Form As MuSkiner = Open()
            SelectItems(Form, "a.txt", "b.txt", "d")
            ' The language is changed after the window is open: Delete is expected to read it then
            ' and, given a name it does not know, to neither ask nor delete.
            Setting("Language", "Klingon")
            Dim Answer As New Answerer("Yes")
            Raise(List(Form), "OnKeyUp", New KeyEventArgs(Keys.Delete))
            Assert.False(Answer.Asked)
            Assert.Equal({"a.txt", "b.txt", "c.txt", "d"}, Names(Form))

            ' Folders are left: only the selected files go.
            Setting("Language", "English")
            ' The first Answerer never fired, so it is still waiting to answer this question.
            Raise(List(Form), "OnKeyUp", New KeyEventArgs(Keys.Delete))
            Assert.True(Answer.Asked)
            Assert.Equal({"c.txt", "d"}, Names(Form))
            ' On disk only c.txt is left, while the folder d stays in the list.
            Assert.Equal({Path.Combine(Folder, "c.txt")}, Directory.GetFiles(Folder))

            ' A drive under My Computer has no parent folder: keys on it list My Computer again.
            Dim Tree As TreeView = Find(Of Control)(Form, "ExpTree1").Controls(0)
            ' Selecting the tree's root lists the drives, and the drive holding the temp folder is
            ' then selected in the list.
            Tree.SelectedNode = Tree.Nodes(0)
            Dim Drive As String = Path.GetPathRoot(Folder)
            SelectItems(Form, Drive)
            Raise(List(Form), "OnKeyUp", New KeyEventArgs(Keys.Down))
            ' A new Answerer, since the first one stopped after its click.
            Answer = New Answerer("Yes")
            Raise(List(Form), "OnKeyUp", New KeyEventArgs(Keys.Delete))
            Assert.True(Answer.Asked)
            Assert.Contains(Drive, Names(Form))
        End Using
    End Sub

    <Fact>
    Public Sub ColumnClickSortsByThatColumn()
        Dim Folder As String = NewFolder()
        ' Sizes of 10, 900 and 5000 bytes, shown as "10 Bytes", "900 Bytes" and "5 KB".
        File.WriteAllBytes(Path.Combine(Folder, "a.txt"), New Byte(9) {})
        File.WriteAllBytes(Path.Combine(Folder, "b.bmp.txt"), New Byte(899) {})
        File.WriteAllBytes(Path.Combine(Folder, "c.txt"), New Byte(4999) {})
        Using Form As MuSkiner = Open()
            ' The list starts in name order, so the first click reverses it and the second
            ' restores it.
            Raise(List(Form), "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal({"c.txt", "b.bmp.txt", "a.txt"}, Names(Form))
            Raise(List(Form), "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal({"a.txt", "b.bmp.txt", "c.txt"}, Names(Form))
            ' The expected order matches those size texts compared as text, highest first, not the
            ' byte counts.
            Raise(List(Form), "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal({"b.bmp.txt", "c.txt", "a.txt"}, Names(Form))
        End Using
    End Sub
End Class
