Imports DotNetSupp

Public Module SupExtExtents3d
    ' Provides processing functions for extent variables of type Extents3d.

#Region "     Routines"

    ''' <summary>
    ''' Extents3d.AddPoint changes the extent in place, and ByRef passes that change back to the
    ''' caller. An empty list leaves the extent as it was.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub AddPoints(ByRef WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, PntLst As List(Of Autodesk.AutoCAD.Geometry.Point3d))		  ' Adds a list of 3-D points in an extent.

        For Each ListPoint As Autodesk.AutoCAD.Geometry.Point3d In PntLst
            WrkExt.AddPoint(ListPoint)
        Next

    End Sub

    ''' <summary>
    ''' Width divided by Height, e.g. 20 wide and 5 high gives 4. A zero height gives infinity, or
    ''' NaN when the width is also zero.
    ''' </summary>
    Public Function Aspect(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Double
        ' Returns the aspect ratio (width over length) of an extent.

        Return (Width(WrkExt) / Height(WrkExt))                           ' Width to length aspect ratio.

    End Function

    ''' <summary>
    ''' Only the X and Y sizes are used, e.g. 20 by 5 gives 100 whatever the depth.
    ''' </summary>
    Public Function Area2D(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Double
        ' Returns the area of a 3d extent (shadow only).

        Return (Width(WrkExt) * Height(WrkExt))                          ' Area of extent.

    End Function

    ''' <summary>
    ''' Midpoint on each axis, e.g. Z from 0 to 8 gives a center Z of 4.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Center(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Autodesk.AutoCAD.Geometry.Point3d
        ' Finds center of 3D extents.

        Dim CtrY As Double = WrkExt.MinPoint.Y + (WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y) * 0.5
        Dim CtrX As Double = WrkExt.MinPoint.X + (WrkExt.MaxPoint.X - WrkExt.MinPoint.X) * 0.5
        Dim CtrZ As Double = WrkExt.MinPoint.Z + (WrkExt.MaxPoint.Z - WrkExt.MinPoint.Z) * 0.5
        Return New Autodesk.AutoCAD.Geometry.Point3d(CtrX, CtrY, CtrZ)

    End Function

    ''' <summary>
    ''' Produces 24 segments, three per corner, each starting at the corner. Each leg's direction
    ''' depends on which bound the corner sits on: min Y uses North, max Y South, min X East, max X
    ''' West, min Z Up and max Z Down.
    ''' </summary>
    Public Function CornerTics(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As List(Of Segment)
        ' Returns a list of tic segments at each corner.

        Dim RtnLst As New List(Of Segment)
        Dim TicLen As Double

        ' The tic length is a tenth of the smallest side, e.g. 100 by 50 by 20 gives 2. An extent
        ' with zero depth gives zero-length tics.
        TicLen = GenDouble.MultiplyBy(GenDouble.Minimum(New List(Of Double)({Height(WrkExt), Width(WrkExt), Depth(WrkExt)})), 0.1)

        Dim TmpPnt As New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z)         ' Create temporary point to work with current location variable.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.North(TmpPnt, TicLen)))     ' First corner - Tic 1, leg 1.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.East(TmpPnt, TicLen)))       ' First corner - Tic 1, leg 2.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.Up(TmpPnt, TicLen)))         ' First corner - Tic 1, leg 3.

        TmpPnt = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z)          ' Create temporary point to work with current location variable.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.North(TmpPnt, TicLen)))     ' Second corner - Tic 1, leg 1.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.East(TmpPnt, TicLen)))      ' Second corner - Tic 1, leg 2.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.Down(TmpPnt, TicLen)))      ' Second corner - Tic 1, leg 3.

        TmpPnt = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z)         ' Create temporary point to work with current location variable.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.East(TmpPnt, TicLen)))      ' Third corner - Tic 1, leg 1.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.South(TmpPnt, TicLen)))     ' Third corner - Tic 1, leg 2.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.Up(TmpPnt, TicLen)))         ' Third corner - Tic 1, leg 3.

        TmpPnt = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z)          ' Create temporary point to work with current location variable.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.East(TmpPnt, TicLen)))      ' Fourth corner - Tic 1, leg 1.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.South(TmpPnt, TicLen)))     ' Fourth corner - Tic 1, leg 2.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.Down(TmpPnt, TicLen)))      ' Fourth corner - Tic 1, leg 3.

        TmpPnt = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z)         ' Create temporary point to work with current location variable.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.West(TmpPnt, TicLen)))      ' Fifth corner - Tic 1, leg 1.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.South(TmpPnt, TicLen)))     ' Fifth corner - Tic 1, leg 2.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.Up(TmpPnt, TicLen)))         ' Fifth corner - Tic 1, leg 3.

        TmpPnt = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z)          ' Create temporary point to work with current location variable.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.West(TmpPnt, TicLen)))      ' Sixth corner - Tic 1, leg 1.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.South(TmpPnt, TicLen)))     ' Sixth corner - Tic 1, leg 2.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.Down(TmpPnt, TicLen)))      ' Sixth corner - Tic 1, leg 3.

        TmpPnt = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z)         ' Create temporary point to work with current location variable.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.West(TmpPnt, TicLen)))      ' Seventh corner - Tic 1, leg 1.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.North(TmpPnt, TicLen)))     ' Seventh corner - Tic 1, leg 2.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.Up(TmpPnt, TicLen)))         ' Seventh corner - Tic 1, leg 3.

        TmpPnt = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z)          ' Create temporary point to work with current location variable.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.West(TmpPnt, TicLen)))      ' Eight corner - Tic 1, leg 1.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.North(TmpPnt, TicLen)))     ' Eight corner - Tic 1, leg 2.
        RtnLst.Add(New Segment(TmpPnt, SupExtPoint3d.Down(TmpPnt, TicLen)))      ' Eight corner - Tic 1, leg 3.

        Return RtnLst

    End Function

    Public Function Depth(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Double
        ' Returns the length in the Z direction of an extent.

        Return (WrkExt.MaxPoint.Z - WrkExt.MinPoint.Z)

    End Function

    Public Function Diagonal(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Double
        ' Returns the diagonal length of an extent.

        Return (ExtMath.Distance(WrkExt.MinPoint, WrkExt.MaxPoint, False))

    End Function

    ''' <summary>
    ''' Both sides of every test go through the same GenDouble.RoundTo call, so values that differ
    ''' only beyond the rounding still count as inside. Bounds are inclusive. IgnElv skips the Z
    ''' test and checks only X and Y.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Encloses(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, ChkPnt As Autodesk.AutoCAD.Geometry.Point3d, Optional IgnElv As Boolean = False) As Boolean
        ' Checks if 2D point enclosed in 2D or 3D extent.

        Encloses = False

        If GenDouble.RoundTo(ChkPnt.X, 5) >= GenDouble.RoundTo(WrkExt.MinPoint.X, 5) Then
            If GenDouble.RoundTo(ChkPnt.X, 5) <= GenDouble.RoundTo(WrkExt.MaxPoint.X, 5) Then
                If GenDouble.RoundTo(ChkPnt.Y, 5) >= GenDouble.RoundTo(WrkExt.MinPoint.Y, 5) Then
                    If GenDouble.RoundTo(ChkPnt.Y, 5) <= GenDouble.RoundTo(WrkExt.MaxPoint.Y, 5) Then
                        If Not IgnElv Then
                            If GenDouble.RoundTo(ChkPnt.Z, 5) >= GenDouble.RoundTo(WrkExt.MinPoint.Z, 5) Then
                                If GenDouble.RoundTo(ChkPnt.Z, 5) <= GenDouble.RoundTo(WrkExt.MaxPoint.Z, 5) Then
                                    Encloses = True
                                End If
                            End If
                        Else
                            Encloses = True
                        End If
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' True only when all eight corners of the check extent pass the point test against the working
    ''' extent.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Encloses(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d,
                             ChkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, Optional IgnElv As Boolean = False) As Boolean
        ' Checks if a check extent is enclosed in a working extent.

        Dim BolLst As New List(Of Boolean)

        For Each TmpPnt As Autodesk.AutoCAD.Geometry.Point3d In Points3D(ChkExt)
            BolLst.Add(Encloses(WrkExt, TmpPnt, IgnElv))
        Next

        Return GenBoolean.AllTrue(BolLst)

    End Function

    ''' <summary>
    ''' A negative value shrinks the extent. For example, min (0,0,0) and max (10,10,10) expanded by
    ''' 2 give (-2,-2,-2) to (12,12,12). The argument is not changed; a new extent is returned.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ExpandBy(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, ExpVal As Double) As Autodesk.AutoCAD.DatabaseServices.Extents3d
        ' Adds a specified value to the MIN and MAX values of a 3-D extent.

        Dim TmpMinPnt As New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X - ExpVal, WrkExt.MinPoint.Y - ExpVal, WrkExt.MinPoint.Z - ExpVal)
        Dim TmpMaxPnt As New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X + ExpVal, WrkExt.MaxPoint.Y + ExpVal, WrkExt.MaxPoint.Z + ExpVal)

        ExpandBy = New Autodesk.AutoCAD.DatabaseServices.Extents3d(TmpMinPnt, TmpMaxPnt)
    End Function

    ''' <summary>
    ''' Only X and Y are tested, so points at any elevation inside the plan box are kept, in their
    ''' original order.
    ''' </summary>
    Public Function Filter(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, ChkPts As List(Of Autodesk.AutoCAD.Geometry.Point3d)) As List(Of Autodesk.AutoCAD.Geometry.Point3d)
        ' Filters out points not in the extents.

        Dim RtnLst As New List(Of Autodesk.AutoCAD.Geometry.Point3d)

        For Each TmpPnt As Autodesk.AutoCAD.Geometry.Point3d In ChkPts
            If Encloses(WrkExt, TmpPnt, True) Then
                RtnLst.Add(TmpPnt)
            End If
        Next

        Return RtnLst

    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function Height(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Double
        ' Returns the length in the Y direction of an extent.

        Return (WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y)

    End Function

    ''' <summary>
    ''' Min takes the lowest double and max the highest, so the extent covers every finite point and
    ''' adding points cannot change it. Width, Height and Depth then overflow to infinity.
    ''' </summary>
    Public Sub Initialize(ByRef WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d)
        ' Initializes min and max values to double.MinValue and double.MaxValue.

        Dim TmpMinPnt As New Autodesk.AutoCAD.Geometry.Point3d(Double.MinValue, Double.MinValue, Double.MinValue)
        Dim TmpMaxPnt As New Autodesk.AutoCAD.Geometry.Point3d(Double.MaxValue, Double.MaxValue, Double.MaxValue)
        WrkExt = New Autodesk.AutoCAD.DatabaseServices.Extents3d(TmpMinPnt, TmpMaxPnt)

    End Sub

    ''' <summary>
    ''' The rectangle and the line are both flattened to XY, so elevations play no part. Because
    ''' ExtendBoth extends both curves, crossings on the line's extension past BegPnt or EndPnt are
    ''' returned too.
    ''' </summary>
    Public Function Intersections(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, BegPnt As Autodesk.AutoCAD.Geometry.Point3d,
                                  EndPnt As Autodesk.AutoCAD.Geometry.Point3d) As List(Of Autodesk.AutoCAD.Geometry.Point3d)
        ' Returns a list of intersections of a line segment with an extent by testing the four polygon in the extent
        ' Polylines represent the possible two intersection points via two polylines.
        ' Intersection evaluations used only searches for type ExtendBoth.

        Dim ExtPl As New Autodesk.AutoCAD.DatabaseServices.Polyline(4)
        ExtPl.AddVertexAt(0, SupExtPoint3d.To2D(LowerLeft(WrkExt, False)), 0, 0, 0)
        ExtPl.AddVertexAt(1, SupExtPoint3d.To2D(UpperLeft(WrkExt, False)), 0, 0, 0)
        ExtPl.AddVertexAt(2, SupExtPoint3d.To2D(UpperRight(WrkExt, False)), 0, 0, 0)
        ExtPl.AddVertexAt(3, SupExtPoint3d.To2D(LowerRight(WrkExt, False)), 0, 0, 0)
        ExtPl.Closed = True

        Dim LinPl As New Autodesk.AutoCAD.DatabaseServices.Polyline(2)
        LinPl.AddVertexAt(0, SupExtPoint3d.To2D(BegPnt), 0, 0, 0)
        LinPl.AddVertexAt(1, SupExtPoint3d.To2D(EndPnt), 0, 0, 0)

        Dim TmpPts As New Autodesk.AutoCAD.Geometry.Point3dCollection

        ExtPl.IntersectWith(LinPl, Autodesk.AutoCAD.DatabaseServices.Intersect.ExtendBoth, TmpPts, IntPtr.Zero, IntPtr.Zero)

        ' The polylines are never added to a drawing, so they are disposed here after
        ' IntersectWith has filled TmpPts.
        ExtPl.Dispose()
        LinPl.Dispose()

        Return SupExtPoint3d.ToList3D(TmpPts)

    End Function

    ''' <summary>
    ''' An extent equal to a parameterless-constructed Extents3d counts as unpopulated. Any other
    ''' value counts as populated, including one from Initialize.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsValid(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Boolean
        ' Checks if the extent is populated.

        IsValid = (Not WrkExt.Equals(New Autodesk.AutoCAD.DatabaseServices.Extents3d()))

    End Function

    ''' <summary>
    ''' Without UseElv, Z is set to 0. With it, the lower corners take the minimum Z and the upper
    ''' corners the maximum Z, so LowerLeft and UpperRight then give opposite 3D corners.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function LowerLeft(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, Optional UseElv As Boolean = False) As Autodesk.AutoCAD.Geometry.Point3d
        ' Returns the lower left corner of a 3d extent.  Point set as 2D.

        If Not UseElv Then
            LowerLeft = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0)
        Else
            LowerLeft = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z)
        End If

    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function LowerRight(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, Optional UseElv As Boolean = False) As Autodesk.AutoCAD.Geometry.Point3d
        ' Returns the lower right corner of a 3d extent.  Point set as 2D.

        If Not UseElv Then
            LowerRight = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, 0)
        Else
            LowerRight = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z)
        End If

    End Function

    ''' <summary>
    ''' Boxes that are apart in X or Y are rejected first, and Z is never compared. The strict
    ''' comparisons let boxes that only touch go on to the corner count, where inclusive bounds
    ''' count them as overlapping.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Overlaps(PriExt As Autodesk.AutoCAD.DatabaseServices.Extents3d,
                             SecExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, Optional IgnElv As Boolean = True) As Boolean
        ' Checks whether the corner of one extent overlaps into the second extent.

        Dim RtnVal As Boolean = True
        Dim NotOvr As Boolean = False

        If SecExt.MaxPoint.X < PriExt.MinPoint.X Then NotOvr = True
        If SecExt.MinPoint.X > PriExt.MaxPoint.X Then NotOvr = True
        If SecExt.MaxPoint.Y < PriExt.MinPoint.Y Then NotOvr = True
        If SecExt.MinPoint.Y > PriExt.MaxPoint.Y Then NotOvr = True

        ' Once the boxes are not apart, they overlap when one of the eight XY corners lies inside the
        ' other box, or when they cross like a plus sign, one spanning the other in X and spanned
        ' by it in Y.
        If NotOvr Then
            RtnVal = False
        ElseIf CShort(0 + IIf(Encloses(PriExt, LowerLeft(SecExt, False), True), 1, 0) +
                  IIf(Encloses(PriExt, UpperLeft(SecExt, False), True), 1, 0) +
                  IIf(Encloses(PriExt, UpperRight(SecExt, False), True), 1, 0) +
                  IIf(Encloses(PriExt, LowerRight(SecExt, False), True), 1, 0) +
                  IIf(Encloses(SecExt, LowerLeft(PriExt, False), True), 1, 0) +
                  IIf(Encloses(SecExt, UpperLeft(PriExt, False), True), 1, 0) +
                  IIf(Encloses(SecExt, UpperRight(PriExt, False), True), 1, 0) +
                  IIf(Encloses(SecExt, LowerRight(PriExt, False), True), 1, 0) +
                  IIf(SecExt.MinPoint.X <= PriExt.MinPoint.X AndAlso SecExt.MaxPoint.X >= PriExt.MaxPoint.X AndAlso PriExt.MinPoint.Y <= SecExt.MinPoint.Y AndAlso PriExt.MaxPoint.Y >= SecExt.MaxPoint.Y, 1, 0) +
                  IIf(PriExt.MinPoint.X <= SecExt.MinPoint.X AndAlso PriExt.MaxPoint.X >= SecExt.MaxPoint.X AndAlso SecExt.MinPoint.Y <= PriExt.MinPoint.Y AndAlso SecExt.MaxPoint.Y >= PriExt.MaxPoint.Y, 1, 0)) = 0 Then

            RtnVal = False
        End If

        Return RtnVal

    End Function

    ''' <summary>
    ''' Points are lower left, upper left, upper right and lower right at Z 0. ClsLst repeats the
    ''' first point to close the ring, giving five points.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Points2D(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, Optional ClsLst As Boolean = False) As List(Of Autodesk.AutoCAD.Geometry.Point3d)
        ' Returns a list of points describing a 2d extent.  Points are 2D.

        Dim TmpLst As New List(Of Autodesk.AutoCAD.Geometry.Point3d)

        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, 0))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, 0))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, 0))

        If ClsLst Then TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0))

        Return TmpLst

    End Function

    ''' <summary>
    ''' The four corners at minimum Z come first, then the same four at maximum Z, both in the
    ''' Points2D order.
    ''' </summary>
    Public Function Points3D(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As List(Of Autodesk.AutoCAD.Geometry.Point3d)
        ' Returns a list of points describing a 3d extent.

        Dim TmpLst As New List(Of Autodesk.AutoCAD.Geometry.Point3d)

        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z))
        TmpLst.Add(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z))

        Return TmpLst

    End Function

    ''' <summary>
    ''' The distance is always positive, so points outside the extent on either side also give a
    ''' positive value. For X from 10 to 50 and a point at 18, the result is 8, or 32 with InvDir
    ''' measuring from the maximum.
    ''' </summary>
    Public Function RelativeX(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d,
                              PntLoc As Autodesk.AutoCAD.Geometry.Point3d, Optional InvDir As Boolean = False) As Double
        ' Returns the relative location of a point, referenced from the extent minimum X location.

        If InvDir Then
            RelativeX = Math.Abs(WrkExt.MaxPoint.X - PntLoc.X)
        Else
            RelativeX = Math.Abs(PntLoc.X - WrkExt.MinPoint.X)
        End If

    End Function

    Public Function RelativeY(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d,
                              PntLoc As Autodesk.AutoCAD.Geometry.Point3d, Optional InvDir As Boolean = False) As Double

        ' Returns the relative location of a point, referenced from the extent minimum Y location.

        If InvDir Then
            RelativeY = Math.Abs(WrkExt.MaxPoint.Y - PntLoc.Y)
        Else
            RelativeY = Math.Abs(PntLoc.Y - WrkExt.MinPoint.Y)
        End If

    End Function

    ''' <summary>
    ''' WrkExt is passed by value, so the caller's extent is left unchanged. Scaling is about the
    ''' center, e.g. X from 0 to 10 scaled by 2 becomes -5 to 15.
    ''' </summary>
    Public Function ScaledBy(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, SclFac As Double) As Autodesk.AutoCAD.DatabaseServices.Extents3d
        ' Rescales an extent.  Works in the same manner as an entity transformation but results
        ' are retained in an extent.

        WrkExt.TransformBy(Autodesk.AutoCAD.Geometry.Matrix3d.Scaling(SclFac, Center(WrkExt)))

        Return WrkExt

    End Function


    ''' <summary>
    ''' Each setter replaces one coordinate and keeps the rest. ByRef writes the change back to the
    ''' caller.
    ''' </summary>
    Public Sub SetMaxX(ByRef WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, SetVal As Double)
        WrkExt.Set(WrkExt.MinPoint, New Autodesk.AutoCAD.Geometry.Point3d(SetVal, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z))
    End Sub

    Public Sub SetMaxY(ByRef WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, SetVal As Double)
        WrkExt.Set(WrkExt.MinPoint, New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, SetVal, WrkExt.MaxPoint.Z))
    End Sub

    Public Sub SetMaxZ(ByRef WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, SetVal As Double)
        WrkExt.Set(WrkExt.MinPoint, New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, SetVal))
    End Sub

    Public Sub SetMinX(ByRef WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, SetVal As Double)
        WrkExt.Set(New Autodesk.AutoCAD.Geometry.Point3d(SetVal, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z), WrkExt.MaxPoint)
    End Sub

    Public Sub SetMinY(ByRef WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, SetVal As Double)
        WrkExt.Set(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, SetVal, WrkExt.MinPoint.Z), WrkExt.MaxPoint)
    End Sub

    Public Sub SetMinZ(ByRef WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, SetVal As Double)
        WrkExt.Set(New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, SetVal), WrkExt.MaxPoint)
    End Sub

    ''' <summary>
    ''' Gives the same value as Depth.
    ''' </summary>
    Public Function Thickness(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Double
        ' Returns the thickness (Z above BP) of a 3d extent.

        Return (WrkExt.MaxPoint.Z - WrkExt.MinPoint.Z)

    End Function

    ''' <summary>
    ''' The Z values are dropped.
    ''' </summary>
    Public Function To2D(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Autodesk.AutoCAD.DatabaseServices.Extents2d
        ' Converts an extent3d to an extent2d

        To2D = New Autodesk.AutoCAD.DatabaseServices.Extents2d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y)

    End Function

    ''' <summary>
    ''' With UseElv, Z is the maximum Z, not the minimum used by LowerLeft and LowerRight.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function UpperLeft(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, Optional UseElv As Boolean = False) As Autodesk.AutoCAD.Geometry.Point3d
        ' Returns the upper left corner of a 3d extent.

        If Not UseElv Then
            UpperLeft = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, 0)
        Else
            UpperLeft = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z)
        End If

    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function UpperRight(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d, Optional UseElv As Boolean = False) As Autodesk.AutoCAD.Geometry.Point3d
        ' Returns the upper right corner of a 3d extent.

        If Not UseElv Then
            UpperRight = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, 0)
        Else
            UpperRight = New Autodesk.AutoCAD.Geometry.Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z)
        End If

    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function Width(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents3d) As Double
        ' Returns the length in the X direction of an extent.

        Return (WrkExt.MaxPoint.X - WrkExt.MinPoint.X)

    End Function

#End Region

End Module
