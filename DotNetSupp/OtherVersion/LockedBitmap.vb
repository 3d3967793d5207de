Imports DotNetSupp.GenInteger
Imports DotNetSupp.GenInteger.IntegerPair
Imports EntitySupport
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Linq
Imports Microsoft.VisualBasic

''' <summary>
''' Used as a modifier for a non destructive migration of a
''' System.Drawing.Bitmap to byte array. Use the .Dispose
''' method to transfer all modifications and assign as image
''' to a PictureBox.
''' </summary>
Public Class LockedBitmap

  Implements IDisposable

  ''' <summary>
  ''' Set once the pixels have been copied back, so later Dispose calls do nothing.
  ''' </summary>
  Private Disposed As Boolean = False
  Private SrcBmp As Bitmap = Nothing
  Private BmpOrg As IntPtr = IntPtr.Zero
  Private BmpDat As BitmapData = Nothing
  Private PixArr As Byte()
  Private SrcWid As Integer
  Private SrcHgt As Integer

  ''' <summary>
  ''' Get bitmap width
  ''' </summary>
  Public ReadOnly Property Width() As Integer
    Get
      Width = SrcWid
    End Get
  End Property

  ''' <summary>
  ''' Get bitmap height
  ''' </summary>
  Public ReadOnly Property Height() As Integer
    Get
      Height = SrcHgt
    End Get
  End Property

  ''' <summary>
  ''' Create class from Bitmap parameter
  ''' </summary>
  Public Sub New(UseBmp As Bitmap)

    ' Original constructor, cloned to place in a 32bpp PixelFormat which is ready
    SrcBmp = New Bitmap(UseBmp.Width, UseBmp.Height, Imaging.PixelFormat.Format32bppArgb)
    ' Assign selections source pixels by drawing UseBmp onto using temporary Graphics object
    Using DrwGrp As Graphics = Graphics.FromImage(SrcBmp)
      ' Retain the values of drawing the passed bitmap original pixels onto the placeholder
      DrwGrp.DrawImage(UseBmp, New Rectangle(0, 0, UseBmp.Width, UseBmp.Height))
    End Using

    ' Width and Height come from the 32bpp copy, which has the same size as UseBmp.
    SrcWid = SrcBmp.Width           ' Retain bitmap width from original source
    SrcHgt = SrcBmp.Height          ' Retain bitmap height from original source
    ' Pixel count; each Format32bppArgb pixel is 4 bytes, so a 10 x 5 bitmap gives 50 pixels and
    ' 200 bytes. A 32bpp row has no padding, so the whole locked block fits this array.
    Dim BmpSiz As Integer = Width * Height
    Dim BmpRct As Rectangle = New Rectangle(0, 0, Width, Height)    ' Placeholder

    ' Define the map generating the unmanaged pointer
    BmpDat = SrcBmp.LockBits(BmpRct, Imaging.ImageLockMode.ReadWrite, SrcBmp.PixelFormat)
    ' Array definition based on bitmap size
    PixArr = New Byte(0 To (BmpSiz * 4) - 1) {}
    ' Starting point of the pointer
    BmpOrg = BmpDat.Scan0
    ' Copy the unmanaged pointer to the array for editing
    Marshal.Copy(BmpOrg, PixArr, 0, PixArr.Length)

  End Sub

  ''' <summary>
  ''' Get a selected cell pixel color
  ''' </summary>
  Public Function GetPixel(x As Integer, y As Integer) As Color

    ' Byte offset of pixel (x, y): row y times width plus x, times 4. For x = 3, y = 2 in a 10
    ' wide bitmap: (20 + 3) * 4 = 92. Bytes are stored in B, G, R, A order.
    Dim PixCnt As Integer = ((y * SrcWid) + x) * 4
    Dim PixClrB As Byte = PixArr(PixCnt + 0)      ' Byte for Blue
    Dim PixClrG As Byte = PixArr(PixCnt + 1)      ' Byte for Green
    Dim PixClrR As Byte = PixArr(PixCnt + 2)      ' Byte for Red
    Dim PixClrA As Byte = PixArr(PixCnt + 3)      ' Byte for Alpha
    ' Return the data from the array
    Return Color.FromArgb(PixClrA, PixClrR, PixClrG, PixClrB)

  End Function

  ''' <summary>
  ''' Set a selected cell pixel color
  ''' </summary>
  Public Sub SetPixel(x As Integer, y As Integer, color As Color)

    ' Same layout as GetPixel. Changes stay in PixArr until Dispose copies them back into the
    ' locked bits.
    Dim PixCnt As Integer = ((y * Width) + x) * 4
    PixArr(PixCnt + 0) = color.B      ' Set Blue byte
    PixArr(PixCnt + 1) = color.G      ' Set Green byte
    PixArr(PixCnt + 2) = color.R      ' Set Red byte
    PixArr(PixCnt + 3) = color.A      ' Set Alpha byte

  End Sub

  ''' <summary>
  ''' Release the temporary bitmap and sync the original bitmap to
  ''' the source bitmap that was altered.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose

    Dispose(True)
    GC.SuppressFinalize(Me)

  End Sub

  Protected Overridable Sub Dispose(Disposing As Boolean)

    If Not Disposed Then
      If Disposing Then ' type-specific cleanup goes here
        ' The copy must run before UnlockBits, while Scan0 still points at the locked block. Any
        ' exception from either step is swallowed, and Disposed is still set afterwards.
        Try
          ' Replace the unmanaged array into the source original
          Marshal.Copy(PixArr, 0, BmpOrg, PixArr.Length)
          ' Pass the unmanaged pointer to the source bitmap
          SrcBmp.UnlockBits(BmpDat)
        Catch ex As Exception
        End Try
      End If
    End If
    Disposed = True

  End Sub

End Class
