' Grade re-elevates the vertices of a picked line, polyline, 3D polyline or spline, or reports its
' stations and grades. The figure and a method keyword are chosen first, with the method
' remembered in the registry. Vertices read through GenFigures.GetData are then marked with
' temporary numbered symbols, and the editing methods have the user pick start and end vertices
' with endpoint snapping. Elevations interpolates by distance along the figure, Grade applies a
' constant percent slope, proJect takes heights from a straight 3D line between the two ends, and
' Plane intersects each vertex with a sloped plane; each writes its result back through
' SetElevList. Report lists stations, elevations and segment values in a grid, with matching
' survey point names.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp

Partial Module FigCmdUtils

    ''' <summary>
    ''' A cancel before the transaction starts returns with nothing changed; inside it, a cancelled
    ''' elevation or slope prompt only leaves the inner Select, so OSMODE is still restored, markers
    ''' are still cleared and the transaction still commits.
    ''' </summary>
    Public Sub Grade()

        SetCommandHelp(ActEdt, "")

        Dim prE_Ent As New PromptEntityOptions(vbLf & "DS> Select Figure: ")
        prE_Ent.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' Passing True for the exact-match flag accepts these classes themselves, not classes
        ' derived from them.
        prE_Ent.AddAllowedClass(GetType(Polyline3d), True)
        prE_Ent.AddAllowedClass(GetType(Line), True)
        prE_Ent.AddAllowedClass(GetType(Polyline), True)
        prE_Ent.AddAllowedClass(GetType(Spline), True)

        Dim prR_Ent As PromptEntityResult = ActEdt.GetEntity(prE_Ent)
        If prR_Ent.Status <> PromptStatus.OK Then
            Return
        End If

        Dim theFID As ObjectId = prR_Ent.ObjectId

        Dim prK_Methods As New PromptKeywordOptions(vbCrLf & "DS> Method ")

        prK_Methods.Keywords.Add("Elevations")
        prK_Methods.Keywords.Add("Grade")
        prK_Methods.Keywords.Add("Plane")
        prK_Methods.Keywords.Add("proJect")
        prK_Methods.Keywords.Add("Report")

        ' The last method used becomes the default, so pressing Enter repeats it.
        prK_Methods.Keywords.Default = RegGetValue("MapWorks", "FigGrdElv", "PrcMth", "Elevations")

        Dim prS As PromptResult = ActEdt.GetKeywords(prK_Methods)
        If prS.Status <> PromptStatus.OK AndAlso prS.Status <> PromptStatus.Keyword Then Exit Sub
        ' The choice is saved at once, before any edit, so it becomes the default even if later
        ' prompts are cancelled.
        RegPutValue("MapWorks", "FigGrdElv", "PrcMth", prS.StringResult)

        Using theTR As Transaction = Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction

            ' The entity is opened for write because SetElevList writes the new elevations back to
            ' it.
            Dim theEnt As Entity = theTR.GetObject(theFID, OpenMode.ForWrite)
            ' Every index used below (theS, theE, N) is a position in this vertex list.
            Dim theFIG As List(Of Vertex3d) = GenFigures.GetData(theEnt)
            Dim N As Integer = 0
            ' Labels are three quarters of the current text size and are offset that distance
            ' north and east so they do not sit on the plus marks.
            Dim theTS As Double = TextSize(ActEdt) * 0.75

            For Each theVTX As Vertex3d In theFIG
                DrawPlus(ActEdt, theVTX.Point, 8)
                ' Numbers start at 0 so they match the begin and end indexes echoed after the
                ' points are picked.
                DrawText(ActEdt, SupExtPoint3d.East(SupExtPoint3d.North(theVTX.Point, theTS), theTS), N.ToString, theTS, 0, 4)
                N += 1
            Next

            Dim Q1 As Point3d
            Dim Q2 As Point3d

            Dim nOsnap As Int16

            Select Case prS.StringResult.ToUpper

                ' All methods except Report need start and end vertices, so they share the point
                ' picking below.
                Case <> "REPORT"

                    ' The user's OSMODE is kept here and put back after the method ends, whether
                    ' or not it succeeds.
                    nOsnap = Application.GetSystemVariable("OSMODE")

                    EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
                    Application.SetSystemVariable("OSMODE", 1)

                    Dim prP1 As New PromptPointOptions(vbCrLf & "DS> Figure Start Point (Enter for Beginning): ")
                    prP1.AllowNone = True
                    Dim prR1 As PromptPointResult = ActEdt.GetPoint(prP1)
                    ' Enter, or any other non-OK status, falls back to the first vertex of the
                    ' figure.
                    If prR1.Status = PromptStatus.OK Then
                        Q1 = prR1.Value
                    Else
                        Q1 = theFIG(0).Point
                    End If
                    If Q1.IsValid Then

                        DrawTriangle(ActEdt, Q1, 10)

                        Dim prP2 As New PromptPointOptions(vbCrLf & "DS> Figure Ending Point (Enter for Last): ")
                        prP2.AllowNone = True

                        Dim prR2 As PromptPointResult = ActEdt.GetPoint(prP2)
                        If prR2.Status = PromptStatus.OK Then
                            Q2 = prR2.Value
                        Else
                            ' Enter falls back to the last vertex, so two Enters select the whole
                            ' figure.
                            Q2 = theFIG(theFIG.Count - 1).Point
                        End If

                        If Q2.IsValid Then

                            DrawTriangle(ActEdt, Q2, 10)

                            ' A picked point that is not a vertex gives -1, which stops every
                            ' method through the check below.
                            Dim theS As Integer = Vertex3dList.IndexOf(theFIG, Q1)
                            Dim theE As Integer = Vertex3dList.IndexOf(theFIG, Q2)

                            EchoString(ActEdt, String.Format("DS> Begin Index: {0}, Ending Index: {1}", theS, theE), True)

                            If theS > -1 AndAlso theE > -1 Then


                                Select Case prS.StringResult.ToUpper

                                    Case "ELEVATIONS", "PROJECT"

                                        Dim prE1 As New PromptDoubleOptions(vbCrLf & "DS> Starting Elevation:")
                                        prE1.AllowNone = True
                                        prE1.DefaultValue = Q1.Z
                                        Dim prE1R As PromptDoubleResult = ActEdt.GetDouble(prE1)
                                        ' Exit Select leaves only this inner Select, so the outer
                                        ' restore and cleanup still run.
                                        If prE1R.Status <> PromptStatus.OK Then Exit Select

                                        Dim prE2 As New PromptDoubleOptions(vbCrLf & "DS> Ending Elevation:")
                                        prE2.AllowNone = True
                                        prE2.DefaultValue = Q2.Z
                                        Dim prE2R As PromptDoubleResult = ActEdt.GetDouble(prE2)
                                        If prE2R.Status <> PromptStatus.OK Then Exit Select

                                        ' The entered elevations replace the Z of the picked
                                        ' points so they drive the interpolation or projection.
                                        Q1.SetElevAbsolute(prE1R.Value)
                                        Q2.SetElevAbsolute(prE2R.Value)

                                        ' Swapping keeps theS no greater than theE so the loops
                                        ' below run forward, with Q1 still paired with theS.
                                        If theS > theE Then
                                            Q1.SwapWith(Q2)
                                            theS.SwapWith(theE)
                                        End If

                                        If prS.StringResult.ToUpper = "ELEVATIONS" Then

                                            theFIG(theS).Point.SetElevAbsolute(Q1.Z)
                                            ' The end vertex is set here because the loop below
                                            ' stops one short of theE.
                                            theFIG(theE).Point.SetElevAbsolute(Q2.Z)

                                            ' Z1 is the total rise and Z2 the length along the
                                            ' figure between the two vertices, with arcs measured
                                            ' through each segment's bulge.
                                            Dim Z1 As Double = Q2.Z - Q1.Z
                                            Dim Z2 As Double = 0

                                            For N = theS To theE - 1
                                                Z2 += Distance(theFIG(N).Point, theFIG(N + 1).Point, theFIG(N).Bulge)
                                            Next

                                            Dim Z3 As Double = 0

                                            ' Each vertex gets Q1.Z plus the rise scaled by the
                                            ' distance covered so far; e.g. segments 10, 20, 10
                                            ' with Q1.Z 100 and Q2.Z 108 give 100, 102, 106 and
                                            ' the preset 108.
                                            For N = theS To theE - 1
                                                Dim X1 As Double = Z3 / Z2
                                                Dim X2 As Double = Z1 * X1
                                                Dim X3 As Double = Q1.Z + X2
                                                theFIG(N).Point.SetElevAbsolute(X3)
                                                Z3 += Distance(theFIG(N).Point, theFIG(N + 1).Point, theFIG(N).Bulge)

                                            Next

                                        ElseIf prS.StringResult.ToUpper = "PROJECT" Then

                                            ' A temporary line between the two re-elevated end
                                            ' points; Using disposes it since it is never added to
                                            ' the drawing.
                                            Using theLine As New Line(Q1, Q2)

                                                For N = theS To theE
                                                    ' Each vertex takes the Z of the point
                                                    ' SupExtLine.SnapPoint returns for it on that line,
                                                    ' which also covers both end vertices.
                                                    Dim theSP As Point3d = SupExtLine.SnapPoint(theLine, theFIG(N).Point)
                                                    theFIG(N).Point.SetElevAbsolute(theSP.Z)
                                                Next

                                            End Using

                                        End If

                                        ' Vertex3dList.Elevations pulls the Z values from every
                                        ' vertex, so vertices outside the range are written back
                                        ' unchanged.
                                        SetElevList(theEnt, Vertex3dList.Elevations(theFIG))

                                    Case "GRADE"

                                        Dim prE1 As New PromptDoubleOptions(vbCrLf & "DS> Starting Elevation:")
                                        prE1.AllowNone = True
                                        prE1.DefaultValue = Q1.Z
                                        Dim prE1R As PromptDoubleResult = ActEdt.GetDouble(prE1)
                                        If prE1R.Status <> PromptStatus.OK Then Exit Select


                                        ' The proposed slope is the rise between the two picked
                                        ' points over the distance between them, times 100.
                                        Dim D1 As Double = Distance(Q1, Q2, False)
                                        Dim H1 As Double = Q2.Z - Q1.Z

                                        Dim prE2 As New PromptDoubleOptions(vbCrLf & "DS> Percent Slope:")
                                        prE2.DefaultValue = (H1 / D1) * 100
                                        Dim prE2R As PromptDoubleResult = ActEdt.GetDouble(prE2)
                                        If prE2R.Status <> PromptStatus.OK Then Exit Select

                                        Dim S1 As Double = prE2R.Value
                                        Dim Z1 As Double = prE1R.Value

                                        ' The walk follows the pick order, so the slope runs from
                                        ' the start pick toward the end pick even when that is
                                        ' against the vertex order.
                                        If theS < theE Then

                                            ' Elevation accumulates by segment length times the
                                            ' slope; e.g. start 50 at 2% over segments 10 and 5
                                            ' gives 50, 50.2, 50.3.
                                            For N = theS To theE
                                                theFIG(N).Point.SetElevAbsolute(Z1)
                                                If N < theE Then
                                                    Dim D2 As Double = Distance(theFIG(N).Point, theFIG(N + 1).Point, theFIG(N).Bulge)
                                                    Z1 += D2 * (S1 / 100)
                                                End If
                                            Next

                                        Else
                                            For N = theS To theE Step -1
                                                theFIG(N).Point.SetElevAbsolute(Z1)
                                                If N > theE Then
                                                    ' Walking backward, the segment from N back to N-1
                                                    ' belongs to vertex N-1, so its bulge is used.
                                                    Dim D2 As Double = Distance(theFIG(N).Point, theFIG(N - 1).Point, theFIG(N - 1).Bulge)
                                                    Z1 += D2 * (S1 / 100)
                                                End If
                                            Next
                                        End If

                                        SetElevList(theEnt, Vertex3dList.Elevations(theFIG))

                                    Case "PLANE"

                                        ' With OSNAPZ at 1 snapped points would lose their own Z,
                                        ' so it is set to 0 here and the saved value restored at
                                        ' the end of this case.
                                        Dim theO As Int16 = Application.GetSystemVariable("OSNAPZ")

                                        If (theO = 1) Then
                                            EchoString(ActEdt, "DS> OSNAPZ set to 0 (Use Z-value of picked point) ...", True)
                                            Application.SetSystemVariable("OSNAPZ", 0)
                                        End If

                                        Dim prP As New PromptPointOptions(vbCrLf & "DS> Plane Start: ")
                                        Dim prR As PromptPointResult = ActEdt.GetPoint(prP)
                                        If prR.Status = PromptStatus.OK Then
                                            DrawSquare(ActEdt, prR.Value, 10)
                                            EchoString(ActEdt, "", True)
                                            EchoString(ActEdt, "DS> Plane Start Elevation: " & prR.Value.Z.ToString("0.000"), True)
                                            Dim prO As New PromptPointOptions(vbCrLf & "DS> Plane Direction: ")
                                            prO.UseBasePoint = True
                                            prO.BasePoint = prR.Value
                                            Dim prD As PromptPointResult = ActEdt.GetPoint(prO)
                                            If prD.Status = PromptStatus.OK Then
                                                DrawSquare(ActEdt, prD.Value, 10)
                                                Dim P1A As Point3d = prR.Value
                                                Dim P2A As Point3d = prD.Value
                                                Dim D1A As Double = Distance(P1A, P2A, False)
                                                ' The plane's default slope comes from the height
                                                ' and distance between the two picked points.
                                                Dim H1A As Double = P2A.Z - P1A.Z
                                                Dim prE2 As New PromptDoubleOptions(vbCrLf & "DS> Percent Slope:")
                                                prE2.DefaultValue = (H1A / D1A) * 100
                                                Dim prE2R As PromptDoubleResult = ActEdt.GetDouble(prE2)
                                                If prE2R.Status = PromptStatus.OK Then
                                                    Dim nSlope As Double = prE2R.Value

                                                    ' The direction point is re-elevated so the plane
                                                    ' has the entered slope; e.g. start Z 10, distance
                                                    ' 50 and 4% put it at 12.
                                                    P2A.SetElevAbsolute(P1A.Z + (D1A * (nSlope / 100)))

                                                    Dim theAB As Double = Azimuth(P1A, P2A)

                                                    ' Q3 and Q4 lie half the pick distance either side
                                                    ' of P2A, square to the direction and at its
                                                    ' elevation, so the plane through P1A, Q3 and Q4
                                                    ' slopes along the direction and is level across it.
                                                    Dim Q3 As Point3d = PntPolar(P2A, theAB + 270, D1A * 0.5, P2A.Z)
                                                    Dim Q4 As Point3d = PntPolar(P2A, theAB + 90, D1A * 0.5, P2A.Z)

                                                    If theS > theE Then
                                                        Q1.SwapWith(Q2)
                                                        theS.SwapWith(theE)
                                                    End If

                                                    For N = theS To theE
                                                        Dim V1 As Point3d = theFIG(N).Point
                                                        ' A vertical ray through the vertex, built from two
                                                        ' points at fixed heights, is intersected with the
                                                        ' plane; the vertex then takes the Z of V1 after the
                                                        ' call.
                                                        Dim V2 As New Point3d(V1.X, V1.Y, 32000)
                                                        Dim V3 As New Point3d(V1.X, V1.Y, 30000)
                                                        RayPlaneIntersect(V2, V3, P1A, Q3, Q4, V1)
                                                        theFIG(N).Point.SetElevAbsolute(V1.Z)
                                                    Next

                                                    SetElevList(theEnt, Vertex3dList.Elevations(theFIG))

                                                End If

                                            End If

                                        End If

                                        ' Runs whether or not the plane prompts succeeded.
                                        Application.SetSystemVariable("OSNAPZ", theO)


                                End Select

                            Else
                                EchoString(ActEdt, "DS> One or more picked points are not vertices of selected figure !!!", True)
                            End If

                        End If

                    End If

                    ' Restores the snap mode saved before the point prompts, on every path through
                    ' the editing methods.
                    Application.SetSystemVariable("OSMODE", nOsnap)

                Case Else

                    EchoString(ActEdt, "DS> Collecting Points ... ", False)

                    Dim theAP As List(Of SurveyPoint)

                    ' Survey points are loaded once and matched to vertices by position for the
                    ' Comment column.
                    theAP = Points.GetAll()

                    EchoString(ActEdt, "DS> Collecting Points ... Done.", True)

                    Using theDG As New DataGridView

                        theDG.AllowUserToAddRows = False
                        theDG.RowHeadersVisible = False

                        theDG.Columns.Add("COL001", "Station")
                        theDG.Columns.Add("COL002", "Elevation")
                        theDG.Columns.Add("COL003", "Grade")
                        theDG.Columns.Add("COL004", "Slope")
                        theDG.Columns.Add("COL005", "Ratio")
                        theDG.Columns.Add("COL006", "H-Dist")
                        theDG.Columns.Add("COL007", "V-Dist")
                        theDG.Columns.Add("COL008", "S-Dist")
                        theDG.Columns.Add("COL009", "Comment")

                        Dim c1 As Integer = 0

                        Dim DS As Double
                        Dim theLS As Double
                        Dim theLE As Double

                        ' The grid alternates rows: each vertex gets a row with station and
                        ' elevation, and every vertex after the first is preceded by a row of
                        ' values for the segment that reaches it.
                        For N = 0 To theFIG.Count - 1

                            Dim theDesc As String = ""

                            If theAP.Count > 0 Then

                                Dim iP As Integer = PointList.IndexOf(theAP, theFIG(N).Point)
                                If iP > -1 Then
                                    Dim theP As SurveyPoint = theAP(iP)
                                    theDesc = theP.Point
                                    ' The raw description is appended in parentheses only when it
                                    ' is valid.
                                    If theP.RawDescription.IsValid Then
                                        theDesc += " (" + theP.RawDescription + ")"
                                    End If
                                End If

                            End If

                            Dim theEL As Double = theFIG(N).Point.Z

                            ' c1 counts vertex rows already written, so this part skips the first
                            ' vertex, which has no previous segment.
                            If (c1 > 0) Then

                                ' DS is the running station along the figure, starting at 0 and
                                ' measuring arcs through the bulge of the segment's start vertex.
                                DS += Distance(theFIG(N - 1).Point, theFIG(N).Point, theFIG(N - 1).Bulge)

                                Dim theDist As Double = DS - theLS
                                Dim theDiff As Double = theEL - theLE

                                Dim theDist2 As Double = Math.Sqrt((theDist ^ 2) + (theDiff ^ 2))

                                ' Example: 12 horizontal and 0.6 vertical give a slope of 5.0%, an
                                ' angle of about 2.86°, a ratio of 20:1 and a slope distance of
                                ' 12.015.
                                Dim theSlope As Double = IIf(theDist > 0, (theDiff / theDist) * 100, 0)
                                Dim theGrade As Double = IIf(theDist > 0, Rad2Deg(Math.Atan(theDiff / theDist)), 0)
                                Dim theRatio As Double = IIf(theDiff <> 0, Math.Abs(theDist) / Math.Abs(theDiff), 0)

                                Dim theSlopeS As String = Format(theSlope, "0.0") & "%"
                                Dim theGradeS As String = Format(theGrade, "0.00") & "°"
                                ' Ratios of 9999 or more are shown as INF:1.
                                Dim theRatioS As String = IIf(theRatio < 9999, Format(theRatio, "0") & ":1", "INF:1")

                                Dim theDistS As String = Format(theDist, "0.00")
                                Dim theDiffS As String = Format(theDiff, "0.00")
                                Dim theDist2S As String = Format(theDist2, "0.000")

                                theDG.Rows.Add("", "", theSlopeS, theGradeS, theRatioS, theDistS, theDiffS, theDist2S, "")

                                ' Station, elevation and comment cells stay empty on segment rows,
                                ' so they are shaded to set those rows apart.
                                theDG(0, theDG.Rows.Count - 1).Style.BackColor = Color.Gainsboro
                                theDG(1, theDG.Rows.Count - 1).Style.BackColor = Color.Gainsboro
                                theDG(8, theDG.Rows.Count - 1).Style.BackColor = Color.Gainsboro

                            End If

                            Dim theST1 As String = ""

                            theST1 = Format(DS, "0.00")

                            Dim theEL1 As String = Format(theEL, "##,###.000")

                            theDG.Rows.Add(theST1, theEL1, "", "", "", "", "", "", theDesc)

                            ' On vertex rows the six segment columns are empty and shaded instead.
                            For c2 As Integer = 2 To 7
                                theDG(c2, theDG.Rows.Count - 1).Style.BackColor = Color.Gainsboro
                            Next

                            ' The station and elevation kept here are the previous values the next
                            ' segment row is measured from.
                            theLS = DS
                            theLE = theEL

                            c1 += 1

                        Next

                        PromptOutput(theDG)

                    End Using

            End Select

            ' Removes the temporary plus marks, labels, triangles and squares drawn during the
            ' command.
            DrawClear(ActEdt)

            ' Committing writes any new elevations; for Report nothing was changed, and committing
            ' just ends the transaction.
            theTR.Commit()

        End Using

    End Sub

End Module
