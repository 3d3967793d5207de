Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp
Imports System.IO
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports ComSupport.XMaps

''' <summary>
''' Moves drawing geometry to and from a file geodatabase through two helper executables, trading
''' data with them as a DataSet saved as an XML schema plus an XML file. On load the form unpacks
''' the helpers into the temp folder and restores saved options; on closing it saves the options and
''' deletes the helpers and the working folder. Import takes two steps: choosing a .gdb folder
''' extracts it into DatSet and lists its tables, then Accept turns blob columns into attachment
''' file paths and passes the tables to DrawDataSet. Export also takes two steps: a drawing
''' selection groups entities into ExpDic and ExtDic by layer and shape suffix, then Accept writes
''' those groups, their vertices and their XDATA out for the export helper. Between extraction and
''' Accept, the merge controls can fold columns of one extracted table into another by a key field.
''' </summary>
Public Class MapFileGdb

    ''' <summary>
    ''' Coordinate system code of the drawing, read in MainForm_Load; it is turned into the EPSG
    ''' number for every exported table, and when empty the import coordinate column is hidden and
    ''' ImpSys is disabled.
    ''' </summary>
    Private DwgCod As String = ""
    ''' <summary>
    ''' Registry section for the persisted options, and also the topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "MapFilGdb"
    ''' <summary>
    ''' Holds the extracted geodatabase: the _ALLPRJ_ index table names every data table, and the
    ''' import, merge and save handlers all read and rewrite it in place.
    ''' </summary>
    Private ReadOnly DatSet As New System.Data.DataSet()
    ''' <summary>
    ''' Combined 3D extents per export table name, grown one entity at a time by ExpSel_Click and
    ''' written to the _ALLPRJ_ bounds by the export.
    ''' </summary>
    Private ReadOnly ExtDic As New Dictionary(Of String, Extents3d)
    ''' <summary>
    ''' Maps an export table name (upper-case layer plus a type suffix such as _PL) to the object
    ''' ids in that table; filled by ExpSel_Click and walked by the export.
    ''' </summary>
    Private ReadOnly ExpDic As New Dictionary(Of String, List(Of ObjectId))
    ''' <summary>
    ''' The helper paths sit directly in the temp folder because MainForm_Load unpacks them there by
    ''' file name and MainForm_FormClosing deletes them by these same paths.
    ''' </summary>
    Private ReadOnly ExpFil As String = Path.GetTempPath & "FileGDBEXP.exe"
    Private ReadOnly ImpFil As String = Path.GetTempPath & "FileGDBIMP.exe"
    Private ReadOnly WrpFil As String = Path.GetTempPath & "Esri.FileGDBAPI.dll"
    Private ReadOnly DllFil As String = Path.GetTempPath & "FileGDBAPI.dll"
    ''' <summary>
    ''' Per-form working folder with a GUID-based name; the import writes its XML there,
    ''' Accept_Click reads .blob attachment files from it, and closing deletes it with all its
    ''' contents.
    ''' </summary>
    Private ReadOnly TmpFol As String = Path.GetTempPath & GenDateTime.GuidKey(True)

    ''' <summary>
    ''' Completes whichever tab is showing: the import page converts attachments and draws the
    ''' checked tables, the export page builds an exchange DataSet from ExpDic and runs the export
    ''' helper. Both close the form only when they go ahead; an empty grid or a missing output
    ''' folder shows a message and leaves it open.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        'Check For Selected Tabs

        Select Case TabCon.SelectedTab.Name

            Case "ImpPag"

                If ImpGrd.RowCount > 0 Then

                    Dim LayNamLst As New List(Of String)

                    For Ndx As Integer = 0 To ImpGrd.RowCount - 1

                        ' Column 0 is the check box and column 1 the table name, the same column
                        ' MrgBtn_Click finds as LayNam.
                        If ImpGrd(0, Ndx).Value = True Then

                            Dim LayNam As String = ImpGrd(1, Ndx).Value

                            LayNamLst.Add(ImpGrd(1, Ndx).Value)

                        End If

                    Next

                    ' Every table listed in _ALLPRJ_ has its attachments converted, checked or
                    ' not; the checked names are passed only to DrawDataSet.
                    Dim PrjTbl As System.Data.DataTable = DatSet.Tables("_ALLPRJ_")

                    For Each RowPrj As DataRow In PrjTbl.Rows

                        'Identify Attachments 

                        Dim FldNam As String = ""

                        Dim TblNam As String = RowPrj("TblNam")
                        Dim TblDat As System.Data.DataTable = DatSet.Tables(TblNam)

                        ' Only the first Byte[] column of a table is treated as its attachment
                        ' field; a table with none is left as it is.
                        For Each ColDat As System.Data.DataColumn In TblDat.Columns

                            If ColDat.DataType.Name = "Byte[]" Then

                                FldNam = ColDat.ColumnName
                                Exit For

                            End If

                        Next

                        If GenStrings.IsValid(FldNam) Then

                            'Redefine Fields

                            If Not Directory.Exists(AttFol.Text) Then Directory.CreateDirectory(AttFol.Text)

                            ' A clone has the same name and columns but no rows, so the blob
                            ' column's type can still be changed to String before any row is
                            ' added.
                            Dim TblPth As System.Data.DataTable = TblDat.Clone
                            TblPth.Columns(FldNam).DataType = GetType(String)

                            For Each RowDat As DataRow In TblDat.Rows

                                Dim RowPar As DataRow = TblPth.Rows.Add()

                                For Each ColDat As System.Data.DataColumn In TblDat.Columns

                                    If ColDat.ColumnName = FldNam Then

                                        Dim ObjBlb As Object = RowDat(FldNam)
                                        ' Preset to an error marker, replaced only when the blob
                                        ' names a .blob file that exists in TmpFol.
                                        RowPar(FldNam) = "PATH\FILE ERROR"

                                        If Not IsDBNull(ObjBlb) Then

                                            Dim BlbDat As Byte() = DirectCast(ObjBlb, Byte())
                                            ' The blob bytes are read as ASCII text naming the
                                            ' extracted file; for a name N the source is
                                            ' TmpFol\N.blob and the target is AttFol\N followed by
                                            ' AttExt, so AttExt must carry its own dot, as the
                                            ' .jpg default does.
                                            Dim Blbfil As String = System.Text.Encoding.ASCII.GetString(BlbDat)
                                            Dim InpFil As String = TmpFol & "\" & Blbfil & ".blob"
                                            Dim OutFil As String = AttFol.Text & "\" & Blbfil & AttExt.Text

                                            If File.Exists(InpFil) Then

                                                ' With AttOvr cleared, an existing target file makes
                                                ' File.Copy throw instead of replacing it.
                                                File.Copy(InpFil, OutFil, AttOvr.Checked)
                                                RowPar(FldNam) = OutFil

                                            End If

                                        End If

                                    Else

                                        RowPar(ColDat.ColumnName) = RowDat(ColDat.ColumnName)

                                    End If

                                Next

                            Next

                            ' The original is removed by name before the clone, which has the same
                            ' name, is added; the reverse order would fail on the duplicate table
                            ' name.
                            DatSet.Tables.Remove(TblDat.TableName)
                            DatSet.Tables.Add(TblPth)

                        End If

                    Next

                    ' ImpExt and ImpZom are passed through unchanged from the two option boxes.
                    DrawDataSet(DatSet, LayNamLst, ImpExt.Checked, ImpZom.Checked)

                    Close()

                Else

                    MsgBox("Nothing To Do!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)

                End If

            Case "ExpPag"

                If ExpGrd.RowCount > 0 Then

                    'Error Checking

                    If GenStrings.IsValid(FilFol.Text) Then

                        'Create DATSET

                        Dim WrkNow As Date = Now

                        ' The DataSet name becomes the output folder's name without extension, for
                        ' example Survey for a folder ending in Survey.gdb.
                        Dim ExpSet As New DataSet
                        ExpSet.DataSetName = Path.GetFileNameWithoutExtension(FilFol.Text)

                        'Create Table and Fields for All Handles

                        Dim HdrTbl As System.Data.DataTable = ExpSet.Tables.Add

                        ' _ALLPRJ_ is the index table: one row per exported table with its bounds,
                        ' shape type, row count and EPSG code, the same layout the import reads
                        ' back.
                        With HdrTbl

                            .TableName = "_ALLPRJ_"

                            .Columns.Add("TblNam", GetType(String))
                            .Columns.Add("EasMin", GetType(Double))
                            .Columns.Add("EasMax", GetType(Double))
                            .Columns.Add("NorMin", GetType(Double))
                            .Columns.Add("NorMax", GetType(Double))
                            .Columns.Add("ElvMin", GetType(Double))
                            .Columns.Add("ElvMax", GetType(Double))
                            .Columns.Add("ShpTyp", GetType(String))
                            .Columns.Add("RowCnt", GetType(Integer))
                            .Columns.Add("EpsCod", GetType(Integer))

                        End With

                        Dim PtsTbl As System.Data.DataTable = ExpSet.Tables.Add()

                        With PtsTbl

                            .TableName = "_ALLPTS_"

                            .Columns.Add("I", GetType(Integer))
                            .Columns.Add("X", GetType(Double))
                            .Columns.Add("Y", GetType(Double))
                            .Columns.Add("Z", GetType(Double))

                        End With

                        EchoString(ActEdt, "DS> Evaluating Geometry ... ", False)
                        GenSystem.DoEvents()

                        '       Main 

                        Dim ActDwg As Document = Core.Application.DocumentManager.MdiActiveDocument
                        Dim DwgDbs As Database = ActDwg.Database

                        ' GetObject on the ids needs an open transaction; nothing is modified, so
                        ' the commit only ends it.
                        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

                            ' Every entry of ExpDic is written; the check column of ExpGrd is not
                            ' read here.
                            For Each TblKvp As KeyValuePair(Of String, List(Of ObjectId)) In ExpDic

                                Dim TblNam As String = TblKvp.Key
                                ' The type is the last two characters of the key built in
                                ' ExpSel_Click, for example ROADS_PL gives PL.
                                Dim TblTyp As String = TblNam.Substring(TblNam.Length - 2)
                                Dim OidLst As List(Of ObjectId) = TblKvp.Value
                                Dim GeoExt As Extents3d = ExtDic(TblNam)

                                Dim RowPrj As DataRow = HdrTbl.Rows.Add
                                RowPrj("TblNam") = TblNam
                                RowPrj("EasMin") = GeoExt.MinPoint.X
                                RowPrj("EasMax") = GeoExt.MaxPoint.X
                                RowPrj("NorMin") = GeoExt.MinPoint.Y
                                RowPrj("NorMax") = GeoExt.MaxPoint.Y
                                RowPrj("ElvMin") = GeoExt.MinPoint.Z
                                RowPrj("ElvMax") = GeoExt.MaxPoint.Z
                                RowPrj("RowCnt") = OidLst.Count

                                If TblTyp = "BI" OrElse TblTyp = "CI" Then

                                    RowPrj("ShpTyp") = "Point"

                                ElseIf TblTyp = "PT" Then

                                    RowPrj("ShpTyp") = "Point"

                                ElseIf TblTyp = "PL" Then

                                    RowPrj("ShpTyp") = "Polyline"

                                ElseIf TblTyp = "PG" Then

                                    RowPrj("ShpTyp") = "Polygon"

                                End If

                                ' All tables get the same EPSG code, taken from the drawing's
                                ' coordinate code.
                                RowPrj("EpsCod") = FindEpsgFromAlias(DwgCod)

                                'Redefine SubTable

                                Dim SubTbl As System.Data.DataTable = ExpSet.Tables.Add
                                SubTbl.TableName = TblNam

                                With SubTbl

                                    .Columns.Add("_CRDBEG_", GetType(Integer))
                                    .Columns.Add("_CRDEND_", GetType(Integer))
                                    .Columns.Add("ObjHndVal", GetType(Integer))
                                    .Columns.Add("ObjElvVal", GetType(Double))

                                    If TblTyp = "CI" Then

                                        .Columns.Add("CirRadVal", GetType(Double))

                                    End If

                                End With

                                'Identify Extended Data Types

                                Dim ExtFldLst = ExtendedFields(OidLst)

                                ' Columns for the DSMW_XDATA values are typed from ExtendedFields:
                                ' C becomes String, F and N become Double, and any other type code
                                ' adds no column.
                                For Each ExtFld As GenDataTable.DataField In ExtFldLst

                                    Select Case ExtFld.FldTyp

                                        Case "C"

                                            SubTbl.Columns.Add(ExtFld.FldNam, GetType(String))

                                        Case "F"

                                            SubTbl.Columns.Add(ExtFld.FldNam, GetType(Double))

                                        Case "N"

                                            SubTbl.Columns.Add(ExtFld.FldNam, GetType(Double))

                                    End Select

                                Next

                                ' Each entity adds one data row, and its vertices are appended to
                                ' the shared _ALLPTS_ table, so the ranges of different tables
                                ' never overlap.
                                For Each ObjId As ObjectId In OidLst

                                    Dim ActEnt As Entity = ObjId.GetObject(OpenMode.ForRead)

                                    Dim Row As DataRow = SubTbl.Rows.Add

                                    Row("ObjHndVal") = ActEnt.ObjectId.Handle.Value

                                    ' Block inserts, circles and points are stored as a single
                                    ' vertex: the insertion point, the centre or the position.
                                    If TblTyp = "BI" OrElse TblTyp = "CI" OrElse TblTyp = "PT" Then

                                        Dim InsPnt As Point3d = Nothing

                                        If TblTyp = "BI" Then

                                            Dim BlkRef As BlockReference = ActEnt
                                            InsPnt = BlkRef.Position

                                        ElseIf TblTyp = "CI" Then

                                            Dim CirEnt As Circle = ActEnt
                                            Row("CirRadVal") = CirEnt.Radius
                                            InsPnt = CirEnt.Center

                                        ElseIf TblTyp = "PT" Then

                                            Dim DbsPnt As DBPoint = ActEnt
                                            InsPnt = DbsPnt.Position

                                        End If

                                        Row("ObjElvVal") = InsPnt.Z

                                        ' The next vertex index is one more than the rows already
                                        ' in _ALLPTS_; with 3 vertices already stored, a circle
                                        ' gets _CRDBEG_ = _CRDEND_ = 4.
                                        Dim ObjIdx As Integer = PtsTbl.Rows.Count + 1
                                        Row("_CRDBEG_") = ObjIdx
                                        Row("_CRDEND_") = ObjIdx

                                        Dim RowPts As DataRow = PtsTbl.Rows.Add()
                                        RowPts("I") = ObjIdx
                                        RowPts("X") = InsPnt.X
                                        RowPts("Y") = InsPnt.Y
                                        RowPts("Z") = InsPnt.Z

                                    ElseIf TblTyp = "PL" OrElse TblTyp = "PG" Then

                                        Dim PlyCls As Boolean = SupExtEntity.IsClosed(ActEnt)
                                        Dim PlyPts As List(Of Point3d) = SupExtEntity.Points(ActEnt, New PointParms(-1.0))
                                        ' For polygons the last point returned by
                                        ' SupExtEntity.Points is dropped, so a polygon that
                                        ' returns 5 points stores 4.
                                        If TblTyp = "PG" Then PlyPts.RemoveAt(PlyPts.Count - 1)
                                        ' The range is inclusive: with 5 vertices already stored
                                        ' and 4 points kept, the row gets _CRDBEG_ 6 and _CRDEND_
                                        ' 9, and the loop writes I = 6 to 9.
                                        Dim ObjIdx As Integer = PtsTbl.Rows.Count + 1
                                        Dim SecLst As Integer = ObjIdx + PlyPts.Count - 1
                                        Row("_CRDBEG_") = ObjIdx
                                        Row("_CRDEND_") = SecLst
                                        ' Elevation is taken from the first point, so the point
                                        ' list must not be empty.
                                        Row("ObjElvVal") = PlyPts(0).Z

                                        For Each PlyPnt As Point3d In PlyPts

                                            Dim RowPts As DataRow = PtsTbl.Rows.Add()
                                            RowPts("I") = ObjIdx
                                            RowPts("X") = PlyPnt.X
                                            RowPts("Y") = PlyPnt.Y
                                            RowPts("Z") = PlyPnt.Z
                                            ObjIdx += 1

                                        Next

                                    End If

                                    ' Each XDATA key is written to the column of that name, made
                                    ' earlier by ExtendedFields over the same id list.
                                    Dim ExtAry As Dictionary(Of String, String) = SupExtEntity.GetExtended(ActEnt, "DSMW_XDATA")

                                    For Each KvpExt As KeyValuePair(Of String, String) In ExtAry

                                        Row(KvpExt.Key) = KvpExt.Value

                                    Next

                                Next

                            Next

                            Trans.Commit()

                        End Using

                        'Echo

                        EchoString(ActEdt, "DS> Evaluating Geometry ... " & Now.Subtract(WrkNow).TotalSeconds.ToString("0.0000 Seconds"), True)
                        GenSystem.DoEvents()

                        'Write DataSet To XML Forms

                        Dim XMLTmp As String = Path.GetTempPath() & "tempfile"
                        ' The schema and data go to tempfile.xsd and tempfile.xml in the temp
                        ' folder itself, not in TmpFol; the helper receives the shared base path
                        ' without an extension.
                        Dim XSDFil As String = XMLTmp & ".xsd"
                        Dim XMLFil As String = XMLTmp & ".xml"

                        ExpSet.WriteXmlSchema(XSDFil)
                        ExpSet.WriteXml(XMLFil)

                        Me.Cursor = Cursors.WaitCursor

                        Dim SrcFil As String = GenStrings.SplitLast(FilFol.Text, "\")

                        EchoString(ActEdt, "DS> Preparing FileGeodatabase [" & SrcFil & "] ... ", False)
                        GenSystem.DoEvents()

                        Using Proc As New Process

                            With Proc

                                .StartInfo.UseShellExecute = False
                                .StartInfo.RedirectStandardOutput = True
                                .StartInfo.CreateNoWindow = True
                                ' Arguments are the XML base path, then the target geodatabase
                                ' folder, each quoted so paths with spaces stay whole.
                                .StartInfo.Arguments = GenStrings.InQuotes(XMLTmp, """") & " " & GenStrings.InQuotes(FilFol.Text, """")
                                .StartInfo.FileName = ExpFil
                                .Start()
                                ' Standard output is drained before WaitForExit, so a child that
                                ' fills the redirected pipe cannot block while this side waits;
                                ' the exit code is not checked.
                                .StandardOutput.ReadToEnd()
                                .WaitForExit()

                            End With

                        End Using

                        ' WrkNow is not reset, so this time counts from the start of geometry
                        ' evaluation.
                        EchoString(ActEdt, "DS> Preparing FileGeodatabase [" & SrcFil & "] ... " & Now.Subtract(WrkNow).TotalSeconds.ToString("0.0000 Seconds"), True)
                        GenSystem.DoEvents()
                        Me.Cursor = Cursors.Default

                        ' With a debugger attached, the XML pair stays in the temp folder.
                        If Not Debugger.IsAttached Then

                            File.Delete(XSDFil)
                            File.Delete(XMLFil)

                        End If

                        ExpSet = Nothing

                        Close()

                    Else

                        MsgBox("No Output Folder Designated!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)

                    End If

                Else

                    MsgBox("Nothing To Do!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Picks the folder that attachment files are copied to, starting at the drawing's folder.
    ''' </summary>
    Private Sub AttSel_Click(sender As Object, e As EventArgs) Handles AttSel.Click

        Using Dialog As New FolderBrowserDialog

            Dialog.Description = "Select Folder"
            Dialog.SelectedPath = DwgPath(ActEdt)
            Dialog.ShowNewFolderButton = True

            If Dialog.ShowDialog = DialogResult.OK Then

                AttFol.Text = Dialog.SelectedPath

            End If

        End Using

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets the check column of every export row; ExpNon below clears it the same way.
    ''' </summary>
    Private Sub ExpAll_Click(sender As Object, e As EventArgs) Handles ExpAll.Click

        For Ndx As Integer = 0 To ExpGrd.Rows.Count - 1

            ExpGrd(0, Ndx).Value = True

        Next

    End Sub

    Private Sub ExpNon_Click(sender As Object, e As EventArgs) Handles ExpNon.Click

        For Ndx As Integer = 0 To ExpGrd.Rows.Count - 1

            ExpGrd(0, Ndx).Value = False

        Next

    End Sub

    ''' <summary>
    ''' Replaces the export grouping with a new selection; the form is hidden for picking and shown
    ''' again whether or not the prompt succeeds, and a cancelled prompt leaves ExpDic, ExtDic and
    ''' the grid as they were.
    ''' </summary>
    Private Sub ExpSel_Click(sender As Object, e As EventArgs) Handles ExpSel.Click

        FormHide(ActEdt, Me, False)

        Dim ObjSet As PromptSelectionResult = ActEdt.GetSelection()

        If ObjSet.Status = PromptStatus.OK Then

            ' Both dictionaries are cleared together so every key in ExpDic has an extents entry,
            ' which the export reads by the same key.
            ExpDic.Clear()
            ExtDic.Clear()

            Dim EpsCod As Integer = FindEpsgFromAlias(DwgCod)
            Dim ObjLst As New List(Of ObjectId)(ObjSet.Value.GetObjectIds)

            ' The count covers all picked objects, including those skipped below.
            ExpRes.Text = "(" & Format(ObjLst.Count, "") & ") Objects Selected"

            'MAIN

            Dim ActDwg As Document = Core.Application.DocumentManager.MdiActiveDocument
            Dim DwgDbs As Database = ActDwg.Database

            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

                For Each ObjId As ObjectId In ObjLst

                    Dim ActEnt As Entity = ObjId.GetObject(OpenMode.ForRead)

                    ' Layer names are upper-cased, so layers that differ only in case share one
                    ' table.
                    Dim ActLay As String = ActEnt.Layer.ToUpper
                    Dim ActCls As Boolean = SupExtEntity.IsClosed(ActEnt)
                    ' The type text is matched exactly, so only the Circle, DBPoint,
                    ' BlockReference and Polyline classes are grouped; other polyline classes fall
                    ' to Case Else.
                    Dim ActTyp As String = GenStrings.SplitLast(ActEnt.GetType.ToString, "")

                    Select Case ActTyp

                        Case "BlockReference"

                            Dim BlkRef As BlockReference = ActEnt
                            Dim BlkTbl As ObjectId = BlkRef.BlockTableRecord
                            Dim BlkRec As BlockTableRecord = BlkTbl.GetObject(OpenMode.ForRead)
                            ActLay &= "_BI"

                        Case "Circle"

                            ActLay &= "_CI"

                        Case "DBPoint"

                            ActLay &= "_PT"

                        Case "Polyline"

                            ' Closedness picks the suffix: a closed polyline on layer Roads goes
                            ' to ROADS_PG, an open one to ROADS_PL.
                            ActLay &= IIf(ActCls, "_PG", "_PL")

                        Case Else

                            ' Other objects have no table type (the suffix the export reads): they stay out.
                            Continue For

                    End Select

                    ' The first id for a key starts a new list; later ids are appended to it.
                    If Not ExpDic.ContainsKey(ActLay) Then

                        ExpDic.Add(ActLay, SupExtObjectId.ToList(ObjId))

                    Else

                        ExpDic(ActLay).Add(ObjId)

                    End If

                    If Not ExtDic.ContainsKey(ActLay) Then

                        ExtDic.Add(ActLay, ActEnt.GeometricExtents)

                    Else

                        ' Extents3d is a structure, so a copy is extended and stored back; calling
                        ' AddExtents on the indexer result would change only a temporary copy.
                        Dim TblExt As Extents3d = ExtDic(ActLay)
                        TblExt.AddExtents(ActEnt.GeometricExtents)
                        ExtDic(ActLay) = TblExt

                    End If

                Next

                Trans.Commit()

            End Using

            'Create ExpTbl

            ExpGrd.Rows.Clear()

            ' One grid row per table: check, table name, entity count, output shape, EPSG code and
            ' drawing code, then sorted ascending on the name column.
            For Each KvpEnt As KeyValuePair(Of String, List(Of ObjectId)) In ExpDic

                ExpGrd.Rows.Add(True, KvpEnt.Key, KvpEnt.Value.Count, OutputType(KvpEnt.Key), EpsCod, DwgCod)

            Next

            GenDataGrid.Sort(ExpGrd, 1, "A")
            ExpGrd.CurrentCell = Nothing

        End If

        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' On the import page, choosing a .gdb folder runs the import helper at once and loads its
    ''' output into DatSet; on the export page it only sets FilFol, so the same box holds the source
    ''' or the target depending on the tab.
    ''' </summary>
    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click

        Select Case TabCon.SelectedTab.Name

            Case "ImpPag"

                Using Dialog As New FolderBrowserDialog

                    Dialog.Description = "Select Folder"
                    Dialog.ShowNewFolderButton = False
                    Dialog.SelectedPath = FilFol.Text

                    If Dialog.ShowDialog = DialogResult.OK Then

                        FilFol.Text = Dialog.SelectedPath

                        Me.Cursor = Cursors.WaitCursor
                        GenSystem.DoEvents()

                        Dim SrcFil As String = GenStrings.SplitLast(FilFol.Text, "\")
                        ' CreateDirectory does nothing if TmpFol already exists, so repeated
                        ' imports reuse the folder.
                        Directory.CreateDirectory(TmpFol)

                        Dim XMLTmp As String = TmpFol & "\tempfile"
                        Dim XSDFil As String = XMLTmp & ".xsd"
                        Dim XMLFil As String = XMLTmp & ".xml"

                        ' Old output is deleted first so the existence check below reflects only
                        ' this run; File.Delete does not throw for a missing file.
                        File.Delete(XSDFil)
                        File.Delete(XMLFil)

                        Dim WrkNow As Date = Now

                        EchoString(ActEdt, "DS> Extracting [" & SrcFil & "] ... ", False)
                        GenSystem.DoEvents()

                        Using Proc As New Process

                            With Proc

                                .StartInfo.UseShellExecute = False
                                .StartInfo.RedirectStandardOutput = True
                                .StartInfo.CreateNoWindow = True
                                ' Arguments run the other way from export: the source geodatabase
                                ' folder first, then the XML base path inside TmpFol.
                                .StartInfo.Arguments = GenStrings.InQuotes(FilFol.Text, """") & " " & GenStrings.InQuotes(XMLTmp, """")
                                .StartInfo.FileName = ImpFil
                                .Start()
                                .StandardOutput.ReadToEnd()
                                .WaitForExit()

                            End With

                        End Using

                        EchoString(ActEdt, "DS> Extracting [" & SrcFil & "] ... " & Now.Subtract(WrkNow).TotalSeconds.ToString("0.0000 Seconds"), True)
                        GenSystem.DoEvents()
                        Me.Cursor = Cursors.Default

                        GenSystem.DoEvents()

                        ' The presence of both files is the only success test for the helper.
                        If File.Exists(XSDFil) AndAlso File.Exists(XMLFil) Then

                            Dim TmpNow As Date = Now

                            Me.Cursor = Cursors.WaitCursor
                            EchoString(ActEdt, "DS> Listing Extracted Tables ... ", False)
                            GenSystem.DoEvents()

                            ' The schema is read before the data so columns get their declared
                            ' types, such as the Byte[] column Accept_Click looks for; DatSet is
                            ' not cleared first, so the data is read into whatever it already
                            ' holds.
                            DatSet.ReadXmlSchema(XSDFil)
                            DatSet.ReadXml(XMLFil)

                            'Load Results To Table

                            ImpGrd.Rows.Clear()
                            Dim PrjTbl As System.Data.DataTable = DatSet.Tables("_ALLPRJ_")

                            For Each RowPrj As DataRow In PrjTbl.Rows

                                Dim TblNam As String = RowPrj("TblNam")
                                ' EPSG code 0 marks a table without a coordinate system: the cell
                                ' is blanked and no alias is looked up.
                                Dim EpsCod As String = RowPrj("EpsCod")
                                Dim TblTyp As String = RowPrj("ShpTyp")
                                Dim [Alias] As String = ""

                                If EpsCod <> "0" Then

                                    [Alias] = FindAliasFromEpsg(EpsCod)

                                Else

                                    EpsCod = ""

                                End If

                                ImpGrd.Rows.Add(True, TblNam, TblTyp, EpsCod, [Alias])

                            Next

                            EchoString(ActEdt, "DS> Listing Extracted Tables ... " & Now.Subtract(TmpNow).TotalSeconds.ToString("0.0000 Seconds"), True)
                            GenSystem.DoEvents()
                            Me.Cursor = Cursors.Default

                            GenSystem.DoEvents()

                            ActEdt.UpdateScreen()

                            GenSystem.DoEvents()

                            ' The merge lists are rebuilt from the new _ALLPRJ_ table.
                            ResetMerge()

                        Else

                            MsgBox("Error Reading Source FileGBD Folder", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)

                        End If

                    End If

                End Using

                ImpGrd.CurrentCell = Nothing

            Case "ExpPag"

                Using Dialog As New FolderBrowserDialog

                    Dialog.Description = "Output Folder"
                    Dialog.ShowNewFolderButton = True

                    If Dialog.ShowDialog = DialogResult.OK Then

                        FilFol.Text = Dialog.SelectedPath

                    End If

                End Using

        End Select

        GenSystem.DoEvents()

    End Sub

    Private Sub ImpAll_Click(sender As Object, e As EventArgs) Handles ImpAll.Click

        For Ndx As Integer = 0 To ImpGrd.Rows.Count - 1

            ImpGrd(0, Ndx).Value = True

        Next

    End Sub

    Private Sub ImpNon_Click(sender As Object, e As EventArgs) Handles ImpNon.Click

        For Ndx As Integer = 0 To ImpGrd.Rows.Count - 1

            ImpGrd(0, Ndx).Value = False

        Next

    End Sub

    ''' <summary>
    ''' Saves the whole extracted DatSet in the format picked by extension, compared upper-cased;
    ''' any extension other than .dsz, .xlsx or .xml saves nothing.
    ''' </summary>
    Private Sub ImpSav_Click(sender As Object, e As EventArgs) Handles ImpSav.Click

        Using Dialog As New SaveFileDialog

            Dialog.Filter = "All Supported Formats|*.dsz;*.xlsx;*.xml|Data Set Zip (*.dsz)|*.dsz|Extensible Markup Language (*.xml)|*.xml|Microsoft Excel OpenXML (*.xlsx)|*.xlsx"
            Dialog.Title = "Specify Output File"
            Dialog.FileName = Path.ChangeExtension(DwgFull(ActEdt), ".dsz")

            If Dialog.ShowDialog = DialogResult.OK Then

                Select Case Path.GetExtension(Dialog.FileName).ToUpper

                    Case ".DSZ"

                        GenDataTable.SaveData(DatSet, Dialog.FileName)

                    Case ".XLSX"

                        GenDataTable.SaveXLSx(DatSet, Dialog.FileName, True)

                    Case ".XML"

                        GenDataTable.SaveXML(DatSet, Dialog.FileName)

                End Select

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Applies a chosen coordinate system to the selected grid rows, not the checked ones: column 3
    ''' gets its EPSG number and column 4 the alias, and an empty choice changes nothing.
    ''' </summary>
    Private Sub ImpSys_Click(sender As Object, e As EventArgs) Handles ImpSys.Click

        Dim CardSys As String = SelectSystem("")

        If CardSys.Length > 0 Then

            For Ndx As Integer = 0 To ImpGrd.RowCount - 1

                If ImpGrd.Rows(Ndx).Selected Then

                    ImpGrd(3, Ndx).Value = FindEpsgFromAlias(CardSys)
                    ImpGrd(4, Ndx).Value = CardSys

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Saves the options MainForm_Load restores, then removes TmpFol with everything extracted into
    ''' it, and the helper files unpacked at load.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'Persist Settings

        GenRegistry.RegPutValue("MapWorks", ObjKey, "AttExt", AttExt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AttOvr", AttOvr.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpExt", ImpExt.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpZom", ImpZom.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstPag", TabCon.SelectedTab.Name)

        EchoString(ActEdt, "DS> Removing Temporary Files ... ", False)
        GenSystem.DoEvents()

        If Directory.Exists(TmpFol) Then Directory.Delete(TmpFol, True)

        ' File.Delete does not throw when a file is already gone.
        File.Delete(ExpFil)
        File.Delete(ExpFil & ".config")
        File.Delete(ImpFil)
        File.Delete(ImpFil & ".config")
        File.Delete(WrpFil)
        File.Delete(DllFil)

        EchoString(ActEdt, "DS> Removing Temporary Files ... Done", True)
        GenSystem.DoEvents()

    End Sub

    ''' <summary>
    ''' Restores options, shows the drawing's coordinate system in the title, and unpacks the helper
    ''' files from SupportExec.bin beside the application into the temp folder before either helper
    ''' can run.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        If Not Debugger.IsAttached Then

            Me.Text = "MapWorks " & Me.Text

        End If

        ' Defaults apply when a value was never saved: .jpg attachments, overwrite on, ImpExt on
        ' and ImpZom off.
        AttExt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "AttExt", ".jpg"))
        AttOvr.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AttOvr", True))
        ImpExt.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ImpExt", True))
        ImpZom.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ImpZom", False))

        Dim LstPag As String = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LstPag", "ImpPag"))
        ' The saved tab name is used as a TabPages key, defaulting to the import page.
        TabCon.SelectedTab = TabCon.TabPages(LstPag)

        ' DwgCodeGet runs inside a transaction on the active database, committed once the title is
        ' set.
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            DwgCod = DwgCodeGet()

            If GenStrings.IsValid(DwgCod) Then

                Dim PrjInf As PrjDatRec = SystemDetails(DwgCod)
                Me.Text &= " - " & DisplayDescription(PrjInf)

            Else

                ' With no drawing code, the coordinate column is hidden and ImpSys is disabled.
                ImpGrd.Columns.Item("CrdSys").Visible = False
                ImpSys.Enabled = False

            End If

            Trans.Commit()

        End Using

        GenSystem.DoEvents()

        'Copy Executables

        Dim SrcFil As String = My.Application.Info.DirectoryPath & "\SupportExec.bin"
        ' Each helper and its .config file is extracted under the same file name the path fields
        ' hold, so FormClosing can delete exactly these.
        GenCompression.DecompressFile(SrcFil, Path.GetFileName(ExpFil), Path.GetTempPath)
        GenCompression.DecompressFile(SrcFil, Path.GetFileName(ExpFil & ".config"), Path.GetTempPath)
        GenCompression.DecompressFile(SrcFil, Path.GetFileName(ImpFil), Path.GetTempPath)
        GenCompression.DecompressFile(SrcFil, Path.GetFileName(ImpFil & ".config"), Path.GetTempPath)
        GenCompression.DecompressFile(SrcFil, Path.GetFileName(WrpFil), Path.GetTempPath)
        GenCompression.DecompressFile(SrcFil, Path.GetFileName(DllFil), Path.GetTempPath)

        ' FilFol starts at the drawing's folder, and the attachment folder is that text followed
        ' by Attachments.
        FilFol.Text = DwgPath(ActEdt)
        AttFol.Text = FilFol.Text & "Attachments"

        If Debugger.IsAttached Then

            FilFol.Text = "D:\UserData\Sample_User\20230725 FileGDB Images\Sample Inventory.gdb"

        End If

    End Sub

    ''' <summary>
    ''' Folds checked columns of the MrgSet table into the MrgPrt table by matching key values, then
    ''' drops the MrgSet table from DatSet, _ALLPRJ_, the grid and the merge lists; nothing happens
    ''' when both lists name the same table.
    ''' </summary>
    Private Sub MrgBtn_Click(sender As Object, e As EventArgs) Handles MrgBtn.Click

        If Not MrgPrt.Text.Equals(MrgSet.Text) Then

            'Init

            Dim MrgTxt As String = "DS> Merging [" & MrgSet.Text & "] > [" & MrgPrt.Text & "] ..."

            EchoString(ActEdt, vbCrLf & MrgTxt, False)
            GenSystem.DoEvents()

            Dim PrmTbl As System.Data.DataTable = DatSet.Tables(MrgPrt.Text)
            Dim RelTbl As System.Data.DataTable = DatSet.Tables(MrgSet.Text)

            'Create List Of Nominated Fields

            Dim FldCht As New List(Of String)

            ' Only checked fields are copied; MrgSef_SelectedIndexChanged pre-checks the ones the
            ' primary table lacks.
            For Each CelVal As String In MrgFds.CheckedItems

                FldCht.Add(CelVal)

            Next

            If FldCht.Count > 0 Then

                'Merge Fields

                For Each CelVal As String In FldCht

                    Dim RelCln As System.Data.DataColumn = RelTbl.Columns(CelVal)

                    If Not PrmTbl.Columns.Contains(CelVal) Then

                        ' Missing columns are created with the related column's type and caption;
                        ' existing columns of the same name keep their type, and their values are
                        ' overwritten for matched rows.
                        PrmTbl.Columns.Add(CelVal, RelTbl.Columns(CelVal).DataType).Caption = RelTbl.Columns(CelVal).Caption

                    End If

                Next

                Dim CelPrf As String = MrgPrf.Text
                Dim CelSef As String = MrgSef.Text

                For Each RelRow As DataRow In RelTbl.Rows

                    ' The related key value is matched against the primary key column through a
                    ' DataTable.Select filter.
                    Dim RelVal As Object = RelRow(CelSef)
                    Dim FndRow() As DataRow = Nothing

                    'Find Matching Row In Primary

                    If RelVal.GetType.Name = "Int32" Then

                        ' Integer keys are written bare, for example Code = 42; a key of any type
                        ' other than Int32, Int64 or String leaves FndRow as Nothing, and that row
                        ' is skipped.
                        FndRow = PrmTbl.Select(CelPrf & " = " & RelVal)

                    ElseIf RelVal.GetType.Name = "Int64" Then

                        FndRow = PrmTbl.Select(CelPrf & " = " & RelVal)

                    ElseIf RelVal.GetType.Name = "String" Then

                        ' String keys are quoted with embedded quotes doubled, so O'Neil becomes
                        ' 'O''Neil'.
                        FndRow = PrmTbl.Select(CelPrf & " = '" & RelVal.ToString.Replace("'", "''") & "'")

                    End If

                    'Copy Merged Values

                    If FndRow IsNot Nothing AndAlso FndRow.Length = 1 Then

                        ' Values are copied only when exactly one primary row matched; no match or
                        ' several matches leave the primary untouched for that related row.
                        For Each CelVal As String In FldCht

                            FndRow(0)(CelVal) = RelRow(CelVal)

                        Next

                    End If

                Next

                'Remove Workable Table

                Dim TblNam As String = RelTbl.TableName
                Dim TblPrj As System.Data.DataTable = DatSet.Tables("_ALLPRJ_")
                Dim FndPrj() As DataRow = TblPrj.Select("TblNam = '" & TblNam.Replace("'", "''") & "'")
                ' The related table's index row goes first, then its grid row, found by the LayNam
                ' column, then the table itself; ResetMerge afterwards lists only what remains.
                TblPrj.Rows.Remove(FndPrj(0))

                ImpGrd.Rows.RemoveAt(GenDataGrid.RowFind(ImpGrd, "LayNam", TblNam))

                DatSet.Tables.Remove(TblNam)

                ResetMerge()

            Else

                MsgBox("No Non-Key Columns to Merge !!!", MsgBoxStyle.ApplicationModal, Nothing)

            End If

            'Display

            EchoString(ActEdt, MrgTxt & " Done", False)
            GenSystem.DoEvents()

        End If

    End Sub

    ''' <summary>
    ''' Lists the primary table's columns as key candidates, leaving out names wrapped in
    ''' underscores such as _CRDBEG_, and selects the first.
    ''' </summary>
    Private Sub MrgPrt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MrgPrt.SelectedIndexChanged

        If MrgPrt.SelectedIndex > -1 Then

            MrgPrf.Items.Clear()
            Dim DatTbl As System.Data.DataTable = DatSet.Tables(MrgPrt.Text)

            For Each DatCol As System.Data.DataColumn In DatTbl.Columns

                If Not GenStrings.EncasedIn(DatCol.ColumnName, "_") Then

                    MrgPrf.Items.Add(DatCol.ColumnName)

                End If

            Next

            If MrgPrf.Items.Count > 0 Then MrgPrf.SelectedIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' Lists every other related column as a field to merge, checked when the primary key list does
    ''' not already hold that name; MrgPrf must be filled first for those defaults to be right, and
    ''' changing the primary afterwards does not refresh them.
    ''' </summary>
    Private Sub MrgSef_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MrgSef.SelectedIndexChanged

        MrgFds.Items.Clear()

        For Each StrVal As String In MrgSef.Items

            If Not StrVal.Equals(MrgSef.Text) Then

                MrgFds.Items.Add(StrVal, Not MrgPrf.Items.Contains(StrVal))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Uses the same filtering as the primary side; setting SelectedIndex to 0 after the clear
    ''' raises MrgSef_SelectedIndexChanged, which rebuilds MrgFds.
    ''' </summary>
    Private Sub MrgSet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MrgSet.SelectedIndexChanged

        If MrgSet.SelectedIndex > -1 Then

            MrgSef.Items.Clear()
            Dim DatTbl As System.Data.DataTable = DatSet.Tables(MrgSet.Text)

            For Each DatCol As System.Data.DataColumn In DatTbl.Columns

                If Not GenStrings.EncasedIn(DatCol.ColumnName, "_") Then

                    MrgSef.Items.Add(DatCol.ColumnName)

                End If

            Next

            If MrgSef.Items.Count > 0 Then MrgSef.SelectedIndex = 0

        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' Gathers every DSMW_XDATA key across the given objects, with its values, and lets
    ''' GenDataTable.FieldAnalyze turn them into typed fields. Keys match ignoring case, so Name and
    ''' NAME form one field. It opens each id, so it must run inside an open transaction.
    ''' </summary>
    Private Function ExtendedFields(OidLst As List(Of ObjectId)) As List(Of GenDataTable.DataField)

        Dim ExtAry As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)

        For Each Oid As ObjectId In OidLst

            Dim XDatAry As Dictionary(Of String, String) = SupExtEntity.GetExtended(Oid.GetObject(OpenMode.ForRead), "DSMW_XDATA")

            For Each KvpExt As KeyValuePair(Of String, String) In XDatAry

                If ExtAry.ContainsKey(KvpExt.Key) Then

                    ' The ToUpper lookups reach the same entry because the dictionary compares
                    ' keys without case.
                    Dim ValLst As List(Of String) = ExtAry.Item(KvpExt.Key.ToUpper)
                    ValLst.Add(KvpExt.Value)
                    ExtAry(KvpExt.Key.ToUpper) = ValLst

                Else

                    ' The first value for a key is split on commas into the list; later values are
                    ' appended whole.
                    ExtAry.Add(KvpExt.Key, GenStrings.ToList(KvpExt.Value, ","))

                End If

            Next

        Next

        'Classify Data

        Return GenDataTable.FieldAnalyze(ExtAry)

    End Function

    Private Sub ImpGrd_SelectionChanged(sender As Object, e As EventArgs) Handles ImpGrd.SelectionChanged

    End Sub

    ''' <summary>
    ''' Maps the suffix after the last underscore of a table name to its shape type, for example
    ''' ROADS_PG gives Polygon; an unknown suffix gives ???.
    ''' </summary>
    Private Function OutputType(LayNam As String) As String

        Dim FilNam As String = "???"
        Dim LayTyp As String = LayNam.Substring(LayNam.LastIndexOf("_") + 1)

        Select Case LayTyp

            Case "BI", "CI"

                FilNam = "Point"

            Case "PL"

                FilNam = "Polyline"

            Case "PG"

                FilNam = "Polygon"

            Case "PT"

                FilNam = "Point"

        End Select

        Return FilNam

    End Function

    ''' <summary>
    ''' Clears the five merge controls and lists every table from _ALLPRJ_ in both table lists, so a
    ''' merge can only pick tables still indexed there; _ALLPRJ_ must already exist in DatSet.
    ''' </summary>
    Private Sub ResetMerge()

        MrgPrt.Items.Clear()
        MrgPrf.Items.Clear()

        MrgSet.Items.Clear()
        MrgSef.Items.Clear()

        MrgFds.Items.Clear()

        Dim PrjTbl As System.Data.DataTable = DatSet.Tables("_ALLPRJ_")

        For Each RowPrj As DataRow In PrjTbl.Rows

            Dim TblNam As String = RowPrj("TblNam")

            MrgPrt.Items.Add(TblNam)
            MrgSet.Items.Add(TblNam)

        Next

    End Sub

End Class
