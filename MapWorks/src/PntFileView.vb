' A folder browser and preview form for survey point files: a tree of drives and folders is filled
' lazily, the selected folder's files are listed when their extension appears in the point import
' filters, and clicking a file shows its points in ResGrd. IsInit makes the tree and list handlers
' return at once while the tree or list is being rebuilt. CurPth carries the selected folder from
' the tree to the file list and preview, and it is written to the registry on close so the next
' Load starts there. The toolbar buttons pass the preview grid to the copy and send-to helpers.
Imports MapWorks
Imports DotNetSupp
Imports DotNetSupp.GenDataGrid

Namespace Global.MapWorks
Public Class PntFileView
    ''' <summary>
    ''' FullPath of the last node DirTreAdd filled; a second call for that same node returns early,
    ''' so its children are not added twice.
    ''' </summary>
    Dim LstPth As String
    Dim WrkPth As String
    Dim CurPth As String
    ''' <summary>
    ''' While True, AfterExpand, AfterSelect, FilLst_Click and FilLstFill return without doing
    ''' anything; DirTreInit and FilLstFill set it around their rebuilds.
    ''' </summary>
    Dim IsInit As Boolean

    Private ObjKey As String = "PntFilVue"
    ''' <summary>
    ''' Full folder paths that DirTreAdd never adds to the tree, checked against each subfolder's
    ''' FullName.
    ''' </summary>
    Private InvLst As New List(Of String) From {"C:\PerfLogs",
                                                "C:\$Recycle.Bin",
                                                "C:\Windows"
                                                }

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        WrkPth = CurPth
        Close()
    End Sub

    Private Sub DirTre_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles DirTre.AfterExpand
        If IsInit Then Exit Sub
        ' A folder that has subfolders gets a single "." placeholder child so it can be expanded;
        ' on the first expand the placeholder is swapped for the real subfolders.
        If e.Node.FirstNode.Text = "." Then
            DirTre.Nodes.Remove(e.Node.FirstNode)
            DirTreAdd(e.Node)
        End If
    End Sub

    Private Sub DirTre_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles DirTre.AfterSelect
        If IsInit Then Exit Sub
        ' A childless node gets one fill attempt on selection; the LstPth check stops a repeat for
        ' the same node.
        If e.Node.Nodes.Count = 0 Then DirTreAdd(e.Node)
        CurPth = DirTre.SelectedNode.Name
        FilLstFill()
    End Sub

    Private Sub FilLst_Click(sender As Object, e As EventArgs) Handles FilLst.Click
        If IsInit Then Exit Sub
        If FilLst.Rows.Count > 0 AndAlso FilLst.CurrentCell IsNot Nothing Then
            ' Column 0 holds the bare file name, so the full path is rebuilt from the folder
            ' currently selected.
            Dim FilNam As String = FilLst.Item(0, FilLst.CurrentCell.RowIndex).Value
            Dim SrcNam As String = CurPth & "\" & FilNam
            If IO.File.Exists(SrcNam) Then Preview(SrcNam)
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' The splitter positions and folder saved here are read back in MainForm_Load under the same
    ''' keys.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' save settings
        RegPutValue("TaltaZa", ObjKey, "MainSplit", SplCon.SplitterDistance)
        RegPutValue("TaltaZa", ObjKey, "RightSplit", HorSpl.SplitterDistance)
        ' Only change the work path if on a disk system
        If CurPth <> "Root" And InStr(CurPth, "\") > 0 Then RegPutValue("TaltaZa", ObjKey, "WrkPth", CurPth)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "TaltaZa " & Text
        ' With nothing saved, each splitter starts at a quarter of the form's width or height.
        SplCon.SplitterDistance = RegGetValue("TaltaZa", ObjKey, "MainSplit", Width * 0.25)
        HorSpl.SplitterDistance = RegGetValue("TaltaZa", ObjKey, "RightSplit", Height * 0.25)

        ' With nothing saved, browsing starts in the process's current directory.
        WrkPth = RegGetValue("TaltaZa", ObjKey, "WrkPth", CurDir())
        CurPth = WrkPth
        DirTreInit()
        DirTreSet(CurPth)
        ' Taking the node's Name makes CurPth match the tree key exactly, e.g. the uppercase drive
        ' root "C:\" built in DirTreInit.
        Dim Nods() As TreeNode = DirTre.Nodes.Find(CurPth, True)
        If Nods.Length > 0 Then
            DirTre.SelectedNode = Nods(0)
            CurPth = DirTre.SelectedNode.Name
        End If
        FilLstFill()
        If FilLst.Rows.Count > 0 Then
            FilLst.Rows.Item(0).Selected = False
        End If
        Cancel.Focus()
        IsInit = False
    End Sub

    Private Sub NumDec_TextChanged(sender As Object, e As EventArgs) Handles NumDec.TextChanged
        ' Changing the decimal count re-runs the click handler, so the current file is previewed
        ' again in the new format; UseCom_Click does the same for the comma option.
        FilLst_Click(Nothing, Nothing)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(ResGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        SendToExcel(ResGrd, False)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        SendToBrowser(ResGrd, "")
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        SendToFile(ResGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(ResGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        SendToWord(ResGrd, False)
    End Sub

    Private Sub UseCom_Click(sender As Object, e As EventArgs) Handles UseCom.Click
        FilLst_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Adds the direct subfolders of the folder named by ParNod.Name, each keyed by its full path
    ''' and labelled with its short name.
    ''' </summary>
    Private Sub DirTreAdd(ParNod As TreeNode)
        If ParNod Is Nothing Then Exit Sub
        If ParNod.FullPath = LstPth Then Exit Sub
        Dim SubNod As New TreeNode
        Dim CurDir As New IO.DirectoryInfo(ParNod.Name)
        Dim SubDir As IO.DirectoryInfo
        For Each SubDir In CurDir.GetDirectories
            If Not GenStrings.Contains(InvLst, SubDir.FullName, True) Then
                Dim SubAtr As String = SubDir.Attributes.ToString
                ' The attribute test works on the flag text, e.g. "Hidden, Directory" contains
                ' "Hidden", so that folder is skipped.
                If SubAtr.Contains("Hidden") Or SubAtr.Contains("System") Then Continue For
                SubNod = ParNod.Nodes.Add(SubDir.FullName, SubDir.Name, 5, 5)
                ' GetUpperBound(0) is -1 for an empty array, so the placeholder goes only on
                ' folders with at least one subfolder.
                If SubDir.GetDirectories.GetUpperBound(0) >= 0 Then SubNod.Nodes.Add(".")
            End If
        Next
        LstPth = ParNod.FullPath
    End Sub

    ''' <summary>
    ''' Rebuilds the tree as a "Root" node holding one node per ready drive, each with a placeholder
    ''' so its folders load on first expand.
    ''' </summary>
    Private Sub DirTreInit()
        IsInit = True
        DirTre.Nodes.Clear()
        Dim DatRot As TreeNode = DirTre.Nodes.Add("Root", "My Computer", 0, 0)
        Dim HomDrv As IO.DriveInfo
        For Each HomDrv In IO.DriveInfo.GetDrives()
            If HomDrv.IsReady Then
                Dim ICon As Integer
                Select Case HomDrv.DriveType
                    Case IO.DriveType.CDRom
                        ICon = 2
                    Case IO.DriveType.Fixed
                        ICon = 1
                    Case IO.DriveType.Network
                        ICon = 3
                    Case IO.DriveType.Removable
                        ICon = 4
                    Case Else
                        ICon = 2
                End Select
                Dim ParDir As String = HomDrv.RootDirectory.ToString.ToUpper
                ' The trailing separator is cut from the label, so root "C:\" with volume label
                ' "Data" shows as "Data (C:) ".
                Dim SubTex As String = HomDrv.VolumeLabel & " (" & Mid(ParDir, 1, Len(ParDir) - 1) & ") "
                Dim ParNod As TreeNode = DatRot.Nodes.Add(ParDir, SubTex, ICon, ICon)
                ParNod.Nodes.Add(".")
            End If
        Next
        DatRot.Expand()
        IsInit = False
    End Sub

    ''' <summary>
    ''' Opens the tree down to TarFol one level at a time, filling and expanding each ancestor so
    ''' the next level's node exists to be found.
    ''' </summary>
    Private Sub DirTreSet(TarFol As String)
        Dim TarNod As TreeNode
        If IO.Directory.Exists(TarFol) Then
            ' Indexing Nodes by key looks only at top-level nodes, so for a real folder this is
            ' normally Nothing and the walk below runs.
            TarNod = DirTre.Nodes(TarFol)
            If TarNod Is Nothing Then
                Dim ParNod As TreeNode
                Dim NodStr As String = ""
                ' "D:\Work\Jobs" splits to "D:", "Work", "Jobs" and gives the prefixes "D:\",
                ' "D:\Work" and "D:\Work\Jobs", matching the drive keys with a separator and the
                ' folder keys without one.
                Dim SubArr() As String = Split(TarFol, IO.Path.DirectorySeparatorChar)
                For I As Integer = 0 To UBound(SubArr)
                    If I = 0 Then
                        NodStr = NodStr & SubArr(I) & IO.Path.DirectorySeparatorChar
                    ElseIf I = 1 Then
                        NodStr = NodStr & SubArr(I)
                    Else
                        NodStr = NodStr & IO.Path.DirectorySeparatorChar & SubArr(I)
                    End If
                    Dim FndNod() As TreeNode = DirTre.Nodes.Find(NodStr, True)
                    If FndNod.Length > 0 Then
                        ParNod = FndNod(0)
                        DirTreAdd(ParNod)
                        ParNod.Expand()
                    End If
                Next
            End If
        End If
        ' If no node has the key, the selection becomes Nothing.
        TarNod = DirTre.Nodes.Find(TarFol, True).FirstOrDefault
        DirTre.SelectedNode = TarNod
        DirTre.Focus()
    End Sub

    Private Sub FilLstFill()
        If IsInit Then Exit Sub
        If Not IO.Directory.Exists(CurPth) Then Exit Sub
        FilLst.Rows.Clear()

        Dim CurDir As New IO.DirectoryInfo(CurPth)
        Dim SrcFil As IO.FileInfo
        Dim FilNam, FilLen, FilMod, FilTyp As String
        Dim SrcLst As New List(Of String)
        ' The filter string is split on ";" into patterns, and a file is kept only when "*" plus
        ' its lowercased extension equals one of them, e.g. "*.txt".
        SrcLst.AddRange(ExtString(PntImportFilters()).Split(";"))

        IsInit = True

        For Each SrcFil In CurDir.GetFiles("*.*")

            If Not SrcLst.Contains("*" & SrcFil.Extension.ToLower) Then Continue For
            FilNam = SrcFil.Name
            ' Size is shown in whole kilobytes: 1536000 bytes gives "1,500 kb".
            FilLen = Format(FileLen(SrcFil.FullName) / 1024, "###,###,###") & " kb"
            FilMod = CStr(SrcFil.LastWriteTime)
            FilTyp = PntExtDesc(SrcFil.Extension)
            FilLst.Rows.Add(FilNam, FilLen, FilMod, FilTyp)

        Next

        IsInit = False

    End Sub

    ''' <summary>
    ''' Reads the file's points into ResGrd, formatting northing, easting and elevation with the
    ''' decimal count and comma option, and updates the progress bar as rows are added.
    ''' </summary>
    Private Sub Preview(SrcNam As String)
        DatFrm.Text = "File Data [" & SrcNam & "]"
        Dim PntLst As List(Of SurveyPoint) = PntFileRead(SrcNam, "")
        ResGrd.Rows.Clear()
        If PntLst.Count > 0 Then
            Dim PntNam As String
            Dim StrNor, StrEas, StrElv, StrDes As String
            ResGrd.SuspendLayout()
            Dim PntFmt As String = CStr(FormatStr(CInt(NumDec.Text), UseCom.Checked))
            For I As Integer = 0 To PntLst.Count - 1
                PntNam = PntLst.Item(I).Point
                StrNor = Format(PntLst.Item(I).Northing, PntFmt)
                StrEas = Format(PntLst.Item(I).Easting, PntFmt)
                StrElv = Format(PntLst.Item(I).Elevation, PntFmt)
                StrDes = PntLst.Item(I).RawDescription
                ResGrd.Rows.Add(PntNam, StrNor, StrEas, StrElv, StrDes)
                ' Progress is the share of points added so far: point 25 of 50 gives 50.
                SetValue(ProBar, CInt(I / PntLst.Count * 100))
            Next
            ' Every column but the last, the description, is right-aligned and sized to its
            ' contents.
            For Col As Integer = 0 To ResGrd.ColumnCount - 2
                ResGrd.Columns.Item(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ResGrd.Columns.Item(Col).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next
            ResGrd.ResumeLayout()
            SetValue(ProBar, 100)
        End If
        ' The title always ends with the row count, so a file with no readable points shows "(0)
        ' Points".
        DatFrm.Text &= " (" & CStr(ResGrd.Rows.Count) & ") Points"
    End Sub

    ''' <summary>
    ''' Returns the text before "(" in the first filter entry containing the extension, ignoring
    ''' case, e.g. "Text Points (*.txt)" gives "Text Points"; with no match it returns "".
    ''' </summary>
    Private Function PntExtDesc(FilExt As String) As String
        PntExtDesc = ""
        For Each FilStr As String In PntImportFilters()
            If FilStr.ToUpper.Contains(FilExt.ToUpper) Then
                Dim FndVal As Integer = InStr(FilStr, "(")
                PntExtDesc = Mid(FilStr, 1, FndVal - 2).Trim
                Exit For
            End If
        Next
    End Function

End Class
End Namespace
