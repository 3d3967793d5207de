Imports System.IO

''' <summary>
''' Each node's Name holds its full folder path, and Text holds the shown caption. The top node's
''' Name is "Root". A "." child is a placeholder that gives a node an expand sign until it is
''' filled.
''' </summary>
Public Class DirTreeX

    ' ADD: 12/02/2007

    Private CurPth As String = "C:\" ' Current path
    Private RegKey As String = "Shared" ' Registry key
    Private RegSet As String = "DirTree" ' Registry setting

    ''' <summary>
    ''' While True, AfterExpand and AfterSelect do nothing, so building the tree loads no folders.
    ''' </summary>
    Private IsInit As Boolean = False ' Flag to disable events
    ''' <summary>
    ''' FullPath of nodes already filled, so each node's folders are added only once.
    ''' </summary>
    Private PrcLst As List(Of String) = New List(Of String)

    '  Directory was selected event
    Public Event PathSelected(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Hides names starting with "$", listed system folders, and any folder whose attributes are
    ''' not exactly one combination in ShoSet. One extra flag hides it.
    ''' </summary>
    Private Function DirIsShown(ByVal DirNam As String) As Boolean
        ' Purpose:  look for junk folders to not show
        '           that don't show up in live
        '           environment.  This may not be 100%
        '           correct but is complete enough for what
        '           it is attempting to do
        ' Arguments: S (DirNam As String)
        ' Outputs: F (DirIsShown As Boolean)

        Dim ShoSet As List(Of Integer)
        Dim LocDir As List(Of String)
        Dim DirInf As DirectoryInfo

        DirIsShown = True ' Assume ok

        DirInf = New DirectoryInfo(DirNam) ' Set directory to check

        ShoSet = New List(Of Integer)(
            {FileAttributes.Directory,
             FileAttributes.Directory Or FileAttributes.ReadOnly,
             FileAttributes.Directory Or FileAttributes.System Or FileAttributes.Hidden,
             FileAttributes.Directory Or FileAttributes.System Or FileAttributes.Hidden Or FileAttributes.ReadOnly,
             FileAttributes.Directory Or FileAttributes.Archive,
             FileAttributes.Directory Or FileAttributes.Archive Or FileAttributes.System Or FileAttributes.Hidden,
             FileAttributes.Directory Or FileAttributes.Compressed,
             FileAttributes.Directory Or FileAttributes.Compressed Or FileAttributes.System Or FileAttributes.Hidden,
             FileAttributes.Directory Or FileAttributes.NotContentIndexed,
             FileAttributes.Directory Or FileAttributes.NotContentIndexed Or FileAttributes.ReadOnly,
             FileAttributes.Directory Or FileAttributes.NotContentIndexed Or FileAttributes.Hidden,
             FileAttributes.Directory Or FileAttributes.NotContentIndexed Or FileAttributes.Hidden Or FileAttributes.ReadOnly,
             FileAttributes.Directory Or FileAttributes.NotContentIndexed Or FileAttributes.System Or FileAttributes.Hidden,
             FileAttributes.Directory Or FileAttributes.NotContentIndexed Or FileAttributes.Archive}
            )

        LocDir = New List(Of String)(
            {"BOOT",
             "CONFIG.MSI",
             "RECYCLER",
             "$RECYCLE.BIN",
             "RECOVERY",
             "SYSTEM RECOVERY",
             "SYSTEM VOLUME INFORMATION"}
            )

        If DirInf.Name.StartsWith("$") Then
            DirIsShown = False
        ElseIf Not ShoSet.Contains(DirInf.Attributes) Then
            DirIsShown = False
        ElseIf LocDir.Contains(DirInf.Name.ToUpper) Then
                    DirIsShown = False
        End If

    End Function ' DirTree.DirIsShown

    ''' <summary>
    ''' Listing the subfolders is the test. Any exception, such as access denied or a drive not
    ''' ready, gives False.
    ''' </summary>
    Private Function DirIsValid(ByVal DirNam As String) As Boolean
        ' Purpose:  check if directory exists or can be read.
        '           This does not work for drives that
        '           are ready, i.e. floppy disks, cdrom, etc ...
        ' Arguments: S (DirNam As String)
        '      Outputs: F (DirIsValid As Boolean)

        Dim DirInf As DirectoryInfo

        DirIsValid = True ' Assume ok

        DirInf = New DirectoryInfo(DirNam) ' set directory to check

        Try
            ' Try getting contents, even if they are not needed
            Dim IgnDir As Integer = DirInf.GetDirectories.Length
        Catch ExcDir As Exception
            DirIsValid = False
        End Try

    End Function ' DirIsValid

    Private Sub FolTreAdd(ByVal ParNod As TreeNode)
        ' Purpose:  if on a valid tree node add the folders
        '           beneath the node
        ' Arguments: S (ParNod As TreeNode )

        If ParNod IsNot Nothing Then ' If valid node
            If Not PrcLst.Contains(ParNod.FullPath) Then ' Add if already not processed
                If DirIsValid(ParNod.Name) AndAlso DirIsShown(ParNod.Name) Then ' add a node that is not masked
                    Dim DirInf As DirectoryInfo = New DirectoryInfo(ParNod.Name) ' set parent node's directory
                    Dim SubDir As DirectoryInfo
                    Dim NodAdd As TreeNode
                    For Each SubDir In DirInf.GetDirectories ' Check subdirectories
                        If DirIsShown(SubDir.FullName) Then ' add a node that is not masked
                            NodAdd = ParNod.Nodes.Add(SubDir.FullName, SubDir.Name, 5, 5)
                            If DirIsValid(SubDir.FullName) Then
                                    ' A placeholder is added only when the subfolder has
                                    ' subfolders of its own, so leaf folders show no expand sign.
                                    If SubDir.GetDirectories.Length > 0 Then ' Check for fold exp sign
                                        NodAdd.Nodes.Add(".")
                                    End If
                            Else ' Greyed out folder that is not valid
                                ' Unreadable folders get no placeholder and cannot be expanded.
                                NodAdd.ForeColor = Color.Red
                            End If ' is directory valid?
                        End If ' is allowed to be shown?
                    Next ' SubDir
                End If ' is allowed to be shown?
                PrcLst.Add(ParNod.FullPath) ' Add to processed list
            End If ' node not already processed
        End If ' valid parent node

    End Sub ' FolTre.FolTreAdd

    Private Sub FolTre_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreVue.AfterExpand
        ' Purpose:  Fill in the node ...
        ' Arguments: S

        ' Remove the '.' marker node if it is found.
        If (Not IsInit AndAlso e.Node.FirstNode.Text = ".") Then
            TreVue.Nodes.Remove(e.Node.FirstNode)
            FolTreAdd(e.Node)
        End If
    End Sub ' Fol.FolTre_AfterExpand

    Private Sub FolTre_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreVue.AfterSelect
        ' Purpose: If not in initialization mode
        '          traverse tree for expanded
        '          nodes.  Add nodes accordingly.
        '          Raise the selection with the new CurPth
        ' Arguments: S (sender As System.Object,
        '      E As System.Windows.Forms.TreeViewEventArgs)
        If Not IsInit Then
            ' Fills without removing the placeholder. The later expand removes it, and FolTreAdd
            ' then returns early because the path is already processed.
            If e.Node.Nodes.Count > 0 Then
                FolTreAdd(e.Node)
            End If
            ' Is the new selection acceptable?
            If Not TreVue.SelectedNode.Name = "Root" AndAlso DirIsValid(TreVue.SelectedNode.Name) Then ' Valid selection?
                CurPth = TreVue.SelectedNode.Name
                RaiseEvent PathSelected(sender, e)
            End If
        End If

    End Sub ' FolTre.FolTre_AfterSelect

    Private Sub FolTreInit()
        ' Purpose:  Initialize the folder tree to
        '           top level
        ' Arguments: S

        Dim DriLst As IO.DriveInfo()
        Dim DriCur As IO.DriveInfo
        Dim RefNod As TreeNode
        Dim NodAdd As TreeNode
        Dim RooDir As String
        Dim DirNam As String
        Dim ImgInd As Int16

        IsInit = True ' Prevent actions during initialization
        TreVue.Nodes.Clear() ' Clear list
        RefNod = TreVue.Nodes.Add("Root", "My Computer", 0, 0) ' Add a root node
        ' Evaluate drives
        DriLst = IO.DriveInfo.GetDrives
        For Each DriCur In DriLst
            ' Drives not ready, such as an empty CD drive, are left out entirely.
            If DriCur.IsReady Then ' Is it ready?
                Select Case DriCur.DriveType ' Check type
                    Case IO.DriveType.CDRom
                        ImgInd = 2
                    Case IO.DriveType.Fixed
                        ImgInd = 1
                    Case IO.DriveType.Network
                        ImgInd = 3
                    Case IO.DriveType.Removable
                        ImgInd = 4
                    ' Unknown drive types use the CD image.
                    Case Else
                        ImgInd = 2
                End Select
                RooDir = DriCur.RootDirectory.ToString.ToUpper
                ' Example: label "DATA" and root "C:\" give "DATA (C:) ". The node key stays "C:\"
                ' so path lookups match it.
                DirNam = DriCur.VolumeLabel & " (" & Mid(RooDir, 1, Len(RooDir) - 1) & ") "
                NodAdd = RefNod.Nodes.Add(RooDir, DirNam, ImgInd, ImgInd)
                NodAdd.Nodes.Add(".") ' Place dummy start node
            End If ' drive ready to be accessed?
        Next DriCur
        ' Runs while IsInit is True, so this AfterExpand loads nothing.
        RefNod.Expand() ' Expand the list
        IsInit = False ' Turn initialization flag off

    End Sub ' FolTre.FolTreInit

    Private Sub FolTreSet(ByVal TarFol As String)
        ' Purpose:  set a particular directory
        '           in the folder tree (i.e. dreaded Initialize)
        ' Arguments:  S (TarFol As String)
        '    Inputs:

        Dim SplNam As String()
        Dim FolArr As TreeNode()
        Dim FolNod As TreeNode
        Dim NewFol As String
        Dim DirIdx As Integer

        If IO.Directory.Exists(TarFol) Then
            ' Check if it is in the list already
            FolNod = TreVue.Nodes(TarFol)
            If FolNod Is Nothing Then
                ' Stepwise add each folder
                NewFol = ""
                ' Example: "C:\Users\Me" gives "C:\", then "C:\Users", then "C:\Users\Me". Piece 1
                ' needs no separator because the drive key already ends in "\".
                SplNam = TarFol.Split("\"c)
                For DirIdx = 0 To SplNam.Length - 1
                    If DirIdx = 0 Then
                        NewFol &= SplNam(DirIdx) & "\"
                    ElseIf DirIdx = 1 Then
                        NewFol &= SplNam(DirIdx)
                    Else
                        NewFol &= "\" & SplNam(DirIdx)
                    End If
                    FolArr = TreVue.Nodes.Find(NewFol, True)
                    If FolArr.Length > 0 Then
                        FolNod = FolArr(0)
                        ' Filled before Expand, so AfterExpand only drops the "." placeholder.
                        FolTreAdd(FolNod)
                        FolNod.Expand()
                    End If ' something found
                Next DirIdx
            End If
        End If ' check if dir exists
        FolArr = TreVue.Nodes.Find(TarFol, True)
        FolNod = If(FolArr.Length > 0, FolArr(0), Nothing)
        TreVue.SelectedNode = FolNod ' Make it selected ..
        TreVue.Focus()

    End Sub ' FolTre.FolTreSet

    Private Sub MainCont_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        ' Description: Initialize object
        ' Arguments: S (sender As System.Object, e As System.EventArgs)

        ' Initialize form

        CurPth = CStr(RegGetValue(RegKey, RegSet, "CurPth", "C:\")) ' Retrieve last directory used

        ' The handle can be created again, and FolTreInit rebuilds every node, so stale processed
        ' paths must go.
        PrcLst.Clear() ' Clear the process list
        FolTreInit() ' Initialize object
        FolTreSet(CurPth) ' Set object to directory

        Dim FolArr As TreeNode()

        ' Find searches all levels, so this reaches the nodes FolTreSet built.
        FolArr = TreVue.Nodes.Find(CurPth, True)
        If FolArr.Length > 0 Then
            TreVue.SelectedNode = FolArr(0) ' Make it selected
            ' Taken from the node key so CurPth uses the tree's form of the path.
            CurPth = TreVue.SelectedNode.Name
        Else
            ' When the saved folder is not in the tree, the fallback is "C:\".
            CurPth = "C:\"
        End If

    End Sub ' Fol.MainCont_HandleCreated

    Private Sub MainCont_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        ' Description: Shutdown object ..

        RegPutValue(RegKey, RegSet, "CurPth", CurPth) ' Save last directory

    End Sub ' Fol.MainCont_HandleDestroyed

    Public Property Path
        Get
            ' Throws when nothing is selected, and returns "Root" when the top node is selected.
            Return TreVue.SelectedNode.Name
        End Get
        Set(ByVal TarFol)
            ' Selecting the node raises AfterSelect, so CurPth and PathSelected follow when the
            ' folder is readable.
            FolTreSet(CStr(TarFol))
        End Set
    End Property

End Class
