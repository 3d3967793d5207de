' Interactive AutoCAD commands that build new geometry in model space from selected entities or
' survey points: a least-squares line, a unioned buffer outline, Thiessen cells clipped to a
' boundary polyline, and outlines around point groups, plus MText border and linked-geometry XData
' upkeep. Each command prompts through the active editor and does its database work inside
' transactions started on the active database, committing stage by stage. The option-driven
' commands read their last answers from, and save them to, the MapWorks registry key so Enter
' repeats the previous run. Tagged objects carry XData under DSMW_UPDATE or DSCS_LNKGEOUPD, and
' their ids go to AppCommand.ObjectUpdate inside the open transaction. ThiessenPolygons runs the
' longest pipeline: triangulate, derive Voronoi segments, trim them to the boundary, trace closed
' cells, then attach point data and optionally report areas.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports System.Windows.Forms
Imports DotNetSupp
Imports AcApp = Autodesk.AutoCAD.ApplicationServices.Core.Application

Module DrwCmdUtils

    ''' <summary>
    ''' Best Fit Line On Points
    ''' </summary>
    Public Sub BestFitLine()

        'Plan: Rotate objects, determine equation, translate back, calculate endpoints on rotated line, unrotate.

        SetCommandHelp(ActEdt(), "")
        ' Gathers vertices from the selected entities, fits a least-squares line through them and
        ' draws it as a two-vertex polyline; with fewer than two vertices nothing is drawn.
        ActEdt.WriteMessage(vbLf & "DS> Select Objects ...")
        With ActEdt.GetSelection()

            If .Status = PromptStatus.OK Then

                'Get Selection Extract Points and Enumerate By Azimuth
                Dim pntLst As New List(Of Point3d)
                ' One transaction covers reading the selection and appending the result; model
                ' space is opened for write up front even when no line ends up drawn, and the
                ' commit runs either way.
                Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                    For Each sObj As ObjectId In .Value.GetObjectIds()
                        Dim oEnt As Entity = tm.GetObject(sObj, OpenMode.ForRead)
                        ' Points from all selected entities are pooled into one list; which points
                        ' an entity yields is decided by SupExtEntity.Points with default
                        ' PointParms.
                        pntLst.AddRange(SupExtEntity.Points(oEnt, New PointParms))
                    Next
                    'Transform Points & Determine Best Fit
                    Dim pntBeg As Point3d = Point3d.Origin
                    ' Both ends start at the origin, which the drawing test below treats as the
                    ' no-result marker; a point count below two leaves them there.
                    Dim pntEnd As Point3d = Point3d.Origin
                    ' Two points need no fitting: the line joins them directly, in the order they
                    ' were extracted.
                    If pntLst.Count = 2 Then
                        'Just connect the two points
                        pntBeg = pntLst.Item(0)
                        pntEnd = pntLst.Item(1)
                    ElseIf pntLst.Count > 2 Then
                        Dim Azi As Double = 0D
                        ' After SortOrdered, the first and last items give the overall direction
                        ' of the points through their azimuth, and the first item is the pivot for
                        ' both rotations.
                        SupExtPoint3d.SortOrdered(pntLst)
                        With pntLst
                            Dim nAzi As Double = ExtMath.Azimuth(.Item(0), .Item(.Count - 1))
                            ' Select Case takes the first matching range, so 90, 180 and 270 fall
                            ' to the lower case, and a value outside 0 to 360 leaves Azi at 0. In
                            ' every branch nAzi + Azi comes to 90 modulo 360: 30 gives 60, 120
                            ' gives -30, 200 gives -110, 300 gives 150, so every chord is turned
                            ' to one common orientation before the Y-on-X fit.
                            Select Case nAzi
                                Case 0 To 90 : Azi = 90 - nAzi
                                Case 90 To 180 : Azi = 0 - (nAzi - 90)
                                Case 180 To 270 : Azi = 0 - (90 + (nAzi - 180))
                                Case 270 To 360 : Azi = 360 - nAzi + 90
                            End Select
                            'Rotate Points
                            Dim lstNew As List(Of Point3d) = SupExtPoint3d.Rotated(pntLst, pntLst.Item(0), Azi)
                            'Determine best fit line of points and output
                            Dim p3d1 As Point3d
                            Dim p3d2 As Point3d
                            ' Only the X values of the two points PntExtents fills are used,
                            ' giving the fitted line its span in the rotated frame.
                            ExtMath.PntExtents(lstNew, p3d1, p3d2)
                            ' Running sums for an ordinary least-squares fit of Y on X over the
                            ' rotated points.
                            Dim nSumX As Double = 0
                            Dim nSumY As Double = 0
                            Dim nSumXY As Double = 0
                            Dim nSumXX As Double = 0
                            For Each p3d As Point3d In lstNew
                                nSumX += p3d.X
                                nSumY += p3d.Y
                                nSumXY += p3d.X * p3d.Y
                                nSumXX += p3d.X * p3d.X
                            Next
                            ' Slope m = (nΣxy − ΣxΣy) / (nΣxx − (Σx)²). Example: rotated points
                            ' (0,0), (1,1), (2,2) give n=3, Σx=3, Σy=3, Σxy=5, Σxx=5, so m =
                            ' (15−9)/(15−9) = 1. The denominator is zero only when every rotated X
                            ' is equal.
                            Dim nM As Double = (GenInteger.ToDouble(lstNew.Count) * nSumXY - nSumX * nSumY) / (lstNew.Count * nSumXX - nSumX * nSumX)
                            ' Intercept b = (Σy − mΣx)/n; for the example above b = (3 − 3)/3 = 0.
                            Dim nB As Double = (nSumY - nM * nSumX) / lstNew.Count
                            Dim dX1 As Double = p3d1.X
                            ' Both end Y values come from y = mx + b at the two extent X values,
                            ' so the segment is the fitted line cut to the rotated points' X
                            ' range.
                            Dim dY1 As Double = nM * dX1 + nB
                            Dim dX2 As Double = p3d2.X
                            Dim dY2 As Double = nM * dX2 + nB
                            'Rotate new line
                            Dim lstBsf As List(Of Point3d) = SupExtPoint3d.Rotated(New List(Of Point3d) From {
                        New Point3d(dX1, dY1, 0), New Point3d(dX2, dY2, 0)}, pntLst.Item(0), -Azi)
                            ' The fitted ends, with Z set to 0, are turned by −Azi about the same
                            ' pivot, undoing the earlier rotation and putting them back in drawing
                            ' coordinates.
                            pntBeg = lstBsf.Item(0)
                            pntEnd = lstBsf.Item(lstBsf.Count - 1)
                        End With
                    End If
                    'Draw Linework
                    If pntBeg.Equals(Point3d.Origin) = False AndAlso pntEnd.Equals(Point3d.Origin) = False Then
                        ' The result is a lightweight polyline with two vertices, zero bulge and
                        ' zero widths, taking the current database defaults for layer and other
                        ' properties.
                        Dim pl2d As New Polyline(2)
                        pl2d.SetDatabaseDefaults()
                        pl2d.AddVertexAt(0, SupExtPoint3d.To2D(pntBeg), 0, 0, 0)
                        pl2d.AddVertexAt(1, SupExtPoint3d.To2D(pntEnd), 0, 0, 0)
                        btr.AppendEntity(pl2d)
                        ' AddNewlyCreatedDBObject hands the new entity to the transaction, so an
                        ' abort would also undo the append.
                        tm.AddNewlyCreatedDBObject(pl2d, True)
                    End If

                    tm.Commit()
                End Using
            End If

        End With
    End Sub

    ''' <summary>
    ''' Buffer Zone On Points
    ''' </summary>
    Public Sub BufferZone()

        ' Draws a closed outline at a fixed distance around the selected entities' points and the
        ' straight runs between consecutive points of each entity, by uniting circles and
        ' rectangles into one region and converting that back to polylines.
        SetCommandHelp(ActEdt(), "")
        ActEdt.WriteMessage(vbLf & "DS> Select Objects ...")
        With ActEdt.GetSelection()

            If .Status = PromptStatus.OK Then

                Dim kOpt As New PromptDistanceOptions(vbNewLine & "DS> Offset Distance:")
                ' The distance prompt defaults to the TEXTSIZE system variable, so Enter takes the
                ' drawing's current text height as the offset.
                kOpt.DefaultValue = AcApp.GetSystemVariable("TEXTSIZE")
                Dim kRes As PromptDoubleResult = ActEdt.GetDistance(kOpt)
                If kRes.Status = PromptStatus.OK Then

                    ' Ids of every temporary circle and rectangle; they feed the region and are
                    ' erased once the outline exists.
                    Dim oIdLst As New List(Of ObjectId)
                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                        For Each sObj As ObjectId In .Value.GetObjectIds()
                            Dim pntLst As List(Of Point3d) = SupExtEntity.Points(tm.GetObject(sObj, OpenMode.ForRead), New PointParms)
                            'Create Line Segments Then Create Circles
                            Dim pnt3d As Point3d = Point3d.Origin
                            ' pnt3d is declared per entity, so the previous-point marker restarts
                            ' at the origin for each selected object: rectangles only join points
                            ' of the same entity, and the origin test skips the rectangle for each
                            ' entity's first point.
                            For Each pntPnt As Point3d In pntLst
                                'Circle
                                Dim plyOne As New Polyline(2)
                                plyOne.SetDatabaseDefaults()
                                ' Two vertices each with bulge 1 make two semicircles; closing the
                                ' polyline gives a full circle whose radius equals the offset.
                                ' Example: point (10,5) with offset 2 gives vertices (8,5) and
                                ' (12,5), a circle of radius 2 centred on the point.
                                plyOne.AddVertexAt(0, New Point2d(pntPnt.X - kRes.Value, pntPnt.Y), 1, 0, 0)
                                plyOne.AddVertexAt(1, New Point2d(pntPnt.X + kRes.Value, pntPnt.Y), 1, 0, 0)
                                plyOne.Closed = True
                                btr.AppendEntity(plyOne)
                                tm.AddNewlyCreatedDBObject(plyOne, True)
                                oIdLst.Add(plyOne.ObjectId)
                                'Line Segment
                                If pnt3d.Equals(Point3d.Origin) = False Then
                                    Dim plyTwo As New Polyline(4)
                                    plyTwo.SetDatabaseDefaults()
                                    ' The azimuth from the previous point to this one sets the
                                    ' direction; stepping the offset at azimuth +270 and then +90
                                    ' from each end gives four corners listed in order around a
                                    ' rectangle twice the offset wide.
                                    Dim nAzi As Double = ExtMath.Azimuth(pnt3d, pntPnt)
                                    plyTwo.AddVertexAt(0, SupExtPoint3d.To2D(ExtMath.PntPolar(pnt3d, nAzi + 270D, kRes.Value, Double.MinValue)), 0, 0, 0)
                                    plyTwo.AddVertexAt(1, SupExtPoint3d.To2D(ExtMath.PntPolar(pntPnt, nAzi + 270D, kRes.Value, Double.MinValue)), 0, 0, 0)
                                    plyTwo.AddVertexAt(2, SupExtPoint3d.To2D(ExtMath.PntPolar(pntPnt, nAzi + 90D, kRes.Value, Double.MinValue)), 0, 0, 0)
                                    plyTwo.AddVertexAt(3, SupExtPoint3d.To2D(ExtMath.PntPolar(pnt3d, nAzi + 90D, kRes.Value, Double.MinValue)), 0, 0, 0)
                                    plyTwo.Closed = True
                                    btr.AppendEntity(plyTwo)
                                    tm.AddNewlyCreatedDBObject(plyTwo, True)
                                    oIdLst.Add(plyTwo.ObjectId)
                                End If
                                ' This point becomes the start of the next rectangle within the
                                ' same entity.
                                pnt3d = pntPnt
                            Next
                        Next
                        'Union By Making A Region
                        Dim oCol As New DBObjectCollection
                        ' Pieces are opened for read only; CreateFromCurves reads their geometry
                        ' and does not change them.
                        For Each sObj As ObjectId In oIdLst
                            Dim oEnt As Entity = tm.GetObject(sObj, OpenMode.ForRead)
                            oCol.Add(oEnt)
                        Next
                        ' CreateFromCurves returns one region per closed loop; the first becomes
                        ' the accumulator and every other region is united into it.
                        Dim oRgs As DBObjectCollection = Region.CreateFromCurves(oCol)
                        Dim regOne As Region = oRgs(0)
                        regOne.SetDatabaseDefaults()
                        For aa As Integer = 1 To oRgs.Count - 1
                            ' After the union the merged region is no longer needed and, never
                            ' having been added to the database, is disposed directly.
                            regOne.BooleanOperation(BooleanOperationType.BoolUnite, oRgs(aa))
                            oRgs(aa).Dispose()
                        Next
                        ' The united region is appended only long enough to convert it and is
                        ' erased before commit.
                        btr.AppendEntity(regOne)
                        tm.AddNewlyCreatedDBObject(regOne, True)
                        'Polygon Lines From Region
                        ObjectErase(ActDbs, oIdLst)
                        ' The source circles and rectangles were erased just above because their
                        ' shape now lives in the region; ToPolylines turns the region's loops into
                        ' polylines, which are appended as the final outline.
                        Dim oPlys As DBObjectCollection = SupExtRegion.ToPolylines(regOne)
                        For Each oEnt As Entity In oPlys
                            btr.AppendEntity(oEnt)
                            tm.AddNewlyCreatedDBObject(oEnt, True)
                        Next
                        regOne.Erase()

                        tm.Commit()
                    End Using

                End If

            End If

        End With
    End Sub

    ''' <summary>
    ''' Create Font Borders On Single Line MText
    ''' </summary>
    Public Sub FontBorders()
        ' Keyword-driven MText border tool: Add and Change store a width and colour on the MText
        ' and tag it with DSMW_UPDATE XData before calling ObjectUpdate, Remove erases the border
        ' group, and Update only calls ObjectUpdate.
        SetCommandHelp(ActEdt(), "")
        ' Registry subkey under MapWorks that holds this command's last option, width and colour.
        Dim sCfg As String = "DrwFntBrd"

        Dim pko As New PromptKeywordOptions(vbNewLine & "DS> Option: ")
        pko.Keywords.Add("Add")
        pko.Keywords.Add("Change")
        pko.Keywords.Add("Remove")
        pko.Keywords.Add("Update")
        ' The default keyword is the option used last, read back from the registry with Add as the
        ' first-use value.
        pko.Keywords.Default = RegGetValue("MapWorks", sCfg, "PriOpt", "Add")
        Dim pkr As PromptResult = ActEdt.GetKeywords(pko)
        ' Both an explicit keyword (Keyword) and Enter on the default (OK) are accepted; any other
        ' status skips to the PICKSTYLE check at the end.
        If pkr.Status = PromptStatus.OK Or pkr.Status = PromptStatus.Keyword Then

            Dim tvl As New List(Of TypedValue)
            ' Only MTEXT entities can be picked, so each cast of GetObject to MText below holds.
            tvl.Add(New TypedValue(DxfCode.Start, "MTEXT"))
            Dim sfl As New SelectionFilter(tvl.ToArray)

            With ActEdt.GetSelection(sfl)
                If .Status = PromptStatus.OK Then

                    ' The chosen option is saved only after a valid selection.
                    RegPutValue("MapWorks", sCfg, "PriOpt", pkr.StringResult)
                    Select Case pkr.StringResult

                        Case "Add"
                            Dim pdo As New PromptDoubleOptions(vbCrLf & "DS> Border Width (%):")
                            ' The width defaults to the last saved value, 1.0 on first use, and is
                            ' stored as the MText's BackgroundScaleFactor.
                            pdo.DefaultValue = RegGetValue("MapWorks", sCfg, "WidVal", 1.0#)
                            Dim pdr As PromptDoubleResult = ActEdt.GetDouble(pdo)
                            If pdr.Status = PromptStatus.OK Then

                                Dim pio As New PromptIntegerOptions(vbCrLf & "DS> ACI Color Number:")
                                ' The prompt refuses zero and negative colour numbers; the default
                                ' is the last colour, 255 on first use, and ACI2Color turns the
                                ' number into a colour.
                                pio.AllowZero = False
                                pio.AllowNegative = False
                                pio.DefaultValue = RegGetValue("MapWorks", sCfg, "ColNum", 255)
                                Dim pir As PromptIntegerResult = ActEdt.GetInteger(pio)
                                If pir.Status = PromptStatus.OK Then

                                    Dim oIds As New List(Of ObjectId)
                                    ' Width and colour are saved once both prompts succeed, before
                                    ' any object is changed.
                                    RegPutValue("MapWorks", sCfg, "ColNum", pir.Value)
                                    RegPutValue("MapWorks", sCfg, "WidVal", pdr.Value)
                                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                                        ' An application name must be in the database's registered
                                        ' application table before XData under it can be assigned;
                                        ' RegAppAdd is called for that here.
                                        RegAppAdd(ActDbs, "DSMW_UPDATE")
                                        For Each oId As ObjectId In .Value.GetObjectIds()
                                            ' ObjectId.GetObject opens through the transaction
                                            ' started above, so every write stays under its
                                            ' commit.
                                            Dim mtx As MText = oId.GetObject(OpenMode.ForWrite)
                                            ' StyleParms returns the text style's settings as one
                                            ' comma-separated string; element 4 must pass IsValid,
                                            ' otherwise the MText is left untouched and kept out
                                            ' of the update list.
                                            Dim sLst As New List(Of String)(StyleParms(ActDbs, mtx.TextStyleId).Split(","))
                                            'Must Contain A Width Factor
                                            If sLst(4).IsValid Then
                                                mtx.BackgroundFillColor = ACI2Color(pir.Value)
                                                mtx.BackgroundScaleFactor = pdr.Value
                                                ' Scale and colour are stored while BackgroundFill
                                                ' stays off, so the platform's own background mask
                                                ' stays hidden while the values remain on the
                                                ' object.
                                                mtx.BackgroundFill = False
                                                'XData
                                                Using rbf As New ResultBuffer
                                                    ' XData layout: application name, the tag string
                                                    ' DFB, then a 32-bit integer 0. Assigning XData
                                                    ' replaces any earlier DSMW_UPDATE data on this
                                                    ' MText.
                                                    rbf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                                    rbf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "DFB"))
                                                    rbf.Add(New TypedValue(DxfCode.ExtendedDataInteger32, 0))
                                                    mtx.XData = rbf
                                                End Using
                                                oIds.Add(oId)
                                            End If
                                        Next
                                        ' ObjectUpdate gets only the MText that passed the
                                        ' width-factor test, and runs inside the open transaction
                                        ' so its changes commit with these.
                                        Call AppCommand.ObjectUpdate(oIds)
                                        tm.Commit()
                                    End Using

                                End If
                            End If

                        ' Change writes the same width, colour and XData as Add, but to every
                        ' selected MText with no width-factor test.
                        Case "Change"
                            Dim pdo As New PromptDoubleOptions(vbCrLf & "DS> Border Width (%):")
                            pdo.DefaultValue = RegGetValue("MapWorks", sCfg, "WidVal", 1.0#)
                            Dim pdr As PromptDoubleResult = ActEdt.GetDouble(pdo)
                            If pdr.Status = PromptStatus.OK Then

                                Dim pio As New PromptIntegerOptions(vbCrLf & "DS> ACI Color Number:")
                                pio.AllowZero = False
                                pio.AllowNegative = False
                                pio.DefaultValue = RegGetValue("MapWorks", sCfg, "ColNum", 255)
                                Dim pir As PromptIntegerResult = ActEdt.GetInteger(pio)
                                If pir.Status = PromptStatus.OK Then

                                    Dim oIds As New List(Of ObjectId)
                                    RegPutValue("MapWorks", sCfg, "ColNum", pir.Value)
                                    RegPutValue("MapWorks", sCfg, "WidVal", pdr.Value)
                                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                                        For Each oId As ObjectId In .Value.GetObjectIds()
                                            Dim mtx As MText = oId.GetObject(OpenMode.ForWrite)
                                            mtx.BackgroundFillColor = ACI2Color(pir.Value)
                                            mtx.BackgroundScaleFactor = pdr.Value
                                            mtx.BackgroundFill = False
                                            'XData
                                            Using rbf As New ResultBuffer
                                                rbf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                                rbf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "DFB"))
                                                rbf.Add(New TypedValue(DxfCode.ExtendedDataInteger32, 0))
                                                mtx.XData = rbf
                                            End Using
                                            oIds.Add(oId)
                                        Next
                                        Call AppCommand.ObjectUpdate(oIds)
                                        tm.Commit()
                                    End Using

                                End If
                            End If

                        ' Remove acts only on MText that carries DSMW_UPDATE XData and belongs to
                        ' at least one group; it erases the lightweight polylines of the first
                        ' owning group and then the group itself.
                        Case "Remove"
                            Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                                For Each oId As ObjectId In .Value.GetObjectIds()
                                    Dim mtx As MText = oId.GetObject(OpenMode.ForWrite)
                                    If mtx.GetXDataForApplication("DSMW_UPDATE") IsNot Nothing Then
                                        Dim oIds As List(Of ObjectId) = SupExtGroup.GroupOwnerIds(mtx.ObjectId)
                                        If oIds.Count > 0 Then
                                            Dim grpOne As Group = oIds(0).GetObject(OpenMode.ForWrite)
                                            Dim plyLst As List(Of ObjectId) = SupExtGroup.ObjectIds(grpOne, "LWPOLYLINE")
                                            ObjectErase(ActDbs, plyLst)
                                            grpOne.Erase()
                                            'Clean XData
                                            Using rbf As New ResultBuffer
                                                rbf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                                ' A buffer holding only the application name deletes
                                                ' that application's XData from the object and
                                                ' leaves other applications' XData in place.
                                                mtx.XData = rbf
                                            End Using
                                        End If
                                    End If
                                Next

                                tm.Commit()
                            End Using

                        ' Update sends every selected MText to ObjectUpdate as it is, whatever
                        ' XData it carries.
                        Case "Update"
                            Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                                AppCommand.ObjectUpdate(.Value.GetObjectIds.ToList)
                                tm.Commit()
                            End Using

                    End Select
                End If
            End With
        End If
        'Warn When Group Selection Is Off
        If AcApp.GetSystemVariable("PICKSTYLE") = 0 Then
            ' This check runs on every path, including cancelled prompts; with PICKSTYLE 0,
            ' picking one member of a group does not select the whole group.
            EchoString(ActEdt, "DS> PICKSTYLE Variable set to 0, object group selection off !!!", True)
        End If

    End Sub

    ''' <summary>
    ''' Linked Geometry Creation And Update
    ''' </summary>
    Public Sub LinkedGeom()

        ' Links arcs and lines to survey points at their ends, and for arcs to one point lying on
        ' the arc, through cross-referencing XData; it can also clear those links or send linked
        ' geometry to ObjectUpdate.
        SetCommandHelp(ActEdt(), "")
        Dim sCfg As String = "DrwLnkGeo"

        Dim pko As New PromptKeywordOptions(vbNewLine & "DS> Option: ")
        pko.Keywords.Add("Create")
        pko.Keywords.Add("Edit")
        pko.Keywords.Add("Update")
        ' The top level remembers Create, Edit or Update under PriOpt; the sub-prompts keep their
        ' own MakOpt and EdtOpt values.
        pko.Keywords.Default = RegGetValue("MapWorks", sCfg, "PriOpt", "Create")
        Dim pkr As PromptResult = ActEdt.GetKeywords(pko)
        If pkr.Status = PromptStatus.OK Or pkr.Status = PromptStatus.Keyword Then

            RegPutValue("MapWorks", sCfg, "PriOpt", pkr.StringResult)
            Select Case pkr.StringResult

                Case "Create"
                    Dim pko0 As New PromptKeywordOptions(vbNewLine & "DS> Create: ")
                    pko0.Keywords.Add("Arc")
                    pko0.Keywords.Add("Line")
                    pko0.Keywords.Add("Existing")
                    pko0.Keywords.Default = RegGetValue("MapWorks", sCfg, "MakOpt", "Existing")
                    Dim pkr0 As PromptResult = ActEdt().GetKeywords(pko0)
                    If (pkr0.Status = PromptStatus.OK Or pkr0.Status = PromptStatus.Keyword) Then

                        RegPutValue("MapWorks", sCfg, "MakOpt", pkr0.StringResult)
                        Select Case pkr0.StringResult
                            ' Arc and Line are accepted keywords that do nothing, though the
                            ' choice is still saved as the next default.
                            Case "Arc" 'Reserving For Future
                            Case "Line" 'Reserving For Future
                            Case "Existing"
                                Dim tvl As New List(Of TypedValue)
                                tvl.Add(New TypedValue(DxfCode.Start, "ARC,LINE"))
                                Dim sfl As New SelectionFilter(tvl.ToArray)
                                Dim sset As PromptSelectionResult = ActEdt().GetSelection(sfl)
                                If sset.Status = PromptStatus.OK Then
                                    ' AppUpdAct is raised before the linking transaction and
                                    ' lowered after it.
                                    AppSupport.AppUpdAct = True
                                    'Main Routine
                                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                                        'Gather Points
                                        Dim ptLst As List(Of SurveyPoint) = Points.GetAll
                                        'Analyze Selection
                                        For Each sObj As ObjectId In sset.Value.GetObjectIds
                                            ' Ids stay Null when no survey point matches; the
                                            ' back-reference loop below skips them through
                                            ' IsValid.
                                            Dim oIdB As ObjectId = ObjectId.Null
                                            Dim oIdI As ObjectId = ObjectId.Null
                                            Dim oIdE As ObjectId = ObjectId.Null
                                            ' The DXF class name picks the branch; the selection
                                            ' filter already limits the objects to arcs and lines.
                                            If sObj.ObjectClass.Name = "AcDbArc" Then
                                                Using arcObj As Arc = sObj.GetObject(OpenMode.ForWrite)
                                                    Dim pntB As Point3d = arcObj.StartPoint
                                                    Dim pntE As Point3d = arcObj.EndPoint
                                                    'Locate Begin/End Ids
                                                    For Each ptObj As SurveyPoint In ptLst
                                                        ' Matching is done in plan on coordinates rounded to
                                                        ' four decimals, so Z is ignored. When several
                                                        ' points match one end, the last one in the list
                                                        ' wins.
                                                        If SupExtPoint3d.To2D(SupExtPoint3d.Rounded(ptObj.Location, 4)).Equals(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(pntB, 4))) Then
                                                            oIdB = ptObj.ObjectId
                                                        ElseIf SupExtPoint3d.To2D(SupExtPoint3d.Rounded(ptObj.Location, 4)).Equals(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(pntE, 4))) Then
                                                            oIdE = ptObj.ObjectId
                                                        Else
                                                            ' A point that matches neither end can become the
                                                            ' interior point, but only the first one found whose
                                                            ' distance to the arc is under 0.0001.
                                                            If oIdI.IsNull Then
                                                                ' GetClosestPointTo with extend False stays on the
                                                                ' arc itself, so points on the rest of the circle
                                                                ' beyond the arc's ends are not taken.
                                                                If ExtMath.Distance(arcObj.GetClosestPointTo(ptObj.Location, False), ptObj.Location, False) < 0.0001 Then
                                                                    oIdI = ptObj.ObjectId
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                    'Link The Ids Via XData
                                                    RegAppAdd(ActDbs, "DSMW_UPDATE")
                                                    Using rbf As New ResultBuffer
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                                        ' Arc XData: application name, tag PLG, subtype SAC,
                                                        ' then the begin, interior and end handles in that
                                                        ' order.
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "PLG"))
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "SAC"))
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataHandle, oIdB.Handle))
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataHandle, oIdI.Handle))
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataHandle, oIdE.Handle))
                                                        arcObj.XData = rbf
                                                    End Using
                                                End Using
                                            ElseIf sObj.ObjectClass.Name = "AcDbLine" Then
                                                Using arcObj As Line = sObj.GetObject(OpenMode.ForWrite)
                                                    Dim pntB As Point3d = arcObj.StartPoint
                                                    Dim pntE As Point3d = arcObj.EndPoint
                                                    'Locate Begin/End Ids
                                                    For Each ptObj As SurveyPoint In ptLst
                                                        If SupExtPoint3d.To2D(SupExtPoint3d.Rounded(ptObj.Location, 4)).Equals(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(pntB, 4))) Then
                                                            oIdB = ptObj.ObjectId
                                                        ElseIf SupExtPoint3d.To2D(SupExtPoint3d.Rounded(ptObj.Location, 4)).Equals(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(pntE, 4))) Then
                                                            oIdE = ptObj.ObjectId
                                                        End If
                                                    Next
                                                    'Link The Ids Via XData
                                                    RegAppAdd(ActDbs, "DSMW_UPDATE")
                                                    Using rbf As New ResultBuffer
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "PLG"))
                                                        ' Line XData has the PLG tag followed by only the
                                                        ' begin and end handles; a line never gets an
                                                        ' interior point.
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataHandle, oIdB.Handle))
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataHandle, oIdE.Handle))
                                                        arcObj.XData = rbf
                                                    End Using
                                                End Using
                                            End If
                                            'Establish Back References On The Points
                                            Dim oIds As New List(Of ObjectId)({oIdB, oIdI, oIdE})
                                            ' Each matched survey point keeps a DSCS_LNKGEOUPD
                                            ' list of handles of all geometry linked to it, so one
                                            ' point can serve several arcs and lines.
                                            For Each oId As ObjectId In oIds
                                                If oId.IsValid Then
                                                    Dim oLst As New List(Of ObjectId)
                                                    'Get Existing Linked Ids
                                                    Dim ent As Entity = oId.GetObject(OpenMode.ForWrite)
                                                    ' Existing handles are read first and merged with
                                                    ' the current object through CheckAdd, so linking
                                                    ' new geometry to a point keeps the links it already
                                                    ' had.
                                                    If ent.GetXDataForApplication("DSCS_LNKGEOUPD") IsNot Nothing Then
                                                        Using sxd As ResultBuffer = ent.GetXDataForApplication("DSCS_LNKGEOUPD")
                                                            For Each stv As TypedValue In sxd
                                                                Select Case stv.TypeCode
                                                                    Case DxfCode.ExtendedDataHandle
                                                                        'Add Ids From Any Existing Links
                                                                        SupExtObjectId.CheckAdd(oLst, SupExtObjectId.ObjMix2Oid(stv.Value))
                                                                End Select
                                                            Next
                                                        End Using
                                                    End If
                                                    'Add Current Id
                                                    SupExtObjectId.CheckAdd(oLst, sObj)
                                                    'Add XData DSCS_LNKGEOUPD With The Linked Ids
                                                    RegAppAdd(ActDbs, "DSCS_LNKGEOUPD")
                                                    ' The whole DSCS_LNKGEOUPD record is rewritten from
                                                    ' oLst, replacing the earlier one.
                                                    Using rbf As New ResultBuffer
                                                        rbf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSCS_LNKGEOUPD"))
                                                        'Write Out ObjectIds
                                                        For Each oIdO As ObjectId In oLst
                                                            rbf.Add(New TypedValue(DxfCode.ExtendedDataHandle, oIdO.Handle))
                                                        Next
                                                        ent.XData = rbf
                                                    End Using
                                                End If
                                            Next
                                        Next

                                        tm.Commit()
                                    End Using
                                    AppSupport.AppUpdAct = False
                                End If

                        End Select

                    End If

                Case "Edit"
                    Dim pko1 As New PromptKeywordOptions(vbNewLine & "DS> Edit: ")
                    pko1.Keywords.Add("Remove")
                    pko1.Keywords.Default = RegGetValue("MapWorks", sCfg, "EdtOpt", "Remove")
                    Dim pkr1 As PromptResult = ActEdt.GetKeywords(pko1)
                    If pkr1.Status = PromptStatus.OK Or pkr1.Status = PromptStatus.Keyword Then

                        RegPutValue("MapWorks", sCfg, "EdtOpt", pkr1.StringResult)
                        Select Case pkr1.StringResult
                            Case "Remove"
                                Dim tvl As New List(Of TypedValue)
                                ' The object type must be ARC, LINE or INSERT and, in addition,
                                ' the object must carry XData under one of the two link
                                ' applications; the OR group covers only the application names.
                                tvl.Add(New TypedValue(DxfCode.Start, "ARC,LINE,INSERT"))
                                tvl.Add(New TypedValue(DxfCode.Operator, "<OR"))
                                tvl.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSCS_LNKGEOUPD"))
                                tvl.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                tvl.Add(New TypedValue(DxfCode.Operator, "OR>"))
                                Dim sfl As New SelectionFilter(tvl.ToArray)

                                Dim sset As PromptSelectionResult = ActEdt().GetSelection(sfl)
                                If sset.Status = PromptStatus.OK Then
                                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                                        For Each sId As ObjectId In sset.Value.GetObjectIds
                                            Dim ent As Entity = sId.GetObject(OpenMode.ForWrite)
                                            ' Because of the ElseIf, an object holding both
                                            ' applications loses only its DSCS_LNKGEOUPD XData;
                                            ' each assignment of a lone application name deletes
                                            ' that application's data.
                                            If ent.GetXDataForApplication("DSCS_LNKGEOUPD") IsNot Nothing Then
                                                ent.XData = New ResultBuffer(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSCS_LNKGEOUPD"))
                                            ElseIf ent.GetXDataForApplication("DSMW_UPDATE") IsNot Nothing Then
                                                ent.XData = New ResultBuffer(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                            End If
                                        Next

                                        tm.Commit()
                                    End Using
                                End If
                        End Select

                    End If

                Case "Update"
                    Dim tvl As New List(Of TypedValue)
                    tvl.Add(New TypedValue(DxfCode.Start, "ARC,LINE"))
                    ' Only arcs and lines carrying DSMW_UPDATE XData can be selected, which
                    ' includes those that Create tagged.
                    tvl.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                    Dim sfl As New SelectionFilter(tvl.ToArray)
                    Dim sset As PromptSelectionResult = ActEdt().GetSelection(sfl)
                    If sset.Status = PromptStatus.OK Then

                        Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                            ' ObjectUpdate runs inside the open transaction, so its changes commit
                            ' together with it.
                            Call AppCommand.ObjectUpdate(sset.Value.GetObjectIds.ToList)
                            tm.Commit()
                        End Using

                    End If

            End Select
        End If

    End Sub

    'Note: Doesn't Recognize Duplicate Point Ids
    ''' <summary>
    ''' Thiessen Polygon Creation
    ''' </summary>
    Public Sub ThiessenPolygons()
        'State Machine
        DrawClear(ActEdt)
        'Config
        Const sCfg As String = "DrwThePol"
        ' bAct ends the option loop; oIdB stays Null unless a boundary polyline is picked, and
        ' that gates all the work below.
        Dim bAct As Boolean = False
        Dim oIdB As ObjectId = ObjectId.Null
        'Get Data From Registry: String Is Fastest
        Dim sDrwPol As String = RegGetValue("MapWorks", sCfg, "DrwPol", "No")
        ' The four switches are kept as Yes/No strings, flipped in the loop, and written back only
        ' once a boundary is picked and survey points exist.
        Dim sExtSeg As String = RegGetValue("MapWorks", sCfg, "ExtSeg", "Yes")
        Dim sGenRep As String = RegGetValue("MapWorks", sCfg, "GenRep", "No")
        Dim sTrmSeg As String = RegGetValue("MapWorks", sCfg, "TrmSeg", "Yes")
        'Mutable Prompting Loop
        Do While bAct = False
            'Options
            EchoString(ActEdt, $"DS> Extend [{sExtSeg}], Polygons [{sDrwPol}], Report [{sGenRep}], Trim [{sTrmSeg}]", True)
            ' The pick prompt doubles as the options menu: each keyword flips one switch and the
            ' loop repeats, echoing the new state on the next pass.
            Dim pneOpt As New PromptEntityOptions(vbNewLine & "DS> Boundary Polyline: ")
            pneOpt.SetRejectMessage(vbNewLine & "DS> Must be a polyline.")
            ' With exact match True only the lightweight Polyline class itself is accepted.
            pneOpt.AddAllowedClass(GetType(Polyline), True)
            pneOpt.Keywords.Add("Extend")
            pneOpt.Keywords.Add("Polygons")
            pneOpt.Keywords.Add("Report")
            pneOpt.Keywords.Add("Trim")
            ' Statuses other than Keyword, OK and Cancel leave bAct False, so the prompt comes up
            ' again.
            Dim pneRes As PromptEntityResult = ActEdt.GetEntity(pneOpt)
            If pneRes.Status = PromptStatus.Keyword Then
                Select Case pneRes.StringResult
                    Case "Extend"
                        ' IIf returns Object, which is converted back to String on assignment;
                        ' each keyword inverts one switch.
                        sExtSeg = IIf(sExtSeg = "Yes", "No", "Yes")
                    Case "Polygons"
                        sDrwPol = IIf(sDrwPol = "Yes", "No", "Yes")
                    Case "Report"
                        sGenRep = IIf(sGenRep = "Yes", "No", "Yes")
                    Case "Trim"
                        sTrmSeg = IIf(sTrmSeg = "Yes", "No", "Yes")
                End Select
            ElseIf pneRes.Status = PromptStatus.OK Then
                oIdB = pneRes.ObjectId
                bAct = True
            ElseIf pneRes.Status = PromptStatus.Cancel Then
                bAct = True
            End If
        Loop

        ' Cancelling leaves oIdB Null, so the command ends here.
        If oIdB.IsValid Then

            Dim ptLst As List(Of SurveyPoint) = Nothing
            Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                'Get All Valid Points
                ptLst = Points.SelectPoints("")

                tm.Commit()
            End Using
            ' An empty point selection ends the command without saving the switches.
            If ptLst.Count > 0 Then

                'Main Routine
                Dim dPolyArea As Double = 0.0#
                'Containers
                Dim pntLst As New List(Of Point3d)
                Dim oIdLst As New List(Of ObjectId)
                'Update Config
                RegPutValue("MapWorks", sCfg, "DrwPol", sDrwPol)
                RegPutValue("MapWorks", sCfg, "ExtSeg", sExtSeg)
                RegPutValue("MapWorks", sCfg, "GenRep", sGenRep)
                RegPutValue("MapWorks", sCfg, "TrmSeg", sTrmSeg)
                'Containers
                Dim segList As List(Of Segment) = Nothing
                Dim triList As List(Of Triangle) = Nothing
                'Build Bounded Polyline
                Dim ptsLst As List(Of Point3d) = PointList.Locations(ptLst)
                Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                    'Containers
                    Dim btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                    'Start With One Polyline: Polygonize The Curve
                    Dim plyOne As Polyline = oIdB.GetObject(OpenMode.ForRead)
                    'Assign Area Of Polygon
                    dPolyArea = plyOne.Area
                    ' The boundary area is kept for the offset test and the report. Flattened
                    ' gives a curve, disposed at the end of this block, whose points stand in for
                    ' the boundary in every Encloses test below.
                    Using ply2d As Curve = plyOne.Flattened
                        'Get All Points On Bounded Polyline
                        pntLst = ply2d.Points(New PointParms)
                        ' The three edges of every triangle are passed to CheckAdd on segList;
                        ' that edge list is searched again later for edges meeting an outside
                        ' point.
                        triList = Triangulation.Triangulate(ptsLst, False)
                        segList = New List(Of Segment)
                        'Make A List Of Valid Segments, Valid Segments Are Between 2 Adjacent Points In The Triangle
                        For Each tri As Triangle In triList
                            segList.CheckAdd(New Segment(tri.PointA, tri.PointB))
                            segList.CheckAdd(New Segment(tri.PointB, tri.PointC))
                            segList.CheckAdd(New Segment(tri.PointC, tri.PointA))
                        Next

                        'Delaunay Display
                        For Each seg As Segment In segList
                            ' Each triangle edge is shown through DrawLine in colour 8; nothing
                            ' from this loop goes into oIdLst or the database.
                            DrawLine(ActEdt, seg.BegPnt, seg.EndPnt, 8)
                        Next

                        ' Voronoi(4) derives the Voronoi segments from the triangles; a segment
                        ' with EndInd -1 takes the Extend path below.
                        Dim segLst As List(Of Segment) = triList.Voronoi(4)
                        'Unbound Segements Point To Inside Of Polygon, Orient To Outside
                        For Each seg As Segment In segLst
                            ' A segment running from outside to inside is reversed so BegPnt is
                            ' the inside end, because the trim step measures direction from
                            ' BegPnt.
                            If pntLst.Encloses(seg.BegPnt) = False AndAlso pntLst.Encloses(seg.EndPnt) Then seg.Reverse()
                        Next
                        'Trim Back On The Polyline
                        For Each seg As Segment In segLst
                            ' Segments with both ends outside the boundary are dropped; the rest
                            ' become real lines so IntersectWith can run on them.
                            If pntLst.Encloses(seg.BegPnt) OrElse pntLst.Encloses(seg.EndPnt) Then
                                Dim col As New Point3dCollection
                                Dim lnOid As ObjectId = btr.AddLine(seg.BegPnt, seg.EndPnt)
                                Dim lneSeg As Line = lnOid.GetObject(OpenMode.ForWrite)
                                If seg.EndInd = -1 Then
                                    If sExtSeg = "Yes" Then
                                        ' With Extend on, the line (the argument) is extended to
                                        ' meet the boundary polyline, so crossings along its whole
                                        ' infinite length are collected.
                                        plyOne.IntersectWith(lneSeg, Intersect.ExtendArgument, col, IntPtr.Zero, IntPtr.Zero)
                                    End If
                                Else
                                    If sTrmSeg = "Yes" Then
                                        If pntLst.Encloses(seg.BegPnt) And Not pntLst.Encloses(seg.EndPnt) Then
                                            ' With Trim on, only inside-to-outside segments are
                                            ' cut: the line itself is extended against the
                                            ' flattened boundary, so crossings beyond its current
                                            ' end are found as well.
                                            lneSeg.IntersectWith(ply2d, Intersect.ExtendThis, col, IntPtr.Zero, IntPtr.Zero)
                                        End If
                                    End If
                                End If
                                ' With no crossing the line keeps its Voronoi end points; trimmed
                                ' or not, every kept line is recorded in oIdLst so it can be
                                ' erased after tracing.
                                If col.Count > 0 Then
                                    Dim pLst As List(Of Point3d) = SupExtPoint3d.ToList3D(col)
                                    ' Crossings are taken nearest first, and the first one lying
                                    ' in the segment's own direction from BegPnt becomes the new
                                    ' end. Example: BegPnt (0,0), EndPnt (10,0), crossings (-3,0),
                                    ' (4,0), (8,0): (-3,0) lies the other way and is skipped, so
                                    ' the end moves to (4,0).
                                    pLst.SortByDist(seg.BegPnt)
                                    For Each pnt As Point3d In pLst
                                        If GenDouble.FuzzEqual(ExtMath.Azimuth(seg.BegPnt, pnt), ExtMath.Azimuth(seg.BegPnt, seg.EndPnt), 0.00000001) Then
                                            lneSeg.EndPoint = pnt
                                            Exit For
                                        End If
                                    Next
                                End If
                                'Add id To List
                                oIdLst.Add(lneSeg.ObjectId)
                            End If
                        Next

                    End Using
                    tm.Commit()
                End Using

                'We Now Have Our Boundary And Voronoi Segments
                If sDrwPol = "Yes" Then
                    'Instead Of Using Buffer Method (Time Sink), Turn Off Control Points Then Redraw All Voronoi Boundaries
                    Dim oIdPnt As New List(Of ObjectId)
                    'Unfortunately Since We're Using Points To Hold The Data, We Initially Have To Work With Points
                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                        ' Survey points are hidden while boundaries are traced, so only the
                        ' boundary and Voronoi lines surround the seed spots; they are shown again
                        ' afterwards.
                        For Each pnt As SurveyPoint In ptLst
                            Dim oIdC As ObjectId = pnt.ObjectId()
                            Dim sp As Entity = oIdC.GetObject(OpenMode.ForWrite)
                            sp.Visible = False
                        Next
                        tm.Commit()
                    End Using

                    'Find Any Points That Lie Outside Of The Boundary Polyline
                    Dim bUpd As Boolean = False
                    Dim pntOut As New List(Of SurveyPoint)
                    For Each pnt As SurveyPoint In ptLst
                        ' Points outside the boundary have no seed inside it; they are kept for
                        ' the offset seeds and for matching cells to points later.
                        If pntLst.Encloses(pnt.Location) = False Then
                            pntOut.Add(pnt)
                            bUpd = True
                        End If
                    Next
                    'Add Offset Polylines
                    Dim pntFLst As New List(Of Point3d)
                    If bUpd Then
                        ' Offset distance of 2 drawing units, with the sign chosen from the
                        ' boundary's winding through Clockwise.
                        Const dOfs As Double = 2
                        Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                            'Project Polylines
                            Dim btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                            Dim ply As Polyline = oIdB.GetObject(OpenMode.ForRead)
                            Dim dOff As Double = IIf(SupExtPoint3d.Clockwise(pntLst), dOfs, dOfs.Inverted)
                            Dim dbcList As DBObjectCollection = ply.GetOffsetCurves(dOff)
                            ' Offset curves are appended only to be read: a Polyline smaller in
                            ' area than the boundary supplies points, spaced by PointParms with
                            ' the offset distance, as extra seeds. Every offset curve is erased
                            ' before commit, and if several qualify the last one's points are
                            ' kept.
                            For Each obj As DBObject In dbcList
                                btr.AppendEntity(obj)
                                tm.AddNewlyCreatedDBObject(obj, True)
                                Dim oIdA As ObjectId = obj.ObjectId
                                Dim plyE As Entity = oIdA.GetObject(OpenMode.ForWrite)
                                If TypeOf plyE Is Polyline Then
                                    'Check If Area = Less Than Entire Polyline's Here
                                    Dim pOffLy As Polyline = plyE
                                    If pOffLy.Area < dPolyArea Then
                                        pntFLst = pOffLy.Points(New PointParms(dOfs))
                                    End If
                                End If
                                plyE.Erase()
                            Next

                            tm.Commit()
                        End Using
                    End If

                    'Zoom To Boundary Extents
                    Dim ex3 As Extents3d = pntLst.Extents()
                    ' Zooms to the boundary with a 0.05 margin factor before tracing, since
                    ' TraceBoundary works from the geometry in the current view; ZoomPrevious
                    ' restores the view afterwards.
                    ZoomWindow(ActEdt, ex3.MinPoint, ex3.MaxPoint, 0.05F)

                    'Easier To Query Instead Of Change
                    Dim oCmdEcho As Object = AcApp.GetSystemVariable("CMDECHO")
                    ' CMDECHO and NOMUTT are read first and restored in the Finally block, so
                    ' command echo and messages stay suppressed only while tracing.
                    Dim oNoMutt As Object = AcApp.GetSystemVariable("NOMUTT")
                    AcApp.SetSystemVariable("CMDECHO", 0)
                    AcApp.SetSystemVariable("NOMUTT", 1)
                    Try

                    'Build Point List
                    Dim pLst As New List(Of Point3d)
                    ' Seeds are all survey point locations, plus the inner offset points when some
                    ' points lie outside the boundary.
                    pLst.AddRange(ptsLst.ToArray)
                    pLst.AddRange(pntFLst.ToArray)

                    'You're Now Ready For Boundaries
                    Dim bix As Date = Now()
                    Dim ext3DLst As New List(Of Extents3d)
                    'Start = Old School, Query Start
                    EchoString(ActEdt, "DS> Determining Polyline Areas ... ", False)
                    GenSystem.DoEvents()
                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                        For Each pnt As Point3d In pLst
                            ' TraceBoundary with island detection off returns the closed boundary
                            ' around each seed as regions or polylines, none of them yet in the
                            ' database.
                            Dim oDBc As DBObjectCollection = ActEdt.TraceBoundary(pnt, False)
                            For Each oObj As DBObject In oDBc
                                If TypeOf oObj Is Region Then
                                    Dim regObj As Region = oObj
                                    ' A region result is converted to polylines and then disposed;
                                    ' only its polylines can be appended.
                                    Dim oDBk As DBObjectCollection = SupExtRegion.ToPolylines(regObj)
                                    For Each poly As Polyline In oDBk
                                        ' Cells are deduplicated by exactly equal
                                        ' GeometricExtents, because neighbouring seeds, the offset
                                        ' points in particular, can trace the same cell;
                                        ' duplicates are disposed and never appended.
                                        If ext3DLst.Contains(poly.GeometricExtents) = False Then
                                            btr.AppendEntity(poly)
                                            tm.AddNewlyCreatedDBObject(poly, True)
                                            ext3DLst.Add(poly.GeometricExtents)
                                            oIdPnt.Add(poly.ObjectId)
                                        Else
                                            poly.Dispose()
                                        End If
                                    Next
                                    regObj.Dispose()
                                ElseIf TypeOf oObj Is Polyline Then
                                    Dim poly As Polyline = oObj
                                    If ext3DLst.Contains(poly.GeometricExtents) = False Then
                                        btr.AppendEntity(poly)
                                        tm.AddNewlyCreatedDBObject(poly, True)
                                        ext3DLst.Add(poly.GeometricExtents)
                                        oIdPnt.Add(poly.ObjectId)
                                    Else
                                        poly.Dispose()
                                    End If
                                End If
                            Next
                        Next

                        tm.Commit()
                    End Using
                    'End Old School
                    EchoString(ActEdt, "DS> Determining Polyline Areas ... " & Now.Subtract(bix).TotalSeconds.ToString("0.0000 Seconds"), True)
                    GenSystem.DoEvents()

                    'Reset
                    ActEdt.ZoomPrevious()
                    Finally
                    AcApp.SetSystemVariable("NOMUTT", oNoMutt)
                    AcApp.SetSystemVariable("CMDECHO", oCmdEcho)
                    End Try

                    'Turn On Control Points
                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                        ' Points are made visible again and the Voronoi lines erased in one
                        ' transaction, leaving only the traced cells in model space.
                        For Each pnt As SurveyPoint In ptLst
                            Dim oIdC As ObjectId = pnt.ObjectId()
                            Dim sp As Entity = oIdC.GetObject(OpenMode.ForWrite)
                            sp.Visible = True
                        Next

                        'Erase Voronoi Segments
                        ObjectErase(ActDbs, oIdLst)
                        tm.Commit()
                    End Using

                    'Add To XData On New Polylines ObjectId, Name, Number, Location, Description & ExtDict
                    Dim oIdPly As New List(Of ObjectId)
                    ' Each traced cell is paired with a survey point and tagged with that point's
                    ' data under DSMW_XDATA; oIdPly keeps only the cells that found a point.
                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction

                        'Populate XData With The Points
                        For Each oId As ObjectId In oIdPnt

                            Dim pntV As SurveyPoint = Nothing
                            Dim ply As Polyline = oId.GetObject(OpenMode.ForWrite)
                            Dim pLs As List(Of Point3d) = ply.Points(New PointParms)

                            'Locate Surveypoint Inside
                            For Each pntI As SurveyPoint In ptLst
                                ' The first survey point whose location lies inside the cell's
                                ' vertices claims the cell.
                                If pLs.Encloses(pntI.Location) Then
                                    pntV = pntI : Exit For
                                End If
                            Next

                            'Else Floater Inside, Need To Find Closest Point
                            If pntV Is Nothing Then
                                ' A cell with no point inside belongs to a point outside the
                                ' boundary. That point's triangle edges are turned to start at it;
                                ' a cell edge crossing one of them exactly at its midpoint marks
                                ' the cell, since the Voronoi edge between two points lies on
                                ' their perpendicular bisector.
                                For Each pntI As SurveyPoint In pntOut
                                    Dim SpLs2 As New List(Of Segment)
                                    'Gather All Lines Connected To Point
                                    For Each oSeg As Segment In segList
                                        If oSeg.BegPnt.FuzzEquals(pntI.Location, True) Then
                                            SpLs2.Add(oSeg)
                                        ElseIf oSeg.EndPnt.FuzzEquals(pntI.Location, True) Then
                                            SpLs2.Add(oSeg.Reversed)
                                        End If
                                    Next
                                    'Look For Perfect Intersect With Half Way Point
                                    Dim pAnt As Point3d = Nothing
                                    Dim bFound As Boolean = False
                                    For Each oSeg As Segment In SpLs2
                                        For a As Integer = 0 To pLs.Count - 2
                                            ' Only a return above zero from PntIntDirDir is
                                            ' treated as a crossing, with the crossing point
                                            ' written to pAnt.
                                            If ExtMath.PntIntDirDir(oSeg.BegPnt, oSeg.EndPnt, pLs.Item(a), pLs.Item(a + 1), pAnt) > 0 Then
                                                'Test Against Ending Half Way Point
                                                If pAnt.FuzzEquals(oSeg.BegPnt.HalfWayTo(oSeg.EndPnt), True) Then
                                                    pntV = pntI : bFound = True : Exit For
                                                End If
                                            End If
                                        Next
                                        If bFound = True Then Exit For
                                    Next
                                    If pntV IsNot Nothing Then
                                        Exit For
                                    End If
                                Next
                            End If
                            If pntV IsNot Nothing Then
                                'Place Info At The Point
                                Dim dExt As New Dictionary(Of String, String)
                                ' Keys stored: ObjectId, PointNum, Location at two decimals,
                                ' Describe, then every Extended pair; Dictionary.Add throws if an
                                ' Extended key repeats one of these.
                                dExt.Add("ObjectId", pntV.ObjectId.AsString)
                                dExt.Add("PointNum", pntV.Point)
                                dExt.Add("Location", pntV.Location.ToStringXYZ("0.00"))
                                'Description
                                dExt.Add("Describe", pntV.RawDescription)
                                'Additional
                                For Each kvp As KeyValuePair(Of String, String) In pntV.Extended
                                    dExt.Add(kvp.Key, kvp.Value)
                                Next
                                ply.SetExtended(dExt, "DSMW_XDATA")
                                ' A matched outside point is removed from pntOut, so it cannot
                                ' claim a second cell.
                                oIdPly.Add(oId)
                                'Remove Point From Outside Point List
                                If pntOut.Contains(pntV) Then pntOut.Remove(pntV)
                            End If
                        Next

                        tm.Commit()
                    End Using

                    'Lastly, Create The Report
                    If sGenRep = "Yes" Then
                        ' Running sum of the cell areas for the totals row.
                        Dim dPolyAreas As Double = 0.0#
                        Using dgv As New DataGridView
                            With dgv
                                .AllowUserToAddRows = False
                                .RowHeadersVisible = False
                                .Columns.Add("COL000", "Point")
                                .Columns.Add("COL001", "Area")
                                .Columns.Add("COL002", "Percent")
                                .Columns.Add("COL003", "Description")
                                .Columns("COL000").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                ' Columns 1 and 2, Area and Percent, show three decimals and are
                                ' right-aligned, as is the Point column.
                                For i As Integer = 1 To 2
                                    .Columns(i).DefaultCellStyle.Format = "N3"
                                    .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                Next
                                .Tag = "Thiessen Polygons Report"
                            End With
                            Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                                For Each oId As ObjectId In oIdPly
                                    Dim plyOne As Polyline = oId.GetObject(OpenMode.ForRead)
                                    Dim dExt As Dictionary(Of String, String) = plyOne.GetExtended("DSMW_XDATA")
                                    Dim nRow As Integer = dgv.Rows.Add
                                    ' Numeric point numbers are stored as integers so sorting puts
                                    ' 2 before 10; other point numbers stay strings.
                                    If IsNumeric(dExt.Item("PointNum")) Then
                                        dgv("COL000", nRow).Value = dExt.Item("PointNum").ToInteger
                                    Else
                                        dgv("COL000", nRow).Value = dExt.Item("PointNum")
                                    End If
                                    dgv("COL001", nRow).Value = plyOne.Area
                                    ' Percent of the boundary area. Example: a cell of 25 inside a
                                    ' boundary of 200 gives 25 / 200 × 100 = 12.5.
                                    dgv("COL002", nRow).Value = (plyOne.Area.DivideBy(dPolyArea)).MultiplyBy(100)
                                    dgv("COL003", nRow).Value = dExt.Item("Describe")
                                    dPolyAreas += plyOne.Area
                                Next
                            End Using
                            ' The sort runs before the totals rows are added, so those three rows
                            ' stay at the bottom.
                            dgv.Sort(dgv.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                            'Add Three More Rows To Note Totals
                            dgv.Rows.Add("", dPolyAreas, "", "Total of Rows")      'Should Equal
                            dgv.Rows.Add("", dPolyArea, "", "Polyline Area")       'To This
                            ' The difference row compares the sum of cell areas with the boundary
                            ' area; missing or overlapping cells show up as a nonzero value.
                            dgv.Rows.Add("", dPolyAreas.Subtract(dPolyArea), "", "Area Difference")   'Should Be Zero 

                            ' PromptOutput presents the grid before the Using block disposes it.
                            PromptOutput(dgv)
                        End Using
                    End If

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Wrap Points Together
    ''' </summary>
    Public Sub WrapPoints()

        ' Gathers points from any selected entities and draws one closed polyline around each
        ' point list returned by ComSupport.WrapPoints, using the throwout value saved from the
        ' last run.
        Const sCfg As String = "DrwWrpPts"
        Dim ptBndLst As List(Of List(Of Point3d))

        'Acquire Any Point Definition
        Dim sfl As New SelectionFilter((New List(Of TypedValue) From {
                                            New TypedValue(DxfCode.Start, "*")
                                            }).ToArray)
        ' The * filter admits every entity type; which entities contribute points is decided by
        ' SupExtEntity.Points.
        Dim sSet As PromptSelectionResult = ActEdt.GetSelection(sfl)
        If sSet.Status = PromptStatus.OK Then

            '1. Prompt To Isolate Points That Will Play
            Dim pdo As New PromptDoubleOptions(vbNewLine & "DS> Throwout Value:")
            ' The throwout value defaults to the last saved value, 10 on first use, and is saved
            ' as soon as it is accepted.
            pdo.DefaultValue = RegGetValue("MapWorks", sCfg, "MaxVal", 10.0#)
            Dim pdr As PromptDoubleResult = ActEdt.GetDouble(pdo)
            If pdr.Status = PromptStatus.OK Then
                'Save Throwout For Next Time
                RegPutValue("MapWorks", sCfg, "MaxVal", pdr.Value)

                '2. Extract Points With Mix Container: We Need All Points As Entities Can Contain Multiple Points
                Dim dix0 As Date = Now()
                EchoString(ActEdt, "DS> Collecting Source Points ... ", False)
                GenSystem.DoEvents()
                Dim ptFLst As New List(Of Point3d)
                'Collect The Points
                Dim oIds As New List(Of ObjectId)(sSet.Value.GetObjectIds)
                Using tm As Transaction = ActDbs.TransactionManager.StartTransaction

                    'Query Points In Given Area: Collect Up Points
                    For Each oId As ObjectId In oIds
                        Dim ent As Entity = oId.GetObject(OpenMode.ForRead)
                        ptFLst.AddRange(SupExtEntity.Points(ent, New PointParms))
                    Next

                    tm.Commit()
                End Using
                EchoString(ActEdt, "DS> Collecting Source Points ... " & Now.Subtract(dix0).TotalSeconds.ToString("0.0000 Seconds"), True)
                GenSystem.DoEvents()

                'Wrap The Points Together
                ptBndLst = ComSupport.WrapPoints(ptFLst, pdr.Value)
                If ptBndLst.Count > 0 Then

                    'Add A Polyline Around Each Set Of Points
                    Dim dix As Date = Now()
                    EchoString(ActEdt, "DS> Generating Boundaries ... ", False)
                    GenSystem.DoEvents()
                    Using tm As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                        ' Each list becomes a closed polyline with straight segments through its
                        ' points in the order given; closing it adds the edge back to the first
                        ' point.
                        For Each pntLs As List(Of Point3d) In ptBndLst
                            Dim plyOne As New Polyline
                            plyOne.SetDatabaseDefaults()
                            For n As Integer = 0 To pntLs.Count - 1
                                plyOne.AddVertexAt(n, SupExtPoint3d.To2D(pntLs.Item(n)), 0, 0, 0)
                            Next
                            plyOne.Closed = True
                            btr.AppendEntity(plyOne)
                            tm.AddNewlyCreatedDBObject(plyOne, True)
                        Next

                        tm.Commit()
                    End Using
                    EchoString(ActEdt, "DS> Generating Boundaries ... " & Now.Subtract(dix).TotalSeconds.ToString("0.0000 Seconds"), True)
                    GenSystem.DoEvents()
                End If
            End If
        End If

    End Sub

End Module
