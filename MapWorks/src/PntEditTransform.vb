' Transforms the survey points of a chosen point group in one of four ways: match two source
' points onto two target points, rotate about a hub point, scale about a point, or translate from
' a reference point to a target point. Each process handler sets the shared state OldBas, NewBas,
' UseAng and UseScl, then ShowFactors displays it and CalcGrid computes every point's new location
' into ResGrd. A group must be selected first, because GrpLst_SelectedIndexChanged fills GrpPts,
' while AllPts, loaded once on Load, is used to look up typed point names. Accept_Click writes the
' grid's new coordinates back to the points, finding each one by the ObjectId stored in its row's
' Tag.
Imports DotNetSupp.GenSystem
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenDataGrid
Imports DotNetSupp.GenFormat
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenForms
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime

Public Class PntEditTransform
#Disable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Every point is described by azimuth and distance from OldBas and rebuilt from NewBas, so the
    ''' translation applied is the difference between these two bases.
    ''' </summary>
    Private OldBas As Point3d
    Private NewBas As Point3d
    ''' <summary>
    ''' UseAng is added to each point's azimuth from OldBas and UseScl multiplies its distance, so
    ''' these defaults leave shape and size unchanged.
    ''' </summary>
    Private UseAng As Double = 0D
    Private UseScl As Double = 1D

    ''' <summary>
    ''' AllPts serves only to find locations by point name; GrpPts holds the selected group's
    ''' points, which are the only ones transformed and updated.
    ''' </summary>
    Private AllPts As List(Of SurveyPoint)
    Private GrpPts As New List(Of SurveyPoint)

    ''' <summary>
    ''' Used both as the registry subkey for saved options and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "PntTrnFrm"

#Enable Warning IDE1006 ' Naming Styles

#Region " Form Specific Methods "

    ''' <summary>
    ''' Each row's Tag holds the ObjectId set in CalcGrid, which locates the matching SurveyPoint in
    ''' GrpPts whatever order the grid is sorted in; all new values are then sent to Points.Update
    ''' in one call. A failed update is only echoed, and the form still closes.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        If ResGrd.RowCount > 0 Then

            Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction

                Dim UpdPts As New List(Of SurveyPoint)

                For RwiInd As Integer = 0 To ResGrd.RowCount - 1

                    Dim PntId As ObjectId = CType(ResGrd.Rows(RwiInd).Tag, ObjectId)
                    ' The index is taken from the current GrpPts, which stays consistent because
                    ' changing the group clears the grid, so rows never belong to a different
                    ' group.
                    Dim SrcInd As Integer = PointList.IndexOf(GrpPts, PntId)
                    Dim UseObj As SurveyPoint = GrpPts(SrcInd)

                    UseObj.Northing = CDbl(ResGrd.Item("NewNor", RwiInd).Value)
                    UseObj.Easting = CDbl(ResGrd.Item("NewEas", RwiInd).Value)
                    UseObj.Elevation = CDbl(ResGrd.Item("NewElv", RwiInd).Value)

                    UpdPts.Add(UseObj)

                Next

                If Not Points.Update(UpdPts) Then EchoString(ActEdt, "DS> Error updating one or more points !!!")

                ' Close runs FormClosing, which saves options and may delete the temporary group
                ' in its own nested transaction before this one commits.
                Close()
                ADT.Commit()

            End Using

        Else
            MsgBox("Nothing to Process", MsgBoxStyle.Exclamation, Text)
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Reloads the group's points and clears old results. The transaction is only used for reading
    ''' and is disposed without a commit.
    ''' </summary>
    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged

        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Cursor = Cursors.WaitCursor : DoEvents()
            GrpPts = Points.GetGroup(GrpLst.Text)
            ResGrd.Rows.Clear()
            Cursor = Cursors.Default : DoEvents()
        End Using

    End Sub

    ''' <summary>
    ''' Hides the form while the drawing is used, then, if a temporary group is created, adds its
    ''' name once to the list and selects it, which loads its points through
    ''' GrpLst_SelectedIndexChanged when the selection changes.
    ''' </summary>
    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click

        FormHide(ActEdt, Me, False)

        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction

            If Points.GroupMakeTemp() Then GenForms.CheckAdd(GrpLst, "TempPointGroup") : GrpLst.Text = "TempPointGroup"

            ADT.Commit()

        End Using

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub MainForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Cancel.Focus()
    End Sub

    ''' <summary>
    ''' The temporary group exists only for this form, so it is deleted from the drawing whenever
    ''' the list still contains it.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", ObjKey, "MatOpt", MatOpt.Checked)
        RegPutValue("MapWorks", ObjKey, "RotOpt", RotOpt.Checked)
        RegPutValue("MapWorks", ObjKey, "SclOpt", SclOpt.Checked)
        RegPutValue("MapWorks", ObjKey, "TrnOpt", TrnOpt.Checked)
        RegPutValue("MapWorks", ObjKey, "AdjElv", AdjElv.Checked)

        If GrpLst.Items.Contains("TempPointGroup") Then
            Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
                Points.GroupDelete("TempPointGroup")
                ADT.Commit()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Restores the saved options, with match mode and elevation adjustment on by default.
    ''' Selecting the last group name loads its points through the selection handler.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        If Not Debugger.IsAttached Then Text = "MapWorks " & Me.Text
        MatOpt.Checked = CBool(RegGetValue("MapWorks", ObjKey, "MatOpt", True))
        RotOpt.Checked = CBool(RegGetValue("MapWorks", ObjKey, "RotOpt", False))
        SclOpt.Checked = CBool(RegGetValue("MapWorks", ObjKey, "SclOpt", False))
        TrnOpt.Checked = CBool(RegGetValue("MapWorks", ObjKey, "TrnOpt", False))
        AdjElv.Checked = CBool(RegGetValue("MapWorks", ObjKey, "AdjElv", True))

        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim GrpNan As List(Of String) = Points.GroupNames
            If GrpNan.Count > 0 Then
                Me.GrpLst.Items.AddRange(GrpNan.ToArray)
                Me.GrpLst.SelectedIndex = GrpNan.Count - 1
                Me.Accept.Enabled = True
            End If

            EchoString(ActEdt, "DS> Collecting Drawing Points ... ", False) : DoEvents()
            AllPts = Points.GetAll()
            EchoString(ActEdt, "DS> Collecting Drawing Points ... Done.") : DoEvents()

        End Using

        ' With no points the form is made transparent before the message, so it is not seen while
        ' it closes.
        If AllPts.Count = 0 Then
            Me.Opacity = 0D
            MsgBox("No Points Found", MsgBoxStyle.Information, Text)
            Me.Close()
        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

#End Region

#Region " Rotate Methods "

    ''' <summary>
    ''' Each pick handler follows the same pattern: select a point in the drawing and, if the pick
    ''' is valid, put its name in the box and focus it.
    ''' </summary>
    Private Sub RotPik_Click(sender As Object, e As EventArgs) Handles RotPik.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Scale Hub Point:")
            If UseObj.ValPik Then
                RotNum.Text = UseObj.PntNam
                RotNum.Focus()
            End If
        End Using
    End Sub

    Private Sub RefPik_Click(sender As Object, e As EventArgs) Handles RefPik.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Scale Hub Point:")
            If UseObj.ValPik Then
                RefNum.Text = UseObj.PntNam
                RefNum.Focus()
            End If
        End Using
    End Sub

    Private Sub TarPik_Click(sender As Object, e As EventArgs) Handles TarPik.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Scale Hub Point:")
            If UseObj.ValPik Then
                TarNum.Text = UseObj.PntNam
                TarNum.Focus()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Nothing happens without a hub point. Named reference and target points take priority. Their
    ''' azimuths from the hub are shown, and the rotation is the angle at the hub between them.
    ''' Otherwise typed azimuths are turned into points one unit from the hub, which gives the same
    ''' angle because only direction matters. If neither pair is complete, UseAng keeps its previous
    ''' value.
    ''' </summary>
    Private Sub RotPrc_Click(sender As Object, e As EventArgs) Handles RotPrc.Click

        If RotNum.Text.Length > 0 Then

            OldBas = PointList.LocationOf(AllPts, RotNum.Text)

            If RefNum.Text.Length > 0 And TarNum.Text.Length > 0 Then
                Dim RefLoc As Point3d = PointList.LocationOf(AllPts, RefNum.Text)
                RefAng.Text = CStr(Azimuth(OldBas, RefLoc))
                Dim TarLoc As Point3d = PointList.LocationOf(AllPts, TarNum.Text)
                TarAng.Text = CStr(Azimuth(OldBas, TarLoc))
                UseAng = Angle3P(OldBas, RefLoc, TarLoc, True)
                RotAng.Text = UseAng.ToString

            ElseIf RefAng.Text.Length > 0 And TarAng.Text.Length > 0 Then
                Dim RefLoc As Point3d = PntPolar(OldBas, CDbl(RefAng.Text), 1D)
                Dim TarLoc As Point3d = PntPolar(OldBas, CDbl(TarAng.Text), 1D)
                UseAng = Angle3P(OldBas, RefLoc, TarLoc, True)
            End If

            ' Rotation happens in place: the base does not move and the scale is reset.
            NewBas = OldBas
            UseScl = 1D

            Call ShowFactors()
            Call CalcGrid()

        End If

    End Sub

#End Region

#Region " Scale Methods "

    Private Sub SclPik_Click(sender As Object, e As EventArgs) Handles SclPik.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Scale Point:")
            If UseObj.ValPik Then
                SclPnt.Text = UseObj.PntNam
                SclPnt.Focus()
            End If
        End Using
    End Sub

    Private Sub SclPrc_GotFocus(sender As Object, e As EventArgs) Handles SclPnt.GotFocus, SclFac.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Scales in place about the named point. For example, with factor 2 a point 10 units away ends
    ''' 20 units away on the same azimuth. Rotation is cleared.
    ''' </summary>
    Private Sub SclPrc_Click(sender As Object, e As EventArgs) Handles SclPrc.Click

        If SclPnt.Text.Length > 0 AndAlso SclFac.Text.Length > 0 Then

            OldBas = PointList.LocationOf(AllPts, SclPnt.Text)
            NewBas = OldBas
            UseScl = ToDouble(SclFac.Text)
            UseAng = 0D

            Call ShowFactors()
            Call CalcGrid()

        End If

    End Sub

#End Region

#Region " Match Methods "

    Private Sub SprPik_Click(sender As Object, e As EventArgs) Handles SprPik.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Source Primary Point:")
            If UseObj.ValPik Then
                SrcPri.Text = UseObj.PntNam
                SrcPri.Focus()
            End If
        End Using
    End Sub

    Private Sub SsePik_Click(sender As Object, e As EventArgs) Handles SsePik.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Source Secondary Point:")
            If UseObj.ValPik Then
                SrcSec.Text = UseObj.PntNam
                SrcSec.Focus()
            End If
        End Using
    End Sub

    Private Sub TprPik_Click(sender As Object, e As EventArgs) Handles TprPik.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Target Primary Point:")
            If UseObj.ValPik Then
                TarPri.Text = UseObj.PntNam
                TarPri.Focus()
            End If
        End Using
    End Sub

    Private Sub TsePik_Click(sender As Object, e As EventArgs) Handles TsePik.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Target Secondary Point:")
            If UseObj.ValPik Then
                TarSec.Text = UseObj.PntNam
                TarSec.Focus()
            End If
        End Using
    End Sub

    Private Sub MatPrc_GotFocus(sender As Object, e As EventArgs) Handles SrcPri.GotFocus, SrcSec.GotFocus, TarPri.GotFocus, TarSec.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' The source primary point maps exactly onto the target primary. The scale is the ratio of
    ''' target to source segment lengths, e.g. 100 over 50 gives 2, so the two source points must
    ''' have different locations, since their distance is the divisor.
    ''' </summary>
    Private Sub MatPrc_Click(sender As Object, e As EventArgs) Handles MatPrc.Click

        If SrcPri.Text.Length > 0 AndAlso SrcSec.Text.Length > 0 AndAlso TarPri.Text.Length > 0 AndAlso TarSec.Text.Length > 0 Then

            OldBas = PointList.LocationOf(AllPts, SrcPri.Text)
            NewBas = PointList.LocationOf(AllPts, TarPri.Text)

            Dim SrcSeg As Point3d = PointList.LocationOf(AllPts, SrcSec.Text)
            Dim TarSeg As Point3d = PointList.LocationOf(AllPts, TarSec.Text)

            UseScl = ExtMath.Distance(NewBas, TarSeg) / ExtMath.Distance(OldBas, SrcSeg)

            Dim IntPnt As Point3d = New Point3d
            ' The two segment lines are intersected, and the rotation is the angle at their
            ' intersection between the two primary points. When the call returns zero or less, no
            ' rotation is applied.
            Select Case PntIntDirDir(SrcSeg, OldBas, TarSeg, NewBas, IntPnt)
                Case Is > 0 : UseAng = Angle3P(IntPnt, OldBas, NewBas, True)
                Case Else : UseAng = 0D
            End Select

            Call ShowFactors()
            Call CalcGrid()

        End If

    End Sub

#End Region

#Region " Translate Methods "

    Private Sub TrnRpk_Click(sender As Object, e As EventArgs) Handles TrnRpk.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Reference Point:")
            If UseObj.ValPik Then
                TrnRef.Text = UseObj.PntNam
                TrnRef.Focus()
            End If
        End Using
    End Sub

    Private Sub TrnTap_Click(sender As Object, e As EventArgs) Handles TrnTap.Click
        Using ADT As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim UseObj As Points.PickPoint = Points.SelectPoint("DS> Target Point:")
            If UseObj.ValPik Then
                TrnTar.Text = UseObj.PntNam
                TrnTar.Focus()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Pure translation: each point moves by NewBas minus OldBas, with no scale or rotation.
    ''' </summary>
    Private Sub TrnPrc_Click(sender As Object, e As EventArgs) Handles TrnPrc.Click

        If TrnRef.Text.Length > 0 AndAlso TrnTar.Text.Length > 0 Then

            OldBas = PointList.LocationOf(AllPts, TrnRef.Text)
            NewBas = PointList.LocationOf(AllPts, TrnTar.Text)

            UseScl = 1D
            UseAng = 0D

            Call ShowFactors()
            Call CalcGrid()

        End If

    End Sub

#End Region

#Region " Toolstrip Methods "

    ''' <summary>
    ''' The toolstrip buttons hand the current result grid to its own export methods.
    ''' </summary>
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        ResGrd.SendToFile()
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        ResGrd.Copy()
    End Sub

    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        ResGrd.SendToBrowser()
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        ResGrd.SendToTable()
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        ResGrd.SendToExcel()
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        ResGrd.SendToWord()
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' For each group point, its azimuth and distance from OldBas are taken, UseAng is added and
    ''' UseScl applied, and the point is rebuilt about NewBas. With translation only, a point 10
    ''' units east of OldBas ends 10 units east of NewBas.
    ''' </summary>
    Private Sub CalcGrid()

        ResGrd.Rows.Clear()

        ResGrd.Enabled = True
        ResGrd.SuspendLayout()

        ' With AdjElv set, each point shifts by the base elevation difference. For example, bases
        ' at 10 and 12 move a point at 5 to 7; otherwise the point keeps its elevation.
        Dim EleDif As Double = NewBas.Z - OldBas.Z

        ProgressInit(ActEdt, "Calculating: ", GrpPts.Count)
        For Each SrcObj As SurveyPoint In GrpPts
            Dim OldLoc As Point3d = SrcObj.Location
            Dim SrcDir As Double = Azimuth(OldBas, OldLoc)
            Dim SrcDst As Double = Distance(OldBas, OldLoc)
            Dim NewDir As Double = SrcDir + UseAng
            Dim NewDst As Double = SrcDst * UseScl
            Dim NewLoc As Point3d = PntPolar(NewBas, NewDir, NewDst)
            If AdjElv.Checked Then SetElevAbsolute(NewLoc, OldLoc.Z + EleDif) Else SetElevAbsolute(NewLoc, OldLoc.Z)
            Dim MovDir As Double = Azimuth(OldLoc, NewLoc)
            Dim MovHor As Double = Distance(OldLoc, NewLoc)
            Dim MovVer As Double = NewLoc.Z - OldLoc.Z
            ' Y is written as northing and X as easting, followed by the bearing of the move in
            ' DMS and its horizontal and vertical amounts. These are the same columns Accept reads
            ' back.
            Dim RwiInd As Integer = ResGrd.Rows.Add(SrcObj.Point, OldLoc.Y, OldLoc.X, OldLoc.Z, NewLoc.Y, NewLoc.X, NewLoc.Z, FmtDmsAng(MovDir), MovHor, MovVer)
            ResGrd.Rows(RwiInd).Tag = SrcObj.ObjectId
            ProgressBump(ActEdt)
        Next

        ResGrd.AutoResizeColumns()
        ResGrd.CurrentCell = Nothing
        ResGrd.ResumeLayout()

        ' Sorting by point name reorders rows, which is why Accept relies on each row's Tag
        ' instead of matching row index to GrpPts.
        Call ResGrd.Sort(0)
        ProgressStop(ActEdt)

    End Sub

    ''' <summary>
    ''' Enables each mode's layout and process button to match its own checkbox.
    ''' </summary>
    Private Sub GrayUnused(sender As Object, e As EventArgs) Handles TrnOpt.CheckedChanged, MatOpt.CheckedChanged, RotOpt.CheckedChanged, SclOpt.CheckedChanged

        MatLyo.Enabled = MatOpt.Checked
        MatPrc.Enabled = MatOpt.Checked

        RotLyo.Enabled = RotOpt.Checked
        RotPrc.Enabled = RotOpt.Checked

        SclLyo.Enabled = SclOpt.Checked
        SclPrc.Enabled = SclOpt.Checked

        TrnLyo.Enabled = TrnOpt.Checked
        TrnPrc.Enabled = TrnOpt.Checked

    End Sub

    ''' <summary>
    ''' Shows Y as northing and X as easting; FacVer and FacHor hold the northing and easting shifts
    ''' from OldBas to NewBas.
    ''' </summary>
    Private Sub ShowFactors()
        FacOln.Text = OldBas.Y.ToString("0.0000")
        FacOle.Text = OldBas.X.ToString("0.0000")
        FacOlz.Text = OldBas.Z.ToString("0.0000")
        FacNen.Text = NewBas.Y.ToString("0.0000")
        FacNee.Text = NewBas.X.ToString("0.0000")
        FacNez.Text = NewBas.Z.ToString("0.0000")
        FacVer.Text = Format(NewBas.Y - OldBas.Y, "0.0000")
        FacHor.Text = Format(NewBas.X - OldBas.X, "0.0000")
        FacElv.Text = Format(NewBas.Z - OldBas.Z, "0.0000")
        FacScl.Text = Format(UseScl, "0.0000")
        FacRot.Text = Format(UseAng, "0.0000")
    End Sub

#End Region

End Class
