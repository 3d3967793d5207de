Public Module SupExtExtents2d
    ' Provides processing functions for extent variables of type Extents2d.

#Region "     Routines"


    ''' <summary>
    ''' The result spans both the old bounds and the point, so the extent passed in must already
    ''' hold real geometry or its starting corners stay in the range.
    ''' </summary>
    Public Sub AddPoint(ByRef WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents2d, AddPnt As Autodesk.AutoCAD.Geometry.Point2d)
        ' Adds a point to increase, if necessary, the extents range.

        Dim dblMinX As Double = Math.Min(WrkExt.MinPoint.X, AddPnt.X)
        Dim dblMinY As Double = Math.Min(WrkExt.MinPoint.Y, AddPnt.Y)
        Dim dblMaxX As Double = Math.Max(WrkExt.MaxPoint.X, AddPnt.X)
        Dim dblMaxY As Double = Math.Max(WrkExt.MaxPoint.Y, AddPnt.Y)

        WrkExt = New Autodesk.AutoCAD.DatabaseServices.Extents2d(dblMinX, dblMinY, dblMaxX, dblMaxY)
    End Sub

    ''' <summary>
    ''' Midpoint on each axis, e.g. X from 2 to 10 gives 6.
    ''' </summary>
    Public Function Center(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents2d) As Autodesk.AutoCAD.Geometry.Point2d
        ' Finds center of 2D extents.

        Dim dblCtrY As Double = WrkExt.MinPoint.Y + (WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y) * 0.5
        Dim dblCtrX As Double = WrkExt.MinPoint.X + (WrkExt.MaxPoint.X - WrkExt.MinPoint.X) * 0.5
        Return New Autodesk.AutoCAD.Geometry.Point2d(dblCtrX, dblCtrY)

    End Function

    ''' <summary>
    ''' Corners come in the order lower left, upper left, upper right, lower right, with no closing
    ''' repeat of the first point.
    ''' </summary>
    Public Function Corners(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents2d) As List(Of Autodesk.AutoCAD.Geometry.Point2d)
        ' Returns a list containing the extent corners.

        Dim RtnLst As New List(Of Autodesk.AutoCAD.Geometry.Point2d)

        RtnLst.Add(New Autodesk.AutoCAD.Geometry.Point2d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y))
        RtnLst.Add(New Autodesk.AutoCAD.Geometry.Point2d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y))
        RtnLst.Add(New Autodesk.AutoCAD.Geometry.Point2d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y))
        RtnLst.Add(New Autodesk.AutoCAD.Geometry.Point2d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y))

        Return RtnLst

    End Function

    ''' <summary>
    ''' Bounds are inclusive, so points on an edge count as enclosed. Unlike the 3D version, no
    ''' rounding is applied.
    ''' </summary>
    Public Function Encloses(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents2d, ChkPnt As Autodesk.AutoCAD.Geometry.Point2d) As Boolean
        ' Checks if 2D point enclosed in 2D extent.

        Encloses = False

        If ChkPnt.X >= WrkExt.MinPoint.X Then
            If ChkPnt.X <= WrkExt.MaxPoint.X Then
                If ChkPnt.Y >= WrkExt.MinPoint.Y Then
                    If ChkPnt.Y <= WrkExt.MaxPoint.Y Then
                        Encloses = True
                    End If
                End If
            End If
        End If
    End Function

    Public Function Height(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents2d) As Double
        ' Returns the length in the Y direction of an extent.

        Return (WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y)

    End Function

    Public Function Width(WrkExt As Autodesk.AutoCAD.DatabaseServices.Extents2d) As Double
        ' Returns the length in the X direction of an extent.

        Return (WrkExt.MaxPoint.X - WrkExt.MinPoint.X)

    End Function

#End Region

End Module
