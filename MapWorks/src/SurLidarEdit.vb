' Loads a LAS or LAZ lidar file into memory, lets the user reclassify points by colour or by
' elevation, and writes the result to a new LAZ file. Each point is held in CurDic under its
' load-order index. A subset can be drawn into model space as DBPoint entities, each tagged with
' extended data that carries that index. Drawn points sit on a layer named by their two-digit
' class, so a reclassification can be pushed back to the drawing. OidDic and IntDic link drawn
' entities and indices in both directions and stop a point being drawn twice.
Imports System.Drawing
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class SurLidarEdit

    ''' <summary>
    ''' Path of the file loaded by TbrOpn_Click; TbrSav_Click compares against it so the source file
    ''' is never chosen as the output.
    ''' </summary>
    Private CurFil As String = ""
    ''' <summary>
    ''' Next key to give a loaded point; reset to zero before each load, so keys run 0, 1, 2 … in
    ''' file order.
    ''' </summary>
    Private CurCnt As Long = 0
    ''' <summary>
    ''' Number of PlotPoint calls since the last TbrNew reset; checked against the PntMax capacity
    ''' and shown by UpdateStats.
    ''' </summary>
    Private PltCnt As Long = 0
    Private CurExt As New Extents3d
    ''' <summary>
    ''' Raised while a plotting transaction is open and lowered after it commits.
    ''' </summary>
    Private ModAct As Boolean = False

    ''' <summary>
    ''' One lidar return, reduced to what the editor needs: coordinates, scaled intensity,
    ''' classification code and 8-bit colour.
    ''' </summary>
    Public Structure LidarPoint
        Public X As Double
        Public Y As Double
        Public Z As Double
        ''' <summary>
        ''' Intensity after the reduction applied at load time.
        ''' </summary>
        Public I As Short
        ''' <summary>
        ''' Classification code; formatted as "00" it names both the drawing layer and a LayDic key.
        ''' </summary>
        Public C As Short
        Public R As Byte
        Public G As Byte
        Public B As Byte
    End Structure

    ''' <summary>
    ''' Registered application name written into the extended data of every point this form draws;
    ''' selection filters use it to find those points again.
    ''' </summary>
    Private AppNam As String = "DSMW_TEMPTAG"
    ''' <summary>
    ''' Maps a two-digit class code to its description; filled once by SetLayerDict and used to fill
    ''' the PrcCls list.
    ''' </summary>
    Private LayDic As New Dictionary(Of String, String)
    ''' <summary>
    ''' All loaded points, keyed by load-order index; this is the data that gets reclassified and
    ''' saved.
    ''' </summary>
    Private CurDic As New Dictionary(Of Integer, LidarPoint)
    ''' <summary>
    ''' Drawn entity to point index, filled together with IntDic.
    ''' </summary>
    Private OidDic As New Dictionary(Of ObjectId, Integer)
    ''' <summary>
    ''' Point index to drawn entity; the plotting loops check it so a point already drawn is
    ''' skipped.
    ''' </summary>
    Private IntDic As New Dictionary(Of Integer, ObjectId)
    ''' <summary>
    ''' Key used for registry settings and for the help topic.
    ''' </summary>
    Private ObjKey As String = "SurLidEdt"

#Region "Control"

    ''' <summary>
    ''' Fills CbcRgb with a colour sampled from either a picked DBPoint or a pixel of a picked
    ''' raster image.
    ''' </summary>
    Private Sub CbcPik_Click(sender As Object, e As EventArgs) Handles CbcPik.Click
        ShowPrompt(ActEdt)
        Dim PeoCrn As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbLf & "Select Image or Point:")
        Dim PerCrn As Autodesk.AutoCAD.EditorInput.PromptEntityResult
        PeoCrn.SetRejectMessage(vbLf & "DS> Selection Error !")
        PeoCrn.AddAllowedClass(GetType(DBPoint), True)
        PeoCrn.AddAllowedClass(GetType(RasterImage), True)
        PerCrn = ActEdt.GetEntity(PeoCrn)
        If PerCrn.Status <> PromptStatus.OK Then Exit Sub
        Using TmpTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim TmpEnt As Entity = PerCrn.ObjectId.GetObject(OpenMode.ForRead)
            If TypeOf TmpEnt Is DBPoint Then
                ' TrueColor converts the entity's colour into a System.Drawing colour whose
                ' channels are written as "R,G,B".
                Dim TmpClr As Color = TrueColor(PerCrn.ObjectId.GetObject(OpenMode.ForRead))
                CbcRgb.Text = TmpClr.R & "," & TmpClr.G & "," & TmpClr.B
            ElseIf TypeOf TmpEnt Is RasterImage Then
                Dim PepImg As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Image Point:")
                Dim PerImg As Autodesk.AutoCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(PepImg)
                If PerImg.Status = PromptStatus.OK Then
                    Dim TmpRas As RasterImage = PerCrn.ObjectId.GetObject(OpenMode.ForRead)
                    Dim TmpDef As RasterImageDef = TmpRas.ImageDefId.GetObject(OpenMode.ForRead)
                    ' Samples only when the picked point lies inside the image's corners;
                    ' otherwise CbcRgb is left unchanged.
                    If SupExtPoint3d.Encloses(SupExtRasterRef.Corners(TmpRas), PerImg.Value) Then
                        Dim TmpBmp As System.Drawing.Bitmap = GenImage.LoadByStream(TmpDef.SourceFileName)
                        ' Converts the drawing point into pixel row and column of the source
                        ' bitmap, which is loaded from the image definition's file.
                        Dim TmpPix As System.Drawing.Point = SupExtRasterRef.PixelCoord(TmpRas, PerImg.Value)
                        Dim TmpClr As Color = TmpBmp.GetPixel(TmpPix.X, TmpPix.Y)
                        CbcRgb.Text = TmpClr.R & "," & TmpClr.G & "," & TmpClr.B
                    End If
                End If
            End If
            TmpTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Reclassifies points in memory to the class chosen in PrcCls, selecting them by similar
    ''' colour or by elevation range. Each run is logged as a row in HisGrd.
    ''' </summary>
    Private Sub PrcBtn_Click(sender As Object, e As EventArgs) Handles PrcBtn.Click
        If GenStrings.IsValid(PrcCls.Text) Then
            Dim TmpDay As DateTime = Now
            EchoString(ActEdt, "DS> Updating Points in Memory ... ", False)
            GenSystem.DoEvents()
            ' Point index to new class. Matches are collected here first and applied after the
            ' scan, so CurDic is not written while it is being enumerated.
            Dim TmpLst As New Dictionary(Of Integer, Integer)
            If ClsCol.Checked Then
                ' CbcRgb holds "R,G,B", e.g. "120,200,35", split into three parts.
                Dim PrcRgb As List(Of String) = New List(Of String)(CbcRgb.Text.Split(",", StringSplitOptions.None))
                Dim TstClr As Color = Color.FromArgb(PrcRgb(0), PrcRgb(1), PrcRgb(2))
                For Each TmpChr As KeyValuePair(Of Integer, LidarPoint) In CurDic
                    Dim PntRec As LidarPoint = TmpChr.Value
                    Dim PntClr As Color = Color.FromArgb(PntRec.R, PntRec.G, PntRec.B)
                    If GenColor.IsSimilar(TstClr, PntClr, CByte(CbcTol.Text)) Then
                        ' PrcCls items read "02 Ground", so the first two characters give the
                        ' class number, here 2.
                        TmpLst.Add(TmpChr.Key, GenStrings.ToInteger(PrcCls.Text.Substring(0, 2)))
                    End If
                Next
                HisGrd.Rows.Add("COL", CbcRgb.Text, CbcTol.Text, PrcCls.Text.Substring(0, 2))
            ElseIf ClsElv.Checked Then
                ' Both bounds default to the loaded file's header Z range, so an untouched range
                ' selects every point.
                Dim TmpMin As Double = GenStrings.ToDouble(CbeMin.Text)
                Dim TmpMax As Double = GenStrings.ToDouble(CbeMax.Text)
                For Each TmpChr As KeyValuePair(Of Integer, LidarPoint) In CurDic
                    If GenDouble.Between(TmpChr.Value.Z, TmpMin, TmpMax) Then
                        TmpLst.Add(TmpChr.Key, GenStrings.ToInteger(PrcCls.Text.Substring(0, 2)))
                    End If
                Next
                HisGrd.Rows.Add("ELV", CbeMin.Text, CbeMax.Text, PrcCls.Text.Substring(0, 2))
            End If
            If TmpLst.Count > 0 Then
                For Each TmpChr As KeyValuePair(Of Integer, Integer) In TmpLst
                    ' LidarPoint is a structure, so the dictionary returns a copy; it is changed
                    ' and written back under the same key.
                    Dim PntRec As LidarPoint = CurDic(TmpChr.Key)
                    PntRec.C = TmpChr.Value
                    CurDic(TmpChr.Key) = PntRec
                Next
                ' Drawn points only need moving to new layers when something has been plotted.
                If PltCnt > 0 Then PointsUpdate()
            End If
            EchoString(ActEdt, "DS> Updated (" & TmpLst.Count & ") Points in Memory ... " & Now.Subtract(TmpDay).TotalSeconds.ToString("0.00 Seconds"), True)
            GenSystem.DoEvents()
        Else
            EchoString(ActEdt, "DS> No Classification Selected !!!", True)
        End If
    End Sub

#End Region

#Region "Events"

    Private Sub MainForm_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' Applies the dark form theme when the editor reports a dark theme.
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
    End Sub

    Private Sub MainForm_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        ' Persists the colour tolerance and the plot capacity under ObjKey when the form goes
        ' away.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CbcTol", CbcTol.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntMax", PntMax.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsCol.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ClsCol", True)
        ' Defaults of 20 for the tolerance and 128000 for the capacity apply when no registry
        ' value exists yet.
        CbcTol.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "CbcTol", "20")
        ClsElv.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ClsElv", False)
        PntMax.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntMax", "128000")
        ' Must run before the loop below, because the class list is built from LayDic.
        SetLayerDict()
        For Each TmpRec As KeyValuePair(Of String, String) In LayDic
            PrcCls.Items.Add(TmpRec.Key & " " & TmpRec.Value)
        Next
    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        HisGrd.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Draws every loaded point within a picked radius of a picked centre, skipping points already
    ''' drawn, until the capacity in PntMax is reached.
    ''' </summary>
    Private Sub TbrCir_Click(sender As Object, e As EventArgs) Handles TbrCir.Click
        If CurDic.Count > 0 Then
            ShowPrompt(ActEdt)
            Dim PepCen As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Center Point:")
            Dim PerCen As Autodesk.AutoCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(PepCen)
            If PerCen.Status <> PromptStatus.OK Then Exit Sub
            ' GetRadius prompts from the centre; a cancelled or zero radius ends the command with
            ' nothing drawn.
            Dim CurRad As Double = GetRadius(ActEdt, PerCen.Value)
            If CurRad <= 0 Then Exit Sub
            Dim TmpDay As DateTime = Now
            EchoString(ActEdt, "DS> Plotting Qualifying Points ... ", False)
            GenSystem.DoEvents()
            ' The document is locked because this handler edits the database from the form rather
            ' than from a command.
            Using ActLck As DocumentLock = Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                    ModAct = True
                    ' The registered application must exist before extended data naming it can be
                    ' attached in PlotPoint.
                    RegAppAdd(ActDbs, AppNam)
                    Dim ModRec As BlockTableRecord = SymbolUtilityServices.GetBlockModelSpaceId(ActDbs).GetObject(OpenMode.ForWrite)
                    For Each CurPnt As KeyValuePair(Of Integer, LidarPoint) In CurDic
                        ' IntDic makes repeated circle picks additive: a point inside two circles
                        ' is drawn only once.
                        If Not IntDic.ContainsKey(CurPnt.Key) Then
                            Dim PntRec As LidarPoint = CurPnt.Value
                            Dim SurPnt As New Point3d(PntRec.X, PntRec.Y, PntRec.Z)
                            If ExtMath.Distance(PerCen.Value, SurPnt, False) <= CurRad Then
                                Dim PltOid As ObjectId = PlotPoint(CurPnt.Key, CurPnt.Value)
                                ' A null id means the capacity was reached; the rest of the scan
                                ' is dropped, but points drawn so far are still committed below.
                                If Not PltOid.IsValid Then Exit For
                                ' Both maps are filled together so that each drawn entity and its
                                ' point index can be looked up from either side.
                                OidDic.Add(PltOid, CurPnt.Key)
                                IntDic.Add(CurPnt.Key, PltOid)
                            End If
                        End If
                    Next
                    ActTrn.Commit()
                    ModAct = False
                End Using
            End Using
            EchoString(ActEdt, "DS> Plotting Qualifying Points ... " & Now.Subtract(TmpDay).TotalSeconds.ToString("0.00 Seconds"), True)
            GenSystem.DoEvents()
            ' Refreshes the "Showing (n) of (m)" status after drawing.
            UpdateStats()
        End If
    End Sub

    Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TbrInf_Click(sender As Object, e As EventArgs) Handles TbrInf.Click
        MsgBox("")
    End Sub

    ''' <summary>
    ''' Removes every point this form has drawn, found by POINT type plus the AppNam extended data,
    ''' then resets the plotting state.
    ''' </summary>
    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click
        Dim ModLst As New List(Of TypedValue)
        ModLst.Add(New TypedValue(DxfCode.Start, "POINT"))
        ModLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
        Dim ModFlt As New SelectionFilter(ModLst.ToArray)
        Dim ModRes As PromptSelectionResult = ActEdt.SelectAll(ModFlt)
        If ModRes.Status = PromptStatus.OK Then
            Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                Using ActLck As DocumentLock = Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                    ' Entities are erased and committed first, so nothing in the drawing still
                    ' carries the AppNam data when the registered application is removed.
                    ObjectErase(ActDbs, ModRes.Value.GetObjectIds)
                End Using
                ActTrn.Commit()
            End Using
            Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                Using ActLck As DocumentLock = Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                    RegAppDel(ActDbs, AppNam)
                End Using
                ActTrn.Commit()
            End Using
        End If
        ' The counter and both maps are reset even when nothing was selected, so later plotting
        ' starts from an empty state.
        PltCnt = 0
        OidDic.Clear()
        IntDic.Clear()
        UpdateStats()
    End Sub

    ''' <summary>
    ''' Loads a LAS or LAZ file, replacing any points held in memory and any points drawn from an
    ''' earlier file.
    ''' </summary>
    Private Sub TbrOpn_Click(sender As Object, e As EventArgs) Handles TbrOpn.Click
        Dim TmpFrm As New OpenFileDialog With {
            .Filter = "All Supported Formats|*.las;*.laz|Lidar Format File (*.las)|*.las|Lidar Compressed File (*.laz)|*.laz",
            .Title = "Select Lidar File",
            .Multiselect = False,
            .InitialDirectory = DwgPath(ActEdt)
            }
        If TmpFrm.ShowDialog = DialogResult.OK Then
            CurCnt = 0
            CurDic.Clear()
            ' Clears points drawn from a previous file; their extended data holds indices that
            ' would no longer match the new CurDic.
            TbrNew.PerformClick()
            Dim TmpDay As DateTime = Now
            EchoString(ActEdt, "DS> Loading Lidar File ... ", False)
            GenSystem.DoEvents()
            Dim LidFil As New LASzip.Net.LasZip
            LidFil.open_reader(TmpFrm.FileName, True)
            Dim LidMin As New Point3d(LidFil.header.min_x, LidFil.header.min_y, LidFil.header.min_z)
            Dim LidMax As New Point3d(LidFil.header.max_x, LidFil.header.max_y, LidFil.header.max_z)
            CurExt.AddPoint(LidMin)
            CurExt.AddPoint(LidMax)
            Dim LidCrd(2) As Double
            Dim LidCnt As UInteger = LidFil.header.number_of_point_records
            ' The legacy count field can be zero; the extended count used by newer LAS headers is
            ' then read instead.
            If LidCnt = 0 Then LidCnt = LidFil.header.extended_number_of_point_records
            For I As Integer = 0 To LidCnt - 1
                Dim TmpPnt As LidarPoint = Nothing
                LidFil.read_point()
                LidFil.get_coordinates(LidCrd)
                TmpPnt.X = LidCrd(0)
                TmpPnt.Y = LidCrd(1)
                TmpPnt.Z = LidCrd(2)
                ' Intensities above 1024 are divided by 1024 and rounded into a Short, e.g. 40960
                ' becomes 40; values up to 1024 are kept as read.
                If LidFil.point.intensity > 1024 Then       'Adjustment for (x>12)
                    TmpPnt.I = LidFil.point.intensity / 1024
                Else
                    TmpPnt.I = LidFil.point.intensity
                End If
                TmpPnt.C = LidFil.point.classification
                Dim LidCol() As UShort = LidFil.point.rgb
                ' If any channel exceeds 255 the colour is treated as 16-bit and all three are
                ' integer-divided by 256, e.g. 65280,32768,0 becomes 255,128,0.
                If LidCol(0) > 255 OrElse LidCol(1) > 255 OrElse LidCol(2) > 255 Then      'Adjustment from RGB(x>8)
                    LidCol(0) \= 256 : LidCol(1) \= 256 : LidCol(2) \= 256
                End If
                TmpPnt.R = LidCol(0) : TmpPnt.G = LidCol(1) : TmpPnt.B = LidCol(2)
                ' The running counter becomes the key, so indices follow file order and match what
                ' PlotPoint writes into extended data.
                CurDic.Add(CurCnt, TmpPnt)
                CurCnt += 1
            Next
            LidFil.close_reader()
            LidFil = Nothing
            CurFil = TmpFrm.FileName
            ' Seeds the elevation filter with the header's Z range.
            CbeMin.Text = LidMin.Z.ToString("0.0000")
            CbeMax.Text = LidMax.Z.ToString("0.0000")
            EchoString(ActEdt, "DS> Loading Lidar File ... " & Now.Subtract(TmpDay).TotalSeconds.ToString("0.00 Seconds"), True)
            GenSystem.DoEvents()
            ' The history log describes edits to one file, so it is cleared when another file is
            ' loaded.
            HisGrd.Rows.Clear()
            UpdateStats()
        End If
    End Sub

    ''' <summary>
    ''' Draws every loaded point inside a picked rectangle, with the same duplicate skip and
    ''' capacity stop as TbrCir_Click.
    ''' </summary>
    Private Sub TbrRec_Click(sender As Object, e As EventArgs) Handles TbrRec.Click
        If CurDic.Count > 0 Then
            ShowPrompt(ActEdt)
            Dim PepCrn As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> First Corner:")
            Dim PerCrn As Autodesk.AutoCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(PepCrn)
            If PerCrn.Status <> PromptStatus.OK Then Exit Sub
            Dim PecOth As New Autodesk.AutoCAD.EditorInput.PromptCornerOptions(vbCrLf & "DS> Other Corner:", PerCrn.Value)
            Dim PerOth As Autodesk.AutoCAD.EditorInput.PromptPointResult = ActEdt.GetCorner(PecOth)
            If PerOth.Status <> PromptStatus.OK Then Exit Sub
            ' This local hides the field of the same name; the field is left unchanged here.
            Dim CurExt As New Extents3d
            ' Extents3d orders the corners itself, so the rectangle is the same whichever corner
            ' is picked first.
            CurExt.AddPoint(PerCrn.Value)
            CurExt.AddPoint(PerOth.Value)
            Dim TmpDay As DateTime = Now
            EchoString(ActEdt, "DS> Plotting Qualifying Points ... ", False)
            GenSystem.DoEvents()
            Using ActLck As DocumentLock = Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                    ModAct = True
                    RegAppAdd(ActDbs, AppNam)
                    Dim ModRec As BlockTableRecord = SymbolUtilityServices.GetBlockModelSpaceId(ActDbs).GetObject(OpenMode.ForWrite)
                    For Each CurPnt As KeyValuePair(Of Integer, LidarPoint) In CurDic
                        If Not IntDic.ContainsKey(CurPnt.Key) Then
                            Dim PntRec As LidarPoint = CurPnt.Value
                            Dim SurPnt As New Point3d(PntRec.X, PntRec.Y, PntRec.Z)
                            If SupExtExtents3d.Encloses(CurExt, New Point3d(PntRec.X, PntRec.Y, PntRec.Z), True) Then
                                Dim PltOid As ObjectId = PlotPoint(CurPnt.Key, CurPnt.Value)
                                If Not PltOid.IsValid Then Exit For
                                OidDic.Add(PltOid, CurPnt.Key)
                                IntDic.Add(CurPnt.Key, PltOid)
                            End If
                        End If
                    Next
                    ActTrn.Commit()
                    ModAct = False
                End Using
            End Using
            EchoString(ActEdt, "DS> Plotting Qualifying Points ... " & Now.Subtract(TmpDay).TotalSeconds.ToString("0.00 Seconds"), True)
            GenSystem.DoEvents()
            UpdateStats()
        End If
    End Sub

    ''' <summary>
    ''' Writes every point in memory to a new LAZ file by dumping text and packing it with an
    ''' external command-line tool.
    ''' </summary>
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        Dim TmpFrm As New SaveFileDialog With {
            .Filter = "Lidar Compressed File (*.laz)|*.laz",
            .Title = "Output Lidar File"
            }
        If TmpFrm.ShowDialog = DialogResult.OK Then
            ' Case-insensitive comparison, because Windows paths ignore case; overwriting the
            ' loaded file is refused.
            If Not TmpFrm.FileName.ToUpper.Equals(CurFil.ToUpper) Then
                Dim OutFil As String = TmpFrm.FileName
                Dim DcpAry As String = Path.GetTempPath & "LasZipCli.exe"
                Dim TmpFil As String = Path.GetTempPath & "tempfile.txt"
                ' Unpacks the packing executable from SupportExec.bin into the temp folder; it is
                ' deleted again after use.
                GenCompression.DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", Path.GetFileName(DcpAry), Path.GetTempPath)
                Dim TmpDay As DateTime = Now
                EchoString(ActEdt, "DS> Processing Points ... ", False)
                GenSystem.DoEvents()
                Using WrtFil As New StreamWriter(TmpFil, False, System.Text.Encoding.Default)
                    For Each TmpChr As KeyValuePair(Of Integer, LidarPoint) In CurDic
                        Dim PntRec As LidarPoint = TmpChr.Value
                        ' One line per point in the field order x,y,z,intensity,class,R,G,B, which
                        ' is the order the "-iparse xyzicRGB" argument below declares.
                        WrtFil.WriteLine(String.Format("{0},{1},{2},{3},{4},{5},{6},{7}", PntRec.X, PntRec.Y, PntRec.Z, PntRec.I, PntRec.C, PntRec.R, PntRec.G, PntRec.B))
                    Next
                    WrtFil.Close()
                End Using
                EchoString(ActEdt, "DS> Processing Points ... " & Now.Subtract(TmpDay).TotalSeconds.ToString("0.00 Seconds"), True)
                GenSystem.DoEvents()
                Dim SavDay As DateTime = Now
                EchoString(ActEdt, "DS> Packing LAZ File ... ", False)
                GenSystem.DoEvents()
                Using MyPrc As New Process()
                    With MyPrc
                        .StartInfo.UseShellExecute = False
                        .StartInfo.RedirectStandardOutput = True
                        .StartInfo.CreateNoWindow = True
                        .StartInfo.Arguments = "-i " & GenStrings.InQuotes(TmpFil, """") & " -o " & GenStrings.InQuotes(OutFil, """") & " -iparse xyzicRGB"
                        .StartInfo.FileName = DcpAry
                        .Start()
                        ' Waits for the tool to finish so the temporary files are deleted only
                        ' after packing completes.
                        .WaitForExit()
                    End With
                End Using
                EchoString(ActEdt, "DS> Packing LAZ File ... " & Now.Subtract(SavDay).TotalSeconds.ToString("0.0000 Seconds"), True)
                GenSystem.DoEvents()
                File.Delete(TmpFil)
                File.Delete(DcpAry)
            Else
                MsgBox("Cannot Overwrite Original Opened File", MsgBoxStyle.Information, "Lidar Edit")
            End If
        End If
    End Sub

    Private Sub HisGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles HisGrd.CurrentCellDirtyStateChanged
        ' Commits a cell edit as soon as it changes, so values in the history grid apply without
        ' the user leaving the cell.
        If HisGrd.IsCurrentCellDirty Then HisGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub HisCpy_Click(sender As Object, e As EventArgs) Handles HisCpy.Click
        GenDataGrid.Copy(HisGrd)
    End Sub

    Private Sub HisExl_Click(sender As Object, e As EventArgs) Handles HisExl.Click
        GenDataGrid.SendToExcel(HisGrd, False)
    End Sub

    Private Sub HisLod_Click(sender As Object, e As EventArgs) Handles HisLod.Click
    End Sub

    Private Sub HisPrt_Click(sender As Object, e As EventArgs) Handles HisPrt.Click
        GenDataGrid.SendToBrowser(HisGrd, "")
    End Sub

    Private Sub HisPst_Click(sender As Object, e As EventArgs) Handles HisPst.Click
        GenDataGrid.Paste(HisGrd)
    End Sub

    Private Sub HisSav_Click(sender As Object, e As EventArgs) Handles HisSav.Click
        GenDataGrid.FileSave(HisGrd, "Lidar Edit History File (*.leh)")
        GenDataGrid.FileLoad(HisGrd, "Lidar Edit History File (*.leh)", "")
    End Sub

    Private Sub HisTbl_Click(sender As Object, e As EventArgs) Handles HisTbl.Click
        SupExtDataGrid.SendToTable(HisGrd)
    End Sub

    Private Sub HisWrd_Click(sender As Object, e As EventArgs) Handles HisWrd.Click
        GenDataGrid.SendToWord(HisGrd, False)
    End Sub
#End Region

#Region "Functions"

    ''' <summary>
    ''' Enables only the inputs of the selected classification mode; both radio buttons share this
    ''' handler.
    ''' </summary>
    Private Sub ClassDoGray(sender As Object, e As EventArgs) Handles ClsCol.CheckedChanged, ClsElv.CheckedChanged
        CbcLb1.Enabled = ClsCol.Checked
        CbcRgb.Enabled = ClsCol.Checked
        CbcLb2.Enabled = ClsCol.Checked
        CbcTol.Enabled = ClsCol.Checked
        CbcPik.Enabled = ClsCol.Checked
        CbeLb1.Enabled = ClsElv.Checked
        CbeMin.Enabled = ClsElv.Checked
        CbeLb2.Enabled = ClsElv.Checked
        CbeMax.Enabled = ClsElv.Checked
    End Sub

    ''' <summary>
    ''' Creates one DBPoint for a loaded point, tagged with its index, and returns its id. Returns
    ''' ObjectId.Null once the PntMax capacity is exceeded.
    ''' </summary>
    Private Function PlotPoint(ByVal PntKey As Integer, ByVal PntRec As LidarPoint) As ObjectId
        ' Counted before the test, so with PntMax 128000 the 128001st call is refused.
        PltCnt += 1
        If PltCnt <= GenStrings.ToInteger(PntMax.Text) Then
            Dim TmpPnt As New Point3d(PntRec.X, PntRec.Y, PntRec.Z)
            Dim NewPnt As New DBPoint(TmpPnt)
            ' CInt widens the sum so Byte arithmetic cannot overflow, e.g. 200+100+50 = 350. An
            ' all-zero colour leaves the point's colour unset here.
            If (CInt(PntRec.R) + PntRec.G + PntRec.B) > 0 Then
                NewPnt.Color = System2Color(Color.FromArgb(PntRec.R, PntRec.G, PntRec.B))
            End If
            NewPnt.SetDatabaseDefaults()
            ' Layer "00" to "18" comes from the class code, which PointsUpdate uses to move a
            ' point when its class changes.
            NewPnt.LayerId = LayerAdd(ActDbs, Format(PntRec.C, "00"), -1)
            Dim TmpApp(1) As Short
            Dim CurApp(1) As Object
            ' Extended data layout: the app name first, then the point index as a 32-bit integer;
            ' PointsUpdate reads the index back from position 1.
            TmpApp(0) = DxfCode.ExtendedDataRegAppName : CurApp(0) = AppNam
            TmpApp(1) = DxfCode.ExtendedDataInteger32 : CurApp(1) = PntKey
            XdataSet(NewPnt, TmpApp, CurApp)
            ActSpc.AppendEntity(NewPnt)
            ActTrn.AddNewlyCreatedDBObject(NewPnt, True)
            Return NewPnt.ObjectId
        Else
            MsgBox("Designated Point Capacity Reached", MsgBoxStyle.Information, "Lidar Edit")
            Return ObjectId.Null
        End If
    End Function

    ''' <summary>
    ''' Moves every drawn point to the layer of its current class in CurDic, after a
    ''' reclassification in memory.
    ''' </summary>
    Private Sub PointsUpdate()
        Dim TmpDay As DateTime = Now
        EchoString(ActEdt, "DS> Updating Drawing Points ... ", False)
        GenSystem.DoEvents()
        Dim ModEty As New List(Of TypedValue)
        ModEty.Add(New TypedValue(DxfCode.Start, "POINT"))
        ModEty.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
        Dim TmpFlt As New SelectionFilter(ModEty.ToArray)
        Dim TmpRes As PromptSelectionResult = ActEdt.SelectAll(TmpFlt)
        If TmpRes.Status = PromptStatus.OK Then
            Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                Using ActLck As DocumentLock = Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                    For Each CurOid As ObjectId In TmpRes.Value.GetObjectIds
                        Dim CurPnt As DBPoint = CurOid.GetObject(OpenMode.ForWrite)
                        Dim CrvXda(1) As Short
                        Dim CrvXdv(1) As Object
                        XdataGet(CurPnt, AppNam, CrvXda, CrvXdv)
                        ' The second extended data value is the CurDic key written by PlotPoint.
                        Dim PntKey As Integer = CrvXdv(1)
                        Dim PntLay As String = Format(CurDic(PntKey).C, "00")
                        ' LayerAdd is called per point with the two-digit name, e.g. class 6 gives
                        ' layer "06".
                        CurPnt.LayerId = LayerAdd(ActDbs, PntLay, -1)
                    Next
                End Using
                ActTrn.Commit()
            End Using
        End If
        EchoString(ActEdt, "DS> Updating Drawing Points ... " & Now.Subtract(TmpDay).TotalSeconds.ToString("0.00 Seconds"), True)
        GenSystem.DoEvents()
    End Sub
    ''' <summary>
    ''' Fills LayDic with the LAS classification codes 0 to 18 and their descriptions. Two-digit
    ''' keys match the layer names and the two-character prefix read from PrcCls.
    ''' </summary>
    Private Sub SetLayerDict()
        LayDic.Add("00", "Created, Never Classified")
        LayDic.Add("01", "Unclassified")
        LayDic.Add("02", "Ground")
        LayDic.Add("03", "Low vegetation")
        LayDic.Add("04", "Medium vegetation")
        LayDic.Add("05", "High vegetation")
        LayDic.Add("06", "Buildings")
        LayDic.Add("07", "Low point")
        LayDic.Add("08", "Model key point")
        LayDic.Add("09", "Water")
        LayDic.Add("10", "Rail")
        LayDic.Add("11", "Road Surface")
        LayDic.Add("12", "Reserved")
        LayDic.Add("13", "Wire - Guard (Shield)")
        LayDic.Add("14", "Wire - Conductor (Phase)")
        LayDic.Add("15", "Transmission Tower")
        LayDic.Add("16", "Wire-Structure Connector (Insulator)")
        LayDic.Add("17", "Bridge Deck")
        LayDic.Add("18", "High Noise")
    End Sub

    Private Sub UpdateStats()
        ' Plotted count versus total loaded, e.g. "Showing (5000) of (1200000) Points".
        StaLbl.Text = "Showing (" & PltCnt & ") of (" & CurDic.Count & ") Points"
    End Sub
#End Region

End Class
