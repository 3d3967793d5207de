' A dialog for picking a coordinate system. PasVal carries the chosen code: Accept writes the
' current row's code into it and Cancel empties it. When the form is shown holding a code, its
' category and row are preselected. Picking a category fills WrkGrd and the unit filter, and each
' row selection shows that system's details and draws its lat/long extent as a rectangle over a
' world map in DwgVue. IsInit mutes the selection handlers while the form loads, while the grid is
' refilled and while it closes.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class ComSysSelect

    ''' <summary>
    ''' Starts True so list and grid events raised before Load finishes are ignored.
    ''' </summary>
    Private       IsInit  As Boolean = True
    ''' <summary>
    ''' Serves both as the registry subkey for saved layout and as the help topic key.
    ''' </summary>
    Private       ObjKey  As String  = "SupSysSel"
    ''' <summary>
    ''' World outline drawn under every extent rectangle; it is read from the application folder.
    ''' </summary>
    Private       VecFil  As String  = My.Application.Info.DirectoryPath + "\WorldLL.vec"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Column 0 holds the system code. With an empty grid PasVal keeps whatever it already
        ' held.
        If WrkGrd.RowCount > 0 Then PasVal.Text = CStr(WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Cells(0).Value)
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        ' An empty PasVal is how the form reports that nothing was chosen.
        PasVal.Text = ""
        Me.Close()
    End Sub

    Private Sub CatLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CatLst.SelectedIndexChanged
        ' The blank first entry in UniLst stands for no unit filter, since
        ' UniLst_SelectedIndexChanged shows all rows when the text is not valid.
        If Not IsInit AndAlso CatLst.SelectedIndex > -1 Then
            UniLst.Items.Clear()
            UniLst.Items.Add("")
            WrkGrd.SuspendLayout()
            WrkGrd.Rows.Clear()
            For I1 As Integer = 0 To WrkGrd.ColumnCount - 1
                WrkGrd.Columns(I1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Next
            ' Keeps SelectionChanged from looking up details for each row as it is added.
            IsInit = True
            Dim Sys As List(Of Project.PrjDatRec) = Project.Systems(CatLst.Text)
            For Each Rec As Project.PrjDatRec In Sys
                Dim NewRow As Integer = WrkGrd.Rows.Add(Rec.AutCod, Rec.EpsCod, Rec.DesStr)
                ' Rows are tagged with the upper-case unit name. A row whose unit name is not
                ' valid gets no Tag, so any unit filter hides it.
                Dim Uni   As String  = SupExtUnits.UnitName(Rec.UniVal).ToUpper
                If GenStrings.IsValid(Uni) Then
                    WrkGrd.Rows(NewRow).Tag = Uni
                    If Not UniLst.Items.Contains(Uni) Then UniLst.Items.Add(Uni)
                End If
            Next
            IsInit = False
            WrkGrd.AutoResizeColumns()
            WrkGrd.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            WrkGrd.Rows(0).Selected = True
            WrkGrd.ResumeLayout()
            GenDataGrid.Sort(WrkGrd, 0, "A")
            ' The sort can move the current row, so details and the map are refreshed explicitly
            ' for whichever row is current afterwards.
            WrkGrd_SelectionChanged(Nothing, Nothing)
        End If
        WrkGrd.Focus()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Load reads these same keys back, using the current designer values as defaults.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FrmTop", Top)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FrmLft", Left)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FrmWid", Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FrmHgt", Height)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstCat", CatLst.Text)
        ' The grid clears its selection as it is disposed (under Mono); the guard keeps that from redrawing the closed view.
        IsInit = True
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " + Me.Text
        Me.Left        = GenRegistry.RegGetValue("MapWorks", ObjKey, "FrmLft", Left)
        Me.Top         = GenRegistry.RegGetValue("MapWorks", ObjKey, "FrmTop", Top)
        Me.Width       = GenRegistry.RegGetValue("MapWorks", ObjKey, "FrmWid", Width)
        Me.Height      = GenRegistry.RegGetValue("MapWorks", ObjKey, "FrmHgt", Height)
        SplCon.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)

        Me.CatLst.Items.AddRange(Project.Categories.ToArray)

        ' Initial filter choices before any category fills the list from its own systems.
        Me.UniLst.Items.AddRange({"FOOT", "METER"})

        IsInit = False
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Lets the form finish painting before the vector file is loaded.
        GenSystem.DoEvents()
        GenPanel.ClearAll(DwgVue)
        GenPanel.LoadVectors(DwgVue, VecFil)
        GenPanel.RedrawAll(DwgVue)
        If GenStrings.IsValid(PasVal.Text) Then
            ' Setting Text raises CatLst_SelectedIndexChanged, which fills the grid at once, so
            ' the loop below can find the row.
            CatLst.Text = Project.FindCategory(PasVal.Text)
            For R1 As Integer = 0 To WrkGrd.RowCount - 1
                If WrkGrd.Rows(R1).Cells(0).Value = PasVal.Text Then
                    WrkGrd.CurrentCell = WrkGrd(0, R1)
                    WrkGrd.Rows(R1).Selected = True
                    WrkGrd.FirstDisplayedScrollingRowIndex = R1
                    Exit For
                End If
            Next
        End If
        GenSystem.DoEvents()
    End Sub

    Private Sub WrkGrd_SelectionChanged(sender As Object, e As EventArgs) Handles WrkGrd.SelectionChanged
        If Not IsInit AndAlso WrkGrd.CurrentCell IsNot Nothing Then
            Dim SysCod As String      = WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Cells(0).Value
            Dim Rec1   As Project.PrjDatRec = Project.SystemDetails(SysCod)
            SysNam.Text = Rec1.AutCod
            SysNum.Text = Rec1.EpsCod
            SysRef.Text = Rec1.SysRef
            SysUni.Text = SupExtUnits.UnitName(Rec1.UniVal)
            LatMin.Text = GenFormat.FmtDmsAng(Rec1.GeoMin.Y, 0)
            LonMin.Text = GenFormat.FmtDmsAng(Rec1.GeoMin.X, 0)
            LatMax.Text = GenFormat.FmtDmsAng(Rec1.GeoMax.Y, 0)
            LonMax.Text = GenFormat.FmtDmsAng(Rec1.GeoMax.X, 0)
            ' A sum not above zero is taken to mean the record has no stored projected extent. For
            ' example, Min (0,0) and Max (0,0) sum to 0, so the extent is computed from the
            ' lat/long corners instead.
            If Rec1.CrdMin.Y + Rec1.CrdMax.Y + Rec1.CrdMin.X + Rec1.CrdMax.X > 0 Then
                NorMin.Text = Rec1.CrdMin.Y.ToString("n0")
                EasMin.Text = Rec1.CrdMin.X.ToString("n0")
                NorMax.Text = Rec1.CrdMax.Y.ToString("n0")
                EasMax.Text = Rec1.CrdMax.X.ToString("n0")
            Else
                ' Type "P" systems have their corners converted from LL84 into the system. Type
                ' "G" systems keep their lat/long values. Any other type leaves both points at the
                ' origin, so the boxes show 0.
                Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim LLMin As New Point3d(Rec1.GeoMin.X, Rec1.GeoMin.Y, 0)
                    Dim LLMax As New Point3d(Rec1.GeoMax.X, Rec1.GeoMax.Y, 0)
                    Dim XyzMin As Point3d
                    Dim XyzMax As Point3d
                    If Rec1.SysTyp = "P" Then
                        XyzMin = Project.TransformPoint("LL84", SysCod, LLMin)
                        XyzMax = Project.TransformPoint("LL84", SysCod, LLMax)
                    ElseIf Rec1.SysTyp = "G" Then
                        XyzMin = LLMin
                        XyzMax = LLMax
                    End If
                    NorMin.Text = XyzMin.Y.ToString("n0")
                    EasMin.Text = XyzMin.X.ToString("n0")
                    NorMax.Text = XyzMax.Y.ToString("n0")
                    EasMax.Text = XyzMax.X.ToString("n0")
                    Trn.Commit()
                End Using
            End If
            DesVal.Text = Rec1.DesStr
            Dim Col1 As Color        = SystemColors.GradientActiveCaption
            ' Fill and outline strings differ only in their first component. Both use the theme's
            ' caption colour.
            Dim Fil1 As String       = "255," & Col1.R & "," & Col1.G & "," & Col1.B
            Dim Lin1 As String       = "75," & Col1.R & "," & Col1.G & "," & Col1.B
            GenPanel.ClearOverlays(DwgVue)
            ' The view is the extent padded by one unit on each side. For example, GeoMin (-10,40)
            ' and GeoMax (5,55) give a window from (-11,39) to (6,56).
            GenPanel.SetWindow(DwgVue, Rec1.GeoMin.X - 1, Rec1.GeoMin.Y - 1, Rec1.GeoMax.X + 1, Rec1.GeoMax.Y + 1)
            ' Pipe-separated rectangle overlay: "R", the four corner values, then the fill and
            ' outline strings.
            GenPanel.AddOverlay(DwgVue, "R|" & Rec1.GeoMin.X & "|" & Rec1.GeoMin.Y & "|" & Rec1.GeoMax.X & "|" & Rec1.GeoMax.Y & "|" & Fil1 & "|" & Lin1)
            GenPanel.RedrawAll(DwgVue)
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub UniLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles UniLst.SelectedIndexChanged
        ' Without a category there is nothing to filter, so the unit choice is reset instead.
        If CatLst.SelectedIndex > -1 Then
            WrkGrd.SuspendLayout()
            Dim FstRow As Integer = -1
            ' A row stays visible only when its Tag equals the chosen unit name.
            If GenStrings.IsValid(UniLst.Text) Then
                For R1 As Integer = 0 To WrkGrd.RowCount - 1
                    ' FstRow records the first row left visible, so it can be scrolled to and
                    ' selected.
                    WrkGrd.Rows(R1).Visible = (WrkGrd.Rows(R1).Tag = UniLst.Text)
                    If FstRow = -1 AndAlso WrkGrd.Rows(R1).Visible = True Then FstRow = R1
                Next
            Else
                For R1 As Integer = 0 To WrkGrd.RowCount - 1
                    WrkGrd.Rows(R1).Visible = True
                Next
                ' With no filter every row is visible, so the first row is the one shown and
                ' selected.
                FstRow = 0
            End If
            WrkGrd.FirstDisplayedScrollingRowIndex = FstRow
            WrkGrd.Rows(FstRow).Selected = True
            WrkGrd.ResumeLayout()
        Else
            UniLst.SelectedIndex = -1
        End If
    End Sub

    Private Sub WktSho_Click(sender As Object, e As EventArgs) Handles WktSho.Click
        If WrkGrd.CurrentCell Is Nothing Then Exit Sub
        ' WKT text is looked up by the code in column 0 of the current row.
        Dim Wkt As String = Project.WktInfo(WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Cells(0).Value)
        If GenStrings.IsValid(Wkt) Then
            ' The same temp file name is reused and overwritten on each click, then opened with
            ' the program associated with its extension.
            Dim Fil As String = System.IO.Path.GetTempPath + "tempfile.txt"
            System.IO.File.WriteAllText(Fil, Wkt)
            GenSystem.FileLaunch(Fil)
        End If
    End Sub

    Private Sub XmlSho_Click(sender As Object, e As EventArgs) Handles XmlSho.Click
        If WrkGrd.CurrentCell Is Nothing Then Exit Sub
        ' The XML view works the same way as the WKT one, using its own fixed .xml temp file.
        Dim Xml As String = Project.XmlInfo(WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Cells(0).Value)
        If GenStrings.IsValid(Xml) Then
            Dim Fil As String = System.IO.Path.GetTempPath + "tempfile.xml"
            System.IO.File.WriteAllText(Fil, Xml)
            GenSystem.FileLaunch(Fil)
        End If
    End Sub
End Class
