' Four interactive editor commands for parcel work in the active drawing; each prompts the user,
' edits model space inside transactions and reports on the command line. BreakAll passes selected
' lines, arcs and lightweight polylines to BreakupAll and then reselects what remains. Convert
' turns lightweight polylines, including boundaries rebuilt from single-loop hatches, into parcels
' named from the text labels found inside them. DeedEntry draws a traverse from typed bearings or
' azimuths, distances and curve data, recording every answer in a script list for a .scr file.
' SetbackOffsets builds a closed setback outline inside an existing parcel from four picked points
' and front, side and rear distances kept in the registry.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' Holds only Shared command methods and no fields, so nothing carries from one run to the next
''' except the setback distances that SetbackOffsets stores in the registry.
''' </summary>
NotInheritable Class ParCmdUtils

#Region "ParBreakAll"

    ''' <summary>
    ''' The pick is filtered to LINE, ARC and LWPOLYLINE by DXF start code, so other entity types
    ''' caught in a window are skipped. Any non-OK selection result leaves the command before
    ''' anything is timed or changed.
    ''' </summary>
    Public Shared Sub BreakAll()
        SetCommandHelp(ActEdt, "")
        Dim selOpts As New List(Of TypedValue)
        selOpts.Add(New TypedValue(DxfCode.Start, "LINE,ARC,LWPOLYLINE"))
        Dim filter As New SelectionFilter(selOpts.ToArray)
        Dim selRes As PromptSelectionResult = ActEdt.GetSelection(filter)
        If selRes.Status <> PromptStatus.OK Then
            Exit Sub
        End If
        Dim dtStart As Date = Now
        ' The False argument goes to BreakupAll unchanged. The returned ids are the entities left
        ' after breaking, and the report shows their count, not the input count.
        Dim outList As List(Of ObjectId) = BreakupAll(New List(Of ObjectId)(selRes.Value.GetObjectIds), False)
        EchoString(ActEdt, "DS> Total of (" + outList.Count.ToString + ") Objects Remain ... " + Now.Subtract(dtStart).TotalSeconds.ToString("0.0000 Seconds"), True)
        ' Lets the echoed timing line paint before the selection is replaced with the surviving
        ' entities.
        GenSystem.DoEvents()
        SetSelection(ActEdt, outList)
    End Sub

#End Region

#Region "ParConvert"

    ''' <summary>
    ''' Runs in two passes. First, hatches are turned into boundary polylines in their own committed
    ''' transaction. Only then does the second pass match labels and create parcels, so the new
    ''' boundaries already exist as database objects when their ids are read through ObjectClass and
    ''' GetObject.
    ''' </summary>
    Public Shared Sub Convert()
        SetCommandHelp(ActEdt, "")
        ActEdt.WriteMessage(ControlChars.Lf + "DS> Select Hatches, Polylines, and Mtext/Text ...")
        Dim selOpts As New List(Of TypedValue)
        ' TEXT and MTEXT are admitted so that VisibleLabels can gather label points from the same
        ' selection; HATCH and LWPOLYLINE are the geometry sources.
        selOpts.Add(New TypedValue(DxfCode.Start, "HATCH,MTEXT,LWPOLYLINE,TEXT"))
        Dim filter As New SelectionFilter(selOpts.ToArray)
        Dim selRes As PromptSelectionResult = ActEdt.GetSelection(filter)
        If selRes.Status <> PromptStatus.OK Then
            Exit Sub
        End If
        Dim dtStart As Date = Now()
        Dim newList As New List(Of ObjectId)
        Dim nopList As New List(Of ObjectId)
        Dim selList As New List(Of ObjectId)(selRes.Value.GetObjectIds)
        Dim tmpDbs As Database = Application.DocumentManager.MdiActiveDocument.Database
        EchoString(ActEdt, "DS> PreProcessing Selected Objects ... ", False)
        GenSystem.DoEvents()
        Using tmpTrans As Transaction = tmpDbs.TransactionManager.StartTransaction()
            For Each selOid As ObjectId In selList
                Dim selEnt As Entity = tmpTrans.GetObject(selOid, OpenMode.ForRead)
                ' Select Case True acts as a type switch here. Only hatches get preprocessing;
                ' every other selected type passes through unchanged.
                Select Case True
                    Case TypeOf selEnt Is Hatch
                        Dim boundOids As List(Of ObjectId) = SupExtHatch.CreateBoundaries(selEnt)
                        ' A hatch yields a boundary only when CreateBoundaries returns exactly one
                        ' id. With zero or several loops, all the created boundaries are erased
                        ' again, so a hatch with islands contributes nothing.
                        If boundOids.Count = 1 Then
                            newList.Add(boundOids(0))
                        Else
                            SupExtDatabase.ObjectErase(tmpDbs, boundOids)
                        End If
                End Select
            Next
            tmpTrans.Commit()
        End Using
        ' Hatch boundaries are appended after the original selection. For example, 3 picked
        ' polylines plus 2 qualifying hatches give 5 polylines in the loop below, with the
        ' hatch-derived ones last.
        For Each selOid As ObjectId In newList
            selList.Add(selOid)
        Next
        EchoString(ActEdt, "DS> PreProcessing Selected Objects ... " + Now.Subtract(dtStart).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
        Using tmpTrans As Transaction = tmpDbs.TransactionManager.StartTransaction()
            Dim btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            'update our progress bar
            Dim _Percent As Integer
            Dim _LastPct As Integer
            ' parList holds every parcel name in use and grows as parcels are created, so a label
            ' repeated within this same run is also caught as a duplicate.
            Dim parList As List(Of String) = Parcels.List
            ' Label candidates come from the whole working list. Each one is removed once a
            ' polyline claims it, so a label names at most one parcel, and the first polyline in
            ' list order that contains it wins.
            Dim pntList As List(Of PntLabType) = VisibleLabels(selList)
            SetStatus(ActEdt, "0% Complete")
            GenSystem.DoEvents()
            dtStart = Now()
            EchoString(ActEdt, "DS> Converting Polyline Objects ... ", False)
            GenSystem.DoEvents()
            Dim cntObj As Integer = selList.Count
            Dim curObj As Integer = 0
            For Each selOid As ObjectId In selList
                ' Only lightweight polylines become parcels. Text, mtext and hatch ids still count
                ' toward cntObj, so the percentage reflects every object in the working list.
                If selOid.ObjectClass.DxfName = "LWPOLYLINE" Then
                    Dim selPly As Polyline = selOid.GetObject(OpenMode.ForRead)
                    Dim selPts As List(Of Point3d) = SupExtCurve.Points(selPly, New PointParms())
                    ' Fallback name used when no label lies inside the outline: the polyline's
                    ' ObjectId text with its parentheses stripped.
                    Dim parStr As String = selOid.ToString.Replace("(", "").Replace(")", "")
                    Dim pntChs As New PntLabType
                    For Each pntLab As PntLabType In pntList
                        ' Stops at the first label point found inside the polygon, tested against
                        ' the polyline's extents and its sampled points. Any other labels inside
                        ' the same outline stay available for later polylines.
                        If ExtMath.PntInPoly(pntLab.PntLoc, selPly.GeometricExtents, selPts, False) Then
                            pntChs = pntLab
                            Exit For
                        End If
                    Next
                    ' A Nothing LabStr means no label matched, and the ObjectId-based name is
                    ' kept.
                    If pntChs.LabStr IsNot Nothing Then
                        pntList.Remove(pntChs)
                        parStr = pntChs.LabStr
                        ' Characters in the listed set are stripped from the label. If the cleaned
                        ' text already names a parcel, an uppercase GUID replaces it, so a second
                        ' outline with the same label still gets a unique name.
                        parStr = GenStrings.RemoveChars(parStr, "<>/\:;=|,*?` ")
                        If parList.Contains(parStr) Then
                            parStr = Guid.NewGuid.ToString.ToUpper
                        End If
                    End If
                    Dim parPre As String = ""
                    ' Because the condition is the constant False, parTbl is always the empty
                    ' string, and parcel names reach Parcels without a table prefix.
                    Dim parTbl As String = IIf(False, "Common|", "")
                    Dim parOid As ObjectId = Parcels.AddPolyline(parTbl + parStr, selPly.ObjectId, parPre)
                    If parOid.IsValid Then
                        parList.Add(parStr)
                        ' For each data table the new parcel carries, the source polyline's record
                        ' in that table is read. It is copied onto the parcel only when it has at
                        ' least one field.
                        For Each datTbl As String In EntityData.TableList(parOid)
                            Dim datDic As Dictionary(Of String, String) = EntityData.GetDataDict(selOid, datTbl)
                            If datDic.Count > 0 Then
                                Parcels.SetExtended(parTbl + parStr, datDic, Nothing)
                            End If
                        Next
                        ' Links the chosen label object to the parcel; when no label was found,
                        ' pntChs still holds its default LabOid.
                        Parcels.ObjectAdd(parStr, pntChs.LabOid)
                    Else
                        ' A polyline that produced no parcel is left in place, given color index 1
                        ' and highlighted. It is queued so it can be raised in draw order and
                        ' reported after the loop.
                        selPly.ColorIndex = 1
                        selPly.Highlight()
                        nopList.Add(selOid)
                    End If
                End If
                'update our progress bar
                curObj += 1
                ' The status bar is redrawn only when the integer percent changes. With 1000
                ' objects it moves roughly once every 10 objects instead of on every pass.
                _Percent = CInt((curObj / cntObj) * 100)
                If _Percent <> _LastPct Then
                    SetStatus(ActEdt, CStr(_Percent) + "% Complete")
                    GenSystem.DoEvents()
                    _LastPct = _Percent
                    GenSystem.DoEvents()
                End If
            Next
            EchoString(ActEdt, "DS> Converting Polyline Objects ... " + Now.Subtract(dtStart).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()
            SetStatus(ActEdt, "")
            GenSystem.DoEvents()
            If nopList.Count > 0 Then
                ' Raises the failed outlines above other model space entities so the recoloured
                ' ones stay visible, then names each one by ObjectId on the command line.
                SupExtBlockRec.MoveToTop(btr, nopList)
                For Each nopOid As ObjectId In nopList
                    EchoString(ActEdt, "DS> ObjectId " + SupExtObjectId.AsString(nopOid) + " Failed To Produce Parcel !!!", True)
                Next
            End If
            ' Committing keeps the colour changes and the draw-order change made inside this
            ' transaction.
            tmpTrans.Commit()
        End Using
    End Sub

#End Region

#Region "ParDeedEntry"

    ''' <summary>
    ''' Interactive traverse loop. Each pass asks for a bearing or azimuth (or a keyword) and draws
    ''' one line or arc from the last point. The answers are pushed onto scrLst, and delLen records
    ''' how many entries each segment added. pntNew holds the start point plus one point per
    ''' segment, while segOid and delLen hold one entry per segment, and Undo shrinks all three
    ''' together.
    ''' </summary>
    Public Shared Sub DeedEntry()
        SetCommandHelp(ActEdt, "")
        ' Number of script entries a curve segment appends: C, turn letter, method, parameter one
        ' and parameter two. A straight segment appends two.
        Const maxCrv As Integer = 5
        Dim parLen As Double = 0.0
        Dim delDis As Double = 0.0
        Dim delLen As New List(Of Integer)
        Dim pntNew As New List(Of Point3d)
        Dim segOid As New List(Of ObjectId)
        ' The script begins with this keyword, then the parcel name and the start point. A
        ' finished list therefore reads: keyword, name, X,Y, segment entries, E, and two closure
        ' comment lines.
        Dim scrLst As New List(Of String) From {"ParDedInp"}
        ' The date-time key is the default for both the parcel name and the script file name in
        ' the drawing's folder. Whatever name the user accepts or types replaces it in both
        ' places.
        Dim sfxStr As String = GenDateTime.DateTimeKey(Nothing)
        Dim scrStr As String = DwgPath(ActEdt) + sfxStr + ".scr"
        Dim strOpts As New PromptStringOptions(ControlChars.CrLf + "DS> Parcel Name: ") With {
            .DefaultValue = sfxStr
        }
        Dim strQlt As PromptResult = ActEdt.GetString(strOpts)
        ' A cancelled or empty name prompt keeps the date-time key and does not end the command.
        If strQlt.Status = PromptStatus.OK Then sfxStr = strQlt.StringResult
        scrStr = DwgPath(ActEdt) + sfxStr + ".scr"
        EchoString(ActEdt, "DS> Default Script [" + scrStr + "]", True)
        scrLst.Add(sfxStr)
        Dim pntOpts As New PromptPointOptions(ControlChars.CrLf + "DS> Starting Point: ")
        Dim pntRes As PromptPointResult = ActEdt.GetPoint(pntOpts)
        If pntRes.Status <> PromptStatus.OK Then
            'Not processing
            DrawClear(ActEdt)
            Exit Sub
        End If
        pntNew.Add(pntRes.Value)
        Dim exitFlg As Boolean = False
        DrawDot(ActEdt, pntNew.Last, 8)
        ActEdt.UpdateScreen()
        EchoString(ActEdt, "DS> Output File [" + scrStr + "]", True)
        ' The start point is written as X,Y using the default Double formatting; Z is not
        ' recorded.
        Dim pntStr As String = pntRes.Value.X.ToString + "," + pntRes.Value.Y.ToString
        scrLst.Add(pntStr)
        Dim keyStr As String = ""
        While Not exitFlg
            ' Arbitrary input lets a typed angle come back as StringResult alongside the real
            ' keywords. The Case Else branch below treats any answer that isn't a keyword as an
            ' angle.
            Dim keyOps As New PromptKeywordOptions(ControlChars.CrLf + IIf(MapDefault.GenUseAzi, "DS> Azimuth (DDD.MMSS)", "DS> Bearing (QDD.MMSS)")) With {
                .AllowNone = True,
                .AllowArbitraryInput = True
            }
            keyOps.Keywords.Add("Curve")
            ' End is offered only once there are more than two points, that is, at least two
            ' segments, so the closure report always has a figure to close.
            If pntNew.Count > 2 Then keyOps.Keywords.Add("End")
            keyOps.Keywords.Add("File")
            keyOps.Keywords.Add("Save")
            keyOps.Keywords.Add("Undo")
            Dim keyQlt As PromptResult = ActEdt.GetKeywords(keyOps)
            ' With AllowNone, pressing Enter returns a status other than OK. That falls to the
            ' outer Else and leaves the loop without writing the file.
            If keyQlt.Status = PromptStatus.OK Then
                keyStr = keyQlt.StringResult
                Select Case keyStr
                    Case "Curve"
                        ' A curve is refused as the first segment because the arc builders need
                        ' the previous point as well as the current one.
                        If delLen.Count > 0 Then
                            Dim turOpt As New PromptKeywordOptions(ControlChars.CrLf + "DS> Turning")
                            turOpt.Keywords.Add("Left")
                            turOpt.Keywords.Add("Right")
                            Dim turRes As PromptResult = ActEdt.GetKeywords(turOpt)
                            If turRes.Status = PromptStatus.OK Or turRes.Status = PromptStatus.Keyword Then
                                Dim turStr As String = turRes.StringResult
                                Dim metOpt As PromptKeywordOptions = Nothing
                                Dim metRes As PromptResult = Nothing
                                Dim forOpt As PromptDoubleOptions = Nothing
                                Dim forRes As PromptDoubleResult = Nothing
                                Dim lasOpt As PromptDoubleOptions = Nothing
                                Dim lasRes As PromptDoubleResult = Nothing
                                EchoString(ActEdt, ControlChars.CrLf + "DS> Bulge, Chord, Delta, Length, Radius, Tangent", True)
                                metOpt = New PromptKeywordOptions(ControlChars.CrLf + "DS> Method")
                                Dim metLst As New List(Of String) From {"BC", "CD", "CR", "DL", "DR", "DT", "LR", "RT"}
                                For Each metStr As String In metLst
                                    metOpt.Keywords.Add(metStr)
                                Next
                                ' The two-letter method codes name the pair of curve parameters
                                ' listed in the echo above; CR is the default.
                                metOpt.Keywords.Default = "CR"
                                metRes = ActEdt.GetKeywords(metOpt)
                                If metRes.Status <> PromptStatus.OK Then
                                    Continue While
                                End If
                                forOpt = New PromptDoubleOptions(ControlChars.CrLf + "DS> Parameter One:")
                                forRes = ActEdt.GetDouble(forOpt)
                                If forRes.Status <> PromptStatus.OK Then
                                    Continue While
                                End If
                                lasOpt = New PromptDoubleOptions(ControlChars.CrLf + "DS> Parameter Two:")
                                lasRes = ActEdt.GetDouble(lasOpt)
                                If lasRes.Status <> PromptStatus.OK Then
                                    Continue While
                                End If
                                Dim crvTyp As String = metRes.StringResult
                                Dim crvFor As Double = forRes.Value
                                Dim crvLas As Double = lasRes.Value
                                ' bgnPnt is the current end of the traverse and endPnt is the
                                ' point before it. Both are handed to the CircularArcBy builder
                                ' along with the two parameters and the turn direction.
                                Dim bgnPnt As Point3d = pntNew.Last
                                Dim endPnt As Point3d = pntNew(pntNew.Count - 2)
                                Dim crvArc As New CircularArc3d
                                Select Case crvTyp
                                    Case "BC"
                                        crvArc = CircularArcBy.BulgeChord(bgnPnt, endPnt, crvFor, crvLas, ExtCircularArc.TurnFromString(turStr))
                                    Case "CD"
                                        ' Angle parameters are typed as DDD.MMSS and converted to
                                        ' decimal degrees first: the second parameter for CD, the
                                        ' first for DL, DR and DT. The script records the
                                        ' converted value, not the typed one.
                                        crvLas = GenConvert.Dms2DD(crvLas.ToString)
                                        crvArc = CircularArcBy.ChordDelta(bgnPnt, endPnt, crvFor, crvLas, ExtCircularArc.TurnFromString(turStr))
                                    Case "CR"
                                        crvArc = CircularArcBy.ChordRadius(bgnPnt, endPnt, crvFor, crvLas, ExtCircularArc.TurnFromString(turStr))
                                    Case "DL"
                                        crvFor = GenConvert.Dms2DD(crvFor.ToString)
                                        crvArc = CircularArcBy.DeltaLength(bgnPnt, endPnt, crvFor, crvLas, ExtCircularArc.TurnFromString(turStr))
                                    Case "DR"
                                        crvFor = GenConvert.Dms2DD(crvFor.ToString)
                                        crvArc = CircularArcBy.DeltaRadius(bgnPnt, endPnt, crvFor, crvLas, ExtCircularArc.TurnFromString(turStr))
                                    Case "DT"
                                        crvFor = GenConvert.Dms2DD(crvFor.ToString)
                                        crvArc = CircularArcBy.DeltaTangent(bgnPnt, endPnt, crvFor, crvLas, ExtCircularArc.TurnFromString(turStr))
                                    Case "LR"
                                        crvArc = CircularArcBy.LengthRadius(bgnPnt, endPnt, crvFor, crvLas, ExtCircularArc.TurnFromString(turStr))
                                    Case "RT"
                                        crvArc = CircularArcBy.RadiusTangent(bgnPnt, endPnt, crvFor, crvLas, ExtCircularArc.TurnFromString(turStr))
                                    Case Else
                                        EchoString(ActEdt, "DS> Curve Parameter Mismatch, Contact AlreMex !!!", True)
                                End Select
                                DrawClear(ActEdt)
                                Using SupTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    ' The arc's own end point becomes the next traverse point, and
                                    ' its measured length feeds the running total used for the
                                    ' closure ratio.
                                    Dim tmpArc As Arc = SupExtBlockRec.AddArc(ModelSpace(ActDbs, OpenMode.ForWrite), crvArc)
                                    segOid.Add(tmpArc.ObjectId)
                                    pntNew.Add(tmpArc.EndPoint)
                                    parLen += tmpArc.Length
                                    tmpArc.Dispose()
                                    SupTrans.Commit()
                                End Using
                                DrawDot(ActEdt, SupExtPoint3d.Last(pntNew), 8)
                                ActEdt.UpdateScreen()
                                scrLst.Add("C")
                                scrLst.Add(turStr.Substring(0, 1))
                                scrLst.Add(crvTyp)
                                scrLst.Add(crvFor)
                                scrLst.Add(crvLas)
                                ' Recorded after the five script entries so that Undo removes
                                ' exactly those five.
                                delLen.Add(maxCrv)
                            Else
                                'Not processing
                            End If
                        Else
                            EchoString(ActEdt, "DS> First segment cannot be a curve !!!", True)
                        End If
                    Case "End"
                        scrLst.Add("E")
                        ' Closure is measured from the last traverse point back to the start
                        ' point.
                        Dim clsAzi As Double = ExtMath.Azimuth(pntNew(pntNew.Count - 1), pntNew(0))
                        Dim clsDis As Double = ExtMath.Distance(pntNew(pntNew.Count - 1), pntNew(0), False)
                        Dim strAzi As String = "CloAzi: " + GenFormat.FmtDmsAng(clsAzi, 0) + " CloDis: " + clsDis.ToString("n4")
                        Dim strRat As String = "TotDis: " + parLen.ToString("n4") + " Closed"
                        ' A misclosure below 1e-9 is reported as Closed. Otherwise the ratio is
                        ' total length over misclosure: for example, 1000.0 of traverse missing by
                        ' 0.05 gives 1/20000.
                        If Not (Math.Abs(clsDis) < 0.000000001) Then
                            Dim clsRat As Integer = CInt(parLen / clsDis)
                            strRat = "TotDis: " + parLen.ToString("n4") + " CloRat: 1/" + clsRat.ToString
                        End If
                        EchoString(ActEdt, "DS> " + strAzi, True)
                        EchoString(ActEdt, "DS> " + strRat, True)
                        ' The closure results are added as lines starting with a semicolon, which
                        ' script files treat as comments.
                        scrLst.Add("; " + strAzi)
                        scrLst.Add("; " + strRat)
                        'Save the output file
                        If Not GenSystem.FileInUse(scrStr) Then
                            GenStrings.SaveFile(scrLst, scrStr)
                            EchoString(ActEdt, "DS> Output file created/updated.", True)
                        Else
                            EchoString(ActEdt, "DS> Output file locked, script running?", True)
                        End If
                        exitFlg = True
                    Case "File"
                        ' Only chooses the target path; nothing is written until Save or End. With
                        ' OverwritePrompt off, choosing an existing script raises no prompt, and
                        ' that file is rewritten later.
                        Using SfdDlg As New SaveFileDialog()
                            SfdDlg.Filter = "CAD Script Files (*.scr)|*.scr"
                            SfdDlg.Title = "Specify Script File"
                            SfdDlg.OverwritePrompt = False
                            SfdDlg.FileName = scrStr
                            If SfdDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                                scrStr = SfdDlg.FileName
                                EchoString(ActEdt, "DS> Output File [" + scrStr + "]", True)
                            End If
                        End Using
                    Case "Save"
                        ' Writes the entries gathered so far, without E or the closure lines, and
                        ' the loop continues.
                        GenStrings.SaveFile(scrLst, scrStr)
                    Case "Undo"
                        'Lets back up one step
                        If segOid.Count > 0 Then
                            Dim rmvPos As Integer = segOid.Count
                            EchoString(ActEdt, "DS> Removing Segment " + rmvPos.ToString + " ... ", False)
                            DrawClear(ActEdt)
                            'Lets remove the last entity, from the drawing and from the total length
                            Using UndTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                Dim UndCrv As Curve = segOid.Last.GetObject(OpenMode.ForWrite)
                                ' The distance at the end parameter is the curve's full length, so
                                ' this subtraction works for either a line or an arc.
                                parLen -= UndCrv.GetDistanceAtParameter(UndCrv.EndParam)
                                UndCrv.Erase()
                                UndTrn.Commit()
                            End Using
                            segOid.RemoveAt(segOid.Count - 1)
                            'Lets remove the last construction to output file
                            Dim scrLen As Integer = delLen(delLen.Count - 1)
                            scrLst.RemoveRange(scrLst.Count - scrLen, scrLen)
                            'Lets forget number of lines for the last segment
                            delLen.RemoveAt(delLen.Count - 1)
                            'Lets remove the last point
                            pntNew.RemoveAt(pntNew.Count - 1)
                            'Lets draw our point
                            DrawDot(ActEdt, pntNew(pntNew.Count - 1), 8)
                            EchoString(ActEdt, "DS> Removing Segment " + rmvPos.ToString + " ... Done.", True)
                        End If
                    Case Else
                        ' The keyword text is the angle. It is read either as a DDD.MMSS azimuth
                        ' or as a quadrant bearing converted to an azimuth, depending on
                        ' MapDefault.GenUseAzi. A pointer is drawn so the direction can be checked
                        ' before the distance is typed.
                        Dim pntAzi As Double = IIf(MapDefault.GenUseAzi, GenConvert.Dms2DD(keyStr), GenConvert.BrgQua2Az(keyStr))
                        DrawClear(ActEdt)
                        DrawPointer(ActEdt, pntNew.Last, pntAzi, 8)
                        Dim disOpt As New PromptStringOptions(ControlChars.CrLf + "DS> Distance:")
                        Dim disQlt As PromptResult = ActEdt.GetString(disOpt)
                        If disQlt.Status = PromptStatus.OK Then
                            Dim tmpStr As String = disQlt.StringResult.ToUpper
                            ' Plain numbers are taken as drawing units. Anything else is parsed as
                            ' runs of characters ended by the letters C, L or R, and each run is
                            ' scaled from its unit into the drawing's units taken from
                            ' SystemDetails.
                            If IsNumeric(disQlt.StringResult) Then
                                delDis = GenStrings.ToDouble(tmpStr)
                            Else
                                Using tmpTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    Dim unitVal As Integer = SystemDetails("").UniVal
                                    Dim digVal As String = ""
                                    Dim crdFt As String = ""
                                    Dim inskIn As String = ""
                                    Dim fracIn As String = ""
                                    ' Each C, L or R closes the characters gathered since the
                                    ' previous letter. For 12C6L, the 12 is scaled as feet and the
                                    ' 6 as inches; characters after the last letter are dropped,
                                    ' and a repeated letter overwrites its earlier value.
                                    For lpx As Integer = 1 To tmpStr.Length
                                        Dim keyVal As String = tmpStr.Substring(lpx - 1, 1)
                                        Select Case keyVal
                                            Case "C" : crdFt = digVal : digVal = ""
                                            Case "L" : inskIn = digVal : digVal = ""
                                            Case "R" : fracIn = digVal : digVal = ""
                                            Case Else : digVal += keyVal
                                        End Select
                                    Next
                                    ' Only components that GenStrings.IsValid accepts are added,
                                    ' so a non-numeric entry with none of the three letters gives
                                    ' a distance of 0.
                                    delDis = 0.0
                                    If GenStrings.IsValid(crdFt) Then delDis += GenStrings.ToDouble(crdFt) * UnitScale(LinearUnits.Foot, unitVal)
                                    If GenStrings.IsValid(inskIn) Then delDis += GenStrings.ToDouble(inskIn) * UnitScale(LinearUnits.Inch, unitVal)
                                    If GenStrings.IsValid(fracIn) Then delDis += GenStrings.ToDouble(fracIn) * UnitScale(LinearUnits.Fraction, unitVal)
                                    EchoString(ActEdt, "DS> Converted Distance: " + delDis.ToString("0.000"), True)
                                    tmpTrans.Commit()
                                End Using
                            End If
                            'Draw the line
                            DrawClear(ActEdt)
                            ' The raw angle text and the converted distance are recorded, so for a
                            ' feet-and-inches entry the script holds the decimal drawing-unit
                            ' value.
                            scrLst.Add(keyStr)
                            scrLst.Add(delDis.ToString)
                            delLen.Add(2)
                            Using SupTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                Dim modBtr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                                Dim tmpLin As New Line
                                tmpLin.SetDatabaseDefaults()
                                tmpLin.StartPoint = pntNew.Last
                                ' PntPolar places the end point at the given azimuth and distance
                                ' from the current last point.
                                tmpLin.EndPoint = ExtMath.PntPolar(pntNew.Last, pntAzi, delDis, Double.MinValue)
                                modBtr.AppendEntity(tmpLin)
                                SupTrans.AddNewlyCreatedDBObject(tmpLin, True)
                                segOid.Add(tmpLin.ObjectId)
                                pntNew.Add(tmpLin.EndPoint)
                                tmpLin.Dispose()
                                SupTrans.Commit()
                            End Using
                            DrawDot(ActEdt, pntNew.Last, 8)
                            ' The running length adds the entered distance here, while Undo
                            ' subtracts the measured length of the erased curve.
                            parLen += delDis
                        Else
                            ' Cancelling the distance prompt ends the whole command, not just this
                            ' segment.
                            exitFlg = True
                        End If
                End Select
            Else
                exitFlg = True
            End If
        End While
        ' Clears the temporary dots and pointer. Segments already drawn stay in model space even
        ' if the script was never saved.
        DrawClear(ActEdt)
    End Sub

#End Region

#Region "ParSetBak"

    ''' <summary>
    ''' Loops until one parcel is processed or the pick is cancelled; the keywords change a distance
    ''' and return to the pick. The picked label MText leads, through its group, to the parcel
    ''' polyline. The four picked points then divide the boundary into a front run, a side run, a
    ''' rear run and a second side run.
    ''' </summary>
    Public Shared Sub SetbackOffsets()
        SetCommandHelp(ActEdt, "")
        Dim sesNam As String = "ParSetBak"
        ' Distances are read from the MapWorks ParSetBak registry keys, so the last values entered
        ' become the defaults next time. The values 15, 5 and 25 are used when nothing is stored.
        Dim disFrt As Double = CDbl(RegGetValue("MapWorks", sesNam, "FrtOfs", 15.0))
        Dim disSid As Double = CDbl(RegGetValue("MapWorks", sesNam, "SidOfs", 5.0))
        Dim disBak As Double = CDbl(RegGetValue("MapWorks", sesNam, "BakOfs", 25.0))
        Dim exitFlg As Boolean = False
        While Not exitFlg
            EchoString(ActEdt, String.Format("DS> Front:{0}, Side:{1}, Rear:{2}", disFrt.ToString("0.0"), disSid.ToString("0.0"), disBak.ToString("0.0")), True)
            Dim parOpt As PromptEntityOptions = New PromptEntityOptions(vbLf + "DS> Select Parcel: ")
            parOpt.SetRejectMessage(vbLf + "DS> Selection Error !")
            parOpt.Keywords.Add("Front")
            parOpt.Keywords.Add("Side")
            parOpt.Keywords.Add("Rear")
            ' Only MText can be picked, because the parcel is found through the group that owns
            ' its label.
            parOpt.AddAllowedClass(GetType(MText), True)
            Dim parQlt As PromptEntityResult = ActEdt.GetEntity(parOpt)
            If parQlt.Status = PromptStatus.OK Then
                ' OSMODE is set to 1, endpoint snap, for the four corner picks.
                Dim savOsm As Short = CType(Application.GetSystemVariable("OSMODE"), Short)
                EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
                Application.SetSystemVariable("OSMODE", 1)
                Dim frtStr As PromptPointOptions = New PromptPointOptions(vbCrLf + "DS> Front Begins: ") With {
                    .UseBasePoint = True
                }
                ' Each corner prompt rubber-bands from the point used to pick the label.
                frtStr.BasePoint = parQlt.PickedPoint
                Dim frtEnd As PromptPointResult = ActEdt.GetPoint(frtStr)
                If frtEnd.Status = PromptStatus.OK Then
                    Dim frtCls As PromptPointOptions = New PromptPointOptions(vbCrLf + "DS> Front Ends: ") With {
                        .UseBasePoint = True
                    }
                    frtCls.BasePoint = parQlt.PickedPoint
                    Dim frtClo As PromptPointResult = ActEdt.GetPoint(frtCls)
                    If frtClo.Status = PromptStatus.OK Then
                        Dim bakStr As PromptPointOptions = New PromptPointOptions(vbCrLf + "DS> Rear Begins: ") With {
                            .UseBasePoint = True
                        }
                        bakStr.BasePoint = parQlt.PickedPoint
                        Dim bakEnd As PromptPointResult = ActEdt.GetPoint(bakStr)
                        If bakEnd.Status = PromptStatus.OK Then
                            Dim bakCls As PromptPointOptions = New PromptPointOptions(vbCrLf + "DS> Rear Ends: ") With {
                                .UseBasePoint = True
                            }
                            bakCls.BasePoint = parQlt.PickedPoint
                            Dim bakClo As PromptPointResult = ActEdt.GetPoint(bakCls)
                            If bakClo.Status = PromptStatus.OK Then
                                Dim parDat As New Parcels.ParcelInfo
                                Using SupTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    Dim modBtr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                                    Dim selOid As ObjectId = parQlt.ObjectId
                                    selOid = CType(selOid.GetObject(OpenMode.ForRead), MText).ObjectId
                                    Dim selGrp As List(Of String) = SupExtGroup.GroupOwners(selOid)
                                    ' A parcel is resolved only when the label belongs to exactly
                                    ' one group. The first five characters of that group's name
                                    ' are dropped to get the parcel key passed to Parcels.GetData.
                                    If selGrp.Count = 1 Then
                                        parDat = Parcels.GetData(selGrp(0).Substring(5), False)
                                    End If
                                    ' The boundary is made clockwise, so positive setback
                                    ' distances offset every run toward the same side of its
                                    ' direction.
                                    If Not SupExtPolyline.Clockwise(parDat.PlnObj) Then SupExtPolyline.Reverse(parDat.PlnObj)
                                    Dim curLst As New List(Of Curve)
                                    Dim segLst As New List(Of Vertex3d)
                                    Dim parVrt As List(Of Vertex3d) = GenFigures.GetData(parDat.PlnObj)
                                    ' Repeating the first pick closes four runs around the lot:
                                    ' front begins to front ends, front ends to rear begins, rear
                                    ' begins to rear ends, and rear ends back to front begins.
                                    ' setVal pairs these runs with the front, side, rear and side
                                    ' distances.
                                    Dim parPnt As New List(Of Point3d) From {
                                        frtEnd.Value,
                                        frtClo.Value,
                                        bakEnd.Value,
                                        bakClo.Value,
                                        frtEnd.Value}
                                    Dim setVal As New List(Of Double) From {
                                        disFrt,
                                        disSid,
                                        disBak,
                                        disSid}
                                    For lpx As Integer = 0 To parPnt.Count - 2
                                        Dim segBgn As Point3d = parPnt(lpx + 0)
                                        Dim segEnd As Point3d = parPnt(lpx + 1)
                                        ' Each run starts from a fresh copy of the parcel
                                        ' vertices, re-based on the run's start point. A throwaway
                                        ' polyline is rebuilt from them with their bulges, so arc
                                        ' segments are kept.
                                        segLst = New List(Of Vertex3d)(parVrt)
                                        Vertex3dList.SetOrigin(segLst, segBgn)
                                        Using parPly As New Polyline
                                            parPly.SetDatabaseDefaults()
                                            For lpi As Integer = 0 To segLst.Count - 1
                                                parPly.AddVertexAt(lpi, SupExtPoint3d.To2D(segLst(lpi).Point), segLst(lpi).Bulge, 0.0, 0.0)
                                            Next
                                            Dim splPts As New Point3dCollection From {
                                                segBgn,
                                                segEnd
                                            }
                                            ' The polyline is split at the run's two points, and
                                            ' the first piece is taken as the run and offset by
                                            ' its distance. A clone is kept because the split
                                            ' pieces and the offset curve are disposed here.
                                            Using parSpl As DBObjectCollection = parPly.GetSplitCurves(splPts)
                                                If parSpl.Count > 0 Then
                                                    Using splCrv As Curve = parSpl(0)
                                                        Using splOff As Curve = splCrv.GetOffsetCurves(setVal(lpx))(0)
                                                            curLst.Add(splOff.Clone)
                                                        End Using
                                                    End Using
                                                    For Each splCrv As Curve In parSpl
                                                        splCrv.Dispose()
                                                    Next
                                                End If
                                            End Using
                                        End Using
                                    Next
                                    parDat.PlnObj.Dispose()
                                    parDat = Nothing
                                    ' Corners are computed only when all four runs produced an
                                    ' offset. Otherwise nothing is added and the transaction
                                    ' commits without new entities.
                                    If curLst.Count = 4 Then
                                        Dim crvFrt As Curve = curLst(0)
                                        Dim crvSid As Curve = curLst(1)
                                        Dim crvBak As Curve = curLst(2)
                                        Dim crvLef As Curve = curLst(3)
                                        Dim crvIds As New List(Of ObjectId)
                                        Dim intPnt As New Point3dCollection
                                        Dim vrtFrt As Point3d
                                        Dim vrtSid As Point3d
                                        Dim vrtBak As Point3d
                                        Dim vrtLef As Point3d
                                        ' Adjacent offsets are intersected with both curves
                                        ' extended, and the hit nearest the first curve's end
                                        ' point becomes their shared corner. vrtFrt is where the
                                        ' front meets the first side, and so on around the lot.
                                        crvFrt.IntersectWith(crvSid, Intersect.ExtendBoth, intPnt, IntPtr.Zero, IntPtr.Zero)
                                        If intPnt.Count > 0 Then
                                            vrtFrt = SupExtPoint3d.ClosestTo(SupExtPoint3d.ToList3D(intPnt), crvFrt.EndPoint, 0.0)
                                        End If
                                        crvSid.IntersectWith(crvBak, Intersect.ExtendBoth, intPnt, IntPtr.Zero, IntPtr.Zero)
                                        If intPnt.Count > 0 Then
                                            vrtSid = SupExtPoint3d.ClosestTo(SupExtPoint3d.ToList3D(intPnt), crvSid.EndPoint, 0.0)
                                        End If
                                        crvBak.IntersectWith(crvLef, Intersect.ExtendBoth, intPnt, IntPtr.Zero, IntPtr.Zero)
                                        If intPnt.Count > 0 Then
                                            vrtBak = SupExtPoint3d.ClosestTo(SupExtPoint3d.ToList3D(intPnt), crvBak.EndPoint, 0.0)
                                        End If
                                        crvLef.IntersectWith(crvFrt, Intersect.ExtendBoth, intPnt, IntPtr.Zero, IntPtr.Zero)
                                        If intPnt.Count > 0 Then
                                            vrtLef = SupExtPoint3d.ClosestTo(SupExtPoint3d.ToList3D(intPnt), crvLef.EndPoint, 0.0)
                                        End If
                                        Dim indX As Integer = 0
                                        ' Each offset run is paired with its two corners in order:
                                        ' the front lies between the second side's corner and the
                                        ' front corner, the first side between the front and side
                                        ' corners, and so on.
                                        Dim lstPrs As New List(Of Point3dPair) From {
                                            New Point3dPair(vrtLef, vrtFrt),
                                            New Point3dPair(vrtFrt, vrtSid),
                                            New Point3dPair(vrtSid, vrtBak),
                                            New Point3dPair(vrtBak, vrtLef)
                                        }
                                        For Each prsSeg As Point3dPair In lstPrs
                                            'Make sure our points are on the curve
                                            prsSeg.Item1 = curLst(indX).GetClosestPointTo(prsSeg.Item1, True)
                                            prsSeg.Item2 = curLst(indX).GetClosestPointTo(prsSeg.Item2, True)
                                            Dim bgnPar As Double = curLst(indX).GetParameterAtPoint(prsSeg.Item1)
                                            Dim endPar As Double = curLst(indX).GetParameterAtPoint(prsSeg.Item2)
                                            Dim vrtLst As New Point3dCollection
                                            If endPar > bgnPar Then
                                                vrtLst.Add(prsSeg.Item1)
                                                vrtLst.Add(prsSeg.Item2)
                                            Else
                                                vrtLst.Add(prsSeg.Item2)
                                                vrtLst.Add(prsSeg.Item1)
                                            End If
                                            ' Of the split pieces, only the one running exactly
                                            ' from the first split point to the second is
                                            ' appended, which gives the run trimmed at both
                                            ' corners. The other pieces are never added to the
                                            ' database.
                                            Using sidSpl As DBObjectCollection = curLst(indX).GetSplitCurves(vrtLst)
                                                For Each sidObj As Curve In sidSpl
                                                    Dim crvBgn As Point3d = sidObj.StartPoint
                                                    If crvBgn.Equals(vrtLst(0)) Then
                                                        crvBgn = sidObj.EndPoint
                                                        If crvBgn.Equals(vrtLst(1)) Then
                                                            crvIds.Add(modBtr.AppendEntity(sidObj))
                                                            SupTrans.AddNewlyCreatedDBObject(sidObj, True)
                                                        End If
                                                    End If
                                                Next
                                            End Using
                                            indX += 1
                                        Next
                                        ' The first trimmed run is the base. JoinEntities returns
                                        ' indexes into appLst for the runs it absorbed, and only
                                        ' those are erased, so a run that didn't join stays as a
                                        ' separate entity.
                                        Dim newId As ObjectId = crvIds(0)
                                        Dim newEnt As Entity = newId.GetObject(OpenMode.ForRead)
                                        crvIds.RemoveAt(0)
                                        Dim appLst As New List(Of Entity)
                                        For Each oldId As ObjectId In crvIds
                                            appLst.Add(oldId.GetObject(OpenMode.ForRead))
                                        Next
                                        Dim exsLst As Autodesk.AutoCAD.Geometry.IntegerCollection = newEnt.JoinEntities(appLst.ToArray)
                                        For lpx As Integer = 0 To exsLst.Count - 1
                                            appLst(exsLst(lpx)).Erase()
                                        Next
                                        ' The joined base is cast to Polyline and closed, so the
                                        ' setback outline forms a single closed figure.
                                        CType(newEnt, Polyline).Closed = True
                                    End If
                                    SupTrans.Commit()
                                End Using
                                exitFlg = True
                            End If
                        End If
                    End If
                End If
                ' Restores the saved snap mode whatever the outcome of the four point prompts.
                Application.SetSystemVariable("OSMODE", savOsm)
            ElseIf parQlt.Status = PromptStatus.Keyword Then
                ' A cancelled Front or Side prompt returns straight to the pick, while a cancelled
                ' Rear prompt keeps the old value. Each accepted distance is written to the
                ' registry immediately.
                Select Case parQlt.StringResult
                    Case "Front"
                        Dim frtOpt As New PromptDistanceOptions(ControlChars.CrLf + "DS> Front Setback:")
                        Dim frtRes As PromptDoubleResult = ActEdt.GetDistance(frtOpt)
                        If frtRes.Status <> PromptStatus.OK Then
                            Continue While
                        End If
                        disFrt = frtRes.Value
                        RegPutValue("MapWorks", sesNam, "FrtOfs", disFrt)
                    Case "Side"
                        Dim sidOpt As New PromptDistanceOptions(ControlChars.CrLf + "DS> Side Setback:")
                        Dim sidRes As PromptDoubleResult = ActEdt.GetDistance(sidOpt)
                        If sidRes.Status <> PromptStatus.OK Then
                            Continue While
                        End If
                        disSid = sidRes.Value
                        RegPutValue("MapWorks", sesNam, "SidOfs", disSid)
                    Case "Rear"
                        Dim bakOpt As New PromptDistanceOptions(ControlChars.CrLf + "DS> Rear Setback:")
                        Dim bakRes As PromptDoubleResult = ActEdt.GetDistance(bakOpt)
                        If bakRes.Status = PromptStatus.OK Then
                            disBak = bakRes.Value
                            RegPutValue("MapWorks", sesNam, "BakOfs", disBak)
                        End If
                End Select
            ElseIf parQlt.Status = PromptStatus.Cancel Then
                ' Only Cancel ends the loop from the pick prompt; other statuses ask for a parcel
                ' again.
                exitFlg = True
            End If
        End While
    End Sub

#End Region

End Class
