''' <summary>
''' Date helpers that parse yyyyMMdd strings, build timestamp and GUID keys, turn a Julian day
''' number into a date, and describe the gap between two dates in days, hours and minutes. The
''' functions are independent and share only the DatFmt pattern.
''' </summary>
Public Module GenDateTime

    Public Const DatFmt As String = "yyyyMMddHHmmss"

    Public Function DateFromString(ByRef ChkStr As String) As Date

        Dim RetVal As New Date

        ' Any other length returns the default Date, midnight on 1 Jan 0001. Non-numeric parts, or
        ' an impossible month or day, throw from CInt or the Date constructor.
        If ChkStr.Length = 8 Then
            RetVal = New Date(CInt(ChkStr.Substring(0, 4)), CInt(ChkStr.Substring(4, 2)), CInt(ChkStr.Substring(6, 2)))
        End If

        Return RetVal

    End Function

    Public Function DateTimeKey(Optional ByVal Suffix As String = Nothing) As String

        Dim RetVal As String

        ' The 14-character timestamp gets either the caller's suffix or two random digits. Each
        ' digit is Rnd()*9 rounded to 0-9, giving 16 characters; for example 0.97*9 = 8.73 becomes
        ' "9".
        RetVal = Now.ToString(DatFmt)

        If Suffix Is Nothing Then
            Randomize(Now.Ticks)
            RetVal = RetVal & Format(Rnd() * 9, "0")
            Randomize(Now.Ticks)
            RetVal = RetVal & Format(Rnd() * 9, "0")
        Else
            RetVal = RetVal & Suffix
        End If

        Return RetVal

    End Function

    Public Function DateDiffWords(ByVal DatOne As Date, ByVal DatTwo As Date, Optional ByVal ShtFmt As Boolean = False) As String

        Dim RetVal As String
        Dim DayStr As String
        Dim HorStr As String
        Dim MinStr As String
        Dim TotMin As Long

        If Not ShtFmt Then
            DayStr = " Day(s), "
            HorStr = " Hours(s), "
            MinStr = " Minute(s)."
        Else
            DayStr = "d "
            HorStr = "h "
            MinStr = "m"
        End If

        ' Abs makes argument order irrelevant. For example, 1500 minutes gives "1 Day(s), 1
        ' Hours(s), 0 Minute(s)." or "1d 1h 0m". Units below one day or hour are left out, but
        ' minutes always appear.
        TotMin = Math.Abs(DateDiff("n", DatOne, DatTwo))

        If TotMin <= 0 Then
            RetVal = "0" & MinStr
        Else

            RetVal = ""

            If TotMin >= 1440 Then
                RetVal = RetVal & CStr(TotMin \ 1440) & DayStr
            End If

            TotMin = TotMin Mod 1440

            If TotMin >= 60 Then
                RetVal = RetVal & CStr(TotMin \ 60) & HorStr
            End If

            TotMin = TotMin Mod 60
            RetVal = RetVal & CStr(TotMin) & MinStr

        End If

        Return RetVal

    End Function

    Public Function GuidKey(Optional ByVal IncDas As Boolean = True) As String

        Dim RetVal As String

        ' Gives 36 uppercase characters, or 32 once the dashes are removed.
        RetVal = Guid.NewGuid.ToString.ToUpper

        If Not IncDas Then

            RetVal = RetVal.Replace("-", "")

        End If

        Return RetVal

    End Function

    Public Function JulianToDateTime(ByVal JulDbl As Double) As Date

        Dim RetVal As Date

        RetVal = New Date(1900, 1, 1, 0, 0, 0)

        ' An input of 2415021 gives 1 Jan 1900. Each further unit adds a day, and a fraction adds
        ' part of a day.
        RetVal = RetVal.AddDays(JulDbl - 2415020 - 1)

        Return RetVal

    End Function

    Public Function StringDate(ByVal CnvStr As String) As Date

        Dim RetVal As Date
        Dim YYYY As String
        Dim MM As String
        Dim DD As String

        If CnvStr.Length = 8 Then
            YYYY = CnvStr.Substring(0, 4)
            MM = CnvStr.Substring(4, 2)
            DD = CnvStr.Substring(6, 2)
            RetVal = New Date(CInt(YYYY), CInt(MM), CInt(DD))
        Else
            ' Nothing assigned to a Date is its default value, so this matches the fallback in
            ' DateFromString.
            RetVal = Nothing
        End If

        Return RetVal

    End Function

End Module
