' Builds a regular elevation grid from picked 3DFACE and POINT entities and writes it to a grid
' file. ObjSel_Click collects the points, removes duplicates (and optionally zeros), and stores
' them in WrkPts with their extents in MinPnt and MaxPnt. The Validated handlers then turn the
' cell sizes into row and column counts. Accept_Click fills the header, matches a point to each
' grid node and writes GrdDat using the format option chosen in TarSel_Click. Accept stays
' disabled until a selection succeeds.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Public Class SurGridRecon
    ''' <summary>
    ''' Surface Grid Recon Form
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Format option derived from the save dialog's chosen filter and passed unchanged to
    ''' WriteGridFile; it stays 0 if TarSel_Click never sets it.
    ''' </summary>
    Dim GrdOpt As Integer
    Dim GrdHed As GridSupport.GridHeader
    ''' <summary>
    ''' Indexed (row, column), where row 0 lies at NorMin and column 0 at EasMin; a node with no
    ''' matching point keeps NulVal.
    ''' </summary>
    Dim GrdDat(,) As Double
    ''' <summary>
    ''' Extents of WrkPts, set in ObjSel_Click; MinPnt is the grid origin and the span drives the
    ''' row and column counts.
    ''' </summary>
    Dim MinPnt As Point3d
    Dim MaxPnt As Point3d
    ''' <summary>
    ''' Replaced on every successful selection, so only the latest pick is gridded.
    ''' </summary>
    Dim WrkPts As New List(Of Point3d)
    ''' <summary>
    ''' Shared key for the registry settings and the help topic.
    ''' </summary>
    Dim ObjKey As String = "SurGrdRec"
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Check Target
        If (String.IsNullOrEmpty(TarFil.Text)) Then
            MsgBox("Specify Target File!", vbExclamation Or vbOKOnly, Me.Text)
            Exit Sub
        End If
        ' Check Input
        If (GenStrings.IsValid(CelWid.Text) AndAlso
            GenStrings.IsValid(CelHgt.Text)) Then
            ' Validated process
            If (WrkPts.Count > 0) Then
                ' Specify Header
                With GrdHed
                    ' Identification Block
                    .HdrStr = ""
                    .HdrVer = 0
                    .DesStr = GrdDes.Text
                    .PrjCod = 0
                    .DatTim = Now
                    .EasMin = MinPnt.X
                    .NorMin = MinPnt.Y
                    .EasMax = MaxPnt.X
                    .NorMax = MaxPnt.Y
                    .ElvMin = MinPnt.Z
                    .ElvMax = MaxPnt.Z
                    .NumRow = GenStrings.ToInteger(NumRow.Text)
                    .NumCol = GenStrings.ToInteger(NumCol.Text)
                    .CelWid = GenStrings.ToDouble(CelWid.Text)
                    .CelHgt = GenStrings.ToDouble(CelHgt.Text)
                    .Rotate = 0
                    .NulVal = -9999
                End With
                ' Extract Grid Segments
                Dim LatVal As Double = Math.Min(0.5, Math.Min(GrdHed.CelWid, GrdHed.CelHgt) / 2)
                EchoString(ActEdt, "DS> Finding Grid Points ... ", False)
                DoEvents()
                ' Sized from the header counts, which come from the text boxes the Validated
                ' handlers filled.
                ReDim GrdDat(0 To GrdHed.NumRow - 1, 0 To GrdHed.NumCol - 1)
                Dim AtzNor As Double = GrdHed.NorMin
                ' Walks the nodes from (EasMin, NorMin), stepping CelWid east per column and
                ' CelHgt north per row, and searches all WrkPts linearly for each node, so the
                ' cost grows as rows times columns times points.
                For AtzRow As Long = 0 To GrdHed.NumRow - 1
                    Dim AtzEas As Double = GrdHed.EasMin
                    For AtzCol As Long = 0 To GrdHed.NumCol - 1
                        Dim FndPnt As Integer = -1
                        ' Default to nulls
                        GrdDat(AtzRow, AtzCol) = GrdHed.NulVal
                        ' Find Point
                        For X As Integer = 0 To WrkPts.Count - 1
                            ' Check Easting
                            If Not (FuzzEqual(WrkPts(X).X, AtzEas, LatVal)) Then Continue For
                            ' Check Northing
                            If Not (FuzzEqual(WrkPts(X).Y, AtzNor, LatVal)) Then Continue For
                            ' Point Found
                            FndPnt = X
                            ' The first point within tolerance in both X and Y wins; later
                            ' candidates for the same node are ignored.
                            Exit For
                        Next
                        ' Add Value
                        If (FndPnt > -1) Then
                            ' Only the Z of the matched point is stored; its small X/Y offset from
                            ' the node is dropped.
                            GrdDat(AtzRow, AtzCol) = WrkPts(FndPnt).Z
                        End If
                        ' Increment Easting
                        AtzEas += GrdHed.CelWid
                    Next
                    ' Increment Northing
                    AtzNor += GrdHed.CelHgt
                Next
                EchoString(ActEdt, "DS> Finding Grid Points ... Done.", True)
                DoEvents()
                ' Write Grid File
                EchoString(ActEdt, "DS> Writing Grid File ... ", False)
                DoEvents()
                ' GrdOpt selects the output format; the file is written before the form closes.
                WriteGridFile(TarFil.Text, GrdOpt, GrdHed, GrdDat)
                EchoString(ActEdt, "DS> Writing Grid File ... Done.", True)
                DoEvents()
                ' Terminate
                Me.Close()
            Else
                ' Error Message
                MsgBox("No Points Specified!", vbExclamation Or vbOKOnly, Me.Text)
                Exit Sub
            End If
        Else
            ' Error Message
            MsgBox("Specify Cell Width & Height!", vbExclamation Or vbOKOnly, Me.Text)
            Exit Sub
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        ' Terminate
        Me.Close()
    End Sub

    Private Sub CelPik_Click(sender As Object, e As EventArgs) Handles CelPik.Click
        ' Hide Form
        FormHide(ActEdt, Me, False)
        ' Select Start Point
        Dim STpOpt As New PromptPointOptions(vbCrLf & "DS> Pick Begin Point:")
        ' The cell size is the offset between two picks; for example, a begin point (100,200) and
        ' a reference point (102.5,203) give width 2.5 and height 3.
        Dim STpRes As PromptPointResult = ActEdt.GetPoint(STpOpt)
        If (STpRes.Status = PromptStatus.OK) Then
            ' Select Reference Point
            Dim SBpOpt As New PromptCornerOptions(vbCrLf & "DS> Pick Reference Point (Up/Right):", STpRes.Value)
            Dim SBpRes As PromptPointResult = ActEdt.GetCorner(SBpOpt)
            If (SBpRes.Status = PromptStatus.OK) Then
                ' Calc widths
                CelWid.Text = SBpRes.Value.X - STpRes.Value.X
                CelHgt.Text = SBpRes.Value.Y - STpRes.Value.Y
                ' Revalidate
                CelWid_Validated(Nothing, Nothing)
                CelHgt_Validated(Nothing, Nothing)
            End If
        End If
        ' Show Form
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub CelHgt_Validated(sender As Object, e As EventArgs) Handles CelHgt.Validated
        ' Calc Rows
        If (GenStrings.ToDouble(CelHgt.Text) > 0) Then
            ' Rows are the northing span divided by the cell height, plus one for the closing
            ' edge, rounded by CInt; a span of 100 with a height of 2.5 gives 41 rows. A
            ' non-positive height blanks the count.
            NumRow.Text = CInt((MaxPnt.Y - MinPnt.Y) / GenStrings.ToDouble(CelHgt.Text) + 1)
        Else
            NumRow.Text = ""
        End If
    End Sub

    Private Sub CelWid_Validated(sender As Object, e As EventArgs) Handles CelWid.Validated
        ' Calc Columns
        If (GenStrings.ToDouble(CelWid.Text) > 0) Then
            ' Columns follow the same rule on the easting span; a span of 30 with a width of 2
            ' gives 16 columns.
            NumCol.Text = CInt((MaxPnt.X - MinPnt.X) / GenStrings.ToDouble(CelWid.Text) + 1)
        Else
            NumCol.Text = ""
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Registry
        RegPutValue("MapWorks", ObjKey, NameOf(IgnZer), IgnZer.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '  Apply Theming
        If (DarkTheme(ActEdt)) Then Call GenForms.SetDark(Me, AppUseBlu)
        '  Set Form Caption
        If (Not Debugger.IsAttached) Then Text = "MapWorks " & Text
        ' Registry
        IgnZer.Checked = RegGetValue("MapWorks", ObjKey, NameOf(IgnZer), True)
        ' Initialize
        Accept.Enabled = False
        Cancel.Focus()
    End Sub

    Private Sub ObjSel_Click(sender As Object, e As EventArgs) Handles ObjSel.Click
        'Hide Form
        FormHide(ActEdt, Me, False)
        ' Build Selection Filter
        Dim SelTyp As New List(Of TypedValue)
        ' The selection is restricted to 3DFACE and POINT entities.
        SelTyp.Add(New TypedValue(DxfCode.Start, "3DFACE,POINT"))
        Dim Filter As New SelectionFilter(SelTyp.ToArray)
        ' Request objects to be picked by user
        Dim Prompt As PromptSelectionResult = ActEdt.GetSelection(Filter)
        If (Prompt.Status = PromptStatus.OK) Then
            ' Set Label
            ObjRes.Text = "(" & Prompt.Value.GetObjectIds.Length & ") Objects"
            ' Process in Transaction
            Using TrnAct As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim MinMax As Extents3d
                Dim AllPts As New List(Of Point3d)
                For Each ObjRef As ObjectId In Prompt.Value.GetObjectIds
                    ' Locals
                    Dim WrkEnt As Entity = ObjRef.GetObject(OpenMode.ForRead)
                    ' Check For Face
                    If (ObjRef.ObjectClass.DxfName = "3DFACE") Then
                        ' Check for pre-specified values
                        If (IsInvalid(CelWid.Text) AndAlso
                            IsInvalid(CelHgt.Text)) Then
                            CelHgt.Text = SupExtExtents3d.Height(WrkEnt.GeometricExtents).ToString("F8")
                            CelWid.Text = SupExtExtents3d.Width(WrkEnt.GeometricExtents).ToString("F8")
                        End If
                    End If
                    ' Accumulate Points
                    AllPts.AddRange(SupExtEntity.Points(WrkEnt, New PointParms(-1)))
                Next
                ' Purge Duplicates
                SupExtPoint3d.PurgeDups(AllPts, False)
                ' Purge Zeros
                If (IgnZer.Checked = True) Then PurgeZero(AllPts)
                ' Copy to Form List
                WrkPts.Clear()
                WrkPts.AddRange(AllPts.ToArray)
                ' Calc Extents
                MinMax = SupExtPoint3d.Extents(AllPts)
                MinPnt = MinMax.MinPoint
                MaxPnt = MinMax.MaxPoint
                ' The counts are recomputed because the extents have just changed.
                CelWid_Validated(Nothing, Nothing)
                CelHgt_Validated(Nothing, Nothing)
                ' Display
                CelWid.Enabled = True
                CelHgt.Enabled = True
                CelPik.Enabled = True
                Accept.Enabled = True
                ' Terminate
                TrnAct.Commit()
            End Using
        End If
        ' Show Form
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click
        ' Locals
        Dim FSP As New SaveFileDialog
        ' Display
        With FSP
            .Filter = ExtFilters(GrdExportFilters)
            .Title = "Specify Target File"
            ' No overwrite prompt is shown and msg is the default extension.
            .OverwritePrompt = False
            .DefaultExt = "msg"
            If (.ShowDialog() = DialogResult.OK) Then
                ' Set File
                TarFil.Text = .FileName
                ' Set Option
                GrdOpt = GrdOutputOption(FilterString(FSP))
            End If
        End With
    End Sub

End Class
