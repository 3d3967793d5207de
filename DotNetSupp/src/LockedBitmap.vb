Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Reads and writes go to a managed byte array taken from a private 32bpp ARGB copy of the
''' source. Changes reach that copy only when Dispose runs, and its bits stay locked until then.
''' </summary>
Public Class LockedBitmap
    Implements IDisposable

    ''' Does the object run dispose code.
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _Disposed As Boolean = False

    ''' Source bitmap to access for pixel manipulation.
    Private SrcBmp As Drawing.Bitmap = Nothing

    ''' hBmp pointer value of temporary bitmap to interop to byte array.
    Private BmpOrg As IntPtr = IntPtr.Zero

    ''' Pixel information of the temporary bitmap copy of source bitmap.
    Private BmpDat As Imaging.BitmapData = Nothing

    ''' Array to hold the pixel color information.
    Private PixArr() As Byte

    ''' Actual width of the image.
    Private SrcWid As Integer

    ''' Actual height of the image.
    Private SrcHgt As Integer

    ''' Width of the image.
    Public ReadOnly Property Width As Integer
        Get
            Return SrcWid
        End Get
    End Property

    ''' Height of the image.
    Public ReadOnly Property Height As Integer
        Get
            Return SrcHgt
        End Get
    End Property

    ''' Create a temporary 32bpp copy of the source then lock its bits
    ''' for access to the byte array.
    ''' <param name="UseBmp">Bitmap source to access for pixel manipulation.</param>
    Public Sub New(UseBmp As Bitmap)

        ' create a temporary 32bpp copy of the source bitmap
        SrcBmp = New Bitmap(UseBmp.Width, UseBmp.Height, PixelFormat.Format32bppArgb)

        ' create a graphics object then draw the current frame into the 32bpp temp bitmap
        Using g As Graphics = Graphics.FromImage(SrcBmp)
            ' Drawing into the new bitmap converts any source pixel format to 32bpp ARGB, so
            ' every pixel is exactly 4 bytes.
            g.DrawImage(UseBmp, New Rectangle(0, 0, UseBmp.Width, UseBmp.Height))
        End Using

        ' cache the source bitmap width and height values for speed
        SrcWid = SrcBmp.Width
        SrcHgt = SrcBmp.Height

        ' get the size of bytes to lock the source 32bpp image
        Dim PixSiz As Integer = Width * Height

        ' lock the temp bmp into memory then create a pixel data array and copy the
        ' temp bmp colors into the array
        Dim BmpRec As New Rectangle(0, 0, Width, Height)
        ' Locking with the copy's own Format32bppArgb keeps the memory layout matching the
        ' 4-bytes-per-pixel indexing used below.
        BmpDat = SrcBmp.LockBits(BmpRec, Imaging.ImageLockMode.ReadWrite, SrcBmp.PixelFormat)
        ' The size assumes rows are packed with no padding, which holds for 32bpp because each
        ' row is already a multiple of 4 bytes. A 100x50 image gives 20000 bytes, indexed 0 to
        ' 19999.
        ReDim PixArr(PixSiz * 4 - 1)

        ' get the original locked bitmap pointer
        BmpOrg = BmpDat.Scan0

        ' copy from the unmanaged code to the managed code
        Marshal.Copy(BmpOrg, PixArr, 0, PixArr.Length)

    End Sub

    ''' Retrieve the color configuration of the pixel at the x,y coordinate
    ''' from the pixel data array.
    ''' <param name="x">Integer of radial position to return.</param>
    ''' <param name="y">Integer of vertical position to return.</param>
    ''' <returns>Drawing.Color structure of the pixel at point.</returns>
    ''' <remarks>The System.Drawing.Color object returned from the GetPixel function is significantly
    ''' slower than the ARGB values returned from the PixArr array.</remarks>
    Function GetPixel(x As Integer, y As Integer) As Drawing.Color

        ' initialize the RGB color values
        Dim B As Byte
        ' Pixel (x, y) starts at byte (y * Width + x) * 4; in a 10-wide image, (3, 2) starts
        ' at byte 92. Only the array bounds are checked, so an x past the row end reads from
        ' the next row instead of failing.
        Dim G As Byte
        Dim R As Byte
        Dim A As Byte

        ' calculate the index of where the color is in the byte array
        ' you will notice the 4 here - it is because we are in a 32bpp format and
        ' there are 4 bytes per pixel in that format
        Dim PixLoc As Integer = (y * SrcWid + x) * 4

        ' get the RGB values 
        B = PixArr(PixLoc + 0)
        ' Memory order is B, G, R, A, so offset 0 is blue and offset 3 is alpha.
        G = PixArr(PixLoc + 1)
        R = PixArr(PixLoc + 2)
        A = PixArr(PixLoc + 3)

        ' return a color based on the colors obtained
        Return Color.FromArgb(A, R, G, B)

    End Function

    ''' Set a pixel's color at location x, y in the pixel data array.
    ''' <param name="x">Integer of radial position to return.</param>
    ''' <param name="y">Integer of vertical position to return.</param>
    ''' <param name="color">Drawing.Color structure to apply to the pixel.</param>
    Sub SetPixel(x As Integer, y As Integer, color As Color)

        ' calculate the index of where the color is in the byte array
        ' you will notice the 4 here - it is because we are in a 32bpp format and
        ' there are 4 bytes per pixel in that format
        Dim PixLoc As Integer = (y * Width + x) * 4

        ' update the values in the array
        PixArr(PixLoc + 0) = color.B
        ' Only the managed array changes here; the locked bitmap sees nothing until Dispose
        ' copies the array back.
        PixArr(PixLoc + 1) = color.G
        PixArr(PixLoc + 2) = color.R
        PixArr(PixLoc + 3) = color.A

    End Sub

    ''' Dispose function to allow for the copy of 
    ''' <param name="Disposing"></param>
    Protected Overridable Sub Dispose(Disposing As Boolean)
        If Not _Disposed Then
            If Disposing Then

                ' This is the whole key for changing the pixels -
                ' We need to copy back to the original image reference
                ' the picture is now changed.
                Try
                    ' The copy back must come before UnlockBits, because Scan0 is valid only
                    ' while the bits are locked. Any failure in these two calls is swallowed,
                    ' so Dispose never throws.
                    Marshal.Copy(PixArr, 0, BmpOrg, PixArr.Length)
                    SrcBmp.UnlockBits(BmpDat)
                Catch ex As Exception
                End Try
                SrcBmp.Dispose()
            End If
        End If
        ' This is set even when Disposing is False, so a later Dispose(True) skips the
        ' write-back and the unlock.
        _Disposed = True
    End Sub

    ''' Dispose function to allow for the copy of 
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
