' Stand-in for SystemImageListManager, which came with the ExpTree folder tree control and handed
' out the system's icons. This one holds three blank placeholder images, each a flat colour: a
' folder, a drive and a file.
Public Class SystemImageListManager

    Private Shared SmallImages As ImageList

    Public Shared Sub SetListViewImageList(ByVal listView As ListView, ByVal forLargeIcons As Boolean, ByVal forceUpdate As Boolean)
        If SmallImages Is Nothing Then
            SmallImages = New ImageList
            For Each Colour As Color In New Color() {Color.Goldenrod, Color.SlateGray, Color.WhiteSmoke}
                Dim Image As New Bitmap(16, 16)
                Graphics.FromImage(Image).Clear(Colour)
                SmallImages.Images.Add(Image)
            Next
        End If
        listView.SmallImageList = SmallImages
    End Sub

    ''' <summary>
    ''' 0 for a folder, 1 for a drive, 2 for a file.
    ''' </summary>
    Public Shared Function GetIconIndex(ByVal item As CShItem, ByVal GetOpenIcon As Boolean, ByVal GetSelectedIcon As Boolean) As Integer
        If item.IsDisk Then Return 1
        If item.IsFolder Then Return 0
        Return 2
    End Function
End Class
