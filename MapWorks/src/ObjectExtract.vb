' Turns AutoCAD drawing objects into lightweight coloured point data for previews, measures that
' data and paints it onto a bitmap. ToGraphics picks a branch by object type: it samples curves
' into point runs, explodes composite objects through CadExplode or walks them recursively, and
' turns text into strokes or outlines with GenVectFont. Each result is a GraphicInfo, either a
' line item whose points are in PntLst or a region item (RegAct) whose outer rings are in PriCol
' and inner rings in SecCol; CalcInnerOuter sorts MPolygon loops into those two lists. Extents
' reads both kinds, but ToBitmap draws only PntLst. Branches that open database objects through
' ObjectId.GetObject need the caller to hold an open transaction.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenColor
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenVectFont
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports System.Drawing.Bitmap
Imports DotNetSupp.EntitySupport
Imports System.Drawing.Drawing2D
Imports System.ComponentModel.DefaultValueAttribute
Imports System.Drawing

Module ObjectExtract
    ''' <summary>
    ''' Passed as the second argument to ExtCircularArc.Points whenever an arc or polyline bulge is
    ''' sampled; being a public module field, changing it affects every later conversion.
    ''' </summary>
    Public MidOrd As Double = 0.25

    ''' <summary>
    ''' Line items add their PntLst; region items add every ring of PriCol and SecCol instead, since
    ''' their PntLst is left empty. An empty input returns a default Extents3d with no points added.
    ''' </summary>
    Public Function Extents(ByVal GraLst As List(Of GraphicInfo)) As Extents3d
        Extents = New Extents3d
        For Each GraInf In GraLst
            If Not (GraInf.RegAct) Then
                SupExtExtents3d.AddPoints(Extents, GraInf.PntLst)
            ElseIf GraInf.RegAct Then
                For Each ThsPnt In GraInf.PriCol
                    SupExtExtents3d.AddPoints(Extents, ThsPnt)
                Next
                For Each ThsPnt In GraInf.SecCol
                    SupExtExtents3d.AddPoints(Extents, ThsPnt)
                Next
            End If
        Next
    End Function

    ''' <summary>
    ''' A fixed literal of 22 names, joined with a comma separator; it is not derived from the
    ''' ToGraphics branches, so it does not change when a branch is added there.
    ''' </summary>
    Public Function Supported() As String
        Supported = GenStrings.Joined(New List(Of String) From {"ARC", "CIRCLE", "ELLIPSE", "3DFACE", "3DSOLID", "POSITIONMARKER", "HATCH", "INSERT", "LEADER", "LINE", "MULTILEADER", "MLINE", "MPOLYGON", "MTEXT", "POINT", "LWPOLYLINE", "POLYLINE", "REGION", "SOLID", "SPLINE", "TRACE", "TEXT"}, ",")
    End Function

#Region "Bitmap Building"

    ''' <summary>
    ''' Fits all items into a UseWid by UseHgt image with one uniform scale and a lower-left origin,
    ''' drawing each line item as connected one-pixel segments in its border colour.
    ''' </summary>
    Public Function ToBitmap(ByVal DatLst As List(Of GraphicInfo), ByVal UseWid As Integer, ByVal UseHgt As Integer,
                             ByVal BakCol As Color) As Bitmap
        ' The 1x1 bitmap is only a placeholder; it is disposed and replaced once the target size
        ' is known.
        ToBitmap = New Bitmap(1, 1)
        Dim OveAll As New Extents3d
        For Each GraInf In DatLst
            ' Only PntLst feeds the overall extents, so region items neither widen the image nor
            ' get drawn below.
            OveAll.AddExtents(SupExtPoint3d.Extents(GraInf.PntLst))
        Next
        ' Expands the extents by 1.5 times the active editor's text size, so edge geometry is not
        ' drawn against the border.
        OveAll = SupExtExtents3d.ExpandBy(OveAll, SupExtEditor.TextSize(SupExtEditor.ActEdt) * 1.5)
        Dim AdjHgt As Double = SupExtExtents3d.Height(OveAll)
        Dim AdjWid As Double = SupExtExtents3d.Width(OveAll)

        Dim BitSin As Double = UseHgt / AdjHgt
        Dim TstSin As Double = UseWid / AdjWid
        ' Taking the smaller ratio keeps the aspect ratio. For example, extents 100 wide by 50
        ' tall into 200x200 give BitSin 4 and TstSin 2, so AvaSin is 2 and the drawing covers
        ' 200x100 pixels along the bottom with background above.
        Dim AvaSin As Double = Math.Min(BitSin, TstSin)

        ' The background's average brightness decides the fallback colour for items that carry no
        ' border colour.
        Dim AveVal As Integer = GenColor.Average(BakCol)
        ToBitmap.Dispose()
        ToBitmap = New Bitmap(UseWid, UseHgt)
        Using Gra As Graphics = Graphics.FromImage(ToBitmap)
            Gra.Clear(BakCol)
            For Each GraInf In DatLst
                Dim WrkCol As Color = GraInf.BdrCol
                ' Solid and Trace items are built with an empty border colour; they get white on
                ' dark backgrounds (average below 128) and black otherwise.
                If WrkCol.Equals(Color.Empty) Then
                    WrkCol = IIf(AveVal < 128, Color.White, Color.Black)
                End If
                Dim UseDsh As New Pen(WrkCol)
                ' A single point is drawn as a zero-length line so it shows as a dot.
                If GraInf.PntLst.Count = 1 Then
                    Dim AdjLft As Integer = CInt((GraInf.PntLst(0).X - OveAll.MinPoint.X) * AvaSin)
                    Dim AdjTop As Integer = CInt((GraInf.PntLst(0).Y - OveAll.MinPoint.Y) * AvaSin)
                    ' Drawing Y grows upward while bitmap rows grow downward, so the offset is
                    ' measured down from the image height.
                    AdjTop = UseHgt - AdjTop
                    Gra.DrawLine(UseDsh, AdjLft, AdjTop, AdjLft, AdjTop)
                ElseIf GraInf.PntLst.Count > 1 Then
                    ' Region rings (RegAct, PntLst empty) draw nothing, as said above.
                    Dim BitPnt As New List(Of PointF)
                    For LopCnt = 0 To GraInf.PntLst.Count - 1
                        Dim AdjLft As Integer = CInt((GraInf.PntLst(LopCnt).X - OveAll.MinPoint.X) * AvaSin)
                        Dim AdjTop As Integer = CInt((GraInf.PntLst(LopCnt).Y - OveAll.MinPoint.Y) * AvaSin)
                        AdjTop = UseHgt - AdjTop
                        BitPnt.Add(New PointF(AdjLft, AdjTop))
                    Next
                    ' Only consecutive points are joined, with no segment from last back to first;
                    ' closed shapes depend on the repeated first point that the Face, Circle and
                    ' closed Polyline branches append.
                    Dim Pnt1 As PointF = BitPnt(0)
                    For LopCnt = 1 To BitPnt.Count - 1
                        Gra.DrawLine(UseDsh, Pnt1, BitPnt(LopCnt))
                        Pnt1 = BitPnt(LopCnt)
                    Next
                End If
                ' BdrWid and FilCol are not used here; the Pen(Color) constructor gives the
                ' one-pixel width.
                UseDsh.Dispose()
            Next
        End Using
    End Function

#End Region

#Region "Class Manipulation"

    ''' <summary>
    ''' A line item keeps an ordered point run in PntLst, while a region item sets RegAct and keeps
    ''' rings in PriCol/SecCol. As a Structure it is copied by value, but the copies share the same
    ''' list objects. The parameterless New leaves RegAct False, colours Empty and all lists
    ''' Nothing.
    ''' </summary>
    Public Structure GraphicInfo
        Public RegAct As Boolean
        Public BdrCol As Color
        Public BdrWid As Double
        Public FilCol As Color
        Public PntLst As List(Of Point3d)
        Public PriCol As List(Of List(Of Point3d))
        Public SecCol As List(Of List(Of Point3d))
        ''' <summary>
        ''' Every constructor sets this to an empty string, and nothing else in this module assigns
        ''' it.
        ''' </summary>
        Public SrcObj As String

        ''' <summary>
        ''' Line item with a border colour only; the fill stays Color.Empty.
        ''' </summary>
        Public Sub New(ByVal UseCol As Color, ByVal UseLst As List(Of Point3d))
            Me.RegAct = False
            Me.BdrCol = UseCol
            Me.BdrWid = 0
            Me.FilCol = Color.Empty
            Me.PntLst = UseLst
            Me.PriCol = Nothing
            Me.SecCol = Nothing
            Me.SrcObj = ""
        End Sub

        ''' <summary>
        ''' Line item with separate border and fill; Solid and Trace pass Color.Empty as the border
        ''' so that ToBitmap chooses a contrasting colour.
        ''' </summary>
        Public Sub New(ByVal ColOne As Color, ByVal ColTwo As Color, ByVal UseLst As List(Of Point3d))
            Me.RegAct = False
            Me.BdrCol = ColOne
            Me.BdrWid = 0
            Me.FilCol = ColTwo
            Me.PntLst = UseLst
            Me.PriCol = Nothing
            Me.SecCol = Nothing
            Me.SrcObj = ""
        End Sub

        ''' <summary>
        ''' Region item; the ring lists are stored as given, and PntLst gets a new empty list so
        ''' readers of PntLst find it non-null.
        ''' </summary>
        Public Sub New(ByVal ColOne As Color, ByVal ColTwo As Color, ByVal DatOne As List(Of List(Of Point3d)),
                       ByVal DatTwo As List(Of List(Of Point3d)))
            Me.RegAct = True
            Me.BdrCol = ColOne
            Me.BdrWid = 0
            Me.FilCol = ColTwo
            Me.PntLst = New List(Of Point3d)
            Me.PriCol = DatOne
            Me.SecCol = DatTwo
            Me.SrcObj = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Sorts rings into outer and inner. For each ring not yet claimed, it claims every other
    ''' unclaimed ring that SupExtPoint3d.Encloses reports inside it as a hole (SecCol); rings never
    ''' claimed become outer rings (PriCol). Example: A encloses B and C is separate; A claims B, B
    ''' is skipped, C claims nothing, so PriCol = A, C and SecCol = B. GraInf.PriCol and SecCol must
    ''' already be non-Nothing lists.
    ''' </summary>
    Private Sub CalcInnerOuter(ByRef GraInf As GraphicInfo, ByVal TotCol As List(Of List(Of Point3d)))
        Dim BlkLst As New List(Of Integer)
        For LopCnt = 0 To TotCol.Count - 1
            If BlkLst.Contains(LopCnt) = False Then
                For LopTwo = 0 To TotCol.Count - 1
                    If BlkLst.Contains(LopTwo) = False Then
                        If SupExtPoint3d.Encloses(TotCol(LopCnt), TotCol(LopTwo)) = True Then
                            If SupExtPoint3d.Clockwise(TotCol(LopTwo)) = True Then
                                ' List.Reverse works in place, so the ring inside TotCol is
                                ' changed as well; holes leave here not clockwise as judged by
                                ' SupExtPoint3d.Clockwise, while outer rings keep their
                                ' orientation.
                                TotCol(LopTwo).Reverse()
                            End If
                            GraInf.SecCol.Add(TotCol(LopTwo))
                            BlkLst.Add(LopTwo)
                        End If
                    End If
                Next
            End If
        Next
        ' Outer rings keep their original TotCol order.
        For LopCnt = 0 To TotCol.Count - 1
            If BlkLst.Contains(LopCnt) = False Then
                GraInf.PriCol.Add(TotCol(LopCnt))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Explodes an entity, converts each piece with ToGraphics and recolours every result to the
    ''' parent's true colour.
    ''' </summary>
    Private Function CadExplode(ByVal ExpObj As Entity) As List(Of GraphicInfo)
        CadExplode = New List(Of GraphicInfo)

        Dim DskPrp As New List(Of DBObject)

        Dim TotObj As New DBObjectCollection
        ' Explode fills the collection with new objects that are not in the database, so this
        ' method owns them and must dispose them.
        ExpObj.Explode(TotObj)
        If TotObj.Count > 0 Then
            For Each CurObj As DBObject In TotObj
                Dim LclGra = ObjectExtract.ToGraphics(CurObj)
                For Each GraInf In LclGra
                    ' Only PntLst is carried over; the piece's own colours, width and region rings
                    ' are replaced, so a region piece contributes an empty point list.
                    CadExplode.Add(New GraphicInfo(SupExtEntity.TrueColor(ExpObj), GraInf.PntLst))
                Next
                DskPrp.Add(CurObj)
            Next
        End If

        ' Disposal can wait until all conversions finish because the results hold Point3d values,
        ' not references to the pieces.
        For Each DskObj In DskPrp
            DskObj.Dispose()
        Next
    End Function

#End Region

#Region "Object To Graphics"
    Public Function ToGraphics(ByVal PrcObj As DBObject) As List(Of GraphicInfo)
        'This function pulls a graphic image that best depicts the object without any clutter that isn't required to
        'display the item. This is used for the image strip and also for proxy rendering. As long as the color is
        'called automatically in this fashion then it will automatically adhere to design changes in the OK set up
        ToGraphics = New List(Of GraphicInfo)
        ' The block reference is exploded into temporaries, each converted and recoloured to the
        ' block colour; visible attributes are then added from the reference's own attribute
        ' collection.
        If TypeOf PrcObj Is BlockReference Then
            Dim UseBlk As BlockReference = PrcObj
            Dim TotInf = New DBObjectCollection
            Try
                ' Any exception in this loop is swallowed below; pieces already converted are kept
                ' and the attribute pass still runs.
                UseBlk.Explode(TotInf)
                Dim BlkCol As Color = SupExtEntity.TrueColor(UseBlk)
                For Each CurObj As DBObject In TotInf
                    Dim OneEse As New List(Of GraphicInfo)
                    If TypeOf CurObj Is AttributeDefinition Then
                        Dim ThsAtt As AttributeDefinition = CurObj
                        ' Constant attributes exist only in the block definition, so the
                        ' definition is searched by tag (case-insensitive) and a temporary
                        ' AttributeReference is placed with BlockTransform. Non-constant
                        ' definitions produce nothing here because their values come from the
                        ' attribute collection.
                        If ThsAtt.Constant = True Then
                            Dim ThsSet As ObjectId = UseBlk.BlockTableRecord
                            ' ObjectId.GetObject opens through the top transaction, which the
                            ' caller must have started.
                            Dim ThsBlk As BlockTableRecord = ThsSet.GetObject(OpenMode.ForRead)
                            For Each EseOid As ObjectId In ThsBlk
                                Dim EseEnt As Entity = EseOid.GetObject(OpenMode.ForRead)
                                If TypeOf EseEnt Is AttributeDefinition Then
                                    Dim AttDef As AttributeDefinition = EseEnt
                                    If AttDef.Tag.ToUpper.Equals(ThsAtt.Tag.ToUpper) = True Then
                                        Using ThsRef As New AttributeReference
                                            ThsRef.SetPropertiesFrom(ThsAtt)
                                            ThsRef.SetAttributeFromBlock(AttDef, UseBlk.BlockTransform)
                                            ' If several definitions match the tag, OneEse is
                                            ' reassigned each time and the last match wins.
                                            OneEse = ObjectExtract.ToGraphics(ThsRef)
                                        End Using
                                    End If
                                End If
                            Next
                        End If
                    Else
                        OneEse = ObjectExtract.ToGraphics(CurObj)
                    End If
                    If OneEse.Count > 0 Then
                        For Each GraInf In OneEse
                            ' Each piece is recoloured to the block's true colour, keeping only
                            ' its PntLst.
                            Dim ReaGra = New GraphicInfo(BlkCol, GraInf.PntLst)
                            ToGraphics.Add(ReaGra)
                        Next
                    End If
                    CurObj.Dispose()
                Next
            Catch ex As Exception

            End Try
            ' Attribute references keep their own colour, being rendered as MText through
            ' SupExtAttributeRef.ToMtext.
            For Each AttOid As ObjectId In UseBlk.AttributeCollection
                Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
                If AttRef.Invisible = False And GenStrings.IsValid(AttRef.TextString) = True Then
                    ' ColorIndex 256 is ByLayer; the attribute is opened for write and moved to
                    ' the block's layer, which changes the drawing inside the caller's transaction
                    ' rather than a copy.
                    If AttRef.ColorIndex = 256 Then
                        AttRef.UpgradeOpen()
                        AttRef.LayerId = UseBlk.LayerId
                    End If
                    Using TxtObj As MText = SupExtAttributeRef.ToMtext(AttRef)
                        ToGraphics.AddRange(ObjectExtract.ToGraphics(TxtObj))
                    End Using
                End If
            Next
        ElseIf TypeOf PrcObj Is BlockTableRecord Then
            Dim UseBlk As BlockTableRecord = PrcObj
            Dim ThsSet As ObjectId = UseBlk.ObjectId
            ' A record not yet added to a database has a null ObjectId, fails IsValid and yields
            ' nothing.
            If ThsSet.IsValid Then
                For Each ThsOid As ObjectId In UseBlk
                    Dim UseEnt As Entity = ThsOid.GetObject(OpenMode.ForRead)
                    ' Nested block references recurse through the BlockReference branch.
                    ToGraphics.AddRange(ObjectExtract.ToGraphics(UseEnt))
                Next
            End If
        ElseIf TypeOf PrcObj Is Solid3d Then
            ' When SupExtSolid3d.StlOutCapable is False, solids yield nothing.
            If SupExtSolid3d.StlOutCapable = True Then
                Dim SldObj As Solid3d = PrcObj
                Dim TriLst As List(Of Triangle) = SupExtSolid3d.ToTriangles(SldObj)
                ' Fewer than three triangles yield nothing; otherwise each triangle becomes its
                ' own line item.
                If TriLst.Count >= 3 Then
                    Dim FilCol As Color = SupExtEntity.TrueColor(SldObj)
                    ' The border is the fill colour passed through GenColor.Adjust with 0.95.
                    Dim BdrCol As Color = GenColor.Adjust(FilCol, 0.95F)
                    For Each TrnSet In TriLst
                        Dim ReaGra = New GraphicInfo
                        ReaGra.BdrCol = BdrCol
                        ReaGra.FilCol = FilCol
                        ReaGra.PntLst = TrnSet.Points
                        ToGraphics.Add(ReaGra)
                    Next
                End If
            End If
        ElseIf TypeOf PrcObj Is Arc Then
            Dim UseArc As Arc = PrcObj
            Dim PntLst As New List(Of Point3d)
            ' The arc is rebuilt as a CircularArc3d through start, middle and end so that
            ' ExtCircularArc can sample it; the exact start and end are added around the sampled
            ' points.
            Using ThsCur As New CircularArc3d(UseArc.StartPoint, SupExtArc.MidPoint(UseArc), UseArc.EndPoint)
                PntLst.Add(ThsCur.StartPoint)
                PntLst.AddRange(ExtCircularArc.Points(ThsCur, MidOrd))
                PntLst.Add(ThsCur.EndPoint)
            End Using
            Dim ReaGra = New GraphicInfo(SupExtEntity.TrueColor(UseArc), PntLst)
            ToGraphics.Add(ReaGra)
        ElseIf TypeOf PrcObj Is Circle Then
            Dim UseCir As Circle = PrcObj
            Dim PntLst As New List(Of Point3d)
            ' Samples 0, 12, ... 360, which is 31 points; the final sample repeats the start
            ' angle's position, closing the ring for ToBitmap.
            For LopCnt As Double = 0 To 360 Step 12
                Dim TmpPnt As Point3d = ExtMath.PntPolar(UseCir.Center, LopCnt, UseCir.Radius, Double.MinValue)
                PntLst.Add(TmpPnt)
            Next
            Dim ReaGra = New GraphicInfo(SupExtEntity.TrueColor(UseCir), PntLst)
            ToGraphics.Add(ReaGra)
        ElseIf TypeOf PrcObj Is Ellipse Then
            Dim UseOrb As Ellipse = PrcObj
            Dim PntLst As New List(Of Point3d)
            ' Total curve length split into 50 equal distances, nominally 51 samples from the
            ' start to the end distance; for a partial ellipse the points follow only the arc.
            Dim OrbLng As Double = UseOrb.GetDistanceAtParameter(UseOrb.EndParam)
            Dim StrDst As Double = OrbLng / 50
            Dim EndDst As Double = OrbLng
            Dim StpDst As Double = StrDst
            For Every As Double = 0 To EndDst Step StpDst
                PntLst.Add(UseOrb.GetPointAtDist(Every))
            Next
            Dim ReaGra = New GraphicInfo(SupExtEntity.TrueColor(UseOrb), PntLst)
            ToGraphics.Add(ReaGra)
        ElseIf TypeOf PrcObj Is Face Then
            Dim UseFce As Face = PrcObj
            Dim PntLst As New List(Of Point3d)
            ' Four vertices plus the first again (five points) so the outline closes; a
            ' three-sided face simply repeats a vertex.
            For LopCnt As Integer = 0 To 3
                PntLst.Add(UseFce.GetVertexAt(CShort(LopCnt)))
            Next
            PntLst.Add(PntLst(0))
            Dim ReaGra = New GraphicInfo(SupExtEntity.TrueColor(UseFce), PntLst)
            ToGraphics.Add(ReaGra)
        ElseIf TypeOf PrcObj Is GeoPositionMarker Then
            'Convert to crosshair outline
            Dim UseGeo As GeoPositionMarker = PrcObj
            Dim ThsCol As Color = SupExtEntity.TrueColor(UseGeo)
            ' GEOMARKPOSITIONSIZE sets the circle radius and the offset of each cross-arm end from
            ' the marker position; each temporary entity is converted recursively and disposed.
            Dim CurDev As Double = Application.GetSystemVariable("GEOMARKPOSITIONSIZE")
            Using NewCir As New Circle(UseGeo.Position, Vector3d.ZAxis, CurDev)
                ToGraphics.AddRange(ObjectExtract.ToGraphics(NewCir))
            End Using
            Using HorTwo As New Line(SupExtPoint3d.West(UseGeo.Position, CurDev), SupExtPoint3d.East(UseGeo.Position, CurDev))
                ToGraphics.AddRange(ObjectExtract.ToGraphics(HorTwo))
            End Using
            Using VerTwo As New Line(SupExtPoint3d.South(UseGeo.Position, CurDev), SupExtPoint3d.North(UseGeo.Position, CurDev))
                ToGraphics.AddRange(ObjectExtract.ToGraphics(VerTwo))
            End Using

            Using UsMTx As MText = UseGeo.MText
                Dim EndPnt As Point3d
                Dim ExtLim As Extents3d = UsMTx.GeometricExtents
                ' HozPnt lies on the marker circle, CurDev from the position along the azimuth
                ' toward the label location.
                Dim HozPnt As Point3d = SupExtPoint3d.PointPolar(UseGeo.Position, ExtMath.Azimuth(UseGeo.Position, UseGeo.MText.Location), CurDev)
                ' The leader stops 0.65 label widths from the label centre on the marker's side,
                ' which is 0.15 width short of the near edge. Example: centre X 10, width 4,
                ' HozPnt X 2 give EndPnt X 7.4 while the label starts at 8.
                If SupExtExtents3d.Center(ExtLim).X > HozPnt.X Then
                    EndPnt = SupExtPoint3d.West(SupExtExtents3d.Center(ExtLim), SupExtExtents3d.Width(ExtLim) * 0.65)
                ElseIf SupExtExtents3d.Center(ExtLim).X < HozPnt.X Then
                    EndPnt = SupExtPoint3d.East(SupExtExtents3d.Center(ExtLim), SupExtExtents3d.Width(ExtLim) * 0.65)
                End If

                Using HozLne As New Line(HozPnt, EndPnt)
                    ToGraphics.AddRange(ObjectExtract.ToGraphics(HozLne))
                End Using
                ToGraphics.AddRange(ObjectExtract.ToGraphics(UsMTx))
            End Using
        ElseIf TypeOf PrcObj Is Hatch Then
            Dim UseHch As Hatch = PrcObj
            ' Pattern names containing "SOLID" (case-sensitive) produce nothing; other hatches are
            ' exploded into pattern pieces in the hatch colour.
            If UseHch.PatternName.Contains("SOLID") = False Then
                ToGraphics.AddRange(CadExplode(UseHch))
            End If
        ElseIf TypeOf PrcObj Is Leader Then
            Dim UseDwl As Leader = PrcObj
            ToGraphics.AddRange(CadExplode(UseDwl))
        ElseIf TypeOf PrcObj Is Line Then
            Dim UseLne As Line = PrcObj
            Dim PntLst As New List(Of Point3d)
            ' A zero-length line becomes a single point, which ToBitmap draws as a dot.
            If UseLne.StartPoint.Equals(UseLne.EndPoint) Then
                PntLst.Add(UseLne.StartPoint)
            Else
                PntLst.Add(UseLne.StartPoint)
                PntLst.Add(UseLne.EndPoint)
            End If
            Dim CnvObj As New GraphicInfo(SupExtEntity.TrueColor(UseLne), PntLst)
            ToGraphics.Add(CnvObj)
        ElseIf TypeOf PrcObj Is MLeader Then
            Dim UseDwl As MLeader = PrcObj
            ToGraphics.AddRange(CadExplode(UseDwl))
        ElseIf TypeOf PrcObj Is Mline Then
            Dim UseMln As Mline = PrcObj
            ToGraphics.AddRange(CadExplode(UseMln))
        ElseIf TypeOf PrcObj Is MPolygon Then
            Dim UsePly As MPolygon = PrcObj
            ' MPolygon becomes one region item with border width 0.25, and its loops are sorted by
            ' CalcInnerOuter.
            Dim GraInf = New GraphicInfo
            GraInf.BdrCol = SupExtEntity.TrueColor(UsePly)
            GraInf.BdrWid = 0.25
            GraInf.RegAct = True
            ' The fill colour is read late-bound through the COM AcadObject; FromArgb with three
            ' components gives an opaque colour.
            Dim TmpCol = UsePly.AcadObject.PatternFillTrueColor
            Dim BluVal As Byte = TmpCol.Blue
            Dim GrnVal As Byte = TmpCol.Green
            Dim RedVal As Byte = TmpCol.Red
            GraInf.FilCol = System.Drawing.Color.FromArgb(RedVal, GrnVal, BluVal)
            GraInf.PriCol = New List(Of List(Of Point3d))
            GraInf.SecCol = New List(Of List(Of Point3d))
            'Retrieve primary set
            Dim TotCol As New List(Of List(Of Point3d))
            For LopCnt = 0 To UsePly.NumMPolygonLoops - 1
                Dim OneSet As New List(Of Point3d)
                ' Only vertex positions are taken; bulges are ignored, so curved loop edges become
                ' straight chords.
                For Each CurVtx As BulgeVertex In UsePly.GetMPolygonLoopAt(LopCnt)
                    OneSet.Add(SupExtPoint2d.To3D(CurVtx.Vertex))
                Next
                SupExtPoint3d.PurgeDups(OneSet, True)
                TotCol.Add(OneSet)
            Next
            ' PriCol and SecCol were created above because CalcInnerOuter adds to them.
            ObjectExtract.CalcInnerOuter(GraInf, TotCol)
            ToGraphics.Add(GraInf)
        ElseIf TypeOf PrcObj Is MText Then
            Dim UseMtx As MText = PrcObj
            Dim DftCol As Color = SupExtEntity.TrueColor(UseMtx)
            ' Each fragment carries its own font, height, alignment, location and rotation, so
            ' each gets a fresh GenVectFont that is disposed afterwards.
            Dim AryFrg As List(Of SupExtText.TextFragment) = SupExtText.ToFragments(UseMtx)
            For Each ThsFrg In AryFrg
                Using NewFnt = New GenVectFont
                    NewFnt.Align = ThsFrg.AliVal
                    NewFnt.Height = ThsFrg.TxtHgt
                    NewFnt.Location = SupExtBridge.ToPointX(ThsFrg.LocPnt)
                    NewFnt.Rotation = GenDouble.ToDegrees(ThsFrg.RotAng)
                    ' SHX fonts are built as single strokes, and each stroke becomes a line item
                    ' in the text colour.
                    If ThsFrg.FntNam.ToUpper.EndsWith(".SHX") = True Then
                        NewFnt.BuildSimple(ThsFrg.TxtStr)
                        Dim ShxSet As List(Of List(Of EntitySupport.PointX)) = NewFnt.Results()
                        For Each OneSet As List(Of EntitySupport.PointX) In ShxSet
                            Dim TmpGra As New GraphicInfo(DftCol, SupExtBridge.ToPoint3d(OneSet))
                            ToGraphics.Add(TmpGra)
                        Next
                    Else
                        NewFnt.Bold = ThsFrg.FntBld
                        NewFnt.Italic = ThsFrg.FntIta
                        NewFnt.Name = ThsFrg.FntNam
                        ' Other fonts are built as outlines into one region item: PriCol takes the
                        ' Outer scope, SecCol takes the All scope, and border and fill both use
                        ' the text colour.
                        NewFnt.BuildOutline(ThsFrg.TxtStr)
                        Dim CurGra = New GraphicInfo
                        CurGra.RegAct = True
                        CurGra.BdrCol = DftCol
                        CurGra.FilCol = DftCol
                        CurGra.PntLst = New List(Of Point3d)
                        CurGra.PriCol = SupExtBridge.ToPoint3d(NewFnt.Results(GenShared.RegionScope.Outer))
                        CurGra.SecCol = SupExtBridge.ToPoint3d(NewFnt.Results(GenShared.RegionScope.All))
                        ToGraphics.Add(CurGra)
                    End If
                End Using
            Next
        ElseIf TypeOf PrcObj Is Polyline Then
            Dim UsePly As Polyline = PrcObj
            Dim PntLst As New List(Of Point3d)
            ' Rounding to 5 decimals treats any polyline shorter than 0.000005 as zero length.
            If RoundTo(UsePly.Length, 5) > 0 Then
                'Process larger items
                For IdxOne = 0 To UsePly.NumberOfVertices - 1
                    PntLst.Add(UsePly.GetPoint3dAt(IdxOne))
                    Dim BulVal As Double = UsePly.GetBulgeAt(IdxOne)
                    If BulVal.Equals(0) = False Then
                        ' A bulge on the last vertex belongs to the closing segment, which ends at
                        ' vertex 0.
                        Dim IdxTwo As Integer = IIf(IdxOne < UsePly.NumberOfVertices - 1, IdxOne + 1, 0)
                        Dim StrPnt As Point3d = UsePly.GetPoint3dAt(IdxOne)
                        Dim EndPnt As Point3d = UsePly.GetPoint3dAt(IdxTwo)
                        ' For a lightweight Polyline the parameter at vertex i is i, so StrPrc +
                        ' 0.5 is the middle of this segment. The arc through start, middle and end
                        ' adds only intermediate points, since the loop adds the vertices itself.
                        Dim StrPrc As Double = UsePly.GetParameterAtPoint(SupExtPoint3d.Last(PntLst))
                        ' Skips bulges that have no following segment. With an open 3-vertex
                        ' polyline EndParam is 2, so vertex 2 gives 2.5 and is skipped; closed,
                        ' EndParam is 3 and vertex 2 is sampled toward vertex 0.
                        If StrPrc + 0.5 < UsePly.EndParam Then
                            Dim MidPnt As Point3d = UsePly.GetPointAtParameter(StrPrc + 0.5)
                            Using ThsCur As New CircularArc3d(StrPnt, MidPnt, EndPnt)
                                PntLst.AddRange(ExtCircularArc.Points(ThsCur, MidOrd))
                            End Using
                        End If
                    End If
                Next
                ' Closed polylines get the first point appended unless the last point already
                ' equals it.
                If UsePly.Closed = True Then
                    If Not (SupExtPoint3d.Last(PntLst).Equals(SupExtPoint3d.First(PntLst))) Then
                        PntLst.Add(SupExtPoint3d.First(PntLst))
                    End If
                End If
                Dim CnvObj As New GraphicInfo(SupExtEntity.TrueColor(UsePly), PntLst)
                ' The polyline width is stored in BdrWid, though ToBitmap does not use it.
                CnvObj.BdrWid = SupExtPolyline.Width(UsePly)
                ToGraphics.Add(CnvObj)
            Else
                'Cleanup after erroneously made polylines
                PntLst.Add(UsePly.StartPoint)
                Dim CnvObj As New GraphicInfo(SupExtEntity.TrueColor(UsePly), PntLst)
                ToGraphics.Add(CnvObj)
            End If
        ElseIf TypeOf PrcObj Is Polyline2d Then
            Dim UsePly As Polyline2d = PrcObj
            ' SupExtCurve.DeCurved supplies the point run for both 2D and 3D polylines.
            Dim PntLst As List(Of Point3d) = SupExtCurve.DeCurved(UsePly)
            Dim CnvObj As New GraphicInfo(SupExtEntity.TrueColor(UsePly), PntLst)
            ToGraphics.Add(CnvObj)
        ElseIf TypeOf PrcObj Is Polyline3d Then
            Dim UsePly As Polyline3d = PrcObj
            Dim PntLst As List(Of Point3d) = SupExtCurve.DeCurved(UsePly)
            Dim CnvObj As New GraphicInfo(SupExtEntity.TrueColor(UsePly), PntLst)
            ToGraphics.Add(CnvObj)
        ElseIf TypeOf PrcObj Is DBPoint Then
            Dim UsePnt As DBPoint = PrcObj
            Dim PntLst As New List(Of Point3d)
            PntLst.Add(UsePnt.Position)
            Dim CnvObj As New GraphicInfo(SupExtEntity.TrueColor(UsePnt), PntLst)
            ToGraphics.Add(CnvObj)
        ElseIf TypeOf PrcObj Is Autodesk.AutoCAD.DatabaseServices.Region Then
            Dim UseReg As Autodesk.AutoCAD.DatabaseServices.Region = PrcObj
            ToGraphics.AddRange(CadExplode(UseReg))
        ElseIf TypeOf PrcObj Is Solid Then
            Dim UseSld As Solid = PrcObj
            Dim PntLst As New List(Of Point3d)
            ' 2D solids store their third and fourth corners crosswise, so reading 0, 1, 3, 2
            ' gives the corners in outline order; the entity colour becomes the fill and the
            ' border is left empty.
            PntLst.Add(UseSld.GetPointAt(0))
            PntLst.Add(UseSld.GetPointAt(1))
            PntLst.Add(UseSld.GetPointAt(3))
            PntLst.Add(UseSld.GetPointAt(2))
            Dim CnvObj As New GraphicInfo(Color.Empty, SupExtEntity.TrueColor(UseSld), PntLst)
            ToGraphics.Add(CnvObj)
        ElseIf TypeOf PrcObj Is Spline Then
            ' The spline is converted to a temporary Polyline and exploded; pieces take the colour
            ' SupExtEntity.TrueColor reports for that converted polyline.
            Using QikLne As Polyline = CType(CType(PrcObj, Spline).ToPolyline, Polyline)
                ToGraphics.AddRange(CadExplode(QikLne))
            End Using
        ElseIf TypeOf PrcObj Is DBText Then
            ' Plain text and the temporary AttributeReference from the block branch (both DBText)
            ' go through MText, reusing the font handling above.
            Using TmpMtx As MText = SupExtText.ToMtext(PrcObj)
                ToGraphics.AddRange(ObjectExtract.ToGraphics(TmpMtx))
            End Using
        ElseIf TypeOf PrcObj Is Trace Then
            Dim UseTrc As Trace = PrcObj
            Dim PntLst As New List(Of Point3d)
            ' Same corner order as the Solid branch, because traces store their corners the same
            ' way.
            PntLst.Add(UseTrc.GetPointAt(0))
            PntLst.Add(UseTrc.GetPointAt(1))
            PntLst.Add(UseTrc.GetPointAt(3))
            PntLst.Add(UseTrc.GetPointAt(2))
            Dim CnvObj As New GraphicInfo(Color.Empty, SupExtEntity.TrueColor(UseTrc), PntLst)
            ToGraphics.Add(CnvObj)
        End If
    End Function

#End Region

End Module
