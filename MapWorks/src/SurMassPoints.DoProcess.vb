' Pools points from every file listed in PrcGrd into one temporary binary file, runs the optional
' filters over it, and then writes the result as a cloud or surface file, a drawing grid surface,
' drawing points or a drawing TIN surface. Each kept point is stored as one class byte followed by
' three doubles, and every later stage reads exactly TotPtr such records back in the same order.
' LAS/LAZ files are screened by their header bounds and by point class, while other formats are
' imported whole and screened point by point against BndExt. PrcAct is shared with the rest of the
' form: clearing it stops the file loop, and the Finally block always clears it, deletes the
' temporary file and restores the status label and the Start button.
Imports MapWorks
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports System.IO

Namespace Global.MapWorks
    Partial Public Class SurMassPoints
        Inherits System.Windows.Forms.Form

        Private Sub DoProcess()
            Dim OutPnt As Boolean = False
            ' OutPnt is True only when none of the five filter options is ticked, and in that case
            ' the whole filtering stage is skipped.
            If BndApp.Checked = False AndAlso DisApp.Checked = False AndAlso ElvApp.Checked = False AndAlso IntApp.Checked = False AndAlso FacApp.Checked = False Then OutPnt = True
            ' The class code of each point is taken to be the row index of ClaGrd, so a ticked row
            ' 2 admits class 2. The same row-to-class mapping is used again when layers are built
            ' for point output.
            Dim IncCls As New List(Of Byte)
            For Row As Int32 = 0 To ClaGrd.RowCount - 1
                If ClaGrd(0, Row).Value = True Then IncCls.Add(CByte(Row))
            Next
            ' With a boundary, the planimetric extents already in BndExt get a Z range. That range
            ' is the elevation limits when elevation filtering is on, and otherwise the full
            ' Double range, so that Z never rejects a point in the overlap and enclosure tests.
            If BndApp.Checked = True AndAlso BndPts.Count > 0 Then
                Dim MinEle As Double = IIf(ElvApp.Checked, ElvMin.Value, Double.MinValue)
                Dim MaxEle As Double = IIf(ElvApp.Checked, ElvMax.Value, Double.MaxValue)
                Dim MinPnt As New Point3d(BndExt.MinPoint.X, BndExt.MinPoint.Y, MinEle)
                Dim MaxPnt As New Point3d(BndExt.MaxPoint.X, BndExt.MaxPoint.Y, MaxEle)
                BndExt = New Extents3d(MinPnt, MaxPnt)
            Else
                ' Without a boundary, BndExt is passed to SupExtExtents3d.Initialize before any
                ' file extents are tested against it.
                SupExtExtents3d.Initialize(BndExt)
            End If
            Dim OutCls As Byte = 0
            Dim OutX, OutY, OutZ As Double
            ' TotPtr counts the records written to BinFil. It is the only length the readers below
            ' rely on, so it must rise exactly once per record written.
            Dim TotPtr As UInt32 = 0
            Dim StrDte As DateTime = Now
            ' Path.GetTempFileName creates the file. The Finally block deletes it whatever
            ' happens.
            Dim BinFil As String = Path.GetTempFileName()
            Try
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading [" & PrcGrd.RowCount.ToString & "] File(s) ... ", False)
            GenSystem.DoEvents()
            Using BinWrt As New BinaryWriter(File.Open(BinFil, FileMode.Create))
                For PrcRow As Int32 = 0 To PrcGrd.Rows.Count - 1
                    ' Scrolls to and highlights the current row, and DoEvents lets the grid
                    ' repaint during the long read.
                    PrcGrd.FirstDisplayedScrollingRowIndex = PrcRow
                    PrcGrd.Rows(PrcRow).Selected = True
                    GenSystem.DoEvents()
                    Dim PrcFil As String = CStr(PrcGrd.Item("FilNam", PrcRow).Value)
                    Dim PrcPth As String = CStr(PrcGrd.Item("PthNam", PrcRow).Value)
                    Dim PrcSrc As String = CStr(PrcGrd.Item("CrdSys", PrcRow).Value)
                    Dim PrcFln As String = PrcPth & "\" & PrcFil
                    ' PrcAct is checked once before each file, so clearing it elsewhere stops
                    ' later files. Records already written still go through filtering and output.
                    If Not PrcAct Then Exit For
                    Dim CurPts As Int32 = 0
                    Dim TotPts As Int32 = 0
                    Dim StrFil As Date = Now
                    Dim FilPrj As ProjectX = Nothing
                    ' A projection is built only when both the file's and the drawing's coordinate
                    ' system codes are valid and differ ignoring case. Otherwise FilPrj stays
                    ' Nothing and coordinates are copied as read.
                    If GenStrings.IsValid(PrcSrc) AndAlso GenStrings.IsValid(DwgCod) AndAlso PrcSrc.ToUpper.Equals(DwgCod.ToUpper) = False Then
                        FilPrj = New ProjectX(PrcSrc, DwgCod)
                    End If
                    StaLab.Text = PrcFln
                    Dim PrcExt As String = Path.GetExtension(PrcFln).ToUpper
                    If PrcExt = ".LAS" OrElse PrcExt = ".LAZ" Then
                        Dim CurCls As Byte = 0
                        Dim LasFil As New LASzip.Net.LasZip
                        LasFil.open_reader(PrcFln, True)
                        Try
                        ' The header bounds are projected into drawing coordinates first, so that
                        ' the overlap test compares like with like.
                        Dim FilMin As New Point3d(LasFil.header.min_x, LasFil.header.min_y, LasFil.header.min_z)
                        Dim FilMax As New Point3d(LasFil.header.max_x, LasFil.header.max_y, LasFil.header.max_z)
                        If FilPrj IsNot Nothing Then
                            FilPrj.TransformPoint(FilMin)
                            FilPrj.TransformPoint(FilMax)
                        End If
                        Dim FilExt As New Extents3d(FilMin, FilMax)
                        ' A file whose header box misses BndExt is skipped without reading any
                        ' point, and its TotPts stays 0 in the grid.
                        If SupExtExtents3d.Overlaps(BndExt, FilExt, True) = True Then
                            ' When the legacy point count field is zero, the extended count field
                            ' is used.
                            If LasFil.header.number_of_point_records = 0 Then
                                TotPts = LasFil.header.extended_number_of_point_records
                            Else
                                TotPts = LasFil.header.number_of_point_records
                            End If
                            Dim PntCrd(2) As Double
                            For Pnt As Int32 = 0 To TotPts - 1
                                LasFil.read_point()
                                LasFil.get_coordinates(PntCrd)
                                ' Points whose mapped class is not ticked are skipped before
                                ' projection, so that work is spent only on kept points. Inside an
                                ' overlapping LAS file, no point is tested against BndExt here.
                                CurCls = CloudSupport.ClassValue(LasFil.point.classification)
                                If IncCls.Contains(CurCls) = True Then
                                    If FilPrj IsNot Nothing Then
                                        FilPrj.TransformXYZ(PntCrd(0), PntCrd(1), PntCrd(2))
                                    End If
                                    ' Record layout: class byte, then X, Y and Z. The readers
                                    ' below take one byte and three doubles per record (25 bytes),
                                    ' so this order must not change.
                                    GenBinary.WriteByte(BinWrt, CurCls, 1)
                                    GenBinary.WriteDouble(BinWrt, PntCrd(0), 1)
                                    GenBinary.WriteDouble(BinWrt, PntCrd(1), 1)
                                    GenBinary.WriteDouble(BinWrt, PntCrd(2), 1)
                                    CurPts += 1
                                End If
                                ' Reports progress for every point read, kept or not. For example,
                                ' Pnt 499 of 1000 gives 500/1000×100 = 50.
                                UpdatePerc(CShort((Pnt + 1) / CDbl(TotPts) * 100))
                            Next Pnt
                        End If
                        Finally
                        LasFil.close_reader()
                        End Try
                        ' TotPtr grows only by the points actually written, not by the header
                        ' total.
                        LasFil = Nothing
                        TotPtr += CurPts
                    Else
                        Dim StrImp As Date = Now
                        Dim VctPnt As New List(Of Point3d)
                        Dim FilNam As String = Path.GetFileNameWithoutExtension(PrcFln)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Importing [" & FilNam & "] ... ", False)
                        GenSystem.DoEvents()
                        ' The importer is chosen by the first extension list that matches: cloud,
                        ' then grid, then TIN. An unmatched extension leaves VctPnt empty, so the
                        ' file adds nothing and shows 0 points.
                        If GenSystem.ExtContains(CloudSupport.CldImportFilters, Path.GetExtension(PrcFln)) = True Then
                            Using CldFil As New CloudFile
                                CldFil.Import(PrcFln, False)
                                ' Points(1) is read while the CloudFile is still open, before the
                                ' Using block disposes it.
                                VctPnt = CldFil.Points(1)
                            End Using
                        ElseIf GenSystem.ExtContains(GridSupport.GrdImportFilters, Path.GetExtension(PrcFln)) = True Then
                            Dim GrdFil As New GridFile
                            GrdFil.Import(PrcFln, False)
                            VctPnt = GrdFil.Points(1)
                        ElseIf GenSystem.ExtContains(TinSupport.TinImportFilters, Path.GetExtension(PrcFln)) = True Then
                            Dim TinFil As New TinFile
                            TinFil.Import(PrcFln, False)
                            VctPnt = TinFil.Points
                        End If
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Importing [" & FilNam & "] ... " & Now.Subtract(StrImp).TotalSeconds.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()
                        If VctPnt.Count > 0 Then
                            Dim StrEva As Date = Now
                            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating:", VctPnt.Count)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating [" & FilNam & "] ... ", False)
                            GenSystem.DoEvents()
                            For Each OrgPnt As Point3d In VctPnt
                                ' Projection is applied before the enclosure test, because BndExt
                                ' is in drawing coordinates.
                                If FilPrj IsNot Nothing Then FilPrj.TransformPoint(OrgPnt)
                                If SupExtExtents3d.Encloses(BndExt, OrgPnt, True) = True Then
                                    ' Imported points carry no class, so they are written as class
                                    ' 0 whatever classes are ticked in ClaGrd.
                                    GenBinary.WriteByte(BinWrt, 0, 1)
                                    GenBinary.WriteDouble(BinWrt, OrgPnt.X, 1)
                                    GenBinary.WriteDouble(BinWrt, OrgPnt.Y, 1)
                                    GenBinary.WriteDouble(BinWrt, OrgPnt.Z, 1)
                                    CurPts += 1
                                End If
                                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                            Next
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating [" & FilNam & "] ... " & Now.Subtract(StrEva).TotalSeconds.ToString("0.000 Seconds"), True)
                            GenSystem.DoEvents()
                            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                        End If
                        ' For imported files the grid shows every point the importer returned, not
                        ' only those inside BndExt.
                        TotPts = VctPnt.Count
                        TotPtr += CurPts
                    End If
                    PrcGrd.Item("TotPts", PrcRow).Value = TotPts.ToString("N0")
                    PrcGrd.Rows(PrcRow).Selected = False
                    ' The projection is disposed per file, because the next row may use a
                    ' different coordinate system.
                    If FilPrj IsNot Nothing Then FilPrj.Dispose() : FilPrj = Nothing
                    ' Overall progress follows files completed. For example, the first of three
                    ' files gives CInt(1/3×100) = 33.
                    GenForms.SetValue(OvrPro, CInt((PrcRow + 1) / PrcGrd.RowCount * 100))
                    GenForms.SetValue(CurPro, 100)
                    GenSystem.DoEvents()
                Next
                ' The Using block must end here: the filters and readers below open BinFil again.
                BinWrt.Close()
            End Using
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading [" & PrcGrd.RowCount.ToString & "] File(s) ...  " & Now.Subtract(StrDte).TotalSeconds.ToString("0.000 Seconds"), True)
            GenSystem.DoEvents()
            GenForms.SetValue(OvrPro, 100)
            If TotPtr > 0 Then
                If OutPnt = False Then
                    Dim StrDte2 As DateTime = Now
                    StaLab.Text = "Filtering Points ..."
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Filtering [" & TotPtr.ToString("N0") & "] Points ...   ", False)
                    GenSystem.DoEvents()
                    ' The filters run in a fixed order: boundary, distance, elevation, factor,
                    ' then throwout. Each one is applied only when its option is ticked, and
                    ' factor and throwout also need a non-zero setting. Each filter receives the
                    ' file path and the current TotPtr.
                    If BndApp.Checked = True AndAlso BndPts.Count > 0 Then FilterBoundary(BinFil, TotPtr)
                    If DisApp.Checked = True Then FilterDistance(BinFil, TotPtr)
                    If ElvApp.Checked = True Then FilterElevations(BinFil, TotPtr)
                    If FacApp.Checked = True AndAlso FacOpt.SelectedIndex > 0 Then FilterFactor(BinFil, TotPtr)
                    If IntApp.Checked = True AndAlso IntVal.Value > 0 Then FilterThrowout(BinFil, TotPtr)
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Filtering [" & TotPtr.ToString("N0") & "] Points ...   " & Now.Subtract(StrDte2).TotalSeconds.ToString("0.000 Seconds"), True)
                    GenSystem.DoEvents()
                End If
                ' LstPer is the last output percentage shown, and it is reset so that the point
                ' output loop's change test starts from zero.
                LstPer = 0
                ' TotPtr is tested again after filtering. A zero count here shows the "Remain"
                ' message instead of producing output.
                If TotPtr > 0 Then
                    If OutFil.Checked = True Then
                        If OutFmt = "CLD" Then
                            Dim StrCld As Date = Now
                            StaLab.Text = "Saving Points ..."
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Saving (" & TotPtr.ToString("N0") & ") Points ...", False)
                            GenSystem.DoEvents()
                            Using OutCld As New CloudFile
                                Using BinRdr As New BinaryReader(File.Open(BinFil, FileMode.Open, FileAccess.Read))
                                    For Pnt As Int32 = 0 To TotPtr - 1
                                        ' Every saved cloud point gets S = 1 and keeps the class
                                        ' byte stored with it.
                                        Dim CldPnt As New CloudSupport.CloudPoint
                                        CldPnt.S = 1
                                        CldPnt.C = BinRdr.ReadByte()
                                        CldPnt.X = BinRdr.ReadDouble()
                                        CldPnt.Y = BinRdr.ReadDouble()
                                        CldPnt.Z = BinRdr.ReadDouble()
                                        OutCld.Add(CldPnt)
                                    Next
                                    BinRdr.Close()
                                End Using
                                ' The cloud is exported to the path in ExtFil while OutCld is
                                ' still open.
                                OutCld.Export(ExtFil.Text)
                            End Using
                            GenForms.SetValue(OutPro, 100)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Saving (" & TotPtr.ToString("N0") & ") Points ... " & Now.Subtract(StrCld).TotalSeconds.ToString("0.000 Seconds"), True)
                            GenSystem.DoEvents()
                        Else
                            Dim StrSur As Date = Now
                            StaLab.Text = "Creating Surface File ..."
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating Surface File ... ", False)
                            GenSystem.DoEvents()
                            Dim SurPts As New List(Of Point3d)
                            Using BinRdr As New BinaryReader(File.Open(BinFil, FileMode.Open, FileAccess.Read))
                                For Pnt As Int32 = 0 To TotPtr - 1
                                    ' The class byte is read only to move past it; surfaces use
                                    ' coordinates alone. The first two doubles are used as X and
                                    ' Y, in stored order.
                                    BinRdr.ReadByte()
                                    Dim OrgNor As Double = BinRdr.ReadDouble()
                                    Dim OrgEst As Double = BinRdr.ReadDouble()
                                    Dim OrgEle As Double = BinRdr.ReadDouble()
                                    SurPts.Add(New Point3d(OrgNor, OrgEst, OrgEle))
                                Next
                                BinRdr.Close()
                            End Using
                            Dim OutTin As New TinSurface
                            OutTin.SetPoints(SurPts)
                            ' The boundary is applied after the build as a single entry keyed 1
                            ' holding BndPts, so the triangles are trimmed to the boundary
                            ' polygon.
                            OutTin.Build(True)
                            If BndApp.Checked = True AndAlso BndPts.Count > 0 Then
                                Dim TmpLst As New List(Of KeyValuePair(Of Int32, List(Of Point3d)))
                                TmpLst.Add(New KeyValuePair(Of Int32, List(Of Point3d))(1, BndPts))
                                OutTin.ApplyBoundaries(TmpLst, False)
                            End If
                            ' Only "TIN" and "GRD" write a surface file. Any other OutFmt builds
                            ' the TIN but saves nothing.
                            If OutFmt = "TIN" Then
                                OutTin.SaveFile(ExtFil.Text, 0)
                            ElseIf OutFmt = "GRD" Then
                                ' The grid covers the TIN's extents at cell size GrdSiz, is tagged
                                ' with the drawing's projection code, and is filled by sampling
                                ' the triangulation.
                                Dim OutGrd As New GridSurface(GenDateTime.DateTimeKey(Nothing), New Extents3d(OutTin.Extents.MinPoint, OutTin.Extents.MaxPoint), GrdSiz.Value) With {.PrjCod = Project.DwgCodeGet()}
                                OutGrd.ApplyTriangulation(OutTin)
                                OutGrd.SaveFile(ExtFil.Text, FilOpt)
                            End If
                            GenForms.SetValue(OutPro, 100)
                            OutTin = Nothing
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating Surface File ... " & Now.Subtract(StrSur).TotalSeconds.ToString("0.000 Seconds"), True)
                            GenSystem.DoEvents()
                        End If
                    ElseIf OutGrd.Checked = True Then
                        Dim StrKey As Date = Now
                        StaLab.Text = "Creating Surface File ..."
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating Surface File ... ", False)
                        GenSystem.DoEvents()
                        Dim SurPts As New List(Of Point3d)
                        Using BinRdr As New BinaryReader(File.Open(BinFil, FileMode.Open, FileAccess.Read))
                            For Pnt As Int32 = 0 To TotPtr - 1
                                BinRdr.ReadByte()
                                Dim OrgNor As Double = BinRdr.ReadDouble()
                                Dim OrgEst As Double = BinRdr.ReadDouble()
                                Dim OrgEle As Double = BinRdr.ReadDouble()
                                SurPts.Add(New Point3d(OrgNor, OrgEst, OrgEle))
                            Next
                            BinRdr.Close()
                        End Using
                        Dim OutTin As New TinSurface
                        OutTin.SetPoints(SurPts)
                        OutTin.Build(True)
                        If BndApp.Checked = True AndAlso BndPts.Count > 0 Then
                            Dim TmpLst As New List(Of KeyValuePair(Of Int32, List(Of Point3d)))
                            TmpLst.Add(New KeyValuePair(Of Int32, List(Of Point3d))(1, BndPts))
                            OutTin.ApplyBoundaries(TmpLst, False)
                        End If
                        Dim OutGrd As New GridSurface(GenDateTime.DateTimeKey(Nothing), New Extents3d(OutTin.Extents.MinPoint, OutTin.Extents.MaxPoint), GrdSiz.Value)
                        OutGrd.ApplyTriangulation(OutTin)
                        ' GetTempFileName creates an empty file, and the grid is written beside it
                        ' with ".asc" appended. That is why both paths are deleted after loading.
                        Dim TmpFln As String = Path.GetTempFileName
                        Dim PthFln As String = TmpFln & ".asc"
                        OutGrd.SaveFile(PthFln, 0)
                        Using CurTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            ' The grid file is loaded into the drawing under the name in GrdNam,
                            ' inside a transaction that is committed before the temporary files
                            ' are removed.
                            Surfaces.LoadGridFile(PthFln, GrdNam.Text, "")
                            CurTrn.Commit()
                        End Using
                        File.Delete(PthFln)
                        File.Delete(TmpFln)
                        GenForms.SetValue(OutPro, 100)
                        OutTin = Nothing
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating Surface File ... " & Now.Subtract(StrKey).TotalSeconds.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()
                    ElseIf OutPts.Checked = True Then
                        Dim CurPer As Int32 = 0
                        Dim StrPnt As Date = Now
                        StaLab.Text = "Creating Points ..."
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating (" & TotPtr.ToString("N0") & ") Points ...", False)
                        GenSystem.DoEvents()
                        Using CurTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            Dim CurSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                            Dim ClsLay As New Dictionary(Of Byte, ObjectId)
                            ' One layer is created per ticked class row, named from column 2 and
                            ' coloured by column 3. Column 3 must hold an integer string, or CInt
                            ' throws.
                            For ClsRow As Int32 = 0 To ClaGrd.RowCount - 1
                                If ClaGrd(0, ClsRow).Value = True Then
                                    Dim LayNam As String = CStr(ClaGrd(2, ClsRow).Value)
                                    Dim LayCol As String = CStr(ClaGrd(3, ClsRow).Value)
                                    Dim LayCid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LayNam, CInt(LayCol))
                                    ClsLay.Add(CByte(ClsRow), LayCid)
                                End If
                            Next
                            ' Unclassed points, and classes with no ticked row, fall back to the
                            ' PntLay layer.
                            Dim CurLay As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, PntLay.Text, -1)
                            Using BinRdr As New BinaryReader(File.Open(BinFil, FileMode.Open, FileAccess.Read))
                                For Pnt As Int32 = 0 To TotPtr - 1
                                    OutCls = BinRdr.ReadByte()
                                    OutX = BinRdr.ReadDouble()
                                    OutY = BinRdr.ReadDouble()
                                    OutZ = BinRdr.ReadDouble()
                                    Using NewPnt As New DBPoint
                                        NewPnt.SetDatabaseDefaults()
                                        NewPnt.Position = New Point3d(OutX, OutY, OutZ)
                                        NewPnt.LayerId = CurLay
                                        ' ColorIndex 256 is ByLayer, so each point shows its
                                        ' layer's colour.
                                        NewPnt.ColorIndex = 256
                                        ' Class 0 always stays on PntLay, even when row 0 of
                                        ' ClaGrd is ticked and has its own layer.
                                        If OutCls > 0 AndAlso ClsLay.ContainsKey(OutCls) Then
                                            NewPnt.LayerId = ClsLay.Item(OutCls)
                                        End If
                                        CurSpc.AppendEntity(NewPnt)
                                        ' The new point is appended to model space and registered
                                        ' with the transaction before its Using block ends.
                                        CurTrn.AddNewlyCreatedDBObject(NewPnt, True)
                                    End Using
                                    ' The output bar is updated only when the whole percentage
                                    ' changes. For example, 200,000 points cause about 100 updates
                                    ' rather than 200,000.
                                    CurPer = CInt(Pnt / TotPtr * 100)
                                    If CurPer <> LstPer Then GenForms.SetValue(OutPro, CurPer) : LstPer = CShort(CurPer)
                                Next
                                BinRdr.Close()
                            End Using
                            GenForms.SetValue(OutPro, 100)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating (" & TotPtr.ToString("N0") & ") Points, Committing ...", False)
                            GenSystem.DoEvents()
                            ' A single commit adds all the points at once. An exception before
                            ' this line leaves the drawing without any of them.
                            CurTrn.Commit()
                        End Using
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating (" & TotPtr.ToString("N0") & ") Points ... " & Now.Subtract(StrPnt).TotalSeconds.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()
                    ElseIf OutTin.Checked Then
                        Dim StrTin As Date = Now
                        Dim OrgPts As New List(Of Point3d)
                        StaLab.Text = "Preparing Data ..."
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Preparing Data (" & TotPtr.ToString("N0") & ") Points ... ", False)
                        GenSystem.DoEvents()
                        Using BinRdr As New BinaryReader(File.Open(BinFil, FileMode.Open, FileAccess.Read))
                            For Pnt As Int32 = 0 To TotPtr - 1
                                OutCls = BinRdr.ReadByte()
                                OutX = BinRdr.ReadDouble()
                                OutY = BinRdr.ReadDouble()
                                OutZ = BinRdr.ReadDouble()
                                OrgPts.Add(New Point3d(OutX, OutY, OutZ))
                            Next
                            BinRdr.Close()
                        End Using
                        ' Duplicate points are removed before triangulation. The point counts
                        ' echoed below still show the pre-purge TotPtr.
                        SupExtPoint3d.PurgeDups(OrgPts, False)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Preparing Data (" & TotPtr.ToString("N0") & ") Points ... " & Now.Subtract(StrTin).TotalSeconds.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()
                        Dim StrSur As Date = Now
                        StaLab.Text = "Creating TinSurface ..."
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface (" & TotPtr.ToString("N0") & ") Points ... ", False)
                        GenSystem.DoEvents()
                        Using CurTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            ' The TIN is built, saved under TinNam and drawn inside one
                            ' transaction, and nothing from it is kept in the drawing unless the
                            ' commit is reached.
                            Dim OutTsf As New TinSurface With {.Name = TinNam.Text}
                            OutTsf.SetPoints(OrgPts)
                            OutTsf.Build(True)
                            OutTsf.SaveTin(TinNam.Text)
                            OutTsf.DoDrawables()
                            CurTrn.Commit()
                        End Using
                        GenForms.SetValue(OutPro, 100)
                        ' Sets the USERS4 system variable to "Surfaces" once the TIN is created.
                        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("USERS4", "Surfaces")
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface (" & TotPtr.ToString("N0") & ") Points ... " & Now.Subtract(StrSur).TotalSeconds.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()
                    End If
                Else
                    MsgBox("No Qualifying Points Remain", MsgBoxStyle.Exclamation, Me.Text)
                End If
            Else
                MsgBox("No Qualifying Points Found", MsgBoxStyle.Exclamation, Me.Text)
            End If
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> MassPoints Process Complete !!!", True)
            GenSystem.DoEvents()
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "", True)
            GenSystem.DoEvents()
            SupExtEditor.ActEdt.UpdateScreen()
            Finally
            ' Runs on success, error or cancel. It resets the form for a new run, deletes the
            ' pooled point file and clears PrcAct.
            StaLab.Text = "Ready"
            PrcTog.Text = "Start"
            File.Delete(BinFil)
            PrcAct = False
            End Try
        End Sub

    End Class
End Namespace
