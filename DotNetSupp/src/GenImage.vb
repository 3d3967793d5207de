Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text

''' <summary>
''' Image helpers: GPS position of a photo (EXIF), image formats and file filters, loading
''' without locking the file, saving with a JPEG quality, and reading property values.
''' </summary>
Public Module GenImage

    ''' <summary>
    ''' Where a photo was taken: latitude and longitude in degrees (south and west negative),
    ''' altitude in metres (below sea level negative), view direction in degrees, distance to the
    ''' subject, and the EXIF orientation code (1 when not given).
    ''' </summary>
    Public Structure ImageInfo
        Public LatVal As Double
        Public LngVal As Double
        Public AltVal As Double
        Public VueDir As Double
        Public VueDis As Double
        Public CamOri As Integer
    End Structure

    ''' <summary>The GPS position and orientation held in an image's EXIF tags; all zero when it has none.</summary>
    Public Function GetGeoInfo(FilNam As String) As ImageInfo
        Dim RetInf As New ImageInfo With {.CamOri = 1}
        Try
            ' Read from the file itself: an image read from a stream here comes without its EXIF tags.
            Using ImgBmp As Image = Image.FromFile(FilNam)
                Dim PrpIds As New List(Of Integer)(ImgBmp.PropertyIdList)
                Dim PrpItm = Function(PrpId As Integer) If(PrpIds.Contains(PrpId), ImgBmp.GetPropertyItem(PrpId), Nothing)
                Dim RefStr = Function(PrpId As Integer) As String
                                 Dim CurItm As PropertyItem = PrpItm(PrpId)
                                 Return If(CurItm Is Nothing, "", Encoding.ASCII.GetString(CurItm.Value).Trim(ChrW(0), " "c).ToUpper)
                             End Function
                Dim LatItm As PropertyItem = PrpItm(&H2), LngItm As PropertyItem = PrpItm(&H4)
                If LatItm IsNot Nothing AndAlso LngItm IsNot Nothing Then
                    RetInf.LatVal = DegreesOf(LatItm) * If(RefStr(&H1) = "S", -1, 1)
                    RetInf.LngVal = DegreesOf(LngItm) * If(RefStr(&H3) = "W", -1, 1)
                End If
                Dim AltItm As PropertyItem = PrpItm(&H6)
                If AltItm IsNot Nothing Then
                    Dim AltRef As PropertyItem = PrpItm(&H5)
                    RetInf.AltVal = Rational(AltItm.Value, 0) * If(AltRef IsNot Nothing AndAlso AltRef.Value(0) = 1, -1, 1)
                End If
                If PrpItm(&H11) IsNot Nothing Then RetInf.VueDir = Rational(PrpItm(&H11).Value, 0)
                If PrpItm(&H1A) IsNot Nothing Then RetInf.VueDis = Rational(PrpItm(&H1A).Value, 0)
                If PrpItm(&H112) IsNot Nothing Then RetInf.CamOri = BitConverter.ToUInt16(PrpItm(&H112).Value, 0)
            End Using
        Catch ex As Exception
        End Try
        Return RetInf
    End Function

    ''' <summary>Degrees from an EXIF degrees, minutes, seconds triple of rationals.</summary>
    Private Function DegreesOf(PrpItm As PropertyItem) As Double
        Dim RetVal As Double = 0
        For PrtIdx As Integer = 0 To Math.Min(3, PrpItm.Value.Length \ 8) - 1
            RetVal += Rational(PrpItm.Value, PrtIdx * 8) / (60 ^ PrtIdx)
        Next
        Return RetVal
    End Function

    Private Function Rational(ValByt() As Byte, Offset As Integer) As Double
        Dim DenVal As UInteger = BitConverter.ToUInt32(ValByt, Offset + 4)
        Return If(DenVal = 0, 0.0, BitConverter.ToUInt32(ValByt, Offset) / CDbl(DenVal))
    End Function

    ''' <summary>The double at byte Offset of a property's value (a GeoTIFF tag, say).</summary>
    Public Function ToDouble(PrpItm As PropertyItem, Offset As Integer) As Double
        Return BitConverter.ToDouble(PrpItm.Value, Offset)
    End Function

    ''' <summary>All the doubles of a property's value.</summary>
    Public Function ToDoubleList(PrpItm As PropertyItem) As List(Of Double)
        Dim RetLst As New List(Of Double)
        For Offset As Integer = 0 To PrpItm.Value.Length - 8 Step 8
            RetLst.Add(BitConverter.ToDouble(PrpItm.Value, Offset))
        Next
        Return RetLst
    End Function

    ''' <summary>The image encoded in the format named by FmtExt (e.g. "PNG", "BMP"), as Base64 text.</summary>
    Public Function ToBase64(ImgBmp As Image, FmtExt As String) As String
        Using MemStr As New MemoryStream
            ImgBmp.Save(MemStr, FormatByExt(FmtExt))
            Return Convert.ToBase64String(MemStr.ToArray)
        End Using
    End Function

    ''' <summary>The image format for a file extension, with or without its dot; PNG when unknown.</summary>
    Public Function FormatByExt(FilExt As String) As ImageFormat
        Select Case FilExt.TrimStart("."c).ToUpper
            Case "BMP" : Return ImageFormat.Bmp
            Case "GIF" : Return ImageFormat.Gif
            Case "JPG", "JPEG", "JPE" : Return ImageFormat.Jpeg
            Case "TIF", "TIFF" : Return ImageFormat.Tiff
            Case "EMF" : Return ImageFormat.Emf
            Case "WMF" : Return ImageFormat.Wmf
            Case "ICO" : Return ImageFormat.Icon
        End Select
        Return ImageFormat.Png
    End Function

    ''' <summary>The extensions of the image files read and written, upper case with the dot.</summary>
    Public Function ImageExtensions() As List(Of String)
        Return New List(Of String) From {".BMP", ".GIF", ".JPG", ".JPEG", ".PNG", ".TIF", ".TIFF"}
    End Function

    ''' <summary>A file dialog filter for the image formats.</summary>
    Public Function ImageFilters() As String
        Return "Portable Network Graphics (*.png)|*.png|JPEG Image (*.jpg)|*.jpg;*.jpeg|Windows Bitmap (*.bmp)|*.bmp|Graphics Interchange Format (*.gif)|*.gif|Tagged Image File (*.tif)|*.tif;*.tiff"
    End Function

    ''' <summary>Loads an image through memory, so the file is not kept open.</summary>
    Public Function LoadByStream(FilNam As String) As Bitmap
        Using MemStr As New MemoryStream(File.ReadAllBytes(FilNam))
            Using SrcImg As Image = Image.FromStream(MemStr)
                Return New Bitmap(SrcImg)
            End Using
        End Using
    End Function

    ''' <summary>Saves the image in the format of the file's extension; JPEG at the given quality (0-100).</summary>
    Public Sub SaveAs(ImgBmp As Image, FilNam As String, Quality As Byte)
        Dim ImgFmt As ImageFormat = FormatByExt(Path.GetExtension(FilNam))
        If ImgFmt.Equals(ImageFormat.Jpeg) Then
            Dim JpgCod As ImageCodecInfo = ImageCodecInfo.GetImageEncoders.First(Function(C) C.FormatID = ImageFormat.Jpeg.Guid)
            Using EncPar As New EncoderParameters(1)
                EncPar.Param(0) = New EncoderParameter(Imaging.Encoder.Quality, CLng(Math.Min(Quality, CByte(100))))
                ImgBmp.Save(FilNam, JpgCod, EncPar)
            End Using
        Else
            ImgBmp.Save(FilNam, ImgFmt)
        End If
    End Sub

    ''' <summary>
    ''' The fraction NumVal / DenVal nearest to Value with a denominator up to 10000, found by
    ''' continued fractions (for EXIF rationals).
    ''' </summary>
    Public Sub RationalEstimate(Value As Double, ByRef NumVal As Integer, ByRef DenVal As Integer)
        Dim SgnVal As Integer = Math.Sign(Value)
        Dim RemVal As Double = Math.Abs(Value)
        Dim NumOld As Long = 0, NumCur As Long = 1, DenOld As Long = 1, DenCur As Long = 0
        For Iter As Integer = 1 To 32
            Dim IntPrt As Long = CLng(Math.Floor(RemVal))
            Dim NumNew As Long = IntPrt * NumCur + NumOld, DenNew As Long = IntPrt * DenCur + DenOld
            If DenNew > 10000 OrElse NumNew > Integer.MaxValue Then Exit For
            NumOld = NumCur : NumCur = NumNew : DenOld = DenCur : DenCur = DenNew
            Dim FrcPrt As Double = RemVal - IntPrt
            If FrcPrt < 0.000000001 OrElse Math.Abs(NumCur / CDbl(DenCur) - Math.Abs(Value)) < 0.000000001 Then Exit For
            RemVal = 1 / FrcPrt
        Next
        NumVal = CInt(NumCur * SgnVal)
        DenVal = CInt(DenCur)
    End Sub

End Module
