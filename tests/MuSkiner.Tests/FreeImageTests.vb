''' <summary>
''' Round-trips a 6 x 4 bitmap through FreeImage.FromBitmap as BMP and as JPEG. The bitmap is one
''' colour with a different corner pixel. The size must survive, and ToBitmap must keep the main
''' colour within 10 of each channel. Only the lossless BMP must also keep the odd pixel exactly.
''' PNG must be refused with an exception, and the native library must report a version starting
''' "3.".
''' </summary>
Public Class FreeImageTests

    <Fact>
    Public Sub FromBitmapGivesTheSizeAndColoursOfBmpAndJpeg()
        Using Source As New Bitmap(6, 4)
            Graphics.FromImage(Source).Clear(Color.FromArgb(200, 40, 90))
            Source.SetPixel(5, 3, Color.FromArgb(10, 220, 30))
            For Each Format As Imaging.ImageFormat In {Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Jpeg}
                Using Image As FreeImage = FreeImage.FromBitmap(Source, Format)
                    Assert.Equal({6UI, 4UI}, {Image.width, Image.height})
                    Dim Result As Bitmap = Image.ToBitmap
                    Assert.Equal(New Size(6, 4), Result.Size)
                    Dim Corner As Color = Result.GetPixel(0, 0)
                    Assert.InRange(Corner.R, 190, 210)
                    Assert.InRange(Corner.G, 30, 50)
                    Assert.InRange(Corner.B, 80, 100)
                    If Format Is Imaging.ImageFormat.Bmp Then Assert.Equal(Color.FromArgb(10, 220, 30).ToArgb, Result.GetPixel(5, 3).ToArgb)
                End Using
            Next
            Assert.ThrowsAny(Of Exception)(Function() FreeImage.FromBitmap(Source, Imaging.ImageFormat.Png))
            Assert.StartsWith("3.", Runtime.InteropServices.Marshal.PtrToStringAnsi(FreeImage.FreeImage_GetVersion()))
        End Using
    End Sub
End Class
