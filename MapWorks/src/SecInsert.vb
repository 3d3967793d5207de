' Inserts section blocks for one chosen alignment into model space, stacking them in columns. On
' load the form restores its settings from the registry, fills the alignment, layer and block
' lists, and builds the section list. Changing the alignment rebuilds that list with every item
' checked. The pick buttons hide the form to read a point or distance from the editor. Accept
' places each checked block in list order, and closing saves the settings.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenForms

Partial Public Class SecInsert
    ''' <summary>
    ''' Registry subkey for the saved settings, also passed to ShowHelp as the help key.
    ''' </summary>
    Private ObjKey As String = "SecInsMul"
    ''' <summary>
    ''' Stays True until MainForm_Load has filled BlkLst, so the alignment handler ignores the
    ''' change fired by setting SelectedIndex during load.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Every block name in the drawing, read once at load and filtered per alignment by
    ''' AliLst_SelectedIndexChanged.
    ''' </summary>
    Private BlkLst As List(Of String)
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        Dim Process As Boolean = True
        Dim inpHot As Double = ToDouble(InsHor.Text)
        Dim inpVot As Double = ToDouble(InsVer.Text)
        ' MaxTop is an absolute Y limit: the starting Y plus the maximum distance.
        Dim MaxTop As Double = inpVot + ToDouble(MaxDis.Text)
        ' 0.00 returned by form probably not selected
        If (inpVot = 0) And (inpHot = 0) Then
            ' Answering No leaves Process False, so nothing is inserted and the form stays open.
            If (MsgBox("The beginning insertion point coordinates are 0,0" & vbCrLf &
                           "so it appears that the starting point was not picked." & vbCrLf & vbCrLf &
                           "Do you wish to continue with these coordinates?",
                                MsgBoxStyle.YesNo, Text) = MsgBoxResult.No) Then Process = False
        End If
        If Process Then
            Using thetrans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim thedb As Database = ActDbs()
                Dim theids As ObjectId = thedb.BlockTableId
                Dim theblks As BlockTable = theids.GetObject(OpenMode.ForRead, False)
                Dim thespc As BlockTableRecord = ModelSpace(thedb, OpenMode.ForWrite)
                Dim thelay As ObjectId = LayerAdd(thedb, DrwLay.Text, 8)
                Dim thertr As LayerTableRecord = thelay.GetObject(OpenMode.ForWrite)
                ' The target layer is thawed and shown so the inserted blocks are visible.
                thertr.IsFrozen = False
                thertr.IsHidden = False
                ProgressInit(ActEdt, "Processing: ", SecLst.CheckedItems.Count)
                For Each ListItem As String In SecLst.CheckedItems
                    Dim blkid As ObjectId = theblks(ListItem)
                    Dim btr As BlockTableRecord = blkid.GetObject(OpenMode.ForRead, False)
                    Dim thelo As Point3d, theex As Extents3d
                    thelo = New Point3d(inpHot, inpVot, 0.0)
                    ' Spacing comes from the definition's extents, while the reference is placed
                    ' at thelo whatever the block's base point.
                    theex = SupExtBlockRec.Extents(btr)
                    Using thebrr As New BlockReference(thelo, theblks(ListItem))
                        thebrr.SetDatabaseDefaults()
                        thebrr.LayerId = thelay
                        ' Colour index 256 is ByLayer, so the blocks take the layer colour.
                        thebrr.ColorIndex = 256
                        thebrr.ScaleFactors = New Scale3d(1, 1, 1)
                        thespc.AppendEntity(thebrr)
                        ' The reference must be appended to model space before the transaction is
                        ' told about it; both happen before Using disposes the managed wrapper.
                        thetrans.AddNewlyCreatedDBObject(thebrr, True)
                    End Using
                    ' A column wraps only after a block that reaches past MaxTop. With start Y 0,
                    ' max 500, heights 200 and gap 10, blocks sit at Y 0, 210 and 420. The third
                    ' reaches 620, so the next goes back to Y 0, shifted right by this block's
                    ' width plus the gap.
                    If ((DrwMth.SelectedIndex = 0) AndAlso (thelo.Y + SupExtExtents3d.Height(theex) > MaxTop)) Then
                        inpHot = inpHot + SupExtExtents3d.Width(theex) + ToDouble(GapDis.Text)
                        inpVot = ToDouble(InsVer.Text)
                    Else
                        ' The vertical method (any index but 0) never wraps and stacks every block
                        ' in one column.
                        inpVot = inpVot + SupExtExtents3d.Height(theex) + ToDouble(GapDis.Text)
                    End If
                    ProgressBump(ActEdt)
                Next
                ProgressStop(ActEdt)
                thetrans.Commit()
            End Using
            ' The form closes only after the commit, so a failure inside the transaction leaves it
            ' open.
            Me.Close()
        End If
    End Sub
    Private Sub AliLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AliLst.SelectedIndexChanged
        If Not IsInit Then
            SecLst.Items.Clear()
            Dim SecSrt As New SortedDictionary(Of Double, String)
            For Each BlkNam As String In BlkLst
                ' Only names holding a "+" and a space, such as "Main Road 12+50", count as
                ' sections.
                If BlkNam.Contains("+") AndAlso BlkNam.Contains(" ") Then
                    ' The last space splits the name, so alignment names may contain spaces.
                    Dim EndChr As Integer = BlkNam.LastIndexOf(" ")
                    Dim BlkId As String = BlkNam.Substring(0, EndChr)
                    Dim BlkLoc As String = BlkNam.Substring(EndChr + 1)
                    If BlkId.ToUpper = AliLst.Text.ToUpper Then
                        ' The station without "+" becomes the sort key ("12+50" gives 1250), so
                        ' sections sort by number, not text.
                        Dim BlkNum As Double = CDbl(BlkLoc.Replace("+", ""))
                        SecSrt.Add(BlkNum, BlkNam)
                    End If
                End If
            Next
            If SecSrt.Count > 0 Then
                For Each KVP As KeyValuePair(Of Double, String) In SecSrt
                    SecLst.Items.Add(KVP.Value)
                Next
            End If
            ' Each rebuild checks every listed section.
            SelAll_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub DrwMth_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DrwMth.SelectedIndexChanged
        ' The maximum distance matters only for the first method, so its controls are disabled
        ' otherwise.
        Dim HrzSta As Boolean = CBool(IIf(DrwMth.SelectedIndex = 0, True, False))
        MaxLbl.Enabled = HrzSta
        MaxDis.Enabled = HrzSta
        MaxPik.Enabled = HrzSta
    End Sub
    Private Sub GapPik_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GapPik.Click
        ' The form is hidden while the user picks in the drawing. The field changes only when the
        ' prompt returns OK.
        FormHide(ActEdt, Me, False)
        Dim thegap As New PromptDistanceOptions(vbCrLf & "DS> Gap Distance:")
        Dim GapPnt As PromptDoubleResult = ActEdt.GetDistance(thegap)
        If (GapPnt.Status = PromptStatus.OK) Then GapDis.Text = GapPnt.Value.ToString("0.000")
        FormShow(ActEdt, Me, False)
    End Sub
    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    Private Sub InsPik_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InsPik.Click
        FormHide(ActEdt, Me, False)
        Dim thepnt As New PromptPointOptions(vbCrLf & "DS> Pick Beginning Point:")
        Dim inpPnt As PromptPointResult = ActEdt.GetPoint(thepnt)
        If (inpPnt.Status = PromptStatus.OK) Then
            InsHor.Text = inpPnt.Value.X.ToString("0.000")
            InsVer.Text = inpPnt.Value.Y.ToString("0.000")
        End If
        FormShow(ActEdt, Me, False)
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not System.Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Text
        RegPutValue("MapWorks", ObjKey, "DrwMth", DrwMth.Text)
        RegPutValue("MapWorks", ObjKey, "GapDis", GapDis.Text)
        RegPutValue("MapWorks", ObjKey, "MaxDis", MaxDis.Text)
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' Saved values win, and each default applies only when nothing is stored yet.
        DrwMth.Text = CStr(RegGetValue("MapWorks", ObjKey, "DrwMth", DrwMth.Items(0)))
        GapDis.Text = CStr(RegGetValue("MapWorks", ObjKey, "GapDis", "10.0"))
        MaxDis.Text = CStr(RegGetValue("MapWorks", ObjKey, "MaxDis", "500.0"))
        DrwLay.Text = CStr(RegGetValue("MapWorks", ObjKey, "DrwLay", "Sections"))
        Using thetrans As Transaction = ActDbs.TransactionManager.StartTransaction
            ' This local list shadows the AliLst control, so the control is reached through Me.
            Dim AliLst As List(Of String) = Alignments.GetList
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                Me.AliLst.SelectedIndex = 0
            End If
            DrwLay.Items.AddRange(LayerList(ActDbs, False).ToArray)
            BlkLst = BlockList(ActDbs, False, False)
            thetrans.Commit()
        End Using
        ' The flag is cleared first so that the direct call below builds the section list once
        ' BlkLst exists.
        IsInit = False
        AliLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub
    Private Sub MaxPik_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MaxPik.Click
        FormHide(ActEdt, Me, False)
        Dim themax As New PromptDistanceOptions(vbCrLf & "DS> Maximum Distance:")
        Dim inpPntTop As PromptDoubleResult = ActEdt.GetDistance(themax)
        If (inpPntTop.Status = PromptStatus.OK) Then MaxDis.Text = inpPntTop.Value.ToString("0.000")
        FormShow(ActEdt, Me, False)
    End Sub
    Private Sub SelAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelAll.Click
        For CurIdx As Integer = 0 To SecLst.Items.Count - 1
            SecLst.SetItemChecked(CurIdx, True)
        Next
    End Sub
    Private Sub SelNon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelNon.Click
        For CurIdx As Integer = 0 To SecLst.Items.Count - 1
            SecLst.SetItemChecked(CurIdx, False)
        Next
    End Sub
End Class
