Imports System.Drawing
''' <summary>
''' Colour helpers built on System.Drawing.Color. Functions that build through the three-argument
''' FromArgb return opaque colours, whatever the input alpha was.
''' </summary>
Public Module GenColor
    ''' <summary>
    ''' Structure that contains color value pairs
    ''' </summary>
    ''' <remarks></remarks>
    Structure ColorPair

        Public Item1 As System.Drawing.Color
        Public Item2 As System.Drawing.Color

        Public Sub New(ByVal ValOne As System.Drawing.Color, ByVal ValTwo As System.Drawing.Color)
            Item1 = ValOne
            Item2 = ValTwo
        End Sub

    End Structure

    ''' <summary>
    ''' Function to adjust value of active object
    ''' </summary>
    ''' <param name="SysCol">Color value active object</param>
    ''' <param name="AdjFac">Adjustment factor (decimal)</param>
    ''' <returns>Adjusted color value</returns>
    ''' <remarks></remarks>
    Public Function Adjust(ByVal SysCol As System.Drawing.Color, AdjFac As Single) As System.Drawing.Color

        ' A factor of exactly 1.0 returns the input untouched, so no rounding is applied.
        If AdjFac = 1.0 Then Return SysCol

        Dim iRed As Integer = SysCol.R
        Dim iGrn As Integer = SysCol.G
        Dim iBlu As Integer = SysCol.B

        If AdjFac > 1.0 Then

            ' Scaling cannot lighten pure black because 0 times any factor stays 0. Instead, the
            ' part of the factor above 1 sets a grey level. For example, 1.2 gives (0.2 * 255) =
            ' 51 on every channel.
            If iRed = 0 AndAlso iGrn = 0 AndAlso iBlu = 0 Then

                ' CByte needs the product to fall within 0 to 255, so this branch expects AdjFac
                ' no larger than 2.0.
                Dim SetVal As Byte = CByte((AdjFac - 1.0) * 255)

                iRed = SetVal
                iGrn = SetVal
                iBlu = SetVal

            Else

                ' The Single product is rounded back to Integer. For example, 200 * 1.5 = 300,
                ' which the clamp below brings down to 255.
                iRed *= AdjFac
                iGrn *= AdjFac
                iBlu *= AdjFac

            End If

        ElseIf AdjFac < 1.0 Then

            iRed *= AdjFac
            iGrn *= AdjFac
            iBlu *= AdjFac

        End If

        ' Scaling up can pass 255 and a negative factor can go below 0. FromArgb throws
        ' ArgumentException outside 0 to 255, so every channel is clamped first.
        iRed = Math.Max(iRed, 0)
        iRed = Math.Min(iRed, 255)
        iGrn = Math.Max(iGrn, 0)
        iGrn = Math.Min(iGrn, 255)
        iBlu = Math.Max(iBlu, 0)
        iBlu = Math.Min(iBlu, 255)

        ' Only this function keeps the source alpha.
        Return Color.FromArgb(SysCol.A, iRed, iGrn, iBlu)

    End Function

    ''' <summary>
    ''' Function to apply tint to color
    ''' </summary>
    ''' <param name="OrgCol">Original color</param>
    ''' <param name="TntVal">Tint level (negative = darker)</param>
    ''' <returns>Color with imposed tint</returns>
    ''' <remarks></remarks>
    Public Function ApplyTint(ByVal OrgCol As System.Drawing.Color, ByVal TntVal As Double) As System.Drawing.Color

        ' The tint is limited to -1..1 so the lightness stays within 0..1.
        If TntVal < -1.0 Then TntVal = -1.0
        If TntVal > 1.0 Then TntVal = 1.0

        Dim CurCol As Color = OrgCol
        Dim curHue As Double = CurCol.GetHue
        Dim curSat As Double = CurCol.GetSaturation
        Dim curBrt As Double = CurCol.GetBrightness

        ' A negative tint scales lightness toward 0. For example, 0.6 with -0.5 gives 0.3, and -1
        ' gives black.
        If TntVal < 0 Then
            curBrt *= (1.0 + TntVal)
        Else
            ' A positive tint blends lightness toward 1 as L*(1-t) + t. For example, 0.6 with 0.5
            ' gives 0.8, and 1 gives white.
            curBrt = curBrt * (1.0 - TntVal) + (1.0 - 1.0 * (1.0 - TntVal))
        End If

        ' GetBrightness is HSL lightness, which matches the LumVal that HSLToColor expects. The
        ' result is opaque.
        Return HSLToColor(curHue, curSat, curBrt)

    End Function

    ''' <summary>
    ''' Function to derive average of active color
    ''' </summary>
    ''' <param name="ChkCol">Color to check</param>
    ''' <returns>Average value</returns>
    ''' <remarks></remarks>
    Public Function Average(ByVal ChkCol As System.Drawing.Color) As Integer

        Dim iRed As Integer = ChkCol.R
        Dim iGrn As Integer = ChkCol.G
        Dim iBlu As Integer = ChkCol.B

        ' Integer division truncates. For example, 10,20,31 gives 61 \ 3 = 20. Alpha is ignored.
        Return (iRed + iGrn + iBlu) \ 3

    End Function

    ''' <summary>
    ''' Function to determine if color is black
    ''' </summary>
    ''' <param name="ChkCol">Color to check</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function IsBlack(ByVal ChkCol As System.Drawing.Color) As Boolean

        ' Alpha is ignored, so transparent black also counts as black.
        Return ChkCol.R = 0 AndAlso ChkCol.G = 0 AndAlso ChkCol.B = 0

    End Function

    ''' <summary>
    ''' Function to determine if colors are similar
    ''' </summary>
    ''' <param name="ColOne">Color one</param>
    ''' <param name="ColTwo">Color two</param>
    ''' <param name="TolVal">Tolerance value</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function IsSimilar(ByVal ColOne As System.Drawing.Color, ByVal ColTwo As System.Drawing.Color, ByVal TolVal As Byte) As Boolean

        ' Channels are widened to Integer before subtracting so a negative difference cannot
        ' overflow Byte. Each channel must be within TolVal on its own, inclusive. A TolVal of 0
        ' means an exact RGB match.
        Return Math.Abs(CInt(ColTwo.R) - CInt(ColOne.R)) <= TolVal AndAlso
                        Math.Abs(CInt(ColTwo.G) - CInt(ColOne.G)) <= TolVal AndAlso
                        Math.Abs(CInt(ColTwo.B) - CInt(ColOne.B)) <= TolVal

    End Function

    ''' <summary>
    ''' Function to determine if color is white
    ''' </summary>
    ''' <param name="ChkCol">Color to check</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function IsWhite(ByVal ChkCol As System.Drawing.Color) As Boolean

        ' Alpha is ignored.
        Return ChkCol.R = 255 AndAlso ChkCol.G = 255 AndAlso ChkCol.B = 255

    End Function

    ''' <summary>
    ''' Function to get reversed color value
    ''' </summary>
    ''' <param name="OrgCol">Original color</param>
    ''' <returns>Reversed color</returns>
    ''' <remarks></remarks>
    Public Function Reversed(ByVal OrgCol As System.Drawing.Color) As System.Drawing.Color

        Dim CurRed As Byte = OrgCol.R
        Dim CurGrn As Byte = OrgCol.G
        Dim CurBlu As Byte = OrgCol.B

        ' Each channel moves by half the range rather than being inverted. For example, 200
        ' becomes 72 and 50 becomes 178.
        If CurRed >= 128 Then
            CurRed -= 128
        Else
            CurRed += 128
        End If

        If CurGrn >= 128 Then
            CurGrn -= 128
        Else
            CurGrn += 128
        End If

        If CurBlu >= 128 Then
            CurBlu -= 128
        Else
            CurBlu += 128
        End If

        ' The source alpha is not carried over.
        Return Color.FromArgb(CurRed, CurGrn, CurBlu)

    End Function

    ''' <summary>
    ''' Function to convert color value to earth ABGR
    ''' </summary>
    ''' <param name="SysCol">Color</param>
    ''' <returns>Earth ABGR</returns>
    ''' <remarks></remarks>
    Public Function ToEarthABGR(ByVal SysCol As System.Drawing.Color) As String

        ' The output order is alpha, blue, green, red, with a leading "#". For example, A=255,
        ' R=16, G=32, B=48 gives "#FF302010".
        Dim AlpVal As String = Right("00" & Hex(SysCol.A), 2)
        Dim RedVal As String = Right("00" & Hex(SysCol.R), 2)
        Dim GrnVal As String = Right("00" & Hex(SysCol.G), 2)
        Dim BluVal As String = Right("00" & Hex(SysCol.B), 2)

        Return "#" & AlpVal & BluVal & GrnVal & RedVal

    End Function

    ''' <summary>
    ''' Function to convert color value to 6 digit hex
    ''' </summary>
    ''' <param name="ColVal">Color value</param>
    ''' <returns>Hex value</returns>
    ''' <remarks></remarks>
    Public Function ToHexSix(ByVal ColVal As System.Drawing.Color) As String

        Dim FnlStr As String
        ' Hex of a byte is at most two digits, so one pad character is enough. There is no "#" and
        ' no alpha, e.g. 255,8,0 gives "FF0800". This is the format Hex2Color reads.
        Dim RedVal As String = Right("0" & Hex(ColVal.R), 2)
        Dim GrnVal As String = Right("0" & Hex(ColVal.G), 2)
        Dim BluVal As String = Right("0" & Hex(ColVal.B), 2)

        FnlStr = RedVal & GrnVal & BluVal

        Return FnlStr

    End Function
    ''' <summary>
    ''' Function to convert color to HTML
    ''' </summary>
    ''' <param name="SysCol">Sys color</param>
    ''' <returns>String color</returns>
    ''' <remarks></remarks>
    Public Function ToHtmlRGB(ByVal SysCol As System.Drawing.Color) As String

        ' Gives "#RRGGBB" in upper case. Alpha is dropped.
        Dim RedVal As String = Right("00" & Hex(SysCol.R), 2)
        Dim GrnVal As String = Right("00" & Hex(SysCol.G), 2)
        Dim BluVal As String = Right("00" & Hex(SysCol.B), 2)

        Return "#" & RedVal & GrnVal & BluVal

    End Function

    ''' <summary>
    ''' Gives decimal "rgb(r,g,b)" text with no spaces. Alpha is dropped.
    ''' </summary>
    Public Function ToJavaRGB(ByVal SysCol As System.Drawing.Color) As String

        Return "rgb(" & SysCol.R & "," & SysCol.G & "," & SysCol.B & ")"

    End Function


    ''' <summary>
    ''' Function to convert Color to RGB String
    ''' </summary>
    ''' <param name="SysCol">Color value</param>
    ''' <param name="IncAlp">Opt: Include alpha</param>
    ''' <returns>RGB String</returns>
    ''' <remarks></remarks>
    Public Function ToRGBString(ByVal SysCol As System.Drawing.Color, Optional IncAlp As Boolean = False) As String

        Dim FnlRgb As String = ""

        If Not IncAlp Then

            ' This form has no alpha and parses back through Rgb2Color as an opaque colour.
            FnlRgb = String.Format("{0},{1},{2}", SysCol.R, SysCol.G, SysCol.B)

        ElseIf IncAlp Then

            ' Alpha comes first, which is the four-part order Rgb2Color reads back.
            FnlRgb = String.Format("{0},{1},{2},{3}", SysCol.A, SysCol.R, SysCol.G, SysCol.B)

        End If

        Return FnlRgb

    End Function

    ''' <summary>
    ''' Function to convert Color to RGB Value
    ''' </summary>
    ''' <param name="SysCol">Color value</param>
    ''' <returns>Current RGB value</returns>
    ''' <remarks></remarks>
    Public Function ToRGBValue(ByVal SysCol As System.Drawing.Color) As Long

        ' RGB puts red in the low byte: R + G*256 + B*65536. For example, pure blue gives
        ' 16711680.
        Return RGB(SysCol.R, SysCol.G, SysCol.B)

    End Function

    ''' <summary>
    ''' Function to convert ECL to RGB value
    ''' </summary>
    ''' <param name="LurVal">ECL value</param>
    ''' <returns>Current RGB value</returns>
    ''' <remarks></remarks>
    Public Function ECL2RGB(ByVal LurVal As Integer) As Integer

        ' GetBytes puts the low byte first on little-endian machines. Swapping bytes 0 and 2 moves
        ' red into the low byte, and byte 3 is discarded. For example, &H102030 gives &H302010.
        Dim CurBts As Byte() = BitConverter.GetBytes(LurVal)

        Return RGB(CurBts(2), CurBts(1), CurBts(0))

    End Function

    ''' <summary>
    ''' Function to convert RGB String to color
    ''' </summary>
    ''' <param name="StrVal">Color value string</param>
    ''' <returns>Sys color value</returns>
    ''' <remarks></remarks>
    Public Function Rgb2Color(ByVal StrVal As String) As System.Drawing.Color

        Dim FnlCol As System.Drawing.Color = Color.Empty
        ' Three parts are read as R,G,B and four as A,R,G,B. Any other count returns Color.Empty.
        ' FromArgb throws for values outside 0 to 255.
        Dim StrArr As New List(Of String)(StrVal.Split(",", StringSplitOptions.None))

        If StrArr.Count = 3 Then

            Dim iRed As Integer = ToInteger(StrArr(0))
            Dim iGrn As Integer = ToInteger(StrArr(1))
            Dim iBlu As Integer = ToInteger(StrArr(2))

            FnlCol = Color.FromArgb(iRed, iGrn, iBlu)

        ElseIf StrArr.Count = 4 Then

            Dim iAlp As Integer = ToInteger(StrArr(0))
            Dim iRed As Integer = ToInteger(StrArr(1))
            Dim iGrn As Integer = ToInteger(StrArr(2))
            Dim iBlu As Integer = ToInteger(StrArr(3))

            FnlCol = Color.FromArgb(iAlp, iRed, iGrn, iBlu)

        End If

        Return FnlCol

    End Function

    ''' <summary>
    ''' Function to derive a color based on hexadecimal
    ''' </summary>
    ''' <param name="StrVal">Hex value</param>
    ''' <returns>Color value</returns>
    ''' <remarks></remarks>
    Public Function Hex2Color(ByVal StrVal As String) As System.Drawing.Color

        ' Only exactly six hex digits are accepted, so a leading "#" gives Color.Empty. For
        ' example, "1E90FF" gives 30,144,255.
        If StrVal.Length = 6 Then

            Dim inpStr As String = StrVal.ToUpper
            Dim iRed As Integer = CInt("&H" & inpStr.Substring(0, 2))
            Dim iGrn As Integer = CInt("&H" & inpStr.Substring(2, 2))
            Dim iBlu As Integer = CInt("&H" & inpStr.Substring(4, 2))

            Return Color.FromArgb(iRed, iGrn, iBlu)

        Else
            Return Color.Empty
        End If

    End Function

    ''' <summary>
    ''' Function to convert hue/sat/lum to color
    ''' </summary>
    ''' <param name="HueVal">Hue value</param>
    ''' <param name="SatVal">Saturation value</param>
    ''' <param name="LumVal">Luminance value</param>
    ''' <returns>Color value</returns>
    ''' <remarks></remarks>
    Public Function HSLToColor(ByVal HueVal As Double, ByVal SatVal As Double, ByVal LumVal As Double) As System.Drawing.Color

        ' function returns a color from given H/S/L inputs
        ' 0 = Red, 120 = Green, 240 = Blue
        ' currently assumes inputs are valid.. luminance range 0 to 1, saturation 0 to 1

        Dim chroma As Double = (1 - Math.Abs(2 * LumVal - 1)) * SatVal
        ' The hue is in degrees, split into six 60-degree sectors. Hue 0 with S=1 and L=0.5 gives
        ' chroma 1, x 0, and so pure red (255,0,0).
        Dim hueAngle As Double = HueVal / 60.0
        Dim hueModulo As Double = hueAngle

        ' This reduces the sector position to the range 0 up to 2. The reduced value sets x, the
        ' second-largest channel, which rises and falls within each pair of sectors.
        While hueModulo >= 2
            hueModulo -= 2                                              ' 0 <= hueModulo < 2
        End While
        Dim x As Double = chroma * (1 - Math.Abs(hueModulo - 1))
        Dim redPrime As Double, grnPrime As Double, bluPrime As Double

        If hueAngle < 1 Then
            redPrime = chroma
            grnPrime = x
            bluPrime = 0
        ElseIf hueAngle < 2 Then
            redPrime = x
            grnPrime = chroma
            bluPrime = 0
        ElseIf hueAngle < 3 Then
            redPrime = 0
            grnPrime = chroma
            bluPrime = x
        ElseIf hueAngle < 4 Then
            redPrime = 0
            grnPrime = x
            bluPrime = chroma
        ElseIf hueAngle < 5 Then
            redPrime = x
            grnPrime = 0
            bluPrime = chroma
        ElseIf hueAngle < 6 Then
            redPrime = chroma
            grnPrime = 0
            bluPrime = x
        Else
            redPrime = 0
            grnPrime = 0
            bluPrime = 0
        End If

        Dim luminance = LumVal - 0.5 * chroma
        redPrime += luminance
        grnPrime += luminance
        bluPrime += luminance
        redPrime *= 255
        grnPrime *= 255
        bluPrime *= 255

        ' The value is truncated, not rounded. For example, 0.5 * 255 = 127.5 gives 127.
        Dim iRed = Convert.ToInt32(Math.Truncate(redPrime))
        Dim iGrn = Convert.ToInt32(Math.Truncate(grnPrime))
        Dim iBlu = Convert.ToInt32(Math.Truncate(bluPrime))

        ' The clamp catches lightness or saturation outside 0..1 before FromArgb.
        iRed = Math.Min(255, Math.Max(iRed, 0))
        iGrn = Math.Min(255, Math.Max(iGrn, 0))
        iBlu = Math.Min(255, Math.Max(iBlu, 0))

        Return Color.FromArgb(iRed, iGrn, iBlu)

    End Function

    ''' <summary>
    ''' Function to convert RGB value to String (RRR,GGG,BBB)
    ''' </summary>
    ''' <param name="ColRgb">Color Rgb value</param>
    ''' <returns>RGB string value</returns>
    ''' <remarks></remarks>
    Public Function Rgb2Str(ByVal ColRgb As Integer) As String

        ' This reverses the RGB packing with red in the low byte. For example, 16711680 gives
        ' "0,0,255".
        Dim r As String = ColRgb Mod 256
        ColRgb = ColRgb \ 256
        Dim g As String = ColRgb Mod 256
        ColRgb = ColRgb \ 256
        Dim b As String = ColRgb Mod 256

        Return r & "," & g & "," & b

    End Function

    ''' <summary>
    ''' Function to convert text string to RGB value
    ''' </summary>
    ''' <param name="RgbStr">RGB string value</param>
    ''' <returns>RGB value</returns>
    ''' <remarks></remarks>
    Public Function STR2RGB(ByVal RgbStr As String) As Long

        Dim FnlRgb As Long = 0
        ' Exactly three parts are needed, otherwise 0 is returned, which is also the value for
        ' black.
        Dim RgbArr() As String = RgbStr.Split(",", StringSplitOptions.None)

        If RgbArr.Length = 3 Then

            FnlRgb = RGB(CInt(RgbArr(0)), CInt(RgbArr(1)), CInt(RgbArr(2)))

        End If

        Return FnlRgb

    End Function

End Module
