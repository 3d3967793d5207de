' Exports drawing entities the user selects to a map file: either an ESRI shapefile built from a
' folder and base name, or another format chosen in a save dialog. Picking objects fills the
' ObjectId list and enables Accept. Accept checks the target, opens each id in one transaction and
' hands the entities to MapFile.Export. The output option is read from the registry on load and
' written back on close, under ObjKey.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Class MapExport

    ''' <summary>
    ''' Replaced as a whole by each successful selection, so it holds only the most recent pick.
    ''' </summary>
    Dim OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Names the registry section for the output options and the help topic passed to ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "MapFilExp"
    Dim WrkDat As DataTable

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        Dim StrTarFil As String = ""
        Dim BolHlt As Boolean = False

        ' For example, path C:\Maps and base Lot12 give C:\Maps\Lot12.shp. A blank path, base or
        ' target file sets BolHlt instead, so nothing is exported.
        If OptShp.Checked = True Then
            If ShpPth.Text.Length > 0 Then
                If ShpBas.Text.Length > 0 Then
                    StrTarFil = ShpPth.Text & "\" & ShpBas.Text & ".shp"
                Else
                    MsgBox("ShapeFile Base is Blank", MsgBoxStyle.Exclamation, Text)
                    BolHlt = True
                End If
            Else
                MsgBox("ShapeFile Path is Blank", MsgBoxStyle.Exclamation, Text)
                BolHlt = True
            End If
        Else
            If TarFil.Text.Length > 0 Then
                StrTarFil = TarFil.Text
            Else
                MsgBox("No Output File Designated", MsgBoxStyle.Exclamation, Text)
                BolHlt = True
            End If
        End If

        If BolHlt = False Then
            ' MapFile.Export runs before Commit, so the entities opened here are still open while
            ' it reads them.
            Using ActTra = ActDbs.TransactionManager.StartTransaction
                Call ModelSpace(ActDbs, OpenMode.ForWrite)
                Call EchoString(ActEdt, "DS> Collecting Object Information ... ", False)
                Dim ColEnt As New List(Of Entity)
                For Each ObjId As ObjectId In OidLst
                    ' GetObject opens each id through the transaction started above. An empty list
                    ' reaches the export as an empty entity list.
                    ColEnt.Add(ObjId.GetObject(OpenMode.ForRead))
                Next
                Call EchoString(ActEdt, "DS> Collecting Object Information ... Done.", True)
                Dim MapShp As New MapFile
                MapShp.Entities = ColEnt
                MapShp.Export(StrTarFil)
                ActTra.Commit()
            End Using
            Close()
        Else
            ' Clearing DialogResult keeps the dialog open so the user can fill in the blank field.
            DialogResult = System.Windows.Forms.DialogResult.None
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OptShp", OptShp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OptOth", OptOth.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) = True Then
            GenForms.SetDark(Me, AppUseBlu)
        End If

        If Debugger.IsAttached = False Then
            Text = "MapWorks " & Text
        End If

        ' With no stored values, the other-format option starts checked and the shapefile option
        ' starts unchecked.
        OptShp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OptShp", False)
        OptOth.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OptOth", True)

        ShpPth.Text = DwgPath(ActEdt)
        ' The base name defaults to the first five characters of the drawing name. Strings.Left
        ' returns a shorter name unchanged.
        ShpBas.Text = Strings.Left(DwgName(ActEdt), 5)

        Call ObjSel.Focus()

    End Sub

    Private Sub ObjSel_Click(sender As Object, e As EventArgs) Handles ObjSel.Click
        ' The form is hidden so the user can pick in the drawing, and it is shown again whatever
        ' the outcome. A cancelled prompt keeps the earlier list and the Accept state.
        Call FormHide(ActEdt, Me, False)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection
        If SelRes.Status = PromptStatus.OK Then
            OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            ObjRes.Text = "(" & Format(OidLst.Count) & ") Objects Selected"
            Accept.Enabled = True
        End If
        Call FormShow(ActEdt, Me, False)
    End Sub

    Private Sub OutOptionChanged(sender As Object, e As EventArgs) Handles OptShp.CheckedChanged, OptOth.CheckedChanged
        ' Both radio buttons route here, so only the controls of the checked output option stay
        ' enabled.
        ShpLb1.Enabled = OptShp.Checked
        ShpLb2.Enabled = OptShp.Checked
        ShpLb3.Enabled = OptShp.Checked
        ShpPth.Enabled = OptShp.Checked
        ShpBas.Enabled = OptShp.Checked
        ShpSel.Enabled = OptShp.Checked
        TarLbl.Enabled = OptOth.Checked
        TarFil.Enabled = OptOth.Checked
        TarSel.Enabled = OptOth.Checked
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        Call ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click
        Using PthFrm As New FolderBrowserDialog
            With PthFrm
                .Description = "Output Folder"
                .ShowNewFolderButton = False
                .SelectedPath = DwgPath(ActEdt)
                If .ShowDialog = DialogResult.OK Then
                    ShpPth.Text = .SelectedPath
                End If
            End With
        End Using
    End Sub

    Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click
        Dim ColFlt As List(Of String) = MapExportFilters()
        ' The shapefile entry is dropped because shapefile output goes through the folder and
        ' base-name fields, not this dialog.
        ColFlt.Remove("ESRI Shape File (*.shp)")
        Using FilFrm As New SaveFileDialog
            With FilFrm
                .Filter = ExtFilters(ColFlt)
                .Title = "Specify Target File"
                .OverwritePrompt = False
                If FilFrm.ShowDialog = DialogResult.OK Then
                    TarFil.Text = FilFrm.FileName
                End If
            End With
        End Using
    End Sub

End Class
