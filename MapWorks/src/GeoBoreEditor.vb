' Edits a borehole stored in the AutoCAD drawing as a block reference, with a header grid of field
' and value pairs and a data grid of strata rows holding code, description, thickness, depth,
' elevation and any extra columns. Loading a picked block fills the header from its extended data,
' the position boxes from its insertion point, and the data grid from GeoBoreSupport.GetBoreData.
' Saving moves that block, or inserts a new one, and writes attributes, extended data and the grid
' table back. PrcOid links load and save, and registry defaults under ObjKey seed a new borehole's
' header fields and columns.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports System.IO
Public Class GeoBoreEditor
    ''' <summary>
    ''' Used with BeginInvoke so SetCellFocus runs after the grid has finished processing CellEnter.
    ''' </summary>
    Private Delegate Sub InvokeDelegate()
    ''' <summary>
    ''' Registry subkey for the saved default layout, and the help topic key passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "GeoBorEdt"
    ''' <summary>
    ''' Block being edited. Load and save set it, and BorNew clears it; while it is null the next
    ''' save inserts a new block instead of moving one.
    ''' </summary>
    Private PrcOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' Loaded once in MainForm_Load; while it is Nothing, code lookups in CellValidated are
    ''' skipped.
    ''' </summary>
    Private StrTbl As DataTable = Nothing ' Strata Code Table Contents
    Private Sub BorCal_Click(sender As Object,
                             e As EventArgs) Handles BorCal.Click
        ' Recalculates from the first row, starting from the collar elevation in BorCol.
        GridRecalc()
    End Sub
    Private Sub BorGrd_CellEnter(sender As Object,
                                 e As DataGridViewCellEventArgs) Handles BorGrd.CellEnter
        ' Read-only cells are skipped by moving focus one column right. The move is deferred
        ' because setting CurrentCell inside CellEnter is a reentrant call that the DataGridView
        ' rejects.
        If BorGrd.CurrentCell.ReadOnly Then BeginInvoke(New InvokeDelegate(AddressOf SetCellFocus))
    End Sub
    Private Sub BorGrd_CellValidated(sender As Object,
                                     e As DataGridViewCellEventArgs) Handles BorGrd.CellValidated
        ' When Code is entered find matching Description
        If e.ColumnIndex = 0 Then
            If Not StrTbl Is Nothing Then
                Dim StrCod As String = CType(BorGrd.Item(0, e.RowIndex).Value, String)
                ' Single quotes are doubled so that a code containing an apostrophe still forms a
                ' valid filter literal.
                Dim StrAry As DataRow() = StrTbl.Select("Code = '" & Replace(StrCod, "'", "''") & "'")
                ' Description is filled only on exactly one match, so unknown or ambiguous codes
                ' leave column 1 unchanged.
                If StrAry.Length = 1 Then
                    BorGrd.Item(1, e.RowIndex).Value = StrAry(0)("Strata")
                End If
            End If
        ElseIf e.ColumnIndex = 2 Then
            ' A thickness edit recalculates from this row down, because rows above keep their
            ' depth and elevation.
            GridRecalc(e.RowIndex)
        End If
    End Sub
    Private Sub BorGrd_KeyDown(sender As Object,
                               e As KeyEventArgs) Handles BorGrd.KeyDown
        ' Ctrl+Enter jumps to the code column of the next row; it is ignored on the last row so
        ' the row index stays in range.
        If e.Control AndAlso e.KeyCode = Keys.Enter AndAlso BorGrd.CurrentCell.RowIndex < BorGrd.RowCount - 1 Then BorGrd.CurrentCell = BorGrd.Item(0, BorGrd.CurrentCell.RowIndex + 1)
    End Sub
    Private Sub BorLod_Click(sender As Object,
                             e As EventArgs) Handles BorLod.Click
        ' Form is hidden while the user picks in the drawing, and is shown again at the end
        ' whether or not the pick succeeded.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim PntOpt As New PromptEntityOptions(vbLf & "DS> Select Borehole:")
        PntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' Only block references are accepted, with an exact class match.
        PntOpt.AddAllowedClass(GetType(BlockReference), True)
        Dim BorOid As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PntOpt)
        If BorOid.Status = PromptStatus.OK Then
            ' Cleared only after a successful pick, so cancelling keeps the current header rows.
            HdrGrd.Rows.Clear()
            Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim BlkRef As BlockReference = BorOid.ObjectId.GetObject(OpenMode.ForRead)
                ' Extended data under the GeoBoreSupport application name; a block without it
                ' leaves the header empty but still loads position and data.
                Dim XdtBuf As ResultBuffer = BlkRef.GetXDataForApplication(GeoBoreSupport.GeoDatNam)
                If Not XdtBuf Is Nothing Then
                    For Each TypVal As TypedValue In XdtBuf
                        If TypVal.TypeCode = CInt(DxfCode.ExtendedDataAsciiString) Then
                            ' The NAME entry holds the borehole name after its last separator;
                            ' COLLAR is the collar box's, written again on save; every other
                            ' string entry is a header field and value pair.
                            If TypVal.Value.ToString.ToUpper.StartsWith("NAME") Then
                                BorNam.Text = GenStrings.SplitLast(TypVal.Value.ToString, "¦")
                            ElseIf Not TypVal.Value.ToString.ToUpper.StartsWith("COLLAR") Then
                                ' First part of the entry is shown as the field name and the
                                ' second as its value.
                                Dim XdtAry As New List(Of String)(TypVal.Value.ToString.Split("¦", StringSplitOptions.None))
                                HdrGrd.Rows.Add({XdtAry(0), XdtAry(1)})                   ' Header Grid
                            End If
                        End If
                    Next
                End If
                ' Northing comes from Y, easting from X and collar from Z, matching how
                ' BorSav_Click builds the insertion point.
                BorNor.Text = BlkRef.Position.Y.ToString("F6")
                BorEas.Text = BlkRef.Position.X.ToString("F6")
                BorCol.Text = BlkRef.Position.Z.ToString("F6")
                ' SetColumnTags runs after the fill so the loaded columns get their types, number
                ' formats and read-only state.
                GenDataGrid.GridFromTable(BorGrd, GeoBoreSupport.GetBoreData(BorOid.ObjectId))
                SetColumnTags()
                ' Set only after a successful load, so the next save updates this block.
                PrcOid = BorOid.ObjectId
                Tr.Commit()
                BorGrd.Focus()
            End Using
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub
    Private Sub BorNew_Click(sender As Object,
                             e As EventArgs) Handles BorNew.Click
        ' Clearing PrcOid makes the next save insert a new block rather than move the last one
        ' loaded.
        PrcOid = ObjectId.Null
        BorNam.Text = "" : BorNor.Text = "" : BorEas.Text = "" : BorCol.Text = ""
        HdrGrd.Rows.Clear()                                                             ' Clear Header Grid
        ' Header field names saved by DefSet_Click, joined by ¦; each becomes a row with an empty
        ' value.
        Dim HdrSaved As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "HdrSet", "")
        If HdrSaved.Length > 0 Then
            Dim HdrAry As New List(Of String)(HdrSaved.Split("¦", StringSplitOptions.None))
            For Each HdrTxt As String In HdrAry
                HdrGrd.Rows.Add({HdrTxt, ""})
            Next
        End If
        ' ColCnt and the numbered ColNNN entries are written by DefSet_Click. Each entry holds
        ' "name,type", so with Cnt = 3 the key is Col003, and a value such as Thick,Double adds
        ' column Thick of type Double.
        Dim ColCnt As Integer = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColCnt", 0)
        If ColCnt > 0 Then                                                              ' Borehole Data Grid
            Dim BorDic As New Dictionary(Of String, String)
            For Cnt As Integer = 1 To ColCnt
                Dim ColNam As String = "Col" & Format(Cnt, "000")
                Dim ColHdr As String = GenRegistry.RegGetValue("MapWorks", ObjKey, ColNam, "")
                Dim ColAry As New List(Of String)(ColHdr.Split(",", StringSplitOptions.None))
                BorDic.Add(ColAry(0), ColAry(1))
            Next
            GenDataGrid.FillFromData(BorGrd, GeoBoreSupport.NewBoreFields(BorDic))
        Else
            ' Without a saved layout the grid takes GeoBoreSupport's default empty layout.
            GenDataGrid.FillFromData(BorGrd, GeoBoreSupport.NewBoreEmpty)
        End If
        ' Tags are reapplied so the new columns get types, formats and read-only state.
        SetColumnTags()
    End Sub
    Private Sub BorPrt_Click(sender As Object,
                             e As EventArgs) Handles BorPrt.Click
        Dim HtmStr As String = ""                                                       ' Build Html Content
        HtmStr &= "<font face= 'Arial' size='2'>"                                          ' Header Grid
        ' Row headers are hidden only during the export and restored after it.
        HdrGrd.RowHeadersVisible = False
        ' Name and position live in text boxes, so they are added as four temporary rows at the
        ' top of the header grid for the export.
        HdrGrd.Rows.Insert(0, {"Name", BorNam.Text})                                    ' Name, North, East and Collar Are Kept Separate
        HdrGrd.Rows.Insert(1, {"North", BorNor.Text})
        HdrGrd.Rows.Insert(2, {"East", BorEas.Text})
        HdrGrd.Rows.Insert(3, {"Collar", BorCol.Text})
        HtmStr &= GenDataGrid.GridToHtml(HdrGrd, "", 0, Nothing)
        ' Removes exactly the four inserted rows, always from index 0, restoring the user's header
        ' rows.
        For Cnt As Integer = 0 To 3
            HdrGrd.Rows.RemoveAt(0)
        Next
        HdrGrd.RowHeadersVisible = True
        HtmStr &= "<br>"
        BorGrd.RowHeadersVisible = False                                                ' Borehole Grid
        HtmStr &= GenDataGrid.GridToHtml(BorGrd, "", 0, Nothing)
        BorGrd.RowHeadersVisible = True
        HtmStr &= "</font>"
        ' Report is written to report.htm in the temp folder, replaced on each print, then opened
        ' with FileLaunch.
        Dim RepNam As String = System.IO.Path.GetTempPath & "\report.htm"
        System.IO.File.WriteAllText(RepNam, HtmStr)
        GenSystem.FileLaunch(RepNam)
        GenSystem.DoEvents()
    End Sub
    Private Sub BorSav_Click(sender As Object,
                             e As EventArgs) Handles BorSav.Click
        ' Name is required because it becomes both the NAME attribute and the NAME extended data
        ' entry.
        If BorNam.Text.Length > 0 Then
            Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                Dim MdlSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                Dim BorRef As BlockReference = Nothing
                ' Text boxes map X to easting, Y to northing and Z to collar, the reverse of the
                ' mapping in BorLod_Click.
                Dim InsPnt As Point3d = New Point3d(GenStrings.ToDouble(BorEas.Text), GenStrings.ToDouble(BorNor.Text), GenStrings.ToDouble(BorCol.Text))
                ' Existing block is moved to the new point. Otherwise the MapDefault block is
                ' inserted at its scale on layer BorLay, and PrcOid takes the new id so repeat
                ' saves update it.
                If PrcOid.IsValid Then
                    BorRef = PrcOid.GetObject(OpenMode.ForWrite)
                    SupExtBlockRef.MoveTo(BorRef, InsPnt)
                Else
                    Dim BlkNam As String = MapDefault.GeoBorBlk
                    Dim BorBtr As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, BlkNam, OpenMode.ForRead)
                    BorRef = SupExtBlockRec.AddInsert(MdlSpc, BorBtr, InsPnt, MapDefault.GeoBorScl, 0, Nothing)
                    BorRef.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, "BorLay", -1)
                    PrcOid = BorRef.ObjectId
                End If
                ' NORTH and EAST header fields still go into extended data, but are kept out of
                ' the attribute set.
                Dim ColNam As New List(Of String)({"NORTH", "EAST"})                    ' Do Not Store These Field Names as Attributes
                Dim DxfCod As New List(Of Integer)
                Dim DxfVal As New List(Of Object)
                ' Group code 1001 opens the extended data with the application name; each
                ' following string is one "field¦value" entry, the format BorLod_Click parses.
                DxfCod.Add(1001) : DxfVal.Add(GeoBoreSupport.GeoDatNam)                   ' XDATA
                DxfCod.Add(CInt(DxfCode.ExtendedDataAsciiString)) : DxfVal.Add("NAME¦" & BorNam.Text)
                Dim AttDic As New Dictionary(Of String, String)                         ' Attributes
                AttDic.Add("NAME", BorNam.Text)
                ' Collar is rounded to two decimals, so 101.456 is stored as 101.46. Load ignores
                ' this entry and reads Z from the position instead.
                AttDic.Add("COLLAR", GenStrings.ToDouble(BorCol.Text).ToString("0.00"))
                DxfCod.Add(CInt(DxfCode.ExtendedDataAsciiString)) : DxfVal.Add("COLLAR¦" & AttDic("COLLAR"))
                ' RowCount - 2 skips the grid's blank new-row placeholder. Attribute keys are
                ' upper-cased, so a header Date is stored as DATE.
                For Row As Integer = 0 To HdrGrd.RowCount - 2
                    Dim ColHdr As String = CType(HdrGrd.Item(0, Row).Value, String)
                    Dim ColVal As String = CType(HdrGrd.Item(1, Row).Value, String)
                    DxfCod.Add(CInt(DxfCode.ExtendedDataAsciiString))
                    DxfVal.Add(ColHdr & "¦" & ColVal)
                    If Not ColNam.Contains(ColHdr.ToUpper) Then AttDic.Add(ColHdr.ToUpper(), ColVal)
                Next
                SupExtBlockRef.SetAttributes(BorRef, AttDic)                            ' BorRef Attributes
                SupExtEntity.XdataSet(BorRef, DxfCod.ToArray, DxfVal.ToArray)
                ' Data grid is copied to a table named BoreHole and stored against the block
                ' through SetBoreData.
                Dim BorTbl As New DataTable                                             ' Datatable to BoreHole Drawing Object
                BorTbl.TableName = "BoreHole"
                GenDataTable.LoadGrid(BorTbl, BorGrd)
                GeoBoreSupport.SetBoreData(PrcOid, BorTbl)
                ' Block edits, attributes, extended data and borehole data all commit together; an
                ' exception before this line keeps the drawing unchanged.
                Tr.Commit()
            End Using
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Borehole " & BorNam.Text & " Saved At " & Now.ToString, True)
        Else
            MsgBox("Borehole Name is Blank!", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub
    Private Sub ClpCpy_Click(sender As Object,
                             e As EventArgs) Handles ClpCpy.Click
        GenDataGrid.Copy(BorGrd)
    End Sub
    Private Sub ClpCut_Click(sender As Object,
                             e As EventArgs) Handles ClpCut.Click
        GenDataGrid.Cut(BorGrd)
    End Sub
    Private Sub ClpPst_Click(sender As Object,
                             e As EventArgs) Handles ClpPst.Click
        GenDataGrid.Paste(BorGrd)
    End Sub
    Private Sub ColAdd_Click(sender As Object,
                             e As EventArgs) Handles ColAdd.Click
        ' InputBox returns an empty string on cancel, which exits here.
        Dim ColNam As String = InputBox("Column Name:", Text)
        If ColNam.Length = 0 Then Exit Sub
        ' Names are checked against existing columns, so duplicates are rejected.
        If Not BorGrd.Columns.Contains(ColNam) Then
            Dim NewCol As New DataGridViewTextBoxColumn
            NewCol.Name = ColNam
            NewCol.SortMode = DataGridViewColumnSortMode.NotSortable
            BorGrd.Columns.Add(NewCol)
        Else
            MsgBox("Column Already Exists", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub
    Private Sub ColDel_Click(sender As Object,
                             e As EventArgs) Handles ColDel.Click
        ' Core columns are protected, compared in upper case so Thick and THICK match alike.
        Dim ColPro As New List(Of String)({"CODE", "THICK", "STRATA", "DEPTH", "ELEVATION"})
        Dim ColNam As String = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex).Name
        If Not ColPro.Contains(ColNam.ToUpper) Then
            BorGrd.Columns.Remove(ColNam)
        Else
            MsgBox("Cannot Delete This Column", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub
    Private Sub ColIns_Click(sender As Object,
                             e As EventArgs) Handles ColIns.Click
        ' Inserting is allowed only at column index 7 or beyond, so the leading columns keep their
        ' positions; the new column takes the current index and pushes the current column right.
        If BorGrd.CurrentCell.ColumnIndex >= 7 Then
            Dim ColNam As String = InputBox("Column Name:", Text)
            If ColNam.Length = 0 Then Exit Sub
            If Not BorGrd.Columns.Contains(ColNam) Then
                Dim NewCol As New DataGridViewTextBoxColumn
                NewCol.Name = ColNam
                NewCol.SortMode = DataGridViewColumnSortMode.NotSortable
                BorGrd.Columns.Insert(BorGrd.CurrentCell.ColumnIndex, NewCol)
            Else
                MsgBox("Column Already Exists", MsgBoxStyle.Exclamation, Text)
            End If
        Else
            MsgBox("Cannot Insert Column Here", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub
    Private Sub ColLft_Click(sender As Object,
                             e As EventArgs) Handles ColLft.Click
        ' Moves the current column one place left by cloning it. The clone gets a temporary
        ' DateTimeKey name so it can sit beside the original, is inserted one place before it, and
        ' gets every row's value. The current cell is moved onto the clone before the original is
        ' removed, then the clone takes the original name. From index 9 the clone goes to 8 and
        ' the original shifts to 10, so the current cell becomes 10 - 2 = 8.
        If BorGrd.CurrentCell.ColumnIndex > 7 Then
            Dim OldCol As DataGridViewColumn = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex)
            Dim NewCol As DataGridViewColumn = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex).Clone
            NewCol.Name = GenDateTime.DateTimeKey(Nothing)
            NewCol.SortMode = DataGridViewColumnSortMode.NotSortable
            BorGrd.Columns.Insert(BorGrd.CurrentCell.ColumnIndex - 1, NewCol)
            For Row As Integer = 0 To BorGrd.RowCount - 1
                BorGrd.Item(NewCol.Index, Row).Value = BorGrd.Item(OldCol.Index, Row).Value
            Next
            BorGrd.CurrentCell = BorGrd.Item(BorGrd.CurrentCell.ColumnIndex - 2, BorGrd.CurrentCell.RowIndex)
            BorGrd.Columns.Remove(OldCol)
            NewCol.Name = OldCol.Name
        End If
    End Sub
    Private Sub ColRgt_Click(sender As Object,
                             e As EventArgs) Handles ColRgt.Click
        ' Moves right by the same cloning steps. The upper bound keeps a right neighbour. From
        ' index 8 the clone is inserted at 10 and made current, and removing the original at 8
        ' leaves the clone at 9.
        If BorGrd.CurrentCell.ColumnIndex >= 7 AndAlso BorGrd.CurrentCell.ColumnIndex < BorGrd.ColumnCount - 1 Then
            Dim OldCol As DataGridViewColumn = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex)
            Dim NewCol As DataGridViewColumn = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex).Clone
            NewCol.Name = GenDateTime.DateTimeKey(Nothing)
            NewCol.SortMode = DataGridViewColumnSortMode.NotSortable
            BorGrd.Columns.Insert(BorGrd.CurrentCell.ColumnIndex + 2, NewCol)
            For Row As Integer = 0 To BorGrd.RowCount - 1
                BorGrd.Item(NewCol.Index, Row).Value = BorGrd.Item(OldCol.Index, Row).Value
            Next
            BorGrd.CurrentCell = BorGrd.Item(BorGrd.CurrentCell.ColumnIndex + 2, BorGrd.CurrentCell.RowIndex)
            BorGrd.Columns.Remove(OldCol)
            NewCol.Name = OldCol.Name
        End If
    End Sub
    Private Sub DefSet_Click(sender As Object,
                             e As EventArgs) Handles DefSet.Click
        Dim Answer As MsgBoxResult = MsgBox("Set Current Layout As Default",
                                            MsgBoxStyle.YesNo, "Borehole Editor Defaults")
        If Answer = MsgBoxResult.Yes Then
            Dim HdrAry As String = "" : Dim ColCnt As Integer                              ' Save Header Fields in Registry
            ' Header names are joined by ¦ and the new-row placeholder is skipped, so Date and
            ' Driller become Date¦Driller.
            For Row As Integer = 0 To HdrGrd.RowCount - 2
                HdrAry &= IIf(HdrAry.Length > 0, "¦", "") & HdrGrd.Item(0, Row).Value
            Next
            GenRegistry.RegPutValue("MapWorks", ObjKey, "HdrSet", HdrAry)
            ' Numbering starts at 1 to match the 1 To ColCnt loop in BorNew_Click.
            ColCnt = 1
            GenRegistry.RegPutValue("MapWorks", ObjKey, "ColCnt", BorGrd.ColumnCount.ToString)
            For Each TmpCol As DataGridViewColumn In BorGrd.Columns                        ' Save Boreholedata Columns in Registry
                Dim ColNam As String = "Col" & Format(ColCnt, "000")
                Dim ColHdr As String = ""
                ' Each column is saved as "name,tag", with String used when the column has no tag,
                ' so BorNew_Click can split it at the comma.
                If Not TmpCol.Tag Is Nothing AndAlso TmpCol.Tag.ToString.Length > 0 Then ColHdr = TmpCol.Name & "," & TmpCol.Tag
                If ColHdr = "" Then ColHdr = TmpCol.Name & "," & "String"
                GenRegistry.RegPutValue("MapWorks", ObjKey, ColNam, ColHdr)
                ColCnt += 1
            Next
        End If
    End Sub
    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object,
                                                    e As EventArgs) Handles HdrGrd.CurrentCellDirtyStateChanged
        ' Commits each header edit at once, so the value is already in the cell when save, print
        ' or DefSet read it.
        If HdrGrd.IsCurrentCellDirty Then HdrGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub
    Private Sub MainForm_KeyDown(sender As Object,
                                 e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form from any control, because KeyPreview is set in MainForm_Load.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
    Private Sub MainForm_Load(sender As Object,
                              e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' "MapWorks" prefix is added to the title only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If
        ' Strata table is loaded before BorNew_Click so code lookups work from the first row
        ' entered.
        StrTbl = GeoBoreSupport.StrataTableGet(MapDefault.GeoCstFil)
        ' Starts the form with the default header fields and columns.
        BorNew_Click(Nothing, Nothing)          ' Drop Through To BorNew Routine
        KeyPreview = True
    End Sub
    Private Sub MainForm_Shown(sender As Object,
                               e As EventArgs) Handles Me.Shown
        ' When CoreBlockCheck returns True, the block definition was added and the user is told
        ' the drawing changed.
        If GeoBoreSupport.CoreBlockCheck Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Borehole Block [" & MapDefault.GeoBorBlk & "] Defined ... Drawing Modification Occurred.", True)
        End If
    End Sub
    Private Sub PntPik_Click(sender As Object,
                             e As EventArgs) Handles PntPik.Click
        ' Only plan position is picked; the collar box is left unchanged, and the values are shown
        ' to four decimals.
        Dim PntOpt As New PromptPointOptions(vbCrLf & "DS> Point Location:")
        Dim PntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
        If PntRes.Status = PromptStatus.OK Then
            Dim SelPnt As Point3d = PntRes.Value
            BorNor.Text = Format(SelPnt.Y, "0.0000")
            BorEas.Text = Format(SelPnt.X, "0.0000")
        End If
    End Sub
    Private Sub RowAdd_Click(sender As Object,
                             e As EventArgs) Handles RowAdd.Click
        GenDataGrid.RowAdd(BorGrd)
    End Sub
    Private Sub RowDel_Click(sender As Object,
                             e As EventArgs) Handles RowDel.Click
        GenDataGrid.RowDelete(BorGrd)
    End Sub
    Private Sub RowIns_Click(sender As Object,
                             e As EventArgs) Handles RowIns.Click
        GenDataGrid.RowInsert(BorGrd)
    End Sub
    Private Sub SetColumnTags()
        ' These columns are filled by code rather than typed: description from the strata lookup,
        ' and depth and elevation from GridRecalc.
        Dim ColHid As New List(Of String)({"DESCRIPTION", "DEPTH", "ELEVATION"})
        For Each BorCol As DataGridViewColumn In BorGrd.Columns                         ' Need Tags To Edit Grid
            Dim ColNam As String = BorCol.Name.ToUpper
            Select Case ColNam
                Case "CODE" : BorCol.Tag = "String"
                Case "DESCRIPTION" : BorCol.Tag = "String"
                ' Numeric columns are tagged Double and shown right-aligned with two decimals; BTU
                ' is tagged Long with no number format. Columns not listed keep their existing
                ' tag.
                Case "THICK", "DEPTH", "ELEVATION", "MOIST", "ASH", "SULFUR"
                    BorCol.Tag = "Double" : BorCol.DefaultCellStyle.Format = "N2"
                    BorCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "BTU" : BorCol.Tag = "Long" : BorCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
            If ColHid.Contains(BorCol.Name.ToUpper) Then BorCol.ReadOnly = True         ' Column Tags Set BorGrd Column Colors
            BorCol.SortMode = DataGridViewColumnSortMode.NotSortable                    ' Column Sort Too Complicated
        Next
    End Sub
    Private Sub ShoHlp_Click(sender As Object,
                             e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub
    ''' <summary>
    ''' Depth and elevation accumulate down the rows from the thickness in column 2. With collar 100
    ''' and thicknesses 2 and 3, row 0 gets depth 2 and elevation 98, and row 1 gets depth 5 and
    ''' elevation 95. A BegRow above 0 continues from the previous row's depth and elevation, so
    ''' rows above must already be calculated.
    ''' </summary>
    Private Sub GridRecalc(Optional BegRow As Integer = 0)
        ' Wait cursor is set and events are pumped so the cursor repaints before the loop runs.
        Me.Cursor = Cursors.WaitCursor
        GenSystem.DoEvents()
        Dim PntFrm As Double = 0
        If BegRow > 0 Then PntFrm = CDbl(BorGrd.Item(3, BegRow - 1).Value)              ' Fix Top-First First Row
        Dim LocFrm As Double = GenStrings.ToDouble(BorCol.Text)
        If BegRow > 0 Then LocFrm = CDbl(BorGrd.Item(4, BegRow - 1).Value)
        ' RowCount - 2 skips the blank new-row placeholder.
        For Row As Integer = BegRow To BorGrd.RowCount - 2                              ' Skip New Row
            Dim Thicky As Object = BorGrd.Item(2, Row).Value
            BorGrd.Item(3, Row).Value = PntFrm + Thicky                                 ' Top-First Depth
            BorGrd.Item(4, Row).Value = LocFrm - Thicky                                 ' Top-First Elevation
            PntFrm += Thicky : LocFrm -= Thicky
        Next
        Me.Cursor = Cursors.Default
        GenSystem.DoEvents()
    End Sub
    ''' <summary>
    ''' Moves the current cell one column right; it is reached only through BeginInvoke from
    ''' CellEnter on a read-only cell.
    ''' </summary>
    Private Sub SetCellFocus()
        Dim ColNdx As Integer = BorGrd.CurrentCellAddress.X
        Dim RowNdx As Integer = BorGrd.CurrentCellAddress.Y
        BorGrd.CurrentCell = BorGrd.Rows(RowNdx).Cells(ColNdx + 1)
    End Sub
End Class
