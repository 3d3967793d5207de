' Provides four editor commands that work on selected linework. SetClkWise reverses figures whose
' winding differs from a chosen direction and orders zero-area figures left to right.
' SlopeGenerateX collects a start point, start elevation and next location, then sets an elevation
' from a percent grade. Statistics either draws dimensions or markers on each figure or fills a
' grid with per-figure measurements. Straighten passes a picked figure and two endpoint-snapped
' points to FigStraighten. Keyword prompts remember their last answer in the registry under
' MapWorks, and SetClkWise, Statistics and Straighten do their work inside one transaction that is
' committed at the end.
Imports System.Math
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.BoundaryRepresentation
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.DatabaseServices.Filters
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports DotNetSupp.GenShared
Imports DotNetSupp.FileTypeFilter
Imports DotNetSupp.GenRegistry

Partial Module FigCmdUtils

    ''' <summary>
    ''' Reverses selected figures so their vertex order matches a chosen winding, counting reversed
    ''' closed figures and, separately, reversed open or zero-area ones.
    ''' </summary>
    Public Sub SetClkWise()

        SetCommandHelp(ActEdt)

        ActEdt.WriteMessage(vbLf & $"DS> Select Figures ...")

        '--------------------------------------------------------------------------------- prompt user for figs
        Dim FilVal As New List(Of TypedValue)
        ' The Replace strips "ARC," from the type list, so arcs cannot be selected here, while
        ' Statistics and Straighten keep them.
        FilVal.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE".Replace("ARC,", "")))
        Dim TypFil As New SelectionFilter(FilVal.ToArray)
        Dim FigSSPmt As PromptSelectionResult = ActEdt.GetSelection(Typfil)
        If FigSSPmt.Status <> PromptStatus.OK Then Exit Sub

        '---------------------------------------------------------------------------set clockwise standard to a known direction (north)
        Dim KeyDirPmt As PromptKeywordOptions = New PromptKeywordOptions($"{vbCrLf}DS> Set Direction to:")
        KeyDirPmt.Keywords.Add("clockWise")
        KeyDirPmt.Keywords.Add("Counterclockwise")
        ' The default comes from the last stored answer, falling back to clockWise; the answer is
        ' written back right after the prompt.
        KeyDirPmt.Keywords.Default = RegGetValue("MapWorks", "FigSetClk", "PriOpt", "clockWise")
        Dim KeyDirRes As PromptResult = ActEdt.GetKeywords(KeyDirPmt)
        If KeyDirRes.Status <> PromptStatus.OK And KeyDirRes.Status <> PromptStatus.Keyword Then Exit Sub
        RegPutValue("MapWorks", "FigSetClk", "PriOpt", KeyDirRes.StringResult)
        ' ShoChg is True when the target winding is clockwise. For example, answering
        ' Counterclockwise gives False, so a figure whose Clockwise is True differs and is
        ' reversed.
        Dim ShoChg As Boolean = IIf(KeyDirRes.StringResult = "clockWise", True, False)

        ' FigCntCor counts reversed closed figures; FigCntErr counts reversed open figures plus
        ' zero-area figures flipped to run left to right. Figures left unchanged are not counted
        ' in either.
        Dim FigCntCor As Integer = 0, FigCntErr As Integer = 0

        '---------------------------------------------------------------------------------------- open a transaction to set each figure
        Using Transet As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each FigIdx As ObjectId In FigSSPmt.Value.GetObjectIds
                Dim FigEnt As Entity = Transet.GetObject(FigIdx, OpenMode.ForWrite)
                ' Vertices are read before any reversal, so FigVty(0) still holds the original
                ' first vertex when it is used further down.
                Dim FigVty As List(Of Point3d) = GenFigures.GetData(FigEnt).Points

                '----------------------------------------- if "Albegraiclly" becomes a = true then line is dead center of 180 and 0 cardnals

                If FigVty.Area.RoundTo(5).Equals(0) Then
                    If FigVty.First.X > FigVty.Last.X Then
                        FigReverse(FigIdx)
                        FigCntErr += 1
                    End If
                Else
                    '--------------------------------------------------------------------------------- set direction with reverse if needed
                    If FigVty.Clockwise <> ShoChg Then
                        FigReverse(FigIdx)
                        If FigEnt.IsClosed Then
                            ' After the reversal, a closed figure is given the vertex captured
                            ' before reversing as its start, so only the direction changes and the
                            ' start stays at that vertex.
                            FigOrigin(FigIdx, FigVty(0))
                            FigCntCor += 1
                        Else
                            FigCntErr += 1
                        End If
                    End If
                End If
            Next

            Transet.Commit()
        End Using

        '---------------------------------------------------------------------------display

        EchoString(ActEdt, "DS> Processed (" & FigCntCor & ") Closed Figures, (" & FigCntErr & ") Open Figures.", True)

    End Sub

    ''' <summary>
    ''' Builds a point list starting with the picked start point at the entered elevation, then asks
    ''' how to derive the next location's elevation.
    ''' </summary>
    Public Sub SlopeGenerateX()
        SetCommandHelp(ActEdt)

        '--------------------------------------------------------------------------------- grab starting point

        Dim StrPntPmt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Starting Point:")
        Dim StrPntRes As PromptPointResult = ActEdt.GetPoint(StrPntPmt)
        If StrPntRes.Status <> PromptStatus.OK Then Exit Sub

        '----------------------------------------------------------------------------- grab starting elevation
        Dim StrElvPmt As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> Starting Elevation:")
        StrElvPmt.AllowNone = True
        ' Pressing Enter keeps the Z of the picked start point as the starting elevation.
        StrElvPmt.DefaultValue = StrPntRes.Value.Z
        Dim StrElvRes As PromptDoubleResult = ActEdt.GetDouble(StrElvPmt)
        If StrElvRes.Status <> PromptStatus.OK Then Exit Sub

        '--------------------------------------------------------------------------------------------------------get next location
        Dim NxtPntLst As New List(Of Point3d)
        ' The list's last item is the reference point that the grade is measured from.
        NxtPntLst.Add(New Point3d(StrPntRes.Value.X, StrPntRes.Value.Y, StrElvRes.Value))

        Dim NxtPntPmt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Next Location:")
        NxtPntPmt.AllowNone = True
        Dim NxtPntRes As PromptPointResult = ActEdt.GetPoint(NxtPntPmt)
        If NxtPntRes.Status <> PromptStatus.OK Then Exit Sub

        ' A copy of the picked next point is held so that it can be passed to the elevation
        ' routine.
        Dim NxtElvHol As Point3d = NxtPntRes.Value

        '-------------------------------------------------------------------------------------------------------- option to enter elevation different method
        Dim NxtElvPmt = New PromptKeywordOptions($"{vbCrLf}DS> {NxtPntRes.Value.Z.ToString("0.00")}:")
        NxtElvPmt.Keywords.Add($"Grade")
        NxtElvPmt.Keywords.Add($"Ratio")
        NxtElvPmt.Keywords.Add($"Slope")
        NxtElvPmt.Keywords.Add($"Vertical")
        NxtElvPmt.Keywords.Add($"Elevation")
        NxtElvPmt.Keywords.Default = RegGetValue("MapWorks", "PlnSloGen", "ElvMth", "Grade")
        NxtElvPmt.AllowNone = True
        Dim NxtElvRes As PromptResult = ActEdt.GetKeywords(NxtElvPmt)

        If NxtElvRes.Status <> PromptStatus.OK Then Exit Sub

        RegPutValue("MapWorks", "PlnSloGen", "ElvMth", NxtElvRes.StringResult)

        ' Only the Grade choice has a branch: it asks for a percent and passes the held next point
        ' and the last listed point to SetElevByGrade using GradeMethod.Percent. Other choices are
        ' stored and the method returns.
        Select Case NxtElvRes.StringResult
            Case "Grade"
                Dim NxtGrdPmt As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & $"DS> Percent Grade:")
                Dim NxtGrdRes As PromptDoubleResult = ActEdt.GetDouble(NxtGrdPmt)
                If NxtGrdRes.Status <> PromptStatus.OK Then Exit Sub
                SetElevByGrade(NxtElvHol, NxtPntLst(NxtPntLst.Count - 1), NxtGrdRes.Value, GradeMethod.Percent)

        End Select
    End Sub

    ''' <summary>
    ''' Measures each selected figure and either annotates it in model space or reports one grid row
    ''' per figure. Both paths read the same helpers, FigGapMinMax and FigSegMinMax, where -1
    ''' selects the minimum and 1 the maximum.
    ''' </summary>
    Public Sub Statistics()

        SetCommandHelp(ActEdt)

        ' Registry subkey shared by both the primary and the secondary option, so each prompt
        ' defaults to the answer given last time.
        Dim FigRoot As String = "FigExtInf"

        '-------------------------------------------------------------------------------------------------- get figures to work with
        ActEdt.WriteMessage(vbLf & $"DS> Select Figures ...")
        Dim FilVal As New List(Of TypedValue)
        FilVal.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim TypFil As New SelectionFilter(FilVal.ToArray)
        Dim FigSSPmt As PromptSelectionResult = ActEdt.GetSelection(Typfil)
        If FigSSPmt.Status <> PromptStatus.OK Then Exit Sub

        '------------------------------------------------------------------------------------option to get info as annotation or report a line for figure
        Dim OptPri As PromptKeywordOptions = New PromptKeywordOptions($"{vbCrLf}DS> Option:")
        OptPri.Keywords.Add($"Label")
        OptPri.Keywords.Add($"Report")
        OptPri.Keywords.Add($"eXit")
        ' Choosing eXit matches no Case below, so the command ends after storing the answer.
        OptPri.Keywords.Default = RegGetValue("MapWorks", FigRoot, "PriOpt", "Report")
        Dim OptPriSho As PromptResult = ActEdt.GetKeywords(OptPri)
        If OptPriSho.Status <> PromptStatus.OK Then Exit Sub

        ' The ids are copied into a list so both branches can loop over them and size the progress
        ' bar from its count.
        Dim FigIdxLst As New List(Of ObjectId)(FigSSPmt.Value.GetObjectIds)
        RegPutValue("MapWorks", FigRoot, "PriOpt", OptPriSho.StringResult)

        Select Case OptPriSho.StringResult
            Case $"Label"
                Dim OptSec As PromptKeywordOptions = New PromptKeywordOptions($"{vbCrLf}DS> Label:")
                OptSec.Keywords.Add($"boxHgt")
                OptSec.Keywords.Add($"boxWid")
                OptSec.Keywords.Add($"Ctrpnt")
                OptSec.Keywords.Add($"Gapmax")
                OptSec.Keywords.Add($"segMin")
                OptSec.Keywords.Add($"Segmax")
                OptSec.Keywords.Default = RegGetValue("MapWorks", FigRoot, "SecOpt", "Gapmax")
                Dim OptSecHol As PromptResult = ActEdt.GetKeywords(OptSec)
                If OptSecHol.Status <> PromptStatus.OK Then Exit Sub

                '---------------------------------------------------------------------------------------------------- generate results
                Dim TxtSiz As Double = ActEdt.TextSize
                RegPutValue("MapWorks", FigRoot, "SecOpt", OptSecHol.StringResult)

                Using MyTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim ModBlk As BlockTableRecord = ActDbs.ModelSpace(OpenMode.ForWrite)

                    ActEdt.ProgressInit("Processing:", FigIdxLst.Count)
                    For Each FigIdx As ObjectId In FigIdxLst

                        Dim FigEnt As Entity = FigIdx.GetObject(OpenMode.ForRead)

                        Dim FigNam As String = FigEnt.GetNameDesc.Item1
                        Dim FigVty As List(Of Point3d) = FigEnt.GetData.Points
                        Dim FigExt As Extents3d = FigEnt.GeometricExtents

                        Select Case OptSecHol.StringResult
                            Case $"boxHgt"
                                ' The height dimension runs up the right side of the extents,
                                ' pushed east by five text heights.
                                ModBlk.AddDimAli(FigExt.LowerRight.East(TxtSiz * 5), FigExt.UpperRight.East(TxtSiz * 5))
                            Case $"boxWid"
                                ' The width dimension runs along the bottom of the extents, pushed
                                ' south by one text height.
                                ModBlk.AddDimAli(FigExt.LowerLeft.South(TxtSiz), FigExt.LowerRight.South(TxtSiz))
                            Case $"Ctrpnt"
                                ' The marker is placed at the line-based centroid, labelled with
                                ' the figure name, and its note gives the centroid's coordinates
                                ' to three decimals.
                                Dim FigCtr As Point3d = FigVty.Centroid(CentroidMethod.Line)
                                Dim MrkLoc As Point3d = New Point3d(FigCtr.X, FigCtr.Y, FigCtr.Z)
                                Dim MrkDtc As New GeoMarker.MarkerData With {
                                    .InsPnt = MrkLoc,
                                    .TxtStr = FigNam,
                                    .NotStr = FigCtr.ToStringXYZ("F3")
                                }
                                Dim MrkEnt As Entity = GeoMarker.Add(MrkDtc).GetObject(OpenMode.ForWrite)
                            Case $"Gapmax"
                                ' Dimensions the largest gap between the pair of points returned
                                ' for this figure.
                                Dim GapMinMax As Point3dPair = FigGapMinMax(FigIdx, 1)
                                Dim GapDim As AlignedDimension = ModBlk.AddDimAli(GapMinMax.Item1, GapMinMax.Item2, "")
                                ' Both extension lines are suppressed, so only the dimension line
                                ' between the two points is drawn.
                                GapDim.Dimse1 = True : GapDim.Dimse2 = True
                            Case $"segMin"
                                ' -1 picks the shortest segment and 1, in the next case, the
                                ' longest, matching the SegMin and SegMax columns of the report.
                                Dim SegMinMax As Point3dPair = FigSegMinMax(FigIdx, -1)
                                Dim SegDim As AlignedDimension = ModBlk.AddDimAli(SegMinMax.Item1, SegMinMax.Item2, "")
                                SegDim.Dimse1 = True : SegDim.Dimse2 = True
                            Case $"Segmax"
                                Dim SegMinMax As Point3dPair = FigSegMinMax(FigIdx, 1)
                                Dim SegDim As AlignedDimension = ModBlk.AddDimAli(SegMinMax.Item1, SegMinMax.Item2, "")
                                SegDim.Dimse1 = True : SegDim.Dimse2 = True
                        End Select

                        ActEdt.ProgressBump
                    Next
                    ActEdt.ProgressStop

                    MyTrn.Commit()
                End Using

            ' Builds an in-memory grid with ten columns, fills one row per figure, and then hands
            ' the grid to SupExtDataGrid.PromptOutput for display or export.
            Case "Report"
                '---------------------------------------------------------------------------------------------------- create a grid of records to fill
                Using DgvCtl As New DataGridView
                    DgvCtl.AllowUserToAddRows = False : DgvCtl.RowHeadersVisible = False
                    DgvCtl.Columns.Add("COL000", "FigNam")
                    DgvCtl.Columns.Add("COL001", "VtxCnt")
                    DgvCtl.Columns.Add("COL002", "ClkWis")
                    DgvCtl.Columns.Add("COL003", "BoxWid")
                    DgvCtl.Columns.Add("COL004", "BoxHgt")
                    DgvCtl.Columns.Add("COL005", "GapMin")
                    DgvCtl.Columns.Add("COL006", "GapMax")
                    DgvCtl.Columns.Add("COL007", "SegMin")
                    DgvCtl.Columns.Add("COL008", "SegMax")
                    DgvCtl.Columns.Add("COL009", "CtrPnt")

                    '---------------------------------------------------------------------------------------------------- generate results
                    Using MyTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim ModBlk As BlockTableRecord = ActDbs.ModelSpace(OpenMode.ForWrite)

                        ActEdt.ProgressInit("Processing:", FigIdxLst.Count)
                        For Each FigIdx As ObjectId In FigIdxLst

                            Dim FigEnt As Entity = FigIdx.GetObject(OpenMode.ForRead)

                            Dim FigNam As String = FigEnt.GetNameDesc.Item1
                            Dim FigVty As List(Of Point3d) = FigEnt.GetData.Points
                            Dim FigExt As Extents3d = FigEnt.GeometricExtents

                            ' Each min/max pair is reduced to its plan (2D) distance and formatted
                            ' to three decimals, the same format used for width, height and
                            ' centroid.
                            Dim GapMin As String = FigGapMinMax(FigIdx, -1).Distance2D.ToString("F3")
                            Dim GapMax As String = FigGapMinMax(FigIdx, 1).Distance2D.ToString("F3")
                            Dim SegMin As String = FigSegMinMax(FigIdx, -1).Distance2D.ToString("F3")
                            Dim SegMax As String = FigSegMinMax(FigIdx, 1).Distance2D.ToString("F3")
                            Dim CtrPnt As String = FigVty.Centroid(CentroidMethod.Line).ToStringXYZ("F3")

                            ' Values are added in column order; VtxCnt is the raw vertex count and
                            ' ClkWis is the Boolean winding flag.
                            DgvCtl.Rows.Add(FigNam, FigVty.Count, FigVty.Clockwise, FigExt.Width.ToString("F3"), FigExt.Height.ToString("F3"), GapMin, GapMax, SegMin, SegMax, CtrPnt)

                            ActEdt.ProgressBump
                        Next
                        ActEdt.ProgressStop

                        MyTrn.Commit()
                    End Using

                    ' Output happens after the transaction has closed but while the grid is still
                    ' alive inside its Using block.
                    SupExtDataGrid.PromptOutput(DgvCtl)
                End Using

        End Select

    End Sub

    ''' <summary>
    ''' Asks for a figure and two points on it, then has FigStraighten straighten the figure between
    ''' those points.
    ''' </summary>
    Public Sub Straighten()
        SetCommandHelp(ActEdt)

        '------------------------------------------------------------------------------------------------prompt user for line
        Dim LinPmt As PromptEntityOptions = New PromptEntityOptions($"{vbLf}DS> Select Figure:")
        ' The filter list is built here, while the entity prompt uses LinPmt as it is.
        Dim FilPs As New List(Of TypedValue)
        FilPs.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim LinRes As PromptEntityResult = ActEdt.GetEntity(LinPmt)

        If LinRes.Status <> PromptStatus.OK Then Exit Sub
        '--------------------------------------------------------------------------------------------- open main transaction

        Using MyTrn As Transaction = Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction

            '---------------------------------------------------------------------------------------- set osnaps temporarily for accurate selecting
            Dim OldSnp As Short = CShort(Application.GetSystemVariable("OSMODE"))
            ActEdt.EchoString("DS> Osnap set to EndPoint ...")
            ' OSMODE 1 limits object snap to endpoints for both point picks. The saved value is
            ' put back further down whether or not the picks succeed.
            Application.SetSystemVariable("OSMODE", 1)
            '--------------------------------------------------------------------------------------------------------- get first point
            Dim StrPntPmt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Start Point:")
            Dim StrPntRes As PromptPointResult = ActEdt.GetPoint(StrPntPmt)
            If StrPntRes.Status = PromptStatus.OK Then
                ' A temporary triangle marks each accepted point, and DrawClear removes them once
                ' the prompts end.
                ActEdt.DrawTriangle(StrPntRes.Value, 10)
                '------------------------------------------------------------------------- get next point and change things
                Dim NxtPntPmt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Ending Point:")
                ' The rubber band from the start point shows the span that will be straightened.
                NxtPntPmt.UseBasePoint = True
                NxtPntPmt.BasePoint = StrPntRes.Value
                Dim NxtPntRes As PromptPointResult = ActEdt.GetPoint(NxtPntPmt)
                If NxtPntRes.Status = PromptStatus.OK Then

                    ActEdt.DrawTriangle(NxtPntRes.Value, 10)

                    ' Runs only when both points were picked; cancelling either prompt skips
                    ' straight to restoring the snap mode.
                    FigStraighten(LinRes.ObjectId, StrPntRes.Value, NxtPntRes.Value)
                End If
            End If

            Application.SetSystemVariable("OSMODE", OldSnp)
            ActEdt.DrawClear

            MyTrn.Commit()
        End Using
    End Sub

End Module
