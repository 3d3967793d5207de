' Exports selected profile lines to a CSV, DXF or DWG file, driven by an interactive command-line
' loop. ExportFile loads its last-used folder, format, target version and extents flag from the
' registry, then repeats a keyword prompt in which each option edits one setting and writes it
' straight back, so choices persist between runs. Choosing Proceed, which is also the Enter
' default, asks for objects and a target file. It then reads each selected lightweight polyline's
' vertices inside one read-only transaction and writes them either as station/elevation text or as
' polylines in a new in-memory drawing. Proceed, or any non-OK answer to the option prompt, ends
' the loop.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Windows.Forms
Imports DotNetSupp
Module ProCmdUtils
    Public Sub ExportFile()
        SetCommandHelp(ActEdt(), "")
        Dim MWProCmd As String = "ProExpFil"
        ' Every setting has a fallback for a first run: the current drawing's folder, DXF, 2010
        ' and no extents box.
        Dim PrfFil As String = RegGetValue("MapWorks", MWProCmd, "FilPth", DwgPath(ActEdt))
        Dim ExpTyp As String = RegGetValue("MapWorks", MWProCmd, "FilTyp", "dXf")
        Dim DwgVer As String = RegGetValue("MapWorks", MWProCmd, "DwgVer", "2010")
        Dim AddExt As String = RegGetValue("MapWorks", MWProCmd, "AddExt", "No")
        ' The loop ends only through Proceed or a cancelled or failed option prompt, so the
        ' sub-prompts can be used any number of times before exporting.
        Dim Proceed As Boolean = False
        While Not Proceed
            EchoString(ActEdt(), "DS> Type: [" & ExpTyp & "], Version: [" & DwgVer & "], Extents: [" & AddExt & "]", True)
            EchoString(ActEdt(), "DS> Folder [" & PrfFil & "]", True)
            Dim pKeyOpts As New PromptKeywordOptions("" & vbCrLf & "DS> Option:")
            pKeyOpts.Keywords.Add("Extents")
            pKeyOpts.Keywords.Add("Folder")
            pKeyOpts.Keywords.Add("Type")
            pKeyOpts.Keywords.Add("Version")
            pKeyOpts.Keywords.Add("Proceed")
            ' With a default set, pressing Enter returns Proceed, so a bare Enter starts the
            ' export with the settings shown above.
            pKeyOpts.Keywords.Default = "Proceed"
            Dim pKeyRes As PromptResult = ActEdt().GetKeywords(pKeyOpts)
            ' Both statuses are accepted because a keyword answer may come back as either one;
            ' anything else, such as Escape, falls to the Else branch and leaves the command.
            If ((pKeyRes.Status = PromptStatus.OK) Or (pKeyRes.Status = PromptStatus.Keyword)) Then
                Select Case pKeyRes.StringResult
                    Case "Extents"
                        Dim pKeyOpts2 As New PromptKeywordOptions("" & vbCrLf & "DS> Extents:")
                        pKeyOpts2.Keywords.Add("Yes")
                        pKeyOpts2.Keywords.Add("No")
                        ' The stored value becomes the Enter default, so Enter keeps the current
                        ' choice; a cancelled sub-prompt leaves the setting and the registry
                        ' unchanged.
                        pKeyOpts2.Keywords.Default = AddExt
                        Dim pKeyRes2 As PromptResult = ActEdt().GetKeywords(pKeyOpts2)
                        If ((pKeyRes2.Status = PromptStatus.OK) Or (pKeyRes2.Status = PromptStatus.Keyword)) Then
                            AddExt = pKeyRes2.StringResult
                            RegPutValue("MapWorks", MWProCmd, "AddExt", AddExt)
                        End If
                    Case "Folder"
                        ' Only an OK result replaces and saves the folder; cancelling the browser
                        ' keeps the previous path.
                        Using AcFDlg As New System.Windows.Forms.FolderBrowserDialog
                            AcFDlg.Description = "Select Output Folder"
                            AcFDlg.ShowNewFolderButton = False
                            AcFDlg.SelectedPath = PrfFil
                            Dim DiaRes As DialogResult = AcFDlg.ShowDialog
                            If (DiaRes = DialogResult.OK) Then
                                PrfFil = AcFDlg.SelectedPath
                                RegPutValue("MapWorks", MWProCmd, "FilPth", PrfFil)
                            End If
                        End Using
                    Case "Type"
                        Dim pKeyOpts2 As New PromptKeywordOptions("" & vbCrLf & "DS> Format:")
                        pKeyOpts2.Keywords.Add("Csv")
                        pKeyOpts2.Keywords.Add("dXf")
                        pKeyOpts2.Keywords.Add("dWg")
                        pKeyOpts2.Keywords.Default = ExpTyp
                        Dim pKeyRes2 As PromptResult = ActEdt().GetKeywords(pKeyOpts2)
                        If ((pKeyRes2.Status = PromptStatus.OK) Or (pKeyRes2.Status = PromptStatus.Keyword)) Then
                            ExpTyp = pKeyRes2.StringResult
                            RegPutValue("MapWorks", MWProCmd, "FilTyp", ExpTyp)
                        End If
                    Case "Version"
                        Dim pKeyOpts2 As New PromptKeywordOptions("" & vbCrLf & "DS> Version:")
                        pKeyOpts2.Keywords.Add("2000")
                        pKeyOpts2.Keywords.Add("2004")
                        pKeyOpts2.Keywords.Add("2007")
                        pKeyOpts2.Keywords.Add("2010")
                        pKeyOpts2.Keywords.Add("2013")
                        pKeyOpts2.Keywords.Add("2018")
                        ' The default is read from the "VerOpt" key, falling back to the current
                        ' version, while the chosen value is saved under "DwgVer".
                        pKeyOpts2.Keywords.Default = RegGetValue("MapWorks", MWProCmd, "VerOpt", DwgVer)
                        Dim pKeyRes2 As PromptResult = ActEdt().GetKeywords(pKeyOpts2)
                        If ((pKeyRes2.Status = PromptStatus.OK) Or (pKeyRes2.Status = PromptStatus.Keyword)) Then
                            DwgVer = pKeyRes2.StringResult
                            RegPutValue("MapWorks", MWProCmd, "DwgVer", DwgVer)
                        End If
                    Case "Proceed"
                        ActEdt.WriteMessage(vbLf + "DS> Select Profile Objects to Export ...")
                        Dim sfTypes As New List(Of TypedValue)
                        ' The filter admits profile objects and lightweight polylines, but only
                        ' objects of the Polyline type yield points further down.
                        sfTypes.Add(New TypedValue(DxfCode.Start, "AECC_PROFILE,LWPOLYLINE"))

                        Dim SSFlt As New SelectionFilter(sfTypes.ToArray())
                        Dim pSelRes As PromptSelectionResult = ActEdt.GetSelection(SSFlt)
                        If (pSelRes.Status = PromptStatus.OK) Then
                            Using AcFDlg As New System.Windows.Forms.SaveFileDialog
                                ' The filter and extension come from the lower-cased type keyword,
                                ' for example "dXf" gives "*.dxf".
                                AcFDlg.Filter = If("Output File (*." & ExpTyp.ToLower & ")|*." & ExpTyp.ToLower, "")
                                AcFDlg.Title = "Designate Output File"
                                AcFDlg.InitialDirectory = PrfFil & "\"
                                Dim DiaRes As DialogResult = AcFDlg.ShowDialog
                                If (DiaRes = DialogResult.OK) Then
                                    Dim LayTem As String = "0"
                                    Dim GLayName As New List(Of String)
                                    Dim GLayColor As New List(Of Integer)
                                    Dim AllPolys As New List(Of List(Of Point2d))
                                    ' The export gathers the vertex lists of every selected
                                    ' polyline in selection order, and the writers below consume
                                    ' all of them at once.
                                    Dim PrfObIdDic As New Dictionary(Of ObjectId, ObjectId)
                                    Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                                        ' Each selected entity is opened for read through the
                                        ' enclosing transaction, which is committed after the
                                        ' loop.
                                        For Each EntIds As ObjectId In pSelRes.Value.GetObjectIds
                                            Dim AllPnts As New List(Of Point2d)
                                            Dim PrfExt As New Extents3d
                                            ' A profile polyline gives its vertices (station, elevation) and its extents.
                                            Dim PrfEnt As Entity = EntIds.GetObject(OpenMode.ForRead)
                                            If TypeOf PrfEnt Is Polyline Then
                                                Dim PrfPln As Polyline = PrfEnt
                                                For VtxInd As Integer = 0 To PrfPln.NumberOfVertices - 1
                                                    AllPnts.Add(PrfPln.GetPoint2dAt(VtxInd))
                                                Next
                                                PrfExt = PrfPln.GeometricExtents
                                                ' The vertex list is added to the shared collection
                                                ' before the size check, so a polyline with two or
                                                ' fewer vertices still ends up in later output even
                                                ' though it triggers the warning.
                                                AllPolys.Add(AllPnts)
                                            End If
                                            ' At least three vertices are needed; a profile object
                                            ' or a short polyline produces the warning message
                                            ' instead. When this passes, the file is written again
                                            ' from the full collection, so each qualifying object
                                            ' overwrites the file with every polyline gathered so
                                            ' far.
                                            If AllPnts.Count > 2 Then
                                                Select Case ExpTyp
                                                    Case "Csv"
                                                        ' The false argument overwrites rather than appends,
                                                        ' and the text uses the system's default ANSI code
                                                        ' page.
                                                        Using AuWrite As System.IO.StreamWriter = New System.IO.StreamWriter(AcFDlg.FileName, False, System.Text.Encoding.Default)
                                                            AuWrite.WriteLine("Station,Elevation")
                                                            For Each CurPolyPnts As List(Of Point2d) In AllPolys
                                                                For Each RecPnt As Point2d In CurPolyPnts
                                                                    ' Each vertex's X is written as the station and its
                                                                    ' Y as the elevation, one row per vertex, with the
                                                                    ' polylines following each other with no separator
                                                                    ' row.
                                                                    AuWrite.WriteLine("{0},{1}", RecPnt.X, RecPnt.Y)
                                                                Next
                                                            Next
                                                            AuWrite.Close()
                                                        End Using
                                                    Case "dXf", "dWg"
                                                        ' A standalone database with default tables receives
                                                        ' copies of the collected lines; it is never shown
                                                        ' in the editor and is disposed after writing.
                                                        Using CurDbs As Database = New Database(True, False)
                                                        Using AcTrans2 As Transaction = CurDbs.TransactionManager.StartTransaction
                                                            Dim BtrMsp As BlockTableRecord = ModelSpace(CurDbs, OpenMode.ForWrite)
                                                            Dim PolyCnt As Integer = 0
                                                            For Each CurPolyPnts As List(Of Point2d) In AllPolys
                                                                Dim MwLwp As New Polyline
                                                                ' Every exported polyline goes on layer "0" and
                                                                ' keeps the original vertex order; bulge and widths
                                                                ' are written as zero, so arcs in the source become
                                                                ' straight segments.
                                                                MwLwp.LayerId = LayerAdd(CurDbs, LayTem, -1)
                                                                For RecInd As Integer = 0 To CurPolyPnts.Count - 1
                                                                    MwLwp.AddVertexAt(RecInd, CurPolyPnts.Item(RecInd), 0, 0, 0)
                                                                Next
                                                                BtrMsp.AppendEntity(MwLwp)
                                                                AcTrans2.AddNewlyCreatedDBObject(MwLwp, True)
                                                                PolyCnt += 1
                                                            Next
                                                            ' The box uses the extents of the object currently
                                                            ' being processed, not of every collected polyline,
                                                            ' and is skipped if those extents were never set.
                                                            If AddExt = "Yes" Then
                                                                If PrfExt.IsValid Then
                                                                    ' Four lines trace the box's sides as left, top,
                                                                    ' right and bottom. For example, extents
                                                                    ' (0,100)–(500,130) give (0,100)–(0,130),
                                                                    ' (0,130)–(500,130), (500,130)–(500,100) and
                                                                    ' (500,100)–(0,100).
                                                                    Dim Line1 As New Line(New Point3d(PrfExt.MinPoint.X, PrfExt.MinPoint.Y, 0), New Point3d(PrfExt.MinPoint.X, PrfExt.MaxPoint.Y, 0)) : BtrMsp.AppendEntity(Line1) : AcTrans2.AddNewlyCreatedDBObject(Line1, True)
                                                                    Dim Line2 As New Line(New Point3d(PrfExt.MinPoint.X, PrfExt.MaxPoint.Y, 0), New Point3d(PrfExt.MaxPoint.X, PrfExt.MaxPoint.Y, 0)) : BtrMsp.AppendEntity(Line2) : AcTrans2.AddNewlyCreatedDBObject(Line2, True)
                                                                    Dim Line3 As New Line(New Point3d(PrfExt.MaxPoint.X, PrfExt.MaxPoint.Y, 0), New Point3d(PrfExt.MaxPoint.X, PrfExt.MinPoint.Y, 0)) : BtrMsp.AppendEntity(Line3) : AcTrans2.AddNewlyCreatedDBObject(Line3, True)
                                                                    Dim Line4 As New Line(New Point3d(PrfExt.MaxPoint.X, PrfExt.MinPoint.Y, 0), New Point3d(PrfExt.MinPoint.X, PrfExt.MinPoint.Y, 0)) : BtrMsp.AppendEntity(Line4) : AcTrans2.AddNewlyCreatedDBObject(Line4, True)
                                                                End If
                                                            End If
                                                            ' The new objects must be committed before the
                                                            ' database is written out, or the file would not
                                                            ' contain them.
                                                            AcTrans2.Commit()
                                                        End Using
                                                        If ExpTyp = "dXf" Then
                                                            ' Sixteen is the number of decimal places DxfOut
                                                            ' uses, and the version keyword is mapped to the DWG
                                                            ' version the file is saved as.
                                                            CurDbs.DxfOut(AcFDlg.FileName, 16, DwgVersEnum(DwgVer))
                                                        ElseIf ExpTyp = "dWg" Then
                                                            ' Only the DWG branch calls this on the new database
                                                            ' before saving.
                                                            SupExtDatabase.ZoomExtents(CurDbs)
                                                            CurDbs.SaveAs(AcFDlg.FileName, DwgVersEnum(DwgVer))
                                                        End If
                                                        End Using
                                                End Select
                                            Else
                                                ' The object's id is reported so the user can tell
                                                ' which selection was skipped.
                                                EchoString(ActEdt, "DS> Object (" & AsString(EntIds) & ") No Profile Points Found !!!", True)
                                            End If
                                        Next
                                        AcTrans.Commit()
                                    End Using
                                End If
                            End Using
                        End If
                        ' Set whether or not the selection or the save dialog was cancelled, so
                        ' one Proceed always ends the command.
                        Proceed = True
                End Select
            Else
                ' A cancelled option prompt leaves the command without exporting; settings changed
                ' earlier in this run are already stored.
                Proceed = True
            End If
        End While
    End Sub


End Module
