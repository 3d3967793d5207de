' Builds a new surface from the surfaces listed in the active drawing. With one surface selected,
' Factor applies an arithmetic operator and value to every elevation of a grid or TIN surface: it
' exports the surface, edits the file and imports it again. With several selected, their
' elevations are combined point by point using the chosen method, either by sampling all of them
' on a regular grid written as an ASCII grid file, or by merging their vertices into a new TIN.
' Selection changes switch the option list between these two modes, and the output type, grid size
' and method are saved to the registry on FormClosing and restored on Load.
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp

Public Class SurMultiProc
	''' <summary>
	''' Registry subkey and help topic key, shared by Load, FormClosing and ShoHlp.
	''' </summary>
	Private ObjKey As String = "SurMulPrc"
	''' <summary>
	''' Maps each listed surface name to its type as returned by GetNameDict; FillSurfaceList
	''' replaces it and the single-selection branch reads it.
	''' </summary>
	Private RefDic As Dictionary(Of String, String) = New Dictionary(Of String, String)
	Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
		' Counted first: a single-surface result refills the list, which clears the selection.
		Dim SelCnt As Integer = SurLst.SelectedItems.Count
		If SurLst.SelectedItems.Count = 0 Then
			MsgBox("Error: No Surfaces Selected", vbExclamation, Me.Text)
		ElseIf SurLst.SelectedItems.Count = 1 Then
			Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
				' The first character of the option text is the operator, e.g. "* (Multiply)"
				' gives "*"; with the default value -1.0 this flips the sign of every elevation.
				' The list is refilled only when Factor reports success, and the transaction is
				' committed either way.
				If Factor(SurLst.Text, NewNam.Text, FacOpt.Text.Substring(0, 1), FacVal.Text) Then
					FillSurfaceList()
					NewNam.Text = DateTimeKey(Nothing)
				End If
				Trans.Commit()
			End Using
		ElseIf SurLst.SelectedItems.Count > 1 Then
			If OutGrd.Checked = True Then
				Dim GetTim As Date = Now
				EchoString(ActEdt, "DS> Creating GridSurface ... ", False)
				DoEvents()
				Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
					Dim FirPnt As Point2d = New Point2d ' Grid Cell First Point Used In Dictionary Key
					Dim CelExt As Extents3d = New Extents3d ' Grid Cell Extent Used In Determining All Dictionary Keys
					For Each SurNam As String In SurLst.SelectedItems
						' Each surface's statistics supply its easting and northing bounds, which
						' widen CelExt until it covers every selected surface.
						Dim SurDic As Dictionary(Of String, String) = GetStatDict(Surfaces.GetObjectId(SurNam), False)
						Dim MinPnt As New Point3d(SurDic("MinEasting"), SurDic("MinNorthing"), 0)
						Dim MaxPnt As New Point3d(SurDic("MaxEasting"), SurDic("MaxNorthing"), 0)
						CelExt.AddPoint(MinPnt)
						CelExt.AddPoint(MaxPnt)
					Next
					Dim GrdSpc As Double = GenStrings.ToDouble(GrdSiz.Text)
					' RoundBy snaps each edge to the cell size, with the spacing passed positive
					' for top and right and negative for left and bottom.
					Dim GrdTop As Double = RoundBy(UpperLeft(CelExt, False).Y, GrdSpc)
					Dim GrdLft As Double = RoundBy(UpperLeft(CelExt, False).X, -GrdSpc)
					Dim GrdBot As Double = RoundBy(LowerRight(CelExt, False).Y, -GrdSpc)
					Dim GrdRgt As Double = RoundBy(LowerRight(CelExt, False).X, GrdSpc)
					' Counts nodes including both edges, e.g. top 105, bottom 90, spacing 5 gives
					' 15 / 5 + 1 = 4 rows; Fix truncates a non-whole quotient.
					Dim NumRow As Integer = CInt(Fix((GrdTop - GrdBot) / GrdSpc) + 1)
					Dim NumCol As Integer = CInt(Fix((GrdRgt - GrdLft) / GrdSpc) + 1)
					' Keyed by node position, holding one elevation per surface that covers that
					' node; a node no surface covers never gets a key.
					Dim GrdDic As Dictionary(Of Point2d, List(Of Double)) = New Dictionary(Of Point2d, List(Of Double))
					For Each SurNam As String In SurLst.SelectedItems
						Dim GrdPts As List(Of Point3d) = New List(Of Point3d)
						For RowNum As Integer = 0 To NumRow - 1
							For ColNum As Integer = 0 To NumCol - 1
								Dim YPos As Double = GrdTop - GrdSpc * RowNum
								Dim XPos As Double = GrdLft + GrdSpc * ColNum
								Dim Elev As Double = ElevAtPoint(New Point3d(XPos, YPos, 0), SurNam)
								' Values at or below -9999 are treated as no data and are not
								' added.
								If Elev > -9999.0 Then ' If The Elevation Is Valid Then
									FirPnt = New Point2d(XPos, YPos)
									If Not GrdDic.ContainsKey(FirPnt) Then GrdDic.Add(FirPnt, New List(Of Double))
									GrdDic(FirPnt).Add(Elev)
								End If
							Next
						Next
					Next
					Dim GrdElv As List(Of Double) = New List(Of Double)
					Dim TmpFil As String = System.IO.Path.GetTempPath + "GridFile.asc"
					' The header follows the ESRI ASCII grid layout, and its nodata value matches
					' the test on sampled elevations.
					Using AscFil As New System.IO.StreamWriter(TmpFil, False, System.Text.Encoding.Default)
						AscFil.WriteLine("ncols " & NumCol)
						AscFil.WriteLine("nrows " & NumRow)
						AscFil.WriteLine("xllcorner " & GrdLft)
						AscFil.WriteLine("yllcorner " & GrdBot)
						AscFil.WriteLine("cellsize " & GrdSpc)
						AscFil.WriteLine("nodata_value " & "-9999.0")
						' Rows run from GrdTop downward, so the northernmost row is written first;
						' the positions use the same formulas as the sampling loop, so the Point2d
						' keys match exactly.
						For RowNum As Integer = 0 To NumRow - 1
							For ColNum As Integer = 0 To NumCol - 1
								Dim YPos As Double = GrdTop - GrdSpc * RowNum
								Dim XPos As Double = GrdLft + GrdSpc * ColNum
								FirPnt = New Point2d(XPos, YPos)
								Dim NewElv As Double
								If GrdDic.ContainsKey(FirPnt) Then
									GrdElv = GrdDic(FirPnt)
									' The method is chosen by its option text, which must be one
									' of the five names added for multi-surface mode.
									Select Case FacOpt.Text
										Case "Average" : NewElv = GenDouble.Average(GrdElv)
										Case "Minimum" : NewElv = GenDouble.Minimum(GrdElv)
										Case "Maximum" : NewElv = GenDouble.Maximum(GrdElv)
										Case "Median" : NewElv = Median(GrdElv)
										Case "Total" : NewElv = GenDouble.Total(GrdElv)
									End Select
								Else
									' A node with no valid sample from any surface is written as
									' no data.
									NewElv = -9999.0
								End If
								' Values use three decimals, e.g. no data becomes "-9999.000"; a
								' space separates columns, with none after the last.
								AscFil.Write(NewElv.ToString("0.000"))
								AscFil.Write(IIf(ColNum < NumCol - 1, " ", ""))
							Next
							AscFil.WriteLine("")
						Next
						AscFil.Close()
					End Using
					If Not ImportSurface(TmpFil, NewNam.Text) Then
						MsgBox("Error Importing Surface", vbExclamation, Me.Text)
					End If
					' The temporary grid file is left on disk while a debugger is attached.
					If Not System.Diagnostics.Debugger.IsAttached Then
						System.IO.File.Delete(TmpFil)
					End If
					Trans.Commit()
				End Using
				EchoString(ActEdt, "DS> Creating GridSurface ... " & Now.Subtract(GetTim).TotalSeconds.ToString("0.000 Seconds"), True)
				DoEvents()
			ElseIf OutTin.Checked = True Then
				Dim GetTim As Date = Now
				Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
					ModelSpace(ActDbs, OpenMode.ForWrite)
					Dim AllPnt As List(Of Point2d) = New List(Of Point2d)
					Dim SurDic As Dictionary(Of String, List(Of Point3d)) = New Dictionary(Of String, List(Of Point3d))
					Dim ElvDic As Dictionary(Of Point2d, List(Of Double)) = New Dictionary(Of Point2d, List(Of Double))
					SetStatus(ActEdt, "Collecting Points")
					DoEvents()
					For Each SurNam As String In SurLst.SelectedItems
						Dim AllPts As List(Of Point3d) = Surfaces.Points.AllPoints(SurNam)
						' Sorting with Point3dByXY lets BinaryIndex search each surface's vertices
						' later.
						AllPts.Sort(AddressOf Point3dByXY)
						SurDic.Add(SurNam, AllPts)
						For Each Allp As Point3d In AllPts
							AllPnt.Add(New Point2d(Allp.X, Allp.Y))
						Next
					Next
					' Duplicate XY positions across surfaces are purged, so each distinct position
					' gets one key in ElvDic.
					SupExtPoint2d.PurgeDups(AllPnt, False)
					For Each XY As Point2d In AllPnt
						If Not ElvDic.ContainsKey(XY) Then ElvDic.Add(XY, New List(Of Double))
					Next
					AllPnt.Clear()
					For Each SurNam As String In SurLst.SelectedItems
						Dim AddPts As List(Of Point3d) = New List(Of Point3d)
						Dim SurPts As List(Of Point3d) = SurDic(SurNam)
						For Each ElvPnt As KeyValuePair(Of Point2d, List(Of Double)) In ElvDic
							' Where this surface has a vertex at exactly that XY, its Z is used
							' directly; other positions are gathered and elevated from this
							' surface in a single call.
							Dim FndXYZ As Integer = BinaryIndex(SurPts, ElvPnt.Key.To3D)
							If FndXYZ > -1 Then
								ElvPnt.Value.Add(SurPts(FndXYZ).Z)
							Else
								AddPts.Add(ElvPnt.Key.To3D)
							End If
						Next
						ElevatePoints(AddPts, SurNam)
						For Each NewPnt As Point3d In AddPts
							' The lookup by To2d relies on ElevatePoints keeping each point's X
							' and Y unchanged.
							ElvDic(NewPnt.To2d).Add(NewPnt.Z)
						Next
					Next
					Dim NewElv As Double = 0.0
					Dim AllPts2 As List(Of Point3d) = New List(Of Point3d)
					SetStatus(ActEdt, "Determining Values")
					DoEvents()
					For Each ElvPnt As KeyValuePair(Of Point2d, List(Of Double)) In ElvDic
						Dim ElvLst As List(Of Double) = ElvPnt.Value
						' Indexes follow the order the multi-surface options are added: 0 Average,
						' 1 Minimum, 2 Maximum, 3 Median, 4 Total.
						Select Case FacOpt.SelectedIndex
							Case 0 : NewElv = GenDouble.Average(ElvLst)
							Case 1 : NewElv = GenDouble.Minimum(ElvLst)
							Case 2 : NewElv = GenDouble.Maximum(ElvLst)
							Case 3 : NewElv = Median(ElvLst)
							Case 4 : NewElv = GenDouble.Total(ElvLst)
						End Select
						AllPts2.Add(New Point3d(ElvPnt.Key.X, ElvPnt.Key.Y, NewElv))
					Next
					SetStatus(ActEdt, "")
					DoEvents()
					' A TIN needs at least three points to form a triangle.
					If AllPts2.Count >= 3 Then
						EchoString(ActEdt, "DS> Creating TinSurface ... ", False)
						ActEdt.UpdateScreen()
						DoEvents()
						Dim TinSur As TinSurface = New TinSurface
						TinSur.SetPoints(AllPts2)
						TinSur.Build(True)
						TinSur.Description = FacOpt.Text & " Method"
						TinSur.SaveTin(NewNam.Text)
						EchoString(ActEdt, "DS> Creating TinSurface ... " & Now.Subtract(GetTim).TotalSeconds.ToString("0.000 Seconds"), True)
						DoEvents()
					Else
						EchoString(ActEdt, "DS> Insufficient Number of Points Found !!!", True)
					End If
					Trans.Commit()
				End Using
			End If
		End If
		' The form closes after any attempt with at least one surface selected, whatever the
		' outcome.
		If SelCnt > 0 Then
			Me.Close()
		Else
			MsgBox("No Surfaces Selected", vbExclamation, Me.Text)
		End If
	End Sub
	Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
		Me.Close()
	End Sub
	Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' Saved under MapWorks and ObjKey so Load restores them next time.
		RegPutValue("MapWorks", ObjKey, "OutGrd", OutGrd.Checked)
		RegPutValue("MapWorks", ObjKey, "OutTin", OutTin.Checked)
		RegPutValue("MapWorks", ObjKey, "GrdSiz", GrdSiz.Text)
		RegPutValue("MapWorks", ObjKey, "OutMth", FacOpt.Text)
	End Sub
	Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode.Equals(Keys.Escape) Then Me.Close()
	End Sub
	Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
		If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
		' The defaults apply when no value is stored: grid output, 5.0 spacing and the Minimum
		' method.
		OutGrd.Checked = CBool(RegGetValue("MapWorks", ObjKey, "OutGrd", True))
		OutTin.Checked = CBool(RegGetValue("MapWorks", ObjKey, "OutTin", False))
		GrdSiz.Text = CStr(RegGetValue("MapWorks", ObjKey, "GrdSiz", "5.0"))
		FacOpt.Text = CStr(RegGetValue("MapWorks", ObjKey, "OutMth", "Minimum"))
		' Called with nothing selected, so the multi-surface method list is loaded and the factor
		' value box is hidden before the list is filled.
		SurLst_SelectedIndexChanged(Nothing, Nothing)
		FillSurfaceList()
		Me.KeyPreview = True
		SurSel.Enabled = False
	End Sub
	Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		SurTyp.Width = SurLst.Width
	End Sub
	Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		' Accept stays disabled when the drawing has no surfaces to process.
		If SurLst.Items.Count = 0 Then
			MsgBox("Drawing Contains No Surfaces", vbExclamation, Me.Text)
			Accept.Enabled = False
		End If
	End Sub
	Private Sub OutMth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FacOpt.SelectedIndexChanged
		' A new default output name is generated each time the method changes.
		NewNam.Text = DateTimeKey(Nothing)
	End Sub
	Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
		ShowHelp(ActEdt, ObjKey)
	End Sub
	Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
		For Item As Integer = 0 To SurLst.Items.Count - 1
			SurLst.SetSelected(Item, True)
		Next
	End Sub
	Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
		For Item As Integer = 0 To SurLst.Items.Count - 1
			SurLst.SetSelected(Item, False)
		Next
	End Sub
	Private Sub SurLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SurLst.SelectedIndexChanged
		' One selection means factor mode. The output-type controls are disabled because Factor
		' re-imports the surface as the same type as its source.
		If SurLst.SelectedItems.Count = 1 Then
			FacOpt.Items.Clear()
			FacOpt.Items.Add("+ (Add)")
			FacOpt.Items.Add("- (Subtract)")
			FacOpt.Items.Add("* (Multiply)")
			FacOpt.Items.Add("/ (Divide)")
			FacOpt.Items.Add("^ (RaisePower)")
			FacOpt.Text = "* (Multiply)"
			FacVal.Visible = True
			FacVal.Enabled = True
			FacVal.Text = "-1.0"
			OutGrd.Enabled = False
			GrdLab.Enabled = False
			GrdSiz.Enabled = False
			OutTin.Enabled = False
			' Requires FillSurfaceList to have filled RefDic with the selected name.
			SurTyp.Text = RefDic(SurLst.Text)
		Else
			' Any other count, including zero, switches to the multi-surface methods.
			FacOpt.Items.Clear()
			FacOpt.Items.Add("Average")
			FacOpt.Items.Add("Minimum")
			FacOpt.Items.Add("Maximum")
			FacOpt.Items.Add("Median")
			FacOpt.Items.Add("Total")
			FacOpt.Text = "Minimum"
			FacVal.Visible = False
			FacVal.Enabled = False
			FacVal.Text = ""
			OutGrd.Enabled = True
			GrdLab.Enabled = True
			GrdSiz.Enabled = True
			OutTin.Enabled = True
			SurTyp.Text = "Multiple Selected"
		End If
	End Sub
	Private Sub SurSel_Click(sender As Object, e As EventArgs) Handles SurSel.Click
		' The form is hidden while the user picks a surface in the drawing, then shown again.
		FormHide(ActEdt, Me, False)
		Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
			Dim SurInf As SurfaceInfo = EditorSelect()
			For Item As Integer = 0 To SurLst.Items.Count - 1
				' Names are compared case-insensitively; only the first match is selected, and
				' existing selections are kept.
				If SurLst.Items.Item(Item).ToString.ToUpper = SurInf.SurNam.ToUpper Then
					SurLst.SetSelected(Item, True)
					Exit For
				End If
			Next
			Trans.Commit()
		End Using
		FormShow(ActEdt, Me, False)
	End Sub
	Private Function Factor(ByVal SurNam As String, ByVal TarNam As String, ByVal FacTyp As String, ByVal FacVal As Double) As Boolean
		Factor = False
		' This local dictionary shadows the field and is read fresh from the drawing.
		Dim RefDic As Dictionary(Of String, String) = GetNameDict()
		If RefDic.ContainsKey(SurNam) Then
			Select Case RefDic(SurNam)
				Case "GRID"
					' The grid is exported to a temporary file and read into a header and a
					' row-by-column array of cells.
					Dim TmpFil As String = IO.Path.GetTempPath + "tempfile.msg"
					Export(SurNam, TmpFil, 0)
					Dim NewHdr As GridSupport.GridHeader = New GridSupport.GridHeader
					Dim GrdEle(,) As Double = Nothing : ReadGridFile(TmpFil, NewHdr, GrdEle, False)
					Dim MinVal As Double = Double.MaxValue
					Dim MaxVal As Double = Double.MinValue
					For RowNum As Integer = 0 To NewHdr.NumRow - 1
						For ColNum As Integer = 0 To NewHdr.NumCol - 1
							Dim NewEle As Double = GrdEle(RowNum, ColNum)
							' Cells equal to the header's null value are kept unchanged. Min and
							' max cover only changed cells, so with no valid cell MinVal stays
							' Double.MaxValue.
							If Not NewEle.Equals(NewHdr.NulVal) Then
								Select Case FacTyp
									Case "+" : NewEle += FacVal
									Case "-" : NewEle -= FacVal
									Case "*" : NewEle *= FacVal
									' For example, "^" with 0.5 turns 4 into 2.
									Case "/" : NewEle /= FacVal
									Case "^" : NewEle = NewEle ^ FacVal
								End Select
								MinVal = Math.Min(MinVal, NewEle)
								MaxVal = Math.Max(MaxVal, NewEle)
							End If
							GrdEle(RowNum, ColNum) = NewEle
						Next
					Next
					NewHdr.ElvMin = MinVal
					NewHdr.ElvMax = MaxVal
					NewHdr.DatTim = Now
					' Overwrites the exported file at the same path, then imports it under the
					' target name.
					WriteGridFile(TmpFil, 0, NewHdr, GrdEle)
					ImportSurface(TmpFil, TarNam)
					Factor = True
				Case "TIN"
					Dim TmpFil As String = IO.Path.GetTempPath + "tempfile.xml"
					Export(SurNam, TmpFil, 0)
					Dim NewHdr As TinSupport.OldHeader = New TinSupport.OldHeader
					' These one-element arrays are passed to ReadTinFile, and the vertices it
					' leaves in NewPts are then edited.
					Dim NewPts(0) As Point3d : Dim NewTin(0) As TinSupport.TinTriangle : Dim NewEdg(0) As TinSupport.TinEdge
					ReadTinFile(TmpFil, NewHdr, NewEdg, NewTin, NewPts, False)
					Dim MinVal As Double = Double.MaxValue
					Dim MaxVal As Double = Double.MinValue
					' Every vertex is changed with no null check; edges and triangles are written
					' back as read, so only Z values differ.
					For NewPnt As Integer = 0 To NewPts.Length - 1
						Dim NewElv As Double = NewPts(NewPnt).Z
						Select Case FacTyp
							Case "+" : NewElv += FacVal
							Case "-" : NewElv -= FacVal
							Case "*" : NewElv *= FacVal
							Case "/" : NewElv /= FacVal
							Case "^" : NewElv = NewElv ^ FacVal
						End Select
						NewPts(NewPnt) = New Point3d(NewPts(NewPnt).X, NewPts(NewPnt).Y, NewElv)
						MinVal = Math.Min(MinVal, NewElv)
						MaxVal = Math.Max(MaxVal, NewElv)
					Next
					NewHdr.ElvMin = MinVal
					NewHdr.ElvMax = MaxVal
					NewHdr.DatTim = Now
					WriteTinFile(TmpFil, 0, NewHdr, NewEdg, NewTin, NewPts, Nothing)
					ImportSurface(TmpFil, TarNam)
					' Factor stays False when the name is not in the dictionary or its type is
					' neither GRID nor TIN.
					Factor = True
			End Select
		End If
	End Function
	Private Sub FillSurfaceList()
		' Clears the list, then refills it and RefDic from the drawing's current surfaces.
		SurLst.Items.Clear()
		Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
			RefDic = GetNameDict()
			For Each SurInf As KeyValuePair(Of String, String) In RefDic
				SurLst.Items.Add(SurInf.Key)
			Next
			Trans.Commit()
		End Using
		' Leaves no entry selected after the refill.
		SurLst.SelectedIndex = -1
	End Sub
End Class
