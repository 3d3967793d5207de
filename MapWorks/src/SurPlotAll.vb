' Plots a loaded grid or TIN surface file into the model space of the active drawing. It can draw
' points, 3D faces, polygon, polyface or SubD meshes, and a closed outline of the TIN border.
' FilSel_Click reads the file into the grid or TIN fields, fills the results table and finds the
' file's projection code. Accept_Click then builds every entity inside one transaction,
' reprojecting from the source code to the drawing's code when both are set. Point and face output
' sends each vertex through CheckPoint, which applies the null, boundary and elevation filters
' held in shared fields and then the vertical exaggeration; grid meshes skip it and go through
' PolyMeshAdd.
Imports System.Diagnostics
Imports System.IO

Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp
Imports MapWorks.TinSupport
Imports MapWorks.GridSupport

''' <summary>
''' Form whose fields hold the loaded surface and the filter settings; FilSel_Click and
''' LimTyp_SelectedIndexChanged fill them before Accept_Click reads them.
''' </summary>
Public Class SurPlotAll
    ''' <summary>
    ''' Read from the drawing when the form loads; when it is empty the source projection controls
    ''' are disabled and no reprojection takes place.
    ''' </summary>
    Private DwgCod As String = ""
    ''' <summary>
    ''' Set from the header's EPSG code when it is positive, otherwise looked up from the file name;
    ''' FilSys is enabled only when it is non-empty.
    ''' </summary>
    Private FilCod As String = ""      'Projection Code of Source File


    ''' <summary>
    ''' Grid elevations are indexed (row, column), with row 0 at NorMin and column 0 at EasMin; with
    ''' PltNul, Accept_Click overwrites null cells in this array in place.
    ''' </summary>
    Private GrdHed As GridSupport.GridHeader
    Private GrdDat(,) As Double

    ''' <summary>
    ''' TIN triangles and edges refer to points by index into TinPts.
    ''' </summary>
    Private TinHed As OldHeader
    Private TinPts() As Point3d
    Private TinLnk() As TinSupport.TinTriangle
    Private TinEdg() As TinSupport.TinEdge

    ''' <summary>
    ''' Polygon tested by CheckPoint, only while BndAct is True; set by the Rectangle or Object
    ''' choice in LimTyp.
    ''' </summary>
    Private BndPts As New List(Of Point3d)
    Private BndAct As Boolean
    ''' <summary>
    ''' ElvChk turns on only when a limit is typed, and the side left blank keeps its default of
    ''' -32000 or 32000.
    ''' </summary>
    Private ElvChk As Boolean
    Private PrjAct As Boolean
    Private ElvMin As Double
    Private ElvMax As Double
    ''' <summary>
    ''' VerFac scales the height above VerBot; both are read from the form when Accept is clicked.
    ''' </summary>
    Private VerFac As Double
    Private VerBot As Double
    ''' <summary>
    ''' Extents of the loaded surface in source coordinates, used for the zoom window and by
    ''' ExtProcess.
    ''' </summary>
    Private MinPnt As Point3d
    Private MaxPnt As Point3d
    ''' <summary>
    ''' Registry subkey for the saved settings and the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurPltAll"

    ''' <summary>
    ''' Carries a grid of points to PolyMeshAdd; this class only sets or reads PntArr, Type, RowCnt
    ''' and ColCnt, where Type 1 is a polygon mesh, 2 a polyface mesh and 3 a SubD mesh.
    ''' </summary>
    Private Structure DsRectMesh
        Public Handle As Long
        Public PntArr(,) As Point3d
        Public Layer As String
        Public Color As Integer
        Public Type As Byte
        Public RowCnt As Integer
        Public ColCnt As Integer
        Public TotCnt As Integer
        Public TopWid As Double
        Public BotWid As Double
        Public LftHgt As Double
        Public RgtHgt As Double
        Public AvgWid As Double    'Average Web Width of Quad
        Public AvgHgt As Double
        Public TopInt As Double    'Top Web Interior Angle
        Public BotInt As Double    'Bottom Web Interior Angle
        Public LftInt As Double    'Left Web Interior Angle
        Public RgtInt As Double    'Right Web Interior Angle
        Public XdaLst As List(Of String)
    End Structure

#Region " Form Events "
    ''' <summary>
    ''' Reads the filters, optionally fills nulls and builds the chosen output in one transaction,
    ''' then echoes the elapsed time and closes the form. The entities are kept only when Commit is
    ''' reached; an exception thrown before it disposes the transaction and discards them.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        'Initialize
        PrjAct = False
        ' Reprojection runs only when both codes are present; the extents are overwritten with
        ' drawing coordinates so the zoom window matches the plotted geometry.
        If GenStrings.IsValid(SrcTxt.Text) AndAlso GenStrings.IsValid(DwgCod) Then
            MinPnt = Project.TransformPoint(SrcTxt.Text, DwgCod, MinPnt)
            MaxPnt = Project.TransformPoint(SrcTxt.Text, DwgCod, MaxPnt)
            PrjAct = True
        End If

        If ZomRes.Checked Then ZoomWindow(ActEdt, MinPnt, MaxPnt)

        Dim ProBeg As Date = Now
        Call EchoString(ActEdt, "DS> Generating Geometry ... ", False)
        Call DoEvents()

        ElvChk = False
        ' CDbl throws on empty or non-numeric text, and that ends the click before any geometry is
        ' made.
        VerFac = CDbl(VerExg.Text)
        VerBot = CDbl(VerBas.Text)
        ElvMin = -32000
        ElvMax = 32000
        ' Either limit alone turns filtering on; for example, with only LimMax set to 500, points
        ' above 500 are dropped and the lower bound stays at -32000.
        If GenStrings.IsValid(LimMax.Text) Then
            ElvMax = CDbl(LimMax.Text)
            ElvChk = True
        End If
        If GenStrings.IsValid(LimMin.Text) Then
            ElvMin = CDbl(LimMin.Text)
            ElvChk = True
        End If

        ' Filled cells take the value VerBot, so they pass CheckPoint's null test and plot at the
        ' base level instead of being skipped.
        If PltNul.Checked And TypGrd.Checked Then
            For CurRow As UInteger = 0 To CUInt(GrdHed.NumRow - 1)
                For CurCol As UInteger = 0 To CUInt(GrdHed.NumCol - 1)
                    If GrdDat(CurRow, CurCol) = GrdHed.NulVal Then
                        GrdDat(CurRow, CurCol) = VerBot
                    End If
                Next
            Next
        End If

        'MESH PLOTTING
        'Initialize
        Dim RecLst As New List(Of ObjectId)
        ' When set, DoEvents runs once per row or per point so that the application keeps
        ' processing messages during long loops.
        Dim SynCht As Boolean = SysEvt.Checked

        Using DwgTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim SpaceRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            ' Gates all interior output; the TIN border further down is drawn whether or not this
            ' is checked.
            If DrwInt.Checked Then
                'Grid Creation
                If TypGrd.Checked Then
                    'Draw Points
                    If DrwPts.Checked Then
                        ' Rows are walked from south to north, with one DBPoint for each cell that
                        ' passes CheckPoint.
                        Dim Ypos As Double = GrdHed.NorMin
                        Call ProgressInit(ActEdt, "Plotting: ", GrdHed.NumRow)
                        For RowIdx As Long = 0 To GrdHed.NumRow - 1
                            Dim TmpPts As New List(Of Point3d)
                            ' Starts one cell to the west so the first increment lands on EasMin;
                            ' with EasMin 1000 and CelWid 25 the columns fall at 1000, 1025, 1050
                            ' and so on.
                            Dim Xpos As Double = GrdHed.EasMin - GrdHed.CelWid
                            For ColIdx As Long = 0 To GrdHed.NumCol - 1
                                Xpos += GrdHed.CelWid
                                Dim Elev As Double = GrdDat(RowIdx, ColIdx)
                                TmpPts.Add(New Point3d(Xpos, Ypos, Elev))
                            Next
                            ' A whole row is projected in one call; the face and mesh code below
                            ' then read the result by column position.
                            If PrjAct Then TmpPts = Project.TransformPoints(SrcTxt.Text, DwgCod, TmpPts)

                            ' CheckPoint takes the point by reference, so the DBPoint below gets
                            ' the exaggerated elevation.
                            For Each Pt3d As Point3d In TmpPts
                                If CheckPoint(Pt3d) Then
                                    Dim DbPnt As New DBPoint(New Point3d(Pt3d.X, Pt3d.Y, Pt3d.Z))
                                    DbPnt.SetDatabaseDefaults(ActDbs)
                                    SpaceRec.AppendEntity(DbPnt)
                                    DwgTrn.AddNewlyCreatedDBObject(DbPnt, True)
                                    RecLst.Add(DbPnt.ObjectId)
                                End If
                            Next

                            'Increment The Y Position.
                            Ypos += GrdHed.CelHgt
                            If SynCht Then Call DoEvents()
                            Call ProgressBump(ActEdt)
                        Next

                        'Done.
                        Call ProgressStop(ActEdt)

                        '3D Faces.
                    ElseIf DrwFac.Checked Then
                        ' Keeps two projected rows at a time and builds one quad face from columns
                        ' c and c+1 of the previous and current rows.
                        Dim Ypos As Double = GrdHed.NorMin
                        Dim Xpos As Double = GrdHed.EasMin - GrdHed.CelWid
                        'Start PrvRow with the bottom row of the grid.
                        Dim PrvRow As New List(Of Point3d)
                        For ColIdx As Long = 0 To GrdHed.NumCol - 1
                            Xpos += GrdHed.CelWid
                            Dim Elev As Double = GrdDat(0, ColIdx)
                            PrvRow.Add(New Point3d(Xpos, Ypos, Elev))
                        Next

                        If PrjAct Then PrvRow = Project.TransformPoints(SrcTxt.Text, DwgCod, PrvRow)
                        Call ProgressInit(ActEdt, "Plotting: ", GrdHed.NumRow)
                        'Move to the next rows to draw the subsequent polys.
                        For RowIdx As Long = 1 To GrdHed.NumRow - 1
                            Dim CurRow As New List(Of Point3d)
                            Ypos += GrdHed.CelHgt
                            Xpos = GrdHed.EasMin - GrdHed.CelWid
                            For ColIdx As Long = 0 To GrdHed.NumCol - 1
                                Xpos += GrdHed.CelWid
                                Dim Elev As Double = GrdDat(RowIdx, ColIdx)
                                CurRow.Add(New Point3d(Xpos, Ypos, Elev))
                            Next
                            If PrjAct Then CurRow = Project.TransformPoints(SrcTxt.Text, DwgCod, CurRow)
                            ' A row of NumCol points gives NumCol-1 quads; with 4 columns, quads
                            ' start at columns 0, 1 and 2.
                            For ColIdx As UInteger = 0 To CUInt(GrdHed.NumCol - 2)
                                ' Corners are copied out of the lists, so CheckPoint's
                                ' exaggeration never alters PrvRow or CurRow and CurRow is reused
                                ' below without being raised twice.
                                Dim Pt1 As Point3d = PrvRow(ColIdx)
                                Dim Pt2 As Point3d = CurRow(ColIdx)
                                Dim Pt3 As Point3d = CurRow(ColIdx + 1)
                                Dim Pt4 As Point3d = PrvRow(ColIdx + 1)
                                ' A quad is dropped when any corner is null, outside the boundary
                                ' or out of the limits.
                                If CheckPoint(Pt1) AndAlso CheckPoint(Pt2) AndAlso CheckPoint(Pt3) AndAlso CheckPoint(Pt4) Then
                                    Dim Pnt1 As New Point3d(Pt1.X, Pt1.Y, Pt1.Z)
                                    Dim Pnt2 As New Point3d(Pt2.X, Pt2.Y, Pt2.Z)
                                    Dim Pnt3 As New Point3d(Pt3.X, Pt3.Y, Pt3.Z)
                                    Dim Pnt4 As New Point3d(Pt4.X, Pt4.Y, Pt4.Z)
                                    ' All four edges are visible; ColorIndex 256 means ByLayer.
                                    Dim Fac3D As New Face(Pnt1, Pnt2, Pnt3, Pnt4, True, True, True, True)
                                    Fac3D.ColorIndex = 256
                                    SpaceRec.AppendEntity(Fac3D)
                                    DwgTrn.AddNewlyCreatedDBObject(Fac3D, True)
                                    RecLst.Add(Fac3D.ObjectId)
                                End If
                            Next

                            ' The current row becomes the lower row of the next pass, so each row
                            ' is projected only once.
                            PrvRow = CurRow
                            If SynCht Then Call DoEvents()
                            Call ProgressBump(ActEdt)
                        Next

                        'Done.
                        Call ProgressStop(ActEdt)

                        'Mesh.
                    Else
                        'Initialize.
                        Dim Ypos As Double = GrdHed.NorMin
                        ' Mesh vertices skip CheckPoint. DrawOptionChange clears the limits and
                        ' forces null filling for these choices, so every grid cell yields a
                        ' vertex.
                        Dim WrkDat As New DsRectMesh
                        ' If no mesh option is checked, Type stays 0 and PolyMeshAdd returns
                        ' ObjectId.Null, which shows the failure message.
                        If DrwPgm.Checked Then
                            WrkDat.Type = 1
                        ElseIf DrwPfm.Checked Then
                            WrkDat.Type = 2
                        ElseIf DrwSdm.Checked Then
                            WrkDat.Type = 3
                        End If
                        WrkDat.ColCnt = GrdHed.NumCol
                        WrkDat.RowCnt = GrdHed.NumRow
                        ' The upper bounds are NumRow-1 and NumCol-1, so PntArr holds exactly one
                        ' point per grid cell.
                        ReDim WrkDat.PntArr(GrdHed.NumRow - 1, GrdHed.NumCol - 1)

                        Call ProgressInit(ActEdt, "Preparing: ", GrdHed.NumRow)
                        For RowIdx As Long = 0 To GrdHed.NumRow - 1
                            Dim TmpPts As New List(Of Point3d)
                            Dim Xpos As Double = GrdHed.EasMin - GrdHed.CelWid

                            For ColIdx As Long = 0 To GrdHed.NumCol - 1
                                Xpos += GrdHed.CelWid
                                Dim Elev As Double = GrdDat(RowIdx, ColIdx)
                                TmpPts.Add(New Point3d(Xpos, Ypos, Elev))
                            Next
                            If PrjAct Then TmpPts = Project.TransformPoints(SrcTxt.Text, DwgCod, TmpPts)

                            ' Fills the columns of this row in the order the projection returned
                            ' them.
                            Dim PntIdx As Integer = 0
                            For Each Pt3d As Point3d In TmpPts
                                WrkDat.PntArr(RowIdx, PntIdx) = Pt3d
                                PntIdx += 1
                            Next

                            'Increment The Y Position.
                            Ypos += GrdHed.CelHgt
                            If SynCht Then Call DoEvents()
                            Call ProgressBump(ActEdt)
                        Next

                        'Done.
                        Call ProgressStop(ActEdt)

                        'Add The Mesh To The Database.
                        Dim PlyMshId As ObjectId = PolyMeshAdd(WrkDat)
                        ' The mesh is not added to RecLst, so it is never grouped; GrpRes is
                        ' disabled for mesh choices anyway.
                        If PlyMshId.IsNull Then
                            Call MsgBox("Mesh Creation Failed !!!", MsgBoxStyle.Exclamation, Text)
                        End If
                    End If

                    'Tin Creation
                Else
                    'Draw Points
                    If DrwPts.Checked Then
                        ' Works on a copy, so reprojection does not change the loaded TinPts.
                        Dim TmpPts As New List(Of Point3d)(TinPts)
                        If PrjAct Then TmpPts = Project.TransformPoints(SrcTxt.Text, DwgCod, TmpPts)
                        Call ProgressInit(ActEdt, "Plotting: ", TmpPts.Count)
                        For Each Pt3d As Point3d In TmpPts
                            If CheckPoint(Pt3d) Then
                                Dim DbPnt As New DBPoint(New Point3d(Pt3d.X, Pt3d.Y, Pt3d.Z))
                                DbPnt.SetDatabaseDefaults(ActDbs)
                                SpaceRec.AppendEntity(DbPnt)
                                DwgTrn.AddNewlyCreatedDBObject(DbPnt, True)
                                RecLst.Add(DbPnt.ObjectId)
                            End If
                            If SynCht Then Call DoEvents()
                            Call ProgressBump(ActEdt)
                        Next
                        Call ProgressStop(ActEdt)

                        '3D Face
                    ElseIf DrwFac.Checked Then
                        ' Each triangle looks up its three points by index and projects them one
                        ' by one, so a point shared by several triangles is projected once per
                        ' triangle.
                        For Idx As Integer = 0 To TinHed.NumTri - 1
                            Dim Pt1 As Point3d = TinPts(TinLnk(Idx).Id1)
                            Dim Pt2 As Point3d = TinPts(TinLnk(Idx).Id2)
                            Dim Pt3 As Point3d = TinPts(TinLnk(Idx).Id3)
                            If PrjAct Then
                                Pt1 = Project.TransformPoint(SrcTxt.Text, DwgCod, Pt1)
                                Pt2 = Project.TransformPoint(SrcTxt.Text, DwgCod, Pt2)
                                Pt3 = Project.TransformPoint(SrcTxt.Text, DwgCod, Pt3)
                            End If
                            ' The fourth corner is a copy of the third taken before CheckPoint,
                            ' which gives a triangular face; both copies get the same exaggeration
                            ' separately.
                            Dim Pt4 As Point3d = Pt3

                            If CheckPoint(Pt1) AndAlso CheckPoint(Pt2) AndAlso CheckPoint(Pt3) AndAlso CheckPoint(Pt4) Then
                                Dim Pnt1 As New Point3d(Pt1.X, Pt1.Y, Pt1.Z)
                                Dim Pnt2 As New Point3d(Pt2.X, Pt2.Y, Pt2.Z)
                                Dim Pnt3 As New Point3d(Pt3.X, Pt3.Y, Pt3.Z)
                                Dim Pnt4 As New Point3d(Pt4.X, Pt4.Y, Pt4.Z)
                                Dim Fac3D As New Face(Pnt1, Pnt2, Pnt3, Pnt4, True, True, True, True)
                                Fac3D.ColorIndex = 256
                                SpaceRec.AppendEntity(Fac3D)
                                DwgTrn.AddNewlyCreatedDBObject(Fac3D, True)
                                RecLst.Add(Fac3D.ObjectId)
                            End If
                        Next

                        'Subdivision Mesh
                    ElseIf DrwSdm.Checked Then
                        ' Builds one SubD mesh from all accepted triangles, with a shared vertex
                        ' list and a face list in which each face is its vertex count followed by
                        ' the vertex indexes.
                        Dim VtxLst As New List(Of Point3d)
                        Dim VtxCol As New Int32Collection
                        For Idx As Integer = 0 To TinHed.NumTri - 1
                            Dim VtxId0 As Integer
                            Dim VtxId1 As Integer
                            Dim VtxId2 As Integer

                            Dim Pt1 As Point3d = TinPts(TinLnk(Idx).Id1)
                            Dim Pt2 As Point3d = TinPts(TinLnk(Idx).Id2)
                            Dim Pt3 As Point3d = TinPts(TinLnk(Idx).Id3)
                            If PrjAct Then
                                Pt1 = Project.TransformPoint(SrcTxt.Text, DwgCod, Pt1)
                                Pt2 = Project.TransformPoint(SrcTxt.Text, DwgCod, Pt2)
                                Pt3 = Project.TransformPoint(SrcTxt.Text, DwgCod, Pt3)
                            End If

                            ' A triangle is kept only if all three corners pass, and those corners
                            ' have already been exaggerated by CheckPoint.
                            If CheckPoint(Pt1) AndAlso CheckPoint(Pt2) AndAlso CheckPoint(Pt3) Then
                                ' VtxLst is filled after the checks, with the exaggerated points
                                ' that are looked up below.
                                Call SupExtPoint3d.CheckAdd(VtxLst, Pt1)
                                Call SupExtPoint3d.CheckAdd(VtxLst, Pt2)
                                Call SupExtPoint3d.CheckAdd(VtxLst, Pt3)
                                ' Points with equal projected and exaggerated coordinates resolve
                                ' to one index, so adjacent triangles share their vertices in the
                                ' mesh.
                                VtxId0 = VtxLst.IndexOf(Pt1)
                                VtxId1 = VtxLst.IndexOf(Pt2)
                                VtxId2 = VtxLst.IndexOf(Pt3)
                                ' Adds the triangle only when all three vertices were found, as a
                                ' 3 followed by the three indexes.
                                If VtxId0 > -1 AndAlso VtxId1 > -1 AndAlso VtxId2 > -1 Then
                                    VtxCol.Add(3)
                                    VtxCol.Add(VtxId0)
                                    VtxCol.Add(VtxId1)
                                    VtxCol.Add(VtxId2)
                                End If
                            End If
                        Next

                        ' The SubD mesh is not added to RecLst and so never joins a results group.
                        Dim SdmMsh As New SubDMesh
                        SdmMsh.SetDatabaseDefaults()
                        SdmMsh.SetSubDMesh(SupExtPoint3d.ToCollection(VtxLst), VtxCol, 0)
                        SpaceRec.AppendEntity(SdmMsh)
                        DwgTrn.AddNewlyCreatedDBObject(SdmMsh, True)
                    End If
                End If

                'Results Management
                If GrpRes.Checked And RecLst.Count > 0 Then
                    ' The key comes from a time stamp, and the Contains check stops a second plot
                    ' with the same key from replacing the existing dictionary entry.
                    Dim GrpKey As String = "PLOTSURF_" & DateTimeKey()
                    Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite)
                    If Not GrpDic.Contains(GrpKey) Then
                        ' The second argument makes the group selectable.
                        Dim PrcGrp As New Group("Added: " & Format(Now, ""), True)
                        GrpDic.SetAt(GrpKey, PrcGrp)
                        DwgTrn.AddNewlyCreatedDBObject(PrcGrp, True)
                        ' Members are appended only after the group has been added to the
                        ' dictionary and the transaction.
                        PrcGrp.Append(SupExtObjectId.ToCollection(RecLst))
                    End If
                End If
            End If

            'Border
            If DrwExt.Checked AndAlso Not TypGrd.Checked AndAlso TinHed.NumTri > 0 Then
                ' The border is drawn only for TINs with triangles, and also when Draw Interior is
                ' off. Edges are derived from the triangles when the file carried none, since the
                ' exterior edges are found from them.
                If TinHed.NumEdg = 0 Then TinEdgeSet(TinHed, TinEdg, TinLnk)
                ' This local array shadows the BndPts field inside this block, so the boundary
                ' filter used by CheckPoint is untouched.
                Dim BndPts() As Point3d = Nothing
                Call TinGetBorder(TinHed, TinEdg, TinLnk, TinPts, BndPts)
                ' The border points come back as an ordered chain built from the exterior edges,
                ' then are projected like the interior.
                If PrjAct Then BndPts = Project.TransformPoints(SrcTxt.Text, DwgCod, New List(Of Point3d)(BndPts)).ToArray()

                ' The outline is reprojected like the interior, but without the exaggeration,
                ' and is flattened through To2D.
                Dim BndPly As New Polyline(BndPts.Length)
                BndPly.SetDatabaseDefaults()
                BndPly.ColorIndex = 256
                BndPly.Closed = True
                ' Vertices keep the chain order, and Closed joins the last vertex back to the
                ' first.
                For Idx As Integer = 0 To BndPts.Length - 1
                    BndPly.AddVertexAt(Idx, SupExtPoint3d.To2D(BndPts(Idx)), 0, 0, 0)
                Next
                SpaceRec.AppendEntity(BndPly)
                DwgTrn.AddNewlyCreatedDBObject(BndPly, True)
            End If

            ' A single commit covers the points, faces, meshes, group and border drawn above.
            DwgTrn.Commit()
        End Using

        ' The elapsed time is measured from just before geometry generation started, printed with
        ' three decimals.
        Call EchoString(ActEdt, "DS> Generating Geometry ... " & Now.Subtract(ProBeg).TotalSeconds.ToString("0.000 Seconds"), True)
        Call DoEvents()
        ' Closing fires FormClosing, which saves the option settings to the registry.
        Call Close()
    End Sub

    ''' <summary>
    ''' The mesh choices clear and disable the limits, grouping and null option and force null
    ''' filling, because every grid vertex must exist; points and faces re-enable them and uncheck
    ''' null filling.
    ''' </summary>
    Private Sub DrawOptionChange(ByVal sender As Object, ByVal e As EventArgs) Handles DrwPts.Click, DrwFac.Click, DrwPfm.Click, DrwPgm.Click, DrwSdm.Click
        If DrwPgm.Checked Or DrwPfm.Checked Or DrwSdm.Checked Then
            LimMin.Text = ""
            LimMax.Text = ""
            LimTyp.Text = ""
            LimFrm.Enabled = False
            GrpRes.Enabled = False
            PltNul.Checked = True
            PltNul.Enabled = False
        Else
            LimFrm.Enabled = True
            GrpRes.Enabled = True
            PltNul.Checked = False
            PltNul.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each extent button passes a one-letter command to ExtProcess: D draws, S shows and Z zooms.
    ''' </summary>
    Private Sub ExtDrw_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtDrw.Click
        Call ExtProcess("D")
    End Sub

    Private Sub ExtSho_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtSho.Click
        Call ExtProcess("S")
    End Sub

    Private Sub ExtZom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtZom.Click
        Call ExtProcess("Z")
    End Sub

    ''' <summary>
    ''' Builds the open-file filter from both import lists, reads the chosen file and sets up the
    ''' form for a grid or a TIN.
    ''' </summary>
    Private Sub FilSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FilSel.Click
        Dim FilLst As New List(Of String)

        FilLst.AddRange(GrdImportFilters())
        FilLst.AddRange(TinImportFilters())
        FilLst.Sort()
        ' The first filter entry combines every pattern; each following entry pairs a label with
        ' the pattern taken from inside its parentheses.
        Dim FltStr As String = "All Supported Formats|" & ExtString(FilLst) & "|"
        For Cnt As Integer = 0 To FilLst.Count - 1
            Dim BegIdx As Integer = FilLst(Cnt).IndexOf("(")
            Dim EndIdx As Integer = FilLst(Cnt).IndexOf(")")
            ' Takes the text between the first "(" and the first ")"; a label such as "Grid Files
            ' (*.grd)" gives "*.grd".
            Dim SrcFil As String = FilLst(Cnt).Substring(BegIdx + 1, EndIdx - BegIdx - 1)
            FltStr &= FilLst(Cnt) & "|" & SrcFil
            ' A separator goes between entries but not after the last one, since a trailing bar
            ' would leave the filter with an odd number of parts.
            FltStr &= IIf(Cnt < FilLst.Count - 1, "|", "")
        Next

        Dim InpDlg As New OpenFileDialog
        InpDlg.Filter = FltStr
        InpDlg.Title = "Select Data Source"
        ' Check to see if the user hit OK in the dialog box. The dialogs are best invoked using .ShowDialog
        If InpDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FilCod = ""
            Dim FilNam As String = InpDlg.FileName
            ' Any file not typed as a grid is read as a TIN by the branch below.
            Dim ImpTyp As String = ImportType(FilNam)

            TypGrd.Checked = IIf(ImpTyp = "GRD", True, False)
            TypTin.Checked = IIf(ImpTyp = "TIN", True, False)
            Dim LodFil As Boolean = False

            If TypGrd.Checked Then
                LodFil = ReadGridFile(FilNam, GrdHed, GrdDat)
                If LodFil Then
                    If GrdHed.NulVal > 0 Then GrdHed.NulVal = -9999
                    Dim ValIdx As Long = GrdHed.NumRow * GrdHed.NumCol

                    ' The exaggeration base defaults to the lowest elevation, so exaggeration
                    ' stretches the surface upward from its lowest point.
                    VerBas.Text = Format(GrdHed.ElvMin, "0.000")
                    MinPnt = New Point3d(GrdHed.EasMin, GrdHed.NorMin, GrdHed.ElvMin)
                    MaxPnt = New Point3d(GrdHed.EasMax, GrdHed.NorMax, GrdHed.ElvMax)

                    'Load Results Grid
                    ResGrd.Rows.Clear()
                    ResGrd.Rows.Add(New Object() {"LLX:", Format(GrdHed.EasMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"LLY:", Format(GrdHed.NorMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"URX:", Format(GrdHed.EasMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"URY:", Format(GrdHed.NorMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"MinElv:", Format(GrdHed.ElvMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"MaxElv:", Format(GrdHed.ElvMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"Rows:", Format(GrdHed.NumRow, "0")})
                    ResGrd.Rows.Add(New Object() {"Cols:", Format(GrdHed.NumCol, "0")})
                    ResGrd.Rows.Add(New Object() {"CelWid:", Format(GrdHed.CelWid, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"CelHgt:", Format(GrdHed.CelHgt, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"Rotate:", Format(GrdHed.Rotate, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"Null:", Format(GrdHed.NulVal, "")})
                    ResGrd.Rows.Add(New Object() {"Desc:", GrdHed.DesStr})
                    ResGrd.Rows.Add(New Object() {"ProjCode:", GrdHed.PrjCod})
                    ResGrd.Rows.Add(New Object() {"Creator:", GrdHed.CreNam})
                    ResGrd.Rows.Add(New Object() {"Created:", Format(GrdHed.DatTim, "")})
                    ResGrd.CurrentCell = Nothing

                    ' A positive EPSG code in the header is turned into an alias; otherwise the
                    ' projection is looked up from the file's name.
                    If GrdHed.PrjCod > 0 Then
                        FilCod = Project.FindAliasFromEpsg(GrdHed.PrjCod)
                        SrcTxt.Text = FilCod
                    Else
                        FilCod = Project.FindProjection(FilNam)
                        SrcTxt.Text = FilCod
                    End If
                End If

                ' Polygon meshes are offered only when the vertex count is under 32767, polyface
                ' meshes up to 32767, their largest Short face index. Example: 180 x 180 = 32400 is
                ' allowed, 200 x 200 = 40000 is not. A choice no longer offered becomes a SubD mesh.
                DrwPgm.Enabled = (GrdHed.NumCol * GrdHed.NumRow) < 32767
                DrwPfm.Enabled = (GrdHed.NumCol * GrdHed.NumRow) <= 32767
                DrwSdm.Enabled = True
                If (Not DrwPgm.Enabled AndAlso DrwPgm.Checked) OrElse (Not DrwPfm.Enabled AndAlso DrwPfm.Checked) Then
                    DrwPgm.Checked = False
                    DrwPfm.Checked = False
                    DrwSdm.Checked = True
                End If
            Else
                ' A TIN read fills the header, edges, triangles and points in one call.
                LodFil = ComSurFileIO.ReadTinFile(FilNam, TinHed, TinEdg, TinLnk, TinPts)
                If LodFil Then
                    Dim ValIdx As Long = TinHed.NumPts

                    VerBas.Text = Format(TinHed.ElvMin, "0.000")
                    MinPnt = New Point3d(TinHed.EasMin, TinHed.NorMin, TinHed.ElvMin)
                    MaxPnt = New Point3d(TinHed.EasMax, TinHed.NorMax, TinHed.ElvMax)

                    'Load Results Grid
                    ResGrd.Rows.Clear()
                    ResGrd.Rows.Add(New Object() {"LLX:", Format(TinHed.EasMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"LLY:", Format(TinHed.NorMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"URX:", Format(TinHed.EasMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"URY:", Format(TinHed.NorMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"MinElv:", Format(TinHed.ElvMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"MaxElv:", Format(TinHed.ElvMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"Edges:", Format(TinHed.NumEdg, "0")})
                    ResGrd.Rows.Add(New Object() {"Points:", Format(TinHed.NumPts, "0")})
                    ResGrd.Rows.Add(New Object() {"Triangles:", Format(TinHed.NumTri, "0")})
                    ResGrd.Rows.Add(New Object() {"Desc:", TinHed.DesStr})
                    ResGrd.Rows.Add(New Object() {"ProjCode:", Format(TinHed.PrjCod, "0")})
                    ResGrd.Rows.Add(New Object() {"Creator:", TinHed.CreNam})
                    ResGrd.Rows.Add(New Object() {"Created:", Format(TinHed.DatTim, "")})
                    ResGrd.CurrentCell = Nothing

                    ' Same projection lookup as the grid branch: the header code first, then the
                    ' file name.
                    If TinHed.PrjCod > 0 Then
                        FilCod = Project.FindAliasFromEpsg(TinHed.PrjCod)
                        SrcTxt.Text = FilCod
                    Else
                        FilCod = Project.FindProjection(FilNam)
                        SrcTxt.Text = FilCod
                    End If
                End If

                ' A TIN offers only points, 3D faces and a SubD mesh, so faces become the default
                ' choice and the grid-only meshes are disabled.
                DrwFac.Checked = True
                DrwPgm.Enabled = False
                DrwPfm.Enabled = False
                DrwSdm.Enabled = True
            End If

            ' The Accept and extent buttons are enabled here after a successful read; a failed
            ' read leaves them as they were.
            If LodFil Then
                FilLbl.Text = FilNam
                Accept.Enabled = True
                ExtDrw.Enabled = True
                ExtSho.Enabled = True
                ExtZom.Enabled = True
                FilSys.Enabled = GenStrings.IsValid(FilCod)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the WKT text for the file's projection, and shows nothing when none is found.
    ''' </summary>
    Private Sub FilSys_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FilSys.Click
        Dim WktStr As String = Project.WktInfo(FilCod)
        If GenStrings.IsValid(WktStr) Then
            Call MsgBox(WktStr, MsgBoxStyle.Information, "MapWorks")
        End If
    End Sub

    ''' <summary>
    ''' Selecting "None" turns the boundary filter off. The other choices hide the form while the
    ''' user picks in the drawing, and a cancelled prompt resets the selector to "None".
    ''' </summary>
    Private Sub LimTyp_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LimTyp.SelectedIndexChanged
        If LimTyp.Text = "None" Then
            BndAct = False
        Else
            Call Hide()
            Select Case LimTyp.Text
                Case "Rectangle"
                    Call SupExtEditor.FormHide(ActEdt, Me)
                    ' The rectangle is given by two picked corners, and the second prompt
                    ' rubber-bands from the first.
                    Dim FirOpt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Lower Left Corner:")
                    Dim FirRes As PromptPointResult = ActEdt.GetPoint(FirOpt)
                    If FirRes.Status = PromptStatus.OK Then
                        Dim SecOpt As PromptCornerOptions = New PromptCornerOptions(vbCrLf & "DS> Upper Right Corner:", FirRes.Value)
                        SecOpt.BasePoint = FirRes.Value
                        Dim SecRes As PromptPointResult = ActEdt.GetCorner(SecOpt)
                        If SecRes.Status = PromptStatus.OK Then
                            ' Extents3d orders the minimum and maximum itself, so the corners can
                            ' be picked in either order before they are turned into an outline.
                            Dim BndExt As New Extents3d
                            BndExt.AddPoint(FirRes.Value)
                            BndExt.AddPoint(SecRes.Value)
                            BndPts = SupExtExtents3d.Points2D(BndExt)
                            BndAct = True
                        Else
                            LimTyp.Text = "None"
                        End If
                    Else
                        LimTyp.Text = "None"
                    End If
                    Call SupExtEditor.FormShow(ActEdt, Me)
                Case "Object"
                    ' An object boundary uses the point list of one picked entity, read inside a
                    ' short transaction.
                    Dim EntOpt As PromptEntityOptions = New PromptEntityOptions(vbLf & "DS> Select Boundary Object:")
                    EntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
                    Dim EntRes As PromptEntityResult = ActEdt.GetEntity(EntOpt)
                    If EntRes.Status = PromptStatus.OK Then
                        Using AppTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                            Dim Ent2d As Entity = EntRes.ObjectId.GetObject(OpenMode.ForRead)
                            Dim BndPts As List(Of Point3d) = SupExtEntity.Points(Ent2d, New PointParms(-1))
                            ' Fewer than three points cannot enclose an area, so such a selection
                            ' is rejected.
                            If BndPts.Count > 2 Then
                                ' Me is needed here because the local list of the same name hides
                                ' the field.
                                Me.BndPts = BndPts
                                BndAct = True
                            Else
                                Call MsgBox("Invalid Selection", MsgBoxStyle.Exclamation, Text)
                                LimTyp.Text = "None"
                            End If
                            AppTrn.Commit()
                        End Using
                    Else
                        LimTyp.Text = "None"
                    End If
            End Select
            Call Show()
        End If
    End Sub

    ''' <summary>
    ''' Saves every output and option checkbox under the MapWorks key with ObjKey as the subkey;
    ''' MainForm_Load reads the same names back.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwPts", DrwPts.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwFac", DrwFac.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwPgm", DrwPgm.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwPfm", DrwPfm.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwSdm", DrwSdm.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "GrpRes", GrpRes.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomRes", ZomRes.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwInt", DrwInt.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwExt", DrwExt.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PltNul", PltNul.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "SysEvt", SysEvt.Checked)
    End Sub

    ''' <summary>
    ''' Applies the theme, restores the saved options, fills the selector lists and disables the
    ''' source projection controls when the drawing has no code.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'Load Saved Settings.

        If DarkTheme(ActEdt) Then Call GenForms.SetDark(Me, AppUseBlu)

        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' The last argument is the default used when no value was saved, so the first run draws 3D
        ' faces and zooms to the result.
        DrwPts.Checked = RegGetValue("MapWorks", ObjKey, "DrwPts", False)
        DrwFac.Checked = RegGetValue("MapWorks", ObjKey, "DrwFac", True)
        DrwPgm.Checked = RegGetValue("MapWorks", ObjKey, "DrwPgm", False)
        DrwPfm.Checked = RegGetValue("MapWorks", ObjKey, "DrwPfm", False)
        DrwSdm.Checked = RegGetValue("MapWorks", ObjKey, "DrwSdm", False)
        GrpRes.Checked = CBool(RegGetValue("MapWorks", ObjKey, "GrpRes", False))
        ZomRes.Checked = RegGetValue("MapWorks", ObjKey, "ZomRes", True)
        DrwInt.Checked = RegGetValue("MapWorks", ObjKey, "DrwInt", True)
        DrwExt.Checked = RegGetValue("MapWorks", ObjKey, "DrwExt", False)
        PltNul.Checked = RegGetValue("MapWorks", ObjKey, "PltNul", False)
        SysEvt.Checked = RegGetValue("MapWorks", ObjKey, "SysEvt", False)

        LimTyp.Items.Add("None")
        LimTyp.Items.Add("Object")
        LimTyp.Items.Add("Rectangle")
        ' Selecting index 0 raises SelectedIndexChanged with "None", which leaves the boundary
        ' filter off.
        LimTyp.SelectedIndex = 0

        ' Preset vertical factors: 1.0 and two fixed factors formatted to 16 places.
        VerExg.Items.Add("1.0")
        VerExg.Items.Add(Format(0.30480060960121924, FormatStr(16)))
        VerExg.Items.Add(Format(3.2808333333333333, FormatStr(16)))

        'Check The Drawing For The Coding System
        DwgCod = Project.DwgCodeGet()
        ' Without a drawing code no target exists for reprojection, so the source code cannot be
        ' edited.
        If Not GenStrings.IsValid(DwgCod) Then
            SrcLbl.Enabled = False
            SrcTxt.Enabled = False
            SrcSel.Enabled = False
        End If

        ResGrd.CurrentCell = Nothing 'No Cell Selected - Ever.
        FilSys.Enabled = False
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        Call ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Lets the user pick a coordinate system, starting from the current numeric code or -1 when
    ''' the text is not a number.
    ''' </summary>
    Private Sub SrcSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SrcSel.Click
        Dim CurSys As Integer = -1
        If GenStrings.IsValid(SrcTxt.Text) Then
            If IsNumeric(SrcTxt.Text) Then
                ' CLng is narrowed into an Integer, so codes above the Integer range throw here.
                CurSys = CLng(SrcTxt.Text)
            End If
            Dim NewSys As Integer = Project.SelectSystem(CStr(CurSys))
            ' A result of -1 or less leaves the text unchanged.
            If NewSys > -1 Then
                SrcTxt.Text = NewSys.ToString()
            End If
        End If
    End Sub
#End Region

#Region " Plot Routines "
    ''' <summary>
    ''' Accepts or rejects a point and may raise its elevation through the reference. The tests run
    ''' in order: grid null, boundary polygon, elevation limits, then exaggeration.
    ''' </summary>
    Private Function CheckPoint(ByRef PrcPnt As Point3d) As Boolean
        Dim PntOk As Boolean = True
        ' Only grids carry a null value; TIN points skip this test.
        If TypGrd.Checked And PrcPnt.Z = GrdHed.NulVal Then
            PntOk = False
        End If
        If PntOk AndAlso BndAct Then
            ' The extents of the boundary are recomputed on every call and passed to the
            ' point-in-polygon test.
            PntOk = ExtMath.PntInPoly(PrcPnt, SupExtPoint3d.Extents(BndPts), BndPts, False)
        End If
        If PntOk AndAlso ElvChk Then
            ' The limits compare the original elevation, before any exaggeration.
            If PrcPnt.Z < ElvMin OrElse PrcPnt.Z > ElvMax Then
                PntOk = False
            End If
        End If
        If PntOk AndAlso VerFac <> 1 Then
            ' With VerBot 100 and VerFac 3, a Z of 110 becomes 100 + 10 * 3 = 130; points below
            ' the base move further down in the same way.
            Call SupExtPoint3d.SetElevAbsolute(PrcPnt, VerBot + (PrcPnt.Z - VerBot) * VerFac)
        End If
        Return PntOk
    End Function

    ''' <summary>
    ''' Works on local copies of the extents, reprojected when both codes are set, so MinPnt and
    ''' MaxPnt are left unchanged.
    ''' </summary>
    Private Sub ExtProcess(ByVal ProCmd As String)
        'Initialize.
        Dim LL As Point3d = MinPnt
        Dim UR As Point3d = MaxPnt

        If GenStrings.IsValid(SrcTxt.Text) AndAlso GenStrings.IsValid(DwgCod) Then
            LL = Project.TransformPoint(SrcTxt.Text, DwgCod, LL)
            UR = Project.TransformPoint(SrcTxt.Text, DwgCod, UR)
        End If

        Select Case ProCmd
            Case "D"
                Using AppTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                    Dim SpaceRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                    ' Draws the extents as a closed four-vertex polyline, going lower left, upper
                    ' left, upper right, lower right.
                    Dim PolBnd As New Polyline(4)
                    PolBnd.SetDatabaseDefaults()
                    PolBnd.ColorIndex = 256
                    PolBnd.Closed = True
                    PolBnd.AddVertexAt(0, New Point2d(LL.X, LL.Y), 0, 0, 0)
                    PolBnd.AddVertexAt(1, New Point2d(LL.X, UR.Y), 0, 0, 0)
                    PolBnd.AddVertexAt(2, New Point2d(UR.X, UR.Y), 0, 0, 0)
                    PolBnd.AddVertexAt(3, New Point2d(UR.X, LL.Y), 0, 0, 0)
                    SpaceRec.AppendEntity(PolBnd)
                    AppTrn.AddNewlyCreatedDBObject(PolBnd, True)

                    AppTrn.Commit()
                End Using

            Case "S"
                ' Shows the same rectangle as four temporary vectors at elevation 0, then
                ' refreshes the screen; nothing is added to the database.
                Call SupExtEditor.GrDraw(New Point3d(LL.X, LL.Y, 0), New Point3d(LL.X, UR.Y, 0), 1, True)
                Call SupExtEditor.GrDraw(New Point3d(LL.X, UR.Y, 0), New Point3d(UR.X, UR.Y, 0), 1, True)
                Call SupExtEditor.GrDraw(New Point3d(UR.X, UR.Y, 0), New Point3d(UR.X, LL.Y, 0), 1, True)
                Call SupExtEditor.GrDraw(New Point3d(UR.X, LL.Y, 0), New Point3d(LL.X, LL.Y, 0), 1, True)
                ActEdt.UpdateScreen()

            Case "Z"
                Call ZoomWindow(ActEdt, LL, UR)
        End Select
    End Sub

    'Create The Mesh Object.
    Private Function PolyMeshAdd(ByVal WrkDat As DsRectMesh) As ObjectId
        Dim MshId As ObjectId = ObjectId.Null
        ' Uses the transaction already opened by Accept_Click, so this must run inside it, and the
        ' mesh is committed or discarded with that transaction.
        Dim DwgTrn As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim SpaceRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

        ' Builds a polygon mesh from all points in row-major order, with RowCnt as M and ColCnt as
        ' N.
        If WrkDat.Type = 1 Then
            Dim MshPts As New Point3dCollection
            For Row As Integer = 0 To WrkDat.RowCnt - 1
                For Col As Integer = 0 To WrkDat.ColCnt - 1
                    MshPts.Add(WrkDat.PntArr(Row, Col))
                Next
            Next
            Dim PlgMsh As New PolygonMesh(PolyMeshType.SimpleMesh, WrkDat.RowCnt, WrkDat.ColCnt, MshPts, False, False)
            PlgMsh.SetDatabaseDefaults()

            SpaceRec.AppendEntity(PlgMsh)
            DwgTrn.AddNewlyCreatedDBObject(PlgMsh, True)
            MshId = PlgMsh.ObjectId

        ElseIf WrkDat.Type = 2 Then
            ' The polyface mesh is added to model space and the transaction first; its vertices
            ' and face records are then appended one by one and each added to the same
            ' transaction.
            Dim PlfMsh As New PolyFaceMesh
            PlfMsh.SetDatabaseDefaults()
            SpaceRec.AppendEntity(PlfMsh)
            DwgTrn.AddNewlyCreatedDBObject(PlfMsh, True)
            For RowIdx As Integer = 0 To WrkDat.RowCnt - 1
                For ColIdx As Integer = 0 To WrkDat.ColCnt - 1
                    Dim Pt3d As Point3d = WrkDat.PntArr(RowIdx, ColIdx)
                    Dim VtxRec As New PolyFaceMeshVertex(Pt3d)
                    PlfMsh.AppendVertex(VtxRec)
                    DwgTrn.AddNewlyCreatedDBObject(VtxRec, True)
                Next
            Next
            ' Face records use 1-based vertex numbers. With ColCnt 3, row 0 holds vertices 1 to 3
            ' and row 1 holds 4 to 6, so the first face is 1, 2, 5, 4.
            Dim Fac1d As Integer = 1
            Dim Fac2d As Integer = WrkDat.ColCnt + 1
            For FacRow As Integer = 0 To WrkDat.RowCnt - 2
                For FacCol As Integer = 0 To WrkDat.ColCnt - 2
                    Dim VtxId0 As Integer = Fac1d + FacCol + 0
                    Dim VtxId1 As Integer = Fac1d + FacCol + 1
                    Dim VtxId2 As Integer = Fac2d + FacCol + 0
                    Dim VtxId3 As Integer = Fac2d + FacCol + 1
                    ' CShort limits vertex numbers to 32767, the bound that FilSel_Click enforces
                    ' when it enables this choice.
                    Dim FacRec As New FaceRecord(CShort(VtxId0), CShort(VtxId1), CShort(VtxId3), CShort(VtxId2))
                    PlfMsh.AppendFaceRecord(FacRec)
                    DwgTrn.AddNewlyCreatedDBObject(FacRec, True)
                Next
                ' Both row pointers move up by one row of vertices after each row of faces.
                Fac1d += WrkDat.ColCnt
                Fac2d += WrkDat.ColCnt
            Next
            MshId = PlfMsh.ObjectId

        ElseIf WrkDat.Type = 3 Then
            ' The SubD vertices go in the same row-major order as the grid, and the indexes start
            ' at 0.
            Dim VtxLst As New Point3dCollection
            For Row As Integer = 0 To WrkDat.RowCnt - 1
                For Col As Integer = 0 To WrkDat.ColCnt - 1
                    VtxLst.Add(WrkDat.PntArr(Row, Col))
                Next
            Next
            Dim VtxCol As New Int32Collection
            Dim PrvVtx As Integer = 0
            ' With ColCnt 3, the first face is written as 4, 0, 1, 4, 3: the count, then the
            ' corners going around the quad.
            Dim CurVtx As Integer = WrkDat.ColCnt
            For Row As Integer = 0 To WrkDat.RowCnt - 2
                For Col As Integer = 0 To WrkDat.ColCnt - 2
                    Dim VtxId0 As Integer = PrvVtx + Col + 0
                    Dim VtxId1 As Integer = PrvVtx + Col + 1
                    Dim VtxId2 As Integer = CurVtx + Col + 0
                    Dim VtxId3 As Integer = CurVtx + Col + 1
                    VtxCol.Add(4)
                    VtxCol.Add(VtxId0)
                    VtxCol.Add(VtxId1)
                    VtxCol.Add(VtxId3)
                    VtxCol.Add(VtxId2)
                Next
                PrvVtx += WrkDat.ColCnt
                CurVtx += WrkDat.ColCnt
            Next
            Dim SdmMsh As New SubDMesh
            SdmMsh.SetDatabaseDefaults()
            SdmMsh.SetSubDMesh(VtxLst, VtxCol, 0)
            SpaceRec.AppendEntity(SdmMsh)
            DwgTrn.AddNewlyCreatedDBObject(SdmMsh, True)
            MshId = SdmMsh.ObjectId
        End If

        'Done.
        PolyMeshAdd = MshId
    End Function

    ''' <summary>
    ''' Collects the edges not flagged as interior and chains them end to end into an ordered point
    ''' array in PrcPts; PrcPts is left unassigned when there are fewer than three such edges.
    ''' </summary>
    Private Sub TinGetBorder(ByRef PrcHed As OldHeader, ByRef PrcEdg() As TinEdge, ByRef PrcTri() As TinSupport.TinTriangle,
                          ByRef TmpPts() As Point3d, ByRef PrcPts() As Point3d)
        'Initialize
        If PrcHed.NumEdg = 0 Then Call TinEdgeSet(PrcHed, PrcEdg, PrcTri)

        'Identify the Exterior Edges.

        'Move the exterior edges data to intermediate point lists.
        Dim BegLst As New List(Of Point3d)
        Dim EndLst As New List(Of Point3d)

        ' Edges flagged as interior lie between two triangles, so only the remaining exterior
        ' edges go into the lists.
        For PrcIdx As UInteger = 0 To CUInt(PrcHed.NumEdg - 1)
            If PrcEdg(PrcIdx).Int Then Continue For
            BegLst.Add(TmpPts(PrcEdg(PrcIdx).Id1))
            EndLst.Add(TmpPts(PrcEdg(PrcIdx).Id2))
        Next

        If BegLst.Count > 2 Then
            'Chain the border points in order.
            Dim PntCnt As Long = BegLst.Count
            ' The array has PntCnt+1 entries because a VB bound is the last index; entry 0 is
            ' marked used for the seed edge.
            Dim PntUsd(PntCnt) As Boolean
            Dim PntLst As New List(Of Point3d)
            ' The chain is seeded with the first exterior edge, taken in its stored direction.
            PntLst.Add(BegLst(0))
            PntLst.Add(EndLst(0))
            PntUsd(0) = True

            'Look for a coincident point.
            Dim SrcIdx As UInteger
            Dim FndSrc As Boolean
            Dim DlfFnd As Boolean

            'Loop Start
            Do
                FndSrc = False 'Reset only search case.
                ' Each pass scans the unused edges and stops at the first one that touches either
                ' end of the chain, then starts the next pass from the beginning.
                For SrcIdx = 1 To CUInt(PntCnt - 1)

                    'Check If Point Is Already Used. 
                    If PntUsd(SrcIdx) Then Continue For

                    'Search New Beg Point
                    If ExtMath.PntEqual(PntLst(PntLst.Count - 1), BegLst(SrcIdx)) Then
                        ' The edge continues from the chain's tail in its stored direction, so its
                        ' end point is appended.
                        PntLst.Add(EndLst(SrcIdx))
                        PntUsd(SrcIdx) = True
                        FndSrc = True
                        Exit For
                    End If

                    'search For new end pnt.
                    If ExtMath.PntEqual(PntLst(0), EndLst(SrcIdx)) Then
                        ' The edge leads into the chain's head, so its start point is put in
                        ' front.
                        PntLst.Insert(0, BegLst(SrcIdx))
                        PntUsd(SrcIdx) = True
                        FndSrc = True
                        Exit For
                    End If

                    'Search Both Points.
                    If ExtMath.PntEqual(PntLst(PntLst.Count - 1), EndLst(SrcIdx)) Then
                        ' The edge meets the tail in reverse, so its start point is appended.
                        PntLst.Add(BegLst(SrcIdx))
                        PntUsd(SrcIdx) = True
                        FndSrc = True
                        Exit For
                    End If

                    If ExtMath.PntEqual(PntLst(0), BegLst(SrcIdx)) Then
                        ' The edge meets the head in reverse, so its end point is put in front.
                        PntLst.Insert(0, EndLst(SrcIdx))
                        PntUsd(SrcIdx) = True
                        FndSrc = True
                        Exit For
                    End If
                Next

                'End Of Loop.
                If Not FndSrc Then DlfFnd = True
            Loop Until DlfFnd = True

            ' For a closed square with edges AB, BC, CD and DA the result is A, B, C, D, A: the
            ' first point appears again at the end. Edges that never touch the growing chain are
            ' left out.
            PrcPts = PntLst.ToArray
        End If
    End Sub
#End Region

End Class
