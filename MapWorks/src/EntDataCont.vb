' Lets the user pick closed boundary objects and, for each boundary, gathers block attributes or
' text found inside it and writes matching values into that boundary's record in a chosen data
' table. ObjSel_Click fills BndLst, and Accept_Click walks it inside one transaction: it selects
' by window polygon, builds TxtRec values, optionally averages LABEL values, and then updates the
' fields. Load restores the four option states from the registry and fills the table list, which
' in turn fills the field list. FormClosing saves those option states again.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Text

Public Class EntDataCont
    ''' <summary>
    ''' Used both as the registry subkey for the saved options and as the help topic key.
    ''' </summary>
    Dim ObjKey As String = "EntDatCon"
    ''' <summary>
    ''' Boundary ids chosen in ObjSel_Click; while it stays empty, Accept_Click only shows a
    ''' message.
    ''' </summary>
    Dim BndLst As List(Of ObjectId) = New List(Of ObjectId)

    ''' <summary>
    ''' One candidate field value: VerPos is the text insertion Y used for ordering in stack mode,
    ''' FldNam is the target field (Nothing when no name applies), and FldVal is the value to write.
    ''' </summary>
    Private Structure TxtRec
        Public VerPos As Double
        Public FldNam As String
        Public FldVal As String
    End Structure

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' A value-type scratch record; each Add stores a copy, so reusing it does not alter
        ' records already stored.
        Dim PntTxt As TxtRec

        If BndLst.Count > 0 Then
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing:", BndLst.Count)

            Dim TxtRecs As List(Of TxtRec)
            Dim LblVal As List(Of Double)
            Dim StkVal As List(Of Double)

            ' Counts the detail rows appended to TxtBuf; the clipboard is written only when this
            ' is above zero.
            Dim TxtCnt As Integer = 0
            Dim TxtBuf As StringBuilder = New StringBuilder()
            TxtBuf.AppendLine("Name" & vbTab & "Slope" & vbTab & "Distance")

            ' The GetObject calls below need a top transaction; this one spans every boundary and
            ' is committed once at the end.
            Using TB As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each PolId As ObjectId In BndLst
                    ' Reset for each boundary so that values and names from the previous boundary
                    ' are not carried over.
                    PntTxt = New TxtRec()
                    TxtRecs = New List(Of TxtRec)
                    LblVal = New List(Of Double)
                    StkVal = New List(Of Double)

                    Dim PolEnt As Entity = PolId.GetObject(OpenMode.ForWrite)
                    Dim PntLst = SupExtEntity.Points(PolEnt, New PointParms())
                    Dim ObjNam As String = GenFigures.GetNameDesc(PolEnt).Item1

                    ' Fewer than three vertices cannot enclose an area, so such objects are only
                    ' counted in the progress.
                    If PntLst.Count > 2 Then
                        Dim FltLst As List(Of TypedValue) = New List(Of TypedValue)

                        ' The filter follows the option: any block reference, text and mtext, only
                        ' SurSlpArr references carrying DSMW_UPDATE xdata, or text and mtext for
                        ' stacking; with none checked the filter is empty.
                        If OptAtt.Checked Then
                            FltLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
                        ElseIf OptLay.Checked Then
                            FltLst.Add(New TypedValue(DxfCode.Start, "TEXT,MTEXT"))
                        ElseIf OptSlp.Checked Then
                            FltLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
                            FltLst.Add(New TypedValue(DxfCode.BlockName, "SurSlpArr"))
                            FltLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                        ElseIf OptSta.Checked Then
                            FltLst.Add(New TypedValue(DxfCode.Start, "TEXT,MTEXT"))
                        End If

                        Dim SelFlt As SelectionFilter = New SelectionFilter(FltLst.ToArray())
                        ' Polygon window selection only sees what is on screen, hence the zoom
                        ' prompts; an Error status is reported as nothing found.
                        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectWindowPolygon(SupExtPoint3d.ToCollection(PntLst), SelFlt)

                        If SelRes.Status = PromptStatus.OK Then
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing [" & ObjNam & "], (" & SelRes.Value.GetObjectIds.Length & ") Objects.", True)

                            For Each TxtId As ObjectId In SelRes.Value.GetObjectIds
                                ' Dispatches on the runtime class name, so only block references,
                                ' mtext and single-line text are collected.
                                Select Case TxtId.ObjectClass.Name
                                    Case "AcDbBlockReference"
                                        Dim AttLst As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(TxtId.GetObject(OpenMode.ForRead))
                                        Dim LblTxt As String

                                        ' The percent sign is removed before conversion, so a
                                        ' LABEL of "2.5%" becomes "2.5" and adds 2.5 to the values
                                        ' averaged later.
                                        If AttLst.ContainsKey("LABEL") Then
                                            LblTxt = AttLst.Item("LABEL").Replace("%", "")
                                            LblVal.Add(DotNetSupp.GenStrings.ToDouble(LblTxt))
                                        End If

                                        ' Each attribute becomes a record named by its tag; VerPos
                                        ' stays 0 because blocks are never ordered.
                                        For Each AttKey As KeyValuePair(Of String, String) In AttLst
                                            PntTxt.VerPos = 0
                                            PntTxt.FldNam = AttKey.Key
                                            PntTxt.FldVal = AttKey.Value
                                            TxtRecs.Add(PntTxt)
                                        Next
                                    Case "AcDbMText"
                                        Dim MtxEnt As MText = TxtId.GetObject(OpenMode.ForRead)
                                        Dim PntIns = MtxEnt.Location

                                        PntTxt.VerPos = PntIns.Y
                                        ' Only layer mode names the record after the text's layer;
                                        ' otherwise FldNam keeps its earlier value, and stack mode
                                        ' assigns names later.
                                        If OptLay.Checked Then PntTxt.FldNam = MtxEnt.Layer
                                        PntTxt.FldVal = MtxEnt.Text
                                        TxtRecs.Add(PntTxt)
                                    Case "AcDbText"
                                        Dim TxtEnt As DBText = TxtId.GetObject(OpenMode.ForRead)
                                        Dim PntIns = TxtEnt.Position

                                        PntTxt.VerPos = PntIns.Y.ToString()
                                        If OptLay.Checked Then PntTxt.FldNam = TxtEnt.Layer
                                        PntTxt.FldVal = TxtEnt.TextString()
                                        TxtRecs.Add(PntTxt)
                                End Select
                            Next
                        ElseIf SelRes.Status = PromptStatus.Error Then
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Qualifying Items Found, Zoom Object Extents?", True)
                        End If
                    End If

                    ' Label values are averaged per boundary; the paired average and detail rows
                    ' apply only when StkVal has entries and none of them is zero.
                    If LblVal.Count > 0 Then
                        Dim AvgVal As Double = DotNetSupp.GenDouble.Average(LblVal)

                        If StkVal.Count > 0 AndAlso Not StkVal.Contains(0.0) Then
                            AvgVal = DotNetSupp.GenDouble.Average(LblVal, StkVal)

                            For Inx As Integer = 0 To LblVal.Count - 1
                                ' Each detail row pairs LblVal and StkVal by index, producing a
                                ' tab-separated line under the header.
                                TxtBuf.AppendLine(ObjNam & vbTab & LblVal(Inx) & vbTab & StkVal(Inx))
                                TxtCnt += 1
                            Next
                        End If

                        ' The average is targeted at the field whose text FldLst currently shows;
                        ' AvgVal is converted to a string on assignment.
                        If DotNetSupp.GenStrings.IsValid(FldLst.Text) Then
                            PntTxt.VerPos = 0
                            PntTxt.FldNam = FldLst.Text
                            PntTxt.FldVal = AvgVal
                            TxtRecs.Add(PntTxt)
                        End If
                    End If

                    If TxtRecs.Count > 0 Then
                        Dim SelTbl As List(Of String)

                        ' Stack mode sorts by Y ascending and then reverses, so the topmost text
                        ' comes first, and the n-th record takes the n-th checked field. For texts
                        ' at Y 10, 30 and 20 with fields A and B checked, 30 goes to A, 20 to B,
                        ' and 10 keeps its old name.
                        If OptSta.Checked And FldLst.CheckedIndices.Count > 0 Then
                            TxtRecs.Sort(AddressOf CompareVerPos)
                            TxtRecs.Reverse()
                            Dim RecCnt As Integer = 0
                            ' A new list is built because VerRec is a copy of the structure, and
                            ' changing it does not change TxtRecs.
                            Dim TmpRecs As List(Of TxtRec) = New List(Of TxtRec)

                            For Each VerRec As TxtRec In TxtRecs
                                If RecCnt < FldLst.CheckedIndices.Count Then
                                    VerRec.FldNam = FldLst.CheckedItems(RecCnt)
                                End If
                                TmpRecs.Add(VerRec)
                                RecCnt += 1
                            Next

                            TxtRecs = TmpRecs
                        End If

                        ' Table names are compared without regard to case against the table chosen
                        ' in TblNam.
                        SelTbl = EntityData.TableList(ObjectId.Null)

                        For Each Tabl As String In SelTbl
                            If Tabl.ToUpper.Equals(TblNam.Text.ToUpper) Then
                                ' Initialize is called for the boundary before its record is read,
                                ' and the fields come back as a name-to-value dictionary.
                                EntityData.Initialize(PolId, Tabl)

                                Dim FldDic As Dictionary(Of String, String) = EntityData.GetDataDict(PolId, Tabl)

                                If FldDic.Count > 0 Then
                                    Dim FndVal As Boolean = False

                                    ' Only records whose name is already a field key are written;
                                    ' a later record with the same name overwrites an earlier one.
                                    For Each FldVal As TxtRec In TxtRecs
                                        If FldVal.FldNam IsNot Nothing AndAlso FldDic.ContainsKey(FldVal.FldNam) Then
                                            FldDic(FldVal.FldNam) = FldVal.FldVal
                                            FndVal = True
                                        End If
                                    Next

                                    ' The record is written back only when at least one field
                                    ' matched.
                                    If FndVal Then
                                        EntityData.SetDataDict(PolId, Tabl, FldDic)
                                    End If
                                End If
                            End If
                        Next
                    End If

                    ' Progress advances once per boundary, whether or not anything was written.
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                Next

                TB.Commit()
            End Using

            If TxtCnt > 0 Then
                ' Existing clipboard content is replaced only when there are detail rows.
                System.Windows.Forms.Clipboard.Clear()
                System.Windows.Forms.Clipboard.SetText(TxtBuf.ToString())
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Copied (" & TxtCnt & ") Detail Records to Clipboard", True)
            End If

            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            Me.Close()
        Else
            MsgBox("No Objects Selected !!!", vbExclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub Help_Click(sender As Object, e As EventArgs) Handles Help.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub MovUpp_Click(sender As Object, e As EventArgs) Handles MovUpp.Click
        Dim TknSta As Boolean

        ' Swaps the selected item with the one above: that item's check state is saved, a copy is
        ' inserted below the selection, the original is removed, and the saved state is reapplied.
        If FldLst.SelectedIndex > 0 Then
            TknSta = FldLst.GetItemChecked(FldLst.SelectedIndex - 1)
            FldLst.Items.Insert(FldLst.SelectedIndex + 1, FldLst.Items.Item(FldLst.SelectedIndex - 1))
            FldLst.Items.RemoveAt(FldLst.SelectedIndex - 1)
            FldLst.SetItemChecked(FldLst.SelectedIndex + 1, TknSta)
        End If
    End Sub

    Private Sub MovDnn_Click(sender As Object, e As EventArgs) Handles MovDnn.Click
        Dim TknSta As Boolean

        ' The mirror of MovUpp_Click: the item below is copied above the selection and then
        ' removed from its old place, and its check state is carried with it.
        If FldLst.SelectedIndex >= 0 AndAlso FldLst.SelectedIndex < FldLst.Items.Count - 1 Then
            TknSta = FldLst.GetItemChecked(FldLst.SelectedIndex + 1)
            FldLst.Items.Insert(FldLst.SelectedIndex, FldLst.Items.Item(FldLst.SelectedIndex + 1))
            FldLst.Items.RemoveAt(FldLst.SelectedIndex + 1)
            FldLst.SetItemChecked(FldLst.SelectedIndex - 1, TknSta)
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' These four option states are read back in MainForm_Load with the same keys.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptAtt", OptAtt.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptLay", OptLay.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptSlp", OptSlp.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptSta", OptSta.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' The product prefix is added to the title only when no debugger is attached.
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' By default the attribute mode is on and the other three modes are off.
        OptAtt.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptAtt", True)
        OptLay.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptLay", False)
        OptSlp.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptSlp", False)
        OptSta.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptSta", False)

        Using TB As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            Dim SelTbl As List(Of String) = EntityData.TableList(ObjectId.Null)

            TblNam.Items.AddRange(SelTbl.ToArray)
            TB.Commit()
        End Using

        If TblNam.Items.Count > 0 Then
            ' Setting the index raises TblNam_SelectedIndexChanged, which loads that table's
            ' fields into FldLst.
            TblNam.SelectedIndex = 0
            FldLst.Enabled = True

            TooStr.Enabled = True
        End If

        Me.KeyPreview = True
    End Sub

    Private Sub ObjSel_Click(sender As Object, e As EventArgs) Handles ObjSel.Click
        ' The form is hidden so the user can pick in the drawing; it is shown again whatever the
        ' result, and a cancelled pick keeps the previous BndLst.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        SupExtEditor.ActEdt.WriteMessage(ControlChars.Lf & "DS> Zoom to show the full extents of boundaries first !!!")
        SupExtEditor.ActEdt.WriteMessage(ControlChars.Lf & "DS> Select Linear Closed Objects ...")

        Dim FltLst As List(Of TypedValue) = New List(Of TypedValue)

        ' "*" accepts every entity type; the code does not check for closed shapes, and only
        ' objects with too few points are skipped later.
        FltLst.Add(New TypedValue(DxfCode.Start, "*"))

        Dim SelFlt As SelectionFilter = New SelectionFilter(FltLst.ToArray())
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFlt)

        If SelRes.Status = PromptStatus.OK Then
            BndLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            ObjRes.Text = "(" & Format(BndLst.Count) & ") Objects Selected"
            Accept.Enabled = True
        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' DoGray is re-evaluated whenever any of these options toggles.
    ''' </summary>
    Private Sub OptChanged(sender As Object, e As EventArgs) Handles OptAtt.CheckedChanged, OptLay.CheckedChanged, OptSta.CheckedChanged
        DoGray()
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For Inx As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetItemChecked(Inx, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For Inx As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetItemChecked(Inx, False)
        Next
    End Sub

    Private Sub TblNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TblNam.SelectedIndexChanged
        ' The list is cleared first so that fields from a previous table do not accumulate, which
        ' also drops all check states.
        FldLst.Items.Clear()

        Using TB As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim FldNam As List(Of String) = DotNetSupp.GenDataTable.Names(EntityData.FieldList(TblNam.Text))

            FldLst.Items.AddRange(FldNam.ToArray)
            FldLst.Enabled = True
            TB.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Orders records by ascending VerPos; Accept_Click reverses the sorted list to get
    ''' top-to-bottom order.
    ''' </summary>
    Private Function CompareVerPos(RecOne As TxtRec, RecTwo As TxtRec) As Integer
        If RecOne.VerPos = RecTwo.VerPos Then
            Return 0
        ElseIf RecOne.VerPos < RecTwo.VerPos Then
            Return -1
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Only stack mode uses the checked order of FldLst, so that mode enables the list with every
    ''' field checked, and the other modes uncheck it and disable it.
    ''' </summary>
    Private Sub DoGray()
        If OptSta.Checked Then
            FldLst.Enabled = True
            FldLst.SelectedIndex = -1
            TooStr.Enabled = True

            For Inx As Integer = 0 To FldLst.Items.Count - 1
                FldLst.SetItemChecked(Inx, True)
            Next
        Else
            For Inx As Integer = 0 To FldLst.Items.Count - 1
                FldLst.SetItemChecked(Inx, False)
            Next

            FldLst.Enabled = False
            FldLst.SelectedIndex = -1
            TooStr.Enabled = False
        End If
    End Sub
End Class
