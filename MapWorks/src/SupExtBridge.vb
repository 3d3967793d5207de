' Converts between AutoCAD block objects and the DotNetSupp geometry and image types. It renders a
' block definition to a bitmap, turns a block reference or multiline text into 2D polylines,
' writes a block definition out as its own drawing file, and maps points and extents between
' Point3d and PointX. A block reference is exploded into a flat list, including nested references
' and attribute references. Text entities then go through the vector-font path in the MText
' overload, and every other entity is traced through its points. Methods that open objects through
' ObjectId.GetObject need a transaction already open by the caller.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Public Module SupExtBridge

    ''' <summary>
    ''' Tries three sources in order: graphics extracted from the block, then the stored preview
    ''' icon, then a blank 1x1 bitmap; the caller owns the returned bitmap.
    ''' </summary>
    Public Function ImageCapture(BlkRec As BlockTableRecord, UseWid As Integer, UseHgt As Integer, BakCol As Color) As Bitmap

        Dim BmpObj As Bitmap
        Dim GrpLst As List(Of ObjectExtract.GraphicInfo)

        ' The 1x1 placeholder is what comes back when the block has neither graphics nor a preview
        ' icon; each branch that replaces it disposes it first.
        BmpObj = New Bitmap(1, 1)
        GrpLst = ObjectExtract.ToGraphics(BlkRec)
        If GrpLst.Count > 0 Then
            BmpObj.Dispose()
            BmpObj = ObjectExtract.ToBitmap(GrpLst, UseWid, UseHgt, BakCol)
        ElseIf BlkRec.HasPreviewIcon Then
            BmpObj.Dispose()
            ' The Size constructor stretches the icon to UseWid by UseHgt without keeping its
            ' aspect ratio.
            BmpObj = New Bitmap(BlkRec.PreviewIcon, New Size(UseWid, UseHgt))
        End If

        Return BmpObj

    End Function

    ''' <summary>
    ''' With PrcAtt False, text, multiline text and attribute references are skipped;
    ''' AttributeReference derives from DBText, so attributes take the DBText branch.
    ''' </summary>
    Public Function ToPolylines(BlkRef As BlockReference, Optional PrcAtt As Boolean = True) As List(Of Polyline)
        Dim RetLst As List(Of Polyline)
        Dim LyrTbl As LayerTable
        Dim EntLst As List(Of Entity)
        Dim SymTbl As ObjectId

        RetLst = New List(Of Polyline)
        ' The layer table is opened once, up front, so ByLayer colours can be resolved inside the
        ' loop.
        LyrTbl = BlkRef.Database.LayerTableId.GetObject(OpenMode.ForRead)

        EntLst = BlkRef.ExplodedObjects(True)
        For Each EntObj As Entity In EntLst
            If TypeOf EntObj Is DBText Then
                If PrcAtt Then
                    ' Single-line text becomes a temporary MText so both text kinds share one
                    ' outline path; the temporary is disposed once its polylines are taken.
                    Using MtxTmp As MText = CType(EntObj, DBText).ToMText
                        RetLst.AddRange(ToPolylines(MtxTmp).ToArray)
                    End Using
                End If
            ElseIf TypeOf EntObj Is MText Then
                If PrcAtt Then
                    RetLst.AddRange(ToPolylines(CType(EntObj, MText)).ToArray)
                End If
            Else
                Dim VtxLst As List(Of Point3d)
                Dim PlyObj As Polyline
                VtxLst = EntObj.Points(New PointParms(-1))
                ' Entities giving fewer than two points produce no polyline.
                If VtxLst.Count > 1 Then
                    PlyObj = New Polyline(VtxLst.Count)
                    PlyObj.SetPropertiesFrom(EntObj)
                    ' Colour index 256 is ByLayer; an ACI layer colour is copied onto the polyline
                    ' so it keeps its colour on any layer, while a true-colour layer leaves it
                    ' ByLayer.
                    If PlyObj.ColorIndex = 256 Then
                        ' BY LAYER
                        SymTbl = LyrTbl.Item(PlyObj.Layer)
                        Dim SymRec As LayerTableRecord = SymTbl.GetObject(OpenMode.ForRead)
                        If SymRec.Color.ColorMethod = Autodesk.AutoCAD.Colors.ColorMethod.ByAci Then
                            PlyObj.ColorIndex = SymRec.Color.ColorIndex
                        End If
                    End If
                    For Idx As Integer = 0 To VtxLst.Count - 1
                        ' Z is dropped and every bulge and width is zero, so each segment is
                        ' straight between consecutive returned points.
                        PlyObj.AddVertexAt(Idx, SupExtPoint3d.To2D(VtxLst(Idx)), 0, 0, 0)
                    Next
                    RetLst.Add(PlyObj)
                End If
            End If
        Next

        ' Disposed only after every polyline is built, since the results copy their properties and
        ' points from these entities.
        For Each EntObj As Entity In EntLst
            EntObj.Dispose
        Next

        Return RetLst

    End Function

    ''' <summary>
    ''' With BakFil, the existing file is backed up before being overwritten by a drawing saved in
    ''' the newest DWG format.
    ''' </summary>
    Public Sub WriteToFile(BlkRec As BlockTableRecord, FilNam As String, Optional BakFil As Boolean = False)

        If BakFil Then
            DotNetSupp.GenSystem.BackupFile(FilNam, True)
        End If

        ' Wblock copies the block into a new database that this Using owns and disposes.
        Using ExtDbs As Database = SupExtDatabase.ActDbs.Wblock(BlkRec.ObjectId)
            Using Tran = ExtDbs.TransactionManager.StartTransaction
                If DotNetSupp.GenStrings.IsValid(BlkRec.Comments) Then
                    Dim SumObj As DatabaseSummaryInfoBuilder
                    SumObj = New DatabaseSummaryInfoBuilder(ExtDbs.SummaryInfo)
                    SumObj.Comments = BlkRec.Comments
                    ExtDbs.SummaryInfo = SumObj.ToDatabaseSummaryInfo
                End If
                ' A stored preview icon is preferred; otherwise a 400 by 250 image is rendered on
                ' the editor's background colour.
                If BlkRec.PreviewIcon IsNot Nothing Then
                    ExtDbs.ThumbnailBitmap = BlkRec.PreviewIcon
                Else
                    ExtDbs.ThumbnailBitmap = ObjectExtract.ToBitmap(ObjectExtract.ToGraphics(BlkRec), 400, 250, SupExtEditor.BackColor(SupExtEditor.ActEdt))
                End If
                ' Regeneration, extents update and zoom run before the commit so the saved drawing
                ' opens showing all its content.
                ExtDbs.Regenmode = True
                ExtDbs.UpdateExt(True)
                SupExtDatabase.ZoomExtents(ExtDbs)
                Tran.Commit()
                ExtDbs.SaveAs(FilNam, DwgVersion.Newest)
            End Using
        End Using

        Return

    End Sub

    Public Function ToExtents(WrkExt As Extents3d) As DotNetSupp.GenExtents.Extents
        Return New DotNetSupp.GenExtents.Extents(ToPointX(WrkExt.MinPoint), ToPointX(WrkExt.MaxPoint))
    End Function

    ''' <summary>
    ''' Each fragment carries its own text, height, alignment, location and rotation; each point run
    ''' the vector font builds for it becomes one polyline.
    ''' </summary>
    Public Function ToPolylines(MtxObj As MText) As List(Of Polyline)

        Dim RetLst As List(Of Polyline)
        Dim FrgLst As List(Of SupExtText.TextFragment)

        RetLst = New List(Of Polyline)
        FrgLst = SupExtText.ToFragments(MtxObj)

        For Each FrgObj In FrgLst
            Using VecFnt As New DotNetSupp.GenVectFont
                VecFnt.Align = FrgObj.AliVal
                VecFnt.Height = FrgObj.TxtHgt
                VecFnt.Location = SupExtBridge.ToPointX(FrgObj.LocPnt)
                ' The fragment angle is converted to degrees before it is given to the vector
                ' font.
                VecFnt.Rotation = DotNetSupp.GenDouble.ToDegrees(FrgObj.RotAng)
                VecFnt.BuildSimple(FrgObj.TxtStr)
                Dim RgnLst = VecFnt.Results(DotNetSupp.GenShared.RegionScope.All)
                For Each PtsLst In RgnLst
                    Dim VtxLst As List(Of DotNetSupp.EntitySupport.PointX)
                    ' A run whose last point equals its first is a loop, e.g. a square of 5 points
                    ' with p5 = p1 becomes 4 vertices with Closed set.
                    Dim BgnPnt = DotNetSupp.SupGenPoints.Last(PtsLst)
                    Dim ClsFlg As Boolean = False
                    If BgnPnt.Equals(DotNetSupp.SupGenPoints.First(PtsLst)) Then
                        PtsLst.RemoveAt(PtsLst.Count - 1)
                        ClsFlg = True
                    End If
                    ' VtxLst refers to the same list as PtsLst, so the removal above applies here.
                    VtxLst = PtsLst
                    Dim PlyObj = New Polyline(VtxLst.Count)
                    Dim VtxCnt As Integer = 0
                    For Each VtxPnt In VtxLst
                        PlyObj.AddVertexAt(VtxCnt, New Point2d(VtxPnt.X, VtxPnt.Y), 0, 0, 0)
                        VtxCnt += 1
                    Next
                    PlyObj.Closed = ClsFlg
                    RetLst.Add(PlyObj)
                Next
            End Using
        Next

        Return RetLst

    End Function

    Public Function ToPoint3d(CnvPnt As DotNetSupp.EntitySupport.PointX) As Point3d
        Return New Point3d(CnvPnt.X, CnvPnt.Y, CnvPnt.Z)
    End Function

    Public Function ToPoint3d(CnvVtx As DotNetSupp.EntitySupport.VertexX) As Point3d
        Return New Point3d(CnvVtx.X, CnvVtx.Y, CnvVtx.Z)
    End Function

    ''' <summary>
    ''' As an extension, Point3d values can call ToPointX directly, as ToExtents and the MText
    ''' overload do.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToPointX(CnvPnt As Point3d) As DotNetSupp.EntitySupport.PointX
        Return New DotNetSupp.EntitySupport.PointX(CnvPnt.X, CnvPnt.Y, CnvPnt.Z)
    End Function

    Public Function ToPoint3d(SrcLst As List(Of DotNetSupp.EntitySupport.PointX)) As List(Of Point3d)
        Dim RetLst As List(Of Point3d)
        RetLst = New List(Of Point3d)
        For Each CnvPnt In SrcLst
            RetLst.Add(New Point3d(CnvPnt.X, CnvPnt.Y, CnvPnt.Z))
        Next
        Return RetLst
    End Function

    Public Function ToPointX(SrcLst As List(Of Point3d)) As List(Of DotNetSupp.EntitySupport.PointX)
        Dim RetLst As List(Of DotNetSupp.EntitySupport.PointX)
        RetLst = New List(Of DotNetSupp.EntitySupport.PointX)
        For Each CnvPnt In SrcLst
            RetLst.Add(New DotNetSupp.EntitySupport.PointX(CnvPnt.X, CnvPnt.Y, CnvPnt.Z))
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' Each inner list is converted separately, so order and nesting are kept.
    ''' </summary>
    Public Function ToPoint3d(SrcCol As List(Of List(Of DotNetSupp.EntitySupport.PointX))) As List(Of List(Of Point3d))
        Dim RetLst As List(Of List(Of Point3d))
        RetLst = New List(Of List(Of Point3d))
        For Each OneLst In SrcCol
            RetLst.Add(ToPoint3d(OneLst))
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' The entities a block reference is drawn with, in place: its exploded parts without the
    ''' attribute definitions, then its attribute references. With SubBlk, nested block references are
    ''' exploded as well. Needs an open transaction.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Private Function ExplodedObjects(BlkRef As BlockReference, SubBlk As Boolean) As List(Of Entity)
        Dim EntLst As New List(Of Entity)
        Using ExpCol As New DBObjectCollection
            BlkRef.Explode(ExpCol)
            For Each ExpObj As DBObject In ExpCol
                ' Definitions are dropped because the visible values come from the attribute
                ' references added after the loop.
                If TypeOf ExpObj Is AttributeDefinition Then Continue For
                If SubBlk AndAlso TypeOf ExpObj Is BlockReference Then
                    ' Recursion flattens nesting of any depth; the nested reference itself is not
                    ' added, only its parts.
                    EntLst.AddRange(ExplodedObjects(DirectCast(ExpObj, BlockReference), True))
                Else
                    EntLst.Add(DirectCast(ExpObj, Entity))
                End If
            Next
        End Using
        ' Attribute references are opened for read from the database, not copied by Explode.
        For Each AttOid As ObjectId In BlkRef.AttributeCollection
            EntLst.Add(AttOid.GetObject(OpenMode.ForRead))
        Next
        Return EntLst
    End Function

End Module
