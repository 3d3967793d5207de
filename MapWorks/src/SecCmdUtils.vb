' Provides the editor commands that work on an alignment, the sample lines of one of its named
' series, the section views, and HEC-RAS text files. Each command follows the same pattern. It
' sets the command help, gathers input through editor prompts, and opens a transaction on the
' active database. Where a commit is reached, it comes at the very end, after all objects and
' files are produced. Keyword answers are remembered under "MapWorks" in the registry and offered
' as the default next time. Samples are always fetched as a dictionary keyed by station, and each
' sample's points are read and written through ComSections.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp

''' <summary>
''' Every member is a public parameterless Sub meant to run as a whole command against the active
''' editor and database, so none of them shares state with another except through the drawing and
''' the registry.
''' </summary>
Module SecCmdUtils

    ''' <summary>
    ''' Writes a HEC-RAS geometry text file for one alignment and one sample series. The header
    ''' comes first. The stream network follows, built from the alignment's vertices elevated on a
    ''' chosen surface. Then comes one cross-section per sample, with optional bank positions and
    ''' reach lengths taken from two open polylines. The finished list of lines is saved only if the
    ''' user accepts the save dialog.
    ''' </summary>
    Public Sub HecRasExport()

        'Set Verbose Help Commad
        '
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        'Obtain Alignments ...
        '
        Dim AliCol As Alignments.AlignInfo = Alignments.SelectAlignment()
        ' An invalid alignment id means nothing was picked, so the command ends before any prompt
        ' for series, banks or surface.
        If AliCol.HorOid.IsValid = False Then Return

        'Designate Project Series Name ...
        '
        Dim strSerNam As String = String.Empty
        ' This transaction only wraps the series lookup and is disposed without Commit, so it is
        ' aborted once the name is known.
        Using TraAct As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            strSerNam = ComSections.ChooseSeriesName(AliCol.HorOid)
        End Using
        ' An empty or invalid series name means the alignment carries no sample line group, so
        ' there is nothing to export.
        If GenStrings.IsValid(strSerNam) = False Then
            'Notification ...
            '
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Sample Line Group Found on this Alignment!!!", True)
            Exit Sub
        End If

        'Obtain Optional Bank Polylines ...
        '
        Dim objRgtBnkOid As ObjectId = ObjectId.Null
        Dim objLftBnkOid As ObjectId = ObjectId.Null
        Dim tvsBnkCol As New List(Of TypedValue)
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Optional Bank Polylines ...", True)
        ' Only lightweight polylines (DXF "LWPOLYLINE") can be picked as banks.
        tvsBnkCol.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
        Dim slfAct As New SelectionFilter(tvsBnkCol.ToArray)
        Dim slrRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(slfAct)
        ' The bank pick is optional: a cancelled or empty selection leaves Value as Nothing and
        ' the export proceeds without bank data.
        If slrRes.Value IsNot Nothing Then
            Using dbTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each LftPolOid As ObjectId In slrRes.Value.GetObjectIds()
                    Dim LftPolObj As Polyline = LftPolOid.GetObject(OpenMode.ForWrite)
                    ' Closed polylines are ignored, as they cannot serve as bank lines.
                    If LftPolObj.Closed = False Then
                        Dim CurSta As Double = 0.0
                        Dim CurOff As Double = 0.0
                        Dim CumOfs As Double = 0.0
                        ' The side of a bank is decided by the sum of the signed offsets of all
                        ' its vertices from the alignment. For example, vertex offsets of -12, -10
                        ' and -11 sum to -33, which is negative, so the polyline becomes the left
                        ' bank. Note that StationOffset takes Y before X.
                        For i As Integer = 0 To LftPolObj.NumberOfVertices - 1
                            Dim CurPt2d As Point2d = LftPolObj.GetPoint2dAt(i)
                            Alignments.StationOffset(AliCol.HorOid, CurPt2d.Y, CurPt2d.X, CurSta, CurOff)
                            CumOfs += CurOff
                        Next
                        ' A sum of exactly zero counts as right. When several open polylines fall
                        ' on the same side, the one processed last replaces the earlier ones.
                        If CumOfs < 0.0 Then
                            objLftBnkOid = LftPolObj.ObjectId
                        Else
                            objRgtBnkOid = LftPolObj.ObjectId
                        End If
                    End If
                Next
                ' The transaction is committed because the polylines were opened for write inside
                ' it.
                dbTrans.Commit()
            End Using
        End If

        'Prompt for Surface with Underground Data ...
        '
        Using TraAct As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' This transaction spans the surface pick, all section geometry and the file save, and
            ' it is committed at the end whether or not a surface was chosen.
            Dim TinCol As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
            ' When no valid surface is picked, strLstInf stays empty, so no file dialog appears.
            If TinCol.ValRes = True Then

                'Build List of Section Samples ...
                '
                Dim strLstInf As New List(Of String)
                ' The surface elevations at the alignment's start and end decide the direction. If
                ' the end is higher, for example start 102.5 and end 104.0, then blnRevDir is
                ' True. In that case the banks swap sides, the samples are fetched with the
                ' reversal flag, and every section's points are reversed below.
                Dim dblLftSta As Double = Surfaces.ElevAtPoint(AliCol.BegPnt, TinCol.SurNam)
                Dim blnRevDir As Boolean = (Surfaces.ElevAtPoint(AliCol.EndPnt, TinCol.SurNam) > dblLftSta)
                If blnRevDir = True Then GenSystem.SwapWith(objLftBnkOid, objRgtBnkOid)
                ' The reversal flag is passed on so that GetSampleIds can return the series keyed
                ' by station for the chosen direction.
                Dim dicSmpIds As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AliCol.HorOid, strSerNam, blnRevDir)
                ' With no samples found, only the message is written and strLstInf stays empty, so
                ' the save dialog is skipped.
                If dicSmpIds.Count <= 0 Then
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> No Sample Objects Found !!!", True)
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Total of (" & dicSmpIds.Count & ") Sample Objects Found ...", False)

                    'Miscellaneous ...
                    '
                    Dim genCogNam As String = SupExtObjectId.HandleString(AliCol.HorOid)
                    Dim tinCogNam As String = SupExtObjectId.HandleString(Surfaces.GetObjectId(TinCol.SurNam))
                    Dim objInfNam As String = genCogNam.ToUpper & "-" & tinCogNam.ToUpper

                    'Add Stream Profile ...
                    '
                    strLstInf.Add(objInfNam)
                    strLstInf.Add("")

                    'Create Going Forward ...
                    '
                    strLstInf.Add("# Geometry input file created on " & Now.ToString("F"))
                    strLstInf.Add("# by AlreMex (http://www.alremex.com) C3DTools/MapWorks products.")
                    strLstInf.Add("")
                    strLstInf.Add("BEGIN HEADER:")
                    ' The header always declares one reach, and the cross-section count equals the
                    ' number of samples written below. UNITS takes its text from
                    ' SupExtUnits.InsUniDes.
                    strLstInf.Add("  NUMBER OF REACHES: 1")
                    strLstInf.Add("  NUMBER OF CROSS-SECTIONS: " & dicSmpIds.Count)
                    strLstInf.Add("  UNITS: " & SupExtUnits.InsUniDes)
                    strLstInf.Add("END HEADER:")
                    strLstInf.Add("")
                    strLstInf.Add("BEGIN STREAM NETWORK:")

                    'Get Watercourse Line Points ...
                    '
                    Dim lstAliPnt As New List(Of Point3d)
                    ' The alignment polyline returned here is disposed at the end of the Using.
                    ' Its vertices are copied first and then given surface elevations, so every
                    ' ENDPOINT and CENTERLINE Z comes from the TIN.
                    Using pllAli As Polyline = Alignments.GetPolyLine(AliCol.HorOid)
                        For i As Integer = 0 To pllAli.NumberOfVertices - 1
                            lstAliPnt.Add(pllAli.GetPoint3dAt(i))
                        Next
                        Surfaces.ElevatePoints(lstAliPnt, TinCol.SurNam)
                    End Using

                    'Generate End Points ...
                    '
                    For i As Integer = 1 To lstAliPnt.Count
                        ' The endpoints are numbered from 1, so FROM POINT 1 and TO POINT count
                        ' refer to the first and last vertex. With 4 vertices, for example, the
                        ' numbers run 1 to 4 and TO POINT is 4.
                        Dim curPt3d As Point3d = lstAliPnt(i - 1)
                        strLstInf.Add(String.Format("  ENDPOINT: {0:F2}, {1:F2}, {2:F2}, {3}", curPt3d.X, curPt3d.Y, curPt3d.Z, i))
                    Next

                    'Assign Values ...
                    '
                    strLstInf.Add("")
                    strLstInf.Add("REACH:")
                    strLstInf.Add("  STREAM ID: " & objInfNam)
                    strLstInf.Add("  REACH ID: " & AliCol.AliNam)
                    strLstInf.Add("  FROM POINT: 1")
                    ' The count written here must match the numbering used by the ENDPOINT lines
                    ' above.
                    strLstInf.Add("  TO POINT: " & lstAliPnt.Count)

                    'Miscellaneous ...
                    '
                    strLstInf.Add("")
                    strLstInf.Add("  CENTERLINE:")

                    'Add Watercourse Line Points ...
                    '
                    For i As Integer = 1 To lstAliPnt.Count
                        ' Each centerline row repeats a vertex's X, Y and Z and adds its station
                        ' along the alignment, computed by StationOffset, as a fourth value with 2
                        ' decimals.
                        Dim curPt3d As Point3d = lstAliPnt(i - 1)
                        Dim dblCurSta As Double = 0.0
                        Dim dblCurOff As Double = 0.0
                        Alignments.StationOffset(AliCol.HorOid, curPt3d.Y, curPt3d.X, dblCurSta, dblCurOff)
                        strLstInf.Add(String.Format("    {0:F2}, {1:F2}, {2:F2}, {3:F2}", curPt3d.X, curPt3d.Y, curPt3d.Z, dblCurSta))
                    Next

                    'Conclude Watercourse Line Points ...
                    '
                    strLstInf.Add("END:")
                    ' The lines around this point close the reach ("END:") and the whole stream
                    ' network before the cross-sections begin.
                    strLstInf.Add("")
                    strLstInf.Add("END STREAM NETWORK:")
                    strLstInf.Add("")

                    'Add Section Views ..
                    '
                    strLstInf.Add("BEGIN CROSS-SECTIONS:")
                    strLstInf.Add("")
                    ' State carried from one section to the next: the previous station, the
                    ' previous bank crossing points, and the running section index. These feed the
                    ' reach lengths of the following section.
                    Dim dblLstSta As Double = 0.0
                    Dim lstPrvLft As Point3d = Nothing
                    Dim lstPrvRgt As Point3d = Nothing
                    Dim lstBnkRgt As Point3d = Nothing
                    Dim lstBnkLft As Point3d = Nothing
                    Dim indSecCur As Integer = 0
                    ' The loop visits samples in the dictionary's enumeration order, and the
                    ' "***LASTPLACEMARKER***" scheme below assumes that order is the order of the
                    ' reach.
                    For Each Sample As KeyValuePair(Of Double, ObjectId) In dicSmpIds
                        'Reset Values ...
                        '
                        Dim lstSmpPnts As List(Of Point3d) = ComSections.GetSamplePoints(Sample.Value, False)
                        Dim lstSmpCopy As New List(Of Point3d)(lstSmpPnts.ToArray)

                        'Insert Midpoint for Single Intersection ...
                        '
                        Using pllAli As Polyline = Alignments.GetPolyLine(AliCol.HorOid)
                            Using pllSmp As Polyline = SupExtPoint3d.ToPolyline(SupExtPoint3d.Flattened(lstSmpCopy, 0.0))
                                Dim point3dCollection As New Point3dCollection()
                                pllAli.IntersectWith(pllSmp, Intersect.OnBothOperands, point3dCollection, IntPtr.Zero, IntPtr.Zero)
                                If point3dCollection.Count = 1 Then
                                    Dim midIndex As Integer = SupExtPoint3d.IndexOf(lstSmpCopy, SupExtPoint3d.To2D(point3dCollection(0)))
                                    If midIndex > -1 Then
                                        Dim midList As New List(Of Point3d) From {lstSmpPnts(midIndex)}
                                        lstSmpPnts = SupExtPoint3d.Flattened(SupExtPoint3d.RemoveInline(lstSmpPnts, midList), 0.0)
                                    End If
                                End If
                            End Using
                        End Using

                        'Orientate Correctly ...
                        '
                        If blnRevDir = True Then
                            ' Both lists are reversed together so that the cut line and the
                            ' surface line always run in the same direction as the bank swap made
                            ' above.
                            lstSmpPnts.Reverse()
                            lstSmpCopy.Reverse()
                        End If

                        'Add Cross-Section Header Info ...
                        '
                        strLstInf.Add("  CROSS-SECTION:")
                        ' Each cross-section repeats the stream and reach ids and gives its
                        ' station, the dictionary key, with 2 decimals.
                        strLstInf.Add("    STREAM ID: " & objInfNam)
                        strLstInf.Add("    REACH ID: " & AliCol.AliNam)
                        strLstInf.Add(String.Format("    STATION: {0:F2}", Sample.Key))

                        'Check for Bank Stations ...
                        '
                        If objLftBnkOid.IsValid = True Or objRgtBnkOid.IsValid = True Then

                            'Resolve Bank Location ...
                            '
                            Dim rgtBnk As Double = -1.0
                            ' A bank fraction of -1.0 marks "not found". BANK POSITIONS is written
                            ' only when both fractions rise above it.
                            Dim lftBnk As Double = -1.0

                            ' The reach length along each bank stays 0.0 for the first section and
                            ' whenever that bank is not crossed.
                            Dim dblDltLft As Double = 0.0
                            Dim dblDltRgt As Double = 0.0
                            ' A bank position is a fraction of this flattened cut line's length,
                            ' so it does not depend on the elevations of the sample.
                            Using pllSmp As Polyline = SupExtPoint3d.ToPolyline(SupExtPoint3d.Flattened(lstSmpPnts, 0.0))

                                'Resolve Left Bank Station ...
                                '
                                If objLftBnkOid.IsValid = True Then
                                    Dim pntCol As New Point3dCollection()
                                    Dim pllBnk As Polyline = objLftBnkOid.GetObject(OpenMode.ForRead)
                                    ' ExtendBoth also accepts a crossing on the extended lines,
                                    ' but only a single crossing is used. The fraction is the
                                    ' distance along the line divided by its length; a hit 30
                                    ' along a 120-long cut line gives 0.25.
                                    pllSmp.IntersectWith(pllBnk, Intersect.ExtendBoth, pntCol, IntPtr.Zero, IntPtr.Zero)
                                    If pntCol.Count = 1 Then
                                        lftBnk = pllSmp.GetDistAtPoint(pntCol(0)) / pllSmp.Length
                                        lstBnkLft = pntCol(0)

                                        'Route Between Lines ...
                                        '
                                        If indSecCur > 0 Then dblDltLft = SupExtCurve.Between(pllBnk, lstPrvLft, lstBnkLft)

                                    End If
                                End If

                                'Resolve Right Bank Station ...
                                '
                                If objRgtBnkOid.IsValid = True Then
                                    Dim pntCol As New Point3dCollection()
                                    Dim pllBnk As Polyline = objRgtBnkOid.GetObject(OpenMode.ForRead)
                                    pllSmp.IntersectWith(pllBnk, Intersect.ExtendBoth, pntCol, IntPtr.Zero, IntPtr.Zero)
                                    ' The right bank is resolved with the same single-crossing
                                    ' rule and fraction as the left one.
                                    If pntCol.Count = 1 Then
                                        rgtBnk = pllSmp.GetDistAtPoint(pntCol(0)) / pllSmp.Length
                                        lstBnkRgt = pntCol(0)

                                        'Route Between Lines ...
                                        '
                                        If indSecCur > 0 Then dblDltRgt = SupExtCurve.Between(pllBnk, lstPrvRgt, lstBnkRgt)

                                    End If
                                End If
                            End Using

                            'Add to List of Values ...
                            '
                            If lftBnk > -1.0 AndAlso CDbl(rgtBnk.ToString) > -1.0 Then
                                ' Both fractions are written with 4 decimals, left first, and only
                                ' when both banks were found on this section.
                                strLstInf.Add(String.Format("    BANK POSITIONS: {0:F4}, {1:F4}", lftBnk, rgtBnk))
                            End If

                            'Resolve Channel Lengths for Great Ones ...
                            '
                            If indSecCur > 0 Then

                                'Populate Reach Lengths ...
                                '
                                Dim genRchLen As String = String.Format("    REACH LENGTHS: {0:F4}, {1:F4}, {2:F4}", dblDltLft, Math.Abs(Sample.Key - dblLstSta), dblDltRgt)

                                'For Negative Stations Purposes Only ...
                                '
                                For i As Integer = strLstInf.Count - 1 To 0 Step -1
                                    ' The reach lengths of this section are written back over the
                                    ' latest placeholder, which the previous section left after
                                    ' its own header. The lengths are left bank, channel and right
                                    ' bank, with the channel being the absolute station
                                    ' difference. For example, stations 100 then 150 give a
                                    ' channel length of 50.0000. The search runs backwards so that
                                    ' the most recent marker is the one filled in.
                                    If strLstInf(i) = "***LASTPLACEMARKER***" Then
                                        strLstInf(i) = genRchLen
                                        Exit For
                                    End If
                                Next
                            End If

                            ' A placeholder is left after every section except the last, so the
                            ' last section carries no REACH LENGTHS line. Placeholders are only
                            ' written and filled while at least one bank id is valid.
                            If indSecCur < dicSmpIds.Count - 1 Then strLstInf.Add("***LASTPLACEMARKER***")

                        End If

                        'Add Cut-Line Stations ...
                        '
                        strLstInf.Add("")
                        ' Cut line coordinates are written as X, Y pairs with default Double
                        ' formatting, not rounded like the surface line values.
                        strLstInf.Add("    CUT LINE:")
                        For Each Point As Point3d In lstSmpPnts
                            strLstInf.Add(String.Format("      {0}, {1}", Point.X, Point.Y))
                        Next

                        'Add Surface Samples ...
                        '
                        strLstInf.Add("")
                        strLstInf.Add("    SURFACE LINE:")
                        ' The surface line takes its elevations from the surface chosen above.
                        Surfaces.ElevatePoints(lstSmpCopy, TinCol.SurNam)
                        For Each Point As Point3d In lstSmpCopy
                            ' Surface line values are X, Y and elevated Z, each with 2 decimals,
                            ' taken from the full copy of the sample, so the centre vertex removed
                            ' from the cut line is still present here.
                            strLstInf.Add(String.Format("      {0:F2}, {1:F2}, {2:F2}", Point.X, Point.Y, Point.Z))
                        Next
                        strLstInf.Add("")
                        strLstInf.Add("  END:")

                        'Prepare for Next Instance ...
                        '
                        strLstInf.Add("")
                        strLstInf.Add("")
                        ' The previous bank points are taken from lstBnkLft and lstBnkRgt even
                        ' when this section missed a bank, so the next reach length is measured
                        ' from the last crossing that was found.
                        dblLstSta = Sample.Key
                        lstPrvLft = lstBnkLft
                        lstPrvRgt = lstBnkRgt

                        'Cross-Section Conclusion ...
                        '
                        indSecCur = indSecCur + 1

                    Next
                    ' The cross-sections block is closed only when samples existed, so an export
                    ' never ends with an open block.
                    strLstInf.Add("END CROSS-SECTIONS:")
                    strLstInf.Add("")
                End If

                'Save Values ...
                '
                If strLstInf.Count > 0 Then
                    ' The default file name is the drawing's path followed by the alignment name
                    ' and ".geo". GenStrings.SaveFile writes the lines only when the dialog
                    ' returns OK.
                    Using sffDlg As New SaveFileDialog
                        sffDlg.Filter = "HEC-RAS Geometry Files (*.geo)|*.geo"
                        sffDlg.Title = "Designate Output File"
                        sffDlg.FileName = SupExtEditor.DwgPath(SupExtEditor.ActEdt()) & AliCol.AliNam & ".geo"
                        If sffDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then GenStrings.SaveFile(strLstInf, sffDlg.FileName)
                    End Using
                End If
            End If
            ' This commit is reached on every path that leaves the surface block, including a
            ' cancelled save.
            TraAct.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Reads a HEC-RAS GIS export (.sdf) and draws it in two passes over the same lines. The first
    ''' pass draws every CENTERLINE, CUT LINE and POLYGON coordinate block as a polyline, on a layer
    ''' named after the file and block kind, with a station or id label. The second pass reads the
    ''' profile names and cross-sections. From these it builds, for each profile, TIN surfaces from
    ''' the water elevations spread over the cut lines, plus a closed boundary and levee polylines.
    ''' </summary>
    Public Sub HecRasImport()

        'Set Verbose Help Commad
        '
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        'Prompt User for Input File Path ...
        '
        Using diaOpn As New System.Windows.Forms.OpenFileDialog()
            ' The filter only lists files ending in ".RASexport.sdf".
            diaOpn.Filter = "HEC-RAS GIS Export Files (*.sdf)|*.RASexport.sdf"
            diaOpn.Title = "Select Text File"
            If diaOpn.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                'Miscellaneous ...
                '
                Dim gisFilNam As String = IO.Path.GetFileNameWithoutExtension(diaOpn.FileName).Replace(".RASexport", "")

                'Read Entire File ...
                '
                Dim hecFilLst As New List(Of String)(IO.File.ReadAllLines(diaOpn.FileName))

                'Resolve Ways for Cutline, Centerline & Findlines ...
                '
                Dim varHdrCol As New List(Of String)({"CENTERLINE:", "CUT LINE:", "POLYGON:"})
                ' The first-pass state: varRecCur holds the latest station, profile or reach tag,
                ' and it is consumed by the next coordinate block.
                Dim varDatCur As String = ""
                Dim varRecCur As String = ""
                Dim varRecBdy As String = ""
                Dim varLinCur As String = ""
                Dim dblLayCur As Double = -1.0
                Dim socInfLst As New List(Of KeyValuePair(Of String, List(Of Point3d)))

                ' In the first pass, i is advanced inside the loop body as coordinate lines are
                ' consumed.
                For i As Integer = 0 To hecFilLst.Count - 1
                    varLinCur = hecFilLst(i).Trim

                    'Look for Station Reference ...
                    '
                    If varLinCur.ToUpper.StartsWith("STATION:") Then
                        ' A station tag is parsed as a number and rewritten with 2 decimals, so
                        ' "STATION: 1250.5" becomes "1250.50".
                        dblLayCur = GenStrings.ToDouble(GenStrings.SplitLast(varLinCur, ":"))
                        varRecCur = dblLayCur.ToString("0.00")

                        'Look for Station Reference ...
                    ElseIf varLinCur.ToUpper.StartsWith("PROFILE ID:") Then
                        ' PROFILE ID and REACH ID tags are kept as trimmed text.
                        varRecCur = GenStrings.SplitLast(varLinCur, ":").Trim

                    ElseIf varLinCur.ToUpper.StartsWith("REACH ID:") Then
                        varRecCur = GenStrings.SplitLast(varLinCur, ":").Trim

                        'New Identified Object ...
                        '
                    ElseIf varHdrCol.Contains(varLinCur.ToUpper) Then

                        'Determine Recs ...
                        '
                        i = i + 1
                        ' After the header line, i points at the first coordinate line. Lines
                        ' without ":" are read as XYZ points until a line with a colon is met.
                        ' That closing line is then passed over by the For's own increment.
                        varRecBdy = varLinCur.Replace(":", "")
                        Dim lstVerCur As New List(Of Point3d)
                        Dim blnSecEnd As Boolean = False
                        Do Until blnSecEnd = True
                            varLinCur = hecFilLst(i)

                            'Check for Data Ending ...
                            '
                            If varLinCur.Contains(":") = False Then
                                ' Each coordinate line is parsed with Str2P3D in "XYZ" order.
                                lstVerCur.Add(SupExtPoint3d.Str2P3D(varLinCur, "XYZ"))
                                i = i + 1
                            Else
                                blnSecEnd = True
                            End If
                        Loop

                        'Add to Collection ...
                        '
                        varRecBdy = IIf(GenStrings.IsValid(varRecCur) = True, varRecBdy & "|" & varRecCur, varRecBdy)
                        ' A tag, when present, is appended after "|". A CUT LINE under station
                        ' 1250.5, for example, is stored as "CUT LINE|1250.50". The tag is then
                        ' cleared, so each tag labels only the block that follows it.
                        socInfLst.Add(New KeyValuePair(Of String, List(Of Point3d))(varRecBdy, lstVerCur))
                        varRecCur = ""

                    End If
                Next

                'Generate Boundary Segments ...
                '
                If socInfLst.Count > 0 Then

                    'Add Stationing ...
                    '
                    Using dbTrans = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                        'Add to Model Space ...
                        '
                        Dim mspTab As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                        'Create Units ...
                        '
                        For Each PlyCol As KeyValuePair(Of String, List(Of Point3d)) In socInfLst

                            'Miscellaneous ...
                            '
                            Dim strLayNam As String = PlyCol.Key
                            ' A key without "|" is drawn with no label, and its whole text becomes
                            ' the layer suffix.
                            Dim strPrjNam As String = ""

                            'Add Station ...
                            '
                            If PlyCol.Key.Contains("|") = True Then
                                ' The part before "|" names the layer, and the part after becomes
                                ' the label. A numeric label is reformatted as a station with 2
                                ' decimals by GenFormat.FmtStation.
                                strLayNam = GenStrings.SplitFirst(PlyCol.Key, "|")
                                strPrjNam = GenStrings.SplitLast(PlyCol.Key, "|")
                                If IsNumeric(strPrjNam) Then strPrjNam = GenFormat.FmtStation(GenStrings.ToDouble(strPrjNam), 2)
                            End If

                            'Add Section Geometry ...
                            '
                            Dim pllBnd = SupExtBlockRec.AddPolyline(mspTab, PlyCol.Value, Nothing)
                            ' Each block goes on a layer named like "Creek (CUT LINE)", shared by
                            ' all blocks of that kind from the same file.
                            pllBnd.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, gisFilNam & " (" & strLayNam & ")", -1)

                            'Add Station Label if Requested ...
                            '
                            If GenStrings.IsValid(strPrjNam) = True Then
                                ' The label sits at the first vertex, rotated along the first
                                ' segment, with a bottom-left attachment and on the polyline's
                                ' layer. This needs at least two points in the block.
                                Dim insPnt As Point3d = PlyCol.Value(0)
                                Dim rotAng As Double = ExtMath.AngleMath(PlyCol.Value(0), PlyCol.Value(1))
                                Dim labBnd As MText = SupExtBlockRec.AddMtext(mspTab, insPnt, rotAng, AttachmentPoint.BottomLeft, strPrjNam).GetObject(OpenMode.ForWrite)
                                labBnd.LayerId = pllBnd.LayerId
                            End If
                        Next

                        'Close Out ...
                        '
                        dbTrans.Commit()
                    End Using
                End If

                'Resolve Way Info String ...
                '
                Dim numCrsSec As Integer = 0
                ' Second-pass state. strSecNam starts as a date-time key and is replaced by any
                ' STREAM ID found. The min and max stations start at the opposite extremes, so the
                ' first section sets both.
                Dim dblCenSta As Double = 0.0
                Dim dblMinSta As Double = Double.MaxValue
                Dim dblMaxSta As Double = Double.MinValue
                Dim lstProNam As New List(Of String)
                Dim lstPntCen As New List(Of Point3d)
                Dim lstPntLft As New List(Of Point3d)
                Dim lstPntRgt As New List(Of Point3d)
                Dim strSecNam As String = GenDateTime.DateTimeKey(Nothing)

                ' Levee points are grouped by the levee id from the file, and water surface points
                ' by profile name.
                Dim dicPntLvl As New Dictionary(Of String, List(Of Point3d))
                Dim dicPntBdy As New Dictionary(Of String, List(Of Point3d))

                ' The lowered cut line of each section is keyed by station, kept sorted.
                ' SortedDictionary.Add throws if two sections share a station.
                Dim staWatSed As New SortedDictionary(Of Double, List(Of Point3d))


                ' varDatCur acts as a small state machine. "HDR" is set from BEGIN HEADER: and
                ' "SEC" from CROSS-SECTION:, and each is cleared by the next END:.
                For i As Integer = 0 To hecFilLst.Count - 1
                    varLinCur = hecFilLst(i).Trim

                    'Look for Station Reference ...
                    '
                    If GenStrings.IsValid(varLinCur) = True Then

                        If varLinCur.ToUpper = "BEGIN HEADER:" Then
                            varDatCur = "HDR"

                        ElseIf varLinCur.ToUpper = "CROSS-SECTION:" Then
                            varDatCur = "SEC"

                        ElseIf varLinCur.ToUpper = "END:" Then
                            varDatCur = ""

                            'Include Header Data ...
                            '
                        ElseIf varDatCur = "HDR" Then

                            'Get Information ...
                            '
                            If varLinCur.ToUpper.StartsWith("NUMBER OF PROFILES:") Then
                                ' NUMBER OF PROFILES must come before PROFILE NAMES in the header;
                                ' otherwise the count is 0 and no names are read.
                                numCrsSec = CInt(GenStrings.SplitLast(varLinCur, ":"))

                            ElseIf varLinCur.ToUpper = "PROFILE NAMES:" Then
                                ' The names are the next numCrsSec lines, taken untrimmed, and i
                                ' skips past them so they are not parsed again.
                                For k As Integer = 0 To numCrsSec - 1
                                    lstProNam.Add(hecFilLst(i + k + 1))
                                Next
                                i = i + numCrsSec
                            End If

                        ElseIf varDatCur = "SEC" Then

                            ' The last STREAM ID seen names every surface and layer created below.
                            If varLinCur.ToUpper.StartsWith("STREAM ID:") Then
                                strSecNam = GenStrings.SplitLast(varLinCur, ":")

                            ElseIf varLinCur.ToUpper.StartsWith("STATION:") Then
                                dblCenSta = GenStrings.ToDouble(GenStrings.SplitLast(varLinCur, ":"))

                            ElseIf varLinCur.ToUpper = "CUT LINE:" Then
                                ' Unlike the first pass, this reads ahead with i + 1. That leaves
                                ' i on the last coordinate line, so the closing line with a colon
                                ' is handled by the outer loop.
                                lstPntCen.Clear()
                                Dim blnSecEnd As Boolean = False
                                Do Until blnSecEnd = True
                                    varLinCur = hecFilLst(i + 1)

                                    'Check for Data Ending ...
                                    '
                                    If varLinCur.Contains(":") = False Then
                                        lstPntCen.Add(SupExtPoint3d.Str2P3D(varLinCur, "XYZ"))
                                        i = i + 1
                                    Else
                                        blnSecEnd = True
                                    End If
                                Loop

                                'Add lower Boundary Points I ...
                                '
                                lstPntLft.Add(SupExtPoint3d.First(lstPntCen))
                                ' The first and last cut line points collect the left and right
                                ' edges of the boundary. The flattened cut line, with its ends
                                ' stripped, is stored under the section's station.
                                lstPntRgt.Add(SupExtPoint3d.Last(lstPntCen))
                                staWatSed.Add(dblCenSta, SupExtPoint3d.EndsStriped(SupExtPoint3d.Flattened(lstPntCen, 0.0)))

                                'Generate Bounds ...
                                '
                                dblMinSta = Math.Min(dblMinSta, dblCenSta)
                                ' The lowest and highest stations pick which sections close the
                                ' two ends of the boundary.
                                dblMaxSta = Math.Max(dblMaxSta, dblCenSta)

                            ElseIf varLinCur.ToUpper.StartsWith("BANK POSITIONS:") Then

                                'Break into 3D Double Values ...
                                '
                                Using pllBnk As Polyline = SupExtPoint3d.ToPolyline(lstPntCen)

                                    'Get Stations ...
                                    '
                                    Dim strBnkPct As String = GenStrings.SplitLast(varLinCur, ":").Trim
                                    ' Bank positions are fractions of the cut line's length. Each
                                    ' one is turned into a point on the line and inserted there,
                                    ' and the stored cut line for this station is then rebuilt.
                                    ' This relies on the CUT LINE block coming earlier in the same
                                    ' section.
                                    Dim lstStaCol As New List(Of String)(strBnkPct.Split(","))

                                    'Per Station ...
                                    '
                                    For j As Integer = 0 To lstStaCol.Count - 1
                                        Dim strCurSta As String = lstStaCol(j)
                                        Dim insPnt = SupExtCurve.PointAtPerc(pllBnk, GenStrings.ToDouble(strCurSta), True)
                                        SupExtPoint3d.InsertOnline(lstPntCen, insPnt)
                                    Next
                                End Using

                                'Lower Boundary Points II ...
                                '
                                staWatSed(dblCenSta) = SupExtPoint3d.EndsStriped(SupExtPoint3d.Flattened(lstPntCen, 0.0))

                            ElseIf varLinCur.ToUpper = "LEVEE POSITIONS:" Then
                                ' Each line under LEVEE POSITIONS reads "id, fraction, elevation".
                                ' The point at that fraction of the cut line gets the given Z, and
                                ' points with the same id from all sections collect into one levee
                                ' line.
                                Using pllLev As Polyline = SupExtPoint3d.ToPolyline(lstPntCen)

                                    'Determine Recs ...
                                    '
                                    Dim blnSecEnd As Boolean = False
                                    Do Until blnSecEnd = True
                                        varLinCur = hecFilLst(i + 1).Trim

                                        'Check for Data Ending ...
                                        '
                                        If varLinCur.Contains(":") = False Then

                                            'Break into 3D Double Values ...
                                            '
                                            Dim lstRecCol As New List(Of String)(varLinCur.Split(","))

                                            'Derive Geometry of Midpoint ...
                                            '
                                            Dim insPnt = SupExtCurve.PointAtPerc(pllLev, GenStrings.ToDouble(lstRecCol(1)), True)
                                            Dim prmPnt = New Point3d(insPnt.X, insPnt.Y, GenStrings.ToDouble(lstRecCol(2)))
                                            If dicPntLvl.ContainsKey(lstRecCol(0)) = False Then
                                                dicPntLvl.Add(lstRecCol(0), New List(Of Point3d)({prmPnt}))
                                            Else
                                                dicPntLvl(lstRecCol(0)).Add(prmPnt)
                                            End If
                                            i = i + 1
                                        Else
                                            blnSecEnd = True
                                        End If
                                    Loop
                                End Using

                            ElseIf varLinCur.ToUpper.StartsWith("WATER ELEVATION:") Then

                                'Break into 3D Double Values ...
                                '
                                Dim strWseReb As String = varLinCur.Substring(varLinCur.IndexOf(":") + 1).Trim
                                ' The values after the first colon, with spaces stripped, give one
                                ' water elevation per profile. A line is used only when its count
                                ' equals the number of profile names.
                                Dim lstWseCol As New List(Of String)(GenStrings.StripSpaces(strWseReb).Split(","))
                                If lstWseCol.Count = lstProNam.Count Then
                                    ' For each profile, every cut line point is copied with Z set
                                    ' to that profile's elevation and appended to the profile's
                                    ' list. For example, with three profiles and
                                    ' "101.2,102.0,103.5", the second profile's points all get Z
                                    ' 102.0.
                                    Dim indCurCnt As Integer = 0
                                    For Each ProNam As String In lstProNam
                                        Dim lstWseCrd As New List(Of Point3d)
                                        For Each Point3d As Point3d In lstPntCen
                                            Dim prmPnt = New Point3d(Point3d.X, Point3d.Y, GenStrings.ToDouble(lstWseCol(indCurCnt)))
                                            lstWseCrd.Add(prmPnt)
                                        Next
                                        If dicPntBdy.ContainsKey(ProNam) = False Then
                                            dicPntBdy.Add(ProNam, lstWseCrd)
                                        Else
                                            Dim totPntCrd As List(Of Point3d) = dicPntBdy(ProNam)
                                            For Each PntCur As Point3d In lstWseCrd
                                                totPntCrd.Add(PntCur)
                                            Next
                                            dicPntBdy(ProNam) = totPntCrd
                                        End If
                                        indCurCnt = indCurCnt + 1
                                    Next
                                End If

                            End If
                        End If
                    End If
                Next

                ' Surfaces, boundary and levees are only created when at least one water elevation
                ' line was used.
                If dicPntBdy.Count > 0 Then

                    'Generate Boundary List ...
                    '
                    Dim lstBdyCrd As New List(Of Point3d)
                    ' The boundary is built as a loop. It runs along the left edge points in file
                    ' order, across the lowest-station cut line, back along the right edge
                    ' reversed, and across the highest-station cut line reversed.
                    lstBdyCrd.AddRange(SupExtPoint3d.Flattened(lstPntLft, 0.0).ToArray())
                    lstBdyCrd.AddRange(staWatSed(dblMinSta).ToArray())
                    lstBdyCrd.AddRange(SupExtPoint3d.Flattened(SupExtPoint3d.Reversed(lstPntRgt), 0.0))
                    lstBdyCrd.AddRange(SupExtPoint3d.Reversed(staWatSed(dblMaxSta)))

                    'Add to Model Space ...
                    '
                    Using dbTrans = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                        'Add to Model Space ...
                        '
                        Dim mspTab As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                        'Create Units ...
                        '
                        For Each LvlCol As KeyValuePair(Of String, List(Of Point3d)) In dicPntBdy

                            'Declarations ...
                            '
                            Dim tstPlns As List(Of Point3d) = LvlCol.Value
                            ' The start time is kept so the echo after the build can report the
                            ' seconds taken.
                            Dim tstBegD As DateTime = Now

                            'Compact List ...
                            '
                            SupExtPoint3d.PurgeDups(tstPlns, False)
                            ' Duplicate points are purged first, and a TIN is built only when more
                            ' than two points remain.
                            If tstPlns.Count > 2 Then

                                'Designate Surface Identification ...
                                '
                                Dim strSurNam As String = strSecNam & " (" & LvlCol.Key & ")"
                                ' Each surface is named after the stream and the profile, for
                                ' example "<stream id> (PF 1)", and is saved under that name.
                                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating TinSurface [" & strSurNam & "] with (" & tstPlns.Count & ") Points ... ", False)

                                'Set Points ...
                                '
                                GenSystem.DoEvents()
                                ' A new TinSurface is given the points, built, and saved under the
                                ' name above.
                                Dim myTin As New TinSurface()
                                myTin.SetPoints(tstPlns)
                                myTin.Build(True)
                                myTin.SaveTin(strSurNam)
                                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating TinSurface [" & strSurNam & "] with (" & tstPlns.Count & ") Points ... " & Now.Subtract(tstBegD).TotalSeconds.ToString("0.000 Seconds"), True)
                                GenSystem.DoEvents()

                            End If
                        Next

                        'Add Boundary ...
                        '
                        Dim bndPly As Polyline = SupExtBlockRec.AddPolyline(mspTab, lstBdyCrd, Nothing)
                        ' The boundary polyline is closed after being added, so its last vertex
                        ' joins the first.
                        bndPly.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, strSecNam & " (Boundary)", -1)
                        bndPly.Closed = True

                        'Add Levees if Requested ...
                        '
                        If dicPntLvl.Count > 0 Then
                            ' Every levee id becomes one polyline, and all levees share one layer
                            ' named after the stream.
                            Dim lvlLayId As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, strSecNam & " (Levees)", -1)
                            For Each LvlCol As KeyValuePair(Of String, List(Of Point3d)) In dicPntLvl
                                Dim poiCol = LvlCol.Value
                                Dim lvlSeg = SupExtBlockRec.AddPolyline(mspTab, poiCol, Nothing)
                                lvlSeg.LayerId = lvlLayId
                            Next
                        End If

                        'Close Out ...
                        '
                        dbTrans.Commit()

                    End Using
                End If
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Asks for sample lines or section views and a label option, keeps the option in the registry
    ''' and labels the section views (a sample line's views are those at its station).
    ''' </summary>
    Public Sub LabelOptions()

        'Set Verbose Help Commad
        '
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        'Miscellaneous ...
        '
        Dim strRgyNam As String = "SecLabOpt"

        'Get User Selection
        '
        Dim FltLst As New List(Of TypedValue)
        ' The filter list is empty, so any object can be picked; the class check below decides
        ' what is used.
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Sample Lines or Section Views ...", True)
        Dim SrfAct As New SelectionFilter(FltLst.ToArray)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SrfAct)
        If SelRes.Status = PromptStatus.OK Then

            'Miscellaneous ...
            '
            Dim obdCol As New List(Of ObjectId)(SelRes.Value.GetObjectIds)

            'Request Smart Extend Method ...
            '
            Dim pkoSmt As New PromptKeywordOptions(vbLf & "DS> Options:")
            ' The default keyword comes from the registry value "PriOpt" under "SecLabOpt",
            ' falling back to "All". The chosen keyword is stored back before any labelling.
            pkoSmt.Keywords.Add("All")
            pkoSmt.Keywords.Add("miNimum")
            pkoSmt.Keywords.Add("maXimum")
            pkoSmt.Keywords.Add("Slopes")
            pkoSmt.AllowNone = True
            pkoSmt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", strRgyNam, "PriOpt", "All"))
            Dim prmRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(pkoSmt)
            If prmRes.Status = PromptStatus.OK Then
                GenRegistry.RegPutValue("MapWorks", strRgyNam, "PriOpt", prmRes.StringResult)

                'Apply Changes to Sample Lines ...
                '
                Using dbTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    ' Model space is opened for write although the labelling itself goes through
                    ' ComDrawing.LabelView.
                    Dim mspTab As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                    For Each curOid As ObjectId In obdCol

                        'Filter by Object Class ...
                        '
                        Select Case curOid.ObjectClass.Name
                            ' Objects are dispatched by their runtime class name, and any class
                            ' other than these two is skipped.
                            Case "AcDbBlockReference"
                                ' A section view: its section polylines are labelled in its block.
                                ComDrawing.LabelView(curOid, prmRes.StringResult)
                            Case "AcDbPolyline"
                                ' A sample line: the views drawn at its station, named after the
                                ' alignment and the station as SecGenVue names them, are labelled.
                                Dim SmpEnt As Polyline = curOid.GetObject(OpenMode.ForRead)
                                ' Only polylines carrying "DSMW_SECSMP" XData are treated as
                                ' sample lines; others are skipped.
                                Dim SmpXdr As ResultBuffer = SmpEnt.GetXDataForApplication("DSMW_SECSMP")
                                If SmpXdr IsNot Nothing Then
                                    ' The third XData value refers to the sample's alignment and
                                    ' is turned into an ObjectId by ObjMix2Oid.
                                    Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(SupExtObjectId.ObjMix2Oid(SmpXdr.AsArray(2).Value))
                                    Dim HorEnt As Polyline = AliInf.HorOid.GetObject(OpenMode.ForRead)
                                    ' The view name is built as the alignment name plus the
                                    ' station, where the station is BegSta plus the distance along
                                    ' the alignment to the sample's second vertex, rounded to 1
                                    ' decimal and formatted with AliStaFmt. For example, BegSta
                                    ' 1000 and a distance of 245.37 give 1245.4. Every view whose
                                    ' name matches is labelled.
                                    Dim VueNam As String = AliInf.AliNam & " " & Format(GenDouble.RoundTo(AliInf.BegSta + HorEnt.GetDistAtPoint(SmpEnt.GetPoint3dAt(1)), 1), MapDefault.AliStaFmt)
                                    For Each VueInf As ComSections.SectViewData In ComSections.ViewGetSelection(True)
                                        If VueInf.NamStr = VueNam Then ComDrawing.LabelView(VueInf.OidVal, prmRes.StringResult)
                                    Next
                                End If
                        End Select

                    Next
                    dbTrans.Commit()
                End Using
            End If
        End If

    End Sub

    ''' <summary>
    ''' Tags 3D polylines that cross an alignment once in plan, at one of their own vertices, with
    ''' "DSMW_SECSRC" XData. The XData holds the alignment and series names, the station of the
    ''' crossing, and the polyline's length on each side of it. Polylines that fail any test are
    ''' reported and left as the active selection.
    ''' </summary>
    Public Sub PolyProperties()

        SupExtEditor.DrawClear(SupExtEditor.ActEdt)

        'Set Verbose Help Commad
        '
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        'Miscellaneous ...
        '
        Dim FltArr As New List(Of TypedValue)

        'Get 3DPolys that cross Alignments ...
        '
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select 3dPolys Crossing Alignment ...", True)
        ' The DXF name "POLYLINE" also matches old-style 2D polylines, so the TypeOf check below
        ' keeps only Polyline3d.
        FltArr.Add(New TypedValue(DxfCode.Start, "POLYLINE"))
        Dim SrfAct As New SelectionFilter(FltArr.ToArray)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SrfAct)
        If SelRes.Status = PromptStatus.OK Then

            'Get Alignment ...
            '
            Dim AliCol As Alignments.AlignInfo = Alignments.SelectAlignment()
            If AliCol.HorOid.IsValid = True Then

                'Get User Input ...
                '
                Dim PtoOpt As New PromptStringOptions(vbCrLf & "DS> Enter Series Name:")
                ' Spaces are allowed so that a series name can contain them.
                PtoOpt.AllowSpaces = True
                Dim PtoRes As PromptResult = SupExtEditor.ActEdt.GetString(PtoOpt)
                If PtoRes.Status = PromptStatus.OK Then

                    'Process Selection ...
                    '
                    Dim objRej As New List(Of ObjectId)
                    ' The transaction is committed after all polylines are processed, so the XData
                    ' of every accepted polyline is saved together.
                    Using dbTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                        'Get Line and Check for Intersection ...
                        '
                        Dim HorCol As Polyline = AliCol.HorOid.GetObject(OpenMode.ForRead)
                        For Each PolObj As ObjectId In SelRes.Value.GetObjectIds()
                            Dim IsLin As Boolean = False
                            Dim DbjEnt As Entity = PolObj.GetObject(OpenMode.ForWrite)
                            If TypeOf DbjEnt Is Polyline3d Then

                                'Assign to Object ...
                                '
                                Dim cur3dP As Polyline3d = DbjEnt

                                'Get 3DPolys Points in Work Plane ...
                                '
                                Dim warPnts As List(Of Point3d) = SupExtTransform.GetPoints(cur3dP.ObjectId)
                                ' The crossing is tested in plan on a copy flattened to Z 0, while
                                ' the lengths below use the original vertices.
                                Using crsPol As Polyline = SupExtPoint3d.ToPolyline(SupExtPoint3d.Flattened(warPnts, 0.0))

                                    'See if they Intersect in Plan, offset not important here ...
                                    '
                                    Dim NewPnts As New Point3dCollection()
                                    HorCol.IntersectWith(crsPol, Intersect.OnBothOperands, NewPnts, IntPtr.Zero, IntPtr.Zero)
                                    ' There must be exactly one crossing, and it must coincide in
                                    ' 2D with a vertex of the polyline, found by IndexOf;
                                    ' otherwise the polyline is rejected.
                                    If NewPnts.Count = 1 Then

                                        'Locate Position Along Line ...
                                        '
                                        Dim searchPt2d As Point3d = NewPnts.Item(0)
                                        Dim curIntInd As Integer = SupExtPoint3d.IndexOf(warPnts, SupExtPoint3d.To2D(searchPt2d))
                                        If curIntInd > -1 Then

                                            'Get Section Stations and Offset ...
                                            '
                                            Dim curSec As Double = 0.0
                                            Dim curOff As Double = 0.0
                                            ' StationOffset returns False when the crossing cannot
                                            ' be placed on the alignment, which also rejects the
                                            ' polyline.
                                            If Alignments.StationOffset(AliCol.HorOid, NewPnts.Item(0).Y, NewPnts.Item(0).X, curSec, curOff) = True Then

                                                'Derive Derived Deltas ...
                                                '
                                                Dim lftDel As Double = 0.0
                                                Dim rgtDel As Double = 0.0

                                                'Determine Left Side ...
                                                '
                                                For j As Integer = curIntInd To 1 Step -1
                                                    ' The left length adds up the segments from the
                                                    ' crossing vertex back to the first vertex, and the
                                                    ' right length the segments from it to the last. For
                                                    ' example, with vertices 0 to 4 and the crossing at
                                                    ' 2: left is 2 to 1 plus 1 to 0, and right is 2 to 3
                                                    ' plus 3 to 4.
                                                    lftDel = lftDel + ExtMath.Distance(warPnts(j), warPnts(j - 1), False)
                                                Next

                                                'Determine Right Side ...
                                                '
                                                For j As Integer = curIntInd To warPnts.Count - 2
                                                    rgtDel = rgtDel + ExtMath.Distance(warPnts(j), warPnts(j + 1), False)
                                                Next

                                                'Attach XData Information ...
                                                '
                                                SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_SECSRC")
                                                ' The application name is registered first, because
                                                ' AutoCAD rejects XData for an unregistered
                                                ' application.
                                                Using xDatBuf As New ResultBuffer
                                                    xDatBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_SECSRC"))
                                                    xDatBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "1.0"))
                                                    xDatBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, AliCol.AliNam))
                                                    xDatBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, PtoRes.StringResult))
                                                    xDatBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, curSec.ToString(MapDefault.AliStaFmt)))
                                                    ' The left length is stored with a leading "-", so
                                                    ' 12.3 becomes "-12.30". The right length is stored
                                                    ' unsigned.
                                                    xDatBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "-" & lftDel.ToString("0.00")))
                                                    xDatBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, rgtDel.ToString("0.00")))
                                                    cur3dP.XData = xDatBuf
                                                End Using
                                                IsLin = True
                                            End If
                                        End If
                                    End If
                                End Using
                            End If

                            'Selection Not Qualified ...
                            '
                            If IsLin = False Then
                                ' Anything not tagged, including non-3D polylines, ends up in the
                                ' reject list.
                                objRej.Add(PolObj)
                            End If

                        Next
                        dbTrans.Commit()

                    End Using

                    'Notification and Removal from Active Selection ...
                    '
                    If objRej.Count > 0 Then
                        ' The rejected objects become the active selection, so the user sees which
                        ' ones were skipped.
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> (" & objRej.Count & ") Selected Polylines Not Processed !!!", True)
                        SupExtEditor.SetSelection(SupExtEditor.ActEdt, objRej)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves the two end points of every sample in a series. Point 1 stays fixed, and points 0 and
    ''' 2 move along their current directions from it. The method is chosen by keyword: an absolute
    ''' distance, an added increment, intersection with picked objects or a surface border, or a
    ''' scale factor. Each changed list is written back with SetSamplePoints inside one transaction.
    ''' </summary>
    Public Sub SampleExtend()

        'Set Verbose Help Commad
        '
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        'Miscellaneous ...
        '
        Dim strRgyNam As String = "SecSmpExt"

        'Obtain Alignments ...
        '
        Dim AliCol As Alignments.AlignInfo = Alignments.SelectAlignment()
        ' No alignment picked means nothing happens and no transaction is opened.
        If AliCol.HorOid.IsValid = True Then

            'Access Transaction ...
            '
            Using dbTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                'Designate Project Series Name ...
                '
                Dim strSerNam As String = ComSections.ChooseSeriesName(AliCol.HorOid)
                ' The series name is chosen inside the command's transaction, and the sample edits
                ' below share it.
                If GenStrings.IsValid(strSerNam) = True Then

                    'Locate Sample Object Ids Within this Series ...
                    '
                    Dim smpIdsCol As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AliCol.HorOid, strSerNam, False)
                    ' Samples are read without reversal, and each list is used at indices 0, 1 and
                    ' 2 only.
                    If smpIdsCol.Count > 0 Then

                        'Notification ...
                        '
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Total of (" & smpIdsCol.Count & ") Sample Objects Found ...", False)

                        'Request Smart Extend Method ...
                        '
                        Dim pkoSmt As New PromptKeywordOptions(vbLf & "DS> Extend Method:")
                        ' The default keyword comes from the registry value "ExtMth" under
                        ' "SecSmpExt", falling back to "Absolute".
                        pkoSmt.Keywords.Add("Absolute")
                        pkoSmt.Keywords.Add("Increment")
                        pkoSmt.Keywords.Add("Objects")
                        pkoSmt.Keywords.Add("Percent")
                        pkoSmt.Keywords.Add("Surface")
                        pkoSmt.AllowNone = True
                        pkoSmt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", strRgyNam, "ExtMth", "Absolute"))
                        Dim prmRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(pkoSmt)
                        If prmRes.Status = PromptStatus.OK Then
                            GenRegistry.RegPutValue("MapWorks", strRgyNam, "ExtMth", prmRes.StringResult)

                            'Process Extend Option ...
                            '
                            Select Case prmRes.StringResult

                                'Extend Absolute Value ...
                                '
                                Case Is = "Absolute"
                                    ' Absolute puts each end exactly the given distance from point
                                    ' 1 along its current direction; with 50, both ends land 50
                                    ' from point 1.
                                    Dim pdoOpt As New PromptDoubleOptions(vbCrLf & "DS> Absolute Value:")
                                    Dim pdrVal As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(pdoOpt)
                                    If pdrVal.Status = PromptStatus.OK Then
                                        For Each Sample As KeyValuePair(Of Double, ObjectId) In smpIdsCol
                                            Dim secPtsLst As List(Of Point3d) = ComSections.GetSamplePoints(Sample.Value, False)
                                            secPtsLst(0) = ExtMath.PntPolar(secPtsLst(1), ExtMath.Azimuth(secPtsLst(1), secPtsLst(0)), pdrVal.Value, Double.MinValue)
                                            secPtsLst(2) = ExtMath.PntPolar(secPtsLst(1), ExtMath.Azimuth(secPtsLst(1), secPtsLst(2)), pdrVal.Value, Double.MinValue)
                                            ComSections.SetSamplePoints(Sample.Value, secPtsLst)
                                        Next
                                    End If

                                    'Extend Increment Value ...
                                    '
                                Case Is = "Increment"
                                    ' Increment adds the value to each end's current distance from
                                    ' point 1. For example, 40 with 10 becomes 50; a negative
                                    ' value shortens the sample.
                                    Dim pdoOpt As New PromptDoubleOptions(vbCrLf & "DS> Increment Value:")
                                    Dim pdrVal As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(pdoOpt)
                                    If pdrVal.Status = PromptStatus.OK Then
                                        For Each Sample As KeyValuePair(Of Double, ObjectId) In smpIdsCol
                                            Dim secPtsLst As List(Of Point3d) = ComSections.GetSamplePoints(Sample.Value, False)
                                            secPtsLst(0) = ExtMath.PntPolar(secPtsLst(1), ExtMath.Azimuth(secPtsLst(1), secPtsLst(0)), ExtMath.Distance(secPtsLst(1), secPtsLst(0), False) + pdrVal.Value, Double.MinValue)
                                            secPtsLst(2) = ExtMath.PntPolar(secPtsLst(1), ExtMath.Azimuth(secPtsLst(1), secPtsLst(2)), ExtMath.Distance(secPtsLst(1), secPtsLst(2), False) + pdrVal.Value, Double.MinValue)
                                            ComSections.SetSamplePoints(Sample.Value, secPtsLst)
                                        Next
                                    End If

                                    'Intersect with Polylines ...
                                    '
                                Case Is = "Objects", "Surface"
                                    ' Objects and Surface share one path. A list of segments is
                                    ' built first, and each end is then moved to where its ray
                                    ' from point 1 meets a segment.
                                    Dim segLst As New List(Of Segment)

                                    'Generate List of Segments from Selected Objects ...
                                    '
                                    If prmRes.StringResult = "Objects" Then
                                        ' The "*" filter admits any entity; objects yielding fewer
                                        ' than two points add no segments.
                                        Dim tvsLin As New List(Of TypedValue)
                                        tvsLin.Add(New TypedValue(DxfCode.Start, "*"))
                                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Linear Objects ...", True)
                                        Dim slrApp As New SelectionFilter(tvsLin.ToArray)
                                        Dim slrRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(slrApp)
                                        If slrRes.Status = PromptStatus.OK Then
                                            For Each cogOid As ObjectId In slrRes.Value.GetObjectIds
                                                Dim pntBnd As List(Of Point3d) = SupExtEntity.Points(cogOid.GetObject(OpenMode.ForWrite), New PointParms(-1.0))
                                                If pntBnd.Count > 1 Then
                                                    For j As Integer = 0 To pntBnd.Count - 2
                                                        segLst.Add(New Segment(pntBnd(j), pntBnd(j + 1)))
                                                    Next
                                                End If
                                            Next
                                        End If

                                        'Generate List of Segments from Surface Boundary ...
                                        '
                                    ElseIf prmRes.StringResult = "Surface" Then
                                        ' For Surface, the segments join consecutive points of the
                                        ' picked surface's outer border.
                                        Dim srfBnd As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                                        If srfBnd.ValRes = True Then
                                            Dim pntBnd As List(Of Point3d) = Surfaces.OuterBorder(srfBnd.ObjOid)
                                            For j As Integer = 0 To pntBnd.Count - 2
                                                segLst.Add(New Segment(pntBnd(j), pntBnd(j + 1)))
                                            Next
                                        End If
                                    End If
                                    ' With no segments, from a cancelled pick or an empty border,
                                    ' no sample is changed.
                                    If segLst.Count > 0 Then

                                        'Per Sample Location ...
                                        '
                                        For Each Sample As KeyValuePair(Of Double, ObjectId) In smpIdsCol
                                            ' The flags record whether either side found a
                                            ' crossing, which decides whether the sample is
                                            ' written back.
                                            Dim lftFnd As Boolean = False
                                            Dim rgtFnd As Boolean = False
                                            Dim secPtsLst As List(Of Point3d) = ComSections.GetSamplePoints(Sample.Value, False)

                                            'Try to Extend Left Side if No Intersection ...
                                            '
                                            Dim splCen As New Segment(secPtsLst(1), secPtsLst(0))
                                            ' Each side is a segment from point 1 toward its end,
                                            ' extended by Extend(100.0, True) before testing, so a
                                            ' boundary beyond the current end can still be
                                            ' reached.
                                            Dim splRgt As New Segment(secPtsLst(1), secPtsLst(2))
                                            splCen.Extend(100.0, True)
                                            splRgt.Extend(100.0, True)

                                            'Access and Identify Intersection ...
                                            '
                                            For Each Segment As Segment In segLst

                                                'Check if Intersection before Accepting ...
                                                '
                                                Dim newPnt As Point2d = splCen.IntersectPoint(Segment)
                                                ' The first segment in list order that gives a valid
                                                ' intersection is taken; this is not necessarily the
                                                ' nearest one.
                                                If SupExtPoint2d.IsValid(newPnt) = True Then
                                                    secPtsLst(0) = SupExtPoint2d.To3D(newPnt)
                                                    lftFnd = True
                                                    Exit For
                                                End If
                                            Next
                                            ' The right side is searched independently over the
                                            ' same segment list.
                                            For Each Segment As Segment In segLst

                                                'Check if Intersection before Accepting ...
                                                '
                                                Dim newPnt As Point2d = splRgt.IntersectPoint(Segment)
                                                If SupExtPoint2d.IsValid(newPnt) = True Then
                                                    secPtsLst(2) = SupExtPoint2d.To3D(newPnt)
                                                    rgtFnd = True
                                                    Exit For
                                                End If
                                            Next
                                            ' A sample is rewritten when at least one side found a
                                            ' crossing; the other end keeps its old point.
                                            If lftFnd = True OrElse rgtFnd = True Then ComSections.SetSamplePoints(Sample.Value, secPtsLst)
                                        Next
                                    End If

                                    'Extend until appropriate Percent ...
                                    '
                                Case Is = "Percent"
                                    ' The factor multiplies each end's distance from point 1. For
                                    ' example, 1.5 turns 40 into 60, and 0.5 turns it into 20.
                                    Dim pdoOpt As New PromptDoubleOptions(vbCrLf & "DS> Scale Factor:")
                                    Dim pdrVal As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(pdoOpt)
                                    If pdrVal.Status = PromptStatus.OK Then
                                        For Each Sample As KeyValuePair(Of Double, ObjectId) In smpIdsCol
                                            Dim secPtsLst As List(Of Point3d) = ComSections.GetSamplePoints(Sample.Value, False)
                                            secPtsLst(0) = ExtMath.PntPolar(secPtsLst(1), ExtMath.Azimuth(secPtsLst(1), secPtsLst(0)), ExtMath.Distance(secPtsLst(1), secPtsLst(0), False) * pdrVal.Value, Double.MinValue)
                                            secPtsLst(2) = ExtMath.PntPolar(secPtsLst(1), ExtMath.Azimuth(secPtsLst(1), secPtsLst(2)), ExtMath.Distance(secPtsLst(1), secPtsLst(2), False) * pdrVal.Value, Double.MinValue)
                                            ComSections.SetSamplePoints(Sample.Value, secPtsLst)
                                        Next
                                    End If
                            End Select

                        End If

                    Else
                        ' The commit below still runs after this message, with nothing changed.
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> No Sample Objects Found !!!", True)
                    End If
                End If

                'Close Out ...
                '
                dbTrans.Commit()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Reports surface points along every sample of a series, keyed by offset from the alignment.
    ''' The points are either all the surface crossings along the sample or points at offsets the
    ''' user lists. They are shown in a grid report and then either created as COGO points or drawn
    ''' as temporary dots.
    ''' </summary>
    Public Sub SampleExport()

        ' Temporary graphics from an earlier run are cleared before new dots can be drawn.
        SupExtEditor.DrawClear(SupExtEditor.ActEdt)

        'Set Verbose Help Commad
        '
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        'Miscellaneous ...
        '
        Dim strRgyNam As String = "SecSmpExp"

        'Obtain Alignments ...
        '
        Dim AliCol As Alignments.AlignInfo = Alignments.SelectAlignment()
        ' Everything that follows runs in one transaction, committed at the end on every path past
        ' the alignment pick.
        If AliCol.HorOid.IsValid = True Then

            'Access Transaction ...
            '
            Using dbTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                'Designate Project Series Name ...
                '
                Dim strSerNam As String = ComSections.ChooseSeriesName(AliCol.HorOid)
                If GenStrings.IsValid(strSerNam) = True Then

                    'Prompt for Surface with Underground Data ...
                    '
                    Dim TinCol As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                    If TinCol.ValRes = True Then


                        'Locate Sample Object Ids Within this Series ...
                        '
                        Dim smpIdsCol As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AliCol.HorOid, strSerNam, False)
                        If smpIdsCol.Count > 0 Then

                            'Declaration and Initialization ...
                            '
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Enter All to process all Tin intersections crossing sample,", True)
                            ' Offsets are typed as one comma-separated string, for example
                            ' "-10,0,10"; exactly "All" selects every surface crossing instead.
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> or specific offsets separated by commas (like -10,0,10).", True)
                            Dim pdoOpt As New PromptStringOptions(vbCrLf & "DS> Desired Offsets:")
                            pdoOpt.DefaultValue = "All"
                            Dim pdrVal As PromptResult = SupExtEditor.ActEdt.GetString(pdoOpt)

                            'Process Selection User
                            '
                            If pdrVal.Status = PromptStatus.OK Then

                                'Miscellaneous ...
                                '
                                Dim pkoSmt As New PromptKeywordOptions(vbLf & "DS> Generate CogoPoints:")
                                ' The answer is remembered as "GenPts" under "SecSmpExp",
                                ' defaulting to "No".
                                pkoSmt.Keywords.Add("Yes")
                                pkoSmt.Keywords.Add("No")
                                pkoSmt.AllowNone = True
                                pkoSmt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", strRgyNam, "GenPts", "No"))
                                Dim prmRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(pkoSmt)
                                If prmRes.Status = PromptStatus.OK Then
                                    GenRegistry.RegPutValue("MapWorks", strRgyNam, "GenPts", prmRes.StringResult)

                                    'Generate List of Offsets ...
                                    '
                                    Dim lstCogOff As New List(Of Double)
                                    ' Any text other than exactly "All" is split at commas and
                                    ' each part parsed as a number.
                                    If pdrVal.StringResult <> "All" Then
                                        Dim arrOffVal As New List(Of String)(pdrVal.StringResult.Split(","))
                                        For Each offCog In arrOffVal
                                            lstCogOff.Add(GenStrings.ToDouble(offCog))
                                        Next
                                    End If

                                    'Notification ...
                                    '
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> (" & smpIdsCol.Count & ") Sample Objects Found ...", False)

                                    'Obtain Coordinates ...
                                    '
                                    Dim svyLst As New List(Of SurveyPoint)
                                    ' Points are named by the layer alignment-series, for example
                                    ' "Main-Series1", which also names the point group when points
                                    ' are created.
                                    Dim objInfNam As String = AliCol.AliNam & "-" & strSerNam
                                    ' The grid serves only as the report passed to PromptOutput
                                    ' and is disposed once the report is closed.
                                    Using datGrd As New DataGridView
                                        datGrd.AllowUserToAddRows = False
                                        datGrd.RowHeadersVisible = False
                                        datGrd.Columns.Add("Station", "Station")
                                        datGrd.Columns.Add("Offset", "Offset")
                                        datGrd.Columns.Add("Northing", "Northing")
                                        datGrd.Columns.Add("Easting", "Easting")
                                        datGrd.Columns.Add("Elevation", "Elevation")
                                        datGrd.Tag = "Section Sample Report"

                                        'Per Sample Location ...
                                        '
                                        For Each Sample As KeyValuePair(Of Double, ObjectId) In smpIdsCol
                                            ' Each sample adds one row holding its station,
                                            ' followed by one row per point with the station cell
                                            ' left empty.
                                            Dim intRowIdx As Integer = datGrd.Rows.Add()
                                            datGrd(0, intRowIdx).Value = Sample.Key
                                            ' Keying by offset in a SortedDictionary orders the
                                            ' points from left to right; two points with the same
                                            ' offset make Add throw.
                                            Dim secPntLst As New SortedDictionary(Of Double, Point3d)
                                            Dim secPntSrt As New SortedDictionary(Of Double, Point3d)
                                            Dim secPtsLst As List(Of Point3d) = ComSections.GetSamplePoints(Sample.Value, False)

                                            'Include Points at Intersection ...
                                            '
                                            If pdrVal.StringResult = "All" Then
                                                ' In All mode, each point from Surfaces.Samples is
                                                ' stored under its offset from the alignment, and
                                                ' points StationOffset cannot place are dropped.
                                                Dim cutSrfLst As List(Of Point3d) = Surfaces.Samples(TinCol.SurNam, secPtsLst)
                                                If cutSrfLst.Count > 0 Then
                                                    For Each pntCur As Point3d In cutSrfLst
                                                        Dim curSta As Double = 0.0
                                                        Dim curOff As Double = 0.0
                                                        If Alignments.StationOffset(AliCol.HorOid, pntCur.Y, pntCur.X, curSta, curOff) = True Then secPntLst.Add(curOff, pntCur)
                                                    Next
                                                Else
                                                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Station [" & Sample.Key & "] No Sample Points Found !!!", True)
                                                End If

                                                'Inject Specified Offsets ...
                                                '
                                            Else
                                                ' In offset mode, the sample's own vertices are
                                                ' first keyed by offset. A vertex at exactly offset
                                                ' 0 is required; without one, the sample gets no
                                                ' points.
                                                Dim rgtView As New Point3d

                                                'Create and Order Points Based Upon Offset List ...
                                                '
                                                For Each pntCur As Point3d In secPtsLst
                                                    Dim curSta As Double = 0.0
                                                    Dim curOff As Double = 0.0
                                                    If Alignments.StationOffset(AliCol.HorOid, pntCur.Y, pntCur.X, curSta, curOff) = True Then secPntSrt.Add(curOff, pntCur)
                                                Next

                                                'Inject Cog Width Values if Requested ...
                                                '
                                                If secPntSrt.ContainsKey(0.0) = True Then
                                                    ' The vertices split into a left run (offset 0 or
                                                    ' less) and a right run (0 or more), with the zero
                                                    ' vertex shared. The left run is reversed so that
                                                    ' both runs start at the centre vertex.
                                                    Dim pntCenLeft As New List(Of Point3d)
                                                    Dim pntCenRight As New List(Of Point3d)
                                                    For Each CurPnt As KeyValuePair(Of Double, Point3d) In secPntSrt
                                                        If CurPnt.Key < 0.0 Then
                                                            pntCenLeft.Add(CurPnt.Value)
                                                        ElseIf CurPnt.Key > 0.0 Then
                                                            pntCenRight.Add(CurPnt.Value)
                                                        ElseIf CurPnt.Key = 0.0 Then
                                                            pntCenLeft.Add(CurPnt.Value)
                                                            pntCenRight.Add(CurPnt.Value)
                                                            rgtView = CurPnt.Value
                                                        End If
                                                    Next
                                                    pntCenLeft.Reverse()
                                                    Dim pllLft As Polyline = SupExtPoint3d.ToPolyline(pntCenLeft)
                                                    Dim pllRgt As Polyline = SupExtPoint3d.ToPolyline(pntCenRight)
                                                    For Each CogOff As Double In lstCogOff

                                                        'Derive Cog Point ...
                                                        '
                                                        Dim insPnt As New Point3d
                                                        ' A requested offset is measured along the matching
                                                        ' run from the centre. For example, -10 is 10 along
                                                        ' the left run, and 0 is the centre vertex itself.
                                                        ' The Z is then read from the surface at that point.
                                                        If CogOff < 0.0 Then
                                                            insPnt = SupExtCurve.PointAtDist(pllLft, Math.Abs(CogOff), False)
                                                        ElseIf CogOff > 0.0 Then
                                                            insPnt = SupExtCurve.PointAtDist(pllRgt, Math.Abs(CogOff), False)
                                                        ElseIf CogOff = 0.0 Then
                                                            insPnt = rgtView
                                                        End If

                                                        'Derive Elevation ...
                                                        '
                                                        Dim dblElvDer As Double = Surfaces.ElevAtPoint(insPnt, TinCol.SurNam)
                                                        secPntLst.Add(CogOff, New Point3d(insPnt.X, insPnt.Y, dblElvDer))

                                                    Next
                                                    pllLft.Dispose()
                                                    pllRgt.Dispose()
                                                End If
                                                ' The offset-keyed vertices are cleared once the
                                                ' requested points for this sample are built.
                                                secPntSrt.Clear()
                                            End If

                                            'Add to Collection ...
                                            '
                                            For Each curLin As KeyValuePair(Of Double, Point3d) In secPntLst
                                                ' Each point gets an automatic number, the layer
                                                ' name, and a description such as "S:1250.000
                                                ' O:-10.000" built from station and offset.
                                                Dim newSvy As New SurveyPoint
                                                newSvy.Point = "<Auto>"
                                                newSvy.Northing = curLin.Value.Y
                                                newSvy.Easting = curLin.Value.X
                                                newSvy.Elevation = curLin.Value.Z
                                                newSvy.RawDescription = "S:" & Sample.Key.ToString("F3") & " O:" & curLin.Key.ToString("F3")
                                                newSvy.Layer = objInfNam
                                                svyLst.Add(newSvy)

                                                'Add Row to Data Grid View ...
                                                '
                                                Dim intRowIdx2 As Integer = datGrd.Rows.Add()
                                                ' The point's row shows offset, northing, easting
                                                ' and elevation with 3 decimals.
                                                datGrd(1, intRowIdx2).Value = curLin.Key.ToString("F3")
                                                datGrd(2, intRowIdx2).Value = curLin.Value.Y.ToString("F3")
                                                datGrd(3, intRowIdx2).Value = curLin.Value.X.ToString("F3")
                                                datGrd(4, intRowIdx2).Value = curLin.Value.Z.ToString("F3")
                                            Next
                                        Next

                                        'Generate Points ...
                                        '
                                        If prmRes.StringResult = "No" Then
                                            ' With "No", every collected point is marked by a
                                            ' temporary dot.
                                            For Each curPnt As SurveyPoint In svyLst
                                                SupExtEditor.DrawDot(SupExtEditor.ActEdt(), curPnt.Location, 5)
                                            Next
                                        End If
                                        ' The grid is handed to PromptOutput as the report.
                                        SupExtDataGrid.PromptOutput(datGrd)
                                    End Using

                                    'Generate Points ...
                                    '
                                    If prmRes.StringResult = "Yes" Then
                                        ' Points.Add returns the ids it created; fewer ids than
                                        ' requested points means some could not be created.
                                        Dim newPts As List(Of ObjectId) = Points.Add(svyLst, True, objInfNam)
                                        If newPts.Count < svyLst.Count Then
                                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error Creating One or More Points !!!", True)
                                        End If
                                    Else
                                        ' Any answer other than "Yes" draws temporary dots at the
                                        ' collected points instead of creating points.
                                        For Each curPnt As SurveyPoint In svyLst
                                            SupExtEditor.DrawDot(SupExtEditor.ActEdt(), curPnt.Location, 5)
                                        Next
                                    End If

                                End If
                            End If
                        Else
                            ' The commit below still runs after this message.
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> No Sample Objects Found !!!", True)
                        End If

                    End If
                Else
                    'Notification ...
                    '
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Sample Line Group Found on this Alignment!!!", True)
                End If

                'Close Out ...
                '
                dbTrans.Commit()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Sets the offset and elevation extents of selected section views in one transaction.
    ''' Automatic returns the views to automatic extents. Minimal fits each view to its own drawn
    ''' points, rounded outward by a step. Specified applies one set of prompted extents to every
    ''' view. Keyword and rounding step are remembered under "SecVueSiz".
    ''' </summary>
    Public Sub ViewResize()

        'Set Verbose Help Commad
        '
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        'Miscellaneous ...
        '
        Dim strRgyNam As String = "SecVueSiz"

        'Access Transaction ...
        '
        Using dbTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            'Prompt for Views ...
            '
            Dim vueCol As List(Of ComSections.SectViewData) = ComSections.ViewGetSelection(False)
            ' With no views picked, nothing is asked and the empty transaction is simply
            ' committed.
            If vueCol.Count > 0 Then

                'Request Smart Extend Method ...
                '
                Dim pkoSmt As New PromptKeywordOptions(vbLf & "DS> Method:")
                ' The default keyword comes from the registry value "PriMth", falling back to
                ' "Specified".
                pkoSmt.Keywords.Add("Automatic")
                pkoSmt.Keywords.Add("Minimal")
                pkoSmt.Keywords.Add("Specified")
                pkoSmt.AllowNone = True
                pkoSmt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", strRgyNam, "PriMth", "Specified"))
                Dim prmRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(pkoSmt)
                If prmRes.Status = PromptStatus.OK Then
                    GenRegistry.RegPutValue("MapWorks", strRgyNam, "PriMth", prmRes.StringResult)

                    'Process Extend Option ...
                    '
                    Select Case prmRes.StringResult

                        'Intersect Automatic ...
                        '
                        Case Is = "Automatic"
                            ' Automatic only switches each view's automatic status on and leaves
                            ' its stored extents untouched.
                            For Each SecCol As ComSections.SectViewData In vueCol
                                ComSections.ViewSetAutoStatus(SecCol.OidVal, True)
                            Next

                            'Intersect with Manual ...
                            '
                        Case Is = "Minimal"
                            ' The rounding step defaults to the last value stored as "RndVal", or
                            ' 5.0.
                            Dim pdoVal As New PromptDoubleOptions(vbCrLf & "DS> Round To:")
                            pdoVal.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", strRgyNam, "RndVal", 5.0))
                            Dim pdrVal As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(pdoVal)
                            If pdrVal.Status = PromptStatus.OK Then
                                GenRegistry.RegPutValue("MapWorks", strRgyNam, "RndVal", pdrVal.Value)
                                For Each SecCol As ComSections.SectViewData In vueCol
                                    Dim minOff As Double = Double.MaxValue
                                    Dim maxOff As Double = Double.MinValue
                                    Dim minElv As Double = Double.MaxValue
                                    Dim maxElv As Double = Double.MinValue
                                    ' ViewGetPoints gives the view's lines as lists of points,
                                    ' where X serves as offset and Y as elevation, so the loops
                                    ' find the view's extents.
                                    Dim pntCol = ComSections.ViewGetPoints(SecCol.OidVal)
                                    For Each lineCol In pntCol
                                        For Each pointCol In lineCol
                                            minOff = Math.Min(minOff, pointCol.X)
                                            maxOff = Math.Max(maxOff, pointCol.X)
                                            minElv = Math.Min(minElv, pointCol.Y)
                                            maxElv = Math.Max(maxElv, pointCol.Y)
                                        Next
                                    Next
                                    ' Automatic status is switched off before ViewSetParameters
                                    ' writes the explicit extents.
                                    ComSections.ViewSetAutoStatus(SecCol.OidVal, False)
                                    ' The step is negated for the left offset and minimum
                                    ' elevation, and passed as is for the right offset and
                                    ' maximum, before RoundBy is applied.
                                    SecCol.OfsLft = DotNetSupp.GenDouble.RoundBy(minOff, -pdrVal.Value)
                                    SecCol.OfsRgt = DotNetSupp.GenDouble.RoundBy(maxOff, pdrVal.Value)
                                    SecCol.ElvMin = DotNetSupp.GenDouble.RoundBy(minElv, -pdrVal.Value)
                                    SecCol.ElvMax = DotNetSupp.GenDouble.RoundBy(maxElv, pdrVal.Value)
                                    ComSections.ViewSetParameters(SecCol)
                                Next
                            Else
                                ' Leaving here disposes the transaction without Commit, so it is
                                ' aborted; no view has been changed at this point.
                                Exit Sub
                            End If

                            'User Specified Extents ...
                            '
                        Case Is = "Specified"
                            ' The defaults are the combined extents of all picked views. For
                            ' example, views spanning -50 to 60 and -40 to 75 offer -50 and 75.
                            Dim minOff As Double = Double.MaxValue
                            Dim maxOff As Double = Double.MinValue
                            Dim minElv As Double = Double.MaxValue
                            Dim maxElv As Double = Double.MinValue
                            For Each SecCol As ComSections.SectViewData In vueCol
                                minOff = Math.Min(minOff, SecCol.OfsLft)
                                maxOff = Math.Max(maxOff, SecCol.OfsRgt)
                                minElv = Math.Min(minElv, SecCol.ElvMin)
                                maxElv = Math.Max(maxElv, SecCol.ElvMax)
                            Next
                            ' A cancelled answer to any of the four prompts leaves before any view
                            ' is changed, and the uncommitted transaction is aborted.
                            Dim osfLft As New PromptDoubleOptions(vbCrLf & "DS> Offset Left:")
                            osfLft.DefaultValue = minOff
                            Dim drvLft As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(osfLft)
                            If drvLft.Status = PromptStatus.OK Then minOff = drvLft.Value Else Exit Sub
                            Dim osfRgt As New PromptDoubleOptions(vbCrLf & "DS> Offset Right:")
                            osfRgt.DefaultValue = maxOff
                            Dim drvRgt As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(osfRgt)
                            If drvRgt.Status = PromptStatus.OK Then maxOff = drvRgt.Value Else Exit Sub
                            Dim elvMin As New PromptDoubleOptions(vbCrLf & "DS> Elevation Min:")
                            elvMin.DefaultValue = minElv
                            Dim vevMin As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(elvMin)
                            If vevMin.Status = PromptStatus.OK Then minElv = vevMin.Value Else Exit Sub
                            Dim elvMax As New PromptDoubleOptions(vbCrLf & "DS> Elevation Max:")
                            elvMax.DefaultValue = maxElv
                            Dim vevMax As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(elvMax)
                            If vevMax.Status = PromptStatus.OK Then maxElv = vevMax.Value Else Exit Sub
                            ' All views receive the same four extents, with automatic status
                            ' switched off first.
                            For Each SecCol As ComSections.SectViewData In vueCol
                                SecCol.OfsLft = minOff
                                SecCol.OfsRgt = maxOff
                                SecCol.ElvMin = minElv
                                SecCol.ElvMax = maxElv
                                ComSections.ViewSetAutoStatus(SecCol.OidVal, False)
                                ComSections.ViewSetParameters(SecCol)
                            Next
                    End Select
                End If
            End If

            'Close Out ...
            '
            dbTrans.Commit()
        End Using

    End Sub

End Module
