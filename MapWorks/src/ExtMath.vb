Imports System.Runtime.CompilerServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.EntitySupport

''' <summary>
''' Point3d twins of GenMath's PointX functions. Azimuths are in degrees, clockwise from north
''' (+Y); AngleMath gives the mathematical angle in radians, counterclockwise from +X.
''' </summary>
Public Module ExtMath

    Private Function ToX(ChkPnt As Point3d) As PointX
        Return New PointX(ChkPnt.X, ChkPnt.Y, ChkPnt.Z)
    End Function

    Private Function To3d(ChkPnt As PointX) As Point3d
        Return New Point3d(ChkPnt.X, ChkPnt.Y, ChkPnt.Z)
    End Function

    ''' <summary>
    ''' Interior angle at HubPnt between the directions to AngPt1 and AngPt2, in degrees (0 to 180).
    ''' </summary>
    <Extension()>
    Public Function AngleInt(HubPnt As Point3d, AngPt1 As Point3d, AngPt2 As Point3d) As Double
        Dim AngVal As Double = GenMath.Angle3Px(ToX(HubPnt), ToX(AngPt1), ToX(AngPt2), True)
        If AngVal > 180.0 Then AngVal = 360.0 - AngVal
        Return AngVal
    End Function

    ''' <summary>
    ''' Angle swept from AngPt1 to AngPt2 around HubPnt, clockwise or counterclockwise, in degrees.
    ''' </summary>
    Public Function Angle3P(HubPnt As Point3d, AngPt1 As Point3d, AngPt2 As Point3d, ClkWis As Boolean) As Double
        Return GenMath.Angle3Px(ToX(HubPnt), ToX(AngPt1), ToX(AngPt2), ClkWis)
    End Function

    ''' <summary>
    ''' Mathematical angle of the direction from Point1 to Point2, in radians.
    ''' </summary>
    <Extension()>
    Public Function AngleMath(Point1 As Point3d, Point2 As Point3d) As Double
        Return GenMath.Azimuth2Math(Azimuth(Point1, Point2))
    End Function

    <Extension()>
    Public Function Azimuth(Point1 As Point3d, Point2 As Point3d) As Double
        Return GenMath.AzimuthX(ToX(Point1), ToX(Point2))
    End Function

    ''' <summary>
    ''' Azimuth from HubPnt that halves the angle swept from NewPnt to OldPnt in the given sense:
    ''' clockwise gives the right side of a path from OldPnt through HubPnt to NewPnt.
    ''' </summary>
    Public Function AzimuthMiddle(HubPnt As Point3d, OldPnt As Point3d, NewPnt As Point3d, ClkWis As Boolean) As Double
        Dim HlfAng As Double = Angle3P(HubPnt, NewPnt, OldPnt, ClkWis) / 2.0
        Dim MidAzi As Double = Azimuth(HubPnt, NewPnt) + If(ClkWis, HlfAng, -HlfAng)
        If MidAzi < 0.0 Then MidAzi += 360.0
        If MidAzi >= 360.0 Then MidAzi -= 360.0
        Return MidAzi
    End Function

    <Extension()>
    Public Function Distance(Point1 As Point3d, Point2 As Point3d, Optional Use3D As Boolean = False) As Double
        Return GenMath.DistanceX(ToX(Point1), ToX(Point2), Use3D)
    End Function

    ''' <summary>
    ''' Grade in percent from BegPnt to EndPnt: rise over horizontal run, times 100.
    ''' </summary>
    Public Function GradePerc(BegPnt As Point3d, EndPnt As Point3d) As Double
        Dim HorDis As Double = Distance(BegPnt, EndPnt, False)
        If HorDis = 0.0 Then Return 0.0
        Return (EndPnt.Z - BegPnt.Z) / HorDis * 100.0
    End Function

    Public Function PntEqual(ChkPt1 As Point3d, ChkPt2 As Point3d, Optional ConElv As Boolean = False, Optional ErrDis As Double = 0.00000001) As Boolean
        Return GenMath.PntEqualX(ToX(ChkPt1), ToX(ChkPt2), ConElv, ErrDis)
    End Function

    ''' <summary>
    ''' Low and high corners of a list of points.
    ''' </summary>
    Public Sub PntExtents(PntLst As IEnumerable(Of Point3d), ByRef MinPnt As Point3d, ByRef MaxPnt As Point3d)
        Dim IsFst As Boolean = True
        For Each CurPnt As Point3d In PntLst
            If IsFst Then
                MinPnt = CurPnt : MaxPnt = CurPnt : IsFst = False
            Else
                MinPnt = New Point3d(Math.Min(MinPnt.X, CurPnt.X), Math.Min(MinPnt.Y, CurPnt.Y), Math.Min(MinPnt.Z, CurPnt.Z))
                MaxPnt = New Point3d(Math.Max(MaxPnt.X, CurPnt.X), Math.Max(MaxPnt.Y, CurPnt.Y), Math.Max(MaxPnt.Z, CurPnt.Z))
            End If
        Next
    End Sub

    Public Function PntInPoly(ChkPnt As Point3d, BndExt As Extents3d, PntLst As List(Of Point3d), Optional CntEdg As Boolean = False) As Boolean
        Dim ExtX As New GenExtents.Extents(ToX(BndExt.MinPoint), ToX(BndExt.MaxPoint))
        Return GenMath.PntInPoly(ToX(ChkPnt), ExtX, PntLst.ConvertAll(Function(p) ToX(p)), CntEdg)
    End Function

    ''' <summary>
    ''' Intersection of the lines through BasPt1-PrjPt1 and BasPt2-PrjPt2 (codes as PntIntDirDirX:
    ''' 0 parallel, 1 within both segments, 2 beyond them, 3 and 4 at an end of the second).
    ''' </summary>
    Public Function PntIntDirDir(BasPt1 As Point3d, PrjPt1 As Point3d, BasPt2 As Point3d, PrjPt2 As Point3d, Optional ByRef RetPnt As Point3d = Nothing) As Integer
        Dim IntPnt As PointX = ToX(RetPnt)
        Dim RetCod As Integer = GenMath.PntIntDirDirX(ToX(BasPt1), ToX(PrjPt1), ToX(BasPt2), ToX(PrjPt2), IntPnt)
        RetPnt = To3d(IntPnt)
        Return RetCod
    End Function

    ''' <summary>
    ''' Where the line through BegPnt and DirPnt cuts the circle at CenPnt with radius CirRad; returns
    ''' the number of points found (0, 1 when it touches, or 2).
    ''' </summary>
    Public Function PntIntDirDis(BegPnt As Point3d, DirPnt As Point3d, CenPnt As Point3d, CirRad As Double, ByRef SolPt1 As Point3d, ByRef SolPt2 As Point3d) As Integer
        Dim Dx As Double = DirPnt.X - BegPnt.X
        Dim Dy As Double = DirPnt.Y - BegPnt.Y
        Dim Fx As Double = BegPnt.X - CenPnt.X
        Dim Fy As Double = BegPnt.Y - CenPnt.Y
        Dim A As Double = Dx * Dx + Dy * Dy
        If A = 0.0 Then Return 0
        Dim B As Double = 2.0 * (Fx * Dx + Fy * Dy)
        Dim C As Double = Fx * Fx + Fy * Fy - CirRad * CirRad
        Dim Dsc As Double = B * B - 4.0 * A * C
        If Dsc < 0.0 Then Return 0
        Dim Sq As Double = Math.Sqrt(Dsc)
        Dim T1 As Double = (-B - Sq) / (2.0 * A)
        Dim T2 As Double = (-B + Sq) / (2.0 * A)
        SolPt1 = New Point3d(BegPnt.X + T1 * Dx, BegPnt.Y + T1 * Dy, BegPnt.Z)
        SolPt2 = New Point3d(BegPnt.X + T2 * Dx, BegPnt.Y + T2 * Dy, BegPnt.Z)
        Return If(Dsc = 0.0, 1, 2)
    End Function

    ''' <summary>
    ''' Where the circle at CenOne with radius RadOne meets the circle at CenTwo with radius RadTwo,
    ''' in plan; False when they do not meet.
    ''' </summary>
    Public Function PntIntDisDis(CenOne As Point3d, RadOne As Double, CenTwo As Point3d, RadTwo As Double, ByRef SolPt1 As Point3d, ByRef SolPt2 As Point3d) As Boolean
        Dim CenDis As Double = Distance(CenOne, CenTwo, False)
        If CenDis = 0.0 OrElse CenDis > RadOne + RadTwo OrElse CenDis < Math.Abs(RadOne - RadTwo) Then Return False
        Dim A As Double = (RadOne * RadOne - RadTwo * RadTwo + CenDis * CenDis) / (2.0 * CenDis)
        Dim H As Double = Math.Sqrt(Math.Max(0.0, RadOne * RadOne - A * A))
        Dim CenAzi As Double = Azimuth(CenOne, CenTwo)
        Dim MidPnt As Point3d = PntPolar(CenOne, CenAzi, A)
        SolPt1 = PntPolar(MidPnt, CenAzi - 90.0, H)
        SolPt2 = PntPolar(MidPnt, CenAzi + 90.0, H)
        Return True
    End Function

    Public Function PntIsOnLine(BegPnt As Point3d, EndPnt As Point3d, ChkPnt As Point3d, Optional AngFuz As Double = 1 / 100) As Boolean
        Return GenMath.PntIsOnLineX(ToX(BegPnt), ToX(EndPnt), ToX(ChkPnt), AngFuz)
    End Function

    Public Function PntOnLine(BegPnt As Point3d, EndPnt As Point3d, HorDis As Double) As Point3d
        Return To3d(GenMath.PntOnLineX(ToX(BegPnt), ToX(EndPnt), HorDis))
    End Function

    ''' <summary>
    ''' Foot of the perpendicular from ChkPnt onto the infinite line through BegPnt and EndPnt.
    ''' </summary>
    Public Function PntPerpendicular(BegPnt As Point3d, EndPnt As Point3d, ChkPnt As Point3d) As Point3d
        Dim Dx As Double = EndPnt.X - BegPnt.X
        Dim Dy As Double = EndPnt.Y - BegPnt.Y
        Dim LenSq As Double = Dx * Dx + Dy * Dy
        If LenSq = 0.0 Then Return BegPnt
        Dim T As Double = ((ChkPnt.X - BegPnt.X) * Dx + (ChkPnt.Y - BegPnt.Y) * Dy) / LenSq
        Return New Point3d(BegPnt.X + T * Dx, BegPnt.Y + T * Dy, BegPnt.Z + T * (EndPnt.Z - BegPnt.Z))
    End Function

    <Extension()>
    Public Function PntPolar(BegPnt As Point3d, UseAzi As Double, UseDis As Double, Optional SetElv As Double = Double.MinValue) As Point3d
        Return To3d(GenMath.PntPolarX(ToX(BegPnt), UseAzi, UseDis, SetElv))
    End Function

    ''' <summary>
    ''' Where the line through PriPnt and SecPnt meets the plane of the triangle P1, P2, P3. Returns 1
    ''' with IntPnt set, or 0 when the line runs parallel to the plane.
    ''' </summary>
    Public Function RayPlaneIntersect(PriPnt As Point3d, SecPnt As Point3d, P1 As Point3d, P2 As Point3d, P3 As Point3d, ByRef IntPnt As Point3d) As Integer
        Dim Nrm As Vector3d = (P2 - P1).CrossProduct(P3 - P1)
        Dim Dir As Vector3d = SecPnt - PriPnt
        Dim Den As Double = Nrm.DotProduct(Dir)
        If Math.Abs(Den) < 0.000000000001 Then Return 0
        Dim T As Double = Nrm.DotProduct(P1 - PriPnt) / Den
        IntPnt = PriPnt + Dir * T
        Return 1
    End Function

End Module
