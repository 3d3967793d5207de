' Utility functions for AutoCAD entities: measuring area, splitting curves, copying, collecting
' outline points, resolving displayed colors and linetypes, and reading or writing elevation,
' hyperlinks, extended data and extension-dictionary records. Most functions work directly on an
' entity the caller has already opened. Area2D and SetExtended use an ongoing transaction through
' ActTrn and the database ActDbs, Break takes the top transaction, and BreakupAll and XdataSet
' start their own. Dispatch is by DXF class name, by exact .NET type name or by TypeOf, so derived
' classes match only in the TypeOf checks. GetExtended reads the key¦value XData that SetExtended
' writes.
Imports Autodesk
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports ACET = Autodesk.AutoCAD.DatabaseServices.TypedValue
Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports System.Collections.Generic
Imports System.Reflection

Public Module SupExtEntity

    ''' <summary>
    ''' DXF names of annotation entities joined by commas, the form that a selection filter's type
    ''' (code 0) entry accepts.
    ''' </summary>
    Public Const AnnFltStr As String = "ATTDEF,DIMENSION,INSERT,LEADER,MULTILEADER,MTEXT,TEXT,TOLERANCE"

#Region "Entity General"
    ''' <summary>
    ''' Returns the plan area for hatches, regions, closed polylines of all three kinds and splines;
    ''' open polylines and every other class return 0. The switch uses the DXF class name taken from
    ''' the ObjectId, so the entity must be database-resident.
    ''' </summary>
    Public Function Area2D(ByVal ChkEnt As Entity) As Double
        Area2D = 0
        Select Case ChkEnt.ObjectId.ObjectClass.Name
            Case "AcDbHatch"
                ' Hatch area is read through a field. A temporary MText in the current space holds
                ' a field expression naming the hatch's Area property, the field is evaluated, and
                ' the resulting text is parsed. This needs ActTrn open and the current space
                ' writable.
                Using Mte As New MText
                    Dim SpcIdn As ObjectId = ActDbs.CurrentSpaceId
                    Dim BtrObj As BlockTableRecord = SpcIdn.GetObject(OpenMode.ForWrite)
                    Dim OidStr As String = ChkEnt.ObjectId.ToString
                    ' ObjectId text comes wrapped in parentheses, e.g. "(1234)", while the _ObjId
                    ' field code wants the bare number "1234".
                    OidStr = OidStr.Replace("(", "") : OidStr = OidStr.Replace(")", "")
                    Mte.Contents = "%<\AcObjProp Object(%<\_ObjId " & OidStr & ">%).Area>%"
                    BtrObj.AppendEntity(Mte)
                    ActTrn.AddNewlyCreatedDBObject(Mte, True)
                    Dim MteDct As ObjectId = Mte.ExtensionDictionary
                    ' The field lives in the MText's extension dictionary under ACAD_FIELD and
                    ' then TEXT. It must be evaluated before Contents shows the computed value.
                    MteDct = DirectCast(MteDct.GetObject(OpenMode.ForRead), DBDictionary).GetAt("ACAD_FIELD")
                    MteDct = DirectCast(MteDct.GetObject(OpenMode.ForRead), DBDictionary).GetAt("TEXT")
                    DirectCast(MteDct.GetObject(OpenMode.ForWrite), Field).Evaluate()
                    ' If evaluation yields non-numeric text, the area stays 0.
                    If IsNumeric(Mte.Contents) Then Area2D = CDbl(Mte.Contents)
                End Using
            Case "AcDbRegion"
                Dim Rgn As Region = ChkEnt
                Area2D = Rgn.Area
            Case "AcDbPolyline"
                Dim PlySel As Polyline = ChkEnt
                If Not PlySel.Closed Then Exit Function
                Area2D = CType(ChkEnt, Curve).Area
            Case "AcDb2dPolyline"
                Dim Ply2d As Polyline2d = ChkEnt
                If Not Ply2d.Closed Then Exit Function
                Area2D = CType(ChkEnt, Curve).Area
            Case "AcDb3dPolyline"
                Dim ply3d As Polyline3d = ChkEnt
                If Not ply3d.Closed Then Exit Function
                Area2D = CType(ChkEnt, Curve).Area
            Case "AcDbSpline"
                Area2D = CType(CType(ChkEnt, Spline), Curve).Area
        End Select
    End Function
    ''' <summary>
    ''' Splits ChkEnt, which must be a Curve, at the points in PntLst and adds the pieces to the
    ''' original's owner block, returning their ids. Each point is first snapped to the nearest
    ''' point on the curve, so points off the curve still break it. An empty PntLst returns an empty
    ''' list. Any exception ends the work silently and returns the ids gathered so far.
    ''' </summary>
    Public Function Break(ByVal ChkEnt As Entity, ByVal PntLst As List(Of Point3d), Optional ByVal DelOrg As Boolean = False) As List(Of ObjectId)
        Break = New List(Of ObjectId)
        If PntLst.Count > 0 Then
            ' Uses the top transaction, so the caller must already have one open; the document is
            ' locked for the edit.
            Dim ActTrn As Transaction = ActDbs.TransactionManager.TopTransaction
            Using Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                Dim BtrObj As BlockTableRecord = ActTrn.GetObject(ChkEnt.BlockId, OpenMode.ForWrite, False, True)
                Try
                    ' The split runs on a clone, so ChkEnt itself is only changed if DelOrg erases
                    ' it.
                    Dim CrvOrg As Curve = ChkEnt.Clone
                    Dim Pc3 As New Point3dCollection
                    For Each OneP3 As Point3d In PntLst
                        Pc3.Add(CrvOrg.GetClosestPointTo(OneP3, False))
                    Next
                    ' For example, a line from (0,0) to (10,0) split at x=4 gives two pieces, 0-4
                    ' and 4-10.
                    Dim DbOc As DBObjectCollection = CrvOrg.GetSplitCurves(Pc3)
                    If DbOc.Count > 0 Then
                        For Each OneEnt As Entity In DbOc
                            ' Each piece takes the original's XData and display properties before
                            ' it is added to the block.
                            If ChkEnt.XData IsNot Nothing Then OneEnt.XData = ChkEnt.XData
                            OneEnt.SetPropertiesFrom(ChkEnt)
                            BtrObj.AppendEntity(OneEnt)
                            ActTrn.AddNewlyCreatedDBObject(OneEnt, True)
                            Break.Add(OneEnt.ObjectId)
                        Next
                        CrvOrg.Dispose()
                        ' The original is erased only when pieces were produced and DelOrg is set.
                        If DelOrg Then ChkEnt.UpgradeOpen() : ChkEnt.Erase()
                    End If
                Catch exs As Exception
                End Try
            End Using
        End If
    End Function
    ''' <summary>
    ''' Flattens lines, arcs and lightweight polylines to Z=0, breaks every resulting curve at all
    ''' mutual intersections and erases exact duplicates, all in one committed transaction.
    ''' Polylines are exploded first, so the result holds their pieces but never the polylines
    ''' themselves. Other entity types in OidLst are left alone and are not returned. Progress is
    ''' echoed to the editor between stages.
    ''' </summary>
    Public Function BreakupAll(ByVal OidLst As List(Of ObjectId), Optional ByVal AllExt As Boolean = False)
        Dim RetLst As New List(Of ObjectId)
        Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim SpcIdn As ObjectId = ActDbs.CurrentSpaceId
            Dim BtrObj As BlockTableRecord = SpcIdn.GetObject(OpenMode.ForWrite)
            EchoString(ActEdt, "DS> Evaluating Objects ... ", False)
            DoEvents()
            For Each OneOid As ObjectId In OidLst
                ' Every id is opened for write, so none may be on a locked layer.
                Dim MoveEnt As Entity = OneOid.GetObject(OpenMode.ForWrite)
                If TypeOf MoveEnt Is Arc Then
                    Dim ArcSel As Arc = MoveEnt
                    ' Moving the center to Z=0 drops the whole arc. The start and end angles are
                    ' then re-derived with AngleMath from the moved center to the arc's own
                    ' endpoints.
                    ArcSel.Center = New Point3d(ArcSel.Center.X, ArcSel.Center.Y, 0)
                    ArcSel.StartAngle = AngleMath(ArcSel.Center, ArcSel.StartPoint)
                    ArcSel.EndAngle = AngleMath(ArcSel.Center, ArcSel.EndPoint)
                    RetLst.Add(OneOid)
                ElseIf TypeOf MoveEnt Is Line Then
                    Dim LinSel As Line = MoveEnt
                    LinSel.StartPoint = New Point3d(LinSel.StartPoint.X, LinSel.StartPoint.Y, 0)
                    LinSel.EndPoint = New Point3d(LinSel.EndPoint.X, LinSel.EndPoint.Y, 0)
                    RetLst.Add(OneOid)
                ElseIf TypeOf MoveEnt Is Polyline Then
                    ' A polyline is flattened by its elevation and exploded into pieces that keep
                    ' its properties. The polyline is erased once it yields pieces.
                    DirectCast(MoveEnt, Polyline).Elevation = 0
                    Dim NewDbo As New DBObjectCollection : MoveEnt.Explode(NewDbo)
                    If NewDbo.Count > 0 Then
                        For Each OneDbo As Entity In NewDbo
                            OneDbo.SetPropertiesFrom(MoveEnt)
                            BtrObj.AppendEntity(OneDbo) : ActTrn.AddNewlyCreatedDBObject(OneDbo, True)
                            RetLst.Add(OneDbo.ObjectId)
                        Next
                        MoveEnt.Erase()
                    End If
                End If
            Next
            EchoString(ActEdt, "DS> Determining Points ... ", False)
            DoEvents()
            Dim DtmLst As New List(Of Point3d)
            Dim DtmPc3 As New Point3dCollection
            ' Intersections are gathered for every ordered pair with both curves extended, so each
            ' pair is tested twice. DtmPc3 is not cleared between pairs, so earlier points are
            ' appended again; the audit stage removes the repeats.
            For Each OneOid As ObjectId In RetLst
                For Each TwoOid As ObjectId In RetLst
                    If Not OneOid.Equals(TwoOid) Then
                        Dim OneCrv As Curve = OneOid.GetObject(OpenMode.ForRead)
                        Dim TwoCrv As Curve = TwoOid.GetObject(OpenMode.ForRead)
                        OneCrv.IntersectWith(TwoCrv, Intersect.ExtendBoth, DtmPc3, IntPtr.Zero, IntPtr.Zero)
                        If DtmPc3.Count > 0 Then
                            For Each OnePnt As Point3d In DtmPc3 : DtmLst.Add(OnePnt) : Next
                        End If
                    End If
                Next
            Next
            EchoString(ActEdt, "DS> Auditing Points ...    ", False)
            DoEvents()
            Dim TmpLst As New List(Of Point3d)
            ' Sorting with Point3dByXY brings equal points together, so the loop can drop repeats
            ' by comparing each point only with the last one kept; e.g. [A, A, B] becomes [A, B].
            DtmLst.Sort(AddressOf SupExtPoint3d.Point3dByXY)
            If DtmLst.Count > 0 Then
                Dim LstPnt As Point3d = DtmLst(0)
                TmpLst.Add(LstPnt)
                For Each OnePnt As Point3d In DtmLst
                    If Not OnePnt.Equals(LstPnt) Then TmpLst.Add(OnePnt) : LstPnt = OnePnt
                Next
            End If
            DtmLst = TmpLst
            ' With a debugger attached, each audited point is also drawn as a DBPoint and
            ' committed with the rest.
            If Debugger.IsAttached Then
                For Each OnePnt As Point3d In DtmLst
                    Using DBPnt As New DBPoint(OnePnt)
                        BtrObj.AppendEntity(DBPnt) : ActTrn.AddNewlyCreatedDBObject(DBPnt, True)
                    End Using
                Next
            End If
            EchoString(ActEdt, "DS> Breaking At Points ... ", False)
            DoEvents()
            Dim AddOid As New List(Of ObjectId)
            Dim ErsOid As New List(Of ObjectId)
            ' A curve is split only at points lying within 0.01 of it that are not its own start
            ' or end. For a line (0,0)-(10,0), the point (4,0.005) lies 0.005 away and is kept,
            ' while (10,0) is an endpoint and is skipped. The kept point is the intersection
            ' itself, not its projection onto the curve.
            For Each OneOid As ObjectId In RetLst
                Dim CrvSel As Curve = OneOid.GetObject(OpenMode.ForWrite)
                Dim BakLst As New List(Of Point3d)
                For Each OnePnt As Point3d In DtmLst
                    Dim TmpPnt As Point3d = CrvSel.GetClosestPointTo(OnePnt, False)
                    If DistanceTo(TmpPnt, OnePnt, False) < 0.01 Then
                        If Not TmpPnt.Equals(CrvSel.StartPoint) AndAlso Not TmpPnt.Equals(CrvSel.EndPoint) Then
                            If Not BakLst.Contains(OnePnt) Then BakLst.Add(OnePnt)
                        End If
                    End If
                Next
                If BakLst.Count > 0 Then
                    ' Arc break points are ordered by curve parameter through a SortedDictionary
                    ' seeded with the two endpoints, and parameters already present are skipped.
                    ' For example, an arc from 0° to 90° broken at 45° gives parameters 0, π/4 and
                    ' π/2, and so two new arcs, 0°-45° and 45°-90°.
                    If TypeOf CrvSel Is Arc Then
                        Dim ArcSel As Arc = CrvSel
                        Dim NewDic As New SortedDictionary(Of Double, Point3d)
                        NewDic.Add(CrvSel.GetParameterAtPoint(CrvSel.StartPoint), CrvSel.StartPoint)
                        NewDic.Add(CrvSel.GetParameterAtPoint(CrvSel.EndPoint), CrvSel.EndPoint)
                        For Each OnePnt As Point3d In BakLst
                            Dim TmpVal As Double = CrvSel.GetParameterAtPoint(OnePnt)
                            If Not NewDic.ContainsKey(TmpVal) Then NewDic.Add(CrvSel.GetParameterAtPoint(OnePnt), OnePnt)
                        Next
                        BakLst.Clear()
                        For Each OneKvp As KeyValuePair(Of Double, Point3d) In NewDic : BakLst.Add(OneKvp.Value) : Next
                        Dim ArcPnt As New Point2d(ArcSel.Center.X, ArcSel.Center.Y)
                        ' Each consecutive pair of ordered points becomes a new arc with the
                        ' original center, radius and properties.
                        For OneInd As Integer = 0 To BakLst.Count - 2
                            Using NewArc As New Arc
                                NewArc.Center = ArcSel.Center
                                NewArc.Radius = ArcSel.Radius
                                NewArc.StartAngle = AngleMath(ArcSel.Center, BakLst(OneInd + 0))
                                NewArc.EndAngle = AngleMath(ArcSel.Center, BakLst(OneInd + 1))
                                NewArc.SetPropertiesFrom(ArcSel)
                                BtrObj.AppendEntity(NewArc) : ActTrn.AddNewlyCreatedDBObject(NewArc, True)
                                AddOid.Add(NewArc.ObjectId)
                            End Using
                        Next
                    ElseIf TypeOf CrvSel Is Line Then
                        ' The line's own endpoints are appended and the list is ordered through
                        ' SortByDist relative to the start point. Consecutive pairs then become
                        ' new lines; breaking (0,0)-(10,0) at x=4 and x=7 gives 0-4, 4-7 and 7-10.
                        BakLst.Add(CrvSel.StartPoint) : BakLst.Add(CrvSel.EndPoint) : SupExtPoint3d.SortByDist(BakLst, CrvSel.StartPoint)
                        For OneInd As Integer = 0 To BakLst.Count - 2
                            Using NewLin As New Line(BakLst(OneInd), BakLst(OneInd + 1))
                                NewLin.SetPropertiesFrom(CrvSel)
                                BtrObj.AppendEntity(NewLin) : ActTrn.AddNewlyCreatedDBObject(NewLin, True)
                                AddOid.Add(NewLin.ObjectId)
                            End Using
                        Next
                    End If
                    ' The split curve is erased and recorded, and RetLst is rewritten after the
                    ' loop, because changing RetLst inside its own For Each would throw.
                    ErsOid.Add(OneOid)
                    CrvSel.Erase()
                End If
            Next
            For Each OneOid As ObjectId In AddOid : RetLst.Add(OneOid) : Next
            For Each OneOid As ObjectId In ErsOid : RetLst.Remove(OneOid) : Next
            EchoString(ActEdt, "DS> Duplicate Checking ... ", False)
            DoEvents()
            Dim ArcLst As New List(Of ObjectId)
            Dim LinLst As New List(Of ObjectId)
            ' Only surviving lines and arcs take part in the duplicate check.
            For Each OneOid As ObjectId In RetLst
                If Not OneOid.IsErased Then
                    Dim TmpEnt As Entity = OneOid.GetObject(OpenMode.ForWrite)
                    If TypeOf TmpEnt Is Arc Then
                        ArcLst.Add(OneOid)
                    ElseIf TypeOf TmpEnt Is Line Then
                        LinLst.Add(OneOid)
                    End If
                End If
            Next
            Dim ErsLst As New List(Of ObjectId)
            For Each OneOid As ObjectId In ArcLst
                For Each TwoOid As ObjectId In ArcLst
                    ' Two arcs are duplicates when their centers, start points and end points are
                    ' all equal. The second arc is marked, and marked ids are left out of later
                    ' comparisons, so one copy of each group survives.
                    If Not OneOid.Equals(TwoOid) AndAlso Not ErsLst.Contains(OneOid) AndAlso Not ErsLst.Contains(TwoOid) Then
                        Dim OneArc As Arc = OneOid.GetObject(OpenMode.ForRead)
                        Dim TwoArc As Arc = TwoOid.GetObject(OpenMode.ForRead)
                        If OneArc.Center.Equals(TwoArc.Center) Then
                            If OneArc.StartPoint.Equals(TwoArc.StartPoint) Then
                                If OneArc.EndPoint.Equals(TwoArc.EndPoint) Then
                                    ErsLst.Add(TwoOid)
                                End If
                            End If
                        End If
                    End If
                Next
            Next
            ' Two lines are duplicates when their endpoints match in the same or the reversed
            ' direction. Continue For skips the reversed test once a match is found.
            For Each OneOid As ObjectId In LinLst
                For Each TwoOid As ObjectId In LinLst
                    If Not OneOid.Equals(TwoOid) AndAlso Not ErsLst.Contains(OneOid) AndAlso Not ErsLst.Contains(TwoOid) Then
                        Dim OneLin As Line = OneOid.GetObject(OpenMode.ForRead)
                        Dim TwoLin As Line = TwoOid.GetObject(OpenMode.ForRead)
                        If OneLin.StartPoint.Equals(TwoLin.StartPoint) Then
                            If OneLin.EndPoint.Equals(TwoLin.EndPoint) Then
                                ErsLst.Add(TwoOid) : Continue For
                            End If
                        End If
                        If OneLin.StartPoint.Equals(TwoLin.EndPoint) Then
                            If OneLin.EndPoint.Equals(TwoLin.StartPoint) Then
                                ErsLst.Add(TwoOid)
                            End If
                        End If
                    End If
                Next
            Next
            ' Marked duplicates are erased and dropped from the result before the commit.
            For Each OneOid As ObjectId In ErsLst
                Dim OneEnt As Entity = OneOid.GetObject(OpenMode.ForWrite) : OneEnt.Erase() : RetLst.Remove(OneOid)
            Next
            ActTrn.Commit()
        End Using
        Return RetLst
    End Function
    ''' <summary>
    ''' Deep-clones ChkEnt into its own owner block and returns the new id, moved by OfsVec unless
    ''' OfsVec is the zero vector. The clone's id is found in the IdMapping by the source id.
    ''' </summary>
    Public Function Copy(ByVal ChkEnt As Entity, ByVal OfsVec As Vector3d) As ObjectId
        Copy = ObjectId.Null
        Using ObjCol As New ObjectIdCollection
            Using IdtMap As New IdMapping
                ObjCol.Add(ChkEnt.ObjectId)
                ChkEnt.Database.DeepCloneObjects(ObjCol, ChkEnt.BlockId, IdtMap, False)
                Dim NewOid As ObjectId = IdtMap.Item(ChkEnt.ObjectId).Value
                ' New Vector3d is the zero vector, so a zero offset leaves the copy in place.
                If Not OfsVec.Equals(New Vector3d) Then
                    Dim NewEnt As Entity = NewOid.GetObject(OpenMode.ForWrite)
                    NewEnt.TransformBy(Matrix3d.Displacement(OfsVec))
                End If
                Copy = NewOid
                Exit Function
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Decides by exact .NET type name. Circles and faces are always closed; multilines, the three
    ''' polyline types and splines report their own flag; every other type, including derived types,
    ''' returns False.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsClosed(ByVal ChkEnt As Entity) As Boolean
        IsClosed = False
        Select Case ChkEnt.GetType.Name
            Case "Circle", "Face" : Return True
            Case "Mline" : Return DirectCast(ChkEnt, Mline).IsClosed
            Case "Polyline" : Return DirectCast(ChkEnt, Polyline).Closed
            Case "Polyline2d" : Return DirectCast(ChkEnt, Polyline2d).Closed
            Case "Polyline3d" : Return DirectCast(ChkEnt, Polyline3d).Closed
            Case "Spline" : Return DirectCast(ChkEnt, Curve).Closed
        End Select
    End Function
    ''' <summary>
    ''' Matches the exact .NET type name against the comma-separated CurveTypes list, so any spacing
    ''' in that list stops a match.
    ''' </summary>
    Public Function IsCurve(ByVal ChkEnt As Entity) As Boolean
        Dim StrLst As New List(Of String)(CurveTypes.Split(","))
        Return StrLst.Contains(ChkEnt.GetType.Name)
    End Function
    ''' <summary>
    ''' Uses a fixed list of exact type names; Arc and Circle are not in it.
    ''' </summary>
    Public Function IsLinear(ByVal ChkEnt As Entity) As Boolean
        Dim StrLst As New List(Of String)
        StrLst.AddRange({"Face", "Line", "Mline", "Polyline", "Polyline2d", "Polyline3d", "Spline"})
        Return StrLst.Contains(ChkEnt.GetType.Name)
    End Function
    ''' <summary>
    ''' Returns the points where two curves actually cross, without extending either one. Non-curves
    ''' give an empty list.
    ''' </summary>
    Public Function IntersectPoints(ByVal PriEnt As Entity, ByVal SecEnt As Entity) As List(Of Point3d)
        IntersectPoints = New List(Of Point3d)
        Dim Nrm As New Vector3d(0, 0, 1)
        Dim Pnt As New Point3d(0, 0, 0)
        Dim Pln As New Plane(Pnt, Nrm)
        ' Lightweight polylines are flattened in place to elevation 0. This changes the entities
        ' themselves and needs them opened through a transaction.
        If TypeOf PriEnt Is Polyline Then
            Dim PlyOne As Polyline = PriEnt : PlyOne.UpgradeOpen() : PlyOne.Elevation = 0
        End If
        If TypeOf SecEnt Is Polyline Then
            Dim PlyOne As Polyline = SecEnt : PlyOne.UpgradeOpen() : PlyOne.Elevation = 0
        End If
        Dim OneCrv As Curve = TryCast(PriEnt, Curve)
        If OneCrv IsNot Nothing Then
            ' Non-planar curves are projected onto the XY plane along Z, so both curves can meet
            ' in 2D.
            If Not OneCrv.IsPlanar Then OneCrv = OneCrv.GetProjectedCurve(Pln, Nrm)
            Dim TwoCrv As Curve = TryCast(SecEnt, Curve)
            If TwoCrv IsNot Nothing Then
                If Not TwoCrv.IsPlanar Then TwoCrv = TwoCrv.GetProjectedCurve(Pln, Nrm)
                Dim Pc3 As New Point3dCollection
                OneCrv.IntersectWith(TwoCrv, Intersect.OnBothOperands, Pc3, IntPtr.Zero, IntPtr.Zero)
                IntersectPoints = ToList3D(Pc3)
                OneCrv.Dispose() : TwoCrv.Dispose()
            End If
        End If
    End Function
    ''' <summary>
    ''' Names the linetype an entity draws with. A value of exactly "BYLAYER" is resolved through
    ''' the layer's linetype record; any other value, including BYBLOCK, is returned as stored.
    ''' </summary>
    Public Function LtypeShown(ByVal ChkEnt As Entity) As String
        LtypeShown = "Continuous"
        If ChkEnt.Linetype = "BYLAYER" Then
            Dim LayTbl As LayerTableRecord = ChkEnt.LayerId.GetObject(OpenMode.ForRead)
            Dim LinTbl As LinetypeTableRecord = LayTbl.LinetypeObjectId.GetObject(OpenMode.ForRead)
            LtypeShown = LinTbl.Name
        Else
            LtypeShown = ChkEnt.Linetype
        End If
    End Function
    ''' <summary>
    ''' Gives the RX class name. When the runtime reports only AcDbObject or AcRxObject, a few .NET
    ''' types are mapped to their DXF class names; any other type then returns that generic name.
    ''' </summary>
    Public Function GetClassName(ByVal ChkEnt As Entity) As String
        GetClassName = ChkEnt.GetRXClass.Name
        If GetClassName = "AcDbObject" Or GetClassName = "AcRxObject" Then
            Select Case ChkEnt.GetType.Name
                Case "Arc" : Return "AcDbArc"
                Case "Polyline" : Return "AcDbPolyline"
                Case "Polyline3d" : Return "AcDb3dPolyline"
                Case "Polyline2d" : Return "AcDb2dPolyline"
                Case "Circle" : Return "AcDbCircle"
                Case "Line" : Return "AcDbLine"
                Case "Mline" : Return "AcDbMline"
                Case "Spline" : Return "AcDbSpline"
            End Select
        End If
    End Function
    ''' <summary>
    ''' True for types that carry several vertices, matched by exact type name.
    ''' </summary>
    Public Function MultiPoint(ByVal ChkEnt As Entity) As Boolean
        MultiPoint = False
        Select Case ChkEnt.GetType.Name
            Case "Mline", "Polyline", "Polyline3d", "Spline", "FeatureLine" : MultiPoint = True
        End Select
    End Function
    ''' <summary>
    ''' Collects characteristic points of an entity, dispatched on GetClassName. PntPrm.TarSeg sets
    ''' the density: 0 gives endpoints, insertion points or the center, a positive value is a target
    ''' spacing, and for arcs a negative value densifies along the arc. Faces, single-loop
    ''' MPolygons, raster images and solids repeat their first point at the end. Unlisted classes
    ''' return an empty list.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Points(ByVal ChkEnt As Entity, Optional ByVal PntPrm As PointParms = Nothing) As List(Of Point3d)
        Points = New List(Of Point3d)
        If PntPrm Is Nothing Then PntPrm = New PointParms
        Dim EntNam As String = SupExtEntity.GetClassName(ChkEnt)
        Select Case EntNam
            Case "AcDbArc"
                Dim ArcSel As Arc = ChkEnt
                If PntPrm.TarSeg = 0 Then
                    Points.Add(ArcSel.StartPoint)
                    Points.Add(ArcSel.EndPoint)
                ElseIf PntPrm.TarSeg > 0 Then
                    Points.Add(ArcSel.StartPoint)
                    ' The arc is cut into CInt(Length / TarSeg) equal pieces. With length 10 and
                    ' TarSeg 3, that gives 3 pieces of 3.333, so points at 3.333, 6.667 and about
                    ' 10 are added before the end point.
                    Dim SegLen As Double = ArcSel.Length / CInt(ArcSel.Length / PntPrm.TarSeg)
                    For SegDst As Double = SegLen To ArcSel.Length Step SegLen
                        Points.Add(ArcSel.GetPointAtDist(SegDst))
                    Next
                    Points.Add(ArcSel.EndPoint)
                Else
                    ' A negative TarSeg rebuilds the arc as a CircularArc3d through its start, mid
                    ' and end points and takes the points from ExtCircularArc.Points with 0.05.
                    Using Arc3d As New CircularArc3d(ArcSel.StartPoint, SupExtArc.MidPoint(ArcSel), ArcSel.EndPoint)
                        Points.Add(Arc3d.StartPoint)
                        Points.AddRange(ExtCircularArc.Points(Arc3d, 0.05).ToArray)
                        Points.Add(Arc3d.EndPoint)
                    End Using
                End If
            Case "AcDbBlockReference"
                Dim BlkSel As BlockReference = ChkEnt
                Points.Add(BlkSel.Position)
            Case "AcDbCircle"
                Dim CirSel As Circle = ChkEnt
                ' A circle gives its center for TarSeg 0. Otherwise it gives points every 12° from
                ' 0° through 360°, 31 in all, so the first and last coincide.
                If PntPrm.TarSeg = 0 Then
                    Points.Add(CirSel.Center)
                Else
                    Dim AngDeg As Double = 0
                    Do
                        Dim NewPnt As Point3d = PntPolar(CirSel.Center, AngDeg, CirSel.Radius, Double.MinValue)
                        Points.Add(NewPnt)
                        AngDeg += 12
                    Loop Until AngDeg > 360
                End If
            Case "AcDbEllipse"
                Dim ElpSel As Ellipse = ChkEnt
                ' An ellipse gives no points for TarSeg 0. A negative TarSeg falls back to steps
                ' of 1/50 of the full length, and a positive TarSeg is the step itself; stepping
                ' starts at distance 0.
                If PntPrm.TarSeg = 0 Then Exit Function
                Dim CrvLen As Double = ElpSel.GetDistanceAtParameter(ElpSel.EndParam)
                Dim SegLen As Double = CrvLen / 50
                If PntPrm.TarSeg > 0 Then SegLen = PntPrm.TarSeg
                For SegDst As Double = 0 To CrvLen Step SegLen
                    Points.Add(ElpSel.GetPointAtDist(SegDst))
                Next
            Case "AcDbFace"
                Dim FacSel As Face = ChkEnt
                ' The four face vertices are added, plus the first again to close the outline.
                For OneVtx As Integer = 0 To 3 : Points.Add(FacSel.GetVertexAt(OneVtx)) : Next
                Points.Add(Points.Item(0))
            Case "AcDbLeader"
                Dim LdrSel As Leader = ChkEnt
                Points.Add(TipPoint(LdrSel))
                Points.Add(BasePoint(LdrSel))
            Case "AcDbLine"
                Dim LinSel As Line = ChkEnt
                If PntPrm.TarSeg = 0 Then
                    Points.Add(LinSel.StartPoint)
                    Points.Add(LinSel.EndPoint)
                Else
                    Points.AddRange(SupExtCurve.Points(LinSel, PntPrm))
                End If
            Case "AcDbMLeader"
                Dim LdrSel As MLeader = ChkEnt
                Points.Add(TipPoint(LdrSel))
                Points.Add(BasePoint(LdrSel))
            Case "AcDbMline"
                Dim MlnSel As Mline = ChkEnt
                ' Multiline vertices are copied into a temporary lightweight polyline with zero
                ' bulge and width, so SupExtCurve.Points can sample it like any polyline.
                Using PlyOne As New Polyline(MlnSel.NumberOfVertices)
                    For OneVtx As Integer = 0 To MlnSel.NumberOfVertices - 1
                        PlyOne.AddVertexAt(OneVtx, SupExtPoint3d.To2D(MlnSel.VertexAt(OneVtx)), 0, 0, 0)
                    Next
                    PlyOne.Closed = MlnSel.IsClosed
                    Points = SupExtCurve.Points(PlyOne, PntPrm)
                End Using
            Case "AcDbMPolygon"
                Dim MplSel As MPolygon = ChkEnt
                ' Only single-loop MPolygons give points; the loop vertices are shifted by the
                ' polygon's offset vector.
                If MplSel.NumMPolygonLoops <> 1 Then Exit Function
                For Each OneBv As BulgeVertex In MplSel.GetMPolygonLoopAt(0)
                    Points.Add(SupExtPoint2d.To3D(OneBv.Vertex.Add(MplSel.OffsetVector)))
                Next
                Points.Add(Points.Item(0))
            Case "AcDbMText"
                Dim MtxSel As MText = ChkEnt
                Points.Add(MtxSel.Location)
            Case "AcDbPoint"
                Dim PntSel As DBPoint = ChkEnt
                Points.Add(PntSel.Position)
            Case "AcDbPolyFaceMesh"
                Dim PfmSel As PolyFaceMesh = ChkEnt
                ' Iterating a polyface mesh yields both vertex and face records; only the vertices
                ' are kept.
                For Each OneVid As ObjectId In PfmSel
                    Dim OneEnt As Entity = OneVid.GetObject(OpenMode.ForRead)
                    If TypeOf OneEnt Is PolyFaceMeshVertex Then
                        Dim PfmVtx As PolyFaceMeshVertex = OneEnt
                        Points.Add(PfmVtx.Position)
                    End If
                Next
            Case "AcDbPolyline"
                Dim PlySel As Curve = ChkEnt
                Points.AddRange(SupExtCurve.Points(PlySel, PntPrm))
            Case "AcDb2dPolyline"
                Dim Ply2d As Polyline2d = ChkEnt
                Points.AddRange(SupExtCurve.Points(Ply2d, PntPrm))
            Case "AcDb3dPolyline"
                Dim ply3d As Polyline3d = ChkEnt
                Points.AddRange(SupExtCurve.Points(ply3d, PntPrm))
            Case "AcDbRasterImage"
                Dim RiSel As RasterImage = ChkEnt
                Points = SupExtRasterRef.Corners(RiSel)
                Points.Add(Points.Item(0))
            ' Solid corners are stored in crossed order, so 0, 1, 3, 2 walks the outline before
            ' closing back at 0.
            Case "AcDbSolid"
                Dim SolSel As Solid = ChkEnt
                Points.Add(SolSel.GetPointAt(0))
                Points.Add(SolSel.GetPointAt(1))
                Points.Add(SolSel.GetPointAt(3))
                Points.Add(SolSel.GetPointAt(2))
                Points.Add(SolSel.GetPointAt(0))
            Case "AcDbSpline"
                Dim SplSel As Spline = ChkEnt
                Points.AddRange(SupExtCurve.Points(SplSel, PntPrm))
            Case "AcDbText"
                Dim TxtSel As DBText = ChkEnt
                Points.Add(TxtSel.Position)
        End Select
    End Function
    ''' <summary>
    ''' Reads every public property by reflection into pairs of name and text, sorted by name.
    ''' Properties whose getter throws, or returns Nothing so that ToString fails, are left out.
    ''' </summary>
    Public Function Properties(ByVal ChkEnt As Entity) As Dictionary(Of String, String)
        Dim PrpDic As New SortedDictionary(Of String, String)
        For Each ActPrp As PropertyInfo In ChkEnt.GetType.GetProperties
            Try
                PrpDic.Add(ActPrp.Name, ActPrp.GetValue(ChkEnt, Nothing).ToString)
            Catch exs As Exception
            End Try
        Next
        ' The sorted entries are copied into a plain Dictionary to match the return type.
        Dim NewDic As New Dictionary(Of String, String)
        For Each OneItm As KeyValuePair(Of String, String) In PrpDic : NewDic.Add(OneItm.Key, OneItm.Value) : Next
        Return NewDic
    End Function
    ''' <summary>
    ''' Lists the entity type's public properties, leaving out those whose names are in ExcLst;
    ''' names are matched exactly.
    ''' </summary>
    Public Function PropertyList(ByVal ChkEnt As Entity, Optional ByVal ExcLst As List(Of String) = Nothing) As List(Of PropertyInfo)
        Dim PrpLst As New List(Of PropertyInfo)(ChkEnt.GetType.GetProperties)
        If ExcLst IsNot Nothing Then
            Dim OneInd As Integer = 0
            Dim IndLst As New List(Of Integer)
            For Each OnePrp As PropertyInfo In PrpLst
                If ExcLst.Contains(OnePrp.Name) Then IndLst.Add(OneInd)
                OneInd += 1
            Next
            ' Indexes are removed from the highest down, so earlier removals don't shift later
            ' ones. Removing index 2 first would make index 5 point at the wrong item.
            IndLst.Reverse()
            For Each OneInd In IndLst : PrpLst.RemoveAt(OneInd) : Next
        End If
        Return PrpLst
    End Function
    ''' <summary>
    ''' For a ByLayer entity (index 256), returns the layer's color as an ACI index, converting a
    ''' true-color layer with LookUpAci. For an entity with its own color, the result stays 256.
    ''' </summary>
    Public Function ColorShown(ByVal ChkEnt As Entity) As Integer
        ColorShown = 256
        If ChkEnt.Color.ColorIndex = 256 Then
            Dim LayTbl As LayerTableRecord = ChkEnt.LayerId.GetObject(OpenMode.ForRead)
            If LayTbl.Color.ColorMethod = ColorMethod.ByAci Then
                ColorShown = LayTbl.Color.ColorIndex
            Else
                ColorShown = EntityColor.LookUpAci(LayTbl.Color.Red, LayTbl.Color.Green, LayTbl.Color.Blue)
            End If
        End If
    End Function
    ''' <summary>
    ''' Resolves the color an entity shows as a System.Drawing.Color. ByLayer takes the layer's
    ''' color, ACI colors go through ACI2System, ByBlock gives Color.Empty, and true colors come
    ''' from the entity itself.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function TrueColor(ByVal ChkEnt As Entity) As System.Drawing.Color
        TrueColor = System.Drawing.Color.White
        If ChkEnt.ColorIndex = 256 Then
            Dim LayTbl As LayerTableRecord = ChkEnt.LayerId.GetObject(OpenMode.ForRead)
            TrueColor = LayTbl.Color.ColorValue
            ' Alpha is applied only when the entity's transparency is by alpha, and in the ByLayer
            ' case the layer's alpha is used. If FromArgb rejects the value, the color falls back
            ' to a fully opaque 255.
            If ChkEnt.Transparency.IsByAlpha Then
                Try
                    TrueColor = System.Drawing.Color.FromArgb(LayTbl.Transparency.Alpha, TrueColor.R, TrueColor.G, TrueColor.B)
                Catch exs As Exception
                    TrueColor = System.Drawing.Color.FromArgb(255, TrueColor.R, TrueColor.G, TrueColor.B)
                End Try
            End If
        ElseIf ChkEnt.Color.ColorMethod = ColorMethod.ByAci Then
            TrueColor = SupExtColor.ACI2System(ChkEnt.ColorIndex)
        ElseIf ChkEnt.Color.ColorMethod = ColorMethod.ByBlock Then
            TrueColor = System.Drawing.Color.Empty
        Else
            TrueColor = ChkEnt.Color.ColorValue
            If ChkEnt.Transparency.IsByAlpha Then
                Try
                    TrueColor = System.Drawing.Color.FromArgb(ChkEnt.Transparency.Alpha, TrueColor.R, TrueColor.G, TrueColor.B)
                Catch exs As Exception
                    TrueColor = System.Drawing.Color.FromArgb(255, TrueColor.R, TrueColor.G, TrueColor.B)
                End Try
            End If
        End If
    End Function
#End Region
#Region "Entity Elevation"
    ''' <summary>
    ''' Hatches and lightweight polylines report their Elevation property. Other entities report the
    ''' Z of their extents center only when those extents have no depth, and 0 otherwise.
    ''' </summary>
    Public Function GetElevation(ByVal PrcEnt As Entity) As Double
        GetElevation = 0
        If TypeOf PrcEnt Is Hatch Then
            GetElevation = DirectCast(PrcEnt, Hatch).Elevation
        ElseIf TypeOf PrcEnt Is Polyline Then
            GetElevation = DirectCast(PrcEnt, Polyline).Elevation
        ElseIf SupExtExtents3d.Depth(PrcEnt.GeometricExtents) = 0 Then
            GetElevation = SupExtExtents3d.Center(PrcEnt.GeometricExtents).Z
        End If
    End Function
    ''' <summary>
    ''' Mirrors GetElevation. A flat entity without an elevation property is moved by the
    ''' difference, e.g. from Z 5 to 12 by +7; an entity with depth is left unchanged. The entity
    ''' must be open for write.
    ''' </summary>
    Public Sub SetElevation(ByVal PrcEnt As Entity, ByVal NewElv As Double)
        If TypeOf PrcEnt Is Hatch Then
            DirectCast(PrcEnt, Hatch).Elevation = NewElv
        ElseIf TypeOf PrcEnt Is Polyline Then
            DirectCast(PrcEnt, Polyline).Elevation = NewElv
        ElseIf SupExtExtents3d.Depth(PrcEnt.GeometricExtents) = 0 Then
            Dim CurElv As Double = SupExtExtents3d.Center(PrcEnt.GeometricExtents).Z
            Dim OfsVec As New Vector3d(0, 0, NewElv - CurElv)
            PrcEnt.TransformBy(Matrix3d.Displacement(OfsVec))
        End If
    End Sub
#End Region
#Region "Entity Hyperlinks"
    ''' <summary>
    ''' Reads only the first hyperlink. Returns its name when name and description match ignoring
    ''' case, else whichever of description and then name is a well-formed URI, else an empty
    ''' string.
    ''' </summary>
    Public Function GetHyperlink(ByVal ChkEnt As Entity) As String
        GetHyperlink = String.Empty
        If ChkEnt.Hyperlinks.Count > 0 Then
            Dim NewHyp As HyperLink = ChkEnt.Hyperlinks(0)
            If NewHyp.Name.ToUpper.Equals(NewHyp.Description.ToUpper) Then
                GetHyperlink = NewHyp.Name
            ElseIf System.Uri.IsWellFormedUriString(NewHyp.Description, UriKind.RelativeOrAbsolute) Then
                GetHyperlink = NewHyp.Description
            ElseIf System.Uri.IsWellFormedUriString(NewHyp.Name, UriKind.RelativeOrAbsolute) Then
                GetHyperlink = NewHyp.Name
            End If
        End If
    End Function
    ''' <summary>
    ''' Replaces all hyperlinks with one whose name and description are both HypStr, which
    ''' GetHyperlink then reads back through its first branch.
    ''' </summary>
    Public Sub SetHyperlink(ByVal ChkEnt As Entity, ByVal HypStr As String)
        Using NewLnc As HyperLinkCollection = ChkEnt.Hyperlinks
            NewLnc.Clear()
            Using NewHyp As New HyperLink
                NewHyp.Name = HypStr : NewHyp.Description = HypStr
                NewLnc.Add(NewHyp)
            End Using
        End Using
    End Sub
#End Region
#Region "Entity Polyline"
    ''' <summary>
    ''' Turns a line or lightweight polyline into Segment records holding start point, end point
    ''' and, for polylines, the bulge of the start vertex. Other entities give an empty list.
    ''' </summary>
    Public Function Segments(ByVal ChkEnt As Entity) As List(Of Segment)
        Segments = New List(Of Segment)
        If TypeOf ChkEnt Is Autodesk.AutoCAD.DatabaseServices.Line Then
            Dim LinOne As Autodesk.AutoCAD.DatabaseServices.Line = ChkEnt
            Dim NewSeg As New Segment
            NewSeg.BegPnt = LinOne.StartPoint : NewSeg.EndPnt = LinOne.EndPoint
            Segments.Add(NewSeg)
        ElseIf TypeOf ChkEnt Is Autodesk.AutoCAD.DatabaseServices.Polyline Then
            Dim PlyOne As Autodesk.AutoCAD.DatabaseServices.Polyline = ChkEnt
            Dim StrVtx As Integer, EndVtx As Integer
            ' The loop runs to NumberOfVertices-2 for an open polyline and one index further for a
            ' closed one. So 4 vertices give 3 segments when open and 4 when closed, the last
            ' running from vertex 3 back to 0.
            For VtxIdx As Integer = 0 To CInt(IIf(PlyOne.Closed, PlyOne.NumberOfVertices - 1, PlyOne.NumberOfVertices - 2))
                If VtxIdx < PlyOne.NumberOfVertices - 1 Then
                    StrVtx = VtxIdx : EndVtx = VtxIdx + 1
                Else
                    StrVtx = PlyOne.NumberOfVertices - 1 : EndVtx = 0
                End If
                Dim NewSeg As New Segment
                NewSeg.BegPnt = PlyOne.GetPoint3dAt(StrVtx) : NewSeg.EndPnt = PlyOne.GetPoint3dAt(EndVtx)
                NewSeg.BulFac = PlyOne.GetBulgeAt(StrVtx) : Segments.Add(NewSeg)
            Next
        End If
    End Function
    ''' <summary>
    ''' Sets the closed flag for multilines and the three polyline types, matched by exact type
    ''' name; other types are ignored.
    ''' </summary>
    Public Sub SetClosed(ByVal ChkEnt As Entity, ByVal ClsVal As Boolean)
        Select Case ChkEnt.GetType.Name
            Case "Mline" : DirectCast(ChkEnt, Mline).IsClosed = ClsVal
            Case "Polyline" : DirectCast(ChkEnt, Polyline).Closed = ClsVal
            Case "Polyline2d" : DirectCast(ChkEnt, Polyline2d).Closed = ClsVal
            Case "Polyline3d" : DirectCast(ChkEnt, Polyline3d).Closed = ClsVal
        End Select
    End Sub
#End Region
#Region "Entity Selection"
    ''' <summary>
    ''' Limits an entity prompt to dimensions, leaders, multileaders, MText and text with
    ''' exact-match class filtering. SetRejectMessage must already have been called on SelOpt, or
    ''' AddAllowedClass throws.
    ''' </summary>
    Public Sub AddAllowed(ByRef SelOpt As PromptEntityOptions)
        SelOpt.AddAllowedClass(GetType(Dimension), True)
        SelOpt.AddAllowedClass(GetType(Leader), True)
        SelOpt.AddAllowedClass(GetType(MLeader), True)
        SelOpt.AddAllowedClass(GetType(MText), True)
        SelOpt.AddAllowedClass(GetType(DBText), True)
    End Sub
    ''' <summary>
    ''' TypeOf also matches derived classes, so every dimension subtype counts.
    ''' </summary>
    ''' <summary>
    ''' The text an annotation shows (see HasText); MText gives its plain text when PlnTxt is set and
    ''' its formatted contents otherwise. Other entities give an empty string.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetText(ByVal AnnEnt As Entity, ByVal PlnTxt As Boolean) As String
        ' DBText is tested first, so attribute references, which derive from it, also return their
        ' TextString.
        If TypeOf AnnEnt Is DBText Then
            Return DirectCast(AnnEnt, DBText).TextString
        ElseIf TypeOf AnnEnt Is MText Then
            Return If(PlnTxt, DirectCast(AnnEnt, MText).Text, DirectCast(AnnEnt, MText).Contents)
        ElseIf TypeOf AnnEnt Is Dimension Then
            Return DirectCast(AnnEnt, Dimension).DimensionText
        ElseIf TypeOf AnnEnt Is MLeader AndAlso DirectCast(AnnEnt, MLeader).MText IsNot Nothing Then
            Return If(PlnTxt, DirectCast(AnnEnt, MLeader).MText.Text, DirectCast(AnnEnt, MLeader).MText.Contents)
        ElseIf TypeOf AnnEnt Is Leader AndAlso Not DirectCast(AnnEnt, Leader).Annotation.IsNull Then
            ' A Leader yields the text of its annotation object, read recursively; a leader
            ' without an annotation gives an empty string.
            Return GetText(DirectCast(DirectCast(AnnEnt, Leader).Annotation.GetObject(OpenMode.ForRead), Entity), PlnTxt)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Checks only the entity type. It is True even when the text is empty or a leader has no
    ''' annotation, so it can be True where GetText returns an empty string.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function HasText(ByVal AnnEnt As Entity) As Boolean
        If TypeOf AnnEnt Is AttributeReference Then
            Return True
        ElseIf TypeOf AnnEnt Is Dimension Then
            Return True
        ElseIf TypeOf AnnEnt Is Leader Then
            Return True
        ElseIf TypeOf AnnEnt Is MText Then
            Return True
        ElseIf TypeOf AnnEnt Is DBText Then
            Return True
        ElseIf TypeOf AnnEnt Is FeatureControlFrame Then
            Return True
        ElseIf TypeOf AnnEnt Is MLeader Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region
#Region "Entity Update"
    ''' <summary>
    ''' A zero displacement leaves the geometry as it is but still passes the entity through
    ''' TransformBy, so the entity is treated as modified. The entity must be open for write.
    ''' </summary>
    Public Sub Update(ByVal ChkEnt As Entity)
        Dim DspVec As New Vector3d(0, 0, 0)
        ChkEnt.TransformBy(Matrix3d.Displacement(DspVec))
    End Sub
#End Region
#Region "Extended Entity Data"
    ''' <summary>
    ''' Assigning a buffer that holds only the application's 1001 name clears that application's
    ''' XData and leaves other applications' data on the entity.
    ''' </summary>
    Public Sub XdataDelete(ByRef PrcEnt As Entity, ByVal AppNam As String)
        If Not PrcEnt.IsWriteEnabled Then PrcEnt.UpgradeOpen()
        PrcEnt.XData = New ResultBuffer(New ACET(1001, AppNam))
    End Sub
    ''' <summary>
    ''' Copies one application's XData into parallel arrays of type codes and values, with the
    ''' leading 1001 application entry at index 0. Returns False and leaves the arrays untouched
    ''' when the application has no data on the entity.
    ''' </summary>
    Public Function XdataGet(ByVal PrcEnt As Entity, ByVal AppNam As String, ByRef RetTyp As System.Array, ByRef RetDat As System.Array) As Boolean
        If XdataNames(PrcEnt).Contains(AppNam) Then
            Dim ResTmp As System.Array = PrcEnt.GetXDataForApplication(AppNam).AsArray
            If ResTmp.Length > 0 Then
                Dim OneInd As Integer = 0
                Dim TypLst(0 To ResTmp.Length - 1) As Short
                Dim DatLst(0 To ResTmp.Length - 1) As Object
                For Each OneTyp As ACET In ResTmp
                    TypLst(OneInd) = OneTyp.TypeCode : DatLst(OneInd) = OneTyp.Value : OneInd += 1
                Next
                RetTyp = TypLst : RetDat = DatLst : Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Lists every application name on the entity, read from the 1001 entries of its full XData.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function XdataNames(ByRef PrcEnt As Entity) As List(Of String)
        XdataNames = New List(Of String)
        If PrcEnt.XData IsNot Nothing Then
            For Each OneTyp As ACET In PrcEnt.XData
                If OneTyp.TypeCode = 1001 Then XdataNames.Add(OneTyp.Value.ToString)
            Next
        End If
    End Function
    ''' <summary>
    ''' Writes XData from parallel arrays of type codes and values, where AddDat(0) names the
    ''' application and AddTyp(0) is expected to be 1001. The application is first registered in a
    ''' separate transaction, which is committed only when a record is added.
    ''' </summary>
    Public Function XdataSet(ByRef PrcEnt As Entity, ByVal AddTyp As System.Array, ByVal AddDat As System.Array) As Boolean
        XdataSet = False
        Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction : Try
                Using RasTbl As RegAppTable = ActTrn.GetObject(ActDbs.RegAppTableId, OpenMode.ForWrite)
                    If Not RasTbl.Has(AddDat(0).ToString) Then
                        Using RasRec As New RegAppTableRecord
                            RasRec.Name = AddDat(0)
                            RasTbl.Add(RasRec) : ActTrn.AddNewlyCreatedDBObject(RasRec, True) : ActTrn.Commit()
                        End Using
                    End If
                End Using
            Catch exs As Exception : XdataSet = False
            End Try
        End Using
        ' Assigning the buffer replaces the XData of the application it names, so the entity must
        ' be open for write. A failure here returns False; a failure in the registration step
        ' above does not stop this step.
        Try
            Using ResBuf As New ResultBuffer()
                For TypIdx As Integer = 0 To UBound(AddTyp)
                    ResBuf.Add(New ACET(AddTyp(TypIdx), AddDat(TypIdx)))
                Next
                PrcEnt.XData = ResBuf
            End Using
            Return True
        Catch exs As Exception : Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads pairs stored as 1000 strings in the form key¦value under AppNam, as SetExtended writes
    ''' them. Keys compare case-insensitively, and the first occurrence of a key wins.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetExtended(PrcEnt As Entity, Optional AppNam As String = "DSMW_XDATA") As Dictionary(Of String, String)
        Dim XdatDic As New System.Collections.Generic.Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim XdatBuf = PrcEnt.GetXDataForApplication(AppNam)
        If (XdatBuf IsNot Nothing) Then
            Dim ResTmp As System.Array = XdatBuf.AsArray()
            If (ResTmp.Length > 0) Then
                For Each ActTyv As Autodesk.AutoCAD.DatabaseServices.TypedValue In ResTmp
                    If (ActTyv.TypeCode = 1000) Then
                        Dim XdatStr As String = CStr(ActTyv.Value)
                        ' The split is at the first ¦, so a value may contain further ¦
                        ' characters. Entries with no ¦, or with an empty key (¦ at index 0), are
                        ' skipped. For example, "Zone¦R2¦B" gives key Zone and value R2¦B.
                        Dim VbrIdx As Integer = XdatStr.IndexOf("¦")
                        If (VbrIdx > 0) Then
                            Dim KeyStr As String = XdatStr.Substring(0, VbrIdx)
                            Dim ValStr As String = XdatStr.Substring(VbrIdx + 1)
                            If Not XdatDic.ContainsKey(KeyStr) Then XdatDic.Add(KeyStr, ValStr)
                        End If
                    End If
                Next
            End If
        End If
        Return XdatDic
    End Function
    ''' <summary>
    ''' Stores each dictionary entry as a 1000 string key¦value under AppNam, first registering the
    ''' application in ActTrn if needed. An empty dictionary writes nothing and returns False.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function SetExtended(ByRef PrcEnt As Entity, ByVal SetDic As System.Collections.Generic.Dictionary(Of String, String), Optional AppNam As String = "DSMW_XDATA") As Boolean
        SetExtended = False
        If 0 < SetDic.Count Then
            Dim Tbl As RegAppTable = ActDbs.RegAppTableId.GetObject(OpenMode.ForWrite)
            Try
                If Not Tbl.Has(AppNam) Then
                    Using Rec As New RegAppTableRecord
                        Rec.Name = AppNam : Tbl.Add(Rec) : ActTrn.AddNewlyCreatedDBObject(Rec, True)
                    End Using
                End If
            Finally
                If Not Tbl Is Nothing Then CType(Tbl, System.IDisposable).Dispose()
            End Try
            Using XdatResBuf As New ResultBuffer()
                ' The buffer starts with the 1001 application name, so the assignment replaces
                ' only that application's XData. A key that contains ¦ reads back split at its
                ' first ¦.
                XdatResBuf.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(1001, AppNam))
                For Each Itm As KeyValuePair(Of String, String) In SetDic
                    Dim XdatStr As String = Itm.Key & "¦" & Itm.Value
                    XdatResBuf.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(1000, XdatStr))
                Next
                If Not PrcEnt.IsWriteEnabled() Then PrcEnt.UpgradeOpen()
                PrcEnt.XData = XdatResBuf
                SetExtended = True
            End Using
        End If
    End Function
    ''' <summary>
    ''' Returns the data of the Xrecord stored under DicKey in the entity's extension dictionary.
    ''' Returns Nothing when there is no dictionary or no such key.
    ''' </summary>
    Public Function XRecordGet(ByRef PrcEnt As Entity, ByVal DicKey As String) As ResultBuffer
        XRecordGet = Nothing
        Dim ExtDic As ObjectId = PrcEnt.ExtensionDictionary
        If ExtDic.IsValid Then
            Dim ExtRec As DBDictionary = ExtDic.GetObject(OpenMode.ForRead)
            If ExtRec.Contains(DicKey) Then
                Dim RecId As ObjectId = ExtRec.Item(DicKey)
                XRecordGet = DirectCast(RecId.GetObject(OpenMode.ForRead), Xrecord).Data
            End If
        End If
    End Function
    Public Function XRecordSet(ByRef PrcEnt As Entity, ByVal DicKey As String, ByVal ResBuf As ResultBuffer) As Boolean
        XRecordSet = False
        If GenStrings.IsValid(DicKey) Then
            Dim ExtDic As ObjectId = PrcEnt.ExtensionDictionary
            ' The extension dictionary is created on first use, which needs the entity open for
            ' write.
            If ExtDic.IsNull Then PrcEnt.CreateExtensionDictionary() : ExtDic = PrcEnt.ExtensionDictionary
            Dim ExtRec As DBDictionary = ExtDic.GetObject(OpenMode.ForWrite)
            ' An existing entry under DicKey is kept as it is, and the function still returns
            ' True. Only a key that fails IsValid returns False.
            If Not ExtRec.Contains(DicKey) Then
                Dim ActRea As New Xrecord : ActRea.Data = ResBuf : ExtRec.SetAt(DicKey, ActRea)
            End If
            XRecordSet = True
        End If
    End Function
#End Region
#Region "Geometric Extents"
    ''' <summary>
    ''' Unions the geometric extents of every entity in the list; an empty list returns a default
    ''' Extents3d.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Extents(ByVal ChkLst As List(Of Entity)) As Extents3d
        Extents = New Extents3d
        For Each OneEntity As Entity In ChkLst
            Extents.AddExtents(OneEntity.GeometricExtents)
        Next
    End Function
#End Region
End Module
