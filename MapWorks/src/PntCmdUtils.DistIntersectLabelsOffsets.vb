' Interactive survey-point commands for AutoCAD: intersecting two distances, resetting labels,
' dimensioning points in nearest-neighbour order, listing points, offsetting along a line, placing
' points along a line, and setting an elevation from a percent slope. They share the active editor
' ActEdt, the active database ActDbs and the Points helper for picking, selecting and adding
' points. Commands that create points collect SurveyPoint records in a list and hand it to
' Points.Add in one call, reporting an error when fewer results come back than were sent. Prompt
' cancellation at any step falls out of the nested Ifs, but the open transaction is still
' committed, and temporary screen graphics are cleared at the end.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp


Partial Public Module PntCmdUtils
#Region "PntCmdUtil Subs"

	''' <summary>
	''' Intersects two distances from two base points, shows both candidate intersections with
	''' markers and arrows from each base, then creates a point at the candidate nearest a user
	''' pick.
	''' </summary>
	Public Sub IsectDisDis()

		' Set command help string ...
		Call SetCommandHelp(ActEdt, "")
		' Starting Transaction ...
		Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
			' Get Base Point One ...
			Dim PtOne As Points.PickPoint = Points.SelectPoint("DS> Base Point One:", Nothing)
			If PtOne.ValPik Then
				' Get Distance One ...
				Dim DsOne As New PromptDistanceOptions(vbCrLf & "DS> Distance One:")
				' With a base point set, the distance can be typed or shown on screen as a rubber
				' band from point one.
				DsOne.UseBasePoint = True : DsOne.BasePoint = PtOne.PntLoc
				Dim DvOne As PromptDoubleResult = ActEdt.GetDistance(DsOne)
				If DvOne.Status = PromptStatus.OK Then
					' Get Base Point Two ...
					Dim PtTwo As Points.PickPoint = Points.SelectPoint("DS> Base Point Two:", Nothing)
					If PtTwo.ValPik Then
						' Get Distance Two ...
						Dim DsTwo As New PromptDistanceOptions(vbCrLf & "DS> Distance Two:")
						DsTwo.UseBasePoint = True : DsTwo.BasePoint = PtTwo.PntLoc
						Dim DvTwo As PromptDoubleResult = ActEdt.GetDistance(DsTwo)
						If DvTwo.Status = PromptStatus.OK Then
							' Get Both Intersections ...
							Dim PntIntOne As Point3d = Nothing : Dim PntIntTwo As Point3d = Nothing
							' PntIntDisDis reports False when the two distances cannot meet;
							' PntIntOne and PntIntTwo are only used after a True result.
							If PntIntDisDis(PtOne.PntLoc, DvOne.Value, PtTwo.PntLoc, DvTwo.Value, PntIntOne, PntIntTwo) = True Then
								' Draw Intersection Markers and Arrow ...
								Call GrMarker(PntIntOne, 1) : Call GrMarker(PntIntTwo, 1)
								Call GrArrow(PtOne.PntLoc, Azimuth(PtOne.PntLoc, PntIntOne), 1) : Call GrArrow(PtOne.PntLoc, Azimuth(PtOne.PntLoc, PntIntTwo), 1)
								Call GrArrow(PtTwo.PntLoc, Azimuth(PtTwo.PntLoc, PntIntOne), 1) : Call GrArrow(PtTwo.PntLoc, Azimuth(PtTwo.PntLoc, PntIntTwo), 1)
								' Get User Selected Point for Nearest Intersection ...
								Dim PpoNear As New PromptPointOptions(vbCrLf & "DS> Pick Near Desired Point:")
								Dim PnrNear As PromptPointResult = ActEdt.GetPoint(PpoNear)
								If PnrNear.Status = PromptStatus.OK Then
									' Get Final Elevation and Description if Required ...
									Dim SPnt As New SurveyPoint
									' Horizontal distances decide, so with a pick at (0,0) and
									' candidates at (3,4) and (6,8), 5 is less than 10 and the
									' first is kept; a tie also keeps the first.
									Dim PntIntOK As Point3d = _
									 IIf(Distance(PnrNear.Value, PntIntOne, False) <= Distance(PnrNear.Value, PntIntTwo, False), PntIntOne, PntIntTwo)
									' Get Point Elevation ...
									If MapDefault.PntPmtElv = True Then
										Dim PdoElev As New PromptDoubleOptions(vbCrLf & "DS> Point Elevation:")
										Dim PdrElev As PromptDoubleResult = ActEdt.GetDouble(PdoElev)
										' A cancelled elevation prompt leaves whatever elevation a
										' new SurveyPoint starts with.
										If PdrElev.Status = PromptStatus.OK Then SPnt.Elevation = PdrElev.Value
									End If
									' Get Point Description ...
									If MapDefault.PntPmtDes = True Then
										Dim PsoDesc As New PromptStringOptions(vbCrLf & "DS> Point Description:")
										Dim PsrDesc As PromptResult = ActEdt.GetString(PsoDesc)
										If PsrDesc.Status = PromptStatus.OK Then SPnt.RawDescription = PsrDesc.StringResult
									End If
									' Add Point ...
									Dim SPntList As New List(Of SurveyPoint) : SPnt.Point = Points.GetNext.ToString
									SPnt.Northing = PntIntOK.Y : SPnt.Easting = PntIntOK.X : SPntList.Add(SPnt)
									' Points.Add returns what it created, so a shorter result than
									' the input list means the point was not made.
									If Points.Add(SPntList, True, "").Count < SPntList.Count Then
										Call EchoString(ActEdt, "DS> Error Creating Point !!!", True)
									End If
								End If
							Else
								' Error Indicator ...
								Call EchoString(ActEdt, "DS> No Intersection Found !!!", True)
							End If
						End If
					End If
				End If
			End If
			' Ending Transaction ...
			TR.Commit()
		End Using
		' Erase Graphics ...
		Call DrawClear(ActEdt)

	End Sub
	''' <summary>
	''' Resets the label of every selected point, all within one transaction.
	''' </summary>
	Public Sub LabelReset()

		' Set command help string ...
		Call SetCommandHelp(ActEdt, "")
		Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
			' Get Selected Points ...
			Call EchoString(ActEdt, "DS> Select Points ...", True)
			Dim SPntList As List(Of SurveyPoint) = Points.SelectPoints("")
			If SPntList.Count > 0 Then
				For Each SPnt As SurveyPoint In SPntList
					Call Points.ResetLabel(SPnt)
				Next
			End If
			' End Transaction ...
			TR.Commit()
		End Using


	End Sub
	''' <summary>
	''' Orders the selected points into a chain by repeatedly jumping to the nearest unused point,
	''' starting from a pick, then draws an aligned dimension between each consecutive pair.
	''' </summary>
	Public Sub LabelNear()

		' Set command help string ...
		Call SetCommandHelp(ActEdt, "")

		' Select Points ...
		Dim SPntList As List(Of SurveyPoint) = Points.SelectPoints("")

		' Check Objects ...
		If SPntList.Count <= 0 Then Return


		' Get Next Nearest Point List ...
		Dim PntStart As Point3d, PntBreak As Boolean = False
		' The picked start point only seeds the search and never joins the chain.
		Dim PntList As New List(Of Point3d)
		Dim PpoNear As New PromptPointOptions(vbCrLf & "DS> Pick Near Starting Point: ")
		Dim PrsPnt As PromptPointResult = ActEdt.GetPoint(PpoNear)
		If Not PrsPnt.Status = PromptStatus.OK Then
			Return
		Else
			PntStart = PrsPnt.Value
		End If


		' Holds indexes already chained so each point is visited once; Contains makes each pass
		' scan this list.
		Dim LstUsed As New List(Of Integer)
		Do Until PntBreak = True
			' The best distance restarts at MaxValue every pass so any unused point can win;
			' strict less-than keeps the earlier point on ties.
			Dim PntIndex As Integer = -1, DisStart As Double = Double.MaxValue, Pnt3d As Point3d
			For Ctr As Integer = 0 To SPntList.Count - 1
				If LstUsed.Contains(Ctr) = False Then
					Dim SPnt As SurveyPoint = SPntList.Item(Ctr)
					Dim DisTemp As Double = SupExtPoint3d.DistanceTo(PntStart, SPnt.Location, False)
					If DisTemp < DisStart Then
						Pnt3d = SPnt.Location
						PntIndex = Ctr
						DisStart = DisTemp
					End If
				End If
			Next
			' PntIndex stays -1 only when every point is used, which ends the loop. Example: start
			' (0,0) with A(5,0), B(1,0), C(10,0) gives B, A, C.
			If PntIndex > -1 Then
				LstUsed.Add(PntIndex)
				PntList.Add(Pnt3d)
				PntStart = Pnt3d
			Else
				PntBreak = True
			End If
		Loop


		' Check Point List ...
		If PntList.Count <= 1 Then Return

		' Write Dimension and Text Entities ...
		Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
			' Get Model Space for Write ...
			Dim BTR As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
			' Add Dimension Entities ...
			For Ctr As Integer = 0 To PntList.Count - 2
				Dim NxtCtr As Integer = Ctr + 1
				Dim AliDim As AlignedDimension = AddDimAli(BTR, PntList(Ctr), PntList(NxtCtr), "")
				' Both extension lines are suppressed, and text is aligned with the dimension line
				' instead of being forced horizontal inside or outside.
				AliDim.Dimse1 = True : AliDim.Dimse2 = True : AliDim.Dimtih = False : AliDim.Dimtoh = False
			Next
			' Ending Transaction ...
			TR.Commit()
		End Using
	End Sub
	''' <summary>
	''' Echoes number, northing, easting, elevation and full description for each selected point.
	''' </summary>
	Public Sub List()

		' Set command help string ...
		Call SetCommandHelp(ActEdt, "")
		' FmtStr takes its decimal places from the LUPREC system variable, so output matches the
		' drawing's linear precision.
		Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
			' Selecting Points ...
			Dim SPntList As List(Of SurveyPoint) = Points.SelectPoints("")
			If SPntList.Count > 0 Then
				' Get Format String ...
				Dim FmtStr As String = CStr(GenFormat.FormatStr(CInt(Core.Application.GetSystemVariable("LUPREC")), True))
				' Location Expanded Table ...
				For Each SPnt As SurveyPoint In SPntList
					Dim StrMsg As String = String.Format("{0}  {1}  {2}  {3}  {4}", _
					 SPnt.Point, SPnt.Northing.ToString(FmtStr), SPnt.Easting.ToString(FmtStr), SPnt.Elevation.ToString(FmtStr), SPnt.FullDescription)
					Call EchoString(ActEdt, StrMsg, True)
				Next
			End If
			' End Transaction ...
			TR.Commit()
		End Using


	End Sub
	''' <summary>
	''' Walks along the bearing from a begin point toward an end point and, at each entered
	''' distance, creates optional points perpendicular to the line on either side.
	''' </summary>
	Public Sub Offset()

		' Set Command Help String ...
		Call SetCommandHelp(ActEdt, "")
		Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
			' Get Begin Point ...
			Dim PLoc As Points.PickPoint = Points.SelectPoint("DS> Begin Point:", Nothing)
			If PLoc.ValPik Then
				' Get End Point ...
				Dim PXyz As Points.PickPoint = Points.SelectPoint("DS> Ending Point:", PLoc.PntLoc)
				If PXyz.ValPik Then
					' Radial fixes the direction for every station in the loop; the slope,
					' horizontal and vertical values are only echoed.
					Dim Radial As Double = Azimuth(PLoc.PntLoc, PXyz.PntLoc)
					Dim Slope As Double = Distance(PLoc.PntLoc, PXyz.PntLoc, True)
					Dim Horiz As Double = Distance(PLoc.PntLoc, PXyz.PntLoc, False)
					Dim Vertic As Double = PXyz.PntLoc.Z - PLoc.PntLoc.Z
					Call EchoString(ActEdt, "(" & PLoc.PntNam & ">" & PXyz.PntNam & ")  S:" & Slope.ToString("0.000") & "  H:" & Horiz.ToString("0.000") & "  V:" & Vertic.ToString("0.000"), True)
					' Get Offsets ...
					Dim NewPnt As New List(Of SurveyPoint)
					Dim PntBrk As Boolean = False
					Call DrawClear(ActEdt)
					Do
						' Get Horizontal Distance ...
						Dim PdsUsr As New PromptDistanceOptions(vbCrLf & "DS> Horizontal Distance:")
						' AllowNone lets a bare Enter return a non-OK status, which ends the
						' station loop.
						PdsUsr.AllowNone = True : PdsUsr.UseBasePoint = True : PdsUsr.BasePoint = PLoc.PntLoc
						Dim PdvElv As PromptDoubleResult = ActEdt.GetDistance(PdsUsr)
						If PdvElv.Status = PromptStatus.OK Then
							Dim NewLoc As Point3d = PntPolar(PLoc.PntLoc, Radial, PdvElv.Value, Double.MinValue)
							Call GrDraw(PLoc.PntLoc, NewLoc, -1, False)
							' BlkLoc is the bearing back toward the begin point; adding 90 and 270
							' gives the two perpendicular directions.
							Dim BlkLoc As Double = Azimuth(NewLoc, PLoc.PntLoc)
							Call GrMarker(NewLoc, -1)
							Call GrArrow(NewLoc, BlkLoc + 90, -1)
							' Prompt for Left Offset ...
							Dim PdsOfs As New PromptDistanceOptions(vbCrLf & "DS> Left Offset:")
							PdsOfs.AllowNone = True : PdsOfs.UseBasePoint = True : PdsOfs.BasePoint = NewLoc
							Dim PdsVltOfs As PromptDoubleResult = ActEdt.GetDistance(PdsOfs)
							If PdsVltOfs.Status = PromptStatus.OK Then
								Dim NrtOfs As Point3d = PntPolar(NewLoc, BlkLoc + 90, PdsVltOfs.Value, Double.MinValue)
								Dim SptOfs As New SurveyPoint
								SptOfs.Point = "<Auto>" : SptOfs.Northing = NrtOfs.Y : SptOfs.Easting = NrtOfs.X
								' Offset points take the station's elevation, carry an automatic
								' number and an empty description, and are shown as dots until
								' committed.
								SptOfs.Elevation = NewLoc.Z : SptOfs.RawDescription = "" : Call DrawDot(ActEdt, SptOfs.Location, 10)
								NewPnt.Add(SptOfs)
							End If
							' Prompt for Right Offset ...
							Call GrMarker(NewLoc, -1) : Call GrArrow(NewLoc, BlkLoc + 90, -1)
							Call GrMarker(NewLoc, -1) : Call GrArrow(NewLoc, BlkLoc + 270, -1)
							Dim PdsMrk As New PromptDistanceOptions(vbCrLf & "DS> Right Offset:")
							PdsMrk.AllowNone = True : PdsMrk.UseBasePoint = True : PdsMrk.BasePoint = NewLoc
							Dim PdsVltMrk As PromptDoubleResult = ActEdt.GetDistance(PdsMrk)
							If PdsVltMrk.Status = PromptStatus.OK Then
								Dim NrtMrk As Point3d = PntPolar(NewLoc, BlkLoc + 270, PdsVltMrk.Value, Double.MinValue)
								Dim SptMrk As New SurveyPoint
								SptMrk.Point = "<Auto>" : SptMrk.Northing = NrtMrk.Y : SptMrk.Easting = NrtMrk.X
								SptMrk.Elevation = NewLoc.Z : SptMrk.RawDescription = "" : Call DrawDot(ActEdt, SptMrk.Location, 10)
								NewPnt.Add(SptMrk)
							End If
							Call GrMarker(NewLoc, -1) : Call GrArrow(NewLoc, BlkLoc + 270, -1)
							Call GrDraw(PLoc.PntLoc, NewLoc, -1, False)
						Else
							PntBrk = True
						End If
					Loop Until PntBrk = True
					' Station graphics are cleared before the collected points are written; an
					' empty list yields no error message because zero is not less than zero.
					Call DrawClear(ActEdt)
					' Create New Points ...
					If Points.Add(NewPnt, True, "").Count < NewPnt.Count Then
						Call EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)
					End If
				End If
			End If
			' End Transaction ...
			TR.Commit()
		End Using


	End Sub
	''' <summary>
	''' Places points along the begin-to-end bearing at entered horizontal distances, interpolating
	''' elevation along the grade.
	''' </summary>
	Public Sub OnLine()

		Call DrawClear(ActEdt)
		' Set command help string ...
		Call SetCommandHelp(ActEdt, "")
		Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
			' Get Begin Point ...
			Dim PLoc As Points.PickPoint = Points.SelectPoint("DS> Begin Point:", Nothing)
			If PLoc.ValPik Then
				' Get End Point ...
				Dim PXyz As Points.PickPoint = Points.SelectPoint("DS> Ending Point:", PLoc.PntLoc)
				If PXyz.ValPik Then
					Dim Radial As Double = Azimuth(PLoc.PntLoc, PXyz.PntLoc)
					Dim Slope As Double = Distance(PLoc.PntLoc, PXyz.PntLoc, True)
					Dim Horiz As Double = Distance(PLoc.PntLoc, PXyz.PntLoc, False)
					Dim Vertic As Double = PXyz.PntLoc.Z - PLoc.PntLoc.Z
					Call EchoString(ActEdt, "(" & PLoc.PntNam & ">" & PXyz.PntNam & ")  S:" & Slope.ToString("0.000") & "  H:" & Horiz.ToString("0.000") & "  V:" & Vertic.ToString("0.000"), True)
					' Draw Main Elements ...
					Call DrawLine(ActEdt, PLoc.PntLoc, PXyz.PntLoc, 7)
					Call DrawTriangle(ActEdt, PLoc.PntLoc, 8)
					Call DrawArrow(ActEdt, PXyz.PntLoc, Radial, 8)
					' Get Next Points ...
					Dim NewPnt As New List(Of SurveyPoint)
					Dim PntBrk As Boolean = False
					Do
						' Get Horizontal Distance ...
						Dim PdsUsr As New PromptDistanceOptions(vbCrLf & "DS> Horizontal Distance:")
						' The distance base point is the begin point dropped to zero elevation.
						PdsUsr.AllowNone = True : PdsUsr.UseBasePoint = True : PdsUsr.BasePoint = New Point3d(PLoc.PntLoc.X, PLoc.PntLoc.Y, 0)
						Dim PdvElv As PromptDoubleResult = ActEdt.GetDistance(PdsUsr)
						If PdvElv.Status = PromptStatus.OK Then
							Dim NewLoc As Point3d = PntPolar(PLoc.PntLoc, Radial, PdvElv.Value, Double.MinValue)
							Dim SPnt As New SurveyPoint
							SPnt.Point = "<Auto>" : SPnt.Northing = NewLoc.Y : SPnt.Easting = NewLoc.X
							SPnt.Elevation = NewLoc.Z + Vertic * (PdvElv.Value / Horiz) : SPnt.RawDescription = PLoc.PntNam & ":" & PXyz.PntNam & "@" & PdvElv.Value.ToString("0.00")
							' UpdateScreen makes each dot appear before the next prompt.
							Call DrawDot(ActEdt, SPnt.Location, 8) : ActEdt.UpdateScreen() : NewPnt.Add(SPnt)
						Else
							PntBrk = True
						End If
					Loop Until PntBrk = True
					' Create New Points ...
					If Points.Add(NewPnt, True, "").Count < NewPnt.Count Then
						Call EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)
					End If
				End If
			End If
			' End Transaction ...
			TR.Commit()
		End Using
		' Clear Graphic ...
		Call DrawClear(ActEdt)


	End Sub
	''' <summary>
	''' Creates a point at the end point's location whose elevation is raised from the begin point
	''' by a percent slope over the horizontal distance.
	''' </summary>
	Public Sub OnSlope()

		' Set Command Help String ...
		Call SetCommandHelp(ActEdt, "")
		' Starting Transaction ...
		Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
			' Get Begin Point ...
			Dim PLoc As Points.PickPoint = Points.SelectPoint("DS> Begin Point:", Nothing)
			If PLoc.ValPik Then
				' Get End Point ...
				Dim PXyz As Points.PickPoint = Points.SelectPoint("DS> Ending Point:", PLoc.PntLoc)
				If PXyz.ValPik Then
					' Draw Line and Arrow ...
					Call DrawLine(ActEdt, PLoc.PntLoc, PXyz.PntLoc, 4)
					Call DrawArrow(ActEdt, PLoc.PntLoc.HalfWayTo(PXyz.PntLoc), Azimuth(PLoc.PntLoc, PXyz.PntLoc), 7)
					Call DrawDot(ActEdt, PXyz.PntLoc, 5)
					' Get Perpendicular Slope ...
					Dim PdoSlp As New PromptDoubleOptions(vbCrLf & "DS> Percent Slope:")
					PdoSlp.AllowZero = False
					' The default slope is read from the registry, falling back to 10, and zero is
					' refused as an answer.
					PdoSlp.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "PerSlp", 10.0))
					Dim PdrSlp As PromptDoubleResult = ActEdt.GetDouble(PdoSlp)
					If PdrSlp.Status = PromptStatus.OK Then
						' Save Slope for Next Run ...
						Call GenRegistry.RegPutValue("MapWorks", "AppGenSet", "PerSlp", PdrSlp.Value)
						' Get New Point Location ...
						Dim Horiz As Double = Distance(PLoc.PntLoc, PXyz.PntLoc, False)
						Dim SptLoc As New SurveyPoint() With {.Point = "<Auto>", .Location = PXyz.PntLoc}
						' Elevation is begin Z plus Horiz times slope over 100: for Horiz 40 and 5
						' percent that is 2 above the begin point; a negative slope lowers it.
						SptLoc.Location.SetElevAbsolute(PLoc.PntLoc.Z + Horiz * (PdrSlp.Value / 100.0))
						' A one-item list is built because Points.Add takes a list.
						Dim NptLst As New List(Of SurveyPoint)(New SurveyPoint() {SptLoc})
						If Points.Add(NptLst, True, "").Count < NptLst.Count Then
							Call EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)
						End If
					End If
				End If
			End If
			' End Transaction ...
			TR.Commit()
		End Using
		' Clear Screen ...
		Call DrawClear(ActEdt)


	End Sub


	#End Region
	End Module
