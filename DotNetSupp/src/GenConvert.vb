Public Module GenConvert

    Public Structure DmsData
        Public Degrees As String
        Public Minutes As String
        Public Seconds As String
    End Structure

    <Extension()> Public Function Brg2Az(BrgStr As String) As Double
        '*** handles N NE E SE S SW W NW and also N 40 E and S 42.123 W etc. (note: only works with leading and trailing quadrant)
        '*** returns azimuth direction (0-359.99999999) of quadrantal bearing string
        Dim Qua As String
        Dim Amt As Double 'i.e. angle in degrees
        BrgStr = BrgStr.Trim.ToUpper 'make sure there's no spaces and make everything upper case
        Select Case BrgStr
            ' Empty input returns -1.
            Case "" : Return -1
            Case "N" : Return 0
            Case "NE" : Return 45
            Case "E" : Return 90
            Case "SE" : Return 135
            Case "S" : Return 180
            Case "SW" : Return 225
            Case "W" : Return 270
            Case "NW" : Return 315
        End Select
        ' The quadrant is taken from the first and last characters before spaces go. "N 40 E"
        ' gives NE and 40, and "S 42 W" gives 222. A one-character string not in the list makes
        ' Substring throw.
        Qua = BrgStr.Substring(0, 1) & BrgStr.Substring(BrgStr.Length - 1, 1)
        BrgStr = BrgStr.Replace(" ", "")
        BrgStr = BrgStr.Substring(1, BrgStr.Length - 2)
        Amt = Dms2DD(BrgStr)
        Select Case Qua
            ' Abs lets the quadrant alone set the direction. Pairs such as "EN" fall through to 0.
            Case "NE" : Return Math.Abs(Amt)
            Case "SE" : Return 180 - Math.Abs(Amt)
            Case "SW" : Return 180 + Math.Abs(Amt)
            Case "NW" : Return 360 - Math.Abs(Amt)
        End Select
        '*** shouldn't ever actually get here
        Return 0
    End Function

    Public Function BrgQua2Az(BrgStr As String) As Double
        '*** handles formats with a leading quadrant number 1-4, e.g. 1 56, 2 34
        '*** returns azimuth direction (0-359.99999999) of quadrantal bearing string
        Dim Qua As String = BrgStr.Substring(0, 1)
        Dim Amt As Double
        BrgStr = BrgStr.Replace(" ", "")
        BrgStr = BrgStr.Substring(1, BrgStr.Length - 1)
        Amt = Dms2DD(BrgStr)
        Select Case Qua
            Case "1" : Return Math.Abs(Amt)
            Case "2" : Return 180 - Math.Abs(Amt)
            Case "3" : Return 180 + Math.Abs(Amt)
            Case "4" : Return 360 - Math.Abs(Amt)
            Case Else : Return 0
        End Select
    End Function

    Public Function ByteArrayToDoubles(SrcDat As Byte()) As List(Of Double)
        Dim TmpVal As New List(Of Double)
        ' Trailing bytes beyond a multiple of 8 are ignored, so 20 bytes give 2 doubles.
        Dim ValCnt As Integer = SrcDat.Length \ 8
        Dim OffVal As Integer = 0
        Dim CnvDbl As Double
        For X As Integer = 0 To ValCnt - 1
            CnvDbl = BitConverter.ToDouble(SrcDat, OffVal + &H0)
            TmpVal.Add(CnvDbl)
            OffVal += 8
        Next
        Return TmpVal
    End Function

    Public Function CInt16(PrcVal As Object) As Int16
        ' CInt rounds half to even first (2.5 gives 2). CShort then throws OverflowException
        ' outside -32768..32767.
        Dim Temp As Integer = CInt(PrcVal)
        Return CShort(Temp)
    End Function

    Public Function CInt32(PrcVal As Object) As Int32
        Return CInt(PrcVal)
    End Function

    Public Function CInt64(PrcVal As Object) As Int64
        Return CLng(PrcVal)
    End Function

    Public Function Dec2Dms(DecVal As Double, Optional NumDec As Integer = 0) As String
        ' Sign is dropped, and 12.5 gives "12.3000".
        Dim DecDat As DmsData = Dd2DmsData(DecVal, NumDec)
        Dim DegVal As String = DecDat.Degrees
        Dim MinVal As String = DecDat.Minutes
        Dim SecVal As String = DecDat.Seconds
        Return DegVal & "." & MinVal & SecVal
    End Function

    Public Function Dd2Dms(DecVal As Double, Optional NumDec As Integer = 0) As String
        Dim DecDat As DmsData = Dd2DmsData(DecVal, NumDec)
        Dim DegVal As String = DecDat.Degrees
        Dim MinVal As String = DecDat.Minutes
        Dim RtnSec As String = DecDat.Seconds
        Dim RtnStr As String
        '*** OUTPUT
        If DecVal >= 0 Then RtnStr = DegVal & "°" & MinVal & "'" & RtnSec & """" Else RtnStr = "-" & DegVal & "°" & MinVal & "'" & RtnSec & """"
        Return RtnStr
    End Function

    Public Function Dd2DmsData(DecVal As Double, Optional NumDec As Integer = 0) As DmsData
        '*** decimal degrees to string
        '*** does not display degree symbols, returns in the form 000.0000000000 (default is no decimals, output as nnDD)
        '*** NumDec variable passed either as 0 - 5 which being the number of decimal places to display in MMSS.sssss
        '*** returns a DMS (Degrees, Minutes, Seconds) UDT structure with three string properties: Degrees, Minutes and Seconds

        Dim FulSec As Double
        Dim MinVal As Integer
        Dim DegVal As Integer
        Dim SecInt As Integer
        Dim SecDec As Double
        Dim DegStr As String
        Dim MinStr As String
        Dim SecStr As String
        ' The sign is discarded here, and callers reapply it.
        DecVal = Math.Abs(DecVal)
        '*** break into component pieces
        DegVal = CInt(Fix(DecVal))
        FulSec = (DecVal - DegVal) * 60
        MinVal = CInt(Fix(FulSec))
        SecDec = (FulSec - MinVal) * 60
        SecInt = CInt(Fix(SecDec))
        ' Rounding can reach 60 seconds. With 10.99999, 59.96" becomes 60 and rolls over to
        ' 11°00'00".
        If (SecDec - SecInt) >= 0.5 Then SecInt += 1
        '*** force rollover of 60 minutes, 60 seconds if rounding has made it so
        If NumDec = 0 Then
            '*** special handling as no decimal point, no period in the string version
            If SecInt = 60 Then
                SecInt = 0 : MinVal += 1
                If MinVal = 60 Then
                    MinVal = 0 : DegVal += 1
                End If
            End If
        Else
            '*** handles case of minutes but zero seconds
            If Math.Round(SecDec, NumDec, MidpointRounding.AwayFromZero) >= 60 And MinVal < 60 Then MinVal += 1 : SecInt = 0 : SecDec = 0
            '*** handles case of degs/minutes but zero seconds
            If MinVal = 60 And DegVal < 360 Then DegVal += 1 : MinVal = 0 : FulSec = 0
        End If
        '*** convert to string and pad with zeros
        If DegVal < 100 Then
            ' 5 gives "05", and 100 or more is left unpadded.
            DegStr = Right("0" & CStr(DegVal), 2)
        Else
            DegStr = Format(DegVal, "0")
        End If
        MinStr = Right("0" & MinVal, 2)
        '*** pick seconds straight if 0 decimal places
        If NumDec = 0 Then
            SecStr = Right("0" & Format(SecInt, "0"), 2)
        Else
            Dim DecStr As String = "0." & StrDup(NumDec, "0")
            ' The width is 2 + NumDec + 1, so 5.5 with NumDec 2 gives "05.50".
            SecStr = Right("0" & Format(SecDec, DecStr), 2 + NumDec + 1)
        End If
        Dim TmpDms As New DmsData
        TmpDms.Degrees = DegStr
        TmpDms.Minutes = MinStr
        TmpDms.Seconds = SecStr
        Return TmpDms
    End Function

    Public Function Dm2DD(DegMin As String) As Double
        '*** input string format: DDD.MM.MMMMM
        Dim TmpDeg As String
        Dim TmpMin As String
        Dim RtnVal As Double = 0
        ' The input needs a dot followed by at least two minute digits. For example, "45.3030"
        ' gives 45 + 30.30 / 60 = 45.505.
        Dim TmpVal As List(Of String) = New List(Of String)(DegMin.Split("."c))
        TmpDeg = TmpVal(0)
        TmpMin = TmpVal(1).Substring(0, 2) & "." & TmpVal(1).Substring(2)
        ' The sign is tested on the text, so "-0.30" still comes out negative.
        If TmpDeg.StartsWith("-") Then
            RtnVal = GenStrings.ToDouble(TmpDeg) - GenStrings.ToDouble(TmpMin) / 60
        Else
            RtnVal = GenStrings.ToDouble(TmpDeg) + GenStrings.ToDouble(TmpMin) / 60
        End If
        Return RtnVal
    End Function

    Public Function Dms2DD(DegMinSec As String) As Double
        '*** input string format: DD MM SS .SSSSSSS, DD.MMSS.SSSSSSS, DD.MM.MMMMMM (maybe a bit flaky here, i'd only use something that looks like DD.MM.SS.SSSS as input
        '*** or input string format: DD°MM'SS.SSSSSSS" (the actual symbols should be there, it returns double precision floating point value of units DD.DDDDDDDD
        '*** this parses the string and returns decimal degrees
        Dim RtnVal As Double = 0
        Dim StrDeg As String
        Dim StrMin As String
        Dim StrSec As String
        Dim StrTmp As String
        Dim DegSym As Integer
        Dim MinSym As Integer
        Dim SecSym As Integer
        StrDeg = "00"
        StrMin = "00"
        StrSec = "00"
        '*** clean up the String
        StrTmp = DegMinSec.ToUpper
        Dim RplVal As New List(Of String)({" ", "N", "E", "S", "W"})
        For Each ChkVal As String In RplVal
            StrTmp = StrTmp.Replace(ChkVal, "")
        Next
        '*** best input variation, strup DMS data we recognize, and then just pick values as delimited by the official signposts
        '*** also handle special cases where padded with zeros (for zero heavy stuff like around the equator)
        If StrTmp.Contains("°") Then
            '*** this is a good format, so easy to unsmash the string to its original DMS values
            DegSym = StrTmp.IndexOf("°")
            StrDeg = StrTmp.Substring(0, DegSym)
            MinSym = StrTmp.IndexOf("'")
            ' Minutes and seconds after the degree mark are optional and stay "00" if absent.
            If MinSym > 0 Then
                StrMin = StrTmp.Substring(DegSym + 1, MinSym - DegSym - 1)
                SecSym = StrTmp.IndexOf(Chr(&H22))
                If SecSym > 0 Then
                    StrSec = StrTmp.Substring(MinSym + 1, SecSym - MinSym - 1)
                End If
            End If
        ElseIf StrTmp.Contains(".") Then
            '*** decimal delimited DDD.MMSS.SSSSSSS format, so extract on decimal dots
            DegSym = StrTmp.IndexOf(".")
            ' A dot within the first four characters (five after a minus) marks D.MMSS, e.g.
            ' "40.2646" gives 40.44611. Otherwise a fixed DDMMSS layout is used, e.g. "402646.5".
            If DegSym <= 3 OrElse (StrTmp.StartsWith("-") AndAlso DegSym <= 4) Then
                StrDeg = StrTmp.Substring(0, DegSym)
                If StrTmp.Length > DegSym + 2 Then StrMin = StrTmp.Substring(DegSym + 1, 2)
                If StrTmp.Length > DegSym + 4 Then StrSec = StrTmp.Substring(DegSym + 3)
            Else
                StrDeg = StrTmp.Substring(0, 2)
                StrMin = StrTmp.Substring(2, 2)
                StrSec = StrTmp.Substring(4)
            End If
        Else
            Select Case StrTmp.Length
                Case 2, 3
                    StrDeg = StrTmp
                    StrMin = "00"
                    StrSec = "00"
                Case 4
                    StrDeg = StrTmp.Substring(0, 2)
                    StrMin = StrTmp.Substring(2, 2)
                    StrSec = "00"
                Case 6
                    StrDeg = StrTmp.Substring(0, 2)
                    StrMin = StrTmp.Substring(2, 2)
                    StrSec = StrTmp.Substring(4)
                ' Other lengths, such as 5 digits, leave every part "00" and return 0.
                Case Else
            End Select
        End If
        '*** fix if SS.SSSSSSSS format, SSSSSS.SSSSSSS format
        If StrSec.Length > 2 AndAlso Not StrSec.Contains(".") Then
            ' "4650" becomes "46.50" seconds.
            StrSec = StrSec.Substring(0, 2) & "." & StrSec.Substring(2)
        End If
        '*** reassemble DDMMSS.SSSSSSSSS
        If StrDeg.StartsWith("-") Then
            '*** negative degrees
            RtnVal = GenStrings.ToDouble(StrDeg) - (GenStrings.ToDouble(StrMin) / 60) - (GenStrings.ToDouble(StrSec) / 3600)
        Else
            RtnVal = GenStrings.ToDouble(StrDeg) + (GenStrings.ToDouble(StrMin) / 60) + (GenStrings.ToDouble(StrSec) / 3600)
        End If
        If DegMinSec.ToUpper.Contains("W") Or DegMinSec.ToUpper.Contains("S") Then
            If RtnVal > 0 Then RtnVal = -RtnVal
        End If
        Return RtnVal
    End Function

    Public Function EndianDouble(CnvDbl As Double) As Double
        '(swap endian to x86)
        Dim TmpVal() As Byte
        Dim RtnVal As Double 'return value to function call
        TmpVal = BitConverter.GetBytes(CnvDbl) 'convert our double data to byte
        ' All bytes are reversed whatever the platform order, so applying this twice restores the
        ' value.
        Array.Reverse(TmpVal)
        RtnVal = BitConverter.ToDouble(TmpVal, &H0)
        Return RtnVal
    End Function

    Public Function EndianInt32(CnvVal As Integer) As Integer
        Dim TmpVal() As Byte = BitConverter.GetBytes(CnvVal)
        Array.Reverse(TmpVal)
        ' &H12345678 gives &H78563412.
        Return BitConverter.ToInt32(TmpVal, 0)
    End Function

    Public Function EndianInteger(PrcInt As Integer) As Integer
        '(swap endian to x86)
        Dim TmpVal() As Byte 'temporary array to return values
        Dim RtnVal As Integer 'return value to function call
        TmpVal = BitConverter.GetBytes(PrcInt) 'convert our integer data to byte array
        Array.Reverse(TmpVal)
        RtnVal = BitConverter.ToInt32(TmpVal, &H0)
        Return RtnVal
    End Function

    Public Function EndianSingle(PrcSng As Single) As Single
        '(swap endian to x86)
        Dim TmpVal() As Byte 'temporary array to return values
        Dim RtnVal As Single 'return value to function call
        TmpVal = BitConverter.GetBytes(PrcSng) 'convert our single data to byte array
        Array.Reverse(TmpVal)
        RtnVal = BitConverter.ToSingle(TmpVal, &H0)
        Return RtnVal
    End Function

End Module
