Imports System.Drawing

Public Module GenColor

    ''' <summary>
    ''' AdjFac = 1 returns the colour unchanged, and alpha is always kept. Scaled channels are
    ''' clamped to 0..255, so 200 * 1.5 gives 255.
    ''' </summary>
    Public Function Adjust(SysCol As Color, AdjFac As Single) As Color
        If AdjFac <> 1 Then
            Dim RedCnt As Integer = SysCol.R
            Dim GrnCnt As Integer = SysCol.G
            Dim BluCnt As Integer = SysCol.B
            If AdjFac > 1 Then
                ' Pure black cannot brighten by multiplying, so it becomes a grey of (AdjFac - 1)
                ' * 255, e.g. 1.2 gives 51. That grey is capped at 255 once it would exceed it,
                ' from about AdjFac 2.002.
                If RedCnt = 0 And GrnCnt = 0 And BluCnt = 0 Then
                    Dim TrgVal As Byte = CByte(Math.Min((AdjFac - 1.0) * 255.0, 255.0))
                    RedCnt = TrgVal
                    GrnCnt = TrgVal
                    BluCnt = TrgVal
                Else
                    RedCnt = CInt(RedCnt * AdjFac)
                    GrnCnt = CInt(GrnCnt * AdjFac)
                    BluCnt = CInt(BluCnt * AdjFac)
                End If
            ElseIf AdjFac < 1 Then
                RedCnt = CInt(RedCnt * AdjFac)
                GrnCnt = CInt(GrnCnt * AdjFac)
                BluCnt = CInt(BluCnt * AdjFac)
            End If
            RedCnt = Math.Max(RedCnt, 0)
            RedCnt = Math.Min(RedCnt, 255)
            GrnCnt = Math.Max(GrnCnt, 0)
            GrnCnt = Math.Min(GrnCnt, 255)
            BluCnt = Math.Max(BluCnt, 0)
            BluCnt = Math.Min(BluCnt, 255)
            SysCol = Color.FromArgb(CInt(SysCol.A), RedCnt, GrnCnt, BluCnt)
        End If
        Return SysCol
    End Function

    ''' <summary>
    ''' TntVal is clamped to -1..1. Negative values scale lightness toward 0, and positive values
    ''' move it toward 1 as L + t(1 - L), e.g. L 0.4 with t 0.5 gives 0.7. The result is always
    ''' opaque.
    ''' </summary>
    Public Function ApplyTint(OrgCol As Color, TntVal As Double) As Color
        'Set Tint Value Min/Max
        If TntVal < -1.0 Then
            TntVal = -1.0
        End If
        If TntVal > 1.0 Then
            TntVal = 1.0
        End If
        'Convert Color into HSL
        Dim Hue As Double
        Dim Sat As Double
        Dim Lum As Double
        Hue = OrgCol.GetHue
        Sat = OrgCol.GetSaturation
        Lum = OrgCol.GetBrightness
        If TntVal < 0 Then
            'Less Than Zero
            Lum *= (1 + TntVal)
        Else
            'Greater Than Zero
            Lum = (Lum * (1 - TntVal)) + (1 - (1 * (1 - TntVal)))
        End If
        Return HSLToColor(Hue, Sat, Lum)
    End Function

    Public Structure ColorPair
        Public Item1 As Color
        Public Item2 As Color
        Public Sub New(ValOne As Color, ValTwo As Color)
            Item1 = ValOne
            Item2 = ValTwo
        End Sub
    End Structure

    Public Function Average(ChkCol As Color) As Integer
        Dim RedCnt As Integer = ChkCol.R
        Dim GrnCnt As Integer = ChkCol.G
        Dim BluCnt As Integer = ChkCol.B
        ' Integer division truncates, e.g. (255 + 0 + 1) \ 3 = 85.
        Return (RedCnt + GrnCnt + BluCnt) \ 3
    End Function

    Public Function IsBlack(ChkCol As Color) As Boolean
        If ChkCol.R = 0 AndAlso ChkCol.G = 0 AndAlso ChkCol.B = 0 Then
            Return True
        End If
        Return False
    End Function

    Public Function IsSimilar(ColOne As Color, ColTwo As Color, TolVal As Byte) As Boolean
        ' Byte minus Byte stays Byte in VB and would overflow below zero, hence CInt. The
        ' tolerance is inclusive per channel, and alpha is ignored.
        If Math.Abs(CInt(ColTwo.R) - CInt(ColOne.R)) > TolVal OrElse
           Math.Abs(CInt(ColTwo.G) - CInt(ColOne.G)) > TolVal OrElse
           Math.Abs(CInt(ColTwo.B) - CInt(ColOne.B)) > TolVal Then
            Return False
        End If
        Return True
    End Function

    Public Function IsWhite(ChkCol As Color) As Boolean
        If ChkCol.R = 255 AndAlso ChkCol.G = 255 AndAlso ChkCol.B = 255 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Each channel moves by 128 modulo 256, e.g. 200 gives 72 and 10 gives 138. The branch keeps
    ''' Byte arithmetic inside 0..255. Alpha is reset to opaque.
    ''' </summary>
    Public Function Reversed(OrgCol As Color) As Color
        Dim RedBytVal As Byte = OrgCol.R
        If RedBytVal >= 128 Then
            RedBytVal -= 128
        Else
            RedBytVal += 128
        End If
        Dim GrnBytVal As Byte = OrgCol.G
        If GrnBytVal >= 128 Then
            GrnBytVal -= 128
        Else
            GrnBytVal += 128
        End If
        Dim BluBytVal As Byte = OrgCol.B
        If BluBytVal >= 128 Then
            BluBytVal -= 128
        Else
            BluBytVal += 128
        End If
        Return Color.FromArgb(RedBytVal, GrnBytVal, BluBytVal)
    End Function

    ''' <summary>
    ''' The output is alpha, blue, green, red, each as two hex digits. For
    ''' example, FromArgb(255, 10, 20, 30) gives "#FF1E140A".
    ''' </summary>
    Public Function ToEarthABGR(SysCol As Color) As String
        Dim StrAlp As String = Right("00" & Hex(SysCol.A), 2)
        Dim StrRed As String = Right("00" & Hex(SysCol.R), 2)
        Dim StrGrn As String = Right("00" & Hex(SysCol.G), 2)
        Dim StrBlu As String = Right("00" & Hex(SysCol.B), 2)
        Return "#" & StrAlp & StrBlu & StrGrn & StrRed
    End Function

    <Extension()> Public Function ToHexSix(ColVal As Color) As String
        'It is important to note that this method does not support alpha.
        Dim StrRed As String = Right("0" & Hex(ColVal.R), 2)
        Dim StrGrn As String = Right("0" & Hex(ColVal.G), 2)
        Dim StrBlu As String = Right("0" & Hex(ColVal.B), 2)
        Return StrRed & StrGrn & StrBlu
    End Function

    Public Function ToHtmlRGB(SysCol As Color) As String
        Dim StrRed As String = Right("00" & Hex(SysCol.R), 2)
        Dim StrGrn As String = Right("00" & Hex(SysCol.G), 2)
        Dim StrBlu As String = Right("00" & Hex(SysCol.B), 2)
        Return "#" & StrRed & StrGrn & StrBlu
    End Function

    Public Function ToJavaRGB(SysCol As Color) As String
        Return ("rgb(" & CStr(SysCol.R) & "," & CStr(SysCol.G) & "," & CStr(SysCol.B) & ")")
    End Function

    Public Function ToRGBString(SysCol As Color, Optional IncAlp As Boolean = False) As String
        Dim StrCol As String = ""
        If IncAlp = False Then
            StrCol = String.Format("{0},{1},{2}", SysCol.R, SysCol.G, SysCol.B)
        ElseIf IncAlp = True Then
            ' With alpha, alpha comes first, matching the four-value form Rgb2Color reads.
            StrCol = String.Format("{0},{1},{2},{3}", SysCol.A, SysCol.R, SysCol.G, SysCol.B)
        End If
        Return StrCol
    End Function

    Public Function ToRGBValue(SysCol As Color) As Long
        ' RGB puts red in the low byte, so pure red gives 255 and pure blue gives 16711680.
        Return RGB(CInt(SysCol.R), CInt(SysCol.G), CInt(SysCol.B))
    End Function

#Region "Convert Color Components"

    Public Function ECL2RGB(LurVal As Integer) As Integer
        '||| Converts a VB Color value (U.S. Convention: BGR) to .NET Color Value (RGB)
        '||| (Returns a reversed(red, then Green, then blue) version of a color.) ECL2RGB thus stands for Earth Convention to RGB.
        Dim Temp4() As Byte 'declare temp array for byte data
        Dim ColorTemp As Integer '(convert default RGB code back to VB BGR color
        'for use with .net color.fromargb)
        Temp4 = BitConverter.GetBytes(LurVal) 'put incoming integer into byte array
        'set up temp color value
        ColorTemp = RGB(CInt(Temp4(2)), CInt(Temp4(1)), CInt(Temp4(0)))
        'return this color value (integer) to program
        Return ColorTemp
    End Function

    Public Function Rgb2Color(StrVal As String) As Color
        '||| Returns a Color by parsing a String value.
        '||| NOTE: This method either accepts either 3 values (RGB) or 4 values (ARGB) which
        '||| must be separated by commas.
        Dim TmpVal As List(Of String)
        Dim RtnCol As Color = Color.Empty
        ' Any part count other than 3 or 4 returns Color.Empty.
        TmpVal = New List(Of String)(StrVal.Split(","c))
        If TmpVal.Count = 3 Then
            Dim RedVal As Integer
            Dim GrnVal As Integer
            Dim BluVal As Integer
            RedVal = GenStrings.ToInteger(TmpVal(0))
            GrnVal = GenStrings.ToInteger(TmpVal(1))
            BluVal = GenStrings.ToInteger(TmpVal(2))
            RtnCol = Color.FromArgb(RedVal, GrnVal, BluVal)
        ElseIf TmpVal.Count = 4 Then
            Dim AlpVal As Integer
            Dim RedVal As Integer
            Dim GrnVal As Integer
            Dim BluVal As Integer
            AlpVal = GenStrings.ToInteger(TmpVal(0))
            RedVal = GenStrings.ToInteger(TmpVal(1))
            GrnVal = GenStrings.ToInteger(TmpVal(2))
            BluVal = GenStrings.ToInteger(TmpVal(3))
            RtnCol = Color.FromArgb(AlpVal, RedVal, GrnVal, BluVal)
        End If
        Return RtnCol
    End Function

    Public Function Hex2Color(StrVal As String) As Color
        '||| NOTE: This method does not support Alpha or Opacity value and ASSUMES 255.
        '||| Accepts a six character hexadecimal value and returns a .NET Color object.
        If StrVal.Length = 6 Then
            Dim StrUpr As String = StrVal.ToUpper
            Dim RedVal As Integer = CInt("&H" & StrUpr.Substring(0, 2))
            Dim GrnVal As Integer = CInt("&H" & StrUpr.Substring(2, 2))
            Dim BluVal As Integer = CInt("&H" & StrUpr.Substring(4, 2))
            Return Color.FromArgb(RedVal, GrnVal, BluVal)
        End If
        Return Color.Empty
    End Function

#End Region

#Region "HSL Conversions"

    ''' <summary>
    ''' HueVal is in degrees, 0 to below 360, and SatVal and LumVal are 0..1. A hue of 360 or more
    ''' gives the grey level m.
    ''' </summary>
    Public Function HSLToColor(HueVal As Double, SatVal As Double, LumVal As Double) As Color
        Dim R, G, B As Double
        Dim Hphs As Double
        Dim RedS, GrnS, BluS As Integer
        Dim m, c, X, posH As Double

        'Step 2: Calculate C:
        c = (1 - Math.Abs(2 * LumVal - 1)) * SatVal

        'Step 3: calculate Hue prime:
        Hphs = HueVal / 60 'Hue prime
        posH = Hphs
        ' This leaves Hue prime modulo 2.
        Do While posH >= 2
            posH -= 2
        Loop

        'Step 4: calculate X:
        X = c * (1 - Math.Abs(posH - 1))

        'Step5: Find R1, G1, B1 based on the value of Hue prime:
        If Hphs < 1 Then
            R = c : G = X : B = 0
        ElseIf Hphs < 2 Then
            R = X : G = c : B = 0
        ElseIf Hphs < 3 Then
            R = 0 : G = c : B = X
        ElseIf Hphs < 4 Then
            R = 0 : G = X : B = c
        ElseIf Hphs < 5 Then
            R = X : G = 0 : B = c
        ElseIf Hphs < 6 Then
            R = c : G = 0 : B = X
        Else
            R = 0 : G = 0 : B = 0
        End If

        'Step 6: Find m:
        m = LumVal - 0.5 * c

        'Step 7: Find R, G and B:
        R += m : G += m : B += m
        R *= 255 : G *= 255 : B *= 255

        ' Values are truncated rather than rounded, so 127.9 gives 127. The clamp then absorbs
        ' out-of-range input.
        RedS = Convert.ToInt32(Math.Truncate(R))
        GrnS = Convert.ToInt32(Math.Truncate(G))
        BluS = Convert.ToInt32(Math.Truncate(B))

        RedS = Math.Min(255, Math.Max(RedS, 0))
        GrnS = Math.Min(255, Math.Max(GrnS, 0))
        BluS = Math.Min(255, Math.Max(BluS, 0))
        Return Color.FromArgb(RedS, GrnS, BluS)

    End Function

#End Region

#Region "Format Conversion"

    Public Function Rgb2Str(ColRgb As Integer) As String
        '||| Converts Color (passed as an integer) to a string of "r,g,b" format.
        Dim StrA As String
        Dim StrB As String
        Dim StrC As String
        Dim RtnStr As String = ""
        '||| Extract Individual Color Components
        StrC = CStr(ColRgb Mod 256)
        ColRgb = ColRgb \ 256
        StrB = CStr(ColRgb Mod 256)
        ColRgb = ColRgb \ 256
        StrA = CStr(ColRgb Mod 256)
        RtnStr = StrC & "," & StrB & "," & StrA
        Return RtnStr
    End Function

    Public Function STR2RGB(RgbStr As String) As Long
        '||| Converts a string value of r,g,b into Long Color value.
        Dim TmpVal As Long = 0
        Dim ValArr() As String = RgbStr.Split(","c)
        ' Any other part count returns 0, which cannot be told apart from "0,0,0".
        If ValArr.Length = 3 Then
            TmpVal = RGB(CInt(ValArr(0)), CInt(ValArr(1)), CInt(ValArr(2)))
        End If
        Return TmpVal
    End Function

#End Region

End Module
