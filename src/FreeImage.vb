' Wraps a native FreeImage bitmap handle and turns it into a .NET Bitmap by drawing its pixels
' through GDI. An image can come from two places. FromFile loads it straight from a path.
' FromBitmap re-encodes a Bitmap as BMP or JPEG, copies the bytes into unmanaged memory and
' decodes them from a FreeImage memory stream. width, height and ToBitmap read the live handle, so
' they must run before Dispose, which releases the image and then any stream and buffer.
Imports System.IO
Imports System.Drawing
Imports System.Runtime.InteropServices

Public Class FreeImage
    Implements IDisposable
    ' FreeImage Object
    Private Const DIB_RGB_COLORS As Integer = 0
    ''' <summary>
    ''' Native image handle from FreeImage_Load or FreeImage_LoadFromMemory, read by every property
    ''' and by ToBitmap.
    ''' </summary>
    Private cFIBImage As IntPtr
    ''' <summary>
    ''' FreeImage memory-stream handle, set only by FromBitmap.
    ''' </summary>
    Private cIPrStream As IntPtr
    ''' <summary>
    ''' Unmanaged copy of the encoded bytes that the memory stream reads from, so it must stay
    ''' allocated until the stream is closed.
    ''' </summary>
    Private cIPrBuffer As IntPtr

    ' API Functions
    Public Enum FIF
        ''' <summary>
        ''' The values are passed unchanged as the native format argument and are returned by
        ''' FreeImage_GetFIFFromFilename. -1 is the "no format" value that both FromFile and
        ''' FromBitmap reject.
        ''' </summary>
        FIF_UNKNOWN = -1
        FIF_BMP = 0
        FIF_ICO = 1
        FIF_JPEG = 2
        FIF_JNG = 3
        FIF_KOALA = 4
        FIF_LBM = 5
        ''' <summary>
        ''' An alias that shares the value 5 with FIF_LBM.
        ''' </summary>
        FIF_IFF = FIF_LBM
        FIF_MNG = 6
        FIF_PBM = 7
        FIF_PBMRAW = 8
        FIF_PCD = 9
        FIF_PCX = 10
        FIF_PGM = 11
        FIF_PGMRAW = 12
        FIF_PNG = 13
        FIF_PPM = 14
        FIF_PPMRAW = 15
        FIF_RAS = 16
        FIF_TARGA = 17
        FIF_TIFF = 18
        FIF_WBMP = 19
        FIF_PSD = 20
        FIF_CUT = 21
        FIF_XBM = 22
        FIF_XPM = 23
    End Enum

    ''' <summary>
    ''' A Declare with no charset modifier marshals the file name as an ANSI string.
    ''' </summary>
    Private Declare Function FreeImage_Load Lib "FreeImage.dll" (ByVal format As FIF, ByVal filename As String, ByVal flags As Integer) As IntPtr
    Public Declare Sub FreeImage_Unload Lib "FreeImage.dll" (ByVal dib As IntPtr)
    Private Declare Function FreeImage_LoadFromMemory Lib "FreeImage.dll" (ByVal format As FIF, ByVal stream As IntPtr, ByVal flags As Integer) As IntPtr
    Private Declare Function FreeImage_OpenMemory Lib "FreeImage.dll" (ByVal data As IntPtr, ByVal size As Integer) As IntPtr
    Private Declare Sub FreeImage_CloseMemory Lib "FreeImage.dll" (ByVal stream As IntPtr)
    Private Declare Function FreeImage_GetWidth Lib "FreeImage.dll" (ByVal dib As IntPtr) As UInt32
    Private Declare Function FreeImage_GetHeight Lib "FreeImage.dll" (ByVal dib As IntPtr) As UInt32
    Private Declare Function FreeImage_GetBits Lib "FreeImage.dll" (ByVal dib As IntPtr) As IntPtr
    Private Declare Function FreeImage_GetInfo Lib "FreeImage.dll" (ByVal dib As IntPtr) As IntPtr
    Private Declare Function FreeImage_GetFIFFromFilename Lib "FreeImage.dll" (ByVal filename As String) As FIF
    ' Both return the library's own static text, which is read with Marshal.PtrToStringAnsi and
    ' never freed.
    Public Declare Function FreeImage_GetVersion Lib "FreeImage.dll" () As IntPtr
    Public Declare Function FreeImage_GetCopyrightMessage Lib "FreeImage.dll" () As IntPtr
    ''' <summary>
    ''' Copies scan lines from Bits onto the device context, using the BITMAPINFO header at BitsInfo
    ''' for size and pixel layout.
    ''' </summary>
    Private Declare Function SetDIBitsToDevice Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal SrcX As Integer, ByVal SrcY As Integer, ByVal Scan As Integer, ByVal NumScans As Integer, ByVal Bits As IntPtr, ByVal BitsInfo As IntPtr, ByVal wUsage As Integer) As Integer

    ' FreeImage properties
    Public ReadOnly Property width() As UInt32
        Get
            ' The width is read from the handle on every call and is not cached.
            Return FreeImage_GetWidth(cFIBImage)
        End Get
    End Property
    Public ReadOnly Property height() As UInt32
        Get
            Return FreeImage_GetHeight(cFIBImage)
        End Get
    End Property

    ' Dispose
    Public Sub Dispose() Implements IDisposable.Dispose
        FreeImage_Unload(cFIBImage)
        ' Only images made by FromBitmap hold a memory stream and its buffer. FromFile leaves both
        ' at Zero, so they are skipped. The stream is closed only after the image is unloaded,
        ' and its buffer is freed last.
        If Not cIPrStream.Equals(IntPtr.Zero) Then FreeImage_CloseMemory(cIPrStream)
        If Not cIPrBuffer.Equals(IntPtr.Zero) Then Marshal.FreeHGlobal(cIPrBuffer)
    End Sub

    ' FreeImage methods
    Public Function ToBitmap() As Bitmap
        Try
            ' The UInt32 sizes go through Convert.ToInt32, which throws OverflowException for
            ' values above Int32.MaxValue.
            Dim lBitmap As New Bitmap(Convert.ToInt32(FreeImage_GetWidth(cFIBImage)), Convert.ToInt32(FreeImage_GetHeight(cFIBImage)))
            Dim lGraphics As Graphics = Graphics.FromImage(lBitmap)
            Dim lBits, lInfo As IntPtr
            ' While this HDC is held, the Graphics must not be used for anything else, so it is
            ' released before Dispose.
            Dim lhDC As IntPtr = lGraphics.GetHdc
            lBits = FreeImage_GetBits(cFIBImage)
            lInfo = FreeImage_GetInfo(cFIBImage)
            SetDIBitsToDevice(lhDC, 0, 0, lBitmap.Width, lBitmap.Height, 0, 0, 0, lBitmap.Height, lBits, lInfo, DIB_RGB_COLORS)
            lGraphics.ReleaseHdc(lhDC)
            lGraphics.Dispose()
            Return lBitmap
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' Shared methods
    Shared Function ImagingFormatToFIF(ByVal iFormat As System.Drawing.Imaging.ImageFormat) As FIF
        ' ImageFormat.ToString gives the format name for built-in formats. For example,
        ' ImageFormat.Jpeg becomes "jpeg" and maps to FIF_JPEG, while ImageFormat.Png becomes
        ' "png" and falls to FIF_UNKNOWN.
        Dim str As String = iFormat.ToString.ToLower
        Select Case str
            Case "bmp"
                Return FIF.FIF_BMP
            Case "jpg", "jpeg"
                Return FIF.FIF_JPEG
            Case Else
                Return FIF.FIF_UNKNOWN
        End Select
    End Function
    Shared Function FromFile(ByVal iFileName As String) As FreeImage
        ' The format is chosen from the file name alone, and unrecognised names are rejected
        ' before anything is loaded.
        Dim lFif As FIF = FreeImage_GetFIFFromFilename(iFileName)
        If lFif = FIF.FIF_UNKNOWN Then Throw New Exception("That file format is unknown.")
        ' Flags 0 asks for the library's default loading behaviour.
        Dim lFIBimage As IntPtr = FreeImage_Load(lFif, iFileName, 0)
        Dim mFreeImage As New FreeImage
        mFreeImage.cIPrStream = IntPtr.Zero
        mFreeImage.cFIBImage = lFIBimage
        Return mFreeImage
    End Function
    Shared Function FromBitmap(ByVal iBitmap As Bitmap, ByVal iFormat As System.Drawing.Imaging.ImageFormat)
        Dim fif As FIF = FreeImage.ImagingFormatToFIF(iFormat)
        If fif = FIF.FIF_UNKNOWN Then Throw New Exception("Image format not support for conversion from .NET to FreeImage object.")
        Dim ms As New IO.MemoryStream
        ' Only BMP and JPEG get this far, because every other format was rejected above.
        iBitmap.Save(ms, iFormat)
        ms.Flush()
        ' An upper bound of Length - 1 gives an array of exactly Length bytes.
        Dim b(ms.Length - 1) As Byte
        ' Save leaves the position at the end of the stream, so without the rewind Read would copy
        ' nothing.
        ms.Position = 0
        ms.Read(b, 0, ms.Length)
        ms.Close()
        ' FreeImage needs a fixed native pointer, so the bytes are copied into unmanaged memory
        ' that the garbage collector will not move.
        Dim iPtr As IntPtr = Marshal.AllocHGlobal(b.Length)
        Marshal.Copy(b, 0, iPtr, b.Length)
        Dim ciPrStream As IntPtr = FreeImage_OpenMemory(iPtr, b.Length)
        ' The image is decoded with the same format that the Bitmap was just encoded in.
        Dim ciPrImage As IntPtr = FreeImage_LoadFromMemory(fif, ciPrStream, 0)
        Dim ciFreeImage As New FreeImage
        ' The stream handle and its buffer are kept so Dispose can release them after the image
        ' is unloaded.
        ciFreeImage.cIPrStream = ciPrStream
        ciFreeImage.cIPrBuffer = iPtr
        ciFreeImage.cFIBImage = ciPrImage
        Return ciFreeImage
    End Function
End Class
