Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Imports DotNetSupp.GenMath

Public Module SupExtViews

    ''' <summary>
    ''' Create ViewTableRecord by centering rectangle in view.
    ''' </summary>
    ''' <param name="VueRec">View record.</param>
    ''' <param name="PntLst">List of 4 points to define view area as a rectangle.</param>
    ''' <remarks>Aspect ratio of rectangle will not change so shape may change.</remarks>
    Sub SetByRectangle(ByRef VueRec As ViewTableRecord, PntLst As List(Of Point3d))

        ' PntLst needs 4 corners in order around the rectangle; 0 and 2 are opposite, so their
        ' midpoint is the center.
        Dim CenPnt As Point3d = HalfWayTo(PntLst(0), PntLst(2))

        VueRec.CenterPoint = SupExtPoint3d.To2D(CenPnt)
        VueRec.Height = Distance(PntLst(0), PntLst(1), False)
        VueRec.Width = Distance(PntLst(0), PntLst(3), False)
        ' Twist lines up the 0-to-3 side, which sets Width, with the view's horizontal.
        VueRec.ViewTwist = -Azimuth2Math(Azimuth(PntLst(0), PntLst(3)))

        VueRec.Target = New Point3d(0, 0, 0)
        VueRec.SetUcsToWorld()

        Dim ViwDcM As Matrix3d = Matrix3d.PlaneToWorld(VueRec.ViewDirection)
        ViwDcM = ViwDcM.PreMultiplyBy(Matrix3d.Displacement(VueRec.Target - Point3d.Origin))
        ViwDcM = ViwDcM.PreMultiplyBy(Matrix3d.Rotation(-VueRec.ViewTwist, VueRec.ViewDirection, VueRec.Target))

        Dim ViwDcI As Matrix3d = ViwDcM.Inverse

        ' CenterPoint is in view coordinates, so the world center is mapped through the inverse of
        ' the view-to-world matrix.
        VueRec.CenterPoint = SupExtPoint3d.To2D(CenPnt.TransformBy(ViwDcI))

    End Sub

End Module
