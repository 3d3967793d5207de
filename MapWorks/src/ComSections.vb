' Reads and writes the XData that ties sample lines (app DSMW_SECSMP) and section polylines (app
' DSMW_SECSRC) to an alignment and a named series, and redraws section-view block references.
' Sample and section entities are found by a drawing-wide SelectAll filtered on their XData app
' name. XData element 2 holds the alignment, as a handle or, in old section data, by name, and
' element 3 holds the series name, which the filtering methods match without regard to case.
' Stations come from geometry: a sample's centre vertex is measured along the alignment's
' horizontal polyline, and a section's points are projected onto the alignment and averaged. View
' methods treat a block reference's definition as the view, and ViewSetAutoStatus feeds
' ViewGetParameters and ViewGetPoints into ViewSetParameters; methods that call ObjectId.GetObject
' need an open transaction, and only ViewGetSelection starts one itself.
Imports Acdb = Autodesk.AutoCAD.DatabaseServices
Imports Acg = Autodesk.AutoCAD.Geometry

Friend Module ComSections

#Region "Sample Methods"

  ''' <summary>
  ''' Fields describing a sample line; SetSampleInfo stores only AliOid and SerNam of them in XData.
  ''' </summary>
  Public Structure SampleInfo
    Public AliOid As Acdb.ObjectId
    Public NamStr As String
    Public DesStr As String
    Public SerNam As String
    Public StaVal As Double
    Public BegOfs As Double
    Public EndOfs As Double
    Public BegPnt As Acg.Point3d
    Public CenPnt As Acg.Point3d
    Public EndPnt As Acg.Point3d
  End Structure

  ''' <summary>
  ''' A 2-vertex line is taken as centred, so a 30-unit line gives 15 and 15. A 3-vertex line gives
  ''' the distances from vertex 1 to vertex 0 and from vertex 1 to vertex 2. Any other vertex count
  ''' returns OfsVal as constructed.
  ''' </summary>
  Public Function GetSampleOffsets(ByVal SmpOid As Acdb.ObjectId) As DotNetSupp.GenDouble.DoublePair
    Dim OfsVal As New DotNetSupp.GenDouble.DoublePair
    Dim PliEnt As Acdb.Polyline = SmpOid.GetObject(Acdb.OpenMode.ForRead)
    If PliEnt.NumberOfVertices = 2 Then
      OfsVal.Item1 = +(PliEnt.Length * 0.5)
      OfsVal.Item2 = +(PliEnt.Length * 0.5)
    ElseIf PliEnt.NumberOfVertices = 3 Then
      OfsVal.Item1 = +ExtMath.Distance(PliEnt.GetPoint3dAt(1), PliEnt.GetPoint3dAt(0), False)
      OfsVal.Item2 = +ExtMath.Distance(PliEnt.GetPoint3dAt(1), PliEnt.GetPoint3dAt(2), False)
    End If
    Return OfsVal
  End Function

  Public Function GetSampleName(ByVal SmpOid As Autodesk.AutoCAD.DatabaseServices.ObjectId) As String
    Return ""
  End Function

  Public Function GetSampleIds(ByVal AliOid As Acdb.ObjectId,
                               ByVal SerNam As String,
                               Optional ByVal SrtRev As Boolean = False) As Generic.Dictionary(Of Double, Acdb.ObjectId)
    Dim SmpDic As New Generic.SortedDictionary(Of Double, Acdb.ObjectId)
    Dim FilLst As New Generic.List(Of Acdb.TypedValue)
    ' A 1001 filter matches every entity in the drawing carrying XData of this app, whatever its
    ' type.
    FilLst.Add(New Acdb.TypedValue(1001, "DSMW_SECSMP"))
    Dim SelFil As New Autodesk.AutoCAD.EditorInput.SelectionFilter(FilLst.ToArray)
    Dim PsrSetRes As Autodesk.AutoCAD.EditorInput.PromptSelectionResult
    PsrSetRes = SupExtEditor.ActEdt.SelectAll(New Autodesk.AutoCAD.EditorInput.SelectionFilter(FilLst.ToArray))
    If PsrSetRes.Value IsNot Nothing Then
      Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(AliOid)
      Dim HorEnt As Acdb.Polyline = AliInf.HorOid.GetObject(Acdb.OpenMode.ForRead)
      SupExtCurve.Flattened(HorEnt)
      For Each SmpOid As Acdb.ObjectId In PsrSetRes.Value.GetObjectIds
        ' Each match is cast to Polyline here, so any entity carrying DSMW_SECSMP XData must be a
        ' lightweight polyline.
        Dim SmpEnt As Acdb.Polyline = SmpOid.GetObject(Acdb.OpenMode.ForRead)
        ' 1001 - AppNam
        ' 1000 - "1.0" (Version)
        ' 1005 - AliOid
        ' 1000 - SerNam
        Dim SmpXdr As Array = SmpEnt.GetXDataForApplication("DSMW_SECSMP").AsArray
        ' Element 2, the 1005 handle written by SetSampleInfo, is compared with the alignment's
        ' horizontal polyline id. Samples are therefore found only when that id was stored as
        ' their AliOid.
        If AliInf.HorOid = SupExtObjectId.ObjMix2Oid(CType(SmpXdr(2), Acdb.TypedValue).Value) Then
          If SerNam.ToUpper = CType(SmpXdr(3), Acdb.TypedValue).Value.ToString.ToUpper Then
            ' Station is the alignment's begin station plus the distance along the horizontal
            ' polyline at the sample's centre vertex. With BegSta 1000 and the centre 250 along,
            ' the key is 1250.
            Dim HorDst As Double = HorEnt.GetDistAtPoint(SmpEnt.GetPoint3dAt(1))
            ' The SortedDictionary keeps keys ascending, and two samples at the same station make
            ' Add throw ArgumentException.
            SmpDic.Add(AliInf.BegSta + HorDst, SmpOid)
          End If
        End If
      Next
    End If
    ' The entries are copied into a plain Dictionary, added in ascending station order, or in
    ' descending order when SrtRev is True.
    Dim SmpRet As New Generic.Dictionary(Of Double, Acdb.ObjectId)
    If SrtRev = False Then
      ' plain sort
      For Each SmpEnt As Generic.KeyValuePair(Of Double, Acdb.ObjectId) In SmpDic
        SmpRet.Add(SmpEnt.Key, SmpEnt.Value)
      Next
    Else
      ' reverse sort
      Dim RevKey As New Generic.List(Of Double)
      Dim RevLst As New Generic.List(Of Acdb.ObjectId)
      For Each SmpEnt As Generic.KeyValuePair(Of Double, Acdb.ObjectId) In SmpDic
        RevKey.Add(SmpEnt.Key)
        RevLst.Add(SmpEnt.Value)
      Next
      ' Both lists are reversed together, so each station stays paired with its own id: stations
      ' 100, 120 and 140 are added as 140, 120 and 100.
      RevKey.Reverse()
      RevLst.Reverse()
      For Idx As Integer = 0 To RevKey.Count - 1
        SmpRet.Add(RevKey(Idx), RevLst(Idx))
      Next
    End If
    Return SmpRet
  End Function

  Public Function GetSamplePoints(ByVal SmpOid As Acdb.ObjectId,
                                  Optional ByVal FltPts As Boolean = False) As Generic.List(Of Acg.Point3d)
    Dim SmpLst As New Generic.List(Of Acg.Point3d)
    Dim PliEnt As Acdb.Polyline = SmpOid.GetObject(Acdb.OpenMode.ForRead)
    ' The sample line's own vertices (left end, centre, right end): a spacing of 0 adds no others.
    SmpLst.AddRange(SupExtCurve.Points(PliEnt, New PointParms(0)))
    Return SmpLst
  End Function

  Public Function GetSampleSurfaces(ByVal AliOid As Acdb.ObjectId,
                                    ByVal SerNam As String) As Generic.Dictionary(Of String, Acdb.ObjectId)
    Dim SmpDic As New Generic.Dictionary(Of String, Acdb.ObjectId)

    Return SmpDic
  End Function

  ''' <summary>
  ''' Writes the four-value layout that GetSampleIds and GetSeriesNames read, with the handle at [2]
  ''' and the series at [3]. PrcEnt must be open for write, and DSMW_SECSMP must be registered in
  ''' the RegAppTable for the assignment to succeed.
  ''' </summary>
  Public Sub SetSampleInfo(ByVal PrcEnt As Autodesk.AutoCAD.DatabaseServices.Entity, ByVal SmpInf As SampleInfo)
    ' 1001 - app name
    ' 1000 - version ("1.0")
    ' 1005 - alignment handle
    ' 1000 - series name
    Using PrcBuf As New Acdb.ResultBuffer
      PrcBuf.Add(New Acdb.TypedValue(1001, "DSMW_SECSMP"))
      PrcBuf.Add(New Acdb.TypedValue(1000, "1.0"))
      PrcBuf.Add(New Acdb.TypedValue(1005, SmpInf.AliOid.Handle))
      PrcBuf.Add(New Acdb.TypedValue(1000, SmpInf.SerNam))
      ' Assigning XData for this app replaces any DSMW_SECSMP data the entity already had.
      PrcEnt.XData = PrcBuf
    End Using
  End Sub

  Public Sub SetSampleName(ByVal SmpOid As Acdb.ObjectId, ByVal NewNam As String)

  End Sub

  ''' <summary>
  ''' Only end vertices 0 and 2 move; vertex 1, from which GetSampleIds takes the station, keeps its
  ''' place. PntLst needs at least three points, and their Z is not kept because SetPointAt takes 2D
  ''' points.
  ''' </summary>
  Public Sub SetSamplePoints(ByVal SmpOid As Acdb.ObjectId, ByVal PntLst As Generic.List(Of Acg.Point3d))
    Dim PliEnt As Acdb.Polyline = SmpOid.GetObject(Acdb.OpenMode.ForWrite)
    PliEnt.SetPointAt(0, SupExtPoint3d.To2D(PntLst(0)))
    PliEnt.SetPointAt(2, SupExtPoint3d.To2D(PntLst(2)))
  End Sub

#End Region

#Region "Section Methods"

  ''' <summary>
  ''' Sample fields plus an elevation range. GetSectionInfo fills all of them, while SetSectionInfo
  ''' stores only AliOid and SerNam.
  ''' </summary>
  Public Structure SectionInfo
    Public AliOid As Acdb.ObjectId
    Public NamStr As String
    Public DesStr As String
    Public SerNam As String
    Public StaVal As Double
    Public BegOfs As Double
    Public EndOfs As Double
    Public BegPnt As Acg.Point3d
    Public CenPnt As Acg.Point3d
    Public EndPnt As Acg.Point3d
    Public MinElv As Double
    Public MaxElv As Double
  End Structure

  ''' <summary>
  ''' Returns the ids of every DSMW_SECSRC entity in the drawing, or an empty list when none match.
  ''' </summary>
  Public Function GetAllSectionIds(ByVal AliOid As Acdb.ObjectId) As Generic.List(Of Acdb.ObjectId)
    Dim SrcLst As New Generic.List(Of Acdb.ObjectId)
    Dim FilLst As New Generic.List(Of Acdb.TypedValue)
    FilLst.Add(New Acdb.TypedValue(1001, "DSMW_SECSRC"))
    Dim SelFil As New Autodesk.AutoCAD.EditorInput.SelectionFilter(FilLst.ToArray)
    Dim PsrSetRes As Autodesk.AutoCAD.EditorInput.PromptSelectionResult
    PsrSetRes = SupExtEditor.ActEdt.SelectAll(New Autodesk.AutoCAD.EditorInput.SelectionFilter(FilLst.ToArray))
    If PsrSetRes.Value IsNot Nothing Then
      SrcLst.AddRange(PsrSetRes.Value.GetObjectIds)
    End If
    Return SrcLst
  End Function

  ''' <summary>
  ''' Decodes the alignment and series from XData. With ExtInf it also derives the ends, elevation
  ''' range, offset range, station and centre point from the polyline's geometry.
  ''' </summary>
  Public Function GetSectionInfo(ByVal SecEnt As Acdb.Polyline3d, Optional ByVal ExtInf As Boolean = True) As SectionInfo
    Dim SecInf As New SectionInfo
    Dim SrcXdr As Array = SecEnt.GetXDataForApplication("DSMW_SECSRC").AsArray
    ' [0] - AppNam
    ' [1] - Vrs
    ' [2] - AliNam or AliOid
    ' [3] - SerNam
    ' [4] - StaStr
    ' [5] - OfsStr
    ' [6] - ElvStr
    If SrcXdr.Length > 0 Then
      ' Element 1 is the layout version. Versions other than "1.0" and "2.0" leave AliOid Null,
      ' which also skips the geometry step below.
      Select Case CType(SrcXdr(1), Acdb.TypedValue).Value.ToString
        Case "1.0"
          ' 1001 - AppNam
          ' 1000 - Version
          ' 1000 - AliNam
          ' 1000 - SerNam
          ' 1000 - StaStr
          ' 1000 - OfsStr
          ' 1000 - ElvStr
          If CType(SrcXdr(2), Acdb.TypedValue).TypeCode = 1000 Then
            Dim AliNam As String = CType(SrcXdr(2), Acdb.TypedValue).Value.ToString
            SecInf.AliOid = Alignments.GetDictionary.Item(AliNam)
          ElseIf CType(SrcXdr(2), Acdb.TypedValue).TypeCode = 1005 Then
            SecInf.AliOid = SupExtObjectId.ObjMix2Oid(CType(SrcXdr(2), Acdb.TypedValue).Value)
          End If
          SecInf.SerNam = CType(SrcXdr(3), Acdb.TypedValue).Value.ToString
        Case "2.0"
          ' 1001 - AppNam
          ' 1000 - Version
          ' 1005 - AliHan
          ' 1000 - SerNam
          ' 1040 - StaVal
          ' 1040 - OfsVal
          SecInf.AliOid = SupExtObjectId.ObjMix2Oid(CType(SrcXdr(2), Acdb.TypedValue).Value)
          SecInf.SerNam = CType(SrcXdr(3), Acdb.TypedValue).Value.ToString
      End Select
      ' With ExtInf False, or with no valid alignment, only AliOid and SerNam are filled.
      If ExtInf = True AndAlso SecInf.AliOid.IsValid Then
        Dim StaLst As New Generic.List(Of Double)
        ' The offsets are seeded to the extremes so that the first projected point sets both. If
        ' no point projects onto the alignment, BegOfs and EndOfs keep these seeds.
        Dim OfsMin As Double = Double.MaxValue
        Dim OfsMax As Double = Double.MinValue
        SecInf.BegPnt = SupExtPoint3d.Flattened(SecEnt.StartPoint, 0)
        SecInf.EndPnt = SupExtPoint3d.Flattened(SecEnt.EndPoint, 0)
        ' The elevation range is taken from the Z values of the 3D polyline's extents.
        SecInf.MinElv = SecEnt.GeometricExtents.MinPoint.Z
        SecInf.MaxElv = SecEnt.GeometricExtents.MaxPoint.Z
        Dim AliCrv As Acdb.Curve = SecInf.AliOid.GetObject(Acdb.OpenMode.ForRead)
        Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(SecInf.AliOid)
        For Each HorPnt As Acg.Point3d In SupExtCurve.Points(SecEnt, New PointParms)
          Dim HorPos As Double
          Dim HorOfs As Double
          ' Points for which PointDistOffset returns False add neither a station nor an offset.
          If SupExtCurve.PointDistOffset(AliCrv, HorPnt, HorPos, HorOfs) Then
            HorPos = HorPos + AliInf.BegSta
            OfsMin = Math.Min(OfsMin, HorOfs)
            OfsMax = Math.Max(OfsMax, HorOfs)
            StaLst.Add(HorPos)
          End If
        Next
        SecInf.BegOfs = OfsMin
        SecInf.EndOfs = OfsMax
        ' The station is the mean of the projected stations, so 1249.8, 1250.0 and 1250.2 give
        ' 1250.0.
        SecInf.StaVal = DotNetSupp.GenDouble.Average(StaLst)
        ' center point
        Dim CenPnt As Acg.Point3d
        Dim RetPos As Double = Nothing
        Dim RetOfs As Double = Nothing
        ' The centre is located at the averaged station with zero offset, and RetOfs goes into X
        ' and RetPos into Y. If PointLocation fails, CenPnt keeps its default.
        If Alignments.PointLocation(SecInf.AliOid, SecInf.StaVal, 0, RetPos, RetOfs) Then
          CenPnt = New Acg.Point3d(RetOfs, RetPos, 0)
          SecInf.CenPnt = CenPnt
        End If
      End If
    End If
    Return SecInf
  End Function

  ''' <summary>
  ''' Writes the "2.0" layout. GetSectionInfo reads only elements 2 and 3 of it and derives the
  ''' station and offsets from geometry. The entity must be open for write and DSMW_SECSRC
  ''' registered as an app.
  ''' </summary>
  Public Sub SetSectionInfo(ByVal PrcEnt As Acdb.Entity, ByVal SctInf As SectionInfo)
    ' 1001 - app name
    ' 1000 - app version ("2.0")
    ' 1005 - alignment handle
    ' 1000 - series name
    Using PrcBuf As New Acdb.ResultBuffer
      PrcBuf.Add(New Acdb.TypedValue(1001, "DSMW_SECSRC"))
      PrcBuf.Add(New Acdb.TypedValue(1000, "2.0"))
      PrcBuf.Add(New Acdb.TypedValue(1005, SctInf.AliOid.Handle))
      PrcBuf.Add(New Acdb.TypedValue(1000, SctInf.SerNam))
      PrcEnt.XData = PrcBuf
    End Using
  End Sub

#End Region

#Region "Series Methods"

  ''' <summary>
  ''' Collects series names from element 3 of every sample line's XData in the drawing, then sorts
  ''' them.
  ''' </summary>
  Public Function GetSeriesNames(ByVal AliOid As Acdb.ObjectId) As Generic.List(Of String)
    Dim SerLst As New Generic.List(Of String)
    Dim FilLst As New Generic.List(Of Acdb.TypedValue)
    FilLst.Add(New Acdb.TypedValue(1001, "DSMW_SECSMP"))
    Dim SelFil As New Autodesk.AutoCAD.EditorInput.SelectionFilter(FilLst.ToArray)
    Dim PsrSetRes As Autodesk.AutoCAD.EditorInput.PromptSelectionResult
    PsrSetRes = SupExtEditor.ActEdt.SelectAll(New Autodesk.AutoCAD.EditorInput.SelectionFilter(FilLst.ToArray))
    If PsrSetRes.Value IsNot Nothing Then
      For Each SmpOid As Acdb.ObjectId In PsrSetRes.Value.GetObjectIds
        Dim SmpEnt As Acdb.Entity = SmpOid.GetObject(Acdb.OpenMode.ForRead)
        Dim SmpXdr As Array = SmpEnt.GetXDataForApplication("DSMW_SECSMP").AsArray
        ' [0] - AppNam
        ' [1] - Vrs
        ' [2] - AliOid
        ' [3] - SerNam
        If SmpXdr.Length > 0 Then
          DotNetSupp.GenStrings.CheckAdd(SerLst, CStr(CType(SmpXdr(3), Acdb.TypedValue).Value))
        End If
      Next
    End If
    SerLst.Sort()
    Return SerLst
  End Function

  ''' <summary>
  ''' Collects the distinct stations of sections whose alignment matches the name CenNam and whose
  ''' series matches SerNam without regard to case, and sorts them.
  ''' </summary>
  Public Function GetSeriesStations(ByVal CenNam As String, ByVal SerNam As String) As Generic.List(Of Double)
    Dim SerLst As New Generic.List(Of Double)
    Dim FilLst As New Generic.List(Of Acdb.TypedValue)
    FilLst.Add(New Acdb.TypedValue(1001, "DSMW_SECSRC"))
    Dim SelFil As New Autodesk.AutoCAD.EditorInput.SelectionFilter(FilLst.ToArray)
    Dim PsrSetRes As Autodesk.AutoCAD.EditorInput.PromptSelectionResult
    PsrSetRes = SupExtEditor.ActEdt.SelectAll(New Autodesk.AutoCAD.EditorInput.SelectionFilter(FilLst.ToArray))
    If PsrSetRes.Value IsNot Nothing Then
      ' When the name resolves to no valid alignment, no station is added and an empty list is
      ' returned.
      Dim AliOid As Acdb.ObjectId = Alignments.GetObjectId(CenNam)
      For Each SmpOid As Acdb.ObjectId In PsrSetRes.Value.GetObjectIds
        Dim SmpEnt As Acdb.Entity = SmpOid.GetObject(Acdb.OpenMode.ForRead)
        Dim SmpXdr As Array = SmpEnt.GetXDataForApplication("DSMW_SECSRC").AsArray
        ' GetSectionInfo reads both XData layouts ("1.0" by name or handle, "2.0" by handle) and
        ' derives the station from the section geometry.
        If SmpXdr.Length > 0 Then
          ' GetSectionInfo takes a Polyline3d, so each DSMW_SECSRC entity is narrowed to that type
          ' here. Its default ExtInf computes the averaged station.
          Dim SecInf As SectionInfo = GetSectionInfo(SmpEnt)
          If AliOid.IsValid AndAlso SecInf.AliOid = AliOid Then
            If SerNam.ToUpper = SecInf.SerNam.ToUpper Then
              DotNetSupp.GenDouble.CheckAdd(SerLst, SecInf.StaVal)
            End If
          End If
        End If
      Next
    End If
    SerLst.Sort()
    Return SerLst
  End Function

  ''' <summary>
  ''' Returns the only series without prompting, or "" when there are none. Otherwise it lists the
  ''' series numbered from 1 and asks the user to pick one.
  ''' </summary>
  Public Function ChooseSeriesName(ByVal AliOid As Acdb.ObjectId) As String
    Dim SerNam As String = ""
    Dim CalNum As Integer = 0
    Dim SerLst As Generic.List(Of String) = GetSeriesNames(AliOid)
    If SerLst.Count > 1 Then
      For Each SerStr As String In SerLst
        SupExtEditor.EchoString(SupExtEditor.ActEdt, Format(CalNum + 1, "") &
                                ". " & SerStr, True)
        CalNum = CalNum + 1
      Next
      Dim IntOpt As New Autodesk.AutoCAD.EditorInput.PromptIntegerOptions("" &
                                                                          vbNewLine &
                                                                          "DS> Process Group:")

      IntOpt.AllowZero = False
      IntOpt.AllowNegative = False
      IntOpt.DefaultValue = 1
      IntOpt.UseDefaultValue = True

      Dim IntRes As Autodesk.AutoCAD.EditorInput.PromptIntegerResult
      IntRes = SupExtEditor.ActEdt.GetInteger(IntOpt)
      ' The prompt options refuse zero and negatives; a number above the count, or a cancelled
      ' prompt, leaves "". With three series, entering 2 picks SerLst(1).
      If IntRes.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK AndAlso IntRes.Value <= SerLst.Count Then
        SerNam = SerLst(IntRes.Value - 1)
      End If
    ElseIf SerLst.Count = 1 Then
      SerNam = SerLst(0)
    End If
    Return SerNam
  End Function

#End Region

#Region "View Methods"

  ''' <summary>
  ''' Offsets and elevations are in the block definition's coordinates, while GeoMin and GeoMax are
  ''' the reference's world extents. ValRes marks a filled record.
  ''' </summary>
  Public Structure SectViewData
    Public NamStr As String
    Public DesStr As String
    Public OidVal As Acdb.ObjectId
    Public ElvMin As Double
    Public ElvMax As Double
    Public GeoMin As Acg.Point3d
    Public GeoMax As Acg.Point3d
    Public OfsLft As Double
    Public OfsRgt As Double
    Public ValRes As Boolean
  End Structure

  ''' <summary>
  ''' The range comes only from the Line entities of the block definition: their X gives the left
  ''' and right offsets and their Y the elevations. Polylines and text in the block don't widen it.
  ''' </summary>
  Public Function ViewGetParameters(ByVal VueOid As Acdb.ObjectId) As SectViewData
    Dim VueInf As New SectViewData
    Dim VueBlk As Acdb.BlockReference = VueOid.GetObject(Acdb.OpenMode.ForRead)
    Dim VueRec As Acdb.BlockTableRecord = VueBlk.BlockTableRecord.GetObject(Acdb.OpenMode.ForRead)
    Dim VueExt As New Acdb.Extents3d
    For Each EntOid As Acdb.ObjectId In VueRec
      Dim VueEnt As Acdb.Entity = EntOid.GetObject(Acdb.OpenMode.ForRead)
      If TypeOf VueEnt Is Acdb.Line Then
        Dim VueLin As Acdb.Line = VueEnt
        VueExt.AddPoint(VueLin.StartPoint)
        VueExt.AddPoint(VueLin.EndPoint)
      End If
    Next
    VueInf.NamStr = VueBlk.Name
    ' ViewSetParameters reads the vertical scale from the text after the last comma of these
    ' comments.
    VueInf.DesStr = VueRec.Comments
    VueInf.OidVal = VueBlk.ObjectId
    VueInf.ElvMin = VueExt.MinPoint.Y
    VueInf.ElvMax = VueExt.MaxPoint.Y
    VueInf.GeoMin = VueBlk.GeometricExtents.MinPoint
    VueInf.GeoMax = VueBlk.GeometricExtents.MaxPoint
    VueInf.OfsLft = VueExt.MinPoint.X
    VueInf.OfsRgt = VueExt.MaxPoint.X
    ' ValRes is set True for every view read here, so ViewGetSelection keeps every selected
    ' reference.
    VueInf.ValRes = True
    Return VueInf
  End Function

  ''' <summary>
  ''' The vertices (offset, elevation in the view block) of each section polyline of a view.
  ''' </summary>
  Public Function ViewGetPoints(ByVal VueOid As Acdb.ObjectId) As Generic.List(Of Generic.List(Of Acg.Point2d))
    Dim SolInf As New Generic.List(Of Generic.List(Of Acg.Point2d))
    Dim VueBlk As Acdb.BlockReference = VueOid.GetObject(Acdb.OpenMode.ForRead)
    Dim VueRec As Acdb.BlockTableRecord = VueBlk.BlockTableRecord.GetObject(Acdb.OpenMode.ForRead)
    For Each EntOid As Acdb.ObjectId In VueRec
      Dim VueEnt As Acdb.Entity = EntOid.GetObject(Acdb.OpenMode.ForRead)
      If TypeOf VueEnt Is Acdb.Polyline Then
        Dim VuePln As Acdb.Polyline = VueEnt
        Dim PntLst As New Generic.List(Of Acg.Point2d)
        ' Vertices are read as 2D points, so any arc bulges are not carried.
        For VtxIdx As Integer = 0 To VuePln.NumberOfVertices - 1
          PntLst.Add(VuePln.GetPoint2dAt(VtxIdx))
        Next
        SolInf.Add(PntLst)
      End If
    Next
    Return SolInf
  End Function

  Public Function ViewGetSelection(Optional ByVal GetAll As Boolean = False) As Generic.List(Of SectViewData)
    Dim VueLst As New Generic.List(Of SectViewData)
    Dim FilLst As New Generic.List(Of Acdb.TypedValue)
    FilLst.Add(New Acdb.TypedValue(0, "INSERT"))
    ' The 0 code limits the selection to block references, and the 2 wildcard to block names
    ' containing "+".
    FilLst.Add(New Acdb.TypedValue(2, "*+*"))
    Dim SelFil As New Autodesk.AutoCAD.EditorInput.SelectionFilter(FilLst.ToArray)
    Dim PsrSetRes As Autodesk.AutoCAD.EditorInput.PromptSelectionResult = Nothing
    If GetAll = True Then
      PsrSetRes = SupExtEditor.ActEdt.SelectAll(SelFil)
    Else
      PsrSetRes = SupExtEditor.ActEdt.GetSelection(SelFil)
    End If
    ' A cancelled or empty selection returns an empty list.
    If PsrSetRes.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
      ' The transaction gives the GetObject calls in ViewGetParameters a top transaction. Nothing
      ' is written, so it ends without Commit.
      Using ActTrn = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
        ' process all entities
        For Each VueOid As Acdb.ObjectId In PsrSetRes.Value.GetObjectIds
          Dim VueInf As SectViewData = ViewGetParameters(VueOid)
          If VueInf.ValRes = True Then
            VueLst.Add(VueInf)
          End If
        Next
      End Using
    End If
    Return VueLst
  End Function

  ''' <summary>
  ''' With NewSta True the view is sized to its section polylines again, rounded out to the grid
  ''' intervals of the SecGenSet settings as SecGenVue sizes it; with False its extents are left to the
  ''' caller. Needs an open transaction.
  ''' </summary>
  Public Sub ViewSetAutoStatus(ByVal VueOid As Acdb.ObjectId, ByVal NewSta As Boolean)
    If NewSta Then
      Dim VueInf As SectViewData = ViewGetParameters(VueOid)
      Dim MinPnt As New Acg.Point2d(Double.MaxValue, Double.MaxValue)
      Dim MaxPnt As New Acg.Point2d(Double.MinValue, Double.MinValue)
      ' The bounds are taken over every vertex of every polyline in the view.
      For Each PntLst As Generic.List(Of Acg.Point2d) In ViewGetPoints(VueOid)
        For Each VtxPnt As Acg.Point2d In PntLst
          MinPnt = New Acg.Point2d(Math.Min(MinPnt.X, VtxPnt.X), Math.Min(MinPnt.Y, VtxPnt.Y))
          MaxPnt = New Acg.Point2d(Math.Max(MaxPnt.X, VtxPnt.X), Math.Max(MaxPnt.Y, VtxPnt.Y))
        Next
      Next
      ' The grid intervals fall back to "10.0" when the registry has no value.
      Dim HorInt As Double = GenStrings.ToDouble(CStr(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0")))
      Dim VerInt As Double = GenStrings.ToDouble(CStr(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0")))
      ' Minimum values take the negative interval and maximum values the positive one, which
      ' rounds the range outward as the summary states.
      VueInf.OfsLft = GenDouble.RoundBy(MinPnt.X, -HorInt)
      VueInf.OfsRgt = GenDouble.RoundBy(MaxPnt.X, +HorInt)
      VueInf.ElvMin = GenDouble.RoundBy(MinPnt.Y, -VerInt)
      VueInf.ElvMax = GenDouble.RoundBy(MaxPnt.Y, +VerInt)
      ViewSetParameters(VueInf)
    End If
  End Sub

  ''' <summary>
  ''' Redraws a section view to the offsets and elevations of DatRec: its grid and labels are drawn
  ''' again (intervals, layers and text height of the SecGenSet settings), its section polylines kept.
  ''' Needs an open transaction.
  ''' </summary>
  Public Sub ViewSetParameters(ByVal DatRec As SectViewData)
    Dim VueBlk As Acdb.BlockReference = DatRec.OidVal.GetObject(Acdb.OpenMode.ForRead)
    Dim VueRec As Acdb.BlockTableRecord = VueBlk.BlockTableRecord.GetObject(Acdb.OpenMode.ForRead)
    Dim VueNam As String = VueRec.Name
    Dim OldOrg As Acg.Point3d = VueRec.Origin
    Dim VerScl As Double = 1.0
    ' The vertical scale is the text after the last comma of the block definition's comments. A
    ' missing or zero value gives 1.0, so the division below never divides by zero.
    If VueRec.Comments.Contains(",") Then VerScl = GenStrings.ToDouble(GenStrings.SplitLast(VueRec.Comments, ","))
    If VerScl = 0 Then VerScl = 1.0
    ' The section polylines, brought back to elevations, with their colour and linetype.
    Dim PlnLst As New Generic.List(Of Tuple(Of Generic.List(Of Acg.Point2d), Integer, String))
    For Each EntOid As Acdb.ObjectId In VueRec
      Dim VueEnt As Acdb.Entity = EntOid.GetObject(Acdb.OpenMode.ForRead)
      If TypeOf VueEnt Is Acdb.Polyline Then
        Dim VuePln As Acdb.Polyline = VueEnt
        Dim PntLst As New Generic.List(Of Acg.Point2d)
        For VtxIdx As Integer = 0 To VuePln.NumberOfVertices - 1
          Dim VtxPnt As Acg.Point2d = VuePln.GetPoint2dAt(VtxIdx)
          ' Undoes the vertical exaggeration about the origin: origin Y 100, vertex Y 120 and
          ' scale 2 give 110.
          PntLst.Add(New Acg.Point2d(VtxPnt.X, OldOrg.Y + (VtxPnt.Y - OldOrg.Y) / VerScl))
        Next
        ' ColorIndex and Linetype are kept so that DrawView redraws each polyline as it was.
        PlnLst.Add(Tuple.Create(PntLst, VuePln.ColorIndex, VuePln.Linetype))
      End If
    Next
    Dim TxtHgt As Double = GenStrings.ToDouble(CStr(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "TxtHgt", "0.5")))
    Dim GrdInt As New Acg.Point3d(GenStrings.ToDouble(CStr(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0"))),
                                  GenStrings.ToDouble(CStr(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0"))), 0)
    ' The polylines were captured above, before ComDrawing draws the view again from the block
    ' name and scale, so that they can be added back afterward.
    ComDrawing.DrawInit(VueNam, VerScl)
    ComDrawing.DrawSetParms(CStr(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "GrdLay", "0")),
                            CStr(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "TxtLay", "0")), TxtHgt)
    ComDrawing.DrawGrid(VueNam, New Acg.Point3d(DatRec.OfsLft, DatRec.ElvMin, 0), New Acg.Point3d(DatRec.OfsRgt, DatRec.ElvMax, 0), GrdInt)
    ' The station label under the grid, as SecGenVue draws it (the station is the name's last word).
    Dim StaTxt As String = GenStrings.SplitLast(VueNam, " ")
    ' The label sits at offset 0 below the grid. With TxtHgt 0.5 and ElvMin 90 it lands at 88.25
    ' with a height of 1.0.
    ComDrawing.DrawLabel(VueNam, StaTxt, New Acg.Point3d(0, DatRec.ElvMin - (TxtHgt * 3.5), 0), TxtHgt * 2, 2, 0)
    For Each PlnRec In PlnLst
      ComDrawing.DrawView(VueNam, PlnRec.Item1, PlnRec.Item2, Acdb.ObjectId.Null, PlnRec.Item3)
    Next
    ' The reference is opened for write and its graphics flagged as modified, so the insert shows
    ' its redrawn definition.
    Dim RefEnt As Acdb.Entity = DatRec.OidVal.GetObject(Acdb.OpenMode.ForWrite)
    RefEnt.RecordGraphicsModified(True)
  End Sub

#End Region

End Module
