''' <summary>
''' Turns numbers into angle, bearing, latitude, longitude, trimmed-decimal and station text.
''' FmtDmsAng does the degree-minute-second split itself, carrying rounded seconds into minutes and
''' degrees, and FmtLatitude and FmtLongitude reuse it, swapping its sign for a hemisphere letter.
''' FmtBearing instead folds an azimuth into a quadrant angle and hands it to Dd2DmsData. FmtStation
''' builds its number pattern with FormatStr.
''' </summary>
Public Module GenFormat

    ''' <summary>Names for FmtStation's default precision: a plain station, 2 decimals, no label.</summary>
    Public Enum FmtCode As Short
        NoLabel = 2
    End Enum

    ''' <summary>Names for FmtDmsAng's default precision: whole seconds.</summary>
    Public Enum FmtAng
        Degrees = 0
    End Enum

    ''' <summary>
    ''' Works on the absolute value after AngleNormalize and truncates with Fix at each step, so
    ''' rounding happens only when the seconds are formatted; the sign of AngDbl is put back as a
    ''' leading "-" at the end. A normalized 12.5 gives 12 degrees, 30 minutes, 0 seconds and the
    ''' text 12°30'00".
    ''' </summary>
    <Extension()> Public Function FmtDmsAng(AngDbl As Double, Optional UsePre As Integer = 0) As String
        FmtDmsAng = ""
        Dim AngVal As Double = AngleNormalize(Math.Abs(AngDbl))
        Dim Dgs As Integer = Fix(AngVal)
        Dim Mnts As Double = (AngVal - Dgs) * 60
        ' MntInt holds whole minutes and PrtScd the remaining seconds.
        Dim MntInt As Integer = Fix(Mnts)
        Dim PrtScd As Double = (Mnts - MntInt) * 60
        Dim WrkInt As Integer = Fix(PrtScd)
        ' Carries between the whole-number parts before any formatting: a truncated seconds value
        ' of 60 moves into minutes, and 60 minutes then into degrees.
        If WrkInt = 60 Then
            WrkInt = 0
            PrtScd -= 60
            MntInt += 1
        End If
        If MntInt = 60 Then
            MntInt = 0
            Mnts -= 60
            Dgs += 1
        End If

        Dim DgsStr As String = ""
        Dim MntStr As String = ""
        Dim ScdStr As String = ""
        ' Degrees are padded to two digits below 100 and three from 100 up, so 5 shows as 05 and
        ' 123 as 123.
        If Dgs < 100 Then DgsStr = Dgs.ToString("00") Else If Dgs >= 100 Then DgsStr = Dgs.ToString("000")
        MntStr = MntInt.ToString("00")
        Dim Frmt = "00"
        ' UsePre adds that many decimal places to the seconds pattern: 2 gives 00.00.
        If UsePre > 0 Then Frmt &= "." & StrDup(UsePre, "0")
        ScdStr = PrtScd.ToString(Frmt)
        ' Seconds that round to 60 at the precision shown are carried into minutes. A
        ' carry past 359°59' wraps the degrees to "000".
        If Val(ScdStr) = 60 Then
            ' Rebuilds minutes from the already padded string and resets the seconds to zero at
            ' the same precision; 59.7 seconds with UsePre 0 formats as 60 and becomes 00 with one
            ' more minute.
            MntStr = Format(GenStrings.ToInteger(MntStr) + 1, "00")
            ScdStr = 0.0.ToString(Frmt)
            If MntStr = "60" Then
                If GenStrings.ToInteger(DgsStr) < 359 Then
                    Dgs = GenStrings.ToInteger(DgsStr) + 1
                    If Dgs < 100 Then DgsStr = Dgs.ToString("00") Else If Dgs >= 100 Then DgsStr = Dgs.ToString("000")
                Else
                    If DgsStr = "359" Then DgsStr = "000"
                End If
                MntStr = "00"
            End If
        End If

        ' The quote is doubled inside the string literal, so the text ends with a single double
        ' quote as the seconds mark.
        FmtDmsAng = DgsStr & "°" & MntStr & "'" & ScdStr & """"
        If AngDbl < 0 Then FmtDmsAng = "-" & FmtDmsAng
    End Function

    '==========================================================================
    Public Function FmtBearing(inAzimuth As Double, Optional Precision As Integer = 0, Optional Special As Integer = 0) As String
        Dim Quad1 As String                ' First component of Quad Bearing
        Dim Quad2 As String                ' Second Component of Quad Bearing
        Dim Angle As Double                ' Angle to use for conversion
        Dim DgsData As GenConvert.DmsData

        FmtBearing = ""
        Dim Separator As String = " "

        '-----------------------------------------------------------------------
        '     Determine the Quadrant of the Azimuth
        '-----------------------------------------------------------------------
        If inAzimuth <= 90.0 Then
            ' Boundary azimuths fall to the earlier branch: 90 gives N 90 E, 180 gives S 0 E and
            ' 270 gives N 90 W, while 200 reaches the last branch as S 20 W.
            Quad1 = "N"
            Quad2 = "E"
            Angle = inAzimuth
        ElseIf inAzimuth <= 180.0 Then
            Quad1 = "S"
            Quad2 = "E"
            Angle = 180.0 - inAzimuth
        ElseIf inAzimuth >= 270.0 Then
            Quad1 = "N"
            Quad2 = "W"
            Angle = 360.0 - inAzimuth
        Else
            Quad1 = "S"
            Quad2 = "W"
            Angle = inAzimuth - 180.0
        End If

        '-----------------------------------------------------------------------
        '     FORMAT QUADRANT BEARING
        '-----------------------------------------------------------------------
        Select Case Special
            ' Any Special other than 0, 1 or 2 matches no case and returns the empty string set
            ' above.
            Case 0      ' GOOD FOR READING
                '-----------------------------------------------------------------------
                '     READABLE
                '-----------------------------------------------------------------------
                DgsData = Dd2DmsData(Angle, Precision)
                ' Only this layout passes Precision on; the other two always ask Dd2DmsData for 0.
                FmtBearing = Quad1 & Separator & DgsData.Degrees & "°" & DgsData.Minutes & "'" & DgsData.Seconds & """" & Separator & Quad2
            Case 1     ' AND COMPATIBLE WITH FORTRAN, NO SPACES, SPECIAL PARSE
                '-----------------------------------------------------------------------
                '     FORTRAN FORMAT WITH SPECIAL PARSE (NO SPACES deg.minsec)
                '-----------------------------------------------------------------------
                DgsData = Dd2DmsData(Angle, 0)
                ' Degrees, a point, then minutes and seconds run together, with no spaces and no
                ' symbols.
                FmtBearing = Quad1 & DgsData.Degrees & "." & DgsData.Minutes & DgsData.Seconds & Quad2
            Case 2           ' fORTRAN FORMAT CORRECTED
                '-----------------------------------------------------------------------
                '     COMPLETELY COMPLATIBLE WITH FORTRAN
                '-----------------------------------------------------------------------
                DgsData = Dd2DmsData(Angle, 0)
                ' Same as layout 1 without the point.
                FmtBearing = Quad1 & DgsData.Degrees & DgsData.Minutes & DgsData.Seconds & Quad2
        End Select
    End Function

    '===========================================================================
    Public Function FmtLatitude(FmtVal As Double, Optional UsePre As Integer = 0) As String
        ' The hemisphere letter replaces the sign: the leading "-" from FmtDmsAng is stripped, a
        ' negative value gets S, and zero or positive gets N.
        Dim LatStr = FmtDmsAng(FmtVal, UsePre).Replace("-", "")
        LatStr &= IIf(FmtVal < 0, " S", " N")
        Return LatStr
    End Function

    '===========================================================================
    Public Function FmtLongitude(FmtVal As Double, Optional UsePre As Integer = 0) As String
        ' Same as FmtLatitude, with W for negative and E otherwise.
        Dim LatStr = FmtDmsAng(FmtVal, UsePre).Replace("-", "")
        LatStr &= IIf(FmtVal < 0, " W", " E")
        Return LatStr
    End Function

    '===========================================================================
    Public Function FormatSig(DblVal As Double, Optional MaxPre As Integer = 16) As String
        ' Formats with exactly MaxPre decimals, then the loop walks back over trailing zeros and a
        ' bare point gets one zero back: 2.5 with MaxPre 4 gives 2.5000 then 2.5, and 3 gives
        ' 3.0000, then 3., then 3.0.
        Dim Work As String = DblVal.ToString("0." & New String("0"c, MaxPre))
        Dim ZerPos As Integer = Work.Length - 1
        While ZerPos >= 0
            If Work.Substring(ZerPos, 1) <> "0" Then Exit While
            ZerPos -= 1
        End While
        Work = Work.Substring(0, ZerPos + 1)
        If Work.EndsWith(".") Then Work &= "0"
        Return Work
    End Function

    '===========================================================================
    Public Function FmtStation(StaVal As Double, Optional NumDec As Short = 2) As String
        ' The last two digits of the whole part go after the plus: 1234.567 with NumDec 2 formats
        ' as 1234.57 and becomes 12+34.57, while 5 becomes 0+05.00 and 45 becomes 0+45.00.
        Dim WrkStr = Format(StaVal, FormatStr(NumDec))
        Dim WrkAry() = WrkStr.Split("."c)
        Select Case WrkAry(0).Length
            Case 1
                WrkAry(0) = "0+0" & WrkAry(0)
            Case 2
                WrkAry(0) = "0+" & WrkAry(0)
            Case Else
                WrkAry(0) = WrkAry(0).Substring(0, WrkAry(0).Length - 2) & "+" & WrkAry(0).Substring(WrkAry(0).Length - 2, 2)
        End Select
        ' Join restores the decimal part split off above; with NumDec 0 there is none, and only
        ' the whole part comes back.
        Return Join(WrkAry, ".")
    End Function

    Public Function FormatStr(NumDec As Integer, Optional UseCom As Boolean = False) As Object
        ' UseCom switches to a digit-grouped pattern; a NumDec above 0 adds that many fixed
        ' decimals, so 3 gives 0.000, and 0 or less adds none. The pattern comes back as an Object
        ' holding a String.
        Dim RetStr As String = IIf(UseCom, "#,##0", "0")
        If NumDec > 0 Then RetStr &= "." & StrDup(NumDec, "0")
        Return RetStr
    End Function

End Module
