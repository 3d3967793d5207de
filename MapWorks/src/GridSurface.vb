Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

''' <summary>
''' A rectangular grid of node heights. Row index runs north and column index runs east from the
''' extents' minimum point in steps of CelHgt and CelWid. NulVal marks nodes with no height.
''' </summary>
Public Class GridSurface

  Private _CurNam As String = ""
  Private _DesStr = ""
  <DebuggerBrowsable(DebuggerBrowsableState.Never)>
  Private _EchRes As Boolean = True
  Private _PrjCod As String = ""
  Private _CelWid As Double = 0
  Private _CelHgt As Double = 0
  Private _DatTim As Date = Now
  Private _ExtBox As New Extents3d
  Private _NumRow As Integer = 0
  Private _NumCol As Integer = 0
  Private _NulVal As Double = -9999
  Private _Rotate As Double = 0

  Private _LnkFil As String = ""
  Private _ElvDat(,) As Double
  Private _ValSur As Boolean = False

  Private Const GrdHdrAid As String = "DSMW_GRIDHEADER"

#Region " Properties "


  ''' <summary> The grid cell height </summary>
  ReadOnly Property CelHgt As Double
    Get
      Return _CelHgt
    End Get
  End Property

  ''' <summary> The grid cell width </summary>
  ReadOnly Property CelWid As Double
    Get
      Return _CelWid
    End Get
  End Property


  ''' <summary> The surface date time (revision level) </summary>
  Property DatTim() As DateTime
    Get
      Return _DatTim
    End Get
    Set(ByVal value As DateTime)
      _DatTim = value
    End Set
  End Property

  ''' <summary> The surface description (up to 128 characters </summary>
  Property Description() As String
    Get
      ' The stored text may carry a terminator from the header, so it is stripped before use.
      Return GenStrings.StripTerminator(_DesStr.ToString).Trim
    End Get
    Set(ByVal value As String)
      _DesStr = value
    End Set
  End Property


  ''' <summary> The Extents3d object for the surface </summary>
  ReadOnly Property Extents() As Extents3d
    Get
      Return _ExtBox
    End Get
  End Property


  ''' <summary> Indicates if the surface results should be echoed to the screen</summary>
  Property EchoOutput() As Boolean
    Get
      Return _EchRes
    End Get
    Set(ByVal value As Boolean)
      _EchRes = value
    End Set
  End Property

  ''' <summary> The surface file link </summary>
  Property LinkFile() As String
    Get
      Return _LnkFil
    End Get
    Set(ByVal value As String)
      _LnkFil = value
    End Set
  End Property

  ''' <summary> Returns the mean elevation of all the grid nodes </summary>
  ReadOnly Property MeanElevation() As Double
    Get
      Dim elvLst As New List(Of Double)
      For X = 0 To _NumRow - 1
        For Y = 0 To _NumCol - 1
          ' NulVal nodes are excluded from the mean by exact comparison.
          If Not _ElvDat(X, Y).Equals(_NulVal) Then
            elvLst.Add(_ElvDat(X, Y))
          End If
        Next
      Next
      Return GenDouble.Average(elvLst)
    End Get
  End Property

  ''' <summary> The surface name </summary>
  Property Name() As String
    Get
      Return _CurNam
    End Get
    Set(ByVal value As String)
      _CurNam = value
    End Set
  End Property

  ''' <summary> The number of rows in the surface grid </summary>
  ReadOnly Property NumRow() As Integer
    Get
      Return _NumRow
    End Get
  End Property

  ''' <summary> The number of columns in the surface grid </summary>
  ReadOnly Property NumCol() As Integer
    Get
      Return _NumCol
    End Get
  End Property

  ''' <summary> The surface projection coordinate system code (AutoCAD)</summary>
  Property PrjCod() As String
    Get
      Return _PrjCod
    End Get
    Set(ByVal value As String)
      _PrjCod = value
    End Set
  End Property

  ''' <summary> The rotation angle of the grid</summary>
  ReadOnly Property Rotation() As Double
    Get
      Return _Rotate
    End Get
  End Property


  ''' <summary> Return the grid's null value </summary>
  ReadOnly Property NulVal() As Double
    Get
      Return _NulVal
    End Get
  End Property


  Property IsValid() As Boolean
    Get
      Return _ValSur
    End Get
    Set(ByVal value As Boolean)
      _ValSur = value
    End Set
  End Property

  Public Sub New()

  End Sub

  Public Sub New(SurNam As String,
                 BoxExt As Extents3d,
                 TarSiz As Double)

    _CurNam = SurNam
    ' The count is the span over the cell size plus one, rounded by CInt. For example, a span of
    ' 104 with size 10 gives 11.4, so 11 nodes, and a span of 105 gives 11.5, which rounds to
    ' even, so 12.
    _NumRow = CInt(SupExtExtents3d.Height(BoxExt) / TarSiz + 1)
    _NumCol = CInt(SupExtExtents3d.Width(BoxExt) / TarSiz + 1)
    _CelHgt = TarSiz
    _CelWid = TarSiz
    ' The extents are re-centred on the box centre and span (NumRow-1)*TarSiz, which is the node
    ' span. For example, 11 columns of 10 around centre 50 start at 0.
    Dim lwrLfGrdN As Double = SupExtExtents3d.Center(BoxExt).Y - (_NumRow - 1) * TarSiz * 0.5
    Dim uprRhGrdN As Double = SupExtExtents3d.Center(BoxExt).Y + (_NumRow - 1) * TarSiz * 0.5
    Dim lwrLfGrdE As Double = SupExtExtents3d.Center(BoxExt).X - (_NumCol - 1) * TarSiz * 0.5
    Dim uprRhGrdE As Double = SupExtExtents3d.Center(BoxExt).X + (_NumCol - 1) * TarSiz * 0.5
    Dim lwrLfGrd As New Point3d(lwrLfGrdE, lwrLfGrdN, BoxExt.MinPoint.Z)
    Dim uprRhGrd As New Point3d(uprRhGrdE, uprRhGrdN, BoxExt.MaxPoint.Z)
    _ExtBox = New Extents3d(lwrLfGrd, uprRhGrd)
    ' This constructor uses -32737 as the null value, while SetParms and the default of SetNull
    ' use -9999.
    _NulVal = -32737
    ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
    For X As Integer = 0 To _NumRow - 1
      For Y As Integer = 0 To _NumCol - 1
        _ElvDat(X, Y) = _NulVal
      Next
    Next

  End Sub

#End Region

#Region " Methods "

  ''' <summary>
  ''' Reads the MapWorks header information and extracts it 
  ''' to local variables
  ''' </summary>
  ''' <param name="UseHed"></param>
  ''' <remarks></remarks>
  Private Sub HeaderGet(UseHed As GridSupport.GridHeader)

    _DesStr = UseHed.DesStr
    _PrjCod = UseHed.PrjCod.ToString
    _CelWid = UseHed.CelWid
    _CelHgt = UseHed.CelHgt
    _DatTim = UseHed.DatTim
    ' The existing extents are replaced by the header's box.
    _ExtBox = New Extents3d(New Point3d(UseHed.EasMin, UseHed.NorMin, UseHed.ElvMin),
                            New Point3d(UseHed.EasMax, UseHed.NorMax, UseHed.ElvMax))
    _NumRow = UseHed.NumRow
    _NumCol = UseHed.NumCol
    _Rotate = UseHed.Rotate
    _NulVal = UseHed.NulVal
    Return
  End Sub


  ''' <summary>
  ''' Interpolates the elevation at the requested point location 
  ''' </summary>
  ''' <param name="ChkPnt">The point (x,y)</param>
  ''' <returns>The elevation of the point (returns Null value if outside the grid</returns>
  ''' <remarks></remarks>
  Public Function ElevationAt(ChkPnt As Point3d) As Double

    ' Any miss returns the literal -9999, whatever NulVal holds. A miss is a point outside the
    ' extents, a triangle with a NulVal node, or no ray hit.
    ElevationAt = -9999
    If Not SupExtExtents3d.Encloses(_ExtBox, ChkPnt, True) Then Return ElevationAt

    ' With -1 Row and Column return the node at or below the coordinate, and with 1 the node at or
    ' above it. The two agree only when the point lies exactly on a grid line.
    Dim sthRow As Integer = Row(ChkPnt.Y, -1)
    Dim sthCol As Integer = Column(ChkPnt.X, -1)
    Dim nthRow As Integer = Row(ChkPnt.Y, 1)
    Dim nthCol As Integer = Column(ChkPnt.X, 1)
    Dim sthWel As Point3d
    Dim nthWel As Point3d
    Dim nthEas As Point3d
    Dim sthEas As Point3d
    Dim triA As Triangle
    Dim triB As Triangle
    Dim triP As Triangle

    If sthRow.Equals(nthRow) AndAlso sthCol.Equals(nthCol) Then
      'Grid point
      ElevationAt = _ElvDat(sthRow, sthCol)
    ElseIf sthRow.Equals(nthRow) Then
      'Interpolate along a row
      sthWel = NodeLocation(sthRow, sthCol)
      nthEas = NodeLocation(sthRow, nthCol)
      'Find the elevation on the line
      ElevationAt = SupExtPoint3d.PntElevOnLine(sthWel, nthEas, ChkPnt)
    ElseIf sthCol.Equals(nthCol) Then
      'Interpolate along a column
      sthWel = NodeLocation(sthRow, sthCol)
      nthWel = NodeLocation(nthRow, sthCol)
      'Find the elevation on the line
      ElevationAt = SupExtPoint3d.PntElevOnLine(sthWel, nthWel, ChkPnt)
    Else
      sthWel = NodeLocation(sthRow, sthCol)
      nthWel = NodeLocation(nthRow, sthCol)
      nthEas = NodeLocation(nthRow, nthCol)
      sthEas = NodeLocation(sthRow, nthCol)
      ' The cell is split along its south-west to north-east diagonal. A point on that diagonal is
      ' tested against triA first.
      triA = New Triangle(sthWel, nthWel, nthEas, 0)
      triB = New Triangle(sthWel, nthEas, sthEas, 0)
      'Interpolate within a cell
      triP = If(triA.Encloses(ChkPnt, False), triA, triB)
      If Not SupExtPoint3d.Elevations(triP.Points).Contains(_NulVal) Then
        'If none of the triangle points contain the null value, then
        'interpolate inside the triangle
        Dim ptA As New Point3d(ChkPnt.X, ChkPnt.Y, 32500)
        Dim ptB As New Point3d(ChkPnt.X, ChkPnt.Y, 32000)
        Dim PntOut As Point3d = Nothing
        ' The vertical ray through the point, from Z 32500 to 32000, is cut with the triangle's
        ' plane. A positive result means a hit, and the Z of the hit is the height.
        If ExtMath.RayPlaneIntersect(ptA, ptB, triP.PointA, _
                                     triP.PointB, triP.PointC, PntOut) > 0 Then
          ElevationAt = PntOut.Z
        End If
      End If

    End If

    Return ElevationAt
  End Function

  Public Function ElevationAt(RowInd As Integer, ColInd As Integer) As Double
    ' The raw node value is returned with no range check, and it may be NulVal.
    Return _ElvDat(RowInd, ColInd)
  End Function


  ''' <summary>
  ''' Returns a list of points in the surface grid 
  ''' </summary>
  ''' <returns>List of Point3d values</returns>
  ''' <remarks></remarks>
  Public Function GetPoints() As List(Of Point3d)
    Dim PntLst As New List(Of Point3d)
    Dim CelLoc As Point3d
    For X As Long = 0 To _NumRow - 1
      Dim RowNor As Double = _ExtBox.MinPoint.Y + (X * _CelHgt)
      For Y As Long = 0 To _NumCol - 1
        If _ElvDat(X, Y) <> _NulVal Then ' Do only useable points
          Dim ColEas As Double = _ExtBox.MinPoint.X + (Y * _CelWid)
          CelLoc = New Point3d(ColEas, RowNor, _ElvDat(X, Y))
          PntLst.Add(CelLoc)
        End If
      Next
    Next
    Return PntLst
  End Function

  ''' <summary>
  ''' Returns a list of points in the surface grid
  ''' </summary>
  ''' <param name="ExtBox">Extents of clipping box</param>
  ''' <returns>List of Point3d values</returns>
  ''' <remarks></remarks>
  Public Function GetPoints(ExtBox As Extents3d) As List(Of Point3d)
    Dim PntLst As New List(Of Point3d)
    For X As Long = 0 To _NumRow - 1
      Dim RowNor As Double = _ExtBox.MinPoint.Y + (X * _CelHgt)
      For Y As Long = 0 To _NumCol - 1
        If _ElvDat(X, Y) <> _NulVal Then ' Do only useable points
          Dim ColEas As Double = _ExtBox.MinPoint.X + (Y * _CelWid)
          Dim CelLoc As New Point3d(ColEas, RowNor, _ElvDat(X, Y))
          ' Node positions come from the grid's own extents, and the parameter only filters them.
          If SupExtExtents3d.Encloses(ExtBox, CelLoc, True) Then PntLst.Add(New Point3d(ColEas, RowNor, _ElvDat(X, Y)))
        End If
      Next
    Next
    Return PntLst
  End Function

  ''' <summary>
  ''' Returns the intersection of a line with the surface
  ''' </summary>
  ''' <param name="PriPnt">First point of the line</param>
  ''' <param name="SecPnt">Second point of the line</param>
  ''' <returns>Always the origin</returns>
  ''' <remarks></remarks>
  Public Function Intersection(PriPnt As Point3d, SecPnt As Point3d) As Point3d
    Return Point3d.Origin
  End Function

  Private Sub HeaderSet(ByRef UseHed As GridSupport.GridHeader)

    UseHed.CreNam = ""
    UseHed.HdrStr = "MapWorks Surface Grid"
    UseHed.HdrVer = 1
    UseHed.DesStr = _DesStr
    ' The project code is stored as an integer, so its text form does not round-trip.
    UseHed.PrjCod = GenStrings.ToInteger(_PrjCod)
    UseHed.CelWid = _CelWid
    UseHed.CelHgt = _CelHgt
    UseHed.DatTim = _DatTim
    UseHed.EasMin = _ExtBox.MinPoint.X
    UseHed.NorMin = _ExtBox.MinPoint.Y
    UseHed.ElvMin = _ExtBox.MinPoint.Z
    UseHed.EasMax = _ExtBox.MaxPoint.X
    UseHed.NorMax = _ExtBox.MaxPoint.Y
    UseHed.ElvMax = _ExtBox.MaxPoint.Z
    UseHed.NumRow = _NumRow
    UseHed.NumCol = _NumCol
    UseHed.Rotate = _Rotate
    UseHed.NulVal = _NulVal
    Return
  End Sub

  ''' <summary>
  ''' Returns the (x,y,z) location of the requested node
  ''' </summary>
  ''' <param name="Row">The Row Index</param>
  ''' <param name="Col">The Column Index</param>
  ''' <returns>The Point3d value of the location (0,0,0 if invalid indices)</returns>
  ''' <remarks></remarks>
  Private Function NodeLocation(Row As Long, Col As Long) As Point3d

    ' Out-of-range indices return Nothing, which is the origin point.
    If Row < _NumRow AndAlso Col < _NumCol Then
      'Calculate the location of the grid node
      Dim NodeEas As Double = _ExtBox.MinPoint.X + (Col * _CelWid)
      Dim NodeNor As Double = _ExtBox.MinPoint.Y + (Row * _CelHgt)
      Dim NodeElv As Double = _ElvDat(Row, Col)
      Return New Point3d(NodeEas, NodeNor, NodeElv)
    Else
      Return Nothing
    End If
  End Function


  Public Sub ApplyBoundary(BndPts As List(Of Point3d), BndTyp As Integer)


    'No bounding or bounding with Null polygons
    If BndPts Is Nothing Then Return
    ' Fewer than three points cannot enclose an area, so the grid is left unchanged.
    If BndPts.Count <= 2 Then Return
    Dim Inside As Boolean = False


    'Determine the extents of the Null polygon
    Dim BndBox As Extents3d = SupExtPoint3d.Extents(BndPts)

    Dim NodWel As Double = _ExtBox.MinPoint.Y
    For X As Integer = 0 To _NumRow - 1
      ' NodSth starts one cell west of the origin, so the first increment inside the loop lands on
      ' column 0.
      Dim NodSth As Double = _ExtBox.MinPoint.X - _CelWid

      For Y As Integer = 0 To _NumCol - 1
        'Determine the location of the node
        NodSth += _CelWid
        'Need to know if the node is elevated to a point
        If _ElvDat(X, Y) <> _NulVal Then
          Inside = ExtMath.PntInPoly(New Point3d(NodSth, NodWel, 0),
                                     BndBox, BndPts, True)
          ' Type 1 keeps nodes inside the polygon and type 2 keeps nodes outside. Any other type
          ' changes nothing. Nodes already at NulVal are never restored.
          If BndTyp = 1 And Not Inside Then
            _ElvDat(X, Y) = _NulVal
          ElseIf BndTyp = 2 And Inside Then
            _ElvDat(X, Y) = _NulVal
          End If
        End If
      Next
      NodWel += _CelHgt
    Next
  End Sub

  Public Sub ApplyBoundaries(BndCol As List(Of KeyValuePair(Of Integer, List(Of Point3d))))

    ' Boundaries apply in list order, and each one can only remove nodes, so a node cleared by an
    ' earlier boundary stays cleared.
    For Each BndPar As KeyValuePair(Of Integer, List(Of Point3d)) In BndCol
      ApplyBoundary(BndPar.Value, BndPar.Key)
    Next
  End Sub


  ''' <summary>
  ''' Applies an inverse distance to the surface
  ''' </summary>
  ''' <param name="PntLst">List of points</param>
  ''' <returns>True if successful </returns>
  ''' <remarks></remarks>
  Public Function ApplyInvDist(PntLst As List(Of Point3d),
                               SrcRad As Double,
                               Optional PowVal As Double = 1.0) As Boolean

    ApplyInvDist = True
    Const PntTol As Double = 0.01

    Dim GrdEas, GrdNor, GrdElv, NelSum, DisAcu, PntDis As Double

    Dim MinElv As Double = Double.MaxValue
    Dim MaxElv As Double = Double.MinValue

    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Applying InvDist:", _NumRow)
    For X As Integer = 0 To _NumRow - 1
      GrdNor = _ExtBox.MinPoint.Y + (X * _CelHgt)
      For Y As Integer = 0 To _NumCol - 1
        GrdEas = _ExtBox.MinPoint.X + (Y * _CelWid)
        'Reset the measures for the next node
        DisAcu = 0.0
        NelSum = 0.0
        ' Nodes with no point inside SrcRad are written as NulVal.
        GrdElv = _NulVal
        For Each TrgPnt As Point3d In PntLst
          'First check to see if the point falls within the
          'user selected radius
          If ExtMath.Distance(TrgPnt, New Point3d(GrdEas, GrdNor, 0), False) <= SrcRad Then

            ' A point within 0.01 of the node in both X and Y is taken as the node's value, and
            ' the remaining points are not scanned.
            If Math.Abs(TrgPnt.X - GrdEas) < PntTol AndAlso Math.Abs(TrgPnt.Y - GrdNor) < PntTol Then

              'If point falls within the tolerance of the grid intersection
              'assume the value is correct and stop
              GrdElv = TrgPnt.Z
              ' NelSum is cleared at that snap, so the weighted average below does not overwrite the
              ' snapped Z.
              NelSum = 0.0
              Exit For
            Else
              'If the trial point falls within the radius
              '1) Add up 1/dist * elev
              '2) Add up 1/dist
              Dim DifEas As Double = TrgPnt.X - GrdEas
              Dim DifNor As Double = TrgPnt.Y - GrdNor
              Dim PwrDis As Double = (DifEas * DifEas) + (DifNor * DifNor)
              ' PwrDis is the squared distance, so raising it to PowVal/2 gives distance^PowVal.
              ' For example, a point 3 east and 4 north with PowVal 2 has a weight of 1/25.
              PntDis = PwrDis ^ (PowVal * 0.5)
              DisAcu += (TrgPnt.Z / PntDis)
              NelSum += (1.0 / PntDis)
            End If
          End If                         'Destination point within Search radius

        Next                              'Source point list

        If NelSum > 0 Then GrdElv = DisAcu / NelSum
        If GrdElv <> _NulVal Then
          MinElv = Math.Min(MinElv, GrdElv)
          MaxElv = Math.Max(MaxElv, GrdElv)
        End If

        _ElvDat(X, Y) = GrdElv

      Next                              'Column number
      SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
    Next                                'Row Number
    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
    ' Only the Z range of the extents changes, and only nodes other than NulVal feed it. Every node
    ' scans every point, so the cost is rows x columns x points.
    SupExtExtents3d.SetMinZ(_ExtBox, MinElv)
    SupExtExtents3d.SetMaxZ(_ExtBox, MaxElv)
    _DesStr = "MapWorks Inverse Distance, Power:" & PowVal.ToString
    _DatTim = Now
    _ValSur = True
  End Function


  ''' <summary>
  ''' Applies a triangular boundary to the existing grid
  ''' </summary>
  ''' <param name="TriPt1">Triangle's 1st vertex</param>
  ''' <param name="TriPt2">Triangle's 2nd vertex</param>
  ''' <param name="TriPt3">Triangle's 3rd vertex</param>
  ''' <returns>True if successful</returns>
  ''' <remarks></remarks>
  Public Function ApplyTriangle(TriPt1 As Point3d,
                                TriPt2 As Point3d,
                                TriPt3 As Point3d) As Boolean
    Dim Wholly As Boolean = False

    'Create a list of triangle points
    Dim TriLst As New List(Of Point3d)(New Point3d() {TriPt1, TriPt2, TriPt3})

    'Determine the extents of the triangle
    Dim BndBox As Extents3d = SupExtPoint3d.Extents(TriLst)

    'Identify the grid points bounding the triangle's extents
    Dim StaRow As Integer = Row(BndBox.MinPoint.Y, -1)
    ' The candidate window is widened outward to whole nodes. Indices outside the grid are dropped
    ' by the range checks below.
    Dim StaCol As Integer = Column(BndBox.MinPoint.X, -1)
    Dim EndRow As Integer = Row(BndBox.MaxPoint.Y, 1)
    Dim EndCol As Integer = Column(BndBox.MaxPoint.X, 1)
    Dim NodNor As Double
    Dim NodEas As Double
    Dim NodLoc As Point3d

    'Cycle through the grid points bounding the triangle 
    'and calculate the elevation
    For R As Integer = StaRow To EndRow
      If R >= 0 AndAlso R < _NumRow Then
        NodNor = _ExtBox.MinPoint.Y + (R * _CelHgt)
        For C As Integer = StaCol To EndCol
          If C >= 0 AndAlso C < _NumCol Then
            NodEas = _ExtBox.MinPoint.X + (C * _CelWid)
            NodLoc = New Point3d(NodEas, NodNor, 0)
            Dim Enclo As Boolean = False
            Dim WhiSid(2) As Integer
            WhiSid(0) = SupExtPoint3d.WhichSide(NodLoc, TriLst(0), TriLst(1))
            WhiSid(1) = SupExtPoint3d.WhichSide(NodLoc, TriLst(1), TriLst(2))
            WhiSid(2) = SupExtPoint3d.WhichSide(NodLoc, TriLst(2), TriLst(0))

            ' Equal signs on all three edges mean the node is inside for either winding of the
            ' triangle.
            If WhiSid(1) = WhiSid(0) AndAlso WhiSid(2) = WhiSid(0) Then
              Enclo = True
            ElseIf WhiSid(0) = 0 OrElse
            WhiSid(1) = 0 OrElse
            WhiSid(2) = 0 Then
              ' A zero side on any edge counts as enclosed, so nodes on a shared edge receive a
              ' value from each triangle that touches them.
              Enclo = True
            End If
            If Enclo Then
              Dim ptA As New Point3d(NodEas, NodNor, 32500)
              Dim ptB As New Point3d(NodEas, NodNor, 32000)
              Dim PntOut As New Point3d(0, 0, 0) 'Rem: out values must always be initialized
              If ExtMath.RayPlaneIntersect(ptA, ptB, TriLst(0), TriLst(1), TriLst(2), PntOut) > 0 Then
                ' Existing values are overwritten, so where triangles share nodes the last one
                ' applied sets the height.
                _ElvDat(R, C) = PntOut.Z
              End If
              ' The return value is True when at least one node was enclosed, even if no plane hit
              ' was found.
              Wholly = True
            End If
          End If
        Next
      End If
    Next
    Return Wholly
  End Function

  Public Function ApplyTriangulation(TinSur As TinSurface) As Boolean

    Dim PntNod1 As Point3d
    Dim PntNod2 As Point3d
    Dim PntNod3 As Point3d
    Dim TriPts As List(Of Point3d) = TinSur.Points
    Dim TriIds As List(Of TinSupport.TinTriangle) = TinSur.GetTriangleIds

    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Applying Triangulation: ", TriIds.Count)
    For N As Integer = 0 To TriIds.Count - 1
      ' The triangle ids index TinSur.Points. Nodes that no triangle covers keep the values they
      ' held before.
      PntNod1 = TriPts.Item(CInt(TriIds.Item(N).Id1))
      PntNod2 = TriPts.Item(CInt(TriIds.Item(N).Id2))
      PntNod3 = TriPts.Item(CInt(TriIds.Item(N).Id3))
      ApplyTriangle(PntNod1, PntNod2, PntNod3)
      SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
    Next
    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
    ' Z extents are recomputed from the nodes, because ApplyTriangle does not track them.
    UpdateBounds()
    _ValSur = True
    Return True

  End Function

  Private Function Column(ChkEas As Double, RetRng As Integer) As Integer

    ' For example, a DisCol of 2.4 returns 2 with RetRng -1 and 3 with RetRng 1, while 3.0 returns
    ' 3 either way. Fix truncates toward zero, so a coordinate west of the origin rounds toward
    ' column 0.
    Dim DisCol As Double = ((ChkEas - _ExtBox.MinPoint.X) / _CelWid)
    Dim IntCol As Long = CLng(Fix(DisCol))
    If IntCol = DisCol Then
      Return CInt(IntCol)
    Else
      Dim StaCol As Long = CLng(Fix(DisCol))
      Dim EndCol As Long = StaCol + 1
      Return CInt(IIf(RetRng = 1, EndCol, StaCol))
    End If
  End Function

  Private Function Row(ChkNor As Double, RetRng As Integer) As Integer
    Dim DisRow As Double = ((ChkNor - _ExtBox.MinPoint.Y) / _CelHgt)
    Dim IntRow As Integer = CInt(Fix(DisRow))
    If GenInteger.ToDouble(IntRow) = DisRow Then
      Return IntRow
    Else
      Dim StaRow As Integer = CInt(Fix(DisRow))
      Dim EndRow As Integer = StaRow + 1
      Return CInt(IIf(RetRng = 1, EndRow, StaRow))
    End If
  End Function

  ''' <summary>
  ''' Traces the contour lines of the surface at the requested levels
  ''' </summary>
  ''' <param name="ConInt">Ascending list of contour levels</param>
  ''' <param name="BndCol">Optional boundaries to break the contours at</param>
  ''' <returns>List of contour point lists</returns>
  ''' <remarks></remarks>
  Public Function Contours(ConInt As List(Of Double),
                           Optional BndCol As List(Of KeyValuePair(Of Integer, List(Of Point3d))) = Nothing) As List(Of List(Of Point3d))
    Dim BegEas, BegNor, EndEas, EndNor As Double
    Dim ConLst As New List(Of List(Of Point3d))
    ' An empty level list returns an empty list without scanning the grid.
    If ConInt.Count <> 0 Then
      'Node locations along the columns and rows
      Dim NodEas(_NumCol - 1) As Double
      Dim CasVal, VtxOne, VtxTwo, VtxThr, ConIdx As Integer
      For C As Integer = 0 To _NumCol - 1
        NodEas(C) = _ExtBox.MinPoint.X + C * _CelWid
      Next
      Dim NodNor(_NumRow - 1) As Double
      For R As Integer = 0 To _NumRow - 1
        NodNor(R) = _ExtBox.MinPoint.Y + R * _CelHgt
      Next
      'Corner heights, locations and signs (0 = cell centre)
      Dim CrnHgt(5) As Double
      Dim CrnEas(5) As Double
      Dim CrnNor(5) As Double
      Dim CrnSgn(5) As Integer
      ' Corner n (1-4) sits at row J+RowOff(n-1), column I+ColOff(n-1). That gives (J,I), (J,I+1),
      ' (J+1,I+1) and (J+1,I) going round the cell, with index 0 kept for the cell centre.
      Dim ColOff(4) As Integer
      Dim RowOff(4) As Integer
      ColOff(0) = 0
      ColOff(1) = 1
      ColOff(2) = 1
      ColOff(3) = 0
      RowOff(0) = 0
      RowOff(1) = 0
      RowOff(2) = 1
      RowOff(3) = 1
      'Case table indexed by the signs of the triangle vertices
      Dim CasTab(3, 3, 3) As Integer
      ' The case table is indexed by the signs of the three triangle vertices (one, centre,
      ' three), each shifted from -1..1 to 0..2. Results 1-3 mean two vertices lie exactly on the
      ' level and the contour runs along that edge. Results 4-6 mean one vertex is on the level
      ' and the contour runs from it to the crossing on the opposite edge. Results 7-9 mean the
      ' level crosses two edges. Result 0 means nothing is drawn, including all three vertices on
      ' the level.
      CasTab(0, 0, 0) = 0
      CasTab(0, 0, 1) = 0
      CasTab(0, 0, 2) = 8
      CasTab(0, 1, 0) = 0
      CasTab(0, 1, 1) = 2
      CasTab(0, 1, 2) = 5
      CasTab(0, 2, 0) = 7
      CasTab(0, 2, 1) = 6
      CasTab(0, 2, 2) = 9
      CasTab(1, 0, 0) = 0
      CasTab(1, 0, 1) = 3
      CasTab(1, 0, 2) = 4
      CasTab(1, 1, 0) = 1
      CasTab(1, 1, 1) = 3
      CasTab(1, 1, 2) = 1
      CasTab(1, 2, 0) = 4
      CasTab(1, 2, 1) = 3
      CasTab(1, 2, 2) = 0
      CasTab(2, 0, 0) = 9
      CasTab(2, 0, 1) = 6
      CasTab(2, 0, 2) = 7
      CasTab(2, 1, 0) = 5
      CasTab(2, 1, 1) = 2
      CasTab(2, 1, 2) = 0
      CasTab(2, 2, 0) = 8
      CasTab(2, 2, 1) = 0
      CasTab(2, 2, 2) = 0
      Dim SegLst As New List(Of Segment)

      SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating: ", _NumRow - 1)
      ' Rows are scanned from the top down. The progress count NumRow-1 matches the number of cell
      ' rows.
      For J As Integer = _NumRow - 2 To 0 Step -1
        For I As Integer = 0 To _NumCol - 2
          Dim MinHgt As Double = Math.Min(Math.Min(_ElvDat(J, I), _ElvDat(J + 1, I)), Math.Min(_ElvDat(J, I + 1), _ElvDat(J + 1, I + 1)))
          Dim MaxHgt As Double = Math.Max(Math.Max(_ElvDat(J, I), _ElvDat(J + 1, I)), Math.Max(_ElvDat(J, I + 1), _ElvDat(J + 1, I + 1)))
          ' A cell is skipped when no level lies between its lowest and highest corner, or when
          ' either of those equals NulVal. The first and last entries of ConInt are taken as the
          ' range, so the list must be ascending.
          If MaxHgt >= ConInt(0) AndAlso MinHgt <= ConInt(ConInt.Count - 1) AndAlso MinHgt <> _NulVal AndAlso MaxHgt <> _NulVal Then
            For ConIdx = 0 To ConInt.Count - 1
              ' A level equal to the cell's highest corner is excluded, and a flat cell (MinHgt =
              ' MaxHgt) yields no segment.
              If ConInt(ConIdx) >= MinHgt AndAlso ConInt(ConIdx) < MaxHgt Then
                ' The corners are filled from 4 down to 1 before index 0, because the centre
                ' height is the mean of the four corner heights already computed in this pass.
                For CrnIdx As Integer = 4 To 0 Step -1
                  If CrnIdx > 0 Then
                    CrnHgt(CrnIdx) = _ElvDat(J + RowOff(CrnIdx - 1), I + ColOff(CrnIdx - 1)) - ConInt(ConIdx)
                    CrnEas(CrnIdx) = NodEas(I + ColOff(CrnIdx - 1))
                    CrnNor(CrnIdx) = NodNor(J + RowOff(CrnIdx - 1))
                  Else
                    ' The centre height is the plain mean of the corners. For example, relative
                    ' corner heights 2, -1, 1 and -2 give a centre of 0, so the centre lies on the
                    ' level.
                    CrnHgt(0) = 0.25 * (CrnHgt(1) + CrnHgt(2) + CrnHgt(3) + CrnHgt(4))
                    CrnEas(0) = 0.5 * (NodEas(I) + NodEas(I + 1))
                    CrnNor(0) = 0.5 * (NodNor(J) + NodNor(J + 1))
                  End If
                  CrnSgn(CrnIdx) = 0
                  If CrnHgt(CrnIdx) > 0 Then
                    CrnSgn(CrnIdx) = 1
                  ElseIf CrnHgt(CrnIdx) < 0 Then
                    CrnSgn(CrnIdx) = -1
                  End If
                Next
                'Scan the four triangles of the cell
                For TriIdx As UInteger = 1 To 4
                  ' Each triangle joins corner TriIdx, the cell centre and the next corner round
                  ' the cell. Triangle 4 wraps back to corner 1, so the four triangles cover the
                  ' cell without overlap.
                  VtxOne = CInt(TriIdx)
                  VtxTwo = 0
                  VtxThr = CInt(IIf(TriIdx <> 4, TriIdx + 1, 1))
                  CasVal = CasTab(CrnSgn(VtxOne) + 1, CrnSgn(VtxTwo) + 1, CrnSgn(VtxThr) + 1)
                  Select Case CasVal
                    Case 1
                      BegEas = CrnEas(VtxOne)
                      BegNor = CrnNor(VtxOne)
                      EndEas = CrnEas(VtxTwo)
                      EndNor = CrnNor(VtxTwo)
                    Case 2
                      BegEas = CrnEas(VtxTwo)
                      BegNor = CrnNor(VtxTwo)
                      EndEas = CrnEas(VtxThr)
                      EndNor = CrnNor(VtxThr)
                    Case 3
                      BegEas = CrnEas(VtxThr)
                      BegNor = CrnNor(VtxThr)
                      EndEas = CrnEas(VtxOne)
                      EndNor = CrnNor(VtxOne)
                    Case 4
                      BegEas = CrnEas(VtxOne)
                      BegNor = CrnNor(VtxOne)
                      ' The crossing on an edge is the zero of the heights relative to the level.
                      ' For example, heights 1 and -3 at eastings 0 and 4 give (-3*0 - 1*4)/(-3 -
                      ' 1) = 1, a quarter of the way along. The divisor cannot be zero here
                      ' because this case only arises when the two vertices have opposite signs.
                      EndEas = (CrnHgt(VtxThr) * CrnEas(VtxTwo) - CrnHgt(VtxTwo) * CrnEas(VtxThr)) / (CrnHgt(VtxThr) - CrnHgt(VtxTwo))
                      EndNor = (CrnHgt(VtxThr) * CrnNor(VtxTwo) - CrnHgt(VtxTwo) * CrnNor(VtxThr)) / (CrnHgt(VtxThr) - CrnHgt(VtxTwo))
                    Case 5
                      BegEas = CrnEas(VtxTwo)
                      BegNor = CrnNor(VtxTwo)
                      EndEas = (CrnHgt(VtxOne) * CrnEas(VtxThr) - CrnHgt(VtxThr) * CrnEas(VtxOne)) / (CrnHgt(VtxOne) - CrnHgt(VtxThr))
                      EndNor = (CrnHgt(VtxOne) * CrnNor(VtxThr) - CrnHgt(VtxThr) * CrnNor(VtxOne)) / (CrnHgt(VtxOne) - CrnHgt(VtxThr))
                    Case 6
                      BegEas = CrnEas(VtxThr)
                      BegNor = CrnNor(VtxThr)
                      EndEas = (CrnHgt(VtxTwo) * CrnEas(VtxOne) - CrnHgt(VtxOne) * CrnEas(VtxTwo)) / (CrnHgt(VtxTwo) - CrnHgt(VtxOne))
                      EndNor = (CrnHgt(VtxTwo) * CrnNor(VtxOne) - CrnHgt(VtxOne) * CrnNor(VtxTwo)) / (CrnHgt(VtxTwo) - CrnHgt(VtxOne))
                    Case 7
                      BegEas = (CrnHgt(VtxTwo) * CrnEas(VtxOne) - CrnHgt(VtxOne) * CrnEas(VtxTwo)) / (CrnHgt(VtxTwo) - CrnHgt(VtxOne))
                      BegNor = (CrnHgt(VtxTwo) * CrnNor(VtxOne) - CrnHgt(VtxOne) * CrnNor(VtxTwo)) / (CrnHgt(VtxTwo) - CrnHgt(VtxOne))
                      EndEas = (CrnHgt(VtxThr) * CrnEas(VtxTwo) - CrnHgt(VtxTwo) * CrnEas(VtxThr)) / (CrnHgt(VtxThr) - CrnHgt(VtxTwo))
                      EndNor = (CrnHgt(VtxThr) * CrnNor(VtxTwo) - CrnHgt(VtxTwo) * CrnNor(VtxThr)) / (CrnHgt(VtxThr) - CrnHgt(VtxTwo))
                    Case 8
                      BegEas = (CrnHgt(VtxThr) * CrnEas(VtxTwo) - CrnHgt(VtxTwo) * CrnEas(VtxThr)) / (CrnHgt(VtxThr) - CrnHgt(VtxTwo))
                      BegNor = (CrnHgt(VtxThr) * CrnNor(VtxTwo) - CrnHgt(VtxTwo) * CrnNor(VtxThr)) / (CrnHgt(VtxThr) - CrnHgt(VtxTwo))
                      EndEas = (CrnHgt(VtxOne) * CrnEas(VtxThr) - CrnHgt(VtxThr) * CrnEas(VtxOne)) / (CrnHgt(VtxOne) - CrnHgt(VtxThr))
                      EndNor = (CrnHgt(VtxOne) * CrnNor(VtxThr) - CrnHgt(VtxThr) * CrnNor(VtxOne)) / (CrnHgt(VtxOne) - CrnHgt(VtxThr))
                    Case 9
                      BegEas = (CrnHgt(VtxOne) * CrnEas(VtxThr) - CrnHgt(VtxThr) * CrnEas(VtxOne)) / (CrnHgt(VtxOne) - CrnHgt(VtxThr))
                      BegNor = (CrnHgt(VtxOne) * CrnNor(VtxThr) - CrnHgt(VtxThr) * CrnNor(VtxOne)) / (CrnHgt(VtxOne) - CrnHgt(VtxThr))
                      EndEas = (CrnHgt(VtxTwo) * CrnEas(VtxOne) - CrnHgt(VtxOne) * CrnEas(VtxTwo)) / (CrnHgt(VtxTwo) - CrnHgt(VtxOne))
                      EndNor = (CrnHgt(VtxTwo) * CrnNor(VtxOne) - CrnHgt(VtxOne) * CrnNor(VtxTwo)) / (CrnHgt(VtxTwo) - CrnHgt(VtxOne))
                    Case 0
                      'No contour crosses this triangle
                      Continue For
                  End Select
                  Dim NewSeg As New Segment
                  ' Both ends carry the level as Z, and TagDbl repeats it. The join step below
                  ' groups segments by exact equality with the level, so the tag must be the same
                  ' ConInt value.
                  NewSeg.BegPnt = New Point3d(BegEas, BegNor, ConInt(ConIdx))
                  NewSeg.EndPnt = New Point3d(EndEas, EndNor, ConInt(ConIdx))
                  NewSeg.TagDbl = ConInt(ConIdx)
                  SegLst.Add(NewSeg)
                Next
              End If
            Next
          End If
        Next
        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
      Next
      SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

      'Break the segments at the boundaries
      If BndCol IsNot Nothing AndAlso BndCol.Count > 0 Then
        ' Segments are split at every boundary before they are joined, so no joined contour can
        ' run across a boundary edge.
        For Each BndPar As KeyValuePair(Of Integer, List(Of Point3d)) In BndCol
          SegmentList.BreakCrossing(SegLst, BndPar.Value)
        Next
        SegmentList.CleanupBounds(SegLst, BndCol)
      End If

      'Join the segments of each level into contours
      SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Contouring: ", ConInt.Count)
      For K As Integer = 0 To ConInt.Count - 1
        Dim LvlSeg As New List(Of Segment)
        For Each ChkSeg As Segment In SegLst
          If ChkSeg.TagDbl = ConInt(K) Then
            LvlSeg.Add(ChkSeg)
          End If
        Next
        ConLst.AddRange(SegmentList.JoinVectors(LvlSeg))
        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
      Next
      SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
    End If
    Return ConLst
  End Function

  ''' <summary>
  ''' Draws the surface geometry (bounds, faces and contours) into a block
  ''' and inserts it into model space
  ''' </summary>
  ''' <returns>The number of drawn items</returns>
  ''' <remarks></remarks>
  Public Function DoDrawables() As Integer
    Dim DrwCnt As Integer = 0
    ' An open top transaction is required, and every new entity is added to it.
    Dim ActTrn As Transaction = ActDbs.TransactionManager.TopTransaction
    Dim BlkRec As BlockTableRecord
    BlkRec = SupExtDatabase.BlockRecByName(ActDbs, _CurNam, OpenMode.ForWrite)
    If BlkRec Is Nothing Then
      BlkRec = SupExtDatabase.BlockAdd(ActDbs, _CurNam).GetObject(OpenMode.ForWrite)
    Else
      ' A block with the surface name is emptied and reused, so each redraw replaces the previous
      ' geometry.
      SupExtBlockRec.EmptyContents(BlkRec, Nothing, False)
    End If
    BlkRec.Comments = "MapWorks Surface Geometry Block"

    'Bounds
    If MapDefault.SurDrwBnd Then
      Dim BndLay As ObjectId = SupExtDatabase.LayerAdd(ActDbs, _CurNam & "_BOUNDS", 1)
      For Each TicSeg As Segment In SupExtExtents3d.CornerTics(_ExtBox)
        Dim LinId As ObjectId = SupExtBlockRec.AddLine(BlkRec, TicSeg.BegPnt, TicSeg.EndPnt)
        CType(LinId.GetObject(OpenMode.ForWrite), Line).LayerId = BndLay
      Next
      DrwCnt += 1
    End If

    'Faces
    If MapDefault.SurDrwTin Then
      Dim FacLay As ObjectId = SupExtDatabase.LayerAdd(ActDbs, _CurNam & "_FACES", 9)
      ' Faces come only from cells whose four corners all hold a value.
      For Each QuaFac As Quadrangle In Quadrangles()
        Using NewFac As New Face()
          NewFac.SetDatabaseDefaults()
          NewFac.SetVertexAt(0, QuaFac.PointA)
          NewFac.SetVertexAt(1, QuaFac.PointB)
          NewFac.SetVertexAt(2, QuaFac.PointC)
          NewFac.SetVertexAt(3, QuaFac.PointD)
          NewFac.LayerId = FacLay
          BlkRec.AppendEntity(NewFac)
          ActTrn.AddNewlyCreatedDBObject(NewFac, True)
          DrwCnt += 1
        End Using
      Next
    End If

    'Contours
    If MapDefault.SurDrwCon Then
      Dim ConStp As Single = MapDefault.SurDrwInt
      Dim MajStp As Single = ConStp * 5.0
      Dim ConLvl As New List(Of Double)
      Dim BotLvl As Double = GenDouble.RoundBy(_ExtBox.MinPoint.Z, 0.0 - ConStp)
      Dim TopLvl As Double = GenDouble.RoundBy(_ExtBox.MaxPoint.Z, 0.0 + ConStp)
      For ConLev As Double = BotLvl To TopLvl Step ConStp
        ConLvl.Add(ConLev)
      Next
      Dim MajLay As ObjectId = SupExtDatabase.LayerAdd(ActDbs, _CurNam & "_CONTMAJ", 5)
      Dim MinLay As ObjectId = SupExtDatabase.LayerAdd(ActDbs, _CurNam & "_CONTMIN", 8)
      Dim ConLns As List(Of List(Of Point3d)) = Contours(ConLvl, Nothing)
      For Each ConPts As List(Of Point3d) In ConLns
        ' The level is rounded to 3 places before Mod, so drift from stepping with a Single does
        ' not misclassify it.
        Dim ConElv As Double = Math.Round(ConPts(0).Z, 3)
        ' Every fifth interval is major. For example, with an interval of 0.5, 7.5 Mod 2.5 is 0,
        ' which is major, and 8.0 gives 0.5, which is minor. Abs covers negative levels.
        Dim ModVal As Double = ConElv Mod MajStp
        Using NewPln As New Polyline()
          NewPln.SetDatabaseDefaults()
          NewPln.LayerId = IIf(Math.Abs(ModVal) < 0.0001, MajLay, MinLay)
          NewPln.ColorIndex = IIf(Math.Abs(ModVal) < 0.0001, MapDefault.SurColMaj, MapDefault.SurColMin)
          NewPln.Elevation = ConElv
          NewPln.Plinegen = True
          For Each ConPnt As Point3d In ConPts
            NewPln.AddVertexAt(NewPln.NumberOfVertices, SupExtPoint3d.To2D(ConPnt), 0, 0, 0)
          Next
          BlkRec.AppendEntity(NewPln)
          ActTrn.AddNewlyCreatedDBObject(NewPln, True)
        End Using
      Next
    End If

    'Insert the block
    If DrwCnt > 0 Then
      Dim MdlSpc As BlockTableRecord = SupExtDatabase.ModelSpace(ActDbs, OpenMode.ForWrite)
      Dim BlkRef As New BlockReference(New Point3d, BlkRec.ObjectId)
      BlkRef.SetDatabaseDefaults()
      MdlSpc.AppendEntity(BlkRef)
      ActTrn.AddNewlyCreatedDBObject(BlkRef, True)
    End If
    Return DrwCnt
  End Function

  Public Function LoadFile(FilNam As String) As Boolean
    Dim UseHed As New GridSupport.GridHeader
    Dim ElvDat As Double(,) = Nothing
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Importing File ... ", False)
    GenSystem.DoEvents()
    Dim wasImp As Boolean = ComSurFileIO.ReadGridFile(FilNam, UseHed, ElvDat, False)
    If wasImp Then
      HeaderGet(UseHed)
      ' The clone keeps this grid's array separate from the reader's buffer.
      _ElvDat = CType(ElvDat.Clone, Double(,))
      _ValSur = True
    End If
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Importing File ... Done.", True)
    GenSystem.DoEvents()
    Return wasImp
  End Function

  ''' <summary> Loads the grid surface from the Named object Dictionary
  ''' </summary>
  ''' <param name="KeyNam">Name for the surface in the database</param>
  ''' <returns>True if the surface was loaded</returns>
  ''' <remarks>
  ''' The drawing hierarchy of the surface is
  '''MapWorks (DICTIONARY)
  '''+GRD[SurNam]EMB (XRECORD)
  '''+GRD[SurNam]LNK (XRECORD)
  ''' </remarks>
  Public Function LoadGrid(KeyNam As String) As Boolean

    If GenStrings.IsValid(KeyNam) Then
      Dim ComDic As DBDictionary = ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
      'Get the MapWorks Dictionary
      If ComDic.Contains("MapWorks") Then

        Dim MapDic As DBDictionary = ComDic.GetAt("MapWorks").GetObject(OpenMode.ForRead)
        'Get the specific station record
        Select Case Right(KeyNam, 3)
          ' Only keys ending in EMB or LNK are read. Any other key leaves the surface as it was.
          Case "EMB"
            Dim StaTim As DateTime = Now

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading GRID from Drawing ... ", False)
            Dim Eas0, Nor0, Elv0, Eas1, Nor1, Elv1 As Double
            Using MapRec As Xrecord = MapDic.GetAt(KeyNam).GetObject(OpenMode.ForRead)
              ' XData positions must match the order written by SaveGrid: 0 is the regapp, 1 the
              ' version, then description, project code, time, the six extent values, rows,
              ' columns, cell width, cell height, rotation and null value.
              Dim ResArr As Array = MapRec.GetXDataForApplication(GrdHdrAid).AsArray
              'Extract the header information
              _CurNam = GenStrings.Extract(KeyNam, "[", "]")
              _DesStr = ResArr(2).Value
              _PrjCod = ResArr(3).Value
              ' The time is read from the fixed yyyyMMddHHmmss text written by SaveGrid.
              _DatTim = New DateTime(CInt(ResArr(4).Value.ToString.Substring(0, 4)),
                                     CInt(ResArr(4).Value.ToString.Substring(4, 2)),
                                     CInt(ResArr(4).Value.ToString.Substring(6, 2)),
                                     CInt(ResArr(4).Value.ToString.Substring(8, 2)),
                                     CInt(ResArr(4).Value.ToString.Substring(10, 2)),
                                     CInt(ResArr(4).Value.ToString.Substring(12, 2)))
              Eas0 = ResArr(5).Value
              Nor0 = ResArr(6).Value
              Elv0 = ResArr(7).Value
              Eas1 = ResArr(8).Value
              Nor1 = ResArr(9).Value
              Elv1 = ResArr(10).Value
              _NumRow = ResArr(11).Value
              _NumCol = ResArr(12).Value
              _CelWid = ResArr(13).Value
              _CelHgt = ResArr(14).Value
              _Rotate = ResArr(15).Value
              _NulVal = ResArr(16).Value

              Dim RowCnt As Integer = 1
              Dim RowNum As Integer
              Dim ColNum As Integer
              Dim BufArr As Array = MapRec.Data.AsArray
              ReDim _ElvDat(_NumRow - 1, _NumCol - 1)

              For RowNum = 0 To _NumRow - 1
                For ColNum = 0 To _NumCol - 1
                  ' Elevations are stored row by row after the tag at index 0. For example, with 4
                  ' columns, row 2 column 1 is read from index 1 + 8 + 1 = 10.
                  _ElvDat(RowNum, ColNum) = BufArr(RowCnt + ColNum).Value
                Next
                RowCnt += _NumCol
              Next

            End Using           'Xrecord Disposal

            Dim Loc0 As New Point3d(Eas0, Nor0, Elv0)
            Dim Loc1 As New Point3d(Eas1, Nor1, Elv1)
            _ExtBox = New Extents3d(Loc0, Loc1)
            _LnkFil = ""
            _ValSur = True

            Dim TotTim As String = Now.Subtract(StaTim).TotalSeconds.ToString("0.000")
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading GRID from Drawing ... " &
                                    TotTim & " Seconds.", True)

          Case "LNK"
            Dim LnkPth As String = ""

            'Open up the link record and get the path
            Using MapRec As Xrecord = MapDic.GetAt(KeyNam).GetObject(OpenMode.ForRead)
              Dim ResBuf As ResultBuffer = MapRec.Data
              ' Index 0 holds the GRDLNK1 tag and index 1 holds the path.
              LnkPth = ResBuf.AsArray()(1).Value.ToString
              ResBuf.Dispose()
            End Using

            ' A relative path is resolved against the full path of the active drawing.
            If GenSystem.IsRelativeName(LnkPth) Then
              'Get the full path
              LnkPth = GenSystem.GetRelativeRev(SupExtEditor.DwgFull(SupExtEditor.ActEdt), LnkPth)
            End If

            If IO.File.Exists(LnkPth) Then
              ' This time is replaced by the header time when LoadFile succeeds.
              _DatTim = IO.Directory.GetLastWriteTime(LnkPth)
              If LoadFile(LnkPth) Then
                _LnkFil = LnkPth
                _ValSur = True
              End If
            End If

        End Select                     'KeyNam

      End If                        'ComDic.Contains
    End If

    ' The result reflects _ValSur, so a surface that was already valid reports True even when
    ' nothing was read.
    Return _ValSur
  End Function


  ''' <summary>
  ''' Creates a grid of polygons
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function Quadrangles() As List(Of Quadrangle)
    Quadrangles = New List(Of Quadrangle)
    Dim OrgNor As Double = _ExtBox.MinPoint.Y
    For X As Integer = 0 To _NumRow - 2
      Dim OrgEas As Double = _ExtBox.MinPoint.X
      For Y As Integer = 0 To _NumCol - 2
        ' A cell with any corner at NulVal is left out.
        If _ElvDat(X, Y) <> _NulVal AndAlso
        _ElvDat(X + 1, Y) <> _NulVal AndAlso
        _ElvDat(X + 1, Y + 1) <> _NulVal AndAlso
        _ElvDat(X, Y + 1) <> _NulVal Then
          ' Corners A, B, C and D run clockwise in plan from the cell's south-west node.
          Dim PntA As New Point3d(OrgEas, OrgNor, _ElvDat(X, Y))
          Dim PntB As New Point3d(OrgEas, OrgNor + _CelHgt, _ElvDat(X + 1, Y))
          Dim PntC As New Point3d(OrgEas + _CelWid, OrgNor + _CelHgt, _ElvDat(X + 1, Y + 1))
          Dim PntD As New Point3d(OrgEas + _CelWid, OrgNor, _ElvDat(X, Y + 1))
          Quadrangles.Add(New Quadrangle(PntA, PntB, PntC, PntD))
        End If
        OrgEas += _CelWid
      Next
      OrgNor += _CelHgt
    Next
  End Function

#End Region

#Region " File Operations"

  Public Function SaveFile(FilNam As String, Optional FilOpt As Integer = 0) As Boolean

    SaveFile = False
    ' An invalid surface is never written.
    If _ValSur = False Then Return False
    Dim HedLoc As New GridFile
    With HedLoc
      .CellHeight = _CelHgt
      .CellWidth = _CelWid
      .Creator = "AlreMex MapWorks"
      .DateTime = _DatTim
      .Description = _DesStr
      .EchoOutput = _EchRes
      .MinPoint = _ExtBox.MinPoint
      .MaxPoint = _ExtBox.MaxPoint
      .NullValue = _NulVal
      .ColumnCount = _NumCol
      .RowCount = _NumRow
      .ProjectCode = _PrjCod
      .Rotation = _Rotate
      .Elevations = _ElvDat
      .Export(FilNam, FilOpt)
    End With
    Return True
  End Function

  ''' <summary>
  ''' Saves the existing Grid Surface to the named object dictionary of the drawing
  ''' </summary>
  ''' <param name="SurNam">The Surface Name</param>
  ''' <returns>True if successful</returns>
  ''' <remarks>
  ''' The drawing hierarchy of the surface is
  '''MapWorks (DICTIONARY)
  '''+GRD[SurNam]EMB (XRECORD)
  '''+GRD[SurNam]LNK (XRECORD)
  ''' </remarks>
  Public Function SaveGrid(SurNam As String) As Boolean
    SaveGrid = False
    If _ValSur = False Or GenStrings.IsValid(SurNam) = False Then Return False
    ' The grid takes the name it is saved under, as TinSurface.SaveTin does; its drawables are named after it.
    _CurNam = SurNam

    Dim StaTim As DateTime = Now
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Saving GRID in Drawing ... ", False)
    GenSystem.DoEvents()
    Dim ResBuf As New ResultBuffer
    ' The order of these values is the layout LoadGrid reads by position. Reordering or inserting
    ' values breaks loading of grids already stored in drawings.
    ResBuf.Add(New TypedValue(1001, GrdHdrAid))
    ResBuf.Add(New TypedValue(1000, "1.0"))
    ResBuf.Add(New TypedValue(1000, _DesStr.Trim))
    ResBuf.Add(New TypedValue(1000, _PrjCod))
    ResBuf.Add(New TypedValue(1000, _DatTim.ToString("yyyyMMddHHmmss")))
    ResBuf.Add(New TypedValue(1040, _ExtBox.MinPoint.X))
    ResBuf.Add(New TypedValue(1040, _ExtBox.MinPoint.Y))
    ResBuf.Add(New TypedValue(1040, _ExtBox.MinPoint.Z))
    ResBuf.Add(New TypedValue(1040, _ExtBox.MaxPoint.X))
    ResBuf.Add(New TypedValue(1040, _ExtBox.MaxPoint.Y))
    ResBuf.Add(New TypedValue(1040, _ExtBox.MaxPoint.Z))
    ResBuf.Add(New TypedValue(1071, _NumRow))
    ResBuf.Add(New TypedValue(1071, _NumCol))
    ResBuf.Add(New TypedValue(1040, _CelWid))
    ResBuf.Add(New TypedValue(1040, _CelHgt))
    ResBuf.Add(New TypedValue(1040, _Rotate))
    ResBuf.Add(New TypedValue(1040, _NulVal))

    'Save the data into a result buffer and the record
    Dim NumEls As Integer = _NumRow * NumCol

    Dim DatBuf As New List(Of TypedValue)(NumEls)
    ' The tag occupies index 0, so elevations start at index 1 in row-major order.
    DatBuf.Add(New TypedValue(1000, "GRDDAT1"))

    For X As Integer = 0 To _NumRow - 1
      For Y As Integer = 0 To _NumCol - 1
        DatBuf.Add(New TypedValue(1040, _ElvDat(X, Y)))
      Next
    Next

    'Add the surface regapp and create/update the record
    ActDbs.RegAppAdd(GrdHdrAid)
    Dim RecNam As String = "GRD[" & SurNam & "]EMB"
    Dim SurEmb As ObjectId = ActDbs.XRecordSet("MapWorks",
                                               RecNam,
                                               New ResultBuffer(DatBuf.ToArray))
    ' The regapp registered above must exist before the XData is attached below.
    Dim SurPlg As Xrecord = SurEmb.GetObject(OpenMode.ForWrite)
    'Replace the data
    SurPlg.Data = New ResultBuffer(DatBuf.ToArray)
    'Add the stamp
    SurPlg.XData = ResBuf
    Dim TotTim As String = Now.Subtract(StaTim).TotalSeconds.ToString("0.000")
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Saving GRID from Drawing ... " &
                            TotTim & " Seconds.", True)
    SaveGrid = True
  End Function

  Public Function SaveLink(FilNam As String) As Boolean
    Dim RelNam As String = GenSystem.GetRelativePath(SupExtEditor.DwgFull(SupExtEditor.ActEdt), FilNam)
    Dim SurNam As String = IO.Path.GetFileNameWithoutExtension(FilNam)

    Dim ReaBuf As New ResultBuffer
    ReaBuf.Add(New TypedValue(1000, "GRDLNK1"))
    ' The path is stored as given. LoadGrid accepts either an absolute or a relative path here.
    ReaBuf.Add(New TypedValue(1000, FilNam))

    ' The record name comes from the file name, not from the surface name.
    Dim RecNam As String = "GRD[" & SurNam & "]LNK"
    ActDbs.XRecordSet("MapWorks", RecNam, ReaBuf)
    ReaBuf.Dispose()
    Return True

  End Function

#End Region

  Public Sub SetNull(Optional NulVal As Double = -9999)
    _NulVal = NulVal
    ' The array is reallocated, so all existing heights are lost.
    ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
    For X As Integer = 0 To _NumRow - 1
      For Y As Integer = 0 To _NumCol - 1
        _ElvDat(X, Y) = _NulVal
      Next
    Next
  End Sub

  Public Sub SetParms(SurNam As String,
                      BoxExt As Extents3d,
                      RowHgt As Double, ColWid As Double)
    _CurNam = SurNam
    _ExtBox = BoxExt
    ' The extents are kept as given, not re-centred as in the constructor. For example, a width of
    ' 100 with ColWid 10 gives 11 columns.
    _NumCol = CInt(SupExtExtents3d.Width(_ExtBox) / ColWid + 1)
    _NumRow = CInt(SupExtExtents3d.Height(_ExtBox) / RowHgt + 1)
    _CelWid = ColWid
    _CelHgt = RowHgt
    ' The counts must be set before SetNull, because it sizes the array from them.
    SetNull(-9999)
  End Sub

  Public Sub SetValue(RowInd As Integer, ColInd As Integer, SetElv As Double)
    _ElvDat(RowInd, ColInd) = SetElv
  End Sub

  ''' <summary>
  ''' Assigns the point's Z-Value to the closest grid node
  ''' </summary>
  ''' <param name="PntLoc">Location </param>
  ''' <remarks></remarks>
  Public Sub SetValue(PntLoc As Point3d)
    If SupExtExtents3d.Encloses(_ExtBox, PntLoc, True) Then
      ' The point goes to the nearest node by rounding its offset in cells.
      Dim ColInd As Integer = CInt(GenDouble.RoundTo((PntLoc.X - _ExtBox.MinPoint.X) / _CelWid, 0))
      Dim RowInd As Integer = CInt(GenDouble.RoundTo((PntLoc.Y - _ExtBox.MinPoint.Y) / _CelHgt, 0))
      _ElvDat(RowInd, ColInd) = PntLoc.Z
    End If
  End Sub

  Public Sub SetValues(SetVal As Double, Optional BndPts As List(Of Point3d) = Nothing)

    If BndPts Is Nothing Then
      For X As Integer = 0 To _NumRow - 1
        For Y As Integer = 0 To _NumCol - 1
          _ElvDat(X, Y) = SetVal
        Next
      Next
      Return
    End If

    For X As Integer = 0 To _NumRow - 1
      Dim RowNor As Double = _ExtBox.MinPoint.Y + (X * _CelHgt)
      For Y As Integer = 0 To _NumCol - 1
        Dim ColEas As Double = _ExtBox.MinPoint.X + (Y * _CelWid)
        Dim CelLoc As New Point3d(ColEas, RowNor, 0)
        Dim BndExt As Extents3d = SupExtPoint3d.Extents(BndPts)
        ' Only nodes inside the polygon are set. Without a polygon, every node is set, including
        ' those at NulVal.
        If ExtMath.PntInPoly(CelLoc, BndExt, BndPts, True) Then
          _ElvDat(X, Y) = SetVal
        End If
      Next
    Next

  End Sub

  ''' <summary>
  ''' Returns a dictionary of the surface statistics using four decimal place 
  ''' accuracy and defined extraction names (to glue into the StatSurface routine)
  ''' </summary>
  ''' <param name="ExtPrm">0=auto 1=ask</param>
  ''' <returns>String dictionary</returns>
  ''' <remarks>
  ''' You can extract the parameters using the following code
  ''' statDic.TryGetValue("SurfaceName", SurNam)
  ''' statDic.TryGetValue("SurfaceType", SurTyp)
  ''' statDic.TryGetValue("Description", SurDes)
  ''' etc...
  ''' </remarks>
  Public Function StatDict(ExtPrm As Boolean) As Dictionary(Of String, String)
    Dim TabDat As New Dictionary(Of String, String)
    TabDat.Add("SurfaceName", _CurNam)
    TabDat.Add("SurfaceType", "GridSurface")
    TabDat.Add("Description", _DesStr)
    TabDat.Add("MinNorthing", _ExtBox.MinPoint.Y.ToString("0.00"))
    TabDat.Add("MinEasting", _ExtBox.MinPoint.X.ToString("0.00"))
    TabDat.Add("MaxNorthing", _ExtBox.MaxPoint.Y.ToString("0.00"))
    TabDat.Add("MaxEasting", _ExtBox.MaxPoint.X.ToString("0.00"))
    TabDat.Add("MinElevation", _ExtBox.MinPoint.Z.ToString("0.00"))
    TabDat.Add("MaxElevation", _ExtBox.MaxPoint.Z.ToString("0.00"))
    TabDat.Add("MeanElevation", MeanElevation.ToString("0.00"))
    TabDat.Add("RowCount", _NumRow)
    TabDat.Add("ColCount", _NumCol)
    TabDat.Add("CellWidth", _CelWid.ToString("0.0000"))
    TabDat.Add("CellHeight", _CelHgt.ToString("0.0000"))
    TabDat.Add("Rotation", _Rotate.ToString("0.0000"))
    TabDat.Add("CoordSystem", _PrjCod)
    TabDat.Add("LinkedFile", _LnkFil)
    TabDat.Add("Revision", _DatTim.ToString("F"))
    TabDat.Add("NullValue", _NulVal.ToString)
    Return TabDat
  End Function

  ''' <summary>
  ''' Checks the extents of surface and sets them to just the surface grid points
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub UpdateBounds()
    Dim MaxElv As Double = Double.MinValue
    Dim MinElv As Double = Double.MaxValue
    ' Only Z changes. If every node is NulVal, the Z bounds are left at Double.MaxValue and
    ' Double.MinValue.
    For R As Integer = 0 To _NumRow - 1
      For C As Integer = 0 To _NumCol - 1
        If _ElvDat(R, C) <> _NulVal Then
          MaxElv = Math.Max(MaxElv, _ElvDat(R, C))
          MinElv = Math.Min(MinElv, _ElvDat(R, C))
        End If
      Next
    Next
    'Reset the Extents3d to the three dimensions of the data
    Dim MinPnt As New Point3d(_ExtBox.MinPoint.X, _ExtBox.MinPoint.Y, MinElv)
    Dim MaxPnt As New Point3d(_ExtBox.MaxPoint.X, _ExtBox.MaxPoint.Y, MaxElv)
    _ExtBox = New Extents3d(MinPnt, MaxPnt)
  End Sub


  ''' <summary>
  ''' Calculates the volume between two grid surfaces
  ''' </summary>
  ''' <param name="CmpGrd">Comparison surface</param>
  ''' <returns>VolResults structure containing the results</returns>
  ''' <remarks> 
  ''' Compares the current surface to the comparison surface
  ''' </remarks>
  Public Function Volume(CmpGrd As GridSurface) As Triangulation.VolResults
    Volume = New Triangulation.VolResults
    'Determine if the two surfaces may be compared
    Dim GrdExt As Extents2d = SupExtExtents3d.To2D(_ExtBox)
    Dim CmpExt As Extents2d = SupExtExtents3d.To2D(CmpGrd.Extents)
    ' Only the 2D extents are compared. CmpGrd is indexed by this grid's row and column, so it
    ' must also have the same cell counts and sizes. When the extents differ, the new result is
    ' returned without ValRes being set.
    If GrdExt.Equals(CmpExt) Then
      'Compare the two surfaces
      'Calculate the area of each grid tesseweq
      Dim AreTri As Double = _CelWid * _CelHgt
      'Scan through both grids and estimate the cut/fill areas and 
      'subsequent volumes that 
      Dim EleAth As Double
      Dim EleBth As Double
      Dim EleTth As Double
      Dim EleDth As Double
      Dim CmpAth As Double
      Dim CmpBth As Double
      Dim CmpTth As Double
      Dim CmpDth As Double
      Dim DifAth As Double
      Dim DifBth As Double
      Dim DifTth As Double
      Dim DifDth As Double
      Dim ExuDtm As Boolean
      Dim ExvDtm As Boolean
      Dim ExzDtm As Boolean
      Dim ExwDtm As Boolean
      Dim DifUth As Double
      Dim DifVth As Double

      For j = 0 To _NumRow - 2
        For i = 0 To _NumCol - 2
          'First determine the current surface elevations at the four corners
          EleAth = _ElvDat(j, i)
          EleBth = _ElvDat(j + 1, i)
          EleTth = _ElvDat(j + 1, i + 1)
          EleDth = _ElvDat(j, i + 1)
          'Next get the comparison surface elevations
          'Can interpolate on the comparison if desired
          CmpAth = CmpGrd.ElevationAt(j, i)
          CmpBth = CmpGrd.ElevationAt(j + 1, i)
          CmpTth = CmpGrd.ElevationAt(j + 1, i + 1)
          CmpDth = CmpGrd.ElevationAt(j, i + 1)
          'First do cuts
          'Calculate the difference in elevation at the corners
          DifAth = CmpAth - EleAth
          ' A positive difference means the comparison surface is higher (fill), and a negative
          ' one means it is lower (cut). Nodes of both grids are tested against this grid's
          ' NulVal.
          DifBth = CmpBth - EleBth
          DifTth = CmpTth - EleTth
          DifDth = CmpDth - EleDth
          ExuDtm = True
          ExvDtm = True
          ExzDtm = True
          ExwDtm = True
          'Check the elevation values to see determine if we have valid data
          If EleAth = _NulVal Or CmpAth = _NulVal Then ExuDtm = False
          If EleBth = _NulVal Or CmpBth = _NulVal Then ExvDtm = False
          If EleTth = _NulVal Or CmpTth = _NulVal Then ExzDtm = False
          If EleDth = _NulVal Or CmpDth = _NulVal Then ExwDtm = False
          'Determine if we have both or either cases
          Dim EakDtm As Boolean = False
          Dim EalDtm As Boolean = False
          Dim EamDtm As Boolean = False
          Dim EanDtm As Boolean = False
          'Choose the cases to cut or fill in
          'Case 1 - All datums
          If ExuDtm And ExvDtm And ExzDtm And ExwDtm Then
            ' With all four corners present, the cell splits along the (j,i)-(j+1,i+1) diagonal
            ' into triangles ABT and ATD. With exactly one corner missing, only the triangle of
            ' the other three is used.
            EakDtm = True
            EalDtm = True
            'Case 2 - Only Triangle
          Else
            If ExuDtm And ExvDtm And ExzDtm Then EakDtm = True
            If ExuDtm And ExzDtm And ExwDtm Then EalDtm = True
            If ExuDtm And ExvDtm And ExwDtm Then EamDtm = True
            If ExvDtm And ExzDtm And ExwDtm Then EanDtm = True
          End If
          'Calculate cuts and fills
          'Long diagonal triangles
          'Find the difference in volume (cut/fill)
          If EakDtm Then
            ' Each triangle has an area of AreTri/2, and its volume is the mean difference times
            ' that area. For example, a 10 x 10 cell with differences 1, 2 and 3 gives 6*100/6 =
            ' 100, which is 2 x 50.
            DifUth = (DifAth + DifBth + DifTth) * AreTri / 6.0#
          End If
          'Short diagonal triangles
          If EalDtm Then
            DifVth = (DifAth + DifTth + DifDth) * AreTri / 6.0#
          End If
          If EamDtm Then
            DifUth = (DifAth + DifBth + DifDth) * AreTri / 6.0#
          End If
          If EanDtm Then
            DifVth = (DifBth + DifTth + DifDth) * AreTri / 6.0#
          End If
          'Store the volume difference
          If EakDtm Or EamDtm Then
            ' Each triangle is classed by the sign of its summed volume, so a triangle with both
            ' cut and fill parts counts wholly on one side, or as flat if they cancel.
            If DifUth < 0.0# Then
              Volume.CutAre += AreTri / 2.0#
              Volume.CutVol += Math.Abs(DifUth)
            ElseIf DifUth > 0.0# Then
              Volume.FilAre += (AreTri / 2.0#)
              Volume.FilVol += Math.Abs(DifUth)
            Else
              Volume.FltAre += AreTri / 2.0#
            End If
          End If
          If EalDtm Or EanDtm Then
            If DifVth < 0.0# Then
              Volume.CutAre += AreTri / 2.0#
              Volume.CutVol += Math.Abs(DifVth)
            ElseIf DifVth > 0.0# Then
              Volume.FilAre += AreTri / 2.0#
              Volume.FilVol += Math.Abs(DifVth)
            Else
              Volume.FltAre += AreTri / 2.0#
            End If
          End If

        Next
      Next
      Volume.ValRes = True
      Return Volume
    End If
  End Function
End Class
