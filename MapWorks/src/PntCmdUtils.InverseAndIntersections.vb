' Provides interactive surveying commands for the active drawing: Inverse reports distances and
' arc data between picked points, and three intersection commands compute a new point from two
' lines, from two directions, or from a direction and a radial distance, then store it through
' Points.Add. Each command opens a transaction on the active database, gathers picks through
' Points.SelectPoint (whose ValPik flag marks a usable pick) and commits on each normal exit path,
' including the GoTo labels. The intersection commands share one tail: they optionally prompt for
' elevation and description as MapDefault flags direct, number the point with Points.GetNext and
' report a failure when Points.Add returns fewer points than were submitted. Temporary graphics
' drawn while picking are removed by DrawClear, or by Redraw in Inverse.
Option Explicit On
Option Strict On

Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Partial Public Module PntCmdUtils

    ''' <summary>Inverse Utility Command</summary>
    Public Sub Inverse()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        ' The transaction spans the whole command and is committed even when nothing was written,
        ' so a cancelled prompt still ends cleanly at Commit.
        Using actTrans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()

            ' Set only by the Normal and Sequential loops, which draw temporary vectors; the final
            ' Redraw runs only then.
            Dim blnRedraw As Boolean = False
            Dim sngLfd As String = CStr(DotNetSupp.GenFormat.FormatStr(CInt(Application.GetSystemVariable("LUPREC")), True))          'Linear format

            Dim pkoMth As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf + "DS> Method ")      'Inverse method setup
            pkoMth.Keywords.Add("Arc") : pkoMth.Keywords.Add("Normal") : pkoMth.Keywords.Add("Radial") : pkoMth.Keywords.Add("Sequential") : pkoMth.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PntMulCmd", "InvMth", "Normal"))
            Dim pdrMet As PromptResult = SupExtEditor.ActEdt().GetKeywords(pkoMth)
            ' A keyword answer arrives with Keyword status rather than OK, so both are accepted;
            ' on cancel the Select is skipped and only the commit runs.
            If pdrMet.Status = PromptStatus.OK Or pdrMet.Status = PromptStatus.Keyword Then

                Dim strMth As String = pdrMet.StringResult                                                                  'Keep method selection
                DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PntMulCmd", "InvMth", strMth)
                ' Upper-casing lets the Case labels match whatever case the keyword result
                ' carries.
                Select Case strMth.ToUpper                                                                                  'Process method selection

                    Case "ARC"                                                                                              'Inverse along arc
                        ' A failed pick jumps to ExitArc, which sits at the end of this Case
                        ' block, so control leaves the Select without echoing arc data.
                        Dim actPtc As Points.PickPoint = Points.SelectPoint("DS> Hub Point:", Point3d.Origin) : If Not actPtc.ValPik Then GoTo ExitArc
                        ' The arc is built from the first pick to the second, so pick order
                        ' decides which end the begin and end azimuths and the curve direction
                        ' refer to.
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Designate pick points in clockwise order !!!", True)
                        Dim actBeg As Points.PickPoint = Points.SelectPoint("DS> 1st Point:", actPtc.PntLoc) : If Not actBeg.ValPik Then GoTo ExitArc        'Get the first point (tie point)
                        Dim actEnd As Points.PickPoint = Points.SelectPoint("DS> 2nd Point:", actPtc.PntLoc) : If Not actEnd.ValPik Then GoTo ExitArc        'Get the ending point

                        Dim sngDisBeg As Double = ExtMath.Distance(actPtc.PntLoc, actBeg.PntLoc)                            'Get the distance to the beginning point
                        Dim sngDisEnd As Double = ExtMath.Distance(actPtc.PntLoc, actEnd.PntLoc)                            'Get the distance to the ending point
                        ' Averaging absorbs small disagreement between the two hub distances; for
                        ' example 100.0 and 100.2 give a radius of 100.1.
                        Dim sngRadAvg As Double = (sngDisBeg + sngDisEnd) * 0.5                                            'Calculate the average radius
                        Dim ptcMid As Point3d = SupExtPoint3d.HalfWayTo(actBeg.PntLoc, actEnd.PntLoc)                       'Get the midpoint of the chord between beginning and ending
                        ' A ray from the hub through the chord midpoint bisects the shorter arc,
                        ' so the third point lands on that side and the constructed arc is the
                        ' minor one. If the two picks lie opposite each other the midpoint falls
                        ' on the hub and the azimuth has no direction.
                        Dim ptcArc As Point3d = ExtMath.PntPolar(actPtc.PntLoc, ExtMath.Azimuth(actPtc.PntLoc, ptcMid), sngRadAvg)      'Calculate an arc point on the curve

                        ' The variance percentage lets the user judge how far the two picks are
                        ' from one common radius before trusting the figures below.
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Radius Variance " + DotNetSupp.GenDouble.Variance(sngDisBeg, sngDisEnd).ToString("0.0000") + "%, " + sngRadAvg.ToString("0.0000") + " Average", True)

                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> " + StrDup(25, "-"), True)
                        ' The three-point arc need not be centered exactly on the hub when the two
                        ' distances differ, so RadLen and every other figure echoed below come
                        ' from crvArc, not from sngRadAvg.
                        Using crvArc As New CircularArc3d(actBeg.PntLoc, ptcArc, actEnd.PntLoc)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "ArcCot: " + ExtCircularArc.ArcCotangent(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "ArcLen: " + ExtCircularArc.ArcLength2D(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "ArcMid: " + SupExtPoint3d.ToStringXYZ(ExtCircularArc.ArcMidPoint(crvArc)), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "BegAzi: " + DotNetSupp.GenFormat.FmtDmsAng(ExtCircularArc.BeginAzimuth(crvArc)), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "BulFac: " + ExtCircularArc.BulgeFactor(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "ChdAzi: " + DotNetSupp.GenFormat.FmtDmsAng(ExtCircularArc.ChordAzimuth(crvArc)), True)
                            ' The same chord azimuth is echoed twice: once as a DMS angle on the
                            ' previous line and once as a bearing here.
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "ChdBrg: " + DotNetSupp.GenFormat.FmtBearing(ExtCircularArc.ChordAzimuth(crvArc)), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "ChdLen: " + ExtCircularArc.ChordDistance(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "ChdMid: " + SupExtPoint3d.ToStringXYZ(ExtCircularArc.ChordMidPoint(crvArc)), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "CrvDir: " + DotNetSupp.GenFormat.FmtDmsAng(ExtCircularArc.CurveDirection(crvArc)), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DegCrv: " + ExtCircularArc.DegreeOfCurve(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "EndAzi: " + DotNetSupp.GenFormat.FmtDmsAng(ExtCircularArc.EndAzimuth(crvArc)), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "ExtDis: " + ExtCircularArc.ExternalDistance(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "IntAng: " + ExtCircularArc.InteriorAngle(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "MidOrd: " + ExtCircularArc.MiddleOrdinate(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "PntInt: " + SupExtPoint3d.ToStringXYZ(ExtCircularArc.PointOfIntersection(crvArc)), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "RadLen: " + crvArc.Radius.ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "SecAre: " + ExtCircularArc.SecantArea(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "SegAre: " + ExtCircularArc.SegmentArea(crvArc).ToString(), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "TanLen: " + ExtCircularArc.TangentLength(crvArc).ToString(), True)
                        End Using
ExitArc:

                    Case "NORMAL"                                                                                           'Inverse between two points
                        Dim blnExit As Boolean = False
                        ' Each pass handles one independent pair of picks; a failed pick on either
                        ' prompt ends the loop.
                        Do Until blnExit
                            Dim actBeg As Points.PickPoint = Points.SelectPoint("DS> First Point:", Point3d.Origin)
                            If Not actBeg.ValPik Then blnExit = True : Exit Do
                            Dim actEnd As Points.PickPoint = Points.SelectPoint("DS> Second Point:", actBeg.PntLoc)
                            If Not actEnd.ValPik Then blnExit = True : Exit Do
                            Dim edtExt As Extents3d = SupExtEditor.Extents(SupExtEditor.ActEdt())
                            ' The view zooms only when either point lies outside the current
                            ' editor extents, using a window spanned by the two points.
                            If Not SupExtExtents3d.Encloses(edtExt, actBeg.PntLoc) Or Not SupExtExtents3d.Encloses(edtExt, actEnd.PntLoc) Then SupExtEditor.ZoomWindow(SupExtEditor.ActEdt(), actBeg.PntLoc, actEnd.PntLoc)
                            ' Output order is first point, then the inverse between the two, then
                            ' second point.
                            InversePoint(actBeg.PntNam, actBeg.PntLoc) : InverseMiddle(actBeg.PntLoc, actEnd.PntLoc) : InversePoint(actEnd.PntNam, actEnd.PntLoc)
                            ' DrawVector draws a temporary highlighted vector in color 1; it is
                            ' not a database entity and is cleared by the Redraw at the end.
                            SupExtEditor.ActEdt().DrawVector(actBeg.PntLoc, actEnd.PntLoc, 1, True)
                            blnRedraw = True
                        Loop

                    Case "RADIAL"                                                                                           'Inverse from point to points

                        ' A failed hub pick or an empty target selection jumps to ExitPnt, leaving
                        ' the Select with nothing echoed.
                        Dim actPtc As Points.PickPoint = Points.SelectPoint("DS> Hub Point:", Point3d.Origin) : If Not actPtc.ValPik Then GoTo ExitPnt
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Designate Target Points ...", True)
                        Dim lstTrg As List(Of SurveyPoint) = Points.SelectPoints("") : If lstTrg.Count <= 0 Then GoTo ExitPnt

                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), StrDup(50, "-"), True)
                        ' Each target gets a full block: hub, inverse from hub to target, target,
                        ' then a separator, so the hub is repeated for every target.
                        For Each srvPnt As SurveyPoint In lstTrg
                            InversePoint(actPtc.PntNam, actPtc.PntLoc) : InverseMiddle(actPtc.PntLoc, srvPnt.Location)
                            InversePoint(srvPnt.Point, srvPnt.Location) : SupExtEditor.EchoString(SupExtEditor.ActEdt(), StrDup(50, "-"), True)
                        Next

ExitPnt:

                    Case "SEQUENTIAL"                                                                                       'Inverse from point to another sequentially

                        ' Sequential chains the picks: each new point becomes the start of the
                        ' next leg, and a failed first pick skips the loop and the total.
                        Dim actOne As Points.PickPoint = Points.SelectPoint("DS> First Point:", Point3d.Origin)
                        If Not actOne.ValPik Then GoTo ExitSeq
                        ' Running sum of leg lengths; legs of 50 and 75 print a total of 125. If
                        ' the user stops right after the first point the total prints as 0.
                        Dim dblTot As Double = 0
                        Dim blnExit As Boolean = False
                        Do Until blnExit
                            Dim actTwo As Points.PickPoint = Points.SelectPoint("DS> Next Point:", actOne.PntLoc)
                            If Not actTwo.ValPik Then blnExit = True : Exit Do
                            Dim edtExt As Extents3d = SupExtEditor.Extents(SupExtEditor.ActEdt())
                            If Not SupExtExtents3d.Encloses(edtExt, actOne.PntLoc) Or Not SupExtExtents3d.Encloses(edtExt, actTwo.PntLoc) Then SupExtEditor.ZoomWindow(SupExtEditor.ActEdt(), actOne.PntLoc, actTwo.PntLoc)
                            InversePoint(actOne.PntNam, actOne.PntLoc) : InverseMiddle(actOne.PntLoc, actTwo.PntLoc) : InversePoint(actTwo.PntNam, actTwo.PntLoc)
                            dblTot = dblTot + ExtMath.Distance(actOne.PntLoc, actTwo.PntLoc)
                            SupExtEditor.ActEdt().DrawVector(actOne.PntLoc, actTwo.PntLoc, 1, True)
                            ' Carrying the second pick forward makes it the start of the next leg,
                            ' so the legs join end to end.
                            actOne = actTwo : blnRedraw = True                                  'Reset for next sequence
                        Loop
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Total Distance: " + dblTot.ToString(), True)

ExitSeq:
                End Select
            End If

            ' Redraw removes the temporary vectors drawn by DrawVector.
            If blnRedraw Then SupExtEditor.Redraw(SupExtEditor.ActEdt())
            actTrans.Commit()
        End Using

    End Sub
    ''' <summary>Intersect Four Points</summary>
    Public Sub Isect4Points()

        ' Two lines are each defined by a pair of picks, and the point where they intersect
        ' becomes a new survey point.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
        Using actTrans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()

            ' Any failed pick jumps to Exit4Pnt, which still commits the transaction and then
            ' clears the temporary lines.
            Dim ptcOneBeg As Points.PickPoint = Points.SelectPoint("DS> Base Point One:", Point3d.Origin) : If Not ptcOneBeg.ValPik Then GoTo Exit4Pnt
            Dim ptcOneEnd As Points.PickPoint = Points.SelectPoint("DS> Ending Point One:", ptcOneBeg.PntLoc) : If Not ptcOneEnd.ValPik Then GoTo Exit4Pnt
            ' The temporary line shows the first pair of picks while the second pair is chosen;
            ' DrawClear removes it after the transaction ends.
            SupExtEditor.DrawLine(SupExtEditor.ActEdt(), ptcOneBeg.PntLoc, ptcOneEnd.PntLoc)
            Dim ptcTwoBeg As Points.PickPoint = Points.SelectPoint("DS> Base Point Two:", Point3d.Origin) : If Not ptcTwoBeg.ValPik Then GoTo Exit4Pnt
            Dim ptcTwoEnd As Points.PickPoint = Points.SelectPoint("DS> Ending Point Two:", ptcTwoBeg.PntLoc) : If Not ptcTwoEnd.ValPik Then GoTo Exit4Pnt
            SupExtEditor.DrawLine(SupExtEditor.ActEdt(), ptcTwoBeg.PntLoc, ptcTwoEnd.PntLoc)

            Dim ptcInt As Point3d
            ' ptcInt is filled as an output argument; only a positive return is treated as a found
            ' intersection, otherwise the command ends with no message.
            If ExtMath.PntIntDirDir(ptcOneBeg.PntLoc, ptcOneEnd.PntLoc, ptcTwoBeg.PntLoc, ptcTwoEnd.PntLoc, ptcInt) > 0 Then
                SupExtEditor.DrawDot(SupExtEditor.ActEdt(), ptcInt, 8)

                Dim srvPnt As New SurveyPoint
                ' Elevation and description are asked for only when the MapDefault flags are set;
                ' a cancelled prompt leaves the SurveyPoint's own value in place.
                If MapDefault.PntPmtElv Then
                    Dim pdoElv As New PromptDoubleOptions(vbCrLf + "DS> Point Elevation:")
                    Dim pdrElv As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(pdoElv)
                    If pdrElv.Status = PromptStatus.OK Then srvPnt.Elevation = pdrElv.Value
                End If
                If MapDefault.PntPmtDes Then
                    Dim psoDes As New PromptStringOptions(vbCrLf + "DS> Point Description:")
                    Dim psrDes As PromptResult = SupExtEditor.ActEdt().GetString(psoDes)
                    If psrDes.Status = PromptStatus.OK Then srvPnt.RawDescription = psrDes.StringResult
                End If

                Dim lstPnt As New List(Of SurveyPoint)
                ' Northing takes Y and Easting takes X of the intersection; its Z is not carried
                ' over, so elevation comes only from the prompt above.
                srvPnt.Point = Points.GetNext.ToString() : srvPnt.Northing = ptcInt.Y : srvPnt.Easting = ptcInt.X : lstPnt.Add(srvPnt)
                ' Points.Add returns the points it stored; a shorter result than the submitted
                ' list means at least one point was not created.
                If Points.Add(lstPnt).Count < lstPnt.Count Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error Creating One or More Points !!!", True)
            End If

Exit4Pnt:
            actTrans.Commit()
        End Using

        ' Runs after the Using block, so the temporary graphics are cleared whether or not a point
        ' was created.
        SupExtEditor.DrawClear(SupExtEditor.ActEdt())

    End Sub
    ''' <summary>Intersection of Brg-Brg</summary>
    Public Sub IsectBrgBrg()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
        Using actTrans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()

            Dim pkrOne As Points.PickPoint = Points.SelectPoint("DS> Base Point One:", Point3d.Origin)
            If pkrOne.ValPik Then
                Dim pdoDisOne As New PromptAngleOptions(vbCrLf + "DS> Direction One:")        'Get the first direction
                ' With a base point set, the angle prompt measures the direction from the picked
                ' base point.
                pdoDisOne.BasePoint = pkrOne.PntLoc : pdoDisOne.UseBasePoint = True : pdoDisOne.UseAngleBase = False
                Dim pdrDirOne As PromptDoubleResult = SupExtEditor.ActEdt().GetAngle(pdoDisOne)
                If pdrDirOne.Status = PromptStatus.OK Then
                    ' Math2Azimuth turns the prompt's angle into the azimuth form used by
                    ' DrawArrow and PntPolar.
                    Dim sngAziOne As Double = DotNetSupp.GenMath.Math2Azimuth(pdrDirOne.Value)
                    SupExtEditor.DrawArrow(SupExtEditor.ActEdt(), pkrOne.PntLoc, sngAziOne, 8)
                    Dim pkrTwo As Points.PickPoint = Points.SelectPoint("DS> Base Point Two:", Point3d.Origin)
                    If pkrTwo.ValPik Then
                        Dim pdoDisTwo As New PromptAngleOptions(vbCrLf + "DS> Direction Two:")        'Get the second direction
                        pdoDisTwo.BasePoint = pkrTwo.PntLoc : pdoDisTwo.UseBasePoint = True : pdoDisTwo.UseAngleBase = False
                        Dim pdrDirTwo As PromptDoubleResult = SupExtEditor.ActEdt().GetAngle(pdoDisTwo)
                        If pdrDirTwo.Status = PromptStatus.OK Then
                            Dim ptcInt As Point3d = Point3d.Origin
                            Dim sngAziTwo As Double = DotNetSupp.GenMath.Math2Azimuth(pdrDirTwo.Value)
                            SupExtEditor.DrawArrow(SupExtEditor.ActEdt(), pkrTwo.PntLoc, sngAziTwo, 8)

                            ' Each 100-unit offset only supplies a second point on its direction
                            ' line, so PntIntDirDir can take the same two-point form used with
                            ' four picks.
                            Dim ptcOne As Point3d = ExtMath.PntPolar(pkrOne.PntLoc, sngAziOne, 100.0)
                            Dim ptcTwo As Point3d = ExtMath.PntPolar(pkrTwo.PntLoc, sngAziTwo, 100.0)
                            ' A non-positive return skips point creation without an echoed
                            ' message; DrawClear still removes the arrows.
                            If ExtMath.PntIntDirDir(pkrOne.PntLoc, ptcOne, pkrTwo.PntLoc, ptcTwo, ptcInt) > 0 Then
                                SupExtEditor.DrawDot(SupExtEditor.ActEdt(), ptcInt, 8)

                                Dim srvPnt As New SurveyPoint
                                If MapDefault.PntPmtElv Then
                                    Dim pdoElv As New PromptDoubleOptions(vbCrLf + "DS> Point Elevation:")
                                    Dim pdrElv As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(pdoElv)
                                    If pdrElv.Status = PromptStatus.OK Then srvPnt.Elevation = pdrElv.Value
                                End If
                                If MapDefault.PntPmtDes Then
                                    Dim psoDes As New PromptStringOptions(vbCrLf + "DS> Point Description:")
                                    Dim psrDes As PromptResult = SupExtEditor.ActEdt().GetString(psoDes)
                                    If psrDes.Status = PromptStatus.OK Then srvPnt.RawDescription = psrDes.StringResult
                                End If

                                Dim lstPnt As New List(Of SurveyPoint)
                                srvPnt.Point = Points.GetNext.ToString() : srvPnt.Northing = ptcInt.Y : srvPnt.Easting = ptcInt.X : lstPnt.Add(srvPnt)
                                If Points.Add(lstPnt).Count < lstPnt.Count Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error Creating One or More Points !!!", True)
                            End If
                        End If
                    End If
                End If
            End If

            actTrans.Commit()
        End Using

        SupExtEditor.DrawClear(SupExtEditor.ActEdt())

    End Sub
    ''' <summary>
    ''' Creates a point where a line from a base point along a given direction meets a circle of a
    ''' given radius around a radial point, letting the user choose when there are two crossings.
    ''' </summary>
    Public Sub IsectBrgDis()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
        Using actTrans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()

            ' Despite its name, srvPnt here holds the pick for the base point; the new survey
            ' point is srvRad.
            Dim srvPnt As Points.PickPoint = Points.SelectPoint("DS> Base Point:", Point3d.Origin)
            If srvPnt.ValPik Then

                Dim pdoDir As New PromptAngleOptions(vbCrLf + "DS> Direction:")
                pdoDir.BasePoint = srvPnt.PntLoc : pdoDir.UseBasePoint = True : pdoDir.UseAngleBase = False
                Dim pdrDir As PromptDoubleResult = SupExtEditor.ActEdt().GetAngle(pdoDir)
                If pdrDir.Status = PromptStatus.OK Then
                    Dim sngDir As Double = DotNetSupp.GenMath.Math2Azimuth(pdrDir.Value)
                    SupExtEditor.DrawArrow(SupExtEditor.ActEdt(), srvPnt.PntLoc, sngDir, 8)

                    Dim pkrRad As Points.PickPoint = Points.SelectPoint("DS> Radial Point:", Point3d.Origin)
                    If pkrRad.ValPik Then
                        Dim pdoDis As New PromptDistanceOptions(vbCrLf + "DS> Radial Distance:")
                        ' The distance prompt measures from the radial point, so the radius can be
                        ' typed or shown by a second pick.
                        pdoDis.UseBasePoint = True : pdoDis.BasePoint = pkrRad.PntLoc
                        Dim pdrDis As PromptDoubleResult = SupExtEditor.ActEdt().GetDistance(pdoDis)
                        If pdrDis.Status = PromptStatus.OK Then

                            Dim srvRad As New SurveyPoint, ptcInt As Point3d, blnIns As Boolean = False
                            SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pkrRad.PntLoc, 8)
                            ' A point 32000 units along the azimuth gives PntIntDirDis the second
                            ' point of the direction line.
                            Dim ptcTmp As Point3d = ExtMath.PntPolar(srvPnt.PntLoc, sngDir, 32000)
                            Dim ptcOne As Point3d = Point3d.Origin, ptcTwo As Point3d = Point3d.Origin
                            ' The return is handled as a crossing count: 1 uses ptcOne alone, 2
                            ' uses both outputs, and any other value echoes that no intersection
                            ' was found.
                            Dim intInt As Integer = ExtMath.PntIntDirDis(srvPnt.PntLoc, ptcTmp, pkrRad.PntLoc, pdrDis.Value, ptcOne, ptcTwo)
                            Select Case intInt
                                Case 1 : SupExtEditor.DrawArrow(SupExtEditor.ActEdt(), pkrRad.PntLoc, ExtMath.Azimuth(pkrRad.PntLoc, ptcOne), 8) : ptcInt = ptcOne : blnIns = True
                                ' Both candidates are marked and arrowed from the radial point so
                                ' the user can see which one to pick near.
                                Case 2 : SupExtEditor.GrMarker(ptcOne) : SupExtEditor.GrMarker(ptcTwo) : SupExtEditor.GrArrow(pkrRad.PntLoc, ExtMath.Azimuth(pkrRad.PntLoc, ptcOne)) : SupExtEditor.GrArrow(pkrRad.PntLoc, ExtMath.Azimuth(pkrRad.PntLoc, ptcTwo))
                                    Dim pkoPnt As New PromptPointOptions(vbCrLf + "DS> Pick Near Desired Point:")
                                    Dim pkrPnt As PromptPointResult = SupExtEditor.ActEdt().GetPoint(pkoPnt)
                                    ' The candidate nearer the pick wins and a tie goes to ptcOne;
                                    ' a pick 3 units from ptcOne and 5 from ptcTwo selects ptcOne.
                                    ' IIf returns Object, hence the CType back to Point3d. A
                                    ' cancelled pick leaves blnIns False and no point is made.
                                    If pkrPnt.Status = PromptStatus.OK Then ptcInt = CType(IIf(ExtMath.Distance(pkrPnt.Value, ptcOne) <= ExtMath.Distance(pkrPnt.Value, ptcTwo), ptcOne, ptcTwo), Point3d) : blnIns = True
                                Case Else : SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> No Intersection Found !!!", True)
                            End Select

                            ' blnIns is set only when a crossing was chosen, so the prompts and
                            ' Points.Add run only then.
                            If blnIns Then
                                If MapDefault.PntPmtElv Then
                                    Dim pdoElv As New PromptDoubleOptions(vbCrLf + "DS> Point Elevation:")
                                    Dim pdrElv As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(pdoElv)
                                    If pdrElv.Status = PromptStatus.OK Then srvRad.Elevation = pdrElv.Value
                                End If
                                If MapDefault.PntPmtDes Then
                                    Dim psoDes As New PromptStringOptions(vbCrLf + "DS> Point Description:")
                                    Dim psrDes As PromptResult = SupExtEditor.ActEdt().GetString(psoDes)
                                    If psrDes.Status = PromptStatus.OK Then srvRad.RawDescription = psrDes.StringResult
                                End If
                                Dim lstPnt As New List(Of SurveyPoint)
                                ' Same numbering and coordinate mapping as the other intersection
                                ' commands: Y goes to Northing and X to Easting.
                                srvRad.Point = Points.GetNext.ToString() : srvRad.Northing = ptcInt.Y : srvRad.Easting = ptcInt.X : lstPnt.Add(srvRad)
                                If Points.Add(lstPnt).Count < lstPnt.Count Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error Creating Point !!!", True)
                            End If

                        End If
                    End If
                End If
            End If

            actTrans.Commit()
        End Using

        ' Clears the temporary dot and arrows drawn with DrawDot and DrawArrow once the
        ' transaction has ended.
        SupExtEditor.DrawClear(SupExtEditor.ActEdt())

    End Sub

End Module
