' Provides geometry helpers for AutoCAD Point3d values and for lists of them: plan and slope
' distances, azimuth-based offsets, elevation grading and interpolation, list cleanup and sorting,
' convex hulls, centroids, entity conversion, and parsing and formatting. Every member is a
' stateless module function, and many call one another; for example, Centroid relies on Extents,
' Area, HalfWayTo and Intersects, and both hull routines cull points with InteriorPts and
' RemoveInside. Azimuths are in degrees measured clockwise from +Y, as PointPolar computes them.
' Subs that take a ByRef point or list replace the caller's value instead of returning one.
Imports MapWorks
Imports System.IO
Imports System.Math
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp

Namespace Global.MapWorks

  Public Module SupExtPoint3d

#Region "Public Methods"

    ''' <summary>
    ''' Orders points by X, then by Y only when X compares equal, then by Z; each axis is decided by
    ''' GenDouble.Compare, so any tolerance it applies carries over. The signature fits a Comparison
    ''' for List.Sort.
    ''' </summary>
    Public Function CompareTo(PntOne As Point3d, PntTwo As Point3d) As Integer
      Dim IntVal As Integer
      IntVal = GenDouble.Compare(PntOne.X, PntTwo.X)
      If IntVal = 0 Then
        IntVal = GenDouble.Compare(PntOne.Y, PntTwo.Y)
        If IntVal = 0 Then
          IntVal = GenDouble.Compare(PntOne.Z, PntTwo.Z)
        End If
      End If
      Return IntVal
    End Function

    ''' <summary>
    ''' With Use3D False the Z difference is ignored: (0,0,0) to (3,4,12) is 5 in plan and 13 in 3D.
    ''' Most callers in this module ask for the plan distance.
    ''' </summary>
    Public Function DistanceTo(PriPnt As Point3d, SecPnt As Point3d, Use3D As Boolean) As Double
      Dim dblDis As Double = 0.0
      Dim dblDX As Double = SecPnt.X - PriPnt.X
      Dim dblDY As Double = SecPnt.Y - PriPnt.Y
      If Use3D = False Then
        dblDis = Sqrt(dblDY * dblDY + dblDX * dblDX)
      Else
        Dim dblDZ As Double = SecPnt.Z - PriPnt.Z
        dblDis = Sqrt(dblDY * dblDY + dblDX * dblDX + dblDZ * dblDZ)
      End If
      Return dblDis
    End Function

    ''' <summary>
    ''' Returns the plan distance from BegPnt at which the straight grade between the two points
    ''' reaches DesElv. It handles rising and falling lines. An elevation at or beyond either end,
    ''' or a level line, returns 0. For points 100 apart rising from 10 to 20, DesElv 15 gives 50;
    ''' falling from 20 to 10 it also gives 100 - 100*0.5 = 50.
    ''' </summary>
    Public Function DistOnLine(BegPnt As Point3d, EndPnt As Point3d, DesElv As Double) As Double
      Dim DsrDis As Double = 0.0
      Dim TotDis As Double = DistanceTo(BegPnt, EndPnt, False)
      If EndPnt.Z > BegPnt.Z Then
        ' The strict comparisons make a DesElv equal to an end elevation fall through to 0.
        If (DesElv > BegPnt.Z) AndAlso (DesElv < EndPnt.Z) Then
          DsrDis = TotDis * ((DesElv - BegPnt.Z) / (EndPnt.Z - BegPnt.Z))
        End If
      ElseIf (BegPnt.Z > EndPnt.Z) Then
        If (DesElv > EndPnt.Z) AndAlso (DesElv < BegPnt.Z) Then
          ' The fraction is measured from EndPnt's lower side and then subtracted, so the result
          ' stays a distance from BegPnt.
          DsrDis = TotDis - (TotDis * ((DesElv - EndPnt.Z) / (BegPnt.Z - EndPnt.Z)))
        End If
      End If
      Return DsrDis
    End Function

    ''' <summary>
    ''' Keeps X and Y and replaces Z with NewElv, which defaults to 0.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Flattened(OrgPnt As Point3d, Optional NewElv As Double = 0.0) As Point3d
      Return New Point3d(OrgPnt.X, OrgPnt.Y, NewElv)
    End Function

    ''' <summary>
    ''' Both points are rounded to AppSupport.AppPntDec places before the 1e-8 comparison, so the
    ''' rounding sets the real tolerance. With two places, 1.004 and 1.006 still differ (1.00
    ''' against 1.01) even though they are 0.002 apart. ConElv False compares plan position only.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function FuzzEquals(PriPnt As Point3d, SecPnt As Point3d, Optional ConElv As Boolean = True) As Boolean
      Return ExtMath.PntEqual(Rounded(PriPnt, AppSupport.AppPntDec), Rounded(SecPnt, AppSupport.AppPntDec), ConElv, 0.00000001)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function HalfWayTo(PriPnt As Point3d, SecPnt As Point3d) As Point3d
      ' The midpoint is found by walking half the plan distance along the line with
      ' ExtMath.PntOnLine.
      Return ExtMath.PntOnLine(PriPnt, SecPnt, DistanceTo(PriPnt, SecPnt, False) * 0.5)
    End Function

    ''' <summary>
    ''' A point is valid when every coordinate's magnitude is below 1e20 and the three coordinates
    ''' do not sum to exactly zero. So the origin and points such as (5,-5,0) fail, and so do the
    ''' sentinels from PointMaximum and PointMinimum.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsValid(WrkPnt As Point3d) As Boolean
      Dim BolVal As Boolean = False
      If (Abs(WrkPnt.X) < 1.0E+20) AndAlso (Abs(WrkPnt.Y) < 1.0E+20) AndAlso
            (Abs(WrkPnt.Z) < 1.0E+20) Then
        BolVal = (WrkPnt.X + WrkPnt.Y + WrkPnt.Z) <> 0.0
      End If
      Return BolVal
    End Function

    ''' <summary>
    ''' Normalize a point
    ''' </summary>
    Public Sub Normalize(ByRef ChkPnt As Point3d)
      ' Treats the point as a vector from the origin and scales it to unit length: (3,0,4) becomes
      ' (0.6,0,0.8). A zero point divides by a zero magnitude and yields NaN coordinates.
      Dim Magnitude As Double = (ChkPnt.X ^ 2 + ChkPnt.Y ^ 2 + ChkPnt.Z ^ 2) ^ 0.5
      Dim NewXTmp As Double = ChkPnt.X / Magnitude
      Dim NewYTmp As Double = ChkPnt.Y / Magnitude
      Dim NewZTmp As Double = ChkPnt.Z / Magnitude
      ChkPnt = New Point3d(NewXTmp, NewYTmp, NewZTmp)
    End Sub

    ''' <summary>
    ''' Shifts the point in plan by the same random amount, up to ten times UseFac, on both X and Y.
    ''' The clock's current second picks the direction: after second 30, X grows and Y shrinks;
    ''' otherwise the reverse. Z is unchanged.
    ''' </summary>
    Public Function Nudged(OrgPnt As Point3d, Optional UseFac As Double = 0.0001) As Point3d
      Dim NxtPnt As Point3d
      Dim RanFac As Double = New Random().NextDouble * UseFac * 10.0
      If Now.Second > 30 Then
        NxtPnt = New Point3d(GenDouble.Add(OrgPnt.X, RanFac), GenDouble.Subtract(OrgPnt.Y, RanFac), OrgPnt.Z)
      Else
        NxtPnt = New Point3d(GenDouble.Subtract(OrgPnt.X, RanFac), GenDouble.Add(OrgPnt.Y, RanFac), OrgPnt.Z)
      End If
      Return NxtPnt
    End Function

    ''' <summary>
    ''' DisPer is a fraction of the plan distance, not a percentage: 0.25 places the point a quarter
    ''' of the way from PriPnt, and 0.5 matches HalfWayTo.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function PartWayTo(PriPnt As Point3d, SecPnt As Point3d, DisPer As Double) As Point3d
      Dim TmpDis As Double = ExtMath.Distance(PriPnt, SecPnt, False)
      Return ExtMath.PntOnLine(PriPnt, SecPnt, TmpDis * DisPer)
    End Function

    ''' <summary>
    ''' Walks UseDis along the azimuth from PriPnt toward SecPnt, then OfsDis at that azimuth plus
    ''' 270, which lies to the left of travel. Z is interpolated on the grade between the two
    ''' points. Example: points 100 apart at Z 10 and 20, with UseDis 25 and OfsDis 5, give a point
    ''' 5 left of the quarter point at Z 12.5. Points that coincide in plan divide by zero in the
    ''' grade term.
    ''' </summary>
    Public Function PointLeft(PriPnt As Point3d, SecPnt As Point3d, UseDis As Double, OfsDis As Double) As Point3d
      Dim NewPnt As Point3d = ExtMath.PntPolar(PriPnt, ExtMath.Azimuth(PriPnt, SecPnt), UseDis, Double.MinValue)
      NewPnt = ExtMath.PntPolar(NewPnt, ExtMath.Azimuth(PriPnt, SecPnt) + 270, OfsDis, Double.MinValue)
      SetElevAbsolute(NewPnt, PriPnt.Z + ((SecPnt.Z - PriPnt.Z) * (UseDis / DistanceTo(PriPnt, SecPnt, False))))
      Return NewPnt
    End Function

    ''' <summary>
    ''' Works like PointLeft, but the offset uses the azimuth plus 90, which lies to the right of
    ''' travel.
    ''' </summary>
    Public Function PointRight(PriPnt As Point3d, SecPnt As Point3d, UseDis As Double, OfsDis As Double) As Point3d
      Dim NewPnt As Point3d = ExtMath.PntPolar(PriPnt, ExtMath.Azimuth(PriPnt, SecPnt), UseDis, Double.MinValue)
      NewPnt = ExtMath.PntPolar(NewPnt, ExtMath.Azimuth(PriPnt, SecPnt) + 90, OfsDis, Double.MinValue)
      SetElevAbsolute(NewPnt, PriPnt.Z + ((SecPnt.Z - PriPnt.Z) * (UseDis / DistanceTo(PriPnt, SecPnt, False))))
      Return NewPnt
    End Function

    Public Function PointTo(PriPnt As Point3d, SecPnt As Point3d, UseDis As Double) As Point3d
      ' Keeps PriPnt's Z and moves only in plan toward SecPnt.
      Return PointPolar(PriPnt, ExtMath.Azimuth(PriPnt, SecPnt), UseDis)
    End Function

    ''' <summary>
    ''' Y takes the cosine and X the sine, which makes azimuth 0 point north (+Y) and angles grow
    ''' clockwise. From (0,0) with distance 10, azimuth 90 gives (10,0) and azimuth 180 gives
    ''' (0,-10). Z is copied from BegPnt.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function PointPolar(BegPnt As Point3d, UseAzi As Double, UseDis As Double) As Point3d
      Dim SecNrt As Double = BegPnt.Y + UseDis * Cos(UseAzi * PI / 180)
      Dim SecEst As Double = BegPnt.X + UseDis * Sin(UseAzi * PI / 180)
      Dim SecElv As Double = BegPnt.Z
      Return New Point3d(SecEst, SecNrt, SecElv)
    End Function

    ''' <summary>
    ''' Math.Round rounds half to even, so 0.125 to two places gives 0.12, not 0.13.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Rounded(OrgPnt As Point3d, Optional NumDec As Integer = 2) As Point3d
      Dim WrkEst As Double = Round(OrgPnt.X, NumDec)
      Dim WrkNrt As Double = Round(OrgPnt.Y, NumDec)
      Dim WrkElv As Double = Round(OrgPnt.Z, NumDec)
      Return New Point3d(WrkEst, WrkNrt, WrkElv)
    End Function

    ''' <summary>
    ''' Scale a point from a reference point
    ''' </summary>
    Public Function ScaleBy(PrcPnt As Point3d, BasPnt As Point3d, SclFac As Scale3d) As Point3d
      ' Scales each axis separately about BasPnt: (12,4,0) about (10,0,0) by (2,3,1) gives
      ' (14,12,0).
      Dim TmpEst As Double
      TmpEst = (PrcPnt.X - BasPnt.X) * SclFac.X
      Dim TmpNrt As Double
      TmpNrt = (PrcPnt.Y - BasPnt.Y) * SclFac.Y
      Dim TmpElv As Double
      TmpElv = (PrcPnt.Z - BasPnt.Z) * SclFac.Z
      Return New Point3d(BasPnt.X + TmpEst, BasPnt.Y + TmpNrt, BasPnt.Z + TmpElv)
    End Function

    ''' <summary>
    ''' Parses "x,y" or "x,y,z"; with two parts Z is 0. Any other part count leaves CnvPnt
    ''' unchanged. CDbl reads numbers in the current culture and throws on text it cannot convert.
    ''' </summary>
    Public Sub SetByString(ByRef CnvPnt As Point3d, StrVal As String)
      Dim TmpParts As New List(Of String)(StrVal.Split(",", StringSplitOptions.None))
      If TmpParts.Count = 2 Then
        CnvPnt = New Point3d(CDbl(TmpParts(0)), CDbl(TmpParts(1)), 0.0)
      ElseIf TmpParts.Count = 3 Then
        CnvPnt = New Point3d(CDbl(TmpParts(0)), CDbl(TmpParts(1)), CDbl(TmpParts(2)))
      End If
    End Sub

    ''' <summary>
    ''' ByRef is how the caller's point changes, because a Point3d cannot be modified field by field
    ''' and must be rebuilt.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SetElevAbsolute(ByRef WrkPnt As Point3d, NewElv As Double)
      WrkPnt = New Point3d(WrkPnt.X, WrkPnt.Y, NewElv)
    End Sub

    ''' <summary>
    ''' Interpolates on the straight grade from PriPnt to SecPnt using WrkPnt's plan distance from
    ''' PriPnt, not its projection onto the line, so a point off the line uses its radial distance.
    ''' Example: PriPnt Z 100, SecPnt Z 110, 50 apart, and WrkPnt 20 from PriPnt gives 104. Past
    ''' SecPnt the grade extrapolates.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SetElevOnGrade(ByRef WrkPnt As Point3d, PriPnt As Point3d, SecPnt As Point3d)
      Dim TmpVer As Double = SecPnt.Z - PriPnt.Z
      Dim TmpTot As Double = DistanceTo(PriPnt, SecPnt, False)
      Dim TmpDis As Double = DistanceTo(PriPnt, WrkPnt, False)
      Dim NewElv As Double = PriPnt.Z + (TmpVer * (TmpDis / TmpTot))
      WrkPnt = New Point3d(WrkPnt.X, WrkPnt.Y, NewElv)
    End Sub

    ''' <summary>
    ''' Sets Z to RefPnt.Z plus a rise over WrkPnt's plan distance from RefPnt. At 20 units: Percent
    ''' 2 adds 0.4, Degree 45 adds 20, Ratio 4 (horizontal run per unit of rise) adds 5, and
    ''' Vertical adds GrdVal whatever the distance. A GrdMth outside the enum leaves Z at RefPnt.Z.
    ''' </summary>
    Public Sub SetElevByGrade(ByRef WrkPnt As Point3d, RefPnt As Point3d, GrdVal As Double, GrdMth As GradeMethod)
      Dim TmpDis As Double = DistanceTo(RefPnt, WrkPnt, False)
      Dim TmpVer As Double = RefPnt.Z
      Select Case GrdMth
        Case GradeMethod.Degree
          TmpVer += TmpDis * Tan(GenDouble.ToRadians(GrdVal))
        Case GradeMethod.Percent
          TmpVer += TmpDis * (GrdVal / 100.0)
        Case GradeMethod.Ratio
          ' This is a division, so GrdVal 0 gives an infinite rise.
          TmpVer += TmpDis / GrdVal
        Case GradeMethod.Vertical
          TmpVer += GrdVal
      End Select
      WrkPnt = New Point3d(WrkPnt.X, WrkPnt.Y, TmpVer)
    End Sub

    Public Sub SetElevRelative(ByRef WrkPnt As Point3d, ElvDif As Double)
      WrkPnt = New Point3d(WrkPnt.X, WrkPnt.Y, WrkPnt.Z + ElvDif)
    End Sub

    ''' <summary>
    ''' Changes the caller's point to the difference and also returns it.
    ''' </summary>
    Public Function Subtract(ByRef WrkPnt As Point3d, SubPnt As Point3d) As Point3d
      WrkPnt = New Point3d(WrkPnt.X - SubPnt.X, WrkPnt.Y - SubPnt.Y, WrkPnt.Z - SubPnt.Z)
      Return WrkPnt
    End Function

    ''' <summary>
    ''' West, East, North, South, Up and Down each shift one axis by OfsDis and leave the other two
    ''' unchanged.
    ''' </summary>
    Public Function West(PriPnt As Point3d, OfsDis As Double) As Point3d
      Return New Point3d(PriPnt.X - OfsDis, PriPnt.Y, PriPnt.Z)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function East(PriPnt As Point3d, OfsDis As Double) As Point3d
      Return New Point3d(PriPnt.X + OfsDis, PriPnt.Y, PriPnt.Z)
    End Function

    Public Function North(PriPnt As Point3d, OfsDis As Double) As Point3d
      Return New Point3d(PriPnt.X, PriPnt.Y + OfsDis, PriPnt.Z)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function South(PriPnt As Point3d, OfsDis As Double) As Point3d
      Return New Point3d(PriPnt.X, PriPnt.Y - OfsDis, PriPnt.Z)
    End Function

    Public Function Up(PriPnt As Point3d, OfsDis As Double) As Point3d
      Return New Point3d(PriPnt.X, PriPnt.Y, PriPnt.Z + OfsDis)
    End Function

    Public Function Down(PriPnt As Point3d, OfsDis As Double) As Point3d
      Return New Point3d(PriPnt.X, PriPnt.Y, PriPnt.Z - OfsDis)
    End Function

    ''' <summary>
    ''' Returns rise over plan run as a fraction (0.02 for a 2% grade), positive when SecPnt is
    ''' higher. Points that coincide in plan, or a level pair, return 0.
    ''' </summary>
    Public Function SlopeTo(PriPnt As Point3d, SecPnt As Point3d) As Double
      Dim SlpVal As Double = 0.0
      Dim DifVal As Double = SecPnt.Z - PriPnt.Z
      Dim BasVal As Double = DistanceTo(PriPnt, SecPnt, False)
      If BasVal > 0.0 And DifVal <> 0.0 Then
        SlpVal = DifVal / BasVal
      End If
      Return SlpVal
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function To2D(CnvPnt As Point3d) As Point2d
      Return New Point2d(CnvPnt.X, CnvPnt.Y)
    End Function

    ''' <summary>
    ''' The invariant culture keeps "." as the decimal mark, so the comma between values stays
    ''' unambiguous. An empty FmtStr gives the general numeric format.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToStringXY(CnvPnt As Point3d, Optional FmtStr As String = "") As String
      Return CnvPnt.X.ToString(FmtStr, Globalization.CultureInfo.InvariantCulture) & "," & CnvPnt.Y.ToString(FmtStr, Globalization.CultureInfo.InvariantCulture)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ToStringXYZ(CnvPnt As Point3d, Optional FmtStr As String = "") As String
      Return CnvPnt.X.ToString(FmtStr, Globalization.CultureInfo.InvariantCulture) & "," & CnvPnt.Y.ToString(FmtStr, Globalization.CultureInfo.InvariantCulture) & "," & CnvPnt.Z.ToString(FmtStr, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Writes Y before X, as northing then easting, with no format option.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToStringYX(CnvPnt As Point3d) As String
      Return CnvPnt.Y.ToString(Globalization.CultureInfo.InvariantCulture) & "," & CnvPnt.X.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Tells which side of the line BegPnt→EndPnt a point lies on: -1 left, 1 right, 0 on the
    ''' segment, and 2 when collinear but past either end. The determinant is the cross product of
    ''' the line's direction and the offset to ChkPnt; for B(0,0), E(10,0) and C(5,5) it is 50, so
    ''' the result is -1.
    ''' </summary>
    Public Function WhichSide(ChkPnt As Point3d, BegPnt As Point3d, EndPnt As Point3d) As Integer
      Dim IntVal As Integer
      Dim TmpDet As Double = (ChkPnt.Y - BegPnt.Y) * (EndPnt.X - BegPnt.X) - (EndPnt.Y - BegPnt.Y) * (ChkPnt.X - BegPnt.X)
      If TmpDet > 0.0 Then
        IntVal = -1
      ElseIf TmpDet = 0.0 Then
        ' When ChkPnt lies in the same direction as EndPnt, it is on the segment if it is no
        ' farther than EndPnt. Otherwise the distance is measured from EndPnt, so a point behind
        ' BegPnt is farther than the segment's length and gets 2.
        If GenDouble.FuzzEqual(ExtMath.Azimuth(BegPnt, EndPnt), ExtMath.Azimuth(BegPnt, ChkPnt), 0.001) Then
          If DistanceTo(BegPnt, ChkPnt, False) <= DistanceTo(BegPnt, EndPnt, False) Then
            IntVal = 0
          Else
            IntVal = 2
          End If
        Else
          If DistanceTo(EndPnt, ChkPnt, False) <= DistanceTo(EndPnt, BegPnt, False) Then
            IntVal = 0
          Else
            IntVal = 2
          End If
        End If
      Else
        IntVal = 1
      End If
      Return IntVal
    End Function

    Public Function ToList(PntArr As Point3d()) As List(Of Point3d)
      Dim ValLst As New List(Of Point3d)
      For Each TstPnt As Point3d In PntArr
        ValLst.Add(TstPnt)
      Next
      Return ValLst
    End Function

    ''' <summary>
    ''' Compares every point with the first through FuzzEquals, elevation included; empty and
    ''' single-point lists count as all the same.
    ''' </summary>
    Public Function AllSame(ChkLst As List(Of Point3d)) As Boolean
      If ChkLst.Count > 1 Then
        For IdxVal As Integer = 1 To ChkLst.Count - 1
          If Not FuzzEquals(ChkLst(0), ChkLst(IdxVal), True) Then
            Return False
          End If
        Next
      End If
      Return True
    End Function

    ''' <summary>
    ''' Sums (x2-x1)(y2+y1)/2 over every edge, including the wrap from last to first, so a repeated
    ''' closing point is dropped first. The sign is positive for clockwise order: the square
    ''' (0,0),(0,1),(1,1),(1,0) gives 1, and the same square reversed gives -1. Z is ignored, and
    ''' fewer than three points give 0.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Area(ChkLst As List(Of Point3d)) As Double
      If ChkLst.Count >= 3 Then
        Dim DblTot As Double = 0.0
        Dim TmpLst As New List(Of Point3d)(ChkLst.ToArray)
        If ExtMath.PntEqual(TmpLst(TmpLst.Count - 1), TmpLst(0), False, 0.00000001) Then TmpLst.RemoveAt(TmpLst.Count - 1)
        For IdxVal As Integer = 0 To TmpLst.Count - 1
          ' Wrapping the next index to 0 adds the closing edge.
          Dim IdxNxt As Integer = CInt(IIf(IdxVal < TmpLst.Count - 1, IdxVal + 1, 0))
          DblTot += ((TmpLst(IdxNxt).X - TmpLst(IdxVal).X) * (TmpLst(IdxNxt).Y + TmpLst(IdxVal).Y)) / 2.0
        Next
        Return DblTot
      End If
      Return 0.0
    End Function

    ''' <summary>
    ''' Takes the mean of each coordinate; an empty list divides 0 by 0 and gives NaN coordinates.
    ''' </summary>
    Public Function Average(PntLst As List(Of Point3d)) As Point3d
      Dim EstVal As Double
      Dim NrtVal As Double
      Dim ElvVal As Double
      For Each WrkPnt As Point3d In PntLst
        EstVal += WrkPnt.X
        NrtVal += WrkPnt.Y
        ElvVal += WrkPnt.Z
      Next
      EstVal /= GenInteger.ToDouble(PntLst.Count)
      NrtVal /= GenInteger.ToDouble(PntLst.Count)
      ElvVal /= GenInteger.ToDouble(PntLst.Count)
      Return New Point3d(EstVal, NrtVal, ElvVal)
    End Function

    ''' <summary>
    ''' Finds a point by X and Y rounded to five places, ignoring Z. The binary pass moves up only
    ''' when the middle point is below the target in both X and Y, and moves down otherwise. IdxFnd
    ''' stays -1, so whenever that pass returns nothing, a linear scan over the whole list returns
    ''' the first match, or -1.
    ''' </summary>
    Public Function BinaryIndex(ChkLst As List(Of Point3d), FndPnt As Point3d) As Integer
      Dim IdxFnd As Integer = -1
      Dim IdxMid As Integer = 0
      Dim IdxLow As Integer = 0
      FndPnt = Rounded(FndPnt, 5)
      Dim IdxHig As Integer = ChkLst.Count - 1
      Do While IdxLow <= IdxHig
        IdxMid = IdxLow + (IdxHig - IdxLow) \ 2
        If DotNetSupp.GenDouble.RoundTo(ChkLst(IdxMid).X, 5) = FndPnt.X Then
          If DotNetSupp.GenDouble.RoundTo(ChkLst(IdxMid).Y, 5) = FndPnt.Y Then
            Return IdxMid
          End If
        End If
        If DotNetSupp.GenDouble.RoundTo(ChkLst(IdxMid).X, 5) < FndPnt.X Then
          If DotNetSupp.GenDouble.RoundTo(ChkLst(IdxMid).Y, 5) < FndPnt.Y Then
            IdxLow = IdxMid + 1
          Else
            IdxHig = IdxMid - 1
          End If
        Else
          IdxHig = IdxMid - 1
        End If
      Loop
      If IdxFnd = -1 Then
        IdxMid = 0
        Do While IdxMid <= ChkLst.Count - 1
          If DotNetSupp.GenDouble.RoundTo(ChkLst(IdxMid).X, 5) = FndPnt.X Then
            If DotNetSupp.GenDouble.RoundTo(ChkLst(IdxMid).Y, 5) = FndPnt.Y Then
              Return IdxMid
            End If
          End If
          IdxMid += 1
        Loop
      End If
      Return -1
    End Function

    ''' <summary>
    ''' For each vertex, builds a segment of length VecLen along the azimuth that
    ''' ExtMath.AzimuthMiddle gives for the back and forward directions, passing ClkWis on. An end
    ''' vertex has only one neighbour, so the missing direction is that neighbour's azimuth plus
    ''' 180, a straight-through pair. A single-point list reads index -1 and throws.
    ''' </summary>
    Public Function Bisectors(PntLst As List(Of Point3d),
                              VecLen As Double,
                              Optional ClkWis As Boolean = True) As List(Of Segment)
      Dim LinLst As New List(Of Segment)
      For IdxPnt As Integer = 0 To PntLst.Count - 1
        Dim OldVal As Double = 0.0
        Dim NewVal As Double = 0.0
        If IdxPnt < PntLst.Count - 1 Then
          NewVal = ExtMath.Azimuth(PntLst(IdxPnt), PntLst(IdxPnt + 1))
          If IdxPnt = 0 Then
            OldVal = NewVal + 180.0
          Else
            OldVal = ExtMath.Azimuth(PntLst(IdxPnt), PntLst(IdxPnt - 1))
          End If
        Else
          OldVal = ExtMath.Azimuth(PntLst(IdxPnt), PntLst(IdxPnt - 1))
          NewVal = OldVal + 180.0
        End If
        ' Unit points along each direction let AzimuthMiddle work from three positions rather than
        ' from two azimuths.
        Dim OldPnt As Point3d = ExtMath.PntPolar(PntLst(IdxPnt), OldVal, 1.0, Double.MinValue)
        Dim NewPnt As Point3d = ExtMath.PntPolar(PntLst(IdxPnt), NewVal, 1.0, Double.MinValue)
        Dim VecVal As Double = ExtMath.AzimuthMiddle(PntLst(IdxPnt), OldPnt, NewPnt, ClkWis)
        Dim LinSeg As New Segment
        LinSeg.BegPnt = PntLst(IdxPnt)
        LinSeg.EndPnt = ExtMath.PntPolar(LinSeg.BegPnt, VecVal, VecLen, Double.MinValue)
        LinLst.Add(LinSeg)
      Next
      Return LinLst
    End Function

    ''' <summary>
    ''' Return the centroid of a closed shape
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Centroid(ChkLst As List(Of Point3d), Optional CalMth As GenShared.CentroidMethod = GenShared.CentroidMethod.FirstMoments) As Point3d
      ' Returns Nothing, which is a zero point, for an empty list and for any CalMth not handled
      ' below. One point returns itself, and two return their midpoint. With three or more points,
      ' a repeated closing point is dropped for every method, but the extents come from the full
      ' list.
      Centroid = Nothing
      If ChkLst.Count > 0 Then
        Dim TmpLst As New List(Of Point3d)(ChkLst.ToArray)
        If TmpLst.Count = 1 Then
          Return TmpLst(0)
        ElseIf TmpLst.Count = 2 Then
          Return HalfWayTo(TmpLst(0), TmpLst(1))
        Else
          Dim BndExt As Extents3d = Extents(ChkLst)
          If ExtMath.PntEqual(TmpLst(TmpLst.Count - 1), TmpLst(0), False, 0.00000001) Then TmpLst.RemoveAt(TmpLst.Count - 1)
          Select Case CalMth
            Case GenShared.CentroidMethod.Average
              Dim EstTot As Double = 0.0
              Dim NrtTot As Double = 0.0
              Dim ElvTot As Double = 0.0
              For Each TstPnt As Point3d In TmpLst
                ' The X and Y totals are gathered in each other's variables and swapped back in
                ' the return, so the result is the mean X, mean Y and mean Z.
                EstTot += TstPnt.Y
                NrtTot += TstPnt.X
                ElvTot += TstPnt.Z
              Next
              Dim EstVal As Double = EstTot / GenInteger.ToDouble(TmpLst.Count)
              Dim NrtVal As Double = NrtTot / GenInteger.ToDouble(TmpLst.Count)
              Dim ElvVal As Double = ElvTot / GenInteger.ToDouble(TmpLst.Count)
              Return New Point3d(NrtVal, EstVal, ElvVal)
            Case GenShared.CentroidMethod.Median
              Dim EstLst As New List(Of Double)
              Dim NrtLst As New List(Of Double)
              Dim ElvLst As New List(Of Double)
              For Each TstPnt As Point3d In TmpLst
                EstLst.Add(TstPnt.Y)
                NrtLst.Add(TstPnt.X)
                ElvLst.Add(TstPnt.Z)
              Next
              ' The names cross here as well; the point returned is the median X, median Y and
              ' median Z.
              Dim EstVal As Double = GenDouble.Median(NrtLst)
              Dim NrtVal As Double = GenDouble.Median(EstLst)
              Dim ElvVal As Double = GenDouble.Median(ElvLst)
              Return New Point3d(EstVal, NrtVal, ElvVal)
            Case GenShared.CentroidMethod.FirstMoments
              ' This algorithm computes the center of gravity for any polygon, even if it isn't
              ' convex, from the first moments of its edges relative to the lower left corner
              ' of its bounding box.
              Dim CntLst As New List(Of Point3d)
              ' Shifting to the bounding box corner keeps the products small and makes every
              ' shifted X, Y and Z non-negative.
              For Each TstPnt As Point3d In TmpLst
                CntLst.Add(New Point3d(TstPnt.X - BndExt.MinPoint.X, TstPnt.Y - BndExt.MinPoint.Y, TstPnt.Z - BndExt.MinPoint.Z))
              Next
              ' Area here is the negative of the usual signed area (it is positive for clockwise
              ' order), so the quotients below come out with their sign flipped. Area does not
              ' change under the shift, so the unshifted list serves.
              Dim SgnVal As Double = Area(ChkLst)
              TmpLst = New List(Of Point3d)(CntLst.ToArray)
              Dim TotX As Double = 0.0
              Dim TotY As Double = 0.0
              Dim TotZ As Double = 0.0
              For IdxPnt As Integer = 0 To TmpLst.Count - 1
                Dim IdxNxt As UInteger = CUInt(IIf(IdxPnt < TmpLst.Count - 1, IdxPnt + 1, 0))
                ' Each edge adds (xi + xnext) times its cross term xi*ynext - xnext*yi to the X
                ' moment, and the same with Y and Z.
                Dim SubVal As Double = ((TmpLst(IdxPnt).X * TmpLst(IdxNxt).Y) - (TmpLst(IdxNxt).X * TmpLst(IdxPnt).Y))
                TotX += (TmpLst(IdxPnt).X + TmpLst(IdxNxt).X) * SubVal
                TotY += (TmpLst(IdxPnt).Y + TmpLst(IdxNxt).Y) * SubVal
                TotZ += (TmpLst(IdxPnt).Z + TmpLst(IdxNxt).Z) * SubVal
              Next
              TotY /= 6.0 * SgnVal
              TotX /= 6.0 * SgnVal
              TotZ /= 6.0 * SgnVal
              ' The shifted centroid has a non-negative X, so a negative X reveals the flip from
              ' Area, and all three values are negated together. Example: the shifted square
              ' (0,0),(0,2),(2,2),(2,0) has Area 4 and TotX -24, which gives -24/24 = -1, negated
              ' to 1.
              If TotX < 0.0 Then
                TotX = -TotX
                TotY = -TotY
                TotZ = -TotZ
              End If
              TotY += BndExt.MinPoint.Y
              TotX += BndExt.MinPoint.X
              TotZ += BndExt.MinPoint.Z
              Return New Point3d(TotX, TotY, TotZ)
            Case GenShared.CentroidMethod.MinMax
              ' MinMax uses the center of the bounding box, including its Z.
              Return SupExtExtents3d.Center(BndExt)
            Case GenShared.CentroidMethod.BestFit
              ' Uses the center of the bounding box. If it is not inside the polygon,
              ' the polygon is crossed by a horizontal line through that center and the
              ' midpoint of the two crossings is returned.
              Dim BndCnt As Point3d = SupExtExtents3d.Center(BndExt)
              ' The crossings are searched toward the left half first, and toward the right only
              ' when the left does not give exactly two. The closed copy makes the wrap-around
              ' edge count.
              If Not ExtMath.PntInPoly(BndCnt, BndExt, ChkLst, True) Then
                TmpLst = ClosedX(TmpLst, True)
                Dim PriPnt As New Point3d(BndCnt.X - (SupExtExtents3d.Width(BndExt) * 0.5), BndCnt.Y, BndCnt.Z)
                Dim SecPnt As New Point3d(BndCnt.X + (SupExtExtents3d.Width(BndExt) * 0.5), BndCnt.Y, BndCnt.Z)
                Dim IntLst As List(Of Point3d) = Intersects(TmpLst, BndCnt, PriPnt)
                If IntLst.Count <> 2 Then IntLst = Intersects(TmpLst, BndCnt, SecPnt)
                If IntLst.Count = 2 Then
                  BndCnt = HalfWayTo(IntLst(0), IntLst(1))
                End If
              End If
              ' The result always has Z 0, including when the box center is kept unchanged.
              Return New Point3d(BndCnt.X, BndCnt.Y, 0.0)
          End Select
        End If
      End If
      Return Nothing
    End Function

    ''' <summary>
    ''' Returns a copy that is closed (SetCls True) or open. Closure is judged in plan within
    ''' ErrDis, and closing appends the first point with its own Z. An empty list throws in First or
    ''' Last.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ClosedX(ChkLst As List(Of Point3d), SetCls As Boolean, Optional ErrDis As Double = 0.00000001) As List(Of Point3d)
      Dim TmpLst As New List(Of Point3d)(ChkLst.ToArray)
      If SetCls Then
        If Not (ExtMath.PntEqual(Last(TmpLst), First(TmpLst), False, ErrDis)) Then
          TmpLst.Add(TmpLst(0))
        End If
      ElseIf SetCls = False Then
        If (ExtMath.PntEqual(Last(TmpLst), First(TmpLst), False, ErrDis)) Then
          TmpLst.RemoveAt(TmpLst.Count - 1)
        End If
      End If
      Return TmpLst
    End Function

    ''' <summary>
    ''' Tests each axis separately with a strict &lt;, and stops at the first match; a FuzVal of 0
    ''' never matches.
    ''' </summary>
    Public Function Contains(PntLst As List(Of Point3d), ChkPnt As Point3d, FuzVal As Double) As Boolean
      Dim BolHav As Boolean = False
      For IdxPnt As Integer = 0 To PntLst.Count - 1
        With PntLst(IdxPnt)
          If (Abs(.X - ChkPnt.X) < FuzVal) AndAlso (Abs(.Y - ChkPnt.Y) < FuzVal) AndAlso (Abs(.Z - ChkPnt.Z) < FuzVal) Then
            BolHav = True
          End If
        End With
        If (BolHav = True) Then
          Exit For
        End If
      Next
      Return BolHav
    End Function

    ''' <summary>
    ''' Returns the points of PriLst that have a match in SecLst within 1e-8 on each axis, in
    ''' PriLst's order and keeping its duplicates.
    ''' </summary>
    Public Function Contains(PriLst As List(Of Point3d), SecLst As List(Of Point3d)) As List(Of Point3d)
      Dim ComLst As New List(Of Point3d)
      For Each ChkPnt As Point3d In PriLst
        If Contains(SecLst, ChkPnt, 0.00000001) Then
          ComLst.Add(ChkPnt)
        End If
      Next
      Return ComLst
    End Function

    ''' <summary>
    ''' Uses List.IndexOf, so the Point3d type's own equality decides, not FuzzEquals.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub CheckAdd(ByRef WrkLst As List(Of Point3d), ChkPnt As Point3d)
      Dim IdxVal As Integer = WrkLst.IndexOf(ChkPnt)
      If (IdxVal = -1) Then WrkLst.Add(ChkPnt)
    End Sub

    ''' <summary>
    ''' True when Area is positive, which here means clockwise order; collinear lists and lists of
    ''' fewer than three points give False.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Clockwise(PntLst As List(Of Point3d)) As Boolean
      Dim RetVal As Boolean = False
      Dim OutVal As Double = Area(PntLst)
      RetVal = OutVal > 0.0
      Return RetVal
    End Function

    ''' <summary>
    ''' Finds the nearest point in plan, with ties keeping the earlier point. When MinDis &gt; 0,
    ''' only points no farther than MinDis qualify, and Nothing (a zero point) is returned if none
    ''' do. A single-point list returns its point without the MinDis test.
    ''' </summary>
    Public Function ClosestTo(ChkLst As List(Of Point3d), RefPnt As Point3d, Optional MinDis As Double = 0.0) As Point3d
      ClosestTo = Nothing
      If ChkLst.Count = 1 Then
        Return ChkLst(0)
      ElseIf ChkLst.Count > 0 Then
        Dim MinVal As Double = Double.MaxValue
        For Each TstPnt As Point3d In ChkLst
          Dim TmpDis As Double = DistanceTo(RefPnt, TstPnt, False)
          If (MinDis > 0.0) Then
            If TmpDis <= MinDis Then
              If TmpDis < MinVal Then
                MinVal = TmpDis
                ClosestTo = TstPnt
              End If
            End If
          Else
            If TmpDis < MinVal Then
              MinVal = TmpDis
              ClosestTo = TstPnt
            End If
          End If
        Next
      End If
    End Function

    ''' <summary>
    ''' Densifies flat lists only; any other list returns empty. The vertices, plus the points
    ''' SupExtCurve.Points yields for PointParms(TarDis), are keyed by their distance along a
    ''' temporary polyline. The SortedDictionary therefore orders them along the path and drops any
    ''' point at a distance already used. ToPolyline removes an exactly repeated closing point from
    ''' ChkLst itself.
    ''' </summary>
    Public Function Densified(ChkLst As List(Of Point3d), TarDis As Double) As List(Of Point3d)
      Dim PrcPnt As Point3d
      Dim NewLst As New List(Of Point3d)
      If IsFlat(ChkLst, -1) Then
        Dim SrtDct As New SortedDictionary(Of Double, Point3d)
        ' The polyline is never added to a database, and the Using block disposes it.
        Using ConCrv As Polyline = CType(ToPolyline(ChkLst), Polyline)
          For Each PrcPnt In SupExtPolyline.EndPoints(ConCrv)
            Dim KeyVal As Double = ConCrv.GetDistAtPoint(PrcPnt)
            If Not SrtDct.ContainsKey(KeyVal) Then
              SrtDct.Add(KeyVal, PrcPnt)
            End If
          Next
          For Each PrcPnt In SupExtCurve.Points(ConCrv, New PointParms(TarDis))
            Dim KeyVal As Double = ConCrv.GetDistAtPoint(PrcPnt)
            If Not SrtDct.ContainsKey(KeyVal) Then
              SrtDct.Add(KeyVal, PrcPnt)
            End If
          Next
        End Using
        For Each OutPar As KeyValuePair(Of Double, Point3d) In SrtDct
          NewLst.Add(OutPar.Value)
        Next
      End If
      Return NewLst
    End Function

    ''' <summary>
    ''' The first entry is always 0 (the first point measured to itself). So entry i is the plan
    ''' length of the segment ending at point i, and the counts match. An empty list throws.
    ''' </summary>
    Public Function Distances(ByRef PntLst As List(Of Point3d)) As List(Of Double)
      Dim PntOld As Point3d
      Dim SegLen As Double = 0.0
      PntOld = PntLst(0)
      Dim DisLst As New List(Of Double)
      For Each PntNew As Point3d In PntLst
        SegLen = ExtMath.Distance(PntOld, PntNew, False)
        DisLst.Add(SegLen)
        PntOld = PntNew
      Next
      Return DisLst
    End Function

    ''' <summary>
    ''' Adds one DBPoint per point to the model space of the active database, inside the caller's
    ''' top transaction, which must already be open. The timed messages before and after, each
    ''' followed by DoEvents, keep the command line current during long runs.
    ''' </summary>
    Public Sub Draw(ByRef PntLst As List(Of Point3d))
      Dim NewTim As Date = Now
      SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating Point Objects ... ", False)
      GenSystem.DoEvents()
      Dim DrpTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.TopTransaction
      Dim DrpBtr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
      For Each DrpPnt As Point3d In PntLst
        Using NewDrp As New DBPoint(DrpPnt)
          NewDrp.SetDatabaseDefaults()
          DrpBtr.AppendEntity(NewDrp)
          DrpTrn.AddNewlyCreatedDBObject(NewDrp, True)
        End Using
      Next
      SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating Point Objects ... " & Now.Subtract(NewTim).TotalSeconds.ToString("0.000 Seconds"), True)
      GenSystem.DoEvents()
    End Sub

    ''' <summary>
    ''' Uses even-odd ray casting toward -X. An edge whose ends fall on either side of ChkPnt's Y,
    ''' one strictly below and the other at or above so that a shared vertex counts once, toggles
    ''' the result when its crossing lies left of the point. A point within 0.0001 of any vertex on
    ''' every axis counts as outside. For the square (0,0),(10,0),(10,10),(0,10) and the point
    ''' (5,5), only the left edge crosses left of the point, so it is inside.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Encloses(BndPts As List(Of Point3d), ChkPnt As Point3d) As Boolean
      Dim InoOut As Boolean = False
      If Contains(BndPts, ChkPnt, 0.0001) = False Then
        ' Starting the previous index at the last point makes the first edge tested the closing
        ' one. A repeated closing point only adds a zero-length edge, which the Y test skips.
        Dim IdxCur As Integer = BndPts.Count - 1
        For IdxOld As Integer = 0 To BndPts.Count - 1
          If ((BndPts(IdxOld).Y < ChkPnt.Y) AndAlso (BndPts(IdxCur).Y >= ChkPnt.Y) OrElse
                      (BndPts(IdxCur).Y < ChkPnt.Y) AndAlso (BndPts(IdxOld).Y >= ChkPnt.Y)) Then
            If (BndPts(IdxOld).X + ((ChkPnt.Y - BndPts(IdxOld).Y) / (BndPts(IdxCur).Y - BndPts(IdxOld).Y) * (BndPts(IdxCur).X - BndPts(IdxOld).X)) < ChkPnt.X) Then
              InoOut = Not InoOut
            End If
          End If
          IdxCur = IdxOld
        Next
      End If
      Return InoOut
    End Function

    ''' <summary>
    ''' True only when every point of ChkLst is inside OutLst by the three-argument overload, with
    ''' edge points not counted; an empty ChkLst gives True.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Encloses(OutLst As List(Of Point3d), ChkLst As List(Of Point3d)) As Boolean
      Dim BolVal As Boolean = True
      For Each WrkPnt As Point3d In ChkLst
        If Not Encloses(OutLst, WrkPnt, False) Then
          BolVal = False
          Exit For
        End If
      Next
      Return BolVal
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function Encloses(ChkLst As List(Of Point3d), ChkPnt As Point3d, CntEdg As Boolean) As Boolean
      ' CntEdg is passed on to ExtMath.PntInPoly, along with the list's extents.
      Return ExtMath.PntInPoly(ChkPnt, Extents(ChkLst), ChkLst, CntEdg)
    End Function

    Public Function Elevations(ChkLst As List(Of Point3d)) As List(Of Double)
      Dim ElvLst As New List(Of Double)(ChkLst.Count)
      For Each ChkPnt As Point3d In ChkLst
        ElvLst.Add(ChkPnt.Z)
      Next
      Return ElvLst
    End Function

    ''' <summary>
    ''' Strips the first and last points. A two-point list comes back as the same list object rather
    ''' than a copy, and fewer than two points give an empty list.
    ''' </summary>
    Public Function EndsStriped(PrcPts As List(Of Point3d)) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)
      If PrcPts.Count = 2 Then
        NewLst = PrcPts
      ElseIf PrcPts.Count > 2 Then
        For IdxPnt As Integer = 1 To PrcPts.Count - 2
          NewLst.Add(PrcPts(IdxPnt))
        Next
      End If
      Return NewLst
    End Function

    ''' <summary>
    ''' Compares the last point with ChkPnt by exact Point3d equality; an empty list gives False.
    ''' </summary>
    Public Function EndsWith(PntLst As List(Of Point3d), ChkPnt As Point3d) As Boolean
      If PntLst.Count > 0 Then
        Return PntLst(PntLst.Count - 1).Equals(ChkPnt)
      End If
      Return False
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function Extents(ChkLst As List(Of Point3d)) As Extents3d
      Dim NewExt As New Extents3d
      ' A new box is zero in AutoCAD, so it starts at the first point rather than the origin.
      If ChkLst.Count > 0 Then NewExt = New Extents3d(ChkLst(0), ChkLst(0))
      For Each TstPnt As Point3d In ChkLst
        NewExt.AddPoint(TstPnt)
      Next
      Return NewExt
    End Function

    ''' <summary>
    ''' Throws on an empty list, as Last does.
    ''' </summary>
    Public Function First(ChkLst As List(Of Point3d)) As Point3d
      Return ChkLst(0)
    End Function

    ''' <summary>
    ''' Replaces the caller's reference with a new list; the old list object keeps its points.
    ''' </summary>
    Public Sub Flatten(ByRef ChkPts As List(Of Point3d), Optional NewElv As Double = 0.0)
      Dim OutLst As New List(Of Point3d)
      For Each TmpPnt As Point3d In ChkPts
        OutLst.Add(New Point3d(TmpPnt.X, TmpPnt.Y, NewElv))
      Next
      ChkPts = New List(Of Point3d)(OutLst.ToArray)
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Function Flattened(PrcPts As List(Of Point3d), Optional NewElv As Double = 0.0) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)
      For Each TmpPnt As Point3d In PrcPts
        NewLst.Add(New Point3d(TmpPnt.X, TmpPnt.Y, NewElv))
      Next
      Return NewLst
    End Function

    ''' <summary>
    ''' Regrades points BegIdx through EndIdx-1 linearly between the Z values at BegIdx and EndIdx,
    ''' by cumulative plan distance; an EndIdx of -1 means the last point. For plan positions 0, 30
    ''' and 100 with Z 10, any and 20, the middle point gets 13. The EndIdx point keeps its Z, the
    ''' result is always True, and a zero total length gives NaN.
    ''' </summary>
    Public Function GradeAll(ByRef PrcLst As List(Of Point3d), Optional BegIdx As Integer = 0, Optional EndIdx As Integer = -1) As Boolean
      EndIdx = CInt(IIf(EndIdx = -1, PrcLst.Count - 1, EndIdx))

      Dim BegVal As Double = PrcLst(BegIdx).Z
      Dim TotVal As Double = PrcLst(EndIdx).Z - BegVal

      Dim TotLen As Double = 0.0
      For IdxPnt As Integer = BegIdx To EndIdx - 1
        TotLen += ExtMath.Distance(PrcLst(IdxPnt), PrcLst(IdxPnt + 1), False)
      Next

      Dim OldDis As Double = 0.0
      For IdxPnt As Integer = BegIdx To EndIdx - 1
        Dim PctTmp As Double = OldDis / TotLen
        Dim DifTmp As Double = (TotVal * PctTmp)
        Dim ElvTmp As Double = BegVal + DifTmp
        PrcLst(IdxPnt) = New Point3d(PrcLst(IdxPnt).X, PrcLst(IdxPnt).Y, ElvTmp)
        ' Distances are measured in plan, so setting Z first does not change them.
        OldDis += ExtMath.Distance(PrcLst(IdxPnt), PrcLst(IdxPnt + 1), False)
      Next
      Return True
    End Function

    ''' <summary>
    ''' Return the highest and lowest points
    ''' </summary>
    Public Function HighLow(WrkLst As List(Of Point3d)) As List(Of Point3d)
      ' Returns {lowest, highest} by Z, with ties keeping the first point found. An empty list
      ' returns the two starting points at X,Y 0, with Z equal to Double.MaxValue and
      ' Double.MinValue.
      Dim BotPnt As New Point3d(0.0, 0.0, Double.MaxValue)
      Dim TopPnt As New Point3d(0.0, 0.0, Double.MinValue)
      For Each ChkPnt As Point3d In WrkLst
        If ChkPnt.Z < BotPnt.Z Then BotPnt = ChkPnt
        If ChkPnt.Z > TopPnt.Z Then TopPnt = ChkPnt
      Next
      Return New List(Of Point3d) From {BotPnt, TopPnt}
    End Function

    ''' <summary>
    ''' Builds a convex hull by gift wrapping with pseudo-angles. Points inside the quadrilateral of
    ''' InteriorPts are removed first. From the lowest point (lowest X on ties), each next vertex is
    ''' the candidate with the smallest HullAngle not below the previous step's, so the walk turns
    ''' counterclockwise. The walk stops once heading back to the start needs no larger angle than
    ''' the best candidate.
    ''' </summary>
    Public Function HullGraham(PntLst As List(Of Point3d)) As List(Of Point3d)
      Dim TmpLst As List(Of Point3d)
      Dim RefPnt As Point3d
      Dim PrePnt As Point3d
      Dim LasAng As Double
      Dim DifLst As List(Of Point3d)
      Dim MinDeg As Double
      Dim NxtPnt As Point3d
      Dim TmpDeg As Double
      Dim AngLim As Double
      Dim PntBeg As Point3d
      TmpLst = ClosedX(InteriorPts(PntLst), True)
      ' The four extreme points themselves stay, because Encloses treats points at a vertex as
      ' outside.
      DifLst = RemoveInside(PntLst, TmpLst)
      RefPnt = DifLst(0)
      For Each PrePnt In DifLst
        If (PrePnt.Y < RefPnt.Y) OrElse (PrePnt.Y = RefPnt.Y AndAlso PrePnt.X < RefPnt.X) Then
          RefPnt = PrePnt
        End If
      Next

      LasAng = 0.0
      TmpLst = New List(Of Point3d)
      TmpLst.Add(RefPnt)
      DifLst.Remove(RefPnt)

      Do
        With DifLst
          RefPnt = .Item(0)
          MinDeg = 3600.0
          PntBeg = TmpLst(TmpLst.Count - 1)
          For Each NxtPnt In DifLst
            ' CInt rounds the coordinates to whole numbers before HullAngle, so points less than
            ' about a unit apart can share an angle, and coordinates beyond Integer range throw
            ' OverflowException.
            TmpDeg = HullAngle(CInt(PntBeg.X), CInt(PntBeg.Y), CInt(NxtPnt.X), CInt(NxtPnt.Y))
            If (TmpDeg >= LasAng AndAlso MinDeg > TmpDeg) Then
              MinDeg = TmpDeg
              RefPnt = NxtPnt
            End If
          Next
        End With
        AngLim = HullAngle(CInt(PntBeg.X), CInt(PntBeg.Y), CInt(TmpLst.Item(0).X), CInt(TmpLst.Item(0).Y))
        If (AngLim >= LasAng AndAlso MinDeg >= AngLim) Then
          Exit Do
        End If
        TmpLst.Add(RefPnt)
        DifLst.Remove(RefPnt)
        LasAng = MinDeg
      Loop While DifLst.Count <> 0

      Return TmpLst
    End Function

    ''' <summary>
    ''' Builds a hull starting at the lowest X. Each step measures ExtMath.Angle3P at the current
    ''' vertex between the previous vertex (at first, a point one unit away at azimuth 0) and each
    ''' candidate, and takes the smallest. It stops when that choice is the start point, compared
    ''' with elevation, or when no candidate remains; the start is not repeated at the end. Interior
    ''' points are culled as in HullGraham.
    ''' </summary>
    Public Function HullJarvis(PntLst As List(Of Point3d)) As List(Of Point3d)
      Dim FndVtx As Boolean
      Dim TmpLst As List(Of Point3d)
      Dim TptLst As List(Of Point3d)
      Dim BasVtx As New Point3d()
      Dim BndPnt As Point3d
      Dim DifLst As List(Of Point3d)
      Dim LowVal As Double
      Dim PrvIdx As Integer
      Dim CrnPnt As Point3d
      Dim BasAng As Double
      Dim LowAng As Double
      Dim NxtIdx As Integer

      TmpLst = ClosedX(InteriorPts(PntLst), True)
      DifLst = RemoveInside(PntLst, TmpLst)
      TptLst = New List(Of Point3d)

      LowVal = Double.MaxValue
      For Each BndPnt In DifLst
        If BndPnt.X < LowVal Then LowVal = BndPnt.X : BasVtx = BndPnt
      Next

      FndVtx = False
      TptLst.Add(BasVtx)
      PrvIdx = 0
      CrnPnt = ExtMath.PntPolar(TptLst(TptLst.Count - 1), 0, 1, Double.MinValue)

      Do
        PrvIdx = -1
        BasAng = 0.0
        LowAng = 360.0
        For NxtIdx = 0 To DifLst.Count - 1
          If Not ExtMath.PntEqual(DifLst(NxtIdx), TptLst(TptLst.Count - 1), False, 0.00000001) Then
            If Not ExtMath.PntEqual(DifLst(NxtIdx), CrnPnt, False, 0.00000001) Then
              BasAng = ExtMath.Angle3P(TptLst(TptLst.Count - 1), CrnPnt, DifLst(NxtIdx), True)
              If BasAng < LowAng Then LowAng = BasAng : PrvIdx = NxtIdx
            End If
          End If
        Next
        If PrvIdx > -1 Then
          If Not ExtMath.PntEqual(DifLst(PrvIdx), TptLst(0), True, 0.00000001) Then
            CrnPnt = TptLst(TptLst.Count - 1)
            TptLst.Add(DifLst(PrvIdx))
          Else
            FndVtx = True
          End If
        Else
          FndVtx = True
        End If
      Loop While FndVtx = False

      Return TptLst
    End Function

    ''' <summary>
    ''' Returns the first index whose X and Y, rounded to five places, equal the 2D point's, or -1.
    ''' Z is ignored.
    ''' </summary>
    Public Function IndexOf(ChkLst As List(Of Point3d), FndPnt As Point2d) As Integer
      Dim IdxVal As Long = -1
      For IdxChk As Integer = 0 To ChkLst.Count - 1
        If DotNetSupp.GenDouble.RoundTo(ChkLst(IdxChk).X, 5).Equals(DotNetSupp.GenDouble.RoundTo(FndPnt.X, 5)) Then
          If DotNetSupp.GenDouble.RoundTo(ChkLst(IdxChk).Y, 5).Equals(DotNetSupp.GenDouble.RoundTo(FndPnt.Y, 5)) Then
            IdxVal = IdxChk
            Exit For
          End If
        End If
      Next
      Return CInt(IdxVal)
    End Function

    ''' <summary>
    ''' Inserts InsPnt after the first vertex from which it lies toward the next vertex (azimuths
    ''' within 1e-4) and closer in plan than that vertex. The list changes in place, and True
    ''' reports that an insert happened.
    ''' </summary>
    Public Function InsertOnline(ByRef ChkPts As List(Of Point3d), InsPnt As Point3d) As Boolean
      Dim BolVal As Boolean = False
      Dim SegAng As Double
      Dim SegLen As Double
      Dim VecAng As Double
      Dim VecLen As Double
      For IdxSeg As Integer = 0 To ChkPts.Count - 2
        SegAng = ExtMath.Azimuth(ChkPts(IdxSeg + 0), ChkPts(IdxSeg + 1))
        SegLen = ExtMath.Distance(ChkPts(IdxSeg + 0), ChkPts(IdxSeg + 1), False)
        VecAng = ExtMath.Azimuth(ChkPts(IdxSeg + 0), InsPnt)
        VecLen = ExtMath.Distance(ChkPts(IdxSeg + 0), InsPnt, False)
        If GenDouble.FuzzEqual(SegAng, VecAng, 0.0001) And (VecLen < SegLen) Then
          ChkPts.Insert(IdxSeg + 1, InsPnt)
          BolVal = True
          Exit For
        End If
      Next
      Return BolVal
    End Function

    ''' <summary>
    ''' Picks four extreme points along the diagonals: the largest -x-y (lower-left), x-y
    ''' (lower-right), -x+y (upper-left) and x+y (upper-right), with ties keeping the first. They
    ''' are returned as upper-left, lower-left, lower-right, upper-right, a counterclockwise
    ''' quadrilateral of hull points that the hull routines use to discard interior points early. An
    ''' empty list throws.
    ''' </summary>
    Public Function InteriorPts(PntLst As List(Of Point3d)) As List(Of Point3d)
      Dim FstMin As Point3d = PntLst(0)
      Dim FstMax As Point3d = PntLst(0)
      Dim SndMin As Point3d = PntLst(0)
      Dim SndMax As Point3d = PntLst(0)
      For IdxSeg As Integer = 0 To PntLst.Count - 1
        With PntLst(IdxSeg)
          If ((-.X - .Y) > (-FstMin.X - FstMin.Y)) Then FstMin = PntLst(IdxSeg)
          If ((+.X - .Y) > (+FstMax.X - FstMax.Y)) Then FstMax = PntLst(IdxSeg)
          If ((-.X + .Y) > (-SndMin.X + SndMin.Y)) Then SndMin = PntLst(IdxSeg)
          If ((+.X + .Y) > (+SndMax.X + SndMax.Y)) Then SndMax = PntLst(IdxSeg)
        End With
      Next
      Dim PurPts() As Point3d = {SndMin, FstMin, FstMax, SndMax}
      Return ToList(PurPts)
    End Function

    ''' <summary>
    ''' Returns the interior extents of a point list
    ''' </summary>
    Public Function InteriorExt(PntLst As List(Of Point3d)) As Extents3d
      ' Builds a box from that quadrilateral by taking the inner coordinate of each pair. Left is
      ' the larger X of lower-left and upper-left, and right is the smaller X of lower-right and
      ' upper-right. Bottom is the larger Y of lower-left and lower-right, and top is the smaller
      ' Y of upper-right and upper-left. Z is 0.
      Dim BndLst As List(Of Point3d) = InteriorPts(PntLst)
      Dim BotEst As Double = BndLst(1).X
      Dim BotNrt As Double = BndLst(1).Y
      Dim TopEst As Double = BndLst(2).X
      If BotNrt < BndLst(2).Y Then BotNrt = BndLst(2).Y
      If TopEst > BndLst(3).X Then TopEst = BndLst(3).X
      Dim TopNrt As Double = BndLst(3).Y
      If BotEst < BndLst(0).X Then BotEst = BndLst(0).X
      If TopNrt > BndLst(0).Y Then TopNrt = BndLst(0).Y
      Return New Extents3d(New Point3d(BotEst, BotNrt, 0.0), New Point3d(TopEst, TopNrt, 0.0))
    End Function

    ''' <summary>
    ''' Keeps, in their original order, the points that SupExtExtents3d.Encloses accepts for the box
    ''' with True passed.
    ''' </summary>
    Public Function InteriorPts(PntLst As List(Of Point3d), BoxExt As Extents3d) As List(Of Point3d)
      Dim SavLst As New List(Of Point3d)
      For Each ChkPnt As Point3d In PntLst
        If SupExtExtents3d.Encloses(BoxExt, ChkPnt, True) Then
          SavLst.Add(ChkPnt)
        End If
      Next
      Return SavLst
    End Function

    ''' <summary>
    ''' Crosses the line through PriPnt and SecPnt with each consecutive pair of ChkLst, without
    ''' wrapping from last to first, and keeps crossings whose ExtMath.PntIntDirDir result code is
    ''' 1, 3 or 4. A crossing on a level segment takes that segment's Z, and exact repeats are kept
    ''' once.
    ''' </summary>
    Public Function Intersects(ChkLst As List(Of Point3d),
                               PriPnt As Point3d,
                               SecPnt As Point3d) As List(Of Point3d)
      Dim IntPnt As New Point3d
      Dim IntLst As New List(Of Point3d)
      Dim ValKey As New List(Of Integer) From {1, 3, 4}
      For VtxPnt As Integer = 0 To ChkLst.Count - 2
        If ValKey.Contains(ExtMath.PntIntDirDir(PriPnt, SecPnt, ChkLst(VtxPnt), ChkLst(VtxPnt + 1), IntPnt)) Then
          If ChkLst(VtxPnt).Z.Equals(ChkLst(VtxPnt + 1).Z) Then
            IntPnt = New Point3d(IntPnt.X, IntPnt.Y, ChkLst(VtxPnt).Z)
          End If
          If Not IntLst.Contains(IntPnt) Then
            IntLst.Add(IntPnt)
          End If
        End If
      Next
      Return IntLst
    End Function

    ''' <summary>
    ''' Compares the last point with the first, in plan, within 1e-8; an empty list throws.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsClosed(ChkLst As List(Of Point3d)) As Boolean
      Return ExtMath.PntEqual(ChkLst(ChkLst.Count - 1), ChkLst(0), False, 0.00000001)
    End Function

    ''' <summary>
    ''' True when every Z matches the first point's exactly (RndDec -1), or matches after rounding
    ''' to RndDec places. Lists of fewer than two points count as flat.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsFlat(ChkLst As List(Of Point3d), Optional RndDec As Integer = -1) As Boolean
      Dim BolVal As Boolean = True
      If ChkLst.Count > 1 Then
        Dim ChkElv As Double
        If (RndDec = -1) Then
          ChkElv = ChkLst(0).Z
          For Each WrkPnt As Point3d In ChkLst
            If Abs(WrkPnt.Z - ChkElv) > 0 Then
              BolVal = False
              Exit For
            End If
          Next
        Else
          ChkElv = GenDouble.RoundTo(ChkLst(0).Z, RndDec)
          For Each WrkPnt As Point3d In ChkLst
            Dim TmpElv As Double = GenDouble.RoundTo(WrkPnt.Z, RndDec)
            If Abs(TmpElv - ChkElv) > 0 Then
              BolVal = False
              Exit For
            End If
          Next
        End If
      End If
      Return BolVal
    End Function

    ''' <summary>
    ''' Applies InsertOnline's test without inserting: true when the point lies along some segment's
    ''' direction from its start and short of its end.
    ''' </summary>
    Public Function IsOnLine(ChkPts As List(Of Point3d), ChkPnt As Point3d) As Boolean
      Dim BolVal As Boolean = False
      Dim SegAng As Double
      Dim SegLen As Double
      Dim VecAng As Double
      Dim VecLen As Double
      For IdxSeg As Integer = 0 To ChkPts.Count - 2
        SegAng = ExtMath.Azimuth(ChkPts(IdxSeg + 0), ChkPts(IdxSeg + 1))
        SegLen = ExtMath.Distance(ChkPts(IdxSeg + 0), ChkPts(IdxSeg + 1), False)
        VecAng = ExtMath.Azimuth(ChkPts(IdxSeg + 0), ChkPnt)
        VecLen = ExtMath.Distance(ChkPts(IdxSeg + 0), ChkPnt, False)
        If GenDouble.FuzzEqual(SegAng, VecAng, 0.0001) And (VecLen < SegLen) Then
          BolVal = True
          Exit For
        End If
      Next
      Return BolVal
    End Function

    ''' <summary>
    ''' Tests whether the points sit on a regular grid in plan. The spacing on each axis is the
    ''' smallest offset from the extents' minimum corner that exceeds TolVal. Each point is snapped
    ''' to its nearest node and must lie within TolVal of it. On success it returns (rows, columns);
    ''' for X values 0,10,20 and Y values 0,5 that is (2,3). Otherwise it returns (-1,-1). Nodes
    ''' without a point are not checked.
    ''' </summary>
    Public Function IsOrthoGrid(ChkLst As List(Of Point3d), Optional TolVal As Double = 1.0) As GenInteger.IntegerPair
      Dim RetVal As New GenInteger.IntegerPair(-1, -1)
      Dim EstTmp As Double = Double.MaxValue
      Dim NrtTmp As Double = Double.MaxValue
      Dim BndExt As Extents3d = Extents(ChkLst)
      For Each WrkPnt As Point3d In ChkLst
        Dim EstVal As Double = WrkPnt.X - BndExt.MinPoint.X
        Dim NrtVal As Double = WrkPnt.Y - BndExt.MinPoint.Y
        If EstVal > TolVal Then EstTmp = Min(EstTmp, EstVal)
        If NrtVal > TolVal Then NrtTmp = Min(NrtTmp, NrtVal)
      Next
      Dim NrtCnt As Integer = CInt(((SupExtExtents3d.Height(BndExt)) / NrtTmp) + 1.0)
      Dim EstCnt As Integer = CInt(((SupExtExtents3d.Width(BndExt)) / EstTmp) + 1.0)
      ' When the height is non-zero this equals NrtTmp, and the next line likewise equals EstTmp.
      Dim NrtSpc As Double = SupExtExtents3d.Height(BndExt) / ((SupExtExtents3d.Height(BndExt)) / NrtTmp)
      Dim EstSpc As Double = SupExtExtents3d.Width(BndExt) / ((SupExtExtents3d.Width(BndExt)) / EstTmp)
      Dim BolLst As New List(Of Boolean)
      For Each WrkPnt As Point3d In ChkLst
        Dim NrtIdx As Integer = CInt(((WrkPnt.Y) - BndExt.MinPoint.Y) / NrtSpc)
        Dim EstIdx As Integer = CInt(((WrkPnt.X) - BndExt.MinPoint.X) / EstSpc)
        Dim NrtPos As Double = BndExt.MinPoint.Y + GenInteger.ToDouble(NrtIdx) * NrtSpc
        Dim EstPos As Double = BndExt.MinPoint.X + GenInteger.ToDouble(EstIdx) * EstSpc
        Dim TmpDif As Double = ExtMath.Distance(WrkPnt, New Point3d(EstPos, NrtPos, 0.0), False)
        BolLst.Add(TmpDif < TolVal)
      Next
      If GenBoolean.AllTrue(BolLst) Then
        RetVal = New GenInteger.IntegerPair(NrtCnt, EstCnt)
      End If
      Return RetVal
    End Function

    ''' <summary>
    ''' True when every Z rounds to 0.0 at one decimal, so roughly within 0.05 of zero. An empty
    ''' list gives True.
    ''' </summary>
    Public Function IsZero(ChkLst As List(Of Point3d)) As Boolean
      IsZero = True
      For Each ChkPnt As Point3d In ChkLst
        If Not (DotNetSupp.GenDouble.RoundTo(ChkPnt.Z, 1).Equals(0.0)) Then
          Return False
        End If
      Next
      Return IsZero
    End Function

    Public Function Last(ChkLst As List(Of Point3d)) As Point3d
      Return ChkLst(ChkLst.Count - 1)
    End Function

    ''' <summary>
    ''' Sums the plan lengths of the segments; SlpDis True uses 3D slope distances instead.
    ''' </summary>
    Public Function Length(ChkLst As List(Of Point3d), Optional SlpDis As Boolean = False) As Double
      Dim TotLen As Double = 0.0
      If ChkLst.Count > 1 Then
        For IdxPnt As Integer = 0 To ChkLst.Count - 2
          TotLen += DistanceTo(ChkLst(IdxPnt), ChkLst(IdxPnt + 1), SlpDis)
        Next
      End If
      Return TotLen
    End Function

    Public Function Middle(ChkLst As List(Of Point3d)) As Point3d
      ' CInt rounds Count/2 half to even: 3 points give index 2, 5 give 2, and 7 give 4. An empty
      ' list throws.
      Return ChkLst(CInt(ChkLst.Count / 2))
    End Function

    ''' <summary>
    ''' Point3d.Add shifts each point by the vector into a new list.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Moved(PrcPts As List(Of Point3d), OfsVec As Vector3d) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)
      For Each TmpPnt As Point3d In PrcPts
        NewLst.Add(TmpPnt.Add(OfsVec))
      Next
      Return NewLst
    End Function

    ''' <summary>
    ''' Returns a copy without a closing point matched in plan within 1e-8; an empty list throws.
    ''' </summary>
    Public Function Opened(ChkLst As List(Of Point3d)) As List(Of Point3d)
      Dim TmpLst As New List(Of Point3d)(ChkLst.ToArray)
      If (ExtMath.PntEqual(TmpLst(TmpLst.Count - 1), TmpLst(0), False, 0.00000001)) Then
        TmpLst.RemoveAt(TmpLst.Count - 1)
      End If
      Return TmpLst
    End Function

    ''' <summary>
    ''' Checks that four points are the corners of their own plan bounding box. Each point adds the
    ''' weight (1 to 4) of the first corner it matches through FuzzEquals in plan, and the total
    ''' must be 10, the sum when each corner is matched once. Any other count returns False.
    ''' </summary>
    Public Function OrthoBox(ByRef PntLst As List(Of Point3d)) As Boolean
      Dim IdxVal As Integer = 0
      If PntLst.Count = 4 Then
        Dim WrkExt As Extents3d = Extents(PntLst)
        For Each WrkPnt As Point3d In PntLst
          If FuzzEquals(WrkPnt, SupExtExtents3d.LowerLeft(WrkExt, False), False) Then
            IdxVal += 1
          ElseIf FuzzEquals(WrkPnt, SupExtExtents3d.UpperLeft(WrkExt, False), False) Then
            IdxVal += 2
          ElseIf FuzzEquals(WrkPnt, SupExtExtents3d.UpperRight(WrkExt, False), False) Then
            IdxVal += 3
          ElseIf FuzzEquals(WrkPnt, SupExtExtents3d.LowerRight(WrkExt, False), False) Then
            IdxVal += 4
          End If
        Next
      End If
      Return (IdxVal = 10)
    End Function

    ''' <summary>
    ''' With KepOrd True, keeps first occurrences in their original order, using exact equality.
    ''' Otherwise it sorts a copy by X then Y, and keeps a point only when its X,Y rounded to five
    ''' places differs from the last kept one. The result is then in sorted order, only neighbours
    ''' after sorting are compared, and the first point of each group supplies Z. Lists of 0 or 1
    ''' points are unchanged.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub PurgeDups(ByRef ChkPts As List(Of Point3d), Optional KepOrd As Boolean = False)
      If ChkPts.Count > 1 Then
        Dim PrgLst As New List(Of Point3d)
        If KepOrd Then
          For Each ChkPnt As Point3d In ChkPts
            If Not PrgLst.Contains(ChkPnt) Then
              PrgLst.Add(ChkPnt)
            End If
          Next
        Else
          Dim WrkLst As New List(Of Point3d)(ChkPts)
          WrkLst.Sort(AddressOf SupExtPoint3d.Point3dByXY)
          PrgLst.Add(WrkLst(0))
          Dim OldPnt As New Point2d
          Dim NewPnt As Point2d = SupExtPoint2d.Rounded(To2D(PrgLst(0)), 5)
          ' The loop restarts at the first sorted point, which equals NewPnt and so is not added
          ' twice.
          For Each ChkPnt As Point3d In WrkLst
            OldPnt = SupExtPoint2d.Rounded(To2D(ChkPnt), 5)
            If Not OldPnt.Equals(NewPnt) Then
              PrgLst.Add(ChkPnt)
              NewPnt = OldPnt
            End If
          Next
        End If
        ChkPts = PrgLst
      End If
    End Sub

    ''' <summary>
    ''' Drops only exact consecutive repeats; the first iteration compares the first point with
    ''' itself and skips it.
    ''' </summary>
    Public Sub PurgeSequential(ByRef ChkPts As List(Of Point3d))
      If ChkPts.Count > 1 Then
        Dim PrgLst As New List(Of Point3d)
        PrgLst.Add(ChkPts(0))
        For Each ChkPnt As Point3d In ChkPts
          If Not ChkPnt.Equals(PrgLst(PrgLst.Count - 1)) Then
            PrgLst.Add(ChkPnt)
          End If
        Next
        ChkPts = PrgLst
      End If
    End Sub

    ''' <summary>
    ''' Removes points whose Z is exactly 0.0; near-zero values stay, unlike IsZero, which rounds.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub PurgeZero(ByRef ChkPts As List(Of Point3d))
      If ChkPts.Count > 0 Then
        Dim PrgLst As New List(Of Point3d)
        For Each ChkPnt As Point3d In ChkPts
          If Not ChkPnt.Z.Equals(0.0) Then
            PrgLst.Add(ChkPnt)
          End If
        Next
        ChkPts = PrgLst
      End If
    End Sub

    ''' <summary>
    ''' Removes intermediate points of a straight line
    ''' </summary>
    ''' <param name="SavLst">Points to save</param>
    Public Function RemoveInline(PntLst As List(Of Point3d), Optional SavLst As List(Of Point3d) = Nothing) As List(Of Point3d)
      ' An interior point is dropped when its back azimuth turned by 180, normalized by
      ' GenMath.AzimuthNormal, matches its forward azimuth within 1e-8, meaning the path goes
      ' straight through it. A point where the path doubles back keeps equal back and forward
      ' azimuths, which differ by 180 after the turn, so it stays.
      Dim TmpVal As New List(Of Point3d)
      For IdxPnt As Integer = 0 To PntLst.Count - 1
        If (IdxPnt = 0 Or IdxPnt = PntLst.Count - 1) Then
          'Always keep first and last point
          TmpVal.Add(PntLst(IdxPnt))
        ElseIf SavLst IsNot Nothing AndAlso SavLst.Contains(PntLst(IdxPnt)) Then
          'Keep stuff in the save list
          TmpVal.Add(PntLst(IdxPnt))
        Else
          Dim AzmOne As Double = ExtMath.Azimuth(PntLst(IdxPnt), PntLst(IdxPnt - 1))
          Dim AzmTwo As Double = ExtMath.Azimuth(PntLst(IdxPnt), PntLst(IdxPnt + 1))
          If Not GenDouble.FuzzEqual(
                    GenMath.AzimuthNormal(GenDouble.Add(AzmOne, 180.0)), AzmTwo, 0.00000001) Then
            TmpVal.Add(PntLst(IdxPnt))
          End If
        End If
      Next
      Return TmpVal
    End Function

    ''' <summary>
    ''' Removes only points strictly inside the box in plan; points on its edges or outside stay.
    ''' </summary>
    Public Function RemoveInside(PntLst As List(Of Point3d), UseExt As Extents3d) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)
      For Each PrcPnt As Point3d In PntLst
        If PrcPnt.X > UseExt.MinPoint.X Then
          If PrcPnt.X < UseExt.MaxPoint.X Then
            If PrcPnt.Y < UseExt.MaxPoint.Y Then
              If PrcPnt.Y > UseExt.MinPoint.Y Then
                Continue For
              End If
            End If
          End If
        End If
        NewLst.Add(PrcPnt)
      Next
      Return NewLst
    End Function

    ''' <summary>
    ''' Removes points inside the polygon BndLst. A bounding-box test comes first, so points outside
    ''' the box skip the ray cast; the rest are tested with the even-odd Encloses on a closed copy.
    ''' Points within 0.0001 of a vertex are kept.
    ''' </summary>
    Public Function RemoveInside(PntLst As List(Of Point3d), BndLst As List(Of Point3d)) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)
      Dim BndExt As Extents3d = Extents(BndLst)
      Dim RetLst As List(Of Point3d) = ClosedX(BndLst, True)
      For Each PntOne As Point3d In PntLst
        If PntOne.X >= BndExt.MinPoint.X AndAlso
                  PntOne.X <= BndExt.MaxPoint.X AndAlso
                  PntOne.Y >= BndExt.MinPoint.Y AndAlso
                  PntOne.Y <= BndExt.MaxPoint.Y Then
          If Encloses(RetLst, PntOne) Then
            'inside
          Else
            NewLst.Add(PntOne)
          End If
        Else
          NewLst.Add(PntOne)
        End If
      Next PntOne
      Return NewLst
    End Function

    ''' <summary>
    ''' Copies before reversing, so the input list is left as it was.
    ''' </summary>
    Public Function Reversed(PrcPts As List(Of Point3d)) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)(PrcPts.ToArray)
      NewLst.Reverse()
      Return NewLst
    End Function

    ''' <summary>
    ''' Rotates in plan about BasPnt by adding RotAng to each point's azimuth from BasPnt while
    ''' keeping its plan distance, and passes the point's own Z to PntPolar. A positive RotAng turns
    ''' the way azimuths grow.
    ''' </summary>
    Public Function Rotated(PrcPts As List(Of Point3d), BasPnt As Point3d, RotAng As Double) As List(Of Point3d)
      Dim TmpAng As Double
      Dim NewPnt As Point3d
      Dim NewLst As New List(Of Point3d)
      For Each TmpPnt As Point3d In PrcPts
        TmpAng = ExtMath.Azimuth(BasPnt, TmpPnt)
        NewPnt = ExtMath.PntPolar(BasPnt, TmpAng + RotAng, DistanceTo(BasPnt, TmpPnt, False), TmpPnt.Z)
        NewLst.Add(NewPnt)
      Next
      Return NewLst
    End Function

    ''' <summary>
    ''' Uses the same half-to-even rounding as the single-point Rounded, applied to each point into
    ''' a new list.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Rounded(PrcPts As List(Of Point3d), Optional NumDec As Integer = 2) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)
      For Each TmpPnt As Point3d In PrcPts
        NewLst.Add(New Point3d(Math.Round(TmpPnt.X, NumDec), Math.Round(TmpPnt.Y, NumDec), Math.Round(TmpPnt.Z, NumDec)))
      Next
      Return NewLst
    End Function

    ''' <summary>
    ''' Writes one "x,y,z" line per point in ASCII, overwriting FilNam. Numbers use the writer's
    ''' default current-culture formatting, unlike ToStringXYZ, which is invariant.
    ''' </summary>
    Public Sub Save(ByRef PntLst As List(Of Point3d), FilNam As String)
      Using StrOut As New StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
        For Each PrcPnt As Point3d In PntLst
          StrOut.WriteLine("{0},{1},{2}", PrcPnt.X, PrcPnt.Y, PrcPnt.Z)
        Next
        StrOut.Close()
      End Using
    End Sub

    ''' <summary>
    ''' Calls the Autodesk Point3d.ScaleBy with a uniform factor about the origin, not this module's
    ''' Scale3d overload.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Scaled(PrcPts As List(Of Point3d), SclFac As Double) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)
      For Each TmpPnt As Point3d In PrcPts
        NewLst.Add(TmpPnt.ScaleBy(SclFac, New Point3d()))
      Next
      Return NewLst
    End Function

    ''' <summary>
    ''' Works like ClosedX but changes the caller's list in place.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SetClosed(ByRef ChkLst As List(Of Point3d), SetCls As Boolean, Optional ErrDis As Double = 0.00000001)
      If SetCls Then
        If Not (ExtMath.PntEqual(Last(ChkLst), First(ChkLst), False, ErrDis)) Then
          ChkLst.Add(ChkLst(0))
        End If
      ElseIf SetCls = False Then
        If (ExtMath.PntEqual(Last(ChkLst), First(ChkLst), False, ErrDis)) Then
          ChkLst.RemoveAt(ChkLst.Count - 1)
        End If
      End If
    End Sub

    Public Sub SetElevation(ByRef ChkPts As List(Of Point3d), SetVal As Double)
      Dim NewPnt As Point3d
      Dim NewLst As New List(Of Point3d)(ChkPts.Count)
      For Each OldPnt As Point3d In ChkPts
        NewPnt = New Point3d(OldPnt.X, OldPnt.Y, SetVal)
        NewLst.Add(NewPnt)
      Next
      ChkPts = NewLst
    End Sub

    ''' <summary>
    ''' Selection-sorts by plan distance from the fixed point NeaOrg: each pass moves the nearest
    ''' remaining point into a new list, with ties keeping the earlier point, so the cost grows with
    ''' the square of the count. The caller's original list object is emptied before its reference
    ''' is replaced.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SortByDist(ByRef OrgPts As List(Of Point3d), NeaOrg As Point3d)
      Dim CurPnt As Point3d
      Dim CurDis As Double
      Dim OldDis As Double
      Dim TmpLst As New List(Of Point3d)
      While OrgPts.Count > 0
        CurPnt = New Point3d()
        CurDis = Double.MaxValue
        For Each ChkPnt As Point3d In OrgPts
          OldDis = DistanceTo(NeaOrg, ChkPnt, False)
          If OldDis < CurDis Then
            CurPnt = ChkPnt
            CurDis = OldDis
          End If
        Next
        TmpLst.Add(CurPnt)
        ' Remove takes out the first equal point, so exact duplicates are picked one at a time.
        OrgPts.Remove(CurPnt)
      End While
      OrgPts = TmpLst
    End Sub

    ''' <summary>
    ''' Orders points as a nearest-neighbour chain: unlike SortByDist, the reference moves to each
    ''' point picked. From (0,0) with points (2,0), (3,3) and (-3,0), the chain gives (2,0), (3,3),
    ''' (-3,0), whereas SortByDist gives (2,0), (-3,0), (3,3).
    ''' </summary>
    Public Sub SortChain(ByRef OrgPts As List(Of Point3d), NeaOrg As Point3d)
      Dim CurPnt As Point3d
      Dim CurDis As Double
      Dim OldDis As Double
      Dim TmpLst As New List(Of Point3d)
      While OrgPts.Count > 0
        CurPnt = New Point3d()
        CurDis = Double.MaxValue
        For Each ChkPnt As Point3d In OrgPts
          OldDis = DistanceTo(NeaOrg, ChkPnt, False)
          If OldDis < CurDis Then
            CurPnt = ChkPnt
            CurDis = OldDis
          End If
        Next
        TmpLst.Add(CurPnt)
        OrgPts.Remove(CurPnt)
        NeaOrg = CurPnt
      End While
      OrgPts = TmpLst
    End Sub

    ''' <summary>
    ''' Grows a chain from the first point. Each round finds the remaining point nearest either end
    ''' of the chain and attaches it to that end, at the front only when it is strictly nearer the
    ''' front, so the first point can end up mid-chain. An empty list throws.
    ''' </summary>
    Public Sub SortOrdered(ByRef ChkPts As List(Of Point3d))
      Dim SrtPts As New List(Of Point3d)
      Dim ChkLst As New List(Of Point3d)(ChkPts)

      Dim WrkPnt As Point3d = ChkLst(0)
      SrtPts.Add(WrkPnt)
      ChkLst.Remove(WrkPnt)

      Dim GetLok As Integer
      Dim TopDis As Double
      Dim BotDis As Double
      Dim LowDis As Double
      While ChkLst.Count > 0
        GetLok = 0
        WrkPnt = New Point3d()
        LowDis = Double.MaxValue
        For Each ChkPnt As Point3d In ChkLst
          TopDis = DistanceTo(ChkPnt, SrtPts(0), False)
          BotDis = DistanceTo(ChkPnt, SrtPts(SrtPts.Count - 1), False)
          If TopDis < BotDis Then
            If TopDis < LowDis Then
              GetLok = -1
              WrkPnt = ChkPnt
              LowDis = TopDis
            End If
          Else
            If BotDis < LowDis Then
              GetLok = +1
              WrkPnt = ChkPnt
              LowDis = BotDis
            End If
          End If
        Next
        If GetLok = -1 Then
          SrtPts.Insert(0, WrkPnt)
        Else
          SrtPts.Add(WrkPnt)
        End If
        ChkLst.Remove(WrkPnt)
      End While

      ChkPts = SrtPts
    End Sub

    ''' <summary>
    ''' Compares the first point with ChkPnt by exact Point3d equality; an empty list gives False.
    ''' </summary>
    Public Function StartsWith(PntLst As List(Of Point3d), ChkPnt As Point3d) As Boolean
      If PntLst.Count > 0 Then
        Return PntLst(0).Equals(ChkPnt)
      End If
      Return False
    End Function

    Public Function To2D(ChkLst As List(Of Point3d)) As List(Of Point2d)
      Dim NewLst As New List(Of Point2d)
      For Each ChkPnt As Point3d In ChkLst
        NewLst.Add(New Point2d(ChkPnt.X, ChkPnt.Y))
      Next
      Return NewLst
    End Function

    ''' <summary>
    ''' When the last point exactly equals the first, it is removed from PntLst itself and the
    ''' result is closed. Flat lists become a lightweight Polyline at the first point's Z; others
    ''' become a simple Polyline3d. The entity is not added to any database, so the caller must add
    ''' or dispose it.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToPolyline(PntLst As List(Of Point3d)) As Entity

      Dim ClsBol As Boolean = False
      If PntLst(PntLst.Count - 1).Equals(PntLst(0)) Then
        PntLst.RemoveAt(PntLst.Count - 1)
        ClsBol = True
      End If

      If IsFlat(PntLst, -1) Then
        Dim OutPly As New Polyline(PntLst.Count)
        OutPly.SetDatabaseDefaults()
        For IdxPnt As Integer = 0 To PntLst.Count - 1
          OutPly.AddVertexAt(IdxPnt, To2D(PntLst(IdxPnt)), 0, 0, 0)
        Next
        OutPly.Elevation = PntLst(0).Z
        OutPly.Closed = ClsBol
        Return OutPly
      Else
        Dim OutP3D As New Polyline3d(Poly3dType.SimplePoly, ToCollection(PntLst), ClsBol)
        OutP3D.SetDatabaseDefaults()
        Return OutP3D
      End If

    End Function

    ''' <summary>
    ''' Builds a degree-0 spline whose control points are the points of the open copy. A closed list
    ''' also sets the closed and periodic flags and gets knots 0 through PntCnt. In the open case,
    ''' KntTmp ends at PntCnt because a VB For leaves its counter one past the limit, so 4 points
    ''' give knots 0,1,2,3,4.
    ''' </summary>
    Public Function ToSpline(PntLst As List(Of Point3d)) As Spline
      'Reference = http://www.codeproject.com/Articles/9133/Modeling-a-non-AutoCAD-Spline
      Dim SrtVal As Integer = 0
      Dim ClsBol As Boolean = IsClosed(PntLst)
      Dim PrcLst As List(Of Point3d) = Opened(PntLst)
      Dim PntCnt As Integer = PrcLst.Count

      ' Create the knot vector
      Dim DblCol As New DoubleCollection
      If ClsBol Then
        For IdxPnt As Integer = 0 To PntCnt
          DblCol.Add(IdxPnt)
        Next
      Else
        ' Since SrtVal will be zero, this first step of code isn't necessary yet
        ' However, should you choose to allow a nonzero end condition, it is required
        ' This knot sequence is for an interpolation at the endpoints
        Dim KntTmp As Integer = 0
        For IdxPnt As Integer = 0 To SrtVal
          DblCol.Add(KntTmp)
        Next
        For KntTmp = 1 To PntCnt - SrtVal - 1
          DblCol.Add(KntTmp)
        Next
        For IdxPnt As Integer = 0 To SrtVal
          DblCol.Add(KntTmp)
        Next
      End If

      Dim DblVal As New DoubleCollection
      ' The empty weights collection matches the non-rational flag, and the two zero tolerances
      ' follow it.
      Return New Spline(SrtVal, False, ClsBol, ClsBol,
                        ToCollection(PrcLst), DblCol, DblVal, 0.0, 0.0)
    End Function

    ''' <summary>
    ''' Thins a path. From the first point, each later point is measured from the last kept one. It
    ''' is kept when its azimuth differs from the last kept direction by at least DefAng and it lies
    ''' at least MinDis away, or, for a smaller turn, when it lies at least MaxDis away. OldAng
    ''' starts at 0, and the difference is not wrapped, so azimuths 359 and 1 differ by 358. The
    ''' last point is always kept, and the list is replaced only when it got shorter.
    ''' </summary>
    Public Sub Weed(ByRef PntLst As List(Of Point3d), DefAng As Double, MinDis As Double, MaxDis As Double)
      Dim NewAng As Double
      Dim NewDis As Double
      Dim OldAng As Double
      Dim WedLst As New List(Of Point3d)
      WedLst.Add(PntLst(0))
      For PntNdx As Long = 1 To PntLst.Count - 1
        NewAng = ExtMath.Azimuth(WedLst(WedLst.Count - 1), PntLst(PntNdx))
        NewDis = DistanceTo(WedLst(WedLst.Count - 1), PntLst(PntNdx), False)
        If Math.Abs(NewAng - OldAng) >= DefAng Then
          If NewDis >= MinDis Then
            WedLst.Add(PntLst(PntNdx))
            OldAng = NewAng
          End If
        ElseIf NewDis >= MaxDis Then
          WedLst.Add(PntLst(PntNdx))
          OldAng = NewAng
        End If
      Next
      ' This comparison includes elevation, so a last point at another Z is appended.
      If ExtMath.PntEqual(WedLst(WedLst.Count - 1), PntLst(PntLst.Count - 1), True, 0.00000001) = False Then
        WedLst.Add(PntLst(PntLst.Count - 1))
      End If
      If WedLst.Count < PntLst.Count Then PntLst = WedLst
    End Sub

    ''' <summary>
    ''' converts a List(of Point3d) to a Point3dCollection
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToCollection(ChkLst As List(Of Point3d)) As Point3dCollection
      ' An empty list gives an empty collection, never Nothing.
      ToCollection = Nothing
      If ChkLst.Count > 0 Then
        Return New Point3dCollection(ChkLst.ToArray)
      Else
        Return New Point3dCollection
      End If
    End Function

    ''' <summary>
    ''' converts a Point3dCollection to a Point2dCollection
    ''' </summary>
    Public Function To2D(ChkCol As Point3dCollection) As Point2dCollection
      ' Drops Z from each point.
      Dim NewCol As New Point2dCollection
      For Each ChkPnt As Point3d In ChkCol
        NewCol.Add(New Point2d(ChkPnt.X, ChkPnt.Y))
      Next
      Return NewCol
    End Function

    ''' <summary>
    ''' converts a Point2dCollection to a List(of Point2d)
    ''' </summary>
    Public Function ToList(ChkCol As Point2dCollection) As List(Of Point2d)
      Return New List(Of Point2d)(ChkCol.ToArray)
    End Function

    ''' <summary>
    ''' converts a Point3dCollection to a List(of Point3d)
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToList3D(ChkCol As Point3dCollection) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)
      For Each ChkPnt As Point3d In ChkCol
        NewLst.Add(ChkPnt)
      Next
      Return NewLst
    End Function

    ''' <summary>
    ''' converts an array of Doubles to a Point3d
    ''' </summary>
    Public Function Array2Point(DblArr() As Double) As Point3d
      ' Needs at least three elements; any extra elements are ignored.
      Return New Point3d(DblArr(0), DblArr(1), DblArr(2))
    End Function

    Public Function Point2Array(UsePnt As Point3d) As Double()
      Return New Double() {UsePnt.X, UsePnt.Y, UsePnt.Z}
    End Function

    ''' <summary>
    ''' converts an array of doubles to a list of point3d's
    ''' </summary>
    Public Function Array2PntList(PrcArr() As Double, Is3D As Boolean, Optional UseElv As Double = 0.0) As List(Of Point3d)
      ' Reads consecutive pairs, with Z set to UseElv, when Is3D is False, and triples otherwise.
      ' The point count is Length/2 or Length/3 rounded half to even by CUInt, so 5 values in 2D
      ' give 2 points and the fifth value is ignored.
      Dim ValCnt As UInteger
      Dim DblI1 As Double
      Dim DblI2 As Double
      Dim DblI3 As Double
      Dim OutLst As New List(Of Point3d)
      If Not Is3D Then
        ValCnt = CUInt(PrcArr.Length / 2)
      Else
        ValCnt = CUInt(PrcArr.Length / 3)
      End If
      Dim ArrIdx As UInteger
      With PrcArr
        For PntIdx As UInteger = 0 To ValCnt - 1
          DblI1 = PrcArr(ArrIdx + 0)
          DblI2 = PrcArr(ArrIdx + 1)
          If Not Is3D Then
            DblI3 = UseElv
            ArrIdx += 2
          Else
            DblI3 = PrcArr(ArrIdx + 2)
            ArrIdx += 3
          End If
          OutLst.Add(New Point3d(DblI1, DblI2, DblI3))
        Next
      End With
      Return OutLst
    End Function

    ''' <summary>
    ''' A Comparison for List.Sort that orders by X, then Y, using exact comparisons. Z is ignored,
    ''' so points that differ only in Z compare equal. PurgeDups sorts with it.
    ''' </summary>
    Public Function Point3dByXY(PntOne As Point3d, PntTwo As Point3d) As Integer
      Dim IntVal As Integer
      If (PntOne.X = PntTwo.X AndAlso PntOne.Y = PntTwo.Y) Then
        IntVal = 0
      ElseIf PntOne.X < PntTwo.X Then
        IntVal = -1
      ElseIf PntOne.X = PntTwo.X AndAlso PntOne.Y < PntTwo.Y Then
        IntVal = -1
      Else
        IntVal = 1
      End If
      Return IntVal
    End Function

    ''' <summary>
    ''' Works like Point3dByXY but orders by Y first, then X.
    ''' </summary>
    Public Function Point3dByYX(PntOne As Point3d, PntTwo As Point3d) As Integer
      Dim IntVal As Integer
      If (PntOne.Y = PntTwo.Y AndAlso PntOne.X = PntTwo.X) Then
        IntVal = 0
      ElseIf (PntOne.Y < PntTwo.Y) Then
        IntVal = -1
      ElseIf (PntOne.Y = PntTwo.Y AndAlso PntOne.X < PntTwo.X) Then
        IntVal = -1
      Else
        IntVal = 1
      End If
      Return IntVal
    End Function

    ''' <summary>
    ''' Orders by Z alone, exactly.
    ''' </summary>
    Public Function Point3dByZ(PntOne As Point3d, PntTwo As Point3d) As Integer
      Dim IntVal As Integer
      If PntOne.Z = PntTwo.Z Then
        IntVal = 0
      ElseIf PntOne.Z < PntTwo.Z Then
        IntVal = -1
      Else
        IntVal = 1
      End If
      Return IntVal
    End Function

    ''' <summary>
    ''' Finds ChkPnt's index within BegPos..EndPos, or the whole array by default. With PreSrt, it
    ''' binary-searches on X for arrays sorted either way, reading the direction from the end
    ''' values. Once a middle X matches within 1e-8, the remaining range is scanned linearly with
    ''' elevation ignored. Otherwise it scans linearly, honouring ConElv. A miss returns -1 from a
    ''' scan, or BegIdx-1 from the sorted search, which is -1 for the default range.
    ''' </summary>
    Public Function PntArrIndex(ChkPnt As Point3d, ChkPts() As Point3d, PreSrt As Boolean, ConElv As Boolean, Optional BegPos As Long = -1, Optional EndPos As Long = -1) As Long
      Dim IdxVal As Long = -1
      Dim IdxChk As Long
      Dim BegIdx As Long = LBound(ChkPts)
      Dim EndIdx As Long = UBound(ChkPts)
      If BegPos > -1 Then BegIdx = BegPos
      If EndPos > -1 Then EndIdx = EndPos
      If PreSrt Then
        ' CInt(True) is -1 in VB, so AscIdx is -1 for descending X and 0 for ascending.
        Dim AscIdx As Long = CInt(ChkPts(BegIdx).X > ChkPts(EndIdx).X)
        IdxVal = BegIdx - 1
        Do
          IdxChk = (BegIdx + EndIdx) \ 2
          If Math.Abs(ChkPts(IdxChk).X - ChkPnt.X) < 0.00000001 Then
            IdxVal = PntArrIndex(ChkPnt, ChkPts, False, False, BegIdx, EndIdx)
            Exit Do
          End If
          ' Xor flips the move for descending arrays. Ascending with the middle X below the target
          ' gives -1 Xor 0, which is non-zero, so the search moves up; descending gives -1 Xor -1
          ' = 0 and moves down.
          If CInt(ChkPts(IdxChk).X < ChkPnt.X) Xor AscIdx Then
            BegIdx = IdxChk + 1
          Else
            EndIdx = IdxChk - 1
          End If
        Loop While BegIdx <= EndIdx
      Else
        For IdxNxt As Integer = BegIdx To EndIdx
          If ExtMath.PntEqual(ChkPts(IdxNxt), ChkPnt, ConElv, 0.00000001) Then
            IdxVal = IdxNxt
            Exit For
          End If
        Next
      End If
      Return IdxVal
    End Function

    ''' <summary>
    ''' True when some segment of the path has both SecBeg and SecEnd on it, as judged by
    ''' ExtMath.PntIsOnLine with AngFuz.
    ''' </summary>
    Public Function PntCoincident(PthPts As List(Of Point3d), SecBeg As Point3d, SecEnd As Point3d, Optional AngFuz As Double = 0.01) As Boolean
      Dim BolVal As Boolean = False
      For IdxPnt As Integer = 0 To PthPts.Count - 2
        If ExtMath.PntIsOnLine(PthPts(IdxPnt), PthPts(IdxPnt + 1), SecBeg, AngFuz) AndAlso ExtMath.PntIsOnLine(PthPts(IdxPnt), PthPts(IdxPnt + 1), SecEnd, AngFuz) Then
          BolVal = True
          Exit For
        End If
      Next
      Return BolVal
    End Function

    ''' <summary>
    ''' Interpolates Z by ChkPnt's plan distance from BegPnt as a fraction of the segment's plan
    ''' length, without projecting onto the segment. Beyond EndPnt it extrapolates, and coincident
    ''' ends divide by zero.
    ''' </summary>
    Public Function PntElevOnLine(BegPnt As Point3d, EndPnt As Point3d, ChkPnt As Point3d) As Double
      Dim NewDis As Double = DistanceTo(BegPnt, ChkPnt, False)
      Dim TotDis As Double = DistanceTo(BegPnt, EndPnt, False)
      Return BegPnt.Z + ((NewDis / TotDis) * (EndPnt.Z - BegPnt.Z))
    End Function

    ''' <summary>
    ''' Crosses BegPnt→EndPnt with each consecutive segment of BndPts, without wrapping, and accepts
    ''' only the ExtMath.PntIntDirDir codes in ValInt ({1} by default). Each crossing's Z is
    ''' interpolated along BegPnt→EndPnt by plan distance, and repeats are kept.
    ''' </summary>
    Public Function PntIntersects(BndPts As List(Of Point3d), BegPnt As Point3d, EndPnt As Point3d, Optional ValInt As List(Of Integer) = Nothing) As List(Of Point3d)
      Dim NewLst As New List(Of Point3d)
      If ValInt Is Nothing Then ValInt = New List(Of Integer) From {1}
      For IdxPnt As Integer = 0 To BndPts.Count - 2
        Dim SecBeg As Point3d = BndPts(IdxPnt + 0)
        Dim SecEnd As Point3d = BndPts(IdxPnt + 1)
        Dim IntPnt As New Point3d
        If Not ValInt.Contains(ExtMath.PntIntDirDir(BegPnt, EndPnt, SecBeg, SecEnd, IntPnt)) Then
          Continue For
        End If
        Dim PriLen As Double = ExtMath.Distance(BegPnt, IntPnt, False)
        Dim TotLen As Double = ExtMath.Distance(BegPnt, EndPnt, False)
        Dim NewElv As Double = BegPnt.Z + (PriLen / TotLen * (EndPnt.Z - BegPnt.Z))
        NewLst.Add(New Point3d(IntPnt.X, IntPnt.Y, NewElv))
      Next
      Return NewLst
    End Function

    ''' <summary>
    ''' Create a Point with maximum values
    ''' </summary>
    Public Function PointMaximum() As Point3d
      ' A sentinel that IsValid rejects; HighLow starts its lowest-point search from a Z of the
      ' same value.
      Return New Point3d(Double.MaxValue, Double.MaxValue, Double.MaxValue)
    End Function

    ''' <summary>
    ''' Create a Point with minimum values
    ''' </summary>
    Public Function PointMinimum() As Point3d
      ' Double.MinValue is the most negative double, not the smallest positive one.
      Return New Point3d(Double.MinValue, Double.MinValue, Double.MinValue)
    End Function

    ''' <summary>
    ''' Records are separated by the first of tab, CRLF or space that the text contains, with runs
    ''' of it collapsed. Each record holding a comma is split into X, Y and an optional Z, each
    ''' cleaned by GenStrings.StripNonNumber. Only FldOrd "X,Y,Z" produces points; any other order
    ''' returns an empty list. A missing Z is 0.
    ''' </summary>
    Public Function PntParseStr(ChkStr As String, Optional FldOrd As String = "X,Y,Z") As List(Of Point3d)
      Dim TmpDel As String = ""
      Dim NewLst As New List(Of Point3d)
      For Each DelTmp As String In New List(Of String) From {vbTab, vbCrLf, " "}
        If ChkStr.Contains(DelTmp) Then
          TmpDel = DelTmp
          Exit For
        End If
      Next
      If GenStrings.IsValid(TmpDel) Then
        While ChkStr.Contains(TmpDel & TmpDel)
          ChkStr = ChkStr.Replace(TmpDel & TmpDel, TmpDel)
        End While
        Dim PrvPrt As List(Of String) = New List(Of String)(ChkStr.Split(TmpDel, StringSplitOptions.None))
        For Each WrkPrt As String In PrvPrt
          If WrkPrt.Contains(",") Then
            Dim CrdLst As List(Of String) = New List(Of String)(WrkPrt.Split(",", StringSplitOptions.None))
            Select Case FldOrd
              Case Is = "X,Y,Z"
                Dim PntEst As Double = GenStrings.ToDouble(GenStrings.StripNonNumber(CrdLst(0), True))
                Dim PntNrt As Double = GenStrings.ToDouble(GenStrings.StripNonNumber(CrdLst(1), True))
                Dim PntElv As Double
                If (CrdLst.Count > 2) Then PntElv = GenStrings.ToDouble(GenStrings.StripNonNumber(CrdLst(2), True))
                NewLst.Add(New Point3d(PntEst, PntNrt, PntElv))
            End Select
          End If
        Next
      End If
      Return NewLst
    End Function

    ''' <summary>
    ''' Strips parentheses, then applies GenStrings.StripDouble, and prefers a comma over a space as
    ''' the separator. "XYZ" reads the values in order, while "NE" and "NEZ" take the first value as
    ''' Y (northing) and the second as X, so "(100,200,5)" with "NE" gives (200,100,5). Any other
    ''' order code returns Nothing, which is a zero point.
    ''' </summary>
    Public Function Str2P3D(PntStr As String, Optional PntOrd As String = "XYZ") As Point3d
      Str2P3D = Nothing
      PntStr = PntStr.Trim
      PntStr = PntStr.Replace("(", "")
      PntStr = PntStr.Replace(")", "")
      PntStr = GenStrings.StripDouble(PntStr)
      Dim TmpDel As String = ""
      If PntStr.Contains(",") Then
        TmpDel = ","
      ElseIf PntStr.Contains(" ") Then
        TmpDel = " "
      End If
      If GenStrings.IsValid(TmpDel) Then
        Dim TmpPrt As List(Of String) = New List(Of String)(PntStr.Split(TmpDel, StringSplitOptions.None))
        Dim ValOne As Double = GenStrings.ToDouble(TmpPrt(0))
        Dim ValTwo As Double = GenStrings.ToDouble(TmpPrt(1))
        Dim ValThr As Double = 0
        If TmpPrt.Count = 3 Then ValThr = GenStrings.ToDouble(TmpPrt(2))
        If PntOrd = "XYZ" Then
          Return New Point3d(ValOne, ValTwo, ValThr)
        ElseIf PntOrd = "NE" Then
          Return New Point3d(ValTwo, ValOne, ValThr)
        ElseIf PntOrd = "NEZ" Then
          Return New Point3d(ValTwo, ValOne, ValThr)
        End If
      End If
      Return Nothing
    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Gives a pseudo-angle that grows with the true angle counterclockwise from +X without
    ''' trigonometry. dy/(|dx|+|dy|) lies in -1..1, is shifted by quadrant into 0..4, then
    ''' multiplied by 90. The offset (1,1) gives 45, (-1,1) gives 135, and (0,-1) gives 270. A zero
    ''' offset gives 3600, which equals HullGraham's starting minimum, so a coincident point is
    ''' never picked.
    ''' </summary>
    Private Function HullAngle(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Double
      Dim deltaXabs As Double
      Dim deltaX As Double = (x2 - x1)
      deltaXabs = System.Math.Abs(deltaX)
      Dim deltaYabs As Double
      Dim deltaY As Double = (y2 - y1)
      deltaYabs = System.Math.Abs(deltaY)
      Dim degrees As Double = 0.0R
      If deltaXabs + deltaYabs = 0 Then
        degrees = 40.0R
      Else
        degrees = deltaY / (deltaXabs + deltaYabs)
      End If
      If (deltaX < 0) Then
        degrees = 2.0R - degrees
      ElseIf (deltaY < 0) Then
        degrees = 4.0R + degrees
      End If
      Return (degrees * 90)
    End Function

#End Region

#Region "Structures"

    ''' <summary>
    ''' Holds two points with plan azimuth, plan distance, midpoint and swap helpers; both fields
    ''' are public and can be changed.
    ''' </summary>
    Public Structure Point3dPair
#Region "Methods (4)"

      ' Public Methods (4) 

      Public Function Azimuth2D() As Double
        Return ExtMath.Azimuth(Item1, Item2)
      End Function

      Public Function Distance2D() As Double
        Return ExtMath.Distance(Item1, Item2, False)
      End Function

      Public Function MidPoint() As Point3d
        Return HalfWayTo(Item1, Item2)
      End Function

      Public Function Reversed() As Point3dPair
        Return New Point3dPair(Item2, Item1)
      End Function

#End Region

#Region "Constructors (1)"

      ' Public Constructors (1) 

      Public Sub New(PntOne As Point3d, PntTwo As Point3d)
        Item1 = PntOne
        Item2 = PntTwo
      End Sub

#End Region

#Region "Fields (2)"

      ' Public Fields (2) 

      Public Item1 As Point3d
      Public Item2 As Point3d

#End Region

    End Structure

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Values start at 1, so a default value of 0 matches none of SetElevByGrade's cases and leaves
    ''' the reference elevation unchanged.
    ''' </summary>
    Public Enum GradeMethod As Short
      Degree = 1
      Percent
      Ratio
      Vertical
    End Enum

#End Region

  End Module

End Namespace
