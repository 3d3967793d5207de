' Imports boreholes into model space as attributed block references, with their strata logs
' attached. The source depends on the selected tab: CorePro hole files, a pair of CSV header and
' geology files, an AGS text project, or a gINT database. Each importer reads its source into
' DataTables or a dictionary. Then, inside one transaction, it inserts the borehole block at
' (east, north, collar), puts it on the borehole layer, writes key¦value XData under the
' application name and links a strata table through SetBoreData. Strata depth and elevation are
' summed downward from the collar, one layer thickness at a time. The last used tab is saved to
' the registry on close and restored on load.
Imports System.IO
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports MapWorks.MapDefault
Imports MapWorks.SupExtBlockRec
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtEditor
Imports MapWorks.SupExtEntity
''' <summary>
''' Dialog with one tab page per import source; the shared Accept button runs the importer for the
''' visible page and closes the dialog only when that importer reports success.
''' </summary>
Public Class GeoBoreImport

    ''' <summary>
    ''' Registry key and help topic shared by FormClosing, Load and the help button, so the saved
    ''' tab name round-trips between sessions.
    ''' </summary>
    Private ObjKey As String = "GeoBorImp"


    ''' <summary>
    ''' Code-to-strata lookup loaded by GinAccept when the .cst path exists; it is a form field, so
    ''' a table loaded once is still used by a later gINT import even after the path is cleared.
    ''' </summary>
    Private StrTbl As DataTable = Nothing

    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        Dim HolRes As Boolean = False
        ' The tab page Name picks the importer; a page with any other name leaves HolRes False and
        ' the dialog stays open.
        Select Case Me.TabCon.SelectedTab.Name
            Case "ImpAgs" : HolRes = AgsAccept()
            Case "ImpAsc" : HolRes = AscAccept()
            Case "ImpGin" : HolRes = GinAccept()
            Case "ImpHol" : HolRes = HolAccept()
        End Select
        ' A False result (empty grid, blank path, unset field names) keeps the form open so the
        ' user can correct the input.
        If HolRes Then Me.Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The page is stored by its Name, and Load looks it up by that same string, so the saved
        ' value must match a tab page Name to be restored.
        RegPutValue("MapWorks", ObjKey, "LstPag", Me.TabCon.SelectedTab.Name)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' The product prefix is added to the title only when running outside the debugger.
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' Falls back to the CorePro hole tab when no page has been stored yet.
        Dim KeyPag As String = CType(RegGetValue("MapWorks", ObjKey, "LstPag", "ImpHol"), String)
        Me.TabCon.SelectedTab = Me.TabCon.TabPages(KeyPag)
    End Sub
    Private Sub MainForm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' CoreBlockCheck returning True is reported as the borehole block having been defined in
        ' the drawing.
        If CoreBlockCheck() Then
            EchoString(ActEdt, "Borehole Block [" & GeoBorBlk & "] Defined ... Drawing Modification Occurred.", True)
        End If
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Imports each CorePro file listed in the grid. It returns True whenever the grid has at least
    ''' one row, even if every file fails to read. An empty grid gives a warning and False.
    ''' </summary>
    Private Function HolAccept() As Boolean
        Dim RetVal As Boolean = False

        If HolGrd.RowCount > 0 Then
            ' The progress total is the grid row count, and the bar is bumped for every row
            ' whether or not its file was read.
            ProgressInit(ActEdt, "Importing: ", HolGrd.RowCount)

            Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                ' Model space and the block record are opened for write once and reused for every
                ' insert, all under the single transaction committed after the last row.
                Dim BorRec As BlockTableRecord = BlockRecByName(ActDbs, GeoBorBlk, OpenMode.ForWrite)

                For Ix As Integer = 0 To HolGrd.RowCount - 1
                    Dim BorTbl As New DataTable
                    ' Case-insensitive keys mean two header entries differing only in case cannot
                    ' both be present, so the upper-cased keys added to Attrs below cannot
                    ' collide.
                    Dim BorDat As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    ' Column 1 holds the folder with a trailing backslash and column 0 the file
                    ' name, so concatenation gives the full path. CoreProRead fills the header
                    ' dictionary and the strata table. A False result skips the insert and leaves
                    ' that row's status cell unchanged.
                    If CoreProRead(HolGrd.Item(1, Ix).Value & HolGrd.Item(0, Ix).Value, BorDat, BorTbl) Then
                        Dim XdIds As New List(Of Integer)
                        Dim XdVal As New List(Of Object)
                        ' Group code 1001 opens the XData with the application name; each
                        ' following 1000 entry is one string of the form key¦value.
                        XdIds.Add(1001)
                        XdVal.Add(GeoDatNam)

                        Dim Attrs As New Dictionary(Of String, String)
                        ' Only keys exactly equal to NORTH or EAST are kept out of the attributes
                        ' and XData. COLLAR stays an attribute, and a key such as NORTHING is both
                        ' read as a coordinate and kept as an attribute.
                        Dim Reject As New List(Of String)(New String() _
                            {"NORTH", "EAST"})

                        Dim BorNor As Double, BorEas As Double, BorCol As Double
                        For Each BorKvp As KeyValuePair(Of String, String) In BorDat
                            ' Coordinates are matched by prefix, so when several keys share a
                            ' prefix the last one enumerated wins; a missing key leaves the value
                            ' at 0.
                            If BorKvp.Key.ToUpper.StartsWith("NORTH") Then BorNor = ToDouble(BorKvp.Value)
                            If BorKvp.Key.ToUpper.StartsWith("EAST") Then BorEas = ToDouble(BorKvp.Value)
                            If BorKvp.Key.ToUpper.StartsWith("COLLAR") Then BorCol = ToDouble(BorKvp.Value)

                            If Not Reject.Contains(BorKvp.Key.ToUpper) Then
                                XdIds.Add(1000)
                                XdVal.Add(BorKvp.Key & "¦" & BorKvp.Value)
                                Attrs.Add(BorKvp.Key.ToUpper, BorKvp.Value)
                            End If
                        Next

                        ' X is easting, Y northing and Z the collar elevation, so the block sits
                        ' at the real collar height.
                        Dim BorLoc As New Point3d(BorEas, BorNor, BorCol)
                        Dim BorIns As BlockReference = ModSpc.AddInsert(BorRec, BorLoc, GeoBorScl, 0, Attrs)
                        BorIns.LayerId = LayerAdd(ActDbs, GeoBorLay, -1)

                        ' XData is attached to the new reference only after the insert, and the
                        ' strata table is then linked to that reference's ObjectId.
                        XdataSet(BorIns, XdIds.ToArray, XdVal.ToArray)
                        SetBoreData(BorIns.ObjectId, BorTbl)

                        ' Column 2 of the grid is the per-file status, written only when the read
                        ' succeeded.
                        HolGrd.Item(2, Ix).Value = "Borehole Imported Successfully"
                    End If
                    ProgressBump(ActEdt)
                Next
                ' Nothing is committed until every row is processed; if an exception leaves the
                ' Using block before this line, the transaction is disposed uncommitted and no
                ' inserts from this run are kept.
                Tr.Commit()
            End Using
            ProgressStop(ActEdt)
            ActEdt.UpdateScreen()
            RetVal = True
        Else
            MsgBox("Nothing To Do!", MsgBoxStyle.Exclamation, Me.Text)
        End If

        Return RetVal
    End Function

    Private Sub HolAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HolAdd.Click
        ' Appends one grid row per selected file, storing name and folder separately; existing
        ' rows are kept, so the same file can be listed more than once.
        Using FS = New OpenFileDialog
            FS.Filter = "CorePro Drillhole Files (*.hol)|*.hol"
            FS.Title = "Select Hole Files"
            FS.Multiselect = True
            If FS.ShowDialog = Windows.Forms.DialogResult.OK Then
                For Each HolFil As String In FS.FileNames
                    Dim HolNam As String = System.IO.Path.GetFileName(HolFil)
                    ' The trailing backslash lets HolAccept rebuild the path by plain
                    ' concatenation of the two columns.
                    Dim FolPth As String = System.IO.Path.GetDirectoryName(HolFil) & "\"
                    HolGrd.Rows.Add(New String() {HolNam, FolPth})
                Next
            End If
        End Using
    End Sub

    Private Sub HolNew_Click(sender As Object, e As System.EventArgs) Handles HolNew.Click
        ' Empties the file list so a new batch can be assembled.
        HolGrd.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Inserts one borehole per row of the header CSV and attaches the rows of the geology CSV with
    ''' the same id, using the column names chosen in the combo boxes. It always returns True.
    ''' </summary>
    Private Function AscAccept() As Boolean
        ' Header columns mapped to id, northing, easting and elevation are left out of the extra
        ' attributes, because they are already stored as NAME, COLLAR and the insertion point.
        Dim Reject As New List(Of String)
        Reject.Add(AscIds.Text)
        Reject.Add(AscNor.Text)
        Reject.Add(AscEas.Text)
        Reject.Add(AscElv.Text)

        Dim BorHdr As New DataTable
        LoadCSV(BorHdr, AscHdr.Text)
        Dim BorGeo As New DataTable
        LoadCSV(BorGeo, AscGeo.Text)

        ProgressInit(ActEdt, "Importing: ", BorHdr.Rows.Count)

        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim BorRec As BlockTableRecord = BlockRecByName(ActDbs, GeoBorBlk, OpenMode.ForWrite)

            For Each BorRow As DataRow In BorHdr.Rows
                ' CStr and CDbl convert cells directly, so a blank or non-numeric coordinate cell
                ' raises an exception here rather than becoming zero.
                Dim BorId As String = CStr(BorRow(AscIds.Text))
                Dim BorNor As Double = CDbl(BorRow(AscNor.Text))
                Dim BorEas As Double = CDbl(BorRow(AscEas.Text))
                Dim BorCol As Double = CDbl(BorRow(AscElv.Text))

                Dim Attrs As New Dictionary(Of String, String)
                Attrs.Add("NAME", BorId)
                ' Two-decimal formatting, e.g. 12.347 is stored as 12.35.
                Attrs.Add("COLLAR", BorCol.ToString("F2"))

                ' Every other header column becomes an attribute keyed by its column name exactly
                ' as it appears in the file.
                For Index As Integer = 0 To BorHdr.Columns.Count - 1
                    Dim ColNam As String = BorHdr.Columns(Index).ColumnName
                    Dim ColVal As String = CStr(BorRow(ColNam))
                    If Not Reject.Contains(ColNam) Then Attrs.Add(ColNam, ColVal)
                Next

                Dim XdIds As New List(Of Integer)
                Dim XdVal As New List(Of Object)
                XdIds.Add(1001)
                XdVal.Add(GeoDatNam)
                ' XData mirrors every attribute, NAME and COLLAR included, as key¦value strings
                ' under the application name.
                For Each BorAtr As KeyValuePair(Of String, String) In Attrs
                    XdIds.Add(1000)
                    XdVal.Add(BorAtr.Key & "¦" & BorAtr.Value)
                Next

                ' NewBoreEmpty supplies the strata table whose fixed columns (Code, Description,
                ' Thick, Depth, Elevation, Strata, Split, Comment) are filled below.
                Dim BorTbl As DataTable = NewBoreEmpty()
                ' Geology columns consumed by fixed strata fields. Any geology column not in this
                ' list, and not already in the strata table, is added as an extra string column
                ' and copied row by row.
                Dim ParAry As New List(Of String)
                ParAry.Add(AscIds.Text)
                ParAry.Add(AscCod.Text)
                ParAry.Add(AscDes.Text)
                ParAry.Add(AscTh1.Text)
                ParAry.Add(AscTh2.Text)
                ParAry.Add(AscStr.Text)
                ParAry.Add(AscCom.Text)

                Dim ElvAry As New List(Of String)
                For Index As Integer = 0 To BorGeo.Columns.Count - 1
                    Dim ColNam As String = BorGeo.Columns.Item(Index).ColumnName
                    If Not ParAry.Contains(ColNam) AndAlso Not BorTbl.Columns.Contains(ColNam) Then
                        BorTbl.Columns.Add(ColNam, GetType(String))
                        ElvAry.Add(ColNam)
                    End If
                Next
                ' Single quotes in the id are doubled so the Select expression stays a valid
                ' literal, e.g. O'Brien becomes 'O''Brien'. No sort is applied, so the running
                ' depth assumes the rows come back top to bottom.
                Dim BorRows() As DataRow = BorGeo.Select(AscIds.Text & " = '" & BorId.Replace("'", "''") & "'")
                If BorRows.Length > 0 Then
                    ' RefTop is the running depth below the collar and RefBot the running
                    ' elevation. Both advance by each layer's thickness, e.g. collar 50 with
                    ' layers 2 and 3 gives depths 2 and 5 and elevations 48 and 45.
                    Dim RefTop As Double = 0
                    Dim RefBot As Double = BorCol

                    For Index As Integer = 0 To BorRows.GetUpperBound(0)
                        Dim BorRw As DataRow = BorRows(Index)
                        Dim ThkVal As Double = 0
                        ' With no top-depth column, the first thickness field is taken as the
                        ' thickness itself; otherwise thickness is base minus top, e.g. base 4.5
                        ' and top 1.5 give 3. Val reads the leading numeric part of the text,
                        ' giving 0 for text that does not start with a number.
                        If AscTh2.Text = "" Then
                            ThkVal = Val(BorRw(AscTh1.Text))
                        Else
                            ThkVal = Val(BorRw(AscTh1.Text)) - Val(BorRw(AscTh2.Text))
                        End If

                        Dim NewRow As DataRow = BorTbl.NewRow
                        NewRow("Code") = BorRw(AscCod.Text)
                        ' An empty legend code is replaced by the ??? placeholder.
                        If NewRow("Code") = "" Then NewRow("Code") = "???"
                        NewRow("Description") = BorRw(AscDes.Text)
                        NewRow("Thick") = ThkVal
                        NewRow("Depth") = RefTop + ThkVal
                        NewRow("Elevation") = RefBot - ThkVal

                        ' Choosing the blank entry in the strata combo means no strata column, in
                        ' which case Strata is stored empty.
                        If (AscStr.Text.Length > 0) Then
                            NewRow("Strata") = BorRw(AscStr.Text)
                        Else
                            NewRow("Strata") = ""
                        End If

                        NewRow("Split") = ""
                        NewRow("Comment") = BorRw(AscCom.Text)

                        ' Extra geology columns are copied verbatim into the matching columns
                        ' added above.
                        For Each ColNam As String In ElvAry
                            NewRow(ColNam) = BorRw(ColNam)
                        Next
                        BorTbl.Rows.Add(NewRow)

                        ' The sums advance only after the row is written, so each row's Depth and
                        ' Elevation refer to the base of its own layer.
                        RefTop += ThkVal
                        RefBot -= ThkVal
                    Next
                End If

                Dim BorLoc As New Point3d(BorEas, BorNor, BorCol)
                Dim BorIns As BlockReference = ModSpc.AddInsert(BorRec, BorLoc, GeoBorScl, 0, Attrs)
                BorIns.LayerId = LayerAdd(ActDbs, GeoBorLay, -1)

                XdataSet(BorIns, XdIds.ToArray, XdVal.ToArray)
                SetBoreData(BorIns.ObjectId, BorTbl)

                ProgressBump(ActEdt)
            Next

            ProgressStop(ActEdt)
            ActEdt.UpdateScreen()
            Tr.Commit()
        End Using

        Return True
    End Function
    ''' <summary>
    ''' Lets the user pick the header CSV, lists its first-line column names in the four header
    ''' combos and preselects likely ones by name.
    ''' </summary>
    Private Sub AscSe1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AscSe1.Click
        Using FS = New OpenFileDialog
            FS.Filter = "All Supported Formats|*.csv;*.txt|" _
                        & "Comma Separated Values File (*.csv)|*.csv|" _
                        & "Ascii Text Files (*.txt)|*.txt"
            FS.Title = "Select Header File"

            If FS.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.AscHdr.Text = FS.FileName
                Me.AscIds.Items.Clear()
                Me.AscNor.Items.Clear()
                Me.AscEas.Items.Clear()
                Me.AscElv.Items.Clear()
                Dim ColIds As String = ""
                Dim ColNor As String = ""
                Dim ColEas As String = ""
                Dim ColElv As String = ""

                Using RD As New StreamReader(FS.FileName, System.Text.Encoding.Default)
                    Dim LinVal As String = RD.ReadLine
                    ' Only the first line is read, split on plain commas, so quoted names keep
                    ' their quotes; a file with no lines gives Nothing here and the Split call
                    ' then throws.
                    Dim ParAry As New List(Of String)(LinVal.Split(",", StringSplitOptions.None))
                    For Each AtrNam As String In ParAry
                        Me.AscIds.Items.Add(AtrNam)
                        Me.AscNor.Items.Add(AtrNam)
                        Me.AscEas.Items.Add(AtrNam)
                        Me.AscElv.Items.Add(AtrNam)

                        ' The tests run in this order and each match overwrites the previous one,
                        ' so the last matching column wins. Because the ID test comes first, a
                        ' name such as GRIDNORTH, which contains ID, is taken as the id rather
                        ' than the northing.
                        If AtrNam.ToUpper.Contains("ID") Then
                            ColIds = AtrNam
                        ElseIf AtrNam.ToUpper.StartsWith("NORTH") Then
                            ColNor = AtrNam
                        ElseIf AtrNam.ToUpper.StartsWith("EAST") Then
                            ColEas = AtrNam
                        ElseIf AtrNam.ToUpper.Contains("GROUND") Or AtrNam.ToUpper.Contains("COLLAR") Then
                            ColElv = AtrNam
                        End If
                    Next : RD.Close()
                End Using
                ' With no name match the first column is chosen; IIf evaluates both branches, so
                ' Items(0) is read even when a match was found.
                Me.AscIds.Text = IIf(ColIds.Length > 0, ColIds, Me.AscIds.Items(0))
                Me.AscNor.Text = IIf(ColNor.Length > 0, ColNor, Me.AscNor.Items(0))
                Me.AscEas.Text = IIf(ColEas.Length > 0, ColEas, Me.AscEas.Items(0))
                Me.AscElv.Text = IIf(ColElv.Length > 0, ColElv, Me.AscElv.Items(0))
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Does the same for the geology CSV, feeding the six geology combos.
    ''' </summary>
    Private Sub AscSe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AscSe2.Click
        Using FS = New OpenFileDialog
            FS.Filter = "All Supported Formats|*.csv;*.txt|" _
                        & "Comma Separated Values File (*.csv)|*.csv|" _
                        & "Ascii Text Files (*.txt)|*.txt"
            FS.Title = "Select Header File"

            If FS.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.AscGeo.Text = FS.FileName
                Me.AscCod.Items.Clear()
                Me.AscDes.Items.Clear()
                Me.AscTh1.Items.Clear()
                Me.AscTh2.Items.Clear()
                ' The strata combo starts with a blank entry. No header name is matched to strata
                ' in the loop, so this blank item becomes the default and strata stays unmapped
                ' until the user picks a column.
                Me.AscStr.Items.Clear() : Me.AscStr.Items.Add("")
                Me.AscCom.Items.Clear()
                Dim ColCod As String = ""
                Dim ColDes As String = ""
                Dim ColTh1 As String = ""
                Dim ColTh2 As String = ""
                Dim ColStr As String = ""
                Dim ColCom As String = ""

                Using RD As New StreamReader(FS.FileName, System.Text.Encoding.Default)
                    Dim LinVal As String = RD.ReadLine
                    Dim ParAry As New List(Of String)(LinVal.Split(",", StringSplitOptions.None))
                    For Each AtrNam As String In ParAry
                        Me.AscCod.Items.Add(AtrNam)
                        Me.AscDes.Items.Add(AtrNam)
                        Me.AscTh1.Items.Add(AtrNam)
                        Me.AscTh2.Items.Add(AtrNam)
                        Me.AscStr.Items.Add(AtrNam)
                        Me.AscCom.Items.Add(AtrNam)

                        ' Code, description and both depth columns need these exact names,
                        ' compared in upper case; the comment column is any name starting with
                        ' DESC, the last one winning.
                        If AtrNam.ToUpper = "LEGCODE" Then
                            ColCod = AtrNam
                        ElseIf AtrNam.ToUpper = "GEOLOGYCODE" Then
                            ColDes = AtrNam
                        ElseIf AtrNam.ToUpper = "DEPTHBASE" Then
                            ColTh1 = AtrNam
                        ElseIf AtrNam.ToUpper = "DEPTHTOP" Then
                            ColTh2 = AtrNam
                        ElseIf AtrNam.ToUpper.StartsWith("DESC") Then
                            ColCom = AtrNam
                        End If
                    Next : RD.Close()
                End Using
                Me.AscCod.Text = IIf(ColCod.Length > 0, ColCod, Me.AscCod.Items(0))
                Me.AscDes.Text = IIf(ColDes.Length > 0, ColDes, Me.AscDes.Items(0))
                Me.AscTh1.Text = IIf(ColTh1.Length > 0, ColTh1, Me.AscTh1.Items(0))
                Me.AscTh2.Text = IIf(ColTh2.Length > 0, ColTh2, Me.AscTh2.Items(0))
                Me.AscStr.Text = IIf(ColStr.Length > 0, ColStr, Me.AscStr.Items(0))
                Me.AscCom.Text = IIf(ColCom.Length > 0, ColCom, Me.AscCom.Items(0))
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Parses the AGS file named in the text box into ABBR, HOLE and GEOL tables, then inserts one
    ''' borehole per HOLE row. It returns False with a message only when the path is blank.
    ''' </summary>
    Private Function AgsAccept() As Boolean
        Dim RetVal As Boolean = False

        If Me.AgsDbs.Text.Length > 0 Then
            Dim LasTxt As String = ""
            Dim RawLin As New List(Of String)

            ' The first pass joins physical lines. When the previous non-empty line ended with a
            ' comma, the current line is appended to that record, rebuilding records split across
            ' lines. Empty lines are dropped.
            Using RD As New StreamReader(Me.AgsDbs.Text, System.Text.Encoding.Default)
                While RD.Peek >= 0
                    Dim LinTxt As String = RD.ReadLine
                    If LinTxt.Length > 0 Then
                        If LasTxt.EndsWith(",") Then
                            RawLin(RawLin.Count - 1) &= LinTxt
                        Else
                            RawLin.Add(LinTxt)
                        End If
                        LasTxt = LinTxt
                    End If
                End While
                RD.Close()
            End Using

            Dim AgsLin As New List(Of String)
            For Each TxtLin As String In RawLin
                ' The quote-comma-quote delimiter becomes ¦ and the remaining quotes are removed,
                ' so "HOLE_ID","HOLE_NATE" becomes HOLE_ID¦HOLE_NATE; commas inside values survive
                ' because only the quoted delimiter is replaced.
                TxtLin = TxtLin.Replace(""",""", "¦")
                TxtLin = TxtLin.Replace("""", "")
                ' Units rows are skipped, so each group keeps only its heading row and data rows.
                If TxtLin.StartsWith("<UNITS>") Then Continue For
                ' A continuation row is merged field by field into the previous record, skipping
                ' its first field (the marker), e.g. A¦B¦C followed by <CONT>¦¦D gives A¦B¦CD.
                If TxtLin.StartsWith("<CONT>") Then
                    LasTxt = AgsLin.Item(AgsLin.Count - 1)
                    Dim LasAry As New List(Of String)(LasTxt.Split("¦", StringSplitOptions.None))
                    Dim TxtAry As New List(Of String)(TxtLin.Split("¦", StringSplitOptions.None))
                    For Index As Integer = 1 To TxtAry.Count - 1
                        LasAry(Index) &= TxtAry(Index)
                    Next : LasTxt = Join(LasAry.ToArray, "¦")
                    AgsLin.Item(AgsLin.Count - 1) = LasTxt
                Else
                    AgsLin.Add(TxtLin)
                End If
            Next

            ' The merged records replace the raw lines for the table-building pass.
            RawLin.Clear()
            RawLin.AddRange(AgsLin.ToArray)
            Dim CurHed As String = ""
            Dim AbbTbl As New DataTable
            Dim HolTbl As New DataTable
            Dim GeoTbl As New DataTable
            For Index As Integer = 0 To RawLin.Count - 1
                Dim TxtLin As String = RawLin(Index)
                ' A line without ¦ is a group heading such as **HOLE, whose asterisks are stripped
                ' to give the current group name.
                If Not TxtLin.Contains("¦") Then
                    CurHed = TxtLin.Replace("*", "")
                Else
                    Dim ColAry As New List(Of String)(TxtLin.Split("¦", StringSplitOptions.None))
                    ' Only the ABBR, HOLE and GEOL groups are kept, and rows of any other group
                    ' are ignored. Within a kept group, the first row names the columns (with *
                    ' and ? removed) and each later row fills cells by position.
                    Select Case CurHed.ToUpper
                        Case "ABBR"
                            If AbbTbl.Columns.Count = 0 Then
                                For Each SarAry As String In ColAry
                                    SarAry = SarAry.Replace("*", "").Replace("?", "")
                                    AbbTbl.Columns.Add(SarAry)
                                Next
                            Else
                                Dim NewRow As DataRow = AbbTbl.Rows.Add()
                                For Indx As Integer = 0 To ColAry.Count - 1
                                    NewRow(Indx) = ColAry(Indx)
                                Next
                            End If
                        Case "HOLE"
                            If HolTbl.Columns.Count = 0 Then
                                For Each SarAry As String In ColAry
                                    SarAry = SarAry.Replace("*", "").Replace("?", "")
                                    HolTbl.Columns.Add(SarAry)
                                Next
                            Else
                                Dim NewRow As DataRow = HolTbl.Rows.Add()
                                For Indx As Integer = 0 To ColAry.Count - 1
                                    NewRow(Indx) = ColAry(Indx)
                                Next
                            End If
                        Case "GEOL"
                            If GeoTbl.Columns.Count = 0 Then
                                For Each SarAry As String In ColAry
                                    SarAry = SarAry.Replace("*", "").Replace("?", "")
                                    GeoTbl.Columns.Add(SarAry)
                                Next
                            Else
                                Dim NewRow As DataRow = GeoTbl.Rows.Add()
                                For Indx As Integer = 0 To ColAry.Count - 1
                                    NewRow(Indx) = ColAry(Indx)
                                Next
                            End If
                    End Select
                End If
            Next

            Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                Dim BorRec As BlockTableRecord = BlockRecByName(ActDbs, GeoBorBlk, OpenMode.ForWrite)
                ' HOLE_ID, HOLE_NATE, HOLE_NATN and HOLE_GL must exist as columns; coordinates
                ' pass through Val, so empty text yields 0.
                For Index1 As Integer = 0 To HolTbl.Rows.Count - 1
                    Dim BorId As String = HolTbl.Rows(Index1).Item("HOLE_ID")
                    Dim BorEas As Double = Val(HolTbl.Rows(Index1).Item("HOLE_NATE"))
                    Dim BorNor As Double = Val(HolTbl.Rows(Index1).Item("HOLE_NATN"))
                    Dim BorCol As Double = Val(HolTbl.Rows(Index1).Item("HOLE_GL"))
                    Dim BorLoc As New Point3d(BorEas, BorNor, BorCol)
                    ' Zero coordinates or elevation are only reported on the command line; the
                    ' borehole is still inserted at that position.
                    If BorLoc.X = 0 Or BorLoc.Y = 0 Then EchoString(ActEdt, "DS> Borehole [" & BorId & "] Coordinates Absent !!!", True)
                    If BorLoc.Z = 0 Then EchoString(ActEdt, "DS> Borehole [" & BorId & "] Elevation Absent !!!", True)

                    Dim BorTbl As DataTable = NewBoreEmpty()
                    ' Strata rows are matched on HOLE_ID, with quotes doubled as the filter syntax
                    ' requires.
                    Dim BorRows() As DataRow = GeoTbl.Select("HOLE_ID = '" & BorId.Replace("'", "''") & "'")
                    If BorRows.Length > 0 Then
                        Dim RefTop As Double = 0
                        Dim RefBot As Double = BorLoc.Z

                        For Index2 As Integer = 0 To BorRows.GetUpperBound(0)
                            Dim GeoRow As DataRow = BorRows(Index2)
                            ' The absolute difference makes thickness independent of which value
                            ' is larger, e.g. top 1.2 and base 3.0 give 1.8.
                            Dim RecTop As Double = GeoRow.Item("GEOL_TOP")
                            Dim RecBot As Double = GeoRow.Item("GEOL_BASE")
                            Dim RecThk As Double = Math.Abs(RecTop - RecBot)

                            Dim BorRow As DataRow = BorTbl.NewRow
                            BorRow.Item("Code") = GeoRow.Item("GEOL_LEG")

                            ' The ABBR description is used only when exactly one abbreviation row
                            ' matches the legend code; otherwise GEOL_GEOL is used.
                            Dim AbbRow() As DataRow = AbbTbl.Select("ABBR_CODE = '" & GeoRow.Item("GEOL_LEG") & "'")
                            If AbbRow.Length = 1 Then
                                BorRow.Item("Description") = AbbRow(0).Item("ABBR_DESC")
                            Else
                                BorRow.Item("Description") = GeoRow.Item("GEOL_GEOL")
                            End If
                            BorRow.Item("Comment") = GeoRow.Item("GEOL_DESC")

                            BorRow.Item("Thick") = RecThk
                            ' Depth and Elevation come from summed thicknesses rather than
                            ' GEOL_TOP, so records 0–2 and 3–5 give depths 2 and 4.
                            BorRow.Item("Depth") = RefTop + RecThk
                            BorRow.Item("Elevation") = RefBot - RecThk

                            BorRow.Item("Strata") = ""
                            BorRow.Item("Split") = ""

                            BorTbl.Rows.Add(BorRow)


                            RefTop += RecThk
                            RefBot -= RecThk
                        Next
                    End If

                    Dim XdIds As New List(Of Integer)
                    Dim XdVal As New List(Of Object)
                    XdIds.Add(1001)
                    XdVal.Add(GeoDatNam)
                    ' NAME is written to XData first; the HOLE columns follow, HOLE_ID among them
                    ' under its own name.
                    XdIds.Add(1000)
                    XdVal.Add("NAME" & "¦" & BorId)
                    Dim Attrs As New Dictionary(Of String, String)
                    Attrs.Add("NAME", BorId)
                    Attrs.Add("COLLAR", BorLoc.Z.ToString("F2"))

                    ' Column names are upper-cased before this check, so the coordinate and
                    ' ground-level columns are left out whatever their case.
                    Dim Reject As New List(Of String)(New String() _
                        {"HOLE_NATE", "HOLE_NATN", "HOLE_GL"})
                    For Each HolCol As DataColumn In HolTbl.Columns
                        Dim ColNam As String = HolCol.ColumnName.ToUpper
                        Dim ColVal As String = HolTbl.Rows(Index1)(HolCol.ColumnName)

                        ' Each XData pair is limited so that name plus value is at most 250
                        ' characters, e.g. an 8-character name with a 300-character value keeps
                        ' 242 characters. The attribute added below reads the cell again and keeps
                        ' the full text.
                        Dim TotLen As Integer = ColNam.Length + ColVal.Length
                        If TotLen > 250 Then ColVal = ColVal.Substring(0, 250 - ColNam.Length)

                        If Not Reject.Contains(ColNam) Then
                            XdIds.Add(1000)
                            XdVal.Add(ColNam & "¦" & ColVal)
                            Attrs.Add(HolCol.ColumnName.ToUpper, CStr(HolTbl.Rows(Index1)(HolCol.ColumnName)))
                        End If
                    Next


                    Dim BorIns As BlockReference = ModSpc.AddInsert(BorRec, BorLoc, GeoBorScl, 0, Attrs)
                    BorIns.LayerId = LayerAdd(ActDbs, GeoBorLay, -1)

                    XdataSet(BorIns, XdIds.ToArray, XdVal.ToArray)
                    SetBoreData(BorIns.ObjectId, BorTbl)
                Next
                Tr.Commit()
            End Using

            ActEdt.UpdateScreen()
            RetVal = True
        Else
            MsgBox("File Name is Blank", MsgBoxStyle.Exclamation, Me.Text)
        End If

        Return RetVal
    End Function

    ''' <summary>
    ''' Only stores the chosen path; the file is parsed when Accept runs on this tab.
    ''' </summary>
    Private Sub AgsSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgsSel.Click
        Using FS = New OpenFileDialog
            FS.Filter = "AGS Geology Projects|*.ags"
            FS.Title = "Select Project"
            If FS.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.AgsDbs.Text = FS.FileName
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Imports from a gINT database using the point table, sample table and fields chosen in the
    ''' combos. It returns False without a message when the database file does not exist or the
    ''' point table has no rows.
    ''' </summary>
    Private Function GinAccept() As Boolean
        Dim retVal As Boolean = False
        If Me.GinDbs.Text.Length > 0 Then
            If File.Exists(Me.GinDbs.Text) Then
                If Me.GinPts.Text.Length > 0 AndAlso Me.GinSmp.Text.Length > 0 Then
                    If File.Exists(Me.GinCst.Text) Then
                        ' The strata table is reloaded only when the .cst path exists; otherwise
                        ' StrTbl keeps whatever an earlier run loaded, or Nothing.
                        StrTbl = StrataTableGet(Me.GinCst.Text)
                    End If
                    ' The wait cursor and DoEvents let the form repaint before both tables are
                    ' read in full.
                    Me.Cursor = Cursors.WaitCursor
                    DoEvents()
                    EchoString(ActEdt, "DS> Reading Point Table ...", False)
                    Dim PtsTbl As DataTable = DbGetDataTable(Me.GinDbs.Text, Me.GinPts.Text)
                    EchoString(ActEdt, "DS> Reading Point Table ... Done.", True)
                    EchoString(ActEdt, "DS> Reading Sample Table ...", False)
                    Dim SmpTbl As DataTable = DbGetDataTable(Me.GinDbs.Text, Me.GinSmp.Text)
                    EchoString(ActEdt, "DS> Reading Sample Table ... Done.", True)
                    Me.Cursor = Cursors.Default
                    DoEvents()

                    If PtsTbl.Rows.Count > 0 Then
                        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
                            Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                            Dim BorRec As BlockTableRecord = BlockRecByName(ActDbs, GeoBorBlk, OpenMode.ForWrite)

                            ProgressInit(ActEdt, "Importing: ", PtsTbl.Rows.Count)

                            For Index As Integer = 0 To PtsTbl.Rows.Count - 1
                                ' GinNam names both the id column in the point table and the key
                                ' column used to filter the sample table.
                                Dim BorId As String = PtsTbl.Rows(Index).Item(Me.GinNam.Text)

                                Dim BorNor As Double, BorEas As Double, BorCol As Double
                                Dim Attrs As New Dictionary(Of String, String)
                                Attrs.Add("NAME", BorId)
                                ' COLLAR is seeded with 0.00 and overwritten after the column
                                ' loop, once the elevation column has been read.
                                Attrs.Add("COLLAR", BorCol.ToString("F2"))
                                For Jdx As Integer = 0 To PtsTbl.Columns.Count - 1
                                    Dim ColNam As String = PtsTbl.Columns.Item(Jdx).ColumnName
                                    ' Each column name is compared with the chosen field names. A
                                    ' match is consumed as north, east, elevation or total depth
                                    ' and kept out of the attributes. Every other column becomes
                                    ' an attribute, with DBNull stored as empty text.
                                    Select Case ColNam
                                        Case Me.GinNor.Text : BorNor = PtsTbl.Rows(Index).Item(Jdx)
                                        Case Me.GinEas.Text : BorEas = PtsTbl.Rows(Index).Item(Jdx)
                                        Case Me.GinElv.Text : BorCol = PtsTbl.Rows(Index).Item(Jdx)
                                        Case Me.GinTot.Text : Dim BorDep As Double = PtsTbl.Rows(Index).Item(Jdx)
                                        Case Else
                                            Dim ColVal As String = ""
                                            If Not IsDBNull(PtsTbl.Rows(Index).Item(Jdx)) Then ColVal = PtsTbl.Rows(Index).Item(Jdx).ToString
                                            Attrs.Add(PtsTbl.Columns(Jdx).ColumnName, ColVal)
                                    End Select
                                Next
                                Attrs("COLLAR") = BorCol.ToString("F2")

                                Dim BorTbl As DataTable = NewBoreEmpty()
                                ' Samples are filtered by point id and sorted ascending on the
                                ' top-depth field, so layers are walked from the collar down.
                                Dim Filter As String = Me.GinNam.Text & " = '" & BorId.Replace("'", "''") & "'"
                                Dim Sorter As String = Me.GinDep.Text & " ASC"
                                Dim BorRows() As DataRow = SmpTbl.Select(Filter, Sorter)
                                If BorRows.Length > 0 Then
                                    Dim RefTop As Double = 0
                                    Dim RefBot As Double = BorCol
                                    For Idx As Integer = 0 To BorRows.GetUpperBound(0)
                                        Dim GinRow As DataRow = BorRows(Idx)
                                        ' DBNull depths become empty strings; a sample missing
                                        ' either depth is skipped and does not move the running
                                        ' depth or elevation.
                                        Dim RecTop As String = IIf(Not IsDBNull(GinRow.Item(Me.GinDep.Text)), GinRow.Item(Me.GinDep.Text), "")
                                        Dim RecBot As String = IIf(Not IsDBNull(GinRow.Item(Me.GinBot.Text)), GinRow.Item(Me.GinBot.Text), "")
                                        Dim RecThk As Double = 0
                                        If RecTop.Length > 0 AndAlso RecBot.Length > 0 Then
                                            ' Thickness is bottom minus top, e.g. 2.5 to 4.0 gives
                                            ' 1.5; the running sums then give Depth and Elevation
                                            ' as in the other importers.
                                            RecThk = CDbl(RecBot) - CDbl(RecTop)
                                            Dim RecCod As String = GinRow.Item(Me.GinCod.Text).ToString
                                            If RecCod.Length = 0 Then RecCod = "???"

                                            Dim RecDes As String = ""
                                            ' The description comes from the chosen description
                                            ' field. Failing that, it comes from the strata table
                                            ' looked up by code, used only when exactly one row
                                            ' matches. Otherwise it is NO DESCRIPTION.
                                            If Me.GinDes.Text.Length > 0 Then
                                                RecDes = GinRow.Item(Me.GinDes.Text).ToString
                                            ElseIf StrTbl IsNot Nothing Then
                                                Dim StrRow() As DataRow = StrTbl.Select("Code = '" & RecCod & "'")
                                                If StrRow.Length = 1 Then RecDes = StrRow(0).Item("Strata")
                                            End If
                                            If RecDes.Length = 0 Then RecDes = "NO DESCRIPTION"

                                            Dim RecStr As String = ""
                                            If Me.GinStr.Text.Length > 0 Then RecStr = GinRow.Item(Me.GinStr.Text).ToString

                                            Dim RecCom As String = ""
                                            If Me.GinCom.Text.Length > 0 Then RecCom = GinRow.Item(Me.GinCom.Text).ToString

                                            Dim BorRow As DataRow = BorTbl.NewRow
                                            BorRow.Item("Code") = RecCod
                                            BorRow.Item("Description") = RecDes
                                            BorRow.Item("Thick") = RecThk
                                            BorRow.Item("Depth") = RefTop + RecThk
                                            BorRow.Item("Elevation") = RefBot - RecThk
                                            BorRow.Item("Strata") = RecStr
                                            BorRow.Item("Split") = ""
                                            BorRow.Item("Comment") = RecCom
                                            BorTbl.Rows.Add(BorRow)

                                            RefTop += RecThk
                                            RefBot -= RecThk
                                        End If
                                    Next
                                End If

                                Dim XdIds As New List(Of Integer)
                                Dim XdVal As New List(Of Object)
                                XdIds.Add(1001)
                                XdVal.Add(GeoDatNam)
                                ' XData carries every attribute as key¦value, including NAME and
                                ' the final COLLAR.
                                For Each BorKvp As KeyValuePair(Of String, String) In Attrs
                                    XdIds.Add(1000)
                                    XdVal.Add(BorKvp.Key & "¦" & BorKvp.Value)
                                Next

                                Dim BorLoc As New Point3d(BorEas, BorNor, BorCol)
                                Dim BorIns As BlockReference = ModSpc.AddInsert(BorRec, BorLoc, GeoBorScl, 0, Attrs)
                                BorIns.LayerId = LayerAdd(ActDbs, GeoBorLay, -1)

                                XdataSet(BorIns, XdIds.ToArray, XdVal.ToArray)
                                SetBoreData(BorIns.ObjectId, BorTbl)
                                ProgressBump(ActEdt)
                            Next

                            Tr.Commit()
                        End Using
                        ProgressStop(ActEdt)
                        ActEdt.UpdateScreen()
                        EchoString(ActEdt, "DS> Total of (" & PtsTbl.Rows.Count.ToString & ") Boreholes Imported.", True)
                        ' Success returns directly here; every other path falls through to the
                        ' False result.
                        Return True
                    End If
                Else
                    MsgBox("Field Names Not Designated ... Evaluation Needed?", MsgBoxStyle.Exclamation, Me.Text)
                End If
            End If
        Else
            MsgBox("No File Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Stores the code-strata table path that GinAccept reads when it runs.
    ''' </summary>
    Private Sub GinCss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GinCss.Click
        Using FS = New OpenFileDialog
            FS.Filter = "Code Strata Tables|*.cst"
            FS.Title = "Select Table"
            If FS.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.GinCst.Text = FS.FileName
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Lists the database tables in both table combos and preselects POINT, then LITHOLOGY or else
    ''' SAMPLE when present. Items are appended without clearing the earlier ones.
    ''' </summary>
    Private Sub GinEvl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GinEvl.Click
        If Me.GinDbs.Text.Length > 0 Then
            If IO.File.Exists(Me.GinDbs.Text) Then
                Me.Cursor = Cursors.WaitCursor : DoEvents()
                Dim TblLst As List(Of String) = DbGetTableList(Me.GinDbs.Text)
                Me.GinPts.Items.AddRange(TblLst.ToArray)
                If GenForms.Includes(Me.GinPts, "POINT") Then
                    Me.GinPts.Text = "POINT"
                End If
                Me.GinSmp.Items.AddRange(TblLst.ToArray)
                If GenForms.Includes(Me.GinSmp, "LITHOLOGY") Then
                    Me.GinSmp.Text = "LITHOLOGY"
                ElseIf GenForms.Includes(Me.GinSmp, "SAMPLE") Then
                    Me.GinSmp.Text = "SAMPLE"
                End If
                Me.Cursor = Cursors.Default : DoEvents()
            Else
                MsgBox("Specified File Not Found", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("No File Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Each change of point table appends its field names to the five point-field combos and
    ''' presets the usual names. Any exception while setting them is ignored.
    ''' </summary>
    Private Sub GinPts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GinPts.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor : DoEvents()
        Dim FldLst As List(Of String) = DbGetFieldList(Me.GinDbs.Text, Me.GinPts.Text)
        Me.GinNam.Items.AddRange(FldLst.ToArray)
        Me.GinNor.Items.AddRange(FldLst.ToArray)
        Me.GinEas.Items.AddRange(FldLst.ToArray)
        Me.GinElv.Items.AddRange(FldLst.ToArray)
        Me.GinTot.Items.AddRange(FldLst.ToArray)
        Try
            Me.GinNam.Text = "PointID"
            Me.GinNor.Text = "North"
            Me.GinEas.Text = "East"
            Me.GinElv.Text = "Elevation"
            Me.GinTot.Text = "HoleDepth"
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default : DoEvents()
    End Sub

    ''' <summary>
    ''' Accepts .gpj or .mdb files; their tables are listed only when Evaluate is clicked.
    ''' </summary>
    Private Sub GinSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GinSel.Click
        Using FS = New OpenFileDialog
            FS.Filter = "gINT Databases|*.gpj;*.mdb"
            FS.Title = "Select Database"
            If FS.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.GinDbs.Text = FS.FileName
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Same for the sample table. No description field is preset, so GinAccept falls back to the
    ''' strata table for descriptions unless the user picks one.
    ''' </summary>
    Private Sub GinSmp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GinSmp.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor : DoEvents()
        Dim FldLst As List(Of String) = DbGetFieldList(Me.GinDbs.Text, Me.GinSmp.Text)
        Me.GinCod.Items.AddRange(FldLst.ToArray)
        Me.GinDes.Items.AddRange(FldLst.ToArray)
        Me.GinDep.Items.AddRange(FldLst.ToArray)
        Me.GinBot.Items.AddRange(FldLst.ToArray)
        Me.GinStr.Items.AddRange(FldLst.ToArray)
        Me.GinCom.Items.AddRange(FldLst.ToArray)
        Try
            Me.GinCod.Text = "USCS"
            Me.GinDep.Text = "Depth"
            Me.GinBot.Text = "Bottom"
            Me.GinCom.Text = "Description"
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default : DoEvents()
    End Sub

End Class
