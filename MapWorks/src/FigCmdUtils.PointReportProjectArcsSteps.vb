' Runs five figure commands against the active drawing; each prompts for input, opens one
' transaction on the active database and commits all its edits together. PointReport, RemoveArcs,
' RemoveSteps and RestoreArcs pick figures through the same ARC, LINE, MLINE, POLYLINE, LWPOLYLINE
' and SPLINE selection filter, while Project picks a surface and one curve. The three editing
' commands read each figure's vertex list with GenFigures.GetData, rebuild it and store it back
' with SetData. Prompt defaults are read from the registry under per-command keys and written
' back, so a later run offers the values last entered.
Imports DotNetSupp
Imports DotNetSupp.GenInteger
Imports MapWorks.GenFigures
Imports MapWorks.SupExtBlockRec
Imports MapWorks.SupExtLayer
Imports MapWorks.SupExtEditor
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtDataGrid
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports MapWorks.SupExtPoint3d
Imports MapWorks.SupExtExtents3d

Partial Module FigCmdUtils

  ''' <summary>
  ''' Lists, for each named figure, the survey points whose offset from it falls between the entered
  ''' minimum and maximum, with the matching point on the figure and the distance along it. A
  ''' cancelled prompt exits before the transaction starts, so nothing is drawn or saved to the
  ''' registry.
  ''' </summary>
  Public Sub PointReport()

    SetCommandHelp(ActEdt, "")
    ActEdt.WriteMessage($"{vbLf}DS> Select Figures ...")

    Dim FilterList As New List(Of Autodesk.AutoCAD.DatabaseServices.TypedValue)
    FilterList.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(Autodesk.AutoCAD.DatabaseServices.DxfCode.Start, $"ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    Dim selFilter As New SelectionFilter(FilterList.ToArray)
    Dim selRes As PromptSelectionResult = ActEdt.GetSelection(selFilter)
    If selRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub

    ' Points are chosen after the figures; an empty point list ends the command.
    Dim PntList As List(Of SurveyPoint) = Points.SelectPoints("")
    If PntList.Count = 0 Then Exit Sub

    ' On first use the defaults are 0 and 5; afterwards they are the values saved by the last
    ' completed run.
    Dim MinDisOpt As New PromptDistanceOptions($"{vbNewLine}DS> Minimum Distance:") : MinDisOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", "FigPntRep", "MinDis", 0.0)
    Dim MinDisRes As PromptDoubleResult = ActEdt.GetDistance(MinDisOpt)
    If MinDisRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub

    Dim MaxDisOpt As New PromptDistanceOptions($"{vbNewLine}DS> Maximum Distance:") : MaxDisOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", "FigPntRep", "MaxDis", 5.0)
    Dim MaxDisRes As PromptDoubleResult = ActEdt.GetDistance(MaxDisOpt)
    If MaxDisRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub

    Dim DrwLinOpt As New PromptKeywordOptions($"{vbNewLine}DS> Draw Lines:") : DrwLinOpt.Keywords.Add("Yes") : DrwLinOpt.Keywords.Add("No") : DrwLinOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "FigPntRep", "DrwLin", "No")
    Dim DrwLinRes As PromptResult = ActEdt.GetKeywords(DrwLinOpt)
    ' Both OK and Keyword statuses count as an answer; any other status cancels the command.
    If DrwLinRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK And DrwLinRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.Keyword Then Exit Sub

    Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()

      ' Model space is opened for write so AddLine can append connector lines when Draw Lines is
      ' Yes.
      Dim ModSpa As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)

      ' The grid collects the report rows, one header row per named figure followed by its point
      ' rows, and is passed to PromptOutput before it is disposed.
      Using ActGrd As New System.Windows.Forms.DataGridView
        ActGrd.AllowUserToAddRows = False : ActGrd.RowHeadersVisible = False
        ActGrd.Columns.Add("COL001", "Name") : ActGrd.Columns.Add("COL002", "Point") : ActGrd.Columns.Add("COL003", "PntNorth") : ActGrd.Columns.Add("COL004", "PntEast") : ActGrd.Columns.Add("COL005", "PntElev") : ActGrd.Columns.Add("COL006", "Distance") _
            : ActGrd.Columns.Add("COL007", "Offset") : ActGrd.Columns.Add("COL008", "FigNorth") : ActGrd.Columns.Add("COL009", "FigEast") : ActGrd.Columns.Add("COL010", "Description")
        For Each FigObjId As Autodesk.AutoCAD.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()

          Dim ActEnt As Autodesk.AutoCAD.DatabaseServices.Entity = FigObjId.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

          ' The enlarged extents serve as a quick filter: points outside them are skipped before
          ' any closest-point work on the curve.
          Dim EntExt As Autodesk.AutoCAD.DatabaseServices.Extents3d = SupExtExtents3d.ExpandBy(ActEnt.GeometricExtents, 1.1)

          ' A figure whose name fails GenStrings.IsValid produces no rows, even if points lie next
          ' to it.
          Dim NamDesc As String = GenFigures.GetNameDesc(ActEnt).Item1
          If GenStrings.IsValid(NamDesc) Then

            ActGrd.Rows.Add(New String() {NamDesc, "", "", "", "", "", "", "", "", ""})

            ' A multiline is not a curve and has no closest point, so it gets no point rows.
            Dim ActCrv As Autodesk.AutoCAD.DatabaseServices.Curve = TryCast(ActEnt, Autodesk.AutoCAD.DatabaseServices.Curve)
            If ActCrv Is Nothing Then Continue For

            For Each ActPnt As SurveyPoint In PntList

              If SupExtExtents3d.Encloses(EntExt, ActPnt.Location, True) Then

                ' The curve is not extended, so a point lying beyond an end is measured to that
                ' end point.
                Dim ActPnt3d As Autodesk.AutoCAD.Geometry.Point3d = ActCrv.GetClosestPointTo(ActPnt.Location, False)
                Dim PntDis As Double = SupExtPoint3d.DistanceTo(ActPnt.Location, ActPnt3d, False)

                ' Example: with Minimum 0 and Maximum 5, a point 3.2 from the curve is reported
                ' and one 6.0 away is not; treatment of the bounds themselves is left to
                ' GenDouble.Between.
                If GenDouble.Between(PntDis, MinDisRes.Value, MaxDisRes.Value) Then
                  ' An AutoCAD exception from these curve queries drops only this point; the
                  ' remaining points and figures go on.
                  Try
                    ' Turning the closest point into a parameter and back re-evaluates it on the
                    ' curve before GetDistAtPoint measures the length from the curve's start,
                    ' which fills Distance while the perpendicular PntDis fills Offset.
                    Dim ActPnt3dPar As Double = ActCrv.GetParameterAtPoint(ActPnt3d)
                    ActPnt3d = ActCrv.GetPointAtParameter(ActPnt3dPar)
                    Dim ActPntDis As Double = ActCrv.GetDistAtPoint(ActPnt3d)
                    ' FigNorth and FigEast take the curve point's Y and X, in the same north/east
                    ' order as the point columns.
                    ActGrd.Rows.Add(New Object() {"", ActPnt.Point, ActPnt.Northing.ToString("0.000"), ActPnt.Easting.ToString("0.000"), ActPnt.Elevation.ToString("0.00"), ActPntDis.ToString("0.000"), PntDis.ToString("0.000"), ActPnt3d.Y.ToString("0.000"), ActPnt3d.X.ToString("0.000"), ActPnt.RawDescription})
                    If DrwLinRes.StringResult = "Yes" Then Call AddLine(ModSpa, ActPnt.Location, ActPnt3d)
                  Catch Excpt As Autodesk.AutoCAD.Runtime.Exception
                  End Try

                End If

              End If

            Next

          End If

        Next
        ' Output and commit both happen inside the transaction, so lines added by AddLine are kept
        ' only when the whole report completes.
        PromptOutput(ActGrd)
        Trans.Commit()
      End Using

    End Using

    ' Values are saved only after a completed run and become the next run's defaults.
    Call GenRegistry.RegPutValue("MapWorks", "FigPntRep", "MinDis", MinDisRes.Value)
    Call GenRegistry.RegPutValue("MapWorks", "FigPntRep", "MaxDis", MaxDisRes.Value)
    Call GenRegistry.RegPutValue("MapWorks", "FigPntRep", "DrwLin", DrwLinRes.StringResult)

  End Sub

  ''' <summary>
  ''' Projects from a picked curve toward a chosen surface at a percent slope, creating a two-point
  ''' 3D polyline for each accepted jig run until a run ends without OK.
  ''' </summary>
  Public Sub Project()

    SetCommandHelp(ActEdt, "")

    Dim SurLayLst As New List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)

    ' The transaction opens before the surface and curve prompts, so it is committed even when the
    ' user cancels, with nothing added.
    Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
      Dim ModSpa As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)

      Dim SurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect
      If SurInf.ValRes = True Then

        Dim EntOpt As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions($"{vbLf}DS> Base Object: ") : EntOpt.SetRejectMessage($"{vbLf}DS> Selection Error !") : EntOpt.AddAllowedClass(GetType(Autodesk.AutoCAD.DatabaseServices.Curve), False)
        Dim EntRes As Autodesk.AutoCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(EntOpt)
        If EntRes.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

          Dim PerSlpOpt As New PromptDoubleOptions($"{vbNewLine}DS> Percent Slope:") : PerSlpOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", "FigPrjSur", "PerSlp", 10.0)
          Dim PerSlpRes As PromptDoubleResult = ActEdt.GetDouble(PerSlpOpt)
          If PerSlpRes.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

            Dim CrvObj As Autodesk.AutoCAD.DatabaseServices.Curve = EntRes.ObjectId.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

            ' AUTOSNAP and OSMODE are saved and set to 0 while the jigs run, then restored after
            ' the loop ends.
            Dim AutSnap As Integer = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("AUTOSNAP")
            Dim OsnMode As Integer = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("AUTOSNAP", 0)
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 0)

            ' The slope is saved as soon as it is accepted, before any projection is made.
            Call GenRegistry.RegPutValue("MapWorks", "FigPrjSur", "PerSlp", PerSlpRes.Value)

            Dim DnePrj As Boolean = False
            Do Until DnePrj = True

              ' A new Line and jig are built for each projection; the jig receives the original
              ' curve, a flattened copy, the surface name and the slope.
              Dim PrjAxiObj As New Autodesk.AutoCAD.DatabaseServices.Line

              Dim PrjJig As New ProjectJig(PrjAxiObj)
              PrjJig.PrjCrvObj = CrvObj
              PrjJig.PrjCrvFlt = SupExtCurve.Flattened(CrvObj)
              PrjJig.PrjSurNam = SurInf.SurNam
              PrjJig.PrjUseSlp = (PerSlpRes.Value)
              If PrjJig.Run() = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

                Dim PntLst As New List(Of Autodesk.AutoCAD.Geometry.Point3d)
                ' The polyline runs from the jig's PrjRefPnt to its PrjUsePnt.
                PntLst.Add(PrjJig.PrjRefPnt) : PntLst.Add(PrjJig.PrjUsePnt)

                Using ProLine As New Autodesk.AutoCAD.DatabaseServices.Polyline3d(Autodesk.AutoCAD.DatabaseServices.Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(PntLst), False)
                  ' Each polyline is appended to model space and registered with the transaction,
                  ' so the single commit after the loop saves all of them.
                  ProLine.SetDatabaseDefaults() : ModSpa.AppendEntity(ProLine) : Trans.AddNewlyCreatedDBObject(ProLine, True) : SurLayLst.Add(ProLine.ObjectId)
                  ' DrawVector adds a temporary on-screen vector in the polyline's color;
                  ' DrawClear runs once the command's transaction is done.
                  ActEdt.DrawVector(PrjJig.PrjRefPnt, PrjJig.PrjUsePnt, ProLine.ColorIndex, False)
                End Using

              Else
                DnePrj = True
              End If

              ' The flattened copy and the jig line are never added to the database, so both are
              ' disposed on every pass.
              PrjJig.PrjCrvFlt.Dispose()
              PrjAxiObj.Dispose()

            Loop

            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("AUTOSNAP", AutSnap)
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OsnMode)

          End If

        End If

      Else
        EchoString(ActEdt, "DS> No Surfaces or Invalid Surface Selected !!!", True)
      End If

      Trans.Commit()

    End Using

    DrawClear(ActEdt)

  End Sub

  ''' <summary>
  ''' Passes each selected figure's vertex list through Vertex3dList.RemoveArcs with the entered
  ''' middle ordinate and writes the result back; figures without bulges are left untouched.
  ''' </summary>
  Public Sub RemoveArcs()
    SetCommandHelp(ActEdt, "")

    ActEdt.WriteMessage($"{vbLf}DS> Select Figures ...")

    Dim FilterList As New List(Of Autodesk.AutoCAD.DatabaseServices.TypedValue)
    FilterList.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(Autodesk.AutoCAD.DatabaseServices.DxfCode.Start, $"ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    Dim selFilter As New SelectionFilter(FilterList.ToArray)
    Dim selRes As PromptSelectionResult = ActEdt.GetSelection(selFilter)
    If selRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub

    Dim MidOrdOpt As New PromptDoubleOptions($"{vbNewLine}DS> Middle Ordinate:") : MidOrdOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", "FigRemArc", "MidOrd", 0.25)
    Dim MidOrdRes As PromptDoubleResult = ActEdt.GetDouble(MidOrdOpt)
    If MidOrdRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub

    ' The value is saved before any figure is edited, so it becomes the default even if the edit
    ' fails.
    GenRegistry.RegPutValue("MapWorks", "FigRemArc", "MidOrd", MidOrdRes.Value)

    Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()

      For Each ActFigId As Autodesk.AutoCAD.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()

        Dim ActFig As Autodesk.AutoCAD.DatabaseServices.Entity = Trans.GetObject(ActFigId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

        Dim ActV3dLst As List(Of Vertex3d) = GenFigures.GetData(ActFig)

        If Vertex3dList.HasBulges(ActV3dLst) Then

          Vertex3dList.RemoveArcs(ActV3dLst, MidOrdRes.Value)
          SetData(ActFig, ActV3dLst)

        End If

      Next

      Trans.Commit()

    End Using

  End Sub

  ''' <summary>
  ''' Finds figures that have a repeated axis-aligned segment length and replaces each run of such
  ''' steps with the midpoints of its first and last step, keeping the other vertices.
  ''' </summary>
  Public Sub RemoveSteps()

    SetCommandHelp(ActEdt, "")
    ActEdt.WriteMessage($"{vbLf}DS> This tool ignores figures that contain arc segments.")
    ActEdt.WriteMessage($"{vbLf}DS> Select Figures ...")

    Dim FilterList As New List(Of Autodesk.AutoCAD.DatabaseServices.TypedValue)
    FilterList.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(Autodesk.AutoCAD.DatabaseServices.DxfCode.Start, $"ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    Dim selFilter As New SelectionFilter(FilterList.ToArray)
    Dim selRes As PromptSelectionResult = ActEdt.GetSelection(selFilter)
    If selRes.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

      ' Rounded azimuths are compared exactly against these four values, so only segments whose
      ' rounded azimuth equals one of them count as steps.
      Dim SteAzmLst As New List(Of Double) From {0, 90, 180, 270}
      Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()

        ' Figures on locked layers are skipped.
        Dim LocLayLst As List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId) = LockedLayers(ActEdt)
        For Each ActFigId As Autodesk.AutoCAD.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()

          Dim ActFig As Autodesk.AutoCAD.DatabaseServices.Entity = Trans.GetObject(ActFigId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

          If LocLayLst.Contains(ActFig.LayerId) = False Then

            Dim ActFigV3dLst As List(Of Vertex3d) = GenFigures.GetData(ActFig)
            If (Vertex3dList.HasBulges(ActFigV3dLst) = False) Then

              ' One signed entry per segment, where segment i runs from vertex i to i+1: the
              ' rounded length for an axis-aligned segment and its negative otherwise, so a
              ' non-axis segment never matches the step length.
              Dim SegLenLst As New List(Of Double)
              For LinInd As Integer = 0 To ActFigV3dLst.Count - 2

                Dim LinBegPnt As Autodesk.AutoCAD.Geometry.Point3d = ActFigV3dLst(LinInd + 0).Point
                Dim LinEndPnt As Autodesk.AutoCAD.Geometry.Point3d = ActFigV3dLst(LinInd + 1).Point
                Dim LinAzm As Double = GenDouble.RoundTo(ExtMath.Azimuth(LinBegPnt, LinEndPnt), 1)
                ' Rounding gives equal steps identical dictionary keys despite floating-point
                ' noise.
                Dim LinLen As Double = GenDouble.RoundTo(LinBegPnt.DistanceTo(LinEndPnt), 5)
                If SteAzmLst.Contains(LinAzm) Then
                  SegLenLst.Add(0.0 + LinLen)
                Else
                  SegLenLst.Add(0.0 - LinLen)
                End If

              Next

              ' Counts each signed length; only positive keys are considered below.
              Dim DisCntDic As New Dictionary(Of Double, Integer)

              For Each SegDis As Double In SegLenLst
                If DisCntDic.ContainsKey(SegDis) = False Then
                  DisCntDic.Add(SegDis, 1)
                Else
                  DisCntDic(SegDis) += 1
                End If
              Next

              ' The axis-aligned length seen most often becomes the step length; on a tie the key
              ' enumerated first stays, because only a strictly greater count replaces it.
              Dim DisCnt As Integer = 0 : Dim AddDis As Double = 0.0
              For Each KeyVal As KeyValuePair(Of Double, Integer) In DisCntDic
                If KeyVal.Key > 0.0 Then
                  If KeyVal.Value > DisCnt Then DisCnt = KeyVal.Value : AddDis = KeyVal.Key
                End If

              Next

              ' At least three segments must share that length: counts {2.0: 4, 5.0: 1} choose
              ' 2.0, while a figure whose best count is 2 is left unchanged.
              If DisCnt > 2 Then

                Dim LinLasPnt As New Autodesk.AutoCAD.Geometry.Point3d
                Dim LinLasAdd As Boolean = False
                Dim StpFreV3dLst As New List(Of Vertex3d)
                Dim ActFigPnt3dLst As List(Of Autodesk.AutoCAD.Geometry.Point3d) = Vertex3dList.Points(ActFigV3dLst)
                ' Example with vertices P0..P5 where segments 1 to 3 have the step length: i=0
                ' adds P0; i=1 adds P1 and mid(P1,P2); i=2 and i=3 add nothing; i=4 adds
                ' mid(P4,P3) and then P4; P5 is added after the loop.
                For indDis As Integer = 0 To SegLenLst.Count - 1
                  If (SegLenLst(indDis) <> AddDis) Then
                    If (LinLasAdd = True) Then
                      ' indDis-1 exists here because the flag can only have been set by an earlier
                      ' pass.
                      LinLasPnt = MapWorks.SupExtPoint3d.HalfWayTo(ActFigPnt3dLst(indDis), ActFigPnt3dLst(indDis - 1))
                      StpFreV3dLst.Add(New Vertex3d(LinLasPnt))
                    End If
                    StpFreV3dLst.Add(ActFigV3dLst(indDis))
                    LinLasAdd = False
                  ElseIf (SegLenLst(indDis) = AddDis) AndAlso (LinLasAdd = False) Then
                    StpFreV3dLst.Add(ActFigV3dLst(indDis))
                    ' indDis+1 always exists, since the loop stops at the last segment's start
                    ' vertex.
                    LinLasPnt = MapWorks.SupExtPoint3d.HalfWayTo(ActFigPnt3dLst(indDis), ActFigPnt3dLst(indDis + 1))
                    StpFreV3dLst.Add(New Vertex3d(LinLasPnt))
                    LinLasAdd = True
                  End If
                Next
                ' The figure's last vertex ends the last segment, so no pass of the loop adds it; a
                ' closing run of steps also keeps the midpoint of its last step.
                If LinLasAdd Then StpFreV3dLst.Add(New Vertex3d(MapWorks.SupExtPoint3d.HalfWayTo(ActFigPnt3dLst(SegLenLst.Count), ActFigPnt3dLst(SegLenLst.Count - 1))))
                StpFreV3dLst.Add(ActFigV3dLst(SegLenLst.Count))

                GenFigures.SetData(ActFig, StpFreV3dLst)

              End If

            End If

          End If

        Next

        Trans.Commit()

      End Using

    End If

  End Sub

  ''' <summary>
  ''' Looks in each figure for runs of short segments that lie on a circular arc and replaces each
  ''' run with one bulged vertex, recolors changed figures, reports a count and can draw temporary
  ''' markers.
  ''' </summary>
  Public Sub RestoreArcs()

    SetCommandHelp(ActEdt, "")

    ActEdt.WriteMessage($"{vbLf}DS> Select Figures ...")

    Dim FilterList As New List(Of Autodesk.AutoCAD.DatabaseServices.TypedValue)
    FilterList.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(Autodesk.AutoCAD.DatabaseServices.DxfCode.Start, $"ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    Dim selFilter As New SelectionFilter(FilterList.ToArray)
    Dim selRes As PromptSelectionResult = ActEdt.GetSelection(selFilter)
    If selRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub

    ' MinLen is the smallest index span a range needs before an arc fit is tried; LasPct starts at
    ' 0, so the status line changes only when the percentage moves.
    Dim TotArc As Integer = 0 : Dim ActCnt As Integer = 0 : Dim ActPct As Integer : Dim LasPct As Integer : Dim MinLen As Integer = 5

    Dim ArcCenLst As New List(Of Autodesk.AutoCAD.Geometry.Point3d)
    Dim MkrSegLst As New List(Of Segment)

    Dim SelObjLst As New List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)(selRes.Value.GetObjectIds)
    Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()

      For Each ActObjId As Autodesk.AutoCAD.DatabaseServices.ObjectId In SelObjLst

        Dim ActFig As Autodesk.AutoCAD.DatabaseServices.Entity = Trans.GetObject(ActObjId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

        Dim ActV3dLst As List(Of Vertex3d) = GenFigures.GetData(ActFig)

        Dim ActFigPnt3dLst As List(Of Autodesk.AutoCAD.Geometry.Point3d) = SupExtEntity.Points(ActFig, New PointParms(0))
        Dim ActFigLen As Double = SupExtPoint3d.Length(ActFigPnt3dLst, False)
        ' For a closed figure the second point is appended so segments can be measured past the
        ' start.
        If SupExtEntity.IsClosed(ActFig) = True Then ActFigPnt3dLst.Add(ActFigPnt3dLst(1))
        Dim SegLenLst As List(Of Double) = SupExtPoint3d.Distances(ActFigPnt3dLst)
        ' Segments up to 1.75 times the shortest one count as short, and the same value caps a
        ' point's deviation from a fitted arc; a shortest segment of 2.0 gives 3.5.
        Dim ActFigDis As Double = GenDouble.Minimum(SegLenLst) * 1.75

        Dim AllRngLst As New List(Of IntegerPair)

        ' The figure must be longer than ten thresholds, which is 17.5 shortest segments; with a
        ' shortest segment of 2.0 it must exceed 35.
        If (ActFigLen / ActFigDis) > 10.0 Then

          Dim IndLst As New List(Of Integer)
          For LinInd As Integer = 0 To SegLenLst.Count - 1
            If SegLenLst(LinInd) <= ActFigDis Then IndLst.Add(LinInd)
          Next
          ' Points.RangeString joins the short-segment indices into comma-separated entries; only
          ' entries with a dash become ranges, so a lone short segment is never fitted.
          Dim StrRng As String = Points.RangeString(IndLst)
          Dim RngLst As New List(Of String)(StrRng.Split(",", StringSplitOptions.None))

          For Each StrRng In RngLst
            If StrRng.Contains("-") = True Then
              Dim RngNum As New List(Of String)(StrRng.Split("-", StringSplitOptions.None))
              ' An entry a-b becomes the point pair (a-1, b), clamped at 0; for example 3-9 gives
              ' (2, 9).
              Dim FirVar As Integer = RngNum(0) - 1 : Dim SecVar As Integer = RngNum(1) - 0
              If FirVar < 0 Then FirVar = 0
              AllRngLst.Add(New IntegerPair(FirVar, SecVar))
            End If
          Next

        End If

        If (AllRngLst.Count > 0) Then

          Dim HasArc As Boolean = False
          Dim ArcRngLst As New List(Of Integer)
          Dim ActArcV3d As New List(Of Vertex3d)
          Dim IndVtx As Integer = 0
          ' An open figure is written to its last point; a closed one stops before the appended
          ' second point.
          While (IndVtx <> ActFigPnt3dLst.Count - If(SupExtEntity.IsClosed(ActFig), 1, 0))

            Dim GenVtx As Boolean = True

            ' RangeOf returns the index of a range for this vertex or -1; a range already turned
            ' into an arc is not fitted again.
            Dim RngInd As Integer = RangeOf(AllRngLst, IndVtx)
            If RngInd > -1 Then

              If Not ArcRngLst.Contains(RngInd) Then

                Dim ActRng As IntegerPair = AllRngLst(RngInd)
                ' The pair (2, 9) spans 7, which meets MinLen 5; its arc passes through points 2,
                ' 5 (2 + 7 \ 2) and 9.
                If GenDouble.Subtract(ActRng.Item2, ActRng.Item1) >= MinLen Then

                  Dim ActRngBegInd As Integer = ActRng.Item1 : Dim ActRngEndInd As Integer = ActRng.Item2
                  Dim ActRngBegPnt As Autodesk.AutoCAD.Geometry.Point3d = ActFigPnt3dLst(ActRngBegInd) : Dim ActRngEndPnt As Autodesk.AutoCAD.Geometry.Point3d = ActFigPnt3dLst(ActRngEndInd)
                  Dim ActRngMidInd As Integer = ActRngBegInd + (ActRngEndInd - ActRngBegInd) \ 2
                  Dim ActRngMidPnt As Autodesk.AutoCAD.Geometry.Point3d = ActFigPnt3dLst(ActRngMidInd)
                  Dim ActCrvArc As New Autodesk.AutoCAD.Geometry.CircularArc3d(ActRngBegPnt, ActRngMidPnt, ActRngEndPnt)

                  ' Every point of the range, both ends included, must lie within the threshold of
                  ' the arc; otherwise the range stays as plain vertices.
                  Dim MatLst As New List(Of Boolean)
                  For ActRngInd As Integer = ActRngBegInd To ActRngEndInd
                    Dim ActRngDis As Double = MapWorks.ExtMath.Distance(ActCrvArc.GetClosestPointTo(ActFigPnt3dLst(ActRngInd)).Point, ActFigPnt3dLst(ActRngInd), False)
                    MatLst.Add(ActRngDis <= ActFigDis)
                  Next

                  If GenBoolean.AllTrue(MatLst) Then

                    ' The bulged vertex sits at the range start; the loop then jumps to the end
                    ' index without writing the points between, so the next pass writes the end
                    ' point.
                    Dim ActArcVtx As New Vertex3d
                    ActArcVtx.Bulge = MapWorks.ExtCircularArc.BulgeFactor(ActCrvArc)
                    ActArcVtx.Point = ActFigPnt3dLst(ActRngBegInd)
                    ActArcV3d.Add(ActArcVtx)
                    ' Markers are two lines from the center to the arc's ends, plus dot positions
                    ' for the center and the range points.
                    MkrSegLst.Add(New Segment(ActCrvArc.Center, ActRngBegPnt, 0.0))
                    MkrSegLst.Add(New Segment(ActCrvArc.Center, ActRngEndPnt, 0.0))
                    ArcCenLst.Add(ActCrvArc.Center)
                    For ActRngInd As Integer = ActRngBegInd To ActRngEndInd
                      SupExtPoint3d.CheckAdd(ArcCenLst, ActFigPnt3dLst(ActRngInd))
                    Next
                    ArcRngLst.Add(RngInd)
                    IndVtx = ActRngEndInd : GenVtx = False
                    HasArc = True
                    TotArc += 1

                  End If

                End If

              End If

            End If

            If GenVtx = True Then ActArcV3d.Add(New Vertex3d(ActFigPnt3dLst(IndVtx))) : IndVtx += 1

          End While

          ' Only figures with at least one fitted arc are rewritten and given color index 1.
          If HasArc = True Then

            GenFigures.SetData(ActFig, ActArcV3d)

            ActFig.ColorIndex = 1

          End If

        End If

        ActCnt += 1
        ' Progress is the share of selected figures handled so far; DoEvents lets the status text
        ' refresh during long runs.
        ActPct = CInt(ActCnt / SelObjLst.Count * 100)
        If ActPct <> LasPct Then SetStatus(ActEdt, $"{ActPct}% Complete") : LasPct = ActPct : GenSystem.DoEvents()

      Next

      Trans.Commit()

    End Using

    SetStatus(ActEdt, "")
    EchoString(ActEdt, $"DS> Restored ({TotArc}) Arcs on ({SelObjLst.Count}) Figures.", True)

    ' Markers are drawn only when arcs were restored and MapDefault.DisGlyTog is on; they stay
    ' until GMCLEAR is run.
    If TotArc > 0 Then
      If MapDefault.DisGlyTog = True Then
        For Each ActSeg As Segment In MkrSegLst
          DrawLine(ActEdt, ActSeg.BegPnt, ActSeg.EndPnt, ActionMode.RedColor)
        Next
        For Each NodPnt As Autodesk.AutoCAD.Geometry.Point3d In ArcCenLst
          DrawDot(ActEdt, NodPnt, ActionMode.CyaColor)
        Next
        EchoString(ActEdt, $"DS> Use GMCLEAR to remove temporary markers !!!", True)
      End If
    End If

  End Sub

End Module
