' Creates survey points from drawing objects the user picks, without duplicating points that
' already exist. ObjSel_Click fills OidLst through a filtered selection and enables Accept.
' Accept_Click then gathers candidate locations from those entities (vertex or segment points,
' curve end points, extent centres and/or pairwise intersections), drops duplicates and candidates
' near existing points, and numbers and describes each survey point before posting them all inside
' one transaction. Form settings are written to the registry under ObjKey when the form closes and
' read back on load, which also fills the starting number, surface list and group list.
Imports AcDbgd = Autodesk.AutoCAD.DatabaseServices
Imports AcEdgd = Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
'---------------------------------------------------
Public Class PntAddObjects
    '---------------------------------------------------
    Private OidLst As New List(Of AcDbgd.ObjectId)
    ''' <summary>
    ''' Registry subkey for the saved settings, also passed as the help topic key.
    ''' </summary>
    Private ObjKey As String = "PntAddObj"
    '---------------------------------------------------
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Start time, used for the elapsed-seconds echo once processing ends.
        Dim StaNow As Date = Now()
        Dim ErrMsg As String = String.Empty
        Dim ExclLst As New List(Of String)
        ' Exclusion list for auto-incremented description suffixes: spaces are stripped and the
        ' text is split on commas, so "5, 7" becomes {"5","7"}.
        If GenStrings.IsValid(DesExc.Text) Then
            DesExc.Text = GenStrings.StripSpaces(DesExc.Text)
            ExclLst = New List(Of String)(DesExc.Text.Split(","))
        End If
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing Specifications ... ",
                                False)
        GenSystem.DoEvents()
        'Process
        Using AcTrs As AcDbgd.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' If the starting number is already used, nothing is created; ErrMsg is set and the
            ' form stays open.
            If Not Points.GetNumbers.Contains(GenStrings.ToInteger(BegNum.Text)) Then
                Dim BasPnt3ds As New List(Of Point3d)
                Dim AllPnt3ds As New List(Of Point3d)
                ' Existing point locations feed the proximity check below; accepted candidates are
                ' appended to this list too.
                Dim AllLst As List(Of SurveyPoint) = Points.GetAll
                For Each ThsPnt As SurveyPoint In AllLst
                    AllPnt3ds.Add(ThsPnt.Location)
                Next
                ' Minimum separation from existing points; zero or less turns off the distance
                ' test, leaving only exact matches rejected.
                Dim UseDis As Double = GenStrings.ToDouble(DisDis.Text)
                'Start
                If PtsAlo.Checked Then
                    For Each ThsOid As AcDbgd.ObjectId In OidLst
                        Dim ThsEnt As AcDbgd.Entity = ThsOid.GetObject(AcDbgd.OpenMode.ForRead)
                        If PrcVtx.Checked Then
                            Dim VtxVal As New PointParms
                            ' Target segment spacing comes from IntDis, and BalPts is passed along
                            ' with it.
                            VtxVal.TarSeg = GenStrings.ToDouble(IntDis.Text)
                            VtxVal.BalPts = BalPts.Checked
                            Dim ThsPnt3ds As List(Of Point3d) = SupExtEntity.Points(ThsEnt, VtxVal)
                            BasPnt3ds.AddRange(ThsPnt3ds.ToArray)
                        ElseIf PrcEnd.Checked Then
                            ' In end-point mode, entities that are not curves add no candidates.
                            Dim ThsCrv As AcDbgd.Curve = TryCast(ThsEnt, AcDbgd.Curve)
                            If ThsCrv IsNot Nothing Then
                                BasPnt3ds.Add(ThsCrv.StartPoint)
                                BasPnt3ds.Add(ThsCrv.EndPoint)
                            End If
                        ElseIf PrcGeo.Checked Then
                            ' One candidate per entity: the centre of its geometric extents.
                            BasPnt3ds.Add(SupExtExtents3d.Center(ThsEnt.GeometricExtents))
                        ElseIf PrcVtx.Checked Then
                            Dim ParVal As New PointParms
                            ParVal.TarSeg = GenStrings.ToDouble(IntDis.Text)
                            ParVal.BalPts = BalPts.Checked
                            Dim ThsPnt3ds As List(Of Point3d) = SupExtEntity.Points(ThsEnt, ParVal)
                            BasPnt3ds.AddRange(ThsPnt3ds.ToArray)
                        End If
                    Next
                End If
                ' Each pair of selected entities is tested in both orders, so the same
                ' intersection can be added twice; both entities must pass IsLinear.
                If PtsInt.Checked Then
                    For Each ThsOidOne As AcDbgd.ObjectId In OidLst
                        For Each ThsOidTwo As AcDbgd.ObjectId In OidLst
                            If Not ThsOidTwo.Equals(ThsOidOne) Then
                                Dim OneEnt As AcDbgd.Entity = ThsOidOne.GetObject(AcDbgd.OpenMode.ForRead)
                                Dim TwoEnt As AcDbgd.Entity = ThsOidTwo.GetObject(AcDbgd.OpenMode.ForRead)
                                If SupExtEntity.IsLinear(OneEnt) AndAlso SupExtEntity.IsLinear(TwoEnt) Then
                                    Dim ThsPnt3ds As List(Of Point3d) = SupExtEntity.IntersectPoints(OneEnt, TwoEnt)
                                    BasPnt3ds.AddRange(ThsPnt3ds.ToArray)
                                End If
                            End If
                        Next
                    Next
                End If
                SupExtEditor.SetStatus(SupExtEditor.ActEdt, "Purging Duplicates")
                GenSystem.DoEvents()
                ' Runs before numbering so that repeated candidates, such as intersections found
                ' from both orders, are handled before points are created.
                SupExtPoint3d.PurgeDups(BasPnt3ds, True)
                SupExtEditor.SetStatus(SupExtEditor.ActEdt, "")
                Dim DisPnt3ds As New List(Of Point3d)
                ' With no existing points, every purged candidate is kept and the distance test is
                ' skipped entirely.
                If AllPnt3ds.Count > 0 Then
                    For Each ThsPnt3d As Point3d In BasPnt3ds
                        If Not AllPnt3ds.Contains(ThsPnt3d) Then
                            Dim FndIt As Boolean = False
                            If UseDis > 0 Then
                                For Each ChkPnt3d As Point3d In AllPnt3ds
                                    If ExtMath.Distance(ThsPnt3d, ChkPnt3d, False) < UseDis Then
                                        FndIt = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If Not FndIt Then
                                DisPnt3ds.Add(ThsPnt3d)
                                ' Adding the accepted point to AllPnt3ds makes later candidates
                                ' within UseDis of it fail too; with UseDis 1.0, candidates at
                                ' (0,0) and (0.5,0) yield only the first.
                                AllPnt3ds.Add(ThsPnt3d)
                            End If
                        End If
                    Next
                Else
                    DisPnt3ds = BasPnt3ds
                End If
                Dim ForLst As New List(Of SurveyPoint)
                ' Numbers start at BegNum and step by IntNum: start 100, step 2 gives 100, 102,
                ' 104.
                Dim ThsNum As Integer = GenStrings.ToInteger(BegNum.Text)
                Dim UseDes As String = PntDes.Text
                ' A trailing "+" on the description turns on auto-increment of its last
                ' space-separated word; the "+" itself is removed first.
                Dim SufPlu As Boolean = PntDes.Text.EndsWith("+")
                If SufPlu Then UseDes = UseDes.Substring(0, UseDes.Length - 1)
                For Each ThsPnt3d As Point3d In DisPnt3ds
                    Dim ThsSvy As New SurveyPoint
                    ThsSvy.Point = ThsNum.ToString
                    ThsSvy.Location = ThsPnt3d
                    ' Blank elevation leaves the default; a number is used as is; any other text
                    ' is treated as a surface name from the PntElv list and sampled at the point.
                    If GenStrings.IsValid(PntElv.Text) Then
                        If IsNumeric(PntElv.Text) Then
                            ThsSvy.Elevation = PntElv.Text
                        Else
                            ThsSvy.Elevation = Surfaces.ElevAtPoint(ThsSvy.Location, PntElv.Text)
                        End If
                    End If
                    ThsSvy.RawDescription = UseDes
                    ThsSvy.FullDescription = UseDes
                    ForLst.Add(ThsSvy)
                    ThsNum = ThsNum + GenStrings.ToInteger(IntNum.Text)
                    If SufPlu Then
                        ' Example: "MH 5+" gives "MH 5" for the first point, then "MH 6"; if "6"
                        ' is excluded the next is "MH 7". A single-word description is never
                        ' changed.
                        Dim DesArr As New List(Of String)(UseDes.Split(" "))
                        If DesArr.Count > 1 Then
                            Dim ZerDes As String = DesArr(DesArr.Count - 1)
                            If IsNumeric(ZerDes) Then
                                ' The Do loop always advances at least once, then keeps stepping
                                ' while the value is in the exclusion list.
                                Do
                                    ZerDes = GenInteger.Add(GenStrings.ToInteger(ZerDes), 1).ToString
                                Loop Until Not ExclLst.Contains(ZerDes)
                                DesArr(DesArr.Count - 1) = ZerDes
                            Else
                                Do
                                    ' A non-numeric last word is read as spreadsheet column
                                    ' letters: "99" is appended to form a cell reference, its
                                    ' column index (Item2) is incremented and converted back to
                                    ' letters.
                                    ZerDes = GenExcelFunc.ColumnLetter(GenInteger.Add(GenExcelFunc.ExcelRowCol(ZerDes & "99").Item2, 1).ToString)
                                Loop Until Not ExclLst.Contains(ZerDes)
                                DesArr(DesArr.Count - 1) = ZerDes
                            End If
                        End If
                        UseDes = GenStrings.Joined(DesArr, " ")
                    End If
                Next
                ' An empty result only echoes a message; ErrMsg stays blank, so the form still
                ' closes.
                If ForLst.Count > 0 Then
                    SupExtEditor.SetStatus(SupExtEditor.ActEdt, "Posting Points")
                    GenSystem.DoEvents()
                    ' All points are posted in one call, into the group named in PntGrp.
                    Points.Add(ForLst, False, PntGrp.Text)
                    SupExtEditor.SetStatus(SupExtEditor.ActEdt, "")
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Qualifying Points Found !!!",
                                            True)
                    GenSystem.DoEvents()
                End If
            Else
                ErrMsg = "Specified Starting Point Exists"
            End If
            ' Committed on the error path as well, where nothing was added.
            AcTrs.Commit()
        End Using
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing Specifications ... " & Now.Subtract(StaNow).TotalSeconds.ToString("0.0000 Seconds"),
                                True)
        GenSystem.DoEvents()
        ' The form closes only when no error was recorded; otherwise the message shows and the
        ' user can change the starting number.
        If GenStrings.IsValid(ErrMsg) Then
            MsgBox(ErrMsg, vbExclamation, Text)
        Else
            Close()
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub ObjSel_Click(sender As Object, e As EventArgs) Handles ObjSel.Click
        ' The form is hidden during picking and shown again whatever the selection outcome.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Objects ...")
        Dim FilLst As New List(Of AcDbgd.TypedValue)
        ' DXF group code 0 filters by entity type name, restricting the selection to the listed
        ' types.
        FilLst.Add(New AcDbgd.TypedValue(0,
            "3DFACE,AECC_FEATURE_LINE,AECC_PARCEL_SEGMENT,ARC,INSERT,LINE,LWPOLYLINE,MLINE,POINT,POLYLINE,SPLINE"))
        Dim SelFil As New AcEdgd.SelectionFilter(FilLst.ToArray)
        Dim PmtRes As AcEdgd.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFil)
        If PmtRes.Status = AcEdgd.PromptStatus.OK Then
            ' A successful selection replaces the earlier one; a cancelled prompt leaves OidLst
            ' and Accept unchanged.
            OidLst = New List(Of AcDbgd.ObjectId)(PmtRes.Value.GetObjectIds)
            ObjRes.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
            Accept.Enabled = True
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
        Accept.Focus()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close, including the Close called from Accept, so the last used options
        ' are kept; PtsInt is not saved.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PtsAlo", PtsAlo.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcEnd", PrcEnd.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcVtx", PrcVtx.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcGeo", PrcGeo.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntDes", PntDes.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DesExc", DesExc.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntDis", IntDis.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DisDis", DisDis.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntNum", IntNum.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BalPts", BalPts.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ' Each setting falls back to the given default when nothing is stored yet.
        PtsAlo.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PtsAlo", True)
        PrcVtx.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcVtx", True)
        PrcEnd.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcEnd", False)
        PrcGeo.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcGeo", False)
        PntDes.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntDes", "")
        DesExc.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DesExc", "")
        IntDis.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "IntDis", "10.0")
        DisDis.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DisDis", "1.0")
        IntNum.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "IntNum", "1")
        BalPts.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "BalPts", True)
        ' Read-only transaction for the next free point number, surface names and point group
        ' names.
        Using AcTrs As AcDbgd.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            BegNum.Text = Points.GetNext.ToString
            PntElv.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict))
            Dim GrpLst As List(Of String) = Points.GroupNames
            If GrpLst.Count > 0 Then
                PntGrp.Items.AddRange(GrpLst.ToArray)
                ' The first group is preselected; with no groups the box is left empty.
                PntGrp.Text = PntGrp.Items(0)
            End If
            AcTrs.Commit()
        End Using
        ' Accept waits for an object selection, since OidLst is empty at load.
        Accept.Enabled = False
    End Sub

    ''' <summary>
    ''' Handles both mode options; the processing and spacing controls apply only when PtsAlo is
    ''' checked.
    ''' </summary>
    Private Sub PtsOpt_CheckedChanged(sender As Object, e As EventArgs) Handles PtsAlo.CheckedChanged, PtsInt.CheckedChanged
        PrcVtx.Enabled = PtsAlo.Checked
        PrcEnd.Enabled = PtsAlo.Checked
        PrcGeo.Enabled = PtsAlo.Checked
        IntDis.Enabled = PtsAlo.Checked
        IntLbl.Enabled = PtsAlo.Checked
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
End Class
'---------------------------------------------------
