' AutoCAD commands that place, outline or georeference raster images, plus a private helper that
' writes EXIF GPS tags into photos. WorldCommand uses world files: WorldFileRead must return
' exactly six values before an image is placed or outlined, and world files are written back from
' selected images. GeoInsert reads each photo's embedded position, projects it with
' Project.FromLatLon and shows the photo as block content of a multileader. GpsUpdate runs the
' other way, turning block positions into latitude and longitude and saving them into the linked
' JPEG through PropItemPost. Resolution writes smaller copies of selected images and rescales the
' references. Last used options are kept through GenRegistry under "MapWorks" and a per-command
' key.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports MapWorks.ComSupport
Imports MapWorks.SupExtBlockRec
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtEditor
Imports MapWorks.SupExtLayer
Imports MapWorks.SupExtPoint3d
Imports MapWorks.SysConsCalls
Imports ATTRIB = Autodesk.AutoCAD.DatabaseServices.AttributeReference

Public Module ImgCmdUtils
    ''' <summary>
    ''' Prompts for one of four keywords and saves the choice as the next default before branching.
    ''' In Drawings, Insert and Tiles an image is used only when WorldFileRead returns exactly six
    ''' values; the other branch reads world data from images already in the drawing and writes it
    ''' to disk.
    ''' </summary>
    Public Sub WorldCommand()
        SetCommandHelp(ActEdt, "")
        Dim RegKey As String = "ImgWldCmd"
        Dim PriKwd As New PromptKeywordOptions(vbLf & "DS> Option ")
        PriKwd.Keywords.Add("Drawings")
        PriKwd.Keywords.Add("Insert")
        PriKwd.Keywords.Add("Make")
        PriKwd.Keywords.Add("Tiles")
        ' The default comes from the registry, falling back to "Insert" the first time the command
        ' runs.
        PriKwd.Keywords.Default = GenRegistry.RegGetValue("MapWorks", RegKey, "PriOpt", "Insert")
        Dim PriRes = ActEdt.GetKeywords(PriKwd)
        ' Picking a keyword returns Keyword, while pressing Enter on the default returns OK, so
        ' both are accepted.
        If PriRes.Status = PromptStatus.OK Or PriRes.Status = PromptStatus.Keyword Then
            GenRegistry.RegPutValue("MapWorks", RegKey, "PriOpt", PriRes.StringResult)
            Select Case PriRes.StringResult
                Case "Drawings"
                    '
                    ' Create a drawing for each image that has a world file
                    '
                    Dim ImgDlg As New OpenFileDialog
                    ' The dialog filter is built from the formats that ImageFormats reports for
                    ' the active editor, so the same list is offered in the Drawings, Insert and
                    ' Tiles branches.
                    ImgDlg.Filter = GenSystem.ExtFilters(ImageFormats(ActEdt))
                    ImgDlg.Title = "Select Image Files"
                    ImgDlg.Multiselect = True
                    If ImgDlg.ShowDialog = DialogResult.OK Then
                        Dim Count As Integer
                        For Each ImgName In ImgDlg.FileNames
                            Dim WldDat As List(Of Double) = WorldFileRead(ImgName)
                            ' Files without six world values are skipped here without any message,
                            ' unlike the Insert and Tiles branches.
                            If WldDat.Count = 6 Then
                                ' The drawing takes the image's name and folder with a .dwg
                                ' extension, e.g. "site.tif" becomes "site.dwg" beside the image.
                                Dim DwgName As String = ImgName.Replace(Path.GetExtension(ImgName), ".dwg")
                                ' A separate in-memory database is built for each image, so each
                                ' image gets its own drawing and the active drawing is never
                                ' touched.
                                Using NewDbs = New Database(True, False)
                                    Using Trans = NewDbs.TransactionManager.StartTransaction()
                                        Dim BlkRec = ModelSpace(NewDbs, OpenMode.ForWrite)
                                        Dim RasDef = ImageLoad(NewDbs, ImgName, "")
                                        AddImage(BlkRec, RasDef, WldDat)
                                        ' The transaction is committed before ZoomExtents and
                                        ' SaveAs so that the new image is part of the database
                                        ' when the extents are computed and when the file is
                                        ' written.
                                        Trans.Commit()
                                    End Using
                                    SupExtDatabase.ZoomExtents(NewDbs)
                                    NewDbs.SaveAs(DwgName, DwgVersion.Current)
                                End Using
                                Count += 1
                            End If
                        Next
                        EchoString(ActEdt, "DS> Total of (" & Count.ToString() & ") drawings created from world files.", True)
                    End If
                Case "Insert"
                    '
                    ' Insert images using attached world file info
                    '
                    Dim ImgDlg As New OpenFileDialog
                    ImgDlg.Filter = GenSystem.ExtFilters(ImageFormats(ActEdt))
                    ImgDlg.Title = "Select Image Files"
                    ImgDlg.Multiselect = True
                    If ImgDlg.ShowDialog = DialogResult.OK Then
                        Dim Count As Integer
                        Using BlkTrs As Transaction = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                            ' All images go into the active drawing's model space inside one
                            ' transaction, so nothing from the batch is kept unless the loop
                            ' finishes and Commit runs.
                            Dim BlkRec = ModelSpace(ActDbs(), OpenMode.ForWrite)
                            For Each ImgName In ImgDlg.FileNames
                                Dim WldDat As List(Of Double) = WorldFileRead(ImgName)
                                If WldDat.Count = 6 Then
                                    Dim RasDef = ImageLoad(ActDbs, ImgName, "")
                                    Dim RasImg = AddImage(BlkRec, RasDef, WldDat)
                                    ' MoveToBottom receives model space and the new image's id for
                                    ' each image inserted.
                                    MoveToBottom(BlkRec, RasImg.ObjectId)
                                    Count += 1
                                Else
                                    EchoString(ActEdt, "DS> [" & Path.GetFileNameWithoutExtension(ImgName) & "] Unable to determine world extents !!!", True)
                                End If
                            Next
                            BlkTrs.Commit()
                        End Using
                        ' Count covers only files with valid world data; skipped files were
                        ' reported inside the loop.
                        EchoString(ActEdt, "DS> Total of (" & Count.ToString & ") images inserted, zoom extents may be necessary.", True)
                    End If
                Case "Make"
                    ' This local ActDbs hides the module-level ActDbs within the Make branch.
                    Dim ActDbs As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                    ' GetImageDictionary gives an invalid id when the drawing has no image
                    ' dictionary, which is taken to mean there are no images to process.
                    Dim ImaDid As ObjectId = RasterImageDef.GetImageDictionary(ActDbs)
                    If ImaDid.IsValid Then
                        Dim Message As String = "DS> Important: World files automatically written to the image folder ..."
                        ActEdt.WriteMessage(vbCrLf & Message & vbCr)
                        ' A DXF group code 0 filter of "IMAGE" limits the selection to raster
                        ' image entities.
                        Dim PrcOpt As TypedValue() = New TypedValue(0) {}
                        PrcOpt(0) = New TypedValue(0, "IMAGE")
                        Dim PrcSft As New SelectionFilter(PrcOpt)
                        Dim PrcSet As PromptSelectionResult = ActEdt.GetSelection(PrcSft)
                        If PrcSet.Status = PromptStatus.OK Then
                            Dim ImgCnt As Integer
                            Using ImgTrs As Transaction = ActDbs.TransactionManager.StartTransaction
                                Dim GotIds As ObjectId() = PrcSet.Value.GetObjectIds()
                                For Each ObjId As ObjectId In GotIds
                                    ' WorldFileParms gives the image's source name and its six
                                    ' world values; WorldFileName turns that source name into the
                                    ' world-file path that WorldFileWrite creates.
                                    Dim GotVal As Tuple(Of String, List(Of Double)) = WorldFileParms(ObjId)
                                    Dim WldFil As String = WorldFileName(GotVal.Item1)
                                    Dim WldDat As List(Of Double) = GotVal.Item2
                                    WorldFileWrite(WldFil, WldDat)
                                    ' ImgCnt counts every selected image, since no branch in this
                                    ' loop skips one.
                                    ImgCnt += 1
                                Next
                            End Using
                            EchoString(ActEdt, "DS> Total of (" & ImgCnt.ToString & ") world files created.", True)
                        End If
                    Else
                        EchoString(ActEdt, "DS> Current Drawing Contains No Images !!!", True)
                    End If
                Case "Tiles"
                    Dim ImgDlg As New OpenFileDialog
                    ImgDlg.Filter = GenSystem.ExtFilters(ImageFormats(ActEdt))
                    ImgDlg.Title = "Select Image Files"
                    ImgDlg.Multiselect = True
                    If ImgDlg.ShowDialog = DialogResult.OK Then
                        Dim Count As Integer
                        Using ImgTrs As Transaction = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                            Dim BlkRec = ModelSpace(ActDbs, OpenMode.ForWrite)
                            ' The progress bar is sized to the number of chosen files and bumped
                            ' once per file, skipped or not.
                            ProgressInit(ActEdt, "Drawing:", ImgDlg.FileNames.Length)
                            For Each ImgName In ImgDlg.FileNames
                                Dim WldDat As List(Of Double) = WorldFileRead(ImgName)
                                If WldDat.Count = 6 Then
                                    Dim Corners As New List(Of Point3d)
                                    ' The two rotation terms, WldDat(1) and WldDat(2), decide the
                                    ' route: when both are exactly zero the image is axis-aligned
                                    ' and its outline is computed from pixel size alone. Otherwise
                                    ' the image is inserted temporarily so the rotated corners can
                                    ' be read.
                                    Dim RotVal As Double = WldDat(1)
                                    If RotVal.Equals(0.0) Then
                                        RotVal = WldDat(2)
                                        If RotVal.Equals(0.0) Then
                                            Dim ImgWid, ImgLen As Integer
                                            Using ImgStr As Stream = IO.File.OpenRead(ImgName)
                                                ' Only the width and height are needed, so the image
                                                ' is read without colour management or full data
                                                ' validation, and the stream is closed straight
                                                ' after.
                                                Using InsImg As Image = Image.FromStream(ImgStr, useEmbeddedColorManagement:=False, validateImageData:=False)
                                                    ImgWid = InsImg.Width
                                                    ImgLen = InsImg.Height
                                                End Using
                                            End Using
                                            ' WldDat(4) and WldDat(5) are treated as the centre of
                                            ' the top-left pixel, and half a pixel is added or
                                            ' taken away to reach the outer edge. Despite the
                                            ' names, MinLat holds the top edge and MaxLat the
                                            ' bottom. Example: pixel size 0.5 and -0.5, origin
                                            ' (1000, 2000), 100 by 80 pixels gives MinLat 2000.25,
                                            ' MaxLat 1960.25, MinLon 999.75 and MaxLon 1049.75.
                                            Dim MinLat As Double = WldDat(5) + Math.Abs(WldDat(3)) * 0.5
                                            Dim MaxLat As Double = WldDat(5) - ImgLen * Math.Abs(WldDat(3)) + Math.Abs(WldDat(3)) * 0.5
                                            Dim MinLon As Double = WldDat(4) - Math.Abs(WldDat(0)) * 0.5
                                            Dim MaxLon As Double = WldDat(4) + ImgWid * Math.Abs(WldDat(0)) - Math.Abs(WldDat(0)) * 0.5
                                            ' The corners run bottom-left, top-left, top-right,
                                            ' bottom-right, which gives a closed rectangle once
                                            ' the polyline is closed.
                                            Corners.Add(New Point3d(MinLon, MaxLat, 0))
                                            Corners.Add(New Point3d(MinLon, MinLat, 0))
                                            Corners.Add(New Point3d(MaxLon, MinLat, 0))
                                            Corners.Add(New Point3d(MaxLon, MaxLat, 0))
                                        Else
                                            ' The image and its definition are created only to
                                            ' measure the rotated footprint, and both are erased
                                            ' in the same transaction, so after the commit only
                                            ' the outline and label remain.
                                            Dim RasDef = ImageLoad(ActDbs, ImgName, "")
                                            Dim RasImg = AddImage(BlkRec, RasDef, WldDat)
                                            Corners = SupExtRasterRef.Corners(RasImg)
                                            RasImg.Erase()
                                            RasDef.Erase()
                                        End If
                                    Else
                                        Dim RasDef = ImageLoad(ActDbs, ImgName, "")
                                        Dim RasImg = AddImage(BlkRec, RasDef, WldDat)
                                        Corners = SupExtRasterRef.Corners(RasImg)
                                        RasImg.Erase()
                                        RasDef.Erase()
                                    End If
                                    '
                                    ' Add Rectangle around image extents
                                    '
                                    Dim ImgPly As Polyline = AddLwPolyline(BlkRec, Corners, Nothing)
                                    ImgPly.Closed = True
                                    ImgPly.ColorIndex = 1
                                    '
                                    ' Add image label
                                    '
                                    Dim ImgLab As String = IO.Path.GetFileNameWithoutExtension(ImgName)
                                    ' The label is the file name without extension, centred on the
                                    ' polygon centroid with middle-centre attachment and zero
                                    ' rotation, so it sits in the middle of even a rotated
                                    ' outline.
                                    Dim CenPnt As Point3d = SupExtPoint3d.Centroid(Corners, GenShared.CentroidMethod.Polygon)
                                    AddMtext(BlkRec, CenPnt, 0.0, AttachmentPoint.MiddleCenter, ImgLab)
                                    Count += 1
                                Else
                                    EchoString(ActEdt, "DS> [" & Path.GetFileNameWithoutExtension(ImgName) & "] Unable to determine world extents !!!", True)
                                End If
                                ProgressBump(ActEdt)
                            Next
                            ProgressStop(ActEdt)
                            ' One commit covers every outline and label, so an exception partway
                            ' through leaves none of them in the drawing.
                            ImgTrs.Commit()
                        End Using
                        EchoString(ActEdt, "DS> Total of (" & Count.ToString & ") image tiles drawn, zoom extents may be necessary.", True)
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Puts geotagged JPEG or TIFF photos at their projected positions. Each photo goes into its
    ''' own anonymous block, which becomes the content of a multileader whose arrow marks the
    ''' photo's location. The scale factor and the "Simplify Names" answer are saved to the registry
    ''' only after both prompts succeed.
    ''' </summary>
    Public Sub GeoInsert()
        SetCommandHelp(ActEdt, "")
        Dim RegKey As String = "ImgGeoIns"
        Dim ImgDlg As New OpenFileDialog
        ImgDlg.Filter = "All Supported Formats|*.jpg;*.tif|Joint Photographic Experts Group (*.jpg)|*.jpg|Tagged Image File (*.tif)|*.tif"
        ImgDlg.Title = "Select Images"
        ImgDlg.Multiselect = True
        If ImgDlg.ShowDialog = DialogResult.OK Then
            Dim SclOpt As New PromptDoubleOptions(vbCrLf & "DS> Scale Factor ")
            SclOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", RegKey, "SclOpt", 1.0)
            Dim SclRes As PromptDoubleResult = ActEdt.GetDouble(SclOpt)
            If SclRes.Status = PromptStatus.OK Then
                Dim SimOpt As New PromptKeywordOptions(vbLf & "DS> Simplify Names:")
                SimOpt.Keywords.Add("Yes")
                SimOpt.Keywords.Add("No")
                SimOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", RegKey, "SimNam", "No")
                Dim SimRes As PromptResult = ActEdt.GetKeywords(SimOpt)
                If (SimRes.Status = PromptStatus.OK Or SimRes.Status = PromptStatus.Keyword) Then
                    GenRegistry.RegPutValue("MapWorks", RegKey, "SimNam", SimRes.StringResult)
                    GenRegistry.RegPutValue("MapWorks", RegKey, "SclOpt", SclRes.Value)
                    Using BlkTrs As Transaction = ActDbs.TransactionManager.StartTransaction
                        ' The block table is opened for write because a new anonymous block record
                        ' is added to it for every geotagged image.
                        Dim BlkTbl As BlockTable = BlkTrs.GetObject(ActDbs.BlockTableId, OpenMode.ForWrite)
                        Dim BlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                        ' DwgCodeGet is called before the loop, ahead of every FromLatLon call
                        ' inside it.
                        Project.DwgCodeGet()
                        Dim BaseKey = GenDateTime.DateTimeKey(Nothing)
                        Dim Counter As Integer = 1
                        ProgressInit(ActEdt, "Processing: ", ImgDlg.FileNames.Length)
                        For Each ImgFil In ImgDlg.FileNames
                            Dim ImgDat As GenImage.ImageInfo = GenImage.GetGeoInfo(ImgFil)
                            Dim ImgLoc As New Point3d(ImgDat.LngVal, ImgDat.LatVal, ImgDat.AltVal)
                            ' Exact equality with the origin means a photo is skipped only when
                            ' longitude, latitude and altitude are all zero; a photo with zero
                            ' coordinates but some altitude is still placed.
                            If Not (ImgLoc.Equals(Point3d.Origin)) Then
                                Dim InsPnt As Point3d = Project.FromLatLon(ImgLoc, -1)
                                Dim NewRec As New BlockTableRecord
                                ' Naming the record "*U" makes it an anonymous block, so the photo
                                ' blocks need no unique names.
                                NewRec.Name = "*U"
                                BlkTbl.Add(NewRec)
                                BlkTrs.AddNewlyCreatedDBObject(NewRec, True)
                                ' With "Yes" the key is the time-based BaseKey plus a four-digit
                                ' counter, e.g. BaseKey-0003 for the third file. Counter also
                                ' advances for skipped files, so the numbers can have gaps.
                                Dim DefKey As String = IIf(SimRes.StringResult = "Yes", BaseKey & "-" & Counter.ToString("0000"), "")
                                Dim RasDef As RasterImageDef = ImageLoad(ActDbs, ImgFil, DefKey)
                                ' The image sits at the block origin at unit scale; its size in
                                ' the drawing comes from the multileader's BlockScale further
                                ' down.
                                Dim RasRef As RasterImage = AddImage(NewRec, RasDef, New Point3d(), 1.0)
                                Dim ImgAng As Double = GenDouble.ToDegrees(RasDef.Size.Angle)
                                ' CamOri is compared with the EXIF orientation values 3, 6 and 8,
                                ' and the counter-clockwise rotation for each puts the photo
                                ' upright. Any other value leaves the rotation at zero.
                                Select Case ImgDat.CamOri
                                    Case 3
                                        RasRef.Rotation = GenMath.Deg2Rad(180)
                                    Case 6
                                        RasRef.Rotation = GenMath.Deg2Rad(270)
                                    Case 8
                                        RasRef.Rotation = GenMath.Deg2Rad(90)
                                End Select
                                '
                                ' Insert Geo-Linked comment
                                '
                                Dim EndPnt As Point3d = InsPnt
                                ' The landing point is found by calling PntPolar from the photo
                                ' position with 135 as the angle argument and twice the scale
                                ' factor as the distance, e.g. a scale of 5 puts it 10 units away.
                                Dim StrPnt As Point3d = ExtMath.PntPolar(EndPnt, 135, GenDouble.MultiplyBy(SclRes.Value, 2.0), Double.MinValue)
                                Dim GeoCmt As New MLeader
                                GeoCmt.SetDatabaseDefaults()
                                Dim LdrIdx As Integer = GeoCmt.AddLeader()
                                Dim LinIdx As Integer = GeoCmt.AddLeaderLine(LdrIdx)
                                GeoCmt.SetDogleg(LdrIdx, Vector3d.XAxis)
                                GeoCmt.SetTextAttachmentType(TextAttachmentType.AttachmentBottomOfTop,
                                                             LeaderDirectionType.LeftLeader)
                                ' The first vertex, where the arrow sits, is the projected photo
                                ' position; the last vertex is the landing point where the block
                                ' content attaches.
                                GeoCmt.AddFirstVertex(LinIdx, EndPnt)
                                GeoCmt.AddLastVertex(LinIdx, StrPnt)
                                GeoCmt.ContentType = ContentType.BlockContent
                                GeoCmt.BlockContentId = NewRec.ObjectId
                                ' The scale factor sets both the block size and the landing gap,
                                ' so leaders keep the same proportions at any scale.
                                GeoCmt.BlockScale = New Scale3d(SclRes.Value)
                                GeoCmt.LandingGap = SclRes.Value
                                BlkRec.AppendEntity(GeoCmt)
                                BlkTrs.AddNewlyCreatedDBObject(GeoCmt, True)
                            Else
                                EchoString(ActEdt, "DS> [" & Path.GetFileNameWithoutExtension(ImgFil) & "] Ignored, Zero Lat/Long !!!", True)
                            End If
                            ProgressBump(ActEdt)
                            Counter += 1
                        Next
                        ProgressStop(ActEdt)
                        BlkTrs.Commit()
                    End Using
                End If
            End If
        End If
    End Sub
    '
    ' Update Gps Camera GPS Info
    '
    Public Sub GpsUpdate()
        SetCommandHelp(ActEdt, "")
        ActEdt.WriteMessage(vbLf & "DS> Select GpsCamera Blocks ...")
        Dim Options As TypedValue() = New TypedValue(0) {}
        Options.SetValue(New TypedValue(0, "INSERT"), 0)
        Dim SelFltr As New SelectionFilter(Options)
        Dim SelRslt As PromptSelectionResult = ActEdt.GetSelection(SelFltr)
        If SelRslt.Status = PromptStatus.OK Then
            Dim GotCnt As Integer = 0
            Using GpsTrs As Transaction = ActDbs.TransactionManager.StartTransaction
                ' Only the selection filter restricts entities to INSERT; the TypeOf check below
                ' also guards the cast.
                Dim GotIds As New List(Of ObjectId)(SelRslt.Value.GetObjectIds)
                Project.DwgCodeGet()
                ProgressInit(ActEdt, "Processing:", GotIds.Count)
                For Each ObjId As ObjectId In GotIds
                    Dim NewEnt As Entity = GpsTrs.GetObject(ObjId, OpenMode.ForRead)
                    If TypeOf NewEnt Is BlockReference Then
                        Dim InsRef As BlockReference = NewEnt
                        If InsRef.Hyperlinks.Count > 0 Then
                            Dim ImgFnm As String = ""
                            ' The loop does not stop at the first match, so when several
                            ' hyperlinks end in .JPG the last one decides ImgFnm.
                            For Each InsHlk As Autodesk.AutoCAD.DatabaseServices.Hyperlink In InsRef.Hyperlinks
                                If InsHlk.Name.ToUpper.EndsWith(".JPG") Then
                                    If InsHlk.SubLocation = "" Then
                                        If Not GenSystem.IsRelativeName(InsHlk.Name) Then
                                            ImgFnm = InsHlk.Name
                                        Else
                                            ' A relative link name is resolved against the full
                                            ' path of the current drawing.
                                            ImgFnm = GenSystem.GetRelativeRev(DwgFull(ActEdt), InsHlk.Name)
                                        End If
                                    Else
                                        ImgFnm = InsHlk.SubLocation & InsHlk.Name
                                    End If
                                End If
                            Next
                            ' When the resolved path does not exist, the bare file name is
                            ' searched for with FindInPath, and a valid hit replaces the path.
                            If Not File.Exists(ImgFnm) Then
                                Dim SrchDir As String = FindInPath(ActEdt, IO.Path.GetFileName(ImgFnm), True)
                                If GenStrings.IsValid(SrchDir) Then
                                    ImgFnm = SrchDir
                                End If
                            End If
                            If File.Exists(ImgFnm) Then
                                ' The insertion point becomes longitude in X, latitude in Y and
                                ' altitude in Z, and the block rotation becomes an azimuth for the
                                ' direction tags.
                                Dim InsLoc As Point3d = Project.ToLatLon(InsRef.Position, False)
                                Dim InsAng As Double = GenMath.Math2Azimuth(InsRef.Rotation)
                                Dim TmpFil As String = Path.GetTempPath() & "tempfile.jpg"
                                ' The photo is loaded from a temporary copy so that the Bitmap
                                ' holds the copy rather than the original, which is then
                                ' overwritten by Save. The copy always has the same name and is
                                ' replaced for every photo.
                                File.Copy(ImgFnm, TmpFil, True)
                                Dim TmpImg As New Bitmap(TmpFil)
                                Try
                                ' GPS version: PropItemPost strips the dots and stores one byte
                                ' per digit, so "2200" becomes bytes 2, 2, 0, 0.
                                PropItemPost(TmpImg, 0, 1, 4, "2200")
                                PropItemPost(TmpImg, 18, 2, 7, "WGS-84")
                                ' Tags 2 and 4 hold latitude and longitude as unsigned degree,
                                ' minute, second values, so the sign goes into the reference tags
                                ' 1 and 3. A value of exactly zero gives "S" or "W".
                                PropItemPost(TmpImg, 2, 5, 24, InsLoc.Y.ToString())
                                PropItemPost(TmpImg, 1, 2, 2, IIf(InsLoc.Y > 0, "N", "S"))
                                PropItemPost(TmpImg, 4, 5, 24, InsLoc.X.ToString())
                                PropItemPost(TmpImg, 3, 2, 2, IIf(InsLoc.X > 0, "E", "W"))
                                ' Altitude is written as one rational with reference byte 0 above
                                ' zero and 1 otherwise.
                                PropItemPost(TmpImg, 6, 5, 8, InsLoc.Z.ToString())
                                PropItemPost(TmpImg, 5, 1, 1, IIf(InsLoc.Z > 0, "0", "1"))
                                ' The same azimuth goes to tag 17 and tag 24. AddAbs is False for
                                ' tag 24, so it is only updated when the photo already has it.
                                PropItemPost(TmpImg, 17, 5, 8, InsAng.ToString())
                                PropItemPost(TmpImg, 24, 5, 8, InsAng.ToString(), False)
                                ' The original is backed up through GenSystem.BackupFile before it
                                ' is overwritten with the tagged copy.
                                GenSystem.BackupFile(ImgFnm, True)
                                TmpImg.Save(ImgFnm)
                                Finally
                                ' The Finally releases the bitmap before deleting the temporary
                                ' file, which could not be deleted while the Bitmap still held it.
                                TmpImg.Dispose()
                                File.Delete(TmpFil)
                                End Try
                                GotCnt += 1
                            Else
                                EchoString(ActEdt, "DS> (" & ImgFnm & ") No File Found", True)
                            End If
                        End If
                    End If
                    ProgressBump(ActEdt)
                Next
                ProgressStop(ActEdt)
                ' The transaction is only read from here; no database objects are changed.
                GpsTrs.Commit()
            End Using
            EchoString(ActEdt, "DS> Total of (" & GotCnt.ToString & ") Images Updated.", True)
        End If
    End Sub
    '
    ' Image Resolution Updater
    '
    Public Sub Resolution()
        '
        ' Reduce the image resolution  While preserving reference coordinates 
        '
        SetCommandHelp(ActEdt, "")
        ' Selected images get smaller copies at a chosen percentage, and each reference is scaled
        ' up by the inverse ratio so it covers its earlier area of the drawing.
        Dim RegKey As String = "ImgChgRes"
        Dim ImaDid As ObjectId = RasterImageDef.GetImageDictionary(ActDbs)
        If ImaDid.IsValid Then
            Dim PrcOpt As TypedValue() = New TypedValue(0) {}
            PrcOpt(0) = New TypedValue(0, "IMAGE")
            Dim PrcSft As New SelectionFilter(PrcOpt)
            Dim PrcSet As PromptSelectionResult = ActEdt.GetSelection(PrcSft)
            If PrcSet.Status = PromptStatus.OK Then
                Dim PerOpt As New PromptIntegerOptions(vbCrLf & "DS> Percentage of Existing Resolution:")
                ' The percentage must be between 1 and 99, so every resize is a reduction.
                PerOpt.AllowZero = False
                PerOpt.AllowNegative = False
                PerOpt.UpperLimit = 99
                PerOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", RegKey, "KepPer", 50)
                Dim PerRes As PromptIntegerResult = ActEdt.GetInteger(PerOpt)
                If PerRes.Status = PromptStatus.OK Then
                    Dim ImgUpd As Integer = 0
                    GenRegistry.RegPutValue("MapWorks", RegKey, "KepPer", PerRes.Value)
                    Using ImgTrs As Transaction = ActDbs.TransactionManager.StartTransaction
                        For Each ImgRid In PrcSet.Value.GetObjectIds
                            Dim ImgRef As RasterImage = ImgRid.GetObject(OpenMode.ForWrite)
                            ImaDid = ImgRef.ImageDefId
                            Dim ImgDef As RasterImageDef = ImaDid.GetObject(OpenMode.ForWrite, True)
                            Dim ImgEnt As RasterImageDef = ImgDef
                            Dim ImgScp As Boolean = False
                            ' Only definitions used by exactly one entity are changed, since
                            ' repointing a shared definition would also change every other image
                            ' that uses it.
                            If ImgEnt.GetEntityCount(ImgScp) = 1 Then
                                Dim FilTyp As String = ImgDef.FileType
                                ' Only these four file types are resampled; other types are left
                                ' as they are but still counted in ImgUpd.
                                If FilTyp = "BMP" OrElse FilTyp = "JPG" OrElse FilTyp = "TIF" OrElse FilTyp = "PNG" Then
                                    Dim SclFct As Double = PerRes.Value / 100
                                    Dim FilDir = IO.Path.GetDirectoryName(ImgDef.SourceFileName)
                                    Dim NamNwo = IO.Path.GetFileNameWithoutExtension(ImgDef.SourceFileName)
                                    Dim NamExt = IO.Path.GetExtension(ImgDef.SourceFileName)
                                    ' The copy sits beside the source with the percentage in its
                                    ' name, e.g. "ortho.jpg" at 50 becomes "ortho (50%).jpg", so
                                    ' the original file is kept.
                                    Dim NewNam As String = IO.Path.Combine(FilDir, NamNwo & " (" & PerRes.Value & "%)" & NamExt)
                                    Dim ImgOrg As Point3d
                                    Using OrgBmp As Bitmap = GenImage.LoadByStream(ImgDef.SourceFileName)
                                        ' CInt rounds half to even, so a 999-pixel width at 50%
                                        ' becomes 500, not 499.5.
                                        Dim NewWid As Integer = CInt(OrgBmp.Width * SclFct)
                                        Dim NewLen As Integer = CInt(OrgBmp.Height * SclFct)
                                        Using NewBmp As New Bitmap(NewWid, NewLen)
                                            Using NewGfx As Graphics = Graphics.FromImage(NewBmp)
                                                NewGfx.DrawImage(OrgBmp, 0, 0, NewBmp.Width, NewBmp.Height)
                                            End Using
                                            ' The third argument to GenImage.SaveAs is 100, given
                                            ' as a byte.
                                            GenImage.SaveAs(NewBmp, NewNam, CByte(100))
                                        End Using
                                        ' The factor is recomputed from actual pixel counts so
                                        ' that rounding is corrected: 999 / 500 = 1.998 rather
                                        ' than the 2.0 implied by 50%.
                                        SclFct = GenInteger.ToDouble(OrgBmp.Width) / GenInteger.ToDouble(NewWid)
                                    End Using
                                    ' The definition is pointed at the new file and reloaded
                                    ' before the corners are read and the reference is scaled.
                                    ImgDef.SourceFileName = NewNam
                                    ImgDef.Load()
                                    ImgOrg = SupExtRasterRef.Corners(ImgRef)(0)
                                    ' The reference is scaled by the recomputed factor about the
                                    ' first corner returned by SupExtRasterRef.Corners, so that
                                    ' corner stays where it was.
                                    ImgRef.TransformBy(Matrix3d.Scaling(SclFct, ImgOrg))
                                End If
                            End If
                            ImgUpd += 1
                        Next
                        ImgTrs.Commit()
                    End Using
                    EchoString(ActEdt, "DS> Total of (" & ImgUpd.ToString & ") image files processed.", True)
                End If
            End If
        Else
            EchoString(ActEdt, "DS> Current Drawing Contains No Images !!!", True)
        End If
    End Sub
    ''' <summary>
    ''' Writes one EXIF property on PrcBmp. If the bitmap already has an item with this id, it is
    ''' updated; if not, a new one is created only when AddAbs is True. The item's own Type picks
    ''' the encoding, so for an existing item the stored type wins over PrpTyp.
    ''' </summary>
    Private Sub PropItemPost(ByRef PrcBmp As Bitmap,
                             ByVal PrpIdx As Integer,
                             ByVal PrpTyp As Integer,
                             ByVal PrpLen As Integer,
                             ByVal SetVal As String,
                             Optional ByVal AddAbs As Boolean = True)
        Dim PrpFnd As Boolean = False
        Dim PrpSet As PropertyItem = Nothing
        For Each PrpItm As PropertyItem In PrcBmp.PropertyItems
            If PrpItm.Id = PrpIdx Then
                PrpSet = PrpItm
                PrpFnd = True
                Exit For
            End If
        Next
        If Not PrpFnd And AddAbs Then
            ' PropertyItem has no public constructor, so an empty instance is made through
            ' reflection and then filled in.
            PrpSet = CType(GetType(PropertyItem).GetConstructor(
                    Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or
                    System.Reflection.BindingFlags.NonPublic, Nothing, System.Type.EmptyTypes, Nothing).
                    Invoke(Nothing), PropertyItem)
            PrpSet.Id = PrpIdx
            PrpSet.Type = PrpTyp
            PrpSet.Len = PrpLen
            ' The value buffer starts at Len bytes, and its length later decides whether a type-5
            ' value other than the coordinate ids gets written.
            ReDim PrpSet.Value(0 To PrpSet.Len - 1)
        End If
        If PrpSet IsNot Nothing Then
            Select Case PrpSet.Type
                Case 1
                    ' Type 1 (BYTE) expects digits and dots: the dots are removed and each
                    ' remaining character becomes one byte with its digit value, e.g. "1" becomes
                    ' byte 1. Any other character would make the conversion fail.
                    Dim StrVal As String = SetVal.Replace(".", "")
                    Dim ByaBuf(0 To StrVal.Length - 1) As Byte
                    For Counter As Integer = 0 To StrVal.Length - 1
                        ByaBuf(Counter) = CType(StrVal.Substring(Counter, 1), Byte)
                    Next
                    PrpSet.Value = ByaBuf
                    PrcBmp.SetPropertyItem(PrpSet)
                Case 2
                    ' Type 2 (ASCII) values are stored with a trailing null, e.g. "N" becomes two
                    ' bytes.
                    PrpSet.Value = Encoding.ASCII.GetBytes(SetVal & Chr(0))
                    PrcBmp.SetPropertyItem(PrpSet)
                ' Types 3 and 4 are accepted but nothing is written for them.
                Case 3
                Case 4
                Case 5
                    ' Ids 2, 4 and 7 get three rationals: whole degrees over 1, whole minutes over
                    ' 1 and seconds times 100 over 100. Example: 45.7625 becomes 45/1, 45/1 and
                    ' 4500/100. The sign is dropped by Abs.
                    If PrpSet.Id = 2 Or PrpSet.Id = 4 Or PrpSet.Id = 7 Then
                        Dim ParAbs As Double = Math.Abs(Math.Abs(CDbl(SetVal)))
                        Dim ParDeg As Double = Math.Truncate(ParAbs)
                        Dim ParMin As Double = (ParAbs - ParDeg) * 60.0
                        Dim ParNin As Double = Math.Truncate(ParMin)
                        Dim ParSec As Double = (ParMin - ParNin) * 60.0R
                        Dim ByaArr(0 To 24) As Byte
                        Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(ParDeg)), 0, ByaArr, 0, 4)
                        Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(1)), 0, ByaArr, 4, 4)
                        Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(ParNin)), 0, ByaArr, 8, 4)
                        Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(1)), 0, ByaArr, 12, 4)
                        Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(ParSec * 100.0)), 0, ByaArr, 16, 4)
                        Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(100)), 0, ByaArr, 20, 4)
                        PrpSet.Value = ByaArr
                        PrcBmp.SetPropertyItem(PrpSet)
                    Else
                        ' Any other type-5 id is written only when its buffer holds exactly one
                        ' 8-byte rational; other sizes are left unchanged.
                        Dim ArrSiz As Integer = PrpSet.Value.Length
                        Select Case ArrSiz
                            Case 8
                                Dim ByaArr(0 To 7) As Byte
                                Dim StrNum, StrDen As Integer
                                ' For "NaN" the numerator and denominator stay zero, so the check
                                ' below skips the write. A rational estimate with a zero part is
                                ' skipped the same way.
                                If SetVal <> "NaN" Then
                                    GenImage.RationalEstimate(CDbl(SetVal), StrNum, StrDen)
                                    Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(StrNum)), 0, ByaArr, 0, 4)
                                    Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(StrDen)), 0, ByaArr, 4, 4)
                                End If
                                If StrNum <> 0 AndAlso StrDen <> 0 Then
                                    PrpSet.Value = ByaArr
                                    PrcBmp.SetPropertyItem(PrpSet)
                                End If
                        End Select
                    End If
            End Select
        End If
    End Sub
End Module
