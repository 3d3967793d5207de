' Turns selected lightweight polylines into a pipe network. SelObj_Click gathers the polylines and
' gives each one an attribute table, and Accept_Click cuts every polyline into straight pipes
' between consecutive vertices. The vertex positions are pooled and elevated from the chosen
' surface. Each pipe end then drops below that ground by a cover depth plus half the pipe size.
' Selection must happen before Accept, which refuses an empty list, and the form's settings
' persist in the registry between MainForm_Load and MainForm_FormClosing.
Imports DotNetSupp

Public Class NetConvGeom

    '===== Form Variables
    Private ObjKey As String = "NetCnvObj"
    ''' <summary>
    ''' Ids from the last successful selection, replaced wholesale on each new selection.
    ''' </summary>
    Private OidLst As New List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)
    ''' <summary>
    ''' Maps network names to ids and is used only to fill NetLst; Accept_Click declares a local of
    ''' the same name that hides it.
    ''' </summary>
    Private NetDic As New Dictionary(Of String, Autodesk.AutoCAD.DatabaseServices.ObjectId)
    ''' <summary>
    ''' Per-polyline field tables keyed by id; SelObj_Click gives every selected id an entry, which
    ''' Accept_Click relies on when it looks up depth and size.
    ''' </summary>
    Private DatDic As New Dictionary(Of Autodesk.AutoCAD.DatabaseServices.ObjectId, Dictionary(Of String, String))
    ''' <summary>
    ''' Maps pipe style names to ids; a name missing here leaves the style Null in Accept_Click.
    ''' </summary>
    Private StyDic As New Dictionary(Of String, Autodesk.AutoCAD.DatabaseServices.ObjectId)

    '===== Form Functions

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        Dim SkpFlg As Boolean = False
        If (OidLst.Count = 0) Then MsgBox("No Polylines Selected") : SkpFlg = True
        If (SkpFlg = True) Then Exit Sub

        ' Advances for every id, so it equals the id's position in OidLst and keys ObjDic.
        Dim ObjInd As Integer = 0
        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", OidLst.Count)
        Dim PntLst As New List(Of Autodesk.AutoCAD.Geometry.Point3d)
        Dim SegLst As New List(Of Segment)
        Dim ErsLst As New List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)
        Dim ObjDic As New Dictionary(Of Integer, Autodesk.AutoCAD.DatabaseServices.ObjectId)

        Using AcTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim BlkRcd As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord
            BlkRcd = SupExtDatabase.ActDbs.CurrentSpaceId.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
            For Each AcObjId As Autodesk.AutoCAD.DatabaseServices.ObjectId In OidLst
                Select Case (AcObjId.ObjectClass.DxfName)

                    Case "LWPOLYLINE"

                        Dim AcPly As Autodesk.AutoCAD.DatabaseServices.Polyline
                        AcPly = AcObjId.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                        ' Every vertex goes into one shared pool as a 2D position, so all points
                        ' can be elevated together after the loop.
                        For ObjVer As Integer = 0 To AcPly.NumberOfVertices - 1
                            Dim Vrt As Autodesk.AutoCAD.Geometry.Point2d = AcPly.GetPoint2dAt(ObjVer)
                            SupExtPoint3d.CheckAdd(PntLst, SupExtPoint2d.To3D(Vrt))
                        Next
                        ObjDic.Add(ObjInd, AcPly.ObjectId)
                        ' One straight segment per consecutive vertex pair, so N vertices give N-1
                        ' pipes and no closing segment is made; BegInd holds the polyline's index
                        ' and EndInd the segment's index within it.
                        For SegInd As Integer = 0 To AcPly.NumberOfVertices - 2
                            Dim Pnt1 As Autodesk.AutoCAD.Geometry.Point3d = AcPly.GetPoint3dAt(SegInd + 0)
                            Dim Pnt2 As Autodesk.AutoCAD.Geometry.Point3d = AcPly.GetPoint3dAt(SegInd + 1)
                            Dim Seg As New Segment(Pnt1, Pnt2)
                            Seg.BegInd = ObjInd : Seg.EndInd = SegInd : SegLst.Add(Seg)
                        Next

                End Select
                ' Every id is queued for erasure, whichever case of the Select it took.
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt) : ErsLst.Add(AcObjId) : ObjInd += 1
            Next
            ' The pool is sorted by XY before elevation, and the later IndexOf lookups match on 2D
            ' position only.
            PntLst.Sort(AddressOf SupExtPoint3d.Point3dByXY)
            Call Surfaces.ElevatePoints(PntLst, SurLst.Text)

            Dim NetDic As New Dictionary(Of String, NetStructure)
            Dim PipDic As New Dictionary(Of String, NetPipe)
            Dim Sty As Autodesk.AutoCAD.DatabaseServices.ObjectId = Autodesk.AutoCAD.DatabaseServices.ObjectId.Null
            If (StyDic.ContainsKey(StyLst.Text)) Then Sty = StyDic.Item(StyLst.Text)
            For Each Seg As Segment In SegLst
                ' Each segment end is replaced by the pool point at the same XY, which now carries
                ' the surface Z.
                Seg.BegPnt = PntLst.Item(SupExtPoint3d.IndexOf(PntLst, SupExtPoint3d.To2D(Seg.BegPnt)))
                Seg.EndPnt = PntLst.Item(SupExtPoint3d.IndexOf(PntLst, SupExtPoint3d.To2D(Seg.EndPnt)))

                ' Depth and size start from the form defaults and are overridden only by a valid
                ' value under the field picked in DepLst or SizLst.
                Dim ObjTbl As Dictionary(Of String, String) = DatDic.Item(ObjDic.Item(Seg.BegInd))
                Dim BegDep As Double = GenStrings.ToDouble(DepDef.Text)
                If (ObjTbl.ContainsKey(DepLst.Text)) Then If (GenStrings.IsValid(ObjTbl.Item(DepLst.Text))) Then BegDep = GenStrings.ToDouble(ObjTbl.Item(DepLst.Text))
                Dim BegSiz As Double = GenStrings.ToDouble(SizDef.Text)
                If (ObjTbl.ContainsKey(SizLst.Text)) Then If (GenStrings.IsValid(ObjTbl.Item(SizLst.Text))) Then BegSiz = GenStrings.ToDouble(ObjTbl.Item(SizLst.Text))

                ' Converts the pipe size to elevation units: UniVal 6 pairs with the m/mm labels
                ' set in MainForm_Load, giving 0.001, and anything else pairs with ft/in, giving
                ' 1/12.
                Dim FtoU As Double = 1.0
                If (Project.SystemDetails("").UniVal = 6) Then
                    FtoU = 0.001
                Else
                    FtoU = 1 / 12
                End If

                Dim Pip As New NetPipe
                ' The name is the polyline's id string, a dash, then the segment index; PipDic.Add
                ' throws if a name repeats.
                Pip.PipNam = SupExtObjectId.AsString(ObjDic.Item(Seg.BegInd)) & "-" & Seg.EndInd.ToString
                Pip.BegPnt = SupExtPoint3d.To2D(Seg.BegPnt)
                ' Invert is ground minus depth minus half the size; e.g. Z 100, depth 3, size 4 in
                ' gives 100 - 3 - 4/12/2 = 96.8333. Both ends use the same depth and size, so the
                ' pipe keeps a constant cover along the ground.
                Pip.BegElv = Seg.BegPnt.Z - BegDep - (BegSiz * FtoU / 2)
                Pip.EndPnt = SupExtPoint3d.To2D(Seg.EndPnt)
                Pip.EndElv = Seg.EndPnt.Z - BegDep - (BegSiz * FtoU / 2)
                Pip.PipMat = ""
                Pip.PipSiz = BegSiz
                PipDic.Add(Pip.PipNam, Pip)
            Next
            ' The structure dictionary is empty, so only pipes are passed in, under the network
            ' name typed or picked in NetLst.
            ComPipes.NetworkCreate(NetLst.Text, NetDic, PipDic, Autodesk.AutoCAD.DatabaseServices.ObjectId.Null, Sty)
            ' Erasure runs inside the transaction, so an exception before Commit leaves the Using
            ' to dispose it uncommitted and the erase is rolled back with everything else.
            If (DelSrc.Checked = True) Then SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, ErsLst)
            AcTrans.Commit()
        End Using
        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
        Me.Close()

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Written under the same keys that MainForm_Load reads back.
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DepDef", Me.DepDef.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "SizDef", Me.SizDef.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DelSrc", Me.DelSrc.Checked)
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If (SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True) Then Call DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If (System.Diagnostics.Debugger.IsAttached = False) Then Me.Text = "MapWorks " & Me.Text

        ' The defaults 3.00, 4.00 and unchecked apply when nothing has been stored yet.
        Me.DepDef.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DepDef", "3.00")
        Me.SizDef.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "SizDef", "4.00")
        Me.DelSrc.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DelSrc", False)

        If (Project.SystemDetails("").UniVal = 6) Then
            Me.DepUni.Text = "m"
            Me.SizUni.Text = "mm"
        Else
            Me.DepUni.Text = "ft"
            Me.SizUni.Text = "in"
        End If

        Using AcTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Me.SurLst.Items.AddRange(DotNetSupp.SupGenDictionary.KeyArray(Surfaces.GetNameDict))
            ' Without a surface the vertices cannot be elevated, so Accept stays disabled.
            If (Me.SurLst.Items.Count > 0) Then
                Me.SurLst.SelectedIndex = 0
            Else
                Me.Accept.Enabled = False
            End If

            Me.NetDic = ComPipes.NetworkDictionary
            For Each NetKvp As KeyValuePair(Of String, Autodesk.AutoCAD.DatabaseServices.ObjectId) In Me.NetDic
                Me.NetLst.Items.Add(NetKvp.Key)
            Next
            Me.NetLst.Text = DotNetSupp.GenDateTime.DateTimeKey(Nothing)   'set network name to a valid unique text

            Me.StyDic = ComPipes.NetworkStyles(0)   'get pipe styles
            For Each StyKvp As KeyValuePair(Of String, Autodesk.AutoCAD.DatabaseServices.ObjectId) In Me.StyDic
                Me.StyLst.Items.Add(StyKvp.Key)
            Next
            ' Standard is preselected when present; otherwise StyLst stays blank and Accept_Click
            ' passes a Null style.
            If (Me.StyDic.ContainsKey("Standard") = True) Then Me.StyLst.Text = "Standard"

            AcTrans.Commit()
        End Using

    End Sub

    Private Sub SelObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelObj.Click

        ' Hidden so the user can pick in the drawing; both exit paths below show the form again.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim SelCri As New List(Of Autodesk.AutoCAD.DatabaseServices.TypedValue)
        ' The filter admits only LWPOLYLINE entities, the only case Accept_Click converts.
        SelCri.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(Autodesk.AutoCAD.DatabaseServices.DxfCode.Start, "LWPOLYLINE"))
        Dim SelFil As New Autodesk.AutoCAD.EditorInput.SelectionFilter(SelCri.ToArray)
        Dim SelRes As Autodesk.AutoCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFil)

        ' On cancel or failure the previous selection and its tables stay as they were.
        If (SelRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK) Then SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False) : Exit Sub
        Me.OidLst = New List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)(SelRes.Value.GetObjectIds)
        Dim ModTim As Date = Now

        Dim FldLst As New List(Of String)
        Dim ObjFld1 As String = ""
        Dim ObjFld2 As String = ""
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & "Determining Data Fields ... ", False)
        GenSystem.DoEvents()
        Using AcTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            For Each ObjOid As Autodesk.AutoCAD.DatabaseServices.ObjectId In OidLst
                Dim NewTbl As New Dictionary(Of String, String)
                ' Item assignment adds or overwrites, so reselecting an object resets its table to
                ' empty.
                Me.DatDic.Item(ObjOid) = NewTbl
            Next

            AcTrans.Commit()
        End Using
        ' The field pickers are filled only when FldLst has names; otherwise both are disabled and
        ' the defaults apply to every pipe.
        If (FldLst.Count > 0) Then
            Me.DepLst.Items.AddRange(FldLst.ToArray)
            Me.SizLst.Items.AddRange(FldLst.ToArray)
            If (GenStrings.IsValid(ObjFld1)) Then Me.DepLst.Text = ObjFld1
            If (GenStrings.IsValid(ObjFld2)) Then Me.SizLst.Text = ObjFld2
        Else
            Me.DepLst.Enabled = False : Me.SizLst.Enabled = False
        End If
        ' Elapsed time since the selection, echoed with four decimals.
        Dim ScnTim As String = Now.Subtract(ModTim).TotalSeconds.ToString("0.0000 Seconds")
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & "Determining Data Fields ... " & ScnTim, True)
        GenSystem.DoEvents()

        ' Accept is re-enabled only if a surface exists, the same rule MainForm_Load applies.
        Me.ResStr.Text = "(" & OidLst.Count.ToString & ") Objects" : Me.Accept.Enabled = (Me.SurLst.Items.Count > 0)
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ' Opens help under the same key used for the registry settings.
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

End Class
