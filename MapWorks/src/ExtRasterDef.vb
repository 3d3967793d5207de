Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp

''' <summary>
''' DotNetSupp extensions for the 
''' Autodesk.AutoCAD.DatabaseServices.RasterImageDef class
''' </summary>
''' <remarks></remarks>
Public Module ExtRasterDef


#Region "Get Functions"
    ''' <summary>
    ''' Return the bitmap associated with the raster image definition object
    ''' </summary>
    ''' <param name="ImgDef">Autodesk.AutoCAD.DatabaseServices.RasterImageDef</param>
    ''' <returns>System.Drawing.Bitmap</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetBitmap(ByVal ImgDef As RasterImageDef) As Bitmap

        'Return the image
        Return LoadByStream(ImgDef.ActiveFileName)

    End Function
#End Region

#Region "Set Functions"
    ''' <summary>
    ''' Attempt to remove the given raster image definition by locating the
    ''' definition name in the raster image dictionary, followed by erasing
    ''' the underlying raster image objects
    ''' </summary>
    ''' <param name="ImgNam">(String) Name of the raster image definition to attempt to remove</param>
    ''' <remarks></remarks>
    Public Sub PurgeByName(ByVal ImgNam As String)

        'Get the object id to the raster image dictionary
        Dim DicObj As ObjectId = RasterImageDef.GetImageDictionary(SupExtDatabase.ActDbs)

        'Open the raster image dictionary for write
        Using DicRst As DBDictionary = DicObj.GetObject(OpenMode.ForWrite)

            'See if the raster image definition name exists
            If DicRst.Contains(ImgNam) = True Then

                'Get the raster image definition reference
                Dim RstOid As ObjectId = DicRst.GetAt(ImgNam)

                'Open the raster image definition object for write
                Dim ImgDef As RasterImageDef = _
                    RstOid.GetObject(OpenMode.ForWrite)

                'Work with the definition
                With ImgDef

                    'Declare the locked state of the referencing images
                    Dim EntLck As Boolean = False

                    'See if any images are currently tied to the definition
                    If .GetEntityCount(EntLck) > 0 Then

                        'Open the model space table record
                        Dim BltRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                        'Iterate through the model space objects
                        For Each ObjId As ObjectId In BltRec

                            'Make sure it has a raster image object
                            If ObjId.ObjectClass.Name = "AcDbRasterImage" Then

                                'Open the raster image object
                                Dim RstImg As RasterImage = ObjId.GetObject(OpenMode.ForRead)

                                'Make sure it references the raster image definition object
                                If RstImg.ImageDefId.Equals(RstOid) Then

                                    'Open the raster image for write
                                    RstImg.UpgradeOpen()

                                    'Remove the raster image object from the model
                                    RstImg.Erase()

                                End If

                            End If

                        Next

                    End If

                    'Unload the image from the editor
                    ImgDef.Unload(False)

                    'Erase the raster image definition object
                    ImgDef.Erase()

                End With

            End If

        End Using

    End Sub
    ''' <summary>
    ''' Update the image associated with the raster image definition object
    ''' </summary>
    ''' <param name="ImgDef">Autodesk.AutoCAD.DatabaseServices.RasterImageDef</param>
    ''' <param name="NewBmp">System.Drawing.Bitmap</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetBitmap(ByVal ImgDef As RasterImageDef, _
                         ByVal NewBmp As Bitmap)

        'Open the raster image definition for write
        ImgDef.UpgradeOpen()

        'Make sure any associated raster images have been closed
        ImgDef.Unload(True)

        'Now save the image file
        SaveByStream(NewBmp, ImgDef.ActiveFileName)

        'Force the reload from disk
        ImgDef.Load()

        'update the underlying source file references
        ImgDef.UpdateEntities()

    End Sub
    ''' <summary>
    ''' Set the raster image definition object to the file name reference
    ''' </summary>
    ''' <param name="ImgDef">Autodesk.AutoCAD.DatabaseServices.RasterImageDef</param>
    ''' <param name="FilNam">System.String</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetBitmap(ByVal ImgDef As RasterImageDef, _
                         ByVal FilNam As String)

        'Open the raster image definition for write
        ImgDef.UpgradeOpen()

        'Make sure any associated raster images have been closed
        ImgDef.Unload(True)

        'Now set the image file
        ImgDef.SourceFileName = FilNam

        'Force the reload from disk
        ImgDef.Load()

        'update the underlying source file references
        ImgDef.UpdateEntities()

    End Sub
#End Region


    ''' <summary>
    ''' Saves the bitmap over FilNam, in the format its extension names, through memory: the
    ''' bitmap may have been loaded from that same file.
    ''' </summary>
    Private Sub SaveByStream(ByVal NewBmp As Bitmap, ByVal FilNam As String)
        Using MemStr As New IO.MemoryStream
            NewBmp.Save(MemStr, GenImage.FormatByExt(IO.Path.GetExtension(FilNam)))
            IO.File.WriteAllBytes(FilNam, MemStr.ToArray)
        End Using
    End Sub

End Module
