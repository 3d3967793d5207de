' Runs a parcel manager form inside AutoCAD: it lists the parcels kept by the Parcels module and
' lets the user create, rename, delete, audit, zoom to, hatch and label them. It also attaches
' drawing objects to a parcel, edits each parcel's key/value properties, and builds parcels in
' bulk from picked polylines. Almost every handler opens a transaction on ActDbs, calls Parcels
' helpers, commits, and then rebuilds ParGrd through ListUpdate; column 0 of ParGrd always holds
' the parcel key that the other handlers read. To pick in the drawing, a handler hides the form
' with FormHide and brings it back with FormShow. PlnSel fills PlnLst, PlnPrc uses it and then
' clears it, and the form's settings are saved to the registry on closing and read back on load.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class ParManager
    Dim IsInit As Boolean = True
    ''' <summary>
    ''' Polyline ids picked by PlnSel_Click. They are held here until PlnPrc_Click turns them into
    ''' parcels and clears the list.
    ''' </summary>
    Dim PlnLst As New List(Of ObjectId)
    ''' <summary>
    ''' Registry section for this form's settings and the topic passed to ShowHelp. PlnPrc_Click
    ''' declares a local with the same name, which hides this field inside that method.
    ''' </summary>
    Dim ObjKey As String = "ParManDia"

    ''' <summary>
    ''' Adds a hatch inside the polyline of each selected parcel, using the pattern name, scale and
    ''' colour typed in the form. All parcels are done in one transaction.
    ''' </summary>
    Private Sub HatPrc_Click(sender As Object, e As EventArgs) Handles HatPrc.Click
        If ParGrd.SelectedRows.Count > 0 Then
            Using tr = ActDbs.TransactionManager.StartTransaction
                Dim BltRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                For Row As Integer = 0 To ParGrd.RowCount - 1
                    If ParGrd.Rows(Row).Selected = True Then
                        Dim ParKey As String = ParGrd.Item(0, Row).Value
                        ' ObjectList returns the type names of the parcel's objects, so a parcel
                        ' that already lists a Hatch is skipped. Pressing the button twice does
                        ' not stack a second hatch.
                        If Parcels.ObjectList(ParKey).Contains("Hatch") = False Then
                            Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(ParKey, False)
                            Dim HatObj As ObjectId = BltRec.AddHatch(ParInf.PlnObj.ObjectId, PatNam.Text, GenStrings.ToDouble(PatScl.Text), True)
                            ' The hatch is only tied to the parcel and styled when AddHatch
                            ' returned a usable id.
                            If HatObj.IsValid Then
                                Parcels.ObjectAdd(ParKey, HatObj)
                                Dim HatPtr As Hatch = HatObj.GetObject(OpenMode.ForWrite)
                                HatPtr.SetDatabaseDefaults()
                                HatPtr.Color = PatCol.Text.String2Color()
                                ' Moving the hatch to the bottom of the draw order keeps the
                                ' parcel linework and labels drawn over the fill.
                                BltRec.MoveToBottom(HatObj)
                            End If
                        End If
                    End If
                Next
                ' There is one commit for every selected row, so an exception earlier in the loop
                ' leaves none of the hatches in the drawing.
                tr.Commit()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Each key written here matches a key read in MainForm_Load, so the next time the form opens
    ''' it shows the same pattern, prefix and option settings.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "HorSpl", HorSpl.SplitterDistance)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PatNam", PatNam.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PatScl", PatScl.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PatCol", PatCol.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnPre", PlnPre.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnPad", PlnPad.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnLbl", PlnLbl.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnNum", PlnNum.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnTxt", PlnTxt.Checked)
    End Sub

    ''' <summary>
    ''' This only works because MainForm_Load sets KeyPreview. Without it, Escape pressed while the
    ''' grid has focus would never reach the form.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The theme is applied before the controls are filled, so everything the form shows
        ' afterwards gets the dark colours.
        If DarkTheme(ActEdt) Then Call GenForms.SetDark(Me, AppUseBlu)
        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text
        ' On the first run no value is stored yet, so the splitter starts at half the splitter's
        ' height.
        HorSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "HorSpl", HorSpl.Height * 0.5)
        PatNam.Text = RegGetValue("MapWorks", ObjKey, "PatNam", "SOLID")
        PatScl.Text = RegGetValue("MapWorks", ObjKey, "PatScl", "1.00")
        PatCol.Text = RegGetValue("MapWorks", ObjKey, "PatCol", "5")
        PlnPre.Text = RegGetValue("MapWorks", ObjKey, "PlnPre", "")
        PlnPad.Checked = RegGetValue("MapWorks", ObjKey, "PlnPad", True)
        PlnLbl.Checked = RegGetValue("MapWorks", ObjKey, "PlnLbl", True)
        PlnNum.Checked = RegGetValue("MapWorks", ObjKey, "PlnNum", True)
        PlnTxt.Checked = RegGetValue("MapWorks", ObjKey, "PlnTxt", False)
        ' The parcel grid has to be filled before the property grid is refreshed. The handler is
        ' called with Nothing because it never reads its arguments.
        Call ListUpdate()
        Call ParGrd_CurrentCellChanged(Nothing, Nothing)
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Attaches picked LINE, ARC, LWPOLYLINE, INSERT or MTEXT objects to the one selected parcel,
    ''' then shows that parcel's new object count.
    ''' </summary>
    Private Sub ObjAdd_Click(sender As Object, e As EventArgs) Handles ObjAdd.Click
        If ParGrd.SelectedRows.Count = 1 Then
            Call FormHide(ActEdt, Me, False)
            Dim SelTyp As New List(Of TypedValue)
            SelTyp.Add(New TypedValue(DxfCode.Start, "LINE,ARC,LWPOLYLINE,INSERT,MTEXT"))
            ' The parcel is taken from the current cell's row, which is expected to be the single
            ' selected row checked above.
            Dim ParKey As String = ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value
            EchoString(ActEdt, "DS> Select Geometry to Add to [" & ParKey & "] ...", True)
            Dim SelFil As New SelectionFilter(SelTyp.ToArray)
            Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
            ' When the selection is cancelled or empty, nothing is changed, but the form is still
            ' shown again below.
            If SelRes.Status = PromptStatus.OK Then
                Using tr = ActDbs.TransactionManager.StartTransaction
                    For Each SelObj As ObjectId In SelRes.Value.GetObjectIds
                        Parcels.ObjectAdd(ParKey, SelObj)
                    Next
                    Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(ParKey, False)
                    ' The count column is reread from GetData after all the adds, instead of being
                    ' raised by the number picked.
                    ParGrd.Item(1, ParGrd.CurrentCell.RowIndex).Value = ParInf.ObjCnt
                    tr.Commit()
                End Using
            End If
            Call FormShow(ActEdt, Me, False)
        Else
            MsgBox("Select Only One Parcel!", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Detaches picked objects from the one selected parcel. MTEXT is not in this filter, so text
    ''' labels cannot be picked here.
    ''' </summary>
    Private Sub ObjRem_Click(sender As Object, e As EventArgs) Handles ObjRem.Click
        If ParGrd.SelectedRows.Count = 1 Then
            Call FormHide(ActEdt, Me, False)
            Dim SelTyp As New List(Of TypedValue)
            SelTyp.Add(New TypedValue(DxfCode.Start, "LINE,ARC,LWPOLYLINE,INSERT"))
            Dim ParKey As String = ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value
            EchoString(ActEdt, "DS> Select Geometry to Add to [" & ParKey & "] ...", True)
            Dim SelFil As New SelectionFilter(SelTyp.ToArray)
            Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
            If SelRes.Status = PromptStatus.OK Then
                Using tr = ActDbs.TransactionManager.StartTransaction
                    For Each SelObj As ObjectId In SelRes.Value.GetObjectIds
                        Parcels.ObjectRemove(ParKey, SelObj)
                    Next
                    Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(ParKey, False)
                    ' Refreshes the count column from the parcel's data once every removal in the
                    ' selection is done.
                    ParGrd.Item(1, ParGrd.CurrentCell.RowIndex).Value = ParInf.ObjCnt
                    tr.Commit()
                End Using
            End If
            Call FormShow(ActEdt, Me, False)
        Else
            MsgBox("Select Only One Parcel!", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Prints to the command line any parcels among the selected rows whose mix of object types
    ''' breaks the rules below. The header is printed even when no problems are found.
    ''' </summary>
    Private Sub ParAud_Click(sender As Object, e As EventArgs) Handles ParAud.Click
        Call EchoString(ActEdt, StrDup(50, "-"), True)
        Call EchoString(ActEdt, "Problems Found:", True)
        Call EchoString(ActEdt, StrDup(50, "-"), True)
        Using tr = ActDbs.TransactionManager.StartTransaction
            For Row As Integer = 0 To ParGrd.RowCount - 1
                If ParGrd.Rows(Row).Selected = True Then
                    Dim PlnCnt As Integer = 0
                    Dim PntCnt As Integer = 0
                    Dim SegCnt As Integer = 0
                    Dim ErrLst As New List(Of String)
                    Dim ParKey As String = ParGrd.Item(0, Row).Value
                    ' Type names are upper-cased before matching, so "Line" and "LINE" count the
                    ' same; any other type name is ignored.
                    For Each ObjTyp As String In Parcels.ObjectList(ParKey)
                        Select Case ObjTyp.ToUpper()
                            Case "ARC", "LINE"
                                SegCnt += 1  'Closed polylines could have small line/arc but a good sign is fewwer than 4
                            Case "LOTPOINT"
                                PntCnt += 1  'Only Allowed ONE
                            Case "POLYLINE"
                                PlnCnt += 1  'Only allowed ONE
                        End Select
                    Next
                    ' No polyline means the parcel should have exactly one LOTPOINT and at least
                    ' four line/arc segments. One polyline means there should be no loose
                    ' segments, and two or more polylines is always an error. For example, 1
                    ' LOTPOINT and 3 LINEs with no polyline gives a single message about 3
                    ' segments.
                    If PlnCnt = 0 Then  'Check to See Parcel Is a Lot?
                        If PntCnt <> 1 Then ErrLst.Add(ParKey & " has " & PntCnt.ToString & " lot pointers in the group!")
                        If SegCnt < 4 Then ErrLst.Add(ParKey & " has " & SegCnt.ToString & " only segments which could indicate a problem!")
                    ElseIf PlnCnt = 1 Then 'Check to See Parcel Is a Group?
                        If SegCnt > 0 Then ErrLst.Add(ParKey & " has " & SegCnt.ToString & " undesireable line/arc segments with a polyline!")
                    Else
                        ErrLst.Add(ParKey & " has " & PlnCnt.ToString & " polylines, only one allowed!")
                    End If
                    ' A separator is printed only after a parcel that produced messages, so
                    ' parcels with no problems print nothing.
                    If ErrLst.Count > 0 Then
                        For Each Err As String In ErrLst : Call EchoString(ActEdt, Err, True) : Next
                        Call EchoString(ActEdt, StrDup(50, "-"), True)
                    End If
                End If
            Next
            tr.Commit
        End Using
    End Sub

    ''' <summary>
    ''' Asks for a name, offering a key built from the current time as the default. It creates the
    ''' parcel, then selects its row so the description can be typed right away.
    ''' </summary>
    Private Sub ParCre_Click(sender As Object, e As EventArgs) Handles ParCre.Click
        Dim InpVal As String = DateTimeKey(Nothing)
        InpVal = InputBox("Enter a name for the new parcel.", "Create Parcel", InpVal)
        ' InputBox returns an empty string on Cancel, and GenStrings.IsValid decides whether the
        ' value is worth going on with.
        If GenStrings.IsValid(InpVal) Then
            Using tr = ActDbs.TransactionManager.StartTransaction
                If Parcels.List.Contains(InpVal) = False Then
                    If Parcels.AddByName(InpVal, "") Then
                        Call ListUpdate()
                        ' ListUpdate has just rebuilt the rows, so the new parcel is found by
                        ' name. Its row becomes the only selected one, and the current cell moves
                        ' to column 2 (the description), which also fires CurrentCellChanged and
                        ' loads its properties.
                        For Row As Integer = 0 To ParGrd.RowCount - 1
                            If ParGrd.Item(0, Row).Value.ToString = InpVal Then
                                ParGrd.Rows(Row).Selected = True
                                ParGrd.CurrentCell = ParGrd.Item(2, Row)
                            Else
                                ParGrd.Rows(Row).Selected = False
                            End If
                        Next
                    Else
                        MsgBox("Parcel Creation Failed!", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                Else
                    MsgBox("Parcel Name Already Exists!", MsgBoxStyle.Exclamation, Me.Text)
                End If
                tr.Commit()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Yes deletes each selected parcel together with its drawing objects, No deletes only the
    ''' parcel record, and Cancel does nothing.
    ''' </summary>
    Private Sub ParDel_Click(sender As Object, e As EventArgs) Handles ParDel.Click
        Dim ChkKey As MsgBoxResult = MsgBox("Delete Parcel Objects?", MsgBoxStyle.YesNoCancel, Me.Text)
        If ChkKey <> MsgBoxResult.Cancel Then
            Dim ChkObj As Boolean = IIf(ChkKey = MsgBoxResult.Yes, True, False)
            Using tr = ActDbs.TransactionManager.StartTransaction
                For Row As Integer = 0 To ParGrd.RowCount - 1
                    If ParGrd.Rows(Row).Selected = True Then
                        Dim ParKey As String = ParGrd.Item(0, Row).Value
                        ' A failed delete is reported on the command line and the loop moves on to
                        ' the remaining selected rows.
                        If Parcels.Delete(ParKey, ChkObj) = False Then EchoString(ActEdt, "DS> Error(s) Deleting Parcel [" & ParKey & "]", True)
                    End If
                Next
                tr.Commit()
            End Using
            ' The grid is rebuilt after the commit so it reads the parcels as they now are.
            Call ListUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Writes the current row's column 2 back as the parcel description. This runs after any cell
    ''' edit, but only column 2 is read.
    ''' </summary>
    Private Sub ParGrd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles ParGrd.CellEndEdit
        Dim ParKey As String = ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value
        Dim ParVal As String = ParGrd.Item(2, ParGrd.CurrentCell.RowIndex).Value
        Using tr = ActDbs.TransactionManager.StartTransaction
            Call Parcels.DescPut(ParKey, ParVal)
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Loads the current parcel's extended key/value pairs into PrpGrd. This only happens when
    ''' exactly one row is selected; otherwise PrpGrd keeps what it showed before.
    ''' </summary>
    Private Sub ParGrd_CurrentCellChanged(sender As Object, e As EventArgs) Handles ParGrd.CurrentCellChanged
        If ParGrd.SelectedRows.Count = 1 Then
            PrpGrd.Rows.Clear()
            Dim ParNam As String = ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value
            Using tr = ActDbs.TransactionManager.StartTransaction
                Dim ParDic As Dictionary(Of String, String) = Parcels.GetExtended(ParNam)
                For Each KeyPar As KeyValuePair(Of String, String) In ParDic
                    PrpGrd.Rows.Add(New Object() {KeyPar.Key, KeyPar.Value})
                Next
                tr.Commit()
            End Using
        End If
    End Sub

    Private Sub ParGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles ParGrd.CurrentCellDirtyStateChanged
        ' Committing while the cell is still being edited makes the typed value reach the cell
        ' right away, before focus leaves it.
        If ParGrd.IsCurrentCellDirty Then ParGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Asks for a new name once per selected row, and each rename runs in its own transaction.
    ''' </summary>
    Private Sub ParRen_Click(sender As Object, e As EventArgs) Handles ParRen.Click
        For Row As Integer = 0 To ParGrd.RowCount - 1
            If ParGrd.Rows(Row).Selected = True Then
                Dim ParKeyOld As String = ParGrd.Item(0, Row).Value
                Dim ParKeyNew As String = InputBox("Enter a new name for this parcel.", "Rename Parcel", ParKeyOld)
                If GenStrings.IsValid(ParKeyNew) Then
                    Using tr = ActDbs.TransactionManager.StartTransaction
                        ' A new name that already exists is refused, so two parcels never share a
                        ' key.
                        If Parcels.List.Contains(ParKeyNew) = False Then
                            If Parcels.Rename(ParKeyOld, ParKeyNew) = False Then MsgBox("Parcel Rename Failed!", MsgBoxStyle.Exclamation, Me.Text)
                        Else
                            MsgBox("Designated Name Already Exists!", MsgBoxStyle.Exclamation, Me.Text)
                        End If
                        tr.Commit()
                    End Using
                End If
            End If
        Next
        ' The grid is rebuilt only after the loop, so the row indices used inside the loop still
        ' point at the same rows while renaming.
        Call ListUpdate()
    End Sub

    ''' <summary>
    ''' Zooms to the one selected parcel and highlights it until the user presses Enter, then
    ''' restores the view of the form.
    ''' </summary>
    Private Sub ParSho_Click(sender As Object, e As EventArgs) Handles ParSho.Click
        If ParGrd.SelectedRows.Count = 1 Then
            Using tr = ActDbs.TransactionManager.StartTransaction
                Dim ParKey As String = ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value
                Dim ParExt As Extents3d = Parcels.Extents(ParKey)
                ' An Extents3d equal to a new, default one means the parcel gave no measurable
                ' extents, so nothing is zoomed or highlighted.
                If ParExt.IsEqualTo(New Extents3d) = False Then
                    Call FormHide(ActEdt, Me, False)
                    Call ZoomWindow(ActEdt, ParExt.MinPoint, ParExt.MaxPoint, 0.05F)
                    Call Parcels.HighLight(ParKey, True)
                    Dim UsrPmt As New PromptStringOptions(vbCrLf & "DS> Press ENTER to continue:")
                    ' The string read here is thrown away; the prompt only pauses the command so
                    ' the highlight stays visible until Enter.
                    Call ActEdt.GetString(UsrPmt)
                    Call Parcels.HighLight(ParKey, False)
                    Call FormShow(ActEdt, Me, False)
                End If
                tr.Commit()
            End Using
        Else
            MsgBox("Select Only One Parcel!", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Turns every polyline in PlnLst into a parcel. The parcel is named by a running number or by
    ''' the text found inside the polyline, and the polyline's DSMW_XDATA values are copied in as
    ''' the parcel's properties.
    ''' </summary>
    Private Sub PlnPrc_Click(sender As Object, e As EventArgs) Handles PlnPrc.Click
        If PlnLst.Count > 0 Then
            ' The first number comes from PlnBeg. PlnCnt goes up once for each polyline in list
            ' order, whether or not that polyline is made into a parcel.
            Dim PlnCnt As Integer = GenStrings.ToInteger(PlnBeg.Text)
            Using tr = ActDbs.TransactionManager.StartTransaction
                Dim BltRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                For Each PlnObj As ObjectId In PlnLst
                    ' This holds the new parcel name for one polyline and hides the ObjKey field
                    ' within this method.
                    Dim ObjKey As String = ""
                    Dim ObjHan As ObjectId = ObjectId.Null
                    Dim PlnPtr As Polyline = PlnObj.GetObject(OpenMode.ForRead)
                    Dim PlnDic As Dictionary(Of String, String) = PlnPtr.GetExtended("DSMW_XDATA")
                    Dim PlnPnt As List(Of Point3d) = PlnPtr.Points(New PointParms(-1))
                    If PlnNum.Checked = True Then
                        ' With padding on, the number 7 is formatted as "0007"; without it, as
                        ' "7".
                        ObjKey = Format(PlnCnt, IIf(PlnPad.Checked = True, "0000", "0"))
                    Else  'Hunt for a textstyle associated with the polyline
                        ' The polygon selection needs at least three vertices, so a polyline with
                        ' fewer is left unnamed in text mode.
                        If PlnPnt.Count > 2 Then
                            Dim SelPnt As PromptSelectionResult
                            Dim SelTyp As New List(Of TypedValue)
                            SelTyp.Add(New TypedValue(DxfCode.Start, "TEXT,MTEXT"))
                            Dim SelFil As New SelectionFilter(SelTyp.ToArray)
                            ' The polyline's own vertices form the selection polygon, and only
                            ' TEXT or MTEXT entirely inside it is found. The first id returned
                            ' supplies the name.
                            SelPnt = ActEdt.SelectWindowPolygon(PlnPnt.ToCollection, SelFil)
                            If SelPnt.Status = PromptStatus.OK Then
                                Dim TxtHan As ObjectId = SelPnt.Value.GetObjectIds(0)
                                Dim TxtObj As Entity = TxtHan.GetObject(OpenMode.ForRead)
                                If TypeOf TxtObj Is MText Then
                                    ' MText.Text returns the contents without formatting codes, so
                                    ' the name matches what is shown on screen.
                                    ObjKey = CType(TxtObj, MText).Text
                                Else
                                    ObjKey = CType(TxtObj, DBText).TextString
                                End If
                                ' The text's id is kept so the text itself is also attached to the
                                ' new parcel further down.
                                ObjHan = TxtHan
                            End If
                        End If
                    End If
                    If GenStrings.IsValid(ObjKey) Then
                        ' The prefix is put in front of the name; for example "L-" with "0007"
                        ' gives the parcel "L-0007".
                        ObjKey = PlnPre.Text & ObjKey
                        ' AddByName's return value is not checked, and the polyline and properties
                        ' are added under ObjKey either way.
                        Call Parcels.AddByName(ObjKey, "")          'Create Parcel From Polyline
                        Call Parcels.ObjectAdd(ObjKey, PlnObj)  'Add Polyline to Parcel
                        Call Parcels.SetExtended(ObjKey, PlnDic, Nothing)
                        ' A centred MText label is only drawn in numbering mode. In text mode the
                        ' text found inside the polyline already names the parcel.
                        If PlnNum.Checked = True AndAlso PlnLbl.Checked = True Then
                            Dim TxtObj As New MText
                            Call TxtObj.SetDatabaseDefaults
                            TxtObj.Attachment = AttachmentPoint.MiddleCenter
                            ' The label sits at the area centroid of the polyline's vertices.
                            TxtObj.Location = PlnPnt.Centroid(GenShared.CentroidMethod.Area)
                            TxtObj.Contents = ObjKey
                            Call BltRec.AppendEntity(TxtObj)
                            Call tr.AddNewlyCreatedDBObject(TxtObj, True)
                            ObjHan = TxtObj.ObjectId
                        End If
                        ' ObjHan is either the new label or the found text; it stays Null when
                        ' neither exists, and then nothing extra is attached.
                        If ObjHan.IsValid Then Call Parcels.ObjectAdd(ObjKey, ObjHan)  'Add Associated Text to Parcel
                    Else
                        Call EchoString(ActEdt, "DS> Unnamed Polyline [" & PlnObj.ToString & "] was not processed!", True)
                    End If
                    PlnCnt += 1
                Next
                ' Clearing the list and resetting the count label means a second press reports
                ' that no polylines are selected, until PlnSel is used again.
                PlnLst.Clear()
                PlnRes.Text = "(0) Objects"
                Call ListUpdate()
                tr.Commit()
            End Using
        Else
            MsgBox("No Polylines Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Replaces PlnLst with the picked lightweight polylines and shows their count. If the
    ''' selection is cancelled, the previous list is kept.
    ''' </summary>
    Private Sub PlnSel_Click(sender As Object, e As EventArgs) Handles PlnSel.Click
        Call FormHide(ActEdt, Me, False)
        Dim SelTyp As New List(Of TypedValue)
        Call EchoString(ActEdt, "DS> Select Polylines ...", True)
        SelTyp.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
        Dim SelFil As New SelectionFilter(SelTyp.ToArray)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If SelRes.Status = PromptStatus.OK Then
            PlnLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            PlnRes.Text = "(" & PlnLst.Count & ") Objects"
        End If
        Call FormShow(ActEdt, Me, False)
    End Sub

    Private Sub PrpAdd_Click(sender As Object, e As EventArgs) Handles PrpAdd.Click
        Call GenDataGrid.RowAdd(PrpGrd)
    End Sub

    Private Sub PrpCpy_Click(sender As Object, e As EventArgs) Handles PrpCpy.Click
        Call GenDataGrid.SendToClipboard(PrpGrd)
    End Sub

    Private Sub PrpFil_Click(sender As Object, e As EventArgs) Handles PrpFil.Click
        Call GenDataGrid.SendToFile(PrpGrd)
    End Sub

    Private Sub PrpDel_Click(sender As Object, e As EventArgs) Handles PrpDel.Click
        Call GenDataGrid.RowDelete(PrpGrd)
    End Sub

    Private Sub PrpSrt_Click(sender As Object, e As EventArgs) Handles PrpSrt.Click
        Call GenDataGrid.Sort(PrpGrd, 0, "A")
    End Sub

    Private Sub PrpSav_Click(sender As Object, e As EventArgs) Handles PrpSav.Click
        Dim ParKey As String
        Dim ParVal As String
        ' Commits an edit still in progress so the value being typed is part of what gets saved.
        PrpGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Dim ParDic As New Dictionary(Of String, String)
        ' The last grid row is the empty new-row placeholder, so it is not saved.
        For Row As Integer = 0 To PrpGrd.RowCount - 2 'Skip Last Edit Row
            ParKey = PrpGrd.Item(0, Row).Value
            ParVal = PrpGrd.Item(1, Row).Value
            ' A name used on two rows makes Dictionary.Add throw, and then nothing is saved.
            ParDic.Add(ParKey, ParVal)
        Next
        ' The pairs are saved to the parcel in the current row of ParGrd, replacing its extended
        ' data through SetExtended.
        ParKey = ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value
        Using tr = ActDbs.TransactionManager.StartTransaction
            Call Parcels.SetExtended(ParKey, ParDic, Nothing)
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Places a LOTPOINT pointer block for the one selected parcel, which must not already have
    ''' one. The block definition is created first when the drawing lacks it.
    ''' </summary>
    Private Sub PtrAdd_Click(sender As Object, e As EventArgs) Handles PtrAdd.Click
        If ParGrd.SelectedRows.Count = 1 Then
            Using tr = ActDbs.TransactionManager.StartTransaction
                Dim BltObj As ObjectId = ActDbs.BlockTableId
                Dim BltTbl As BlockTable = BltObj.GetObject(OpenMode.ForWrite)
                Dim BltRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                Dim ParKey As String = ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value
                Dim ParLst As List(Of String) = Parcels.ObjectList(ParKey)
                Dim PntCnt As Integer = 0
                Dim PlnCnt As Integer = 0
                Dim SegCnt As Integer = 0
                ' The same type counting as ParAud_Click, but only the LOTPOINT count decides
                ' anything here.
                For Each ObjTyp As String In ParLst
                    Select Case ObjTyp.ToUpper()
                        Case "ARC", "LINE"
                            SegCnt += 1  'Closed polylines could have small line/arc but a good sign is fewwer than 4
                        Case "LOTPOINT"
                            PntCnt += 1  'Only Allowed ONE
                        Case "POLYLINE"
                            PlnCnt += 1  'Only allowed ONE
                    End Select
                Next
                If PntCnt = 0 Then  'Check to See Parcel Does Not Have a Lot Pointer
                    Dim BlkNam As String = "LOTPOINT"
                    ' The definition is made once: a radius-1 circle and two lines from (5,0,0) to
                    ' points on that circle, since 0.2² + 0.9797959² ≈ 0.04 + 0.96 = 1.
                    If BlockList(ActDbs, False, False).Contains(BlkNam) = False AndAlso BltTbl.Has(BlkNam) = False Then
                        Using BlkRec As New BlockTableRecord
                            BlkRec.Name = BlkNam
                            Call BltTbl.Add(BlkRec)
                            Call tr.AddNewlyCreatedDBObject(BlkRec, True)
                            Using CirObj As New Circle
                                Call CirObj.SetDatabaseDefaults
                                CirObj.Radius = 1
                                CirObj.LayerId = ActDbs.LayerZero
                                ' Colour 256 is ByLayer, and with layer 0 this lets each insert
                                ' take its colour from the layer it is placed on.
                                CirObj.ColorIndex = 256
                                Call BlkRec.AppendEntity(CirObj)
                                Call tr.AddNewlyCreatedDBObject(CirObj, True)
                            End Using
                            Using LinObj As New Line
                                Call LinObj.SetDatabaseDefaults
                                LinObj.StartPoint = New Point3d(5, 0, 0)
                                LinObj.EndPoint = New Point3d(0.2, 0.9797959, 0)
                                LinObj.LayerId = ActDbs.LayerZero
                                LinObj.ColorIndex = 256
                                Call BlkRec.AppendEntity(LinObj)
                                Call tr.AddNewlyCreatedDBObject(LinObj, True)
                            End Using
                            Using LinObj As New Line
                                Call LinObj.SetDatabaseDefaults
                                LinObj.StartPoint = New Point3d(5, 0, 0)
                                LinObj.EndPoint = New Point3d(0.2, -0.9797959, 0)
                                LinObj.LayerId = ActDbs.LayerZero
                                LinObj.ColorIndex = 256
                                Call BlkRec.AppendEntity(LinObj)
                                Call tr.AddNewlyCreatedDBObject(LinObj, True)
                            End Using
                        End Using
                    End If
                    Call FormHide(ActEdt, Me, False)
                    ' The user's object snap setting is saved here and restored after the picks,
                    ' whether they succeed or are cancelled.
                    Dim OsmVal As Integer = CInt(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
                    ' OSMODE 1 turns on endpoint snap only for the origin pick; 513 adds the 512
                    ' nearest-snap bit for the direction pick.
                    Call Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)
                    Dim PnoOpt As New PromptPointOptions(vbCrLf & "DS> Pick Origin Point of Legal Description:")
                    Dim PntRes As PromptPointResult = ActEdt.GetPoint(PnoOpt)
                    If PntRes.Status = PromptStatus.OK Then
                        Call Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 513)
                        Dim PdpOpt As New PromptPointOptions(vbCrLf & "DS> Pick Second Point to Define Direction:")
                        PdpOpt.UseBasePoint = True
                        PdpOpt.BasePoint = PntRes.Value
                        Dim PdpRes As PromptPointResult = ActEdt.GetPoint(PdpOpt)
                        If PdpRes.Status = PromptStatus.OK Then
                            ' The scale is 1.0 when the drawing units are meters and 2.5 for any
                            ' other unit setting.
                            Dim LclScl As Double = IIf(ActDbs.Insunits = UnitsValue.Meters, 1.0, 2.5)
                            Using BrfObj As New BlockReference(PntRes.Value, BltTbl.Item(BlkNam))
                                Call BrfObj.SetDatabaseDefaults()
                                BrfObj.ScaleFactors = New Scale3d(LclScl, LclScl, LclScl)
                                ' The block's tip at (5,0,0) lies along its +X axis, and it is
                                ' turned by the angle AngleMath returns for the two picked points.
                                BrfObj.Rotation = AngleMath(PntRes.Value, PdpRes.Value)
                                BrfObj.LayerId = LayerAdd(ActDbs, "DEFPOINTS", -1)
                                Call BltRec.AppendEntity(BrfObj)
                                Call tr.AddNewlyCreatedDBObject(BrfObj, True)
                                Call Parcels.ObjectAdd(ParKey, BrfObj.ObjectId)
                            End Using
                            ' The count column is raised by one here rather than reread from the
                            ' parcel.
                            ParGrd.Item(1, ParGrd.CurrentCell.RowIndex).Value += 1
                        End If
                    End If
                    Call Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OsmVal)
                    Call FormShow(ActEdt, Me, False)
                Else
                    MsgBox("Selected Parcel Already Has Pointer", MsgBoxStyle.Exclamation, Me.Text)
                End If
                tr.Commit()
            End Using
        Else
            MsgBox("Select Only One Parcel!", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For Row As Integer = 0 To ParGrd.RowCount - 1
            ParGrd.Rows(Row).Selected = True
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For Row As Integer = 0 To ParGrd.RowCount - 1
            ParGrd.Rows(Row).Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Selects every row whose count column is 0 and clears the selection of the rest. ListUpdate
    ''' stores the count as text, so the comparison depends on VB converting "0".
    ''' </summary>
    Private Sub SelEmp_Click(sender As Object, e As EventArgs) Handles SelEmp.Click
        For Row As Integer = 0 To ParGrd.RowCount - 1
            If ParGrd.Item(1, Row).Value = 0 Then
                ParGrd.Rows(Row).Selected = True
            Else
                ParGrd.Rows(Row).Selected = False
            End If
        Next
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        Call ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Rebuilds ParGrd from Parcels.List as name, object count and description. A Nothing or empty
    ''' list leaves the grid empty, and layout is suspended while the rows are added.
    ''' </summary>
    Private Sub ListUpdate()
        ParGrd.SuspendLayout()
        ParGrd.Rows.Clear()
        Dim ParLst As List(Of String)
        Using tr = ActDbs.TransactionManager.StartTransaction
            ParLst = Parcels.List
            If ParLst IsNot Nothing AndAlso ParLst.Count > 0 Then
                For Each ParKey As String In ParLst
                    Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(ParKey, False)
                    ParGrd.Rows.Add(ParKey, ParInf.ObjCnt.ToString, ParInf.DesVal)
                Next
            End If
            tr.Commit()
        End Using
        ParGrd.ResumeLayout()
    End Sub

End Class
