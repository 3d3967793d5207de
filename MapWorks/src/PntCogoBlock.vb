' Inserts one block reference per point of a chosen point group into model space, filling the
' block's attributes from the points' fields. Picking a group loads its points into PntLst and
' lists their field names in FldGrd. Picking a block rebuilds the grid's attribute column from the
' block's tags and auto-maps fields to tags. Accept reads that mapping to insert the blocks in one
' transaction on the chosen layer, using the chosen rotation and scale. Rotation and scale persist
' in the registry under ObjKey between sessions.
Imports System.Windows.Forms
Imports System.Drawing

Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.DatabaseServices

Imports DotNetSupp
Imports DotNetSupp.GenDataGrid

Public Class PntCogoBlock

    ''' <summary>
    ''' Stays True until Load has filled the lists, so BlkNam_SelectedIndexChanged does nothing
    ''' while the form is being built.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Points of the selected group, set by GrpLst_SelectedIndexChanged and read by Accept_Click;
    ''' Nothing until a group is picked.
    ''' </summary>
    Private PntLst As List(Of SurveyPoint)
    ''' <summary>
    ''' Registry subkey for the saved settings and the help topic key.
    ''' </summary>
    Private ObjKey As String = "PntCogBlk"

    ''' <summary>
    ''' Fills the pickers inside a transaction, since the group, layer and block lookups read the
    ''' drawing database.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        With InsRot
            ' Default rotation is 0 and default scale is 1 when nothing has been saved yet.
            .Value = RegGetValue("MapWorks", ObjKey, "InsRot", 0.0)
        End With

        With InsScl
            .Value = RegGetValue("MapWorks", ObjKey, "InsScl", 1.0)
        End With

        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim LstGrp As List(Of String) = Points.GroupNames()

            With GrpLst
                ' Accept stays disabled when the drawing has no point groups.
                If LstGrp.Count > 0 Then
                    .Items.AddRange(LstGrp.ToArray)
                    Accept.Enabled = True
                End If
            End With

            Dim LstLay As List(Of String) = LayerList(ActDbs, False)

            With LayNam
                .Items.AddRange(LstLay.ToArray)
                ' Defaults the target layer to the drawing's current layer.
                .Text = CStr(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("CLAYER"))
            End With

            Dim LstBlk As List(Of String) = BlockList(ActDbs, False, True)

            With BlkNam
                .Items.AddRange(LstBlk.ToArray)
            End With

        End Using

        IsInit = False

    End Sub

    ''' <summary>
    ''' Saves rotation and scale on every close, including after Accept or Cancel.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        With InsRot
            RegPutValue("MapWorks", ObjKey, "InsRot", .Value)
        End With

        With InsScl
            RegPutValue("MapWorks", ObjKey, "InsScl", .Value)
        End With

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click

        SendToClipboard(FldGrd)

    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click

        SendToExcel(FldGrd, True)

    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrBro.Click

        SendToBrowser(FldGrd, "")

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        SendToFile(FldGrd)

    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click

        SendToTable(FldGrd)

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

        SendToWord(FldGrd, True)

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Invalid grid cell values are reported on the command line instead of raising the grid's
    ''' default error dialog.
    ''' </summary>
    Private Sub FldGrd_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles FldGrd.DataError

        With ActEdt
            .EchoString(e.Exception.Message, True)
        End With

    End Sub

    ''' <summary>
    ''' Reloads the points and rebuilds the field rows; the attribute cells of the new rows start
    ''' empty because auto-mapping runs only when the block changes.
    ''' </summary>
    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged

        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction

            PntLst = Points.GetGroup(GrpLst.Text)

            Dim LstFld As List(Of String) = PointList.FieldList(PntLst, False)

            With FldGrd
                .Rows.Clear()
            End With

            With GeoScl
                .Items.Clear()
            End With

            For Each strFld As String In LstFld

                FldGrd.Rows.Add({strFld})

                ' Only fields whose name contains "|" are offered as the per-point scale source.
                If strFld.Contains("|") Then
                    GeoScl.Items.Add(strFld)
                End If

            Next

            FldGrd.CurrentCell = Nothing

            TR.Commit()

        End Using

    End Sub

    ''' <summary>
    ''' Hides the form while GroupMakeTemp runs and shows it again afterwards.
    ''' </summary>
    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click

        ActEdt.FormHide(Me, False)

        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            If Points.GroupMakeTemp() Then
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                ' Setting the text to the new item selects it, which runs
                ' GrpLst_SelectedIndexChanged to load the temporary group's points.
                GrpLst.Text = "TempPointGroup"
            End If
            TR.Commit()
        End Using

        ActEdt.FormShow(Me, False)

    End Sub

    ''' <summary>
    ''' Builds an attribute dictionary for each point from the grid mapping, then inserts and places
    ''' the block; the form closes only after a successful run.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        Dim IntChk As Integer = 0

        If IntChk = 0 Then

            If PntLst IsNot Nothing AndAlso PntLst.Count > 0 Then

                ' With Decimals returning 3, StrFrm is "F3" and a northing of 1234.5 is written as
                ' "1234.500".
                Dim StrFrm As String = "F" & Decimals(ActEdt)

                ActEdt.ProgressInit("Processing:", PntLst.Count)

                ' All inserts share one transaction and are committed together after the last
                ' point.
                Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim CurSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                    Dim RefBlk As BlockTableRecord = BlockRecByName(ActDbs, BlkNam.Text, OpenMode.ForRead)
                    For Each Pnt As SurveyPoint In PntLst
                        Dim ExtCur As Dictionary(Of String, String) = Pnt.Extended
                        Dim ExtInf As New Dictionary(Of String, String)
                        ' Rows with no attribute chosen are skipped, so their fields are not
                        ' written.
                        For Rw As Integer = 0 To FldGrd.RowCount - 1
                            If FldGrd.Item("AttNam", Rw).Value IsNot Nothing Then
                                Select Case FldGrd.Item("AttNam", Rw).Value.ToString.ToUpper
                                    Case "POINT"
                                        ' Keys are upper-cased attribute names, so when two
                                        ' rows map to the same attribute the later row's value is kept.
                                        ExtInf(FldGrd.Item("AttNam", Rw).Value.ToString.ToUpper) = Pnt.Point
                                    Case "NORTHING"
                                        ExtInf(FldGrd.Item("AttNam", Rw).Value.ToString.ToUpper) = Pnt.Northing.ToString(StrFrm)
                                    Case "EASTING"
                                        ExtInf(FldGrd.Item("AttNam", Rw).Value.ToString.ToUpper) = Pnt.Easting.ToString(StrFrm)
                                    Case "ELEVATION", "ELEV"
                                        ExtInf(FldGrd.Item("AttNam", Rw).Value.ToString.ToUpper) = Pnt.Elevation.ToString(StrFrm)
                                    Case "DESCRIPTION", "DESC"
                                        ExtInf(FldGrd.Item("AttNam", Rw).Value.ToString.ToUpper) = Pnt.FullDescription
                                    Case Else
                                        ' Any other tag is filled from the extended field whose
                                        ' name, after the last "|", equals the tag; for example
                                        ' "SURVEY|CODE" fills tag CODE.
                                        For Each Fld As KeyValuePair(Of String, String) In ExtCur
                                            Dim StrFld As String = Fld.Key.ToUpper
                                            If StrFld.Contains("|") Then
                                                StrFld = SplitLast(StrFld, "|")
                                            End If
                                            If StrFld = FldGrd.Item("AttNam", Rw).Value.ToString.ToUpper Then
                                                ' If two extended fields reduce to the same name
                                                ' after SplitLast, the later one's value is kept.
                                                ExtInf(FldGrd.Item("AttNam", Rw).Value.ToString.ToUpper) = Fld.Value
                                            End If
                                        Next
                                End Select
                            End If
                        Next
                        ' Each insert uses the point's location with the form's scale and
                        ' rotation.
                        Dim RefIns As BlockReference = AddInsert(CurSpc, RefBlk, Pnt.Location, CDbl(InsScl.Value), CDbl(InsRot.Value), ExtInf)
                        RefIns.Layer = LayNam.Text
                        ' When a scale field is chosen and the point holds a numeric value for it,
                        ' that value replaces InsScl as a uniform scale; for example "0.9996"
                        ' gives Scale3d(0.9996), while a blank or text value keeps InsScl.
                        If GeoScl.SelectedIndex > -1 Then
                            If ExtCur.ContainsKey(GeoScl.Text) Then
                                Dim strSca As String = ExtCur(GeoScl.Text)
                                If IsNumeric(strSca) Then
                                    RefIns.ScaleFactors = New Scale3d(strSca.ToDouble)
                                End If
                            End If
                        End If
                        ActEdt.ProgressBump()
                    Next
                    TR.Commit()
                End Using

                ActEdt.ProgressStop()

                Me.Close()

            Else

                ' The form stays open so another group can be chosen.
                MsgBox("Point Group Empty", vbExclamation, Me.Text)

            End If

        Else

            Dim StrMsg As String = ""

            Select Case IntChk
                Case 1
                    StrMsg = "Duplicate Column Name Detected"
                Case 2
                    StrMsg = "Column Name(s) Exceed 10 Characters"
            End Select

            MsgBox(StrMsg, vbExclamation, Me.Text)

        End If

    End Sub

    ''' <summary>
    ''' Replaces the attribute column with a drop-down of the new block's tags, then pre-selects a
    ''' tag for each field row it can match.
    ''' </summary>
    Private Sub BlkNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BlkNam.SelectedIndexChanged

        If Not IsInit Then
            Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim LstAtt As List(Of String) = TagList(BlockRecByName(ActDbs, BlkNam.Text, OpenMode.ForRead))
                Dim StrCol As New DataGridViewComboBoxColumn
                With StrCol
                    .HeaderText = "Attribute"
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    .Name = "AttNam"
                End With
                For Each AttNam As String In LstAtt
                    StrCol.Items.Add(AttNam)
                Next
                With FldGrd
                    .SuspendLayout()
                    ' Removing and re-adding the column discards all earlier attribute choices.
                    .Columns.Remove("AttNam")
                    .Columns.Add(StrCol)
                End With
                ' LstSnd is a copy of LstAtt, so removing a tag here only stops later rows from
                ' taking it through the substring test; exact matches still use LstAtt.
                Dim LstSnd As New List(Of String)(LstAtt)
                ' A field maps first by exact match of its name after the last "|"; otherwise by
                ' any tag contained in the full field name.
                For Rw As Integer = 0 To FldGrd.RowCount - 1
                    Dim StrFld As String = FldGrd.Item("FldNam", Rw).Value.ToString.ToUpper
                    If StrFld.Contains("|") Then
                        StrFld = SplitLast(StrFld, "|")
                    End If
                    If LstAtt.Contains(StrFld.ToUpper) Then
                        FldGrd.Item("AttNam", Rw).Value = StrFld
                    Else
                        Dim StrDel As String = ""
                        Dim StrAct As String = FldGrd.Item("FldNam", Rw).Value.ToString.ToUpper
                        For Each AttNam As String In LstAtt
                            ' StartsWith is covered by Contains, so any contained tag matches;
                            ' when several match, the last one in tag order is kept. For example,
                            ' with tags PT and ELEV, field "SURVEY|ELEVATION" gets ELEV by
                            ' containment.
                            If StrAct.StartsWith(AttNam) Or StrAct.Contains(AttNam) Then
                                If LstSnd.Contains(AttNam) Then
                                    FldGrd.Item("AttNam", Rw).Value = AttNam
                                    StrDel = AttNam
                                End If
                            End If
                        Next
                        ' The claimed tag is then unavailable to later rows by containment, so in
                        ' the example a later field "ELEV2" gets no tag unless it matches exactly.
                        If GenStrings.IsValid(StrDel) Then
                            LstSnd.Remove(StrDel)
                        End If
                    End If
                Next
                FldGrd.ResumeLayout()
            End Using
        End If

    End Sub

End Class
