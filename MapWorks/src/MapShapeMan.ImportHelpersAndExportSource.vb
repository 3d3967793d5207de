' Links imported entities to photo files, keeps import grid settings in a table file, and fills
' the export list from groups, layer groups or model space object types. Export rebuilds ExpLst
' and the shared ExpDic, which maps each list label to its entity ids, and the Object Type branch
' also records a prefix per type in ExpSub. Bulk checking runs with IsInit set to True.
' ExpLst_ItemCheck is then called once with Nothing arguments instead of once per item. The import
' side passes the grid's FilCol, DrwCol and PrpCol values between ImportSaveSet, ImportLoadSet and
' the property grid.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.LayerManager
Imports DotNetSupp

Partial Public Class MapShapeMan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a hyperlink only when ImpHyp is checked and SrcDic has a valid "Photo" entry. Only the
    ''' file name of that entry is kept and searched for under DwgFol.Text and all its subfolders.
    ''' Zero matches or several matches leave the entity untouched. The link name is the match's
    ''' path relative to the active drawing, and the description is that file name without its
    ''' extension. For example, "pics/a.jpg" found once gives the description "a".
    ''' </summary>
    Public Sub ImportHyperCheck(ByRef AddEnt As Entity, SrcDic As Dictionary(Of String, String))

        If ImpHyp.Checked = True Then
            If SrcDic.ContainsKey("Photo") = True AndAlso GenStrings.IsValid(SrcDic("Photo")) Then
                Dim NamFil As String = IO.Path.GetFileName(SrcDic("Photo")).Replace("/", "\")
                ' The file name is used as the GetFiles search pattern. GetFiles throws if
                ' DwgFol.Text is not an existing folder.
                Dim FilLst As New List(Of String)(IO.Directory.GetFiles(DwgFol.Text, NamFil, IO.SearchOption.AllDirectories))
                If FilLst.Count = 1 Then
                    Dim RelFil As String = GenSystem.GetRelativePath(SupExtEditor.DwgFull(SupExtEditor.ActEdt), FilLst(0))
                    Using SrcHyp = AddEnt.Hyperlinks
                        Using NewHyp As New HyperLink
                            NewHyp.Name = RelFil
                            NewHyp.Description = IO.Path.GetFileNameWithoutExtension(RelFil)
                            SrcHyp.Add(NewHyp)
                        End Using
                    End Using
                End If
            End If
        End If
    End Sub

#Region "Import DataGridView Routines"

    ''' <summary>
    ''' Restores saved drawing and property choices for each grid row whose FilCol value equals a
    ''' saved "Fil" value. Saved rows naming a file that is not in the grid are ignored. Exit For
    ''' stops at the first matching grid row.
    ''' </summary>
    Private Sub ImportLoadSet(FilNam As String)
        Dim DatTab As New System.Data.DataTable("SET-SMI")
        GenDataTable.LoadData(DatTab, FilNam)
        For Each TmpDat As DataRow In DatTab.Rows
            For GrdRow As Integer = 0 To ImpGrd.RowCount - 1
                If ImpGrd(Me.FilCol.Index, GrdRow).Value.Equals(TmpDat("Fil")) Then
                    ' TmpDat(1) is the "Drw" column, the second one ImportSaveSet writes. Checking
                    ' DrwCol.Items first keeps a combo cell from receiving a value outside its
                    ' list, which a DataGridView rejects with a DataError.
                    If DrwCol.Items.Contains(TmpDat(1)) = True Then
                        ImpGrd(DrwCol.Index, GrdRow).Value = TmpDat("Drw")
                    End If
                    ImpGrd(PrpCol.Index, GrdRow).Value = TmpDat("Prp")
                    ' Replaces DBNull from column 1 onward with empty strings so later reads such
                    ' as FormattedValue.Trim see text.
                    For GrdCol As Integer = 1 To ImpGrd.ColumnCount - 1
                        If IsDBNull(ImpGrd(GrdCol, GrdRow).Value) = True Then
                            ImpGrd(GrdCol, GrdRow).Value = ""
                        End If
                    Next
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows the current import row's property string as key/value rows in PrpGrd, with ":"
    ''' appended to each key. With no current cell it returns before clearing PrpGrd, so the old
    ''' rows stay.
    ''' </summary>
    Private Sub ImportMainToGrid()
        If ImpGrd.CurrentCell Is Nothing = True Then Exit Sub
        PrpGrd.Rows.Clear()
        Dim PrpStr As String = ImpGrd(PrpCol.Index, ImpGrd.CurrentCell.RowIndex).FormattedValue.Trim
        If GenStrings.IsValid(PrpStr) = True Then
            Dim PrpDic As Dictionary(Of String, String) = ImportPropToDict(PrpStr)
            For Each KviPrp As KeyValuePair(Of String, String) In PrpDic
                PrpGrd.Rows.Add(KviPrp.Key & ":", KviPrp.Value)
            Next
        End If
        ' Clearing the current cell leaves PrpGrd with no selection after it is refilled.
        PrpGrd.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Turns a numeric type code into an object type name. The codes match the export labels: 3/5
    ''' are open/closed 2D polylines, 13/15 are open/closed 3D polylines, and 11 is a point-like
    ''' object. Codes 2, 4, 12, 14 and any unlisted code return an empty string.
    ''' </summary>
    Private Function ImportObjectType(FilTyp As Integer) As String
        Dim RetObj As String = ""
        Select Case FilTyp
            Case 1
                RetObj = "Point"
            Case 3, 5
                RetObj = "Polyline2d"
            Case 11
                RetObj = "CogoPoint"
            Case 13, 15
                RetObj = "Polyline3d"
            Case 2, 4, 12, 14
        End Select
        Return RetObj
    End Function

    ''' <summary>
    ''' Maps an internal type name to a one-item list holding its display name. Unknown names are
    ''' passed through unchanged.
    ''' </summary>
    Private Function ImportPropCodes(SrcStr As String) As List(Of String)
        Dim PrpLst As New List(Of String)
        Select Case SrcStr
            Case "CogoPoint"
                PrpLst.Add("Cogo Point")
            Case "FeatureLine"
                PrpLst.Add("Feature Line")
            Case "MultiLine"
                PrpLst.Add("MLine")
            Case "Polyline2d"
                PrpLst.Add("Polyline")
            Case "Polyline3d"
                PrpLst.Add("Polyline (3D)")
            Case Else
                PrpLst.Add(SrcStr)
        End Select
        Return PrpLst
    End Function

    ''' <summary>
    ''' Splits a property string into entries on "|", first turning line breaks into "|". For
    ''' example, "A: 1" &amp; NewLine &amp; "B: 2" is split the same way as "A: 1|B: 2". Each
    ''' entry's key and value are trimmed.
    ''' </summary>
    Private Function ImportPropToDict(PrpStr As String) As Dictionary(Of String, String)
        Dim RetDic As New Dictionary(Of String, String)
        PrpStr = PrpStr.Replace(Environment.NewLine, "|")
        Dim PrpLst As New List(Of String)(PrpStr.Split("|"))
        For Each TmpSts As String In PrpLst
            Dim PrpKey As String = GenStrings.SplitFirst(TmpSts, ":").Trim
            Dim PrpVal As String = GenStrings.SplitLast(TmpSts, ":").Trim
            ' A later entry with the same key replaces the earlier one.
            RetDic(PrpKey) = PrpVal
        Next
        Return RetDic
    End Function

    ''' <summary>
    ''' Writes one row per grid row, with the columns in the order Fil, Drw, Prp. ImportLoadSet
    ''' relies on that order when it reads Drw by index 1.
    ''' </summary>
    Private Sub ImportSaveSet(FilNam As String)
        Dim DatTab As New System.Data.DataTable("SET-SMI")
        DatTab.Columns.Add("Fil", GetType(String))
        DatTab.Columns.Add("Drw", GetType(String))
        DatTab.Columns.Add("Prp", GetType(String))
        For GrdRow As Integer = 0 To ImpGrd.RowCount - 1
            Dim NewRow As DataRow = DatTab.Rows.Add()
            NewRow("Fil") = ImpGrd(FilCol.Index, GrdRow).Value
            NewRow("Drw") = ImpGrd(DrwCol.Index, GrdRow).Value
            NewRow("Prp") = ImpGrd(PrpCol.Index, GrdRow).Value
        Next
        GenDataTable.SaveData(DatTab, FilNam)
    End Sub

#End Region

    ''' <summary>
    ''' Checks only the top-level nodes of ExpNod, not nested ones.
    ''' </summary>
    Private Sub ConAll_Click(sender As Object, e As EventArgs) Handles ConAll.Click
        For Each TndNod As TreeNode In ExpNod.Nodes
            TndNod.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Unchecks only the top-level nodes of ExpNod.
    ''' </summary>
    Private Sub ConNon_Click(sender As Object, e As EventArgs) Handles ConNon.Click
        For Each TndNod As TreeNode In ExpNod.Nodes
            TndNod.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Checks every export item while IsInit is True. It then calls ExpLst_ItemCheck once directly.
    ''' </summary>
    Private Sub ExpAll_Click(sender As Object, e As EventArgs) Handles ExpAll.Click
        IsInit = True
        For IdxLst As Integer = 0 To ExpLst.Items.Count - 1
            ExpLst.SetItemChecked(IdxLst, True)
        Next
        IsInit = False
        ExpLst_ItemCheck(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds ExpLst and ExpDic for the chosen export source. Any other text only clears the list
    ''' before the final ExpLst_ItemCheck call.
    ''' </summary>
    Private Sub ExpSrc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ExpSrc.SelectedIndexChanged
        ExpLst.Items.Clear()
        Select Case ExpSrc.Text
            Case "Group Name"
                Using NewTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim GrpDic As DBDictionary = CType(SupExtDatabase.ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
                    For Each TmpGrp As DictionaryEntry In GrpDic
                        Dim GrpId As Group = CType(TmpGrp.Value.GetObject(OpenMode.ForRead), Group)
                        If ExpNum.Checked = True Then
                            ' With ExpNum checked, only names containing both "(" and ")" are
                            ' listed. Their order and position are not checked.
                            If GrpId.Name.Contains("(") = True AndAlso GrpId.Name.Contains(")") = True Then
                                ExpLst.Items.Add(GrpId.Name, True)
                            End If
                        Else
                            ExpLst.Items.Add(GrpId.Name, True)
                        End If
                    Next
                    ' Each group label that is checked in ExpLst maps to every object id of that
                    ' group, fetched with the "*" filter. All labels were just added as checked.
                    ExpDic.Clear()
                    For Each TmpLbl As String In GenForms.CheckedStrings(ExpLst)
                        Dim TmpGrp As Group = SupExtGroup.GroupByName(TmpLbl)
                        ExpDic.Add(TmpLbl, SupExtGroup.ObjectIds(TmpGrp, "*"))
                    Next
                    NewTrn.Commit()
                End Using
            Case "Layer Group"
                Dim ModTim As DateTime = Now
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Scanning Model Space Objects ... ", False)
                GenSystem.DoEvents()
                Using NewTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim ModSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForRead)
                    Dim SrcLrs As LayerFilterTree = SupExtDatabase.ActDbs.LayerFilters
                    Dim LrsCol As LayerFilterCollection = SrcLrs.Root.NestedFilters
                    Dim GrpDic As New Dictionary(Of String, List(Of ObjectId))
                    Dim ModLst As New List(Of ObjectId)
                    ' Only top-level filters are scanned, and only ID filters are cast to
                    ' LayerGroup. The "(" and ")" name rule is the same as for groups.
                    For Each LrsFil As LayerFilter In LrsCol
                        If LrsFil.IsIdFilter = True Then
                            Dim NewGrp As LayerGroup = Nothing
                            If ExpNum.Checked = True Then
                                If LrsFil.Name.Contains("(") = True AndAlso LrsFil.Name.Contains(")") = True Then
                                    NewGrp = CType(LrsFil, LayerGroup)
                                End If
                            Else
                                NewGrp = CType(LrsFil, LayerGroup)
                            End If
                            If NewGrp Is Nothing = False Then
                                Dim LayLst As New List(Of ObjectId)
                                For Each TmpLay As ObjectId In NewGrp.LayerIds
                                    LayLst.Add(TmpLay)
                                Next
                                ' Groups with the same name have their layer lists merged. ModLst
                                ' collects every grouped layer so the entity loop can skip
                                ' ungrouped ones quickly.
                                If GrpDic.ContainsKey(NewGrp.Name) = False Then
                                    GrpDic.Add(NewGrp.Name, LayLst)
                                Else
                                    GrpDic(NewGrp.Name).AddRange(LayLst)
                                End If
                                ModLst.AddRange(LayLst)
                            End If
                        End If
                    Next
                    ' Every group is listed, but ExpDic only gets a key for a group that owns at
                    ' least one model space entity.
                    For Each TmpDic As KeyValuePair(Of String, List(Of ObjectId)) In GrpDic
                        ExpLst.Items.Add(TmpDic.Key, True)
                    Next
                    ExpDic.Clear()
                    For Each TmpEnt As ObjectId In ModSpc
                        Dim ModEnt As Entity = CType(TmpEnt.GetObject(OpenMode.ForRead), Entity)
                        If ModLst.Contains(ModEnt.LayerId) = True Then
                            ' An entity on a layer shared by several groups is added to each of
                            ' those groups' lists.
                            For Each LrsPai As KeyValuePair(Of String, List(Of ObjectId)) In GrpDic
                                If LrsPai.Value.Contains(ModEnt.LayerId) = True Then
                                    If ExpDic.ContainsKey(LrsPai.Key) = False Then
                                        ExpDic.Add(LrsPai.Key, New List(Of ObjectId))
                                    End If
                                    ExpDic(LrsPai.Key).Add(TmpEnt)
                                End If
                            Next
                        End If
                    Next
                    NewTrn.Commit()
                End Using
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Scanning Model Space Objects ... " & Now.Subtract(ModTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                GenSystem.DoEvents()
            Case "Object Type"
                IsInit = True
                ExpDic.Clear()
                Dim ModTim As DateTime = Now
                Dim DxfNam As Dictionary(Of String, String) = ExtProperties.DxfNameDict()
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Scanning Model Space Objects ... ", False)
                GenSystem.DoEvents()
                Using NewTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim ModSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForRead)
                    ' Entity classes that are missing from DxfNam are skipped, so they appear
                    ' neither in the list nor in ExpDic.
                    For Each TmpEnt As ObjectId In ModSpc
                        Dim ObjNam As String = TmpEnt.ObjectClass.Name
                        Dim ObjStr As String = ObjNam
                        Dim ObjSub As Boolean = True
                        If DxfNam.ContainsKey(ObjNam) = True Then
                            Dim BasStr As String = DxfNam(ObjNam)
                            Select Case ObjNam
                                Case "AcDbBlockReference"
                                    ' Labels are the DXF display name plus a type code. Blocks,
                                    ' MText and text get (11). Lines get (13). Lightweight and 2D
                                    ' polylines get (03) when open and (05) when closed. 3D
                                    ' polylines get (13) when open and (15) when closed. Raster
                                    ' images get (05). Every other known class gets (00). So a
                                    ' closed AcDbPolyline lands under BasStr & " (05)", which
                                    ' ImportObjectType reads back as Polyline2d.
                                    ObjStr = BasStr & " (11)"
                                    SupGenDictionary.TryAddValue(ExpSub, BasStr, "CADBI-")
                                Case "AcDbLine"
                                    ObjStr = BasStr & " (13)"
                                    SupGenDictionary.TryAddValue(ExpSub, BasStr, "CADLI-")
                                Case "AcDbMText"
                                    ObjStr = BasStr & " (11)"
                                    SupGenDictionary.TryAddValue(ExpSub, BasStr, "CADMT-")
                                Case "AcDbPolyline"
                                    Dim SrcEnt As Polyline = CType(TmpEnt.GetObject(OpenMode.ForRead), Polyline)
                                    ObjStr = BasStr & " " & IIf(SrcEnt.Closed = True, "(05)", "(03)")
                                    SupGenDictionary.TryAddValue(ExpSub, BasStr, "CADLW-")
                                Case "AcDb2dPolyline"
                                    Dim SrcEnt As Polyline2d = CType(TmpEnt.GetObject(OpenMode.ForRead), Polyline2d)
                                    ObjStr = BasStr & " " & IIf(SrcEnt.Closed = True, "(05)", "(03)")
                                    SupGenDictionary.TryAddValue(ExpSub, BasStr, "CADP2-")
                                Case "AcDb3dPolyline"
                                    Dim SrcEnt As Polyline3d = CType(TmpEnt.GetObject(OpenMode.ForRead), Polyline3d)
                                    ObjStr = BasStr & " " & IIf(SrcEnt.Closed = True, "(15)", "(13)")
                                    SupGenDictionary.TryAddValue(ExpSub, BasStr, "CADP3-")
                                Case "AcDbRasterImage"
                                    ObjStr = BasStr & " (05)"
                                    SupGenDictionary.TryAddValue(ExpSub, BasStr, "CADRI-")
                                Case "AcDbText"
                                    ObjStr = BasStr & " (11)"
                                    SupGenDictionary.TryAddValue(ExpSub, BasStr, "CADTX-")
                                Case Else
                                    ObjStr = BasStr & " (00)"
                            End Select
                            ' ObjSub is never set to anything but True here, so every recognised
                            ' entity is recorded.
                            If ObjSub = True Then
                                If ExpDic.ContainsKey(ObjStr) = False Then
                                    ExpDic.Add(ObjStr, New List(Of ObjectId)({TmpEnt}))
                                Else
                                    ExpDic(ObjStr).Add(TmpEnt)
                                End If
                            End If
                        End If
                    Next
                    NewTrn.Commit()
                End Using
                For Each TmpKvi As KeyValuePair(Of String, List(Of ObjectId)) In ExpDic
                    ' Types coded (00) are listed unchecked. All coded types start checked.
                    If TmpKvi.Key.EndsWith("(00)") = True Then
                        ExpLst.Items.Add(TmpKvi.Key, False)
                    Else
                        ExpLst.Items.Add(TmpKvi.Key, True)
                    End If
                Next
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Scanning Model Space Objects ... " & Now.Subtract(ModTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                GenSystem.DoEvents()
                IsInit = False
        End Select
        ' Runs for every source, so the list state is processed once after each rebuild.
        ExpLst_ItemCheck(Nothing, Nothing)
    End Sub

End Class
