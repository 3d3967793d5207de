' Shows the machine's ready drives and their folders in the TreVue tree, and reports the folder
' the user picks. The tree is built lazily. FolTreInit adds only the drives, each with a "."
' placeholder child, and FolTreAdd fills in one level of subfolders when a node is expanded or
' selected. PrcLst records each filled node so no level is added twice. Node keys hold full
' directory paths and node text holds display names, so lookups and the Path property work on
' keys. The last chosen path is read from GenRegistry when the handle is created, opened through
' FolTreSet, and written back when the handle is destroyed.
Imports System.IO

Public Class DirTreeX

    ''' <summary>
    ''' Holds the last reported folder that could be listed. It is restored from and saved to
    ''' GenRegistry, and falls back to C:\ when the restored path has no node.
    ''' </summary>
    Private CurPth As String = "C:\"

    Private RegKey As String = "Shared"
    Private RegSet As String = "DirTree"

    ''' <summary>
    ''' True while FolTreInit rebuilds the tree, so the expand and select handlers ignore events
    ''' raised by that rebuild, such as the root's Expand call.
    ''' </summary>
    Private IsInit As Boolean = False
    ''' <summary>
    ''' Holds the FullPath of every node whose subfolders FolTreAdd has already processed. This
    ''' check stops a node being filled twice when it is selected and later expanded.
    ''' </summary>
    Private PrcLst As List(Of String) = New List(Of String)

    Public Event PathSelected(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Decides whether a folder is listed at all. The three checks run in order, and the first one
    ''' that matches hides the folder.
    ''' </summary>
    Private Function DirIsShown(ByVal DirNam As String) As Boolean

        Dim RetVal As Boolean

        Dim ThsDir As DirectoryInfo
        Dim BosAtr As List(Of Integer)
        Dim LstNam As List(Of String)

        RetVal = True
        ThsDir = New DirectoryInfo(DirNam)
        ' The directory's attributes, read as one integer, must equal one of these exact
        ' combinations. Any other combination hides the folder, even one with a single extra flag.
        BosAtr = New List(Of Integer)({16, 17, 22, 23, 48, 54, 2064, 2070, 8208, 8209, 8210, 8211, 8214, 8240})
        ' Names are compared after ToUpper, so matching ignores case.
        LstNam = New List(Of String)({"BOOT", "CONFIG.MSI", "RECYCLER", "$RECYCLE.BIN", "RECOVERY", "SYSTEM RECOVERY", "SYSTEM VOLUME INFORMATION"})

        If ThsDir.Name.StartsWith("$") Then
            'Starts with a dollar symbol, do not show.
            RetVal = False
        ElseIf Not BosAtr.Contains(CInt(ThsDir.Attributes)) Then
            'Directory has an invalid set of attributes, usually wrong hidden attribute.
            RetVal = False
        ElseIf LstNam.Contains(ThsDir.Name.ToUpper) Then
            'Directory is in invalid list, do not show.
            RetVal = False
        Else
            'Otherwise show.
        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Treats a folder as usable when its subfolders can be listed. Any exception from
    ''' GetDirectories, such as denied access or a missing path, makes it invalid.
    ''' </summary>
    Private Function DirIsValid(ByVal DirNam As String) As Boolean

        Dim RetVal As Boolean
        Dim WrkDir As DirectoryInfo

        RetVal = True

        WrkDir = New DirectoryInfo(DirNam)

        Try

            Call WrkDir.GetDirectories()

        Catch ThsExp As Exception

            RetVal = False

        End Try

        Return RetVal

    End Function

    Private Sub FolTreAdd(ByVal ParNod As TreeNode)
        'Note: ParNod is the node for the parent directory.
        If Not (ParNod Is Nothing) AndAlso Not PrcLst.Contains(ParNod.FullPath) Then
            ' ParNod.Name is the folder's full path. A parent that can't be listed or is hidden
            ' gets no children, but it is still recorded in PrcLst below and is not tried again.
            If DirIsValid(ParNod.Name) AndAlso DirIsShown(ParNod.Name) Then
                'Only add directory if it is shown.
                Dim ParInf As DirectoryInfo = New DirectoryInfo(ParNod.Name)
                'Process the sub-directory level.
                For Each SubDir As DirectoryInfo In ParInf.GetDirectories
                    If DirIsShown(SubDir.FullName) Then
                        'Only add directory if it is shown.
                        Dim SubNod As TreeNode = ParNod.Nodes.Add(SubDir.FullName, SubDir.Name, 5, 5)
                        If DirIsValid(SubDir.FullName) Then
                            'Contains valid directories?
                            If SubDir.GetDirectories.Length > 0 Then SubNod.Nodes.Add(".")
                        Else
                            'Invalid / blocked directory.
                            SubNod.ForeColor = Color.Red
                        End If
                    End If
                Next
            End If
            'Add path to processed list after all processing.
            PrcLst.Add(ParNod.FullPath)
        End If
    End Sub

    ''' <summary>
    ''' Loads a node's subfolders the first time it is expanded, detected by its first child being
    ''' the "." placeholder. Later expansions find real children and do nothing.
    ''' </summary>
    Private Sub FolTre_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreVue.AfterExpand

        If Not IsInit Then
            If e.Node.FirstNode.Text = "." Then
                Call TreVue.Nodes.Remove(e.Node.FirstNode)
                Call FolTreAdd(e.Node)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Selecting a node with children fills in its subfolders. If the placeholder is still there, a
    ''' later expansion removes it, and FolTreAdd then returns at once because the path is already
    ''' in PrcLst.
    ''' </summary>
    Private Sub FolTre_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreVue.AfterSelect

        If Not IsInit Then

            If e.Node.Nodes.Count > 0 Then
                Call FolTreAdd(e.Node)
            End If

            ' The computer root and folders that can't be listed are never reported, so CurPth
            ' only takes listable paths here.
            If TreVue.SelectedNode.Name <> "Root" AndAlso DirIsValid(TreVue.SelectedNode.Name) Then
                CurPth = TreVue.SelectedNode.Name
                RaiseEvent PathSelected(sender, e)
            End If

        End If

    End Sub

    Private Sub FolTreInit()

        Dim RooNod As TreeNode

        'This only adds the computer level and drives.

        IsInit = True
        TreVue.Nodes.Clear()
        RooNod = TreVue.Nodes.Add("Root", "My Computer", 0, 0)

        For Each Drv As DriveInfo In DriveInfo.GetDrives
            If Drv.IsReady Then
                Dim DrvImg As Short
                ' Picks the image list index by drive type. Types not listed share the CD image.
                Select Case Drv.DriveType
                    Case DriveType.CDRom
                        DrvImg = 2
                    Case DriveType.Fixed
                        DrvImg = 1
                    Case DriveType.Network
                        DrvImg = 3
                    Case DriveType.Removable
                        DrvImg = 4
                    Case Else
                        DrvImg = 2
                End Select
                Dim DrvStr As String = Drv.RootDirectory.ToString.ToUpper
                ' Mid drops the trailing backslash, so a drive labelled Data at D:\ shows as "Data
                ' (D:) " while its key stays "D:\".
                Dim StrNam As String = Drv.VolumeLabel & " (" & Mid(DrvStr, 1, Len(DrvStr) - 1) & ") "
                RooNod.Nodes.Add(DrvStr, StrNam, DrvImg, DrvImg).Nodes.Add(".")
            End If
        Next

        RooNod.Expand()
        IsInit = False

    End Sub

    ''' <summary>
    ''' Opens the tree down to TarFol and selects its node. Setting SelectedNode raises AfterSelect,
    ''' which fills that node and reports the path.
    ''' </summary>
    Private Sub FolTreSet(ByVal TarFol As String)

        Dim TarNod As TreeNode
        Dim ChkNam As String
        Dim FolPth() As String

        If Directory.Exists(TarFol) Then

            'Find the node the target folder, if it exists.
            TarNod = TreVue.Nodes.Item(TarFol)
            If TarNod Is Nothing Then

                Dim WrkNod As TreeNode

                'If it doesn't exist, process every part of the node.
                ChkNam = ""
                ' Builds the path one level at a time so that each level's node exists before it
                ' is searched for. For example, C:\Data\Logs gives the keys C:\, C:\Data and
                ' C:\Data\Logs. Filling and expanding each found node creates the next level, so
                ' the order matters.
                FolPth = TarFol.Split("\")
                For PthCnt As Integer = 0 To FolPth.Length - 1
                    If PthCnt = 0 Then
                        ChkNam = ChkNam & FolPth(PthCnt) & "\"
                    ElseIf PthCnt = 1 Then
                        ChkNam = ChkNam & FolPth(PthCnt)
                    Else
                        ChkNam = ChkNam & "\" & FolPth(PthCnt)
                    End If
                    Dim NodArr() As TreeNode = TreVue.Nodes.Find(ChkNam, True)
                    If NodArr.Length > 0 Then
                        WrkNod = NodArr(0)
                        Call FolTreAdd(WrkNod)
                        WrkNod.Expand()
                    End If
                Next

            End If

        End If

        ' Nodes.Item only looks at top-level keys, so folder nodes are found by the recursive
        ' Find. If nothing matches, the selection is cleared.
        TarNod = TreVue.Nodes.Item(TarFol)
        If TarNod Is Nothing AndAlso Not String.IsNullOrEmpty(TarFol) Then
            Dim FndArr() As TreeNode = TreVue.Nodes.Find(TarFol, True)
            If FndArr.Length > 0 Then TarNod = FndArr(0)
        End If

        'Set the folder to be selected.
        TreVue.SelectedNode = TarNod
        TreVue.Focus()

    End Sub

    Private Sub MainCont_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.HandleCreated

        CurPth = CStr(GenRegistry.RegGetValue(RegKey, RegSet, "CurPth", "C:\"))

        ' PrcLst is cleared before the rebuild because the new nodes all start unfilled.
        PrcLst.Clear()
        Call FolTreInit()

        Call FolTreSet(CurPth)

        ' Checks whether the restored path got a node. If not, CurPth falls back to C:\ without
        ' changing the selection.
        Dim NodArr() As TreeNode = TreVue.Nodes.Find(CurPth, True)

        If NodArr.Length > 0 Then
            TreVue.SelectedNode = NodArr(0)
            CurPth = TreVue.SelectedNode.Name
        Else
            CurPth = "C:\"
        End If

    End Sub

    Private Sub MainCont_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.HandleDestroyed
        ' Saves the last reported folder so the next HandleCreated can reopen it.
        Call GenRegistry.RegPutValue(RegKey, RegSet, "CurPth", CurPth)
    End Sub

    ''' <summary>
    ''' Reading returns the selected node's key, which is a full path or "Root". Setting converts
    ''' the value to a string and navigates through FolTreSet.
    ''' </summary>
    Public Property Path() As Object
        Get
            Return TreVue.SelectedNode.Name
        End Get
        Set(ByVal value As Object)
            Call FolTreSet(CType(value, String))
        End Set
    End Property

End Class
