' Turns an AutoCAD polyline into the text of a legal boundary description. The start template is
' filled with the first vertex's coordinates, description and alignment station. Each segment, in
' vertex order, then fills a line or curve template from VarDic with its bearing, distance and
' curve elements, and gets the data of its end point. Curves are classed as tangent, compound,
' reverse or non-tangent by comparing them with the segment before, so the previous point, bulge
' and arc center carry from one pass of the loop to the next. With PriBnd set, the same pass
' builds SP/TR traverse records, sends them to the clipboard or an .RW5 file, and re-traverses the
' rounded calls to report closure.
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Text
Imports DotNetSupp

Partial Public Class ParLegWriter
    Inherits System.Windows.Forms.Form

#Region " Variables "
#End Region

    ''' <summary>
    ''' Returns the assembled description; the traverse records and closure report are side effects
    ''' of PriBnd. A closed polyline gets one more call than an open one with the same vertex count,
    ''' because its closing segment back to the first vertex is written too.
    ''' </summary>
    Private Function Poly2String(ByVal PrcPln As Polyline, Optional ByVal PriBnd As Boolean = False) As String

        ' Create the return strings
        Dim RtnBeg As String = ""
        Dim RtnEnd As String = ""
        ' RcdCnt starts as the vertex count and is raised by one for a closed polyline, so the
        ' loop from 1 to RcdCnt - 1 also visits the closing segment.
        Dim RcdCnt As Integer = PrcPln.NumberOfVertices

        ' Create the data works
        Dim NxtCur As Boolean
        ' BegPnt and EndCrv are the current segment's ends; in boundary mode CenPnt and IntPnt are
        ' reused as the traverse start and the running traversed position, not as curve points.
        Dim CenPnt, BegPnt, IntPnt, EndCrv, EndLin As Point3d
        ' LinDeg accumulates the total length of the rounded calls for the closure ratio; OldBlg
        ' holds the previous segment's bulge and is reset to zero after a line.
        Dim LinDis, LinDeg, CurBlg, OldBlg As Double
        Dim StrLin As String
        Dim StrClo As String
        ' CloPnt is the vertex before BegPnt and serves as the back point of the tangency tests;
        ' OldCen is the previous arc's center for the compound-curve test.
        Dim CloPnt, StrPnt, OldCen As Point3d
        Dim X, Y, R As Double

        ' Find out if the polyline is closed then set the next missing point
        If PrcPln.Closed Then
            ' For a closed polyline the point before the start is the last vertex, so the first
            ' segment can be tested for tangency against the closing segment.
            CloPnt = PrcPln.GetPoint3dAt(RcdCnt - 1)
            CurBlg = PrcPln.GetBulgeAt(RcdCnt - 1)
            ' A nonzero bulge converts to True, so this runs only when the closing segment is an
            ' arc.
            If CurBlg Then
                BegPnt = PrcPln.GetPoint3dAt(RcdCnt - 1)
                EndCrv = PrcPln.GetPoint3dAt(0)
                ' R is the center's offset from the chord midpoint, per unit of chord, from bulge
                ' b: (1/b - b)/2. For b = 0.5 from (0,0) to (2,0), R = 0.75 and the center is (1,
                ' 0.75), radius 1.25; for b = 1, a half circle, R = 0 and the center is the
                ' midpoint.
                R = (1.0# / CurBlg - CurBlg) * 0.5
                X = (BegPnt.X + EndCrv.X - (EndCrv.Y - BegPnt.Y) * R) * 0.5
                Y = (BegPnt.Y + EndCrv.Y + (EndCrv.X - BegPnt.X) * R) * 0.5
                OldCen = New Point3d(X, Y, 0)
                OldBlg = CurBlg
                ' Marks the segment before the start as a curve, so a first arc is judged against
                ' this center as a possible compound curve.
                NxtCur = True

            End If
            RcdCnt = RcdCnt + 1
        Else
            ' An open polyline has no point before its start; this sentinel tells the first curve
            ' that its tangency can't be judged.
            CloPnt = New Point3d(-999999999, -999999999, 0)
            NxtCur = False
        End If

        ' Create the start text
        StrLin = ""
        ' Y is passed as northing and X as easting here and in every coordinate token below.
        StrClo = VarDic("BegTpl")
        StrPnt = PrcPln.GetPoint3dAt(0)

        ' Replace the designators
        If InStr(StrClo, "[PntDesc]") > 0 Then
            Dim PntDes As String = ""
            PntDes = GetPointDes(StrPnt.Y, StrPnt.X, VarDic("DesRad"))
            ' Each whitespace character in the description, line breaks included, becomes a plain
            ' space so the call stays on one line.
            PntDes = System.Text.RegularExpressions.Regex.Replace(PntDes, "\s", " ")
            StrClo = StrClo.Replace("[PntDesc]", PntDes.ToCase(VarDic("DesCas")))

        End If
        StrClo = StrClo.Replace("[PntNorth]", SpecFormat(StrPnt.Y, CrdMsk, VarDic("WrdCrd")))
        StrClo = StrClo.Replace("[PntEast]", SpecFormat(StrPnt.X, CrdMsk, VarDic("WrdCrd")))

        ' Strip out the optional marker before the |
        Dim AliFrs As Double
        Dim AliOff As Double
        ' Alignment tokens are filled only when an alignment is picked and StationOffset succeeds
        ' for the point; otherwise the tokens stay in the text.
        If AliLst.SelectedIndex > -1 AndAlso Alignments.StationOffset(Alignments.GetObjectId(AliLst.Text), StrPnt.Y, StrPnt.X, AliFrs, AliOff) Then
            ' The IIf yields True unless a positive tolerance is set and the offset exceeds it, so
            ' a tolerance of 0 accepts any offset.
            If IIf(Convert.ToDouble(TolVal.Value) > 0 _
                   AndAlso Math.Abs(AliOff) > Convert.ToDouble(TolVal.Value), False, True) Then
                ' The name keeps the text two characters past the first '|', so 'Road | Main'
                ' gives 'Main'.
                StrClo = StrClo.Replace("[AliName]", IIf(AliLst.Text.Contains("|"), AliLst.Text.Substring(AliLst.Text.IndexOf("|") + 2), AliLst.Text))
                StrClo = StrClo.Replace("[AliSide]", IIf(AliOff < 0.0, "left", "right"))
                StrClo = StrClo.Replace("[AliStation]", AliFrs.ToString(MapDefault.AliStaFmt))
                StrClo = StrClo.Replace("[AliOffset]", Format(AliOff, DisMsk))
                ' Within tolerance the braces around the optional alignment phrase are dropped and
                ' the phrase is kept.
                StrClo = StrClo.Replace("{", "").Replace("}", "")

            Else
                ' Out of tolerance the text goes through Extract with the brace markers, and only
                ' when both braces occur.
                If StrClo.Contains("{") AndAlso StrClo.Contains("}") Then
                    StrClo = StrClo.Extract("{", "}")
                End If

            End If

        End If

        ' Create the string return
        StrLin &= StrClo

        ' Set the start of the first segment
        BegPnt = StrPnt

        If PriBnd Then
            ' Create the point of beginning
            RtnBeg = "SP,PN1,N " & Format(StrPnt.Y, "0.0000") & ",E " & Format(StrPnt.X, "0.0000") & ",EL0,--POB"

            ' Reset the traverse length and points
            LinDeg = 0
            ' CenPnt fixes the traverse start and IntPnt walks from it call by call; the gap
            ' between them after the loop is the misclosure.
            CenPnt = StrPnt
            IntPnt = CenPnt

        End If

        ' Loop through each point and assembles the vector paths
        For I As Integer = 1 To RcdCnt - 1

            ' Create the vector
            CurBlg = PrcPln.GetBulgeAt(I - 1)

            ' Close back to the start point on the last segment
            If PrcPln.Closed And I = RcdCnt - 1 Then
                ' A closed polyline has no vertex at index RcdCnt - 1, so its closing segment ends
                ' at the start vertex; each segment's bulge is read at its start vertex, I - 1.
                EndCrv = StrPnt

            Else
                EndCrv = PrcPln.GetPoint3dAt(I)

            End If

            ' Branch on straight line and curve
            If CurBlg Then
                ' Create the curve
                Dim ArcCrv As New ExtCurveX(BegPnt, EndCrv, CurBlg)

                ' The arc object supplies CenPnt, IntPnt, chord, radius and the other elements
                ' read below, and Using disposes it once the tokens are filled.
                Using ArcCrv

                    ' Create the logic to curves
                    Dim ChoIns As Boolean = VarDic("PoiChk")

                    ' Create the is tangent check and test
                    Dim TanFrt As Boolean
                    ' TanTol is divided by 3600, matching seconds to degrees, since the tests
                    ' compare angles with 0 to 360; a TanTol of 36 gives 0.01.
                    Dim CurTol As Double = VarDic("TanTol") / 3600
                    ' The sentinel survives only for the first segment of an open polyline, which
                    ' uses the tangent template with its word 'tangent' replaced by a bold
                    ' question-mark marker.
                    If CloPnt.Y = -999999999 And CloPnt.X = -999999999 Then
                        StrClo = VarDic("CrvTan").Replace("tangent", "<b>???????</b>")

                    Else
                        ' Calculate the angle and the arc start  point
                        TanFrt = False

                        ' Compare with the previous arc
                        If NxtCur Then
                            ' Calculate the angle from the center of the last curve to the start
                            ' of the next curve and its center
                            Dim ConTst As Double = Math.Abs(AngleInt(BegPnt, OldCen, ArcCrv.CenPnt))
                            Dim TicCur As Double = 0
                            ' After a curve, the angle at BegPnt between the old and new centers
                            ' is tested against 0, 90, 180, 270 and 360; centers of tangent arcs
                            ' lie on one line through the shared point, giving 0 or 180.
                            Do
                                ' cycle through the 90-degree marks
                                If FuzzEqual(ConTst, TicCur, CurTol) Then
                                    TanFrt = True
                                End If
                                TicCur += 90
                            Loop Until TicCur > 360

                        Else
                            ' After a line, with PoiChk on, the arc is tangent when CloPnt, BegPnt
                            ' and the arc's IntPnt lie in a straight line, an angle of 180.
                            If ChoIns AndAlso FuzzEqual(Math.Abs(AngleInt(BegPnt, CloPnt, ArcCrv.IntPnt)), 180, CurTol) Then
                                TanFrt = True
                            End If
                            If Not TanFrt Then
                                ' Use the curve center and the angle to the start and check if it is tangent
                                Dim CurAng As Double = Math.Abs(AngleInt(BegPnt, CloPnt, ArcCrv.CenPnt))
                                ' Otherwise the radius to BegPnt must be square to the incoming
                                ' line, an angle of 90 or 270 at BegPnt.
                                If FuzzEqual(CurAng, 90, CurTol) Then
                                    TanFrt = True
                                End If
                                If FuzzEqual(CurAng, 270, CurTol) Then
                                    TanFrt = True
                                End If
                            End If

                        End If

                        ' Compose the arc text bsed upon the tangent or non-tangent test
                        If TanFrt Then
                            ' A bulge sign opposite to the previous segment's marks a reverse
                            ' curve.
                            If Not SignCompare(CurBlg, OldBlg) Then
                                StrClo = VarDic("CrvRev")

                            Else
                                ' With the same sign, a curve following a curve is compound and
                                ' one following a line is a simple tangent curve.
                                If NxtCur AndAlso TanFrt Then
                                    StrClo = VarDic("CrvCom")

                                Else
                                    StrClo = VarDic("CrvTan")

                                End If

                            End If

                        Else
                            StrClo = VarDic("CrvNon")

                        End If
                    End If

                    ' Perform the replacements
                    StrClo = StrClo.Replace("[CallNum]", Format(I, "0"))
                    ' Cardinal tokens use the chord azimuth, the arc's overall direction of
                    ' travel.
                    StrClo = StrClo.Replace("[CardMaj]", Cardinal(ArcCrv.ChdAzi, "CrdMaj"))
                    StrClo = StrClo.Replace("[CardMin]", Cardinal(ArcCrv.ChdAzi, "CrdMin"))
                    StrClo = StrClo.Replace("[CardMax]", Cardinal(ArcCrv.ChdAzi, "CrdMax"))
                    StrClo = StrClo.Replace("[CenNorth]", SpecFormat(ArcCrv.CenPnt.Y, CrdMsk, VarDic("WrdCrd")))
                    StrClo = StrClo.Replace("[CenEast]", SpecFormat(ArcCrv.CenPnt.X, CrdMsk, VarDic("WrdCrd")))
                    StrClo = StrClo.Replace("[IntNorth]", SpecFormat(ArcCrv.IntPnt.Y, CrdMsk, VarDic("WrdCrd")))
                    StrClo = StrClo.Replace("[IntEast]", SpecFormat(ArcCrv.IntPnt.X, CrdMsk, VarDic("WrdCrd")))
                    StrClo = StrClo.Replace("[ArcLength]", SpecFormat(ArcCrv.ArcLen, DisMsk, VarDic("WrdDis")))
                    ' 3.280839895013123 is feet per meter, so F multiplies into feet and M divides
                    ' into meters; the plain token keeps drawing units, and the W token passes
                    ' True in place of WrdDis.
                    StrClo = StrClo.Replace("[ArcLengthF]", SpecFormat(ArcCrv.ArcLen * 3.280839895013123, DisMsk, VarDic("WrdDis")))
                    StrClo = StrClo.Replace("[ArcLengthM]", SpecFormat(ArcCrv.ArcLen / 3.280839895013123, DisMsk, VarDic("WrdDis")))
                    StrClo = StrClo.Replace("[ArcLengthW]", SpecFormat(ArcCrv.ArcLen, DisMsk, True))
                    StrClo = StrClo.Replace("[BrgBegInt]", SpecBearing(Azimuth(ArcCrv.BegPnt, ArcCrv.IntPnt), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[BrgIntEnd]", SpecBearing(Azimuth(ArcCrv.IntPnt, ArcCrv.EndPnt), VarDic("PrcAng")))
                    ' Radial bearings are taken both ways between the center and each end, for
                    ' templates that read toward or away from the center.
                    StrClo = StrClo.Replace("[BrgCenBeg]", SpecBearing(Azimuth(ArcCrv.CenPnt, BegPnt), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[BrgBegCen]", SpecBearing(Azimuth(BegPnt, ArcCrv.CenPnt), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[BrgCenEnd]", SpecBearing(Azimuth(ArcCrv.CenPnt, EndCrv), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[ChordBrg]", SpecBearing(ArcCrv.ChdAzi, VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[ChordDis]", SpecFormat(ArcCrv.ChdDis, DisMsk, VarDic("WrdDis")))
                    StrClo = StrClo.Replace("[ChordDisF]", SpecFormat(ArcCrv.ChdDis * 3.280839895013123, DisMsk, VarDic("WrdDis")))
                    StrClo = StrClo.Replace("[ChordDisM]", SpecFormat(ArcCrv.ChdDis / 3.280839895013123, DisMsk, VarDic("WrdDis")))
                    StrClo = StrClo.Replace("[ChordNor]", SpecDmsAng(ArcCrv.ChdAzi, VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[ChordSou]", SpecDmsAng(AzimuthSouth(ArcCrv.ChdAzi), VarDic("PrcAng")))
                    ' The concave direction runs from the arc midpoint to the center.
                    StrClo = StrClo.Replace("[ConcDir]", SpecBearing(Azimuth(ArcCrv.ArcMid, ArcCrv.CenPnt), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[ConcCardMaj]", Cardinal(Azimuth(ArcCrv.ArcMid, ArcCrv.CenPnt), "CrdMaj"))
                    StrClo = StrClo.Replace("[ConcCardMin]", Cardinal(Azimuth(ArcCrv.ArcMid, ArcCrv.CenPnt), "CrdMin"))
                    StrClo = StrClo.Replace("[External]", SpecFormat(ArcCrv.ExtDis, DisMsk, VarDic("WrdDis")))
                    ' IntAng is in radians and is converted to degrees before DMS formatting.
                    StrClo = StrClo.Replace("[IntAngle]", SpecDmsAng(GenMath.Rad2Deg(ArcCrv.IntAng), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[MidOrd]", SpecFormat(ArcCrv.MidOrd, DisMsk, VarDic("WrdDis")))
                    StrClo = StrClo.Replace("[NorBegCen]", SpecDmsAng(Azimuth(BegPnt, ArcCrv.CenPnt), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[NorCenEnd]", SpecDmsAng(Azimuth(ArcCrv.CenPnt, EndCrv), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[Radius]", SpecFormat(ArcCrv.Radius, DisMsk, VarDic("WrdDis")))
                    StrClo = StrClo.Replace("[RadiusF]", SpecFormat(ArcCrv.Radius * 3.280839895013123, DisMsk, VarDic("WrdDis")))
                    StrClo = StrClo.Replace("[RadiusM]", SpecFormat(ArcCrv.Radius / 3.280839895013123, DisMsk, VarDic("WrdDis")))
                    StrClo = StrClo.Replace("[RadiusW]", SpecFormat(ArcCrv.Radius, DisMsk, True))
                    ' The word appears only when the bulge sign differs from the previous
                    ' segment's.
                    StrClo = StrClo.Replace("[RevNon]", IIf(SignCompare(CurBlg, OldBlg), "", "reverse"))
                    StrClo = StrClo.Replace("[SouBegCen]", SpecDmsAng(AzimuthSouth(Azimuth(BegPnt, ArcCrv.CenPnt)), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[SouCenEnd]", SpecDmsAng(AzimuthSouth(Azimuth(ArcCrv.CenPnt, EndCrv)), VarDic("PrcAng")))
                    StrClo = StrClo.Replace("[Tangent]", SpecFormat(ArcCrv.TanLen, DisMsk, VarDic("WrdDis")))
                    ' A negative bulge runs clockwise, so the curve turns right.
                    StrClo = StrClo.Replace("[TurningLR]", IIf(CurBlg < 0.0, "right", "left"))

                    ' Perform the polyline building
                    If PriBnd Then
                        ' Create the chord call points
                        Dim LinBrg As String = FmtBearing(Azimuth(BegPnt, EndCrv), 0, 1)
                        Dim LinDst As String = Format(Distance(BegPnt, EndCrv, False), DisMsk)
                        Dim StrTxt As String = "TR,OP" & Format(I, "0") & ",FP" & Format(I + 1, "0") & ",BR" & LinBrg & ",VA0,HD" & LinDst & ",--Chord Call"
                        RtnBeg &= vbNewLine & StrTxt
                        RtnEnd = FmtBearing(Azimuth(BegPnt, EndCrv), 0, 0)
                        LinDst = Format(Distance(BegPnt, EndCrv, False), DisMsk)
                        ' The distance is parsed back from its formatted text, so the closure
                        ' reflects the rounded values the description prints.
                        LinDis = LinDst.ToDouble
                        LinDeg += LinDst.ToDouble
                        ' IntPnt advances along the rounded bearing and distance, so after the
                        ' last call its gap from CenPnt is the misclosure of the written calls.
                        IntPnt = PntPolar(IntPnt, RtnEnd.Brg2Az, LinDis, Double.MinValue)

                    End If

                    ' Keep this curve for the next segment
                    OldCen = ArcCrv.CenPnt
                    ' Keeps this arc for the next segment's compound or reverse test.
                    OldBlg = CurBlg
                    NxtCur = True

                End Using
            Else
                ' In legal writing, the method of locating angle points on circular curves was to find them on the chord.  In California this was the Tangent Offset Method.  In other states in the south they were points on the chord or perpendicular projections on to the chord. In the northeast many were points on the curve or on the chord that were at equal distance from the ends of the arc.
                ' In arc detection we have to look for equal angles from the center on to the curve or of the curve bearings (NE Method).  We also have to test for the tangent off-set method where the start and end points are equally off-set from a point on the chord; the angles to the point on the chord is 180 degrees.

                ' Create the line string
                StrClo = VarDic("LinSeg")
                ' Line tokens all derive from the azimuth and distance from BegPnt to EndCrv.
                StrClo = StrClo.Replace("[NorAzi]", SpecDmsAng(Azimuth(BegPnt, EndCrv), VarDic("PrcAng")))
                StrClo = StrClo.Replace("[SouAzi]", SpecDmsAng(AzimuthSouth(Azimuth(BegPnt, EndCrv)), VarDic("PrcAng")))
                StrClo = StrClo.Replace("[Bearing]", SpecBearing(Azimuth(BegPnt, EndCrv), VarDic("PrcAng")))
                StrClo = StrClo.Replace("[CallNum]", Format(I, "0"))
                StrClo = StrClo.Replace("[CardMaj]", Cardinal(Azimuth(BegPnt, EndCrv), "CrdMaj"))
                StrClo = StrClo.Replace("[CardMin]", Cardinal(Azimuth(BegPnt, EndCrv), "CrdMin"))
                StrClo = StrClo.Replace("[CardMax]", Cardinal(Azimuth(BegPnt, EndCrv), "CrdMax"))
                StrClo = StrClo.Replace("[Distance]", SpecFormat(Distance(BegPnt, EndCrv, False), DisMsk, VarDic("WrdDis")))
                StrClo = StrClo.Replace("[DistanceW]", SpecFormat(Distance(BegPnt, EndCrv, False), DisMsk, True))
                StrClo = StrClo.Replace("[DistanceF]", SpecFormat(Distance(BegPnt, EndCrv, False) * 3.280839895013123, DisMsk, VarDic("WrdDis")))
                StrClo = StrClo.Replace("[DistanceM]", SpecFormat(Distance(BegPnt, EndCrv, False) / 3.280839895013123, DisMsk, VarDic("WrdDis")))

                ' Insert the described points that the line passes through
                If StrClo.Contains("[PassPnts]") Then
                    ' Collects described points on the line ahead of BegPnt and short of EndCrv,
                    ' matched by azimuth within 1e-8, ordered by distance from BegPnt.
                    Dim PasTxt As String = ""
                    Dim PasStr As String = VarDic("PasStr")
                    Dim PasAzi As Double = Azimuth(BegPnt, EndCrv)
                    Dim PasDis As Double = Distance(BegPnt, EndCrv, False)
                    Dim PasCol As New SortedDictionary(Of Double, String)
                    For DesIdx As Integer = 0 To DesCol.Count - 1
                        Dim DesPnt As New Point3d(DesCol(DesIdx).LocEas, DesCol(DesIdx).LocNor, 0)
                        Dim DesAzi As Double = Azimuth(BegPnt, DesPnt)
                        Dim DesDis As Double = Distance(BegPnt, DesPnt, False)
                        If FuzzEqual(DesAzi, PasAzi, 0.00000001) AndAlso DesDis < PasDis Then
                            ' An equal distance is nudged by 1e-8 until its key is unique, so two
                            ' descriptions at one spot both survive.
                            Do While PasCol.ContainsKey(DesDis)
                                DesDis += 0.00000001
                            Loop
                            PasCol.Add(DesDis, DesCol(DesIdx).DesStr)
                        End If
                    Next
                    ' PasStr is split at ' a ': the part before is the lead-in, and the rest,
                    ' stripped of every ')', is the per-point pattern with {Distance} and
                    ' {PntDesc}.
                    Dim PasIdx As Integer = PasStr.IndexOf(" a ")
                    Dim PasBeg As String = PasStr.Substring(0, PasIdx).Trim
                    Dim PasItm As String = PasStr.Substring(PasIdx).Trim.Replace(")", "")
                    If PasCol.Count > 0 Then
                        PasTxt = PasBeg
                        Dim PasCnt As Integer = 0
                        For Each PasPar As KeyValuePair(Of Double, String) In PasCol
                            Dim PasRep As String = PasItm
                            PasRep = PasRep.Replace("{Distance}", SpecFormat(PasPar.Key, DisMsk, VarDic("WrdDis")))
                            PasRep = PasRep.Replace("{PntDesc}", PasPar.Value)
                            PasTxt = PasTxt & " " & PasRep
                            ' A comma follows every item except the last; with three points, the
                            ' first two get one.
                            If PasCol.Count > 1 And PasCnt < PasCol.Count - 1 Then
                                PasTxt &= ","
                            End If
                            PasCnt += 1
                        Next
                        ' A closing parenthesis in PasStr is put back once, after the whole list.
                        If PasStr.EndsWith(")") Then
                            PasTxt &= ")"
                        End If
                    End If
                    ' With no points found, the token is replaced by an empty string.
                    StrClo = StrClo.Replace("[PassPnts]", PasTxt)
                End If

                ' Perform the polyline building
                If PriBnd Then
                    ' Create the line call points
                    Dim LinBrg As String = FmtBearing(Azimuth(BegPnt, EndCrv), 0, 1)
                    Dim LinDst As String = Format(Distance(BegPnt, EndCrv, False), DisMsk)
                    Dim StrTxt As String = "TR,OP" & Format(I, "0") & ",FP" & Format(I + 1, "0") & ",BR" & LinBrg & ",VA0,HD" & LinDst & ",--Line Call"
                    RtnBeg &= vbNewLine & StrTxt
                    RtnEnd = FmtBearing(Azimuth(BegPnt, EndCrv), 0, 0)
                    LinDst = Format(Distance(BegPnt, EndCrv, False), DisMsk)
                    LinDis = LinDst.ToDouble
                    LinDeg += LinDis
                    IntPnt = PntPolar(IntPnt, RtnEnd.Brg2Az, LinDis, Double.MinValue)

                End If

                ' Reset the curve data
                OldBlg = 0
                ' A line clears the curve state, so the next arc is tested against the line
                ' through CloPnt.
                NxtCur = False

            End If

            ' Create the next starting point
            CloPnt = BegPnt
            ' The old start becomes the back point for the next tangency test.
            BegPnt = EndCrv
            ' The closing call of a closed polyline returns to the start, so it gets EndStr
            ' instead of point tokens.
            If I = RcdCnt - 1 And PrcPln.Closed Then
                ' Create the end text
                If VarDic("EndStr").ToString.IsValid Then
                    ' When the template names an end point, 'to a' as whole words, in any case,
                    ' shortens to 'to' and EndStr takes the description's place.
                    If InStr(StrClo, "[PntDesc]") > 0 Then
                        StrClo = Regex.Replace(StrClo, "\bto a\b", "to", RegexOptions.IgnoreCase)
                        StrClo = StrClo.Replace("[PntDesc]", VarDic("EndStr"))
                    Else
                        ' Otherwise EndStr is added after the call, replacing a trailing ';' and
                        ' adding 'to' unless EndStr already starts with it.
                        If StrClo.EndsWith(";") Then
                            If VarDic("EndStr").ToUpper.Trim.StartsWith("TO") Then
                                StrClo = Mid(StrClo, 1, Len(StrClo) - 1) & " " & VarDic("EndStr")
                            Else
                                StrClo = Mid(StrClo, 1, Len(StrClo) - 1) & " to " & VarDic("EndStr")
                            End If
                        Else
                            StrClo = StrClo & " to " & VarDic("EndStr")
                        End If
                    End If
                    If AliLst.SelectedIndex > -1 Then
                        ' With an alignment picked, text after EndStr is cut off, dropping
                        ' unfilled alignment text; a match at index 0 leaves the call unchanged.
                        Dim EndInt As Integer = StrClo.IndexOf(VarDic("EndStr"))
                        If EndInt > 0 Then
                            EndInt += VarDic("EndStr").Length
                            StrClo = StrClo.Substring(0, EndInt)
                        End If
                    End If
                End If

            Else
                ' Get the endpoint
                EndLin = PrcPln.GetPoint3dAt(I)

                ' Set the point text
                StrClo = StrClo.Replace("[PntNorth]", SpecFormat(EndLin.Y, CrdMsk, VarDic("WrdCrd")))
                ' Other calls end at vertex I, which for the last call of an open polyline is its
                ' final vertex.
                StrClo = StrClo.Replace("[PntEast]", SpecFormat(EndLin.X, CrdMsk, VarDic("WrdCrd")))
                If InStr(StrClo, "[PntDesc]") > 0 Then
                    Dim PntDes As String = GetPointDes(EndLin.Y, EndLin.X, VarDic("DesRad"))
                    PntDes = System.Text.RegularExpressions.Regex.Replace(PntDes, "\s", " ")
                    StrClo = StrClo.Replace("[PntDesc]", PntDes.ToCase(VarDic("DesCas")))
                End If

                ' Strip out the optional marker before the |
                Dim AliStaFwd As Double
                Dim AliOffDis As Double
                ' Applies the start point's station, offset and tolerance handling to this call's
                ' end point.
                If AliLst.SelectedIndex > -1 AndAlso Alignments.StationOffset(Alignments.GetObjectId(AliLst.Text), EndLin.Y, EndLin.X, AliStaFwd, AliOffDis) Then
                    If IIf(Convert.ToDouble(TolVal.Value) > 0 _
                   AndAlso Math.Abs(AliOffDis) > Convert.ToDouble(TolVal.Value), False, True) Then
                        StrClo = StrClo.Replace("[AliName]", IIf(AliLst.Text.Contains("|"), AliLst.Text.Substring(AliLst.Text.IndexOf("|") + 2), AliLst.Text))
                        StrClo = StrClo.Replace("[AliSide]", IIf(AliOffDis < 0.0, "left", "right"))
                        StrClo = StrClo.Replace("[AliStation]", Format(AliStaFwd, MapDefault.AliStaFmt))
                        StrClo = StrClo.Replace("[AliOffset]", Format(AliOffDis, DisMsk))
                        StrClo = StrClo.Replace("{", "").Replace("}", "")

                    Else
                        If StrClo.Contains("{") AndAlso StrClo.Contains("}") Then
                            StrClo = StrClo.Extract("{", "}")
                        End If

                    End If
                End If

            End If
            ' A LinBrk above zero starts each call after that many <br> tags; otherwise calls are
            ' joined with a space.
            If VarDic("LinBrk") > 0 Then
                For J As Int16 = 1 To VarDic("LinBrk")
                    StrLin &= "<br>"

                Next
                StrLin &= StrClo

            Else
                StrLin = StrLin & " " & StrClo

            End If

        Next
        ' Write out the line information
        If PriBnd Then
            ' RawOpt 1 copies the records to the clipboard; 2 writes them to an .RW5 file named
            ' after the active drawing, replacing any existing file; other values write nothing.
            Select Case VarDic("RawOpt")
                Case 1
                    RtnBeg &= vbNewLine
                    My.Computer.Clipboard.SetText(RtnBeg)

                Case 2
                    Dim CraFil As String = Path.ChangeExtension(DwgFull(ActEdt()), ".RW5")
                    Using WrtRaw As New StreamWriter(CraFil, False, Encoding.Default)
                        WrtRaw.WriteLine(RtnBeg)
                        WrtRaw.Close()

                    End Using
            End Select

            ' Write out the closure information
            If PrcClo Then
                ' Create string list
                Dim StrCol As New List(Of String)

                ' Create the data
                StrCol.Add(Math.Abs(IntPnt.Y - CenPnt.Y).ToString("0.000000"))
                ' Values reach ClosureFill in this order: northing and easting misclosure,
                ' misclosure azimuth, misclosure distance, total length and precision ratio.
                StrCol.Add(Math.Abs(IntPnt.X - CenPnt.X).ToString("0.000000"))
                StrCol.Add(Azimuth(IntPnt, CenPnt).FmtDmsAng(VarDic("PrcAng")))
                Dim ChdDis As Double = Distance(IntPnt, CenPnt, False)
                StrCol.Add(ChdDis.ToString("0.000000"))
                StrCol.Add(LinDeg.ToString("0.000"))
                Dim CloStr As String = "1/Infinity"
                If ChdDis > 0 Then
                    ' Precision is total length over misclosure: 1000 over 0.01 gives 1/100000;
                    ' zero misclosure keeps 1/Infinity and ratios above a million show as
                    ' 1/1000000+.
                    Dim ClsNum As Double = LinDeg / ChdDis
                    If ClsNum > 1000000 Then
                        CloStr = "1/1000000+"
                    Else
                        CloStr = "1/" & ClsNum.ToString("0")
                    End If
                End If

                StrCol.Add(CloStr)

                ' Fill in the closure
                ClosureFill(StrCol)

                ' Re-activate the layout
                CloLyo.ResumeLayout()

            End If
        End If

        ' Do cleanup tasks.  Replace stuff appropriately with name and descriptions; make sure
        ' there are spaces; and handle case
        StrLin = StrLin.Replace("[ParName]", ParNam)
        ' Parcel name and description are filled last, so their tokens work in any template, the
        ' start text included.
        StrLin = StrLin.Replace("[ParDesc]", ParDes)
        StrLin = StrLin.Replace("&nbsp;", " ")
        ' One pass halves each run of spaces left by empty tokens, so two spaces become one.
        StrLin = StrLin.Replace("  ", " ")
        If VarDic("DesCas") > 0 Then
            ' A DesCas above zero sets the case of the whole description, not just the point
            ' descriptions.
            StrLin = StrLin.ToCase(VarDic("DesCas"))

        End If

        ' Enable the panel
        CloLyo.Enabled = PrcClo

        ' Do the events
        DoEvents()

        Return StrLin

    End Function

End Class
