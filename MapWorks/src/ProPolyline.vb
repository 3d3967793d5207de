' Builds a profile drawing from a picked 3D polyline. On load the form restores its settings from
' the registry and fills the layer and alignment lists. Picking the path turns its vertices into
' (horizontal position, elevation) points and derives grid bounds from the intervals. Accept draws
' the grid and profile into a block named after the path's handle, then either refreshes existing
' inserts of that block or asks for a point to insert a new one. Settings are written back when
' the form closes.
Imports DotNetSupp.GenStrings
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Public Class ProPolyline

  ''' <summary>
  ''' Replaced by the displayed colour of the picked path and passed with the points to DrawView.
  ''' </summary>
  Private ObjCol As Long = 256
  Private ObjOid As ObjectId = ObjectId.Null
  Private ObjLtp As String = "Continuous"
  ''' <summary>
  ''' Each point holds a horizontal position (length along the path or alignment station) as X and
  ''' the vertex elevation as Y; refilled on every path pick.
  ''' </summary>
  Private ProPts As New List(Of Point2d)
  Private ObjKey As String = "ProFrmPln"
  ''' <summary>
  ''' Filled by the alignment list's selection handler and read only in the station-by-alignment
  ''' branch of PlnSel_Click.
  ''' </summary>
  Private AliInf As Alignments.AlignInfo = Nothing

  Private Sub AliNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged

    Using ActTrx As Transaction = ActDbs.TransactionManager.StartTransaction
      AliInf = Alignments.GetInfo(AliLst.Text)

      ActTrx.Commit()
    End Using

  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
    Close()
  End Sub

  Private Sub HorInt_Validated(sender As Object, e As EventArgs) Handles HorInt.Validated

    ' Before a path is picked the list is empty and indexing it would throw.
    If ProPts.Count = 0 Then Exit Sub

    ' The left bound uses the first point's X with the negated interval, while the right bound
    ' uses the last point's X with the positive interval.
    GrdLft.Text = RoundBy(ProPts(0).X, -GenStrings.ToInteger(HorInt.Text)).ToString("0.00")
    GrdRgt.Text = RoundBy(ProPts(ProPts.Count - 1).X, +GenStrings.ToInteger(HorInt.Text)).ToString("0.00")

  End Sub

  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    RegPutValue("MapWorks", "SecGenSet", "HorInt", HorInt.Text)
    RegPutValue("MapWorks", "SecGenSet", "VerInt", VerInt.Text)

    RegPutValue("MapWorks", "SecGenSet", "VerScl", VerScl.Text)

    RegPutValue("MapWorks", "SecGenSet", "GrdLay", GrdLay.Text)
    RegPutValue("MapWorks", "SecGenSet", "TxtLay", TxtLay.Text)
    RegPutValue("MapWorks", "SecGenSet", "TxtHgt", TxtHgt.Text)

    ' The two station options are stored under this form's own key, while the other settings go
    ' under the shared section key.
    RegPutValue("MapWorks", ObjKey, "StaAli", StaAli.Checked)
    RegPutValue("MapWorks", ObjKey, "StaPth", StaPth.Checked)

  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

    If Not Debugger.IsAttached Then Text = "MapWorks " & Text

    HorInt.Text = RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0")
    VerInt.Text = RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0")

    VerScl.Text = RegGetValue("MapWorks", "SecGenSet", "VerScl", "1.0")

    GrdLay.Text = RegGetValue("MapWorks", "SecGenSet", "GrdLay", "0")
    TxtLay.Text = RegGetValue("MapWorks", "SecGenSet", "TxtLay", "0")
    TxtHgt.Text = RegGetValue("MapWorks", "SecGenSet", "TxtHgt", "0.5")

    StaAli.Checked = RegGetValue("MapWorks", ObjKey, "StaAli", False)
    StaPth.Checked = RegGetValue("MapWorks", ObjKey, "StaPth", True)

    Using ActTrx As Transaction = ActDbs.TransactionManager.StartTransaction
      Dim AcBlkTblRcs As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

      Dim LayLst As List(Of String) = LayerList(ActDbs, False)

      GrdLay.Items.AddRange(LayLst.ToArray)
      TxtLay.Items.AddRange(LayLst.ToArray)

      Dim AliLst As List(Of String) = Alignments.GetList()

      ' Setting SelectedIndex to 0 raises the list's selection handler, so AliInf is filled before
      ' any path is picked.
      If AliLst.Count > 0 Then
        Me.AliLst.Items.AddRange(AliLst.ToArray)
        Me.AliLst.SelectedIndex = 0
        StaAli.Enabled = True
      Else
        Me.AliLst.Enabled = False
        StaPth.Checked = True
        StaAli.Enabled = False
      End If

      ActTrx.Commit()
    End Using

  End Sub

  Private Sub PlnSel_Click(sender As Object, e As EventArgs) Handles PlnSel.Click
    FormHide(ActEdt, Me, False)

    Dim AcPrsPrt As New PromptEntityOptions(vbLf & "DS> Select Profile Path:")
    AcPrsPrt.SetRejectMessage(vbLf & "DS> Selection Error !")
    AcPrsPrt.AddAllowedClass(GetType(Polyline3d), True)

    Dim AcEntRes As PromptEntityResult = ActEdt.GetEntity(AcPrsPrt)

    If AcEntRes.Status = PromptStatus.OK Then

      Using ActTrx As Transaction = ActDbs.TransactionManager.StartTransaction
        ProPts.Clear()

        ' The handle value is written in decimal and becomes the block name, so picking the same
        ' polyline again targets the same block; for example, handle 2A7 hex gives "679".
        ProNam.Text = AcEntRes.ObjectId.Handle.Value.ToString

        Dim Alg As Polyline3d = AcEntRes.ObjectId.GetObject(OpenMode.ForRead)

        GenFigures.GetData(Alg)

        ObjCol = ColorShown(Alg)
        ObjLtp = LtypeShown(Alg)

        If StaPth.Checked Then
          For Each Pnt3d As Point3d In SupExtCurve.Points(Alg, New PointParms(0))
            ' Length along the polyline from its start to this vertex becomes the profile's
            ' horizontal position.
            Dim Rng As Double = Alg.GetDistAtPoint(Pnt3d)

            ProPts.Add(New Point2d(X:=Rng, Y:=Pnt3d.Z))
          Next
        ElseIf StaAli.Checked Then
          For Each Pnt3d As Point3d In SupExtCurve.Points(Alg, New PointParms(0))
            Dim Sta As Double, Ofs As Double

            ' Station and offset come back through the last two arguments; only the station is
            ' kept.
            Alignments.StationOffset(AliInf.HorOid, Pnt3d.Y, Pnt3d.X, Sta, Ofs)

            ProPts.Add(New Point2d(X:=Sta, Y:=Pnt3d.Z))
          Next
        End If

        ' The elevation range comes from the polyline's extents, not from the collected points.
        ElvMin.Text = Format(Alg.GeometricExtents.MinPoint.Z, "0.00")
        ElvMax.Text = Format(Alg.GeometricExtents.MaxPoint.Z, "0.00")

        ' Programmatic text changes do not raise Validated, so both handlers are called directly
        ' to refresh the grid bounds.
        HorInt_Validated(Nothing, Nothing)
        VerInt_Validated(Nothing, Nothing)

        ObjOid = Alg.ObjectId

        Accept.Enabled = True

        ActTrx.Commit()
      End Using

    End If

    FormShow(ActEdt, Me, False)
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt, ObjKey)
  End Sub

  Private Sub VerInt_Validated(sender As Object, e As EventArgs) Handles VerInt.Validated

    GrdTop.Text = RoundBy(ToDouble(ElvMax.Text), +GenStrings.ToInteger(VerInt.Text)).ToString("0.00")
    GrdBot.Text = RoundBy(ToDouble(ElvMin.Text), -GenStrings.ToInteger(VerInt.Text)).ToString("0.00")

  End Sub

  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
    Using ActTrx As Transaction = ActDbs.TransactionManager.StartTransaction
      BlockAudit(ActDbs)

      Dim ProNam As String = Me.ProNam.Text

      ' The bounds are read back from the text boxes, so any manual edits to them are honoured.
      Dim GrdMin As New Point3d(ToDouble(GrdLft.Text), ToDouble(GrdBot.Text), 0)
      Dim GrdMax As New Point3d(ToDouble(GrdRgt.Text), ToDouble(GrdTop.Text), 0)

      ' Drawing runs in this sequence: set the block and vertical scale, set layers and text
      ' height, draw the grid with both intervals, then draw the profile line.
      DrawInit(ProNam, ToDouble(VerScl.Text))
      DrawSetParms(GrdLay.Text, TxtLay.Text, ToDouble(TxtHgt.Text))
      DrawGrid(ProNam, GrdMin, GrdMax, New Point3d(ToDouble(HorInt.Text), ToDouble(VerInt.Text), 0))

      DrawView(ProNam, ProPts, ObjCol, ObjOid, ObjLtp)

      ' The form is hidden and closed, and pending messages are processed, before the editor is
      ' used for selection and prompting.
      Opacity = 0
      Close()

      DoEvents()

      Dim AcTypVal As New List(Of TypedValue)
      AcTypVal.Add(New TypedValue(DxfCode.Start, "INSERT"))
      AcTypVal.Add(New TypedValue(DxfCode.BlockName, ProNam))

      Dim AcSelFtr As New SelectionFilter(AcTypVal.ToArray)
      Dim AcSelRes As PromptSelectionResult = ActEdt.SelectAll(AcSelFtr)

      ' If inserts of the block already exist, they are updated in place and no new insert is
      ' added.
      If AcSelRes.Status = PromptStatus.OK Then
        For Each BrfOid As ObjectId In AcSelRes.Value.GetObjectIds
          SupExtEntity.Update(BrfOid.GetObject(OpenMode.ForWrite))
        Next

        EchoString(ActEdt, "DS> Existing insert(s) of " & ProNam & " detected and updated.", True)
      Else
        Dim AcPrsPnt As New PromptPointOptions(vbCrLf & "DS> Pick Lower Left Point:")
        Dim AcPntRes As PromptPointResult = ActEdt.GetPoint(AcPrsPnt)

        If AcPntRes.Status = PromptStatus.OK Then
          Dim AcBlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
          Dim AcBlkTblRcd As BlockTableRecord = AcBlkTbl(ProNam).GetObject(OpenMode.ForRead, False)

          Dim AcBlkTblRcs As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

          ' The reference is appended to model space and registered with the transaction; the
          ' commit below makes it permanent.
          Using AcBlkRef As New BlockReference(AcPntRes.Value, AcBlkTbl(ProNam))
            AcBlkRef.SetDatabaseDefaults()
            AcBlkRef.ScaleFactors = New Scale3d(1.0, 1.0, 1.0)

            AcBlkTblRcs.AppendEntity(AcBlkRef)
            ActTrx.AddNewlyCreatedDBObject(AcBlkRef, True)
          End Using
        End If
      End If

      ActTrx.Commit()
    End Using

  End Sub

End Class
