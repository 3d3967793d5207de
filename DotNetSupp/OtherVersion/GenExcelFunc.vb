Imports System.IO
Imports System.Text

''' <summary>
''' Constants are plain Integers that mirror Excel automation enumeration values, so they can be
''' passed to late-bound calls. Some groups share a value, so a number alone does not tell which
''' group it came from.
''' </summary>
Public Module GenExcelFunc

#Region "Constants and Enumerations for Borders"

    Public Const xlHairline As Integer = 1
    Public Const xlMedium As Integer = -4138
    Public Const xlThick As Integer = 4
    Public Const xlThin As Integer = 2

    Public Const xlContinuous As Integer = 1
    Public Const xlDash As Integer = -4115
    Public Const xlDashDot As Integer = 4
    Public Const xlDashDotDot As Integer = 5
    Public Const xlDot As Integer = -4118
    Public Const xlDouble As Integer = -4119
    ''' <summary>
    ''' Same value as xlPatternNone.
    ''' </summary>
    Public Const xlLineStyleNone As Integer = -4142
    Public Const xlSlantDashDot As Integer = 13

#End Region

#Region "Constants and Enumerations for Shading"

    Public Const xlPatternAutomatic As Integer = -4105
    Public Const xlPatternChecker As Integer = 9
    Public Const xlPatternCrissCross As Integer = 16
    Public Const xlPatternDown As Integer = -4121
    Public Const xlPatternGray16 As Integer = 17
    Public Const xlPatternGray25 As Integer = -4124
    Public Const xlPatternGray50 As Integer = -4125
    Public Const xlPatternGray75 As Integer = -4126
    Public Const xlPatternGray8 As Integer = 18
    Public Const xlPatternGrid As Integer = 15
    Public Const xlPatternHorizontal As Integer = -4128
    Public Const xlPatternLightDown As Integer = 13
    Public Const xlPatternLightHorizontal As Integer = 11
    Public Const xlPatternLightUp As Integer = 14
    Public Const xlPatternLightVertical As Integer = 12
    Public Const xlPatternNone As Integer = -4142
    Public Const xlPatternSemiGray75 As Integer = 10
    Public Const xlPatternSolid As Integer = 1
    Public Const xlPatternUp As Integer = -4162
    Public Const xlPatternVertical As Integer = -4166

#End Region

#Region "Constants and Enumerations for Alignment"

    Public Const xlVAlignBottom As Integer = -4107
    ''' <summary>
    ''' Same value as xlHAlignCenter.
    ''' </summary>
    Public Const xlVAlignCenter As Integer = -4108
    Public Const xlVAlignDistributed As Integer = -4117
    Public Const xlVAlignJustify As Integer = -4130
    Public Const xlVAlignTop As Integer = -4160

    Public Const xlHAlignCenter As Integer = -4108
    Public Const xlHAlignCenterAcrossSelection As Integer = 7
    Public Const xlHAlignDistributed As Integer = -4117
    Public Const xlHAlignFill As Integer = 5
    Public Const xlHAlignGeneral As Integer = 1
    Public Const xlHAlignJustify As Integer = -4130
    Public Const xlHAlignLeft As Integer = -4131
    Public Const xlHAlignRight As Integer = -4152

    Public Const xlRotationTextVerticalCharHorizontal As Integer = -4128

#End Region

#Region "Constants and Enumerations for Accessing Elements By Index"

    Public Const xlDiagonalDown As Integer = 5
    Public Const xlDiagonalUp As Integer = 6

    Public Const xlEdgeBottom As Integer = 9
    Public Const xlEdgeLeft As Integer = 7
    Public Const xlEdgeRight As Integer = 10
    Public Const xlEdgeTop As Integer = 8

    Public Const xlInsideHorizontal As Integer = 12
    Public Const xlInsideVertical As Integer = 11

#End Region

#Region "Constants and Enumerations for Tick Labels"

    Public Const xlTickLabelOrientationAutomatic As Integer = -4105
    Public Const xlTickLabelOrientationDownward As Integer = -4170
    Public Const xlTickLabelOrientationHorizontal As Integer = -4128
    Public Const xlTickLabelOrientationUpward As Integer = -4171
    Public Const xlTickLabelOrientationVertical As Integer = -4166

#End Region

#Region "Constants and Enumerations for Calculation"

    Public Const xlCalculationAutomatic As Integer = -4105
    Public Const xlCalculationManual As Integer = -4135

#End Region

    ' Stops the EXCEL process with the MainWindowTitle Microsoft Excel
    Public Function ExcelKillDead() As Integer
        ' Goes through all running processes and kills the one with title "Microsoft Excel".

        Dim CntWks As Integer = 0
        ' Process names are matched without the .exe extension.
        For Each ExcPrc As Process In Process.GetProcessesByName("EXCEL")
            ' A process is killed if its window title is not usable or is exactly the bare
            ' application title. Any other title is left running. Or evaluates both sides.
            If GenStrings.IsInvalid(ExcPrc.MainWindowTitle) = True Or ExcPrc.MainWindowTitle = "Microsoft Excel" Then
                ExcPrc.Kill()
                CntWks += 1
            End If
        Next ExcPrc

        ' Number of processes killed; zero when none matched.
        Return CntWks

    End Function

    ' Converts the a string like AABC12 into Row and Column as integers
    Public Function ExcelRowCol(ByVal CelAdr As String) As IntegerPair
        ' Getting Column and Row from Excel Cell Adress like "AAB12" where column is character
        ' and row is number. By the way the Excel Cell Adress will be considered as a two digit
        ' string column and that is AA-ZZ and not A-ZZZ. There will not be anything above AA.

        ' Ensuring Uppercase.
        CelAdr = CelAdr.ToUpper

        ' First we will separate lettes and numbers.
        Dim ColStr As String = ""
        Dim RowStr As String = ""
        Dim ChrStr As String
        ' Characters that are neither A-Z nor 0-9 are dropped, so "$AB$12" gives column letters
        ' "AB" and row digits "12".
        For I As Integer = 0 To CelAdr.Length - 1
            ChrStr = CelAdr.Substring(I, 1)
            If Asc(ChrStr) >= Asc("A") AndAlso Asc(ChrStr) <= Asc("Z") Then
                ColStr = ColStr & ChrStr
            ElseIf Asc(ChrStr) >= Asc("0") AndAlso Asc(ChrStr) <= Asc("9") Then
                RowStr = RowStr & ChrStr
            End If
        Next I

        ' And Finally calculate the Row and Column
        Dim RetVal As New IntegerPair()
        ' Item1 holds the row and Item2 the column.
        RetVal.Item1 = GenStrings.ToInteger(RowStr)
        ' Only one or two column letters are converted. With none, or with three or more, Item2 is
        ' not set here. Example: "AB12" gives column (1 * 26) + 2 = 28.
        If ColStr.Length = 1 Then
            RetVal.Item2 = Asc(ColStr) - 64
        ElseIf ColStr.Length = 2 Then
            RetVal.Item2 = (((Asc(ColStr.Substring(0, 1)) - 64) * 26) + (Asc(ColStr.Substring(1, 1)) - 64))
        End If

        Return RetVal

    End Function

    ' Expands a Named Range reference like R4C4:R10C10 into D4:J10
    Public Function ExcelNameExpand(ByVal RngStr As String) As String
        ' Expanding a Name Reference in ND notation like R4C4:R10C10 to Excel Range like D4:J10.

        ' Making sure that we have Upper Case references.
        Dim ExgStr As String = RngStr.ToUpper

        ' Splitting the Range String into the two range parts
        Dim LstStr As New List(Of String)(ExgStr.Split(":"))

        ' Check if the Range is identified with R and C in Uppercase.
        If LstStr.Item(0).StartsWith("R") AndAlso LstStr.Item(0).Contains("C") AndAlso _
           LstStr.Item(1).StartsWith("R") AndAlso LstStr.Item(1).Contains("C") Then

            ' The input must contain a colon, or Item(1) throws. The R and C test runs on the
            ' uppercased copy, so lowercase references are expanded as well.
            ' Non-numeric parts, such as bracketed relative offsets, make the conversion throw.
            ' Example: "R4C10" gives row 4 and column 10.
            Dim FirRow As Integer = CType(LstStr.Item(0).Substring(1, LstStr.Item(0).IndexOf("C") - 1), Integer)
            Dim FirCol As Integer = CType(LstStr.Item(0).Substring(LstStr.Item(0).IndexOf("C") + 1), Integer)
            Dim SecRow As Integer = CType(LstStr.Item(1).Substring(1, LstStr.Item(1).IndexOf("C") - 1), Integer)
            Dim SecCol As Integer = CType(LstStr.Item(1).Substring(LstStr.Item(1).IndexOf("C") + 1), Integer)

            ' Columns are turned into letters by ColumnLetter, so 27 gives "AA" and 53 gives "BA".
            Dim FirLtr As String = ColumnLetter(FirCol)
            Dim SecLtr As String = ColumnLetter(SecCol)

            ExgStr = FirLtr & CType(FirRow, String) & ":" & SecLtr & CType(SecRow, String)
        End If

        ' If the reference was not in R and C notation the upper case string is returned.
        Return ExgStr

    End Function

    ' Converts a Column number like 1, 62, 88 etc. into column letters,
    ' like A, BJ, CJ etc suitable for Excel formulas.
    Public Function ColumnLetter(ByVal ColNum As Integer) As String
        ' Turning a number like 1, 62, 88 into letters, like A, BJ, CJ, suitable for Excel Formulas.

        ' Intermediary value of calculation which will become the Column Name
        Dim InmVal As Integer = ColNum

        ' Final Storage
        Dim SavStr As String = String.Empty

        ' Remainder
        Dim RemVal As Integer = 0

        ' Running through as long as there is a value to calc
        Do While InmVal > 0

            ' Caclulating the remainder
            RemVal = (InmVal - 1) Mod 26

            ' Assembling the Final storage
            SavStr = Chr(65 + RemVal) & SavStr

            ' Resetting the base for the next round of calculation
            InmVal = CType(InmVal - RemVal, Integer) \ 26

        Loop

        ' Returns the Column Letters.
        Return SavStr

    End Function

    ' Fetches the linked workbook information from Clipboard
    Public Function ExcelClipInfo() As List(Of String)
        ' Purpose:     Looks to the Clipboard for an Excel version and returns
        '              the link source embedded in the Excel clipboard data.
        '              The list will either be empty or hold the workbook path and source path.
        ' Inputs:      None.
        ' Returns:     A List of String.

        Dim StrLst As New List(Of String)

        ' Windows Forms clipboard calls must run on an STA thread. The HTML check only gates the
        ' read; the link data itself comes from the "Link Source" format.
        If Clipboard.ContainsData(DataFormats.Html) Then

            ' A non-Stream object in that format makes the cast throw.
            Dim LnkStr As Stream = CType(Clipboard.GetData("Link Source"), Stream)

            If Not LnkStr Is Nothing Then

                ' VB array bounds are inclusive, so this holds 513 bytes. Read may fill fewer, and
                ' unread bytes stay zero.
                Dim BefStr(512) As Byte
                LnkStr.Read(BefStr, 0, 512)
                Dim BefLst As New List(Of Byte)(BefStr)

                ' Excel 2010 Workbook path found from Byte 42
                Dim BegNum As Integer = 42
                ' Each path is zero-terminated text at a fixed offset. With no zero byte after the
                ' offset, IndexOf returns -1 and GetString throws on the negative count.
                Dim EndNum As Integer = BefLst.IndexOf(CType(0, Byte), BegNum)
                ' On .NET 8 Encoding.Default is UTF-8, so the bytes are decoded as UTF-8.
                Dim PthStr As String = Encoding.Default.GetString(BefStr, BegNum, EndNum - BegNum)

                ' Excel 2010 Source file path found from Byte 166
                BegNum = 166
                EndNum = BefLst.IndexOf(CType(0, Byte), BegNum)
                Dim SrcStr As String = Encoding.Default.GetString(BefStr, BegNum, EndNum - BegNum)

                ' Both paths must pass, or the list stays empty.
                If GenStrings.IsValid(PthStr) = True AndAlso GenStrings.IsValid(SrcStr) = True Then
                    StrLst.Add(PthStr)
                    StrLst.Add(SrcStr)
                End If

            End If

        End If

        ' Holds either nothing or exactly two entries: the workbook path first, then the source
        ' path.
        Return StrLst

    End Function

End Module
