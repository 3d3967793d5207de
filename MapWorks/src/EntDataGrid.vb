' Shows the object data of one data table as an editable grid, one row per model-space object on a
' visible, unlocked layer. It applies bulk actions to checked columns and chosen rows, then writes
' changed cells back to the objects. MainForm_Load collects the object ids into OidLst and selects
' the first table, and TblLst_SelectedIndexChanged builds WrkTbl through GetDataTable and binds it
' to the grid. Edits, whether typed, set by an action, imported or filled from properties, paint
' the cell red and tag the row's first cell "*"; DatSav_Click writes only those red cells of
' tagged, visible rows. A field's position in FldLst is used as its grid column index, so each
' place that adds a column adds it to both in the same order.
#Region "Imports"
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp
#End Region

Public Class EntDataGrid
#Region "Declarations"
  Private IsInit As Boolean = True
  ''' <summary>
  ''' HndStr names the grid column holding each row's object handle text, which ObjMix2Oid turns
  ''' back into an ObjectId; ObjKey keys the registry settings, the saved form state and the help
  ''' topic.
  ''' </summary>
  Private HndStr As String = "Handle",
          ObjKey As String = "EntDatMan"

  ''' <summary>
  ''' Model-space objects on layers that are not frozen, off or locked, gathered once in
  ''' MainForm_Load; every table choice builds its rows from this list, and its first entry supplies
  ''' the properties offered when only one object type is shown.
  ''' </summary>
  Private OidLst As New List(Of ObjectId)
  ''' <summary>
  ''' Table bound to the grid, rebuilt on each table choice; edits in bound cells go into it, and
  ''' Export writes a copy of it.
  ''' </summary>
  Private WrkTbl As New DataTable

  ''' <summary>
  ''' Background for the handle, Name and last columns, which are not meant for typing; Load swaps
  ''' it for a dark gray under the dark theme.
  ''' </summary>
  Private NulCol As Color = Color.LightGray
#End Region

  ''' <summary>
  ''' Property name to type name, e.g. Double for a System.Double property; keys ignore case, so a
  ''' reflected Layer property does not duplicate the seeded Layer entry. PrpAdd_Click reads these
  ''' names back.
  ''' </summary>
  Private PrpDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

  ''' <summary>
  ''' Every action first disables and blanks both labels and input boxes, then the chosen action
  ''' re-enables only the boxes it reads; Invert Values and the case actions read none. Round
  ''' defaults to 8 decimals. Both Select actions switch processing to all rows, so the search
  ''' covers the whole grid rather than the current selection.
  ''' </summary>
  Private Sub CmdLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmdLst.SelectedIndexChanged
    SuspendLayout()
    LabOne.Enabled = False
    LabOne.Text = ""
    CmdOne.Enabled = False
    CmdOne.Text = ""
    CmdOne.BorderStyle = BorderStyle.None
    LabTwo.Enabled = False
    LabTwo.Text = ""
    CmdTwo.Enabled = False
    CmdTwo.Text = ""
    CmdTwo.BorderStyle = BorderStyle.None
    Select Case CmdLst.Text
      Case "Find Fragment"
        LabOne.Enabled = True
        LabOne.Text = "Find:"
        CmdOne.Enabled = True
        CmdOne.Text = ""
        CmdOne.BorderStyle = BorderStyle.FixedSingle
      Case "Find/Replace"
        LabOne.Enabled = True
        LabOne.Text = "Find:"
        CmdOne.Enabled = True
        CmdOne.Text = ""
        CmdOne.BorderStyle = BorderStyle.FixedSingle
        LabTwo.Enabled = True
        LabTwo.Text = "Replace:"
        CmdTwo.Enabled = True
        CmdTwo.Text = ""
        CmdTwo.BorderStyle = BorderStyle.FixedSingle
      Case "Invert Values"
      Case "Prefix/Suffix"
        LabOne.Enabled = True
        LabOne.Text = "Prefix:"
        CmdOne.Enabled = True
        CmdOne.Text = ""
        CmdOne.BorderStyle = BorderStyle.FixedSingle
        LabTwo.Enabled = True
        LabTwo.Text = "Suffix:"
        CmdTwo.Enabled = True
        CmdTwo.Text = ""
        CmdTwo.BorderStyle = BorderStyle.FixedSingle
      Case "Round Values"
        LabOne.Enabled = True
        LabOne.Text = "Round:"
        CmdOne.Enabled = True
        CmdOne.Text = "8"
        CmdOne.BorderStyle = BorderStyle.FixedSingle
      Case "Select Content"
        LabOne.Enabled = True
        LabOne.Text = "Find:"
        CmdOne.Enabled = True
        CmdOne.Text = ""
        CmdOne.BorderStyle = BorderStyle.FixedSingle
        PrcAll.Checked = True
      Case "Select Range"
        LabOne.Enabled = True
        LabOne.Text = "Begin:"
        CmdOne.Enabled = True
        CmdOne.Text = ""
        CmdOne.BorderStyle = BorderStyle.FixedSingle
        LabTwo.Enabled = True
        LabTwo.Text = "End:"
        CmdTwo.Enabled = True
        CmdTwo.Text = ""
        CmdTwo.BorderStyle = BorderStyle.FixedSingle
        PrcAll.Checked = True
      Case "Set String"
        LabOne.Enabled = True
        LabOne.Text = "Value:"
        CmdOne.Enabled = True
        CmdOne.Text = ""
        CmdOne.BorderStyle = BorderStyle.FixedSingle
      Case "Add Value", "Subtract Value", "Multiply Value", "Divide Value"
        LabOne.Enabled = True
        LabOne.Text = "Value:"
        CmdOne.Enabled = True
        CmdOne.Text = ""
        CmdOne.BorderStyle = BorderStyle.FixedSingle
        LabTwo.Enabled = True
        LabTwo.Text = "Round:"
        CmdTwo.Enabled = True
        CmdTwo.Text = "8"
        CmdTwo.BorderStyle = BorderStyle.FixedSingle
      Case "Upper Case", "Lower Case", "Sentence Case", "Title Case"

    End Select
    ResumeLayout()
  End Sub
  ''' <summary>
  ''' Runs the chosen action on the cells where a checked field meets a processed row, either every
  ''' row or only the selected ones. Each value set here raises CellValueChanged, so
  ''' WrkGrd_CellEndEdit marks the cell and row for DatSav_Click; the edit actions also enable Save
  ''' Changes.
  ''' </summary>
  Private Sub CmdPrc_Click(sender As Object, e As EventArgs) Handles CmdPrc.Click
    WrkGrd.Focus()
    GenSystem.DoEvents()                                                         'FORCES CONTROL FOCUS IN CELL EDIT...ECT
    Dim ColLst As New List(Of Integer)                                           'BUILD LIST OF SELECTED COLUMN INDICES (IN INDEX ORDER)...
    ' The position of a field in FldLst is taken as the grid column index, which holds because
    ' columns are added to both in the same order; TbrAsc_Click and TbrDes_Click change only
    ' DisplayIndex and so keep it.
    For I As Integer = 0 To FldLst.Items.Count - 1
      If FldLst.GetItemChecked(I) Then ColLst.Add(I)
    Next
    Dim RowLst As New List(Of Integer)
    ' All rows includes rows hidden by the object type filter, but DatSav_Click skips hidden rows,
    ' so changes made to them here are not saved.
    If PrcAll.Checked Then
      GenInteger.AddRange(RowLst, 0, WrkGrd.Rows.Count - 1, False)
    Else
      For I As Integer = 0 To WrkGrd.Rows.Count - 1
        If WrkGrd.Rows(I).Selected Then RowLst.Add(I)
      Next
    End If
    If ColLst.Count > 0 And RowLst.Count > 0 Then
      Select Case CmdLst.Text
        Case "Find Fragment"
          ' Find Fragment rebuilds the selection: it is cleared, then a row is selected when any
          ' checked column contains the Find text, ignoring case; e.g. "ab" matches a cell "CAB".
          WrkGrd.ClearSelection()
          WrkGrd.CurrentCell = Nothing
          For Each rwLop As Integer In RowLst
            For Each colLop As Integer In ColLst
              If WrkGrd(colLop, rwLop).Value.ToString.ToUpper.Contains(CmdOne.Text.ToUpper) Then WrkGrd.Rows(rwLop).Selected = True
            Next
          Next
        Case "Find/Replace"
          For Each rwLop As Integer In RowLst
            For Each colLop As Integer In ColLst
              ' Unlike Find Fragment, the replace is case-sensitive and replaces every occurrence
              ' in the cell; e.g. Find "a", Replace "b" turns "aXa" into "bXb" but leaves "A"
              ' alone.
              Dim DatVal As String = CStr(WrkGrd(colLop, rwLop).Value).Replace(CmdOne.Text, CmdTwo.Text)
              WrkGrd(colLop, rwLop).Value = DatVal
            Next
          Next
          DatSav.Enabled = True
        Case "Invert Values"
          For Each rwLop As Integer In RowLst
            For Each colLop As Integer In ColLst
              ' The sign is turned, e.g. 2.5 gives -2.5, and the number is written back as text.
              WrkGrd(colLop, rwLop).Value = CStr(-GenStrings.ToDouble(WrkGrd(colLop, rwLop).Value.ToString))
            Next
          Next
          DatSav.Enabled = True
        Case "Prefix/Suffix"
          For Each rwLop As Integer In RowLst
            For Each colLop As Integer In ColLst
              ' Prefix and suffix are added as entered, e.g. Prefix "P-" and Suffix "/1" turn "12"
              ' into "P-12/1".
              Dim DatVal As String = WrkGrd(colLop, rwLop).Value
              DatVal = CmdOne.Text & DatVal & CmdTwo.Text
              WrkGrd(colLop, rwLop).Value = DatVal
            Next
          Next
          DatSav.Enabled = True
        Case "Round Values"
          For Each rwLop As Integer In RowLst
            For Each colLop As Integer In ColLst
              ' The cell is read as a number and rounded to the decimals in the Round box; CInt
              ' rounds that box to a whole count and raises an exception on non-numeric text.
              Dim DatVal As String = GenDouble.RoundTo(GenStrings.ToDouble(CStr(WrkGrd(colLop, rwLop).Value)), CInt(CmdOne.Text))
              WrkGrd(colLop, rwLop).Value = DatVal
            Next
          Next
          DatSav.Enabled = True
        Case "Select Content", "Select Range"
          WrkGrd.ClearSelection()
          WrkGrd.CurrentCell = Nothing
          For Each rwLop As Integer In RowLst
            For Each colLop As Integer In ColLst
              ' Unlike Find Fragment, Select Content takes a cell whose whole content is the Find
              ' text (ignoring case); Select Range a number from Begin to End inclusive. A match in
              ' any checked column selects the whole row.
              Dim DatVal As String = WrkGrd(colLop, rwLop).Value.ToString
              If CmdLst.Text = "Select Content" Then
                If DatVal.Equals(CmdOne.Text, StringComparison.OrdinalIgnoreCase) Then WrkGrd.Rows(rwLop).Selected = True
              ElseIf IsNumeric(DatVal) AndAlso GenStrings.ToDouble(DatVal) >= GenStrings.ToDouble(CmdOne.Text) AndAlso GenStrings.ToDouble(DatVal) <= GenStrings.ToDouble(CmdTwo.Text) Then
                WrkGrd.Rows(rwLop).Selected = True
              End If
            Next
          Next
        Case "Set String"
          For Each rwLop As Integer In RowLst
            For Each colLop As Integer In ColLst
              WrkGrd(colLop, rwLop).Value = CmdOne.Text
            Next
          Next
          DatSav.Enabled = True
        Case "Add Value", "Subtract Value", "Multiply Value", "Divide Value"
          ' The operand is read once for all cells. Dividing by zero does not fail: Double
          ' division yields infinity, or NaN for a zero cell. E.g. a cell "10" with Divide Value,
          ' Value 3 and Round 2 becomes "3.33".
          Dim OprVal As Double = GenStrings.ToDouble(CmdOne.Text)
          For Each rwLop As Integer In RowLst
            For Each colLop As Integer In ColLst
              Dim DatNum As Double = GenStrings.ToDouble(WrkGrd(colLop, rwLop).Value.ToString)
              ' The first word of the action name picks the operation. The result is rounded to
              ' the Round box's decimals and written back as text.
              Select Case GenStrings.SplitFirst(CmdLst.Text, "").ToUpper
                Case "ADD"
                  DatNum += OprVal
                Case "SUBTRACT"
                  DatNum -= OprVal
                Case "MULTIPLY"
                  DatNum *= OprVal
                Case "DIVIDE"
                  DatNum /= OprVal
              End Select
              WrkGrd(colLop, rwLop).Value = CStr(GenDouble.RoundTo(DatNum, CInt(CmdTwo.Text)))
            Next
          Next
          DatSav.Enabled = True
        Case "Upper Case", "Lower Case", "Sentence Case", "Title Case"
          ' The case action maps to a code for GenStrings.ToCase: Upper 1, Lower 2, Sentence 3,
          ' Title 4.
          Dim CasTyp As Integer = 0
          Select Case GenStrings.SplitFirst(CmdLst.Text, "").ToUpper
            Case "UPPER"
              CasTyp = 1
            Case "LOWER"
              CasTyp = 2
            Case "SENTENCE"
              CasTyp = 3
            Case "TITLE"
              CasTyp = 4
          End Select
          For Each rwLop As Integer In RowLst
            For Each colLop As Integer In ColLst
              WrkGrd(colLop, rwLop).Value = GenStrings.ToCase(WrkGrd(colLop, rwLop).Value.ToString, CasTyp)
            Next
          Next
          DatSav.Enabled = True
      End Select
    Else
      MsgBox("No Rows and/or Columns Selected !!!")
    End If
  End Sub
  ''' <summary>
  ''' Exports the bound table to an .xlsx file, offering the editor's full name with an .xlsx
  ''' extension as the default file. Only WrkTbl is copied, so columns added on the grid by
  ''' ColAdd_Click or PrpAdd_Click are not in the file. The sheet is named from the selected table
  ''' entry with its first three characters dropped.
  ''' </summary>
  Private Sub DatExp_Click(sender As Object, e As EventArgs) Handles DatExp.Click
    Using dlg = New SaveFileDialog
      dlg.Filter = "Microsoft Excel OpenXML (*.xlsx)|*.xlsx"
      dlg.Title = "Specify Output File"
      dlg.FileName = IO.Path.ChangeExtension(SupExtEditor.FullName(ActEdt()), ".xlsx")
      If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
        If Not GenSystem.FileInUse(dlg.FileName) Then
          Using dta As New DataSet
            dta.DataSetName = IO.Path.GetFileName(dlg.FileName)
            dta.Tables.Add(WrkTbl.Copy)
            dta.Tables(0).TableName = TblLst.SelectedItem.Text.Substring(3)
            GenDataTable.SaveXLSx(dta, dlg.FileName, True)
          End Using
        Else
          MsgBox("File Appears Open (In Excel)", vbExclamation)
        End If
      End If
    End Using
  End Sub
  ''' <summary>
  ''' Reads the first sheet of an .xlsx file and matches its rows to grid rows by the Handle column.
  ''' A grid row takes values only when exactly one sheet row has its handle; no match or duplicates
  ''' leave it unchanged. The sheet needs a column for every grid column after the handle, since
  ''' looking up a missing column name raises an exception; a DBNull sheet value keeps the grid
  ''' value.
  ''' </summary>
  Private Sub DatImp_Click(sender As Object, e As EventArgs) Handles DatImp.Click
    Using dlg = New OpenFileDialog
      dlg.Filter = "Microsoft Excel OpenXML (*.xlsx)|*.xlsx"
      dlg.Title = "Specify Source File"
      If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
        If Not GenSystem.FileInUse(dlg.FileName) Then
          Using dta As New DataSet
            GenDataTable.LoadXLSx(dta, dlg.FileName)
            If dta.Tables.Count > 0 Then
              If dta.Tables(0).Columns.Contains(HndStr) Then
                For I As Integer = 0 To WrkGrd.RowCount - 1
                  Dim HndVal As String = WrkGrd(HndStr, I).Value,
                      ExlRow = dta.Tables(0).Select("Handle = '" & HndVal & "'")
                  If ExlRow.Length = 1 Then
                    For J = 1 To WrkGrd.ColumnCount - 1
                      Dim ColNam As String = WrkGrd.Columns(J).Name
                      If Not IsDBNull(ExlRow(0)(ColNam)) Then
                        Dim DatVal As String = ExlRow(0)(ColNam)
                        WrkGrd(ColNam, I).Value = DatVal
                        ' The cell and row are marked here the same way WrkGrd_CellEndEdit marks
                        ' them, so DatSav_Click writes the imported values.
                        WrkGrd(ColNam, I).Style.ForeColor = Color.Red
                        WrkGrd(0, I).Tag = "*"
                      End If
                    Next
                  End If
                Next
              Else
                MsgBox("Data Content Missing Handle Column", vbExclamation)
              End If
            Else
              MsgBox("Error Reading File Content", vbExclamation)
            End If
          End Using
          ' Save Changes is enabled once the file was readable, even when no row matched.
          DatSav.Enabled = True
        Else
          MsgBox("File Appears Open (In Excel)", vbExclamation)
        End If
      End If
    End Using
  End Sub
  ''' <summary>
  ''' Shows all rows for "*"; otherwise only rows whose object's DXF class name equals the chosen
  ''' type. The current cell is cleared first because a bound DataGridView cannot hide the row
  ''' holding the current cell.
  ''' </summary>
  Private Sub DatTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ObjTyp.SelectedIndexChanged
    WrkGrd.CurrentCell = Nothing
    If ObjTyp.Text = "*" Then
      For I As Integer = 0 To WrkGrd.RowCount - 1
        WrkGrd.Rows(I).Visible = True
      Next
    Else
      For I As Integer = 0 To WrkGrd.RowCount - 1
        Dim ObjId As ObjectId = SupExtObjectId.ObjMix2Oid(CStr(WrkGrd(HndStr, I).Value))
        WrkGrd.Rows(I).Visible = (ObjId.ObjectClass.DxfName = ObjTyp.Text)
      Next
    End If
  End Sub
  ''' <summary>
  ''' Rebuilds the grid for the chosen data table from OidLst, passing DatOnl along; the first item
  ''' of each table row is the handle text. Everything runs in one transaction so each object can be
  ''' opened for its name, its description and, when only one object type appears, its properties.
  ''' </summary>
  Private Sub TblLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TblLst.SelectedIndexChanged
    Using ents = ActDbs.TransactionManager.StartTransaction
      WrkTbl = GetDataTable(TblLst.Text, OidLst, DatOnl.Checked)
      Dim ColNam As DataColumn = WrkTbl.Columns("Name")
      Dim ColDsc As DataColumn = WrkTbl.Columns("Desc")
      ' Name and Desc are appended only if the data table lacks them, then filled from each
      ' object; a NAME or DESC field of the data keeps its values.
      Dim NamAdd As Boolean = ColNam Is Nothing, DscAdd As Boolean = ColDsc Is Nothing
      If NamAdd Then ColNam = WrkTbl.Columns.Add("Name", GetType(String))
      If DscAdd Then ColDsc = WrkTbl.Columns.Add("Desc", GetType(String))

      For Each DteRow As DataRow In WrkTbl.Rows
        Dim EntOid As ObjectId = SupExtObjectId.ObjMix2Oid(CStr(DteRow.ItemArray(0)))
        Dim NamDsc As GenStrings.StringPair = GetNameDesc(EntOid.GetObject(OpenMode.ForRead))
        If NamAdd Then DteRow("Name") = NamDsc.Item1
        If DscAdd Then DteRow("Desc") = NamDsc.Item2
      Next
      ColNam.ReadOnly = True
      ' Name moves to position 1, right after the handle, before FldLst is filled, so field
      ' positions still match grid columns.
      ColNam.SetOrdinal(1)
      ColDsc.ReadOnly = True

      FldLst.Items.Clear()
      PrpDic.Clear()
      ' Color, Layer and Linetype are offered for every table; more properties are added below
      ' only when a single object type is present.
      PrpDic.Add("Color", "Integer")
      PrpDic.Add("Layer", "String")
      PrpDic.Add("Linetype", "String")
      For Each Col As DataColumn In WrkTbl.Columns
        FldLst.Items.Add(Col.ColumnName)
      Next

      ' With no collected objects the grid is left unbound and the type and property lists are not
      ' refilled.
      If OidLst.Count > 0 Then
        WrkGrd.SuspendLayout()
        WrkGrd.DataSource = WrkTbl
        WrkGrd.AutoResizeColumns()
        WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        WrkGrd.ResumeLayout()
        If WrkGrd.ColumnCount > 0 Then
          WrkGrd.Columns(0).ReadOnly = True
          WrkGrd.Columns(0).Frozen = True
          WrkGrd.Columns(0).HeaderText = "HND"
          WrkGrd.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        End If

        ' Shades column 0 (handle), column 1 (Name) and the last column, which is Desc when it was
        ' appended.
        For I As Integer = 0 To WrkGrd.RowCount - 1
          WrkGrd(0, I).Style.BackColor = NulCol
          WrkGrd(1, I).Style.BackColor = NulCol
          WrkGrd(WrkGrd.ColumnCount - 1, I).Style.BackColor = NulCol
        Next
        WrkGrd.ResumeLayout()
        WrkGrd.Focus()
        DatFrm.Text = "Data Grid Editor (" & WrkGrd.RowCount & ") Records"

        ' The rows' DXF class names, e.g. LINE or CIRCLE, are gathered with CheckAdd to fill the
        ' type filter.
        Dim ObjTypLst As New List(Of String)
        For I As Integer = 0 To WrkGrd.RowCount - 1
          Dim ObjId As ObjectId = SupExtObjectId.ObjMix2Oid(CStr(WrkGrd(HndStr, I).Value))
          GenStrings.CheckAdd(ObjTypLst, ObjId.ObjectClass.DxfName)
        Next

        IsInit = True
        ObjTyp.Items.Clear()
        For Each Str As String In ObjTypLst
          ObjTyp.Items.Add(Str)
        Next
        ' With a single type, the public properties of the first collected object whose type lies
        ' in the System namespace are offered, with Substring(7) dropping the seven characters of
        ' "System."; with several types the filter shows all rows with "*".
        If ObjTypLst.Count = 1 Then
          Dim PrpLst As New List(Of System.Reflection.PropertyInfo)
          Using ett As Entity = OidLst(0).GetObject(OpenMode.ForRead)
            PrpLst = New List(Of System.Reflection.PropertyInfo)(ett.GetType.GetProperties())
          End Using
          If PrpLst.Count > 0 Then
            For Each PrpLop In PrpLst
              Dim PrpTyp As String = PrpLop.PropertyType.ToString
              If PrpTyp.StartsWith("System.") Then
                If Not PrpDic.ContainsKey(PrpLop.Name) Then
                  PrpDic.Add(PrpLop.Name, PrpTyp.Substring(7))
                End If
              End If
            Next
          End If
          ObjTyp.Text = ObjTypLst(0)
        Else
          ObjTyp.Text = "*"
        End If
        IsInit = False

        PrpLst.Items.Clear()
        For Each Kvp In PrpDic
          PrpLst.Items.Add(Kvp.Key)
        Next
        ' All fields start checked, so actions apply to every column until the user unchecks some.
        For I As Integer = 0 To FldLst.Items.Count - 1
          FldLst.SetItemChecked(I, True)
        Next

        WrkGrd.CurrentCell = Nothing
      End If
      ents.Commit()
    End Using
  End Sub

  ''' <summary>
  ''' Saves the option boxes to the registry under ObjKey, the values MainForm_Load reads back;
  ''' outside plain AutoCAD the form's state is also saved, keyed by its Tag.
  ''' </summary>
  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    If SupExtEditor.ProductType(ActEdt) <> SupExtEditor.ProductEnum.AutoCAD Then
      Tag = ObjKey
      SupExtEditor.FormSave(ActEdt, Me)
    End If
    GenRegistry.RegPutValue("MapWorks", ObjKey, "DatOnl", DatOnl.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "PrpObj", PrpObj.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "ColObj", ColObj.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcAll", PrcAll.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcSel", PrcSel.Checked)
  End Sub
  ''' <summary>
  ''' Escape closes the form with Cancel; KeyPreview, set at the end of Load, lets the form see the
  ''' key before the focused control does.
  ''' </summary>
  Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
    If e.KeyCode = Keys.Escape Then
      DialogResult = Windows.Forms.DialogResult.Cancel
      Close()
    End If
  End Sub
  ''' <summary>
  ''' Applies the theme and saved options, collects the objects and selects the first table, which
  ''' builds the grid through TblLst_SelectedIndexChanged.
  ''' </summary>
  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If ActEdt.DarkTheme Then GenForms.SetDark(Me, AppUseBlu) : NulCol = Color.FromArgb(80, 80, 80)
    If Not Debugger.IsAttached Then Text = "MapWorks " & Text
    If SupExtEditor.ProductType(ActEdt) <> SupExtEditor.ProductEnum.AutoCAD Then
      Tag = ObjKey
      SupExtEditor.FormLoad(ActEdt, Me)
    End If

    ' Clips CmdPrc 4 pixels in on every side, e.g. a 100 by 30 button keeps a 92 by 22 area.
    CmdPrc.Region = New System.Drawing.Region(New Rectangle(4, 4, CmdPrc.Width - 8, CmdPrc.Height - 8))

    DatOnl.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DatOnl", True)
    PrpObj.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PrpObj", False)
    ColObj.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColObj", False)
    PrcAll.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcAll", True)
    PrcSel.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcSel", False)

    Using ents = ActDbs.TransactionManager.StartTransaction
      Dim TblLst As List(Of String) = EntityData.TableList(ObjectId.Null)
      ' TblLst here is the local list and Me.TblLst the form's list. With no tables found, a
      ' single default entry is offered, but no objects are collected and nothing is selected,
      ' since the block below needs a non-empty list.
      If TblLst.Count = 0 Then Me.TblLst.Items.Add("XD¦DSMW_XDATA")
      Me.TblLst.Items.AddRange(TblLst.ToArray)
      If TblLst.Count > 0 Then
        Dim NowDat = Now
        ActEdt.EchoString("DS> Collecting Objects on Visible/Unlocked Layers ... ", False)
        GenSystem.DoEvents()
        Using bTr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForRead)
          Using LyrTbl As LayerTable = ActDbs.LayerTableId.GetObject(OpenMode.ForRead)
            ' Each entity's layer is opened to test it; objects on frozen, off or locked layers
            ' stay out of OidLst and so out of the grid.
            For Each ObjId As ObjectId In bTr
              Dim LayTrs As LayerTableRecord = DirectCast(DirectCast(ObjId.GetObject(OpenMode.ForRead), Entity).LayerId.GetObject(OpenMode.ForRead), LayerTableRecord)
              If Not LayTrs.IsFrozen AndAlso Not LayTrs.IsOff AndAlso Not LayTrs.IsLocked Then
                OidLst.Add(ObjId)
              End If
            Next
          End Using
        End Using
        ActEdt.EchoString("DS> Collecting Objects on Visible/Unlocked Layers ... " & Now.Subtract(NowDat).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
        ' Selecting the first table builds the grid.
        Me.TblLst.SelectedIndex = 0
      End If
      ents.Commit()
    End Using
    ' Sets up the input boxes for the action chosen at start.
    CmdLst_SelectedIndexChanged(Nothing, Nothing)
    ' Save Changes starts disabled; the actions, imports and property fills enable it.
    DatSav.Enabled = False
    ColTyp.Text = "String"
    KeyPreview = True
    IsInit = False
  End Sub
  Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
  End Sub
  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(ActEdt, ObjKey)
  End Sub
  Private Sub ColAdd_Click(sender As Object, e As EventArgs) Handles ColAdd.Click
    ' Field names are upper-cased, as GetDataTable gives them. A blank or existing name adds
    ' nothing.
    Dim ColNam As String = SngNam.Text.Trim.ToUpper
    If GenStrings.IsInvalid(ColNam) OrElse WrkGrd.Columns.Contains(ColNam) Then Exit Sub
    ' With "Add Data To Objects" the field is written, empty, to every row's object at once;
    ' otherwise it reaches an object when a value of it is saved.
    If ColObj.Checked Then
      Using ents = ActDbs.TransactionManager.StartTransaction
        ' RowIds(False) gives every row's object, including rows hidden by the type filter.
        EntityData.FieldAdd(TblLst.Text, ColNam, ColTyp.Text, "", RowIds(False))
        ents.Commit()
      End Using
    End If
    ' The column is the grid's own, beside the bound table's; Save Changes writes its values.
    WrkGrd.Columns.Add(ColNam, ColNam)
    FldLst.Items.Add(ColNam)
  End Sub
  Private Sub ColDel_Click(sender As Object, e As EventArgs)
  End Sub
  Private Sub ColRen_Click(sender As Object, e As EventArgs)
  End Sub
  Private Sub PrpAdd_Click(sender As Object, e As EventArgs) Handles PrpAdd.Click
    Using ents = ActDbs.TransactionManager.StartTransaction
      For Each PrpNam As String In PrpLst.SelectedItems
        ' Each picked property becomes a column (upper-cased, as fields are) filled from each
        ' row's object; Color is read as its colour index. The values are marked as changes.
        Dim ColNam As String = PrpNam.ToUpper
        ' The single-line If makes both the grid column and the FldLst entry conditional, keeping
        ' the two in step.
        If Not WrkGrd.Columns.Contains(ColNam) Then WrkGrd.Columns.Add(ColNam, ColNam) : FldLst.Items.Add(ColNam)
        For I As Integer = 0 To WrkGrd.RowCount - 1
          Dim ett As Entity = SupExtObjectId.ObjMix2Oid(CStr(WrkGrd(HndStr, I).Value)).GetObject(OpenMode.ForRead)
          ' The property is looked up on each row's own type; an object lacking it leaves its cell
          ' as it is.
          Dim PrpInf As System.Reflection.PropertyInfo = ett.GetType.GetProperty(If(PrpNam = "Color", "ColorIndex", PrpNam))
          ' Invariant culture keeps the decimal point, e.g. 2.5 stays "2.5" whatever the system's
          ' culture.
          If PrpInf IsNot Nothing Then WrkGrd(ColNam, I).Value = Convert.ToString(PrpInf.GetValue(ett, Nothing), Globalization.CultureInfo.InvariantCulture)
        Next
      Next
      ents.Commit()
    End Using
    DatSav.Enabled = True
    ' With "Add Data To Objects" the changes are saved to the objects at once.
    If PrpObj.Checked Then DatSav_Click(sender, e)
  End Sub
  ''' <summary>
  ''' For each visible row tagged "*", the red cells of all fields, checked or not, are gathered by
  ''' name and passed to SetDataDict with the selected table, one transaction per row. DBNull values
  ''' are written as empty text. The marks are not cleared here, so a later save writes the same
  ''' cells again.
  ''' </summary>
  Private Sub DatSav_Click(sender As Object, e As EventArgs) Handles DatSav.Click
    If GenStrings.IsValid(TblLst.Text) Then
      For I As Integer = 0 To WrkGrd.RowCount - 1
        If WrkGrd(0, I).Tag = "*" AndAlso WrkGrd.Rows(I).Visible Then
          Dim EntOid As ObjectId = SupExtObjectId.ObjMix2Oid(CStr(WrkGrd(HndStr, I).Value)),
            DatEnt As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
          For Each ColNam As String In FldLst.Items
            If WrkGrd.Rows(I).Cells(ColNam).Style.ForeColor = Color.Red Then
              Dim DatVal = WrkGrd.Rows(I).Cells(ColNam).Value
              DatVal = IIf(IsDBNull(DatVal), "", DatVal)
              DatEnt.Add(ColNam, DatVal)
            End If
          Next
          If DatEnt.Count > 0 Then
            Using ents = ActDbs.TransactionManager.StartTransaction
              SetDataDict(EntOid, TblLst.Text, DatEnt)
              ents.Commit()
            End Using
          End If
        End If
      Next
    End If
  End Sub


  ''' <summary>
  ''' Makes a named group of the selected rows' objects, offering a date-time key as the default
  ''' name; a blank name, including a cancelled prompt, makes no group.
  ''' </summary>
  Private Sub TbrGrp_Click(sender As Object, e As EventArgs) Handles TbrGrp.Click
    Dim OidLst As List(Of ObjectId) = RowSelectedIds()
    If OidLst.Count > 0 Then
      Dim GrpNam As String = InputBox("Enter the group name to use for this selection." & vbCrLf, Text, GenDateTime.DateTimeKey(Nothing)).Trim
      If GenStrings.IsValid(GrpNam) Then SupExtGroup.AddObjectIds(SupExtGroup.GroupAdd(GrpNam, "Added: " & Now.ToString), OidLst)
    Else
      MsgBox("Select Grid Row(s) First", vbInformation)
    End If
  End Sub
  Private Sub TbrSel_Click(sender As Object, e As EventArgs) Handles TbrSel.Click
    Dim OidLst As List(Of ObjectId) = RowSelectedIds()
    ' Sets them as the editor's implied (pickfirst) selection, so the next command acts on them.
    If OidLst.Count > 0 Then ActEdt.SetImpliedSelection(OidLst.ToArray)
  End Sub
  ''' <summary>
  ''' Hides the form, zooms to and highlights the selected rows' objects, waits for Enter at the
  ''' command line, then removes the highlight and shows the form again.
  ''' </summary>
  Private Sub TbrZom_Click(sender As Object, e As EventArgs) Handles TbrZom.Click
    Using ents = ActDbs.TransactionManager.StartTransaction
      Dim OidLst As List(Of ObjectId) = RowSelectedIds()
      If OidLst.Count > 0 Then
        Dim RgnExt As New Extents3d
        FormHide(ActEdt, Me, False)
        ZoomObjects(ActEdt, OidLst)
        SupExtEditor.Highlight(ActEdt, OidLst)
        Dim StrOpt As New PromptStringOptions(vbCrLf & "DS> Press ENTER to continue:")
        ActEdt.GetString(StrOpt)
        Unhighlight(ActEdt, OidLst)
        FormShow(ActEdt, Me, False)
      Else
        MsgBox("Select Grid Row(s) First", vbInformation)
      End If
    End Using
  End Sub
  ''' <summary>
  ''' Orders columns by name, A to Z, by display position only; column indices stay the same, so
  ''' CmdPrc_Click's field-to-column mapping still holds.
  ''' </summary>
  Private Sub TbrAsc_Click(sender As Object, e As EventArgs) Handles TbrAsc.Click
    Dim ColLst As New List(Of String)
    For Each Col As DataGridViewColumn In WrkGrd.Columns
      ColLst.Add(Col.Name)
    Next
    ColLst.Sort()
    Dim Index As Integer = 0
    For Each ColNam In ColLst
      WrkGrd.Columns(ColNam).DisplayIndex = Index
      Index += 1
    Next
  End Sub
  Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
    GenDataGrid.Copy(WrkGrd)
  End Sub
  ''' <summary>
  ''' Same as TbrAsc_Click but Z to A, by reversing the sorted list.
  ''' </summary>
  Private Sub TbrDes_Click(sender As Object, e As EventArgs) Handles TbrDes.Click
    Dim ColLst As New List(Of String)
    For Each Col As DataGridViewColumn In WrkGrd.Columns
      ColLst.Add(Col.Name)
    Next
    ColLst.Sort()
    ColLst.Reverse()
    Dim Index As Integer = 0
    For Each ColNam In ColLst
      WrkGrd.Columns(ColNam).DisplayIndex = Index
      Index += 1
    Next
  End Sub
  Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
    GenDataGrid.SendToExcel(WrkGrd, True)
  End Sub
  Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
    GenDataGrid.SendToBrowser(WrkGrd, "")
  End Sub
  Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrExp.Click
    GenDataGrid.SendToFile(WrkGrd)
  End Sub
  Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
    SupExtDataGrid.SendToTable(WrkGrd)
  End Sub
  Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
    GenDataGrid.SendToWord(WrkGrd, True)
  End Sub
  ''' <summary>
  ''' Checked fields choose the columns CmdPrc_Click acts on.
  ''' </summary>
  Private Sub FldAll_Click(sender As Object, e As EventArgs) Handles FldAll.Click
    For I As Integer = 0 To FldLst.Items.Count - 1
      FldLst.SetItemChecked(I, True)
    Next
  End Sub
  Private Sub FldNon_Click(sender As Object, e As EventArgs) Handles FldNon.Click
    For I As Integer = 0 To FldLst.Items.Count - 1
      FldLst.SetItemChecked(I, False)
    Next
  End Sub
  ''' <summary>
  ''' Used by the toolbar commands that act on the selected rows.
  ''' </summary>
  Private Function RowSelectedIds() As List(Of ObjectId)
    Return RowIds(True)
  End Function
  ''' <summary>
  ''' The object ids of the grid rows in grid order: only the selected ones when SelOnl is set.
  ''' </summary>
  Private Function RowIds(SelOnl As Boolean) As List(Of ObjectId)
    Dim ObjLst As New List(Of ObjectId)
    For I As Integer = 0 To WrkGrd.Rows.Count - 1
      If WrkGrd.Rows(I).Selected OrElse Not SelOnl Then
        ' The handle text of the row is turned back into an ObjectId.
        Dim ObjId As ObjectId = SupExtObjectId.ObjMix2Oid(CStr(WrkGrd(HndStr, I).Value))
        ObjLst.Add(ObjId)
      End If
    Next
    Return ObjLst
  End Function
  ''' <summary>
  ''' Handles both typed edits and value changes set by code, so grid changes are marked: the cell
  ''' turns red and column 0 of the row is tagged "*", the two marks DatSav_Click looks for.
  ''' </summary>
  Private Sub WrkGrd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit, WrkGrd.CellValueChanged
    WrkGrd(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
    WrkGrd(0, e.RowIndex).Tag = "*"
  End Sub
End Class
