Imports System.Drawing
''' <summary>
''' Helpers for bearings, degree/minute/second angles and byte order.
''' </summary>
Public Module GenConvert
    ''' <summary>
    ''' Function to convert bearing format to azimuth
    ''' </summary>
    ''' <param name="BrgStr">Bearing as string</param>
    ''' <returns>Azimuth as double</returns>
    ''' <remarks></remarks>
    Public Function Brg2Az(ByVal BrgStr As String) As Double

        Dim AziDbl As Double

        BrgStr = BrgStr.Trim.ToUpper

        ' Plain compass points map directly. Empty text returns -1.
        Select Case BrgStr
            Case ""
                AziDbl = -1
            Case "N"
                AziDbl = 0.0
            Case "NE"
                AziDbl = 45.0
            Case "E"
                AziDbl = 90.0
            Case "SE"
                AziDbl = 135.0
            Case "S"
                AziDbl = 180.0
            Case "SW"
                AziDbl = 225.0
            Case "W"
                AziDbl = 270.0
            Case "NW"
                AziDbl = 315.0
            Case Else

                ' A quadrant bearing has its quadrant in the first and last letters, with the
                ' angle between them. For example, "N 30.30 E" gives 30.5 and "S 30.30 E" gives
                ' 149.5.
                Dim OrgQuad As String = BrgStr.Substring(0, 1) & BrgStr.Substring(BrgStr.Length - 1, 1)
                BrgStr = BrgStr.Replace(" ", "")
                BrgStr = BrgStr.Substring(1, BrgStr.Length - 2)
                Dim DecVal As Double = Dms2DD(BrgStr)

                ' The angle is measured off the north or south axis, so its sign is dropped and it
                ' is applied per quadrant. Any other letter pair gives 0.
                Select Case OrgQuad
                    Case "NE"
                        AziDbl = Math.Abs(DecVal)
                    Case "SE"
                        AziDbl = 180 - Math.Abs(DecVal)
                    Case "SW"
                        AziDbl = 180 + Math.Abs(DecVal)
                    Case "NW"
                        AziDbl = 360 - Math.Abs(DecVal)
                    Case Else
                        AziDbl = 0.0
                End Select

        End Select

        Return AziDbl

    End Function

    ''' <summary>
    ''' Function to convert bearing format to azimuth
    ''' </summary>
    ''' <param name="BrgStr">Bearing as string</param>
    ''' <returns>Azimuth as double</returns>
    ''' <remarks></remarks>
    Public Function BrgQua2Az(ByVal BrgStr As String) As Double

        Dim AziDbl As Double
        ' The first character is the quadrant number, with 1 to 4 in NE, SE, SW, NW order. For
        ' example, "2 30.30" gives 149.5.
        Dim OrgQuad As String = BrgStr.Substring(0, 1)
        BrgStr = BrgStr.Replace(" ", "")
        BrgStr = BrgStr.Substring(1, BrgStr.Length - 1)

        Dim DecVal As Double = Dms2DD(BrgStr)

        Select Case OrgQuad
            Case "1"
                AziDbl = Math.Abs(DecVal)
            Case "2"
                AziDbl = 180 - Math.Abs(DecVal)
            Case "3"
                AziDbl = 180 + Math.Abs(DecVal)
            Case "4"
                AziDbl = 360 - Math.Abs(DecVal)
            Case Else
                AziDbl = 0.0
        End Select

        Return AziDbl

    End Function

    ''' <summary>
    ''' Function to convert array of bytes to a list of doubles
    ''' </summary>
    ''' <param name="SrcDat">Source data</param>
    ''' <returns>List of doubles</returns>
    ''' <remarks></remarks>
    Public Function ByteArrayToDoubles(ByVal SrcDat As Byte()) As List(Of Double)

        Dim DblLst As New List(Of Double)
        Dim strPos As Integer = 0
        ' Each value takes 8 bytes in machine byte order. Trailing bytes that do not fill a whole
        ' value are ignored, so 20 bytes give 2 values.
        Dim Count = SrcDat.Length \ 8

        For byt = 0 To Count - 1

            Dim FnlVal As Double = BitConverter.ToDouble(SrcDat, strPos + 0)
            DblLst.Add(FnlVal)

            strPos += 8

        Next

        Return DblLst

    End Function

    ''' <summary>
    ''' CInt rounds halves to even, so 2.5 gives 2. The narrowing to Int16 throws OverflowException
    ''' outside the Int16 range.
    ''' </summary>
    Function CInt16(ByVal PrcVal As Object) As Int16

        Return CInt(PrcVal)

    End Function

    Function CInt32(ByVal PrcVal As Object) As Int32

        Return CInt(PrcVal)

    End Function

    Function CInt64(ByVal PrcVal As Object) As Int64

        ' CLng keeps the full 64-bit range.
        Return CLng(PrcVal)

    End Function

    ''' <summary>
    ''' Function to convert decimal value to deg min sec.
    ''' </summary>
    ''' <param name="DecVal">Decimal value</param>
    ''' <param name="NumDec">Opt: # of Sec decimal</param>
    ''' <returns>Deg min sec (string)</returns>
    ''' <remarks></remarks>
    Public Function Dec2Dms(ByVal DecVal As Double, Optional NumDec As Integer = 0) As String

        ' The output is packed as "D.MMSS". For example, 30.5 gives "30.3000", which Dms2DD reads
        ' back as 30.5. The sign is not kept.
        Dim CnvDms As DmsData = Dd2DmsData(DecVal, NumDec)
        Dim DegVal As String = CnvDms.Degrees
        Dim MinVal As String = CnvDms.Minutes
        Dim SecVal As String = CnvDms.Seconds

        Return DegVal & "." & MinVal & SecVal

    End Function

    ''' <summary>
    ''' Function to convert DD to DMS
    ''' </summary>
    ''' <param name="DecVal">Decimal Degrees</param>
    ''' <param name="NumDec">Opt: # of Sec decimal</param>
    ''' <returns>Degreees Minutes Seconds value as a string</returns>
    ''' <remarks></remarks>
    Function Dd2Dms(ByVal DecVal As Double, Optional NumDec As Integer = 0) As String

        Dim FnlVal As String
        Dim CnvDms As DmsData = Dd2DmsData(DecVal, NumDec)
        Dim LatDeg As String = CnvDms.Degrees
        Dim LatMin As String = CnvDms.Minutes
        Dim LatSec As String = CnvDms.Seconds

        ' DmsData carries no sign, so it is added back here. For example, -30.5 gives -30°30'00".
        If DecVal >= 0 Then
            FnlVal = LatDeg & "°" & LatMin & "'" & LatSec & Chr(34)
        Else
            FnlVal = "-" & LatDeg & "°" & LatMin & "'" & LatSec & Chr(34)
        End If

        Return FnlVal

    End Function

    ''' <summary>
    ''' Function to convert deg dec to deg min sec data structure
    ''' </summary>
    ''' <param name="DecVal">Decimal degree value</param>
    ''' <param name="NumDec">Optional number of seconds decimal</param>
    ''' <returns>Degrees minutes seconds data structure</returns>
    ''' <remarks></remarks>
    Public Function Dd2DmsData(ByVal DecVal As Double, Optional NumDec As Integer = 0) As DmsData

        ' The parts are built from the magnitude, and callers add any sign.
        DecVal = Math.Abs(DecVal)

        Dim FnlVal As DmsData
        Dim Degrees As String
        Dim Minutes As String
        Dim Seconds As String

        ' Fix truncates. For example, 12.3456 gives 12, then 20.736 minutes (20), then 44.16
        ' seconds, which rounds to 44.
        Dim TotInt As Integer = CInt(Fix(DecVal))
        Dim MinDbl As Double = (DecVal - TotInt) * 60
        Dim MinInt As Integer = CInt(Fix(MinDbl))
        Dim SecDbl As Double = (MinDbl - MinInt) * 60
        Dim SecInt As Integer = CInt(Fix(SecDbl))

        ' Half a second or more rounds the whole seconds up, which can reach 60 and carry below.
        If SecDbl - SecInt >= 0.5 Then
            SecInt += 1
        End If

        If NumDec = 0 Then

            ' Carries 60 seconds into a minute and 60 minutes into a degree, so 59.9999 gives
            ' "60","00","00".
            If SecInt = 60 Then

                SecInt = 0
                MinInt += 1

                If MinInt = 60 Then

                    MinInt = 0
                    TotInt += 1

                End If

            End If

        Else

            If Math.Round(SecDbl, NumDec, MidpointRounding.AwayFromZero) >= 60 And MinInt < 60 Then
                MinInt += 1
                SecInt = 0
                SecDbl = 0
            End If

            If MinInt = 60 And TotInt < 360 Then
                TotInt += 1
                MinInt = 0
            End If

        End If


        ' Degrees are padded to at least two digits, so 5 gives "05". Values of 100 or more print
        ' in full.
        Degrees = IIf(TotInt < 100, Right("0" & CStr(TotInt), 2), Format(TotInt, "0"))
        Minutes = Right("0" & CStr(MinInt), 2)

        If NumDec = 0 Then
            Seconds = Right("0" & Format(SecInt, "0"), 2)
        Else
            Dim SecFrm As String = "0." & StrDup(NumDec, "0")
            ' With NumDec 2 the format is "0.00". Keeping 2+2+1 characters turns 5.25 into
            ' "05.25".
            Seconds = Right("0" & Format(SecDbl, SecFrm), 2 + NumDec + 1)
        End If

        FnlVal.Degrees = Degrees
        FnlVal.Minutes = Minutes
        FnlVal.Seconds = Seconds

        Return FnlVal

    End Function

    ''' <summary>
    ''' Function to convert deg min seconds format to Decimal Degrees
    ''' </summary>
    ''' <param name="DegMin">String value in format of 40.5234</param>
    ''' <returns>Decimal degree value</returns>
    ''' <remarks></remarks>
    Public Function Dm2DD(DegMin As String) As Double

        Dim FnlDbl As Double = 0
        ' The text must have a point with at least two digits after it. Those two digits are whole
        ' minutes and the rest are a fraction. For example, "40.5234" gives 40 + 52.34/60 =
        ' 40.872333.
        Dim InpLst As New List(Of String)(DegMin.Split(".", StringSplitOptions.None))

        Dim DegStr As String = InpLst(0)
        Dim MinStr As String = InpLst(1).Substring(0, 2) & "." & InpLst(1).Substring(2)

        ' The sign is tested on the text, so "-0.3000" still gives -0.5.
        If DegStr.StartsWith("-") Then
            FnlDbl = ToDouble(DegStr) - (ToDouble(MinStr) / 60)
        Else
            FnlDbl = ToDouble(DegStr) + (ToDouble(MinStr) / 60)
        End If

        Return FnlDbl

    End Function

    ''' <summary>
    ''' Function to convert deg min seconds format to Decimal Degrees
    ''' </summary>
    ''' <param name="DegMinSec">String value as degrees minutes seconds</param>
    ''' <returns>Decimal degree value</returns>
    ''' <remarks></remarks>
    Public Function Dms2DD(ByVal DegMinSec As String) As Double

        Dim FnlVal As Double = 0
        Dim LndValPos As Integer
        Dim LndMapPos As Integer
        Dim LndSecPos As Integer
        Dim LndLngDeg As String = "00"
        Dim LndLngMin As String = "00"
        Dim LndLngSec As String = "00"

        ' Spaces and hemisphere letters are stripped here, and the hemisphere is applied at the
        ' end.
        Dim WorVal As String = DegMinSec.ToUpper
        Dim RmvLst As New List(Of String)({" ", "N", "E", "S", "W"})

        For Each RmvChr As String In RmvLst
            WorVal = WorVal.Replace(RmvChr, "")
        Next

        ' This is the symbol form d°m's". Minutes and seconds are optional and default to "00".
        If WorVal.Contains("°") Then

            LndValPos = WorVal.IndexOf("°")
            LndLngDeg = WorVal.Substring(0, LndValPos)
            LndMapPos = WorVal.IndexOf("'")

            If LndMapPos > 0 Then

                LndLngMin = WorVal.Substring(LndValPos + 1, LndMapPos - LndValPos - 1)
                LndSecPos = WorVal.IndexOf(Chr(34))

                If LndSecPos > 0 Then
                    LndLngSec = WorVal.Substring(LndMapPos + 1, LndSecPos - LndMapPos - 1)
                End If

            End If

        ElseIf WorVal.Contains(".") Then

            LndValPos = WorVal.IndexOf(".")

            ' With up to three digits before the point, the form is D.MMSS, with two digits for
            ' minutes and the rest for seconds. Otherwise it is read as ddmmss with decimal
            ' seconds, e.g. "403015.5" gives 40, 30, "15.5".
            If LndValPos <= 3 OrElse (WorVal.StartsWith("-") AndAlso LndValPos <= 4) Then

                LndLngDeg = WorVal.Substring(0, LndValPos)

                If WorVal.Length > LndValPos + 2 Then
                    LndLngMin = WorVal.Substring(LndValPos + 1, 2)
                End If

                If WorVal.Length > LndValPos + 4 Then
                    LndLngSec = WorVal.Substring(LndValPos + 3)
                End If

            Else

                LndLngDeg = WorVal.Substring(0, 2)
                LndLngMin = WorVal.Substring(2, 2)
                LndLngSec = WorVal.Substring(4)

            End If

        Else

            ' Without a separator, lengths 2 and 3 are degrees, 4 is ddmm and 6 is ddmmss. Any
            ' other length leaves all parts at "00", giving 0.
            Select Case WorVal.Length

                Case 2, 3
                    LndLngDeg = WorVal
                    LndLngMin = "00"
                    LndLngSec = "00"
                Case 4 ' ddmm
                    LndLngDeg = WorVal.Substring(0, 2)
                    LndLngMin = WorVal.Substring(2, 2)
                    LndLngSec = "00"
                Case 6 ' ddmmss
                    LndLngDeg = WorVal.Substring(0, 2)
                    LndLngMin = WorVal.Substring(2, 2)
                    LndLngSec = WorVal.Substring(4)

            End Select


        End If

        ' A seconds part longer than two digits has an implied point after the second digit. For
        ' example, "1525" becomes "15.25".
        If LndLngSec.Length > 2 AndAlso Not LndLngSec.Contains(".") Then
            LndLngSec = LndLngSec.Substring(0, 2) & "." & LndLngSec.Substring(2)
        End If

        ' The text sign is tested so that "-0..." is still negated. Minutes and seconds then move
        ' away from zero.
        If LndLngDeg.StartsWith("-") Then
            FnlVal = ToDouble(LndLngDeg) - (ToDouble(LndLngMin) / 60) - (ToDouble(LndLngSec) / 3600)
        Else
            FnlVal = ToDouble(LndLngDeg) + (ToDouble(LndLngMin) / 60) + (ToDouble(LndLngSec) / 3600)
        End If

        ' W or S forces a negative result. A value that is already negative is left as it is, so a
        ' "-" and an S do not cancel.
        If DegMinSec.ToUpper.Contains("W") Or DegMinSec.ToUpper.Contains("S") Then
            If FnlVal > 0 Then
                FnlVal = 0 - FnlVal
            End If
        End If

        Return FnlVal

    End Function

    ''' <summary>
    ''' Function to swap double endianness
    ''' </summary>
    ''' <param name="CnvDbl">Source double value</param>
    ''' <returns>Destination opposite value</returns>
    ''' <remarks></remarks>
    Public Function EndianDouble(ByVal CnvDbl As Double) As Double

        ' Reversing the bytes swaps the order on any machine, and applying it twice restores the
        ' value.
        Dim ByteSwp As Byte() = BitConverter.GetBytes(CnvDbl)
        Array.Reverse(ByteSwp)

        Return BitConverter.ToDouble(ByteSwp, 0)

    End Function

    ''' <summary>
    ''' Function to swap int32 endianness
    ''' </summary>
    ''' <param name="CnvVal">Source integer value</param>
    ''' <returns>Destination opposite value</returns>
    ''' <remarks></remarks>
    Public Function EndianInt32(ByVal CnvVal As Integer) As Integer

        ' For example, 1 becomes 16777216.
        Dim ByteSwp As Byte() = BitConverter.GetBytes(CnvVal)
        Array.Reverse(ByteSwp)

        Return BitConverter.ToInt32(ByteSwp, 0)

    End Function

    ''' <summary>
    ''' Function to swap integer endianness
    ''' </summary>
    ''' <param name="PrcInt">Source integer value</param>
    ''' <returns>Destination opposite value</returns>
    ''' <remarks></remarks>
    Public Function EndianInteger(ByVal PrcInt As Integer) As Integer

        ' This gives the same result as EndianInt32, because Integer is Int32.
        Dim ByteSwp As Byte() = BitConverter.GetBytes(PrcInt)
        Array.Reverse(ByteSwp)

        Return BitConverter.ToInt32(ByteSwp, 0)

    End Function

    ''' <summary>
    ''' Function to swap single precision floating point endianness
    ''' </summary>
    ''' <param name="PrcSng">Source value</param>
    ''' <returns>Destination opposite value</returns>
    ''' <remarks></remarks>
    Public Function EndianSingle(ByVal PrcSng As Single) As Single

        Dim ByteSwp As Byte() = BitConverter.GetBytes(PrcSng)
        Array.Reverse(ByteSwp)

        Return BitConverter.ToSingle(ByteSwp, 0)

    End Function

    ''' <summary>
    ''' Holds zero-padded text parts with no sign. Callers add the sign.
    ''' </summary>
    Structure DmsData

        Public Degrees As String
        Public Minutes As String
        Public Seconds As String

    End Structure

End Module
