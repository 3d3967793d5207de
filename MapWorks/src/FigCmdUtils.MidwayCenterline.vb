' Builds a centerline midway between two selected curves and adds it to model space. Midway asks
' for exactly two arcs, lines or polylines, then for a method, and stores the chosen method in the
' registry as the next default. Sampling pairs equally spaced points along both curves and takes
' their halfway points. Triangulation gives the two curves elevations of -1 and +1, builds a TIN
' and contours it at 0. The result is drawn as 2D polylines, or draped on a TIN of the original
' points and drawn as 3D polylines, inside one committed transaction.
Imports System.Math

Imports DotNetSupp

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry


Partial Module FigCmdUtils

    Public Sub Midway()
        ' Registry entry name, used both to read the default method and to store the chosen one.
        Dim strPrgID As String = "FigDrwMid"

        ' Select Two Figures
        ActEdt.WriteMessage(vbLf + "DS> Select Two Figures ...")

        Dim typValue As New List(Of TypedValue)
        ' The DXF start filter admits only these curve types, so the later casts of both selected
        ' ids to Curve are expected to succeed.
        typValue.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))

        Dim selFtr As New SelectionFilter(typValue.ToArray())
        Dim selRes As PromptSelectionResult = ActEdt.GetSelection(selFtr)

        If selRes.Status <> PromptStatus.OK Then Exit Sub

        Dim curObjIDs As New List(Of ObjectId)(selRes.Value.GetObjectIds())

        ' The first and second ids are treated as the two sides of the centerline, so any other
        ' count ends the command.
        If curObjIDs.Count <> 2 Then
            EchoString(ActEdt, "Incorrect Number Selected!", True)
            Exit Sub
        End If

        ' Get Method
        Dim prmKeyOpt As New PromptKeywordOptions(vbCrLf & "DS> Method ")
        prmKeyOpt.Keywords.Add("Sampling")
        prmKeyOpt.Keywords.Add("Triangulation")
        ' The default is the registry value PriOpt, or Triangulation when that value is absent.
        prmKeyOpt.Keywords.Default = RegGetValue("MapWorks", strPrgID, "PriOpt", "Triangulation")
        Dim prmKeyRes As PromptResult = ActEdt.GetKeywords(prmKeyOpt)
        ' A cancel or error ends the command, but a None status is allowed to continue.
        If prmKeyRes.Status <> PromptStatus.OK And
           prmKeyRes.Status <> PromptStatus.None Then
            Exit Sub
        End If

        Dim objIDs As New List(Of ObjectId)
        Dim midPnts As New List(Of List(Of Point3d))
        ' The choice is saved before any drawing runs, so the next call offers it as the default
        ' even if this run draws nothing.
        RegPutValue("MapWorks", strPrgID, "PriOpt", prmKeyRes.StringResult)

        Using actTrans As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim actBtr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            ' Draw Mid Way
            Dim curFEnt As Curve = CType(curObjIDs(0).GetObject(OpenMode.ForRead), Curve)
            Dim curSEnt As Curve = CType(curObjIDs(1).GetObject(OpenMode.ForRead), Curve)

            Dim fstPnts, secPnts As New List(Of Point3d)
            Select Case prmKeyRes.StringResult
                Case "Sampling"
                    Dim intDvs As Integer

                    Dim prmIntOpt As New PromptIntegerOptions(vbCrLf & "DS> Number of Divisions:")
                    prmIntOpt.DefaultValue = 100
                    Dim prmIntRes As PromptIntegerResult = ActEdt.GetInteger(prmIntOpt)
                    If prmIntRes.Status = PromptStatus.OK Then
                        intDvs = prmIntRes.Value
                    Else
                        ' If the division prompt is not answered, midPnts stays empty, nothing is
                        ' drawn, and the empty transaction still commits.
                        Exit Select
                    End If

                    Dim flnLen As Double = SupExtCurve.Length2D(curFEnt)
                    ' Example: a 2D length of 10 with 4 divisions gives a step of 2.5 and
                    ' distances of 0, 2.5, 5, 7.5 and 10.
                    Dim disDlt As Double = flnLen / GenInteger.ToDouble(intDvs)
                    Dim dsSeq As New List(Of Double)
                    dsSeq.Add(0)
                    For i = 1 To (intDvs - 1)
                        dsSeq.Add(disDlt * i)
                    Next
                    ' The exact length is used as the last distance instead of a multiple of the
                    ' step, so rounding cannot miss the curve's end. Each list holds intDvs+1
                    ' distances.
                    dsSeq.Add(flnLen)
                    fstPnts = SupExtCurve.PointsAtDist(curFEnt, dsSeq)

                    Dim slnLen As Double = SupExtCurve.Length2D(curSEnt)
                    Dim disSlt As Double = slnLen / GenInteger.ToDouble(intDvs)
                    Dim dsScd As New List(Of Double)
                    dsScd.Add(0)
                    For i = 1 To (intDvs - 1)
                        dsScd.Add(disSlt * i)
                    Next
                    dsScd.Add(slnLen)
                    secPnts = SupExtCurve.PointsAtDist(curSEnt, dsScd)

                    ' If the first curve's start is nearer the second curve's end, the two curves
                    ' run in opposite directions. Reversing the second list keeps the paired
                    ' points from crossing over.
                    If ExtMath.Distance(fstPnts(0), secPnts(0), False) > ExtMath.Distance(fstPnts(0), secPnts(secPnts.Count - 1), False) Then
                        secPnts.Reverse()
                    End If
                    Dim midPnt As New List(Of Point3d)
                    ' This relies on both point lists having the same count, since both were
                    ' sampled with the same number of divisions.
                    For i = 0 To (fstPnts.Count - 1)
                        midPnt.Add(SupExtPoint3d.HalfWayTo(fstPnts(i), secPnts(i)))
                    Next

                    midPnts.Add(midPnt)
                Case "Triangulation"
                    Dim midPnt As New List(Of Point3d)
                    ' The single contour elevation is 0, halfway between the -1 and +1 given to
                    ' the two curves.
                    Dim brkEle As New List(Of Double)({0})
                    fstPnts = SupExtCurve.Points(curFEnt, New PointParms(-1))
                    secPnts = SupExtCurve.Points(curSEnt, New PointParms(-1))

                    '' Put to Closed Body
                    Dim fstCls As New List(Of Point3d)
                    fstCls.AddRange(fstPnts.ToArray)
                    ' Point3d is a structure, so the copied lists are changed while fstPnts and
                    ' secPnts keep their own elevations for the later IsZero check.
                    SupExtPoint3d.SetElevation(fstCls, -1.0)
                    Dim secCls As New List(Of Point3d)
                    secCls.AddRange(secPnts.ToArray)
                    SupExtPoint3d.SetElevation(secCls, 1.0)

                    midPnt.AddRange(fstCls.ToArray)
                    midPnt.AddRange(secCls.ToArray)

                    ' Create Triangulation
                    Dim tinSrf As New TinSurface
                    tinSrf.ShowPrompt(False)
                    tinSrf.SetPoints(midPnt)
                    tinSrf.Build(False)
                    ' On a linear TIN, edges along one curve stay at -1 or +1, so the 0 contour
                    ' crosses only edges joining the two curves, at their midpoints. It may come
                    ' back as several point lists.
                    midPnts = tinSrf.Contours(brkEle, Nothing)
            End Select

            ' Draw Actual Entity in Model Space
            If midPnts.Count > 0 Then
                ' When IsZero holds for both source lists, each midway list becomes a flat
                ' lightweight polyline built from its 2D vertices.
                If SupExtPoint3d.IsZero(fstPnts) AndAlso SupExtPoint3d.IsZero(secPnts) Then
                    For Each newPnts In midPnts
                        ' Add Polyline
                        Dim newPl As New Polyline(newPnts.Count)
                        newPl.SetDatabaseDefaults()

                        For Each newPnt In newPnts
                            newPl.AddVertexAt(newPl.NumberOfVertices(), SupExtPoint3d.To2D(newPnt), 0, 0, 0)
                        Next

                        actBtr.AppendEntity(newPl)
                        actTrans.AddNewlyCreatedDBObject(newPl, True)
                    Next
                Else
                    ' Draw Mid Point
                    fstPnts = SupExtCurve.Points(curFEnt, New PointParms(-1))
                    secPnts = SupExtCurve.Points(curSEnt, New PointParms(-1))
                    Dim cntmidPnts As New List(Of Point3d)
                    cntmidPnts.AddRange(fstPnts.ToArray)
                    cntmidPnts.AddRange(secPnts.ToArray)

                    ' Create Triangulation
                    Dim tinSrf As New TinSurface
                    tinSrf.ShowPrompt(False)
                    tinSrf.SetPoints(cntmidPnts)
                    tinSrf.Build(False)

                    For Each newPnts In midPnts
                        ' Reset Elevation
                        For i = 0 To newPnts.Count - 1 Step 1
                            ' Each midway vertex takes the elevation interpolated from the surface
                            ' of both source curves.
                            Dim curEle As Double = tinSrf.ElevationAt(newPnts(i))
                            SupExtPoint3d.SetElevAbsolute(newPnts(i), curEle)
                        Next

                        Using newPl As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(newPnts), False)
                            newPl.SetDatabaseDefaults()

                            actBtr.AppendEntity(newPl)
                            actTrans.AddNewlyCreatedDBObject(newPl, True)

                            objIDs.Add(newPl.ObjectId)
                        End Using
                    Next

                    tinSrf = Nothing
                End If
            End If

            ' All new polylines are added to the drawing only when this commit runs.
            actTrans.Commit()
        End Using
    End Sub

End Module
