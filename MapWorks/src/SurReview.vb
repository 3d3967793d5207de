' Lets the user browse drives and folders in a lazily filled tree, lists the grid and TIN surface
' files in the selected folder, and shows a clicked file's header values in a results grid. Tree
' nodes are keyed by full folder path and carry a "." placeholder child until DirTreAdd replaces
' it with the real subfolders. Preview reads the file and stores its extents in MinPnt and MaxPnt,
' which ExtProcess then draws, highlights or zooms to. IsInit silences the tree and list handlers
' while controls are being filled. The folder, the HdrOnl state and the splitter width are written
' to the registry on closing.
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.ApplicationServices
Imports DotNetSupp
Imports System.IO
Imports System.Math
Public Class SurReview
	#Region " Module Variables"
	''' <summary>
	''' Tree path of the last node DirTreAdd filled, so a second call for the same node in a row
	''' adds no duplicate children.
	''' </summary>
	Private LstPth As String
	''' <summary>
	''' Starts True so that events raised while the form builds its controls are ignored until
	''' MainForm_Load finishes.
	''' </summary>
	Private IsInit As Boolean = True
	Private WrkPth As String
	Private CurPth As String
	Private CurFil As String
	''' <summary>
	''' Header and data from the most recent read; each Preview overwrites them.
	''' </summary>
	Private GrdHed As GridHeader
	Private GrdDat(,) As Double
	Private TinHed As OldHeader
	Private TinPts As Point3d()
	Private TinLnk As TinTriangle()
	Private TinEdg As TinEdge()
	''' <summary>
	''' Extents of the last previewed file; until a file is previewed both are the origin, so the
	''' extent buttons act on a zero-size box.
	''' </summary>
	Private MinPnt As Point3d
	Private MaxPnt As Point3d
	Private ObjKey As String = "SurFilRev"
	#End Region

	#Region " Control Events"
	Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
		WrkPth = CurPth
		Me.Close()
	End Sub
	''' <summary>
	''' Does nothing until a file has been previewed, since CurFil is set only in Preview.
	''' </summary>
	Private Sub CpyClp_Click(sender As Object, e As EventArgs) Handles CpyClp.Click
		If String.IsNullOrEmpty(CurFil) Then
			Exit Sub
		End If
		Clipboard.SetText(CurFil)
	End Sub
	''' <summary>
	''' Node Name holds the folder's full path, while FullPath is the tree's text path; the first is
	''' read from disk, the second is compared with LstPth.
	''' </summary>
	Private Sub DirTreAdd(ByVal ParNod As TreeNode)
		Dim ValAtrLst As New List(Of Integer)
		Dim NewNod As New TreeNode
		If ParNod Is Nothing Then
			Exit Sub
		End If
		If ParNod.FullPath = LstPth Then
			Exit Sub
		End If
	#Disable Warning BC42353
		Dim NewPth As New DirectoryInfo(ParNod.Name)
	#Enable Warning BC42353
		' Folder attributes must equal one of these values exactly: Directory, alone or combined
		' with ReadOnly, Archive or NotContentIndexed. A hidden folder (Directory plus Hidden, 18)
		' is therefore left out.
		ValAtrLst.AddRange({16, 17, 48, 8208, 8240})
		For Each SubFol As DirectoryInfo In NewPth.GetDirectories()
			If ValAtrLst.Contains(CType(SubFol.Attributes, FileAttributes)) Then
				NewNod = ParNod.Nodes.Add(SubFol.FullName, SubFol.Name, 5, 5)
				' A placeholder child is added only when the folder has at least one subfolder, so
				' the expand button appears only where there is something to show.
				If SubFol.GetDirectories.GetUpperBound(0) >= 0 Then
					NewNod.Nodes.Add(".")
				End If
			End If
		Next
		LstPth = ParNod.FullPath
	End Sub
	Private Sub DirTre_AfterExpand(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles DirTre.AfterExpand
		If IsInit Then
			Exit Sub
		End If
		' The placeholder is removed before filling so that it does not remain beside the real
		' subfolders.
		If e.Node.FirstNode.Text = "." Then
			DirTre.Nodes.Remove(e.Node.FirstNode)
			DirTreAdd(e.Node)
		End If
	End Sub
	Private Sub DirTre_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles DirTre.AfterSelect
		If IsInit Then
			Exit Sub
		End If
		' A node without children is filled on selection. A folder with no subfolders just stays
		' empty.
		If e.Node.Nodes.Count = 0 Then
			DirTreAdd(e.Node)
		End If
		' The node Name, not its text, gives the folder path used to list files; the current cell
		' is then cleared so no file appears chosen.
		CurPth = DirTre.SelectedNode.Name
		FileListFill()
		FilLst.CurrentCell = Nothing
	End Sub
	Private Sub DirTreInit()
		Dim NewNod As TreeNode
		Dim SetNod As Short
		Dim PntLoc As String
		Dim DspNam As String
		IsInit = True
		DirTre.Nodes.Clear()
		' The root is keyed "Root", which MainForm_FormClosing refuses to store as a working
		' folder.
		NewNod = DirTre.Nodes.Add("Root", "My Computer", 0, 0)
		For Each ActDvr As DriveInfo In DriveInfo.GetDrives()
			If ActDvr.IsReady Then
				Select Case ActDvr.DriveType
					Case DriveType.CDRom
						SetNod = 2
					Case DriveType.Fixed
						SetNod = 1
					Case DriveType.Network
						SetNod = 3
					Case DriveType.Removable
						SetNod = 4
					Case Else
						SetNod = 2
				End Select
				' Drive keys are upper-case root paths ending in the separator, e.g. "D:\"; with
				' label "Data" the text becomes "Data (D:) " after the trailing separator is
				' dropped.
				PntLoc = ActDvr.RootDirectory.ToString.ToUpper
				DspNam = String.Concat(ActDvr.VolumeLabel, " (", Mid$(PntLoc, 1, Len(PntLoc) - 1), ") ")
				NewNod.Nodes.Add(PntLoc, DspNam, SetNod, SetNod).Nodes.Add(".")
			End If
		Next
		NewNod.Expand()
		IsInit = False
	End Sub
	''' <summary>
	''' Opens the tree down to TarFol by rebuilding node keys one level at a time, filling and
	''' expanding each found node so that the next key exists.
	''' </summary>
	Private Sub DirTreSet(ByVal TarFol As String)
		Dim CurLst() As String
		Dim NewNod As TreeNode
		Dim FndLst() As TreeNode
		Dim SetPth As String
		If Directory.Exists(TarFol) Then
			' The key lookup searches only the top-level nodes, so for a real folder path it
			' normally returns Nothing and the walk runs.
			NewNod = DirTre.Nodes.Item(TarFol)
			If NewNod Is Nothing Then
				SetPth = Nothing
				' For "C:\Work\Maps" the parts are {"C:", "Work", "Maps"} and the keys become
				' "C:\", "C:\Work", "C:\Work\Maps". Only the first part gets a trailing separator,
				' to match the drive keys.
				CurLst = Split(TarFol, Path.DirectorySeparatorChar)
				For Item As Int16 = 0 To CType(UBound(CurLst), Short)
					If Item = 0 Then
						SetPth = String.Concat(SetPth, CurLst(Item), Path.DirectorySeparatorChar)
					ElseIf Item = 1 Then
						SetPth = String.Concat(SetPth, CurLst(Item))
					Else
						SetPth = String.Concat(SetPth, Path.DirectorySeparatorChar, CurLst(Item))
					End If
					FndLst = DirTre.Nodes.Find(SetPth, True)
					If FndLst.Length > 0 Then
						NewNod = FndLst(0)
						DirTreAdd(NewNod)
						NewNod.Expand()
					End If
				Next
			End If
		End If
		' This search is recursive; if TarFol was never reached, the selection is cleared.
		NewNod = DirTre.Nodes.Find(TarFol, True).FirstOrDefault
		DirTre.SelectedNode = NewNod
		DirTre.Focus()
	End Sub
	Private Sub ExtDrw_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtDrw.Click
		ExtProcess("D")
	End Sub
	Private Sub ExtSho_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtSho.Click
		ExtProcess("S")
	End Sub
	Private Sub ExtZom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtZom.Click
		ExtProcess("Z")
	End Sub
	Private Sub FilLst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FilLst.Click
		Dim FilNam As String
		Dim FilFul As String
		If IsInit Then
			Exit Sub
		End If
		If FilLst.Rows.Count = 0 Then
			Exit Sub
		End If
		If FilLst.CurrentCell Is Nothing Then
			Exit Sub
		End If
		FilNam = CStr(FilLst(0, FilLst.CurrentCell.RowIndex).Value)
		' The file name comes from the first grid column of the current row; files deleted since
		' listing are skipped.
		FilFul = String.Concat(CurPth, "\", FilNam)
		If Not File.Exists(FilFul) Then
			Exit Sub
		End If
		Preview(FilFul)
	End Sub
	Private Sub FileListFill()
		Dim RowAdd As New List(Of Object)
		Dim FilNam As String
		Dim FilSiz As String
		Dim FilLst As List(Of String)
		Dim FilDat As String
		Dim FilExt As String
		Dim FilTyp As String
		Dim FolInf As DirectoryInfo
		If IsInit Then
			Exit Sub
		End If
		If Not Directory.Exists(CurPth) Then
			Exit Sub
		End If
		Me.FilLst.Rows.Clear()
		FolInf = New DirectoryInfo(CurPth)
		FilLst = New List(Of String)
		' Each filter entry has the form "*.ext"; a file is kept only when "*" plus its extension
		' is an exact, case-sensitive match.
		FilLst.AddRange(GenSystem.ExtString(GrdImportFilters).Split(";"c))
		FilLst.AddRange(GenSystem.ExtString(TinImportFilters).Split(";"c))
		' Raised again during the fill so that handlers checking IsInit ignore the rows being
		' added.
		IsInit = True
	#Disable Warning BC42353
		For Each File As FileInfo In FolInf.GetFiles("*.*")
	#Enable Warning BC42353
			If FilLst.Contains(String.Concat("*", File.Extension)) Then
				FilNam = File.Name
				' Size shown in whole kilobytes, e.g. 2,560,000 bytes / 1024 = 2500 gives "2,500
				' kb".
				FilSiz = String.Concat(Format(FileLen(File.FullName) / 1024, "###,###,##0"), " kb")
				FilDat = File.LastWriteTime
				FilExt = File.Extension
				FilTyp = SurImpFmtDesc(FilExt)
				Me.FilLst.Rows.Add(New Object() {FilNam, FilSiz, FilDat, FilTyp})
			End If
		Next File
		IsInit = False
	End Sub
	Private Sub Help_Click(sender As Object, e As EventArgs) Handles Help.Click
		ShowHelp(ActEdt, ObjKey)
	End Sub
	Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' Only a path containing a backslash is saved, which excludes the "Root" key and an empty
		' value.
		If CurPth <> "Root" And InStr(CurPth, "\") > 0 Then
			Call GenRegistry.RegPutValue("MapWorks", ObjKey, "WrkPth", CurPth)
		End If
		Call GenRegistry.RegPutValue("MapWorks", ObjKey, "HdrOnl", HdrOnl.Checked)
		Call GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
	End Sub
	Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Dim FndNod() As TreeNode
		If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
		If Not Debugger.IsAttached Then
			Text = String.Concat("MapWorks ", Text)
		End If
		' Falls back to the process's current directory when nothing is stored yet.
		WrkPth = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "WrkPth", CurDir))
		SplCon.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width))
		CurPth = WrkPth
		DirTreInit()
		DirTreSet(CurPth)
		' The node is found again and its Name is copied to CurPth, so the path matches the tree
		' key, e.g. the upper-case drive root.
		FndNod = DirTre.Nodes.Find(CurPth, True)
		If FndNod.Length > 0 Then
			DirTre.SelectedNode = FndNod(0)
			CurPth = DirTre.SelectedNode.Name
		End If
		FileListFill()
		FilLst.CurrentCell = Nothing
		IsInit = False
		Cancel.Focus()
	End Sub
	Private Sub TbrCpy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrCpy.Click
		GenDataGrid.SendToClipboard(ResGrd)
	End Sub
	Private Sub TbrSav_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrSav.Click
		SendToFile(ResGrd)
	End Sub
	Private Sub TbrPrt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrPrt.Click
		GenDataGrid.SendToBrowser(ResGrd, "")
	End Sub
	Private Sub TbrTbl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrTbl.Click
		If FilLst.CurrentCell Is Nothing Then
			Exit Sub
		End If
		' Uses the row selected in the file list, which may not be the file last previewed; the
		' path is stored with forward slashes before the grid is sent.
		ResGrd.Tag = (CurPth & "\" & FilLst(0, FilLst.CurrentCell.RowIndex).Value).Replace("\", "/")
		SendToTable(ResGrd)
	End Sub
	Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
		GenDataGrid.SendToExcel(ResGrd, False)
	End Sub
	Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
		GenDataGrid.SendToWord(ResGrd, False)
	End Sub
	#End Region

	#Region " Methods"
	''' <summary>
	''' "D" adds a closed ByLayer (colour 256) polyline to model space, "S" draws temporary edges
	''' and "Z" zooms to the box with a 0.1 margin. The first two work at zero elevation and ignore
	''' the Z of the extents.
	''' </summary>
	Private Sub ExtProcess(ByVal ProCmd As String)
		Dim LftBot As Point3d = MinPnt
		Dim RgtTop As Point3d = MaxPnt
		Select Case ProCmd
			Case "D"
				Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
					Dim ActSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
					Dim PlyTmp As New Polyline(4)
					PlyTmp.SetDatabaseDefaults()
					PlyTmp.ColorIndex = 256
					PlyTmp.Closed = True
					' Vertices run lower-left, upper-left, upper-right, lower-right, so the
					' polyline outlines the extents.
					PlyTmp.AddVertexAt(0, New Point2d(LftBot.X, LftBot.Y), 0, 0, 0)
					PlyTmp.AddVertexAt(1, New Point2d(LftBot.X, RgtTop.Y), 0, 0, 0)
					PlyTmp.AddVertexAt(2, New Point2d(RgtTop.X, RgtTop.Y), 0, 0, 0)
					PlyTmp.AddVertexAt(3, New Point2d(RgtTop.X, LftBot.Y), 0, 0, 0)
					ActSpc.AppendEntity(PlyTmp)
					Trans.AddNewlyCreatedDBObject(PlyTmp, True)
					Trans.Commit()
				End Using
			Case "S"
				Call GrDraw(New Point3d(LftBot.X, LftBot.Y, 0), New Point3d(LftBot.X, RgtTop.Y, 0), 1, True)
				Call GrDraw(New Point3d(LftBot.X, RgtTop.Y, 0), New Point3d(RgtTop.X, RgtTop.Y, 0), 1, True)
				Call GrDraw(New Point3d(RgtTop.X, RgtTop.Y, 0), New Point3d(RgtTop.X, LftBot.Y, 0), 1, True)
				Call GrDraw(New Point3d(RgtTop.X, LftBot.Y, 0), New Point3d(LftBot.X, LftBot.Y, 0), 1, True)
				Call ActEdt.UpdateScreen()
			Case "Z"
				Call ZoomWindow(ActEdt, LftBot, RgtTop, 0.1F)
		End Select
		Call GenSystem.DoEvents()
	End Sub
	''' <summary>
	''' Shows header values for a grid or TIN file and records its extents for ExtProcess.
	''' </summary>
	Private Sub Preview(ByVal FilNam As String)
		Dim FilExt As String
		ResGrd.Rows.Clear()
		CurFil = FilNam
		DatFrm.Text = "File Data"
		FilExt = Path.GetExtension(FilNam)
		' This is a substring test on the joined filter text, e.g. ".grd" is found in "*.grd;...".
		' Grid filters are tested first, so an extension listed in both is read as a grid.
		If GenSystem.ExtString(GrdImportFilters).Contains(FilExt) Then
			TypGrd.Checked = True
			' When reading fails, the results stay empty, the frame keeps "File Data" and MinPnt
			' and MaxPnt keep the previous file's extents.
			If Not ReadGridFile(FilNam, GrdHed, GrdDat, HdrOnl.Checked) Then
				Exit Sub
			End If
			DatFrm.Text = Path.GetFileName(FilNam)
			' Any positive null value is replaced by -9999 in the stored header, and that is what
			' the Null row shows.
			If GrdHed.NulVal > 0 Then
				GrdHed.NulVal = -9999
			End If
			MinPnt = New Point3d(GrdHed.EasMin, GrdHed.NorMin, GrdHed.ElvMin)
			MaxPnt = New Point3d(GrdHed.EasMax, GrdHed.NorMax, GrdHed.ElvMax)
			ResGrd.Rows.Clear()
			ResGrd.Rows.Add(New Object() {"LLX:", Format(GrdHed.EasMin, "0.0000")})
			ResGrd.Rows.Add(New Object() {"LLY:", Format(GrdHed.NorMin, "0.0000")})
			ResGrd.Rows.Add(New Object() {"URX:", Format(GrdHed.EasMax, "0.0000")})
			ResGrd.Rows.Add(New Object() {"URY:", Format(GrdHed.NorMax, "0.0000")})
			ResGrd.Rows.Add(New Object() {"MinElv:", Format(GrdHed.ElvMin, "0.0000")})
			ResGrd.Rows.Add(New Object() {"MaxElv:", Format(GrdHed.ElvMax, "0.0000")})
			ResGrd.Rows.Add(New Object() {"Rows:", Format(GrdHed.NumRow, "0")})
			ResGrd.Rows.Add(New Object() {"Cols:", Format(GrdHed.NumCol, "0")})
			ResGrd.Rows.Add(New Object() {"CelWid:", Format(GrdHed.CelWid, "0.0000")})
			ResGrd.Rows.Add(New Object() {"CelHgt:", Format(GrdHed.CelHgt, "0.0000")})
			ResGrd.Rows.Add(New Object() {"Rotate:", Format(GrdHed.Rotate, "0.0000")})
			' An empty format string leaves the value in its general form.
			ResGrd.Rows.Add(New Object() {"Null:", Format(GrdHed.NulVal, "")})
			ResGrd.Rows.Add(New Object() {"Desc:", GrdHed.DesStr})
			ResGrd.Rows.Add(New Object() {"ProjCode:", Format(GrdHed.PrjCod, "0")})
			ResGrd.Rows.Add(New Object() {"Creator:", GrdHed.CreNam})
			ResGrd.Rows.Add(New Object() {"Created:", Format(GrdHed.DatTim, "")})
		ElseIf GenSystem.ExtString(TinImportFilters).Contains(FilExt) Then
			TypTin.Checked = True
			If Not ReadTinFile(FilNam, TinHed, TinEdg, TinLnk, TinPts, HdrOnl.Checked) Then
				Exit Sub
			End If
			DatFrm.Text = Path.GetFileName(FilNam)
			MinPnt = New Point3d(TinHed.EasMin, TinHed.NorMin, TinHed.ElvMin)
			MaxPnt = New Point3d(TinHed.EasMax, TinHed.NorMax, TinHed.ElvMax)
			ResGrd.Rows.Clear()
			ResGrd.Rows.Add(New Object() {"LLX:", Format(TinHed.EasMin, "0.0000")})
			ResGrd.Rows.Add(New Object() {"LLY:", Format(TinHed.NorMin, "0.0000")})
			ResGrd.Rows.Add(New Object() {"URX:", Format(TinHed.EasMax, "0.0000")})
			ResGrd.Rows.Add(New Object() {"URY:", Format(TinHed.NorMax, "0.0000")})
			ResGrd.Rows.Add(New Object() {"MinElv:", Format(TinHed.ElvMin, "0.0000")})
			ResGrd.Rows.Add(New Object() {"MaxElv:", Format(TinHed.ElvMax, "0.0000")})
			ResGrd.Rows.Add(New Object() {"Edges:", Format(TinHed.NumEdg, "0")})
			ResGrd.Rows.Add(New Object() {"Points:", Format(TinHed.NumPts, "0")})
			ResGrd.Rows.Add(New Object() {"Triangles:", Format(TinHed.NumTri, "0")})
			ResGrd.Rows.Add(New Object() {"Desc:", TinHed.DesStr})
			ResGrd.Rows.Add(New Object() {"ProjCode:", Format(TinHed.PrjCod, "0")})
			ResGrd.Rows.Add(New Object() {"Creator:", TinHed.CreNam})
			ResGrd.Rows.Add(New Object() {"Created:", Format(TinHed.DatTim, "")})
		End If
		' Clears the current cell so that no row appears selected after filling.
		ResGrd.CurrentCell = Nothing
	End Sub
	#End Region
End Class
