' Runs the point filters and the classification grid for the mass-point form. The points live in a
' binary work file whose records are each read as a class byte followed by X, Y and Z doubles.
' Each Filter method reads the WrkCnt records of the file it is given and writes the records it
' keeps to a new temporary file. It then deletes the input file and hands the new path and kept
' count back through its ByRef arguments, so the caller can chain filters by passing the same two
' variables in turn. The grid has one row per class code from 0 to 255, and its check, layer and
' colour settings are kept in the registry under MapWorks and ObjKey. The toolbar handlers pass
' the process grid PrcGrd to GenDataGrid helpers.
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports DotNetSupp.GenBinary
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenRegistry

Partial Public Class SurMassPoints
    Inherits System.Windows.Forms.Form

#Region "Private Types And Constants"
#End Region

#Region "Private Fields"

#End Region

#Region "Private Classes"

    ''' <summary>
    ''' Fills ClaGrd with 256 rows, so the row index equals the class code, which ClassGridSave
    ''' relies on when it reads ClaGrd(column, Cnt) back. Each setting falls back to a built-in
    ''' default when the registry has no value: only class 2 is checked by default, the layer comes
    ''' from ClassGridLayer and the colour from ClassGridColor.
    ''' </summary>
    Private Sub ClassGridInit()
        ' Layout is suspended while the 256 rows are added and resumed once afterwards.
        ClaGrd.SuspendLayout()
        For Cnt = 0 To 255
            Dim ColDes As String = ClassGridName(Cnt)
            Dim RowKey As String = Cnt.ToString("000")
            ' Registry value names join a prefix with the zero-padded code, so class 7 uses
            ' Chk007, Lay007 and Col007.
            Dim ColUse As Boolean = RegGetValue("MapWorks", ObjKey, "Chk" & RowKey, IIf(Cnt = 2, True, False))
            Dim LayUse As String = RegGetValue("MapWorks", ObjKey, "Lay" & RowKey, ClassGridLayer(Cnt))
            Dim ColCod As String = RegGetValue("MapWorks", ObjKey, "Col" & RowKey, ClassGridColor(Cnt).ToString)
            ClaGrd.Rows.Add(New Object() {ColUse, Cnt.ToString & " " & ColDes, LayUse, ColCod})
        Next
        ClaGrd.ResumeLayout()
        ' Clearing the current cell leaves no cell selected when the grid is first shown.
        ClaGrd.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Writes the grid back to the registry, but only values that differ from the defaults
    ''' ClassGridInit falls back to, and it never deletes a stored value.
    ''' </summary>
    Private Sub ClassGridSave()
        For Cnt = 0 To 255
            Dim RowKey As String = Cnt.ToString("000")
            Dim ColUse As Boolean = ClaGrd(0, Cnt).Value
            ' Check states for classes 0 to 18 are always written. From class 19 on, only checked
            ' rows are written, so unchecking such a row leaves any stored value unchanged.
            If Cnt < 19 Or ColUse Then
                RegPutValue("MapWorks", ObjKey, "Chk" & RowKey, ColUse)
            End If
            Dim LayUse As String = ClaGrd(2, Cnt).Value
            ' The layer is compared case-insensitively, so a layer equal to DefPoints or to the
            ' class's default layer is not written.
            If LayUse.ToUpper <> "DEFPOINTS" AndAlso LayUse.ToUpper <> ClassGridLayer(Cnt).ToUpper Then
                RegPutValue("MapWorks", ObjKey, "Lay" & RowKey, LayUse)
            End If
            Dim ColCod As String = ClaGrd(3, Cnt).Value
            ' The colour is stored as text and is skipped when it is "253", which is the fallback
            ' ClassGridColor returns for classes without their own colour.
            If ColCod <> "253" Then
                RegPutValue("MapWorks", ObjKey, "Col" & RowKey, ColCod)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the default colour number for a class code. Codes 2 to 6, 9 and 12 have their own
    ''' values and every other code returns 253.
    ''' </summary>
    Private Function ClassGridColor(ClaInd As Integer) As Integer
        Select Case ClaInd
            Case 2
                Return 44
            Case 3
                Return 62
            Case 4
                Return 72
            Case 5
                Return 82
            Case 6
                Return 8
            Case 9
                Return 140
            Case 12
                Return 12
            Case Else
                Return 253
        End Select
    End Function

    ''' <summary>
    ''' Returns the default layer name for a class code. Codes 1 to 18 get an "LAS " prefixed name,
    ''' and 0 and every code from 19 up return DefPoints.
    ''' </summary>
    Private Function ClassGridLayer(ClaInd As Integer) As String
        Select Case ClaInd
            Case 1
                Return "LAS Unclassified"
            Case 2
                Return "LAS Ground"
            Case 3
                Return "LAS Low vegetation"
            Case 4
                Return "LAS Medium vegetation"
            Case 5
                Return "LAS High vegetation"
            Case 6
                Return "LAS Buildings"
            Case 7
                Return "LAS Low point"
            Case 8
                Return "LAS Model key point"
            Case 9
                Return "LAS Water"
            Case 10
                Return "LAS Rail"
            Case 11
                Return "LAS Road Surface"
            Case 12
                Return "LAS Reserved"
            Case 13
                Return "LAS Wire - Guard (Shield)"
            Case 14
                Return "LAS Wire - Conductor (Phase)"
            Case 15
                Return "LAS Transmission Tower"
            Case 16
                Return "LAS Wire-Structure Connector (Insulator)"
            Case 17
                Return "LAS Bridge Deck"
            Case 18
                Return "LAS High Noise"
            Case Else
                Return "DefPoints"
        End Select
    End Function

    ''' <summary>
    ''' Returns the description shown in the grid's class column. Codes 0 to 22 have their own names
    ''' and every higher code returns "Reserved", as code 12 does.
    ''' </summary>
    Private Function ClassGridName(ClaInd As Integer) As String
        Select Case ClaInd
            Case 0
                Return "Created, never classified"
            Case 1
                Return "Unclassified"
            Case 2
                Return "Ground"
            Case 3
                Return "Low vegetation"
            Case 4
                Return "Medium vegetation"
            Case 5
                Return "High vegetation"
            Case 6
                Return "Buildings"
            Case 7
                Return "Low point"
            Case 8
                Return "Model key point"
            Case 9
                Return "Water"
            Case 10
                Return "Rail"
            Case 11
                Return "Road Surface"
            Case 12
                Return "Reserved"
            Case 13
                Return "Wire - Guard (Shield)"
            Case 14
                Return "Wire - Conductor (Phase)"
            Case 15
                Return "Transmission Tower"
            Case 16
                Return "Wire-Structure Connector (Insulator)"
            Case 17
                Return "Bridge Deck"
            Case 18
                Return "High Noise"
            Case 19
                Return "Overhead Structure"
            Case 20
                Return "Ignored Ground"
            Case 21
                Return "Snow"
            Case 22
                Return "Temporal Exclusion"
            Case Else
                Return "Reserved"
        End Select
    End Function

#End Region

#Region "Private Methods"

    Private Sub FilterBoundary(ByRef WrkFil As String, ByRef WrkCnt As UInteger)
        '---------------------------------------------------------------------------------------------------
        'Description: Filter the work file by a selected boundary
        'Parameters : WrkFil = The work file
        '             WrkCnt = The work record count
        '---------------------------------------------------------------------------------------------------
        Dim ClaVal1 As Byte = 0
        ' GetTempFileName creates the empty file, which the writer below then truncates with
        ' FileMode.Create.
        Dim FilPth As String = Path.GetTempFileName
        Dim WadVal As UInteger = 0
        Dim XadVal, YadVal, ZadVal As Double
        '-----------------------------------------------------------------
        Using ReaFil As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
            Using WriFil As New BinaryWriter(File.Open(FilPth, FileMode.Create))
                For WorCnt As Integer = 0 To WrkCnt - 1
                    '---------------------------------------------------------
                    ClaVal1 = ReaFil.ReadByte
                    XadVal = ReaFil.ReadDouble
                    YadVal = ReaFil.ReadDouble
                    ZadVal = ReaFil.ReadDouble
                    ' Only X and Y are tested against the boundary, with Z passed as 0, so a
                    ' point's elevation never affects whether it is kept.
                    If ExtMath.PntInPoly(New Point3d(XadVal, YadVal, 0), _
                        BndExt, BndPts, False) Then
                        WriteByte(WriFil, ClaVal1, 1)
                        WriteDouble(WriFil, XadVal, 1)
                        WriteDouble(WriFil, YadVal, 1)
                        WriteDouble(WriFil, ZadVal, 1)
                        WadVal += 1
                    End If
                    '---------------------------------------------------------
                Next WorCnt
                WriFil.Close()
            End Using
            ReaFil.Close()
        End Using
        '-----------------------------------------------------------------
        File.Delete(WrkFil)
        WrkFil = FilPth
        WrkCnt = WadVal
    End Sub

    ''' <summary>
    ''' Thins the points so that no two kept points lie closer than the tolerance in DisTol. With no
    ''' thickness boundaries in ThkLst, DisRel picks either a binned nearest-neighbour check (index
    ''' 0) or a check against only the last kept point (index 1). With boundaries, the work is
    ''' handed to an IndexedPointList instead.
    ''' </summary>
    Private Sub FilterDistance(ByRef WrkFil As String, ByRef WrkCnt As UInteger)
        '---------------------------------------------------------------------------------------------------
        'Description: Filter the work file by distance
        'Parameters : WrkFil = The work file
        '             WrkCnt = The work record count
        '---------------------------------------------------------------------------------------------------
        If ThkLst.Count = 0 Then

#Region "Distance Filter Without Thickness Boundaries"

            Dim ClaVal1 As Byte = 0
            Dim FilPth As String = Path.GetTempFileName
            Dim WadVal As UInteger = 0
            Dim XadVal, YadVal, ZadVal As Double
            Dim XdnVal, YdnVal, ZdnVal, XupVal, YupVal As Double
            '--------------------------------------------------------------------------------------------
            Dim DisVal As Double = DisTol.Value
            ' The squared tolerance lets the binned check compare squared distances without taking
            ' a square root.
            Dim DisSqr As Double = DisVal * DisVal
            ' With DisMod set to "2D", the binned check ignores Z. Any other text adds the Z
            ' difference to the distance.
            Dim DisFlg As Boolean = IIf(DisMod.Text = "2D", True, False)

            ' If DisRel has neither index 0 nor 1 selected, no records are written, so the work
            ' file is replaced by the empty temporary file and the count becomes 0.
            If DisRel.SelectedIndex = 0 Then

#Region "Scaled Treatment Of The Distance Criteria"

                ' The first pass finds the plan extents. The variables named Xmn and Xmx hold the
                ' Y range and those named Ymn and Ymx hold the X range, and the binning below uses
                ' them in that same crossed way throughout.
                Dim XmnVal, YmnVal, XmxVal, YmxVal As Double
                XmnVal = Double.MaxValue : YmnVal = Double.MaxValue
                XmxVal = Double.MinValue : YmxVal = Double.MinValue
                Using ReaFil As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                    For WorCnt As Integer = 0 To WrkCnt - 1
                        '-------------------------------------------------------------------------
                        ReaFil.ReadByte()
                        XadVal = ReaFil.ReadDouble
                        YadVal = ReaFil.ReadDouble
                        ReaFil.ReadDouble()
                        XmnVal = Math.Min(XmnVal, YadVal)
                        YmnVal = Math.Min(YmnVal, XadVal)
                        XmxVal = Math.Max(XmxVal, YadVal)
                        YmxVal = Math.Max(YmxVal, XadVal)
                    Next WorCnt
                End Using
                Dim XdnHld, YdnHld As Double
                ' ZdnVal and XdnVal are reused here to hold the Y span and X span of the points.
                ZdnVal = XmxVal - XmnVal
                XdnVal = YmxVal - YmnVal
                ' Bins start at twice the tolerance wide. Since a bin is at least one tolerance
                ' wide, any two points within the tolerance fall in the same bin or in adjacent
                ' ones, so checking the 3 by 3 block around a point is enough.
                XdnHld = DisVal * 2
                ' The bin width is widened when the span would need more than 990 bins, which
                ' keeps bin indices within three digits for the key. For example, a span of 10000
                ' with a tolerance of 1 gives 10000 / 2 = 5000 bins, so the width becomes 10000 /
                ' 990, about 10.1.
                If XdnHld < ZdnVal AndAlso _
                    ZdnVal / XdnHld > 990 Then XdnHld = ZdnVal / 990
                YdnHld = DisVal * 2
                If YdnHld < XdnVal AndAlso _
                    XdnVal / YdnHld > 990 Then YdnHld = XdnVal / 990
                Dim CurTrn As New DoubleTrio
                Dim ValOkB As Boolean = True
                ' Maps a key made of the two zero-padded bin indices to the kept points in that
                ' bin. Points are stored in the same crossed order as the extents, with Y in Item1
                ' and X in Item2.
                Dim BinDic As New Dictionary(Of String, List(Of DoubleTrio))
                Dim BinLSB, BinCSB As String
                Dim BinMnR, BinMxR, BinMnC, BinMxC As Integer
                Dim BinR, BinC, BinMnX, BinMnY As Integer
                Using ReaFil As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                    Using WriFil As New BinaryWriter(File.Open(FilPth, FileMode.Create))
                        For WorCnt As Integer = 0 To WrkCnt - 1
                            '---------------------------------------------------------------------
                            ValOkB = True
                            ClaVal1 = ReaFil.ReadByte
                            XadVal = ReaFil.ReadDouble
                            YadVal = ReaFil.ReadDouble
                            ZadVal = ReaFil.ReadDouble
                            ' CInt rounds the offset divided by the bin width to the nearest whole
                            ' number, so bin n covers roughly n - 0.5 to n + 0.5 bin widths from
                            ' the minimum.
                            BinMnX = CInt((YadVal - XmnVal) / XdnHld)
                            BinMnY = CInt((XadVal - YmnVal) / YdnHld)
                            BinMnR = BinMnX - 1
                            BinMnC = BinMnY - 1
                            BinMxR = BinMnX + 1
                            BinMxC = BinMnY + 1
                            ' Points are processed in file order, and each one is compared only
                            ' with points already kept. The first point is always kept, and
                            ' earlier points win whenever two are too close.
                            If BinDic.Count > 0 Then
                                For BinR = BinMnR To BinMxR
                                    For BinC = BinMnC To BinMxC
                                        BinCSB = BinR.ToString("000") & BinC.ToString("000")
                                        If BinDic.ContainsKey(BinCSB) Then
                                            For Each CurTrn In BinDic(BinCSB)
                                                XdnVal = Math.Abs(CurTrn.Item1 - YadVal)
                                                YdnVal = Math.Abs(CurTrn.Item2 - XadVal)
                                                If DisFlg Then
                                                    ' The test uses strict less-than, so a point exactly
                                                    ' one tolerance away from a kept point is still
                                                    ' kept.
                                                    If YdnVal * YdnVal + _
                                                        XdnVal * XdnVal < DisSqr Then
                                                        ValOkB = False
                                                        ' This exits only the loop over the bin's points.
                                                        ' The two checks below carry the rejection out of
                                                        ' the row and column loops.
                                                        Exit For
                                                    End If
                                                Else
                                                    ZdnVal = Math.Abs(CurTrn.Item3 - ZadVal)
                                                    If YdnVal * YdnVal + _
                                                        XdnVal * XdnVal + _
                                                        ZdnVal * ZdnVal < DisSqr Then
                                                        ValOkB = False
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                        If Not ValOkB Then Exit For
                                    Next
                                    If Not ValOkB Then Exit For
                                Next
                            End If
                            If ValOkB Then
                                WriteByte(WriFil, ClaVal1, 1)
                                WriteDouble(WriFil, XadVal, 1)
                                WriteDouble(WriFil, YadVal, 1)
                                WriteDouble(WriFil, ZadVal, 1)
                                ' Only kept points go into the bins, so rejected points never
                                ' block later ones.
                                BinLSB = BinMnX.ToString("000") & BinMnY.ToString("000")
                                If Not BinDic.ContainsKey(BinLSB) Then
                                    Dim LstTrn As New List(Of DoubleTrio)
                                    LstTrn.Add(New DoubleTrio(YadVal, XadVal, ZadVal))
                                    BinDic.Add(BinLSB, LstTrn)
                                Else
                                    BinDic(BinLSB).Add(New DoubleTrio(YadVal, XadVal, ZadVal))
                                End If
                                WadVal += 1
                            End If
                        Next WorCnt
                        WriFil.Close()
                    End Using
                    ReaFil.Close()
                End Using
                ' Releases the bin lists before the work file is swapped.
                BinDic.Clear()

#End Region

            ElseIf DisRel.SelectedIndex = 1 Then

#Region "Linear Filtering Algorithm"

                Using ReaFil As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                    Using WriFil As New BinaryWriter(File.Open(FilPth, FileMode.Create))
                        ' Compares each point only with the last kept point, in plan and always in
                        ' 2D whatever DisMod says. The walk therefore follows file order, and
                        ' points near a kept point but not next to it in the file can survive
                        ' together.
                        For WorCnt As Integer = 0 To WrkCnt - 1
                            '---------------------------------------------------------------------
                            ClaVal1 = ReaFil.ReadByte
                            XadVal = ReaFil.ReadDouble
                            YadVal = ReaFil.ReadDouble
                            ZadVal = ReaFil.ReadDouble
                            '---------------------------------------------------------------------
                            XdnVal = XadVal - XupVal
                            YdnVal = YadVal - YupVal
                            ' WadVal = 0 keeps the first record and also seeds XupVal and YupVal.
                            ' Here the test is greater-or-equal, so a point exactly one tolerance
                            ' away is kept.
                            If WadVal = 0 OrElse Math.Sqrt(YdnVal * YdnVal + XdnVal * XdnVal) >= DisVal Then
                                XupVal = XadVal
                                YupVal = YadVal
                                WriteByte(WriFil, ClaVal1, 1)
                                WriteDouble(WriFil, XadVal, 1)
                                WriteDouble(WriFil, YadVal, 1)
                                WriteDouble(WriFil, ZadVal, 1)
                                WadVal += 1
                            End If
                        Next WorCnt
                        WriFil.Close()
                    End Using
                    ReaFil.Close()
                End Using

#End Region

            End If

            '--------------------------------------------------------------------------------------------
            File.Delete(WrkFil)
            WrkFil = FilPth
            WrkCnt = WadVal

#End Region

        ElseIf ThkLst.Count > 0 Then

            ' In this branch, ThkLst is read as a list of polylines whose thickness gives a local
            ' distance.
            Using TmpPts As New IndexedPointList
                ' The format string names the same record layout the other filters use: a byte
                ' followed by X, Y and Z doubles.
                TmpPts.Import(WrkFil, "TB,XD,YD,ZD")
                TmpPts.Audit()
                ' DisTol is applied to all points first, then each boundary's vertices and
                ' thickness are passed to SetDistances in ThkLst order.
                TmpPts.SetAllDistances(DisTol.Value)
                Using WrkTrn As Transaction = _
                        SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    For Each CurObj As ObjectId In ThkLst
                        Dim ObjPly As Polyline = _
                            CurObj.GetObject(OpenMode.ForRead)
                        Dim ObjPts As List(Of Point3d) = _
                            SupExtCurve.Points(ObjPly, New PointParms(-1))
                        TmpPts.SetDistances(ObjPts, ObjPly.Thickness)
                    Next
                    ' The transaction is only read from and is committed once all boundaries are
                    ' processed.
                    WrkTrn.Commit()
                End Using
                ' ApplyDistance gets the same 2D or 3D choice as the binned check.
                TmpPts.ApplyDistance(IIf(DisMod.Text = "2D", True, False))
                ' This branch writes back to the same path it read from, so WrkFil keeps its value
                ' and only WrkCnt changes.
                TmpPts.Export(WrkFil, "TB,XD,YD,ZD")
                WrkCnt = TmpPts.Count
            End Using
        End If
    End Sub

    Private Sub FilterElevations(ByRef WrkFil As String, ByRef WrkCnt As UInteger)
        '---------------------------------------------------------------------------------------------------
        'Description: Filter the work file by the elevation range
        'Parameters : WrkFil = The work file
        '             WrkCnt = The work record count
        '---------------------------------------------------------------------------------------------------
        Dim ClaVal1 As Byte = 0
        Dim FilPth As String = Path.GetTempFileName
        Dim WadVal As UInteger = 0
        Dim XadVal, YadVal, ZadVal As Double
        '-----------------------------------------------------------------
        Using ReaFil As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
            Using WriFil As New BinaryWriter(File.Open(FilPth, FileMode.Create))
                For WorCnt As Integer = 0 To WrkCnt - 1
                    '---------------------------------------------------------
                    ClaVal1 = ReaFil.ReadByte
                    XadVal = ReaFil.ReadDouble
                    YadVal = ReaFil.ReadDouble
                    ZadVal = ReaFil.ReadDouble
                    ' Keeps points whose Z lies in the ElvMin to ElvMax range as GenDouble.Between
                    ' decides it. X, Y and class are copied unchanged.
                    If DotNetSupp.GenDouble.Between(ZadVal, _
                        ElvMin.Value, ElvMax.Value) Then
                        WriteByte(WriFil, ClaVal1, 1)
                        WriteDouble(WriFil, XadVal, 1)
                        WriteDouble(WriFil, YadVal, 1)
                        WriteDouble(WriFil, ZadVal, 1)
                        WadVal += 1
                    End If
                    '---------------------------------------------------------
                Next WorCnt
                WriFil.Close()
            End Using
            ReaFil.Close()
        End Using
        '-----------------------------------------------------------------
        File.Delete(WrkFil)
        WrkFil = FilPth
        WrkCnt = WadVal
    End Sub

    Private Sub FilterFactor(ByRef WrkFil As String, ByRef WrkCnt As UInteger)
        '---------------------------------------------------------------------------------------------------
        'Description: Filter the work file by a factor
        'Parameters : WrkFil = The work file
        '             WrkCnt = The work record count
        '---------------------------------------------------------------------------------------------------
        Dim ClaVal1 As Byte = 0
        Dim FilPth As String = Path.GetTempFileName
        Dim WadVal As UInteger = 0
        Dim XadVal, YadVal, ZadVal As Double
        '-----------------------------------------------------------------
        Using ReaFil As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
            Using WriFil As New BinaryWriter(File.Open(FilPth, FileMode.Create))
                For WorCnt As Integer = 0 To WrkCnt - 1
                    '---------------------------------------------------------
                    ClaVal1 = ReaFil.ReadByte
                    XadVal = ReaFil.ReadDouble
                    YadVal = ReaFil.ReadDouble
                    ZadVal = ReaFil.ReadDouble
                    ' FacOpt index 0, or any index outside 1 to 5, leaves Z unchanged. Index 1
                    ' adds, 2 subtracts, 3 multiplies and 4 divides by FacVal, so Z = 100 with
                    ' FacVal = 2 gives 102, 98, 200 or 50. Index 5 replaces Z with the result of
                    ' Inverted.
                    Select Case FacOpt.SelectedIndex
                        Case 1
                            ZadVal += FacVal.Value
                        Case 2
                            ZadVal -= FacVal.Value
                        Case 3
                            ZadVal *= FacVal.Value
                        Case 4
                            ZadVal /= FacVal.Value
                        Case 5
                            ZadVal = Inverted(ZadVal)
                    End Select
                    ' Every record is written, so this filter changes elevations and leaves the
                    ' count equal to WrkCnt.
                    WriteByte(WriFil, ClaVal1, 1)
                    WriteDouble(WriFil, XadVal, 1)
                    WriteDouble(WriFil, YadVal, 1)
                    WriteDouble(WriFil, ZadVal, 1)
                    WadVal += 1
                    '---------------------------------------------------------
                Next WorCnt
                WriFil.Close()
            End Using
            ReaFil.Close()
        End Using
        '-----------------------------------------------------------------
        File.Delete(WrkFil)
        WrkFil = FilPth
        WrkCnt = WadVal
    End Sub

    Private Sub FilterThrowout(ByRef WrkFil As String, ByRef WrkCnt As UInteger)
        '---------------------------------------------------------------------------------------------------
        'Description: Filter the work file by interval and tolerance
        'Parameters : WrkFil = The work file
        '             WrkCnt = The work record count
        '---------------------------------------------------------------------------------------------------
        Dim ClaVal1 As Byte = 0
        Dim FilPth As String = Path.GetTempFileName
        Dim WadVal As UInteger = 0
        Dim XadVal, YadVal, ZadVal As Double
        '-----------------------------------------------------------------
        Using ReaFil As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
            Using WriFil As New BinaryWriter(File.Open(FilPth, FileMode.Create))
                For WorCnt As Integer = 0 To WrkCnt - 1
                    '---------------------------------------------------------
                    ClaVal1 = ReaFil.ReadByte
                    XadVal = ReaFil.ReadDouble
                    YadVal = ReaFil.ReadDouble
                    ZadVal = ReaFil.ReadDouble
                    ' Keeps points whose Z lies less than IntTol above a multiple of IntVal, where
                    ' Int rounds down. With IntVal 5 and IntTol 0.1, Z = 10.05 gives Int(2.01) = 2
                    ' and a remainder of 0.05, so it is kept. Z = 9.98 gives Int(1.996) = 1 and a
                    ' remainder of 4.98, so it is dropped. Values just below a multiple therefore
                    ' do not pass.
                    If Math.Abs(ZadVal - Int(ZadVal / IntVal.Value) * _
                        IntVal.Value) < IntTol.Value Then
                        WriteByte(WriFil, ClaVal1, 1)
                        WriteDouble(WriFil, XadVal, 1)
                        WriteDouble(WriFil, YadVal, 1)
                        WriteDouble(WriFil, ZadVal, 1)
                        WadVal += 1
                    End If
                    '---------------------------------------------------------
                Next WorCnt
                WriFil.Close()
            End Using
            ReaFil.Close()
        End Using
        '-----------------------------------------------------------------
        File.Delete(WrkFil)
        WrkFil = FilPth
        WrkCnt = WadVal
    End Sub

    ''' <summary>
    ''' Updates the progress bar only when the whole percent changes, so callers can report on every
    ''' record without redrawing each time.
    ''' </summary>
    Private Sub UpdatePerc(CurPer As Short)
        '---------------------------------------------------------------------------------------------------
        'Description: Updates the progress bar
        'Parameters : CurPer = The current percent
        '---------------------------------------------------------------------------------------------------
        If CurPer <> LstPer Then
            GenForms.SetValue(CurPro, CurPer)
            LstPer = CurPer
            ' Pending window messages are processed only on multiples of 5 percent, which limits
            ' how often the form repaints and responds during a long filter.
            If CurPer Mod 5 = 0 Then GenSystem.DoEvents()
        End If
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Each toolbar button hands the process grid PrcGrd to a GenDataGrid helper, here its Copy
    ''' method.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As System.EventArgs) Handles TbrCpy.Click

        GenDataGrid.Copy(PrcGrd)

    End Sub

    Private Sub TbrBro_Click(sender As Object, e As System.EventArgs) Handles TbrBro.Click

        ' The empty string is passed through to SendToBrowser as its second argument.
        GenDataGrid.SendToBrowser(PrcGrd, "")

    End Sub

    Private Sub TbrExl_Click(sender As Object, e As System.EventArgs) Handles TbrExl.Click

        ' SendToExcel and SendToWord below both receive PrcGrd with False as their second
        ' argument.
        GenDataGrid.SendToExcel(PrcGrd, False)

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As System.EventArgs) Handles TbrWrd.Click

        GenDataGrid.SendToWord(PrcGrd, False)

    End Sub

#End Region

End Class
