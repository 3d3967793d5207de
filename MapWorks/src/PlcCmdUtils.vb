' Provides two AutoCAD commands for contour polylines. ContourGroup keeps named groups of
' lightweight polylines in the drawing's group dictionary, using the prefix "DSCG_" on every key.
' SetElevations gives contours an elevation and a major or minor layer in one of two ways: a fence
' between two picked points with a fixed step, or numeric text labels fenced across their own
' extents. Both commands read their defaults from registry keys under "MapWorks". Every drawing
' change runs in a transaction on the active database and is committed at the end.
Imports System.Text

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.PlottingServices
Imports Autodesk.AutoCAD.Runtime

Module PlcCmdUtils
	''' <summary>
	''' Only a keyword result does anything; a picked point, cancel or other status ends the command
	''' without changes. Users type group names without the prefix, and each option prepends "DSCG_"
	''' to form the dictionary key.
	''' </summary>
	Public Sub ContourGroup()
		SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "") : Dim cECReg As String = "PlcGrpCmd"
		Dim oPtiOpt As New PromptPointOptions(vbLf & "DS> Option")
		oPtiOpt.Keywords.Add("Add") : oPtiOpt.Keywords.Add("Highlight")
		oPtiOpt.Keywords.Add("List") : oPtiOpt.Keywords.Add("Report")
		oPtiOpt.Keywords.Add("Ungroup") : oPtiOpt.Keywords.Add("Zoom")
		oPtiOpt.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", cECReg, "PriOpt", "Add")
		oPtiOpt.AllowNone = True : Dim oPtiRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(oPtiOpt)
		If oPtiRes.Status = PromptStatus.Keyword Then
			' The option is stored before its branch runs, so it becomes the next default even if
			' a later prompt is cancelled.
			DotNetSupp.GenRegistry.RegPutValue("MapWorks", cECReg, "PriOpt", oPtiRes.StringResult)
			Select Case oPtiRes.StringResult
				Case "Add"
					Dim oPtsOpt As New PromptStringOptions(vbLf & "DS> Group Name:")
					Dim oPtsRes As PromptResult = SupExtEditor.ActEdt.GetString(oPtsOpt)
					If oPtsRes.Status = PromptStatus.OK Then
						' Selection is limited to LWPOLYLINE so that Report and Zoom can cast
						' every member of these groups to Polyline.
						Dim oTypVal As TypedValue() = {New TypedValue(DxfCode.Start, "LWPOLYLINE")}
						Dim oSelFil As New SelectionFilter(oTypVal)
						Dim oPsr As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(oSelFil)
						If oPsr.Status = PromptStatus.OK Then
							Dim strName As String = "DSCG_" & oPtsRes.StringResult
							Using oTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
								Dim idGps As ObjectId = SupExtDatabase.ActDbs.GroupDictionaryId
								Dim oDctGps As DBDictionary = idGps.GetObject(OpenMode.ForWrite)
								' When the name is already present, nothing is added, the
								' selection is dropped and the commit has nothing to write.
								If Not SupExtGroup.Includes(oDctGps, strName) Then
									' The first argument is the group's description, stamped with
									' the creation time; True makes the group selectable.
									Using oGrpSet As New Group("Added: " & Now.ToString, True)
										' The group is put in the dictionary and registered with
										' the transaction before entities are appended, because a
										' group must be database-resident to accept members.
										oDctGps.SetAt(strName, oGrpSet)
										oTrans.AddNewlyCreatedDBObject(oGrpSet, True)
										SupExtGroup.AddObjectIds(oGrpSet, oPsr.Value.GetObjectIds)
									End Using
								End If
								oTrans.Commit()
							End Using
						End If
					End If
				Case "Highlight"
					Dim oPtsOpt As New PromptStringOptions(vbLf & "DS> Group Name:")
					Dim oPtsRes As PromptResult = SupExtEditor.ActEdt.GetString(oPtsOpt)
					If oPtsRes.Status = PromptStatus.OK Then
						Dim strName As String = "DSCG_" & oPtsRes.StringResult
						Using oTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
							' Names not returned by GroupList are ignored silently, and the same
							' check guards Report, Zoom and Ungroup.
							If DotNetSupp.GenStrings.Contains(SupExtGroup.GroupList(""), strName, True) Then
								SupExtGroup.GroupByName(strName).SetHighlight(True)
							End If
							oTrans.Commit()
						End Using
					End If
				Case "List"
					Using oTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
						Dim lstGrps As List(Of String) = SupExtGroup.GroupList("")
						Using oDgvCnt As New System.Windows.Forms.DataGridView
							oDgvCnt.Tag = "Contour Groups"
							oDgvCnt.AllowUserToAddRows = False : oDgvCnt.RowHeadersVisible = False
							oDgvCnt.Columns.Add("COL000", "Name") : oDgvCnt.Columns.Add("COL001", "Count")
							For Each strGrp As String In lstGrps
								' Only groups with the prefix are listed, and Substring(5) strips
								' its five characters, so "DSCG_Site" shows as "Site".
								If strGrp.StartsWith("DSCG_") = True Then
									Dim intCnt As Integer = SupExtGroup.GroupByName(strGrp).NumEntities
									oDgvCnt.Rows.Add(strGrp.Substring(5), intCnt)
								End If
							Next
							DotNetSupp.GenDataGrid.Sort(oDgvCnt, 0, "A")
							SupExtDataGrid.PromptOutput(oDgvCnt)
						End Using
						oTrans.Commit()
					End Using
				Case "Report"
					Dim oPtsOpt As New PromptStringOptions(vbLf & "DS> Group Name:")
					Dim oPtsRes As PromptResult = SupExtEditor.ActEdt.GetString(oPtsOpt)
					If oPtsRes.Status = PromptStatus.OK Then
						Dim strName As String = "DSCG_" & oPtsRes.StringResult
						Using oTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
							If DotNetSupp.GenStrings.Contains(SupExtGroup.GroupList(""), strName, True) Then
								Using oDgvCnt As New System.Windows.Forms.DataGridView
									oDgvCnt.Tag = oPtsRes.StringResult : oDgvCnt.AllowUserToAddRows = False
									oDgvCnt.RowHeadersVisible = False : oDgvCnt.Columns.Add("COL000", "Handle")
									' Elevation shows two decimals, so 102.5 displays as 102.50;
									' Area uses four.
									oDgvCnt.Columns.Add("COL001", "Elevation") : oDgvCnt.Columns(1).DefaultCellStyle.Format = "0.00"
									oDgvCnt.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
									oDgvCnt.Columns.Add("COL002", "Area") : oDgvCnt.Columns(2).DefaultCellStyle.Format = "0.0000"
									oDgvCnt.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
									Dim oGpsDct As Group = SupExtGroup.GroupByName(strName)
									Dim lstObjIds As New List(Of ObjectId)(oGpsDct.GetAllEntityIds)
									For Each idObj As ObjectId In lstObjIds
										' The direct cast depends on the group holding only
										' lightweight polylines, as groups built by Add do.
										Dim oPly2d As Polyline = idObj.GetObject(OpenMode.ForRead)
										' The handle is shown in hexadecimal, the form AutoCAD
										' uses for handles.
										oDgvCnt.Rows.Add(idObj.Handle.Value.ToString("X"), oPly2d.Elevation, oPly2d.Area)
									Next
									' Rows are sorted on the elevation column with "D", so the
									' highest contour comes first.
									DotNetSupp.GenDataGrid.Sort(oDgvCnt, 1, "D")
									SupExtDataGrid.PromptOutput(oDgvCnt)
								End Using
							End If
							oTrans.Commit()
						End Using
					End If
				Case "Zoom"
					Dim oPtsOpt As New PromptStringOptions(vbLf & "DS> Group Name:")
					Dim oPtsRes As PromptResult = SupExtEditor.ActEdt.GetString(oPtsOpt)
					If oPtsRes.Status = PromptStatus.OK Then
						Dim strName As String = "DSCG_" & oPtsRes.StringResult
						Using oTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
							If DotNetSupp.GenStrings.Contains(SupExtGroup.GroupList(""), strName, True) Then
								' The box starts empty and grows with each member's extents; the
								' validity check stops a zoom when nothing was added.
								Dim oExtsAll As New Extents3d
								Dim oGpsDct As Group = SupExtGroup.GroupByName(strName)
								Dim lstObjIds As New List(Of ObjectId)(oGpsDct.GetAllEntityIds)
								For Each idObj As ObjectId In lstObjIds
									Dim oPly2d As Polyline = idObj.GetObject(OpenMode.ForRead)
									oExtsAll.AddExtents(oPly2d.GeometricExtents)
								Next
								If SupExtExtents3d.IsValid(oExtsAll) = True Then
									SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, oExtsAll.MinPoint, oExtsAll.MaxPoint, 0.05F)
								End If
							End If
							oTrans.Commit()
						End Using
					End If
				Case "Ungroup"
					Dim oPtsOpt As New PromptStringOptions(vbLf & "DS> Group Name:")
					Dim oPtsRes As PromptResult = SupExtEditor.ActEdt.GetString(oPtsOpt)
					If oPtsRes.Status = PromptStatus.OK Then
						Dim strName As String = "DSCG_" & oPtsRes.StringResult
						Using oTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
							If DotNetSupp.GenStrings.Contains(SupExtGroup.GroupList(""), strName, True) Then
								' Erasing the group removes only the group object; its polylines
								' stay in the drawing.
								SupExtGroup.GroupByName(strName).Erase()
							End If
							oTrans.Commit()
						End Using
					End If
			End Select
		End If
	End Sub
	''' <summary>
	''' The loop echoes the current settings and prompts again after each option, until a point
	''' pick, a cancel or a failed sub-prompt sets blnEnd. Registry settings are written only by the
	''' two-point path; the Text option uses them without saving.
	''' </summary>
	Public Sub SetElevations()
		SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "") : Dim cECReg As String = "PlcSetElv"
		Dim strDir As String = DotNetSupp.GenRegistry.RegGetValue("MapWorks", cECReg, "PrcDir", "Up")
		' The major interval is always five times this value, so the default of 2.0 makes every
		' multiple of 10 a major contour.
		Dim dblInt As Double = DotNetSupp.GenRegistry.RegGetValue("MapWorks", cECReg, "PrcInt", 2.0)
		Dim strMaj As String = DotNetSupp.GenRegistry.RegGetValue("MapWorks", cECReg, "LayMaj", "CONTMAJ")
		Dim strMin As String = DotNetSupp.GenRegistry.RegGetValue("MapWorks", cECReg, "LayMin", "CONTMIN")
		Dim blnEnd As Boolean = False
		Do Until blnEnd = True
			SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Direction:{0}, Interval:{1}, Major:{2}, Minor:{3}", strDir, dblInt.ToString("0.00"), strMaj, strMin), True)
			Dim oPtiOpt As New PromptPointOptions(vbLf & "DS> Pick 1st Point or")
			oPtiOpt.Keywords.Add("Direction") : oPtiOpt.Keywords.Add("Interval")
			oPtiOpt.Keywords.Add("Layers") : oPtiOpt.Keywords.Add("Text")
			Dim oPtiRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(oPtiOpt) '1st point
			If oPtiRes.Status = PromptStatus.Keyword Then
				Select Case oPtiRes.StringResult
					Case "Direction"
						' Direction only switches between "Up" and "Down", and the two-point path
						' reads just its first letter.
						strDir = IIf(strDir = "Up", "Down", "Up")
					Case "Interval"
						Dim oPdoOpt As New PromptDoubleOptions(vbLf & "DS> Contour Interval:")
						oPdoOpt.AllowNone = True
						oPdoOpt.DefaultValue = dblInt
						Dim oPdoRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(oPdoOpt)
						If oPdoRes.Status = PromptStatus.OK Then
							dblInt = oPdoRes.Value
						Else
							' Any result other than OK, including a cancel, ends the command.
							blnEnd = True
						End If
					Case "Layers"
						' blnEnd is set first and cleared only when both layer prompts succeed, so
						' a cancel at either prompt keeps the old layers and ends the command.
						blnEnd = True
						Dim oPtsMaj As New PromptStringOptions(vbLf & "DS> Major Contour Layer:") : oPtsMaj.DefaultValue = strMaj
						Dim oPsrMaj As PromptResult = SupExtEditor.ActEdt.GetString(oPtsMaj)
						If oPsrMaj.Status = PromptStatus.OK Then
							Dim oPtsMin As New PromptStringOptions(vbLf & "DS> Minor Contour Layer:") : oPtsMin.DefaultValue = strMin
							Dim oPsrMin As PromptResult = SupExtEditor.ActEdt.GetString(oPtsMin)
							If oPsrMin.Status = PromptStatus.OK Then
								strMaj = oPsrMaj.StringResult : strMin = oPsrMin.StringResult
								blnEnd = False
							End If
						End If
					Case "Text"
						Dim oTypVal As TypedValue() = {New TypedValue(DxfCode.Start, "ATTDEF,DIMENSION,INSERT,LEADER,MULTILEADER,MTEXT,TEXT,TOLERANCE")}
						Dim oSelFil As New SelectionFilter(oTypVal)
						Dim oPsrSel As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(oSelFil)
						If oPsrSel.Status = PromptStatus.OK Then
							Using oTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
								For Each idObj As ObjectId In oPsrSel.Value.GetObjectIds
									Dim oEnt3d As Entity = idObj.GetObject(OpenMode.ForRead)
									If SupExtEntity.HasText(oEnt3d) Then
										Dim strTxt As String = SupExtEntity.GetText(oEnt3d, False)
										Dim lstExts As List(Of Point3d) = SupExtExtents3d.Points3D(oEnt3d.GeometricExtents)
										' Each label's text is turned into the elevation given to
										' every polyline its fence crosses.
										Dim dblElv As Double = DotNetSupp.GenStrings.ToDouble(strTxt)
										Dim dblMaj As Double = dblInt * 5.0
										Dim oTypPly As New List(Of TypedValue) : oTypPly.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
										Dim oSelPly As New SelectionFilter(oTypPly.ToArray)
										' The fence runs between the first and third points
										' returned for the label's extents, so only polylines
										' crossing the label's box are caught.
										Dim lstPnts As New List(Of Point3d)({lstExts(0), lstExts(2)})
										Dim oPsrPly As PromptSelectionResult = SupExtEditor.ActEdt.SelectFence(SupExtPoint3d.ToCollection(lstPnts), oSelPly)
										If oPsrPly.Status = PromptStatus.OK Then
											For Each oSbjEnt As SelectedObject In oPsrPly.Value
												Dim oEntPlr As Entity = oSbjEnt.ObjectId.GetObject(OpenMode.ForWrite)
												' With an interval of 2, dblMaj is 10: a label of 20
												' gives 20 Mod 10 = 0 and the major layer, while 22
												' gives the minor layer. LayerAdd supplies the layer
												' id.
												oEntPlr.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, IIf(dblElv Mod dblMaj = 0, strMaj, strMin), -1)
												SupExtEntity.SetElevation(oEntPlr, dblElv)
											Next
										End If
									End If
								Next
								oTrans.Commit()
							End Using
						End If
				End Select
			ElseIf oPtiRes.Status = PromptStatus.OK Then 'pick 2nd point
				' The command ends after this branch whatever the later prompts return.
				blnEnd = True
				Dim oPtiNxt As New PromptPointOptions(vbLf & "DS> Pick 2nd Point: ") : oPtiNxt.UseBasePoint = True
				oPtiNxt.BasePoint = oPtiRes.Value
				Dim oPtiEnd As PromptPointResult = SupExtEditor.ActEdt.GetPoint(oPtiNxt) '2nd point
				If oPtiEnd.Status = PromptStatus.OK Then
					Dim oPdoElv As New PromptDoubleOptions(vbLf & "DS> First Elevation:")
					Dim oPdoRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(oPdoElv)
					If oPdoRes.Status = PromptStatus.OK Then
						' Settings are saved only once both points and a first elevation have been
						' given.
						DotNetSupp.GenRegistry.RegPutValue("MapWorks", cECReg, "PrcDir", strDir)
						DotNetSupp.GenRegistry.RegPutValue("MapWorks", cECReg, "PrcInt", dblInt)
						DotNetSupp.GenRegistry.RegPutValue("MapWorks", cECReg, "LayMaj", strMaj)
						DotNetSupp.GenRegistry.RegPutValue("MapWorks", cECReg, "LayMin", strMin)
						'1st point is oPtiRes
						'2nd point is oPtiEnd
						Dim dblMaj As Double = dblInt * 5.0 : Dim dblElv As Double = oPdoRes.Value
						Dim oPly2d As Polyline
						Dim dicPlys As New Dictionary(Of Point3d, ObjectId)
						Using oTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
							' FencePoints returns the crossed polylines keyed by crossing point,
							' and each entry gets the next elevation in the order the dictionary
							' enumerates them.
							dicPlys = SupExtEditor.FencePoints(SupExtEditor.ActEdt, oPtiRes.Value, oPtiEnd.Value, "LWPOLYLINE")
							If dicPlys.Count > 0 Then
								For Each oKVP As KeyValuePair(Of Point3d, ObjectId) In dicPlys
									oPly2d = oKVP.Value.GetObject(OpenMode.ForWrite)
									' The tolerance test allows for rounding in the running
									' elevation. With a major interval of 10, 110 / 10 = 11 gives
									' the major layer, while 112 / 10 = 11.2 is 0.2 off a whole
									' number and gives the minor layer.
									oPly2d.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, IIf(Math.Abs(dblElv / dblMaj - Math.Round(dblElv / dblMaj)) < 0.000001, strMaj, strMin), -1)
									' Color index 256 is ByLayer, so the colour follows the major
									' or minor layer just assigned.
									oPly2d.ColorIndex = 256 : oPly2d.Elevation = dblElv
									' With a first elevation of 100, an interval of 2 and
									' direction Up, successive polylines get 100, 102, 104; Down
									' gives 100, 98, 96.
									If strDir.StartsWith("U") = True Then
										dblElv += dblInt
									Else
										dblElv -= dblInt
									End If
								Next
							End If
							oTrans.Commit()
						End Using
					End If
				End If
			Else
				' A cancel or any other non-keyword, non-point result ends the loop.
				blnEnd = True
			End If
		Loop
	End Sub
End Module
