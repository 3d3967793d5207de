Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Harvests a point file from drawing graphics (PntFilHar): survey point symbols keep their
''' number and data; every other selected object gives its points (nodes, vertices, insertion
''' points), numbered on from the begin number, with the object's layer as description.
''' </summary>
Public Class PntFileHarvest

    ''' <summary>
    ''' Registry key under MapWorks for this dialog's saved export format index.
    ''' </summary>
    Private ObjKey As String = "PntFilHar"

    ''' <summary>
    ''' The survey points the objects give, numbered on from BegNum; points repeated in plan and
    ''' elevation are taken once.
    ''' </summary>
    Friend Shared Function Harvest(ObjIds As IEnumerable(Of ObjectId), BegNum As Integer) As List(Of SurveyPoint)
        Dim PntLst As New List(Of SurveyPoint)
        ' The next number to try; it only grows, so generated names never go below BegNum.
        Dim NexNum As Integer = BegNum
        Using DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Names already used, so a generated number never repeats a survey point's name or an
            ' earlier generated one.
            Dim UseNam As New HashSet(Of String)
            ' The first pass takes survey point symbols before any object's points, so their names
            ' and locations are reserved whatever the selection order.
            For Each ObjOid As ObjectId In ObjIds
                Dim ObjEnt As Entity = ObjOid.GetObject(OpenMode.ForRead)
                If Points.IsPoint(ObjEnt) Then
                    Dim SvyPnt As SurveyPoint = Points.Block2Survey(ObjEnt)
                    UseNam.Add(SvyPnt.Point)
                    PntLst.Add(SvyPnt)
                End If
            Next
            ' Seeded with the survey points' locations, so a vertex lying on a point symbol is not
            ' harvested again.
            Dim UseLoc As New HashSet(Of Point3d)(PntLst.Select(Function(p) p.Location))
            ' The second pass walks the same ids, so ObjIds must be enumerable twice.
            For Each ObjOid As ObjectId In ObjIds
                Dim ObjEnt As Entity = ObjOid.GetObject(OpenMode.ForRead)
                ' Point symbols were already taken in the first pass.
                If Points.IsPoint(ObjEnt) Then Continue For
                For Each EntPnt As Point3d In SupExtEntity.Points(ObjEnt, New PointParms(0))
                    ' Add returns False for a location already seen, so repeats within one object
                    ' or across objects are dropped.
                    If Not UseLoc.Add(EntPnt) Then Continue For
                    ' Skips taken names; with BegNum 1 and point symbols named 1 and 2 in the
                    ' selection, the first generated point is 3.
                    Do While UseNam.Contains(NexNum.ToString)
                        NexNum += 1
                    Loop
                    ' The object's layer name becomes the description.
                    PntLst.Add(New SurveyPoint(NexNum.ToString, EntPnt, ObjEnt.Layer))
                    UseNam.Add(NexNum.ToString)
                Next
            Next
            DbsTrn.Commit()
        End Using
        Return PntLst
    End Function

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim BegVal As Integer
        ' TryParse rejects blanks and decimals, and the range test rejects zero and negatives.
        If Not Integer.TryParse(BegNum.Text, BegVal) OrElse BegVal < 1 Then
            MsgBox("Begin Number Must be a Positive Whole Number", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If Not GenStrings.IsValid(FilNam.Text) Then
            MsgBox("No Output File Specified", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' Uses the shared helper, so names get the selected format's extension exactly as in the
        ' export dialog.
        Dim OutFil As String = IO.Path.ChangeExtension(FilNam.Text.Trim, PntFileExport.FormatExtension(ExpFmt.Text))
        ' The form is hidden while the user picks objects in the drawing, and shown again before
        ' the status check so it returns even on cancel.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(New PromptSelectionOptions With {.MessageForAdding = vbLf & "DS> Select Objects to Harvest: "})
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
        ' A cancelled selection leaves the dialog open with nothing written.
        If SelRes.Status <> PromptStatus.OK Then Exit Sub
        Dim PntLst As List(Of SurveyPoint) = Harvest(SelRes.Value.GetObjectIds, BegVal)
        If PntLst.Count = 0 Then
            MsgBox("No Points Found in the Selection", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' On failure the dialog stays open for another name or format.
        If PointSupport.PntFileWrite(OutFil, PntLst) Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Harvested (" & PntLst.Count & ") Points to [" & OutFil & "]", True)
            Me.Close()
        Else
            MsgBox("Error Writing [" & OutFil & "]", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Dim FilExt As String = PntFileExport.FormatExtension(ExpFmt.Text)
        Using SavDlg As New SaveFileDialog With {.Filter = ExpFmt.Text & "|*" & FilExt, .FileName = FilNam.Text}
            If SavDlg.ShowDialog(Me) = DialogResult.OK Then FilNam.Text = SavDlg.FileName
        End Using
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saved on every close, Cancel included.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FmtIdx", ExpFmt.SelectedIndex)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ExpFmt.Items.AddRange(PointSupport.PntExportFilters().ToArray)
        ' Clamped like the export dialog: an out-of-range stored index selects the nearest valid
        ' entry.
        ExpFmt.SelectedIndex = Math.Max(0, Math.Min(ExpFmt.Items.Count - 1, CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "FmtIdx", 0))))
    End Sub

End Class
