' Provides AutoCAD commands that read, filter, transform and report on lidar point clouds in LAS
' and LAZ files. Each public Sub is a self-contained command: it picks files through a Windows
' dialog, asks for parameters at the editor prompt, and remembers many last-used values under
' "MapWorks" registry keys. Most commands then stream points through a LidarReader, copy or change
' each record into a LidarWriter, and call SaveAs once at the end. Others draw entities into model
' space inside a transaction, or build an HTML report. Long loops show a percentage progress bar
' and call DoEvents so AutoCAD stays responsive.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices.Core

Imports DotNetSupp
Imports DotNetSupp.GenInteger
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports LASzip.Net
Imports System.Drawing
Imports DotNetSupp.GenSystem
Imports System.Windows.Forms

''' <summary>
''' Holds no state of its own, so every command runs independently. Each uses ActEdt as the
''' prompting editor and ActDbs as the drawing database.
''' </summary>
Public Module SurLidarUtils

  ''' <summary>
  ''' Reads the class 2 points of one lidar file and passes them, with the minimum length, to
  ''' ComSupport.WrapPoints. Each point list it returns is drawn as a closed polyline in model
  ''' space, but only when its area reaches the minimum area. Nothing is drawn if the file fails to
  ''' open or WrapPoints returns no lists.
  ''' </summary>
  Public Sub BuildingPads()
    SetCommandHelp(ActEdt, "")
    Dim Key As String = "SurLidPad"

    Using Dia As New OpenFileDialog()

      Dia.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
      Dia.Title = "Select Lidar File"
      Dia.Multiselect = False
      If Dia.ShowDialog = DialogResult.OK Then
        Dim LidarFile As String = Dia.FileName

        ' The default comes from the SurLidPad registry key and falls back to 5.0 on first use.
        ' The minimum area falls back to 100.0 the same way.
        Dim PrmLen As New PromptDoubleOptions(vbCrLf & "DS> Minimum Length:") With {
        .DefaultValue = RegGetValue("MapWorks", Key, "MinLen", 5.0)}

        Dim ResultLen As PromptDoubleResult = ActEdt.GetDouble(PrmLen)

        If ResultLen.Status = PromptStatus.OK Then

          Dim PrmAre As New PromptDoubleOptions(vbCrLf & "DS> Minimum Area:") With {
          .DefaultValue = RegGetValue("MapWorks", Key, "MinAre", 100.0)}

          Dim ResultAre As PromptDoubleResult = ActEdt.GetDouble(PrmAre)

          If ResultAre.Status = PromptStatus.OK Then

            ' Both values are stored only after both prompts succeed, so cancelling the area
            ' prompt leaves the previous defaults untouched.
            RegPutValue("MapWorks", Key, "MinLen", ResultLen.Value)
            RegPutValue("MapWorks", Key, "MinAre", ResultAre.Value)

            Dim PtsList As New List(Of Point3d)

            ' Make List of Ground Points 

            Dim ElapsedTime As Date = Now
            EchoString(ActEdt, "DS> Reading Lidar File ... ", False)
            DoEvents()

            Using Reader As New LidarReader

              If Reader.Open(LidarFile) Then
                ' GetPoint takes no index, so the reader advances one record per call. Every
                ' record must be read in order, even those that are then discarded.
                For Index As UInteger = 0 To Reader.PointCount - 1
                  Reader.GetPoint()
                  ' Only points with classification 2 go into PtsList. Every other class is
                  ' skipped, so the pads are formed from that class alone.
                  If Reader.Classification = 2 Then
                    PtsList.Add(New Point3d(Reader.Easting, Reader.Northing, Reader.Elevation))
                  End If
                Next
              End If

              ' Close is called explicitly inside the Using block, and the reader is still
              ' disposed when the block ends.
              Reader.Close()

            End Using

            EchoString(ActEdt, "DS> Reading Lidar File ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.0000 Seconds"), True)
            DoEvents()

            ' Analyze the Points, Form Polygons

            ElapsedTime = Now

            EchoString(ActEdt, "DS> Polygon Analysis/Drawing ... ", False)
            DoEvents()

            ' WrapPoints turns the point list into a list of point lists. Each inner list is
            ' treated below as one polygon ring, in vertex order.
            Dim PadList = ComSupport.WrapPoints(PtsList, ResultLen.Value)

            If PadList.Count > 0 Then

              ' All accepted pads are added inside one transaction, so they appear together on
              ' Commit.
              Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction

                Dim Blk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                For Each Item As List(Of Point3d) In PadList

                  ' Draw the Boundaries

                  Dim Poly As New Polyline()
                  Poly.SetDatabaseDefaults()

                  For Index As Integer = 0 To Item.Count - 1
                    ' To2D drops Z, and each vertex is added with zero bulge and zero widths. The
                    ' pads are therefore straight-sided outlines at the polyline's own elevation.
                    Poly.AddVertexAt(Index, SupExtPoint3d.To2D(Item(Index)), 0, 0, 0)
                  Next

                  ' Closed is set before Area is read, so the area is taken for the full ring,
                  ' including the segment from the last vertex back to the first.
                  Poly.Closed = True

                  ' Example: with a minimum area of 100.0, a ring of area 99.5 is disposed and one
                  ' of 100.0 is kept. A rejected polyline was never added to the database, so it
                  ' has to be disposed here.
                  If Poly.Area >= ResultAre.Value Then
                    Poly.SetDatabaseDefaults()
                    ' After AppendEntity and AddNewlyCreatedDBObject, the transaction owns the
                    ' polyline and commits it with the others.
                    Blk.AppendEntity(Poly)
                    Transact.AddNewlyCreatedDBObject(Poly, True)
                  Else
                    Poly.Dispose()
                  End If

                Next

                Transact.Commit()

              End Using

            End If

            EchoString(ActEdt, "DS> Polygon Analysis/Drawing ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.0000 Seconds"), True)
            DoEvents()

          End If

        End If

      End If

    End Using

  End Sub

  ''' <summary>
  ''' Writes a ground-classified copy of each selected file. It reads optional building outlines and
  ''' an elevation tolerance, then builds a reference surface for each tile from web elevations.
  ''' Points outside the outlines that sit less than the tolerance above that surface are written
  ''' with class 2. All other points are left out of the output, not reclassified.
  ''' </summary>
  Public Sub ClassGround()
    SetCommandHelp(ActEdt, "")
    Dim Key As String = "SurLidGnd"
    ' CurPct is declared once for the whole command, so the last percentage of one file carries
    ' into the progress check of the next.
    Dim CurPct As Integer

    Dim Dia As New OpenFileDialog

    Dia.Filter = "All Supported Formats|*.las;*.laz" _
         & "|Lidar Format File (*.las)|*.las" _
         & "|Lidar Compressed File (*.laz)|*.laz"
    Dia.Title = "Select Lidar Files"
    Dia.Multiselect = True
    If Dia.ShowDialog = DialogResult.OK Then

      Dim BldCrnList As New List(Of List(Of Point3d))

      ' Obtain Buildings Boundaries 

      Dim Filter As New List(Of TypedValue)
      ' The selection filter accepts only lightweight polylines as building outlines.
      Filter.Add(New TypedValue(DxfCode.Start, "LwPolyline"))
      Dim SelFilter As New SelectionFilter(Filter.ToArray)
      EchoString(ActEdt, "DS> Class 0 (Buildings) Closed Figures <Enter for None>...", True)
      ' If the user presses Enter or cancels, the status is not OK and BldCrnList stays empty. In
      ' that case no point is excluded as a building.
      Dim Result As PromptSelectionResult = ActEdt.GetSelection(SelFilter)

      If Result.Status = PromptStatus.OK Then

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

          For Each ObjID As ObjectId In Result.Value.GetObjectIds

            ' SupExtCurve.Points turns each outline into its vertex list with default PointParms.
            ' Each list is later tested with Encloses.
            Dim Points As List(Of Point3d) = SupExtCurve.Points(ObjID.GetObject(OpenMode.ForRead), New PointParms())
            BldCrnList.Add(Points)

          Next

          ' The transaction is only read from, and committing it releases the opened outlines.
          Trans.Commit()

        End Using

      End If

      Dim ElvParm As New PromptDoubleOptions(vbCrLf & "DS> Elevation Tolerance:") With {
        .DefaultValue = RegGetValue("MapWorks", Key, "ElvTol", 1.0)}
      ' The tolerance default comes from the SurLidGnd registry key, falling back to 1.0. It is
      ' stored only when accepted, then applies to every selected file.
      Dim ElvResult As PromptDoubleResult = ActEdt.GetDouble(ElvParm)

      If ElvResult.Status = PromptStatus.OK Then
        RegPutValue("MapWorks", Key, "ElvTol", ElvResult.Value)

        For Each Ele As String In Dia.FileNames

          Dim ElapsedTime As Date = Now

          EchoString(ActEdt, "DS> Processing [" & Path.GetFileNameWithoutExtension(Ele) & "] ... ", False)
          DoEvents()

          ' Open the Lidar File, Extract Extents, Get Web Heights

          Dim OutFile As String = FileNameAppended(Ele, " (Grounded)", ".laz")

          ' File.Delete does not throw when the file is absent. A previous output is removed even
          ' if this run later writes nothing, for example when too few reference points are found.
          File.Delete(OutFile)

          Using Reader As New LidarReader

            If Reader.Open(Ele) Then

              Dim TilExt As Extents3d = Reader.Extents
              ' The tile extents grow by 20 divided by the UnitScale factor for metres. The
              ' reference surface therefore covers a margin beyond the outermost lidar points.
              TilExt = TilExt.ExpandBy(20 / UnitScale(UnitX.Meter, -1))

              Dim WebTime As Date = Now

              EchoString(ActEdt, "DS> Obtaining Web Elevations ... ", False)
              DoEvents()

              Dim WebMap As New ComWebElev(ComWebElev.WebProvider.None)
              ' TilePoints is given the extents converted from the drawing's coordinate code to
              ' "LL84", and FromLatLon brings the returned points back into drawing coordinates.
              Dim T As Extents3d = Project.TransformExtents(Project.DwgCodeGet, "LL84", TilExt)

              Dim TilPtsList As List(Of Point3d) = Project.FromLatLon(WebMap.TilePoints(T, 15), UnitX.Meter)

              EchoString(ActEdt, "DS> Obtaining Web Elevations ... " & Now.Subtract(WebTime).TotalSeconds.ToString("0.0000 Seconds"), True)
              DoEvents()

              EchoString(ActEdt, "DS> Total of (" & TilPtsList.Count & ") Reference Surface Points Obtained.", True)

              ' A surface needs more than three reference points. With three or fewer, the tile is
              ' skipped and no output file is written for it.
              If TilPtsList.Count > 3 Then

                Dim TagKey As String = DateTimeKey(Nothing)

                Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction

                  ' The reference points are triangulated into a TinSurface. ApplyTriangulation
                  ' then samples it into a GridSurface that covers only the reader's unexpanded
                  ' extents.
                  Dim RefTin As New TinSurface
                  RefTin.SetPoints(TilPtsList)
                  RefTin.Build(True)

                  ' The grid resolution is 2.0 when the project's units are metric and 5.0
                  ' otherwise. For example, a metric drawing gets grid cells 2 units across.
                  Dim Res As Double = IIf(Project.SystemDetails("").UniVal = UnitX.Metric, 2.0, 5.0)

                  Dim GrdElv As New GridSurface(DateTimeKey(Nothing), Reader.Extents, Res)
                  GrdElv.ApplyTriangulation(RefTin)

                  Dim CntClass As UInteger = 0
                  Dim Movement As Double = 0.0
                  Dim GrdElev As Double = 0.0

                  Dim CmpTime As Date = Now
                  Dim StaList As New List(Of Double)

                  ' TotPnt drives both the read loop and the percentage below, and is also used
                  ' for the "Other" count afterwards.
                  Dim TotPnt As UInteger = Reader.PointCount

                  EchoString(ActEdt, "DS> Comparing Lidar Elevations ... ", False)
                  DoEvents()

                  Using Writer As New LidarWriter

                    ' Intensity and colour are enabled before any point is added, so the copied
                    ' intensity and colour values have somewhere to go.
                    Writer.HasIntensity = True
                    Writer.HasColor = True

                    ' The progress bar has 100 steps, one per whole percent reached.
                    ProgressInit(ActEdt, "Analyzing: ", 100)

                    For Index As UInteger = 0 To TotPnt - 1

                      Reader.GetPoint()

                      Dim InRegion As Boolean = False
                      Dim PntP As New Point3d(Reader.Easting, Reader.Northing, Reader.Elevation)

                      ' A point inside any building outline stops the search at the first match.
                      ' It is then never written, so buildings are removed from the grounded file.
                      If BldCrnList.Count > 0 Then
                        For Each Crv In BldCrnList
                          If Crv.Encloses(PntP) Then
                            InRegion = True
                            Exit For
                          End If
                        Next
                      End If

                      If InRegion = False Then

                        ' Projection Not Inside a Closed Region

                        GrdElev = GrdElv.ElevationAt(PntP)

                        ' Only grid elevations above -32000.0 are compared. A point whose lookup
                        ' returns that value or less is left out of the output.
                        If GrdElev > -32000.0 Then

                          ' Movement is positive when the lidar point is above the reference
                          ' surface.
                          Movement = PntP.Z - GrdElev

                          ' Example with tolerance 1.0: Z 101.4 over a grid value of 100.8 gives
                          ' 0.6 and is kept. Z 102.0 gives 1.2 and is dropped. Z 99.0 gives -1.8
                          ' and is kept, because there is no lower limit.
                          If Movement < ElvResult.Value Then

                            Writer.SetPoint(Reader.Easting, Reader.Northing, Reader.Elevation)
                            Writer.SetClass(2)
                            Writer.SetIntensity(Reader.Intensity)
                            Writer.SetColor(Reader.Color)
                            Writer.AddPoint()

                            ' Only the differences of kept points are collected, so the statistics
                            ' below describe the accepted ground points alone.
                            StaList.Add(Movement)

                            CntClass += 1

                          End If

                        End If

                      End If

                      ' The division is floating point before the Integer conversion rounds it.
                      ' For example, index 2,500 of 10,000 gives 25.
                      Dim Hold As Integer = Index / TotPnt * 100

                      ' The bar is bumped only when the whole-number percent changes. That gives
                      ' about 100 bumps and DoEvents calls per file, whatever the point count.
                      If Hold <> CurPct Then
                        ProgressBump(ActEdt)
                        CurPct = Hold
                        DoEvents()
                      End If

                    Next

                    ProgressStop(ActEdt)

                    ' SaveAs writes the output only now, after every point is added. A False
                    ' result is reported with the source name in upper case.
                    If Writer.SaveAs(OutFile) = False Then
                      MsgBox("DS> Error Creating File [" & Path.GetFileNameWithoutExtension(Ele).ToUpper & "]", vbCritical)
                    End If

                  End Using

                  EchoString(ActEdt, "DS> Comparing Lidar Elevations ... " & Now.Subtract(CmpTime).TotalSeconds.ToString("0.0000 Seconds"), True)
                  DoEvents()

                  ' "Other" is everything not written: points inside buildings, points without a
                  ' valid grid elevation, and points at or above the tolerance.
                  EchoString(ActEdt, "DS> File: [" & Path.GetFileNameWithoutExtension(Ele) & String.Format("] Ground: {0}, Other: {1}", CntClass, TotPnt - CntClass), True)
                  DoEvents()

                  ' The four figures are taken from StaList, the kept points' heights above the
                  ' reference surface, each shown to two decimals.
                  EchoString(ActEdt, "DS> Stats: " & String.Format("Min: {0}, Max: {1}, Avg: {2}, Med: {3}", GenDouble.Minimum(StaList).ToString("0.00"), GenDouble.Maximum(StaList).ToString("0.00"), GenDouble.Average(StaList).ToString("0.00"), GenDouble.Median(StaList).ToString("0.00")), True)
                  DoEvents()


                  EchoString(ActEdt, "DS> Processing [" & Path.GetFileNameWithoutExtension(Ele) & "] ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.00 Seconds"), True)
                  DoEvents()

                  GrdElv = Nothing
                  RefTin = Nothing

                  ' The transaction is aborted rather than committed. Any database change made
                  ' while the surfaces were built is rolled back, and only the LAZ file remains as
                  ' output.
                  Transact.Abort()

                End Using

              End If

            End If

            Reader.Close()

          End Using

        Next

      End If

    End If

  End Sub

  ''' <summary>
  ''' Copies each selected lidar file, recolouring the points that fall inside a chosen raster
  ''' image. Those points get the colour of the image pixel under them. All other attributes, and
  ''' the colour of points outside the image, are copied unchanged.
  ''' </summary>
  Public Sub ColorByImage()
    SetCommandHelp(ActEdt, "")
    Dim CurPct As Integer

    ' Check if Drawing has Images

    If HasImages(ActEdt) Then

      Dim Dlg As New OpenFileDialog()

      Dlg.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
      Dlg.Title = "Select Lidar Files"
      Dlg.Multiselect = True
      If Dlg.ShowDialog = DialogResult.OK Then

        Dim ObjParm As New PromptEntityOptions(vbLf & "Select Image:")
        ObjParm.SetRejectMessage(vbLf & "DS> Selection Error !")
        ObjParm.AddAllowedClass(GetType(Autodesk.AutoCAD.DatabaseServices.RasterImage), True)
        Dim ObjResult As PromptEntityResult = ActEdt.GetEntity(ObjParm)
        If ObjResult.Status = PromptStatus.OK Then

          Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim Blk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            ' The image and its definition are only read. The definition supplies the source file
            ' path for the bitmap.
            Dim Img As RasterImage = ObjResult.ObjectId.GetObject(OpenMode.ForRead)
            Dim ImgDef As RasterImageDef = Img.ImageDefId.GetObject(OpenMode.ForRead)

            ' The image's corner points form the polygon used to decide which lidar points take an
            ' image colour.
            Dim Corners As List(Of Point3d) = Img.Corners()
            ' The bitmap is loaded once from the image's source file and reused for every selected
            ' lidar file.
            Dim Bitmap As Bitmap = LoadByStream(ImgDef.SourceFileName)

            ' Inside this loop the name File is the string path, so System.IO.File can't be
            ' reached by its short name here.
            For Each File As String In Dlg.FileNames

              ' Output names use the " (Colored)" suffix and a .laz extension.
              Dim OutFile As String = FileNameAppended(File, " (Colored)", ".laz")

              Using Reader As New LidarReader

                Dim PixelLoc As Point

                If Reader.Open(File) Then

                  Using Writer As New LidarWriter

                    Writer.HasIntensity = True
                    Writer.HasColor = True

                    ProgressInit(ActEdt, "Analyzing: ", 100)

                    Dim TotPnt As UInteger = Reader.PointCount

                    For Index As UInteger = 0 To TotPnt - 1
                      Reader.GetPoint()
                      ' The colour starts as the point's own colour and is replaced only when the
                      ' point lies inside the image.
                      Dim Clr As Color = Reader.Color
                      Dim Pt As New Point3d(Reader.Easting, Reader.Northing, Reader.Elevation)
                      If Corners.Encloses(Pt) Then
                        ' PixelCoord maps the drawing point to a pixel position. Bitmap.GetPixel
                        ' throws if that position is outside the bitmap's width or height.
                        PixelLoc = Img.PixelCoord(Pt)
                        Clr = Bitmap.GetPixel(PixelLoc.X, PixelLoc.Y)
                      End If
                      Writer.SetPoint(Reader.Easting, Reader.Northing, Reader.Elevation)
                      ' The class is passed through unchanged, so the file's classification is
                      ' kept as it was.
                      Writer.SetClass(Reader.Classification)
                      Writer.SetIntensity(Reader.Intensity)
                      Writer.SetColor(Clr)
                      Writer.AddPoint()

                      Dim Hold As Integer = Index / TotPnt * 100

                      If Hold <> CurPct Then
                        ProgressBump(ActEdt)
                        CurPct = Hold
                        DoEvents()
                      End If

                    Next

                    ProgressStop(ActEdt)

                    If Writer.SaveAs(OutFile) = False Then
                      MsgBox("DS> Error Creating File [" & Path.GetFileNameWithoutExtension(File).ToUpper & "]", vbCritical)
                    End If

                  End Using

                End If

                Reader.Close()

              End Using

            Next

            Bitmap = Nothing

            ' The transaction is committed after every file is written. The image objects were
            ' opened only for reading.
            Transact.Commit()

          End Using

        End If

      End If

    Else
      ' This command does nothing without an image in the drawing. The check runs before any file
      ' dialog appears.
      EchoString(ActEdt, "DS> Current Drawing Contains No Images !!!", True)
    End If

  End Sub

  ''' <summary>
  ''' Merges all selected lidar files into one LAZ file. Every point of every file is appended to a
  ''' single writer in selection order, keeping coordinates, class, intensity and colour. The file
  ''' is saved once at the end.
  ''' </summary>
  Public Sub CombineFiles()
    SetCommandHelp(ActEdt, "")

    Using Dlg As New OpenFileDialog()

      Dlg.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
      Dlg.Title = "Select Source Lidar Files"
      Dlg.Multiselect = True
      If Dlg.ShowDialog = DialogResult.OK Then

        Using Dia As New SaveFileDialog

          ' The output can only be LAZ, as the save dialog offers no other type.
          Dia.Filter = "Lidar Compressed File (*.laz)|*.laz"
          Dia.Title = "Output Lidar File"
          If Dia.ShowDialog = DialogResult.OK Then

            Using Writer As New LidarWriter

              Writer.HasIntensity = True
              Writer.HasColor = True

              ' The progress bar counts files, not points, and is bumped once per file whether or
              ' not it opened.
              ProgressInit(ActEdt, "Processing: ", Dlg.FileNames.Length)

              For Each File As String In Dlg.FileNames

                Using Reader As New LidarReader

                  ' A file that fails to open adds no points, and the loop moves on to the next
                  ' file.
                  If Reader.Open(File) Then

                    For Index As UInteger = 0 To Reader.PointCount - 1
                      Reader.GetPoint()
                      Writer.SetPoint(Reader.Easting, Reader.Northing, Reader.Elevation)
                      Writer.SetClass(Reader.Classification)
                      Writer.SetIntensity(Reader.Intensity)
                      Writer.SetColor(Reader.Color)
                      Writer.AddPoint()
                    Next

                  End If

                  Reader.Close()

                End Using

                ProgressBump(ActEdt)
                DoEvents()

              Next

              ProgressStop(ActEdt)

              ' SaveAs runs once after all files, so one failed write loses the whole merge and
              ' shows a single error.
              If Writer.SaveAs(Dia.FileName) = False Then
                MsgBox("DS> Error Creating File [" & Path.GetFileNameWithoutExtension(Dia.FileName).ToUpper & "]", vbCritical)
              End If

            End Using

          End If

        End Using

      End If

    End Using

  End Sub

  ''' <summary>
  ''' Converts surface files to LAZ beside the originals. LAS files go to LidarConverter. Cloud
  ''' formats go through CloudFile.Convert. Grid formats are thinned by a grid step and written as
  ''' class 2 points, and TIN formats have their vertices written as class 2 points.
  ''' </summary>
  Public Sub ConvertFiles()
    SetCommandHelp(ActEdt, "")

    Dim Key As String = "SurLidCnv"

    Dim Dia As New OpenFileDialog
    Dim Filters As New List(Of String)

    ' The dialog filter is the sorted union of the cloud, grid and TIN import filters, so any
    ' supported surface type can be picked.
    Filters.AddRange(CloudSupport.CldImportFilters.ToArray)
    Filters.AddRange(GridSupport.GrdImportFilters.ToArray)
    Filters.AddRange(TinSupport.TinImportFilters.ToArray)
    Filters.Sort()

    Dia.Filter = ExtFilters(Filters)
    Dia.Title = "Select Surface Files"
    Dia.Multiselect = True

    Dim Code As String = Project.DwgCodeGet

    If Dia.ShowDialog = DialogResult.OK Then

      Dim NeedGridStep As Boolean = False

      ' GridStep defaults to the SurLidCnv registry value, or 1, and is only asked for when a grid
      ' file is selected.
      Dim GridStep As Integer = RegGetValue("MapWorks", Key, "IntVal", 1)

      For Each File As String In Dia.FileNames
        Dim FilExt As String = Path.GetExtension(File).Replace(".", "").ToUpper
        For Each Flt As String In GridSupport.GrdImportFilters
          ' A file counts as a grid when some grid filter entry ends with its upper-cased
          ' extension followed by ")". For example, "Site.abc" gives "ABC" and matches an entry
          ' ending ".ABC)".
          If Flt.ToUpper.EndsWith("." & FilExt & ")") Then
            NeedGridStep = True
            Exit For
          End If
        Next
      Next

      If NeedGridStep Then
        Dim PrmGrdStp As New PromptIntegerOptions(vbCrLf & "DS> Grid Step Value:") With {
          .AllowZero = False,
          .AllowNegative = False,
          .DefaultValue = GridStep
        }
        Dim ResGrdStp As PromptIntegerResult = ActEdt.GetInteger(PrmGrdStp)
        ' If the prompt is cancelled, conversion still runs using the stored step.
        If ResGrdStp.Status = PromptStatus.OK Then
          GridStep = ResGrdStp.Value
          RegPutValue("MapWorks", Key, "IntVal", ResGrdStp.Value)
        End If
      End If

      ProgressInit(ActEdt, "Processing:", Dia.FileNames.GetUpperBound(0))

      For Each File As String In Dia.FileNames

        ' The output is the same path with its extension changed to .laz.
        Dim OutFile As String = Path.ChangeExtension(File, ".laz")

        ' The paths are compared without case. An input that is already .laz would overwrite
        ' itself, so it is skipped without a progress bump.
        If File.ToUpper.Equals(OutFile.ToUpper) = False Then

          Dim ElapsedTime As Date = Now
          Dim ShortFile As String = Path.GetFileNameWithoutExtension(File)

          EchoString(ActEdt, "DS> Converting [" & ShortFile & "] ... ", False)
          DoEvents()

          ' Check for Lidar Format (.las), if so call Lidar Converter
          ' No Projection Check

          If Path.GetExtension(File).ToUpper = ".LAS" Then
            ' The .LAS check comes first, so a LAS file always goes through LidarConverter even if
            ' the cloud filters also list that extension.
            LidarConverter.ProcessFile(File, OutFile)
          Else
            ' Convert to Ground Points
            ' No Projection Check

            ' Check Cloud

            If ExtContains(CloudSupport.CldImportFilters, Path.GetExtension(File)) Then

              ' For other cloud formats, CloudFile converts directly from the source path to the
              ' output path.
              Using CldTyp As New CloudFile
                CldTyp.Convert(File, OutFile)
              End Using

            ElseIf ExtContains(GridSupport.GrdImportFilters, Path.GetExtension(File)) Then

              ' Check the Grid

              Dim GrdTyp As New GridFile
              ' The grid is imported first, then its points are read into a fresh CloudFile.
              GrdTyp.Import(File, False)

              ' Convert the Grid

              Using CldTyp As New CloudFile
                ' When the step is above 1, the step is added to the name. For example, a step of
                ' 3 adds " (3 Steps)" with an empty extension argument, so the .laz ending set
                ' earlier is kept.
                OutFile = IIf(GridStep > 1, FileNameAppended(OutFile, " (" & GridStep & " Steps)", ""), OutFile)
                CldTyp.AddList(GrdTyp.Points(GridStep))
                ' The class is set after the points are added. Every point from a grid or TIN file
                ' ends up as class 2.
                CldTyp.SetClassValue(2)
                CldTyp.Export(OutFile)
              End Using

              GrdTyp = Nothing

            ElseIf ExtContains(TinSupport.TinImportFilters, Path.GetExtension(File)) Then

              Dim TinTyp As New TinFile
              TinTyp.Import(File, False)
              Using CldTyp As New CloudFile
                CldTyp.AddList(TinTyp.Points)
                CldTyp.SetClassValue(2)
                CldTyp.Export(OutFile)
              End Using

              TinTyp = Nothing

            End If

          End If

          EchoString(ActEdt, "DS> Converting [" & ShortFile & "] ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.0000 Seconds"), True)
          DoEvents()

          ' Only files that were actually converted bump the bar.
          ProgressBump(ActEdt)

        End If

      Next

      ProgressStop(ActEdt)

    End If

  End Sub

  ''' <summary>
  ''' Writes a copy of one lidar file that keeps only the points inside a selected closed object.
  ''' Class, intensity and colour are kept, and the result is saved with the " (Cropped)" suffix.
  ''' </summary>
  Public Sub CropBoundary()
    SetCommandHelp(ActEdt, "")
    Dim CurPct As Integer

    Using Dia As New OpenFileDialog()

      Dia.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
      Dia.Title = "Select Lidar File"
      Dia.Multiselect = False
      If Dia.ShowDialog = DialogResult.OK Then
        Dim Ele As String = Dia.FileName
        Dim OutFile As String = FileNameAppended(Ele, " (Cropped)", ".laz")

        ' The target path is echoed before the object is picked, so the user sees where the result
        ' will go.
        EchoString(ActEdt, "DS> Target File: " & OutFile, True)
        DoEvents()

        Dim BndParm As New PromptEntityOptions(vbLf & "DS> Select Closed Object: ")
        BndParm.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim BndResult As PromptEntityResult = ActEdt.GetEntity(BndParm)
        If BndResult.Status = PromptStatus.OK Then

          Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction

            ' SupExtEntity.Points supplies the object's vertices. These form the crop polygon.
            Dim PtsList As List(Of Point3d) = SupExtEntity.Points(BndResult.ObjectId.GetObject(OpenMode.ForRead), New PointParms(-1.0))

            ' Fewer than three vertices can't enclose an area, so the command only reports the
            ' problem.
            If PtsList.Count > 2 Then

              ' The polygon's bounding extents give a quick first test before the slower polygon
              ' test.
              Dim CropExt As Extents3d = PtsList.Extents

              Using Reader As New LidarReader

                If Reader.Open(Ele) Then

                  Using Writer As New LidarWriter

                    Writer.HasIntensity = True
                    Writer.HasColor = True

                    ProgressInit(ActEdt, "Analyzing: ", 100)

                    Dim TotPnt As UInteger = Reader.PointCount

                    For Index As UInteger = 0 To TotPnt - 1
                      Reader.GetPoint()
                      Dim Clr As Color = Reader.Color
                      Dim PntP As New Point3d(Reader.Easting, Reader.Northing, Reader.Elevation)
                      ' Because AndAlso short-circuits, the polygon test runs only for points
                      ' inside the bounding box.
                      If CropExt.Encloses(PntP, True) AndAlso PtsList.Encloses(PntP) Then
                        Writer.SetPoint(Reader.Easting, Reader.Northing, Reader.Elevation)
                        Writer.SetClass(Reader.Classification)
                        Writer.SetIntensity(Reader.Intensity)
                        Writer.SetColor(Clr)
                        Writer.AddPoint()
                      End If
                      Dim Hold As Integer = Index / TotPnt * 100
                      If Hold <> CurPct Then
                        ProgressBump(ActEdt)
                        CurPct = Hold
                        DoEvents()
                      End If
                    Next

                    ProgressStop(ActEdt)

                    If Writer.SaveAs(OutFile) = False Then
                      MsgBox("DS> Error Creating File [" & Path.GetFileNameWithoutExtension(Ele).ToUpper & "]", vbCritical)
                    End If

                  End Using

                End If

                Reader.Close()

              End Using

            Else
              EchoString(ActEdt, "DS> Insufficient Points in Selected Object !!!", True)
            End If

            ' The selected object was only read, so committing changes nothing in the drawing.
            Transact.Commit()

          End Using


        End If

      End If

    End Using

  End Sub

  ''' <summary>
  ''' Writes a LAZ file from points collected from selected drawing entities. The points are
  ''' deduplicated and purged, then exported through CloudFile with every point as class 2.
  ''' </summary>
  Public Sub DrawingMake()
    SetCommandHelp(ActEdt, "")

    Dim Dia As New SaveFileDialog()

    Dia.Filter = "Lidar Compressed File (*.laz)|*.laz"
    Dia.Title = "Output Lidar File"

    If Dia.ShowDialog = DialogResult.OK Then

      EchoString(ActEdt, "DS> NOTE: All Points Export with Classification 2 (Ground)", True)
      Dim DatParm As New PromptKeywordOptions(vbCrLf & "DS> Data Source:")
      DatParm.Keywords.Add("Objects")
      ' "Objects" is the only keyword and also the default, so pressing Enter still goes on to the
      ' selection.
      DatParm.Keywords.Default = "Objects"
      DatParm.AllowNone = True
      Dim DatResult As PromptResult = ActEdt.GetKeywords(DatParm)

      ' Both OK and Keyword are accepted, because either may come back when a keyword is chosen.
      If DatResult.Status = PromptStatus.OK Or DatResult.Status = PromptStatus.Keyword Then

        Dim PtsList As New List(Of Point3d)

        Select Case DatResult.StringResult

          Case "Objects"

            EchoString(ActEdt, "DS> Select Surface Objects ...", True)
            Dim SelResult As PromptSelectionResult = ActEdt.GetSelection()

            If SelResult.Status = PromptStatus.OK Then

              Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each ObjID As ObjectId In SelResult.Value.GetObjectIds
                  Dim Ent As Entity = ObjID.GetObject(OpenMode.ForRead)
                  ' Each entity's vertices are appended to one combined list, so points from all
                  ' selected objects end up in a single file.
                  PtsList.AddRange(SupExtEntity.Points(Ent, New PointParms(-1.0)))
                Next
                Transact.Commit()
              End Using

              ' Duplicates are removed first, then PurgeZero runs, and both change PtsList in
              ' place before the count check.
              SupExtPoint3d.PurgeDups(PtsList, False)
              PurgeZero(PtsList)

            End If

        End Select

        ' An empty list, from a cancelled selection or after purging, writes nothing.
        If PtsList.Count > 0 Then

          Dim ElapsedTime As Date = Now

          EchoString(ActEdt, "DS> Creating Lidar File ... ", False)
          DoEvents()

          Using Surface As New CloudFile()
            Surface.AddList(PtsList)
            ' The class is set after all points are added, so every exported point is class 2.
            Surface.SetClassValue(2)
            Surface.Export(Dia.FileName)
          End Using

          EchoString(ActEdt, "DS> Creating Lidar File ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.00 Seconds"), True)
          DoEvents()

        Else
          EchoString(ActEdt, "DS> No Points Collected !!!", True)
          DoEvents()
        End If

      End If

    End If

  End Sub

  ''' <summary>
  ''' For each selected lidar file, reads the header through LasZip and builds a text label. The
  ''' label can also include counts of classes and coloured points. Project.DrawTileBox then draws
  ''' the tile, and the view zooms to all drawn tile groups, with a grand point total echoed at the
  ''' end.
  ''' </summary>
  Public Sub DrawTiles()
    SetCommandHelp(ActEdt, "")

    Dim Key As String = "SurLidTil"
    Dim CurPct As Integer

    Dim Dlg As New OpenFileDialog()

    Dlg.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
    Dlg.Title = "Select Lidar Files"
    Dlg.Multiselect = True
    ' The dialog opens in the drawing's folder.
    Dlg.InitialDirectory = DwgPath(ActEdt)
    If Dlg.ShowDialog = DialogResult.OK Then

      Dim CurDwg As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

      Dim ClsParm As New PromptKeywordOptions(vbCrLf & "DS> Include Point Class Counts (Slower)")
      ClsParm.Keywords.Add("Yes")
      ClsParm.Keywords.Add("No")
      ClsParm.Keywords.Default = RegGetValue("MapWorks", Key, "IncCls", "Yes")
      ClsParm.AllowNone = True
      Dim ClsResult As PromptResult = ActEdt.GetKeywords(ClsParm)

      If ClsResult.Status = PromptStatus.OK Or ClsResult.Status = PromptStatus.Keyword Then

        Dim GrdTotPts As UInteger = 0
        Dim GrdTotExt As New Extents3d
        ' One LasZip reader is reused for every file, opened and closed once per file.
        Dim GrdReader As New LasZip.Net.LasZip

        RegPutValue("MapWorks", Key, "IncCls", ClsResult.StringResult)
        ' The choice is stored in the registry as typed. Only the exact keyword "Yes" turns class
        ' counting on.
        Dim IncCls As Boolean = IIf(ClsResult.StringResult = "Yes", True, False)

        ' All tile boxes are drawn in one transaction, committed after the last file.
        Using Transact = CurDwg.TransactionManager.StartTransaction

          Dim CurBlk As BlockTableRecord = SymbolUtilityServices.GetBlockModelSpaceId(CurDwg).GetObject(OpenMode.ForWrite)

          Dim CurCode As String = Project.DwgCodeGet

          Dim ProcCnt As Integer = 1
          Dim ProcTot As Integer = Dlg.FileNames.Length

          For Each TilFile As String In Dlg.FileNames

            SetStatus(ActEdt, "DS> File " & ProcCnt & " of " & ProcTot)
            DoEvents()

            ' Each file's coordinate code is looked up separately, so tiles from mixed systems can
            ' be handled in one run.
            Dim FilCode As String = Project.FindProjection(TilFile)

            EchoString(ActEdt, "DS> Processing: [" & Path.GetFileName(TilFile) & "]  CGEOCS: [" & FilCode & "]", True)

            GrdReader.open_reader(TilFile, True)

            Dim MinPnt As Point3d = New Point3d(GrdReader.header.min_x, GrdReader.header.min_y, GrdReader.header.min_z)
            Dim MaxPnt As Point3d = New Point3d(GrdReader.header.max_x, GrdReader.header.max_y, GrdReader.header.max_z)

            Dim GrdTilExt As New Extents3d
            GrdTilExt.AddPoint(MinPnt)
            GrdTilExt.AddPoint(MaxPnt)
            ' The 2D corner points of the header extents are taken before any transform, so they
            ' can be converted together with the min and max points.
            Dim BndList As List(Of Point3d) = GrdTilExt.Points2D(False)

            Dim TilPtCnt As UInteger = GrdReader.header.number_of_point_records
            ' LAS headers may store 0 in the legacy point count, with the real count in the
            ' extended field, so the extended count is used when the legacy one is zero.
            If TilPtCnt = 0 Then TilPtCnt = GrdReader.header.extended_number_of_point_records

            ' Check if Transform is needed

            If CurCode.IsValid And FilCode.IsValid AndAlso CurCode.ToUpper.Equals(FilCode.ToUpper) = False Then
              ' The points are transformed only when both codes are valid and differ without
              ' regard to case. The label sizes below then use the transformed corners.
              MinPnt = Project.TransformPoint(FilCode, CurCode, MinPnt)
              MaxPnt = Project.TransformPoint(FilCode, CurCode, MaxPnt)
              BndList = Project.TransformPoints(FilCode, CurCode, BndList)
            End If

            Dim GrdLabel As String

            ' The label's first line is the file name with its extension.
            GrdLabel = Path.GetFileNameWithoutExtension(TilFile) & Path.GetExtension(TilFile)
            GrdLabel = GrdLabel & vbCrLf & "LAS " & GrdReader.header.version_major & "." & GrdReader.header.version_minor & " Format"

            ' The header gives a year and a day of the year, so the date is January 1 plus day
            ' minus 1. For example, day 32 gives February 1.
            If GrdReader.header.file_creation_year > 0 Then GrdLabel = GrdLabel & vbCrLf & "DATE: " & New Date(GrdReader.header.file_creation_year, 1, 1).AddDays(GrdReader.header.file_creation_day - 1)

            If FilCode.IsValid Then GrdLabel = GrdLabel & vbCrLf & "PROJ: " & FilCode
            ' Width, height and depth are the max minus the min in each axis, shown to two
            ' decimals.
            Dim WidDbl As String = Format(MaxPnt.X - MinPnt.X, "0.00")
            Dim HgtDbl As String = Format(MaxPnt.Y - MinPnt.Y, "0.00")
            Dim DepDbl As String = Format(MaxPnt.Z - MinPnt.Z, "0.00")

            GrdLabel = GrdLabel & vbCrLf & "(" & WidDbl & "w " & HgtDbl & "h" & " " & DepDbl & "d" & ")"

            ' The elevation range line is added only when the depth is greater than zero.
            If MaxPnt.Z - MinPnt.Z > 0 Then GrdLabel = GrdLabel & vbCrLf & Format(MinPnt.Z, "0.00") & " to " & Format(MaxPnt.Z, "0.00")

            If TilPtCnt > 0 Then

              GrdLabel = GrdLabel & vbCrLf & Format(TilPtCnt, "0") & " Total Points"

              If IncCls Then

                ' SortedDictionary lists the classes in ascending order in the label.
                Dim ClsDic As New SortedDictionary(Of Byte, UInteger)
                Dim ClrCnt As UInteger = 0

                ProgressInit(ActEdt, "Analyzing: ", 100)

                ' This full read of every point makes class counting the slow option offered by
                ' the prompt.
                For Pdx As Integer = 0 To TilPtCnt - 1

                  GrdReader.read_point()

                  If ClsDic.ContainsKey(GrdReader.point.classification) = False Then
                    ClsDic.Add(GrdReader.point.classification, 1)
                  Else
                    ClsDic(GrdReader.point.classification) += 1
                  End If

                  Dim PntRgb As UShort() = GrdReader.point.rgb
                  ' The channels are widened to Long before adding, because VB keeps UShort
                  ' arithmetic as UShort, and three large channel values would overflow it. A
                  ' point counts as coloured when any channel is nonzero.
                  If CLng(PntRgb(0)) + CLng(PntRgb(1)) + CLng(PntRgb(2)) > 0 Then ClrCnt += 1

                  Dim Hold As Integer = Pdx / TilPtCnt * 100

                  If Hold <> CurPct Then
                    ProgressBump(ActEdt)
                    CurPct = Hold
                    DoEvents()
                  End If

                Next

                ProgressStop(ActEdt)

                For Each Clss As KeyValuePair(Of Byte, UInteger) In ClsDic
                  ' Each class becomes one label line with its count, CldClassString name and
                  ' number in parentheses.
                  GrdLabel = GrdLabel & vbCrLf & Clss.Value & " " & CldClassString(Clss.Key) & " (" & Clss.Key & ")"
                Next
                GrdLabel = GrdLabel & vbCrLf & "(" & Format(ClrCnt, "0") & ") Colored Points"

              End If

            End If

            ' DrawTileBox returns a group id. Only a valid group adds its extents to the final
            ' zoom.
            Dim GrpID As ObjectId = Project.DrawTileBox(TilFile, FilCode, GrdTilExt, GrdLabel)

            If GrpID.IsValid Then
              Dim TpoGrp As Group = GrpID.GetObject(OpenMode.ForRead)
              GrdTotExt.AddExtents(TpoGrp.Extents)
            End If

            GrdReader.close_reader()

            ' The grand total uses the header count, so it is right even when classes were not
            ' counted.
            GrdTotPts += TilPtCnt
            ProcCnt += 1

          Next

          SetStatus(ActEdt, "")
          Transact.Commit()

        End Using

        ' The zoom covers the combined extents of every drawn tile group.
        ZoomWindow(ActEdt, GrdTotExt.MinPoint, GrdTotExt.MaxPoint, 0.05F)
        EchoString(ActEdt, "DS> Grand Total (All Files) = " & GrdTotPts.ToString & " Points", True)

      End If

    End If

  End Sub

  ''' <summary>
  ''' Loads the chosen lidar file into an IndexedPointList, cached in a .tmp file beside it, then
  ''' loops on a menu until the user exits. The list's PointType is set to the active class on every
  ''' pass, so Drape, Profile and Spots search only that class. Drape moves object vertices onto
  ''' nearby lidar points, Profile draws an elevation profile as a block, and Spots places elevation
  ''' markers.
  ''' </summary>
  Public Sub ExtractOpts()
    SetCommandHelp(ActEdt, "")
    Dim Key As String = "SurLidExt"

    Using Dia As New OpenFileDialog()

      Dia.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
      Dia.Title = "Select Lidar File"
      If Dia.ShowDialog = DialogResult.OK Then
        Dim Ele As String = Dia.FileName

        Using ListPnt As New IndexedPointList

          ' The cache is reused whenever the .tmp file exists. Deleting it forces the index to be
          ' built again from the lidar file.
          Dim TmpFile As String = Path.ChangeExtension(Ele, ".tmp")

          If File.Exists(TmpFile) Then
            Dim ElapsedTime As Date = Now
            EchoString(ActEdt, "DS> Loading Cached Data ... ", False)
            DoEvents()
            ListPnt.FileLoad(TmpFile)
            EchoString(ActEdt, "DS> Loading Cached Data ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.0000 Seconds"), True)
          Else
            Dim ElapsedTime As Date = Now
            EchoString(ActEdt, "DS> Building Data Index ... ", False)
            DoEvents()
            Using Reader As New LidarReader
              If Reader.Open(Ele) Then
                ' The coordinates are added first, then the per-point class data in the same
                ' order, then Audit runs on the combined list.
                ListPnt.AddList(Reader.AllPointCoords)
                ListPnt.SetTypeData(Reader.AllPointClass)
                ListPnt.Audit()
              End If
              Reader.Close()
            End Using
            ' The index is saved right after it is built, so later runs on the same file load the
            ' cache.
            ListPnt.FileSave(TmpFile)
            EchoString(ActEdt, "DS> Building Data Index ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.0000 Seconds"), True)
          End If

          ' The active class starts at 2 on each run and is not stored in the registry.
          Dim ClsNum As Integer = 2
          Dim LclExi As Boolean = False

          Do Until LclExi

            ' PointType is set at the top of each pass, so a class chosen under "Class" applies to
            ' the next command.
            ListPnt.PointType = ClsNum
            EchoString(ActEdt, String.Format("DS> Current Class: {0}", ClsNum), True)

            Dim LclStr As New PromptKeywordOptions(vbCrLf & "DS> Primary Option:") With {
                 .AllowNone = True
            }
            LclStr.Keywords.Add("Class")
            LclStr.Keywords.Add("Drape")
            LclStr.Keywords.Add("Profile")
            LclStr.Keywords.Add("Spots")
            LclStr.Keywords.Add("eXit")
            LclStr.Keywords.Default = "eXit"

            Dim PrmRes As PromptResult = ActEdt.GetKeywords(LclStr)
            Dim ResStr As String = PrmRes.StringResult

            ' Cancel ends the loop. Pressing Enter gives the "eXit" default, and any other status
            ' simply shows the menu again.
            If PrmRes.Status = PromptStatus.OK Or PrmRes.Status = PromptStatus.Keyword Then
              Select Case ResStr

                Case "Class"

                  ' Zero and negative values are refused, so only classes from 1 up can be made
                  ' active.
                  Dim ClsPrm As New PromptIntegerOptions(vbCrLf & "DS> Active Class:") With {
                    .AllowZero = False,
                    .AllowNegative = False,
                    .DefaultValue = ClsNum
                  }
                  Dim ClsRes As PromptIntegerResult = ActEdt.GetInteger(ClsPrm)
                  If ClsRes.Status = PromptStatus.OK Then
                    ClsNum = ClsRes.Value
                  End If

                Case "Drape"

                  ActEdt.WriteMessage("DS> Select Objects ...")

                  Dim ObjRes As PromptSelectionResult = ActEdt.GetSelection()

                  If ObjRes.Status = PromptStatus.OK Then

                    Dim RadPrm As New PromptDoubleOptions(vbCrLf & "DS> Search Radius:") With {
                      .AllowNone = True,
                      .DefaultValue = RegGetValue("MapWorks", Key, "SrcRad", 20.0)}
                    Dim RadRes As PromptDoubleResult = ActEdt.GetDouble(RadPrm)

                    If RadRes.Status = PromptStatus.OK Then

                      Dim ElapsedTime As Date = Now
                      RegPutValue("MapWorks", Key, "SrcRad", RadRes.Value)

                      EchoString(ActEdt, "DS> Draping Objects ... ", False)
                      DoEvents()

                      Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim ObjList As New List(Of ObjectId)(ObjRes.Value.GetObjectIds)
                        ProgressInit(ActEdt, "Evaluating:", ObjList.Count)
                        For Each ObjID As ObjectId In ObjList
                          ' Entities are opened for write because SetPoints replaces their
                          ' vertices inside this transaction.
                          Dim Ent As Entity = ObjID.GetObject(OpenMode.ForWrite)
                          Dim CrdList = GetPoints(Ent.ObjectId)
                          Dim NewList As New List(Of Point3d)(CrdList.Count)
                          For Each Pt As Point3d In CrdList
                            ' PointAt searches within the radius. If no point is found, the result
                            ' is invalid and the original vertex is kept, so an object never loses
                            ' vertices.
                            Dim TmpPnt As Point3d = ListPnt.PointAt(Pt, RadRes.Value)
                            If TmpPnt.IsValid Then
                              NewList.Add(TmpPnt)
                            Else
                              NewList.Add(Pt)
                            End If
                          Next
                          ' The new list has one entry for each original vertex, in the same
                          ' order.
                          SetPoints(Ent.ObjectId, NewList, 1.0)
                          ProgressBump(ActEdt)
                        Next
                        ProgressStop(ActEdt)
                        Trans.Commit()
                      End Using

                      EchoString(ActEdt, "DS> Draping Objects ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.0000 Seconds"), True)
                      DoEvents()

                    End If

                  End If

                Case "Profile"

                  ' Draw Profiles

                  Dim Pnt0Prm As New PromptPointOptions(vbCrLf & "DS> First Point:")
                  Dim Pnt0Res As PromptPointResult = ActEdt.GetPoint(Pnt0Prm)

                  If Pnt0Res.Status = PromptStatus.OK Then

                    ' The second pick uses the first point as a base, so the user sees a
                    ' rubber-band line.
                    Dim PntPrm As New PromptPointOptions(vbCrLf & "DS> First Point:") With {
                    .BasePoint = Pnt0Res.Value,
                    .UseBasePoint = True}
                    Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntPrm)

                    If PntRes.Status = PromptStatus.OK Then

                      Dim SmpPrm As New PromptDoubleOptions(vbCrLf & "DS> Sample Interval:") With {
                      .DefaultValue = RegGetValue("MapWorks", Key, "ProInt", 50.0)}
                      Dim SmpRes As PromptDoubleResult = ActEdt.GetDouble(SmpPrm)

                      If SmpRes.Status = PromptStatus.OK Then

                        Dim RadPrm As New PromptDistanceOptions(vbCrLf & "DS> Search Radius:") With {
                      .AllowNone = True,
                      .DefaultValue = RegGetValue("MapWorks", Key, "SrcRad", 20.0)}
                        Dim RadRes As PromptDoubleResult = ActEdt.GetDistance(RadPrm)

                        If RadRes.Status = PromptStatus.OK Then

                          RegPutValue("MapWorks", Key, "SrcRad", RadRes.Value)
                          RegPutValue("MapWorks", Key, "ProInt", SmpRes.Value)

                          Dim PntLst As New List(Of Point2d)

                          Dim CurAzm As Double = Azimuth(Pnt0Res.Value, PntRes.Value)
                          ' The line length is rounded by RoundBy to the sample interval. With an
                          ' interval of 50 and a rounded length of 250, samples fall at 0, 50,
                          ' 100, 150, 200 and 250.
                          Dim CurLen As Double = RoundBy(Distance(Pnt0Res.Value, PntRes.Value, False), SmpRes.Value)

                          For Dist As Double = 0 To CurLen Step SmpRes.Value
                            ' Each sample is placed along the picked direction from the first
                            ' point at the current distance, with Z set to 0 before the lidar
                            ' lookup.
                            Dim OrgPnt As Point3d = PntPolar(Pnt0Res.Value, CurAzm, Dist, 0.0)
                            Dim DstPnt As Point3d = ListPnt.PointAt(OrgPnt, RadRes.Value)
                            If DstPnt.IsValid Then
                              ' In each profile point, X is the distance along the line and Y is
                              ' the lidar elevation found at that sample.
                              Dim LclPnt As New Point2d(Dist, DstPnt.Z)
                              ' Exact duplicate profile points are skipped. Each kept sample is
                              ' marked with a temporary dot.
                              If PntLst.Contains(LclPnt) = False Then
                                DrawDot(ActEdt, DstPnt, 5)
                                PntLst.Add(LclPnt)
                              End If
                            End If
                          Next

                          Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

                            Dim CurBlk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                            BlockAudit(ActDbs)

                            ' The DateTimeKey result names both the profile block and its two
                            ' layers, keeping each profile separate from earlier ones.
                            Dim LayRoot As String = DateTimeKey(Nothing)

                            ' The bounds start at opposite extremes, so the first profile point
                            ' sets all four.
                            Dim MinX As Double = Double.MaxValue
                            Dim MaxX As Double = Double.MinValue
                            Dim MinY As Double = Double.MaxValue
                            Dim MaxY As Double = Double.MinValue

                            For Each Pnt As Point2d In PntLst
                              MinX = Math.Min(MinX, Pnt.X)
                              MaxX = Math.Max(MaxX, Pnt.X)
                              MinY = Math.Min(MinY, Pnt.Y)
                              MaxY = Math.Max(MaxY, Pnt.Y)
                            Next

                            LayerAdd(ActDbs, LayRoot & "-GRID", 8)
                            LayerAdd(ActDbs, LayRoot & "-TEXT", 7)

                            ' The grid step is twice the sample interval. For example, an interval
                            ' of 50 gives grid lines every 100.
                            Dim GrdStp As Double = SmpRes.Value * 2

                            ' The lower corner is rounded with the negated step and the upper
                            ' corner with the positive step. This widens the grid to step
                            ' boundaries around the profile.
                            Dim CrnMin As New Point3d(RoundBy(MinX, -GrdStp), RoundBy(MinY, -GrdStp), 0)
                            Dim CrnMax As New Point3d(RoundBy(MaxX, GrdStp), RoundBy(MaxY, GrdStp), 0)

                            DrawInit(LayRoot, 1)
                            DrawSetParms(LayRoot & "-GRID", LayRoot & "-TEXT", SupExtEditor.TextSize(ActEdt))
                            DrawGrid(LayRoot, CrnMin, CrnMax, New Point3d(10, 10, 0))
                            DrawView(LayRoot, PntLst, ActDbs.Cecolor.ColorIndex, ObjectId.Null, "Continuous")
                            DoEvents()

                            Dim OrigPrompt As New PromptPointOptions(vbCrLf & "DS> Pick Lower Left Point:")
                            Dim OrigResult As PromptPointResult = ActEdt.GetPoint(OrigPrompt)

                            If OrigResult.Status = PromptStatus.OK Then

                              Dim XfmLid As ObjectId = ActDbs.BlockTableId
                              Dim XfmTab As BlockTable = XfmLid.GetObject(OpenMode.ForRead)
                              ' Looking up LayRoot in the block table needs a block of that name
                              ' to exist after the Draw calls above.
                              Dim XfmBlk As BlockTableRecord = XfmTab.Item(LayRoot).GetObject(OpenMode.ForRead, False)

                              ' The profile block is inserted at the picked lower-left point at
                              ' scale 1, so profile units match drawing units.
                              Using BlkRef As New BlockReference(OrigResult.Value, XfmTab.Item(LayRoot))
                                BlkRef.SetDatabaseDefaults()
                                BlkRef.ScaleFactors = New Scale3d(1, 1, 1)
                                CurBlk.AppendEntity(BlkRef)
                                Trans.AddNewlyCreatedDBObject(BlkRef, True)
                              End Using

                            End If
                            ' The transaction commits even if the insertion point is cancelled, so
                            ' the block definition and layers stay without a reference.
                            Trans.Commit()

                          End Using

                        End If

                      End If

                    End If

                  End If

                Case "Spots"

                  Dim OptStr As New PromptKeywordOptions(vbCrLf & "DS> Secondary Option:") With {
                    .AllowNone = True
                 }
                  OptStr.Keywords.Add("Nearest")
                  OptStr.Keywords.Add("Picked")
                  OptStr.Keywords.Default = "Picked"
                  Dim OptRes As PromptResult = ActEdt.GetKeywords(OptStr)

                  If OptRes.Status = PromptStatus.OK Or OptRes.Status = PromptStatus.Keyword Then

                    Select Case OptRes.StringResult

                      Case "Nearest"

                        ' Points are picked until Enter or cancel. PointNear snaps each pick to a
                        ' lidar point with no radius limit, and repeats are ignored.
                        Dim ExtDun As Boolean = False
                        Dim PntLst As New List(Of Point3d)

                        Do Until ExtDun

                          Dim PntPrm As New PromptPointOptions(vbCrLf & "DS> Near Point") With {
                          .AllowNone = True}
                          Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntPrm)

                          If PntRes.Status = PromptStatus.OK Then
                            Dim LclPnt As Point3d = ListPnt.PointNear(PntRes.Value)
                            If LclPnt.IsValid AndAlso PntLst.Contains(LclPnt) = False Then
                              DrawDot(ActEdt, LclPnt, 5)
                              PntLst.Add(LclPnt)
                            End If
                          Else
                            ExtDun = True
                          End If

                        Loop

                        If PntLst.Count > 0 Then
                          ' The temporary dots are cleared before markers are placed.
                          DrawClear(ActEdt)
                          Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                            Dim CurBlk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                            For Each Pt As Point3d In PntLst
                              ' The marker text is the elevation to three decimals. For example, Z
                              ' 123.45678 shows as "123.457".
                              Dim MrkDat As New GeoMarker.MarkerData() With {
                                     .InsPnt = Pt,
                                     .TxtStr = Pt.Z.ToString("0.000"),
                                     .NotStr = ""
                                     }
                              GeoMarker.Add(MrkDat)
                            Next
                            Trans.Commit()
                          End Using
                        End If

                      Case "Picked"

                        Dim RadPrm As New PromptDistanceOptions(vbCrLf & "DS> Search Radius:") With {
                          .AllowNone = True,
                          .DefaultValue = RegGetValue("MapWorks", Key, "SrcRad", 20.0)}
                        Dim RadRes As PromptDoubleResult = ActEdt.GetDistance(RadPrm)

                        If RadRes.Status = PromptStatus.OK Then

                          RegPutValue("MapWorks", Key, "SrcRad", RadRes.Value)

                          Dim ExtDun As Boolean = False
                          Dim PntLst As New List(Of Point3d)

                          Do Until ExtDun

                            Dim PntPrm As New PromptPointOptions(vbCrLf & "DS> Exact Point") With {
                              .AllowNone = True}
                            Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntPrm)

                            If PntRes.Status = PromptStatus.OK Then
                              ' Unlike "Nearest", a pick here needs a lidar point within the
                              ' stored radius. Picks with none are ignored.
                              Dim LclPnt As Point3d = ListPnt.PointAt(PntRes.Value, RadRes.Value)
                              If LclPnt.IsValid AndAlso PntLst.Contains(LclPnt) = False Then
                                DrawDot(ActEdt, LclPnt, 5)
                                PntLst.Add(LclPnt)
                              End If
                            Else
                              ExtDun = True
                            End If

                          Loop

                          If PntLst.Count > 0 Then
                            DrawClear(ActEdt)
                            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                              Dim CurBlk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                              For Each Pt As Point3d In PntLst
                                Dim MrkDat As New GeoMarker.MarkerData() With {
                                     .InsPnt = Pt,
                                     .TxtStr = Pt.Z.ToString("0.000"),
                                     .NotStr = ""
                                     }
                                GeoMarker.Add(MrkDat)
                              Next
                              Trans.Commit()
                            End Using
                          End If

                        End If

                    End Select

                  End If

                Case "eXit"
                  LclExi = True

              End Select

            ElseIf PrmRes.Status = PromptStatus.Cancel Then
              LclExi = True
            End If

          Loop

        End Using

      End If

    End Using

  End Sub

  ''' <summary>
  ''' Builds an HTML report of the selected lidar files and opens it. The report has one row per
  ''' readable file, sorted by path, and a totals row. It is written as LidarReport.htm in the
  ''' folder of the first selected file. When class counts are on, each file's counts are also
  ''' merged into a running total shown in the last row.
  ''' </summary>
  Public Sub ListReport()
    SetCommandHelp(ActEdt, "")

    Dim Key As String = "SurLidLst"
    Dim Dia As New OpenFileDialog()

    Dia.Filter = "All Supported Formats|*.las;*.laz" _
        & "|Lidar Format File (*.las)|*.las" _
        & "|Lidar Compressed File (*.laz)|*.laz"
    Dia.Title = "Select Lidar Files"
    Dia.Multiselect = True

    If Dia.ShowDialog = DialogResult.OK Then

      Dim ClsPrm As New PromptKeywordOptions(vbCrLf & "DS> Include Point Class Counts (Slower)") With {
        .AllowNone = True
      }
      ClsPrm.Keywords.Add("Yes")
      ClsPrm.Keywords.Add("No")
      ClsPrm.Keywords.Default = RegGetValue("MapWorks", Key, "IncCls", "Yes")
      Dim ClsRes As PromptResult = ActEdt.GetKeywords(ClsPrm)

      If ClsRes.Status = PromptStatus.OK Or ClsRes.Status = PromptStatus.Keyword Then

        Dim ExtAll As New Extents3d
        Dim IncCls As Boolean = IIf(ClsRes.StringResult = "Yes", True, False)
        Dim TimStr As Date = Now

        RegPutValue("MapWorks", Key, "IncCls", ClsRes.StringResult)

        ' The folder comes from the first file in dialog order, before sorting.
        Dim FilPth As String = Path.GetDirectoryName(Dia.FileNames(0))

        ' Create Report Header

        Dim FirFnt As String = MapDefault.HtmFntNam
        Dim FirSiz As String = MapDefault.HtmFntSiz
        ' The font open and close strings wrap every cell's text, so the whole report uses the
        ' MapDefault font settings.
        Dim FntHdr As String = "<font face='" & FirFnt & "' size='" & FirSiz & "'>"
        Dim FntTrl As String = "</font>"
        Dim ThdHdr As String = "<th>" & FntHdr & "&nbsp;"
        Dim ThdTrl As String = "&nbsp;" & FntTrl & "</th>"
        Dim TdsHdr As String = "<td>" & FntHdr & "&nbsp;"
        Dim TdsTrl As String = "&nbsp;" & FntTrl & "</td>"

        ' Create String Builder

        Dim Htm As New System.Text.StringBuilder(100000)

        Htm.Append("<html><body style='background-color: " & MapDefault.HtmBakCol & "; color: " & MapDefault.HtmForCol & ";'>")
        Htm.Append("<title>Lidar File Report</title>")
        Htm.Append(FntHdr & "<b>Lidar File Report</b>" & FntTrl & "<br><br>")
        Htm.Append("<table style='border-collapse: collapse' border='1' bordercolor='" & MapDefault.HtmBdrCol & "' cellpadding='2'>")

        Htm.Append("<tr>")
        ' Cell attributes are added by replacing the bare "<td>" in the prefix, leaving the shared
        ' font wrapper unchanged.
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right'>") & "Path:" & TdsTrl)
        Htm.Append(TdsHdr & FilPth & TdsTrl)
        Htm.Append("</tr>")

        Htm.Append("<tr>")
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right'>") & "Date:" & TdsTrl)
        Htm.Append(TdsHdr & Now.ToString & TdsTrl)
        Htm.Append("</tr>")

        Htm.Append("</table>")
        Htm.Append("<br>")

        Htm.Append("<table style='border-collapse: collapse' border='1' bordercolor='" & MapDefault.HtmBdrCol & "' cellspacing='0' cellpadding='2'>")
        Htm.Append("<tr>")

        Htm.Append(ThdHdr & "Name" & ThdTrl)
        Htm.Append(ThdHdr & "Size" & ThdTrl)
        Htm.Append(ThdHdr & "Date" & ThdTrl)
        Htm.Append(ThdHdr & "Vers" & ThdTrl)
        Htm.Append(ThdHdr & "Flight" & ThdTrl)
        Htm.Append(ThdHdr & "Points" & ThdTrl)
        Htm.Append(ThdHdr & "CrdSys" & ThdTrl)
        Htm.Append(ThdHdr & "NorMin" & ThdTrl)
        Htm.Append(ThdHdr & "EasMin" & ThdTrl)
        Htm.Append(ThdHdr & "NorMax" & ThdTrl)
        Htm.Append(ThdHdr & "EasMax" & ThdTrl)
        Htm.Append(ThdHdr & "ElvMin" & ThdTrl)
        Htm.Append(ThdHdr & "ElvMax" & ThdTrl)
        If IncCls Then Htm.Append(ThdHdr & "Classifications" & ThdTrl)
        Htm.Append("</tr>")

        ' PntHsh holds the class totals across all files for the totals row.
        Dim PntHsh As New SortedDictionary(Of Byte, UInteger)

        EchoString(ActEdt, "DS> Evaluating Selected Files ... ", False)
        DoEvents()

        ProgressInit(ActEdt, "Evaluating:", Dia.FileNames.Length)

        Dim FilLst As New List(Of String)(Dia.FileNames)
        ' Rows are ordered by sorting the full path strings.
        FilLst.Sort()

        Dim TotBytes As ULong = 0
        Dim TotPoints As ULong = 0

        For Each File As String In FilLst

          Dim FilInf As New FileInfo(File)
          Dim ProCod As String = Project.FindProjection(File)

          Using Rdr As New LidarReader

            Dim ClssInf As String = ""

            If Rdr.Open(File) Then
              Dim FilExt As Extents3d = Rdr.Extents
              ' Only files that open add to the overall extents and totals.
              ExtAll.AddExtents(FilExt)
              If Rdr.PointCount > 0 Then
                If IncCls Then
                  Dim ClsHsh As New SortedDictionary(Of Byte, UInteger)
                  For Idx As Integer = 0 To Rdr.PointCount - 1
                    Rdr.GetPoint()


                    ' The classification is cast to Byte so it matches the dictionary's key type.
                    If ClsHsh.ContainsKey(CType(Rdr.Classification, Byte)) = False Then
                      ClsHsh.Add(CType(Rdr.Classification, Byte), 1)
                    Else
                      ClsHsh(CType(Rdr.Classification, Byte)) += 1
                    End If

                  Next

                  For Each Cls As KeyValuePair(Of Byte, UInteger) In ClsHsh
                    ' Each class after the first begins on a new line in the cell.
                    ClssInf = ClssInf & IIf(ClssInf.Length > 0, "<br>", "")
                    ClssInf = ClssInf & Cls.Value & "&nbsp;" & CloudSupport.CldClassString(Cls.Key).Replace(" ", "&nbsp;") & "&nbsp;(" & Cls.Key & ")"
                    If PntHsh.ContainsKey(Cls.Key) = False Then
                      PntHsh.Add(Cls.Key, Cls.Value)
                    Else
                      ' Each file's counts are added into the running totals by class number.
                      PntHsh(Cls.Key) += Cls.Value
                    End If
                  Next
                End If

              End If

              Htm.Append("<tr>")
              Htm.Append(TdsHdr.Replace("<td>", "<td valign='top'>") & Path.GetFileName(File) & TdsTrl)
              ' The size is shown as whole kilobytes with group separators. For example, 1,536,000
              ' bytes shows as "1,500KB".
              Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & (FilInf.Length / 1024).ToString("N0") & "KB" & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td valign='top'>") & FilInf.LastWriteTime.ToString & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td valign='top'>") & Rdr.Version.Major & "." & Rdr.Version.Minor & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td valign='top'>") & Rdr.Flight & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & Rdr.PointCount.ToString("N0") & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td valign='top'>") & ProCod & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & FilExt.MinPoint.Y.ToString("0.00") & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & FilExt.MinPoint.X.ToString("0.00") & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & FilExt.MaxPoint.Y.ToString("0.00") & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & FilExt.MaxPoint.X.ToString("0.00") & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & FilExt.MinPoint.Z.ToString("0.00") & TdsTrl)
              Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & FilExt.MaxPoint.Z.ToString("0.00") & TdsTrl)
              If IncCls Then
                ' The classification cell holds several lines joined by <br>, so the &nbsp;
                ' padding is stripped from its tags.
                Htm.Append(TdsHdr.Replace("<td>", "<td valign='top'>").Replace("&nbsp;", "") & ClssInf & TdsTrl.Replace("&nbsp;", ""))
              End If
              Htm.Append("</tr>")

              ' The totals include only files that produced a row.
              TotBytes += FilInf.Length
              TotPoints += Rdr.PointCount

            Else
              ' A file that fails to open gets no row, only an editor message.
              EchoString(ActEdt, "DS> Error Reading [" & File & "] !!!", True)
            End If

            Rdr.Close()

          End Using

          ProgressBump(ActEdt)
          DoEvents()

        Next

        ProgressStop(ActEdt)

        Htm.Append("<tr>")
        ' Empty cells keep the totals aligned under the Size, Points and extent headers.
        Htm.Append("<td>&nbsp;</td>")
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & (TotBytes / 1024).ToString("N0") & "KB" & TdsTrl)
        Htm.Append("<td>&nbsp;</td>")
        Htm.Append("<td>&nbsp;</td>")
        Htm.Append("<td>&nbsp;</td>")
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & TotPoints.ToString("N0") & TdsTrl)
        Htm.Append("<td>&nbsp;</td>")
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & ExtAll.MinPoint.Y.ToString("0.00") & TdsTrl)
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & ExtAll.MinPoint.X.ToString("0.00") & TdsTrl)
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & ExtAll.MaxPoint.Y.ToString("0.00") & TdsTrl)
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & ExtAll.MaxPoint.X.ToString("0.00") & TdsTrl)
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & ExtAll.MinPoint.Z.ToString("0.00") & TdsTrl)
        Htm.Append(TdsHdr.Replace("<td>", "<td align='right' valign='top'>") & ExtAll.MaxPoint.Z.ToString("0.00") & TdsTrl)

        If IncCls Then
          Dim Cls As String = ""
          For Each Cla As KeyValuePair(Of Byte, UInteger) In PntHsh
            Cls = Cls & IIf(Cls.Length > 0, "<br>", "")
            Cls = Cls & Cla.Value & "&nbsp;" & CloudSupport.CldClassString(Cla.Key).Replace(" ", "&nbsp;") & "&nbsp;(" & Cla.Key & ")"
          Next
          Htm.Append(TdsHdr.Replace("<td>", "<td valign='top'>").Replace("&nbsp;", "") & Cls & TdsTrl.Replace("&nbsp;", ""))
        End If

        Htm.Append("</tr>")
        Htm.Append("</table>")
        Htm.Append("</body></html>")

        EchoString(ActEdt, "DS> Evaluating Selected Files ... " & Now.Subtract(TimStr).TotalSeconds.ToString("0.00 Seconds"), True)
        DoEvents()

        Dim OutFile As String = FilPth & "\LidarReport.htm"

        ' The report overwrites any earlier one in that folder and uses the system default
        ' encoding.
        Using StrmWtr As New StreamWriter(OutFile, False, System.Text.Encoding.Default)
          StrmWtr.Write(Htm.ToString)
          StrmWtr.Close()
        End Using

        FileLaunch(OutFile)

      End If

    End If

  End Sub

  ''' <summary>
  ''' After a warning, draws the points of the chosen classes that fall inside a picked rectangle as
  ''' DBPoint entities. Points are transformed into the drawing's coordinate system when a file's
  ''' code differs. A point is coloured by its own RGB when it has one, otherwise by its class
  ''' number as a colour index.
  ''' </summary>
  Public Sub PlotPoints()
    SetCommandHelp(ActEdt, "")


    If MsgBox("Beware that CAD engines tend to slow down significantly " _
              & "and/or become unresponsive or unstable with massive amounts " _
              & "of points.  A separate session is highly recommended." & vbCrLf & vbCrLf _
              & "Are you sure you want to continue?", vbYesNo, "Lidar Tools") = vbYes Then

      Dim Dia As New OpenFileDialog()

      Dia.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
      Dia.Title = "Select Lidar Files"
      Dia.Multiselect = True
      If Dia.ShowDialog = DialogResult.OK Then

        Dim CurDwg As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

        Dim StrPrm As New PromptStringOptions(vbCrLf & "DS> Classes (Comma Separated):") With {
          .DefaultValue = "2"}
        Dim StrRes As PromptResult = ActEdt.GetString(StrPrm)

        Dim ClsLst As New List(Of String)

        ' "*" adds every number from 0 to 256 as a string, so any class value matches.
        If StrRes.StringResult = "*" Then
          For Idx As Integer = 0 To 256
            ClsLst.Add(Idx)
          Next
        Else
          ' The entries are not trimmed, so "2, 6" yields " 6", which matches no class string.
          ' Classes must be typed without spaces.
          ClsLst.AddRange(StrRes.StringResult.Split(",", StringSplitOptions.None))
        End If

        Dim PrnExt As New Extents3d
        Dim PntPrm As New PromptPointOptions(vbCrLf & "DS> First Corner:")
        Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntPrm)

        If PntRes.Status = PromptStatus.OK Then
          Dim CrnPrm As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", PntRes.Value)
          Dim CrnRes As PromptPointResult = ActEdt.GetCorner(CrnPrm)
          If CrnRes.Status = PromptStatus.OK Then

            PrnExt.AddPoint(PntRes.Value)
            PrnExt.AddPoint(CrnRes.Value)

            Dim ElapsedTime As Date = Now

            ' Make a List of Lidar Points

            Dim CldLst As New List(Of Point3d)
            Dim ClsDic As New Dictionary(Of Integer, Integer)
            Dim RgbDic As New Dictionary(Of Integer, Color)

            Dim CodTar As String = Project.DwgCodeGet

            EchoString(ActEdt, "DS> Collecting Qualifying Points ... ", False)
            DoEvents()


            For Each File As String In Dia.FileNames

              Dim CodSrc As String = Project.FindProjection(File)
              Dim CnvXfm As ProjectX = Nothing
              ' A transform is created only when both codes are valid and differ without regard to
              ' case. It is disposed at the end of each file.
              If CodSrc.IsValid AndAlso CodTar.IsValid AndAlso CodSrc.ToUpper.Equals(CodTar.ToUpper) = False Then
                CnvXfm = New ProjectX(CodSrc, CodTar)
              End If

              Dim FilRde As New LasZip.Net.LasZip

              ' Obtain File Extents

              FilRde.open_reader(File, True)

              Dim ExtMin As Point3d = New Point3d(FilRde.header.min_x, FilRde.header.min_y, FilRde.header.min_z)
              Dim ExtMax As Point3d = New Point3d(FilRde.header.max_x, FilRde.header.max_y, FilRde.header.max_z)

              ' The header extents are put into the drawing's system before the overlap test, so
              ' files wholly outside the rectangle are skipped without reading points.
              If CnvXfm IsNot Nothing Then
                CnvXfm.TransformPoint(ExtMin)
                CnvXfm.TransformPoint(ExtMax)
              End If

              Dim FilExt As New Extents3d(ExtMin, ExtMax)

              If FilExt.Overlaps(PrnExt, True) Then

                Dim CurClas As Byte = 0
                Dim CurCrds(2) As Double
                Dim TotPnts As UInteger = FilRde.header.number_of_point_records
                ' As in DrawTiles, a zero legacy count falls back to the extended header count.
                If TotPnts = 0 Then TotPnts = FilRde.header.extended_number_of_point_records

                For Rdx As Integer = 0 To TotPnts - 1

                  FilRde.read_point()
                  FilRde.get_coordinates(CurCrds)
                  ' CloudSupport.ClassValue gives the class that is compared with the user's list.
                  CurClas = CloudSupport.ClassValue(FilRde.point.classification)

                  ' The class filter runs before the transform, so rejected points are never
                  ' transformed.
                  If ClsLst.Contains(CurClas.ToString) Then

                    If CnvXfm IsNot Nothing Then
                      CnvXfm.TransformXYZ(CurCrds(0), CurCrds(1), CurCrds(2))
                    End If

                    ' All four rectangle edges are inclusive.
                    If CurCrds(0) >= PrnExt.MinPoint.X Then
                      If CurCrds(0) <= PrnExt.MaxPoint.X Then
                        If CurCrds(1) >= PrnExt.MinPoint.Y Then
                          If CurCrds(1) <= PrnExt.MaxPoint.Y Then
                            CldLst.Add(New Point3d(CurCrds(0), CurCrds(1), CurCrds(2)))
                            Dim Clrs As UInt16() = FilRde.point.rgb
                            ' If any channel is above 256, all three are divided by 256 as 16-bit
                            ' colour. For example, 65280 becomes 255.
                            If Clrs(0) > 256 OrElse Clrs(1) > 256 OrElse Clrs(2) > 256 Then
                              Clrs(0) = Clrs(0) / 256
                              Clrs(1) = Clrs(1) / 256
                              Clrs(2) = Clrs(2) / 256
                            End If
                            ' A point with any nonzero channel gets an RGB entry. A point with
                            ' none gets a class entry, both keyed by its index in CldLst.
                            If Clrs(0) + Clrs(1) + Clrs(2) + Clrs(3) > 0 Then
                              Clrs(0) = Math.Min(Clrs(0), 255)
                              Clrs(1) = Math.Min(Clrs(1), 255)
                              Clrs(2) = Math.Min(Clrs(2), 255)
                              ' CldLst.Count - 1 is the index of the point just added, so the
                              ' colour lines up with its point when drawing.
                              RgbDic.Add(CldLst.Count - 1, Color.FromArgb(Clrs(0), Clrs(1), Clrs(2)))
                            Else
                              ClsDic.Add(CldLst.Count - 1, CurClas)
                            End If
                          End If
                        End If
                      End If
                    End If
                  End If

                Next

              End If

              FilRde.close_reader()

              FilRde = Nothing

              If CnvXfm IsNot Nothing Then
                CnvXfm.Dispose()
                CnvXfm = Nothing
              End If

            Next

            EchoString(ActEdt, "DS> Collecting Qualifying Points ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.00 Seconds"), True)
            DoEvents()

            ' Draw the Lidar Points

            If CldLst.Count > 0 Then

              Dim ElapsedTimeDwg As Date = Now

              DateTimeKey(Nothing)

              EchoString(ActEdt, "DS> Plotting (" & CldLst.Count & " Points) ... ", False)
              DoEvents()

              ' All points are added in one transaction and committed together. With very many
              ' points, this transaction is what slows the editor, as the opening warning says.
              Using Trans As Transaction = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction

                Dim CurBlk As BlockTableRecord = SymbolUtilityServices.GetBlockModelSpaceId(CurDwg).GetObject(OpenMode.ForWrite)

                For Index As Integer = 0 To CldLst.Count - 1

                  Dim PntDbp As New DBPoint(CldLst(Index))
                  PntDbp.SetDatabaseDefaults()

                  ' When any RGB entry exists, only RgbDic is checked. Points without colour then
                  ' keep the default colour, even if ClsDic lists them.
                  If RgbDic.Count > 0 Then
                    If RgbDic.ContainsKey(Index) Then
                      PntDbp.Color = System2Color(RgbDic(Index))
                    End If
                  ElseIf ClsDic.Count > 0 Then
                    If ClsDic.ContainsKey(Index) Then
                      ' The class number is used directly as the colour index. For example, class
                      ' 2 draws in colour index 2.
                      PntDbp.ColorIndex = ClsDic(Index)
                    End If
                  End If

                  CurBlk.AppendEntity(PntDbp)
                  Trans.AddNewlyCreatedDBObject(PntDbp, True)

                Next

                Trans.Commit()

              End Using

              EchoString(ActEdt, "DS> Plotting (" & CldLst.Count & " Points) ... " & Now.Subtract(ElapsedTimeDwg).TotalSeconds.ToString("0.00 Seconds"), True)
              DoEvents()

            End If

          End If

        End If

      End If

    End If

  End Sub

  ''' <summary>
  ''' Re-projects every point of each selected file from a typed source code to a typed target code,
  ''' using one ProjectX for all files. Class, intensity and colour are copied unchanged. The output
  ''' name has the source code tag removed and the target code added.
  ''' </summary>
  Public Sub ProjectTo()
    SetCommandHelp(ActEdt, "")
    Dim CurPct As Integer

    Dim Dia As New OpenFileDialog()

    Dia.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
    Dia.Title = "Select Lidar Files"
    Dia.Multiselect = True
    If Dia.ShowDialog = DialogResult.OK Then

      Dim SrcParm As New PromptStringOptions(vbCrLf & "DS> Source File(s) System Code:")
      Dim SrcResult As PromptResult = ActEdt.GetString(SrcParm)

      If SrcResult.Status = PromptStatus.OK Then

        Dim TgtParm As New PromptStringOptions(vbCrLf & "DS> Target File(s) System Code:")
        Dim TgtResult As PromptResult = ActEdt.GetString(TgtParm)

        If TgtResult.Status = PromptStatus.OK Then

          ' The codes are upper-cased for the transform and for finding the source tag in file
          ' names.
          Dim InpSys As String = SrcResult.StringResult.ToUpper
          Dim OutSys As String = TgtResult.StringResult.ToUpper

          Using XForm As New ProjectX(InpSys, OutSys)

            For Each File As String In Dia.FileNames

              Dim InpFil As String = Path.GetDirectoryName(File) & "\" & Path.GetFileNameWithoutExtension(File)
              ' Example: "Tile (AAA).las" with source "aaa" and target "BBB" first becomes "Tile".
              ' The output is then "Tile (BBB).laz", with the target written exactly as typed.
              If InpFil.Contains("(" & InpSys & ")") Then
                InpFil = InpFil.Replace("(" & InpSys & ")", "").Trim
              End If
              Dim OutFil As String = InpFil & " (" & TgtResult.StringResult & ").laz"

              Using Reader As New LidarReader

                If Reader.Open(File) Then

                  Using Writer As New LidarWriter

                    Writer.HasIntensity = True
                    Writer.HasColor = True

                    ProgressInit(ActEdt, "Analyzing: ", 100)

                    Dim TotPnt As UInteger = Reader.PointCount

                    For Index As UInteger = 0 To TotPnt - 1
                      Reader.GetPoint()
                      Dim NewX As Double = Reader.Easting
                      Dim NewY As Double = Reader.Northing
                      Dim NewE As Double = Reader.Elevation
                      ' The three variables are passed to TransformXYZ so it can replace them with
                      ' the target coordinates written next.
                      XForm.TransformXYZ(NewX, NewY, NewE)
                      Writer.SetPoint(NewX, NewY, NewE)
                      Writer.SetClass(Reader.Classification)
                      Writer.SetIntensity(Reader.Intensity)
                      Writer.SetColor(Reader.Color)
                      Writer.AddPoint()

                      Dim Hold As Integer = Index / TotPnt * 100

                      If Hold <> CurPct Then
                        ProgressBump(ActEdt)
                        CurPct = Hold
                        DoEvents()
                      End If
                    Next

                    ProgressStop(ActEdt)

                    If Writer.SaveAs(OutFil) = False Then
                      MsgBox("DS> Error Creating File [" & Path.GetFileNameWithoutExtension(File).ToUpper & "]", vbCritical)
                    End If

                  End Using

                End If

                Reader.Close()

              End Using

            Next

          End Using

        End If

      End If

    End If


  End Sub

  ''' <summary>
  ''' Rotates every point of each selected file about a picked base point by a typed clockwise
  ''' angle. It keeps each point's horizontal distance from the base and its elevation. Each result
  ''' is written with the " (Rotated)" suffix.
  ''' </summary>
  Public Sub Rotate()
    SetCommandHelp(ActEdt, "")
    Dim CurPct As Integer

    Dim Dlg As New OpenFileDialog()

    Dlg.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
    Dlg.Title = "Select Lidar Files"
    Dlg.Multiselect = True
    If Dlg.ShowDialog = DialogResult.OK Then

      ' Get Anchor Point

      Dim BasPrm As New PromptPointOptions(vbCrLf & "DS> Base Point:")
      Dim BasRes As PromptPointResult = ActEdt.GetPoint(BasPrm)
      If BasRes.Status = PromptStatus.OK Then

        Dim AngPrm As New PromptDoubleOptions(vbCrLf & "DS> Clockwise Rotation:")
        Dim AngRes As PromptDoubleResult = ActEdt.GetDouble(AngPrm)
        If AngRes.Status = PromptStatus.OK Then

          ' An angle of exactly 0.0 writes no files and only reports that there is nothing to do.
          If AngRes.Value.Equals(0.0) = False Then

            For Each File As String In Dlg.FileNames

              Dim OutFile As String = FileNameAppended(File, " (Rotated)", ".laz")

              Using Reader As New LidarReader

                If Reader.Open(File) Then

                  Using Writer As New LidarWriter

                    Writer.HasIntensity = True
                    Writer.HasColor = True

                    ProgressInit(ActEdt, "Analyzing: ", 100)

                    Dim TotPnt As UInteger = Reader.PointCount

                    For Index As UInteger = 0 To TotPnt - 1
                      Reader.GetPoint()
                      Dim SrcPnt As New Point3d(Reader.Easting, Reader.Northing, Reader.Elevation)
                      ' Azimuth and Distance give the point's polar position around the base. The
                      ' Distance flag of False matches the flag used by every other horizontal
                      ' distance in this module.
                      Dim SrcAzm As Double = Azimuth(BasRes.Value, SrcPnt)
                      Dim SrcLen As Double = Distance(BasRes.Value, SrcPnt, False)
                      ' The new azimuth is the old one plus the angle, in the units Azimuth and
                      ' PntPolar use. The prompt describes this as clockwise.
                      Dim DstAzm As Double = SrcAzm + AngRes.Value
                      ' PntPolar rebuilds the point from the base at the new azimuth and the same
                      ' distance, passing the original Z through.
                      Dim DstPnt As Point3d = PntPolar(BasRes.Value, DstAzm, SrcLen, SrcPnt.Z)
                      Writer.SetPoint(DstPnt.X, DstPnt.Y, DstPnt.Z)
                      Writer.SetClass(Reader.Classification)
                      Writer.SetIntensity(Reader.Intensity)
                      Writer.SetColor(Reader.Color)
                      Writer.AddPoint()

                      Dim Hold As Integer = Index / TotPnt * 100

                      If Hold <> CurPct Then
                        ProgressBump(ActEdt)
                        CurPct = Hold
                        DoEvents()
                      End If

                    Next

                    ProgressStop(ActEdt)

                    If Writer.SaveAs(OutFile) = False Then
                      MsgBox("DS> Error Creating File [" & Path.GetFileNameWithoutExtension(File).ToUpper & "]", vbCritical)
                    End If

                  End Using

                End If

                Reader.Close()

              End Using

            Next

          Else
            EchoString(ActEdt, "DS> Rotation Angle = 0.0, Nothing to Do !!!", True)
          End If

        End If

      End If

    End If

  End Sub

  ''' <summary>
  ''' Scales every point of each selected file by a factor. XY is scaled radially from a picked base
  ''' point and Z is scaled about zero, on the axes chosen by the keyword. Each result is written
  ''' with the " (Scaled)" suffix.
  ''' </summary>
  Public Sub Scale()
    SetCommandHelp(ActEdt, "")
    Dim CurPct As Integer

    Dim Dlg As New OpenFileDialog()

    Dlg.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
    Dlg.Title = "Select Lidar Files"
    Dlg.Multiselect = True
    If Dlg.ShowDialog = DialogResult.OK Then

      ' Get Anchor Point

      Dim BasDim As String = "All"

      Dim BasPrm As New PromptPointOptions(vbCrLf & "DS> Base Point:")
      Dim BasRes As PromptPointResult = ActEdt.GetPoint(BasPrm)
      If BasRes.Status = PromptStatus.OK Then

        Dim ScaPrm As New PromptDoubleOptions(vbCrLf & "DS> Scale Factor:") With {
            .DefaultValue = 1.0}
        Dim ScaRes As PromptDoubleResult = ActEdt.GetDouble(ScaPrm)

        If ScaRes.Status = PromptStatus.OK Then

          ' A factor of exactly 1.0 skips the work and only reports that there is nothing to do.
          If ScaRes.Value.Equals(1.0) = False Then

            Dim DimPrm As New PromptKeywordOptions(vbCrLf & "DS> Scale Dimension:")
            DimPrm.Keywords.Add("All")
            DimPrm.Keywords.Add("XY")
            DimPrm.Keywords.Add("Z")
            DimPrm.Keywords.Default = "All"
            DimPrm.AllowNone = True
            Dim DimRes As PromptResult = ActEdt.GetKeywords(DimPrm)

            ' Pressing Enter gives the "All" default.
            If DimRes.Status = PromptStatus.OK Or DimRes.Status = PromptStatus.Keyword Then

              BasDim = DimRes.StringResult

              For Each File As String In Dlg.FileNames

                Dim OutFile As String = FileNameAppended(File, " (Scaled)", ".laz")

                Using Reader As New LidarReader

                  If Reader.Open(File) Then

                    Using Writer As New LidarWriter

                      Writer.HasIntensity = True
                      Writer.HasColor = True

                      ProgressInit(ActEdt, "Analyzing: ", 100)

                      Dim TotPnt As UInteger = Reader.PointCount

                      For Index As UInteger = 0 To TotPnt - 1
                        Reader.GetPoint()
                        Dim NewX As Double
                        Dim NewY As Double
                        Dim NewZ As Double
                        If BasDim = "All" Or BasDim = "XY" Then
                          Dim SrcPnt As New Point3d(Reader.Easting, Reader.Northing, 0)
                          Dim SrcAzm As Double = Azimuth(BasRes.Value, SrcPnt)
                          Dim SrcLen As Double = Distance(BasRes.Value, SrcPnt, False)
                          ' Only the horizontal distance is multiplied, along the same azimuth.
                          ' For example, with a factor of 2, a point 10 units from the base moves
                          ' to 20 units in the same direction. The Z passed here is not used,
                          ' since the reader's elevation is written next.
                          Dim DstPnt As Point3d = PntPolar(BasRes.Value, SrcAzm, SrcLen * ScaRes.Value, Double.MinValue)
                          NewY = DstPnt.Y
                          NewX = DstPnt.X
                          Writer.SetPoint(NewX, NewY, Reader.Elevation)
                        Else
                          Writer.SetPoint(Reader.Easting, Reader.Northing, Reader.Elevation)
                        End If
                        If BasDim = "All" Or BasDim = "Z" Then
                          ' Z is multiplied about zero, not about the base point. For example,
                          ' elevation 100 with a factor of 2 becomes 200, and SetElevation
                          ' replaces the Z just set.
                          NewZ = Reader.Elevation * ScaRes.Value
                          Writer.SetElevation(NewZ)
                        End If
                        Writer.SetClass(Reader.Classification)
                        Writer.SetIntensity(Reader.Intensity)
                        Writer.SetColor(Reader.Color)
                        Writer.AddPoint()

                        Dim Hold As Integer = Index / TotPnt * 100

                        If Hold <> CurPct Then
                          ProgressBump(ActEdt)
                          CurPct = Hold
                          DoEvents()
                        End If

                      Next

                      ProgressStop(ActEdt)

                      If Writer.SaveAs(OutFile) = False Then
                        MsgBox("DS> Error Creating File [" & Path.GetFileNameWithoutExtension(File).ToUpper & "]", vbCritical)
                      End If

                    End Using

                  End If

                  Reader.Close()

                End Using

              Next

            End If

          Else
            EchoString(ActEdt, "DS> Scale Factor = 1.00, Nothing to Do !!!", True)
          End If


        End If

      End If

    End If

  End Sub

  ''' <summary>
  ''' Splits one lidar file by class or into a rectangular tile grid. "Classes" first finds the
  ''' classes present, then rereads the whole file once per class, writing one file for each.
  ''' "Tiles" loads every record into memory, then scans the whole list for each grid cell. Neither
  ''' method writes a file for an empty class or cell.
  ''' </summary>
  Public Sub SplitFile()
    SetCommandHelp(ActEdt, "")
    Dim Key As String = "SurLidSpl"
    Dim CurPct As Integer

    Using Dia As New OpenFileDialog()

      Dia.Filter = "All Supported Formats|*.las;*.laz" _
          & "|Lidar Format File (*.las)|*.las" _
          & "|Lidar Compressed File (*.laz)|*.laz"
      Dia.Title = "Select Source Lidar File"
      Dia.Multiselect = False
      If Dia.ShowDialog = DialogResult.OK Then

        Dim OptCnt As New PromptKeywordOptions(vbCrLf & "DS> Split Method:")
        OptCnt.Keywords.Add("Classes")
        OptCnt.Keywords.Add("Tiles")
        OptCnt.Keywords.Default = RegGetValue("MapWorks", Key, "PriOpt", "Classes")
        OptCnt.AllowNone = True
        Dim OptRes As PromptResult = ActEdt.GetKeywords(OptCnt)

        ' The choice is stored in the registry as the default for the next run.
        If OptRes.Status = PromptStatus.OK Then
          RegPutValue("MapWorks", Key, "PriOpt", OptRes.StringResult)
          Select Case OptRes.StringResult

            Case "Classes"

              ' Read the Lidar File, Collect Classes

              Dim FilSrc As String = Dia.FileName

              Using Reader As New LidarReader

                If Reader.Open(FilSrc) Then

                  Dim ElapsedTime As Date = Now
                  Dim CurCls As New List(Of Integer)
                  Dim TotCnt As UInteger = Reader.PointCount

                  EchoString(ActEdt, "DS> Determining Classes (" & TotCnt & ") Records ... ", False)
                  DoEvents()

                  For Index As UInteger = 0 To TotCnt - 1
                    Reader.GetPoint()
                    ' The first full pass only collects the class values present into CurCls, with
                    ' GenInteger.CheckAdd.
                    GenInteger.CheckAdd(CurCls, Reader.Classification)
                  Next

                  EchoString(ActEdt, "DS> Determining Classes (" & TotCnt & ") Records ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.0000 Seconds"), True)
                  DoEvents()

                  ' With a single class, a split would reproduce the source, so nothing is
                  ' written.
                  If CurCls.Count > 1 Then

                    CurCls.Sort()

                    For Each CurIdx As Integer In CurCls

                      ' Rewinding before each class lets the same reader be read again. N classes
                      ' cost N+1 full reads.
                      Reader.Rewind()

                      Dim RecCnt As UInteger = 0

                      Dim EleMem As Date = Now

                      ProgressInit(ActEdt, "Analyzing: ", 100)
                      EchoString(ActEdt, "DS> Processing Class (" & CurIdx & ") Points ... ", False)
                      DoEvents()

                      ' The class number is padded to three digits. For example, class 2 adds "
                      ' (Class 002)".
                      Dim FilTar As String = FileNameAppended(FilSrc, " (Class " & CurIdx.ToString("000") & ")", ".laz")

                      Using LidWtr As New LidarWriter
                        LidWtr.CommandEcho = False
                        LidWtr.HasIntensity = True
                        LidWtr.HasColor = True
                        Dim CurPnt As UInteger = Reader.PointCount
                        For Ldx As UInteger = 0 To TotCnt - 1
                          Reader.GetPoint()
                          ' Only points of the current class are written, with the class set to
                          ' that value.
                          If Reader.Classification = CurIdx Then
                            LidWtr.SetPoint(Reader.Easting, Reader.Northing, Reader.Elevation)
                            LidWtr.SetClass(CurIdx)
                            LidWtr.SetIntensity(Reader.Intensity)
                            LidWtr.SetColor(Reader.Color)
                            LidWtr.AddPoint()
                            RecCnt += 1
                          End If
                          Dim Hold As Integer = Ldx / CurPnt * 100
                          If Hold <> CurPct Then
                            ProgressBump(ActEdt)
                            CurPct = Hold
                            DoEvents()
                          End If
                        Next

                        ' An empty writer is aborted rather than saved, so no empty file is
                        ' created.
                        If RecCnt > 0 Then
                          If LidWtr.SaveAs(FilTar) = False Then
                            MsgBox("DS> Error Creating File [" & Path.GetFileNameWithoutExtension(FilTar).ToUpper & "]", vbCritical)
                          End If
                        Else
                          LidWtr.Abort()
                        End If

                      End Using

                      EchoString(ActEdt, "DS> Processing Class (" & CurIdx & ") Points ... " & Now.Subtract(EleMem).TotalSeconds.ToString("0.0000 Seconds"), True)
                      DoEvents()

                      ProgressStop(ActEdt)

                    Next

                  Else
                    EchoString(ActEdt, "DS> Only One (1) Class Found ... Nothing To Do !!!", True)
                  End If

                End If

                Reader.Close()

              End Using

            Case "Tiles"

              Dim FilSrc As String = Dia.FileName

              Dim WidPrm As New PromptDoubleOptions(vbCrLf & "DS> Tile Width: ") With {
                .DefaultValue = RegGetValue("MapWorks", Key, "TilWid", 1000.0)
              }
              Dim WidRes As PromptDoubleResult = ActEdt.GetDouble(WidPrm)

              If WidRes.Status = PromptStatus.OK Then

                Dim HgtPrm As New PromptDoubleOptions(vbCrLf & "DS> Tile Height: ") With {
                  .DefaultValue = RegGetValue("MapWorks", Key, "TilHgt", 1000.0)
                }
                Dim HgtRes As PromptDoubleResult = ActEdt.GetDouble(HgtPrm)

                If HgtRes.Status = PromptStatus.OK Then

                  RegPutValue("MapWorks", Key, "TilWid", WidRes.Value)
                  RegPutValue("MapWorks", Key, "TilHgt", HgtRes.Value)

                  Dim RecList As New List(Of CloudSupport.CloudPoint)

                  Using Reader As New LidarReader

                    If Reader.Open(FilSrc) Then

                      Dim Ext As Extents3d = Reader.Extents
                      Dim TotPnt As UInteger = Reader.PointCount

                      ' Minimums and maximums are rounded down with the negated tile size and the
                      ' maximums moved one tile up, so the tile grid is laid on tile-size
                      ' boundaries around the file extents and a maximum on a tile line still lies
                      ' below the last upper bound. CrnMax holds the minimum X, the west edge.
                      Dim CrnMin As Double = RoundBy(Ext.MinPoint.Y, Negative(HgtRes.Value))
                      Dim CrnMax As Double = RoundBy(Ext.MinPoint.X, Negative(WidRes.Value))

                      Dim DezNor As Double = RoundBy(Ext.MaxPoint.Y, Negative(HgtRes.Value)) + HgtRes.Value
                      Dim DezEas As Double = RoundBy(Ext.MaxPoint.X, Negative(WidRes.Value)) + WidRes.Value

                      ' Example with 1000 by 1000 tiles and extents X 2350 to 4120, Y 5100 to
                      ' 6980: the west edge is 2000 and the east bound 5000, giving 3 columns. The
                      ' south edge is 5000 and the north bound 7000, giving 2 rows.
                      Dim TotRow As Integer = (DezNor - CrnMin) / HgtRes.Value
                      Dim TotCol As Integer = (DezEas - CrnMax) / WidRes.Value

                      '   Reads All Lidar File Points into a List

                      Dim ElapsedTime As Date = Now

                      EchoString(ActEdt, "DS> Collecting (" & TotPnt & ") Records ... ", False)
                      DoEvents()

                      For Pnt As UInteger = 0 To TotPnt - 1
                        ' All records are held in RecList before tiling. Each cell then scans the
                        ' whole list, so the work grows with cells times points.
                        RecList.Add(Reader.GetRecord)
                      Next

                      EchoString(ActEdt, "DS> Collecting (" & TotPnt & ") Records ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.0000 Seconds"), True)
                      DoEvents()

                      ElapsedTime = Now

                      EchoString(ActEdt, "DS> Evaluaing (" & TotRow * TotCol & ") Cells ... ", False)
                      DoEvents()

                      ProgressInit(ActEdt, "Processing:", TotRow * TotCol)

                      ' Rows run from north to south. Nor is the southern edge of the current row,
                      ' starting one tile below the northern bound.
                      For Nor As Double = DezNor - HgtRes.Value To CrnMin Step -HgtRes.Value

                        ' Continuing the example, Nor 6000 gives row 1 and Nor 5000 gives row 2.
                        Dim RowNum As Integer = (DezNor - Nor) / HgtRes.Value

                        For Eas As Double = CrnMax To DezEas - WidRes.Value Step WidRes.Value

                          ' Columns run from west to east starting at 1. In the example, Eas 2000
                          ' gives column 1 and Eas 4000 gives column 3.
                          Dim ColNum As Integer = (Eas - CrnMax) / WidRes.Value + 1

                          ' Tile names add the zero-padded row and column, such as " R001 C003".
                          Dim TilPth As String = FileNameAppended(FilSrc, " R" & RowNum.ToString("000") & " C" & ColNum.ToString("000"), ".laz")

                          Using Writer As New LidarWriter

                            Writer.CommandEcho = False
                            Writer.HasIntensity = True
                            Writer.HasColor = True

                            Dim FilCnt As UInteger = 0

                            For Pdx As UInteger = 0 To RecList.Count - 1
                              ' Cells include their south and west edges but not their north and
                              ' east edges. A point on a shared tile line therefore goes into
                              ' exactly one tile, the one to its north or east.
                              If RecList(Pdx).Y >= Nor AndAlso RecList(Pdx).Y < Nor + HgtRes.Value AndAlso
                                 RecList(Pdx).X >= Eas AndAlso RecList(Pdx).X < Eas + WidRes.Value Then
                                Writer.SetPoint(RecList(Pdx).X, RecList(Pdx).Y, RecList(Pdx).Z)
                                Writer.SetClass(RecList(Pdx).C)
                                Writer.SetIntensity(RecList(Pdx).I)
                                Writer.SetColor(RecList(Pdx).R, RecList(Pdx).G, RecList(Pdx).B)
                                Writer.AddPoint()
                                FilCnt += 1
                              End If
                            Next

                            If FilCnt > 0 Then

                              If Writer.SaveAs(TilPth) = False Then
                                MsgBox("DS> Error Creating File [" & Path.GetFileNameWithoutExtension(TilPth).ToUpper & "]", vbCritical)
                              End If
                            Else
                              ' Cells with no points are aborted, so the grid can leave gaps in
                              ' the tile numbering.
                              Writer.Abort()
                            End If

                          End Using
                          ProgressBump(ActEdt)
                          DoEvents()
                        Next
                      Next

                      EchoString(ActEdt, "DS> Evaluaing (" & TotRow * TotCol & ") Cells ... " & Now.Subtract(ElapsedTime).TotalSeconds.ToString("0.0000 Seconds"), True)
                      DoEvents()

                      ProgressStop(ActEdt)

                    End If

                    Reader.Close()

                  End Using

                End If

              End If

          End Select

        End If

      End If

    End Using

  End Sub

End Module
