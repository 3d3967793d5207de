' Imports an InRoads storm and sanitary database into the drawing as a pipe network. Import reads
' the Manholes and Pipes tables from the chosen file and turns each row into a NetStructure or
' NetPipe keyed by its ID. Both dictionaries, named after the file, go to NetworkCreate inside one
' transaction. That transaction is committed only after creation returns, and the view is then
' zoomed to the extents of the result. Progress is echoed on the command line, with a DoEvents
' call after each message so it is shown before the next long step.
Imports MapWorks
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports TaltaZa.ComPipes
Imports TaltaZa.ComStruct
Imports Microsoft.Win32

Namespace Global.MapWorks
    ''' <summary>
    ''' Network-Enabling Utilities Class
    ''' </summary>
    Friend Module NetCmdUtils

        ''' <summary>
        ''' Imports an InRoads Storm &amp; Sanitary Database (SDB)<br/><br/>
        ''' Command: importNet
        ''' </summary>
        Public Sub Import()
            Using OPEN_FILE_DIALOG As New OpenFileDialog
                ' configure the Open File dialog
                With OPEN_FILE_DIALOG
                    .Filter = "InRoads Storm & Sanitary Database (*.sdb)|*.sdb"
                    .Title = "Select Database File"
                    ' The dialog opens in the folder that DwgPath returns for the active editor's
                    ' drawing.
                    .InitialDirectory = DwgPath(ActEdt())
                End With
                ' prompt the user for a SDB file to import
                If OPEN_FILE_DIALOG.ShowDialog() = DialogResult.OK Then
                    ' get the structure file name (we will add ".str" ourselfs)
                    Dim STR_FILE As String = IO.Path.GetFileNameWithoutExtension(OPEN_FILE_DIALOG.FileName)
                    ' read the manholes table
                    EchoString(ActEdt(), "DS> Reading Manholes Table ... ", False)
                    DotNetSupp.GenSystem.DoEvents()
                    ' The whole Manholes table is read into memory from the selected file before
                    ' any drawing work starts.
                    Dim MAN_HOLES As DataTable =
                        DotNetSupp.GenDatabase.DbGetDataTable(OPEN_FILE_DIALOG.FileName, "Manholes")
                    EchoString(ActEdt(), "DS> Reading Manholes Table ... Done.", True)
                    DotNetSupp.GenSystem.DoEvents()
                    ' read the pipes table
                    EchoString(ActEdt(), "DS> Reading Pipes Table ... ", False)
                    DotNetSupp.GenSystem.DoEvents()
                    ' The Pipes table comes from the same file path as the manholes, so both parts
                    ' of the network come from one database.
                    Dim NET_PIPES As DataTable =
                        DotNetSupp.GenDatabase.DbGetDataTable(OPEN_FILE_DIALOG.FileName, "Pipes")
                    EchoString(ActEdt(), "DS> Reading Pipes Table ... Done.", True)
                    DotNetSupp.GenSystem.DoEvents()
                    ' did we get anything?
                    If MAN_HOLES.Rows.Count > 0 AndAlso NET_PIPES.Rows.Count > 0 Then
                        ' The Using block disposes the transaction, so if any step below throws
                        ' before Commit, the drawing changes are abandoned rather than kept.
                        Using TRN_MGR As Transaction = ActDbs().TransactionManager.StartTransaction
                            ModelSpace(ActDbs(), OpenMode.ForWrite)
                            ' Structures and pipes are keyed by their ID column, so a duplicate ID
                            ' in either table makes Dictionary.Add throw and aborts the whole
                            ' import.
                            Dim DCT_STR As New Dictionary(Of String, NetStructure)
                            Dim DCT_PIP As New Dictionary(Of String, NetPipe)
                            ' The bar is sized to the row count and bumped once per row, so it
                            ' reaches its end exactly when the loop finishes.
                            ProgressInit(ActEdt(), "Structures:", MAN_HOLES.Rows.Count)
                            For Each MAN_HOLE As DataRow In MAN_HOLES.Rows
                                ' create a MAN_HOLE
                                Dim NET_STR As NetStructure = Nothing
                                ' assign cell attributes
                                NET_STR.StrNam = MAN_HOLE.Item("ID")
                                NET_STR.RimLoc = New Point2d(MAN_HOLE.Item("X"), MAN_HOLE.Item("Y"))
                                NET_STR.RimElv = MAN_HOLE.Item("RimElevation")
                                NET_STR.InvInn = MAN_HOLE.Item("InvertIn")
                                NET_STR.InvOut = MAN_HOLE.Item("InvertOut")
                                NET_STR.StrMat = MAN_HOLE.Item("Material")
                                ' Thickness is given in inches and converted to feet, e.g. 6
                                ' becomes 0.5.
                                NET_STR.StrThk = MAN_HOLE.Item("Thickness") / 12.0
                                ' The diameter is the mean of Length and Width with no unit
                                ' change, e.g. Length 48 and Width 60 give 54.
                                NET_STR.StrDia = (MAN_HOLE.Item("Length") + MAN_HOLE.Item("Width")) * 0.5
                                NET_STR.StrAng = MAN_HOLE.Item("Angle")
                                ' Only the shape "Circular" sets a type name; any other shape
                                ' leaves TypNam as it was when the structure was created.
                                If MAN_HOLE.Item("Shape") = "Circular" Then NET_STR.TypNam = "Cylinder"
                                DCT_STR.Add(NET_STR.StrNam, NET_STR)
                                ProgressBump(ActEdt())
                            Next MAN_HOLE
                            ProgressStop(ActEdt())
                            ProgressInit(ActEdt(), "Pipes:", NET_PIPES.Rows.Count)
                            For Each NET_PIPE As DataRow In NET_PIPES.Rows
                                ' create a sewer pipe
                                Dim PIP_NET As NetPipe = Nothing
                                ' assign cell attributes
                                PIP_NET.PipNam = NET_PIPE.Item("ID")
                                PIP_NET.BegPnt = New Point2d(NET_PIPE.Item("XBegin"), NET_PIPE.Item("YBegin"))
                                PIP_NET.EndPnt = New Point2d(NET_PIPE.Item("XEnd"), NET_PIPE.Item("YEnd"))
                                ' Pipe ends name their structures by ID, the same values used as
                                ' keys in DCT_STR.
                                PIP_NET.BegStr = NET_PIPE.Item("UpstreamID")
                                PIP_NET.EndStr = NET_PIPE.Item("DownstreamID")
                                PIP_NET.PipMat = NET_PIPE.Item("Material")
                                PIP_NET.PipThk = NET_PIPE.Item("Thickness") / 12.0
                                ' The invert is raised by half the pipe thickness. For example, an
                                ' invert of 100 with a 6 in (0.5 ft) wall gives 100.25.
                                PIP_NET.BegElv = NET_PIPE.Item("InvertIn") + PIP_NET.PipThk * 0.5
                                PIP_NET.EndElv = NET_PIPE.Item("InvertOut") + PIP_NET.PipThk * 0.5
                                If NET_PIPE.Item("Shape") = "Circular" Then
                                    ' The size averages Height and Width and converts inches to
                                    ' feet, e.g. 18 and 18 give 1.5; non-circular pipes get no
                                    ' size here.
                                    PIP_NET.PipSiz = (NET_PIPE.Item("Height") + NET_PIPE.Item("Width")) * 0.5 / 12.0
                                    PIP_NET.TypNam = "Cylinder"
                                End If
                                DCT_PIP.Add(PIP_NET.PipNam, PIP_NET)
                                ProgressBump(ActEdt())
                            Next NET_PIPE
                            ProgressStop(ActEdt())
                            ' let's process the network structures 
                            Dim NET_OBJ As ObjectId = Nothing
                            ' Both ids start empty and are handed to NetworkCreate, and neither is
                            ' read again in this method. The extents are taken from what
                            ' NetworkCreate returns, before the commit, so they can drive the zoom
                            ' after it.
                            Dim LAY_OBJ As ObjectId = Nothing
                            ' create a structure based on the new network commands
                            Dim PIP_EXT As Extents3d = NetworkExtents(
                                NetworkCreate(STR_FILE, DCT_STR, DCT_PIP, LAY_OBJ, NET_OBJ))
                            ' indicate that we are committing the transaction
                            EchoString(ActEdt(), "DS> Committing Transaction ... ", False)
                            ' This lets the message appear before Commit, which can take a while
                            ' on a large network.
                            DotNetSupp.GenSystem.DoEvents()
                            ' commit the transaction
                            TRN_MGR.Commit()
                            ' indicate that we are done
                            EchoString(ActEdt(), "DS> Committing Transaction ... Done.", True)
                            DotNetSupp.GenSystem.DoEvents()
                            ' zoom the extents of the network with a 5% margin
                            ZoomWindow(ActEdt(), PIP_EXT.MinPoint, PIP_EXT.MaxPoint, 0.05F)
                        End Using
                    Else
                        ' This branch is reached when either table has no rows, so nothing is
                        ' written and no transaction is started.
                        MsgBox("Could not find suitable sanitary sewer parts",
                               MsgBoxStyle.Exclamation, "Network Import")
                    End If
                End If
            End Using
        End Sub

        Public Sub NetworkRename()
            ' Passes an empty string to SetCommandHelp for the active editor and does nothing
            ' else.
            SetCommandHelp(ActEdt(), "")
        End Sub

    End Module
End Namespace
