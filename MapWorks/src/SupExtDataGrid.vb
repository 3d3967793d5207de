' Copies text between AutoCAD drawings and WinForms DataGridView controls, in both directions.
' FillFromMtext and FillFromTable load a grid from loose MText entities or from a Table entity.
' PromptOutput asks the user for an output target and sends the grid to it. SendToList,
' SendToMtext and SendToTable are the targets built here; the other targets are delegated to
' genDatagrid. The grid Tag is treated as a title string throughout: the fill methods set it, and
' the output methods print it above the data.
Imports DotNetSupp
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Module SupExtDataGrid

    ''' <summary>
    ''' Builds rows by grouping MText on their Y coordinate, rounded to one decimal, so texts at Y
    ''' 10.04 and 10.01 both land on row 10.0. Cells within a row are ordered by X. With HasHdr, the
    ''' first row becomes the column header texts instead of a data row.
    ''' </summary>
    Public Sub FillFromMtext(ByRef TarGrd As DataGridView, MtxLst As List(Of MText), HasHdr As Boolean)

        ' IIf returns Object, so an existing Tag is kept as is and only a missing one becomes an
        ' empty string.
        TarGrd.Tag = IIf(TarGrd.Tag Is Nothing, "", TarGrd.Tag)

        Dim YCorLst As New List(Of Double) 'Collect the Ycor of the text
        For Each Itm As MText In MtxLst
            Dim YCor As Double = Math.Round(Itm.Location.Y, 1)
            ' Texts whose rounded Y is exactly 0 never get a row and are dropped from the grid.
            If Not YCor.Equals(0) Then
                If Not YCorLst.Contains(YCor) Then YCorLst.Add(YCor)
            End If
        Next

        ' Sorting ascending and then reversing puts the topmost text line first, which matches
        ' reading order in the drawing.
        YCorLst.Sort()
        YCorLst.Reverse() 'Revers the order - High to Low 

        ' The column count is the largest number of texts found on any single row. A row with
        ' fewer texts leaves its right-hand cells empty.
        Dim MaxCol As Integer = 0 'Maximum collumns
        For Each YCor As Double In YCorLst
            Dim RowCol As Integer = 0

            For Each Itm As MText In MtxLst
                Dim CrYCor As Double = Math.Round(Itm.Location.Y, 1)
                If CrYCor.Equals(YCor) Then RowCol += 1
            Next

            MaxCol = Math.Max(MaxCol, RowCol)
        Next

        TarGrd.SuspendLayout()

        ' Auto-sizing is switched off during the fill so the grid does not re-measure on every
        ' cell write. The saved mode is restored at the end.
        Dim AutoWidth As DataGridViewAutoSizeColumnMode = TarGrd.AutoSizeColumnsMode
        TarGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnMode.None
        TarGrd.Rows.Clear()
        TarGrd.Columns.Clear()

        For ColIdx As Integer = 1 To MaxCol
            Dim ColNam As String = "COL" & ColIdx.ToString("000")
            TarGrd.Columns.Add(ColNam, ColNam)
        Next

        For Each YCor As Double In YCorLst
            ' Keyed by X so iteration runs left to right. Two texts on one row with the same X
            ' would collide, because SortedDictionary.Add throws on a repeated key.
            Dim DatRow As New SortedDictionary(Of Double, String)
            For Each Itm As MText In MtxLst
                If Math.Round(Itm.Location.Y, 1) = YCor Then DatRow.Add(Itm.Location.X, Itm.Text)
            Next

            If DatRow.Count > 0 Then
                ' Rows were cleared above, so this is true only for the first non-empty row.
                ' Subtracting the new-row placeholder keeps that check correct when
                ' AllowUserToAddRows is on.
                If HasHdr And TarGrd.RowCount - If(TarGrd.AllowUserToAddRows, 1, 0) = 0 Then
                    Dim HdrIdx As Integer = 0
                    For Each Dat As KeyValuePair(Of Double, String) In DatRow
                        TarGrd.Columns(HdrIdx).HeaderText = Dat.Value
                        HdrIdx += 1
                    Next
                    ' HasHdr is a local copy, so clearing it here only stops later rows from being
                    ' taken as headers.
                    HasHdr = False
                Else

                    Dim AddRow As Integer = TarGrd.Rows.Add()
                    Dim ColIdx As Integer = 0
                    For Each Dat As KeyValuePair(Of Double, String) In DatRow
                        TarGrd.Item(ColIdx, AddRow).Value = Dat.Value
                        ColIdx += 1
                    Next
                End If
            End If

        Next

        TarGrd.AutoSizeColumnsMode = AutoWidth
        TarGrd.ResumeLayout()
    End Sub


    ''' <summary>
    ''' Mirrors an AutoCAD Table into the grid, cell for cell, including alignment. The TableStyle
    ''' is opened with ObjectId.GetObject, which works through the top transaction, so the caller
    ''' must already have one open.
    ''' </summary>
    Public Sub FillFromTable(ByRef TarGrd As DataGridView, SrcTbl As Table)
        Dim TblStyl As TableStyle = SrcTbl.TableStyle.GetObject(OpenMode.ForRead)
        Dim AutoWidth As DataGridViewAutoSizeColumnMode = TarGrd.AutoSizeColumnsMode
        TarGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnMode.None
        TarGrd.SuspendLayout()
        TarGrd.Rows.Clear()
        TarGrd.Columns.Clear()

        Dim ACRows As Integer = SrcTbl.Rows.Count
        Dim ACCols As Integer = SrcTbl.Columns.Count

        Dim StaRow As Integer = 0 'This is the start row for the table
        TarGrd.Tag = ""
        ' When the style shows a title and a header, row 0 supplies the grid Tag and row 1 the
        ' column names, so data starts at row 2. A 10-row table gives 8 grid rows.
        If Not TblStyl.IsTitleSuppressed Then
            TarGrd.Tag = SrcTbl.Cells(0, 0).GetTextString(FormatOption.IgnoreMtextFormat)
            StaRow = 1
        End If

        If Not TblStyl.IsHeaderSuppressed Then
            For Clmn As Integer = 0 To ACCols - 1
                Dim ColHdr As String = SrcTbl.Cells(StaRow, Clmn).GetTextString(FormatOption.IgnoreMtextFormat)
                ' Every CR and LF becomes "|", doubled bars collapse, and the bars turn back into
                ' line feeds. A CR LF pair therefore ends up as a single line break in the header,
                ' although a literal "|" in the header also becomes a break.
                ColHdr = genstrings.ReplaceAll(genstrings.ReplaceAll(ColHdr, vbLf, "|"), vbCr, "|") 'Change line breaks to "|"
                ColHdr = genstrings.ReplaceAll(genstrings.ReplaceAll(ColHdr, "||", "|"), "|", vbLf) 'Change one "|" to line breaks
                TarGrd.Columns.Add("COL" & Clmn.ToString("000"), ColHdr)
            Next
            StaRow += 1
        Else
            ' With no header row, columns get generic names such as C00, C01 and so on.
            For Clmn As Integer = 0 To ACCols - 1
                TarGrd.Columns.Add("_C" & Format(Clmn, "00"), "C" & Format(Clmn, "00"))
            Next
        End If

        ' All rows are added in one call; grid row index is the table row minus StaRow.
        TarGrd.Rows.Add(ACRows - StaRow)

        For DatRow As Integer = StaRow To ACRows - 1
            For DatClm As Integer = 0 To ACCols - 1
                TarGrd.Item(DatClm, DatRow - StaRow).Value = SrcTbl.Cells(DatRow, DatClm).GetTextString(FormatOption.IgnoreMtextFormat)
                ' An empty text cell may hold a block. If that block has a preview icon, the icon
                ' image replaces the empty string.
                If genstrings.IsInvalid(TarGrd.Item(DatClm, DatRow - StaRow).Value.ToString) Then
                    If SrcTbl.Cells(DatRow, DatClm).BlockTableRecordId.IsValid Then
                        Dim BkRec As BlockTableRecord = SrcTbl.Cells(DatRow, DatClm).BlockTableRecordId.GetObject(OpenMode.ForRead)
                        If BkRec.HasPreviewIcon Then
                            TarGrd.Item(DatClm, DatRow - StaRow).Value = BkRec.PreviewIcon
                        End If
                    End If
                End If
                ' The numeric alignment codes map in a 3 x 3 pattern: 1–3 top, 4–6 middle, 7–9
                ' bottom, each group going left, center, right. Any other value leaves the cell's
                ' default alignment.
                Select Case CType(SrcTbl.Cells(DatRow, DatClm), CellRange).Alignment
                    Case 8
                        TarGrd.Item(DatClm, DatRow - StaRow).Style.Alignment = DataGridViewContentAlignment.BottomCenter
                    Case 7
                        TarGrd.Item(DatClm, DatRow - StaRow).Style.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case 9
                        TarGrd.Item(DatClm, DatRow - StaRow).Style.Alignment = DataGridViewContentAlignment.BottomRight
                    Case 4
                        TarGrd.Item(DatClm, DatRow - StaRow).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 5
                        TarGrd.Item(DatClm, DatRow - StaRow).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case 6
                        TarGrd.Item(DatClm, DatRow - StaRow).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 1
                        TarGrd.Item(DatClm, DatRow - StaRow).Style.Alignment = DataGridViewContentAlignment.TopLeft
                    Case 2
                        TarGrd.Item(DatClm, DatRow - StaRow).Style.Alignment = DataGridViewContentAlignment.TopCenter
                    Case 3
                        TarGrd.Item(DatClm, DatRow - StaRow).Style.Alignment = DataGridViewContentAlignment.TopRight
                End Select
            Next
        Next

        ' Layout resumes before auto-size is restored, so AutoResizeColumns measures the fully
        ' filled grid once.
        TarGrd.ResumeLayout()
        TarGrd.AutoSizeColumnsMode = AutoWidth
        TarGrd.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Offers the output targets as command-line keywords and dispatches the grid to the one
    ''' chosen.
    ''' </summary>
    Public Sub PromptOutput(PrcGrd As DataGridView)

        Dim PtoKwd As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Output")
        With PtoKwd
            .Keywords.Add("Browser")
            .Keywords.Add("Copy")
            .Keywords.Add("Excel")
            .Keywords.Add("List")
            .Keywords.Add("Mtext")
            .Keywords.Add("Save")
            .Keywords.Add("Table")
            .Keywords.Add("Word")
            .Keywords.Add("None")
            .Keywords.Default = genRegistry.RegGetValue("MapWorks", "AppGenSet", "TblOut", "List")
            .AllowNone = True
        End With

        Dim PtrRes As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(PtoKwd)

        If PtrRes.Status = PromptStatus.OK Or PtrRes.Status = PromptStatus.Keyword Then
            GenRegistry.RegPutValue("MapWorks", "AppGenSet", "TblOut", PtrRes.StringResult)
            ' Rows.Count includes the new-row placeholder when one is shown. Grids under 250 rows
            ' pass IsWid True to the Excel and Word exports.
            Dim IsWid As Boolean = IIf(PrcGrd.Rows.Count < 250, True, False)
            ' "None" matches no case, so choosing it only records the choice and outputs nothing.
            Select Case PtrRes.StringResult.ToUpper
                Case "BROWSER"
                    genDatagrid.SendToBrowser(PrcGrd, "")
                Case "COPY"
                    genDatagrid.SendToClipboard(PrcGrd)
                Case "EXCEL"
                    genDatagrid.SendToExcel(PrcGrd, IsWid)
                Case "LIST"
                    SendToList(PrcGrd)
                Case "MTEXT"
                    SendToMtext(PrcGrd)
                Case "SAVE"
                    GenDataGrid.SendToFile(PrcGrd)
                Case "TABLE"
                    SendToTable(PrcGrd)
                Case "WORD"
                    genDatagrid.SendToWord(PrcGrd, IsWid)
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Prints the grid to the command line as fixed-width text: an optional title with an underline
    ''' of dashes, one header line, then one line per grid row.
    ''' </summary>
    Public Sub SendToList(WrkGrd As DataGridView)

        If GenDataGrid.ActualRows(WrkGrd) > 0 Then
            WrkGrd.Tag = IIf(WrkGrd.Tag Is Nothing, "", WrkGrd.Tag) 'Set the tag to "" if it does not exist
            ' Widths come only from cell values, each the longest value plus 2. LSet both pads and
            ' truncates, so with a longest value "ABC" (width 5) a header "Description" prints as
            ' "Descr".
            Dim StrLen As New List(Of Integer) 'This will store the maximum length of each row
            For CurClm As Integer = 0 To WrkGrd.ColumnCount - 1
                Dim ColLen As Integer = 0
                For CurRow As Integer = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Item(CurClm, CurRow).Value IsNot Nothing Then
                        ColLen = Math.Max(ColLen, WrkGrd.Item(CurClm, CurRow).Value.ToString.Length)
                    End If
                Next
                StrLen.Add(ColLen + 2)
            Next

            SupExtEditor.EchoString(SupExtEditor.ActEdt(), Nothing, True)

            ' Tag is Object, so Length is resolved late. Any non-empty title counts as True.
            If WrkGrd.Tag.Length Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), WrkGrd.Tag, True)
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), StrDup(WrkGrd.Tag.Length, "-"), True)
            End If
            Dim ColLst As String = ""
            For CurCol As Integer = 0 To WrkGrd.ColumnCount - 1
                Dim ColNam As String = LSet(WrkGrd.Columns(CurCol).HeaderText, StrLen.Item(CurCol))
                ColLst = ColLst & ColNam
            Next

            SupExtEditor.EchoString(SupExtEditor.ActEdt(), ColLst, True)

            For CurRow As Integer = 0 To WrkGrd.RowCount - 1
                Dim DatLst As String = ""
                For CurCol As Integer = 0 To WrkGrd.ColumnCount - 1
                    If WrkGrd.Item(CurCol, CurRow).Value IsNot Nothing Then
                        Dim CelVal As String = LSet(WrkGrd.Item(CurCol, CurRow).Value.ToString, StrLen.Item(CurCol))
                        DatLst = DatLst & CelVal
                    Else
                        ' Empty cells are filled with spaces so later columns stay aligned.
                        DatLst = DatLst & StrDup(StrLen.Item(CurCol), " ")
                    End If
                Next

                SupExtEditor.EchoString(SupExtEditor.ActEdt(), DatLst, True)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns per-column character widths: the larger of the header length and the longest trimmed
    ''' value. New-row placeholders are skipped. Numeric values count two extra characters, so
    ''' header "Qty" with value "1250" gives 6.
    ''' </summary>
    Public Function GetColumnWidths(grid As DataGridView) As Integer()

        Dim widths(grid.ColumnCount - 1) As Integer

        ' Measure header widths
        For i = 0 To grid.ColumnCount - 1
            Dim MaxLen As Integer = grid.Columns(i).HeaderText.Length
            For Each row As DataGridViewRow In grid.Rows
                If Not row.IsNewRow Then
                    Dim CelVal As Object = row.Cells(i).Value
                    If CelVal IsNot Nothing Then
                        Dim TxtVal As String = ""
                        TxtVal = CelVal.ToString.Trim
                        Dim CelNum As Double
                        Dim Numeric As Boolean = Double.TryParse(CelVal, CelNum)

                        If Numeric Then TxtVal = TxtVal & "  " 'Add some spaces
                        If TxtVal.Length > MaxLen Then MaxLen = TxtVal.Length
                    End If
                End If
            Next
            widths(i) = MaxLen
        Next

        Return widths
    End Function

    ''' <summary>
    ''' Returns the text style of that name. If it exists it is returned whatever its font;
    ''' otherwise it is created with Courier New. Fixed-width glyphs are what keeps the padded
    ''' columns of SendToMtext lined up. The method opens its own transaction, which nests inside a
    ''' caller's open one.
    ''' </summary>
    Public Function GetOrCreateMonospaceTextStyle(db As Database, styleName As String) As ObjectId
        Using tr = db.TransactionManager.StartTransaction()
            Dim tst = DirectCast(tr.GetObject(db.TextStyleTableId, OpenMode.ForRead), TextStyleTable)

            If tst.Has(styleName) Then
                GetOrCreateMonospaceTextStyle = tst(styleName)
            Else
                ' The table was opened for read; it has to be upgraded before Add can insert the
                ' new record.
                tst.UpgradeOpen()
                Dim newStyle = New TextStyleTableRecord With {
                    .Name = styleName,
                    .Font = New Autodesk.AutoCAD.GraphicsInterface.FontDescriptor("Courier New", False, False, 0, 0)
                }
                GetOrCreateMonospaceTextStyle = tst.Add(newStyle)
                tr.AddNewlyCreatedDBObject(newStyle, True)
            End If
            tr.Commit()
        End Using
    End Function

    Public Sub SendToMtext(WrkGrd As DataGridView)
        ' Hide entire window temporarily
        If GenDataGrid.ActualRows(WrkGrd) > 0 Then
            ' The owning form is hidden and disabled so the user can pick a point in the drawing.
            ' It is restored at the end whether or not a point was picked.
            Dim PrnFrm As Form = Nothing
            If WrkGrd.Parent IsNot Nothing Then
                PrnFrm = WrkGrd.FindForm
                If PrnFrm IsNot Nothing Then
                    PrnFrm.Hide()
                    PrnFrm.Enabled = False
                End If
            End If
            ' Build padded string
            Dim StrBld As String = ""
            ' "\P" is the MText paragraph break, so the title gets its own line. An empty Tag
            ' still adds a blank first line.
            If WrkGrd.Tag IsNot Nothing Then StrBld = StrBld & WrkGrd.Tag & "\P"

            Dim colWidths As Integer() = GetColumnWidths(WrkGrd)

            For c = 0 To WrkGrd.ColumnCount - 1
                Dim HdrVal = WrkGrd.Columns(c).HeaderText
                Dim HdrTxt As String = ""
                If HdrVal IsNot Nothing Then

                    HdrTxt = HdrVal.ToString.Trim


                End If
                ' Each column takes its measured width plus 3 spaces of gutter, in headers and
                ' data alike.
                StrBld = StrBld & HdrTxt.PadRight(colWidths(c) + 3)
            Next
            StrBld = StrBld & "\P"

            For r = 0 To WrkGrd.RowCount - 1
                Dim RowStr As String = ""
                For c = 0 To WrkGrd.ColumnCount - 1
                    Dim CelVal As Object = WrkGrd.Item(c, r).Value
                    Dim CelStr As String = ""
                    If CelVal IsNot Nothing Then
                        CelStr = CelVal.ToString.Trim
                        Dim CelNum As Double
                        Dim Numeric As Boolean = Double.TryParse(CelVal, CelNum)
                        ' Numbers get 4 trailing spaces and are then left-padded, so they line up
                        ' on the right. With width 6, "1250" becomes "1250    " and then " 1250
                        ' " at 9 characters.
                        If Numeric Then CelStr = CelStr & "    "
                        If Numeric Then
                            RowStr = RowStr & CelStr.PadLeft(colWidths(c) + 3) ' Right-align numeric values
                        Else
                            RowStr = RowStr & CelStr.PadRight(colWidths(c) + 3)
                        End If
                    Else
                        ' Empty cells, including those of a new-row placeholder, still take their
                        ' full width, so the columns that follow do not shift.
                        RowStr = RowStr & "".PadRight(colWidths(c) + 3)
                    End If
                Next
                StrBld = StrBld & RowStr
                StrBld = StrBld & "\P"
            Next


            ' Get location
            Dim ptr As New PromptPointOptions(vbCrLf & "DS> Upper Left Corner:")
            Dim res As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ptr)

            If res.Status = PromptStatus.OK Then
                Dim insPt As Point3d = res.Value
                Dim db As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                Using tr As Transaction = db.TransactionManager.StartTransaction()
                    Dim ms As BlockTableRecord = tr.GetObject(db.CurrentSpaceId, OpenMode.ForWrite)
                    ' Create MText
                    Using mText As New MText()
                        mText.SetDatabaseDefaults(db)
                        mText.Location = insPt
                        mText.Attachment = AttachmentPoint.TopLeft
                        ' Width 0 lets each line run unwrapped. After the entity is added, its
                        ' measured ActualWidth is used to set the final width.
                        mText.Width = 0 'Text will be as wide as needed

                        ' Optional: set height
                        mText.TextHeight = 2.5 ' adjust to desired size

                        ' Use monospace style
                        mText.TextStyleId = GetOrCreateMonospaceTextStyle(db, "MonospaceStyle")

                        ' Set contents
                        mText.Contents = StrBld

                        ms.AppendEntity(mText)
                        tr.AddNewlyCreatedDBObject(mText, True)

                        'Fine tunning of the map width 
                        mText.Width = mText.ActualWidth * 1.05
                    End Using
                    tr.Commit()
                End Using

            End If
            If PrnFrm IsNot Nothing Then
                PrnFrm.Enabled = True
                PrnFrm.Show()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Extension method that builds an AutoCAD Table from the grid at a picked point, using the
    ''' drawing's current table style. It returns the new table's ObjectId, or ObjectId.Null when
    ''' the grid has no rows or the pick is cancelled.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function SendToTable(WrkGrd As DataGridView) As ObjectId
        Dim RetObjId As ObjectId = ObjectId.Null
        If GenDataGrid.ActualRows(WrkGrd) > 0 Then
            WrkGrd.Tag = IIf(WrkGrd.Tag Is Nothing, "", WrkGrd.Tag) 'Set the tag to "" if it does not exist

            Dim FrmHnd As Windows.Forms.Form = Nothing 'Get the main form
            If WrkGrd.Parent IsNot Nothing Then
                FrmHnd = WrkGrd.FindForm
                If FrmHnd IsNot Nothing Then
                    FrmHnd.Hide()
                    FrmHnd.Enabled = False
                End If
            End If

            Dim PtoPnt As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Pick Upper Left Corner:")
            Dim PtrRes As Autodesk.AutoCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(PtoPnt)


            If PtrRes.Status = PromptStatus.OK Then
                Dim InsPnt As Point3d = PtrRes.Value
                ' The document is locked because the method writes to the database and can be
                ' called from a form rather than from a command.
                Using SupExtEditor.ActDoc().LockDocument()
                    Dim AcdPip As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                    Using tr As Transaction = AcdPip.TransactionManager.StartTransaction()
                        Dim blic As BlockTable = AcdPip.BlockTableId.GetObject(OpenMode.ForWrite)
                        Dim bltr As BlockTableRecord = tr.GetObject(AcdPip.CurrentSpaceId, OpenMode.ForWrite)
                        Dim CurTbl As TableStyle = tr.GetObject(AcdPip.Tablestyle, OpenMode.ForRead)
                        Dim TblRow As Integer = 0 'Number of rows in the table
                        ' DatRow starts as the count of real data rows and grows by one for each
                        ' title or header row. TblRow ends up as the table row of the first grid
                        ' row. Example: 5 data rows plus the new row, with title and header shown,
                        ' gives DatRow 7 and TblRow 2.
                        Dim DatRow As Integer = IIf(WrkGrd.AllowUserToAddRows, WrkGrd.RowCount - 1, WrkGrd.RowCount)
                        Dim DatCol As Integer = WrkGrd.ColumnCount
                        Dim TxtHgt As Double = CurTbl.TextHeight(RowType.DataRow)
                        If Not CurTbl.IsTitleSuppressed Then
                            DatRow = DatRow + 1
                            TblRow = TblRow + 1
                        End If
                        ' The header row is used only when the style shows it and the grid's own
                        ' headers are visible.
                        If Not CurTbl.IsHeaderSuppressed And WrkGrd.ColumnHeadersVisible Then
                            DatRow = DatRow + 1
                            TblRow = TblRow + 1
                        End If

                        Dim CelWid(DatCol - 1) As Integer 'Calculate the maximcum char width
                        Using atbl As New Table
                            atbl.SetDatabaseDefaults(AcdPip)
                            ' A new Table already has rows and columns. Inserting the difference
                            ' brings it to exactly DatRow rows and DatCol columns.
                            atbl.InsertRows(1, 1, DatRow - atbl.Rows.Count)
                            atbl.InsertColumns(1, 1, DatCol - atbl.Columns.Count)
                            atbl.Position = InsPnt

                            If Not CurTbl.IsTitleSuppressed Then
                                atbl.Cells(0, 0).TextString = WrkGrd.Tag.ToString
                                atbl.Rows(0).Height = CurTbl.TextHeight(RowType.TitleRow) * 1.5
                            End If

                            'Body 
                            If Not CurTbl.IsHeaderSuppressed And WrkGrd.ColumnHeadersVisible Then
                                For c = 0 To DatCol - 1
                                    Dim ColHdr As String = WrkGrd.Columns(c).HeaderText
                                    ' TblRow - 1 is the header row: row 0 without a title, row 1
                                    ' with one.
                                    atbl.Cells(TblRow - 1, c).TextString = ColHdr
                                    CelWid(c) = ColHdr.Length
                                Next
                            End If

                            For r = 0 To WrkGrd.RowCount - 1
                                For c = 0 To DatCol - 1
                                    If WrkGrd.Item(c, r).Value IsNot Nothing Then
                                        Dim BakCol As Color
                                        BakCol = Nothing
                                        Dim CelVal As String = WrkGrd.Item(c, r).FormattedValue.ToString
                                        ' A value wrapped as "<<VALVE>>" is passed to SetBlock
                                        ' with the name "VALVE". A row Tag of the form "tag|value"
                                        ' then supplies one block attribute. These cells do not
                                        ' add to the column width.
                                        If CelVal.StartsWith("<<") And CelVal.EndsWith(">>") And CelVal <> "<<>>" Then 'Dynamic block
                                            Dim BlkNam As String = CelVal.Substring(2, CelVal.Length - 4)
                                            SupExtTable.SetBlock(atbl, TblRow + r, c, BlkNam, 0)

                                            If WrkGrd.Rows(r).Tag IsNot Nothing Then
                                                Dim AtrDat As String = WrkGrd.Rows(r).Tag
                                                If AtrDat.Contains("|") Then
                                                    Dim BlkDat As New List(Of String)(AtrDat.Split("|"))
                                                    SupExtTable.SetBlockAttr(atbl, TblRow + r, c, BlkDat.Item(0), BlkDat.Item(1))
                                                End If
                                            End If
                                        Else
                                            ' CR LF pairs are collapsed first so that each becomes
                                            ' one "\P" rather than two. A lone CR is converted
                                            ' afterwards.
                                            CelVal = CelVal.Replace(vbCrLf, vbLf).Replace(vbLf, "\P")
                                            CelVal = CelVal.Replace(vbCr, "\P")
                                            atbl.Cells(TblRow + r, c).TextString = CelVal
                                            ' Alignment comes from the column's default style, not
                                            ' from any per-cell style.
                                            Dim TstAli As DataGridViewContentAlignment = WrkGrd.Columns(c).DefaultCellStyle.Alignment

                                            DirectCast(atbl.Cells(TblRow + r, c), CellRange).Alignment = Data2Acad(TstAli)

                                            ' Black text is mapped to ACI 7, which AutoCAD
                                            ' displays as black or white to contrast with the
                                            ' background. Other colors are converted directly.
                                            If GenColor.IsBlack(WrkGrd.Item(c, r).Style.ForeColor) Then
                                                DirectCast(atbl.Cells(TblRow + r, c), CellRange).ContentColor = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 7)
                                            Else
                                                DirectCast(atbl.Cells(TblRow + r, c), CellRange).ContentColor = SupExtColor.System2Color(WrkGrd.Item(c, r).Style.ForeColor)
                                            End If

                                            CelWid(c) = Math.Max(CelWid(c), CelVal.Length)
                                            BakCol = WrkGrd.Rows(r).Cells(c).Style.BackColor

                                            ' Only background colors other than white and black
                                            ' are copied, so plain cells keep the table style's
                                            ' background.
                                            If Not GenColor.IsWhite(BakCol) And Not GenColor.IsBlack(BakCol) Then
                                                DirectCast(atbl.Cells(TblRow + r, c), CellRange).BackgroundColor = Autodesk.AutoCAD.Colors.Color.FromRgb(BakCol.R, BakCol.G, BakCol.B)
                                            End If
                                        End If
                                    End If
                                Next
                            Next


                            'Set the height and wid of the table 

                            For r = If(CurTbl.IsTitleSuppressed, 0, 1) To DatRow - 1
                                ' This loop skips a visible title row, so the 1.5 times title
                                ' height set above stays. With a 2.5 text height every other row
                                ' is 3.0 high.
                                atbl.Rows(r).Height = TxtHgt * 1.2
                            Next

                            For c = 0 To DatCol - 1
                                ' Width is characters times 1.1 text heights, plus one height of
                                ' margin. With a 2.5 height and 10 characters this gives 10 × 2.75
                                ' + 2.5 = 30.
                                atbl.Columns(c).Width = (CelWid(c) * (TxtHgt * 1.1)) + TxtHgt
                            Next

                            ' Layout is generated before the table is appended, so the row and
                            ' column sizes set above are in effect when it is added to the
                            ' drawing.
                            atbl.GenerateLayout()
                            bltr.AppendEntity(atbl) : tr.AddNewlyCreatedDBObject(atbl, True) : RetObjId = atbl.ObjectId
                            tr.Commit()

                        End Using

                    End Using
                End Using
                ' Runs after the transaction is committed so the new table is shown at once.
                SupExtEditor.Redraw(SupExtEditor.ActEdt, Nothing, 1) 'This is a fix for the table display issue.

            End If

            ' The form is found again because FrmHnd is only set when the grid has a parent.
            If WrkGrd.Parent IsNot Nothing Then
                FrmHnd = WrkGrd.FindForm
                If FrmHnd IsNot Nothing Then
                    FrmHnd.Enabled = True
                    FrmHnd.Show()
                End If
            End If
        End If

        Return RetObjId
    End Function

    ''' <summary>
    ''' Maps grid alignment to table cell alignment. Values with no case, such as NotSet, fall back
    ''' to MiddleLeft.
    ''' </summary>
    Private Function Data2Acad(CelAli As DataGridViewContentAlignment) As CellAlignment
        Dim AcaAli As CellAlignment = CellAlignment.MiddleLeft
        Select Case CelAli
            Case DataGridViewContentAlignment.BottomRight
                AcaAli = CellAlignment.BottomRight
            Case DataGridViewContentAlignment.BottomCenter
                AcaAli = CellAlignment.BottomCenter
            Case DataGridViewContentAlignment.BottomLeft
                AcaAli = CellAlignment.BottomLeft
            Case DataGridViewContentAlignment.MiddleLeft
                AcaAli = CellAlignment.MiddleLeft
            Case DataGridViewContentAlignment.MiddleCenter
                AcaAli = CellAlignment.MiddleCenter
            Case DataGridViewContentAlignment.MiddleRight
                AcaAli = CellAlignment.MiddleRight
            Case DataGridViewContentAlignment.TopCenter
                AcaAli = CellAlignment.TopCenter
            Case DataGridViewContentAlignment.TopLeft
                AcaAli = CellAlignment.TopLeft
            Case DataGridViewContentAlignment.TopRight
                AcaAli = CellAlignment.TopRight
        End Select
        Return AcaAli
    End Function

End Module
