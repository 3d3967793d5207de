' Shared helpers for the mapping commands. Wrapping helpers turn point paths, or the short-edged
' triangles of a TIN built from points, into outline polygons by a Clipper2 union on integer
' coordinates. Drawing helpers create dimension styles, draw a grouped tile outline and label, and
' draw every feature of a data set onto layers, reprojecting to the drawing's coordinate system.
' Prompt helpers read a direction or a slope from the user, and JSON and world-file helpers
' flatten JSON into path/value pairs and read, build and write six-value world-file data.
' GetJsonList resets the module-level pair list that the recursive AddRecord fills, and
' MapDimStyle and DrawMapTile add objects through a transaction the caller must already have open.
Imports System.Math
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp.GenConvert
Imports DotNetSupp.GenDateTime
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenFile
Imports DotNetSupp.GenFormat
Imports DotNetSupp.GenInteger
Imports DotNetSupp.GenMath
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem

''' <summary>
''' The module's members are shared across the program; the only module state is the JSON pair list
''' below.
''' </summary>
Module ComSupport
    ''' <summary>
    ''' These four names are the only ones MapDimStyle recognises; any other style name makes it
    ''' return ObjectId.Null without touching the table.
    ''' </summary>
    Public Const DimDblArr As String = "MapDblArr"
    Public Const DimSlpSty As String = "MapSlpLab"
    Public Const DimFigSty As String = "MapFigDis"
    Public Const DimPerSty As String = "MapPerOfs"
    '
    Dim DatLst As List(Of DotNetSupp.GenStrings.StringPair) = New List(Of DotNetSupp.GenStrings.StringPair)
    '
    Public Function WrapPaths(PntCol As List(Of List(Of Point3d))) As List(Of List(Of Point3d))
        '
        '  Purpose: To wrap the point list consisting of multiple line segments
        '
        Dim WrpCol As New List(Of List(Of Point3d))
        '
        Dim PntExt As New Extents3d
        '
        For Each PntLst As List(Of Point3d) In PntCol
            ' The extents of every input list are merged so that all paths share one shift origin,
            ' the combined minimum corner, and come back into the same frame after the union.
            PntExt.AddExtents(SupExtPoint3d.Extents(PntLst))
        Next
        ' The same factor divides the Clipper output back into drawing units below, so both uses
        ' must change together.
        Dim Factor As Double = 10000.0
        '
        Dim PthCln As New Clipper2Lib.Clipper64
        '
        For Each PntLst As List(Of Point3d) In PntCol
            ' Each input list becomes one flat X,Y,X,Y... sequence that MakePath pairs into
            ' Point64 vertices; Z is not carried into the integer path.
            Dim IntLst As New List(Of Long)
            For Each TemPnt As Point3d In PntLst
                ' Coordinates are shifted to the combined minimum corner and scaled to 0.0001-unit
                ' integers. For example, X 500123.45678 with minimum 500000 becomes 1234568 and
                ' comes back as 500123.4568. Offsets are held as 64-bit integers.
                IntLst.Add(CLng((TemPnt.X - PntExt.MinPoint.X) * Factor))
                IntLst.Add(CLng((TemPnt.Y - PntExt.MinPoint.Y) * Factor))
            Next
            ' Every list is added as a subject with no clip paths, so the union only merges the
            ' subjects with one another.
            PthCln.AddSubject(Clipper2Lib.Clipper.MakePath(IntLst.ToArray))
        Next
        '
        '  Process the points ...
        '
        Dim WrpPth As New Clipper2Lib.Paths64
        ' A NonZero union merges all overlapping subjects into their outer outline; the result can
        ' hold several separate rings as well as hole rings where the subjects enclose an
        ' uncovered area.
        PthCln.Execute(Clipper2Lib.ClipType.Union, Clipper2Lib.FillRule.NonZero, WrpPth)
        '
        If WrpPth.Count > 0 Then
            For Each Pths As List(Of Clipper2Lib.Point64) In WrpPth
                Dim TemLst As New List(Of Point3d)
                For Inx As Integer = 0 To Pths.Count - 1
                    ' The reverse mapping divides by the factor and adds the minimum corner back,
                    ' so each vertex returns to within 0.0001 of its input position.
                    Dim PntY As Double = (Pths(Inx).Y / Factor) + PntExt.MinPoint.Y
                    Dim PntX As Double = (Pths(Inx).X / Factor) + PntExt.MinPoint.X
                    ' The output is flat: every vertex gets Z = 0 whatever elevation the inputs
                    ' had.
                    TemLst.Add(New Point3d(PntX, PntY, 0))
                Next
                ' Each Clipper result path becomes one list; Clipper paths are implicitly closed,
                ' so the first vertex is not repeated at the end.
                WrpCol.Add(TemLst)
            Next
        End If
        '
        '  All done
        '
        PthCln = Nothing
        '
        Return WrpCol
    End Function
    Public Function WrapPoints(PntLst As List(Of Point3d), EdgMax As Double) As List(Of List(Of Point3d))
        '
        '  Comments: This method wraps the triangles of a TIN surface built
        '            from the supplied input points.
        '
        Dim TriLst As List(Of Triangle)
        ' The result stays empty when there are fewer than three points or when the surface
        ' produces no triangles.
        Dim WrpPth As New List(Of List(Of Point3d))
        '
        If PntLst.Count > 2 Then
            '
            '  Build the surface...
            '
            Dim CurTin As New TinSurface With {
                    .Name = DateTimeKey(), 'change to avoid overwriting surfaces
                    .Points = PntLst
                }
            ' The TIN is built only to obtain its triangles; its name comes from DateTimeKey so
            ' each call gets a separate name.
            CurTin.Build(False)
            '
            '  Process the triangles ...
            '
            TriLst = CurTin.Triangles(0)
            ' Only the first triangle collection of the surface is wrapped.
            If TriLst.Count > 0 Then
                ' EdgMax passes straight through; WrapTriangles drops every triangle whose longest
                ' side exceeds it before the union.
                WrpPth = WrapTriangles(TriLst, EdgMax)
            End If
        End If
        '
        Return WrpPth
    End Function
    ''' <summary>
    ''' Returns the union outline of the accepted triangles. Dropping long-edged triangles lets the
    ''' outline follow concave edges and open holes. For example, with EdgMax 50 a triangle with
    ''' sides 30, 40 and 60 is left out and its area becomes a notch or a hole in the outline.
    ''' </summary>
    Public Function WrapTriangles(TriLst As List(Of Triangle), EdgMax As Double) As List(Of List(Of Point3d))
        '
        '  Comments: This method extracts and then wraps all of the
        '            triangles passing the edge length threshold.
        '
        '            Return the wrapping
        '
        Dim WrpPth As New List(Of List(Of Point3d))
        '
        If TriLst.Count > 0 Then
            '
            '  Start the timing
            '
            Dim StrTim As DateTime = Now
            '
            Dim Factor As Double = 10000.0
            '
            Dim PthCln As New Clipper2Lib.Clipper64
            '
            '  Create the extents
            '
            Dim ModExt As Extents3d = TriangleList.Extents(TriLst)
            '
            '  Start the processing
            '
            If AppSupport.AppCmdEch Then
                ' Progress is echoed only when command echo is on; DoEvents lets the editor
                ' repaint before the triangle loop runs.
                EchoString(ActEdt, "DS> Evaluating Triangles ... ", False)
                DoEvents()
            End If
            '
            '  Process the triangles ...
            '
            For Each TriHlp As Triangle In TriLst
                '
                '  Check the maximum side threshold ...
                '
                If TriHlp.MaxSide <= EdgMax Then
                    ' Each accepted triangle becomes one three-vertex subject path, shifted from
                    ' the minimum corner of the extents of the whole triangle list.
                    Dim IntLst As New List(Of Long)
                    ' Same 0.0001-unit quantisation as WrapPaths, measured from the triangle list
                    ' extents, held as 64-bit integers.
                    IntLst.Add(CLng((TriHlp.PointA.X - ModExt.MinPoint.X) * Factor))
                    IntLst.Add(CLng((TriHlp.PointA.Y - ModExt.MinPoint.Y) * Factor))
                    IntLst.Add(CLng((TriHlp.PointB.X - ModExt.MinPoint.X) * Factor))
                    IntLst.Add(CLng((TriHlp.PointB.Y - ModExt.MinPoint.Y) * Factor))
                    IntLst.Add(CLng((TriHlp.PointC.X - ModExt.MinPoint.X) * Factor))
                    IntLst.Add(CLng((TriHlp.PointC.Y - ModExt.MinPoint.Y) * Factor))
                    PthCln.AddSubject(Clipper2Lib.Clipper.MakePath(IntLst.ToArray))
                End If
            Next
            '
            Dim WrpPth1 As New Clipper2Lib.Paths64
            ' If no triangle passes the threshold there are no subjects, the union returns no
            ' paths and the method returns an empty list.
            PthCln.Execute(Clipper2Lib.ClipType.Union, Clipper2Lib.FillRule.NonZero, WrpPth1)
            '
            If WrpPth1.Count > 0 Then
                For Each Pths As List(Of Clipper2Lib.Point64) In WrpPth1
                    Dim TemLst As New List(Of Point3d)
                    For Inx As Integer = 0 To Pths.Count - 1
                        ' The output is mapped back with the same factor and minimum corner, and Z
                        ' is set to 0.
                        Dim PntY As Double = (Pths(Inx).Y / Factor) + ModExt.MinPoint.Y
                        Dim PntX As Double = (Pths(Inx).X / Factor) + ModExt.MinPoint.X
                        TemLst.Add(New Point3d(PntX, PntY, 0))
                    Next
                    WrpPth.Add(TemLst)
                Next
            End If
            '
            '  Elapsed time ...
            '
            If AppSupport.AppCmdEch Then
                ' The second echo repeats the first message with the elapsed seconds, formatted
                ' with four decimals.
                EchoString(ActEdt, "DS> Evaluating Triangles ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                DoEvents()
            End If
            '
            PthCln = Nothing
        End If
        '
        '  Add the output polylines
        '
        Return WrpPth
    End Function
    ''' <summary>
    ''' Returns the id of the named style, creating it in the active database when missing. The
    ''' caller's open transaction (ActTrn) must be active, because the new record is registered with
    ''' it. DIMSCALE is read from the current setting and stored only when a style is first created;
    ''' an existing style is returned unchanged.
    ''' </summary>
    Public Function MapDimStyle(StyNam As String) As ObjectId
        '
        '  Purpose: To create a dimension style if it does not exist
        '
        Dim Oid As ObjectId = ObjectId.Null
        '
        Dim Dissca As Double = CDbl(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("DIMSCALE"))
        '
        Dim DimTbl As DimStyleTable
        With ActDbs()
            Dim DimOid As ObjectId = .DimStyleTableId
            ' The table is opened for read and upgraded to write only when a record has to be
            ' added.
            DimTbl = DimOid.GetObject(OpenMode.ForRead)
        End With
        '
        Dim RecNam As String = StyNam
        Select Case RecNam
            ' Style settings: Dimcen 0 gives no centre mark, Dimdec 1 one decimal place,
            ' Dimse1/Dimse2 suppress both extension lines, Dimtmove 2 moves text without a leader,
            ' and Dimtih/Dimtoh False align text with the dimension line.
            Case DimDblArr
                If Not DimTbl.Has(StyNam) Then
                    ' The Using block disposes the new record object only after it has been added
                    ' to the table and registered with the transaction; its ObjectId is taken
                    ' before that.
                    Using DimRec As New DimStyleTableRecord
                        DimRec.Name = StyNam
                        DimRec.Dimcen = 0
                        DimRec.Dimdec = 1
                        DimRec.Dimse1 = True
                        DimRec.Dimse2 = True
                        DimRec.Dimtmove = 2
                        DimRec.Dimtih = False
                        DimRec.Dimtoh = False
                        DimRec.Dimscale = Dissca
                        DimTbl.UpgradeOpen()
                        DimTbl.Add(DimRec)
                        ActTrn.AddNewlyCreatedDBObject(DimRec, True)
                        Oid = DimRec.ObjectId
                    End Using
                Else
                    Oid = DimTbl(StyNam)
                End If
            ' This style also sets Dimasz 0 (no arrowheads), suppresses both dimension lines with
            ' Dimsd1/Dimsd2, and puts text above the line with Dimtad 1.
            Case DimFigSty
                If Not DimTbl.Has(StyNam) Then
                    Using DimRec As New DimStyleTableRecord
                        DimRec.Name = StyNam
                        '
                        DimRec.Dimasz = 0
                        DimRec.Dimcen = 0
                        DimRec.Dimdec = 1
                        DimRec.Dimsd1 = True
                        DimRec.Dimsd2 = True
                        DimRec.Dimse1 = True
                        DimRec.Dimse2 = True
                        DimRec.Dimtad = 1
                        DimRec.Dimtmove = 2
                        DimRec.Dimtih = False
                        DimRec.Dimtoh = False
                        DimRec.Dimscale = Dissca
                        DimTbl.UpgradeOpen()
                        DimTbl.Add(DimRec)
                        ActTrn.AddNewlyCreatedDBObject(DimRec, True)
                        Oid = DimRec.ObjectId
                    End Using
                Else
                    Oid = DimTbl(StyNam)
                End If
            ' These settings are the same as those of the first style; only the name differs.
            Case DimPerSty
                If Not DimTbl.Has(StyNam) Then
                    Using DimRec As New DimStyleTableRecord
                        DimRec.Name = StyNam
                        DimRec.Dimcen = 0
                        DimRec.Dimdec = 1
                        DimRec.Dimse1 = True
                        DimRec.Dimse2 = True
                        DimRec.Dimtmove = 2
                        DimRec.Dimtih = False
                        DimRec.Dimtoh = False
                        DimRec.Dimscale = Dissca
                        DimTbl.UpgradeOpen()
                        DimTbl.Add(DimRec)
                        ActTrn.AddNewlyCreatedDBObject(DimRec, True)
                        Oid = DimRec.ObjectId
                    End Using
                Else
                    Oid = DimTbl(StyNam)
                End If
            ' Like the third style but without Dimtad, and Dimdec is left at the record's default.
            Case DimSlpSty
                If Not DimTbl.Has(StyNam) Then
                    Using DimRec As New DimStyleTableRecord
                        DimRec.Name = StyNam
                        DimRec.Dimasz = 0
                        DimRec.Dimcen = 0
                        DimRec.Dimsd1 = True
                        DimRec.Dimsd2 = True
                        DimRec.Dimse1 = True
                        DimRec.Dimse2 = True
                        DimRec.Dimtmove = 2
                        DimRec.Dimscale = Dissca
                        DimRec.Dimtih = False
                        DimRec.Dimtoh = False
                        DimTbl.UpgradeOpen()
                        DimTbl.Add(DimRec)
                        ActTrn.AddNewlyCreatedDBObject(DimRec, True)
                        Oid = DimRec.ObjectId
                    End Using
                Else
                    Oid = DimTbl(StyNam)
                End If
        End Select
        '
        Return Oid
    End Function
    ''' <summary>
    ''' Draws a closed box polyline from the extents plus a centred MText label, groups the two, and
    ''' returns their ids in the order polyline, label. It uses the top transaction, so the caller
    ''' must already have one started.
    ''' </summary>
    Public Function DrawMapTile(BoxExt As Extents3d, BoxSys As String, ConStr As String, Optional PlnWid As Double = 0) As List(Of ObjectId)
        Dim BoxOid As ObjectId
        Dim TxtOid As ObjectId
        Dim DesSys As String
        Dim BoxLst As New List(Of ObjectId)
        Dim PntLst As List(Of Point3d)
        '
        '  Check the 'DwgCod' and 'BoxSys' configuration codes to see
        '  if they are defined and different. Change to the correct coordinate
        '  system if necessary ...
        '
        DesSys = Project.DwgCodeGet()
        ' TopTransaction is the outer transaction started by the caller; all new objects are
        ' registered with it.
        Dim RegTrn As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim BtrMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
        ' The corner points come from the untransformed extents; the loop below reads the first
        ' four of them.
        PntLst = Points2D(BoxExt, False)
        ' Reprojection happens only when both codes are valid and differ ignoring case; the
        ' extents and the corners are both transformed so that the box and the label centre stay
        ' consistent.
        If GenStrings.IsValid(DesSys) And GenStrings.IsValid(BoxSys) Then
            If Not DesSys.ToUpper.Equals(BoxSys.ToUpper) Then
                BoxExt = Project.TransformExtents(BoxSys, DesSys, BoxExt)
                PntLst = Project.TransformPoints(BoxSys, DesSys, PntLst)
            End If
        End If
        '
        '  Create the block polyline and the corresponding label ...
        '
        Dim BoxPly As New Polyline(4)
        BoxPly.SetDatabaseDefaults()
        For Inx As Integer = 0 To 3
            ' Inserting each vertex at index 0 puts the polyline vertices in reverse order from
            ' PntLst.
            BoxPly.AddVertexAt(0, SupExtPoint3d.To2D(PntLst(Inx)), 0, 0, 0)
        Next
        ' The box sits at the top Z and extrudes downward by the Z range; for example, MinZ 10 and
        ' MaxZ 25 give elevation 25 and thickness -15.
        BoxPly.Elevation = BoxExt.MaxPoint.Z
        BoxPly.Thickness = -(BoxExt.MaxPoint.Z - BoxExt.MinPoint.Z)
        BoxPly.ConstantWidth = PlnWid
        BoxPly.Closed = True
        BtrMod.AppendEntity(BoxPly)
        RegTrn.AddNewlyCreatedDBObject(BoxPly, True)
        BoxOid = BoxPly.ObjectId
        BoxLst.Add(BoxOid)
        '
        '  ... Block Label. Make sure that the block label is the first class
        '      member ...
        '
        Dim BoxTxt As New MText
        BoxTxt.SetDatabaseDefaults()
        BoxTxt.Attachment = AttachmentPoint.MiddleCenter
        BoxTxt.Location = SupExtExtents3d.Center(BoxExt)
        ' CR/LF pairs in the label become MText paragraph breaks (\P), so a multi-line string
        ' stays multi-line.
        BoxTxt.Contents = ConStr.Replace(vbCrLf, "\P")
        BtrMod.AppendEntity(BoxTxt)
        RegTrn.AddNewlyCreatedDBObject(BoxTxt, True)
        '
        '  Change the height maximize the size ...
        '
        Dim SclFac As Double = ((BoxExt.MaxPoint.X - BoxExt.MinPoint.X) / BoxTxt.ActualWidth) * 0.75
        ' Scaling about the Location point keeps the MiddleCenter-attached label centred in the
        ' box.
        BoxTxt.TransformBy(Matrix3d.Scaling(SclFac, BoxTxt.Location))
        TxtOid = BoxTxt.ObjectId
        BoxLst.Add(TxtOid)
        '
        '  Group the polyline and the corresponding block label together
        '
        Dim GroDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite)
        Using BoxGro As New Group
            GroDic.SetAt(DateTimeKey(), BoxGro)
            RegTrn.AddNewlyCreatedDBObject(BoxGro, True)
            BoxGro.Append(SupExtObjectId.ToCollection(BoxLst))
            BoxGro.SetAnonymous()
        End Using
        '
        Return BoxLst
    End Function
    ''' <summary>
    ''' Reads all coordinates from the "_ALLPTS_" table and the layer definitions from "_ALLPRJ_".
    ''' For each selected definition it draws the rows of the feature table named by TblNam on that
    ''' layer, optionally attaches attribute data, reprojects them from the layer's EPSG code, and
    ''' accumulates extents for the final zoom. Everything is drawn in one transaction that is
    ''' committed at the end.
    ''' </summary>
    Public Sub DrawDataSet(DatSet As DataSet, LayLst As List(Of String), ImpExt As Boolean, Optional ZomExt As Boolean = True)
        '
        '  Purpose: To draw the entities defined in the dataset. The entities
        '           must have an assigned geometry type. Then an object will be
        '           added to the drawing. The feature definitions include a
        '           'ShpTyp' attribute of type String to indicate the geometry
        '           type (i.e. 'Point', 'Polyline', or 'Polygon')
        '
        '     Tip: All of the feature variables that begin with underscore '_'
        '          relate the data set variables to actual data from the
        '          geographic data base, and thus should be 'excluded'.
        '
        Dim LayOid As ObjectId
        Dim EntExt As Extents3d
        Dim SrcSys As String
        Dim PntLst As List(Of Point3d)
        Dim StrTim As DateTime = Now
        Dim PltExt As Extents3d
        Dim FeaTbl As DataTable
        Dim ObjCol As List(Of ObjectId)
        '
        '  Start the timing ...
        '
        EchoString(ActEdt, "DS> Drawing Geometry ... ", False)
        DoEvents()
        '
        '  Initialize ...
        '
        PltExt = New Extents3d
        '
        '  Some parameters ...
        '
        Dim PointDt As DataTable = DatSet.Tables("_ALLPTS_")
        '
        PntLst = New List(Of Point3d)
        ' A dummy point at index 0 makes the coordinate indexes 1-based: the first "_ALLPTS_" row
        ' becomes PntLst(1), which is what the _CRDBEG_/_CRDEND_ values index into.
        PntLst.Add(New Point3d)
        For Each PntRow As DataRow In PointDt.Rows
            ' X, Y and Z are taken from the row as stored; a null in any of them cannot convert to
            ' a Double.
            Dim PntLoc As New Point3d(PntRow.Item("X"), PntRow.Item("Y"), PntRow.Item("Z"))
            PntLst.Add(PntLoc)
        Next
        '
        '  Additional attributes from MapWorks table
        '
        FeaTbl = DatSet.Tables("_ALLPRJ_")
        '
        '  Draw the entities stored in the data set.
        '
        Dim DwgDbs As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        '
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            '
            '  Create the point group
            '
            Dim BlkRec As BlockTableRecord = ModelSpace(DwgDbs, OpenMode.ForWrite)
            '
            Dim ObjCrd As String = Project.DwgCodeGet()
            '
            For Each DefRow As DataRow In FeaTbl.Rows
                '
                '  Reset all of the values ...
                '
                EntExt = New Extents3d
                ' TblNam names the drawing layer, the feature table in the data set and the entity
                ' data definition.
                Dim LayNam As String = DefRow.Item("TblNam")
                '
                '  If we have 'selected' layers, bypass those with unchecked
                '
                Dim AddLay As Boolean = True
                ' An empty layer list means every definition row is drawn; otherwise only names in
                ' the list are drawn.
                If LayLst.Count > 0 Then
                    AddLay = LayLst.Contains(LayNam)
                End If
                If AddLay Then
                    '
                    '  Get or create the Layer ...
                    '
                    SrcSys = Project.FindAliasFromEpsg(DefRow.Item("EpsCod"))
                    ' ObjCol collects this layer's new objects so that they can be reprojected
                    ' together after the shape loop.
                    ObjCol = New List(Of ObjectId)
                    LayOid = LayerAdd(DwgDbs, LayNam, -1)
                    '
                    '  We now have layers. Put the entity into the model
                    '  'Layer'.
                    '
                    Dim FeaDtb As DataTable = DatSet.Tables(LayNam)
                    ' Only "Point", "Polyline" and "Polygon" draw anything; any other type leaves
                    ' ObjCol and EntExt empty.
                    Select Case CStr(DefRow.Item("ShpTyp"))
                        Case "Point"
                            Dim FeaLst As New List(Of String)({"AcDbPoint"})
                            ' A data definition is set up per layer, with one field per feature
                            ' column except those EncasedIn treats as wrapped in "_", such as
                            ' _CRDBEG_.
                            Dim DatDefNam As String = EntityData.SetDataInit(LayNam, FeaLst)
                            For Each TypCol As DataColumn In FeaDtb.Columns
                                If Not EncasedIn(TypCol.ColumnName, "_") Then
                                    EntityData.FieldAdd(DatDefNam, TypCol.ColumnName, TypCol.DataType.Name, TypCol.Caption, Nothing)
                                End If
                            Next
                            For Each FeaRow As DataRow In FeaDtb.Rows
                                ' A point feature uses only _CRDBEG_ as its single coordinate
                                ' index.
                                Dim BegInx As Integer = FeaRow.Item("_CRDBEG_")
                                Dim CrdPnt As Point3d = PntLst(BegInx)
                                Dim EntOid As ObjectId = SupExtBlockRec.AddPoint(BlkRec, CrdPnt)
                                Dim DbPntO As DBPoint = EntOid.GetObject(OpenMode.ForWrite)
                                DbPntO.LayerId = LayOid

                                If ImpExt = True Then   'If Properties flag = True then
                                    Dim DatDic As New Dictionary(Of String, String)
                                    For Each TypCol As DataColumn In FeaDtb.Columns
                                        If Not EncasedIn(TypCol.ColumnName, "_") Then 'no underscored columns and data is not null
                                            ' For points, null column values are left out of the
                                            ' data dictionary entirely.
                                            If Not (IsDBNull(FeaRow.Item(TypCol.ColumnName))) Then
                                                DatDic.Add(TypCol.ColumnName, FeaRow.Item(TypCol.ColumnName).ToString)
                                            End If
                                        End If
                                    Next
                                    'Set Data
                                    EntityData.Initialize(DbPntO.ObjectId, DatDefNam)
                                    EntityData.SetDataDict(DbPntO.ObjectId, DatDefNam, DatDic)
                                End If

                                ' Extents are gathered in the source coordinate system and
                                ' transformed together with the objects further down.
                                EntExt.AddPoint(CrdPnt)
                                ObjCol.Add(DbPntO.ObjectId)
                            Next
                        Case "Polyline", "Polygon"
                            Dim FeaLst As New List(Of String)({"AcDbPolyline"})
                            Dim DatDefNam As String = EntityData.SetDataInit(LayNam, FeaLst)
                            For Each TypCol As DataColumn In FeaDtb.Columns
                                If Not EncasedIn(TypCol.ColumnName, "_") Then
                                    EntityData.FieldAdd(DatDefNam, TypCol.ColumnName, TypCol.DataType.Name, TypCol.Caption, Nothing)
                                End If
                            Next
                            For Each FeaRow As DataRow In FeaDtb.Rows
                                Dim StrInx As String = FeaRow.Item("_CRDBEG_").ToString
                                Dim EndInx As String = FeaRow.Item("_CRDEND_").ToString
                                ' Rows whose begin or end index is not numeric, for example a null
                                ' read as "", are skipped without drawing anything.
                                If IsNumeric(StrInx) Then
                                    If IsNumeric(EndInx) Then
                                        Dim ClsPly As Boolean = False
                                        Dim TemLst As New List(Of Point3d)
                                        ' The index range is inclusive: _CRDBEG_ 5 and _CRDEND_ 9
                                        ' give five vertices, PntLst(5) to PntLst(9).
                                        For CrdInx As Integer = CInt(StrInx) To CInt(EndInx)
                                            TemLst.Add(PntLst(CrdInx))
                                        Next
                                        ' When the coordinate list is closed, it is passed through
                                        ' ClosedX with a 1e-8 tolerance and the polyline is
                                        ' flagged closed, whether the type is Polyline or Polygon.
                                        If SupExtPoint3d.IsClosed(TemLst) Then
                                            TemLst = ClosedX(TemLst, False, 0.00000001)
                                            ClsPly = True
                                        End If
                                        Dim DbPly As Polyline = SupExtBlockRec.AddLwPolyline(BlkRec, TemLst, Nothing)
                                        DbPly.LayerId = LayOid
                                        DbPly.Closed = ClsPly
                                        If ImpExt = True Then   'If Properties flag = True then
                                            Dim PlyDic As New Dictionary(Of String, String)
                                            For Each TypCol As DataColumn In FeaDtb.Columns
                                                If Not EncasedIn(TypCol.ColumnName, "_") Then 'no underscored columns
                                                    Dim DesVal As String = TypCol.ColumnName
                                                    Dim SrcVal As String = ""
                                                    ' Unlike points, polylines store a null column as an
                                                    ' empty string, so every non-underscored field gets
                                                    ' a value.
                                                    If Not (IsDBNull(FeaRow.Item(TypCol.ColumnName))) Then
                                                        SrcVal = FeaRow.Item(TypCol.ColumnName)
                                                    End If
                                                    PlyDic.Add(DesVal, SrcVal)
                                                End If
                                            Next
                                            'Set Data
                                            EntityData.Initialize(DbPly.ObjectId, DatDefNam)
                                            EntityData.SetDataDict(DbPly.ObjectId, DatDefNam, PlyDic)
                                        End If
                                        ' The polyline extents are read immediately after
                                        ' creation, before any reprojection.
                                        EntExt.AddExtents(DbPly.GeometricExtents)
                                        ObjCol.Add(DbPly.ObjectId)
                                    End If
                                End If
                            Next
                    End Select
                    '
                    '  If we need to reproject ...
                    '
                    If GenStrings.IsValid(ObjCrd) AndAlso GenStrings.IsValid(SrcSys) Then
                        If Not SrcSys.ToUpper = ObjCrd.ToUpper Then
                            Using ProXjo As New ProjectX(SrcSys, ObjCrd)
                                ProXjo.TransformObjects(ObjCol)
                                ' The extents are transformed alongside the objects, so the zoom
                                ' window ends up in drawing coordinates.
                                ProXjo.TransformExtents(EntExt)
                            End Using
                        End If
                    End If
                    '
                    '  Update the extents ...
                    '
                    PltExt.AddExtents(EntExt)
                End If
            Next DefRow
            '
            '  Zoom to the plotting extents if specified ...
            '
            If ZomExt Then ZoomWindow(ActEdt, PltExt.MinPoint, PltExt.MaxPoint, 0.05F)
            '
            '  Commit the transaction
            '
            SetStatus(ActEdt, "Committing Transaction")
            DoEvents()
            ' If anything above throws, the Using block disposes the transaction without
            ' committing, and no layer's objects are kept.
            CurTrn.Commit()
            SetStatus(ActEdt, "")
            DoEvents()
        End Using
        '
        EchoString(ActEdt, "DS> Drawing Geometry ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        DoEvents()
    End Sub
    ''' <summary>
    ''' Returns an angle in radians chosen from six methods, or NaN when the keyword prompt or the
    ''' follow-up input does not succeed. The default keyword comes from the registry under KeyStr,
    ''' and the last keyword chosen is saved back.
    ''' </summary>
    Public Function GetDirection(CurEdt As Editor, PmtStr As String, Optional KeyStr As String = "AngOpt") As Double
        '
        '  Purpose: To return a direction (angle or bearing) from a user selected set
        '           of options.
        '
        Dim AngHlp As Double = Double.NaN
        '
        '  Initialize the options ...
        '
        Dim AngOpt As New PromptKeywordOptions(vbCrLf & "DS> " & PmtStr & ":")
        AngOpt.Keywords.Add("Azimuth")
        AngOpt.Keywords.Add("Bearing")
        AngOpt.Keywords.Add("Insert")
        AngOpt.Keywords.Add("Line")
        AngOpt.Keywords.Add("North")
        AngOpt.Keywords.Add("Points")
        ' When nothing is stored under KeyStr yet, "Insert" is the default keyword.
        AngOpt.Keywords.Default = CType(RegGetValue("MapWorks", "AppGenSet", KeyStr, "Insert"), String)
        '
        '  Check the status
        '
        Dim PrpRes As PromptResult = ActEdt.GetKeywords(AngOpt)
        ' Either status counts as a choice, so accepting the default keyword takes the same path
        ' as typing one.
        If PrpRes.Status = PromptStatus.Keyword Or PrpRes.Status = PromptStatus.OK Then
            '
            '  Process the various selections ...
            '
            Select Case PrpRes.StringResult
                Case "Azimuth"
                    Dim AziOpt As New PromptStringOptions(vbCrLf & "DS> Azimuth (DDD.MMSS):")
                    Dim AziRes As PromptResult = ActEdt.GetString(AziOpt)
                    ' Azimuth text is in DDD.MMSS form, converted to decimal degrees and then into
                    ' the math angle convention used by the other cases.
                    If AziRes.Status = PromptStatus.OK Then AngHlp = Azimuth2Math(Dms2DD(AziRes.StringResult))
                Case "Bearing"
                    Dim BrgOpt As New PromptStringOptions(vbCrLf & "DS> Bearing (QDD.MMSS):")
                    Dim BrgRes As PromptResult = ActEdt.GetString(BrgOpt)
                    ' Bearing text carries a quadrant before the DDD.MMSS value and is first
                    ' converted to an azimuth.
                    If BrgRes.Status = PromptStatus.OK Then AngHlp = Azimuth2Math(BrgQua2Az(BrgRes.StringResult))
                Case "Insert"
                    Dim ArwOpt As New PromptEntityOptions(vbCrLf & "DS> Pick North Arrow:")
                    ArwOpt.SetRejectMessage("Selection Error !!!")
                    ArwOpt.AddAllowedClass(GetType(BlockReference), True)
                    ArwOpt.AllowNone = False
                    Dim ArwRes As PromptEntityResult = ActEdt.GetEntity(ArwOpt)
                    If ArwRes.Status = PromptStatus.OK Then
                        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                            Dim BrfHlp As BlockReference = ArwRes.ObjectId.GetObject(OpenMode.ForRead)
                            ' A picked block reference supplies its rotation directly, already in
                            ' radians.
                            AngHlp = BrfHlp.Rotation
                            CurTrn.Commit()
                        End Using
                    End If
                Case "Line"
                    Dim LnOpt As New PromptEntityOptions(vbLf & "DS> Select Linear Segment:")
                    LnOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
                    Dim LnRes As PromptEntityResult = ActEdt.GetEntity(LnOpt)
                    If LnRes.Status = PromptStatus.OK Then
                        ' The pick is snapped to the nearest point on the object, and that point
                        ' is then snapped to both the midpoint and an endpoint; the angle runs
                        ' from the midpoint to that endpoint.
                        Dim PntHlp As Point3d = GetOsnap(ActEdt, LnRes.PickedPoint, "_nea", True)
                        Dim MidHlp As Point3d = GetOsnap(ActEdt, PntHlp, "_mid", True)
                        Dim EndHlp As Point3d = GetOsnap(ActEdt, PntHlp, "_end", True)
                        '
                        '  We have everything needed to calculate the insertion
                        '  angle of the north arrow.
                        '
                        AngHlp = ExtMath.AngleMath(MidHlp, EndHlp)
                    End If
                Case "North"
                    ' "North" is the fixed angle π/2.
                    AngHlp = DivideBy(PI, 2.0)
                Case "Points"
                    '
                    '  Start the transaction
                    '
                    Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                        '
                        '  Display the prompt to the user.
                        '
                        Dim FstPnt As Points.PickPoint = Points.SelectPoint("DS> First Point:", Nothing)
                        If FstPnt.ValPik Then
                            ' The first point is passed to the second prompt, and the angle runs
                            ' from the first point to the second.
                            Dim SndPnt As Points.PickPoint = Points.SelectPoint("DS> Second Point:", FstPnt.PntLoc)
                            If SndPnt.ValPik Then
                                AngHlp = ExtMath.AngleMath(FstPnt.PntLoc, SndPnt.PntLoc)
                            End If
                        End If
                        CurTrn.Commit()
                    End Using
            End Select
            '
            '  Update the registry ...
            '
            RegPutValue("MapWorks", "AppGenSet", KeyStr, PrpRes.StringResult)
            EchoString(ActEdt, $"DS> Direction [{AngHlp.ToString("N6")}r], AZI:[{FmtDmsAng(Math2Azimuth(AngHlp), 0)}], BRG:[{FmtBearing(Math2Azimuth(AngHlp), 0, 0)}]", True)
        End If
        Return AngHlp
    End Function
    ''' <summary>
    ''' SlpVal is a percent slope both on entry and on exit; it is changed only when the prompt
    ''' returns OK, and the Boolean reports that. For example, SlpVal 50 is shown as about 26.565°,
    ''' 50% and 2:1.
    ''' </summary>
    Public Function GetSlope(CurEdt As Editor, PmtStr As String, ByRef SlpVal As Double) As Boolean
        '
        '  Purpose: To set a slope
        '
        Dim ValSet As Boolean = False
        '
        Dim DefVal As String = ""
        '
        '  Initialize the option and set the default value ...
        '
        DefVal = DefVal & ToDegrees(Math.Atan(DivideBy(SlpVal, 100.0))).ToString & "°, "
        DefVal = DefVal & SlpVal.ToString & "%, "
        ' The ratio form is horizontal run per unit rise: 100/SlpVal, so 50% shows as 2:1.
        DefVal = DefVal & MultiplyBy(DivideBy(1, SlpVal), 100.0).ToString & ":1"
        '
        Dim SlpOpt As New PromptStringOptions(vbCrLf & "DS> " & PmtStr & " (" & DefVal & "):")
        ' The current percent value is the default, so pressing Enter reparses it unchanged as a
        ' plain number.
        SlpOpt.DefaultValue = SlpVal.ToString
        SlpOpt.UseDefaultValue = True
        '
        '  Prompt the user and set the Rotation value
        '
        Dim SlpRes As PromptResult = ActEdt.GetString(SlpOpt)
        If SlpRes.Status = PromptStatus.OK Then
            If SlpRes.StringResult.Contains("°") Then
                ' A degree entry becomes tan(angle) × 100; for example, "45°" gives 100.
                SlpVal = Math.Tan(Deg2Rad(DotNetSupp.GenStrings.ToDouble(SlpRes.StringResult.Replace("°", "")))) * 100.0
            ElseIf SlpRes.StringResult.Contains(":") Then
                Dim TemArr As List(Of String) = SlpRes.StringResult.Split(":", StringSplitOptions.None).ToList
                ' A ratio "run:rise" becomes rise/run × 100, the inverse of the prompt's display;
                ' for example, "2:1" gives 50.
                SlpVal = DotNetSupp.GenStrings.ToDouble(TemArr(1)) / DotNetSupp.GenStrings.ToDouble(TemArr(0)) * 100.0
            ElseIf SlpRes.StringResult.Contains("%") Then
                SlpVal = DotNetSupp.GenStrings.ToDouble(SlpRes.StringResult.Replace("%", ""))
            Else
                ' A bare number, like a "%" entry, is taken as a percent.
                SlpVal = DotNetSupp.GenStrings.ToDouble(SlpRes.StringResult)
            End If
            '
            ValSet = True
        End If
        '
        '  All done
        '
        Return ValSet
    End Function
    ''' <summary>
    ''' Returns the flat list of JSON path/value pairs. Each call replaces the module-level list, so
    ''' an earlier result is no longer the list being filled once the method runs again.
    ''' </summary>
    Public Function GetJsonList(ConStr As String) As List(Of StringPair)
        '
        '  Purpose: To parse out the JSON string to obtain all of the
        '           keys and values.
        '
        DatLst = New List(Of StringPair)
        '
        Dim Jobj As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(ConStr)
        For Each Pair As KeyValuePair(Of String, Newtonsoft.Json.Linq.JToken) In Jobj
            ' Each top-level value is walked recursively; the pair's path is read later from the
            ' token itself, so the key passed here is empty.
            AddRecord("", Pair.Value)
        Next
        '
        Return DatLst
    End Function
    ''' <summary>
    ''' Dispatches on the runtime type name of the object and appends one pair to the module list
    ''' for each leaf value. GetJsonList must reset that list before walking a new document.
    ''' </summary>
    Public Sub AddRecord(KeyNam As String, AddObj As Object)
        Dim ObjStr As String = AddObj.GetType.ToString
        ' Generic type names are cut down to their type arguments without namespaces; a
        ' KeyValuePair of String and JToken becomes "String,JToken". Non-generic JSON type names
        ' contain no "[" and pass unchanged.
        If ObjStr.Contains("[") And ObjStr.EndsWith("]") Then
            Dim EndInx As Integer = ObjStr.LastIndexOf("[")
            ObjStr = ObjStr.Substring(EndInx + 1, ObjStr.Length - EndInx - 2)
            ObjStr = ObjStr.Replace("Newtonsoft.Json.Linq.", "")
            ObjStr = ObjStr.Replace("System.", "")
        End If
        Select Case ObjStr
            Case "Newtonsoft.Json.Linq.JArray"
                Dim JarObj As Newtonsoft.Json.Linq.JArray = CType(AddObj, Newtonsoft.Json.Linq.JArray)
                For Each TemObj As Object In JarObj
                    AddRecord("", TemObj)
                Next
            Case "Newtonsoft.Json.Linq.JObject"
                Dim JobObj As Newtonsoft.Json.Linq.JObject = CType(AddObj, Newtonsoft.Json.Linq.JObject)
                For Each TemPar As KeyValuePair(Of String, Newtonsoft.Json.Linq.JToken) In JobObj
                    ' Object members come through as KeyValuePair entries, so they land in the
                    ' "String,JToken" case, which recurses on the member value.
                    AddRecord("", TemPar)
                Next
            Case "Newtonsoft.Json.Linq.JValue"
                '
                '  Found a value. Get path and value.
                '
                Dim JvlHlp As Newtonsoft.Json.Linq.JValue = CType(AddObj, Newtonsoft.Json.Linq.JValue)
                ' Consecutive array indexes are merged into one bracket; for example, the path
                ' coords[0][1] becomes coords[0,1].
                Dim TemPth As String = JvlHlp.Path.Replace("][", ",")
                ' Only float, integer, string and null leaves produce pairs, with null stored as
                ' an empty string; booleans, dates and other value types add nothing. For example,
                ' {"a":{"b":[1.5,null]}} yields ("a.b[0]", "1.5") and ("a.b[1]", "").
                If JvlHlp.Type = Newtonsoft.Json.Linq.JTokenType.Float Then
                    Dim RelNum As Double = JvlHlp
                    DatLst.Add(New StringPair(TemPth, RelNum.ToString))
                ElseIf JvlHlp.Type = Newtonsoft.Json.Linq.JTokenType.Integer Then
                    Dim IntNum As Int64 = JvlHlp
                    DatLst.Add(New StringPair(TemPth, IntNum.ToString))
                ElseIf JvlHlp.Type = Newtonsoft.Json.Linq.JTokenType.String Then
                    Dim TemVal As String = JvlHlp
                    DatLst.Add(New StringPair(TemPth, TemVal))
                ElseIf JvlHlp.Type = Newtonsoft.Json.Linq.JTokenType.Null Then
                    DatLst.Add(New StringPair(TemPth, ""))
                End If
            Case "Newtonsoft.Json.Linq.JToken"
                Dim JtnObj As Newtonsoft.Json.Linq.JToken = CType(AddObj, Newtonsoft.Json.Linq.JToken)
                AddRecord(JtnObj.Path, JtnObj)
            Case "String,JToken"
                Dim JobHlp As Object = AddObj
                Dim JtnObj As KeyValuePair(Of String, Newtonsoft.Json.Linq.JToken) =
                    If(AddObj Is Nothing, New KeyValuePair(Of String, Newtonsoft.Json.Linq.JToken), JobHlp)
                AddRecord(JtnObj.Key, JtnObj.Value)
            ' Any type name not matched above is ignored, so its content adds no pairs.
            Case Else
                '
                '  Unknown object type ...
                '
        End Select
    End Sub
    ''' <summary>
    ''' The world-file extension is the image extension's first letter, its last letter and "w", in
    ''' lower case: ".tif" gives ".tfw" and ".JPG" gives ".jgw". The extension must be at least four
    ''' characters including the dot.
    ''' </summary>
    Public Function WorldFileName(ImgFil As String) As String
        Dim ImgExt As String = System.IO.Path.GetExtension(ImgFil)
        ImgFil.Replace(ImgExt, "")
        '
        Dim WldExt As String = ImgExt.Substring(0, 2) + ImgExt.Substring(3, 1)
        ' Replace removes every occurrence of the extension text in the path, not only the
        ' trailing one.
        Return ImgFil.Replace(ImgExt, "") & WldExt.ToLower & "w"
    End Function
    ''' <summary>
    ''' Returns the image's source file name and six world-file values read from the pixel-to-model
    ''' transform. The values are in world-file line order: X axis X, X axis Y, Y axis X, Y axis Y,
    ''' origin X, origin Y. The caller's transaction must be open for the GetObject calls.
    ''' </summary>
    Public Function WorldFileParms(RefOid As ObjectId) As Tuple(Of String, List(Of Double))
        Dim FilHlp As String = ""
        Dim RasDef As RasterImageDef
        '
        Dim ObjLst As New List(Of Double)
        Dim RasImg As RasterImage = RefOid.GetObject(OpenMode.ForRead)
        ' The image definition is opened even if it is erased.
        RasDef = RasImg.ImageDefId.GetObject(OpenMode.ForRead, True)
        FilHlp = RasDef.SourceFileName
        '
        Dim Ecs As CoordinateSystem3d = RasImg.PixelToModelTransform.CoordinateSystem3d
        ObjLst.Add(Ecs.Xaxis.X)
        ObjLst.Add(Ecs.Xaxis.Y)
        ObjLst.Add(Ecs.Yaxis.X)
        ObjLst.Add(Ecs.Yaxis.Y)
        ObjLst.Add(Ecs.Origin.X)
        ObjLst.Add(Ecs.Origin.Y)
        '
        Return Tuple.Create(FilHlp, ObjLst)
    End Function
    ''' <summary>
    ''' Builds world-file values from four corner points and the image size in pixels. Corner 1
    ''' serves as the upper-left corner, 0–3 spans the width and 0–1 the height. For example, a span
    ''' of 1000 over 2000 pixels gives a cell size of 0.5, and line five becomes corner 1's X +
    ''' 0.25.
    ''' </summary>
    Public Function WorldFileParms(PntLst As List(Of Point3d), HorPix As Integer, VerPix As Integer) As List(Of Double)
        Dim ObjLst As New List(Of Double)
        SupExtPoint3d.Extents(PntLst)
        '
        Dim HorCel As Double = PntLst(0).DistanceTo(PntLst(3)) / DotNetSupp.GenInteger.ToDouble(HorPix)
        Dim VerCel As Double = PntLst(0).DistanceTo(PntLst(1)) / DotNetSupp.GenInteger.ToDouble(VerPix)
        '
        Dim HorPnt As Point3d = ExtMath.PntPolar(SupExtPoint3d.Flattened(PntLst(1), 0), ExtMath.Azimuth(PntLst(1), PntLst(2)), HorCel, Double.MinValue)
        Dim VerPnt As Point3d = ExtMath.PntPolar(SupExtPoint3d.Flattened(PntLst(1), 0), ExtMath.Azimuth(PntLst(1), PntLst(0)), VerCel, Double.MinValue)
        '
        ObjLst.Add(0 + HorCel)
        ObjLst.Add(HorPnt.Y - PntLst(1).Y)
        ObjLst.Add(VerPnt.X - PntLst(1).X)
        ' The Y cell size is written negative because rows advance downward from the upper-left
        ' corner.
        ObjLst.Add(0 - VerCel)
        ' The last two values place the origin at the centre of the upper-left pixel, half a cell
        ' in from corner 1.
        ObjLst.Add(PntLst(1).X + MultiplyBy(HorCel, 0.5))
        ObjLst.Add(PntLst(1).Y - MultiplyBy(VerCel, 0.5))
        '
        Return ObjLst
    End Function
    ''' <summary>
    ''' Returns six world-file values, or an empty list when none can be found. An existing world
    ''' file named as in WorldFileName is preferred; otherwise the values are built from the image's
    ''' embedded properties 33922 and 33550 and returned without writing any file.
    ''' </summary>
    Public Function WorldFileRead(ImgFil As String) As List(Of Double)
        '
        '  Purpose: To read a world file and extract world information.
        '
        Dim WorLst As New List(Of Double)
        '
        Dim ImgExt As String = System.IO.Path.GetExtension(ImgFil)
        ImgFil.Replace(ImgExt, "")
        '
        Dim WldExt As String = ImgExt.Substring(0, 2) + ImgExt.Substring(3, 1)
        Dim WldFil As String = ImgFil.Replace(ImgExt, "") & WldExt.ToLower & "w"
        '
        If System.IO.File.Exists(WldFil) Then
            Dim WldLst As New List(Of String)
            Dim WldStr As String = System.IO.File.ReadAllText(WldFil)
            '
            If WldStr.Contains(vbCrLf) Then
                ' Text with no line break at all fills no lines and so yields an empty result.
                WldLst.AddRange(WldStr.Split(vbCrLf, StringSplitOptions.None))
            ElseIf WldStr.Contains(vbLf) Then
                WldLst.AddRange(WldStr.Split(vbLf, StringSplitOptions.None))
            End If
            '
            If WldLst.Count >= 6 Then
                For Inx As Integer = 0 To 5
                    WorLst.Add(DotNetSupp.GenStrings.ToDouble(WldLst(Inx)))
                Next
            End If
        Else
            '
            '  We need to build the world file ...
            '
            Using NewStream As New IO.FileStream(ImgFil, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using NewImage As System.Drawing.Bitmap = System.Drawing.Image.FromStream(NewStream)
                    '
                    '  Look for the code = 33922
                    '
                    For Each AttItm As System.Drawing.Imaging.PropertyItem In NewImage.PropertyItems
                        If AttItm.Id = 33922 Then
                            Dim TemLst As List(Of Double) = DotNetSupp.GenImage.ToDoubleList(NewImage.GetPropertyItem(33922))
                            ' The X cell size is the Double at byte offset 0 of property 33550 and
                            ' the Y size is the one at offset 8, negated so that rows run
                            ' downward.
                            Dim XwdHlp As Double = 0 + DotNetSupp.GenImage.ToDouble(NewImage.GetPropertyItem(33550), 0)
                            Dim YwdHlp As Double = 0 - DotNetSupp.GenImage.ToDouble(NewImage.GetPropertyItem(33550), 8)
                            ' Elements 3 and 4 of property 33922 give the origin X and Y; a half
                            ' cell is added below to move to the pixel centre, and the rotation
                            ' terms are written as 0.
                            Dim XorHlp As Double = TemLst(3)
                            Dim YorHlp As Double = TemLst(4)
                            '
                            WorLst.Add(XwdHlp)
                            WorLst.Add(0)
                            WorLst.Add(0)
                            WorLst.Add(YwdHlp)
                            WorLst.Add(XorHlp + MultiplyBy(XwdHlp, 0.5))
                            WorLst.Add(YorHlp + MultiplyBy(YwdHlp, 0.5))
                            ' Only the first matching property is used; an image without it
                            ' returns an empty list.
                            Exit For
                        End If
                    Next
                    NewStream.Close()
                End Using
            End Using
        End If
        '
        Return WorLst
    End Function
    ''' <summary>
    ''' Writes the first six values one per line with 16 decimals, overwriting any existing file; a
    ''' list with fewer than six values throws on indexing. The output has the six-line layout that
    ''' WorldFileRead expects.
    ''' </summary>
    Public Sub WorldFileWrite(FilNam As String, WldLst As List(Of Double))
        '
        '  Purpose: To write out the world file
        '
        Using Strm As IO.StreamWriter = New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
            For Inx As Integer = 0 To 5
                Strm.WriteLine(WldLst(Inx).ToString("f16"))
            Next
            Strm.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Classifies a file by extension, testing the cloud filters first, then grid, then TIN; the
    ''' first match wins and no match gives an empty string.
    ''' </summary>
    Public Function ImportType(FilNam As String) As String
        Dim FilTyp As String = ""
        '
        System.IO.Path.GetExtension(FilNam).ToUpper()
        '
        If ExtContains(CloudSupport.CldImportFilters, System.IO.Path.GetExtension(FilNam)) Then
            FilTyp = "CLD"
        ElseIf ExtContains(GridSupport.GrdImportFilters, System.IO.Path.GetExtension(FilNam)) Then
            FilTyp = "GRD"
        ElseIf ExtContains(TinSupport.TinImportFilters, System.IO.Path.GetExtension(FilNam)) Then
            FilTyp = "TIN"
        End If

        Return FilTyp
    End Function
    ''' <summary>
    ''' Uses the same test order as ImportType but checks the export filter lists.
    ''' </summary>
    Public Function ExportType(FilNam As String) As String
        Dim FilTyp As String = ""
        '
        System.IO.Path.GetExtension(FilNam).ToUpper()
        '
        If ExtContains(CloudSupport.CldExportFilters, System.IO.Path.GetExtension(FilNam)) Then
            FilTyp = "CLD"
        ElseIf ExtContains(GridSupport.GrdExportFilters, System.IO.Path.GetExtension(FilNam)) Then
            FilTyp = "GRD"
        ElseIf ExtContains(TinSupport.TinExportFilters, System.IO.Path.GetExtension(FilNam)) Then
            FilTyp = "TIN"
        End If
        Return FilTyp
    End Function
End Module
