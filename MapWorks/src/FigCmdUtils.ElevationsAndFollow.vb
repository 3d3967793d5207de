' Provides two editor commands that work on figure geometry. Elevations lets the user select arcs,
' lines, multilines, polylines and splines and pick a method. It then rewrites each figure's
' vertex elevations inside one transaction. The choices are to flatten to a computed or entered
' value, copy elevations from survey points with matching coordinates, drape onto a chosen
' surface, or shift by an offset. Each branch reads vertices with GenFigures.GetData and writes
' elevations back with GenFigures.SetElevList. Follow picks a figure plus entry and exit vertices
' under endpoint snap, then feeds the vertices between them, in walking order, into the running
' command as point input.
Imports System.Drawing
Imports System.Runtime.InteropServices

Imports Autodesk.AutoCAD
Imports cadApp = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports cadDB = Autodesk.AutoCAD.DatabaseServices
Imports cadEd = Autodesk.AutoCAD.EditorInput
Imports cadGeom = Autodesk.AutoCAD.Geometry

Imports DotNetSupp
Imports SupExtDatabase
Imports SupExtEditor
Imports SupExtPoint3d
Imports SupExtTransform

Partial Module FigCmdUtils

   Public Sub Elevations()

      SupExtEditor.SetCommandHelp(ActEdt, "")

      ActEdt.WriteMessage(Chr(10) & "DS> Select Figures ...")
      Dim fltVal As New List(Of DatabaseServices.TypedValue)
      ' The DXF start-code filter limits the selection to these entity types, so
      ' GenFigures.GetData only ever receives one of them.
      fltVal.Add(New DatabaseServices.TypedValue(DatabaseServices.DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
      Dim fltObj As New cadEd.SelectionFilter(fltVal.ToArray)
      Dim selRes As cadEd.PromptSelectionResult = ActEdt.GetSelection(fltObj)

      If selRes.Status = cadEd.PromptStatus.OK Then
         Dim mthOpt As New cadEd.PromptKeywordOptions(vbCrLf & "DS> Method:")
         mthOpt.Keywords.Add("Flatten")
         mthOpt.Keywords.Add("Lower")
         mthOpt.Keywords.Add("Points")
         mthOpt.Keywords.Add("Raise")
         mthOpt.Keywords.Add("Surface")
         ' The default is read from the registry value PrcMth and falls back to Flatten when none
         ' is stored; the chosen keyword is written back so the next run offers it first.
         mthOpt.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigElvOpt", "PrcMth", "Flatten")

         Dim mthRes As cadEd.PromptResult = SupExtEditor.ActEdt.GetKeywords(mthOpt)

         ' Typing a keyword gives Keyword status and accepting the default gives OK; any other
         ' status, such as a cancel, ends the command without opening a transaction.
         If mthRes.Status = cadEd.PromptStatus.OK Or mthRes.Status = cadEd.PromptStatus.Keyword Then
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigElvOpt", "PrcMth", mthRes.StringResult)

            Select Case mthRes.StringResult
               Case "Flatten"
                  Dim flatOpt As New cadEd.PromptKeywordOptions(vbCrLf & "DS> Elevation From:")
                  flatOpt.Keywords.Add("Average")
                  flatOpt.Keywords.Add("Minimum")
                  flatOpt.Keywords.Add("maXimum")
                  flatOpt.Keywords.Add("Value")
                  ' FltOpt remembers the last elevation source separately from the method,
                  ' defaulting to Value.
                  flatOpt.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigElvOpt", "FltOpt", "Value")

                  Dim flatRes As cadEd.PromptResult = SupExtEditor.ActEdt.GetKeywords(flatOpt)

                  If flatRes.Status = cadEd.PromptStatus.OK Or
                     flatRes.Status = cadEd.PromptStatus.Keyword Then
                     DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigElvOpt", "FltOpt", flatRes.StringResult)

                     ' Enter at the Value prompt flattens the figures to 0.0. Cancel leaves them
                     ' unchanged.
                     Dim dblValue As Double = 0.0
                     ' For Average, Minimum and maXimum the 0.0 here is only a placeholder,
                     ' replaced per figure inside the loop.
                     If flatRes.StringResult = "Value" Then
                        Dim dblOpt As New cadEd.PromptDoubleOptions(vbCrLf & "DS> Value:")
                        dblOpt.AllowZero = True
                        dblOpt.AllowNegative = True
                        dblOpt.AllowNone = True
                        dblOpt.DefaultValue = 0.0

                        Dim dblRes As cadEd.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(dblOpt)

                        ' Any status other than OK leaves the whole command before a transaction
                        ' starts, so no figure is changed.
                        If dblRes.Status = cadEd.PromptStatus.OK Then dblValue = dblRes.Value Else Exit Sub
                     End If

                     ' One transaction covers every selected figure and is committed only after
                     ' all of them are processed; if an exception escapes, the uncommitted
                     ' transaction is discarded and nothing is saved.
                     Using curTrans As DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        For Each oId As DatabaseServices.ObjectId In selRes.Value.GetObjectIds()

                           Dim elvList As New List(Of Double)

                           Dim tmpEnt As DatabaseServices.Entity =
                                   curTrans.GetObject(oId, DatabaseServices.OpenMode.ForWrite)
                           Dim vList As List(Of Vertex3d) = GenFigures.GetData(tmpEnt)
                           ' avgList holds this figure's original elevations, read before any
                           ' change, so the statistic comes from this figure alone. For elevations
                           ' 10, 12 and 14, Average gives 12 for every vertex, Minimum gives 10
                           ' and maXimum gives 14.
                           Dim avgList As List(Of Double) = Vertex3dList.Elevations(vList)

                           ' Builds one elevation per vertex, all equal, so elvList has exactly as
                           ' many entries as the figure has vertices; the statistic is recomputed
                           ' for each vertex but yields the same value.
                           For Each tmpVtx As Vertex3d In vList
                              Select Case flatRes.StringResult
                                 Case "Average"
                                    dblValue = GenDouble.Average(avgList)
                                 Case "Minimum"
                                    dblValue = GenDouble.Minimum(avgList)
                                 Case "maXimum"
                                    dblValue = GenDouble.Maximum(avgList)
                                 Case "Value"
                              End Select

                              ' For Value, dblValue keeps the number entered at the prompt for
                              ' every vertex of every figure.
                              elvList.Add(dblValue)
                           Next

                           GenFigures.SetElevList(tmpEnt, elvList)
                        Next

                        curTrans.Commit()
                     End Using
                  End If

               Case "Points"
                  Using curTrans As DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                     SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Points ... ", False)
                     ' All survey points are loaded once before the loop; each vertex is then
                     ' compared against every point.
                     Dim spList As List(Of SurveyPoint) = Points.GetAll()
                     SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Points ... Done.", True)

                     For Each oId As DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                        Dim valObj As Boolean = False

                        Dim tmpEnt As DatabaseServices.Entity = curTrans.
                              GetObject(oId, DatabaseServices.OpenMode.ForWrite)
                        Dim vList As List(Of Vertex3d) = GenFigures.GetData(tmpEnt)

                        For Each tmpVtx As Vertex3d In vList
                           For Each sp As SurveyPoint In spList
                              ' Easting and northing must both agree within 1e-8, which is
                              ' effectively an exact match. If several points share those
                              ' coordinates, the last one in spList sets the elevation.
                              If GenDouble.FuzzEqual(sp.Easting, tmpVtx.Point.X, 0.00000001) Then
                                 If GenDouble.FuzzEqual(sp.Northing, tmpVtx.Point.Y, 0.00000001) Then
                                    tmpVtx.Point = New cadGeom.Point3d(tmpVtx.Point.X, tmpVtx.Point.Y, sp.Elevation)
                                    valObj = True
                                 End If
                              End If
                           Next
                        Next

                        ' Figures with no matching vertex are not written at all. For a matched
                        ' figure, the full vertex elevation list is written, and vertices without
                        ' a match keep their current Z.
                        If valObj = True Then GenFigures.SetElevList(tmpEnt, Vertex3dList.Elevations(vList))
                     Next

                     curTrans.Commit()
                  End Using

               Case "Surface"
                  Using curTrans As DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                     ' The surface is chosen while the transaction is open. If the choice fails,
                     ' ValRes is False and the transaction is committed with no changes.
                     Dim surInf = Surfaces.EditorSelect()

                     If surInf.ValRes = True Then
                        Dim srfOpt As New cadEd.PromptKeywordOptions(vbCrLf & "DS> Elevation From:")
                        srfOpt.Keywords.Add("Average")
                        srfOpt.Keywords.Add("Centroid")
                        srfOpt.Keywords.Add("Vertices")
                        ' SurOpt remembers the surface sampling option and defaults to Centroid.
                        srfOpt.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigElvOpt", "SurOpt", "Centroid")

                        Dim srfRes As cadEd.PromptResult = SupExtEditor.ActEdt.GetKeywords(srfOpt)

                        If srfRes.Status = cadEd.PromptStatus.OK Or srfRes.Status = cadEd.PromptStatus.Keyword Then
                           DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigElvOpt", "SurOpt", srfRes.StringResult)

                           For Each oId As DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                              Dim tmpEnt As DatabaseServices.Entity =
                                    curTrans.GetObject(oId, DatabaseServices.OpenMode.ForWrite)
                              Dim vList As List(Of Vertex3d) = GenFigures.GetData(tmpEnt)
                              Dim srfVal As Double = 0.0

                              Select Case srfRes.StringResult
                                 Case "Average"
                                    Dim srfList As New List(Of Double)
                                    ' The figure's vertices act as a polygon. Surface points are
                                    ' first narrowed to the figure's bounding box by InExtents,
                                    ' then kept only when Encloses reports them inside that
                                    ' polygon; their Z values are averaged.
                                    Dim vpsList As New List(Of cadGeom.Point3d)(Vertex3dList.Points(vList))
                                    Dim srfPnts As List(Of cadGeom.Point3d) =
                                          Surfaces.Points.InExtents(surInf.SurNam, tmpEnt.GeometricExtents)

                                    For Each tmpSrfPnt As cadGeom.Point3d In srfPnts
                                       If SupExtPoint3d.Encloses(vpsList, tmpSrfPnt) Then
                                          srfList.Add(tmpSrfPnt.Z)
                                       End If
                                    Next

                                    srfVal = GenDouble.Average(srfList)

                                 Case "Centroid"
                                    ' Averages the vertex points to a single centroid and samples
                                    ' the surface once at that location.
                                    srfVal = Surfaces.ElevAtPoint(SupExtPoint3d.Centroid(
                                          Vertex3dList.Points(vList), Dotnetsupp.GenShared.CentroidMethod.Average),
                                          surInf.SurNam)

                                 Case "Vertices"
                                    Dim srfList As New List(Of Double)

                                    ' Samples the surface at each vertex and averages the results.
                                    ' For example, samples of 100.2, 100.6 and 101.0 give 100.6.
                                    For Each tmpVtx As Vertex3d In vList
                                       Dim srfPrc As Double =
                                             Surfaces.ElevAtPoint(tmpVtx.Point,
                                             surInf.SurNam)
                                       srfList.Add(srfPrc)
                                    Next

                                    srfVal = GenDouble.Average(srfList)
                              End Select

                              ' Whichever option was chosen, every vertex receives the same
                              ' srfVal, so the figure ends up flat at that surface elevation.
                              For Each tmpVtx As Vertex3d In vList
                                 tmpVtx.Point = New cadGeom.Point3d(tmpVtx.Point.X, tmpVtx.Point.Y, srfVal)
                              Next

                              GenFigures.SetElevList(tmpEnt, Vertex3dList.Elevations(vList))
                           Next
                        End If
                     End If

                     curTrans.Commit()
                  End Using

               ' Lower and Raise share this branch; the offset is requested only after the method
               ' has been chosen.
               Case Else    ' Lower, Raise
                  Dim elvOpt As New cadEd.PromptDoubleOptions(vbCrLf & "DS> Value:")
                  elvOpt.AllowZero = True
                  elvOpt.AllowNegative = True
                  elvOpt.AllowNone = True
                  elvOpt.DefaultValue = 0.0

                  Dim elvRes As cadEd.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(elvOpt)

                  ' Only an entered number proceeds; any other status leaves every figure
                  ' unchanged.
                  If elvRes.Status = cadEd.PromptStatus.OK Then

                     Using curTrans As DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        For Each oId As DatabaseServices.ObjectId In selRes.Value.GetObjectIds
                           Dim tmpEnt As DatabaseServices.Entity =
                                 curTrans.GetObject(oId, DatabaseServices.OpenMode.ForWrite)
                           Dim vList As List(Of Vertex3d) = GenFigures.GetData(tmpEnt)

                           For Each tmpVtx As Vertex3d In vList
                              ' Each vertex is shifted from its own current Z. For example, Z 50.0
                              ' with a value of 2.5 becomes 47.5 with Lower and 52.5 with Raise; a
                              ' negative value reverses the direction.
                              Dim newVal As Double = tmpVtx.Point.Z

                              Select Case mthRes.StringResult
                                 Case "Lower"
                                    newVal -= elvRes.Value

                                 Case "Raise"
                                    newVal += elvRes.Value
                              End Select

                              tmpVtx.Point = New cadGeom.Point3d(tmpVtx.Point.X, tmpVtx.Point.Y, newVal)
                           Next

                           GenFigures.SetElevList(tmpEnt, Vertex3dList.Elevations(vList))
                        Next

                        curTrans.Commit()
                     End Using
                  End If
            End Select
         End If
      End If
   End Sub

   Public Sub Follow()

      SupExtEditor.SetCommandHelp(ActEdt, "")

      ' Any entity type can be picked here; its vertices are read later through
      ' SupExtTransform.GetPoints.
      Dim entOps As New cadEd.PromptEntityOptions(vbCrLf & "DS> Select Figure:")
      Dim entRes As cadEd.PromptEntityResult = ActEdt.GetEntity(entOps)

      If entRes.Status = cadEd.PromptStatus.OK Then
         ' The current snap mode is saved so it can be restored at the end; 1 is endpoint snap,
         ' which pulls the picks onto figure vertices.
         Dim curOsmd As Short = cadApp.GetSystemVariable("OSMODE")

         EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
         cadApp.SetSystemVariable("OSMODE", 1)

         Dim pntOps As New cadEd.PromptPointOptions(vbCrLf & "DS> Figure Entry Point:")
         Dim pntRes As cadEd.PromptPointResult = ActEdt.GetPoint(pntOps)

         If pntRes.Status = cadEd.PromptStatus.OK Then
            ' Marks the picked point with a triangle of size 10; the markers are removed by
            ' DrawClear once the exit prompt is done.
            DrawTriangle(SupExtEditor.ActEdt, pntRes.Value, 10)

            Dim ptsOps As New cadEd.PromptPointOptions(vbCrLf & "DS> Figure Exit Point:")
            Dim ptsRes As cadEd.PromptPointResult = ActEdt.GetPoint(ptsOps)

            If ptsRes.Status = cadEd.PromptStatus.OK Then
               DrawTriangle(SupExtEditor.ActEdt, ptsRes.Value, 10)

               Dim fwdList As New List(Of cadGeom.Point3d)

               Using SupExtEditor.ActDoc.LockDocument
                  Using trans As DatabaseServices.Transaction =
                        SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                     ' Both picks are rounded to four places and reduced to 2D, so matching
                     ' ignores elevation and tiny coordinate noise. For example, a pick at
                     ' 100.00004,200.0 matches a vertex at 100.0,200.0 whatever its Z.
                     Dim pntSts As cadGeom.Point2d = SupExtPoint3d.To2D(SupExtPoint3d.Rounded(pntRes.Value, 4))
                     Dim pntFin As cadGeom.Point2d = SupExtPoint3d.To2D(SupExtPoint3d.Rounded(ptsRes.Value, 4))
                     Dim idxSts As Integer = -1
                     Dim idxFin As Integer = -1

                     Using figEnt As DatabaseServices.Entity = entRes.ObjectId.GetObject(DatabaseServices.OpenMode.ForRead)
                        Dim vtxList As List(Of cadGeom.Point3d) = SupExtTransform.GetPoints(entRes.ObjectId)

                        If vtxList.Count > 0 Then
                           For vtxNdx As Integer = 0 To vtxList.Count - 1
                              Dim tmpPnt As cadGeom.Point2d = SupExtPoint3d.To2D(SupExtPoint3d.Rounded(vtxList.Item(vtxNdx), 4))

                              ' Because of ElseIf, a vertex that matches the entry is never also
                              ' tested against the exit, so identical entry and exit picks leave
                              ' idxFin at -1. The loop does not stop at the first match, so when a
                              ' vertex repeats, as in a figure that returns to its start, the last
                              ' index wins.
                              If tmpPnt.Equals(pntSts) = True Then
                                 idxSts = vtxNdx
                              ElseIf tmpPnt.Equals(pntFin) = True Then
                                 idxFin = vtxNdx
                              End If

                           Next

                           ' Both ends must be found; otherwise fwdList stays empty and the
                           ' not-found message is shown.
                           If idxSts > -1 AndAlso idxFin > -1 Then
                              ' Both ends are included, and the original unrounded 3D points are
                              ' collected. For example, idxSts 2 and idxFin 5 give vertices 2, 3,
                              ' 4 and 5, while idxSts 5 and idxFin 2 give 5, 4, 3 and 2.
                              If idxFin > idxSts Then
                                 For fwdNdx As Integer = idxSts To idxFin
                                    fwdList.Add(vtxList.Item(fwdNdx))
                                 Next

                              ElseIf idxSts > idxFin Then
                                 For fwdNdx As Integer = idxSts To idxFin Step -1
                                    fwdList.Add(vtxList.Item(fwdNdx))
                                 Next

                              End If
                           End If
                        End If

                     End Using

                     ' The transaction only reads the figure; committing it ends the read cleanly.
                     trans.Commit()
                  End Using
               End Using

               If fwdList.Count > 0 Then
                  SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Following (" & entRes.ObjectId.ObjectClass.Name & ") Object (" & fwdList.Count & ") Total Points.", True)
                  For Each tmpPnt As cadGeom.Point3d In fwdList
                     ' Points are sent to the active command in walking order, and the first one
                     ' that fails stops the rest.
                     If SupExtEditor.PumpPntString(SupExtEditor.ActEdt, tmpPnt) = False Then
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error pushing point information into command !!!", True)
                        Exit For
                     End If
                  Next

               Else
                  SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Could not find figure entry/exit points !!!", True)
               End If

            End If

            ' The pick markers are cleared whether or not the exit point was given.
            SupExtEditor.DrawClear(SupExtEditor.ActEdt)
         End If

         ' Restores the saved snap mode on every path after a successful figure pick, including a
         ' cancelled entry or exit prompt.
         cadApp.SetSystemVariable("OSMODE", curOsmd)
      End If

   End Sub

End Module
