Option Explicit On
Option Infer Off
Option Strict On

Imports System.Runtime.InteropServices

Public Module GenDateTime
''' <summary>
''' Fourteen digits in 24-hour form, so keys built from it sort as text in time order.
''' </summary>
Public Const DatFmt As String = "yyyyMMddHHmmss"

	Public Function DateFromString(ByRef ChkStr As String) As Date
	' Description: Convert YYYYMMDD to Date
	'    Arguments: (S) YYYYMMDD Date String
	'      Outputs: (F) Date
	'        Calls: 
	'      Created: 10/08/2013
		DateFromString = New Date
		' Any other length returns the default Date. Non-digit text makes CInt throw, and an
		' impossible month or day makes the Date constructor throw.
		If ChkStr.Length = 8 Then
			DateFromString = New Date(CInt(ChkStr.Substring(0, 4)), CInt(ChkStr.Substring(4, 2)), CInt(ChkStr.Substring(6, 2)))
		End If
		Return DateFromString

	End Function ' DateTimeDateFromString

	Public Function DateTimeKey(Optional Suffix As String = Nothing) As String
	' Description: Build a DateTime key
	'    Arguments: (S) Suffix
	'      Outputs: (F) (S) Suffix Date Key
	'        Calls: Math.Format$, static, Randomize
	'      Created: 09/14/2013
		DateTimeKey = Now.ToString(DatFmt)
		' A non-Nothing suffix, including an empty one, replaces the two random digits.
		If Suffix IsNot Nothing Then
			DateTimeKey &= Suffix
		Else
			Randomize(Now.Ticks)
			' Generate two random numbers 0-9
			DateTimeKey &= Format$(Rnd() * 9.0!, "0")
			Randomize(Now.Ticks)
			' Two keys made within the same second differ only by these two digits. Rounding
			' Rnd()*9 with "0" gives 0 to 9, with 0 and 9 half as likely as the others.
			DateTimeKey &= Format$(Rnd() * 9.0!, "0")
		End If
		Return DateTimeKey

	End Function ' DateTimeKey

	Public Function DateDiffWords(DatOne As Date, DatTwo As Date, Optional ShtFmt As Boolean = False) As String
	' Description: Elapsed time in minutes,
    ' hours, and days between two dates
	'    Arguments: (S) Date/Time One
	'               (S) Date/Time Two
	'               (S) ShtFmt
	'      Outputs: (F) (S) MstTmeOut
	'        Calls: Math.Abs, static, DateAndTime.DateDiff, static
	'      Created: 05/29/1991
	'      Changed: 05/19/2005, Replace integer variables
	'               with Long integer variables. VB6 Ver. 1.1.9905.0
	' Description: Elapsed time in minutes,
	' hours, and days between two dates.
	Dim DayTxt As String
	Dim HurTxt As String
	Dim DifVal As Long
	Dim MinTxt As String
		If Not ShtFmt Then
			DayTxt = " Day(s), "
			HurTxt = " Hours(s), "
			MinTxt = " Minute(s)." 
		Else
			DayTxt = "d "
			HurTxt = "h "
			MinTxt = "m"
		End If
		' DateDiff "n" counts minute boundaries crossed, and Abs makes the argument order
		' irrelevant. Example: 1500 minutes gives "1 Day(s), 1 Hours(s), 0 Minute(s)." or "1d 1h
		' 0m".
		DifVal = Math.Abs(
			DateDiff("n", DatOne, DatTwo,
				FirstDayOfWeek.Sunday,
				FirstWeekOfYear.Jan1))
		If DifVal <= 0 Then 
			DateDiffWords = "0" & MinTxt
			Return  DateDiffWords 
		End If
		DateDiffWords = ""
		If DifVal >= 1440 Then ' Days ..
			DateDiffWords &= (DifVal \ 1440) & DayTxt
		End If
		DifVal = DifVal Mod 1440
		' The hours part is left out when under 60, even after days. Example: 1445 gives "1
		' Day(s), 5 Minute(s)."
		If DifVal >= 60 Then ' Hours ..
			DateDiffWords &= (DifVal \ 60) & HurTxt 
		End If
		DifVal = DifVal Mod 60
		DateDiffWords &= DifVal & MinTxt 
	End Function ' DateDiffWords

	Public Function GuidKey(Optional IncDas As Boolean = True) As String
	' Description: Generate guidl key
	'    Arguments: (S) Include dashes
	'      Outputs: (F) (S) GuidKey
	'        Calls: Guid.NewGuid, shared
	'      Created: 01/06/2015
		GuidKey = Guid.NewGuid().ToString.ToUpper 
		' Returns 32 hex characters without dashes and 36 with them.
		If Not IncDas Then
			GuidKey = GuidKey.Replace("-", "") 
		End If
		Return GuidKey

	End Function ' GuidKey

	Public Function JulianToDateTime(JulDbl As Double) As Date
	' Description: Convert Julian Date to Date Time
	'    Arguments: (S) Julian Date as Double
	'      Outputs: (F) Date/Time
	'        Calls: 
	'      Created: 10/08/2013
	Dim BasDat As New date(1900, 1, 1 , 0, 0, 0)
		' Example: 2415021.0 adds zero days and gives 1900-01-01 00:00. The fraction becomes the
		' time of day.
		Return BasDat.AddDays(JulDbl - 2415020.0# - 1.0#)
	End Function ' JulianToDateTime

	Public Function StringDate(CnvStr As String) As Date
	' Description: Parse YYYYMMDD into Date
	'    Arguments: (S) CnvStr (YYYYMMDD as String)
	'      Outputs: (F) Date
	'        Calls: DateSerial, static
	'      Created: 10/08/2013
	Dim DayStr As String
	Dim MoStr As String
	Dim YrStr As String
		' Same rules as DateFromString: any other length gives the default Date.
		If CnvStr.Length = 8 Then
			YrStr = CnvStr.Substring(0,4)
			MoStr = CnvStr.Substring(4,2)
			DayStr = CnvStr.Substring(6,2)
			Return New Date(CInt(YrStr), CInt(MoStr), CInt(DayStr))
		End If
		Return New Date
	End Function ' StringDate

End Module
