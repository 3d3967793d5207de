' Dialog for adding single survey points to the active drawing, either typed in or picked on
' screen. Load restores the five "retain" checkboxes from the registry and fills the group list,
' the next point number and the surface names. Process builds one SurveyPoint, passes it to
' Points.Add with the chosen group, and on success advances the number and clears every field
' whose retain box is unchecked. Closing writes the checkbox states back under the same keys.
' Database reads and the add each run inside their own transaction on the active database, which
' is committed.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class PntAddDialog
    ''' <summary>
    ''' Checked at the start of Process_Click, which returns at once while it is True; it is True
    ''' only during the post-add reset of the fields.
    ''' </summary>
    Private AddAct As Boolean = False
    ''' <summary>
    ''' Serves as both the registry subkey for the saved checkbox states and the help topic key.
    ''' </summary>
    Private ObjKey As String = "PntAddSng"

    Private Sub NxtNum_Click(sender As Object, e As EventArgs) Handles NxtNum.Click
        ' Points.GetNext is read inside a committed transaction on the active database, as on
        ' Load.
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            PntNum.Text = Points.GetNext.ToString
            ' Selecting the whole number lets the next keystroke replace it.
            PntNum.SelectionStart = 0
            PntNum.SelectionLength = Len(PntNum.Text)
            PntNum.Focus()
            ActTrn.Commit()
        End Using
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RetGrp", RetGrp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RetNor", RetNor.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RetEas", RetEas.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RetElv", RetElv.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RetDes", RetDes.Checked)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Dark theme is applied only when the editor reports one.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(CType(Me, Control), AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' Each retain box defaults to unchecked when no registry value exists yet.
        RetGrp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "RetGrp", False))
        RetNor.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "RetNor", False))
        RetEas.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "RetEas", False))
        RetElv.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "RetElv", False))
        RetDes.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "RetDes", False))

        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim GrpArr As List(Of String) = Points.GroupNames
            If GrpArr.Count > 0 Then
                PntGrp.Items.AddRange(GrpArr.ToArray)
                ' The first group name becomes the default; with no groups the combo stays empty.
                PntGrp.Text = CStr(PntGrp.Items(0))
            End If

            PntNum.Text = Points.GetNext.ToString

            PntElv.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict))

            ActTrn.Commit()
        End Using

        ' KeyPreview routes keys to the form's KeyDown first, so Escape closes the dialog from any
        ' field.
        KeyPreview = True
        GenSystem.DoEvents()
    End Sub

    Private Sub PntPik_Click(sender As Object, e As EventArgs) Handles PntPik.Click
        ' The dialog is hidden while picking and shown again whether or not a point was picked.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

        Dim PntOpt As New PromptPointOptions(vbCrLf & "DS> Point Location: ")
        Dim PntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
        If PntRes.Status = PromptStatus.OK Then
            PntNor.Text = Format$(PntRes.Value.Y, "0.00000000")
            PntEas.Text = Format$(PntRes.Value.X, "0.00000000")
            ' The picked Z replaces the elevation only when elevation is not retained and the box
            ' is empty or numeric, so a chosen surface name is kept.
            If Not RetElv.Checked AndAlso (PntElv.Text = "" Or IsNumeric(PntElv.Text)) Then PntElv.Text = Format$(PntRes.Value.Z, "0.00000000")
            PntElv.Focus()
        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub

    Private Sub Process_Click(sender As Object, e As EventArgs) Handles Process.Click
        If AddAct Then Exit Sub

        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim NewPoint As New SurveyPoint

            ' Northing and easting must both be present and numeric, otherwise no point is made
            ' and an error box appears.
            If PntNor.Text.Length > 0 AndAlso PntEas.Text.Length > 0 AndAlso IsNumeric(PntNor.Text) AndAlso IsNumeric(PntEas.Text) Then
                NewPoint.Point = PntNum.Text
                NewPoint.Northing = CDbl(PntNor.Text)
                NewPoint.Easting = CDbl(PntEas.Text)

                'there is no elevation just set to zero
                If PntElv.Text = "" Then
                    NewPoint.Elevation = 0
                ElseIf IsNumeric(PntElv.Text) Then 'snap to designed elevation
                    NewPoint.Elevation = CDbl(PntElv.Text)
                Else 'surface
                    ' A non-numeric elevation entry is treated as a surface name and sampled at
                    ' the point's location.
                    Dim SurElv As Double = Surfaces.ElevAtPoint(NewPoint.Location, PntElv.Text)
                    ' Only a result above -32000 is applied; otherwise the location's Z is left as
                    ' it was.
                    If SurElv > -32000 Then SupExtPoint3d.SetElevAbsolute(NewPoint.Location, SurElv)
                End If

                NewPoint.RawDescription = PntDes.Text
                NewPoint.FullDescription = PntDes.Text

                Dim PntLst As New List(Of SurveyPoint) From {
                    NewPoint
                }

                ' Success means the returned collection holds as many entries as were submitted,
                ' here one.
                If Points.Add(PntLst, True, PntGrp.Text).Count = PntLst.Count Then
                    AddAct = True
                    If IsNumeric(PntNum.Text) Then
                        ' A numeric number advances by one, e.g. "105" becomes "106"; a
                        ' non-numeric one such as "A12" is cleared instead.
                        PntNum.Text = Format$(CLng(PntNum.Text) + 1, "")
                    Else
                        PntNum.Text = ""
                    End If

                    If Not RetGrp.Checked Then PntGrp.Text = ""
                    If Not RetNor.Checked Then PntNor.Text = ""
                    If Not RetEas.Checked Then PntEas.Text = ""
                    If Not RetElv.Checked Then PntElv.Text = ""
                    If Not RetDes.Checked Then PntDes.Text = ""

                    PntNum.Focus()
                    AddAct = False
                Else
                    MsgBox("Error Creating Point", MsgBoxStyle.Exclamation, Text)
                End If
            Else
                MsgBox("Error Creating Point", MsgBoxStyle.Exclamation, Text)
            End If

            ActTrn.Commit()
        End Using

        SupExtEditor.ActEdt.UpdateScreen()
        GenSystem.DoEvents()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TilesKeyDown(sender As Object, e As KeyEventArgs) Handles PntNum.KeyDown,
                                    PntDes.KeyDown, PntElv.KeyDown,
                                    PntNor.KeyDown, PntEas.KeyDown
        ' With KeyPreview on, this fires alongside the form's KeyDown; Ctrl+Enter in any entry
        ' field runs Process as if clicked.
        If e.Control And e.KeyCode = Keys.Enter Then Process.PerformClick()
    End Sub
End Class
