' Links an AutoCAD table to one type of drawing object and records, on the table itself, which
' data source feeds each column. Loading a picked table fills the grid from its header row and
' last row, then applies column overrides and link settings from its DSMW_UPDATE extended data.
' Saving writes the grid and link choice back into that same extended data in the same order, so
' the reader and writer must change together. The object type and the link mode (all, group or
' layer) drive LinkTypeObjects, which collects the matching entities and rebuilds the source
' choices in the grid's ColSrc column. The group and layer dictionaries filled at load are shared
' by the name list, the handle lookup on load and the handle written on save.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Customization

Imports DotNetSupp

Public Class EntDataTable

    Private IsInit As Boolean = True
    ''' <summary>
    ''' Key under which the TblUpd setting is kept in the registry; it also selects the help topic.
    ''' </summary>
    Private ObjKey As String = "EntDatTbl"
    ''' <summary>
    ''' Table chosen through TblLod; stays Null until a pick succeeds, and while it is not valid
    ''' saving only warns and zooming does nothing.
    ''' </summary>
    Private TblOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' Group names to ids, filled once at load; feeds the link name list, maps a stored handle back
    ''' to a name, and gives the handle written on save.
    ''' </summary>
    Private GrpDic As New Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' Layer names to ids, used in the same three places as GrpDic when linking by layer.
    ''' </summary>
    Private LayDic As New Dictionary(Of String, ObjectId)

    ''' <summary>
    ''' Sets the object type from the DXF class name of any picked entity, upper-cased to match the
    ''' list; a type not in the list is refused and the current type stays. The form is hidden for
    ''' the pick and shown again whatever the result.
    ''' </summary>
    Private Sub DxfSel_Click(sender As Object, e As EventArgs) Handles DxfSel.Click
        ActEdt.FormHide(Me, False)
        Dim peo As New PromptEntityOptions(vbLf & "DS> Linked Object Type: ")
        Dim per As PromptEntityResult = ActEdt.GetEntity(peo)
        If per.Status = PromptStatus.OK Then
            Dim dxf As String = per.ObjectId.ObjectClass.DxfName.ToUpper
            If DxfTyp.Items.Contains(dxf) Then
                DxfTyp.Text = dxf
            Else
                MsgBox("Unsupported Object Type ... Contact AlreMex")
            End If
        End If
        ActEdt.FormShow(Me, False)
    End Sub

    ''' <summary>
    ''' A new object type rescans the linked objects so the source choices match it; an invalid type
    ''' text is ignored.
    ''' </summary>
    Private Sub DxfTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DxfTyp.SelectedIndexChanged
        If GenStrings.IsValid(DxfTyp.Text) Then
            Using trx As Transaction = ActDbs.TransactionManager.StartTransaction
                LinkTypeObjects()
                trx.Commit()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Scans the drawing again for the linked objects' fields, as a new link name does.
    ''' </summary>
    Private Sub LnkScn_Click(sender As Object, e As EventArgs) Handles LnkScn.Click
        LnkNam_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Runs for every new link name, for LnkScn, and when LinkTypeChanged selects the first name.
    ''' </summary>
    Private Sub LnkNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LnkNam.SelectedIndexChanged
        Using trx As Transaction = ActDbs.TransactionManager.StartTransaction
            LinkTypeObjects()
            trx.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Loads a picked table into the grid, one row per table column, and restores the object type,
    ''' link mode and link name saved on it by TblSav.
    ''' </summary>
    Private Sub TblLod_Click(sender As Object, e As EventArgs) Handles TblLod.Click
        ActEdt.FormHide(Me, False)
        Dim peo As New PromptEntityOptions(vbLf & "DS> Select Table: ")
        peo.SetRejectMessage(vbLf & "DS> Selection Error !")
        peo.AddAllowedClass(GetType(Table), True)
        Dim per As PromptEntityResult = ActEdt.GetEntity(peo)
        If per.Status = PromptStatus.OK Then
            Using trx As Transaction = ActDbs.TransactionManager.StartTransaction
                ' Registers the DSMW_UPDATE application name in the drawing, which extended data
                ' under that name needs.
                RegAppAdd(ActDbs, "DSMW_UPDATE")
                Dim tbl As Table = per.ObjectId.GetObject(OpenMode.ForRead)
                Dim ovr As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Dim xnl As List(Of String) = XdataNames(tbl)
                If xnl.Contains("DSMW_UPDATE") Then             'Was this table a linked entity?
                    ' Layout matches TblSav: 0 application name, 1 identifier, 2 version, 3 object
                    ' type, 4 override count n, 5 to 4+n overrides, then link type and handle.
                    Dim dat() As TypedValue = tbl.GetXDataForApplication("DSMW_UPDATE").AsArray
                    Dim lyr As String = dat(1).Value
                    Dim hdl As String = dat(2).Value
                    If lyr.Equals("LPT") Then               'Was this table exactly created by this prog?
                        DxfTyp.Text = dat(3).Value          'Return the dxftype that created this...
                        Dim has As Integer = dat(4).Value   'Get number of column header overrides
                        For cnt = 1 To has
                            Dim txt As String = dat(4 + cnt).Value  'Get install overrides
                            ' Each override splits at its first bar: "Area|Double|2|CP¦Area" gives
                            ' key "Area" and value "Double|2|CP¦Area".
                            Dim idx As Integer = txt.IndexOf("|")
                            Dim key As String = txt.Substring(0, idx)
                            Dim val As String = txt.Substring(idx + 1)
                            ' Keys compare ignoring case, so two columns whose names differ only
                            ' by case share one entry.
                            ovr(key) = val                          'Add to our list of overrides
                        Next
                        ' With two overrides the link type is at index 7 and the handle at index
                        ' 8.
                        Dim typ As Integer = dat(5 + has).Value     'Get Link(s) by type
                        Dim ids As String = dat(6 + has).Value      'Get associated linked object handle
                        Select Case typ
                            Case 0                          'All DxfTyp, no handle to link to
                                LnkAll.Checked = True
                            Case 1                          'All DxfTyp's in a group
                                Dim gid As ObjectId = SupExtObjectId.ObjMix2Oid(ids)
                                ' The handle is turned back into a name through the reversed
                                ' dictionary; a group that no longer exists leaves LnkNam as it
                                ' is.
                                Dim gds As Dictionary(Of ObjectId, String) = SupExtDictionary.Reversed(GrpDic)
                                ' Checking the option refills LnkNam through LinkTypeChanged when
                                ' the option changes, so the name is set only afterwards.
                                LnkGrp.Checked = True
                                If gds.ContainsKey(gid) Then LnkNam.Text = gds(gid)
                            Case 2                          'All DxfTyp's in a Layer
                                Dim lid As ObjectId = SupExtObjectId.ObjMix2Oid(ids)
                                Dim lds As Dictionary(Of ObjectId, String) = SupExtDictionary.Reversed(LayDic)
                                LnkLay.Checked = True
                                If lds.ContainsKey(lid) Then LnkNam.Text = lds(lid)
                        End Select
                    End If

                End If

                ' Column names come from the header row, while types and number formats come from
                ' the last row of the table.
                Dim hdr As Integer = HeaderRow(tbl)
                Dim rfr As Integer = tbl.Rows.Count - 1
                WrkGrd.Rows.Clear()

                For col = 0 To tbl.Columns.Count - 1
                    Dim nam As String = tbl.Cells(hdr, col).TextString
                    Dim typ As String = "String"            'Default
                    Dim dec As String = "0"                 'Default
                    Dim src As String = ""                  'Default
                    Dim dtp As DataTypeParameter = tbl.Cells(rfr, col).DataType.Value
                    Dim frm As String = tbl.Cells(rfr, col).DataFormat
                    Select Case dtp.DataType
                        Case DataType.[Double]
                            typ = "Double"
                            ' Precision is the one character after "%pr": a format holding "%pr3"
                            ' gives "3".
                            If frm.Contains("%pr") Then
                                Dim idx As Integer = frm.IndexOf("%pr")
                                dec = frm.Substring(idx + 3, 1)
                            End If
                        Case DataType.General
                            typ = "String"
                        Case DataType.[Long]
                            typ = "Integer"
                        Case DataType.[String]
                            typ = "String"
                        ' A value equal to the combined Long Or Double flags matches here and
                        ' keeps the defaults.
                        Case DataType.[Long] Or DataType.[Double]
                    End Select
                    ' An override replaces type, decimals and source together, read in the order
                    ' TblSav joined them.
                    If ovr.ContainsKey(nam) Then            'Check for override values
                        Dim val As String = ovr(nam)
                        Dim lst As New List(Of String)(val.Split("|", StringSplitOptions.None))
                        typ = lst(0)
                        dec = lst(1)
                        src = lst(2)
                    End If
                    WrkGrd.Rows.Add(nam, typ, dec, src)
                Next

                trx.Commit()
            End Using
            ' Set only after a successful pick, so a cancelled pick keeps the table loaded before.
            TblOid = per.ObjectId
        End If
        ActEdt.FormShow(Me, False)
    End Sub

    ''' <summary>
    ''' Replaces the loaded table's DSMW_UPDATE extended data with the grid rows and link choice;
    ''' nothing is written without a loaded table and an object type.
    ''' </summary>
    Private Sub TblSav_Click(sender As Object, e As EventArgs) Handles TblSav.Click
        If TblOid.IsValid Then
            If GenStrings.IsValid(DxfTyp.Text) Then
                Dim tim As DateTime = Now
                ActEdt.EchoString("DS> Saving Changes ... ", False)
                GenSystem.DoEvents()
                Using trx As Transaction = ActDbs.TransactionManager.StartTransaction
                    RegAppAdd(ActDbs, "DSMW_UPDATE")
                    Dim tbl As Table = TblOid.GetObject(OpenMode.ForWrite)

                    Using rbf As New ResultBuffer

                        ' Order here is the one TblLod reads back by index, so any change must be
                        ' made in both places.
                        rbf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))        'Regapp
                        rbf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "LPT"))                'Indetifier string
                        rbf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "1.0"))                'Version

                        rbf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, DxfTyp.Text))          'DxfTyp of Table

                        ' This count tells TblLod how many override strings to read and where the
                        ' link type and handle start.
                        rbf.Add(New TypedValue(DxfCode.ExtendedDataInteger16, WrkGrd.RowCount))      'Number of column overrides

                        For rcnt = 0 To WrkGrd.Rows.Count - 1
                            Dim nam As String = WrkGrd.Item(0, rcnt).Value
                            Dim typ As String = WrkGrd.Item(1, rcnt).Value
                            Dim dec As String = WrkGrd.Item(2, rcnt).Value
                            Dim src As String = WrkGrd.Item(3, rcnt).Value
                            ' Fields are joined by bars and split by bars on load, so names and
                            ' sources must not contain a bar.
                            rbf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, nam & "|" & typ & "|" & dec & "|" & src))
                        Next

                        If LnkAll.Checked Then
                            rbf.Add(New TypedValue(DxfCode.ExtendedDataInteger32, 0))
                            ' Link type 0 still writes a handle so every link type leaves the same
                            ' number of items after the overrides.
                            rbf.Add(New TypedValue(DxfCode.ExtendedDataHandle, New Handle))
                        ElseIf LnkGrp.Checked Then
                            rbf.Add(New TypedValue(DxfCode.ExtendedDataInteger32, 1))
                            ' The stored handle is looked up by the name shown in LnkNam.
                            rbf.Add(New TypedValue(DxfCode.ExtendedDataHandle, GrpDic(LnkNam.Text).HandleString))
                        ElseIf LnkLay.Checked Then
                            rbf.Add(New TypedValue(DxfCode.ExtendedDataInteger32, 2))
                            rbf.Add(New TypedValue(DxfCode.ExtendedDataHandle, LayDic(LnkNam.Text).HandleString))
                        End If

                        tbl.XData = rbf
                    End Using

                    ' With TblUpd checked the table is updated in the same transaction, after its
                    ' new data is set.
                    If TblUpd.Checked Then AppCommand.ObjectUpdate(TblOid)
                    trx.Commit()
                End Using
                ' Echoes the elapsed time, such as "2.3100 Seconds".
                ActEdt.EchoString("DS> Saving Changes ... " & Now.Subtract(tim).TotalSeconds.ToString("0.0000 Seconds"), True)
                GenSystem.DoEvents()
            Else
                MsgBox("DXF Parameters Designated")
            End If
        Else
            MsgBox("No Table Object Loaded !!!")
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stores the update option so MainForm_Load can restore it next time.
        RegPutValue("MapWorks", ObjKey, "TblUpd", TblUpd.Checked)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If ActEdt.DarkTheme Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' Clips the button to a rectangle 6 pixels in and 8 pixels smaller each way; a 32 by 32
        ' button keeps the area from 6 to 30 on both axes.
        LnkScn.Region = New Drawing.Region(New Drawing.Rectangle(6, 6, LnkScn.Width - 8, LnkScn.Height - 8))

        TblUpd.Checked = RegGetValue("MapWorks", ObjKey, "TblUpd", False)

        Using trx As Transaction = ActDbs.TransactionManager.StartTransaction
            GrpDic = GroupDictionary(ActDbs)
            ' With no groups, group linking is disabled and linking to all objects is selected;
            ' checking LnkAll runs LinkTypeChanged, which only clears the name list.
            If GrpDic.Count = 0 Then LnkAll.Checked = True : LnkGrp.Enabled = False
            LayDic = LayerDictionary(ActDbs)
            trx.Commit()
        End Using

        ' The DXF name dictionary is swapped so its former values become the object types listed.
        Dim dxf As Dictionary(Of String, String) = Swapped(ExtProperties.DxfNameDict)
        For Each kvp As KeyValuePair(Of String, String) In dxf
            DxfTyp.Items.Add(kvp.Key)
        Next

        ' A blank source item lets rows without a source show an empty choice before any scan
        ' fills the list.
        CType(WrkGrd.Columns("ColSrc"), DataGridViewComboBoxColumn).Items.Add("")

        ' Lets the form see Escape in MainForm_KeyDown even when a control has focus.
        Me.KeyPreview = True
        IsInit = False

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ActEdt.ShowHelp(ObjKey)
    End Sub
    ''' <summary>
    ''' Toolbar buttons send the grid to the clipboard, a browser page, a drawing table, Excel or
    ''' Word.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        WrkGrd.SendToClipboard
    End Sub
    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        WrkGrd.SendToBrowser("")
    End Sub
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        WrkGrd.SendToTable
    End Sub
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        WrkGrd.SendToExcel(False)
    End Sub
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        WrkGrd.SendToWord(False)
    End Sub

    Private Sub TbrZom_Click(sender As Object, e As EventArgs) Handles TbrZom.Click
        ' Zooms to the table's extents with a 0.05 margin factor.
        If TblOid.IsValid Then
            Using trx As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim tbl As Table = TblOid.GetObject(OpenMode.ForRead)
                ActEdt.ZoomWindow(tbl.GeometricExtents.MinPoint, tbl.GeometricExtents.MaxPoint, 0.05F)
                trx.Commit()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Runs when any option button changes, so once for the one cleared and once for the one set.
    ''' The names are upper-cased. Selecting the first name raises LnkNam_SelectedIndexChanged,
    ''' which scans, and the scan then runs again here; linking to all objects leaves the list empty
    ''' and does not scan here.
    ''' </summary>
    Private Sub LinkTypeChanged(sender As Object, e As EventArgs) Handles LnkGrp.CheckedChanged, LnkAll.CheckedChanged, LnkLay.CheckedChanged
        If LnkAll.Checked Then
            LnkNam.Items.Clear()
            LnkNam.Enabled = False
        ElseIf LnkGrp.Checked Then
            LnkNam.Items.Clear()
            For Each kvp As KeyValuePair(Of String, ObjectId) In GrpDic
                LnkNam.Items.Add(kvp.Key.ToUpper)
            Next
            LnkNam.Enabled = True
        ElseIf LnkLay.Checked Then
            LnkNam.Items.Clear()
            For Each kvp As KeyValuePair(Of String, ObjectId) In LayDic
                LnkNam.Items.Add(kvp.Key.ToUpper)
            Next
            LnkNam.Enabled = True
        End If
        If LnkNam.Items.Count > 0 Then
            LnkNam.SelectedIndex = 0
            LinkTypeObjects()
        End If
    End Sub

    ''' <summary>
    ''' Gathers the objects of the chosen type (all of them, those in the chosen group, or those on
    ''' the chosen layer) and rebuilds the ColSrc choices from their property fields and extended
    ''' data tables.
    ''' </summary>
    Private Sub LinkTypeObjects()
        Dim Ids As New List(Of ObjectId)
        If LnkAll.Checked Then          'All entities of same type stores in database regardless of holder
            Dim ltv As New List(Of TypedValue)
            ltv.Add(New TypedValue(DxfCode.Start, DxfTyp.Text))
            Dim flt As New SelectionFilter(ltv.ToArray)
            Dim psr As PromptSelectionResult = ActEdt.SelectAll(flt)
            If psr.Status = PromptStatus.OK Then Ids.AddRange(psr.Value.GetObjectIds)
        ElseIf LnkGrp.Checked Then      'All entities of same type stored in selected group only
            Dim grp As Group = GroupByName(LnkNam.Text)
            Ids.AddRange(ObjectIds(grp, DxfTyp.Text))
        ElseIf LnkLay.Checked Then      'All entities of same type stored in selected layer only
            Dim ltv As New List(Of TypedValue)
            ltv.Add(New TypedValue(DxfCode.Start, DxfTyp.Text))
            ltv.Add(New TypedValue(DxfCode.LayerName, LnkNam.Text))
            Dim flt As New SelectionFilter(ltv.ToArray)
            Dim psr As PromptSelectionResult = ActEdt.SelectAll(flt)
            If psr.Status = PromptStatus.OK Then Ids.AddRange(psr.Value.GetObjectIds)
        End If
        ' With no matching objects the source list is left as it was.
        If Ids.Count > 0 Then
            Using trx As Transaction = ActDbs.TransactionManager.StartTransaction
                ActEdt.EchoString("DS> Retrieving Property Fields ...", False)
                ' Property field names come from the first object only, while the data set covers
                ' every object found.
                Dim pfn As List(Of String) = ExtProperties.GetFieldNames(Ids(0))
                ActEdt.EchoString("DS> Retrieving Property Fields, Extended Data ...", False)
                Dim eds As DataSet = EntityData.GetDataSet(Ids)
                ActEdt.EchoString("DS> Retrieving Property Fields, Extended Data, Done.", True)
                GenSystem.DoEvents()
                Dim pfnc As DataGridViewComboBoxColumn = CType(WrkGrd.Columns("ColSrc"), DataGridViewComboBoxColumn)
                pfnc.Items.Clear()
                pfnc.Items.Add("")
                For Each fld As String In pfn
                    ' Property fields take the "CP¦" prefix, while extended data entries are
                    ' written as Table.Column.
                    pfnc.Items.Add("CP¦" & fld)     'ComboPart¦
                Next
                For Each tbl As DataTable In eds.Tables
                    For Each col As DataColumn In tbl.Columns
                        pfnc.Items.Add(tbl.TableName & "." & col.ColumnName)     'Table.Column
                    Next
                Next
                ' Once the list is sorted, the blank item comes first.
                pfnc.Sorted = True          'Must be a sorted list?
                trx.Commit()
            End Using
        End If
    End Sub

    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged
        ' Commits each edit at once so a combo choice takes effect before the cell loses focus.
        If WrkGrd.IsCurrentCellDirty Then
            If WrkGrd.CurrentCell.RowIndex >= 0 Then
                WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
                If WrkGrd.CurrentCell.ColumnIndex = 1 Then
                    Dim typ As String = WrkGrd.Item(WrkGrd.CurrentCell.ColumnIndex, WrkGrd.CurrentCell.RowIndex).Value
                    ' Choosing String or Integer resets the decimals cell to 0; Double keeps its
                    ' count.
                    Dim lst As New List(Of String)({"String", "Integer"})
                    If lst.Contains(typ) Then
                        WrkGrd.Item(WrkGrd.CurrentCell.ColumnIndex + 1, WrkGrd.CurrentCell.RowIndex).Value = 0
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty handler stops the grid's default error dialog, for example when a cell's source is
    ''' no longer among the rebuilt ColSrc items.
    ''' </summary>
    Private Sub WrkGrd_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles WrkGrd.DataError
    End Sub

End Class
