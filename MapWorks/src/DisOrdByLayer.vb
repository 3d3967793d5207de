' Keeps named draw orders for the drawing, each a comma-joined list of layer names, and applies
' one to model space by raising whole layers in the draw order. Load reads one Xrecord per order
' from the DicNam dictionary into WrkDic. The list and button handlers then edit WrkDic and the
' LayLst checks in memory only, except renaming, which also renames the stored Xrecord at once.
' Accept writes WrkDic back, deleting entries the user removed, then reorders model space from the
' layers currently checked. WrkLst is filled in Load, and the handlers that rebuild LayLst rely on
' it being set.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Class DisOrdByLayer
    ''' <summary>
    ''' Sorted layer names of the drawing, set in Load; used to append unchecked layers after the
    ''' checked ones whenever LayLst is rebuilt.
    ''' </summary>
    Private WrkLst As List(Of String)
    ''' <summary>
    ''' Order name to comma-joined layer names, in checked order; being sorted, it makes ListRefresh
    ''' show OrdLst alphabetically.
    ''' </summary>
    Private WrkDic As New SortedDictionary(Of String, String)
    ''' <summary>
    ''' Names of older dictionary entries, read only by CnvOld.
    ''' </summary>
    Private Const OldOne As String = "DSDOBYLAY10"
    Private Const OldTwo As String = "DSDOBYLAY"
    ''' <summary>
    ''' Named dictionary holding one Xrecord per order, keyed by order name.
    ''' </summary>
    Private Const DicNam As String = "DSDOBYLAYER"
    ''' <summary>
    ''' Key used both for the registry section of saved form settings and for the help topic.
    ''' </summary>
    Private ObjKey As String = "ObjOrdLay"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            EchoString(ActEdt, "DS> Storing XRecord Dictionary ... ", False)
            GenSystem.DoEvents()
            ' Stored orders deleted in the list are removed from the drawing.
            For Each Key As String In XRecordKeys(ActDbs, DicNam)
                If WrkDic.ContainsKey(Key) = False Then XRecordDelete(ActDbs, DicNam, Key)
            Next
            For Each Itm As KeyValuePair(Of String, String) In WrkDic
                Dim XreKey = Itm.Key
                ' Splitting an empty value yields one empty string, so an order with no layers is
                ' stored as a single empty layer name.
                Dim Curr As New List(Of String)(Itm.Value.Split(",", StringSplitOptions.None))
                Using RezBuf As New ResultBuffer
                    For Each Lay As String In Curr
                        ' Each layer becomes one layer-name typed value in list order; Load joins
                        ' them back with commas in the same order.
                        RezBuf.Add(New TypedValue(DxfCode.ExtendedDataLayerName, Lay))
                    Next
                    SupExtDatabase.XRecordSet(ActDbs, DicNam, XreKey, RezBuf)
                End Using
            Next
            EchoString(ActEdt, "DS> Storing XRecord Dictionary ... Done.", True)
            GenSystem.DoEvents()
            ' The draw order comes from the checks on screen now, not from WrkDic, so checks not
            ' yet kept with OrdSav still take effect here.
            If OrdLst.SelectedIndex > -1 And LayLst.CheckedItems.Count > 0 Then
                EchoString(ActEdt, "DS> Ordering Objects ... ", False)
                GenSystem.DoEvents()
                Dim LayList As New List(Of String)
                ' Reverse the Current list of checked layers
                For Each Chk As String In LayLst.CheckedItems
                    LayList.Add(Chk)
                Next
                ' MoveToTop puts objects above everything else, so the last checked layer is
                ' raised first and the first checked ends uppermost; checked A, B, C are processed
                ' C, B, A, leaving A over B over C.
                LayList.Reverse()
                Dim bt = CType(ActDbs.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)
                Dim btr = CType(bt(BlockTableRecord.ModelSpace).GetObject(OpenMode.ForWrite), BlockTableRecord)
                ' The model space draw order table, opened for write through the same transaction
                ' that the Xrecord writes use.
                Dim OrderTable = CType(Trans.GetObject(btr.DrawOrderTableId, OpenMode.ForWrite), DrawOrderTable)
                ProgressInit(ActEdt, "Processing: ", LayLst.CheckedItems.Count)
                For Each lyr As String In LayList
                    Dim vtv(1) As TypedValue
                    vtv(0) = New TypedValue(DxfCode.LayerName, lyr)
                    ' Limiting the selection to layout "Model" keeps paper space objects on the
                    ' same layer out of the move.
                    vtv(1) = New TypedValue(DxfCode.LayoutName, "Model")
                    Dim filter As New SelectionFilter(vtv)
                    Dim psr As PromptSelectionResult = ActEdt.SelectAll(filter)
                    ' SelectAll gives no value when nothing matches, so an empty layer is skipped
                    ' but still counts toward progress.
                    If psr.Value IsNot Nothing Then
                        OrderTable.MoveToTop(New ObjectIdCollection(psr.Value.GetObjectIds()))
                    End If
                    ProgressBump(ActEdt)
                Next
                ProgressStop(ActEdt)
                EchoString(ActEdt, "DS> Ordering Objects ... Done.", True)
                GenSystem.DoEvents()
            Else
                EchoString(ActEdt, "DS> No Order Selected or No Layers Checked.", False)
            End If
            ' One commit covers both the stored orders and the reordering.
            Trans.Commit()
        End Using
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Imports only one older format per click: the OldOne entry if present, otherwise OldTwo; the
    ''' imported orders reach DicNam only when Accept is pressed.
    ''' </summary>
    Private Sub CnvOld_Click(sender As Object, e As EventArgs) Handles CnvOld.Click
        Dim db = Core.Application.DocumentManager.MdiActiveDocument.Database
        Using tr = db.TransactionManager.StartTransaction
            Dim xs = CType(tr.GetObject(db.NamedObjectsDictionaryId, OpenMode.ForWrite), DBDictionary)
            If xs.Contains(OldOne) Then
                Dim data = CType(tr.GetObject(xs.GetAt(OldOne), OpenMode.ForWrite), Xrecord).Data
                Dim RezVar = data.AsArray
                If RezVar.Length > 0 Then
                    Dim XreKey = ""
                    Dim ValStr = ""
                    Dim tv As TypedValue
                    For Each tvNext As TypedValue In RezVar
                        tv = tvNext
                        Select Case True
                            ' Group code 300 starts a new order and clears the collected layers,
                            ' 301 appends one layer, and 302 stores the order, replacing any
                            ' same-named one; 300 "A", 301 "L1", 301 "L2", 302 gives WrkDic("A") =
                            ' "L1,L2".
                            Case tv.TypeCode = 300
                                XreKey = CStr(tv.Value)
                                ValStr = ""
                            Case tv.TypeCode = 301
                                ValStr &= IIf(GenStrings.IsValid(ValStr), ",", "") & tv.Value
                            Case tv.TypeCode = 302
                                If WrkDic.ContainsKey(XreKey) = False Then
                                    WrkDic.Add(XreKey, ValStr)
                                Else
                                    WrkDic(XreKey) = ValStr
                                End If
                        End Select
                    Next
                End If
                ' The old entry is deleted in the same transaction, so a drawing converts once.
                xs.Remove(OldOne)
                ListRefresh()
            ElseIf xs.Contains(OldTwo) Then
                Dim Lst = XRecordKeys(ActDbs, OldTwo)
                If Lst.Count > 0 Then
                    For Each Key As String In Lst
                        OrdLst.Items.Add(Key)
                        Dim RezBuf = SupExtDatabase.XRecordGet(ActDbs, OldTwo, Key)
                        If RezBuf IsNot Nothing Then
                            Dim RezAry = RezBuf.AsArray
                            ' The first value is read as a format marker; only records marked
                            ' "2.0" are converted, and their remaining values are the layers.
                            If RezAry(0).Value.ToString = "2.0" Then
                                Dim ValStr = ""
                                For ItmNmr As Integer = 1 To RezAry.Length - 1
                                    ValStr &= IIf(GenStrings.IsValid(ValStr), ",", "")
                                    ValStr &= RezAry(ItmNmr).Value
                                Next
                                WrkDic(Key) = ValStr
                            End If
                        End If
                    Next
                    xs.Remove(OldTwo)
                    ' ListRefresh rebuilds OrdLst from WrkDic, so keys added above but not
                    ' converted drop out of the list.
                    ListRefresh()
                End If
            Else
                MsgBox("Drawing Contains No Convertable Data", MsgBoxStyle.Exclamation, Me.Text)
            End If
            tr.Commit()
        End Using
    End Sub

    Private Sub LayInv_Click(sender As Object, e As EventArgs) Handles LayInv.Click
        For LayNmr = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(LayNmr, Not (LayLst.GetItemChecked(LayNmr)))
        Next
    End Sub

    Private Sub LayLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LayLst.SelectedIndexChanged
        ' The four move buttons are usable only while a layer is selected.
        Dim BolCng = LayLst.SelectedItems.Count > 0
        MovBot.Enabled = BolCng : MovDnn.Enabled = BolCng
        MovUpp.Enabled = BolCng : MovTop.Enabled = BolCng
    End Sub

    ''' <summary>
    ''' Checked layers are reversed and placed first, and unchecked ones keep their order after
    ''' them; [A✓, X, B✓, C✓] becomes [C✓, B✓, A✓, X].
    ''' </summary>
    Private Sub LayRev_Click(sender As Object, e As EventArgs) Handles LayRev.Click
        Dim CheLst As New List(Of String)
        Dim UnkLst As New List(Of String)
        For ItmNmr = 0 To LayLst.Items.Count - 1
            If LayLst.GetItemChecked(ItmNmr) Then
                CheLst.Add(LayLst.Items(ItmNmr))
            Else
                UnkLst.Add(LayLst.Items(ItmNmr))
            End If
        Next
        CheLst.Reverse()
        LayLst.Items.Clear()
        For Each lnm As String In CheLst
            LayLst.Items.Add(lnm, True)
        Next
        For Each lnm As String In UnkLst
            LayLst.Items.Add(lnm, False)
        Next
    End Sub

    ''' <summary>
    ''' Lists the distinct layers that model space objects use, checked and in the order first met,
    ''' followed by the other drawing layers unchecked.
    ''' </summary>
    Private Sub LayScn_Click(sender As Object, e As EventArgs) Handles LayScn.Click
        Dim SrtLst As New List(Of String)
        Dim MdlDat = Core.Application.DocumentManager.MdiActiveDocument.Database
        ' Nothing is modified, so the transaction ends without a commit.
        Using Trans As Transaction = MdlDat.TransactionManager.StartTransaction
            Dim bt = CType(MdlDat.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)
            Dim btr = CType(bt(BlockTableRecord.ModelSpace).GetObject(OpenMode.ForWrite), BlockTableRecord)
            For Each ObjId As ObjectId In btr
                Dim ThsEnt = CType(Trans.GetObject(ObjId, OpenMode.ForRead), Entity)
                Dim StrTmp = ThsEnt.Layer
                If Not (SrtLst.Contains(StrTmp)) Then
                    SrtLst.Add(StrTmp)
                End If
            Next
        End Using
        ' With no objects, LayLst is left as it was.
        If SrtLst.Count > 0 Then
            LayLst.Items.Clear()
            For Each lnm As String In SrtLst
                LayLst.Items.Add(lnm, True)
            Next
            For Each lnm As String In WrkLst
                If LayLst.Items.Contains(lnm) = False Then
                    LayLst.Items.Add(lnm, False)
                End If
            Next
        Else
            MsgBox("No Objects Found", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub LaySrt_Click(sender As Object, e As EventArgs) Handles LaySrt.Click
        ' Turning Sorted on sorts the items once; turning it off again lets the move buttons
        ' insert at chosen positions.
        LayLst.Sorted = True
        LayLst.Sorted = False
    End Sub

    ''' <summary>
    ''' Clearing the selection makes OrdLst_SelectedIndexChanged return early, so LayLst keeps its
    ''' current contents.
    ''' </summary>
    Private Sub ListRefresh()
        OrdLst.Items.Clear()
        For Each wrk As KeyValuePair(Of String, String) In WrkDic
            OrdLst.Items.Add(wrk.Key)
        Next
        OrdLst.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' The item is copied to the end and the original removed; the check state is carried across
    ''' because the new item starts unchecked.
    ''' </summary>
    Private Sub MovBot_Click(sender As Object, e As EventArgs) Handles MovBot.Click
        Dim RowNmr = LayLst.SelectedIndex
        If RowNmr < LayLst.Items.Count - 1 Then
            Dim SetChk = LayLst.GetItemChecked(LayLst.SelectedIndex)
            LayLst.Items.Insert(LayLst.Items.Count, LayLst.Items(LayLst.SelectedIndex))
            LayLst.Items.RemoveAt(LayLst.SelectedIndex)
            LayLst.SetItemChecked(LayLst.Items.Count - 1, SetChk)
        End If
    End Sub

    ''' <summary>
    ''' Moves the item above the selection to just below it, so the selected item rises one place;
    ''' [A, B, C, D] with C selected becomes [A, C, B, D]. The later indexes assume the selection
    ''' follows the selected item after each insert and remove.
    ''' </summary>
    Private Sub MovUpp_Click(sender As Object, e As EventArgs) Handles MovUpp.Click
        Dim RowNmr = LayLst.SelectedIndex
        If RowNmr > 0 Then
            Dim SetChk = LayLst.GetItemChecked(LayLst.SelectedIndex - 1)
            LayLst.Items.Insert(LayLst.SelectedIndex + 1, LayLst.Items(LayLst.SelectedIndex - 1))
            LayLst.Items.RemoveAt(LayLst.SelectedIndex - 1)
            LayLst.SetItemChecked(LayLst.SelectedIndex + 1, SetChk)
        End If
    End Sub

    ''' <summary>
    ''' Moves the item below the selection to just above it; [A, B, C, D] with B selected becomes
    ''' [A, C, B, D], and C keeps its check.
    ''' </summary>
    Private Sub MovDnn_Click(sender As Object, e As EventArgs) Handles MovDnn.Click
        Dim RowNmr = LayLst.SelectedIndex
        If RowNmr < LayLst.Items.Count - 1 Then
            Dim SetChk = LayLst.GetItemChecked(LayLst.SelectedIndex + 1)
            LayLst.Items.Insert(LayLst.SelectedIndex, LayLst.Items(LayLst.SelectedIndex + 1))
            LayLst.Items.RemoveAt(LayLst.SelectedIndex + 1)
            LayLst.SetItemChecked(LayLst.SelectedIndex - 1, SetChk)
        End If
    End Sub

    ''' <summary>
    ''' Inserting at 0 pushes the selected item down one, so the RemoveAt drops the original copy.
    ''' </summary>
    Private Sub MovTop_Click(sender As Object, e As EventArgs) Handles MovTop.Click
        Dim RowNmr = LayLst.SelectedIndex
        If RowNmr > 0 Then
            Dim SetChk = LayLst.GetItemChecked(LayLst.SelectedIndex)
            LayLst.Items.Insert(0, LayLst.Items(LayLst.SelectedIndex))
            LayLst.Items.RemoveAt(LayLst.SelectedIndex)
            LayLst.SetItemChecked(0, SetChk)
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Keeps the splitter position, which Load restores with the current width as the fallback.
        RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Works from any control because Load sets KeyPreview.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not (Debugger.IsAttached) Then Me.Text = "MapWorks " & Me.Text
        ' Restores the splitter position saved on closing.
        SplCon.SplitterDistance = CInt(RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width))
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim XreKey = XRecordKeys(ActDbs, DicNam)
            If XreKey.Count > 0 Then
                For Each Key As String In XreKey
                    Dim RezBuf = SupExtDatabase.XRecordGet(ActDbs, DicNam, Key)
                    If RezBuf IsNot Nothing Then
                        OrdLst.Items.Add(Key)
                        Dim ValStr = ""
                        ' Values are joined with commas, reversing the split done in Accept.
                        For Each tvWrk As TypedValue In RezBuf
                            ValStr &= IIf(GenStrings.IsValid(ValStr), ",", "")
                            ValStr &= tvWrk.Value
                        Next
                        WrkDic.Add(Key, ValStr)
                    End If
                Next
                ListRefresh()
            End If
            WrkLst = LayerList(ActDbs, False)
            WrkLst.Sort()
            LayLst.Items.AddRange(WrkLst.ToArray)
            Trans.Commit()
        End Using
        ' A fresh default name is placed ready for adding, copying or renaming an order.
        AddNam.Text = DateTimeKey(Nothing)
        Me.KeyPreview = True
    End Sub

    Private Sub OrdAdd_Click(sender As Object, e As EventArgs) Handles OrdAdd.Click
        ' An order starts with no layers; invalid or already used names are refused.
        If GenStrings.IsValid(AddNam.Text) Then
            If WrkDic.ContainsKey(AddNam.Text) = False Then
                WrkDic.Add(AddNam.Text, "")
                ListRefresh()
            Else
                MsgBox("Name Already Exists", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("Invalid Name Specified", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub OrdCpy_Click(sender As Object, e As EventArgs) Handles OrdCpy.Click
        If GenStrings.IsValid(AddNam.Text) Then
            If WrkDic.ContainsKey(AddNam.Text) = False Then
                If OrdLst.SelectedIndex > -1 Then
                    ' The new order gets a copy of the selected order's layer string.
                    WrkDic.Add(AddNam.Text, WrkDic(OrdLst.Text))
                    ListRefresh()
                Else
                    MsgBox("No Source Selected", MsgBoxStyle.Exclamation, Me.Text)
                End If
            Else
                MsgBox("Name Already Exists", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("Invalid Name Specified", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub OrdDel_Click(sender As Object, e As EventArgs) Handles OrdDel.Click
        ' Removed from memory only; Accept deletes the matching Xrecord.
        WrkDic.Remove(OrdLst.Text)
        ListRefresh()
    End Sub

    Private Sub OrdLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles OrdLst.SelectedIndexChanged
        If OrdLst.SelectedIndex < 0 Then Exit Sub
        LayLst.Items.Clear()
        ' Stored layers that still exist are checked in stored order, skipping repeats, then the
        ' other drawing layers follow unchecked; stored "B,Z,A" with WrkLst [A, B, C] gives [B✓,
        ' A✓, C], with Z dropped.
        Dim LayStr = WrkDic(OrdLst.Text)
        Dim LayAry = LayStr.Split(",", StringSplitOptions.None)
        For Each Lay As String In LayAry
            If WrkLst.Contains(Lay) AndAlso Not (LayLst.Items.Contains(Lay)) Then
                LayLst.Items.Add(Lay, True)
            End If
        Next
        For Each lnm As String In WrkLst
            If Not (LayLst.Items.Contains(lnm)) Then
                LayLst.Items.Add(lnm, False)
            End If
        Next
    End Sub

    Private Sub OrdRen_Click(sender As Object, e As EventArgs) Handles OrdRen.Click
        ' Renames in the drawing at once as well as in WrkDic; an already used target name makes
        ' the click do nothing.
        If OrdLst.SelectedItems.Count = 1 AndAlso GenStrings.IsValid(AddNam.Text) Then
            Dim SrcStr = OrdLst.Text
            Dim DstStr = AddNam.Text
            If WrkDic.ContainsKey(DstStr) = False Then
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                    XRecordRename(ActDbs, DicNam, SrcStr, DstStr)
                    Trans.Commit()
                End Using
                SupGenDictionary.Rename(WrkDic, SrcStr, DstStr)
                AddNam.Text = DateTimeKey(Nothing)
                ListRefresh()
            End If
        End If
    End Sub

    Private Sub OrdSav_Click(sender As Object, e As EventArgs) Handles OrdSav.Click
        If OrdLst.SelectedIndex < 0 Then Exit Sub
        ' Keeps the checked layers in on-screen order; this must be done before picking another
        ' order, which rebuilds LayLst and loses unsaved checks.
        Dim LayStr = ""
        For Each Lay As String In LayLst.CheckedItems
            LayStr &= IIf(GenStrings.IsValid(LayStr), ",", "")
            LayStr &= Lay
        Next
        WrkDic(OrdLst.Text) = LayStr
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For ItmNmr = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(ItmNmr, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For ItmNmr = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(ItmNmr, False)
        Next
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub AddNam_Click(sender As Object, e As EventArgs) Handles AddNam.Click
        ' Selecting all the text lets typing replace the default name.
        AddNam.SelectAll()
    End Sub

    Private Sub AddNam_Enter(sender As Object, e As EventArgs) Handles AddNam.Enter
    End Sub
End Class
