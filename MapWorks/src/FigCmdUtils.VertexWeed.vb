' Implements a vertex-weeding command that thins the vertices of selected linear figures and
' reports the overall reduction. It asks for a deflection angle, a minimum distance and a maximum
' distance, each defaulting to the value last stored in the registry, and stores all three again
' only after every prompt succeeds. Inside one transaction each entity's points are read,
' multi-point figures are weeded and written back, and two counters collect the vertex totals
' before and after weeding.
Imports Autodesk.AutoCAD.ApplicationServices

Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports MapWorks.GenFigures
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtEditor
Imports MapWorks.SupExtPoint3d

Partial Module FigCmdUtils
    Partial Public Class Vertex

        Public Shared Sub Weed()
            SetCommandHelp(ActEdt(), "")
            EchoString(ActEdt(), "DS> Warning: Removes arc segments contained in polylines.", True)
            ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")

            Dim typ As New List(Of TypedValue)
            ' The filter restricts the selection by DXF entity type, so only these linear object
            ' types can be picked.
            typ.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
            Dim sf As New SelectionFilter(typ.ToArray)

            Dim rst As PromptSelectionResult = ActEdt.GetSelection(sf)
            If rst.Status <> PromptStatus.OK Then Exit Sub

            Dim optDefAng As New PromptDoubleOptions(vbCrLf & "DS> Deflection Angle:")
            optDefAng.AllowNone = True
            optDefAng.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigVtxWed", "DefAng", 2.0)
            Dim resDefAng As PromptDoubleResult = ActEdt.GetDouble(optDefAng)
            ' Each prompt accepts Enter to take its default, but any other non-OK status such as
            ' Escape ends the command before anything is stored or changed.
            If resDefAng.Status <> PromptStatus.OK Then Exit Sub

            Dim optMinDis As New PromptDoubleOptions(vbCrLf & "DS> Minimum Distance:")
            optMinDis.AllowNone = True
            optMinDis.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigVtxWed", "MinDis", 5.0)
            Dim resMinDis As PromptDoubleResult = ActEdt.GetDouble(optMinDis)
            If resMinDis.Status <> PromptStatus.OK Then Exit Sub

            Dim optMaxDis As New PromptDoubleOptions(vbCrLf & "DS> Maximum Distance:")
            optMaxDis.AllowNone = True
            optMaxDis.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigVtxWed", "MaxDis", 10.0)
            Dim resMaxDis As PromptDoubleResult = ActEdt.GetDouble(optMaxDis)
            If resMaxDis.Status <> PromptStatus.OK Then Exit Sub

            ' Values are saved only once all three prompts have succeeded, so a cancelled run
            ' leaves the previous defaults untouched.
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigVtxWed", "DefAng", resDefAng.Value)
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigVtxWed", "MinDis", resMinDis.Value)
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigVtxWed", "MaxDis", resMaxDis.Value)

            ' Running totals across all selected entities: stpMax counts vertices before weeding,
            ' and stpWed counts vertices after it.
            Dim stpWed As UInteger
            Dim stpMax As UInteger
            Using trx As Transaction = ActDbs.TransactionManager.StartTransaction
                ModelSpace(ActDbs, OpenMode.ForWrite)

                For Each objId As ObjectId In rst.Value.GetObjectIds
                    Dim entObj As Entity = trx.GetObject(objId, OpenMode.ForWrite)
                    Dim lstPnt As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(entObj))
                    stpMax += lstPnt.Count

                    ' Only multi-point figures are weeded, and they are rebuilt from plain
                    ' positions, which is why the command warns that arc segments are lost.
                    If SupExtEntity.MultiPoint(entObj) = True Then
                        Dim nwVtx As New List(Of Vertex3d)
                        ' lstPnt is read again after this call for both the rebuild and the count,
                        ' so any thinning done by Weed must happen on the list passed in.
                        SupExtPoint3d.Weed(lstPnt, resDefAng.Value, resMinDis.Value, resMaxDis.Value)
                        For Each pnt As Point3d In lstPnt
                            nwVtx.Add(New Vertex3d(pnt))
                        Next
                        GenFigures.SetData(entObj, nwVtx)
                        stpWed += lstPnt.Count
                    Else
                        ' Figures that are not weeded still add their unchanged count, so the
                        ' totals compare the same set of entities.
                        stpWed += lstPnt.Count
                    End If
                Next
                trx.Commit()
            End Using

            ' The reduction is a percentage; for example, 200 vertices weeded to 150 gives (1 -
            ' 150/200) * 100 = 25.0.
            Dim prcRed As Single = (1 - stpWed / stpMax) * 100
            EchoString(ActEdt(), "DS> Weeded " & stpMax.ToString & " vertices to " & stpWed.ToString & " vertices ... " & Format(prcRed, "0.0") & "% Reduction", True)

        End Sub
    End Class
End Module
