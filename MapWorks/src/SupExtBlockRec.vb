' Creates drawing entities inside a given block table record (model space, paper space or a block
' definition) and adjusts the entities already in such a record. Most Add methods follow the same
' order: build the entity in memory, apply database defaults, set its geometry, append it to the
' record, then register it with the top transaction of ActDbs or with ActTrn. A transaction must
' therefore already be open, and the record must be open for write. AddStrings turns
' comma-separated text rows into several entity kinds in one pass. The Modify methods walk every
' entity of a record to move, scale, erase or restyle it, using the bounding box from Extents and
' MergeExtents. The world-file AddImage relies on AngleFromX and PntPolarX.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.DatabaseServices.TransactionManager
Imports Autodesk.AutoCAD.EditorInput
Public Module SupExtBlockRec

#Region "Add"

    ''' <summary>
    ''' Builds a flat arc in the XY plane with angles in radians, counted counter-clockwise from the
    ''' X axis. The arc is returned still open in the caller's transaction, so further properties
    ''' can be set before commit.
    ''' </summary>
    Public Function AddArc(ByVal SpcRec As BlockTableRecord, ByVal CenPnt As Point3d,
                      ByVal RadVal As Double, ByVal BegAng As Double, ByVal EndAng As Double) As Arc

        ' TopTransaction is the innermost open transaction of ActDbs and is Nothing when none is
        ' open. In that case the registration below fails, so callers must start a transaction
        ' first.
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim ArcEnt As New Arc

        ArcEnt.SetDatabaseDefaults()
        ArcEnt.Center = CenPnt
        ArcEnt.Radius = RadVal
        ArcEnt.StartAngle = BegAng
        ArcEnt.EndAngle = EndAng
        ' A +Z normal makes the given angles count counter-clockwise in world XY.
        ArcEnt.Normal = Vector3d.ZAxis

        ' AppendEntity gives the arc its ObjectId in the record. AddNewlyCreatedDBObject then ties
        ' it to the transaction, so it is committed or rolled back with that transaction. Both
        ' steps are needed, in this order.
        SpcRec.AppendEntity(ArcEnt)
        TraEd.AddNewlyCreatedDBObject(ArcEnt, True)

        AddArc = ArcEnt

    End Function

    ''' <summary>
    ''' Converts a geometric CircularArc3d into a database Arc and appends it to SpcRec.
    ''' </summary>
    Public Function AddArc(ByVal SpcRec As BlockTableRecord, ByVal CirArc As CircularArc3d) As Arc

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        ' A CircularArc3d measures its start and end angles from its own ReferenceVector, while
        ' Arc measures them from the X axis of its plane. AngFlt is the reference vector's angle
        ' on the arc's plane and is added to both angles to convert. Example: a reference vector
        ' along +Y gives AngFlt = π/2, so a geometric arc from 0 to π/2 becomes an Arc from π/2 to
        ' π.
        Dim AngFlt As Double = CirArc.ReferenceVector.AngleOnPlane(New Plane(CirArc.Center, CirArc.Normal))
        Dim ArcEnt As New Arc(CirArc.Center, CirArc.Normal, CirArc.Radius, CirArc.StartAngle + AngFlt, CirArc.EndAngle + AngFlt)
        Dim CenPnt As Point3d
        Dim BegPnt As Point3d
        Dim EndPnt As Point3d

        ' When IsInverted reports the normal as inverted, the arc is rebuilt under a +Z normal.
        ' The centre and both end points are read first because changing Normal alters which
        ' points the stored angles describe.
        If ArcEnt.Normal.IsInverted Then

            CenPnt = ArcEnt.Center
            BegPnt = ArcEnt.StartPoint
            EndPnt = ArcEnt.EndPoint

            ArcEnt.Normal = New Vector3d(0.0, 0.0, 1.0)
            ' The ends are swapped: with a downward normal the old arc ran clockwise as seen from
            ' +Z. A counter-clockwise arc covering the same points must therefore start at EndPnt
            ' and end at BegPnt. Both angles come from the XY projections of the points relative
            ' to the centre.
            ArcEnt.StartAngle = CenPnt.To2D.GetVectorTo(EndPnt.To2D).Angle
            ArcEnt.EndAngle = CenPnt.To2D.GetVectorTo(BegPnt.To2D).Angle

        End If

        ' SetDatabaseDefaults runs after the geometry here; it sets layer, colour and similar
        ' properties, not the computed angles.
        ArcEnt.SetDatabaseDefaults()
        SpcRec.AppendEntity(ArcEnt)
        TraEd.AddNewlyCreatedDBObject(ArcEnt, True)

        AddArc = ArcEnt

    End Function

    ''' <summary>
    ''' Full circle under a +Z normal. Unlike several other Add methods it returns only the
    ''' ObjectId, while the circle stays open in the transaction.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddCircle(ByVal SpcRec As BlockTableRecord, ByVal CenPnt As Point3d,
                          ByVal RadVal As Double) As ObjectId

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim CirEnt As New Circle

        CirEnt.SetDatabaseDefaults()
        CirEnt.Center = CenPnt
        CirEnt.Radius = RadVal
        CirEnt.Normal = New Vector3d(0.0, 0.0, 1.0)
        SpcRec.AppendEntity(CirEnt)
        TraEd.AddNewlyCreatedDBObject(CirEnt, True)

        AddCircle = CirEnt.ObjectId

    End Function

    ''' <summary>
    ''' Aligned dimension between two points. The dimension line passes through BegPnt, so it lies
    ''' on the measured segment itself, and the text sits at the segment's midpoint.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddDimAli(ByVal SpcRec As BlockTableRecord, ByVal BegPnt As Point3d,
                         ByVal EndPnt As Point3d, Optional ByVal ConStr As String = "") As AlignedDimension

        ' http://www.theswamp.org/index.php?topic=29843.0
        ' http://www.theswamp.org/index.php?topic=30245.0
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim AliEnt As New AlignedDimension

        AliEnt.SetDatabaseDefaults()
        AliEnt.XLine1Point = BegPnt
        AliEnt.XLine2Point = EndPnt
        AliEnt.DimLinePoint = BegPnt
        AliEnt.TextPosition = BegPnt.HalfWayTo(EndPnt)

        ' When IsValid accepts ConStr, it replaces the measured value shown as text.
        If DotNetSupp.GenStrings.IsValid(ConStr) Then AliEnt.DimensionText = ConStr ' Habe ich mal so eingestellt damit ich den Text nicht einzeln eingeben muss

        SpcRec.AppendEntity(AliEnt)
        TraEd.AddNewlyCreatedDBObject(AliEnt, True)
        AliEnt.Dimscale = ActDbs.Dimscale 'Darf nicht vergessen werden wenn man ANNOTATIVE kassiert

        AddDimAli = AliEnt

    End Function

    ''' <summary>
    ''' Ordinate dimension with UsingXAxis False, so it measures along Y. Origin and defining point
    ''' are both BegPnt, so the measured distance is zero and the visible text comes from ConStr.
    ''' The leader runs from BegPnt to EndPnt.
    ''' </summary>
    Public Function AddDimOrd(ByVal SpcRec As BlockTableRecord, ByVal BegPnt As Point3d,
                         ByVal EndPnt As Point3d, ByVal ConStr As String) As OrdinateDimension

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim OrdEnt As New OrdinateDimension

        OrdEnt.SetDatabaseDefaults()

        OrdEnt.UsingXAxis = False
        OrdEnt.Origin = BegPnt
        OrdEnt.DefiningPoint = BegPnt
        OrdEnt.LeaderEndPoint = EndPnt
        OrdEnt.DimensionText = ConStr

        SpcRec.AppendEntity(OrdEnt)
        TraEd.AddNewlyCreatedDBObject(OrdEnt, True)
        OrdEnt.Dimscale = ActDbs.Dimscale

        AddDimOrd = OrdEnt

    End Function

    ''' <summary>
    ''' Ellipse in a plane with a +Z normal. MajAxi gives both the direction and the half-length of
    ''' the major axis, and AspRat is the ratio of minor to major length. Example: AspRat 0.5 with a
    ''' major vector of length 10 gives a minor half-axis of 5. The ratio must be above 0 and not
    ''' over 1.
    ''' </summary>
    Public Function AddEllipse(ByVal SpcRec As BlockTableRecord, ByVal CenPnt As Point3d,
                           ByVal MajAxi As Vector3d, ByVal AspRat As Double) As Ellipse

        Dim NorVec As New Vector3d(0.0, 0.0, 1.0)
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim EllEnt As New Ellipse(CenPnt, NorVec, MajAxi, AspRat, 0.0, 0.0)

        EllEnt.SetDatabaseDefaults()
        SpcRec.AppendEntity(EllEnt)
        TraEd.AddNewlyCreatedDBObject(EllEnt, True)

        AddEllipse = EllEnt

    End Function

    ''' <summary>
    ''' 3D face from four corners, taken in the given order. Passing the same point as P3 and P4
    ''' gives a triangle.
    ''' </summary>
    Public Function AddFace(ByVal SpcRec As BlockTableRecord, ByVal P1 As Point3d,
                            ByVal P2 As Point3d, ByVal P3 As Point3d, ByVal P4 As Point3d) As Face

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim FacEnt As New Face

        FacEnt.SetDatabaseDefaults()
        FacEnt.SetVertexAt(0, P1)
        FacEnt.SetVertexAt(1, P2)
        FacEnt.SetVertexAt(2, P3)
        FacEnt.SetVertexAt(3, P4)
        SpcRec.AppendEntity(FacEnt)
        TraEd.AddNewlyCreatedDBObject(FacEnt, True)

        AddFace = FacEnt

    End Function

    ''' <summary>
    ''' Hatches the area bounded by the single curve SngOid with a predefined pattern and returns
    ''' the hatch's id. UseScl is applied only to non-SOLID patterns and only when it is above zero,
    ''' so 0 keeps the pattern's default scale.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddHatch(ByVal SpcRec As BlockTableRecord, ByVal SngOid As ObjectId,
        ByVal UsePat As String, ByVal UseScl As Double, Optional ByVal AssHat As Boolean = True) As ObjectId
        ' Das Problem bei "AddHatch" ist dass wenn man ein Polyline clont oder kopiert, dann
        ' muss man das Feld "AssHat" wieder auswechseln. Ansonsten kommt ein Fehler.

        AddHatch = ObjectId.Null

        ' An erased boundary skips all the work, and the Null id set above is returned.
        If Not SngOid.IsErased Then

            Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
            Dim HatEnt As New Hatch

            HatEnt.SetDatabaseDefaults()
            HatEnt.Normal = New Vector3d(0.0, 0.0, 1.0)

            HatEnt.SetHatchPattern(HatchPatternType.PreDefined, UsePat)
            If UsePat <> "SOLID" AndAlso UseScl > 0 Then HatEnt.PatternScale = UseScl
            ' vvv Wenn der letzte Parameter von HatAdd "Polar" oder "Xyz" gewesen ist also bei Winkel 0 und Skalierung 1
            '     kann man die Winkelskalierung jetzt verändern. Muss nach dem "SetHatchPattern" stehen und ist sonst
            '     nur Kosmetik, da die Schraffur auf der Zeichnung sonst nicht sichtbar ist

            HatEnt.SetHatchPattern(HatchPatternType.PreDefined, UsePat)
            ' The hatch is appended and registered before Associative, AppendLoop and
            ' EvaluateHatch are used. Associativity links the hatch to the boundary object, and
            ' that needs the hatch to be in the database.
            SpcRec.AppendEntity(HatEnt)
            TraEd.AddNewlyCreatedDBObject(HatEnt, True)

            HatEnt.Associative = AssHat

            ' The loop is built from the boundary's id alone. With Associative True, the hatch
            ' follows later edits of that curve.
            Dim CurOls As New ObjectIdCollection({SngOid})

            HatEnt.AppendLoop(HatchLoopTypes.Default, CurOls)
            ' EvaluateHatch(True) computes the fill for the newly added loop.
            HatEnt.EvaluateHatch(True)

            AddHatch = HatEnt.ObjectId
        End If

    End Function

    ''' <summary>
    ''' Hatches a polygon given as points. A closed lightweight polyline is drawn through their X
    ''' and Y values (Z is dropped) and used as the only boundary. Afterwards it is erased, unless
    ''' RetPln is True; then it stays and the hatch remains associative to it.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddHatch(ByVal SpcRec As BlockTableRecord,
            ByVal PntLst As List(Of Point3d), ByVal UsePat As String, ByVal UseScl As Double, ByVal UseAng As Double,
            ByVal UseDbl As Boolean, Optional ByVal RetPln As Boolean = False) As Hatch

        ' Quelle: http://www.theswamp.org/index.php?topic=45080.0
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim PlnEnt As New Polyline(PntLst.Count)
        Dim HatEnt As Hatch

        PlnEnt.SetDatabaseDefaults()
        For X1 As Integer = 0 To PntLst.Count - 1
            ' Each point becomes a straight vertex. Closed then adds the segment from the last
            ' point back to the first, so the list need not repeat its first point.
            PlnEnt.AddVertexAt(X1, New Point2d(PntLst(X1).X, PntLst(X1).Y), 0.0, 0.0, 0.0)
        Next
        PlnEnt.Closed = True
        SpcRec.AppendEntity(PlnEnt)
        TraEd.AddNewlyCreatedDBObject(PlnEnt, True)

        HatEnt = New Hatch

        HatEnt.SetDatabaseDefaults()

        HatEnt.SetHatchPattern(HatchPatternType.PreDefined, UsePat)
        ' UseAng is given in degrees and converted; for example, 45 becomes π/4. Like the scale,
        ' it is applied only to non-SOLID patterns and only when above zero, so a zero or negative
        ' angle keeps the pattern's own angle.
        If UsePat <> "SOLID" AndAlso UseAng > 0 Then HatEnt.PatternAngle = DotNetSupp.GenDouble.ToRadians(UseAng)
        HatEnt.PatternDouble = UseDbl
        If UsePat <> "SOLID" AndAlso UseScl > 0 Then HatEnt.PatternScale = UseScl

        ' The pattern is set a second time after the angle, double and scale settings, in the same
        ' order the first overload's note requires.
        HatEnt.SetHatchPattern(HatchPatternType.PreDefined, UsePat)

        SpcRec.AppendEntity(HatEnt)
        TraEd.AddNewlyCreatedDBObject(HatEnt, True)

        ' Associativity follows RetPln, because a boundary that is erased below cannot stay
        ' linked.
        HatEnt.Associative = RetPln
        HatEnt.AppendLoop(HatchLoopTypes.Default, PlnEnt.ObjectId.ToCollection)

        ' Any exception from EvaluateHatch is discarded, so the hatch is returned even when its
        ' fill could not be computed.
        Try
            HatEnt.EvaluateHatch(True)
        Catch Ex As System.Exception
        End Try

        ' The boundary is erased only after the loop has been appended and evaluated, since both
        ' steps read the polyline.
        If Not RetPln Then PlnEnt.Erase()

        Return HatEnt

    End Function

    ''' <summary>
    ''' Places a raster image whose U vector spans UseWid along X and whose V vector spans UseHgt
    ''' along Y, starting at InsPnt. The picture is stretched to exactly that rectangle, whatever
    ''' its pixel aspect ratio.
    ''' </summary>
    Public Function AddImage(ByVal BlkRec As BlockTableRecord,
                                 ByVal ImgDef As RasterImageDef, ByVal InsPnt As Point3d,
                                 ByVal UseWid As Double, ByVal UseHgt As Double) As RasterImage

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim ImgEnt As New RasterImage

        ImgEnt.SetDatabaseDefaults(ActDbs)           ' Default settings for the entity (not GDI damn it) Must be set before assigning ImageDefId
        ImgEnt.ImageDefId = ImgDef.ObjectId          ' Attach image object to RasterDef which is in the NOD
        ImgEnt.Orientation = New Autodesk.AutoCAD.Geometry.CoordinateSystem3d(InsPnt, New Vector3d(UseWid, 0, 0), New Vector3d(0, UseHgt, 0))
        BlkRec.AppendEntity(ImgEnt)              ' Add it to the database
        TraEd.AddNewlyCreatedDBObject(ImgEnt, True)
        ImgEnt.AssociateRasterDef(ImgDef)        ' Sets the IsImageVisible and  IsImageClipped properties of the internal object.

        AddImage = ImgEnt

    End Function

    ''' <summary>
    ''' Sizes the image from its own pixel count and resolution, then multiplies the result by
    ''' SclFac.
    ''' </summary>
    Public Function AddImage(ByVal BlkRec As BlockTableRecord,
                                 ByVal ImgDef As RasterImageDef, ByVal InsPnt As Point3d,
                                 ByVal SclFac As Double) As RasterImage

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim ImgEnt As New RasterImage

        ImgEnt.SetDatabaseDefaults(ActDbs)           ' Default settings for the entity (not GDI damn it) Must be set before assigning ImageDefId
        ImgEnt.ImageDefId = ImgDef.ObjectId          ' Attach image object to RasterDef which is in the NOD

        ' Set the units using the resolution, otherwise we get a 1mm = 1px mapping
        Dim XPpMm As Double = If(ImgDef.ResolutionMMPerPixel.X > 0, 25.4 / ImgDef.ResolutionMMPerPixel.X, 96)
        ' 25.4 divided by millimetres per pixel gives pixels per inch. A resolution of zero falls
        ' back to 96, separately on each axis.
        Dim YPpMm As Double = If(ImgDef.ResolutionMMPerPixel.Y > 0, 25.4 / ImgDef.ResolutionMMPerPixel.Y, 96)
        ' Pixel count divided by that figure, times SclFac. Example: 0.254 mm per pixel gives 100,
        ' so a 1000-pixel-wide image with SclFac 1 becomes 10 units wide.
        Dim SizX As Double = ImgDef.Size.X / XPpMm * SclFac
        Dim SizY As Double = ImgDef.Size.Y / YPpMm * SclFac

        ImgEnt.Orientation = New Autodesk.AutoCAD.Geometry.CoordinateSystem3d(InsPnt, New Vector3d(SizX, 0, 0), New Vector3d(0, SizY, 0))
        BlkRec.AppendEntity(ImgEnt)              ' Add it to the database

        TraEd.AddNewlyCreatedDBObject(ImgEnt, True)
        ImgEnt.AssociateRasterDef(ImgDef)        ' Sets the IsImageVisible and  IsImageClipped properties of the internal object.

        AddImage = ImgEnt

    End Function

    ''' <summary>
    ''' Places an image from the six values of a world file, in the order WldLst holds them: X
    ''' scale, two rotation terms, Y scale, then the X and Y of the insertion. The list needs at
    ''' least six entries. Unlike the other overloads, this one takes its transaction from BlkRec's
    ''' own database and turns on image transparency.
    ''' </summary>
    Public Function AddImage(ByVal BlkRec As BlockTableRecord,
                                 ByVal ImgDef As RasterImageDef, ByVal WldLst As List(Of Double)) As RasterImage

        Dim TraEd As Transaction = BlkRec.Database.TransactionManager.TopTransaction
        Dim ScalX As Double = WldLst(0)
        Dim RotTB As Double = WldLst(1)
        Dim RotLR As Double = WldLst(2)
        Dim ScalY As Double = WldLst(3)
        Dim InsX As Double = WldLst(4)
        Dim InsY As Double = WldLst(5)
        Dim ImgEnt As New RasterImage

        ' Preset der Werte aus der Welt-Datei
        ImgEnt.ImageDefId = ImgDef.ObjectId          ' Attach image object to RasterDef which is in the NOD

        ' RotLR and ScalY both change sign, and zero stays zero. A world file stores the Y scale
        ' as negative because its rows run downward, while the image's V vector must point up.
        ' Example: ScalY -0.5 becomes 0.5.
        If RotLR > 0 Then
            RotLR = RotLR * -1
        Else
            RotLR = Math.Abs(RotLR)
        End If

        If ScalY > 0 Then
            ScalY = ScalY * -1
        Else
            ScalY = Math.Abs(ScalY)
        End If

        Dim InsPnt As New Point3d(InsX, InsY, 0.0)
        ' U runs along the image width (pixel count times the per-pixel X terms) and V along its
        ' height, so nonzero rotation terms tilt the edges. Example: ScalX 0.5, RotTB 0 and 2000
        ' pixels give U = (1000, 0, 0).
        Dim UVec As New Vector3d(ScalX * ImgDef.Size.X, RotTB * ImgDef.Size.X, 0.0)
        Dim VVec As New Vector3d(RotLR * ImgDef.Size.Y, ScalY * ImgDef.Size.Y, 0.0)

        ImgEnt.Orientation = New CoordinateSystem3d(InsPnt, UVec, VVec)

        ' Corners are read from a first placement at InsPnt, so the final insertion point can be
        ' derived from the resulting edges.
        Dim ImgPnt As List(Of Point3d) = ImgEnt.Corners

        ' Nicht so ganz korekt aber genau genug. Oder vielleicht doch nicht? Bei 45 Grad vielleicht schon?
        Dim NewPnt As New Point3d

        ' Obere Kante
        Dim UseAng As Double = AngleFromX(ImgPnt(2), ImgPnt(1)) ' Winkel von Prompt-Punkt zum Einfüge-Punkt ermitteln
        ' Starting at corner 1, the point moves half the length of the (ScalX, RotTB) vector, in
        ' the direction from corner 2 toward corner 1. Example: ScalX 0.5 and RotTB 0 give a step
        ' of 0.25.
        Dim NewDis As Double = (New Vector2d(ScalX, RotTB).Length) * 0.5
        NewPnt = PntPolarX(ImgPnt(1), UseAng, NewDis)

        ' Rechte Kante
        Dim StrLin As New LineSegment3d(ImgPnt(1), ImgPnt(0))
        Dim RotAng As Double = AngleFromX(ImgPnt(1), ImgPnt(0))
        Dim RotDis As Double = (New Vector2d(ScalY, RotLR).Length) * 0.5

        ' The point then moves toward corner 0 by twice the edge length minus half the length of
        ' the (ScalY, RotLR) vector. Example: an edge of 1000 with ScalY 0.5 gives 2000 - 0.25 =
        ' 1999.75.
        NewPnt = PntPolarX(NewPnt, RotAng, (StrLin.Length * 2) - RotDis)

        ' The final orientation keeps U and V and only replaces the origin with the derived point.
        ImgEnt.Orientation = New Autodesk.AutoCAD.Geometry.CoordinateSystem3d(NewPnt, UVec, VVec)

        ImgEnt.ImageTransparency = True

        BlkRec.AppendEntity(ImgEnt)              ' Add it to the database
        TraEd.AddNewlyCreatedDBObject(ImgEnt, True)
        ImgEnt.AssociateRasterDef(ImgDef)        ' Sets the IsImageVisible and  IsImageClipped properties of the internal object.

        AddImage = ImgEnt

    End Function

    ''' <summary>
    ''' Inserts InsRec into SpcRec at InsPnt with a uniform scale and a rotation in radians. It then
    ''' creates one attribute reference for each attribute definition found in InsRec.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddInsert(ByVal SpcRec As BlockTableRecord,
                            ByVal InsRec As BlockTableRecord, ByVal InsPnt As Point3d,
                            ByVal SclFac As Double, ByVal RotAng As Double,
                            Optional ByVal AttDic As Dictionary(Of String, String) = Nothing) As BlockReference

        ' http://www.theswamp.org/index.php?topic=46250.new#new
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim InsEnt As BlockReference = New BlockReference(InsPnt, InsRec.ObjectId)

        InsEnt.SetDatabaseDefaults()
        InsEnt.Rotation = RotAng
        InsEnt.ColorIndex = 0       ' ByBlock
        InsEnt.ScaleFactors = New Scale3d(SclFac, SclFac, SclFac)
        InsEnt.Normal = Vector3d.ZAxis

        SpcRec.AppendEntity(InsEnt)
        ' The reference must be in the database before attributes can be appended to its
        ' AttributeCollection.
        TraEd.AddNewlyCreatedDBObject(InsEnt, True)

        If InsRec.HasAttributeDefinitions Then

            ' The enumerator walks every entity of the definition. Only AttributeDefinition
            ' objects produce an attribute; all others are read and ignored.
            Using AtbEnu As BlockTableRecordEnumerator = InsRec.GetEnumerator
                While AtbEnu.MoveNext
                    Dim AtdOid As ObjectId = AtbEnu.Current
                    Dim AtdEnt As Entity = TraEd.GetObject(AtdOid, OpenMode.ForRead)
                    If TypeOf AtdEnt Is AttributeDefinition Then
                        Dim AtdDef As AttributeDefinition = AtdEnt
                        Dim AtrRef As New AttributeReference
                        AtrRef.SetDatabaseDefaults(MapWorks.ActDbs)
                        ' SetAttributeFromBlock copies the definition and applies the insert's
                        ' BlockTransform. The attribute therefore lands at this insert's position,
                        ' scale and rotation, not at the definition's own.
                        AtrRef.SetAttributeFromBlock(AtdDef, InsEnt.BlockTransform)
                        ' The lookup uses the tag in upper case, so AttDic keys must be upper case
                        ' to match. A missing key or a Nothing value keeps the definition's
                        ' default text.
                        If AttDic IsNot Nothing AndAlso AttDic.ContainsKey(AtrRef.Tag.ToUpper) AndAlso Not AttDic(AtrRef.Tag.ToUpper) Is Nothing Then AtrRef.TextString = AttDic(AtrRef.Tag.ToUpper)
                        InsEnt.AttributeCollection.AppendAttribute(AtrRef)
                        TraEd.AddNewlyCreatedDBObject(AtrRef, True)
                        ' FieldUpdate is called with the attribute and the insert's id, after both
                        ' are in the database.
                        SupExtAttributeRef.FieldUpdate(AtrRef, InsEnt.ObjectId)
                    End If
                End While
            End Using

        End If

        AddInsert = InsEnt

    End Function

    ''' <summary>
    ''' Two-vertex leader with an arrowhead from BegPnt to EndPnt, scaled by the drawing's Dimscale.
    ''' Only its id is returned.
    ''' </summary>
    Public Function AddLeader(ByVal SpcRec As BlockTableRecord, ByVal BegPnt As Point3d,
                          ByVal EndPnt As Point3d) As ObjectId

        Dim LeaId As ObjectId = ObjectId.Null
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction

        ' The Using block disposes the managed wrapper once the id has been taken. The leader
        ' itself remains in the record under the transaction.
        Using LeaEnt As New Leader

            With LeaEnt

                .SetDatabaseDefaults()
                .Dimscale = ActDbs.Dimscale
                .AppendVertex(BegPnt)
                .AppendVertex(EndPnt)
                .HasArrowHead = True
                SpcRec.AppendEntity(LeaEnt)
                TraEd.AddNewlyCreatedDBObject(LeaEnt, True)
                LeaId = .ObjectId

            End With

        End Using

        AddLeader = LeaId

    End Function

    ''' <summary>
    ''' Creates an MText near EndPnt first, then a leader that carries it as its annotation, so the
    ''' text is bound to the leader.
    ''' </summary>
    Public Function AddLeader(ByVal SpcRec As BlockTableRecord, ByVal BegPnt As Point3d,
                          ByVal EndPnt As Point3d, ByVal ConStr As String) As ObjectId
        ' Anstelle von MLeader auch problemlos ZW und damit WIPEOUT und IMAGE Objekte frei gestellt.
        Dim LeaId As ObjectId = ObjectId.Null
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim MtxId As ObjectId = ObjectId.Null

        Using MtxEnt As New MText

            With MtxEnt

                .SetDatabaseDefaults()

                ' The text attaches on its left side when the leader heads right (EndPnt.X greater
                ' than BegPnt.X) and on its right side otherwise, keeping it off the leader line.
                ' Equal X values count as heading left.
                If EndPnt.X > BegPnt.X Then
                    .Attachment = AttachmentPoint.MiddleLeft
                    .Location = ExtMath.PntPolar(EndPnt, 0.0, .TextHeight * 0.5, Double.MinValue) ' Will nicht so recht
                Else
                    .Attachment = AttachmentPoint.MiddleRight
                    .Location = ExtMath.PntPolar(EndPnt, 270.0, .TextHeight * 0.5, Double.MinValue) ' Tja, keine Ahnung
                End If

                Call SupExtText.SetContents(MtxEnt, ConStr)
                ' A width of 0 turns off word wrapping, so each paragraph runs on one line.
                .Width = 0.0
                SpcRec.AppendEntity(MtxEnt)
                TraEd.AddNewlyCreatedDBObject(MtxEnt, True)
                ' The text id is kept because the leader below links to the text by id.
                MtxId = .ObjectId

            End With

        End Using

        Using LeaEnt As New Leader

            With LeaEnt
                .SetDatabaseDefaults()
                .Dimscale = ActDbs.Dimscale
                .AppendVertex(BegPnt)
                .AppendVertex(EndPnt)
                .HasArrowHead = True
                SpcRec.AppendEntity(LeaEnt)
                TraEd.AddNewlyCreatedDBObject(LeaEnt, True)
                ' Annotation can only be set once the leader is in the database. EvaluateLeader
                ' then recomputes the leader's shape with the text attached.
                .Annotation = MtxId
                .EvaluateLeader()
                LeaId = .ObjectId
            End With

        End Using

        AddLeader = LeaId

    End Function

    ''' <summary>
    ''' Shortcut that builds both points at Z = 0 and passes them to the point overload.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddLine(ByVal SpcRec As BlockTableRecord,
                            ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double) As ObjectId

        Return AddLine(SpcRec, New Point3d(X1, Y1, 0.0), New Point3d(X2, Y2, 0.0))


    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function AddLine(ByVal SpcRec As BlockTableRecord,
                            ByVal BegPnt As Point3d, ByVal EndPnt As Point3d) As ObjectId
        ' http://www.theswamp.org/index.php?topic=29843.0
        Dim LinId As ObjectId = ObjectId.Null
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction

        Using LinEnt As New Line(BegPnt, EndPnt)

            LinEnt.SetDatabaseDefaults()
            SpcRec.AppendEntity(LinEnt)
            TraEd.AddNewlyCreatedDBObject(LinEnt, True)
            LinId = LinEnt.ObjectId

        End Using

        Return LinId

    End Function

    ''' <summary>
    ''' Multileader from BegPnt to EndPnt with optional MText content. Its size follows the
    ''' MLEADERSCALE system variable.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddMleader(ByVal SpcRec As BlockTableRecord,
                           ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal ConStr As String) As ObjectId

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim LeaId As ObjectId = ObjectId.Null
        Dim MleEnt As New MLeader

        MleEnt.SetDatabaseDefaults()
        ' GetSystemVariable returns an Object, which is converted to Double here. The entity is
        ' then scaled by that factor about BegPnt before any leader is added.
        Dim Scl As Double = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("MLEADERSCALE")
        ' https://spiderinnet1.typepad.com/blog/2011/11/controlling-mleaderstyle-annotative-scale.html
        MleEnt.TransformBy(Matrix3d.Scaling(Scl, BegPnt))
        Dim Ind0 As Integer = MleEnt.AddLeader()
        Dim Ind1 As Integer = MleEnt.AddLeaderLine(Ind0)
        Dim Dog As Double = MleEnt.DoglegLength
        Dim Lan As Double = MleEnt.LandingGap

        ' When the leader heads right, the dogleg points along +X and the text attaches as a left
        ' leader; otherwise both are mirrored. Equal X values take the mirrored branch.
        If BegPnt.X < EndPnt.X Then
            MleEnt.SetDogleg(Ind0, Vector3d.XAxis)
            MleEnt.SetTextAttachmentType(TextAttachmentType.AttachmentBottomOfTop, LeaderDirectionType.LeftLeader)
        Else
            MleEnt.SetDogleg(Ind0, Vector3d.XAxis.MultiplyBy(-1.0))
            MleEnt.SetTextAttachmentType(TextAttachmentType.AttachmentBottomOfTop, LeaderDirectionType.RightLeader)
        End If

        ' Only a first and a last vertex are set, giving a straight leader line.
        MleEnt.AddFirstVertex(Ind1, BegPnt)
        MleEnt.AddLastVertex(Ind1, EndPnt)

        With MleEnt
            .DoglegLength *= Scl
            ' Content is set only when IsValid accepts ConStr; otherwise the multileader keeps its
            ' style's default content.
            If DotNetSupp.GenStrings.IsValid(ConStr) Then
                MleEnt.ContentType = Autodesk.AutoCAD.DatabaseServices.ContentType.MTextContent
                Dim Mtx As New MText
                Mtx.SetDatabaseDefaults()
                SupExtText.SetContents(Mtx, ConStr)
                MleEnt.MText = Mtx
                Mtx.Dispose()
            End If
        End With

        ' The multileader is appended only after all geometry and content are in place. Its id is
        ' returned, not the object.
        SpcRec.AppendEntity(MleEnt)
        TraEd.AddNewlyCreatedDBObject(MleEnt, True)

        AddMleader = MleEnt.ObjectId

    End Function

    ''' <summary>
    ''' Multiline through the points, using the drawing's current multiline style, scale and
    ''' justification. A last point equal to the first is removed from the caller's own list and
    ''' becomes the IsClosed flag, so the closing segment is drawn once. Example: A,B,C,A becomes
    ''' A,B,C, closed.
    ''' </summary>
    Public Function AddMline(ByVal SpcRec As BlockTableRecord, ByVal PntLst As List(Of Point3d)) As Mline

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim ClsPln As Boolean = False

        ' Equals compares coordinates exactly. A closing point that differs by any rounding error
        ' stays as a separate vertex, and the figure remains open.
        If PntLst(0).Equals(PntLst(PntLst.Count - 1)) Then
            PntLst.RemoveAt(PntLst.Count - 1)
            ClsPln = True
        End If

        Dim MlnEnt As New Mline

        MlnEnt.SetDatabaseDefaults()
        MlnEnt.Style = ActDbs.CmlstyleID
        MlnEnt.Scale = ActDbs.Cmlscale
        MlnEnt.Normal = Vector3d.ZAxis
        MlnEnt.Justification = ActDbs.Cmljust

        For X1 As Integer = 0 To PntLst.Count - 1
            MlnEnt.AppendSegment(PntLst(X1))
        Next

        MlnEnt.IsClosed = ClsPln
        SpcRec.AppendEntity(MlnEnt)
        TraEd.AddNewlyCreatedDBObject(MlnEnt, True)

        Return MlnEnt

    End Function

    ''' <summary>
    ''' MText at InsPnt. Contents starting with an RTF header go through SetContentsRtf; anything
    ''' else goes through SupExtText.SetContents. The object is returned still open in the
    ''' transaction.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddMtext(ByVal SpcRec As BlockTableRecord,
                            ByVal InsPnt As Point3d, ByVal ConStr As String) As MText

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim MtxEnt As New MText

        MtxEnt.SetDatabaseDefaults()
        MtxEnt.Location = InsPnt

        If ConStr.StartsWith("{\rtf1") Then
            MtxEnt.SetContentsRtf(ConStr)
        Else
            SupExtText.SetContents(MtxEnt, ConStr)
        End If

        SpcRec.AppendEntity(MtxEnt)
        TraEd.AddNewlyCreatedDBObject(MtxEnt, True)

        AddMtext = MtxEnt

    End Function

    ''' <summary>
    ''' RotAng is in radians, and AttPnt decides which point of the text box sits on InsPnt. Only
    ''' the id is returned.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddMtext(ByVal SpcRec As BlockTableRecord, ByVal InsPnt As Point3d,
                             ByVal RotAng As Double, ByVal AttPnt As AttachmentPoint, ByVal ConStr As String) As ObjectId

        Dim MtxId As ObjectId = ObjectId.Null
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction

        Using MtxEnt As New MText

            With MtxEnt
                .SetDatabaseDefaults()
                .Location = InsPnt
                .Rotation = RotAng
                .Attachment = AttPnt
                SupExtText.SetContents(MtxEnt, ConStr)
                SpcRec.AppendEntity(MtxEnt)
                TraEd.AddNewlyCreatedDBObject(MtxEnt, True)
                MtxId = .ObjectId
            End With

        End Using

        AddMtext = MtxId

    End Function

    ''' <summary>
    ''' Unlike most Add methods, it registers the point through ActTrn rather than the top
    ''' transaction of ActDbs.
    ''' </summary>
    Public Function AddPoint(ByVal SpcRec As BlockTableRecord, ByVal InsPnt As Point3d) As ObjectId
        ' https://forums.autodesk.com/t5/net/another-adding-a-point-object/m-p/9659308
        ' https://forums.autodesk.com/t5/net/another-adding-a-point-object/m-p/9660399#M46138
        Dim NorVec As New Vector3d(0.0, 0.0, 1.0)
        Dim PntEnt As New DBPoint(InsPnt)

        PntEnt.SetDatabaseDefaults()
        SpcRec.AppendEntity(PntEnt)

        ActTrn.AddNewlyCreatedDBObject(PntEnt, True)

        Return PntEnt.ObjectId

    End Function

    ''' <summary>
    ''' Two-point polyline. When both Z values match, it builds a lightweight Polyline at that
    ''' elevation with ConstantWidth PlnWid. Otherwise it builds a 3D polyline, where PlnWid is not
    ''' used. Callers receive an Entity and must test its type.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddPolyline(ByVal SpcRec As BlockTableRecord,
                              ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, Optional ByVal PlnWid As Double = 0.0) As Entity

        ' http://www.theswamp.org/index.php?topic=32217.0
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim PlyEnt As Entity

        ' The Z values must match exactly; 1.0 and 1.0000001 already lead to the 3D branch.
        If BegPnt.Z.Equals(EndPnt.Z) Then

            Dim Pln2d As New Polyline(2)

            Pln2d.SetDatabaseDefaults()
            Pln2d.AddVertexAt(0, BegPnt.To2D, 0.0, 0.0, 0.0)
            Pln2d.AddVertexAt(1, EndPnt.To2D, 0.0, 0.0, 0.0)
            Pln2d.ConstantWidth = PlnWid
            Pln2d.Elevation = BegPnt.Z
            ' Plinegen True runs linetype patterns continuously across vertices instead of
            ' restarting them at each vertex.
            Pln2d.Plinegen = True
            SpcRec.AppendEntity(Pln2d)
            TraEd.AddNewlyCreatedDBObject(Pln2d, True)
            PlyEnt = Pln2d

        Else

            Dim PntLst As New List(Of Point3d)

            PntLst.Add(BegPnt)
            PntLst.Add(EndPnt)

            Dim Pln3d As New Polyline3d(Poly3dType.SimplePoly, PntLst.ToCollection, False)

            Pln3d.SetDatabaseDefaults()
            SpcRec.AppendEntity(Pln3d)
            TraEd.AddNewlyCreatedDBObject(Pln3d, True)
            PlyEnt = Pln3d

        End If

        AddPolyline = PlyEnt

    End Function

    ''' <summary>
    ''' Same split as the two-point version, for any number of points. Flat lists become a
    ''' lightweight Polyline with optional bulges; all others become a 3D polyline. A repeated first
    ''' point at the end is removed from the caller's list and becomes the closed flag.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddPolyline(ByVal SpcRec As BlockTableRecord, ByVal PntLst As List(Of Point3d),
                                Optional ByVal BulLst As List(Of Double) = Nothing) As Entity
        ' The Polyline3D is actually at 0,0,0 but its points are at the correct location. You can verify
        ' showing the Plan after a break operation: https://forums.autodesk.com/t5/net/setting-elevation-of-a-3d-polyline/m-p/3673131
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim ClsPln As Boolean = False
        Dim PlyEnt As Entity

        ' LWPOLYLINE hat keine Höhe deswegen Prüfung aller Z-Werte

        If PntLst(0).Equals(PntLst(PntLst.Count - 1)) Then
            PntLst.RemoveAt(PntLst.Count - 1)
            ClsPln = True
        End If

        ' IsFlat(-1) decides which branch runs. A lightweight polyline has a single elevation,
        ' taken here from the first point.
        If PntLst.IsFlat(-1) Then

            ' Bulges are optional. When none are given, SetValues is called with the point count
            ' and 0.0. The If in the loop below also gives 0 (a straight segment) to any vertex
            ' without an entry.
            If BulLst Is Nothing Then
                DotNetSupp.GenDouble.SetValues(BulLst, PntLst.Count, 0.0)
            ElseIf BulLst.Count = 0 Then
                DotNetSupp.GenDouble.SetValues(BulLst, PntLst.Count, 0.0)
            End If

            Dim PlnEnt As New Polyline(PntLst.Count)

            PlnEnt.SetDatabaseDefaults()

            For X As Integer = 0 To PntLst.Count - 1
                ' A bulge is the tangent of a quarter of the segment's included angle: 0 is
                ' straight, 1 is a half circle turning counter-clockwise, and -1 is one turning
                ' clockwise.
                PlnEnt.AddVertexAt(X, PntLst(X).To2D, If(X < BulLst.Count, BulLst(X), 0.0), 0.0, 0.0)
            Next

            PlnEnt.Closed = ClsPln ' False: over the last point; True: back to the first point
            PlnEnt.Elevation = PntLst(0).Z
            PlnEnt.Plinegen = True ' True: start/end at the same location
            SpcRec.AppendEntity(PlnEnt)
            TraEd.AddNewlyCreatedDBObject(PlnEnt, True)
            PlyEnt = PlnEnt

        Else

            ' The 3D branch takes no bulges, so any BulLst values are not used here.
            Dim PlnEnt As New Polyline3d(Poly3dType.SimplePoly, PntLst.ToCollection, ClsPln)

            PlnEnt.SetDatabaseDefaults()
            SpcRec.AppendEntity(PlnEnt)
            TraEd.AddNewlyCreatedDBObject(PlnEnt, True)
            PlyEnt = PlnEnt

        End If

        Return PlyEnt

    End Function

    ''' <summary>
    ''' Always builds a 3D polyline, even for flat points. A repeated closing point is handled as in
    ''' AddPolyline.
    ''' </summary>
    Public Function Add3dPolyline(ByVal SpcRec As BlockTableRecord, ByVal PntLst As List(Of Point3d)) As Polyline3d
        ' http://www.theswamp.org/index.php?topic=29843.0
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim ClsPln As Boolean = False
        If PntLst(0).Equals(PntLst(PntLst.Count - 1)) Then
            PntLst.RemoveAt(PntLst.Count - 1)
            ClsPln = True
        End If
        Dim PlnEnt As New Polyline3d(Poly3dType.SimplePoly, PntLst.ToCollection, ClsPln)
        PlnEnt.SetDatabaseDefaults()
        SpcRec.AppendEntity(PlnEnt)
        TraEd.AddNewlyCreatedDBObject(PlnEnt, True)
        Add3dPolyline = PlnEnt
    End Function

    ''' <summary>
    ''' Lightweight polyline only. It returns Nothing for fewer than two points and otherwise works
    ''' like AddPolyline's flat branch. Each vertex reads BulLst(X) directly, so a non-empty BulLst
    ''' needs at least one value per remaining point. The Z values of all points except the first
    ''' are dropped.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddLwPolyline(ByVal SpcRec As BlockTableRecord, ByVal PntLst As List(Of Point3d),
                                  Optional ByVal BulLst As List(Of Double) = Nothing) As Polyline
        AddLwPolyline = Nothing

        If PntLst.Count > 1 Then

            Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction
            Dim ClsPln As Boolean = False

            If PntLst(0).Equals(PntLst(PntLst.Count - 1)) Then
                PntLst.RemoveAt(PntLst.Count - 1)
                ClsPln = True
            End If

            If BulLst Is Nothing Then
                DotNetSupp.GenDouble.SetValues(BulLst, PntLst.Count, 0.0)
            ElseIf BulLst.Count = 0 Then
                DotNetSupp.GenDouble.SetValues(BulLst, PntLst.Count, 0.0)
            End If

            Dim PlnEnt As New Polyline(PntLst.Count)

            PlnEnt.SetDatabaseDefaults()

            For X As Integer = 0 To PntLst.Count - 1
                PlnEnt.AddVertexAt(X, PntLst(X).To2D, BulLst(X), 0.0, 0.0)
            Next

            PlnEnt.Closed = ClsPln ' False: over the last point; True: back to the first point
            PlnEnt.Elevation = PntLst(0).Z
            PlnEnt.Plinegen = True ' True: start/end at the same location
            SpcRec.AppendEntity(PlnEnt)
            TraEd.AddNewlyCreatedDBObject(PlnEnt, True)
            Return PlnEnt

        End If

    End Function

    ''' <summary>
    ''' Builds regions from the given closed curves, unites them into the first region and appends
    ''' that region through ActTrn. CreateFromCurves must yield at least one region, because
    ''' LPReg(0) is read unconditionally.
    ''' </summary>
    Public Function AddRegion(ByRef SpcRec As BlockTableRecord, ByVal OidLst As List(Of ObjectId)) As Region
        ' Nach diese Quelle: http://www.swammi.net/index.php?threads/punkte-in-polygon-ermitteln.240/
        Dim BlkCol As DBObjectCollection = New DBObjectCollection

        ' The curves are only opened for reading. CreateFromCurves builds new regions and leaves
        ' the source curves in place.
        For Each Oid As ObjectId In OidLst
            Dim PlnEnt As Entity = Oid.GetObject(OpenMode.ForRead)
            BlkCol.Add(PlnEnt)
        Next

        Dim LPReg As DBObjectCollection = Region.CreateFromCurves(BlkCol)
        Dim FirPrm As Region = LPReg(0)

        FirPrm.SetDatabaseDefaults()

        ' BoolUnite merges each further region into the first. The merged-in region is then
        ' disposed, since it never enters the database. Example: two overlapping rectangles give
        ' one combined outline.
        For PrmCnt As Integer = 1 To LPReg.Count - 1
            FirPrm.BooleanOperation(BooleanOperationType.BoolUnite, LPReg(PrmCnt))
            LPReg(PrmCnt).Dispose()
        Next

        SpcRec.AppendEntity(FirPrm) : ActTrn.AddNewlyCreatedDBObject(FirPrm, True)

        Return FirPrm

    End Function

    ''' <summary>
    ''' Region with holes: the outer curves are united into one region, the inner curves into
    ''' another, and the inner region is then subtracted. Each list must produce at least one
    ''' region.
    ''' </summary>
    Public Function AddRegion(ByRef BlkRec As BlockTableRecord,
                          ByVal OutLst As List(Of ObjectId), ByVal InnLst As List(Of ObjectId)) As Region

        Dim OutDbs As DBObjectCollection = New DBObjectCollection

        For Each Oid As ObjectId In OutLst
            Dim PlnEnt As Entity = Oid.GetObject(OpenMode.ForRead)
            OutDbs.Add(PlnEnt)
        Next

        Dim InnDbs As DBObjectCollection = New DBObjectCollection

        For Each Oid As ObjectId In InnLst
            Dim PlnEnt As Entity = Oid.GetObject(OpenMode.ForRead)
            InnDbs.Add(PlnEnt)
        Next

        Dim CurOut As DBObjectCollection = Region.CreateFromCurves(OutDbs)
        Dim CurInn As DBObjectCollection = Region.CreateFromCurves(InnDbs)

        Dim FirOut As Region = CurOut(0)
        Dim FirInn As Region = CurInn(0)

        FirOut.SetDatabaseDefaults()
        FirInn.SetDatabaseDefaults()

        For PrmCnt As Integer = 1 To CurOut.Count - 1
            FirOut.BooleanOperation(BooleanOperationType.BoolUnite, CurOut(PrmCnt))
            CurOut(PrmCnt).Dispose()
        Next

        For PrmCnt As Integer = 1 To CurInn.Count - 1
            FirInn.BooleanOperation(BooleanOperationType.BoolUnite, CurInn(PrmCnt))
            CurInn(PrmCnt).Dispose()
        Next

        ' The subtraction runs only after both unions, so all holes are cut in one step. The inner
        ' region is then disposed, because only FirOut is added to the record.
        FirOut.BooleanOperation(BooleanOperationType.BoolSubtract, FirInn)
        FirInn.Dispose()

        BlkRec.AppendEntity(FirOut)
        ActTrn.AddNewlyCreatedDBObject(FirOut, True)

        Return FirOut

    End Function

    ''' <summary>
    ''' Filled SOLID entity from three or four points, listed in order around the outline. For a
    ''' triangle, the first point is appended to the caller's list as a fourth corner.
    ''' </summary>
    Public Function AddSolid(ByVal SpcRec As BlockTableRecord, ByVal PntLst As List(Of Point3d)) As Solid

        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction

        If PntLst.Count = 3 Then PntLst.Add(PntLst(0))

        ' A SOLID joins its third and fourth corners in crossed order. Swapping points 3 and 2
        ' turns an outline order into a plain quad with no bow-tie. Example: the triangle list
        ' A,B,C,A gives the solid A,B,A,C.
        Dim SolEnt As New Solid(PntLst.Item(0), PntLst.Item(1), PntLst.Item(3), PntLst.Item(2))

        SolEnt.SetDatabaseDefaults()
        SpcRec.AppendEntity(SolEnt)
        TraEd.AddNewlyCreatedDBObject(SolEnt, True)
        AddSolid = SolEnt

    End Function

    ''' <summary>
    ''' Spline fitted through the points with order 4 and fit tolerance 0, so it passes through
    ''' every point. A duplicate closing point is dropped from the caller's list, but unlike in the
    ''' polyline methods no closed flag is set.
    ''' </summary>
    Public Function AddSpline(ByVal SpcRec As BlockTableRecord, ByVal PntLst As List(Of Point3d)) As Spline
        ' http://www.theswamp.org/index.php?topic=29565.0
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction

        If PntLst(0).Equals(PntLst(PntLst.Count - 1)) Then PntLst.RemoveAt(PntLst.Count - 1)

        Dim SplEnt As New Spline(PntLst.ToCollection, 4, 0.0)

        SplEnt.SetDatabaseDefaults()
        SpcRec.AppendEntity(SplEnt)
        TraEd.AddNewlyCreatedDBObject(SplEnt, True)

        Return SplEnt

    End Function

    ''' <summary>
    ''' Turns each row of DrwLst into one entity. A row is comma-separated, field 0 is a two-letter
    ''' kind code, and field 1 is mostly the colour index. Rows with an unknown code are skipped.
    ''' Coordinates are read with CDbl, which follows the current culture's decimal separator, and
    ''' only X and Y are used. The ids of all created entities are returned in row order.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddStrings(ByVal SpcRec As BlockTableRecord,
                               ByVal DrwLst As List(Of String)) As List(Of ObjectId)

        ' Die Funktion ist sehr hauslastig also für andere nicht 100% geeignet
        ' Die Funktion geht über String nicht über Tabellenwerte

        ' http://www.theswamp.org/index.php?topic=29843.0
        ' https://forums.autodesk.com/t5/net/dbtext-entity-missing-horizontalmode-verticalmode-proprerties/td-p/3581235
        Dim OidLst As New List(Of ObjectId)
        Dim TraEd As Transaction = ActDbs.TransactionManager.TopTransaction

        For Each RowStr As String In DrwLst

            ' Split keeps empty fields, so field positions stay fixed when a value is blank. No
            ' field can contain a comma of its own.
            Dim StrLst As New List(Of String)(RowStr.Split(",", StringSplitOptions.None))

            Select Case StrLst(0)

                ' Donut: fields 2-3 give the centre, fields 4 and 5 two diameters. It is drawn as
                ' a closed two-vertex polyline whose width is half their difference and whose two
                ' bulges of 1 are half circles. Example: 2 and 4 give width 1 and vertices 1.5
                ' above and below the centre, i.e. a ring from radius 1 to 2.
                Case "DO"

                    ' The tangent of π/4 is 1, the bulge of a half circle.
                    Dim Rad45 As Double = Math.Tan(Math.PI * 0.25)
                    Dim CenPnt As Point3d = New Point3d(CDbl(StrLst(2)), CDbl(StrLst(3)), 0)
                    Dim PlnWid As Double = (CDbl(StrLst(5)) - CDbl(StrLst(4))) * 0.5

                    Using PlnEnt As New Polyline(2)

                        PlnEnt.SetDatabaseDefaults()
                        PlnEnt.AddVertexAt(0, New Point2d(CenPnt.X, CenPnt.Y - ((CDbl(StrLst(4)) - (PlnWid * 0.5)))), Rad45, 0.0, 0.0)
                        ' Both vertices are inserted at index 0, so the upper point ends up first.
                        ' The closed flag supplies the second half circle.
                        PlnEnt.AddVertexAt(0, New Point2d(CenPnt.X, CenPnt.Y + ((CDbl(StrLst(4)) - (PlnWid * 0.5)))), Rad45, 0.0, 0.0)
                        PlnEnt.ConstantWidth = PlnWid
                        PlnEnt.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))
                        PlnEnt.Closed = True
                        SpcRec.AppendEntity(PlnEnt)
                        TraEd.AddNewlyCreatedDBObject(PlnEnt, True)

                        OidLst.Add(PlnEnt.ObjectId)

                    End Using

                ' Arc: fields 2-3 give the centre, field 4 the radius, fields 5 and 6 the start
                ' and end angles, which are converted by Azimuth2Math before use.
                Case "LA"
                    ' http://www.theswamp.org/index.php?topic=30380.0

                    Dim CenPnt As Point3d = New Point3d(CDbl(StrLst(2)), CDbl(StrLst(3)), 0.0)
                    Dim StrAng As Double = DotNetSupp.GenMath.Azimuth2Math(CDbl(StrLst(5)))
                    Dim EndAng As Double = DotNetSupp.GenMath.Azimuth2Math(CDbl(StrLst(6)))

                    Using ArcEnt As New Arc(CenPnt, CDbl(StrLst(4)), StrAng, EndAng)

                        ArcEnt.SetDatabaseDefaults()
                        ArcEnt.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))
                        SpcRec.AppendEntity(ArcEnt)
                        TraEd.AddNewlyCreatedDBObject(ArcEnt, True)

                        OidLst.Add(ArcEnt.ObjectId)

                    End Using

                ' Circle: fields 2-3 give the centre, field 4 the radius.
                Case "LC"

                    Dim Vec3 As New Vector3d(0, 0, 1)
                    Dim CirPnt As Point3d = New Point3d(CDbl(StrLst(2)), CDbl(StrLst(3)), 0)
                    Dim CirRad As Double = DotNetSupp.GenStrings.ToDouble(StrLst(4))

                    Using CirEnt As New Circle(CirPnt, Vec3, CirRad)

                        CirEnt.SetDatabaseDefaults()
                        CirEnt.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))
                        SpcRec.AppendEntity(CirEnt)
                        TraEd.AddNewlyCreatedDBObject(CirEnt, True)

                        OidLst.Add(CirEnt.ObjectId)

                    End Using

                ' Line from fields 2-3 to fields 4-5. A row of exactly six fields gives a Line;
                ' any longer row gives a polyline with a constant width from field 6.
                Case "LL"

                    Dim LinBeg As Point3d = New Point3d(CDbl(StrLst(2)), CDbl(StrLst(3)), 0.0)
                    Dim LinEnd As Point3d = New Point3d(CDbl(StrLst(4)), CDbl(StrLst(5)), 0)

                    If StrLst.Count = 6 Then

                        Using LinEnt As New Line(LinBeg, LinEnd)

                            LinEnt.SetDatabaseDefaults()
                            LinEnt.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))    ' Color
                            SpcRec.AppendEntity(LinEnt)
                            TraEd.AddNewlyCreatedDBObject(LinEnt, True)

                            OidLst.Add(LinEnt.ObjectId)

                        End Using

                    Else

                        Using PlnEnt As New Polyline(2)

                            PlnEnt.SetDatabaseDefaults()
                            PlnEnt.AddVertexAt(0, LinBeg.To2D, 0.0, 0.0, 0.0)
                            PlnEnt.AddVertexAt(1, LinEnd.To2D, 0.0, 0.0, 0.0)
                            PlnEnt.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))    ' Color
                            PlnEnt.ConstantWidth = DotNetSupp.GenStrings.ToDouble(StrLst(6))  ' ConWid
                            SpcRec.AppendEntity(PlnEnt)
                            TraEd.AddNewlyCreatedDBObject(PlnEnt, True)

                            OidLst.Add(PlnEnt.ObjectId)

                        End Using

                    End If

                ' Polyline: field 2 is the width, field 3 the closed flag, and X,Y pairs follow
                ' from field 4 on. The number of coordinate fields must be even.
                Case "PL"

                    Using PlnEnt As New Polyline

                        PlnEnt.SetDatabaseDefaults()
                        For n As Integer = 4 To StrLst.Count - 1 Step 2
                            ' Each vertex is inserted at index 0, so the finished polyline runs in
                            ' the reverse order of the listed pairs.
                            PlnEnt.AddVertexAt(0, New Point2d(CDbl(StrLst(n + 0)), CDbl(StrLst(n + 1))), 0, 0, 0)
                        Next
                        PlnEnt.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))
                        PlnEnt.ConstantWidth = DotNetSupp.GenStrings.ToDouble(StrLst(2))
                        PlnEnt.Closed = DotNetSupp.GenStrings.ToBoolean(StrLst(3))
                        SpcRec.AppendEntity(PlnEnt)
                        TraEd.AddNewlyCreatedDBObject(PlnEnt, True)

                        OidLst.Add(PlnEnt.ObjectId)

                    End Using

                ' Point at fields 2-3.
                Case "PO"

                    Dim PntLoc As Point3d = New Point3d(CDbl(StrLst(2)), CDbl(StrLst(3)), 0)

                    Using DbPnt As New DBPoint(PntLoc)

                        DbPnt.SetDatabaseDefaults()
                        DbPnt.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))
                        SpcRec.AppendEntity(DbPnt)
                        TraEd.AddNewlyCreatedDBObject(DbPnt, True)

                        OidLst.Add(DbPnt.ObjectId)

                    End Using

                ' Solid from three corners in fields 2-7, or four when the row has exactly ten
                ' fields; with three, the first corner is repeated. The corners go to the Solid
                ' constructor in field order, without the swap AddSolid makes.
                Case "SO"

                    Dim PntSt1 As New Point3d(CDbl(StrLst(2)), CDbl(StrLst(3)), 0)
                    Dim PntSt2 As New Point3d(CDbl(StrLst(4)), CDbl(StrLst(5)), 0)
                    Dim PntSt3 As New Point3d(CDbl(StrLst(6)), CDbl(StrLst(7)), 0)
                    Dim PntSt4 As Point3d = PntSt1

                    If (StrLst.Count = 10) Then PntSt4 = New Point3d(CDbl(StrLst(8)), CDbl(StrLst(9)), 0)

                    Using SolEnt As New Solid(PntSt1, PntSt2, PntSt3, PntSt4)

                        SolEnt.SetDatabaseDefaults()
                        SolEnt.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))
                        SpcRec.AppendEntity(SolEnt)
                        TraEd.AddNewlyCreatedDBObject(SolEnt, True)

                        OidLst.Add(SolEnt.ObjectId)

                    End Using

                ' Attribute definition: fields 2-3 give the position, field 4 the tag, field 5 the
                ' height and field 6 a two-letter justification. Optional field 7 is visibility
                ' and field 8 the multiline flag.
                Case "TA"

                    ' http://www.theswamp.org/index.php?topic=30380.0

                    Dim TxtPnt As New Point3d(CDbl(StrLst(2)), CDbl(StrLst(3)), 0.0)

                    Using AttDef As New AttributeDefinition

                        AttDef.SetDatabaseDefaults()
                        AttDef.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))
                        AttDef.Position = TxtPnt
                        AttDef.Tag = StrLst(4)
                        AttDef.Height = DotNetSupp.GenStrings.ToDouble(StrLst(5))

                        ' BL keeps the default left-baseline alignment. Any other code sets the
                        ' vertical mode from its first letter (B, M, T) and the horizontal mode
                        ' from its second (L, C, R); for example, MC gives middle centre. These
                        ' justifications position the text by AlignmentPoint, so it is set to the
                        ' same point.
                        If StrLst(6) <> "BL" Then

                            Select Case StrLst(6).Substring(0, 1)
                                Case "B" : AttDef.VerticalMode = TextVerticalMode.TextBase
                                Case "M" : AttDef.VerticalMode = TextVerticalMode.TextVerticalMid
                                Case "T" : AttDef.VerticalMode = TextVerticalMode.TextTop
                            End Select

                            Select Case StrLst(6).Substring(1, 1)
                                Case "L" : AttDef.HorizontalMode = TextHorizontalMode.TextLeft
                                Case "C" : AttDef.HorizontalMode = TextHorizontalMode.TextCenter
                                Case "R" : AttDef.HorizontalMode = TextHorizontalMode.TextRight
                            End Select

                            AttDef.AlignmentPoint = TxtPnt

                        End If

                        If StrLst.Count >= 8 Then AttDef.Visible = DotNetSupp.GenStrings.ToBoolean(StrLst(7))

                        ' Multiline attributes also get AlignmentPoint set, whatever the
                        ' justification.
                        If StrLst.Count >= 9 Then
                            AttDef.IsMTextAttributeDefinition = DotNetSupp.GenStrings.ToBoolean(StrLst(8))
                            AttDef.AlignmentPoint = TxtPnt
                        End If

                        SpcRec.AppendEntity(AttDef)
                        TraEd.AddNewlyCreatedDBObject(AttDef, True)

                        OidLst.Add(AttDef.ObjectId)

                    End Using

                ' MText: field 1 is the colour, field 2 the attachment number cast to
                ' AttachmentPoint, field 3 the height, field 4 the width, field 5 the rotation,
                ' fields 6-7 the location and field 8 the contents.
                Case "TL"

                    Using MtxEnt As New MText

                        MtxEnt.SetDatabaseDefaults()
                        MtxEnt.Location = New Point3d(CDbl(StrLst(6)), CDbl(StrLst(7)), 0.0) ' Multi-Text an der X-Y Position einsetzen
                        MtxEnt.Rotation = DotNetSupp.GenStrings.ToDouble(StrLst(5))
                        ' The attachment field is read as a double and rounded by CInt before the
                        ' cast, so "5.0" and "5" give the same attachment.
                        MtxEnt.Attachment = CType(CInt(DotNetSupp.GenStrings.ToDouble(StrLst(2))), AttachmentPoint)
                        MtxEnt.ColorIndex = DotNetSupp.GenStrings.ToInteger(StrLst(1))
                        MtxEnt.TextHeight = DotNetSupp.GenStrings.ToDouble(StrLst(3))
                        MtxEnt.Width = DotNetSupp.GenStrings.ToDouble(StrLst(4))
                        SupExtText.SetContents(MtxEnt, StrLst(8))

                        SpcRec.AppendEntity(MtxEnt)
                        TraEd.AddNewlyCreatedDBObject(MtxEnt, True)
                        OidLst.Add(MtxEnt.ObjectId)

                    End Using

                ' Wipeout: only the CI variant in field 1 is handled. Field 2 is the radius and
                ' field 3 the angular step. The polygon is built around the origin, not around any
                ' row coordinate.
                Case "WO"

                    If StrLst(1) = "CI" Then

                        Dim Radius As Double = CDbl(StrLst(2))
                        Dim Angle As Double = CDbl(StrLst(3)) ' ArcLen bei Wipeouts
                        Dim PntCol As New Point2dCollection

                        ' Angles run from 0 to 360 inclusive in steps of Angle, so a step of 30
                        ' gives 13 points. A step of 0 never ends the loop, and a negative step
                        ' yields no points.
                        For dblAng As Double = 0.0 To 360 Step Angle
                            PntCol.Add(ExtMath.PntPolar(New Point3d, dblAng, Radius, Double.MinValue).To2D)
                        Next

                        Using Wpo As New Wipeout
                            Wpo.SetDatabaseDefaults()
                            ' SetFrom takes the 2D outline together with a +Z normal.
                            Wpo.SetFrom(PntCol, New Vector3d(0, 0, 1))
                            SpcRec.AppendEntity(Wpo)
                            TraEd.AddNewlyCreatedDBObject(Wpo, True)
                            OidLst.Add(Wpo.ObjectId)
                        End Using

                    End If

            End Select

        Next

        AddStrings = OidLst

    End Function

#End Region

#Region "Modify"

    ''' <summary>
    ''' Moves every entity of the record so the centre of its extents lands on 0,0,0. Example:
    ''' extents from (2,2,0) to (6,4,0) have centre (4,3,0), so all entities shift by (-4,-3,0).
    ''' </summary>
    Public Sub Center(ByRef BlkRec As BlockTableRecord)

        Dim UpRig As Point3d = Extents(BlkRec).Center
        Dim Vector As Vector3d = UpRig.GetVectorTo(New Point3d(0.0, 0.0, 0.0))

        For Each ObjId As ObjectId In BlkRec
            ' The same displacement is applied to every entity, which keeps their relative
            ' positions.
            DirectCast(ObjId.GetObject(OpenMode.ForWrite), Entity).TransformBy(Matrix3d.Displacement(Vector))
        Next

    End Sub

    ''' <summary>
    ''' Moves all entities so the chosen corner of their extents lands on the origin.
    ''' BoxPosition.Center has no case here, so the vector stays zero and nothing moves.
    ''' </summary>
    Public Sub Corner(ByRef BlkRec As BlockTableRecord, Optional ByVal CorNum As BoxPosition = BoxPosition.UpperLeft)

        ' https://forums.autodesk.com/t5/net/how-to-move-not-block-reference-objects-in-block-between-drawings/m-p/9350231
        Dim Ext3d As Extents3d = Extents(BlkRec)
        Dim Vector As New Vector3d(0.0, 0.0, 0.0)

        Select Case CorNum
            Case BoxPosition.LowerLeft : Vector = Ext3d.LowerLeft(False).GetVectorTo(New Point3d(0.0, 0.0, 0.0))
            Case BoxPosition.UpperLeft : Vector = Ext3d.UpperLeft(False).GetVectorTo(New Point3d(0.0, 0.0, 0.0))
            Case BoxPosition.UpperRight : Vector = Ext3d.UpperRight(False).GetVectorTo(New Point3d(0.0, 0.0, 0.0))
            Case BoxPosition.LowerRight : Vector = Ext3d.LowerRight(False).GetVectorTo(New Point3d(0.0, 0.0, 0.0))
        End Select

        For Each ObjId As ObjectId In BlkRec
            DirectCast(ObjId.GetObject(OpenMode.ForWrite), Entity).TransformBy(Matrix3d.Displacement(Vector))
        Next

    End Sub

    ''' <summary>
    ''' Reference points of a bounding box, used by Corner and SetOrigin. Center is handled only by
    ''' SetOrigin.
    ''' </summary>
    Public Enum BoxPosition
        LowerLeft
        UpperLeft
        UpperRight
        LowerRight
        Center
    End Enum

    ''' <summary>
    ''' Erases entities of the record: all of them when MatTyp is Nothing, otherwise only those
    ''' whose class name is in MatTyp. With ErsImgFil True, each erased raster image also erases its
    ''' image definition and deletes the image file from disk.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub EmptyContents(ByRef BlkRec As BlockTableRecord, Optional ByVal MatTyp As List(Of String) = Nothing, Optional ByVal ErsImgFil As Boolean = False)
        ' https://forums.autodesk.com/t5/net/problems-modifying-db-by-reference/m-p/9673016
        ' https://www.theswamp.org/index.php?topic=53746.0
        ' https://forums.autodesk.com/t5/net/error-when-erasing-an-entity/m-p/9240254#M44934
        For Each ObjId As ObjectId In BlkRec

            Dim EntOk As Boolean = True
            Dim Objen As Entity = ObjId.GetObject(OpenMode.ForWrite)

            ' The match uses GetType.Name, so entries must be the short class name without
            ' namespace, for example "Line", with matching case.
            If Not MatTyp Is Nothing Then If Not MatTyp.Contains(Objen.GetType.Name) Then EntOk = False

            If EntOk Then

                ' ObjectClass.DxfName identifies raster images without opening them; the image is
                ' then opened through ActTrn.
                If ErsImgFil AndAlso ObjId.ObjectClass.DxfName = "IMAGE" Then

                    Dim ImgRef As RasterImage = ActTrn.GetObject(ObjId, OpenMode.ForWrite)
                    ' An already erased definition is skipped, so it is not unloaded or erased
                    ' again.
                    If Not ImgRef.ImageDefId.IsErased Then
                    Dim ImgDef As RasterImageDef = ActTrn.GetObject(ImgRef.ImageDefId, OpenMode.ForWrite)

                    ' The file path prefers ActiveFileName. If that is empty, SourceFileName is
                    ' used, and a relative SourceFileName is resolved against the folder of the
                    ' drawing file.
                    Dim ImgFil As String = ImgDef.ActiveFileName
                    If String.IsNullOrEmpty(ImgFil) Then
                        ImgFil = ImgDef.SourceFileName
                        If Not IO.Path.IsPathRooted(ImgFil) Then
                            ImgFil = IO.Path.Combine(IO.Path.GetDirectoryName(ActDbs.Filename), ImgFil)
                        End If
                    End If

                    ' The definition is unloaded first, so its image data is released before the
                    ' file is deleted below.
                    If ImgDef.IsLoaded Then ImgDef.Unload(True)
                    ImgDef.Erase(True)

                    ' Any error while resolving or deleting the file is ignored, so a missing or
                    ' invalid path does not stop the entity from being erased.
                    Try
                        If Not String.IsNullOrEmpty(ImgFil) Then
                            ImgFil = System.IO.Path.GetFullPath(ImgFil)
                            If System.IO.File.Exists(ImgFil) Then System.IO.File.Delete(ImgFil)
                        End If
                    Catch Ex As System.Exception
                        ' Viele Images haben als Residenzpfad einen nicht mehr vorhandenen Pfad angegeben
                    End Try
                    End If

                End If


                ' Erase and Dispose run for every matching entity, images included.
                Objen.Erase()
                Objen.Dispose()

            End If

        Next

    End Sub

    ''' <summary>
    ''' Bounding box of all entities in the record, merged one by one through MergeExtents. A record
    ''' with no entities that report extents returns a default Extents3d.
    ''' </summary>
    Public Function Extents(ByVal BlkRec As BlockTableRecord) As Extents3d

        ' http://www.theswamp.org/index.php?topic=31785.0
        Extents = New Extents3d()
        ' HasExt stays False until the first box is found, so that box replaces the default
        ' instead of being merged with it.
        Dim HasExt As Boolean = False

        For Each ObjId As ObjectId In BlkRec
            Dim ObjEnt As Entity = ObjId.GetObject(OpenMode.ForRead)
            ' Rays and Xlines are unbounded, so only their base point and second point are
            ' counted.
            If TypeOf ObjEnt Is Ray Then
                Dim RayEnt As Ray = ObjEnt
                Extents = MergeExtents(Extents, HasExt, New Extents3d(RayEnt.BasePoint, RayEnt.BasePoint)) : HasExt = True
                Extents.AddPoint(RayEnt.SecondPoint)
            ElseIf TypeOf ObjEnt Is Autodesk.AutoCAD.DatabaseServices.Xline Then
                Dim XlnEnt As Xline = ObjEnt
                Extents = MergeExtents(Extents, HasExt, New Extents3d(XlnEnt.BasePoint, XlnEnt.BasePoint)) : HasExt = True
                Extents.AddPoint(XlnEnt.SecondPoint)
            Else

                ' Entities whose GeometricExtents throws are skipped.
                Try
                    Extents = MergeExtents(Extents, HasExt, ObjEnt.GeometricExtents) : HasExt = True
                Catch ex As System.Exception
                    ' Autodesk.AutoCAD.Runtime.Exception: eWrongObjectType
                End Try

            End If
        Next

    End Function

    ''' <summary>
    ''' Sets the record's base point to a corner or the centre of its extents, without moving any
    ''' entity. References to the block are then placed by that point.
    ''' </summary>
    Public Sub SetOrigin(ByRef BlkRec As BlockTableRecord, Optional ByVal CorNum As BoxPosition = BoxPosition.UpperLeft)

        Dim Ext3d As Extents3d = Extents(BlkRec)

        Select Case CorNum
            Case BoxPosition.LowerLeft : BlkRec.Origin = Ext3d.LowerLeft(False)
            Case BoxPosition.UpperLeft : BlkRec.Origin = Ext3d.UpperLeft(False)
            Case BoxPosition.UpperRight : BlkRec.Origin = Ext3d.UpperRight(False)
            Case BoxPosition.LowerRight : BlkRec.Origin = Ext3d.LowerRight(False)
            Case BoxPosition.Center : BlkRec.Origin = Ext3d.Center
        End Select

    End Sub

    ''' <summary>
    ''' Scales every entity about 0,0,0, not about the base point or the extents. A factor of 2
    ''' moves a point at (3,1) to (6,2).
    ''' </summary>
    Public Sub Scale(ByVal BlkRec As BlockTableRecord, ByVal SclFac As Double)

        Dim Ext3d As Extents3d = New Extents3d()

        For Each ObjId As ObjectId In BlkRec
            DirectCast(ObjId.GetObject(OpenMode.ForWrite), Entity).TransformBy(Matrix3d.Scaling(SclFac, New Point3d(0.0, 0.0, 0.0)))
        Next

    End Sub

    ''' <summary>
    ''' Returns BlkNam, followed for a dynamic block by the name of each anonymous variant, each
    ''' prefixed with ",`". Example: block A with variants B and C gives "A,`B,`C". It runs its own
    ''' transaction on ActDbs, and BlockTable.Item throws when BlkNam is not in the table.
    ''' </summary>
    Public Function BlockNames(ByVal BlkNam As String) As String

        ' Start a transaction
        ' https://forums.autodesk.com/t5/net/whblockdialog-in-lisp-with-vla-objects-and-or-autocad-net/m-p/3065837#M33671
        ' https://forums.autodesk.com/t5/net/vb-code-to-report-all-block-names-including-dynamic/td-p/3061317

        ' https://forums.autodesk.com/t5/net/listing-block-names-and-associated-file-names-using-vb-net-code/m-p/3062031#M57399
        ' http://www.theswamp.org/index.php?topic=32672.0
        BlockNames = BlkNam

        Using TraEd As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
            Dim BlkId As ObjectId = BlkTbl.Item(BlkNam)
            Dim BlkRec As BlockTableRecord = BlkId.GetObject(OpenMode.ForRead)
            Dim DynIds As ObjectIdCollection

            If BlkRec.IsDynamicBlock Then

                DynIds = BlkRec.GetAnonymousBlockIds

                For Each AonBlk As ObjectId In DynIds

                    Dim DynBlk As BlockTableRecord = AonBlk.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                    BlockNames = BlockNames & ",`" & DynBlk.Name

                Next

            End If

            ' Committing ends a transaction that only read objects.
            TraEd.Commit()

        End Using

    End Function

    ''' <summary>
    ''' Upper-cased tags of every attribute definition in the record, in record order; duplicates
    ''' are kept.
    ''' </summary>
    Public Function TagList(ByVal BlkRec As BlockTableRecord) As List(Of String)

        TagList = New List(Of String)

        ' https://forums.autodesk.com/t5/net/attribute-block-vb-net-examples-please-and-thanks/m-p/273135
        For Each ObjId As ObjectId In BlkRec

            Dim AtdEnt As Entity = ObjId.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

            If TypeOf AtdEnt Is AttributeDefinition Then

                Dim AtrDef As AttributeDefinition = AtdEnt
                TagList.Add(AtrDef.Tag.ToUpper)

            End If

        Next

    End Function

    ''' <summary>
    ''' Counts the block references directly in this record per block name, skipping anonymous names
    ''' that start with *. Counts are gathered in a SortedDictionary and then added to a plain
    ''' Dictionary in that sorted order.
    ''' </summary>
    Public Function InsertCounts(ByRef BlkRec As BlockTableRecord) As Dictionary(Of String, Integer)

        ' http://forums.autodesk.com/t5/NET/Get-Blocks-Inserted-Count/td-p/6058060
        ' Counts the block references in the block table record by block name, sorted by name
        Dim hashCount As SortedDictionary(Of String, Integer) = New SortedDictionary(Of String, Integer)

        ' Find each Block Reference in a drawing
        For Each bt As ObjectId In BlkRec
            Dim pEnt As Autodesk.AutoCAD.DatabaseServices.Entity = bt.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
            ' The type test compares the text SplitLast returns for the full type name with
            ' "BlockReference".
            If DotNetSupp.GenStrings.SplitLast(pEnt.GetType.ToString, "") = "BlockReference" Then
                Dim pBlk As BlockReference = pEnt
                ' Names starting with * are anonymous blocks and are skipped
                If Not pBlk.Name.StartsWith("*") Then
                    If Not hashCount.ContainsKey(pBlk.Name) Then
                        ' If it is not in the dictionary, then add it
                        hashCount.Add(pBlk.Name, 1)
                    Else
                        ' If it is in the dictionary, then count it
                        hashCount(pBlk.Name) += 1
                    End If
                End If
            End If
        Next

        ' https://stackoverflow.com/questions/12063107/sort-a-net-dictionary-by-value
        Dim ret As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
        For Each key As KeyValuePair(Of String, Integer) In hashCount
            ret.Add(key.Key, key.Value)
        Next

        Return ret
    End Function

#End Region

    ''' <summary>
    ''' Makes sure a block named BlkNam exists in the active drawing. When it is missing, BlockLoad
    ''' loads it from BlkNam.dwg in folder DefFol. Returns True when the block was already there,
    ''' otherwise BlockLoad's result.
    ''' </summary>
    Public Function LoadFromPath(ByVal DefFol As String, ByVal BlkNam As String) As Boolean

        LoadFromPath = False

        Using TraEd As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Get the Block Table for the active database
            Using BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead, False)

                ' Check if the block already exists in the drawing
                If Not BlkTbl.Has(BlkNam) Then
                    LoadFromPath = ActDbs.BlockLoad(DefFol & "\" & BlkNam & ".dwg", BlkNam)
                    ' Commit happens only after loading. In the other branch the transaction ends
                    ' without commit, having only read the table.
                    TraEd.Commit()
                Else
                    LoadFromPath = True
                End If

            End Using

        End Using

    End Function

    ''' <summary>
    ''' Moves one object to the bottom of the record's draw order, so other objects draw over it.
    ''' The record's DrawOrderTable is opened for write in the caller's transaction.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub MoveToBottom(ByRef BlkRec As BlockTableRecord, ByVal ObjOid As ObjectId)
        ' http://www.theswamp.org/index.php?topic=44007.0
        ' List Move to front, back, above,under. Normally you would get
        ' the DrawOrderTable for the current space and use the functions
        ' from that table.The functions need an ObjectIdCollection object.
        Dim Dot As DrawOrderTable = BlkRec.DrawOrderTableId.GetObject(OpenMode.ForWrite)
        Dot.MoveToBottom(ObjOid.ToCollection)
    End Sub

    ''' <summary>
    ''' Same as above for a list of ids, converted to an ObjectIdCollection.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub MoveToBottom(ByRef BlkRec As BlockTableRecord, ByVal OidLst As List(Of ObjectId))
        ' http://www.theswamp.org/index.php?topic=44007.0
        ' List Move to front, back, above,under. Normally you would get
        ' the DrawOrderTable for the current space and use the functions
        ' from that table.The functions need an ObjectIdCollection object.
        Dim Dot As DrawOrderTable = BlkRec.DrawOrderTableId.GetObject(OpenMode.ForWrite)
        Dot.MoveToBottom(OidLst.ToCollection)
    End Sub

    ''' <summary>
    ''' Brings the listed objects to the top of the record's draw order, so they cover the rest.
    ''' </summary>
    Public Sub MoveToTop(ByRef BlkRec As BlockTableRecord, ByVal OidLst As List(Of ObjectId))
        ' http://www.theswamp.org/index.php?topic=44007.0
        ' https://forums.autodesk.com/t5/net/changing-between-ssset-and-objectidcollection/m-p/5014463#M28524
        Dim Dot As DrawOrderTable = BlkRec.DrawOrderTableId.GetObject(OpenMode.ForWrite)
        Dot.MoveToTop(OidLst.ToCollection)
    End Sub

    ''' <summary>
    ''' Copies common properties such as layer, colour and linetype from RefEnt onto every entity of
    ''' the record, each opened for write.
    ''' </summary>
    Public Sub SetProperties(ByRef BlkRec As BlockTableRecord, ByVal RefEnt As Entity)

        For Each ObjId As ObjectId In BlkRec
            DirectCast(ObjId.GetObject(OpenMode.ForWrite), Entity).SetPropertiesFrom(RefEnt)
        Next

    End Sub

    ''' <summary>
    ''' Direction from BegPnt to EndPnt in the world XY plane, as an angle in radians
    ''' counter-clockwise from +X, from 0 up to 2π. Example: (0,0) to (0,1) gives π/2.
    ''' </summary>
    Private Function AngleFromX(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d) As Double

        Dim CurPln As Plane = New Plane(New Point3d(0, 0, 0), New Vector3d(0, 0, 1))
        Return (EndPnt - BegPnt).AngleOnPlane(CurPln)

    End Function

    ''' <summary>
    ''' Point at distance HorDis from BasPnt in direction UseAng (radians) within XY, keeping
    ''' BasPnt's Z. Example: from (1,1) at π/2 with distance 2 gives (1,3).
    ''' </summary>
    Private Function PntPolarX(ByVal BasPnt As Point3d, ByVal UseAng As Double, ByVal HorDis As Double) As Point3d

        Dim NewX As Double = HorDis * Math.Cos(UseAng)
        Dim NewY As Double = HorDis * Math.Sin(UseAng)

        Return New Point3d(BasPnt.X + NewX, BasPnt.Y + NewY, BasPnt.Z)

    End Function

    ''' <summary>
    ''' Returns NewExt unchanged for the first box. After that it grows CurExt to enclose NewExt, so
    ''' a default box at the origin never widens the result.
    ''' </summary>
    Private Function MergeExtents(ByVal CurExt As Extents3d, ByVal HasExt As Boolean, ByVal NewExt As Extents3d) As Extents3d

        If Not HasExt Then Return NewExt
        CurExt.AddExtents(NewExt)
        Return CurExt

    End Function

End Module
