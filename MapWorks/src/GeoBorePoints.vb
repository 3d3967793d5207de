' A dialog that turns borehole block references in the drawing into point objects in model space.
' The points come in one of two modes. In the first, each strata and each chosen field gives a
' point whose Z is a value aggregated over the strata. In the second, each row of a borehole's log
' gives a point, stacked downward from the insertion elevation. On load the dialog fills the
' borehole list from CoresInDrawing and restores three options from the registry, and closing
' writes them back. Changing which boreholes are selected rebuilds the field list, and Accept
' builds every point in one transaction, then closes.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class GeoBorePoints
    ''' <summary>
    ''' Scratch value shared by the segment-building loop in Accept_Click; RowIndex is a structure,
    ''' so a copy read from the dictionary must be written back for the change to stick.
    ''' </summary>
    Private TmpInd As RowIndex
    ''' <summary>
    ''' First and last row index at which a strata name occurs; the range covers every row between
    ''' them, so interleaved rows of other strata fall inside it too.
    ''' </summary>
    Private Structure RowIndex
        Public BegInd As Integer
        Public EndInd As Integer
    End Structure

    ''' <summary>
    ''' While True, CorLst_SelectedIndexChanged skips FieldsUpdate, so the all/none buttons rebuild
    ''' the field list once instead of once per item.
    ''' </summary>
    Private IsInit As Boolean = False
    ''' <summary>
    ''' Maps each borehole name shown in CorLst to its block reference; filled on load and used as
    ''' the lookup for every selected name.
    ''' </summary>
    Private WrkDic As Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' Registry subkey for the saved options and the help topic key.
    ''' </summary>
    Private ObjKey As String = "GeoBorPts"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' With no borehole selected the click does nothing at all.
        If CorLst.SelectedItems.Count > 0 Then
            ' A disabled parent frame also makes FldLst report Enabled as False, so in
            ' separate-point mode no field selection is required.
            If (Not FldLst.Enabled) Or FldLst.SelectedItems.Count > 0 Then
                Dim OutLst As New List(Of String)

                ' Progress runs one step per selected borehole, bumped after each one.
                ProgressInit(ActEdt(), "Collecting: ", CorLst.SelectedItems.Count)

                ' All points and layers are made inside this one transaction; if an exception
                ' escapes before Commit, disposing it discards the whole run.
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                    Dim ModRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                    For Each BorKey As String In CorLst.SelectedItems
                        Dim DwgObj As ObjectId = WrkDic(BorKey)
                        EchoString(ActEdt, "DS> Processing Borehole [" & BorKey & "]" & New String(CChar(" "), 10))
                        Dim InsRef As BlockReference = DwgObj.GetObject(OpenMode.ForRead)
                        Dim XdatApp As ResultBuffer = InsRef.GetXDataForApplication(GeoBoreSupport.GeoDatNam)
                        GetBoreHead(WrkDic(BorKey))
                        Dim StrTab As System.Data.DataTable = GetBoreData(WrkDic(BorKey))
                        Dim SegTab As Dictionary(Of String, RowIndex)
                        ' Strata mode: group the log rows by the Strata value, then emit one point
                        ' per field and strata.
                        If ConStr.Checked Then
                            If StrTab.Columns.Contains("Strata") Then
                                SegTab = New Dictionary(Of String, RowIndex)
                                ' Blank or null strata rows are skipped; for strata A, A, B, A on
                                ' rows 0 to 3 the table gets A covering 0..3 and B covering 2..2.
                                For RowInd As Integer = 0 To StrTab.Rows.Count - 1
                                    Dim StrVal As String = ""
                                    If Not IsDBNull(StrTab.Rows(RowInd).Item("Strata")) Then
                                        StrVal = StrTab.Rows(RowInd).Item("Strata")
                                    End If
                                    If GenStrings.IsValid(StrVal) Then
                                        If Not SegTab.ContainsKey(StrVal) Then
                                            TmpInd.BegInd = RowInd
                                            TmpInd.EndInd = RowInd
                                            SegTab.Add(StrVal, TmpInd)
                                        Else
                                            TmpInd = SegTab(StrVal)
                                            TmpInd.EndInd = RowInd
                                            SegTab(StrVal) = TmpInd
                                        End If
                                    End If
                                Next RowInd
                                For Each MySel As String In FldLst.SelectedItems
                                    For Each StrKey As KeyValuePair(Of String, RowIndex) In SegTab
                                        Dim DblVal As Double = 0.0#
                                        Dim DblMod As Boolean = False
                                        ' Thickness is the sum over the range, so rows of
                                        ' thickness 1.5 and 2.0 give a Z of 3.5.
                                        If MySel = "Thick" Then
                                            For RowInd As Integer = StrKey.Value.BegInd To StrKey.Value.EndInd
                                                DblVal += CDbl(StrTab.Rows(RowInd).Item(MySel))
                                            Next RowInd
                                            DblMod = True
                                        ElseIf MySel = "Elevation" Then
                                            DblVal = Double.MaxValue
                                            For RowInd As Integer = StrKey.Value.BegInd To StrKey.Value.EndInd
                                                DblVal = Math.Min(DblVal, CDbl(StrTab.Rows(RowInd).Item(MySel)))
                                            Next RowInd
                                            DblMod = True
                                        Else
                                            Dim WgtVal As Double = 0.0#
                                            Dim RowVal As Double = 0.0#
                                            Dim WgtSum As Double = 0.0#
                                            Dim DtaSum As Double = 0.0#

                                            For RowInd As Integer = StrKey.Value.BegInd To StrKey.Value.EndInd
                                                If GenStrings.IsValid(StrTab.Rows(RowInd).Item(MySel).ToString) Then
                                                    WgtVal = StrTab.Rows(RowInd).Item("Thick")
                                                    DtaSum += WgtVal * CDbl(StrTab.Rows(RowInd).Item(MySel))
                                                    WgtSum += WgtVal
                                                End If
                                                RowVal += WgtVal
                                            Next RowInd
                                            If WgtSum > 0 Then
                                                DblVal = DtaSum / WgtSum
                                                DblMod = True
                                            End If
                                        End If
                                        ' Layers are named strata_field. OutLst makes sure each
                                        ' layer is created or emptied only the first time it is
                                        ' met in this run. Otherwise, with DelOld on, points
                                        ' already added earlier in the same run would be wiped.
                                        If DblMod Then
                                            Dim LayNam As String = StrKey.Key & "_" & MySel
                                            If Not OutLst.Contains(LayNam) Then
                                                If Not LayerList(ActDbs, False).Contains(LayNam) Then
                                                    LayerAdd(ActDbs, LayNam)
                                                ElseIf DelOld.Checked Then
                                                    LayerEmpty(ActDbs, LayNam)
                                                End If
                                                OutLst.Add(LayNam)
                                            End If

                                            ' The point keeps the insertion X and Y and takes the
                                            ' aggregated value as its Z.
                                            Dim TmpPt As New Point3d(InsRef.Position.X, InsRef.Position.Y, DblVal)
                                            Dim OutId As ObjectId = SupExtBlockRec.AddPoint(ModRec, TmpPt)
                                            Dim AddPnt As DBPoint = OutId.GetObject(OpenMode.ForWrite)
                                            ' LayerAdd is called again here only for its returned
                                            ' layer id.
                                            AddPnt.LayerId = LayerAdd(ActDbs, LayNam)
                                        End If
                                    Next StrKey
                                Next MySel
                            Else
                                EchoString(ActEdt, "DS> Borehole [" & BorKey & "] contains no strata column!", True)
                            End If
                        ElseIf SepPts.Checked Then
                            ' Separate-point mode starts at the insertion Z and lowers by each
                            ' row's thickness. At Z 100 with thicknesses 2 and 3, points go to 100
                            ' and 98 on the layers code_Points. Old points are not cleared in this
                            ' mode.
                            Dim BasElv As Double = InsRef.Position.Z
                            For RowInd As Integer = 0 To StrTab.Rows.Count - 1
                                Dim CurCod As String = CType(StrTab.Rows(RowInd).Item("Code"), String)
                                Dim CurSiz As String = CType(StrTab.Rows(RowInd).Item("Thick"), String)
                                Dim CurDsc As String = CType(StrTab.Rows(RowInd).Item("Description"), String)
                                Dim CurThk As Double = GenStrings.ToDouble(CurSiz)
                                Dim LayNam As String = CurCod & "_Points"
                                Dim TmpPnt As New Point3d(InsRef.Position.X, InsRef.Position.Y, BasElv)
                                Dim RecPnt As DBPoint = SupExtBlockRec.AddPoint(ModRec, TmpPnt).GetObject(OpenMode.ForWrite)

                                RecPnt.LayerId = LayerAdd(ActDbs, LayNam)
                                BasElv -= CurThk
                            Next RowInd
                        End If
                        ' Stepped even when a borehole produced no points or had no strata column.
                        ProgressBump(ActEdt)
                    Next BorKey
                    Trans.Commit()
                End Using
                ProgressStop(ActEdt)

                ' The form closes only after a successful commit.
                Me.Close()
            Else
                ' Reached when fields are required but none are chosen.
                MsgBox("Nothing to Do!", vbOKOnly + vbExclamation, Text)
            End If
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selects every borehole with the change handler muted, then rebuilds the field list once.
    ''' </summary>
    Private Sub CorAll_Click(sender As Object, e As EventArgs) Handles CorAll.Click
        IsInit = True
        For CorInd As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(CorInd, True)
        Next CorInd
        FieldsUpdate()
        IsInit = False
    End Sub

    Private Sub CorLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CorLst.SelectedIndexChanged
        If Not IsInit Then
            FieldsUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Clears the borehole selection the same way, which leaves the field list empty.
    ''' </summary>
    Private Sub CorNon_Click(sender As Object, e As EventArgs) Handles CorNon.Click
        IsInit = True
        For CorInd As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(CorInd, False)
        Next CorInd
        FieldsUpdate()
        IsInit = False
    End Sub

    Private Sub FldAll_Click(sender As Object, e As EventArgs) Handles FldAll.Click
        For FldInd As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(FldInd, True)
        Next FldInd
    End Sub

    Private Sub FldNon_Click(sender As Object, e As EventArgs) Handles FldNon.Click
        For FldInd As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(FldInd, False)
        Next FldInd
    End Sub

    ''' <summary>
    ''' Saves the three mode options under the MapWorks key for the next load.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "ConStr", ConStr.Checked)
        RegPutValue("MapWorks", ObjKey, "SepPts", SepPts.Checked)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
    End Sub

    ''' <summary>
    ''' Applies the dark theme when the editor uses one and prefixes the title outside the debugger.
    ''' It then restores the options and lists the boreholes found in the drawing.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt()) Then
            DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If

        ' Defaults when nothing is stored: strata mode on, separate points off, delete old on.
        ConStr.Checked = RegGetValue("MapWorks", ObjKey, "ConStr", True)
        SepPts.Checked = RegGetValue("MapWorks", ObjKey, "SepPts", False)
        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", True)

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
            WrkDic = CoresInDrawing()
            If WrkDic.Count > 0 Then
                For Each WrkPar As KeyValuePair(Of String, ObjectId) In WrkDic
                    CorLst.Items.Add(WrkPar.Key)
                Next WrkPar
                ' Setting Sorted after filling sorts the names alphabetically for display.
                CorLst.Sorted = True
            End If
            Trans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Shared by both mode toggles; separate-point mode disables the field frame and DelOld, since
    ''' neither is used there.
    ''' </summary>
    Private Sub OutputChanged(sender As Object, e As EventArgs) Handles SepPts.CheckedChanged, ConStr.CheckedChanged
        FldFrm.Enabled = Not SepPts.Checked
        DelOld.Enabled = Not SepPts.Checked
    End Sub
    ''' <summary>
    ''' Hides the form and prompts for inserts (DXF 0) carrying xdata registered under GeoDatNam
    ''' (DXF 1001). Each picked block's second xdata item, after the application name, is split on
    ''' "¦". Its last part, uppercased, is matched against the list, and matches are added to the
    ''' existing selection. The form is shown again whether or not the prompt succeeded.
    ''' </summary>
    Private Sub SelDwg_Click(sender As Object, e As EventArgs) Handles SelDwg.Click
        Const DxfCmd As String = "INSERT"
        Dim FilLst As New List(Of TypedValue)
        Dim PrmRes As PromptSelectionResult
        Dim ObjLst As List(Of ObjectId)
        Dim GeoNam As String
        FormHide(ActEdt(), Me)
        EchoString(ActEdt(), "DS> Select" & " Boreholes Process ...", True)
        FilLst.Add(New TypedValue(0, DxfCmd))
        FilLst.Add(New TypedValue(1001, GeoBoreSupport.GeoDatNam))

        PrmRes = ActEdt().GetSelection(New SelectionFilter(FilLst.ToArray))

        If PrmRes.Status = PromptStatus.OK Then
            ObjLst = New List(Of ObjectId)(PrmRes.Value.GetObjectIds)
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                For Each DwgObj As ObjectId In ObjLst
                    Dim InsRef As BlockReference = DwgObj.GetObject(OpenMode.ForRead)
                    Dim XdatApp As ResultBuffer = InsRef.GetXDataForApplication(GeoBoreSupport.GeoDatNam)
                    Dim CurXdt As TypedValue = XdatApp.AsArray(1)
                    GeoNam = SplitLast(CurXdt.Value.ToString, "¦")
                    For GeoInd As Integer = 0 To CorLst.Items.Count - 1
                        If CorLst.Items(GeoInd) = GeoNam.ToUpper Then
                            CorLst.SetSelected(GeoInd, True)
                        End If
                    Next GeoInd
                Next DwgObj
                Trans.Commit()
            End Using
            ' Runs once after all picks, since the per-item handler may already have fired during
            ' SetSelected.
            FieldsUpdate()
        End If

        FormShow(ActEdt(), Me)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' Opens the help topic keyed by the registry object name.
        ShowHelp(ActEdt(), ObjKey)
    End Sub

    ''' <summary>
    ''' Rebuilds the field list as the union of column names across the selected boreholes' data
    ''' tables. Each name is kept once and the list is sorted. With nothing selected the list ends
    ''' up empty.
    ''' </summary>
    Private Sub FieldsUpdate()
        FldLst.Items.Clear()
        Dim FldNam As New List(Of String)
        For Each BorKey As String In CorLst.SelectedItems
            Dim StrTab As System.Data.DataTable = GetBoreData(WrkDic(BorKey))
            For Each StrCol As System.Data.DataColumn In StrTab.Columns
                If Not FldNam.Contains(StrCol.ColumnName) Then
                    FldNam.Add(StrCol.ColumnName)
                End If
            Next
        Next BorKey
        FldNam.Sort()
        FldLst.Items.AddRange(FldNam.ToArray)
    End Sub
End Class
