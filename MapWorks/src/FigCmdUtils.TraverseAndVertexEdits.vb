' Interactive drafting commands for the active drawing: a traverse that builds a polyline leg by
' leg from typed distances along a bearing, and vertex tools that edit existing figures. The
' vertex commands share one pattern: pick a figure, then pick vertices with Endpoint snap, then
' read the figure's vertex list with GenFigures.GetData, change it and write it back with
' GenFigures.SetData inside a short transaction. OSMODE is saved before each snap prompt and put
' back afterwards. Temporary graphics (pointer, dots, triangles) are drawn along the way and
' removed with DrawClear when a command ends.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.DatabaseServices.Filters
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.PlottingServices
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports System.Resources
Imports System.Windows.Forms
Imports System.ComponentModel

#If nanoCAD Then
Imports nApp = HostMgd.ApplicationServices.Application
Imports nDb = Teigha.DatabaseServices
Imports nGe = Teigha.Geometry

#Else
Imports aApp = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports aDb = Autodesk.AutoCAD.DatabaseServices
Imports aGe = Autodesk.AutoCAD.Geometry
Imports aEd = Autodesk.AutoCAD.EditorInput
Imports aPl = Autodesk.AutoCAD.Publishing
Imports aRx = Autodesk.AutoCAD.Runtime
Imports aWi = Autodesk.AutoCAD.Windows

Imports FileIO = Microsoft.VisualBasic.FileIO.FileSystem
#End If
Partial Module FigCmdUtils

	''' <summary>
	''' Draws a traverse: from a picked start point, each typed distance adds a leg along the
	''' current bearing Ang, in degrees with North 0, East 90, South 180 and West 270; keywords
	''' change the bearing, undo a leg or finish.
	''' </summary>
	Public Sub Traverse()

		Dim pPtOptPnt As New PromptPointOptions(vbCrLf & "DS> Starting Point:")
		Dim pPtResPnt As PromptPointResult = ActEdt.GetPoint(pPtOptPnt)

		If pPtResPnt.Status = PromptStatus.OK Then

			Dim Ang As Double = 0
			' Op records how the loop ended: -1 on cancel (nothing is drawn), 0 on Enter or other
			' non-OK input (open polyline), 1 on Close (closed polyline).
			Dim Op As Integer = -1
			Dim Done As Boolean = False
			Dim Pt1 As Point3d = pPtResPnt.Value

			DrawPointer(ActEdt, Pt1, Ang, 10)

			' Holds every traverse point in order, starting with the start point; Pt1 is always
			' its last item.
			Dim Lst As New List(Of Point3D) ({Pt1})

			Using TmTrs As Transaction = ActDbs.TransactionManager.StartTransaction

				Do Until Done

					Dim pDisOpt As New PromptDistanceOptions(vbCrLf & "DS> Enter Distance or :")
					pDisOpt.Keywords.Add("Angle")
					pDisOpt.Keywords.Add("Close")
					pDisOpt.Keywords.Add("Flip")
					pDisOpt.Keywords.Add("Left")
					pDisOpt.Keywords.Add("Right")
					pDisOpt.Keywords.Add("North")
					pDisOpt.Keywords.Add("South")
					pDisOpt.Keywords.Add("East")
					pDisOpt.Keywords.Add("West")
					' Undo is offered only once at least one leg exists, so removing the last
					' point still leaves the start point in the list.
					If Lst.Count > 1 Then
						pDisOpt.Keywords.Add("Undo")
					End If
					' Enter with no distance ends the traverse as an open figure.
					pDisOpt.AllowNone = True
					Dim pDisRes As PromptDoubleResult = ActEdt.GetDistance(pDisOpt)

					' Wipes the previous pointer and redraws all legs so far, so only the current
					' pointer is shown after the prompt.
					DrawClear(ActEdt)
					If Lst.Count > 1 Then
						For LnI As Integer = 0 To Lst.Count - 2
							DrawLine(ActEdt, Lst(LnI + 0), Lst(LnI + 1), 1)
						Next
					End If
					If pDisRes.Status = PromptStatus.Keyword Then
						' Bearing keywords only change Ang and add no point; the next distance
						' uses the new bearing.
						Select Case pDisRes.StringResult.ToUpper
							Case "ANGLE"
								Dim pAngOpt As New PromptAngleOptions(vbCrLf & "DS> Enter or Pick Two Points for New Angle Direction:")
								pAngOpt.BasePoint = Pt1
								pAngOpt.UseBasePoint = True
								Dim pAngRes As PromptDoubleResult = ActEdt.GetAngle(pAngOpt)
								If pAngRes.Status = PromptStatus.OK Then
									Ang = GenMath.Math2Azimuth(pAngRes.Value)
								End If
							Case "CLOSE"
								Done = True
								Op = 1
							Case "EAST"
								Ang = 90
							Case "FLIP"
								' Flip reverses the bearing; Left and Right turn it by 90 degrees.
								' Results outside 0..360 are folded back below.
								Ang += 180.0
							Case "LEFT"
								Ang -= 90.0
							Case "NORTH"
								Ang = 0
							Case "RIGHT"
								Ang += 90
							Case "SOUTH"
								Ang = 180
							' Drops the last point, makes the one before it the new current point
							' and redraws the remaining legs.
							Case "UNDO"
								If Lst.Count > 0 Then
									Lst.RemoveAt(Lst.Count - 1)
									Pt1 = Lst(Lst.Count - 1)
									DrawClear(ActEdt)
									If Lst.Count > 1 Then
										For LnI As Integer = 0 To Lst.Count - 2
											DrawLine(ActEdt, Lst(LnI + 0), Lst(LnI + 1), 1)
										Next
									End If
								End If
							Case "WEST"
								Ang = 270
						End Select

						' Folds the bearing back into range by one step: Left from 0 gives -90,
						' then 360 - 90 = 270; Flip from 270 gives 450, then 450 - 360 = 90. A
						' value of exactly 360 stays 360.
						If Done = False Then
							If Ang < 0 Then
								Ang = 360 - Math.Abs(Ang)
							ElseIf Ang > 360 Then
								Ang = Ang - 360
							End If
						End If
					Else
						' A typed distance adds the next point from the current point along Ang
						' and makes it the new current point.
						If pDisRes.Status = PromptStatus.OK Then
							Dim Dist As Double = pDisRes.Value
							Dim Pt2 As Point3d = PntPolar(Pt1, Ang, Dist, Double.MinValue)
							DrawLine(ActEdt, Pt1, Pt2, 1)
							Lst.Add(Pt2)
							Pt1 = Pt2
						Else
							If pDisRes.Status = PromptStatus.Cancel Then
								Done = True
								Op = -1
							Else
								Done = True
								Op = 0
							End If
						End If
					End If

					DrawPointer(ActEdt, Pt1, Ang, 10)

				Loop

				' Cancel (Op = -1) discards the traverse; Enter or Close keeps it.
				If Op > -1 Then

					' A traverse needs at least one leg, that is two points, to make a polyline.
					If Lst.Count > 1 Then
						Dim PlId As New ObjectId
						Using TmNew As Transaction = ActDbs.TransactionManager.StartTransaction
							Dim Btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
							Using PlFig As New Polyline(Lst.Count)
								PlFig.SetDatabaseDefaults()
								For PtI As Integer = 0 To Lst.Count - 1
									' Vertices take only X and Y of each traverse point; the Z of
									' the points is not used.
									PlFig.AddVertexAt(PtI, SupExtPoint3d.To2D(Lst(PtI)), 0.0, 0.0, 0.0)
								Next
								' Plinegen makes the linetype pattern run continuously over the
								' vertices instead of restarting at each one.
								PlFig.Plinegen = True
								' Only the Close keyword yields a closed figure; Enter leaves the
								' last leg open.
								PlFig.Closed = CBool(IIf(Op = 1, True, False))
								Btr.AppendEntity(PlFig)
								TmNew.AddNewlyCreatedDBObject(PlFig, True)
								PlId = PlFig.ObjectId
							End Using
							TmNew.Commit()
						End Using
					End If

				End If
				TmTrs.Commit()
			End Using
			DrawClear(ActEdt)
		End If

	End Sub

	Partial Public Class Vertex

		Public Shared Sub Add()
			SetCommandHelp(ActEdt, "")
		End Sub


		''' <summary>
		''' Turns each selected fitted or splined 2D or 3D polyline into a plain one holding the
		''' same points, keeping its object id, properties, closed flag and XData.
		''' </summary>
		Public Shared Sub Commit()
			SetCommandHelp(ActEdt, "")
			ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
			Dim pFltLst As New List(Of TypedValue)
			' POLYLINE matches the heavy 2D and 3D polylines; only Polyline2d and Polyline3d
			' objects are changed below, anything else selected is left as it is.
			pFltLst.Add(New TypedValue(DxfCode.Start, "AECC_FEATURE_LINE,POLYLINE"))
			Dim pFltFil As New SelectionFilter(pFltLst.ToArray)
			Dim pSelRes As PromptSelectionResult = ActEdt.GetSelection(pFltFil)
			If pSelRes.Status = PromptStatus.OK Then
				Dim Figs As New List(Of ObjectId)
				Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
					Dim BtrMs As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
					For Each ObjId As ObjectId In pSelRes.Value.GetObjectIds
						Dim Fig As Entity = ObjId.GetObject(OpenMode.ForWrite)
						If TypeOf Fig Is Polyline2d Then
							Dim Fig2d As Polyline2d = Fig
							' Simple polylines already have plain vertices and are skipped.
							If Fig2d.PolyType <> Poly2dType.SimplePoly Then
								Dim VtxCol As New List(Of Point3d)
								' Iterating the polyline yields its vertex ids; erased ones are
								' skipped.
								For Each VtxId As ObjectId In Fig2d
									If VtxId.IsErased = False Then
										Dim Vtx2d As Vertex2d = VtxId.GetObject(OpenMode.ForRead)
										' Spline frame vertices are dropped; the kept vertices are
										' the ones the curve actually passes through, including
										' generated fit vertices.
										If Vtx2d.VertexType <> Vertex2dType.SplineCtlVertex Then
											VtxCol.Add(Vtx2d.Position)
										End If
									End If
								Next
								' The new lightweight polyline is built from the collected
								' positions.
								Dim Fig2dN As Polyline = SupExtBlockRec.AddLwPolyline(ActSpc, VtxCol, Nothing)
								' Swapping ids lets the new figure take over the old figure's
								' ObjectId, so anything referring to that id now refers to the new
								' figure; the old object is then erased.
								Fig2dN.SwapIdWith(Fig2d.ObjectId, True, True)
								Fig2dN.SetPropertiesFrom(Fig2d)
								Fig2dN.Closed = Fig2d.Closed
								' XData is copied from the original entity so attached application
								' data survives the conversion.
								Fig2dN.XData = Fig.XData
								Fig2d.Erase()
							End If
						ElseIf TypeOf Fig Is Polyline3d Then
							Dim Fig3d As Polyline3d = Fig
							If Fig3d.PolyType <> Poly3dType.SimplePoly Then
								Dim VtxCol As New List(Of Point3d)
								For Each VtxId As ObjectId In Fig3d
									If VtxId.IsErased = False Then
										Dim Vtx3d As PolylineVertex3d = VtxId.GetObject(OpenMode.ForRead)
										If Vtx3d.VertexType <> Vertex3dType.ControlVertex Then
											VtxCol.Add(Vtx3d.Position)
										End If
									End If
								Next
								Dim Fig3dN As Polyline3d = SupExtBlockRec.Add3dPolyline(ActSpc, VtxCol)
								Fig3dN.SwapIdWith(Fig3d.ObjectId, True, True)
								Fig3dN.SetPropertiesFrom(Fig3d)
								Fig3dN.Closed = Fig3d.Closed
								Fig3dN.XData = Fig.XData
								Fig3d.Erase()
							End If
						End If
					Next
					Trans.Commit()
				End Using
			End If
		End Sub

		''' <summary>
		''' Copies vertices of one picked figure: each copy keeps the elevation and bulge of the
		''' vertex picked (Endpoint snap) and goes at the point picked next, right after it. Repeats
		''' until Enter or cancel.
		''' </summary>
		Public Shared Sub Copy()
			SetCommandHelp(ActEdt, "")
			Dim FigOid As ObjectId = PickFigure()
			If FigOid.IsNull Then Exit Sub
			Do
				' -2 means Enter or cancel and ends the command; -1 means the pick was no vertex
				' and asks again.
				Dim VtxIdx As Integer = PickVertex(FigOid, "DS> Vertex to Copy: ")
				If VtxIdx = -2 Then Exit Do
				If VtxIdx = -1 Then Continue Do
				Dim PntOpt As New PromptPointOptions(vbCrLf & "DS> Copy To: ")
				PntOpt.AllowNone = True
				Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntOpt)
				If PntRes.Status <> PromptStatus.OK Then Exit Do
				Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
					Dim FigEnt As Entity = FigOid.GetObject(OpenMode.ForWrite)
					Dim VtxLst As List(Of Vertex3d) = GenFigures.GetData(FigEnt)
					Dim SrcVtx As Vertex3d = VtxLst(VtxIdx)
					' The copy goes right after the source vertex: picking index 1 of vertices
					' 0..3 inserts the copy at index 2 and shifts the old 2 and 3 to 3 and 4.
					VtxLst.Insert(VtxIdx + 1, New Vertex3d(New Point3d(PntRes.Value.X, PntRes.Value.Y, SrcVtx.Point.Z), SrcVtx.Bulge))
					GenFigures.SetData(FigEnt, VtxLst)
					DrawDot(ActEdt, PntRes.Value, 8)
					Trans.Commit()
				End Using
			Loop
			DrawClear(ActEdt)
		End Sub

		''' <summary>
		''' Deletes vertices of one picked figure, each picked with Endpoint snap, until Enter or
		''' cancel. A figure keeps at least two vertices.
		''' </summary>
		Public Shared Sub Delete()
			SetCommandHelp(ActEdt, "")
			Dim FigOid As ObjectId = PickFigure()
			If FigOid.IsNull Then Exit Sub
			Do
				Dim VtxIdx As Integer = PickVertex(FigOid, "DS> Vertex to Delete: ")
				If VtxIdx = -2 Then Exit Do
				If VtxIdx = -1 Then Continue Do
				Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
					Dim FigEnt As Entity = FigOid.GetObject(OpenMode.ForWrite)
					Dim VtxLst As List(Of Vertex3d) = GenFigures.GetData(FigEnt)
					' Deleting is refused at two vertices, so three become two but two stay two.
					If VtxLst.Count > 2 Then
						DrawDot(ActEdt, VtxLst(VtxIdx).Point, 8)
						VtxLst.RemoveAt(VtxIdx)
						GenFigures.SetData(FigEnt, VtxLst)
					Else
						EchoString(ActEdt, "DS> Figure Needs Two Vertices !!!", True)
					End If
					Trans.Commit()
				End Using
			Loop
			DrawClear(ActEdt)
		End Sub

		''' <summary>
		''' Asks for one 2D or 3D polyline figure; a null id when nothing is picked.
		''' </summary>
		Private Shared Function PickFigure() As ObjectId
			Dim EntOpt As New PromptEntityOptions(vbLf & "DS> Select Figure:")
			EntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
			' Exact class matching lets only lightweight polylines and 3D polylines be picked;
			' derived or other classes are rejected.
			EntOpt.AddAllowedClass(GetType(Polyline), True)
			EntOpt.AddAllowedClass(GetType(Polyline3d), True)
			Dim EntRes As PromptEntityResult = ActEdt.GetEntity(EntOpt)
			Return If(EntRes.Status = PromptStatus.OK, EntRes.ObjectId, ObjectId.Null)
		End Function

		''' <summary>
		''' Asks for a vertex of the figure with Endpoint snap (OSMODE restored after) and gives its
		''' index, -1 when the point is no vertex of the figure, -2 on Enter or cancel.
		''' </summary>
		Private Shared Function PickVertex(FigOid As ObjectId, PmtTxt As String) As Integer
			Dim OsmOld As Short = CShort(GetSystemVariable("OSMODE"))
			' OSMODE 1 is Endpoint snap alone, so the pick lands on a vertex position of the
			' figure.
			SetSystemVariable("OSMODE", 1)
			Dim PntOpt As New PromptPointOptions(vbCrLf & PmtTxt)
			PntOpt.AllowNone = True
			Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntOpt)
			' OSMODE is restored before the status is checked, so it is put back also on Enter or
			' cancel.
			SetSystemVariable("OSMODE", OsmOld)
			If PntRes.Status <> PromptStatus.OK Then Return -2
			Dim VtxIdx As Integer
			Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
				VtxIdx = Vertex3dList.IndexOf(GenFigures.GetData(FigOid.GetObject(OpenMode.ForRead)), PntRes.Value)
				Trans.Commit()
			End Using
			If VtxIdx = -1 Then EchoString(ActEdt, "DS> Vertex Not Found !!!", True)
			Return VtxIdx
		End Function

		''' <summary>
		''' Adds vertices along each selected curve at the target distance while keeping its
		''' existing vertices; arcs turn into straight segments because the new vertex list carries
		''' no bulges.
		''' </summary>
		Public Shared Sub Densify()
			SetCommandHelp(ActEdt, "")
			EchoString(ActEdt, "DS> Warning: Removes arc segments in selected figures !!!", True)
			ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
			Dim pFltLst As New List(Of TypedValue)
			' MLINE passes this filter but is not a Curve, so it is skipped below.
			pFltLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
			Dim pFltFil As New SelectionFilter(pFltLst.ToArray)
			Dim pSelRes As PromptSelectionResult = ActEdt.GetSelection(pFltFil)
			If pSelRes.Status = PromptStatus.OK Then
				Dim pDisOpt As New PromptDistanceOptions(vbCrLf & "DS> Target Distance:")
				' The last target distance is kept in the registry and offered as default, 10 the
				' first time.
				pDisOpt.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", "FigVtxDen", "MeaDis", 10.0))
				Dim pDisRes As PromptDoubleResult = ActEdt.GetDistance(pDisOpt)
				If pDisRes.Status = PromptStatus.OK Then
					GenRegistry.RegPutValue("MapWorks", "FigVtxDen", "MeaDis", pDisRes.Value)
					Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
						Dim BtrMs As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
						For Each ObjId As ObjectId In pSelRes.Value.GetObjectIds
							Dim Fig As Curve = TryCast(ObjId.GetObject(OpenMode.ForRead), Curve)
							If Fig Is Nothing Then Continue For
							Dim Ent As Entity = ObjId.GetObject(OpenMode.ForWrite)
							' Vertices are keyed by their distance along the curve, so existing
							' vertices and new points merge in curve order; a distance already
							' present keeps its first vertex.
							Dim Vtx As New SortedDictionary(Of Double, Vertex3d)
							For Each Pt3d As Vertex3d In GenFigures.GetData(Ent)
								' Only vertices that resolve to a non-negative parameter on the
								' curve are kept.
								If Fig.GetParameterAtPoint(Pt3d.Point) >= 0.0 Then
									Dim Dst As Double = Fig.GetDistAtPoint(Pt3d.Point)
									If Vtx.ContainsKey(Dst) = False Then
										Vtx.Add(Dst, New Vertex3d(Pt3d.Point))
									End If
								End If
							Next
							' For a 25 long line with vertices at 0 and 25, points returned at 10
							' and 20 give keys 0, 10, 20, 25 and so four vertices in that order.
							Dim Pts As List(Of Point3d) = SupExtEntity.Points(Ent, New PointParms(pDisRes.Value))
							For Each Pt3d As Point3d In Pts
								Dim Dst As Double = Fig.GetDistAtPoint(Pt3d)
								If Vtx.ContainsKey(Dst) = False Then
									Vtx.Add(Dst, New Vertex3d(Pt3d))
								End If
							Next
							' The sorted values become the figure's new vertex list.
							Dim Vtc As New List(Of Vertex3d)(Vtx.Count)
							For Each Itm As KeyValuePair(Of Double, Vertex3d) In Vtx
								Vtc.Add(Itm.Value)
							Next
							GenFigures.SetData(Ent, Vtc)
						Next
						Trans.Commit()
					End Using
				End If
			End If
		End Sub

		''' <summary>
		''' Raises or lowers a run of vertices of a picked figure, from a start vertex to an end
		''' vertex, by a typed vertical distance.
		''' </summary>
		Public Shared Sub Edit()

			SetCommandHelp(ActEdt, "")

			Dim pEntOpt As New PromptEntityOptions(vbCrLf & "DS> Select Figure:")
			Dim pEntRes As PromptEntityResult = ActEdt.GetEntity(pEntOpt)

			If pEntRes.Status = PromptStatus.OK Then

				' The old OSMODE is saved and restored once the command ends, whether or not the
				' point picks succeed.
				Dim OsmOld As Short = CShort(GetSystemVariable("OSMODE"))
				EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
				SetSystemVariable("OSMODE", 1)

				Dim pPtOptS As New PromptPointOptions(vbCrLf & "DS> Edit Start Point:")
				Dim pPtResS As PromptPointResult = ActEdt.GetPoint(pPtOptS)

				If pPtResS.Status = PromptStatus.OK Then

					DrawTriangle(ActEdt, pPtResS.Value, 10)

					Dim pPtOptE As New PromptPointOptions(vbCrLf & "DS> Edit End Point:")
					Dim pPtResE As PromptPointResult = ActEdt.GetPoint(pPtOptE)

					If pPtResE.Status = PromptStatus.OK Then

						DrawTriangle(ActEdt, pPtResE.Value, 10)

						Dim pKwsOpt As New PromptKeywordOptions(vbCrLf & "DS> Option:")
						pKwsOpt.Keywords.Add("Vertical")
						' Vertical is the only option; the last choice is stored and offered as
						' default.
						pKwsOpt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", "FigVtxEdt", "PriOpt", "Vertical"))
						Dim pKwsRes As PromptResult = ActEdt.GetKeywords(pKwsOpt)
						If pKwsRes.Status = PromptStatus.OK Or pKwsRes.Status = PromptStatus.Keyword Then

							GenRegistry.RegPutValue("MapWorks", "FigVtxEdt", "PriOpt", pKwsRes.StringResult)
							Select Case pKwsRes.StringResult
								Case "Vertical"
									Dim pDblOpt As New PromptDoubleOptions(vbCrLf & "DS> Vertical Distance:")
									pDblOpt.AllowNone = True
									' The last vertical distance is stored and offered as default,
									' 0 the first time; a negative value lowers the vertices.
									pDblOpt.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", "FigVtxEdt", "VerDis", 0.0))
									Dim pDblRes As PromptDoubleResult = ActEdt.GetDouble(pDblOpt)
									If pDblRes.Status = PromptStatus.OK Then
										GenRegistry.RegPutValue("MapWorks", "FigVtxEdt", "VerDis", pDblRes.Value)
										If pDblRes.Value <> 0 Then
											' Every vertex from the start pick to the end pick, both included, is raised by
											' the distance.
											Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
												Dim FigEnt As Entity = pEntRes.ObjectId.GetObject(OpenMode.ForWrite)
												Dim VtxLst As List(Of Vertex3d) = GenFigures.GetData(FigEnt)
												Dim BegIdx As Integer = Vertex3dList.IndexOf(VtxLst, pPtResS.Value)
												Dim EndIdx As Integer = Vertex3dList.IndexOf(VtxLst, pPtResE.Value)
												If BegIdx > -1 AndAlso EndIdx > -1 Then
													' Min and Max make the pick order irrelevant: start
													' at index 5 and end at index 2 change vertices 2 to
													' 5.
													For VtxIdx As Integer = Math.Min(BegIdx, EndIdx) To Math.Max(BegIdx, EndIdx)
														VtxLst(VtxIdx).Point = VtxLst(VtxIdx).Point + New Vector3d(0, 0, pDblRes.Value)
													Next
													GenFigures.SetData(FigEnt, VtxLst)
												Else
													EchoString(ActEdt, "DS> Vertex Not Found !!!", True)
												End If
												Trans.Commit()
											End Using
										Else
											EchoString(ActEdt, "DS> Value Zero, Nothing to Do !!!", True)
										End If
									End If
								Case Else

							End Select

						End If

					End If

					DrawClear(ActEdt)

				End If

				' Puts back the snap mode saved before the Endpoint prompts.
				SetSystemVariable("OSMODE", OsmOld)

			End If

		End Sub

	End Class

End Module
