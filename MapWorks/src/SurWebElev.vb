' Fetches elevations from a web provider and turns them into drawing points, a mesh, an exported
' cloud file or a saved surface. The user picks one of two inputs. The grid method picks a
' rectangle and fills WrkPts at the GrdInt spacing. The tile method picks a window, kept in
' TilExt, and asks the provider for tile points at a zoom level. Accept_Click checks the entries,
' converts coordinates to and from lat-lon through Project, calls ComWebElev and writes every
' result inside one transaction. Settings are saved to the registry on closing and reloaded on
' load, and Shown disables Accept when the drawing has no coordinate system code.
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp

Public Class SurWebElev

    ''' <summary>
    ''' Coordinate system code read in MainForm_Shown; it is written to grid surfaces as PrjCod.
    ''' </summary>
    Private DwgCod As String = ""
    ''' <summary>
    ''' Set by WebSrv_SelectedIndexChanged and MethodChanged; it is true only for server index 1
    ''' under the grid method, and Accept then demands an API key.
    ''' </summary>
    Private KeyReq As Boolean = False
    ''' <summary>
    ''' Becomes true once PikGrd_Click has drawn grid markers, so that later picks, Accept and
    ''' Cancel clear them with Redraw.
    ''' </summary>
    Private MrkExi As Boolean = False
    ''' <summary>
    ''' Tile window in drawing coordinates; Accept refuses the tile method until TilPik_Click has
    ''' filled it from two corners.
    ''' </summary>
    Private TilExt As New Extents3d
    ''' <summary>
    ''' Grid points in drawing coordinates with Z of 0, rebuilt on each successful grid pick.
    ''' </summary>
    Private WrkPts As New List(Of Point3d)
    ''' <summary>
    ''' Shared key for the registry section, the form Tag passed to FormSave/FormLoad, and the help
    ''' topic.
    ''' </summary>
    Private ReadOnly ObjKey As String = "SurWebElv"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' Validate User Entries

        Dim ErrMsg As String = ""
        ' The checks run in sequence and each failure overwrites ErrMsg, so only the last failing
        ' message is shown; with a missing key and no grid points the user sees "No Grid Points
        ' Designated".
        If (KeyReq And Not GrdApi.Text.IsValid) Then ErrMsg = "Selected Server Requires Api Key"
        If GrdMth.Checked AndAlso WrkPts.Count = 0 Then ErrMsg = "No Grid Points Designated"
        If TilMth.Checked AndAlso Not TilExt.IsValid Then ErrMsg = "No Tile Window Designated"
        If ErrMsg = "" Then

            Dim wrkpnts As New List(Of Point3d)
            ' The combo index is passed straight through; the list holds only the provider names,
            ' so index and provider agree.
            Dim CEW As New ComWebElev(GrdSrv.SelectedIndex)

            ' User Entered API Key

            If GrdApi.Text.IsValid Then CEW.ApiKey = GrdApi.Text

            ' Index is requested only for tile input with mesh output, because that path later
            ' reads the face list from CEW.MeshData.
            If TilMth.Checked AndAlso OutMes.Checked Then CEW.Index = True

            ' Entities from every output branch are added to model space in this single
            ' transaction, and it is committed even when no points came back.
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim ToBtr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                ' Execute Technique

                If TilMth.Checked Then

                    Dim StrDte As Date = Now
                    EchoString(ActEdt, "DS> Obtaining Web Elevations ... ", False)
                    GenSystem.DoEvents()

                    ' The tile window is converted from the drawing system to LL84 before the
                    ' request, and the returned tile points are converted back into drawing
                    ' coordinates.
                    Dim LLMin As Extents3d = Project.TransformExtents(Project.DwgCodeGet, "LL84", TilExt)
                    wrkpnts = Project.FromLatLon(CEW.TilePoints(LLMin, TilZom.Text.ToInteger), 2)

                    EchoString(ActEdt, "DS> Obtaining Web Elevations ... " & Now.Subtract(StrDte).TotalSeconds.ToString("0.0000 Seconds"), True)
                    GenSystem.DoEvents()

                ElseIf GrdMth.Checked Then

                    Dim StrDte As Date = Now
                    EchoString(ActEdt, "DS> Obtaining Web Elevations ... ", False)
                    GenSystem.DoEvents()

                    ' Grid points go to lat-lon first; ElevAtPoints is expected to return one
                    ' elevation per point, in order.
                    Dim WrpPts As List(Of Point3d) = Project.ToLatLon(WrkPts, False)
                    Dim LvlVal = CEW.ElevAtPoints(WrpPts)
                    ' A count mismatch leaves wrkpnts empty, so nothing is created and the form
                    ' still closes; 12 points sent with 11 values back gives no output.
                    If LvlVal.Count = WrpPts.Count Then
                        Dim LLRepts As New List(Of Point3d)
                        For Cnt As Integer = 0 To WrpPts.Count - 1
                            ' Keeps the lat-lon X and Y and sets Z to the returned elevation, so
                            ' FromLatLon yields drawing points that carry heights.
                            LLRepts.Add(New Point3d(WrpPts(Cnt).X, WrpPts(Cnt).Y, LvlVal(Cnt)))
                        Next
                        wrkpnts = Project.FromLatLon(LLRepts, 2)
                    End If

                    EchoString(ActEdt, "DS> Obtaining Web Elevations ... " & Now.Subtract(StrDte).TotalSeconds.ToString("0.0000 Seconds"), True)
                    GenSystem.DoEvents()

                End If


                ' Process Accordingly
                If wrkpnts.Count > 0 Then

                    ' The outputs form an ElseIf chain, so only the first checked option in the
                    ' order points, file, mesh, surface is produced.
                    If OutPts.Checked Then

                        Dim StrDte As Date = Now
                        Dim AddId As ObjectId = LayerAdd(ActDbs, PntLay.Text, -1)
                        EchoString(ActEdt, "DS> Creating Point Objects ... ", False)
                        GenSystem.DoEvents()

                        For Each WrkPnt As Point3d In wrkpnts
                            ' Each DBPoint is placed in model space on the layer named in PntLay.
                            Using DotNetPnt As New DBPoint(WrkPnt)
                                DotNetPnt.LayerId = AddId
                                ToBtr.AppendEntity(DotNetPnt)
                                Trans.AddNewlyCreatedDBObject(DotNetPnt, True)
                            End Using
                        Next

                        EchoString(ActEdt, "DS> Creating Point Objects ... " & Now.Subtract(StrDte).TotalSeconds.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()

                    ElseIf OutFil.Checked Then

                        ' All points go into a single CloudFile, written to the path chosen
                        ' through ExtSel_Click.
                        Using ExpFil As New CloudFile
                            ExpFil.AddList(wrkpnts)
                            ExpFil.Export(ExtFil.Text)
                        End Using

                    ElseIf OutMes.Checked Then

                        Dim StrDte As Date = Now
                        Dim AddId As ObjectId = LayerAdd(ActDbs, MesLay.Text, -1)
                        EchoString(ActEdt, "DS> Creating Mesh ... ", False)
                        GenSystem.DoEvents()

                        ' create simple mesh
                        Dim TinMsh As New SubDMesh
                        TinMsh.SetDatabaseDefaults()
                        TinMsh.LayerId = AddId

                        ' Grid input builds the mesh with ApplyOrtho from the row-ordered grid
                        ' points; tile input uses the provider's face index list instead.
                        If GrdMth.Checked Then

                            ApplyOrtho(TinMsh, wrkpnts)

                        ElseIf TilMth.Checked Then


                            Dim FacLst As New Int32Collection(CEW.MeshData.ToArray)
                            ' A face list of five or fewer entries is treated as a failed index
                            ' and the vertex data is not applied.
                            If FacLst.Count > 5 Then
                                TinMsh.SetSubDMesh(wrkpnts.ToCollection, FacLst, 0)
                            Else
                                MsgBox("Error Building Mesh Index", vbExclamation)
                            End If

                        End If

                        ToBtr.AppendEntity(TinMsh)
                        Trans.AddNewlyCreatedDBObject(TinMsh, True)

                        EchoString(ActEdt, "DS> Creating Mesh ... " & Now.Subtract(StrDte).TotalSeconds.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()

                    ElseIf OutSur.Checked Then

                        If GrdMth.Checked Then

                            ' The grid surface spans the extents of the returned points with cells
                            ' of GrdInt.Value, and each point sets its cell value.
                            Dim WrkExt As Extents3d = wrkpnts.Extents
                            Dim DrpSur As New GridSurface(SurNam.Text, WrkExt, GrdInt.Value)
                            DrpSur.Description = "Generated by AlreMex Web Elevations"

                            For Each WrkPnt In wrkpnts
                                DrpSur.SetValue(WrkPnt)
                            Next
                            DrpSur.PrjCod = DwgCod
                            DrpSur.IsValid = True
                            DrpSur.SaveGrid(SurNam.Text)
                            DrpSur = Nothing

                        ElseIf TilMth.Checked Then

                            ' Tile points are triangulated into a TIN, saved under the SurNam
                            ' name, then drawn.
                            Dim DrpSur As New TinSurface
                            DrpSur.SetPoints(wrkpnts)
                            DrpSur.Build(True)
                            DrpSur.SaveTin(SurNam.Text)
                            DrpSur.DoDrawables()

                        End If

                    End If

                    ' Remove Markers

                    If MrkExi Then Redraw(ActEdt, Nothing, 1)

                End If

                Trans.Commit()
            End Using

            CEW = Nothing
            ' The form closes only after a run that passed validation; on an error it stays open
            ' for correction.
            Me.Close()

        Else
            MsgBox(ErrMsg, vbExclamation, Me.Text)
        End If

    End Sub

    ''' <summary>
    ''' Clears any grid markers before closing.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        If MrkExi Then Redraw(ActEdt, Nothing, 1)
        Me.Close()
    End Sub

    Private Sub ExtSel_Click(sender As Object, e As EventArgs) Handles ExtSel.Click
        Using Ofd As New SaveFileDialog
            Ofd.Filter = CldExportFilters().ExtFilters
            Ofd.Title = "Specify Output File"
            ' Preselects the third entry of the cloud export filters.
            Ofd.FilterIndex = 3
            If Ofd.ShowDialog = vbOK Then
                ExtFil.Text = Ofd.FileName
            End If
        End Using
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Key code 27 is Escape; the form receives it because Load sets KeyPreview.
        If e.KeyCode = 27 Then Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Outside plain AutoCAD the form state is stored through FormSave under ObjKey; the
        ' registry values below are written on every host.
        If ActEdt.ProductType <> ProductEnum.AutoCAD Then
            Me.Tag = ObjKey
            FormSave(ActEdt, Me)
        End If
        RegPutValue("MapWorks", ObjKey, "GrdSrv", GrdSrv.SelectedIndex)
        RegPutValue("MapWorks", ObjKey, "GrdApi", GrdApi.Text)
        RegPutValue("MapWorks", ObjKey, "GrdMth", GrdMth.Checked)
        RegPutValue("MapWorks", ObjKey, "TilMth", TilMth.Checked)
        RegPutValue("MapWorks", ObjKey, "GrdInt", GrdInt.Value)
        RegPutValue("MapWorks", ObjKey, "TilZom", TilZom.Text)
        RegPutValue("MapWorks", ObjKey, "OutFil", OutFil.Checked)
        RegPutValue("MapWorks", ObjKey, "OutMes", OutMes.Checked)
        RegPutValue("MapWorks", ObjKey, "OutPts", OutPts.Checked)
        RegPutValue("MapWorks", ObjKey, "OutSur", OutSur.Checked)
        RegPutValue("MapWorks", ObjKey, "MesLay", MesLay.Text)
        RegPutValue("MapWorks", ObjKey, "PntLay", PntLay.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Applies the dark theme before the other controls are set up.
        If ActEdt.DarkTheme Then GenForms.SetDark(Me, AppUseBlu)

        If ActEdt.ProductType <> ProductEnum.AutoCAD Then
            Me.Tag = ObjKey
            FormLoad(ActEdt, Me)
        End If

        ' The product name is prefixed to the title except under the debugger.
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' Retrieve Settings
        GrdSrv.Items.AddRange(ComWebElev.ProviderList.ToArray)
        ' The list holds ProviderList alone, so the index is the WebProvider value. Setting it
        ' raises SelectedIndexChanged, which sets KeyReq.
        GrdSrv.SelectedIndex = RegGetValue("MapWorks", ObjKey, "GrdSrv", 0)
        GrdApi.Text = RegGetValue("MapWorks", ObjKey, "GrdApi", "")
        GrdMth.Checked = RegGetValue("MapWorks", ObjKey, "GrdMth", False)
        ' By default tile input and point output are selected.
        TilMth.Checked = RegGetValue("MapWorks", ObjKey, "TilMth", True)
        GrdInt.Value = RegGetValue("MapWorks", ObjKey, "GrdInt", 30.0)
        TilZom.Text = RegGetValue("MapWorks", ObjKey, "TilZom", "14")
        OutSur.Checked = RegGetValue("MapWorks", ObjKey, "OutSur", False)
        OutMes.Checked = RegGetValue("MapWorks", ObjKey, "OutMes", False)
        OutPts.Checked = RegGetValue("MapWorks", ObjKey, "OutPts", True)
        OutFil.Checked = RegGetValue("MapWorks", ObjKey, "OutFil", False)
        MesLay.Text = RegGetValue("MapWorks", ObjKey, "MesLay", "MESH")
        PntLay.Text = RegGetValue("MapWorks", ObjKey, "PntLay", "POINTS")

        ' Called directly so the enabled states match the loaded values even when no
        ' CheckedChanged event fired.
        MethodChanged(Nothing, Nothing)
        ' The surface name defaults to a date-time key.
        SurNam.Text = DateTimeKey(Nothing)

        Me.KeyPreview = True
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Lets the form paint before the transaction and any message box.
        System.Windows.Forms.Application.DoEvents()
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            DwgCod = Project.DwgCodeGet
            ' Without a drawing system code the lat-lon conversions cannot run, so Accept is
            ' disabled.
            If DwgCod.IsValid Then
                Dim PrjDat = Project.SystemDetails(DwgCod)
                Me.Text += " - " & Project.DisplayDescription(PrjDat)
            Else
                MsgBox("Current Drawing System Not Assigned!", vbExclamation, Me.Text)
                Accept.Enabled = False
            End If
            Trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' OutMes is not in the Handles list, so MesLay.Enabled is refreshed only when one of the
    ''' listed controls changes.
    ''' </summary>
    Private Sub OutMth_CheckedChanged(sender As Object, e As EventArgs) Handles OutFil.CheckedChanged, OutPts.CheckedChanged, OutSur.CheckedChanged
        ExtFil.Enabled = OutFil.Checked
        ExtSel.Enabled = OutFil.Checked
        MesLay.Enabled = OutMes.Checked
        PntLay.Enabled = OutPts.Checked
        SurNam.Enabled = OutSur.Checked
    End Sub

    Private Sub PikGrd_Click(sender As Object, e As EventArgs) Handles GrdPik.Click

        ' Hide the Form
        FormHide(ActEdt, Me, False)

        ' Retrieve Grid
        Dim GrdStp As Double = GrdInt.Text.ToDouble
        ' Saves object snap, snap mode and snap unit, then turns object snap off and sets the snap
        ' unit to the grid step so picked corners land on grid values; all three are restored
        ' after the prompts, however they end.
        Dim Stamod As Short = Core.Application.GetSystemVariable("OSMODE")
        Dim Snpmod As Short = Core.Application.GetSystemVariable("SNAPMODE")
        Dim Snpunt As Object = Core.Application.GetSystemVariable("SNAPUNIT")
        Core.Application.SetSystemVariable("OSMODE", 0S)
        Core.Application.SetSystemVariable("SNAPMODE", 1S)
        Core.Application.SetSystemVariable("SNAPUNIT", New Point2d(GrdStp, GrdStp))
        If Snpmod = 0 Then EchoString(ActEdt, "DS> SnapMode Temporarily Turned On ...", True)
        ' Markers from an earlier pick are erased before new ones are drawn.
        If MrkExi Then
            Redraw(ActEdt, Nothing, 1)
            GenSystem.DoEvents()
        End If

        Dim PPO As New PromptPointOptions(vbCrLf & "DS> First Corner:")
        Dim PPR As PromptPointResult = ActEdt.GetPoint(PPO)
        If PPR.Status = PromptStatus.OK Then

            Dim PCO As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", PPR.Value)
            Dim PCR As PromptPointResult = ActEdt.GetCorner(PCO)
            If PCR.Status = PromptStatus.OK Then

                ' Create Extents
                Dim WrkExt As New Extents3d
                WrkExt.AddPoint(PPR.Value)
                WrkExt.AddPoint(PCR.Value)

                ' Collect Points
                WrkPts.Clear()
                ' Rows run from min Y and columns from min X in GrdStp steps, up to and including
                ' the max; corners (0,0) and (95,60) with step 30 give X 0,30,60,90 and Y 0,30,60,
                ' which is 12 points.
                With WrkExt
                    For YwrkVal As Double = .MinPoint.Y To .MaxPoint.Y Step GrdStp
                        For XwrkVal As Double = .MinPoint.X To .MaxPoint.X Step GrdStp
                            Dim WrkPnt As New Point3d(XwrkVal, YwrkVal, 0.0)
                            WrkPts.Add(WrkPnt)
                            ' Draws a temporary marker at each point; these are not database
                            ' objects and are cleared by Redraw.
                            GrMarker(WrkPnt, 1)
                        Next
                    Next
                End With
                MrkExi = True

            End If
        End If

        ' Restore Snap Mode
        Core.Application.SetSystemVariable("SNAPUNIT", Snpunt)
        Core.Application.SetSystemVariable("SNAPMODE", Snpmod)
        Core.Application.SetSystemVariable("OSMODE", Stamod)

        ' If a prompt is cancelled, WrkPts keeps its earlier points, so the count shown is the
        ' previous one.
        EchoString(ActEdt, "DS> Total of (" & WrkPts.Count.ToString & ") Ortho Grid Points", True)

        ' Show Form
        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TilPik_Click(sender As Object, e As EventArgs) Handles TilPik.Click

        ' Hide the Form
        FormHide(ActEdt, Me, False)

        ' Grid markers are erased when the user switches to picking a tile window.
        If MrkExi Then
            Redraw(ActEdt, Nothing, 1)
            GenSystem.DoEvents()
        End If

        Dim PPO As New PromptPointOptions(vbCrLf & "DS> First Corner:")
        Dim PPR As PromptPointResult = ActEdt.GetPoint(PPO)
        If PPR.Status = PromptStatus.OK Then

            Dim PCO As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", PPR.Value)
            Dim PCR As PromptPointResult = ActEdt.GetCorner(PCO)
            ' TilExt is replaced only when both corners are given; cancelling keeps the previous
            ' window.
            If PCR.Status = PromptStatus.OK Then
                ' Create Extents
                TilExt = New Extents3d
                TilExt.AddPoint(PPR.Value)
                TilExt.AddPoint(PCR.Value)
            End If
        End If

        ' Show Form
        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub WebSrv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrdSrv.SelectedIndexChanged
        ' Only index 1 requires a key. Indices 2 and 3 allow an optional key, 0 and 4 disable the
        ' key box, and any other index leaves the state unchanged.
        If GrdSrv.SelectedIndex = 0 Then
            KeyReq = False
            GrdApi.Enabled = False
        ElseIf GrdSrv.SelectedIndex = 1 Then
            KeyReq = True
            GrdApi.Enabled = True
        ElseIf GrdSrv.SelectedIndex = 2 Then
            KeyReq = False
            GrdApi.Enabled = True
        ElseIf GrdSrv.SelectedIndex = 3 Then
            KeyReq = False
            GrdApi.Enabled = True
        ElseIf GrdSrv.SelectedIndex = 4 Then
            KeyReq = False
            GrdApi.Enabled = False
        End If
    End Sub

    Private Sub MethodChanged(sender As Object, e As EventArgs) Handles GrdMth.CheckedChanged, TilMth.CheckedChanged

        GrdLbs.Enabled = GrdMth.Checked
        GrdSrv.Enabled = GrdMth.Checked
        GrdLba.Enabled = GrdMth.Checked
        ' The key box is enabled for grid input here, and the server rules at the end of this
        ' method may disable it again.
        GrdApi.Enabled = GrdMth.Checked
        GrdLbi.Enabled = GrdMth.Checked
        GrdLbr.Enabled = GrdMth.Checked
        GrdInt.Enabled = GrdMth.Checked
        GrdPik.Enabled = GrdMth.Checked

        TilLbz.Enabled = TilMth.Checked
        TilZom.Enabled = TilMth.Checked
        TilLbr.Enabled = TilMth.Checked
        TilPik.Enabled = TilMth.Checked

        ' Tile input never needs a key; for grid input the current server's key rule is applied
        ' again.
        If TilMth.Checked Then
            KeyReq = False
            GrdApi.Enabled = False
        ElseIf GrdMth.Checked Then
            WebSrv_SelectedIndexChanged(Nothing, Nothing)
        End If

    End Sub

End Class
