' Provides integer constants named after Excel enumerations for borders, alignment, tick labels,
' line styles, weights, fill patterns and calculation mode. It also offers helpers for running
' Excel processes, cell addresses and clipboard data. ColumnLetter turns a 1-based column number
' into letters, and ExcelNameExpand uses it to rewrite an R1C1 range in A1 form. ExcelRowCol goes
' the other way for a single A1 address with up to two column letters. ExcelKillDead and
' ExcelClipInfo stand alone and share no state with the rest.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Public Module GenExcelFunc

    ' Excel Enumerations
    ' ==================

    Public Const xlDiagonalDown As Integer = 5
    Public Const xlDiagonalUp As Integer = 6
    Public Const xlEdgeBottom As Integer = 9
    Public Const xlEdgeLeft As Integer = 7
    Public Const xlEdgeRight As Integer = 10
    Public Const xlEdgeTop As Integer = 8
    Public Const xlInsideHorizontal As Integer = 12
    Public Const xlInsideVertical As Integer = 11

    ''' <summary>
    ''' Several names share a value: xlVAlignCenter and xlHAlignCenter are both -4108,
    ''' xlLineStyleNone and xlPatternNone are both -4142, and -4128 appears under three names.
    ''' </summary>
    Public Const xlVAlignBottom As Integer = -4107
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
    Public Const xlTickLabelOrientationAutomatic As Integer = -4105
    Public Const xlTickLabelOrientationDownward As Integer = -4170
    Public Const xlTickLabelOrientationHorizontal As Integer = -4128
    Public Const xlTickLabelOrientationUpward As Integer = -4171
    Public Const xlTickLabelOrientationVertical As Integer = -4166

    Public Const xlContinuous As Integer = 1
    Public Const xlDash As Integer = -4115
    Public Const xlDashDot As Integer = 4
    Public Const xlDashDotDot As Integer = 5
    Public Const xlDot As Integer = -4118
    Public Const xlDouble As Integer = -4119
    Public Const xlSlantDashDot As Integer = 13
    Public Const xlLineStyleNone As Integer = -4142

    Public Const xlThin As Integer = 2
    Public Const xlHairline As Integer = 1
    Public Const xlMedium As Integer = -4138
    Public Const xlThick As Integer = 4

    Public Const xlPatternNone As Integer = -4142
    Public Const xlPatternGray75 As Integer = -4126
    Public Const xlPatternGray50 As Integer = -4125
    Public Const xlPatternGray25 As Integer = -4124
    Public Const xlPatternGray16 As Integer = 17
    Public Const xlPatternGray8 As Integer = 18
    Public Const xlPatternHorizontal As Integer = -4128
    Public Const xlPatternVertical As Integer = -4166
    Public Const xlPatternDown As Integer = -4121
    Public Const xlPatternUp As Integer = -4162
    Public Const xlPatternChecker As Integer = 9
    Public Const xlPatternSemiGray75 As Integer = 10
    Public Const xlPatternLightHorizontal As Integer = 11
    Public Const xlPatternLightVertical As Integer = 12
    Public Const xlPatternLightDown As Integer = 13
    Public Const xlPatternLightUp As Integer = 14
    Public Const xlPatternGrid As Integer = 15
    Public Const xlPatternCrissCross As Integer = 16
    Public Const xlPatternSolid As Integer = 1
    Public Const xlPatternAutomatic As Integer = -4105

    Public Const xlCalculationManual As Integer = -4135
    Public Const xlCalculationAutomatic As Integer = -4105

    ' Excel utility functions
    ' -----------------------

    Public Function ExcelKillDead() As Int32

        Dim ProAry() As Process
        Dim ProTmp As Process
        Dim ProCnt As Int32 = 0

        ' Kills each EXCEL process whose main window title is exactly "Microsoft Excel" or for
        ' which GenStrings.IsInvalid returns True, and returns how many were killed. Or evaluates
        ' both conditions. Process.Kill throws if a process has already exited or cannot be ended,
        ' and that stops the loop.
        ProAry = Process.GetProcessesByName("EXCEL")
        For Each ProTmp In ProAry
            If GenStrings.IsInvalid(ProTmp.MainWindowTitle) Or ProTmp.MainWindowTitle = "Microsoft Excel" Then
                ProTmp.Kill()
                ProCnt += 1
            End If
        Next

        Return ProCnt

    End Function

    ''' <summary>
    ''' Splits an A1 address into a row (Item1) and a column (Item2). Letters form the column,
    ''' digits form the row and other characters are ignored, so "$ab$12" gives row 12 and column
    ''' 28.
    ''' </summary>
    Public Function ExcelRowCol(ByVal CelAdr As String) As GenInteger.IntegerPair

        CelAdr = CelAdr.ToUpper()
        Dim LtrVal As String = ""
        Dim NumVal As String = ""

        For FltIdx As Integer = 0 To CelAdr.Length - 1
            Dim CelChr As String = CelAdr.Substring(FltIdx, 1)
            If Asc(CelChr) >= Asc("A") AndAlso Asc(CelChr) <= Asc("Z") Then
                LtrVal &= CelChr
            ElseIf Asc(CelChr) >= Asc("0") AndAlso Asc(CelChr) <= Asc("9") Then
                NumVal &= CelChr
            End If
        Next

        ExcelRowCol = New GenInteger.IntegerPair()
        ExcelRowCol.Item1 = GenStrings.ToInteger(NumVal)

        ' Column letters are read as base 26 with A = 1, so "AB" is 1 * 26 + 2 = 28. With no
        ' letters, or with more than two, Item2 keeps whatever the IntegerPair constructor gave
        ' it.
        If LtrVal.Length = 1 Then
            ExcelRowCol.Item2 = Asc(LtrVal) - Asc("A") + 1
        ElseIf LtrVal.Length = 2 Then
            Dim IntOne As Int32 = Asc(LtrVal.Substring(0, 1)) - Asc("A") + 1
            Dim IntTwo As Int32 = Asc(LtrVal.Substring(1, 1)) - Asc("A") + 1
            ExcelRowCol.Item2 = ((IntOne * 26) + IntTwo)
        End If

    End Function

    ''' <summary>
    ''' Converts "R3C2:R10C28" to "B3:AB10". The checks use the uppercased copy, so lowercase
    ''' references are expanded too, and other input comes back only uppercased. An R1C1 range
    ''' needs a colon.
    ''' </summary>
    Public Function ExcelNameExpand(ByVal RngStr As String) As String

        Dim FinStr As String = RngStr.ToUpper()
        Dim SubArr As List(Of String)
        Dim ColNum As Integer
        Dim ColEnd As Integer
        Dim RowNum As Integer
        Dim RowEnd As Integer
        Dim ColChr As String
        Dim ColZed As String

        ' For "R1C27:R4C52", the first part gives row 1 and column 27 and the second gives row 4
        ' and column 52. ColumnLetter maps these columns to AA and AZ, giving "AA1:AZ4". A first
        ' part that starts with R but lacks a C, such as "R5:R9", makes Substring throw.
        SubArr = New List(Of String)(FinStr.Split(":"c))
        If (SubArr(0).StartsWith("R")) Then
            If (SubArr(0).Contains("R")) Then
                If (SubArr(1).StartsWith("R")) Then
                    If (SubArr(1).Contains("R")) Then
                        RowNum = CInt(SubArr(0).Substring(1, SubArr(0).IndexOf("C") - 1))
                        ColNum = CInt(SubArr(0).Substring(SubArr(0).IndexOf("C") + 1))
                        RowEnd = CInt(SubArr(1).Substring(1, SubArr(1).IndexOf("C") - 1))
                        ColEnd = CInt(SubArr(1).Substring(SubArr(1).IndexOf("C") + 1))

                        ColChr = ColumnLetter(ColNum)
                        ColZed = ColumnLetter(ColEnd)

                        FinStr = ColChr + CStr(RowNum) + ":" + ColZed + CStr(RowEnd)
                    End If
                End If
            End If
        End If

        Return FinStr

    End Function

    ''' <summary>
    ''' Bijective base-26 conversion with no zero digit, where each pass takes (n - 1) Mod 26 as the
    ''' next letter from the right. For 28, 27 Mod 26 = 1 gives B, then (28 - 1) \ 26 = 1 gives A,
    ''' so the result is "AB". An input of 26 gives "Z", and zero or a negative number returns an
    ''' empty string.
    ''' </summary>
    Public Function ColumnLetter(ByVal ColNum As Integer) As String

        Dim DvdNum As Integer = ColNum
        Dim ModNum As Integer
        Dim LtrStr As String = String.Empty

        ModNum = 0
        While DvdNum > 0
            ModNum = (DvdNum - 1) Mod 26
            LtrStr = Chr(65 + ModNum) + LtrStr
            DvdNum = (DvdNum - ModNum) \ 26
        End While

        Return LtrStr

    End Function

    ''' <summary>
    ''' Returns two strings read from the clipboard's "Link Source" data. It returns an empty list
    ''' when there is no HTML data, when the stream is missing or when either string fails
    ''' GenStrings.IsValid. Clipboard access needs an STA thread.
    ''' </summary>
    Public Function ExcelClipInfo() As List(Of String)

        Dim ExcStr As String
        Dim FileNm As String
        Dim IntStp As Int32
        Dim IntFir As Int32
        Dim ClipLs As New List(Of String)

        If Clipboard.ContainsData(DataFormats.Html) Then
            Using ClipMe As Stream = CType(Clipboard.GetData("Link Source"), Stream)
            If Not ClipMe Is Nothing Then
                ' The array holds 513 bytes, but Read fills at most 512, so the last byte stays
                ' zero and each search for a zero terminator below finds one.
                Dim ClipAr(512) As Byte
                ClipMe.Read(ClipAr, 0, 512)
                Dim ByteLs As New List(Of Byte)(ClipAr)

                ' Each string runs from a fixed offset to the next zero byte and is decoded with
                ' Encoding.Default.
                IntStp = 42
                IntFir = ByteLs.IndexOf(New Byte, IntStp)
                ExcStr = Encoding.Default.GetString(ClipAr, IntStp, IntFir - IntStp)

                IntStp = 166
                IntFir = ByteLs.IndexOf(New Byte, IntStp)
                FileNm = Encoding.Default.GetString(ClipAr, IntStp, IntFir - IntStp)

                If GenStrings.IsValid(ExcStr) AndAlso GenStrings.IsValid(FileNm) Then
                    ClipLs.Add(ExcStr)
                    ClipLs.Add(FileNm)
                End If
            End If
            End Using
        End If

        Return ClipLs

    End Function

End Module
