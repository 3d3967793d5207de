' A form gathers points in three ways (picked polyline vertices, single picks, or a snapped
' rectangular grid) and then inserts either spot-elevation or slope-arrow blocks at them, each
' tagged with extended data linking it to a chosen surface. PntLst is the state shared by all
' handlers: each pick handler hides the form, appends to it through SupExtPoint3d.CheckAdd, draws
' a temporary dot per point and shows the form again with an updated count. Accept_Click consumes
' the list, clears the dots, can first erase earlier annotations of the same kind for the same
' surface, and closes the form. Settings are read from the registry on load and written back
' whenever the form closes.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp

Public Class SurSpotAnno
    ''' <summary>
    ''' Collects points from every pick method across repeated clicks; nothing in this class removes
    ''' entries, so picks accumulate until the form closes.
    ''' </summary>
    Private PntLst As New List(Of Point3d)
    ''' <summary>
    ''' Used both as the registry subkey for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurSptAnn"

    ''' <summary>
    ''' Runs everything inside one transaction: old annotations are erased before any new block is
    ''' inserted, so newly created blocks are never caught by the deletion pass.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        'Output Variables
        Dim TypNam As String
        Dim BlkNam As String
        Dim SurHan As ObjectId
        Dim ColOpt As Dictionary(Of String, String)
        Dim ColStr As String
        Dim DrwSca As Double
        Dim DrwAng As Double
        'Output Block References
        Dim BlkRcd As BlockTableRecord
        Dim BlkDef As BlockTableRecord
        'Filtered Selection
        Dim FltOwn As Autodesk.AutoCAD.EditorInput.SelectionFilter
        Dim FltLst As List(Of TypedValue)
        Dim SelXtn As PromptSelectionResult
        Dim EntXtn As Dictionary(Of String, String)
        Dim SurOld As List(Of ObjectId)
        Dim OldRef As BlockReference
        'Travels
        Dim VchOld As Boolean
        Dim VchHan As Boolean

        ' With an empty list a warning is shown and the form stays open so the user can still pick
        ' points.
        If PntLst.Count > 0 Then
            ' Removes the temporary dots drawn by the pick handlers before real blocks are
            ' created.
            Call SupExtEditor.DrawClear(SupExtEditor.ActEdt())
            '
            If PntLst.Count > 0 Then
                TypNam = ""
                BlkNam = ""
                ' TypNam is the tag stored in each block's DSMW_UPDATE xdata; the deletion pass
                ' below compares against it, so spot elevations and slope arrows never delete each
                ' other.
                If GenSpt.Checked Then
                    TypNam = "SE1"
                    BlkNam = "SurSptElv"
                ElseIf GenSlp.Checked Then
                    TypNam = "SA1"
                    BlkNam = "SurSlpArr"
                End If

                Using SurTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                    ' If the block definition cannot be loaded from the data folder, nothing is
                    ' generated, yet the transaction is still committed and the form still closes.
                    If SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, BlkNam) Then
                        'Check Surface
                        SurHan = Surfaces.GetObjectId(SurNam.Text)
                        'Delete Existing
                        If DelOld.Checked Then
                            ' An existing annotation is erased when its DSMW_UPDATE xdata carries
                            ' a 1000 string equal to TypNam and either a 1005 handle matching the
                            ' selected surface or, failing that, a DSMW_XDATA SURNAM equal to the
                            ' surface name ignoring case. Example: an "SE1" block saved with no
                            ' handle but SURNAM "eg" is erased when surface "EG" is regenerated.
                            SurOld = New List(Of ObjectId)
                            FltLst = New List(Of TypedValue)
                            FltLst.Add(New TypedValue(1001, "DSMW_UPDATE"))
                            FltOwn = New Autodesk.AutoCAD.EditorInput.SelectionFilter(FltLst.ToArray())
                            ' SelectAll filtered on the 1001 application name returns every entity
                            ' in the drawing that carries DSMW_UPDATE xdata, not just those the
                            ' user can see.
                            SelXtn = SupExtEditor.ActEdt().SelectAll(New Autodesk.AutoCAD.EditorInput.SelectionFilter(FltLst.ToArray()))
                            If SelXtn.Value IsNot Nothing Then
                                For Each FltObj As ObjectId In SelXtn.Value.GetObjectIds()
                                    VchOld = False
                                    VchHan = False
                                    ' Every entity carrying DSMW_UPDATE xdata is cast to
                                    ' BlockReference, so this pass expects only block references
                                    ' to carry that tag.
                                    OldRef = DirectCast(FltObj.GetObject(OpenMode.ForRead), BlockReference)
                                    For Each RbfRow As TypedValue In OldRef.GetXDataForApplication("DSMW_UPDATE")
                                        If RbfRow.TypeCode = 1000 Then
                                            If RbfRow.Value = TypNam Then
                                                VchOld = True
                                            End If
                                        ElseIf RbfRow.TypeCode = 1005 Then
                                            If SupExtResultBuffer.HandleEquals(RbfRow, SurHan) Then
                                                VchHan = True
                                            End If
                                        End If
                                    Next RbfRow
                                    If VchOld AndAlso VchHan Then
                                        Call SupExtObjectId.CheckAdd(SurOld, FltObj)
                                    ElseIf VchOld And Not VchHan Then
                                        EntXtn = SupExtEntity.GetExtended(OldRef, "DSMW_XDATA")
                                        If EntXtn.ContainsKey("SURNAM") Then
                                            If EntXtn("SURNAM").ToUpper() = SurNam.Text.ToUpper() Then
                                                Call SupExtObjectId.CheckAdd(SurOld, FltObj)
                                            End If
                                        End If
                                    End If
                                Next FltObj
                                ' Erasure shares SurTrn with the inserts below, so it only takes
                                ' effect when that transaction commits.
                                Call SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs(), SurOld)
                            End If
                        End If
                        'Generate New
                        ColOpt = New Dictionary(Of String, String)
                        ' Every insert starts with its ZVALUE attribute set to "????"; AddInsert
                        ' receives this map for each block.
                        ColOpt.Add("ZVALUE", "????")
                        ' Joins the two colour fields around a fixed middle value, for example
                        ' ColNeg "1" and ColPos "5" give "1,256,5".
                        ColStr = ColNeg.Text + ",256," + ColPos.Text
                        ' Block scale follows the editor's text size, the same value shown
                        ' read-only in DrwScl on load.
                        DrwSca = SupExtEditor.TextSize(SupExtEditor.ActEdt())
                        DrwAng = GenStrings.ToDouble(DrwRot.Text)
                        'Use Progress Bar for generation
                        Call SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Generating: ", PntLst.Count())
                        ' Both records are opened for write because each iteration appends an
                        ' insert to model space that references BlkDef.
                        BlkRcd = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                        BlkDef = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs(), BlkNam, OpenMode.ForWrite)
                        For Each BlkPnt As Point3d In PntLst
                            Dim BlkRef As BlockReference = SupExtBlockRec.AddInsert(BlkRcd, BlkDef, BlkPnt, DrwSca, DrwAng, ColOpt)
                            ' The layer is added or looked up by name for every point, so a layer
                            ' typed in DrwLay that does not exist yet is created.
                            BlkRef.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), DrwLay.Text, -1)
                            ' The application name must be registered in the drawing before xdata
                            ' using it can be attached to an entity.
                            Call SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs(), "DSMW_UPDATE")
                            Dim BlkRbf As New ResultBuffer
                            BlkRbf.Add(New TypedValue(1001, "DSMW_UPDATE"))
                            BlkRbf.Add(New TypedValue(1000, TypNam))
                            ' The surface handle is written only when the name resolved to a valid
                            ' ObjectId; without it later deletion relies on the SURNAM entry.
                            If SurHan.IsValid Then
                                BlkRbf.Add(New TypedValue(1005, SurHan.Handle))
                            End If
                            BlkRef.XData = BlkRbf
                            Dim BlkXtn As New Dictionary(Of String, String)
                            BlkXtn.Add("SURNAM", SurNam.Text)
                            ' The colour string is stored only on spot elevations, matching
                            ' DoGenGray, which enables the colour fields only for that type.
                            If GenSpt.Checked Then
                                BlkXtn.Add("COLOPT", ColStr)
                            End If
                            Call SupExtEntity.SetExtended(BlkRef, BlkXtn, "DSMW_XDATA")
                            ' Each new block is handed to AppCommand.ObjectUpdate individually,
                            ' inside the still-open transaction.
                            Call AppCommand.ObjectUpdate(SupExtObjectId.ToList(BlkRef.ObjectId))
                            Call SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                        Next BlkPnt
                        Call SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
                    End If
                    ' Committed whether or not the block loaded, so an erase pass that ran is kept
                    ' either way.
                    SurTrn.Commit()
                End Using
                Call SupExtEditor.Redraw(SupExtEditor.ActEdt(), Nothing, 1)
                Call Me.Close()
            End If
        Else
            MsgBox("No Points Designated", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Discards the gathered points along with their temporary dots; no blocks are created.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs)
        Call SupExtEditor.DrawClear(SupExtEditor.ActEdt())
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Rotation and both colour fields are enabled only while the spot-elevation option is chosen.
    ''' </summary>
    Private Sub DoGenGray()
        DrwRot.Enabled = GenSpt.Checked
        ColPos.Enabled = GenSpt.Checked
        ColNeg.Enabled = GenSpt.Checked
    End Sub

    ''' <summary>
    ''' Each pick button is enabled only by its own method option, and the grid spacing boxes only
    ''' for the grid method.
    ''' </summary>
    Private Sub DoMthGray()
        PikObj.Enabled = MthObj.Checked
        PikRnd.Enabled = MthRnd.Checked
        PikGrd.Enabled = MthGrd.Checked
        GrdXin.Enabled = MthGrd.Checked
        GrdYin.Enabled = MthGrd.Checked
    End Sub

    Private Sub GenSpt_CheckedChanged(sender As Object, e As EventArgs) Handles GenSpt.CheckedChanged
        Call DoGenGray()
    End Sub

    Private Sub GenSlp_CheckedChanged(sender As Object, e As EventArgs) Handles GenSlp.CheckedChanged
        Call DoGenGray()
    End Sub

    ''' <summary>
    ''' Runs on every close, from Accept or otherwise, so edited settings persist even when no
    ''' blocks were generated.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwRot", DrwRot.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColPos", ColPos.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColNeg", ColNeg.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        'Generation Options
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "GenSlp", GenSlp.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "GenSpt", GenSpt.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim SnpPnt As Point3d
        Dim SurLst As List(Of String)
        '
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then
            Call GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        '
        If Not Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " + Me.Text
        '
        Me.DrwLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLay", "SPOTELEV")
        ' The third argument is the default used when no value has been saved yet, for example
        ' layer SPOTELEV and colours 5 and 1.
        Me.DrwRot.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwRot", "0.00")
        Me.ColPos.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColPos", "5")
        Me.ColNeg.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColNeg", "1")
        Me.DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", False))
        'Generation Options
        Me.GenSlp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "GenSlp", False))
        ' GenSpt defaults to True and GenSlp to False, so a first run starts in spot-elevation
        ' mode.
        Me.GenSpt.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "GenSpt", True))
        '
        Using SupTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
            ' Layer and surface names are read inside a transaction because they come from drawing
            ' objects.
            Call DrwLay.Items.AddRange(SupExtDatabase.LayerList(SupExtDatabase.ActDbs(), False).ToArray())
            SurLst = New List(Of String)(SupGenDictionary.KeyArray(Surfaces.GetNameDict()))
            If SurLst.Count() > 0 Then
                Call SurNam.Items.AddRange(SurLst.ToArray())
                SurNam.Text = SurNam.Items(0)
                ' The first surface is preselected, and opacity is set only when at least one
                ' surface name exists.
                Me.Opacity = 100
            End If
            Call SupTrn.Commit()
        End Using
        '
        DrwScl.Text = SupExtEditor.TextSize(SupExtEditor.ActEdt()).ToString("0.00")
        ' Grid spacing defaults to the current snap unit, but only when both X and Y exceed 1.0;
        ' otherwise the saved designer values remain.
        SnpPnt = SupExtEditor.GetSnapUnit(SupExtEditor.ActEdt())
        If SnpPnt.X > 1.0 And SnpPnt.Y > 1.0 Then
            Me.GrdXin.Text = Format(SnpPnt.X, "0.0")
            Me.GrdYin.Text = Format(SnpPnt.Y, "0.0")
        End If
        '
        Call DoMthGray()
    End Sub

    Private Sub MthGrd_CheckedChanged(sender As Object, e As EventArgs) Handles MthGrd.CheckedChanged
        Call DoMthGray()
    End Sub

    Private Sub MthObj_CheckedChanged(sender As Object, e As EventArgs) Handles MthObj.CheckedChanged
        Call DoMthGray()
    End Sub

    Private Sub MthRnd_CheckedChanged(sender As Object, e As EventArgs) Handles MthRnd.CheckedChanged
        Call DoMthGray()
    End Sub

    ''' <summary>
    ''' Builds a rectangular grid of points inside a two-corner box, spaced by GrdXin horizontally
    ''' and GrdYin vertically.
    ''' </summary>
    Private Sub PikGrd_Click(sender As Object, e As EventArgs) Handles PikGrd.Click
        Dim FirPnt As PromptPointResult
        Dim FirOps As PromptPointOptions
        Dim CndPnt As PromptPointResult
        Dim CndOps As PromptCornerOptions
        Dim ExtExt As Extents3d
        Dim CurPnt As Point3d
        '
        Dim StrInt As Double
        Dim EndInt As Double
        Dim StpInt As Double
        Dim UppPnt As Boolean
        Dim StpPnt As Double
        '
        Dim StrVal As Double
        Dim EndVal As Double
        Dim StpVal As Double
        Dim LstPnt As Double
        Dim SnpPnt As Point3d
        '
        Dim SnaVar As Short
        Dim GrdPnt As Integer
        '
        Call SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        SnpPnt = SupExtEditor.GetSnapUnit(SupExtEditor.ActEdt())
        ' Snap mode and snap unit are switched to the grid spacing so the corners land on the
        ' grid; both are restored after the prompts whatever their outcome.
        SnaVar = Application.GetSystemVariable("SNAPMODE")
        Call Application.SetSystemVariable("SNAPMODE", "1")
        Call SupExtEditor.SetSnapUnit(SupExtEditor.ActEdt(), New Point3d(GenStrings.ToDouble(GrdXin.Text), GenStrings.ToDouble(GrdYin.Text), 0.0))
        If SnaVar = 0 Then Call SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> SnapMode Temporarily Turned On ...", True)
        FirOps = New PromptPointOptions(vbCrLf + "DS> First Corner")
        FirPnt = SupExtEditor.ActEdt().GetPoint(FirOps)
        If FirPnt.Status = PromptStatus.OK Then
            CndOps = New PromptCornerOptions(vbCrLf + "DS> Other Corner", FirPnt.Value())
            CndPnt = SupExtEditor.ActEdt().GetCorner(CndOps)
            If CndPnt.Status = PromptStatus.OK Then
                ' Extents order the two corners, so the result is the same whichever corner is
                ' picked first.
                ExtExt = New Extents3d()
                ExtExt.AddPoint(FirPnt.Value)
                ExtExt.AddPoint(CndPnt.Value)
                GrdPnt = PntLst.Count()
                '---------------------------------
                'AutoCAD Coordinate System: Y-UP
                StrInt = ExtExt.MinPoint.Y
                EndInt = ExtExt.MaxPoint.Y
                ' Rows start at the box minimum and step by GrdYin. Example: corners (0,0) and
                ' (10,5) with X step 5 and Y step 2.5 give rows 0, 2.5, 5 and columns 0, 5, 10,
                ' nine points in all.
                StpInt = GenStrings.ToDouble(GrdYin.Text)
                UppPnt = StpInt >= 0.0
                StpPnt = StrInt
                ' A zero step stops the loop at once rather than repeating the same row forever;
                ' the step sign selects whether the row must stay at or below, or at or above,
                ' EndInt.
                Do While StpInt <> 0.0 AndAlso If(UppPnt, StpPnt <= EndInt, StpPnt >= EndInt)
                    '---------------------------------
                    'X is common to both Y-UP and Y-DOWN Systems
                    StrVal = ExtExt.MinPoint.X
                    EndVal = ExtExt.MaxPoint.X
                    StpVal = GenStrings.ToDouble(GrdXin.Text)
                    LstPnt = StrVal
                    ' Columns follow the same rule as rows, using the X spacing and the box's X
                    ' limits, and all points get Z = 0.
                    Do While StpVal <> 0.0 AndAlso If(StpVal >= 0.0, LstPnt <= EndVal, LstPnt >= EndVal)
                        CurPnt = New Point3d(LstPnt, StpPnt, 0.0)
                        Call SupExtPoint3d.CheckAdd(PntLst, CurPnt)
                        Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), CurPnt, 3)
                        LstPnt = LstPnt + StpVal
                    Loop
                    StpPnt += StpInt
                Loop
            End If
        End If
        Call SupExtEditor.SetSnapUnit(SupExtEditor.ActEdt(), SnpPnt)
        Call Application.SetSystemVariable("SNAPMODE", SnaVar.ToString())
        ' The count shown is the total gathered so far by all methods, not just this pick.
        MthFrm.Text = "Method (" + PntLst.Count().ToString() + ") Points"
        Call SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub

    ''' <summary>
    ''' Selection is filtered by DXF type 0 to lightweight polylines, and the points returned by
    ''' SupExtTransform.GetPoints for each are added.
    ''' </summary>
    Private Sub PikObj_Click(sender As Object, e As EventArgs) Handles PikObj.Click
        Dim FltLst As List(Of TypedValue)
        Dim FltOwn As Autodesk.AutoCAD.EditorInput.SelectionFilter
        Dim SelRes As PromptSelectionResult
        Dim ObjPnt As List(Of Point3d)
        '
        Call SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        FltLst = New List(Of TypedValue)
        FltLst.Add(New TypedValue(0, "LwPolyline"))
        FltOwn = New Autodesk.AutoCAD.EditorInput.SelectionFilter(FltLst.ToArray())
        SelRes = SupExtEditor.ActEdt.GetSelection(FltOwn)
        If SelRes.Status = PromptStatus.OK Then
            Using ObjTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                For Each ObjHan As ObjectId In SelRes.Value.GetObjectIds()
                    ObjPnt = SupExtTransform.GetPoints(DirectCast(ObjHan.GetObject(OpenMode.ForRead), Entity).ObjectId())
                    For Each AnoPnt As Point3d In ObjPnt
                        Call SupExtPoint3d.CheckAdd(PntLst, AnoPnt)
                        Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), AnoPnt, 3)
                    Next AnoPnt
                Next ObjHan
                Call ObjTrn.Commit()
            End Using
        End If
        MthFrm.Text = "Method (" + PntLst.Count().ToString() + ") Points"
        Call SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub

    ''' <summary>
    ''' Prompts repeatedly; AllowNone lets Enter return a non-OK status, which ends the loop just as
    ''' cancelling does.
    ''' </summary>
    Private Sub PikRnd_Click(sender As Object, e As EventArgs) Handles PikRnd.Click
        Dim LinPnt As PromptPointResult
        Dim LinOps As PromptPointOptions
        '
        Call SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        Do
            LinOps = New PromptPointOptions(vbCrLf + "DS> Pick Location (Enter to End):")
            LinOps.AllowNone = True
            LinPnt = SupExtEditor.ActEdt().GetPoint(LinOps)
            If LinPnt.Status = PromptStatus.OK Then
                Call SupExtPoint3d.CheckAdd(PntLst, LinPnt.Value)
                Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), LinPnt.Value, 3)
            End If
        Loop Until Not LinPnt.Status = PromptStatus.OK
        MthFrm.Text = "Method (" + PntLst.Count().ToString() + ") Points"
        Call SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub

    ''' <summary>
    ''' Opens help using the same key as the registry settings.
    ''' </summary>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub

End Class
