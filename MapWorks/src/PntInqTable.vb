' A dialog that places a point table into model space from a template drawing. On load it fills
' the alignment, template and point-group lists and restores the last title from the registry.
' Choosing a template refreshes its preview, and picking an alignment fills the alignment name.
' Accept loads the template as a block, inserts it at a picked point scaled by the drawing text
' size and explodes it. If exactly one new object results, it is treated as the table, tagged with
' DSMW_UPDATE xdata and passed to the object update.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Public Class PntInqTable

    ''' <summary>
    ''' Filled by the alignment pick; the pick is accepted only when its HorOid is valid.
    ''' </summary>
    Dim AliInf As Alignments.AlignInfo

    ''' <summary>
    ''' Shared key for the registry value that holds the saved title and for the help topic.
    ''' </summary>
    Dim ObjKey As String = "PntInqTbl"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim PtsIns As New PromptPointOptions(vbCrLf & "DS> Table Insertion (Upper Left):")
        Dim PtsRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PtsIns)
        If PtsRes.Status = PromptStatus.OK Then
            Dim TblOid As ObjectId = ObjectId.Null
            Using ActTrs As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim TplNam As String = TplLst.Text
                ' The path is built from the data folder and the list text, and the block
                ' definition is then looked up in the block table by that same name.
                SupExtDatabase.BlockLoad(SupExtDatabase.ActDbs, MapDefault.GenDatFol & "\" & TplNam & ".dwg", TplNam)
                Dim SpcMod As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                Dim BlkTbl As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)
                Dim NewBlk As BlockTableRecord = BlkTbl(TplNam).GetObject(OpenMode.ForWrite, False)
                Dim BlkRef As New BlockReference(PtsRes.Value, BlkTbl(TplNam))
                BlkRef.SetDatabaseDefaults()
                ' Uniform scale equal to the drawing text size, so a text size of 2.5 makes the
                ' table 2.5 times its template size.
                BlkRef.ScaleFactors = New Scale3d(SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize)
                ' Taken before anything is appended, so that NewObjectIds can collect only what
                ' the insert and explode create after this point.
                Dim IdsBeg As ObjectId = SupExtDatabase.LastObjectId(SupExtDatabase.ActDbs)
                SpcMod.AppendEntity(BlkRef)
                ActTrs.AddNewlyCreatedDBObject(BlkRef, True)
                ' Exploding copies the block contents into model space; erasing the reference then
                ' leaves only those loose objects.
                BlkRef.ExplodeToOwnerSpace()
                BlkRef.Erase()
                Dim OidCol As New ObjectIdCollection
                OidCol.Add(NewBlk.ObjectId)
                ' Purge removes ids that are still referenced; if the definition id survives,
                ' nothing uses it, so the loaded definition is erased.
                SupExtDatabase.ActDbs.Purge(OidCol)
                If OidCol.Count = 1 Then NewBlk.Erase()
                Dim NewIds As List(Of ObjectId) = SupExtDatabase.NewObjectIds(SupExtDatabase.ActDbs, IdsBeg, Nothing)
                ' Only a single resulting object is tagged and updated; a template that explodes
                ' into several objects gets neither.
                If NewIds.Count = 1 Then
                    TblOid = NewIds(0)
                    Dim NewTbl As Table = TblOid.GetObject(OpenMode.ForWrite)
                    SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
                    Dim ResBuf As New ResultBuffer
                    ' The record holds the registered application name and then four strings in
                    ' fixed order: the tag PT1, the alignment name, the group name and the title
                    ' text.
                    ResBuf.Add(New TypedValue(1001, "DSMW_UPDATE"))
                    ResBuf.Add(New TypedValue(1000, "PT1"))
                    ResBuf.Add(New TypedValue(1000, AliLst.Text))
                    ResBuf.Add(New TypedValue(1000, GrpLst.Text))
                    ResBuf.Add(New TypedValue(1000, TitTxt.Text))
                    NewTbl.XData = ResBuf
                    ' The update runs inside the open transaction, before the commit.
                    If TblOid.IsValid Then AppCommand.ObjectUpdate(SupExtObjectId.ToList(TblOid))
                End If
                ActTrs.Commit()
            End Using
        End If
        ' The dialog closes even if the point prompt was cancelled.
        Me.Close()
    End Sub

    ''' <summary>
    ''' An empty alignment gives the plain title, and otherwise the literal [AliNam] token is
    ''' appended; this overwrites any title restored from the registry. The first template whose
    ''' name ends in ALI (case-insensitive) is selected.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        Dim TitStr As String = "Point Table"
        If AliLst.Text.Length > 0 Then TitStr += " - Alignment [AliNam]"
        For Each Str As String In TplLst.Items
            If Str.ToUpper.EndsWith("ALI") Then TplLst.Text = Str : Exit For
        Next
        TitTxt.Text = TitStr
    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim PtsOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PtsOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PtsRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PtsOpt)
        If PtsRes.Status = PromptStatus.OK Then
            Dim AliOid As ObjectId = PtsRes.ObjectId
            ' The transaction is only read from and ends without a commit.
            Using ActTrs As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                AliInf = Alignments.GetInfo(AliOid)
                If AliInf.HorOid.IsValid Then
                    AliLst.Text = AliInf.AliNam
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the title so MainForm_Load can restore it the next time the dialog opens.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "TitTxt", TitTxt.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If
        TitTxt.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "TitTxt", "Point Table")
        Using ActTrs As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim AliLis As List(Of String) = Alignments.GetList()
            If AliLis.Count > 0 Then AliLst.Items.AddRange(AliLis.ToArray)
            ' Templates are the PntTbl*.dwg files in the data folder, listed without extension;
            ' PntTblStd becomes the default when it is present.
            Dim DwgArr() As String = IO.Directory.GetFiles(MapDefault.GenDatFol, "PntTbl*.dwg")
            For Each File In DwgArr
                Dim DwgTyp As String = IO.Path.GetFileNameWithoutExtension(File)
                TplLst.Items.Add(DwgTyp)
            Next
            If TplLst.Items.Contains("PntTblStd") Then TplLst.Text = "PntTblStd"
            Dim GrpLis As List(Of String) = Points.GroupNames()
            If GrpLis.Count > 0 Then GrpLst.Items.AddRange(GrpLis.ToArray)
            If GrpLst.Items.Count > 0 Then GrpLst.SelectedIndex = 0
            ActTrs.Commit()
        End Using
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TplLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TplLst.SelectedIndexChanged
        ' The preview bitmap is drawn into a fresh Bitmap so that the source can be disposed right
        ' away, while the copy stays owned by the picture box.
        Dim DwgDat As SupExtDrawing.DwgDataCls = SupExtDrawing.DwgAllData(MapDefault.GenDatFol & "\" & TplLst.Text & ".dwg", True)
        Dim OldImg As Image = PreImg.Image
        If DwgDat.PrvBmp Is Nothing = False Then
            PreImg.SizeMode = PictureBoxSizeMode.CenterImage
            Dim NewBmp As Bitmap = New Bitmap(DwgDat.PrvBmp.Width, DwgDat.PrvBmp.Height)
            Using GrfObj As Graphics = Graphics.FromImage(NewBmp)
                GrfObj.DrawImage(DwgDat.PrvBmp, 0, 0)
            End Using
            DwgDat.PrvBmp.Dispose()
            PreImg.Image = NewBmp
        Else
            PreImg.Image = Nothing
        End If
        ' The old image is disposed only after the new one is assigned, so the picture box never
        ' shows a disposed image.
        If OldImg IsNot Nothing Then OldImg.Dispose()
    End Sub

End Class
