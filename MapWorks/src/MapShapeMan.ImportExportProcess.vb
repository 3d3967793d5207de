' Imports ESRI shapefiles into the drawing and exports groups of drawing objects back to
' shapefiles, both driven by the grid, tree and list controls of this form. Import reads each
' checked grid row's shapefile record by record and, by shape code and the chosen drawing type,
' creates entities in model space. It then puts each entity on a layer, attaches the record's data
' and optionally groups everything per file. Export walks the export dictionary's groups and
' writes geometry plus matching table rows into .shp/.dbf files, with a .prj when WKT is known.
' Both handlers do all database work inside one transaction and close the form when they finish.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports System.IO
Imports CadSystem = Autodesk.AutoCAD.ApplicationServices.Core.Application
Partial Public Class MapShapeMan
    Inherits System.Windows.Forms.Form

#Region "Private Declarations"
#End Region

#Region "Import Events"

    Private Sub ImpPrc_Click(sender As Object, e As EventArgs) Handles ImpPrc.Click

        Dim ErrMsg As String = ""
        ' Start time for the elapsed seconds reported after the transaction commits.
        Dim StrTim = Now

        'Declare local variables'
        Dim PntNum As New List(Of Integer)
        ' Collects every object created per shapefile, keyed by "name (code)", for the optional
        ' grouping step after all rows are processed.
        Dim ImpLyr As New Dictionary(Of String, List(Of ObjectId))

        'Set specific property translation'
        Dim TrnDic = TranslateDict()
        ' Seed for automatic survey point numbers: each CogoPoint takes the current value as its
        ' default number and BigPnt then counts down, e.g. 10000, 9999, 9998.
        BigPnt = LoginSet(LgiKey).PntDsc
        ' Current layer, used for any entity whose property mapping has no "Layer" entry.
        Dim CurLyr As String = CadSystem.GetSystemVariable("CLAYER")

        ' Start transaction
        EchoString(ActEdt, "DS> Processing Folder ... ")
        GenSystem.DoEvents()

        Using Tm = ActDbs.TransactionManager.StartTransaction
            ' Model space opened for write once, so every new entity of every file is appended
            ' inside this single transaction.
            Dim Btr = ModelSpace(ActDbs, OpenMode.ForWrite)

            ' Iterate data grid view control with shape data sources'
            For Idx As Integer = 0 To ImpGrd.RowCount - 1

                ' Only rows whose check column is ticked are imported; all others are skipped
                ' entirely.
                If ImpGrd(ChkCol.Index, Idx).Value = True Then

                    ' Establish shapefile data source information'
                    Dim ShpSrc As String = CType(ImpGrd.Rows(Idx).Tag, String)
                    Dim ShpNam As String = CType(ImpGrd(FilCol.Index, Idx).Value, String)
                    Dim ShpDwg As String = ImpGrd(DrwCol.Index, Idx).Value
                    Dim ShpPrp As String = ImpGrd(PrpCol.Index, Idx).Value
                    ' Property mapping for this file: keys such as Number, Description, Name,
                    ' Elevation, Width and Layer map to record field tokens written in brackets.
                    Dim XRfDic = ImportPropToDict(ShpPrp)
                    ' Object data table named TblPre plus the file name, initialised with codes
                    ' chosen by the target drawing type.
                    Dim FldTbl = EntityData.SetDataInit(TblPre & ShpNam, ImportPropCodes(ShpDwg))
                    ' Rows of this table describe the file's fields: column 0 is the include flag,
                    ' then name, type, length and decimals.
                    Dim ImpTable = ImpDat.Tables(ShpNam)
                    Dim ShpObj As New List(Of ObjectId)
                    Dim FldLst As New List(Of String)

                    ' Establish XRecord Field Tables'
                    For Each Rcd As DataRow In ImpTable.Rows
                        If Rcd(0) = True Then
                            Dim FldDef As New GenDataTable.DataField
                            FldDef.FldNam = CType(Rcd(1), String)
                            ' Field names are translated before being added, so FldLst holds
                            ' translated names; that matters for the filter at the SetDataDict
                            ' call, which runs after the record data has been rekeyed the same
                            ' way.
                            If TrnDic.ContainsKey(FldDef.FldNam) Then FldDef.FldNam = TrnDic.Item(FldDef.FldNam)
                            FldDef.FldTyp = CType(Rcd(2), String)
                            FldDef.FldLen = CInt(Rcd(3))
                            FldDef.FldDec = CInt(Rcd(4))
                            Dim SdsTyp As String = ShapeSupport.ShapeDataType(FldDef)
                            ' Each added field is tagged with the current timestamp as its
                            ' description.
                            Dim DtsNam As String = "Added " & Now.ToString
                            EntityData.FieldAdd(FldTbl, FldDef.FldNam, SdsTyp, DtsNam)
                            ' FldLst limits which record values are stored on the entities later.
                            FldLst.Add(FldDef.FldNam)
                        End If
                    Next

                    ' Open shape file for import'
                    Using Shp As New ShapeFile
                        Shp.EchoCmds = False
                        Shp.Open(ShpSrc)
                        ' Record count drives both the loop and the command-line progress bar.
                        Dim ShpCnt As Integer = Shp.Count
                        ProgressInit(ActEdt, "Processing:", ShpCnt)
                        GenSystem.DoEvents()

                        ' Iterate the shape file records'
                        For I As Integer = 0 To ShpCnt - 1

                            Dim O As New List(Of ObjectId)
                            ' Scrolls the grid to the row being imported and pumps messages for
                            ' every record, so the form stays responsive during long imports.
                            ImpGrd.FirstDisplayedScrollingRowIndex = Idx
                            ImpGrd.CurrentCell = ImpGrd.Rows(Idx).Cells(0)
                            GenSystem.DoEvents()
                            ' Attribute values of record I, keyed by field name; they feed the
                            ' mappings below and are stored on the created objects.
                            Dim Data = Shp.ReadData(I)
                            Select Case Shp.FileCode

                                ' Standard point codes: Point, PointZ and PointM.
                                Case = 1, 11, 21 ' Point'

                                    Dim ImpPnt = Shp.ReadPoint(I)
                                    Select Case ShpDwg

                                        Case "CogoPoint"

                                            Dim NewPnt As New SurveyPoint
                                            NewPnt.Point = BigPnt.ToString
                                            ' The location is read again here rather than reusing
                                            ' ImpPnt.
                                            NewPnt.Location = Shp.ReadPoint(I)
                                            ' A Z outside the 32-bit integer range is flattened to
                                            ' 0, keeping X and Y.
                                            If NewPnt.Location.Z < Integer.MinValue OrElse NewPnt.Location.Z > Integer.MaxValue Then
                                                NewPnt.Location = New Point3d(NewPnt.Location.X, NewPnt.Location.Y, 0)
                                            End If
                                            Dim ThsPnt As Integer
                                            If XRfDic.ContainsKey("Number") Then
                                                ' The Number mapping is stored as "[FIELD]";
                                                ' brackets are stripped to get the plain key into
                                                ' the record data.
                                                Dim RawPnt As String = XRfDic.Item("Number").Replace("[", "").Replace("]", "")
                                                If Data.ContainsKey(RawPnt) Then
                                                    FieldParse(RawPnt, Data)
                                                    If IsNumeric(Data.Item(RawPnt)) Then
                                                        ThsPnt = CInt(Data.Item(RawPnt))
                                                        ' A mapped number is used only if it is numeric and
                                                        ' not already taken during this import; otherwise
                                                        ' the point keeps the BigPnt default.
                                                        If Not PntNum.Contains(ThsPnt) Then
                                                            NewPnt.Point = ThsPnt
                                                            PntNum.Add(ThsPnt)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            If XRfDic.ContainsKey("Description") Then
                                                ' The Description mapping is written as "[FIELD]",
                                                ' and each bracketed field takes the record's value.
                                                Dim RawDsc = FieldParse(XRfDic.Item("Description"), Data)
                                                NewPnt.RawDescription = RawDsc
                                            End If
                                            ' Survey points are created through Points.Add rather
                                            ' than appended here, and the returned ids join O so
                                            ' they get layer and data like the other entities.
                                            O.AddRange(Points.Add(New List(Of SurveyPoint) From {NewPnt}, False, ShpNam))
                                            ' Decremented for every CogoPoint, even when a mapped
                                            ' number replaced the default.
                                            BigPnt -= 1

                                        Case "Point"

                                            Dim Cntr As New DBPoint
                                            Cntr.SetDatabaseDefaults()
                                            Cntr.Position = ImpPnt
                                            Btr.AppendEntity(Cntr)
                                            Tm.AddNewlyCreatedDBObject(Cntr, True)
                                            O.Add(Cntr.ObjectId)

                                    End Select

                                ' Standard PolyLine and Polygon codes in plain, Z and M variants;
                                ' each part of the record becomes its own entity.
                                Case = 3, 5, 13, 15, 23, 25 ' Polyline Elements'

                                    For Each Prt As List(Of Point3d) In Shp.ReadPoints(I)

                                        Dim ClsPrt As Boolean = False
                                        ' A part whose last point equals its first is treated as
                                        ' closed and the repeated point dropped, e.g. A,B,C,A
                                        ' becomes A,B,C with ClsPrt True.
                                        If Prt.Item(Prt.Count - 1).Equals(Prt.Item(0)) Then
                                            Prt.RemoveAt(Prt.Count - 1)
                                            ClsPrt = True
                                        End If

                                        Select Case ShpDwg

                                            Case "MultiLine"

                                                ' Multiline built with the drawing's current
                                                ' multiline style and CMLSCALE, one segment per
                                                ' vertex.
                                                Dim Mln As New Mline
                                                Mln.SetDatabaseDefaults(ActDbs)
                                                Mln.Style = ActDbs.CmlstyleID
                                                Mln.Scale = CType(CadSystem.GetSystemVariable("CMLSCALE"), Double)
                                                Mln.Normal = Vector3d.ZAxis
                                                For J As Integer = 0 To Prt.Count - 1
                                                    Mln.AppendSegment(Prt.Item(J))
                                                Next
                                                Mln.IsClosed = ClsPrt
                                                Btr.AppendEntity(Mln)
                                                Tm.AddNewlyCreatedDBObject(Mln, True)
                                                O.Add(Mln.ObjectId)

                                            Case "Parcel"

                                                ' Parcels are always closed polylines whatever
                                                ' ClsPrt says; Z values are dropped by To2D.
                                                Dim Pcl As New Polyline
                                                Pcl.SetDatabaseDefaults()
                                                For J As Integer = 0 To Prt.Count - 1
                                                    Pcl.AddVertexAt(J, Prt.Item(J).To2D, 0, 0, 0)
                                                Next
                                                Pcl.Closed = True
                                                Btr.AppendEntity(Pcl)
                                                Tm.AddNewlyCreatedDBObject(Pcl, True)
                                                ' Default parcel name is a date-time key, replaced
                                                ' when a Name mapping exists.
                                                Dim PclNam As String = GenDateTime.DateTimeKey()
                                                Dim RawDsc As String = ""
                                                If XRfDic.ContainsKey("Name") Then PclNam = FieldParse(XRfDic.Item("Name"), Data)
                                                If XRfDic.ContainsKey("Description") Then RawDsc = FieldParse(XRfDic.Item("Description"), Data)
                                                ' The parcel object returned by Parcels.AddPolyline,
                                                ' not the polyline itself, is the one that gets
                                                ' layer and data.
                                                Dim PclEnt = Parcels.AddPolyline(PclNam, Pcl.ObjectId, RawDsc)
                                                O.Add(PclEnt)

                                            Case "Polyline2d"

                                                ' Lightweight polyline takes only X and Y; height
                                                ' comes solely from the Elevation mapping, and Width
                                                ' sets a constant width, both parsed from the
                                                ' record.
                                                Dim Cnt As Integer = 0
                                                Dim Pln As New Polyline
                                                Pln.SetDatabaseDefaults()
                                                For Each PtXyz As Point3d In Prt
                                                    Pln.AddVertexAt(Cnt, PtXyz.To2D, 0, 0, 0)
                                                    Cnt += 1
                                                Next
                                                If XRfDic.ContainsKey("Elevation") Then Pln.Elevation = FieldParse(XRfDic.Item("Elevation"), Data).ToDouble
                                                If XRfDic.ContainsKey("Width") Then Pln.ConstantWidth = FieldParse(XRfDic.Item("Width"), Data).ToDouble
                                                Pln.Closed = ClsPrt
                                                Btr.AppendEntity(Pln)
                                                Tm.AddNewlyCreatedDBObject(Pln, True)
                                                O.Add(Pln.ObjectId)

                                            Case "Polyline3d"

                                                ' 3D polyline keeps each vertex's Z and uses the
                                                ' closed flag from the ring test.
                                                Dim Ply As New Polyline3d(Poly3dType.SimplePoly, Prt.ToCollection, ClsPrt)
                                                Ply.SetDatabaseDefaults()
                                                Btr.AppendEntity(Ply)
                                                Tm.AddNewlyCreatedDBObject(Ply, True)
                                                O.Add(Ply.ObjectId)

                                            Case "Spline"

                                                ' Spline through the part's points as fit points,
                                                ' with the same start and end tangent (0.5, 0.5, 0),
                                                ' order 4 and zero fit tolerance.
                                                Dim IniTng As Vector3d = New Point3d(0.5, 0.5, 0).GetAsVector
                                                Dim SplObj As New Spline(Prt.ToCollection, IniTng, IniTng, 4, 0)
                                                Dim SplEnt = SplObj
                                                SplEnt.SetDatabaseDefaults()
                                                Btr.AppendEntity(SplEnt)
                                                Tm.AddNewlyCreatedDBObject(SplEnt, True)
                                                O.Add(SplEnt.ObjectId)

                                        End Select

                                    Next

                                ' These codes have empty branches, as does any code not listed, so
                                ' such records create no objects and only advance the progress
                                ' bar.
                                Case = 2
                                Case = 4
                                Case = 12
                                Case = 14
                                Case = 22
                                Case = 24

                            End Select

                            ' Post-processing runs only when the record produced objects; each
                            ' object gets the same layer, colour and data treatment.
                            If O.Count > 0 Then
                                ' Copy of the record's original keys, used for layer tokens and
                                ' for rekeying, since Data itself may be rebuilt below.
                                Dim SrcDat As New Dictionary(Of String, String)(Data)
                                For Each ObjId As ObjectId In O
                                    Dim Ent As Entity = ObjId.GetObject(OpenMode.ForWrite)
                                    ' Colour index 256 sets the entity to ByLayer.
                                    Ent.ColorIndex = 256
                                    Dim LayNam As String = CurLyr
                                    If XRfDic.ContainsKey("Layer") Then
                                        LayNam = XRfDic("Layer")
                                        ' Bracketed tokens in the layer mapping are replaced by
                                        ' record values, e.g. "Roads-[TYPE]" with TYPE = Paved
                                        ' gives layer "Roads-Paved".
                                        If LayNam.Contains("[") AndAlso LayNam.Contains("]") Then
                                            For Each Key As KeyValuePair(Of String, String) In SrcDat
                                                LayNam = LayNam.Replace("[" & Key.Key & "]", Key.Value)
                                            Next
                                        End If
                                    End If
                                    ' LayDic caches layer ids by name, so each layer is created at
                                    ' most once.
                                    If Not LayDic.ContainsKey(LayNam) Then
                                        Dim LayId As ObjectId = LayerAdd(ActDbs, LayNam)
                                        LayDic.Add(LayNam, LayId)
                                    End If
                                    Ent.LayerId = LayDic.Item(LayNam)
                                    ' Data is rebuilt in place under translated key names from
                                    ' the record's own keys (SrcDat), so every object of the record
                                    ' gets the same keys. NewDic.Add throws if two source keys
                                    ' translate to the same name.
                                    If TrnDic.Count > 0 Then
                                        Dim NewDic As New Dictionary(Of String, String)
                                        For Each Typ As KeyValuePair(Of String, String) In SrcDat
                                            Dim Key As String = Typ.Key
                                            Dim Val As String = Typ.Value
                                            If TrnDic.ContainsKey(Key) Then Key = TrnDic.Item(Key)
                                            NewDic.Add(Key, Val)
                                        Next
                                        Data.Clear()
                                        For Each Typ As KeyValuePair(Of String, String) In NewDic
                                            Data.Add(Typ.Key, Typ.Value)
                                        Next
                                    End If
                                    ' Only fields that were ticked in the field table are written
                                    ' to the entity's object data.
                                    Call EntityData.SetDataDict(ObjId, FldTbl, Data.Where(Function(Fld) FldLst.Contains(Fld.Key)).ToDictionary(Function(Fld) Fld.Key, Function(Fld) Fld.Value))
                                    ImportHyperCheck(Ent, Data)
                                Next
                                ' Objects of this record are added to the file's list for
                                ' grouping.
                                ShpObj.AddRange(O.ToArray)
                            End If

                            ProgressBump(ActEdt)
                            GenSystem.DoEvents()

                        Next
                        ProgressStop(ActEdt)

                        ' Shape code padded to two digits, e.g. code 3 gives "(03)", so the group
                        ' key reads "Roads (03)".
                        Dim Lbl = "(" & Shp.FileCode.ToString("00") & ")"
                        ImpLyr.Add(ShpNam & " " & Lbl, ShpObj)
                        EchoString(ActEdt, "")

                    End Using

                End If

            Next

            ' Clears the grid highlight once all rows are done.
            ImpGrd.CurrentCell = Nothing
            GenSystem.DoEvents()

            ' If grouping requested, process it'
            If ImpGrp.Checked Then
                ' One group per imported file, named by its "name (code)" key and holding every
                ' object created from it.
                For Each Kvp As KeyValuePair(Of String, List(Of ObjectId)) In ImpLyr
                    Dim GrpDsc = "AlreMex Shapefile Manager Group"
                    Call GroupAdd(Kvp.Key, GrpDsc).AddObjectIds(Kvp.Value)
                Next
                EchoString(ActEdt, "DS> Handle Information Stored in Drawing.", True)
            End If

            ' Commit the transaction'
            Tm.Commit()

        End Using

        ' Report benchmark
        EchoString(ActEdt, "DS> Processing Folder ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()

        ' Application exit point'
        If GenStrings.IsValid(ErrMsg) Then
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Me.Text)
        Else
            Close()
        End If

    End Sub
#End Region

#Region "Export Events"

    ''' <summary>
    ''' Writes each selected export group to its own shapefile, naming files and fields from the
    ''' form settings and data tables held in ExpSet.
    ''' </summary>
    Private Sub ExpPrc_Click(sender As Object, e As EventArgs) Handles ExpPrc.Click

        Dim ErrMsg As String = ""
        ' Export needs at least one listed group and a filled export dictionary; otherwise the
        ' message is shown at the end.
        If ExpLst.Items.Count = 0 Then
            ErrMsg = "No Source Grouping Designated"
        ElseIf ExpDic.Count = 0 Then
            ErrMsg = "Export Dictionary Not Initialized"
        End If
        If IsInvalid(ErrMsg) Then

            ' Get WKT text for projection file (.prj)
            Dim PrjWkt As String = WktInfo(DwgCodeGet)

            ' Define translation collection
            Dim TrnDic = TranslateDict()
            ' Field names are mapped through the Swapped form of the import translation
            ' dictionary, both when fields are analysed and when record keys are built.
            TrnDic = Swapped(TrnDic)

            ' Replicate folder specified if needed'
            If Not IO.Directory.Exists(ExpFol.Text) Then
                IO.Directory.CreateDirectory(ExpFol.Text)
                EchoString(ActEdt, "Output Folder [" & ExpFol.Text & "] Created !!!", True)
                GenSystem.DoEvents()
            End If

            ' Open drawing database'
            ProgressInit(ActEdt, "Processing:", ExpSho.Count)
            Using Tm = ActDbs.TransactionManager.StartTransaction

                Call EntityData.TableList(ObjectId.Null)
                For Each Grp As KeyValuePair(Of String, List(Of ObjectId)) In ExpDic

                    ' Only groups listed in ExpSho are written; others just advance the progress
                    ' bar.
                    If ExpSho.Contains(Grp.Key) Then

                        ' Extract shape group item'
                        Dim ShpGrp As List(Of ObjectId) = Grp.Value

                        ' Extract feature type file name'
                        Dim ShpTyp As String = Grp.Key.ToUpper
                        ExpLst.SelectedItem = ShpTyp
                        SetStatus(ActEdt, ShpTyp)

                        ' Extract shape type and file name'
                        Dim ShpNum As Integer = CInt(GenStrings.Extract(ShpTyp, "(", ")"))
                        Dim ShpFil As String = ExpFol.Text & "\" & ShpTyp & ".shp"

                        ' If matching to parent candidate, alter file path
                        If ExpNam.Checked Then
                            Dim MatWth As String = ExpSrc.Text
                            If MatWth = "Object Type" Then
                                ' With name matching by object type, the file is named by the
                                ' parent type looked up in ExpSub from the key's first part, plus
                                ' the two-digit code, e.g. Parent03.shp.
                                Dim PrnTyp As String = ExpSub.Item(GenStrings.SplitFirst(ShpTyp, ""))
                                ShpFil = ExpFol.Text & "\" & PrnTyp & ShpNum.ToString("00") & ".shp"
                            End If
                        End If

                        ' Process file if not blocked'
                        If Not GenSystem.FileInUse(ShpFil) Then
                            ' Empty groups write no files, not even a .prj.
                            If ShpGrp.Count > 0 Then

                                ' Delete files if already present'
                                For Each Itm In {".dbf", ".prj", ".shp", ".shx"}
                                    ' Removes any previous output set; File.Delete does nothing
                                    ' for a missing file, and the folder was created above.
                                    IO.File.Delete(IO.Path.ChangeExtension(ShpFil, Itm))
                                Next

                                ' Get the shape data for fields'
                                Dim ShpDat As DataTable = ExpSet.Tables(ShpTyp)

                                ' Kick out any unchecked
                                For Each Nod0 As TreeNode In ExpTre.Nodes(0).Nodes.Find(ShpTyp, True)(0).Nodes
                                    For Each Nod1 As TreeNode In Nod0.Nodes
                                        If Not Nod1.Checked Then
                                            If ShpDat.Columns.Contains(Nod1.Text) Then
                                                ShpDat.Columns.Remove(Nod1.Text)
                                            End If
                                        End If
                                    Next
                                Next

                                ' Analyze table for shapefile fields'
                                Dim Fds = GenDataTable.FieldAnalyzeTable(ShpDat, TrnDic, True)

                                ' Write shape'
                                Using Shp As New ShapeFile
                                    ' The shape code from the key becomes the file's shape type,
                                    ' which selects the geometry branch below.
                                    Call Shp.Create(ShpFil, CType(ShpNum, ShapeSupport.ShapeType))
                                    Call Shp.AddFields(Fds)
                                    For Each ObjId As ObjectId In ShpGrp

                                        Dim Ent As Entity = ObjId.GetObject(OpenMode.ForRead)
                                        Select Case Shp.FileCode

                                            Case = 1, 11, 21 ' Point'

                                                ' Point files store only the first point returned
                                                ' for the entity.
                                                Dim Pts = SupExtEntity.Points(Ent, New PointParms(-1))
                                                Call Shp.WritePoint(Pts(0))

                                            Case = 3, 5, 13, 15, 23, 25 ' Polyline Elements'

                                                ' All points of the entity are written as a single
                                                ' part.
                                                Dim Pts = SupExtEntity.Points(Ent, New PointParms(-1))
                                                Call Shp.WritePoints(New List(Of List(Of Point3d)) From {Pts})

                                            Case = 2
                                            Case = 4
                                            Case = 12
                                            Case = 14
                                            Case = 22
                                            Case = 24

                                        End Select

                                        ' Export of shape data record'
                                        If Not ShpDat Is Nothing Then

                                            ' Select shape data where handle field equals one selected for export'
                                            Dim Dta As New Dictionary(Of String, String)
                                            ' Handle in hex, e.g. handle 0x1FA gives "1FA",
                                            ' matched against the Handle column text.
                                            Dim Hdl As String = ObjId.Handle.Value.ToString("X")
                                            Dim Rws = ShpDat.Select("Handle = '" & Hdl & "'")

                                            ' If only one row detected, process the data fields into formatted the data dictionary'
                                            If Rws.Length = 1 Then

                                                For Each Fld As DataColumn In ShpDat.Columns
                                                    Dim FldNam As String = Fld.ColumnName
                                                    Dim FldVal As String = ""
                                                    ' Null cells are written as empty strings.
                                                    If Not IsDBNull(Rws(0).Item(FldNam)) Then
                                                        FldVal = CType(Rws(0).Item(FldNam), String)
                                                    End If
                                                    ' Column names are renamed through the dictionary;
                                                    ' Dta.Add throws if two columns end up with the same
                                                    ' name.
                                                    If TrnDic.ContainsKey(FldNam) Then FldNam = TrnDic.Item(FldNam)
                                                    Dta.Add(FldNam, FldVal)
                                                Next

                                            End If

                                            Call Shp.WriteData(Dta)

                                        End If

                                    Next

                                End Using

                                ' Write projection file'
                                If GenStrings.IsValid(PrjWkt) Then IO.File.WriteAllText(IO.Path.ChangeExtension(ShpFil, ".prj"), PrjWkt)

                            End If

                        Else
                            EchoString(ActEdt, "DS> Error: File [" & ShpTyp & "] Appears Locked (In Use) !!!", True)
                        End If

                    End If
                    ProgressBump(ActEdt)
                    GenSystem.DoEvents()

                Next
                ' Clears the list selection and status once every group is processed.
                ExpLst.SelectedItem = Nothing
                SetStatus(ActEdt, "")

                ' END THE TRANSACTION'
                Tm.Commit()
            End Using
            ProgressStop(ActEdt)
            ' The form closes after a completed export.
            Close()

        Else
            ' Validation failures leave the form open with the message shown.
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

#End Region

End Class
