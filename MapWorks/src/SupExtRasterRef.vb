Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp

''' <summary>
''' DotNetSupp extensions for the
''' Autodesk.AutoCAD.DatabaseServices.RasterImage class
''' </summary>
''' <remarks></remarks>
Public Module SupExtRasterRef


#Region "Get Functions"
    ''' <summary>
    ''' Return the Autodesk.AutoCAD.Geometry.Point3d collection representing
    ''' the corners of the raster image reference object
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <returns>System.Collections.Generic.List(Of Autodesk.AutoCAD.Geometry.Point3d)</returns>
    ''' <remarks>The collection will enumerate in the order of lower
    ''' left, lower right, upper right, upper left</remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Corners(ByVal ImgRef As RasterImage) _
    As List(Of Point3d)

        ' Corners keeps the vertex order GetVertices returns. PositionUpperLeft reads index 0 as
        ' the lower left and index 1 as the lower right, and FloatGeometry uses the same points as
        ' its crossing polygon, so reordering the result changes both callers.
        Dim PntLst As New List(Of Point3d)

        'Add the corners in order to the result
        Return SupExtPoint3d.ToList3D(ImgRef.GetVertices)

    End Function
    ''' <summary>
    ''' Return the raster image reference object's file path
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <returns>System.String</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ImageFile(ByVal ImgRef As RasterImage) As String

        'Return the file path from the associated raster image definition object
        Return CType(ImgRef.ImageDefId.GetObject(OpenMode.ForRead), RasterImageDef).ActiveFileName

    End Function
    ''' <summary>
    ''' Return the bitmap pixel coordinate (upper left hand corner origin of zero)
    ''' for the given world coordinate point 
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <param name="ChkPnt">Autodesk.AutoCAD.Geometry.Point3d</param>
    ''' <returns>System.Drawing.Point</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function PixelCoord(ByVal ImgRef As RasterImage, _
                               ByVal ChkPnt As Point3d) As Point

        'Return the pixel coordinates
        Dim PntTrn = ChkPnt.TransformBy(ImgRef.PixelToModelTransform.Inverse)
        ' Assigning the Double X and Y to the Integer fields of Point rounds to the nearest pixel
        ' with halves going to even, so 10.5 becomes 10 and 11.5 becomes 12. The Z of the
        ' transformed point is dropped. Nothing clamps the result, so a world point outside the
        ' image gives pixel values below zero or past the image width and height, and SaveRegion
        ' uses them as they are.
        Return New Point(PntTrn.X, PntTrn.Y)

    End Function
    ''' <summary>
    ''' Return a System.Drawing.Point collection of bitmap pixel
    ''' locations for the given world coordinate points
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <param name="PntLst">System.Collections.Generic.List(Of Autodesk.AutoCAD.Geometry.Point3d)</param>
    ''' <returns>System.Collections.Generic.List(Of System.Drawing.Point)</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function PixelCoords(ByVal ImgRef As RasterImage, _
                                ByVal PntLst As List(Of Point3d)) _
    As List(Of Point)

        'Declare the return
        Dim RtnLst As New List(Of Point)

        'Get the transform
        Dim DropTran As Matrix3d = ImgRef.PixelToModelTransform.Inverse

        'Iterate the given point list
        For Each MapPnt As Point3d In PntLst

            'transform the point from world to local coordinates
            Dim BmpPnt As Point3d = MapPnt.TransformBy(DropTran)

            'Add the result
            RtnLst.Add(New Point(BmpPnt.X, BmpPnt.Y))

        Next MapPnt

        'Pass it back
        Return RtnLst

    End Function
#End Region

#Region "Set Functions"
    ''' <summary>
    ''' Force the raster image object to the top of the draw order relative
    ''' to any objects located within the image
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub FloatGeometry(ByVal ImgRef As RasterImage)

        'Declare the objects to move to the top
        Dim AftLst As New List(Of ObjectId)

        'Get the draworder table
        Dim DrwTbl As DrawOrderTable = _
            CType(ImgRef.BlockId.GetObject(OpenMode.ForRead), BlockTableRecord). _
            DrawOrderTableId.GetObject(OpenMode.ForWrite)

        'Pick up the rasterimage boundary
        Dim BndPts As List(Of Point3d) = ImgRef.Corners

        'Declare the filter
        Dim FilLst As New List(Of TypedValue)
        ' Group code 0 is the entity type and the wildcard matches every type, so the filter lets
        ' any entity through and only the crossing polygon limits the selection.
        FilLst.Add(New TypedValue(0, "*"))
        ' The image's own id is skipped below, so every other entity crossing its outline is moved
        ' above it while the image keeps its place. When the selection does not return OK the list
        ' stays empty and MoveToTop still receives an empty collection.
        Dim EntFil As New SelectionFilter(FilLst.ToArray)

        'Get all entities crossing the raster image
        Dim CrpRes As PromptSelectionResult = _
            SupExtEditor.ActEdt.SelectCrossingPolygon(BndPts.ToCollection, EntFil)

        'Make sure we got something...
        If CrpRes.Status = PromptStatus.OK Then

            'Iterate the objects in the selection
            For Each ChkOid As ObjectId In CrpRes.Value.GetObjectIds

                'Make sure the object is not the raster image
                If ChkOid.Equals(ImgRef.ObjectId) = False Then

                    'Should this object be added to the set?
                    SupExtObjectId.CheckAdd(AftLst, ChkOid)

                End If

            Next ChkOid

        End If

        'Pass those id's to the draw order table requesting
        'they be moved to the top
        DrwTbl.MoveToTop(AftLst.ToCollection)

    End Sub
    ''' <summary>
    ''' Move the raster image reference object by the vector from its
    ''' lower right corner to its lower left corner
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub PositionUpperLeft(ByVal ImgRef As RasterImage)

        'Pick up the image corners
        Dim CrnLst As List(Of Point3d) = ImgRef.Corners

        'Get the displacement vector between the corners
        Dim MovVec As Vector3d = CrnLst(1).GetVectorTo(CrnLst(0))

        'Move the image
        ImgRef.TransformBy(Matrix3d.Displacement(MovVec))

    End Sub
    ''' <summary>
    ''' Save the raster image region based upon the given extents
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <param name="BoxExt">Autodesk.AutoCAD.DatabaseServices.Extents3d</param>
    ''' <param name="FilNam">System.String (Output file name)</param>
    ''' <param name="CrpImg">System.Boolean (Output only the given region)</param>
    ''' <remarks>Set CrpImg to True to output only the given region, other
    ''' wise, set as False to retain the original sizing while filling the
    ''' region that falls outside of the given extents.</remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SaveRegion(ByVal ImgRef As RasterImage, _
                          ByVal BoxExt As Extents3d, _
                          ByVal FilNam As String, _
                          Optional ByVal CrpImg As Boolean = False)

        'Get the upper left corner and lower right corner in pixel coordinates of
        'the given extents
        Dim UprLef As Point = ImgRef.PixelCoord(BoxExt.MinPoint)
        ' With the pixel origin at the upper left, pixel Y grows downward. The extents' MinPoint
        ' therefore lands at the smaller pixel X but the larger pixel Y, and MaxPoint at the
        ' larger X and smaller Y. The cropped rectangle is built on that: MinPoint at (100, 400)
        ' and MaxPoint at (300, 150) give X 100, Y 150, width 200 and height 250.
        Dim LowRig As Point = ImgRef.PixelCoord(BoxExt.MaxPoint)

        'Pick up a new bitmap to work with from the image file path
        Using NewBmp As New Bitmap(ImgRef.ImageFile)

            'Should this image be cropped, or retain the original sizing?
            If CrpImg = True Then

                'We only want to preserve the given region
                Dim SavReg As New Rectangle(UprLef.X, LowRig.Y, _
                                            LowRig.X - UprLef.X, _
                                            UprLef.Y - LowRig.Y)

                'Use the .Net framework to clone a new bitmap based
                'upon the pixel format of the original
                Using CrpBmp As Bitmap = NewBmp.Clone(SavReg, NewBmp.PixelFormat)

                    'Save the new bitmap
                    CrpBmp.Save(FilNam, FormatByExt(IO.Path.GetExtension(FilNam)))

                End Using

            Else

                'In this scenario we're going to fill white
                'the pixels outside of the given region to maintain
                'the original image sizing characteristics
                Dim SavReg As New Rectangle(UprLef.X, LowRig.Y, _
                                            LowRig.X - UprLef.X, _
                                            UprLef.Y - LowRig.Y)

                'Create a new bitmap with the original size of the image
                Using NewCrp As New Bitmap(ImgRef.ImageWidth, ImgRef.ImageHeight)

                    'Create a new graphics object from the new bitmap
                    Using NewGrf As Graphics = Graphics.FromImage(NewCrp)

                        'Fill the whole thing white
                        NewGrf.Clear(Color.White)

                        'Now draw the original image into the region specified only
                        NewGrf.DrawImage(NewBmp, SavReg, SavReg, GraphicsUnit.Pixel)

                    End Using

                    'Save the image
                    NewCrp.Save(FilNam, FormatByExt(IO.Path.GetExtension(FilNam)))

                End Using

            End If

        End Using

    End Sub
    ''' <summary>
    ''' Save the given region of pixels to the new file name given by the
    ''' boundary points in world coordinates
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <param name="BndPts">System.Collections.Generic.List(Of Autodesk.AutoCAD.Geometry.Point3d)</param>
    ''' <param name="FilNam">System.String (Output file name)</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SaveRegion(ByVal ImgRef As RasterImage, _
                          ByVal BndPts As List(Of Point3d), _
                          ByVal FilNam As String)

        'Declare the points in bmp coordinates
        Dim BmpPts As New List(Of Point)

        'Now convert those points to bitmap coordinates
        For Each MapPnt As Point3d In BndPts

            'Add the converted point
            BmpPts.Add(ImgRef.PixelCoord(MapPnt))

        Next MapPnt

        'Setup the graphics path for the clipping area
        Using GrfPth As New Drawing2D.GraphicsPath

        'Add the polygon from the given boundary points
        GrfPth.AddPolygon(BmpPts.ToArray)

        'Open a new bitmap with the source image file
        Using BmpObj As New Bitmap(ImgRef.ImageFile)

            'Create an empty bitmap
            Using NewBmp As New Bitmap(ImgRef.ImageWidth, ImgRef.ImageHeight)

                'Create a graphics context from the bitmap
                Using BmpGrf As Graphics = Graphics.FromImage(NewBmp)

                    'Clear the graphics to start
                    BmpGrf.Clear(Color.White)

                    'Set the clipping from the graphics path
                    BmpGrf.SetClip(GrfPth)

                    'Now draw the original bmp onto the clipping path
                    BmpGrf.DrawImage(BmpObj, 0, 0)

                End Using

                'Save the image to the given file name
                NewBmp.Save(FilNam, FormatByExt(IO.Path.GetExtension(FilNam)))

            End Using

        End Using

        End Using

    End Sub
    ''' <summary>
    ''' Returns the world coordinate location for the given bitmap pixel location
    ''' (upper left hand origin of zero default)
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <param name="ChkPnt">System.Drawing.Point</param>
    ''' <returns>Autodesk.AutoCAD.Geometry.Point3d</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function WorldCoord(ByVal ImgRef As RasterImage, _
                               ByVal ChkPnt As Point) As Point3d

        'Convert the given point to a point3d
        Dim BmpPnt As New Point3d(ChkPnt.X, ChkPnt.Y, 0)

        'Return the transformed point
        Return BmpPnt.TransformBy(ImgRef.PixelToModelTransform)

    End Function
    ''' <summary>
    ''' Returns the world coordinate locations for the given bitmap pixel locations
    ''' (upper left hand origin of zero is default)
    ''' </summary>
    ''' <param name="ImgRef">Autodesk.AutoCAD.DatabaseServices.RasterImage</param>
    ''' <param name="PntLst">System.Collections.Generic.List(Of System.Drawing.Point)</param>
    ''' <returns>System.Collections.Generic.List(Of Autodesk.AutoCAD.Geometry.Point3d)</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function WorldCoords(ByVal ImgRef As RasterImage, _
                                ByVal PntLst As List(Of Point)) _
    As List(Of Point3d)

        'Declare the return
        Dim RtnLst As New List(Of Point3d)

        'Get the local to world transform matrix
        Dim WrlMx As Matrix3d = ImgRef.PixelToModelTransform

        'Iterate the given point list
        For Each BmpPnt As Point In PntLst

            'Convert the point to a point 3d object
            Dim BmpPt3 As New Point3d(BmpPnt.X, BmpPnt.Y, 0)

            'Add the world coordinate value
            RtnLst.Add(BmpPt3.TransformBy(WrlMx))

        Next BmpPnt

        'Return the result
        Return RtnLst

    End Function
#End Region

End Module
