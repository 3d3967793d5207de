Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp
Imports Application = Autodesk.AutoCAD.ApplicationServices.Core.Application

Partial Public Class AppProject
    Inherits UserControl

    ''' <summary>
    ''' While True, AfterExpand does nothing, so the TopNod.Expand during load leaves every branch
    ''' holding its placeholder.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' This key is passed to ShowHelp to pick the help topic.
    ''' </summary>
    Private ObjKey As String = "DwgPrjTre"
    ''' <summary>
    ''' These fields are replaced on every TreeResetAll, and SysVarReact uses PntNod and SurNod, so
    ''' they always point at the current tree.
    ''' </summary>
    Private TopNod As New TreeNode, AliNod As New TreeNode
    Private PipNod As New TreeNode, PntNod As New TreeNode, SurNod As New TreeNode

    Private Sub MainForm_HandleDestroyed(sender As Object, e As System.EventArgs) Handles Me.HandleDestroyed

        '-- Keep the system events while the handle is only being recreated
        If Me.RecreatingHandle Then Exit Sub

        '-- Release the system events
        RemoveHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        RemoveHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        RemoveHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        RemoveHandler Application.SystemVariableChanged, AddressOf SysVarChanged

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        '-- Set the dark theme if active
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)

        End If

        '-- Set the form title
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text

        End If

        '-- Set the system events
        AddHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        AddHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        AddHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        AddHandler Application.SystemVariableChanged, AddressOf SysVarChanged

        '-- Populate the project tree
        DocActivated(Nothing, Nothing)

        '-- Done loading
        IsInit = False

    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' The "." placeholder is there only on the first expand. Later expands refill the branch
    ''' because TreeAddBranch clears it first.
    ''' </summary>
    Private Sub PrjTre_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles PrjTre.AfterExpand

        '-- Skip if in initialization
        If Not IsInit Then
            '-- Remove the loading placeholder node
            If e.Node.FirstNode.Text = "." Then Me.PrjTre.Nodes.Remove(e.Node.FirstNode)

            '-- Add branches
            TreeAddBranch(e.Node)

        End If

    End Sub

    Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click

        '-- Show web help
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    Private Sub TreRef_Click(sender As Object, e As EventArgs) Handles TreRef.Click

        '-- Refresh the tree
        TreeResetAll()

    End Sub

    ''' <summary>
    ''' Called with Nothing during load, since neither argument is used.
    ''' </summary>
    Private Sub DocActivated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)

        '-- Refresh the tree
        TreeResetAll()

    End Sub

    Private Sub DocCreated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)

        '-- Enable
        Me.Enabled = True

    End Sub

    Private Sub DocCommandEnded(ByVal sender As Object, ByVal e As CommandEventArgs)

    End Sub

    ''' <summary>
    ''' The event fires before the document is removed, so a count of 1 means the last drawing is
    ''' closing.
    ''' </summary>
    Private Sub DocToBeDestroyed(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)

        '-- Disable if all are being closed
        If Application.DocumentManager.Count = 1 Then Me.Enabled = False

    End Sub

    Private Sub PrjTre_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles PrjTre.NodeMouseClick

        ' Clicking any node clears the status text.
        StaLbl.Text = ""

        '-- Make the clicked node the selected one, for right clicks too
        Me.PrjTre.SelectedNode = e.Node

        '-- Set which context menu is visible based on node type
        Select Case e.Node.Name
            ' Root nodes are matched by Name, and child nodes by the image keys set in
            ' TreeAddBranch ("Point", "SurfTin" or "SurfGrid").
            Case "PointRoot" : Me.PrjTre.ContextMenuStrip = Me.PntMnu
            Case "SurfRoot" : Me.PrjTre.ContextMenuStrip = Me.SurMnu
            Case Else
                If e.Node.SelectedImageKey = "Point" Then
                    Me.PrjTre.ContextMenuStrip = Me.PntMnu
                ElseIf e.Node.SelectedImageKey.StartsWith("Surf") Then
                    Me.PrjTre.ContextMenuStrip = Me.SurMnu
                End If

        End Select

    End Sub

    Private Sub SysVarChanged(ByVal sender As Object, ByVal e As SystemVariableChangedEventArgs)

        '-- If a variable was changed, which one was it?
        If e.Name.ToUpper.EndsWith("USERS4") Then
            '-- See if this is one we use
            SysVarReact(CStr(Application.GetSystemVariable("USERS4")))

        End If

    End Sub

    Private Sub SysVarReact(ByVal UsrVal As String)

        ' "All" refreshes both the point and surface branches, "Points" only points, and
        ' "Surfaces" only surfaces. Collapse then Expand raises AfterExpand, which refills the
        ' branch.
        If UsrVal = "All" Or UsrVal = "Points" Then
            '-- Refresh the point branch
            Me.PntNod.Collapse() : Me.PntNod.Expand()

        End If

        If UsrVal = "All" Or UsrVal = "Surfaces" Then
            '-- Refresh the surface branch
            Me.SurNod.Collapse() : Me.SurNod.Expand()

        ElseIf UsrVal <> "Points" Then
            ' This ElseIf belongs to the surface test, so any value other than "All", "Points" or
            ' "Surfaces" rebuilds the whole tree.
            DocActivated(Nothing, Nothing)

        End If

    End Sub

    Private Sub TreeAddBranch(ByVal ParNod As TreeNode)

        '-- Get out if no node or top node
        If ParNod Is Nothing OrElse ParNod Is Me.TopNod Then Exit Sub

        '-- Get the active document
        Dim CurDoc As Document = SupExtEditor.ActDoc()
        ' A transaction must be open here because ObjectId.GetObject below reads through the top
        ' transaction.
        Dim CurDbs As Database = SupExtDatabase.ActDbs()

        '-- Lock the document
        Using CurDoc.LockDocument

            '-- Start a transaction
            Using Trans As Transaction = CurDbs.TransactionManager.StartTransaction

                '-- Optimize updates
                Me.PrjTre.BeginUpdate()

                ' These names must match the keys given to the branch nodes in TreeResetAll.
                Select Case ParNod.Name
                    Case "AlignRoot"
                        '-- Show in the statusbar
                        StaLbl.Text = "..."

                        '-- Clear the tree
                        AliNod.Nodes.Clear()

                        '-- Populate the tree
                        Dim NamLst As List(Of String) = Alignments.GetList
                        ' The names are sorted before adding, so the tree shows them in
                        ' numeric-aware order, for example 2 before 10.
                        GenStrings.SortNumericAlpha(NamLst)
                        For Each AliNam As String In NamLst
                            Dim AliRes As Alignments.AlignInfo = Alignments.GetInfo(AliNam)
                            ' The node key is the handle of the alignment's horizontal object.
                            AliNod.Nodes.Add(AliRes.HorOid.Handle.ToString, AliNam, "Alignment", "Alignment")
                        Next
                        '-- Show the number of alignments in the statusbar
                        StaLbl.Text = "(" & CStr(AliNod.Nodes.Count) & ") Alignments"

                    Case "PipeRoot"

                    Case "PointRoot"
                        '-- Show in the statusbar
                        StaLbl.Text = "..."

                        '-- Clear the tree
                        PntNod.Nodes.Clear()

                        '-- Build the selection filter
                        Dim ObjLst As New List(Of TypedValue)
                        ' The filter selects only block inserts of the point symbol block.
                        ObjLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
                        ObjLst.Add(New TypedValue(DxfCode.BlockName, MapDefault.PntSymNam))
                        Dim SelFlt As New SelectionFilter(ObjLst.ToArray)

                        '-- Build the selection set
                        Dim PsrBlkRef As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(SelFlt)
                        ' Exit Select rather than Exit Sub, so EndUpdate and Commit still run.
                        ' When nothing matches, the point branch stays empty and the status label
                        ' keeps showing "...".
                        If PsrBlkRef.Status <> PromptStatus.OK Then Exit Select

                        '-- Create a list of symbol names
                        Dim PntNamLst As New List(Of String)

                        '-- Create a dictionary of text to object ids
                        Dim PntNamDic As New Dictionary(Of String, ObjectId)

                        '-- Create a list of desired attributes
                        Dim AttNamLst As New List(Of String)(MapDefault.PntAttNam.Split(",", StringSplitOptions.None))

                        '-- Go through each point block
                        Dim PntOidLst As New List(Of ObjectId)(PsrBlkRef.Value.GetObjectIds)
                        For Each PntOid As ObjectId In PntOidLst

                            '-- Get the blockreference
                            Dim PntImgRef As BlockReference = DirectCast(PntOid.GetObject(OpenMode.ForRead), BlockReference)

                            '-- Get the attributes
                            If PntImgRef.AttributeCollection.Count > 0 Then
                                '-- Get the string name at a location
                                For Each grpOid As ObjectId In PntImgRef.AttributeCollection
                                    '-- Cast to the attribute reference
                                    Dim AttRef As AttributeReference = DirectCast(grpOid.GetObject(OpenMode.ForRead), AttributeReference)

                                    '-- See if this is a one we use
                                    If AttNamLst.Contains(AttRef.Tag) Then
                                        ' The list and the dictionary are filled in step, so the
                                        ' sorted list can be mapped back to each block's ObjectId.
                                        ' A repeated point text is listed once, under the
                                        ' first block that carries it.
                                        If Not PntNamDic.ContainsKey(AttRef.TextString) Then
                                            PntNamLst.Add(AttRef.TextString)
                                            PntNamDic.Add(AttRef.TextString, PntImgRef.ObjectId)
                                        End If
                                        ' Only the first attribute whose tag is in the list names
                                        ' the block, and the rest are skipped.
                                        Exit For

                                    End If
                                Next
                            End If
                        Next

                        '-- Sort the point name list
                        GenStrings.SortNumericAlpha(PntNamLst)

                        '-- Fill the tree
                        For Each TxtStr As String In PntNamLst
                            ' The node key holds the block handle as text, which PntLst and PntZom
                            ' read back from the node Name.
                            PntNod.Nodes.Add(PntNamDic(TxtStr).Handle.ToString, TxtStr, "Point", "Point")
                        Next

                        '-- Show the number of points in the statusbar
                        StaLbl.Text = "(" & CStr(PntNod.Nodes.Count) & ") Points"

                    Case "SurfRoot"
                        '-- Show in the statusbar
                        StaLbl.Text = "..."

                        '-- Clear the tree
                        SurNod.Nodes.Clear()

                        '-- Loop thru the dictionary
                        For Each DicKvp As KeyValuePair(Of String, String) In Surfaces.GetNameDict
                            ' Any surface type other than "TIN" gets the grid image. Both keys
                            ' start with "Surf", which selects the surface menu.
                            Dim SurImg As String = CStr(IIf(DicKvp.Value = "TIN", "SurfTin", "SurfGrid"))
                            ' Surface nodes use the name as both key and text. SurLst and SurZom
                            ' read the text back to find the surface.
                            SurNod.Nodes.Add(DicKvp.Key, DicKvp.Key, SurImg, SurImg)
                        Next

                        '-- Show the number of surfaces in the statusbar
                        StaLbl.Text = "(" & CStr(SurNod.Nodes.Count) & ") Surfaces"

                End Select

                '-- End update
                PrjTre.EndUpdate()

                Trans.Commit()
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Clearing and re-adding the nodes replaces TopNod, AliNod, PipNod, PntNod and SurNod. The "."
    ''' placeholders give each branch an expand glyph, and contents are loaded only when the branch
    ''' is expanded.
    ''' </summary>
    Private Sub TreeResetAll()

        '-- Empty the project tree
        PrjTre.Nodes.Clear()

        '-- Add the top node
        TopNod = Me.PrjTre.Nodes.Add("Drawing", "Drawing", "Drawing", "Drawing")

        '-- Add the branches
        AliNod = TopNod.Nodes.Add("AlignRoot", "Alignments", "Alignments", "Alignments")
        PipNod = TopNod.Nodes.Add("PipeRoot", "PipeNetworks", "PipeNetworks", "PipeNetworks")
        PntNod = TopNod.Nodes.Add("PointRoot", "Points", "Points", "Points")
        SurNod = TopNod.Nodes.Add("SurfRoot", "Surfaces", "Surfaces", "Surfaces")

        '-- Add dummy nodes so user interactivity will be added to the tree
        AliNod.Nodes.Add(".") : PipNod.Nodes.Add(".") : PntNod.Nodes.Add(".") : SurNod.Nodes.Add(".")

        '-- Expand the top level
        TopNod.Expand()

        '-- Make the top node the file name
        TopNod.Text = IO.Path.GetFileNameWithoutExtension(SupExtEditor.DwgName(SupExtEditor.ActEdt))

    End Sub

    ''' <summary>
    ''' Acts only when the selected node's name yields a valid ObjectId.
    ''' </summary>
    Private Sub PntLst_Click(sender As Object, e As EventArgs) Handles PntLst.Click

        '-- Get the associated objectid
        Dim CurOid As ObjectId = SupExtObjectId.ObjMix2Oid(PrjTre.SelectedNode.Name)

        '-- If this is valid
        If CurOid.IsValid Then
            '-- Get the active document
            Dim CurDoc As Document = SupExtEditor.ActDoc()
            Dim CurDbs As Database = SupExtDatabase.ActDbs()

            '-- Lock the document
            Using CurDoc.LockDocument

                '-- Start a transaction
                Using Trans As Transaction = CurDbs.TransactionManager.StartTransaction
                    '-- Show a list
                    MsgBox(Points.Block2Survey(CurOid.GetObject(OpenMode.ForRead)).ToString)

                    Trans.Commit()
                End Using
            End Using
        End If

    End Sub

    Private Sub PntZom_Click(sender As Object, e As EventArgs) Handles PntZom.Click

        '-- Get the associated objectid
        Dim CurOid As ObjectId = SupExtObjectId.ObjMix2Oid(PrjTre.SelectedNode.Name)

        '-- If this is valid
        If CurOid.IsValid Then
            '-- Get the active document
            Dim CurDoc As Document = SupExtEditor.ActDoc()
            Dim CurDbs As Database = SupExtDatabase.ActDbs()

            '-- Lock the document
            Using CurDoc.LockDocument

                '-- Start a transaction
                Using Trans As Transaction = CurDbs.TransactionManager.StartTransaction
                    ' The cast expects a BlockReference, which the point nodes built in
                    ' TreeAddBranch refer to.
                    Dim CurBlkRef As BlockReference = CurOid.GetObject(OpenMode.ForRead)

                    '-- Zoom to the center
                    SupExtEditor.ZoomCenter(SupExtEditor.ActEdt, CurBlkRef.Position, 0)

                    Trans.Commit()
                End Using
            End Using
        End If

    End Sub

    Private Sub SurClr_Click(sender As Object, e As EventArgs) Handles SurClr.Click

    End Sub

    Private Sub SurCon_Click(sender As Object, e As EventArgs) Handles SurCon.Click

    End Sub

    Private Sub SurTri_Click(sender As Object, e As EventArgs) Handles SurTri.Click

    End Sub

    Private Sub SurLst_Click(sender As Object, e As EventArgs) Handles SurLst.Click

        ' For the surface root node, the text is "Surfaces" rather than a surface name.
        Dim LstNam As String = PrjTre.SelectedNode.Text

        '-- Get the active document
        Dim CurDoc As Document = SupExtEditor.ActDoc()
        Dim CurDbs As Database = SupExtDatabase.ActDbs()

        '-- Lock the document
        Using CurDoc.LockDocument

            '-- Start a transaction
            Using Trans As Transaction = CurDbs.TransactionManager.StartTransaction
                '-- Show a list
                Dim DatDic As Dictionary(Of String, String) = Surfaces.GetStatDict(Surfaces.GetObjectId(LstNam), True)

                '-- List those that are points
                Using DatGrd As New DataGridView
                    ' The grid is filled from the stats dictionary and shown before the Using
                    ' block disposes it.
                    GenDataGrid.FillFromDictionary(DatGrd, DatDic)

                    SupExtDataGrid.PromptOutput(DatGrd)
                End Using

                Trans.Commit()
            End Using
        End Using

    End Sub

    Private Sub SurZom_Click(sender As Object, e As EventArgs) Handles SurZom.Click

        Dim LstNam As String = PrjTre.SelectedNode.Text

        '-- Get the active document
        Dim CurDoc As Document = SupExtEditor.ActDoc()
        Dim CurDbs As Database = SupExtDatabase.ActDbs()

        '-- Lock the document
        Using CurDoc.LockDocument

            '-- Start a transaction
            Using Trans As Transaction = CurDbs.TransactionManager.StartTransaction
                '-- Get the extents
                Dim ObjExt As Extents3d = Surfaces.Extents(LstNam)

                '-- If these are valid, zoom to them
                If SupExtExtents3d.IsValid(ObjExt) Then SupExtEditor.ZoomWindow(SupExtEditor.ActEdt(), ObjExt.MinPoint, ObjExt.MaxPoint, 0.05F)

                Trans.Commit()
            End Using
        End Using

    End Sub

End Class
