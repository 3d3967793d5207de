' Runs the interactive surface commands: labelling contours, converting meshes, solids and CAD
' surfaces into TIN or grid surfaces, editing 3DFACE objects, exporting and importing points and
' surfaces, and analysing surfaces for offsets and spill points. Each public Sub prompts through
' SupExtEditor.ActEdt, works inside transactions on SupExtDatabase.ActDbs, and passes the geometry
' it collects to Surfaces, TinSurface or GridSurface to build, load or query a surface. The module
' has no fields. Choices that must persist between runs are kept as "MapWorks" registry values
' through RegGetValue and RegPutValue. System variables such as OSMODE and SNAPMODE are saved
' before a command changes them and set back when its prompt loop ends. Conversions that produce a
' file write it under the temp folder with a fixed name, import it, and then delete it.
#Region "Imports"

Imports System.IO
Imports System.Text
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp.GenRegistry
Imports MapWorks.Alignments
Imports Application = Autodesk.AutoCAD.ApplicationServices.Core.Application

#End Region

''' <summary>
''' Each member is a parameterless Sub, except TagFigures, which takes an option code. Each opens
''' and commits its own transactions and reports through the command line, so no call depends on an
''' earlier one.
''' </summary>
Public Module SurCmdUtils


#Region "public Methods"

    ''' <summary>
    ''' Create Contour Labels
    ''' </summary>
    Public Sub ContourLabels()

        ' Offers three ways to place contour labels: at line ends, at picked points, or where a
        ' fence crosses contours. Every way ends in Surfaces.ConLabGenerate, which gets a
        ' location, an angle from ExtMath.AngleMath and a trailing integer that differs from case
        ' to case.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        Dim StrPrf As String = "SurConLab"
        Dim KeyOpt As New PromptKeywordOptions(vbLf & "DS> Option ")
        KeyOpt.Keywords.Add("Ends")
        KeyOpt.Keywords.Add("Individual")
        KeyOpt.Keywords.Add("Multiple")
        ' The option last used is read from the "LstOpt" value under "SurConLab", with Multiple as
        ' the fallback. It is written back only after the keyword prompt succeeds, so a cancel
        ' keeps the earlier default.
        KeyOpt.Keywords.Default = CStr(RegGetValue("MapWorks", StrPrf, "LstOpt", "Multiple")) 'Multiple
        Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
        Select Case KeyRes.Status
            Case PromptStatus.OK, PromptStatus.Keyword
                RegPutValue("MapWorks", StrPrf, "LstOpt", KeyRes.StringResult)
                ' When the MapDefault flag is set, field shading is switched off before any label
                ' is made. The value is not put back at the end, so FIELDDISPLAY stays at 0
                ' afterwards.
                If MapDefault.DisFldOff Then
                    If CInt(Application.GetSystemVariable("FIELDDISPLAY")) = 1 Then
                        Application.SetSystemVariable("FIELDDISPLAY", 0)
                    End If
                End If
                Select Case KeyRes.StringResult
                    Case "Ends"
                        Dim Values As New List(Of TypedValue)
                        ' The DXF start-name filter limits the pick to linear entity types.
                        ' Anything else in the window is dropped from the selection before the
                        ' loop runs.
                        Values.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                        Dim Filter As New SelectionFilter(Values.ToArray)
                        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
                        If SelRes.Status <> PromptStatus.OK Then Exit Select
                        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            For Each Oid As ObjectId In SelRes.Value.GetObjectIds
                                ' Each entity is reduced to an ordered point list. Lists with
                                ' fewer than two points are skipped because a label angle needs
                                ' two points.
                                Dim AryPts As List(Of Point3d) = SupExtEntity.Points(CType(Oid.GetObject(OpenMode.ForRead), Entity), New PointParms)
                                If AryPts.Count < 2 Then Continue For
                                ' Treats the contour as open when its first and last points differ
                                ' by more than 1e-8. Closed contours go to the branch at the end
                                ' of this If.
                                If Not ExtMath.PntEqual(AryPts.Item(AryPts.Count - 1), AryPts.Item(0), True, 0.00000001) Then
                                    ' Long gaps get a label at each end; short gaps get one label.
                                    ' The limit is five times the drawing TEXTSIZE. For example,
                                    ' with TEXTSIZE 2.5 the ends must be more than 12.5 apart
                                    ' before each end gets its own label.
                                    If ExtMath.Distance(AryPts.Item(AryPts.Count - 1), AryPts.Item(0), False) > SupExtDatabase.ActDbs.Textsize * 5 Then
                                        Dim I As Integer = 0
                                        ' The start label is angled from the first point toward
                                        ' the second. The end label is angled from the
                                        ' second-to-last point toward the last. Both therefore
                                        ' follow the line's drawn direction, and they pass 6 and 4
                                        ' as the last argument.
                                        Surfaces.ConLabGenerate(AryPts.Item(I), ExtMath.AngleMath(AryPts.Item(I), AryPts.Item(I + 1)), 6)
                                        I = AryPts.Count - 1
                                        Surfaces.ConLabGenerate(AryPts.Item(I), ExtMath.AngleMath(AryPts.Item(I - 1), AryPts.Item(I)), 4)
                                    Else
                                        ' When the two ends are close, one label goes at the
                                        ' midpoint of the gap, angled from the last point toward
                                        ' the first, with 5 as the last argument.
                                        Surfaces.ConLabGenerate(SupExtPoint3d.HalfWayTo(AryPts.Item(AryPts.Count - 1), AryPts.Item(0)), ExtMath.AngleMath(AryPts.Item(AryPts.Count - 1), AryPts.Item(0)), 5)
                                    End If
                                Else
                                    ' A closed contour repeats its first point as its last, so
                                    ' more than three points means at least three distinct
                                    ' vertices. The angle runs from the vertex after the start to
                                    ' the vertex before the closing repeat, which lines the label
                                    ' up across the closure point.
                                    If AryPts.Count > 3 Then Surfaces.ConLabGenerate(AryPts.Item(0), ExtMath.AngleMath(AryPts.Item(1), AryPts.Item(AryPts.Count - 2)), 5)
                                End If
                            Next
                            Tr.Commit()
                        End Using
                    Case "Individual"
                        ' OSMODE is saved so it can be restored once the pick loop ends through
                        ' Exit Do.
                        Dim CurOsmod As Integer = CInt(Application.GetSystemVariable("OSMODE"))
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap set to Nearest, EndPoint ...", True)
                        ' 513 is 512 (Nearest) plus 1 (Endpoint), from the bit table above
                        ' PointEdit, so picks snap onto the contour or its ends.
                        Application.SetSystemVariable("OSMODE", 513)
                        ' The loop repeats until Enter or a cancel at either prompt. Each label is
                        ' committed in its own transaction, so labels already placed are kept when
                        ' a later prompt is cancelled.
                        Do
                            Dim PntOpt As New PromptPointOptions(vbCrLf & "DS> Middle Point:")
                            PntOpt.AllowNone = True
                            Dim MidRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
                            ' MidRes.Status will return PromptStatus.None when enter is pressed
                            If MidRes.Status = PromptStatus.None Then Exit Do
                            If MidRes.Status <> PromptStatus.OK Then Exit Do 'if Cancel or Error
                            Dim PtfOpt As New PromptPointOptions(vbCrLf & "DS> Alignment Point:")
                            PtfOpt.AllowNone = True
                            ' The base point draws a rubber band from the middle point. The label
                            ' angle is measured from the middle point toward this second pick.
                            PtfOpt.UseBasePoint = True
                            PtfOpt.BasePoint = MidRes.Value
                            Dim PtfRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PtfOpt)
                            If PtfRes.Status = PromptStatus.None Then Exit Do
                            If PtfRes.Status <> PromptStatus.OK Then Exit Do 'if Cancel or Error
                            Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                Surfaces.ConLabGenerate(MidRes.Value, ExtMath.AngleMath(MidRes.Value, PtfRes.Value), 5)
                                Tr.Commit()
                            End Using
                        Loop
                        Application.SetSystemVariable("OSMODE", CurOsmod)
                    Case "Multiple"
                        Dim BegOpt As New PromptPointOptions(vbCrLf & "DS> Beginning Point:")
                        Dim BegRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(BegOpt)
                        ' The beginning and ending points define a fence. Every contour it crosses
                        ' gets a label at the crossing.
                        If BegRes.Status <> PromptStatus.OK Then Exit Select
                        Dim EndOpt As New PromptPointOptions(vbCrLf & "DS> Ending Point:")
                        EndOpt.UseBasePoint = True
                        EndOpt.BasePoint = BegRes.Value
                        Dim EndRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(EndOpt)
                        If EndRes.Status <> PromptStatus.OK Then Exit Select
                        Dim DblOpt As New PromptDoubleOptions(vbCrLf & "DS> Interval (0=All):")
                        DblOpt.AllowNone = True
                        DblOpt.DefaultValue = CDbl(RegGetValue("MapWorks", "SurConLab", "UseInt", 10.0#)) 'The shown value
                        Dim DblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt)
                        ' Only a cancel stops here. Any other status goes on, and its Value is
                        ' both saved under "UseInt" and used as the interval.
                        If DblRes.Status = PromptStatus.Cancel Then Exit Select
                        RegPutValue("MapWorks", "SurConLab", "UseInt", DblRes.Value)
                        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                            Dim NewDic As New Dictionary(Of Point3d, ObjectId)
                            ' FencePoints returns the crossings as a dictionary keyed by 3D point,
                            ' so two crossings at the identical point produce one label.
                            NewDic = SupExtEditor.FencePoints(SupExtEditor.ActEdt, BegRes.Value, EndRes.Value, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE")
                            For Each PrPair In NewDic
                                Dim UseCtr As Boolean = True
                                ' With an interval above zero, a crossing is labelled only when
                                ' its Z divides evenly. The Double remainder is converted to
                                ' Boolean: nonzero gives True, which IIf turns into False. With
                                ' interval 10, Z 120 is labelled and Z 125 (remainder 5) is not.
                                ' An interval of 0 labels every crossing.
                                If DblRes.Value > 0 Then UseCtr = IIf(PrPair.Key.Z Mod DblRes.Value, False, True)
                                ' Adding π/2 radians to the fence bearing turns each label square
                                ' to the fence line.
                                If UseCtr Then Surfaces.ConLabGenerate(PrPair.Key, ExtMath.AngleMath(BegRes.Value, EndRes.Value) + (Math.PI / 2), 5)
                            Next
                            Tr.Commit()
                        End Using
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Converts NurbSurface, PolyFaceMesh and SubDMesh objects to a TinSurface
    ''' </summary>
    Public Sub ConvertMesh()
        ' Converts the selected NURBS surfaces, polyface meshes and subdivision meshes into one
        ' TIN. The start-name filter admits them, but the POLYLINE name also admits other polyline
        ' kinds. The class-name Select Case below then ignores those kinds: they add no triangles
        ' and are not queued for erasure.
        Dim Values As New List(Of TypedValue)
        Values.Add(New TypedValue(DxfCode.Start, "NURBSURFACE,POLYLINE,MESH"))
        Dim Filter As New SelectionFilter(Values.ToArray)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
        If SelRes.Status <> PromptStatus.OK Then Exit Sub
        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            Dim ObjIds As New List(Of ObjectId)
            Dim Tris As New List(Of Triangle)
            ' Triangles from every recognised object are pooled in one list. ObjIds records only
            ' the objects that contributed, so only those can be erased later.
            For Each Oid As ObjectId In SelRes.Value.GetObjectIds
                Select Case Oid.ObjectClass.Name
                    Case "AcDbNurbSurface"
                        Dim AryList As List(Of Triangle) = SupExtMesh.Triangles(CType(Oid.GetObject(OpenMode.ForRead), Autodesk.AutoCAD.DatabaseServices.NurbSurface), 0.0)
                        Tris.AddRange(AryList.ToArray)
                        ObjIds.Add(Oid)
                    Case "AcDbPolyFaceMesh"
                        Dim AryList As List(Of Triangle) = SupExtMesh.Triangles(CType(Oid.GetObject(OpenMode.ForRead), PolyFaceMesh))
                        Tris.AddRange(AryList.ToArray)
                        ObjIds.Add(Oid)
                    Case "AcDbSubDMesh"
                        Dim AryList As List(Of Triangle) = SupExtMesh.Triangles(CType(Oid.GetObject(OpenMode.ForRead), SubDMesh))
                        Tris.AddRange(AryList.ToArray)
                        ObjIds.Add(Oid)
                End Select
            Next

            ' Nothing is built or erased when no object yielded triangles. The new surface is
            ' named with a date-time key from DateTimeKey.
            If Tris.Count > 0 Then
                Dim SurNam As String = DotNetSupp.GenDateTime.DateTimeKey(Nothing)
                If Not Surfaces.QuickMakeTin(Tris, SurNam) Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Failed to create surface !!!", True)
                ' The sources are erased only when SupExtEditor.DeleteObjects returns True. This
                ' happens after the QuickMakeTin attempt, whatever that attempt returned.
                If SupExtEditor.DeleteObjects(SupExtEditor.ActEdt) Then SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, ObjIds)
            End If
            Tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Converts CAD Surface to a TIN Surface
    ''' </summary>
    Public Sub ConvertType()
        ' Turns one picked AutoCAD Surface into a named TIN in one of three ways. Gridded control
        ' points become a GridSurface file. Other NURBS conversions are triangulated into a
        ' TinSurface file. Surfaces without isoline density are exploded into regions and rebuilt
        ' triangle by triangle.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim ObjOpt As New PromptEntityOptions(vbLf & "DS> Select Surface: ")
        ObjOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        ObjOpt.AddAllowedClass(GetType(Autodesk.AutoCAD.DatabaseServices.Surface), True)
        Dim ObjRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(ObjOpt)
        If ObjRes.Status <> PromptStatus.OK Then Exit Sub
        Dim ObjOid As ObjectId = ObjRes.ObjectId
        Dim Datbas As Database = Application.DocumentManager.MdiActiveDocument.Database
        ' DELOBJ is read once into a Boolean, where zero means keep the source. It is used only in
        ' the exploded-region branch below.
        Dim BlnDel As Boolean = CBool(IIf(Application.GetSystemVariable("DELOBJ") = 0, False, True))
        Using Tr As Transaction = Datbas.TransactionManager.StartTransaction
            Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            Dim CadEnt As Entity = ObjOid.GetObject(OpenMode.ForRead)
            If TypeOf CadEnt Is Autodesk.AutoCAD.DatabaseServices.Surface Then
                Dim TinOpt As New PromptStringOptions(vbCrLf & "DS> Tin Surface Name:")
                ' The suggested TIN name is the source entity's handle in upper case, so accepting
                ' the default ties the surface back to its source.
                TinOpt.DefaultValue = SupExtObjectId.HandleString(CadEnt.ObjectId).ToUpper
                Dim TinRes As PromptResult = SupExtEditor.ActEdt.GetString(TinOpt)
                If TinRes.Status = PromptStatus.OK Then
                    Dim CadSur As Autodesk.AutoCAD.DatabaseServices.Surface = ObjOid.GetObject(OpenMode.ForRead)
                    ' Both isoline densities must be positive for the NURBS route. Any zero
                    ' density sends the surface to the explode route in the Else branch.
                    If CadSur.UIsoLineDensity > 0 AndAlso CadSur.VIsoLineDensity > 0 Then
                        Dim NurSur() As Autodesk.AutoCAD.DatabaseServices.NurbSurface = CadSur.ConvertToNurbSurface
                        If NurSur.Length > 0 Then
                            Dim PntAry As List(Of Point3d) = SupExtPoint3d.ToList3D(NurSur(0).ControlPoints)
                            ' IsOrthoGrid looks at the first NURBS patch's control points with a
                            ' 1.0 argument. It returns a pair whose two counts are both positive
                            ' only when those points form a regular grid.
                            Dim IntPar As DotNetSupp.GenInteger.IntegerPair = SupExtPoint3d.IsOrthoGrid(PntAry, 1.0)
                            If IntPar.Item1 > 0 AndAlso IntPar.Item2 > 0 Then
                                Dim GrdSur As New GridSurface
                                Dim StaNam As String = Path.GetTempPath & "tempfile.msg"
                                Dim CurExt As Extents3d = CadSur.GeometricExtents
                                Dim MinPnt As Point3d = CurExt.MinPoint
                                ' The grid spacing comes from the surface extents and the node
                                ' counts. Item1 gives the north-south count and Item2 the
                                ' east-west count. For example, an extents height of 100 with 11
                                ' rows gives intervals of 100 / 10 = 10.
                                Dim IntNS As Double = SupExtExtents3d.Height(CadSur.GeometricExtents) / (IntPar.Item1 - 1)
                                Dim IntEW As Double = SupExtExtents3d.Width(CadSur.GeometricExtents) / (IntPar.Item2 - 1)
                                GrdSur.SetParms(TinRes.StringResult, CadSur.GeometricExtents, IntNS, IntEW)
                                For Each PntLoc As Point3d In PntAry
                                    GrdSur.SetValue(PntLoc)
                                Next
                                GrdSur.IsValid = True
                                ' The grid is saved to a fixed temp file, imported under the
                                ' entered name, and deleted. A second conversion reuses and
                                ' overwrites the same path.
                                GrdSur.SaveFile(StaNam, 0)
                                Surfaces.ImportSurface(StaNam, TinRes.StringResult)
                                File.Delete(StaNam)
                            Else
                                Dim StaNam As String = Path.GetTempPath & "tempfile.mst"
                                ' When the control points are not gridded, the first NURBS patch
                                ' is triangulated. A TIN file is written only when at least one
                                ' triangle comes back.
                                Dim Tris As List(Of Triangle) = SupExtMesh.Triangles(NurSur(0), 0.0)
                                If Tris.Count > 0 Then
                                    Dim NewSur As New TinSurface
                                    NewSur.SetTriangles(Tris)
                                    NewSur.SaveFile(StaNam, 0)
                                    Surfaces.ImportSurface(StaNam, TinRes.StringResult)
                                    File.Delete(StaNam)
                                End If
                            End If
                        End If
                    Else
                        ' Fallback route: the surface is exploded, and each resulting region with
                        ' exactly three Line edges becomes one TIN triangle. The triangles index
                        ' into a shared, de-duplicated point list.
                        Dim NewHdr As TinSupport.OldHeader = Nothing
                        Dim NewPnts As New List(Of Point3d)
                        Dim NewTris As New List(Of TinSupport.TinTriangle)
                        Dim NewEdgs As New List(Of TinSupport.TinEdge)
                        Dim DbColl As New DBObjectCollection
                        NewHdr.DesStr = "CAD Surface Converted to TIN"
                        CadSur.Explode(DbColl)
                        For Each DbObj As Entity In DbColl
                            If TypeOf DbObj Is Autodesk.AutoCAD.DatabaseServices.Region Then
                                Dim MemColl As New DBObjectCollection
                                DbObj.Explode(MemColl)
                                ' A region counts only when it explodes into three members that
                                ' are all Line objects. Any other count or any curve edge leaves
                                ' LinLst short of three, and the region is skipped.
                                If MemColl.Count = 3 Then
                                    Dim LinLst As New List(Of Segment)
                                    For Each TypObj As Entity In MemColl
                                        If TypeOf TypObj Is Line Then
                                            Dim LinObj As Line = CType(TypObj, Line)
                                            LinLst.Add(New Segment(LinObj.StartPoint, LinObj.EndPoint))
                                        End If
                                    Next
                                    If LinLst.Count = 3 Then
                                        ' JoinVectors chains the three segments into ordered point
                                        ' lists, and the first chain supplies the triangle's
                                        ' corners in drawing order.
                                        Dim PntAry As List(Of Point3d) = SegmentList.JoinVectors(LinLst).Item(0)
                                        Dim PntInc As Integer = 1
                                        Dim TinTri As TinSupport.TinTriangle
                                        For Each PtrLoc As Point3d In PntAry
                                            ' CheckAdd keeps NewPnts free of repeated points, so
                                            ' IndexOf returns the shared index for a corner
                                            ' already used by a neighbouring triangle. Points past
                                            ' the third in the chain are still added but set no
                                            ' Id.
                                            SupExtPoint3d.CheckAdd(NewPnts, PtrLoc)
                                            Select Case PntInc
                                                Case 1 : TinTri.Id1 = NewPnts.IndexOf(PtrLoc)
                                                Case 2 : TinTri.Id2 = NewPnts.IndexOf(PtrLoc)
                                                Case 3 : TinTri.Id3 = NewPnts.IndexOf(PtrLoc)
                                            End Select
                                            PntInc += 1
                                        Next
                                        NewTris.Add(TinTri)
                                    End If
                                End If
                            End If
                        Next
                        ' The header counts are filled from the finished lists just before
                        ' writing. No edge records are produced, so an empty edge array goes to
                        ' WriteTinFile.
                        NewHdr.NumPts = NewPnts.Count
                        NewHdr.NumTri = NewTris.Count
                        Dim UseFil As String = Path.GetTempPath & "tempfile.xml"
                        ComSurFileIO.WriteTinFile(UseFil, 0, NewHdr, NewEdgs.ToArray, NewTris.ToArray, NewPnts.ToArray, Nothing)
                        ' The XML written to the temp folder is loaded as a TIN under the entered
                        ' name. The source surface is erased only when DELOBJ was nonzero.
                        Surfaces.LoadTinFile(UseFil, TinRes.StringResult, "")
                        If BlnDel Then
                            CadSur.UpgradeOpen()
                            CadSur.Erase()
                        End If
                    End If
                End If
            End If
            Tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Draw Boundary Polylines Triangles for Editing
    ''' </summary>
    Public Sub DrawBoundary()
        ' Draws the outer shape of a chosen TIN as closed polylines that can be edited.
        ' ComSupport.WrapTriangles traces the boundaries from the surface's basic triangles, and
        ' it receives the current text size as its second argument.
        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Surface ...", True)
            Dim SurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
            If SurInf.ValRes Then
                Dim CurSur As New TinSurface(SurInf.KeyNam)
                Dim Tris As List(Of Triangle) = CurSur.GetTrianglesBasic
                Dim TxtSiz As Double = SupExtEditor.TextSize(SupExtEditor.ActEdt)
                Dim Bndys As List(Of List(Of Point3d)) = ComSupport.WrapTriangles(Tris, TxtSiz)
                If Bndys.Count > 0 Then
                    For Each Pnts As List(Of Point3d) In Bndys
                        Dim NewPly As New Polyline
                        NewPly.SetDatabaseDefaults()
                        ' Each boundary vertex is flattened with To2D. The polyline keeps its
                        ' default elevation, so the boundary lies flat whatever the surface Z
                        ' values are.
                        For I As Integer = 0 To Pnts.Count - 1
                            NewPly.AddVertexAt(I, SupExtPoint3d.To2D(Pnts(I)), 0, 0, 0)
                        Next
                        NewPly.Closed = True
                        BlkRec.AppendEntity(NewPly)
                        Tr.AddNewlyCreatedDBObject(NewPly, True)
                    Next
                End If
            End If
            Tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Exports Points from Surface Objects
    ''' </summary>
    Public Sub ExportPts()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Surface Objects ...", True)
        ' The selection has no filter. Any entity SupExtEntity.Points can read contributes its
        ' points, and each entity type is read the same way.
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection()
        If SelRes.Status <> PromptStatus.OK Then Exit Sub
        Using SvFDD As New SaveFileDialog
            SvFDD.Filter = "All Supported Formats|*.csv;*.txt;*.mpb|Comma Separated X,Y,Z File (*.csv)|*.csv|Mass Points Binary (*.mpb)|*.mpb|Space Separated X Y Z File (*.txt)|*.txt"
            SvFDD.Title = "Specify Output File"
            ' The suggested output path is the drawing's full path with its extension changed to
            ' .csv.
            SvFDD.FileName = Path.ChangeExtension(SupExtEditor.DwgFull(SupExtEditor.ActEdt), ".csv")
            If SvFDD.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim SvfNam As String = SvFDD.FileName
            Dim AryPts As New List(Of Point3d)
            Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each Oid As ObjectId In SelRes.Value.GetObjectIds()
                    Dim CurEnt As Entity = Oid.GetObject(OpenMode.ForRead)
                    AryPts.AddRange(SupExtEntity.Points(CurEnt, New PointParms(-1.0#)))
                Next
                Tr.Commit()
            End Using
            ' Duplicates are purged and PurgeZero is applied before writing, so the count echoed
            ' at the end is the number of points written. An extension outside the three cases
            ' writes nothing but still echoes that count.
            SupExtPoint3d.PurgeDups(AryPts, False)
            SupExtPoint3d.PurgeZero(AryPts)
            Select Case Path.GetExtension(SvfNam.ToUpper)
                Case ".MPB"
                    Dim DwgCod As Integer = Project.DwgCodeGet
                    Dim CtyRec As Integer = AryPts.Count
                    Dim PntExt As Extents3d = SupExtPoint3d.Extents(AryPts)
                    ' MPB layout: 5 ASCII bytes "MPB01" written raw with no length prefix, an
                    ' Int32 drawing code, an Int32 point count, six Doubles for the min and max
                    ' extents, then three Doubles per point. The header is 5 + 4 + 4 + 48 = 61
                    ' bytes, so 1,000 points give 61 + 24,000 = 24,061 bytes.
                    Using Wtr As BinaryWriter = New BinaryWriter(File.Open(SvfNam, FileMode.Create), Encoding.ASCII)
                        Wtr.Write(Encoding.ASCII.GetBytes("MPB01")) 'FileType
                        Wtr.Write(DwgCod)
                        Wtr.Write(CtyRec)
                        Wtr.Write(PntExt.MinPoint.X)
                        Wtr.Write(PntExt.MinPoint.Y)
                        Wtr.Write(PntExt.MinPoint.Z)
                        Wtr.Write(PntExt.MaxPoint.X)
                        Wtr.Write(PntExt.MaxPoint.Y)
                        Wtr.Write(PntExt.MaxPoint.Z)
                        For Each PntLoc As Point3d In AryPts
                            Wtr.Write(PntLoc.X)
                            Wtr.Write(PntLoc.Y)
                            Wtr.Write(PntLoc.Z)
                        Next
                        Wtr.Close()
                    End Using
                Case ".CSV" 'Comma Separated File
                    ' Each point becomes one X,Y,Z text line using the writer's default number
                    ' formatting. The .TXT case below differs only in using spaces as separators.
                    Using Wtr As StreamWriter = New StreamWriter(SvfNam, False, Encoding.ASCII)
                        For Each PntLoc As Point3d In AryPts
                            Wtr.WriteLine("{0},{1},{2}", PntLoc.X, PntLoc.Y, PntLoc.Z)
                        Next
                        Wtr.Close()
                    End Using
                Case ".TXT" 'Space Separated File
                    Using Wtr As StreamWriter = New StreamWriter(SvfNam, False, Encoding.ASCII)
                        For Each PntLoc As Point3d In AryPts
                            Wtr.WriteLine("{0} {1} {2}", PntLoc.X, PntLoc.Y, PntLoc.Z)
                        Next
                        Wtr.Close()
                    End Using
            End Select
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & AryPts.Count.ToString & ") Points Extracted", True)
        End Using
    End Sub

    ''' <summary>
    ''' Manages Face Commands
    ''' </summary>
    Public Sub FaceCmds()
        ' Runs one of several 3DFACE utilities, picked by keyword, on a single filtered selection.
        ' Each branch works on FaceAry inside one shared transaction, which commits once at the
        ' end no matter which branch ran.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim KeyOpt As New PromptKeywordOptions(vbCrLf & "DS> Option:")
        KeyOpt.Keywords.Add("Boundaries")
        KeyOpt.Keywords.Add("Direction")
        KeyOpt.Keywords.Add("edGes")
        KeyOpt.Keywords.Add("Elevation")
        KeyOpt.Keywords.Add("eXplode")
        KeyOpt.Keywords.Add("Location")
        KeyOpt.Keywords.Add("Normals")
        KeyOpt.Keywords.Add("Offsets")
        KeyOpt.Keywords.Add("Point")
        KeyOpt.Keywords.Add("Restore")
        KeyOpt.Keywords.Add("Stats")
        KeyOpt.Keywords.Add("subdiVide")
        ' The keyword last used is kept under "SurFacCmd"/"PrcOpt", with Stats as the fallback. It
        ' is saved before the selection prompt, so it is remembered even when the selection is
        ' cancelled.
        KeyOpt.Keywords.Default = CStr(RegGetValue("MapWorks", "SurFacCmd", "PrcOpt", "Stats"))
        Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
        If KeyRes.Status <> PromptStatus.OK AndAlso KeyRes.Status <> PromptStatus.Keyword Then Exit Sub
        'Save settings
        RegPutValue("MapWorks", "SurFacCmd", "PrcOpt", KeyRes.StringResult)
        Dim ValArr(0) As TypedValue
        ' RESTORE rebuilds faces from lines, so it selects LINE entities. Every other option
        ' selects 3DFACE. In the RESTORE branch, FaceAry therefore holds line ids.
        ValArr.SetValue(New TypedValue(DxfCode.Start, CStr(IIf(KeyRes.StringResult.ToUpper = "RESTORE", "LINE", "3DFACE"))), 0)
        Dim ObjFlt As New SelectionFilter(ValArr)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ObjFlt)
        If SelRes.Status <> PromptStatus.OK Then Exit Sub
        Dim FaceAry As New List(Of ObjectId)(SelRes.Value.GetObjectIds)
        Dim Datbas As Database = Application.DocumentManager.MdiActiveDocument.Database
        Using Tr As Transaction = Datbas.TransactionManager.StartTransaction
            Dim Btbl As BlockTable = Datbas.BlockTableId.GetObject(OpenMode.ForWrite)
            Dim BlkRec As BlockTableRecord = Tr.GetObject(Btbl.Item(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            ' The keywords mix upper and lower case to mark their shortcut letters ("edGes",
            ' "eXplode"). Upper-casing them lets these Case labels match.
            Select Case KeyRes.StringResult.ToUpper
                Case "BOUNDARIES"
                    Dim StDat As Date = Now
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Dissolving Faces, Forming Polylines ... ", False)
                    DotNetSupp.GenSystem.DoEvents()
                    Dim DbColl As New DBObjectCollection
                    For Each FacOid As ObjectId In FaceAry
                        ' Each face becomes a closed 2D polyline through its distinct vertices.
                        ' Faces with zero area, such as edge-on or collapsed faces, are left out
                        ' so they cannot break region creation.
                        Dim FacAry As List(Of Point3d) = SupExtFace.UniquePoints(FacOid.GetObject(OpenMode.ForRead))
                        Dim BndPly As New Autodesk.AutoCAD.DatabaseServices.Polyline(FacAry.Count)
                        For I As Integer = 0 To FacAry.Count - 1
                            BndPly.AddVertexAt(I, SupExtPoint3d.To2D(FacAry(I)), 0, 0, 0)
                        Next
                        BndPly.Closed = True
                        If BndPly.Area > 0 Then DbColl.Add(BndPly)
                    Next
                    ' Regions are built from all face outlines. The first region then absorbs
                    ' every other one through a union, and each absorbed region is disposed right
                    ' after use, so only the merged outline turns into polylines.
                    Dim RegOut As DBObjectCollection = Autodesk.AutoCAD.DatabaseServices.Region.CreateFromCurves(DbColl)
                    Using FstReg As Autodesk.AutoCAD.DatabaseServices.Region = CType(RegOut.Item(0), Autodesk.AutoCAD.DatabaseServices.Region)
                        For I As Integer = 1 To RegOut.Count - 1
                            FstReg.BooleanOperation(BooleanOperationType.BoolUnite, CType(RegOut.Item(I), Autodesk.AutoCAD.DatabaseServices.Region))
                            RegOut.Item(I).Dispose()
                        Next
                        Dim PlyCol As DBObjectCollection = SupExtRegion.ToPolylines(FstReg)
                        For Each PlyObj As DBObject In PlyCol
                            ' The boundary polylines go into the current space through ActSpc, not
                            ' into the model space record opened above.
                            SupExtEditor.ActSpc.AppendEntity(CType(PlyObj, Entity))
                            Tr.AddNewlyCreatedDBObject(PlyObj, True)
                        Next
                    End Using
                    For Each Obj As DBObject In DbColl : Obj.Dispose() : Next
                    Dim EndDt As Date = Now
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Dissolving Faces, Forming Polylines ... " & EndDt.Subtract(StDat).TotalSeconds.ToString("0.0000 Seconds"), True)
                    DotNetSupp.GenSystem.DoEvents()
                Case "DIRECTION" : 'Change the direction of a face
                    Dim DirOpt As New PromptKeywordOptions(vbCrLf & "DS> Set Direction ")
                    DirOpt.Keywords.Add("clockWise")
                    DirOpt.Keywords.Add("Counterclockwise")
                    DirOpt.Keywords.Default = "Counterclockwise"
                    Dim DirRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(DirOpt)
                    If DirRes.Status <> PromptStatus.OK AndAlso DirRes.Status <> PromptStatus.Keyword Then Exit Select
                    ' The keyword string is matched exactly as "clockWise". A face is reversed
                    ' only when its current winding differs, so faces already in the wanted
                    ' direction are never opened for write.
                    Dim DirBol As Boolean = CBool(IIf(DirRes.StringResult = "clockWise", True, False))
                    For Each FacOid As ObjectId In FaceAry
                        Dim CurFac As Face = CType(FacOid.GetObject(OpenMode.ForRead), Face)
                        If SupExtFace.IsClockwise(CurFac) <> DirBol Then
                            CurFac.UpgradeOpen()
                            SupExtFace.Reverse(CurFac)
                        End If
                    Next
                Case "EDGES"
                    Dim EdgOpt As New PromptKeywordOptions(vbCrLf & "DS> SubOption:")
                    EdgOpt.Keywords.Add("Display")
                    EdgOpt.Keywords.Add("oN")
                    EdgOpt.Keywords.Add("Off")
                    EdgOpt.Keywords.Default = "Display"
                    Dim KwrRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(EdgOpt)
                    If KwrRes.Status <> PromptStatus.OK Then Exit Select
                    Select Case KwrRes.StringResult.ToUpper
                        Case "DISPLAY"
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Displaying All Faces ... ", False)
                            Dim ValAry(0) As TypedValue
                            ValAry(0) = New TypedValue(DxfCode.Start, "3DFACE")
                            Dim FltObj As New SelectionFilter(ValAry)
                            ' Display, On and Off work on every 3DFACE in the drawing, found with
                            ' SelectAll, not on the faces selected earlier.
                            Dim SpaRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(FltObj)
                            If SpaRes.Status = PromptStatus.OK Then
                                For Each FacOid As ObjectId In SpaRes.Value.GetObjectIds
                                    Dim CurFac As Face = CType(Tr.GetObject(FacOid, OpenMode.ForRead), Face)
                                    ' DrawVector paints temporary vectors in colour 7 along the
                                    ' four edges, 0-1-2-3-0. They are not database objects and
                                    ' disappear on the next regen.
                                    SupExtEditor.ActEdt.DrawVector(CurFac.GetVertexAt(0), CurFac.GetVertexAt(1), 7, False)
                                    SupExtEditor.ActEdt.DrawVector(CurFac.GetVertexAt(1), CurFac.GetVertexAt(2), 7, False)
                                    SupExtEditor.ActEdt.DrawVector(CurFac.GetVertexAt(2), CurFac.GetVertexAt(3), 7, False)
                                    SupExtEditor.ActEdt.DrawVector(CurFac.GetVertexAt(3), CurFac.GetVertexAt(0), 7, False)
                                Next
                            End If
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Displaying All Faces ... Done.", True)
                        Case "ON"
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Turning On All Face Edges ... ", False)
                            Dim ValAry(0) As TypedValue
                            ValAry(0) = New TypedValue(DxfCode.Start, "3DFACE")
                            Dim FltObj As New SelectionFilter(ValAry)
                            Dim SpaRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(FltObj)
                            If SpaRes.Status = PromptStatus.OK Then
                                For Each FacOid As ObjectId In SpaRes.Value.GetObjectIds
                                    Dim CurFac As Face = CType(Tr.GetObject(FacOid, OpenMode.ForWrite), Face)
                                    ' All four edge-visibility flags are set, which covers
                                    ' triangular faces whose third and fourth vertices coincide as
                                    ' well as true quads.
                                    For ItmInc As Short = 0 To 3 : CurFac.MakeEdgeVisibleAt(ItmInc) : Next
                                Next
                            End If
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Turning On All Face Edges ... Done.", True)
                        Case "OFF"
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Turning Off All Face Edges ... ", False)
                            Dim ValAry(0) As TypedValue
                            ValAry(0) = New TypedValue(DxfCode.Start, "3DFACE")
                            Dim FltObj As New SelectionFilter(ValAry)
                            Dim SpaRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(FltObj)
                            If SpaRes.Status = PromptStatus.OK Then
                                For Each FacOid As ObjectId In SpaRes.Value.GetObjectIds
                                    Dim CurFac As Face = CType(Tr.GetObject(FacOid, OpenMode.ForWrite), Face)
                                    For ItmInc As Short = 0 To 3 : CurFac.MakeEdgeInvisibleAt(ItmInc) : Next
                                Next
                            End If
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Turning Off All Face Edges ... Done.", True)
                    End Select
                Case "ELEVATION"
                    Dim ActOpt As New PromptKeywordOptions(vbCrLf & "DS> SubOption:")
                    ActOpt.Keywords.Add("Flatten")
                    ActOpt.Keywords.Add("Elevate")
                    ActOpt.Keywords.Default = "Flatten"
                    Dim ActRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(ActOpt)
                    If ActRes.Status <> PromptStatus.OK Then Exit Select
                    Dim ActStr As String = ""
                    ' Flatten asks for an absolute elevation. Elevate asks for a vertical
                    ' difference, which is applied as a displacement.
                    If ActRes.StringResult = "Flatten" Then ActStr = "DS> Flatten Elevation:" Else ActStr = "DS> Vertical Difference:"
                    Dim ElvOpt As New PromptDoubleOptions(vbCrLf & ActStr)
                    ElvOpt.DefaultValue = 0
                    Dim ElvRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(ElvOpt)
                    If ElvRes.Status <> PromptStatus.OK Then Exit Select
                    If ActRes.StringResult = "Flatten" Then
                        For Each FacOid As ObjectId In FaceAry
                            Dim CurFac As Face = CType(FacOid.GetObject(OpenMode.ForWrite), Face)
                            SupExtFace.Flatten(CurFac, ElvRes.Value)
                        Next
                    Else
                        ' A zero difference ends the branch before any face is opened for write,
                        ' since moving by zero changes nothing.
                        If ElvRes.Value.Equals(0.0) Then Exit Select
                        Dim VctDis As New Vector3d(0, 0, ElvRes.Value)
                        For Each FacOid As ObjectId In FaceAry
                            Dim CurFac As Face = CType(FacOid.GetObject(OpenMode.ForWrite), Face)
                            CurFac.TransformBy(Matrix3d.Displacement(VctDis))
                        Next
                    End If
                Case "EXPLODE" 'Explode Faces Into Lines
                    Dim SegAry As New List(Of Segment)
                    For Each FacOid As ObjectId In FaceAry
                        Dim CurFac As Face = CType(FacOid.GetObject(OpenMode.ForWrite), Face)
                        For LinInc As Integer = 0 To 3
                            Dim FstVrt As Integer = LinInc
                            ' Edges run from vertex i to i+1, and the fourth edge wraps from
                            ' vertex 3 back to vertex 0. On a triangle stored with vertex 3 equal
                            ' to vertex 2, the 2-to-3 edge has zero 2D length and is dropped.
                            Dim SndVrt As Integer = IIf(LinInc < 3, LinInc + 1, 0)
                            Dim CurSeg As New Segment(CurFac.GetVertexAt(FstVrt), CurFac.GetVertexAt(SndVrt))
                            ' An edge is kept only when its 2D length is positive and
                            ' SegmentList.Contains finds no segment with the same end points in
                            ' SegAry. An edge shared by two neighbouring faces therefore becomes
                            ' one line.
                            If CurSeg.Length2D > 0 AndAlso Not SegmentList.Contains(SegAry, CurSeg.BegPnt, CurSeg.EndPnt) Then
                                SegAry.Add(CurSeg)
                            End If
                        Next
                    Next
                    For Each CurSeg As Segment In SegAry
                        Dim NewLin As New Line(CurSeg.BegPnt, CurSeg.EndPnt)
                        SupExtEditor.ActSpc.AppendEntity(NewLin)
                        Tr.AddNewlyCreatedDBObject(NewLin, True)
                    Next
                    ' The faces are erased only after all their lines have been appended, since
                    ' the loop above still reads their vertices.
                    SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, FaceAry)
                Case "LOCATION"
                    Dim EnfFlg As Boolean = False
                    ' Points are picked repeatedly until a prompt returns anything other than OK.
                    ' Each pick is checked against the selected faces, and only the first face
                    ' that encloses it is used.
                    Do Until EnfFlg = True
                        Dim InsOpt As New PromptPointOptions(vbLf & "DS> Pick Point:")
                        Dim InsRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(InsOpt)
                        If InsRes.Status = PromptStatus.OK Then
                            For Each FacOid As ObjectId In FaceAry
                                Dim AryPts As List(Of Point3d) = SupExtFace.UniquePoints(FacOid.GetObject(OpenMode.ForWrite))
                                If SupExtPoint3d.Encloses(AryPts, InsRes.Value) Then
                                    Dim CurTri As New Triangle(AryPts)
                                    Dim DirVal As Double = CurTri.ElevationAt(InsRes.Value)
                                    ' A value above Double.MinValue means ElevationAt produced an
                                    ' elevation for the pick. Otherwise no point is made and the
                                    ' face search still stops.
                                    If DirVal > Double.MinValue Then
                                        Dim SurPnts As New List(Of SurveyPoint)
                                        Dim NewPnt As New SurveyPoint
                                        NewPnt.Point = "<Auto>"
                                        NewPnt.Northing = InsRes.Value.Y
                                        NewPnt.Easting = InsRes.Value.X
                                        NewPnt.Elevation = DirVal
                                        SurPnts.Add(NewPnt)
                                        ' A point with an automatic name is created at the pick's
                                        ' X and Y and the face's elevation. Points.Add returning
                                        ' fewer items than were passed is reported as a creation
                                        ' error.
                                        If Points.Add(SurPnts, True, "").Count < SurPnts.Count Then
                                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Creating Point !!!", True)
                                        End If
                                    End If
                                    Exit For
                                End If
                            Next
                        Else
                            EnfFlg = True
                        End If
                    Loop
                Case "MERGE" 'Merge Two Triangles
                    ' Pairs triangular faces that share an edge into one four-sided face. ObjOid2
                    ' holds reshaped faces and ObjOid1 holds absorbed faces. A face already in
                    ' either list is never paired again.
                    If FaceAry.Count > 1 Then
                        Dim ObjOid1 As New List(Of ObjectId)
                        Dim ObjOid2 As New List(Of ObjectId)
                        For Each FacOid As ObjectId In FaceAry
                            If Not ObjOid1.Contains(FacOid) AndAlso Not ObjOid2.Contains(FacOid) Then
                                Dim FacA As Face = CType(FacOid.GetObject(OpenMode.ForWrite), Face)
                                Dim TriA As List(Of Point3d) = SupExtFace.UniquePoints(FacA)
                                If TriA.Count = 3 Then
                                    For Each ObjOd As ObjectId In FaceAry
                                        If Not ObjOd.Equals(FacOid) AndAlso Not ObjOid1.Contains(ObjOd) AndAlso Not ObjOid2.Contains(ObjOd) Then
                                            Dim TriB As List(Of Point3d) = SupExtFace.UniquePoints(ObjOd.GetObject(OpenMode.ForWrite))
                                            If TriB.Count = 3 Then
                                                ' SupExtPoint3d.Contains returns the points the two
                                                ' triangles have in common. Exactly two shared
                                                ' points means a common edge. After both are removed
                                                ' from TriB, its remaining point is the vertex to
                                                ' add.
                                                Dim MrgLst As List(Of Point3d) = SupExtPoint3d.Contains(TriA, TriB)
                                                If MrgLst.Count = 2 Then
                                                    ' The target area is the sum of the two triangle
                                                    ' areas. Only an insertion position whose quad keeps
                                                    ' that total avoids a crossed, bow-tie outline.
                                                    Dim MrgAre As Double = Math.Abs(SupExtPoint3d.Area(TriA)) + Math.Abs(SupExtPoint3d.Area(TriB))
                                                    TriB.Remove(MrgLst.Item(0))
                                                    TriB.Remove(MrgLst.Item(1))
                                                    Dim NewPts As New List(Of Point3d)
                                                    ' Example: A = (0,0),(1,0),(1,1) and B =
                                                    ' (0,0),(1,1),(0,1) share (0,0) and (1,1), and the
                                                    ' sum is 1. Inserting (0,1) at index 1 or 2 gives a
                                                    ' crossed shape of area 0. At index 3 it gives the
                                                    ' unit square of area 1, which matches within
                                                    ' 0.0001.
                                                    For I As Integer = 1 To 3
                                                        NewPts = New List(Of Point3d)(TriA.ToArray)
                                                        NewPts.Insert(I, TriB.Item(0))
                                                        If DotNetSupp.GenDouble.FuzzEqual(Math.Abs(SupExtPoint3d.Area(NewPts)), MrgAre, 0.0001) Then
                                                            ' The surviving face takes the four points and is
                                                            ' coloured red (index 1) so the merged faces stand
                                                            ' out. Its partner is queued in ObjOid1 for erasure
                                                            ' once all pairs are found.
                                                            SupExtTransform.SetPoints(FacA.ObjectId, NewPts, 1.0)
                                                            CType(FacA, Entity).ColorIndex = 1
                                                            ObjOid2.Add(FacOid)
                                                            ObjOid1.Add(ObjOd)
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next
                        SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, ObjOid1)
                    Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Merge requires two or more selected faces !!!", True)
                    End If
                Case "NORMALS" 'Place a line in the normal direction
                    Dim ValOpt As New PromptDoubleOptions(vbCrLf & "DS> Vector Scale:")
                    ValOpt.DefaultValue = 1
                    Dim ValRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(ValOpt)
                    If ValRes.Status <> PromptStatus.OK Then Exit Select
                    For Each FacOid As ObjectId In FaceAry
                        Dim CurFac As Face = CType(FacOid.GetObject(OpenMode.ForRead), Face)
                        ' Only triangular faces get a normal line. It starts at the face centroid
                        ' and runs along the face normal multiplied by the scale, so a scale of 2
                        ' gives a line twice the normal's length.
                        If SupExtFace.IsTriangle(CurFac) Then
                            Using NewLin As New Line
                                NewLin.SetDatabaseDefaults()
                                Dim NewVec As Vector3d = SupExtFace.Normal(CurFac)
                                NewVec = NewVec.MultiplyBy(ValRes.Value)
                                NewLin.StartPoint = SupExtFace.Centroid(CurFac)
                                NewLin.EndPoint = NewLin.StartPoint.Add(NewVec)
                                BlkRec.AppendEntity(NewLin)
                                Tr.AddNewlyCreatedDBObject(NewLin, True)
                            End Using
                        End If
                    Next
                Case "OFFSETS"
                    Dim UseOpt As New PromptDoubleOptions(vbCrLf & "DS> Offset Distance:")
                    UseOpt.DefaultValue = 1
                    Dim UseRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(UseOpt)
                    If UseRes.Status <> PromptStatus.OK Then Exit Select
                    For Each FacOid As ObjectId In FaceAry
                        Dim CurFac As Face = CType(FacOid.GetObject(OpenMode.ForRead), Face)
                        If SupExtFace.IsTriangle(CurFac) Then
                            ' Each triangular face is cloned onto the current layer with colour
                            ' ByLayer (256). The copy is then moved along the source face's normal
                            ' by the offset distance, so a negative distance moves it to the other
                            ' side.
                            Using NewFac As Face = CType(CurFac.Clone, Face)
                                NewFac.LayerId = SupExtDatabase.ActDbs.Clayer
                                NewFac.ColorIndex = 256
                                Dim UseVec As Vector3d = SupExtFace.Normal(CurFac)
                                UseVec = UseVec.MultiplyBy(UseRes.Value)
                                NewFac.TransformBy(Matrix3d.Displacement(UseVec))
                                BlkRec.AppendEntity(NewFac)
                                Tr.AddNewlyCreatedDBObject(NewFac, True)
                            End Using
                        End If
                    Next
                Case "POINT"
                    Dim PntOpt As New PromptPointOptions(vbLf & "DS> New Point:")
                    Dim PntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
                    If PntRes.Status <> PromptStatus.OK Then Exit Select
                    ' GetRadius sets a capture distance around the new point, and a radius of zero
                    ' or less ends the branch. Every vertex of every selected face within that
                    ' distance is moved onto the point, which stitches nearby corners together.
                    Dim PntRad As Double = SupExtEditor.GetRadius(SupExtEditor.ActEdt, PntRes.Value)
                    If PntRad <= 0 Then Exit Select
                    For Each FacOid As ObjectId In FaceAry
                        Dim UseFac As Face = FacOid.GetObject(OpenMode.ForWrite)
                        For I As Integer = 0 To 3
                            If ExtMath.Distance(UseFac.GetVertexAt(I), PntRes.Value, False) <= PntRad Then
                                UseFac.SetVertexAt(I, PntRes.Value)
                            End If
                        Next
                    Next
                Case "RESTORE"
                    Dim ItmCnt As Integer = 0
                    Dim SegLst As New List(Of Segment)
                    Dim PntLst As New List(Of Point3d)
                    ' Rebuilds 3DFACEs from selected lines. PntLst keeps each distinct 3D end
                    ' point so elevations can be recovered. SegLst keeps each distinct line with
                    ' positive 2D length, the same test the Explode branch uses.
                    For Each LinOid As ObjectId In FaceAry
                        Dim LinObj As Line = CType(LinOid.GetObject(OpenMode.ForRead), Line)
                        SupExtPoint3d.CheckAdd(PntLst, LinObj.StartPoint)
                        SupExtPoint3d.CheckAdd(PntLst, LinObj.EndPoint)
                        Dim NewSeg As New Segment(LinObj.StartPoint, LinObj.EndPoint)
                        If NewSeg.Length2D > 0 AndAlso Not SegmentList.Contains(SegLst, NewSeg.BegPnt, NewSeg.EndPnt) Then SegLst.Add(NewSeg)
                    Next
                    ' The lines are copied flat at Z 0, because regions need coplanar curves. The
                    ' flat copies are disposed in the Finally block whether or not region creation
                    ' succeeds.
                    Dim PltCol As New DBObjectCollection
                    For Each PrfSeg As Segment In SegLst
                        Dim FstLoc As Point3d = New Point3d(PrfSeg.BegPnt.X, PrfSeg.BegPnt.Y, 0)
                        Dim SndLoc As Point3d = New Point3d(PrfSeg.EndPnt.X, PrfSeg.EndPnt.Y, 0)
                        PltCol.Add(New Line(FstLoc, SndLoc))
                    Next
                    Try
                        Dim RegOut As DBObjectCollection = Autodesk.AutoCAD.DatabaseServices.Region.CreateFromCurves(PltCol)
                        For Each RegObj As Autodesk.AutoCAD.DatabaseServices.Region In RegOut
                            If Not IsNothing(RegObj) Then
                                Dim PltOut As DBObjectCollection = SupExtRegion.ToPolylines(RegObj)
                                If PltOut.Count = 1 Then
                                    Using CurPlt As Autodesk.AutoCAD.DatabaseServices.Polyline = CType(PltOut.Item(0), Autodesk.AutoCAD.DatabaseServices.Polyline)
                                        ' A region is used only when it turns into exactly one
                                        ' polyline with three or four vertices. Larger loops,
                                        ' which cannot be a single 3DFACE, are skipped.
                                        If DotNetSupp.GenInteger.Between(CurPlt.NumberOfVertices, 3, 4) Then
                                            Dim VerAry As New List(Of Point3d)
                                            For I As Integer = 0 To CurPlt.NumberOfVertices - 1
                                                Dim CurPnt As Point2d = CurPlt.GetPoint2dAt(I)
                                                For J As Integer = 0 To PntLst.Count - 1
                                                    ' Each flat vertex gets its elevation back from the
                                                    ' first stored end point whose X and Y agree to four
                                                    ' decimal places. For example, a vertex at
                                                    ' (10.00004, 5.0) matches a stored (10.0, 5.0,
                                                    ' 102.3) and takes Z 102.3.
                                                    If DotNetSupp.GenDouble.RoundTo(PntLst.Item(J).X, 4) = DotNetSupp.GenDouble.RoundTo(CurPnt.X, 4) Then
                                                        If DotNetSupp.GenDouble.RoundTo(PntLst.Item(J).Y, 4) = DotNetSupp.GenDouble.RoundTo(CurPnt.Y, 4) Then VerAry.Add(PntLst.Item(J)) : Exit For
                                                    End If
                                                Next
                                            Next
                                            ' A three-vertex match repeats the first vertex as the
                                            ' fourth, which is how a 3DFACE stores a triangle.
                                            ' When fewer points matched, no face is made.
                                            If VerAry.Count = 3 Then VerAry.Add(VerAry.Item(0))
                                            If VerAry.Count = 4 Then
                                                Dim NewFac As New Autodesk.AutoCAD.DatabaseServices.Face
                                                NewFac.SetDatabaseDefaults()
                                                For I As Integer = 0 To 3
                                                    NewFac.SetVertexAt(I, VerAry.Item(I))
                                                Next
                                                BlkRec.AppendEntity(NewFac)
                                                Tr.AddNewlyCreatedDBObject(NewFac, True)
                                            End If
                                            ' The counter goes up for every polyline with three or
                                            ' four vertices, even when no face was created from
                                            ' it.
                                            ItmCnt += 1
                                        End If
                                    End Using
                                End If
                                PltOut.Dispose()
                            End If
                            RegObj.Dispose()
                        Next
                        ' The source lines are erased only when DELOBJ is 1. The echoed total
                        ' follows that step.
                        If Application.GetSystemVariable("DELOBJ") = 1 Then SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, FaceAry)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Restored (" & ItmCnt & ") 3dFace Objects", True)
                    Catch ex As System.Exception
                        ' Any exception raised while building or converting regions is reported in
                        ' a message box. The temporary lines are still disposed by the Finally
                        ' block.
                        MsgBox("Error Building Region Collection", MsgBoxStyle.Exclamation, "3dFace Reconstruct")
                    Finally
                        For Each DbObj As Line In PltCol : DbObj.Dispose() : Next
                    End Try
                Case "STATS" 'Show Statistics
                    Dim TriAry As New List(Of Triangle)
                    For Each ObjId In FaceAry
                        Dim Fac As Face = CType(ObjId.GetObject(OpenMode.ForRead), Face)
                        Dim FacPrm As List(Of Point3d) = SupExtFace.Points(Fac)
                        Dim FacUni As List(Of Point3d) = SupExtFace.UniquePoints(Fac)
                        ' A face with three distinct points adds one triangle. Any other face is
                        ' split along its 0-2 diagonal into triangles (0,1,2) and (0,2,3) before
                        ' the statistics are computed.
                        If FacUni.Count = 3 Then
                            TriAry.Add(New Triangle(FacUni))
                        Else
                            TriAry.Add(New Triangle(FacPrm(0), FacPrm(1), FacPrm(2), 0))
                            TriAry.Add(New Triangle(FacPrm(0), FacPrm(2), FacPrm(3), 0))
                        End If
                    Next
                    ' TriangleList.Statistics returns label/value pairs, which fill a grid that is
                    ' shown through PromptOutput. The grid is disposed once the Using block ends.
                    Dim TriDic As Dictionary(Of String, String) = TriangleList.Statistics(TriAry)
                    Using DtGrd As New DataGridView
                        DotNetSupp.GenDataGrid.FillFromDictionary(DtGrd, TriDic)
                        SupExtDataGrid.PromptOutput(DtGrd)
                    End Using
                Case "SUBDIVIDE" 'subDivide Into Multiple Faces at Points Along Edges
                    Dim IntOpt As New PromptIntegerOptions(vbCrLf & "DS> Number of Divisions:")
                    ' Zero and negative division counts are rejected by the prompt itself, so
                    ' SubDivide always receives a positive integer.
                    IntOpt.AllowZero = False
                    IntOpt.AllowNegative = False
                    IntOpt.DefaultValue = 10
                    Dim IntRes As PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(IntOpt)
                    If IntRes.Status = PromptStatus.OK Then
                        For Each FacOid As ObjectId In FaceAry
                            ' SubDivide returns new unsaved faces, and each is appended to model
                            ' space here. The original faces are left in place.
                            Dim TriAry As List(Of Face) = SupExtFace.SubDivide(FacOid.GetObject(OpenMode.ForRead), IntRes.Value)
                            For Each NewTri As Face In TriAry
                                NewTri.SetDatabaseDefaults()
                                BlkRec.AppendEntity(NewTri)
                                Tr.AddNewlyCreatedDBObject(NewTri, True)
                            Next
                        Next
                    End If
            End Select
            Tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Imports Surfaces 
    ''' </summary>
    Public Sub Import()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Using OpenDialog As New OpenFileDialog
            OpenDialog.Title = "Select Surface Files"
            ' The dialog filter comes from ComSurFileIO's import list, and several files can be
            ' chosen at once. Each file is imported under its file name without the extension.
            OpenDialog.Filter = DotNetSupp.GenSystem.ExtFilters(ComSurFileIO.SurImpFmtList)
            OpenDialog.Multiselect = True
            If OpenDialog.ShowDialog <> DialogResult.OK Then Exit Sub
            ' The grid and TIN import extensions are joined into upper-case strings. A file's
            ' extension is found by a substring search, and the grid list is tested first, so an
            ' extension that appears in both lists is loaded as a grid.
            Dim GrdExt As String = DotNetSupp.GenSystem.ExtString(GridSupport.GrdImportFilters).ToUpper
            Dim TinExt As String = DotNetSupp.GenSystem.ExtString(TinSupport.TinImportFilters).ToUpper
            Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each ImpFil As String In OpenDialog.FileNames
                    Dim SrcNam As String = Path.GetFileNameWithoutExtension(ImpFil)
                    Dim FilExt As String = Path.GetExtension(ImpFil).ToUpper
                    If GrdExt.Contains(FilExt) Then
                        Surfaces.LoadGridFile(ImpFil, SrcNam, "")
                    ElseIf TinExt.Contains(FilExt) Then
                        Surfaces.LoadTinFile(ImpFil, SrcNam, "")
                    End If
                Next
                Tr.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Calculate the Average Offset Between Surfaces
    ''' </summary>
    Public Sub OffsetAverage()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Primary Surface ...", True)
            ' Two surfaces are chosen in turn, and each is loaded as a TinSurface through its key
            ' name. The offset is measured from each primary triangle to the secondary surface.
            Dim PrmInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
            If PrmInf.ValRes Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Secondary Surface ...", True)
                Dim SecInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                If SecInf.ValRes Then
                    Dim PrmNam As String = Surfaces.KeyName(PrmInf.SurNam)
                    Dim SecNam As String = Surfaces.KeyName(SecInf.SurNam)
                    Dim PrmSur As TinSurface = New TinSurface(PrmNam)
                    Dim SecSur As TinSurface = New TinSurface(SecNam)
                    If PrmSur IsNot Nothing AndAlso SecSur IsNot Nothing Then
                        Dim StrDat As Date = Now
                        Dim DifDis As New List(Of Double)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Triangles ... ", False)
                        DotNetSupp.GenSystem.DoEvents()
                        Dim PrmTri As List(Of Triangle) = PrmSur.GetTrianglesBasic
                        Dim SecTri As List(Of Triangle) = SecSur.GetTrianglesBasic
                        Dim EndDat As Date = Now
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Triangles ... " & EndDat.Subtract(StrDat).TotalSeconds.ToString("0.0000 Seconds"), True)
                        DotNetSupp.GenSystem.DoEvents()
                        ' For each primary triangle, a line runs from its centroid one normal
                        ' length along the face normal. SecSur.Intersection projects that line
                        ' onto the secondary surface.
                        For Each PrmTrn As Triangle In PrmTri
                            Dim PrmPnt As Point3d = PrmTrn.Centroid(-1)
                            Dim PrmPt2 As Point3d = PrmPnt.Add(PrmTrn.Normal)
                            Dim SecItr As Point3d = SecSur.Intersection(PrmPnt, PrmPt2)
                            ' The secondary triangle lying under the centroid is located first.
                            ' Only when one is found is the exact hit computed against that
                            ' triangle, which rejects centroids outside the secondary surface.
                            Dim FacOut As Integer = TriangleList.FindTriangleAt(SecTri, PrmPnt)
                            If FacOut > -1 Then
                                Dim IntPnt As Point3d = SecTri(FacOut).Intersect(PrmPnt, SecItr)
                                If SupExtPoint3d.IsValid(IntPnt) Then
                                    ' Each valid hit draws a red (index 1) temporary line from the
                                    ' centroid, and its distance is recorded with the true-flag
                                    ' form of ExtMath.Distance. The average, minimum and maximum
                                    ' are echoed only when at least one distance was found.
                                    SupExtEditor.DrawLine(SupExtEditor.ActEdt, PrmPnt, IntPnt, 1)
                                    DifDis.Add(ExtMath.Distance(PrmPnt, IntPnt, True))
                                End If
                            End If
                        Next
                        If DifDis.Count > 0 Then
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "Average: " & DotNetSupp.GenDouble.Average(DifDis).ToString("0.000"), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "Minimum: " & DotNetSupp.GenDouble.Minimum(DifDis).ToString("0.000"), True)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "Maximum: " & DotNetSupp.GenDouble.Maximum(DifDis).ToString("0.000"), True)
                        End If
                        PrmSur = Nothing
                        SecSur = Nothing
                    End If
                End If
            End If
            Tr.Commit()
        End Using
    End Sub

    '''  Osmodes
    '''--------
    ''' Bit    Osnap Setting       Value32   Value
    ''' 0      None                0         0
    ''' 1      Endpoint            1         1
    ''' 2      Midpoint            2         2
    ''' 3      Center              4         4
    ''' 4      Node                8         8
    ''' 5      Quadrant            16        16
    ''' 6      Intersection        32        32
    ''' 7      Insertion           64        64
    ''' 8      Perpendicular       128       128
    ''' 9      Tangent             256       256
    ''' 10     Nearest             512       512
    ''' 11     Apparent            1024      1024
    ''' 12     Extension           2048      2048
    ''' 13     Parallel            4096      4096
    ''' 14     Not used (Default)  8192      8192

    ''' <summary>
    ''' Surface Point Editor
    ''' </summary>
    Public Sub PointEdit()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim SurInf As New Surfaces.SurfaceInfo
        Dim SurStr As String = "SurPntEdt"
        ' The surface is chosen in its own short transaction that is committed at once. Later
        ' prompts then run with no transaction open while the user picks objects.
        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Surface ...", True)
            SurInf = Surfaces.EditorSelect()
            Tr.Commit()
        End Using
        ' Boundary edits a TIN's vertex elevations inside a picked closed object. Tags places
        ' elevation text that can be edited.
        If SurInf.ValRes Then
            Dim MthOpt As New PromptKeywordOptions(vbCrLf & "DS> Method:")
            MthOpt.Keywords.Add("Boundary")
            MthOpt.Keywords.Add("Tags")
            MthOpt.Keywords.Default = CStr(RegGetValue("MapWorks", SurStr, "MthOpt", "Boundary"))
            Dim MthRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(MthOpt)
            If MthRes.Status <> PromptStatus.OK AndAlso MthRes.Status <> PromptStatus.Keyword Then 'Get method
                Exit Sub
            End If
            RegPutValue("MapWorks", SurStr, "MthOpt", MthRes.StringResult)
            Select Case MthRes.StringResult
                Case "Boundary"
                    Dim IncOpt As New PromptEntityOptions(vbCrLf & "DS> Closed Object:") 'Get included area
                    Dim FltTyp As New List(Of TypedValue)
                    FltTyp.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                    Dim IncRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(IncOpt)
                    If IncRes.Status <> PromptStatus.OK Then
                        Exit Sub
                    End If
                    Dim VerOpt As New PromptKeywordOptions(vbCrLf & "DS> Change:")
                    VerOpt.Keywords.Add("Absolute")
                    VerOpt.Keywords.Add("Relative")
                    VerOpt.Keywords.Default = CStr(RegGetValue("MapWorks", SurStr, "VerOpt", "Absolute"))
                    Dim VerRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(VerOpt)
                    If VerRes.Status <> PromptStatus.OK AndAlso VerRes.Status <> PromptStatus.Keyword Then Exit Sub
                    Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        ' VerVal is 1 for Absolute and -1 for Relative. Only its equality with 1
                        ' is tested later.
                        Dim VerVal As Integer = CType(IIf(VerRes.StringResult = "Absolute", 1, -1), Integer)
                        Dim CadEnt As Entity = IncRes.ObjectId.GetObject(OpenMode.ForRead)
                        Dim AryPts As List(Of Point3d) = SupExtEntity.Points(CadEnt, New PointParms(-1))
                        Dim AryExt As Extents3d = SupExtPoint3d.Extents(AryPts)
                        Dim ItpOpt As New PromptDoubleOptions(vbCrLf & "DS> " & VerRes.StringResult & " Value:")
                        ' The default value offered is the elevation of the boundary entity
                        ' itself.
                        ItpOpt.DefaultValue = SupExtEntity.GetElevation(CadEnt)
                        Dim ItpRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(ItpOpt)
                        If ItpRes.Status = PromptStatus.OK Then
                            RegPutValue("MapWorks", SurStr, "VerOpt", VerRes.StringResult)
                            Dim NewElv As Double = 0
                            Dim SurNam As String = Surfaces.KeyName(SurInf.SurNam)
                            ' The key name's prefix decides the surface type. TIN surfaces are
                            ' loaded, edited point by point and saved back. GRD surfaces are
                            ' loaded.
                            If SurNam.StartsWith("TIN[") Then
                                Dim CurSur As New TinSurface
                                CurSur.LoadTin(SurNam, False)
                                Dim PntAry As List(Of Point3d) = CurSur.Points
                                For PI As Integer = 0 To PntAry.Count - 1
                                    Dim CurPnt As Point3d = PntAry.Item(PI)
                                    ' A vertex is changed only when its X and Y fall inside the
                                    ' boundary polygon. The polygon's extents are passed along
                                    ' with its points.
                                    If ExtMath.PntInPoly(CurPnt, AryExt, AryPts, False) Then
                                        ' Absolute replaces Z and Relative adds to it. For
                                        ' example, a vertex at Z 100 becomes 105 with Absolute
                                        ' 105, or 102.5 with Relative 2.5.
                                        NewElv = IIf(VerVal = 1, ItpRes.Value, CurPnt.Z + ItpRes.Value)
                                        CurPnt = New Point3d(CurPnt.X, CurPnt.Y, NewElv)
                                        PntAry(PI) = CurPnt
                                    End If
                                Next
                                ' The edited list is assigned back to the surface before SaveTin.
                                ' Vertices are changed only through that assignment.
                                CurSur.Points = PntAry
                                CurSur.SaveTin("")
                                CurSur = Nothing
                            ElseIf SurNam.StartsWith("GRD[") Then
                                Dim CurSur As New GridSurface
                                CurSur.LoadGrid(SurNam)
                            End If
                        End If
                        Tr.Commit()
                    End Using
                    SupExtEditor.ActEdt.Regen()
                Case "Tags"
                    Dim BndOpt As New PromptPointOptions(vbCrLf & "DS> First Corner:")
                    Dim BndRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(BndOpt)
                    If BndRes.Status = PromptStatus.OK Then
                        Dim CrnOpt As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", BndRes.Value)
                        Dim CrnRes As PromptPointResult = SupExtEditor.ActEdt.GetCorner(CrnOpt)
                        If CrnRes.Status = PromptStatus.OK Then
                            Dim HldExt As New Extents3d : HldExt.AddPoint(BndRes.Value) : HldExt.AddPoint(CrnRes.Value)
                            Dim AryPnts As New List(Of Point3d)
                            Dim AryOids As New List(Of ObjectId)
                            ' LUPREC sets how many decimals the elevation text shows. It is read
                            ' once, so every tag in this run uses the same format.
                            Dim UipPrc As Integer = CInt(Application.GetSystemVariable("LUPREC"))
                            Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                                For Each PntLoc As Point3d In AryPnts
                                    Using NewTxt As New MText
                                        NewTxt.SetDatabaseDefaults()
                                        NewTxt.Location = PntLoc
                                        NewTxt.Contents = PntLoc.Z.ToString("F" & UipPrc.ToString)
                                        BlkRec.AppendEntity(NewTxt)
                                        Tr.AddNewlyCreatedDBObject(NewTxt, True)
                                        AryOids.Add(NewTxt.ObjectId)
                                    End Using
                                Next
                                Tr.Commit()
                            End Using
                            Dim EndFlg As Boolean = False
                            ' Tags are edited one at a time until the pick is cancelled or ends
                            ' with Enter. Each edit commits in its own transaction.
                            Do Until EndFlg = True
                                Dim TagOpt As New PromptEntityOptions(vbLf & "DS> Select Tag:")
                                TagOpt.SetRejectMessage("DS> Selected Object Was Not Mtext !!!")
                                TagOpt.AddAllowedClass(GetType(MText), True)
                                TagOpt.AllowNone = True
                                Dim TagRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(TagOpt)
                                If TagRes.Status <> PromptStatus.OK Then
                                    EndFlg = True
                                Else
                                    Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                        Dim TagOid As ObjectId = TagRes.ObjectId
                                        Dim TxtObj As MText = CType(TagOid.GetObject(OpenMode.ForWrite), MText)
                                        Dim ElvOpt As New PromptDoubleOptions(vbCrLf & "DS> New Elevation:")
                                        ElvOpt.DefaultValue = TxtObj.Location.Z
                                        Dim ElvRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(ElvOpt)
                                        If ElvRes.Status = PromptStatus.OK Then
                                            ' The new elevation replaces the tag's text in
                                            ' fixed-point form. For example, with LUPREC 2, an
                                            ' entry of 101.237 is shown as "101.24".
                                            TxtObj.Contents = ElvRes.Value.ToString("F" & UipPrc.ToString)
                                            SupExtPoint3d.SetElevAbsolute(TxtObj.Location, ElvRes.Value)
                                        End If
                                        Tr.Commit()
                                    End Using
                                End If
                            Loop
                            Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                                ' The temporary tags created above are erased once editing ends,
                                ' and a regen refreshes the display.
                                SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, AryOids)
                                Tr.Commit()
                            End Using
                            SupExtEditor.ActEdt.Regen()
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Create TinSurface Quickly
    ''' </summary>
    Public Sub QuickMake()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim StrPrf As String = "SurQuiMak"
        Dim Values As New List(Of TypedValue)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Surface Objects ...", True)
        ' The "*" start name admits every entity type. A null selection value, as after a cancel,
        ' ends the command.
        Values.Add(New TypedValue(DxfCode.Start, "*"))
        Dim Filter As New SelectionFilter(Values.ToArray)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
        If SelRes.Value Is Nothing Then Exit Sub
        Dim OptStr As New PromptKeywordOptions(vbLf & "DS> Option:")
        OptStr.Keywords.Add("Density")
        OptStr.Keywords.Add("Standard")
        OptStr.Keywords.Default = CStr(RegGetValue("MapWorks", StrPrf, "PriOpt", "Standard"))
        Dim StrRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(OptStr)
        If StrRes.Status <> PromptStatus.OK Then Exit Sub
        Dim AryPts As New List(Of Point3d)
        RegPutValue("MapWorks", StrPrf, "PriOpt", StrRes.StringResult)
        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            Dim Beg1 As Date = Now
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Points ... ", False)
            DotNetSupp.GenSystem.DoEvents()
            For Each PntOid As ObjectId In SelRes.Value.GetObjectIds
                ' Points are gathered from every selected entity with default PointParms and
                ' pooled before any option is applied.
                Dim PntDat As List(Of Point3d) = SupExtEntity.Points(PntOid.GetObject(OpenMode.ForRead), New PointParms)
                AryPts.AddRange(PntDat.ToArray)
            Next
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Points ... " & Now.Subtract(Beg1).TotalSeconds.ToString("0.0000 Seconds"), True)
            DotNetSupp.GenSystem.DoEvents()
            ' Density replaces each point's Z with a value based on how many other points lie
            ' within the search radius. Standard keeps the collected elevations.
            If StrRes.StringResult = "Density" Then
                Dim DisOpt As New PromptDistanceOptions(vbCrLf & "DS> Search Radius:")
                DisOpt.DefaultValue = CDbl(RegGetValue("MapWorks", StrPrf, "DenRad", 10.0#))
                DisOpt.AllowNone = True
                Dim DisRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(DisOpt)
                If DisRes.Status = PromptStatus.OK Then
                    Dim ElvOpt As New PromptKeywordOptions(vbLf & "DS> Elev Factor:")
                    ElvOpt.Keywords.Add("Add")
                    ElvOpt.Keywords.Add("Subtract")
                    ElvOpt.Keywords.Add("Multiply")
                    ElvOpt.Keywords.Add("Divide")
                    ElvOpt.Keywords.Add("None")
                    ElvOpt.Keywords.Default = CStr(RegGetValue("MapWorks", StrPrf, "DenOpt", "None"))
                    ElvOpt.AllowNone = True
                    Dim ElvRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(ElvOpt)
                    If ElvRes.Status = PromptStatus.OK Then
                        Dim DenBeg As Date = Now
                        Dim NewPnts As New List(Of Point3d)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Applying Density ... ", False)
                        DotNetSupp.GenSystem.DoEvents()
                        ' Every point is compared with every other point, so the work grows with
                        ' the square of the point count.
                        For Each PntLst As Point3d In AryPts
                            Dim DenInc As Integer = 0
                            For Each TstPnt As Point3d In AryPts
                                ' A point is not counted as its own neighbour, and neither is an
                                ' exact duplicate of it. Only points at or inside the radius are
                                ' counted.
                                If Not PntLst.Equals(TstPnt) AndAlso SupExtPoint3d.DistanceTo(PntLst, TstPnt, False) <= DisRes.Value Then DenInc += 1
                            Next
                            Dim NewElv As Double = PntLst.Z
                            ' Example: a point at Z 100 with 4 neighbours becomes 104 with Add, 96
                            ' with Subtract, 400 with Multiply, 25 with Divide and 4 with None.
                            Select Case ElvRes.StringResult
                                Case "Add" : NewElv += DenInc
                                Case "Subtract" : NewElv -= DenInc
                                Case "Multiply" : NewElv *= DenInc
                                Case "Divide" : NewElv /= DenInc
                                Case "None" : NewElv = DenInc
                            End Select
                            NewPnts.Add(New Point3d(PntLst.X, PntLst.Y, NewElv))
                        Next
                        AryPts = New List(Of Point3d)(NewPnts.ToArray)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Applying Density ... " & Now.Subtract(DenBeg).TotalSeconds.ToString("0.0000 Seconds"), True)
                        DotNetSupp.GenSystem.DoEvents()
                        ' The radius and factor are saved only after the density pass has run, so
                        ' a cancelled run keeps the earlier defaults.
                        RegPutValue("MapWorks", StrPrf, "DenRad", DisRes.Value)
                        RegPutValue("MapWorks", StrPrf, "DenOpt", ElvRes.StringResult)
                        NewPnts.Clear()
                    End If
                End If
            End If
            ' Duplicates are purged after the optional density pass. At least three distinct
            ' points are required before a TIN is built.
            SupExtPoint3d.PurgeDups(AryPts, False)
            If AryPts.Count > 2 Then
                Dim StrDat As Date = Now
                Dim SurNam As String = DotNetSupp.GenDateTime.DateTimeKey(Nothing)
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface [" & SurNam & "] with (" & AryPts.Count & ") Points ... ", False)
                DotNetSupp.GenSystem.DoEvents()
                Dim NewTin As New TinSurface()
                NewTin.SetPoints(AryPts)
                ' The points are triangulated with Build, and the surface is saved under a
                ' date-time key, so each run makes a new surface.
                NewTin.Build(True)
                NewTin.SaveTin(SurNam)
                Application.SetSystemVariable("USERS4", "Surfaces")
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface [" & SurNam & "] with (" & AryPts.Count & ") Points ... " & Now.Subtract(StrDat).TotalSeconds.ToString("0.000 Seconds"), True)
                DotNetSupp.GenSystem.DoEvents()
            End If
            Tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Plots Sections to Plan View
    ''' </summary>
    Public Sub SectToPlan()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        ' SecInt starts at 100 on every call. The Tag branch uses it as the station step, so
        ' stations default to 0, 100, 200 and so on.
        Dim SecInt As Double = 100
        Dim IntBeg As Double
        Dim ElvBeg As Double
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Interval (" & SecInt.ToString("0.00") & ")", True)
        Dim EntOpt As New PromptKeywordOptions(vbCrLf & "DS> Option ")
        EntOpt.Keywords.Add("Breaks")
        EntOpt.Keywords.Add("Interval")
        EntOpt.Keywords.Add("Process")
        EntOpt.Keywords.Add("Tag")
        EntOpt.Keywords.Default = CStr(RegGetValue("MapWorks", "SurCnvSec", "KeyOpt", "Tag"))
        Dim EntRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(EntOpt)
        If EntRes.Status <> PromptStatus.OK Then Exit Sub
        RegPutValue("MapWorks", "SurCnvSec", "KeyOpt", EntRes.StringResult)
        Select Case EntRes.StringResult.ToUpper
            Case "BREAKS"
                Dim NamOpt As New PromptStringOptions(vbCrLf & "DS> Break ID String:")
                ' The break ID pattern defaults to "EP#". Each "#" is replaced by a running
                ' counter, giving EP1, EP2 and so on.
                NamOpt.DefaultValue = CStr(RegGetValue("MapWorks", "SurCnvSec", "IdsOpt", "EP#"))
                Dim NamRes As PromptResult = SupExtEditor.ActEdt.GetString(NamOpt)
                If NamRes.Status <> PromptStatus.OK Then Exit Select
                RegPutValue("MapWorks", "SurCnvSec", "IdsOpt", NamRes.StringResult)
                Dim CurOsmod As Integer = CInt(Application.GetSystemVariable("OSMODE"))
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap set to EndPoint ...", True)
                ' OSMODE 1 is Endpoint only, so break points snap to section vertices. The earlier
                ' value is restored when the loop ends.
                Application.SetSystemVariable("OSMODE", 1)
                Dim CntLst As Integer = 1
                Do
                    Dim BndOpt As New PromptPointOptions(vbCrLf & "DS> Break Point:")
                    BndOpt.AllowNone = True
                    Dim BndRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(BndOpt)
                    If BndRes.Status <> PromptStatus.OK Then Exit Do
                    Dim NamTxt As String = NamRes.StringResult
                    NamTxt = NamTxt.Replace("#", CntLst.ToString)
                    Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                        Dim NewTxt As New DBText
                        NewTxt.SetDatabaseDefaults()
                        NewTxt.TextString = NamTxt
                        ' Break text is a quarter of TEXTSIZE, centred both ways on the picked
                        ' point. Its alignment point therefore equals the vertex that the Process
                        ' branch later matches.
                        NewTxt.Height = SupExtDatabase.ActDbs.Textsize * 0.25
                        NewTxt.HorizontalMode = TextHorizontalMode.TextCenter
                        NewTxt.VerticalMode = TextVerticalMode.TextVerticalMid
                        NewTxt.AlignmentPoint = BndRes.Value
                        BlkRec.AppendEntity(NewTxt)
                        Tr.AddNewlyCreatedDBObject(NewTxt, True)
                        Tr.Commit()
                    End Using
                    CntLst += 1
                Loop
                Application.SetSystemVariable("OSMODE", CurOsmod)
            Case "INTERVAL"
                Dim IntOpt As New PromptDoubleOptions(vbCrLf & "DS> Interval Value:")
                IntOpt.DefaultValue = SecInt
                Dim IntRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(IntOpt)
                If IntRes.Status <> PromptStatus.OK Then Exit Select
                SecInt = IntRes.Value
            Case "PROCESS"
                ' Process turns section polylines back into plan-view 3D polylines along a chosen
                ' alignment. An invalid alignment, a cancelled selection or a cancelled
                ' exaggeration prompt jumps to the end label.
                Dim AlgRes As Alignments.AlignInfo = Alignments.SelectAlignment()
                If AlgRes.HorOid.IsValid = False Then
                    GoTo EndSub
                End If
                SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Section Polylines, Break & Tag Annotation  ...")
                Dim Values As New List(Of TypedValue)
                ' One selection gathers three roles. TEXT objects are break labels, MTEXT objects
                ' are station/elevation tags, and LWPOLYLINE objects are the section profiles.
                Values.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE,MTEXT,TEXT"))
                Dim Filter As New SelectionFilter(Values.ToArray)
                Dim SelTag As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
                If SelTag.Status <> PromptStatus.OK Then
                    GoTo EndSub
                End If
                Dim ResValu As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> Exaggeration:")
                ResValu.DefaultValue = 1.0#
                Dim ResFact As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(ResValu)
                If ResFact.Status <> PromptStatus.OK Then GoTo EndSub
                Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                    Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                    Dim PrfOid As List(Of ObjectId) = New List(Of ObjectId)
                    Dim LayOid As Dictionary(Of String, ObjectId) = New Dictionary(Of String, ObjectId)
                    Dim TxtPnt As Dictionary(Of Point2d, String) = New Dictionary(Of Point2d, String)
                    Dim TagPnt As Dictionary(Of Point3d, Point2d) = New Dictionary(Of Point3d, Point2d)
                    Dim IdsDic As Dictionary(Of String, SortedDictionary(Of Double, Point3d)) = New Dictionary(Of String, SortedDictionary(Of Double, Point3d))
                    For Each ObjOid As ObjectId In SelTag.Value.GetObjectIds()
                        Dim TarEnt As Entity = CType(ObjOid.GetObject(OpenMode.ForRead), Entity)
                        ' Each break text is keyed by its 2D alignment point. Each distinct label
                        ' string gets its own layer id and a station-sorted point list, which
                        ' later become one 3D polyline.
                        If TypeOf TarEnt Is DBText Then
                            Dim TarTxt As DBText = CType(TarEnt, DBText)
                            TxtPnt.Add(SupExtPoint3d.To2D(TarTxt.AlignmentPoint), TarTxt.TextString)
                            If Not IdsDic.ContainsKey(TarTxt.TextString) Then
                                LayOid.Add(TarTxt.TextString, TarTxt.LayerId)
                                IdsDic.Add(TarTxt.TextString, New SortedDictionary(Of Double, Point3d))
                            End If
                        ElseIf TypeOf TarEnt Is MText Then
                            Dim TarTxt As MText = CType(TarEnt, MText)
                            ' A tag's contents split on the paragraph mark "\P" into station and
                            ' elevation, the same layout the Tag branch writes. The tag's location
                            ' is the reference point in the section drawing.
                            Dim NdxAry As List(Of String) = New List(Of String)(TarTxt.Contents.Split("\P", StringSplitOptions.None))
                            Dim SttFtn As Double = DotNetSupp.GenStrings.ToDouble(NdxAry.Item(0))
                            Dim EndFtn As Double = DotNetSupp.GenStrings.ToDouble(NdxAry.Item(1))
                            Dim NewPnt As New Point3d(TarTxt.Location.X, TarTxt.Location.Y, EndFtn)
                            TagPnt.Add(TarTxt.Location, New Point2d(SttFtn, EndFtn))
                        Else
                            PrfOid.Add(ObjOid)
                        End If
                    Next
                    If TagPnt.Count > 0 Then
                        For Each ObjOid As ObjectId In PrfOid
                            Dim PrfPly As Polyline = CType(ObjOid.GetObject(OpenMode.ForRead), Polyline)
                            Dim SecCnt As Point3d = SupExtExtents3d.Center(PrfPly.GeometricExtents)
                            Dim TagLst As List(Of Point2d) = New List(Of Point2d)
                            Dim TagSta As Double = 0
                            Dim TagElv As Double = 0
                            Dim TagOrg As Point3d = Nothing
                            Dim TagDis As Double = Double.MaxValue
                            ' Each section uses the tag nearest its extents centre, measured in
                            ' plan. TagSta, TagElv and TagOrg come from that tag.
                            For Each TagPrs As KeyValuePair(Of Point3d, Point2d) In TagPnt
                                Dim TagCur As Double = ExtMath.Distance(SecCnt, TagPrs.Key, False)
                                If TagCur < TagDis Then
                                    TagSta = TagPrs.Value.X
                                    TagElv = TagPrs.Value.Y
                                    TagOrg = TagPrs.Key
                                    TagDis = TagCur
                                End If
                            Next
                            Dim PrfPnt As New List(Of Point3d)
                            For I As Integer = 0 To PrfPly.NumberOfVertices - 1
                                Dim CadPnt As Point2d = PrfPly.GetPoint2dAt(I)
                                ' The horizontal distance from the tag is the offset. The vertical
                                ' distance, multiplied by the exaggeration factor, is added to the
                                ' tag elevation. For example, with a tag at (500, 200) with
                                ' elevation 95 and a vertex at (510, 204), the offset is 10 and
                                ' the elevation is 99 at factor 1, or 103 at factor 2.
                                Dim CurDlt As Double = CadPnt.X - TagOrg.X
                                Dim CurDlm As Double = (CadPnt.Y - TagOrg.Y) * ResFact.Value
                                Dim CurElv As Double = TagElv + CurDlm
                                Dim HorSta As Double
                                Dim HorOfs As Double
                                ' PointLocation converts station and offset on the alignment into
                                ' plan values. A vertex for which it fails is left out of the 3D
                                ' polyline.
                                If Alignments.PointLocation(AlgRes.HorOid, TagSta, CurDlt, HorSta, HorOfs) Then
                                    PrfPnt.Add(New Point3d(HorOfs, HorSta, CurElv))
                                    ' A vertex matches a break label only when its 2D point equals
                                    ' the text's alignment point exactly. Only the first point per
                                    ' station is kept for each label.
                                    If TxtPnt.ContainsKey(CadPnt) Then
                                        Dim CurNam As String = TxtPnt(CadPnt)
                                        Dim TxtDic As SortedDictionary(Of Double, Point3d) = IdsDic(CurNam)
                                        If Not TxtDic.ContainsKey(TagSta) Then
                                            TxtDic.Add(TagSta, New Point3d(HorOfs, HorSta, CurElv))
                                        End If
                                        IdsDic(CurNam) = TxtDic
                                    End If
                                End If
                            Next
                            ' The 3D section keeps the source polyline's layer and display
                            ' properties through SetPropertiesFrom.
                            Using NewPly3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(PrfPnt), False)
                                NewPly3d.SetDatabaseDefaults()
                                NewPly3d.SetPropertiesFrom(PrfPly)
                                BlkRec.AppendEntity(NewPly3d)
                                Tr.AddNewlyCreatedDBObject(NewPly3d, True)
                            End Using
                        Next
                        ' Each break label's points come out of the SortedDictionary in station
                        ' order. They are joined into an open 3D polyline on that label's layer.
                        For Each TxtDic As KeyValuePair(Of String, SortedDictionary(Of Double, Point3d)) In IdsDic
                            Dim PntLst As List(Of Point3d) = New List(Of Point3d)
                            For Each PrfPnt As KeyValuePair(Of Double, Point3d) In TxtDic.Value
                                PntLst.Add(PrfPnt.Value)
                            Next
                            Using NewPly3D As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(PntLst), False)
                                NewPly3D.SetDatabaseDefaults()
                                NewPly3D.LayerId = LayOid(TxtDic.Key)
                                BlkRec.AppendEntity(NewPly3D)
                                Tr.AddNewlyCreatedDBObject(NewPly3D, True)
                            End Using
                        Next
                    Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error: No Tag Mtext Objects Selected !!!", True)
                    End If
                    Tr.Commit()
                End Using
            Case "TAG"
                Do
                    Dim LocOpt As New PromptPointOptions(vbCrLf & "DS> Mark Point:")
                    Dim LocRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(LocOpt)
                    If LocRes.Status <> PromptStatus.OK Then Exit Do
                    Dim StaOpt As New PromptDoubleOptions(vbCrLf & "DS> Station Value:")
                    ' The station default begins at 0 and rises by SecInt after each tag. The
                    ' elevation default is the last elevation entered.
                    StaOpt.DefaultValue = IntBeg
                    StaOpt.UseDefaultValue = True
                    Dim StaRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(StaOpt)
                    If StaRes.Status <> PromptStatus.OK Then Exit Do
                    Dim ElvOpt As New PromptDoubleOptions(vbCrLf & "DS> Elevation Value:")
                    ElvOpt.DefaultValue = ElvBeg
                    ElvOpt.UseDefaultValue = True
                    Dim ElvRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(ElvOpt)
                    If ElvRes.Status <> PromptStatus.OK Then Exit Do
                    Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                        Dim NewTxt As New MText
                        NewTxt.SetDatabaseDefaults()
                        ' The contents are station, paragraph mark, then elevation, the form that
                        ' Process splits back apart.
                        NewTxt.Contents = StaRes.Value.ToString & "\P" & ElvRes.Value.ToString
                        NewTxt.Attachment = AttachmentPoint.MiddleCenter
                        NewTxt.Location = LocRes.Value
                        NewTxt.Width = 0
                        BlkRec.AppendEntity(NewTxt)
                        Tr.AddNewlyCreatedDBObject(NewTxt, True)
                        Tr.Commit()
                    End Using
                    ElvBeg = ElvRes.Value
                    IntBeg += SecInt
                Loop
        End Select
EndSub:
    End Sub

    ''' <summary>
    ''' Shows Surface Statistics
    ''' </summary>
    Public Sub ShowStats()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        ' No class filter is set, so any entity can be picked. Surfaces.GetStatDict decides what
        ' statistics are shown for the object.
        Dim ObjCol As PromptEntityOptions = New PromptEntityOptions(vbLf & "DS> Select Surface: ")
        ObjCol.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim ObjVal As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(ObjCol)
        If ObjVal.Status <> PromptStatus.OK Then Exit Sub
        Dim ObjOID As ObjectId = ObjVal.ObjectId
        Using DtaGrd As New DataGridView
            Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                Dim SurTyp As String = ""
                DtaGrd.AllowUserToAddRows = False
                DtaGrd.RowHeadersVisible = False
                DtaGrd.Columns.Add("COL001", "Field")
                DtaGrd.Columns.Add("COL002", "Value")
                DtaGrd.Tag = SurTyp & " Details"
                ' Each statistic becomes a Field/Value row. The grid is shown after the
                ' transaction commits and is disposed with the Using block.
                Dim StaDic As Dictionary(Of String, String) = Surfaces.GetStatDict(ObjOID, True)
                For Each StaPrs As KeyValuePair(Of String, String) In StaDic
                    DtaGrd.Rows.Add(New Object() {StaPrs.Key, StaPrs.Value})
                Next
                Tr.Commit()
            End Using
            SupExtDataGrid.PromptOutput(DtaGrd)
        End Using
    End Sub

    ''' <summary>
    ''' Tool for visually evaulating spillway projects for surfaces
    ''' </summary>
    Public Sub SpillPoint()
        ' Finds the contour at which a depression would spill over, and draws downhill arrows
        ' where it does. Earlier temporary drawing is cleared first. Interval, projection
        ' distance, densify spacing and the report flag come from the "SurPndSpl" registry values.
        SupExtEditor.DrawClear(SupExtEditor.ActEdt) 'Remove Any Current Drawings From Editor
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim EndFlg As Boolean = False
        Dim PrfStr As String = "SurPndSpl"
        Dim NewCnt As String = DotNetSupp.GenDateTime.DateTimeKey(Nothing)
        Dim ConInt As Double = CDbl(RegGetValue("MapWorks", PrfStr, "ConInt", 0.5)) '0.5
        Dim ProDis As Double = CDbl(RegGetValue("MapWorks", PrfStr, "PrjDis", 5.0#)) '5
        Dim DenVal As Double = CDbl(RegGetValue("MapWorks", PrfStr, "DenVal", 0.0#))
        Dim ShowRep As Boolean = CBool(RegGetValue("MapWorks", PrfStr, "ShoRep", False))
        ' A keyword pick changes one setting and loops back to the corner prompt. Enter also loops
        ' back. A full rectangle runs the analysis once and ends the loop, and a cancel ends it.
        Do Until EndFlg = True
            SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Interval:{0}, Project:{1}, Densify:{2}, Report:{3}", ConInt.ToString("0.0"), ProDis.ToString("0.0"), DenVal.ToString("0.0"), ShowRep), True)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Define Rectangle Enclosing Potential Low Point ...", True)
            Dim Pt1Opt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> First Corner:")
            Pt1Opt.Keywords.Add("Densify")
            Pt1Opt.Keywords.Add("Interval")
            Pt1Opt.Keywords.Add("Project")
            Pt1Opt.Keywords.Add("Report")
            Pt1Opt.AllowNone = True
            Dim Pt1Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(Pt1Opt)
            If Pt1Res.Status = PromptStatus.OK Then
                Dim Pt2Opt As PromptCornerOptions = New PromptCornerOptions(vbCrLf & "DS> Other Corner:", Pt1Res.Value)
                Dim Pt2Res As PromptPointResult = SupExtEditor.ActEdt.GetCorner(Pt2Opt)
                If Pt2Res.Status = PromptStatus.OK Then
                    Dim CrnExt As New Extents3d
                    CrnExt.AddPoint(Pt1Res.Value) : CrnExt.AddPoint(Pt2Res.Value)
                    Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim SurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                        If SurInf.ValRes = True Then
                            ' The surface points inside the rectangle are ranked with HighLow.
                            ' Element 0 is the point shown and used as the low point.
                            Dim CurLow As Point3d = SupExtPoint3d.HighLow(Surfaces.Points.InExtents(SurInf.SurNam, CrnExt))(0)
                            SupExtEditor.DrawTriangle(SupExtEditor.ActEdt, CurLow, 4)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Lowest Point (" & SupExtPoint3d.ToStringXYZ(CurLow, "0.00") & ") Shown ...", True)
                            Dim PntOpt As New PromptPointOptions(vbLf & "DS> Depression Center (Enter to Use Point Shown):")
                            PntOpt.AllowNone = True
                            Dim DepLoc As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
                            ' Enter keeps the shown low point. A pick replaces it with the picked
                            ' X and Y and the surface elevation there.
                            If DepLoc.Status = PromptStatus.None Or DepLoc.Status = PromptStatus.OK Then
                                If DepLoc.Status = PromptStatus.OK Then
                                    Dim CurElv As Double = Surfaces.ElevAtPoint(DepLoc.Value, SurInf.SurNam)
                                    CurLow = New Point3d(DepLoc.Value.X, DepLoc.Value.Y, CurElv)
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, vbLf & "DS> Picked Point Elevation:" & CurElv.ToString("0.00"), True)
                                End If
                                Dim LstBeg As Date = Now
                                Dim AreOut As New List(Of List(Of Point3d))
                                Dim KepPly As New List(Of List(Of Point3d))
                                Dim MinPnt As New List(Of Point3d)
                                ' AreOut starts with a small diamond 0.01 around the low point, so
                                ' the low point itself is drawn as the innermost outline.
                                MinPnt.Add(SupExtPoint3d.North(CurLow, 0.01))
                                MinPnt.Add(SupExtPoint3d.East(CurLow, 0.01))
                                MinPnt.Add(SupExtPoint3d.South(CurLow, 0.01))
                                MinPnt.Add(SupExtPoint3d.West(CurLow, 0.01))
                                AreOut.Add(MinPnt)
                                Dim ElvFnd As Double = Double.MinValue
                                Dim SurExt As Extents3d = Surfaces.Extents(SurInf.SurNam)
                                Dim MinElv As Double = SurExt.MinPoint.Z
                                Dim MaxElv As Double = SurExt.MaxPoint.Z
                                ' The primary pass starts at the low elevation rounded by the
                                ' contour interval and steps up to the surface maximum. ElvFnd
                                ' ends as the highest stepped elevation whose closed contour still
                                ' encloses the low point.
                                Dim IntStr As Double = DotNetSupp.GenDouble.RoundBy(CurLow.Z, ConInt)
                                For ThsElv As Double = IntStr To MaxElv Step ConInt
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Primary Evaluation:" & ThsElv.ToString("0.00"), False)
                                    Dim CurCon As List(Of List(Of Point3d)) = Surfaces.Contours(SurInf.SurNam, ThsElv)
                                    ' An elevation with no contours ends the pass, except at the
                                    ' first step, where it continues.
                                    If CurCon.Count = 0 Then
                                        If ThsElv > IntStr Then Exit For
                                    Else
                                        For Each CntLst As List(Of Point3d) In CurCon
                                            Dim LstGot As Boolean = False
                                            If SupExtPoint3d.IsClosed(CntLst) AndAlso SupExtPoint3d.Encloses(CntLst, CurLow) Then
                                                AreOut.Add(CntLst) : ElvFnd = ThsElv : LstGot = True
                                            End If
                                            ' Contours that do not enclose the low point are kept
                                            ' in KepPly, so closed ones lying inside the final
                                            ' spill contour can be drawn as well.
                                            If Not LstGot Then KepPly.Add(CntLst)
                                        Next
                                    End If
                                Next
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Primary Evaluation Complete", True)
                                Dim PltAry As New List(Of Point3d)
                                ' The secondary pass refines in steps of 0.01 from just above
                                ' ElvFnd. For example, after a primary result of 103.0 it tests
                                ' 103.01, 103.02 and so on, keeping the last enclosing contour as
                                ' PltAry.
                                Dim ThsBeg As Double = ElvFnd + 0.01
                                For ThsElv As Double = ThsBeg To MaxElv Step 0.01
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Secondary Evaluation: " & ThsElv.ToString("0.00"), False)
                                    Dim ExtFnd As Boolean = False
                                    Dim CurCon As List(Of List(Of Point3d)) = Surfaces.Contours(SurInf.SurNam, ThsElv)
                                    ' This pass stops only at an elevation with no contours at
                                    ' all. Elevations whose contours no longer enclose the low
                                    ' point simply leave PltAry and ElvFnd unchanged.
                                    If CurCon.Count = 0 Then
                                        ExtFnd = True
                                    Else
                                        For Each CntLst As List(Of Point3d) In CurCon
                                            If SupExtPoint3d.IsClosed(CntLst) AndAlso SupExtPoint3d.Encloses(CntLst, CurLow) Then
                                                PltAry = New List(Of Point3d)(CntLst.ToArray) : ElvFnd = ThsElv
                                            End If
                                        Next
                                    End If
                                    If ExtFnd Then Exit For
                                Next
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Secondary Evaluation Complete", True)
                                ' When a spill contour was found, closed kept contours lying
                                ' inside it are added, then the spill contour itself, so AreOut
                                ' runs from innermost to outermost.
                                If PltAry.Count > 0 Then
                                    For Each CntLst As List(Of Point3d) In KepPly
                                        If SupExtPoint3d.IsClosed(CntLst) AndAlso SupExtPoint3d.Encloses(PltAry, CntLst) Then AreOut.Add(CntLst)
                                    Next
                                    AreOut.Add(PltAry)
                                End If
                                If AreOut.Count > 0 Then
                                    Dim ObjAry As New List(Of ObjectId)
                                    For Each PntAry As List(Of Point3d) In AreOut
                                        ' Each outline is closed with a 1e-8 tolerance and put in
                                        ' clockwise order before it becomes a red closed polyline,
                                        ' so every saved outline has the same winding.
                                        PntAry = SupExtPoint3d.ClosedX(PntAry, False, 0.00000001)
                                        If Not SupExtPoint3d.Clockwise(PntAry) Then PntAry.Reverse()
                                        Dim NewPly As Polyline = CType(SupExtBlockRec.AddPolyline(SupExtEditor.ActSpc, PntAry, Nothing), Polyline)
                                        NewPly.Closed = True
                                        ObjAry.Add(NewPly.ObjectId)
                                        NewPly.ColorIndex = 1
                                        ' Only the outline at the final elevation is tested for
                                        ' spill directions. It is densified first when the densify
                                        ' value is not zero.
                                        If PntAry(0).Z.Equals(ElvFnd) Then
                                            Dim Clock As Boolean = Not SupExtPoint3d.Clockwise(PntAry)
                                            If Not DenVal.Equals(0.0) Then PntAry = SupExtPoint3d.Densified(PntAry, DenVal)
                                            ' Bisectors of length ProDis are built at each vertex
                                            ' of the final outline. Those whose end falls outside
                                            ' the outline are given the surface elevation at that
                                            ' end.
                                            Dim BisLst As List(Of Segment) = SupExtPoint3d.Bisectors(PntAry, ProDis, Clock)
                                            Dim PrfExt As Extents3d = SupExtPoint3d.Extents(PntAry)
                                            For Each CurSeg As Segment In BisLst
                                                If Not ExtMath.PntInPoly(CurSeg.EndPnt, PrfExt, PntAry, False) Then
                                                    Dim CurElv As Double = Surfaces.ElevAtPoint(CurSeg.EndPnt, SurInf.SurNam)
                                                    SupExtPoint3d.SetElevAbsolute(CurSeg.EndPnt, CurElv)
                                                    ' A negative slope means the ground drops away from
                                                    ' the contour. Only those bisectors are drawn, in
                                                    ' white with a yellow (index 2) arrow along the
                                                    ' direction of fall.
                                                    If CurSeg.Slope < 0 Then
                                                        SupExtEditor.DrawLine(SupExtEditor.ActEdt, CurSeg.BegPnt, CurSeg.EndPnt, 7)
                                                        SupExtEditor.DrawArrow(SupExtEditor.ActEdt, CurSeg.EndPnt, ExtMath.Azimuth(CurSeg.BegPnt, CurSeg.EndPnt), 2)
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                    ' The outlines are gathered into a new group named "DSCG_"
                                    ' plus the date-time key made at the start. That key is echoed
                                    ' and later handed to the report form.
                                    Dim DbsDic As DBDictionary = CType(SupExtDatabase.ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
                                    Using NewGrp As New Group("Added: " & Now.ToString, True)
                                        DbsDic.SetAt("DSCG_" & NewCnt, NewGrp)
                                        Tr.AddNewlyCreatedDBObject(NewGrp, True)
                                        SupExtGroup.AddObjectIds(NewGrp, ObjAry.ToArray)
                                    End Using
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, vbLf & "DS> PolyContour Group: " & NewCnt, True)
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, vbLf & "DS> Final Elevation: " & ElvFnd.ToString("0.00"), True)
                                End If
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total Processing Time ... " & Now.Subtract(LstBeg).TotalSeconds.ToString("0.0000 Seconds"), True)
                                DotNetSupp.GenSystem.DoEvents()
                            End If
                        Else
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Selecting Surface !!!", True)
                        End If
                        Tr.Commit()
                    End Using
                End If
                EndFlg = True
            ElseIf Pt1Res.Status = PromptStatus.Keyword Then
                Select Case Pt1Res.StringResult
                    Case "Densify"
                        Dim DenOpt As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> Densify Final Contour:")
                        DenOpt.AllowZero = True
                        DenOpt.AllowNone = True
                        DenOpt.DefaultValue = DenVal
                        Dim DenRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DenOpt)
                        ' A cancelled or empty numeric entry keeps the current value and returns
                        ' to the corner prompt. An accepted value is saved to the registry at
                        ' once.
                        If DenRes.Status <> PromptStatus.OK Then Continue Do
                        DenVal = DenRes.Value
                        RegPutValue("MapWorks", PrfStr, "DenVal", DenVal)
                    Case "Interval"
                        Dim IntOpt As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> Standard Contour Interval:")
                        IntOpt.AllowZero = True
                        IntOpt.AllowNone = True
                        IntOpt.DefaultValue = ConInt
                        Dim IntRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(IntOpt)
                        If IntRes.Status <> PromptStatus.OK Then Continue Do
                        ConInt = IntRes.Value
                        RegPutValue("MapWorks", PrfStr, "ConInt", ConInt)
                    Case "Project"
                        Dim ProOpt As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> Spillway Project Distance:")
                        ProOpt.AllowZero = True
                        ProOpt.AllowNone = True
                        ProOpt.DefaultValue = ProDis
                        Dim ProRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(ProOpt)
                        If ProRes.Status <> PromptStatus.OK Then Continue Do
                        ProDis = ProRes.Value
                        RegPutValue("MapWorks", PrfStr, "PrjDis", ProDis)
                    Case "Report"
                        ' Report is a toggle. When it is on after the loop, the volume form opens
                        ' for the group key made in this run.
                        ShowRep = Not ShowRep
                        RegPutValue("MapWorks", PrfStr, "ShoRep", ShowRep)
                End Select
            ElseIf Pt1Res.Status = PromptStatus.Cancel Then
                EndFlg = True
            End If
        Loop
        SupExtEditor.ActEdt.Regen()
        If ShowRep Then
            Using PlcFrm As New PlcVolumes()
                PlcFrm.UseGrp = NewCnt
                PlcFrm.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Splits a Solid3d Into Two Based on Average Elevation
    ''' </summary>
    Public Sub SplitSolid()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim ObjOpt As New PromptEntityOptions(vbLf & "DS> Select Solid: ")
        ObjOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        ObjOpt.AddAllowedClass(GetType(Solid3d), True)
        Dim ObjRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(ObjOpt)
        If ObjRes.Status <> PromptStatus.OK Then Exit Sub
        Dim DtTime As String = DotNetSupp.GenDateTime.DateTimeKey(Nothing)
        Dim UpLst As New List(Of Triangle)
        Dim DnLst As New List(Of Triangle)
        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            Dim TarObj As Solid3d = ObjRes.ObjectId.GetObject(OpenMode.ForRead)
            Dim ElvOpt As New PromptDoubleOptions(vbCrLf & "DS> Split Elevation: ")
            ' The suggested split elevation is the Z of the solid's extents centre.
            ElvOpt.DefaultValue = SupExtExtents3d.Center(TarObj.GeometricExtents).Z
            Dim ElvRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(ElvOpt)
            If ElvRes.Status = PromptStatus.OK Then
                Dim TriAry As List(Of Triangle) = SupExtSolid3d.ToTriangles(TarObj)
                ' At least three triangles are needed from the solid before any triangle is
                ' sorted.
                If TriAry.Count >= 3 Then
                    For Each CurTri As Triangle In TriAry
                        ' A triangle goes to the top list only when it lies wholly above the
                        ' split, and to the bottom list only when it lies wholly below. For
                        ' example, with a split at 50, a triangle spanning Z 48 to 52 is dropped.
                        If CurTri.MinElev > ElvRes.Value Then
                            UpLst.Add(CurTri)
                        ElseIf CurTri.MaxElev < ElvRes.Value Then
                            DnLst.Add(CurTri)
                        End If
                    Next
                End If
            End If
            ' Each non-empty half becomes its own TIN named with the shared date-time key plus
            ' "-TOP" or "-BOT". The echo appears only when QuickMakeTin returns True.
            If UpLst.Count > 0 Then If Surfaces.QuickMakeTin(UpLst, DtTime & "-TOP") Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Top Surface [" & DtTime & "-TOP] Created", True)
            If DnLst.Count > 0 Then If Surfaces.QuickMakeTin(DnLst, DtTime & "-BOT") Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Bottom Surface [" & DtTime & "-BOT] Created", True)
            Tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Resamples a chosen TIN onto a regular grid inside a picked rectangle and saves it in the
    ''' export format matching the chosen file filter. Non-TIN surfaces are ignored without a
    ''' message.
    ''' </summary>
    Public Sub TinToGrid()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim StrPfx As String = "SurTinGrd"
        Dim SurInf As Surfaces.SurfaceInfo = Nothing
        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SurInf = Surfaces.EditorSelect()
            If SurInf.ValRes = True Then
                If SurInf.SurTyp = "TIN" Then
                    Dim D2Opt As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> Grid Interval: ")
                    D2Opt.DefaultValue = CDbl(RegGetValue("MapWorks", StrPfx, "GrdInt", 5.0#))
                    Dim D2Res As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(D2Opt)
                    If D2Res.Status = PromptStatus.OK Then
                        RegPutValue("MapWorks", StrPfx, "GrdInt", D2Res.Value)
                        ' SNAPMODE and SNAPUNIT are saved and then set to the grid interval, so
                        ' both corner picks land on the snap grid at that spacing. Both are
                        ' restored once the corner and file prompts are finished.
                        Dim SnpMod As Short = CType(Application.GetSystemVariable("SNAPMODE"), Short)
                        Dim SnpVal As Point2d = CType(Application.GetSystemVariable("SNAPUNIT"), Point2d)
                        Application.SetSystemVariable("SNAPMODE", CType(1, Int16))
                        Application.SetSystemVariable("SNAPUNIT", New Point2d(D2Res.Value, D2Res.Value))
                        If SnpMod = 0 Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> SnapMode Temporarily Turned On ...", True)
                        Dim P1Opt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> First Corner:")
                        Dim P1Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(P1Opt)
                        If P1Res.Status = PromptStatus.OK Then
                            Dim P2Opt As PromptCornerOptions = New PromptCornerOptions(vbCrLf & "DS> Other Corner:", P1Res.Value)
                            Dim P2Res As PromptPointResult = SupExtEditor.ActEdt.GetCorner(P2Opt)
                            If P2Res.Status = PromptStatus.OK Then
                                Using FilDLg As New SaveFileDialog
                                    FilDLg.Filter = DotNetSupp.GenSystem.ExtFilters(GridSupport.GrdExportFilters)
                                    FilDLg.Title = "Select Text File"
                                    If FilDLg.ShowDialog = DialogResult.OK Then
                                        Dim SvfNam As String = FilDLg.FileName
                                        Dim TxtExt As New Extents3d
                                        TxtExt.AddPoint(P1Res.Value)
                                        TxtExt.AddPoint(P2Res.Value)
                                        Dim CurBeg As Date = Now
                                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating GridSurface File ... ", False)
                                        DotNetSupp.GenSystem.DoEvents()
                                        ' The surface is activated before its triangles are read
                                        ' and deactivated once the grid file is saved. The grid
                                        ' itself gets a fresh date-time name.
                                        Surfaces.Activate(SurInf.SurNam)
                                        Dim TriLst As List(Of Triangle) = Surfaces.GetTriangles(SurInf.ObjOid)
                                        Dim NewG2d As New GridSurface(DotNetSupp.GenDateTime.DateTimeKey(Nothing), TxtExt, D2Res.Value)
                                        For Each TarTri As Triangle In TriLst
                                            ' Each TIN triangle is applied to the grid through its
                                            ' three corners, and ApplyTriangle fills the grid
                                            ' values from them.
                                            NewG2d.ApplyTriangle(TarTri.PointA, TarTri.PointB, TarTri.PointC)
                                        Next
                                        ' The output format index comes from the dialog's selected
                                        ' filter string, so the chosen filter decides the format,
                                        ' not the typed extension.
                                        Dim TarFil As Integer = GridSupport.GrdOutputOption(DotNetSupp.GenForms.FilterString(FilDLg))
                                        NewG2d.IsValid = True
                                        NewG2d.EchoOutput = False
                                        NewG2d.SaveFile(SvfNam, TarFil)
                                        NewG2d = Nothing
                                        Surfaces.Deactivate()
                                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating GridSurface File ... " & Now.Subtract(CurBeg).TotalSeconds.ToString("0.000 Seconds"), True)
                                        DotNetSupp.GenSystem.DoEvents()
                                    End If
                                End Using
                            End If
                        End If
                        Application.SetSystemVariable("SNAPUNIT", SnpVal)
                        Application.SetSystemVariable("SNAPMODE", SnpMod)
                    End If
                End If
            End If
            Tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Tag Figures With A Breakline or Exterior/Interior
    ''' </summary>
    ''' <param name="PrcOpt">Command Option, Breakline or Boundary</param>
    Public Sub TagFigures(ByVal PrcOpt As String)
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim AppNam As String = ""      'Registered application.
        Dim PrfLst As New List(Of String)
        ' "BND" tags boundaries as Exterior/Interior and "BRK" tags breaklines as Hard/Soft. Each
        ' uses its own registered application name for the XData.
        Select Case PrcOpt
            Case "BND"
                AppNam = "DSMW_BOUNDTAG"
                PrfLst.Add("Exterior")
                PrfLst.Add("Interior")
            Case "BRK"
                AppNam = "DSMW_BREAKTAG"
                PrfLst.Add("Hard")
                PrfLst.Add("Soft")
        End Select
        Dim EndFlg As Boolean = False
        ' Options loop until eXit, Enter or a cancel. An Enter is accepted because of AllowNone,
        ' and it leads to the Else branch that ends the loop.
        Do Until EndFlg
            Dim OptStr As New PromptKeywordOptions(vbLf & "DS> Option ")
            OptStr.Keywords.Add("Assign")
            OptStr.Keywords.Add("Identify")
            OptStr.Keywords.Add("Highlight")
            OptStr.Keywords.Add("Remove")
            OptStr.Keywords.Add("eXit")
            OptStr.AllowNone = True
            OptStr.Keywords.Default = "eXit"
            Dim StrRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(OptStr)
            If StrRes.Status = PromptStatus.OK OrElse StrRes.Status = PromptStatus.Keyword Then
                Select Case StrRes.StringResult.ToUpper
                    Case "ASSIGN"
                        Dim AsgOpt As New PromptKeywordOptions(vbLf & "DS> Tag As ")
                        AsgOpt.Keywords.Add(PrfLst.Item(0))
                        AsgOpt.Keywords.Add(PrfLst.Item(1))
                        AsgOpt.Keywords.Default = PrfLst.Item(0)
                        Dim AsgRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(AsgOpt)
                        If AsgRes.Status <> PromptStatus.OK AndAlso AsgRes.Status <> PromptStatus.Keyword Then
                            Continue Do
                        End If
                        Dim Values As New List(Of TypedValue)
                        Values.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                        Dim Filter As New SelectionFilter(Values.ToArray)
                        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
                        If SelRes.Status <> PromptStatus.OK Then
                            Continue Do
                        End If
                        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                            ' The application name is registered before XData that uses it is
                            ' attached.
                            Dim CurDbs As Database = SupExtDatabase.ActDbs : SupExtDatabase.RegAppAdd(CurDbs, AppNam)
                            Using NewRB As New ResultBuffer
                                NewRB.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam)) 'First Record
                                ' The tag is stored as a 16-bit integer equal to the keyword's
                                ' list position plus one: 1 for Exterior or Hard, 2 for Interior
                                ' or Soft. The same buffer is assigned to every selected entity.
                                NewRB.Add(New TypedValue(DxfCode.ExtendedDataInteger16, PrfLst.IndexOf(AsgRes.StringResult) + 1))  'Second Record
                                For Each TagOid As ObjectId In SelRes.Value.GetObjectIds
                                    CType(TagOid.GetObject(OpenMode.ForWrite), Entity).XData = NewRB
                                Next
                            End Using
                            Tr.Commit()
                        End Using
                    Case "IDENTIFY"
                        Dim IdnOpt As New PromptEntityOptions(vbLf & "DS> Select Object:")
                        IdnOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
                        Dim IdnRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(IdnOpt)
                        If IdnRes.Status <> PromptStatus.OK Then
                            Continue Do
                        End If
                        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                            Dim TryOid As ObjectId = IdnRes.ObjectId
                            Dim TarEnt As Entity = TryOid.GetObject(OpenMode.ForRead)
                            If SupExtEntity.XdataNames(TarEnt).Contains(AppNam) Then
                                ' Element 1 of the XData array is the stored integer, and element
                                ' 0 is the application name. Subtracting one turns it back into
                                ' the keyword index.
                                Dim AllTyp As TypedValue = CType(TarEnt.GetXDataForApplication(AppNam).AsArray()(1), TypedValue)
                                Dim CurTyp As Integer = CInt(AllTyp.Value)
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Object Tagged as " & PrfLst.Item(CurTyp - 1) & " Breakline.", True)
                            Else
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Object Has No Tag Designation!", True)
                            End If
                            Tr.Commit()
                        End Using
                    Case "HIGHLIGHT"
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Objects to Evaluate ...", True)
                        Dim SelVal As New List(Of TypedValue)
                        SelVal.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                        Dim SelFlt As SelectionFilter = New SelectionFilter(SelVal.ToArray)
                        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFlt)
                        If SelRes.Status <> PromptStatus.OK Then
                            Continue Do
                        End If
                        Dim SelItm As Integer = 0
                        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                            For Each ObjId As ObjectId In SelRes.Value.GetObjectIds()
                                Dim ThsEnt As Entity = ObjId.GetObject(OpenMode.ForRead)
                                ' Only entities whose XData names include this command's
                                ' application are highlighted. The echo reports how many out of
                                ' the whole selection.
                                If SupExtEntity.XdataNames(ThsEnt).Contains(AppNam) Then
                                    ThsEnt.Highlight()
                                    SelItm += 1
                                End If
                            Next
                            Tr.Commit()
                        End Using
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & AppNam & " (" & SelItm.ToString & ") of (" & SelRes.Value.GetObjectIds().Length.ToString & ") Objects Highlighted", True)
                    Case "REMOVE"
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Objects to Remove Tags ...", True)
                        Dim RemFlt As New List(Of TypedValue)
                        RemFlt.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                        ' Adding the application name to the filter limits the selection to
                        ' entities that carry this tag.
                        RemFlt.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
                        Dim ObjFlt As New SelectionFilter(RemFlt.ToArray)
                        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ObjFlt)
                        If SelRes.Status <> PromptStatus.OK Then
                            Continue Do
                        End If
                        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                            Using RemBuf As New ResultBuffer
                                RemBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam)) 'First Record
                                For Each TagOid As ObjectId In SelRes.Value.GetObjectIds
                                    ' Assigning a buffer that holds only the application name
                                    ' removes that application's XData from each selected entity.
                                    CType(TagOid.GetObject(OpenMode.ForWrite), Entity).XData = RemBuf
                                Next
                            End Using
                            Tr.Commit()
                        End Using
                    Case "EXIT"
                        EndFlg = True
                End Select
            Else
                EndFlg = True
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Draws cross lines between the ground surface intersections on both sides of a stream centerline at intervals.
    ''' </summary>
    Public Sub ValleyFill()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim PrfStr As String = "SurValFil"
        Using Tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite) 'Open the Model space Block Table Records for write
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Ground Surface ...", True)
            Dim SurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
            If SurInf.ValRes Then
                Dim CntOpt As New PromptEntityOptions(vbLf & "DS> Select Stream Centerline:")
                CntOpt.SetRejectMessage("DS> Invalid Object Selected !!!")
                ' The centreline must be a 3D polyline, and the class-name check below admits only
                ' AcDb3dPolyline.
                CntOpt.AddAllowedClass(GetType(Polyline3d), True)
                Dim CntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(CntOpt)
                If CntRes.Status = PromptStatus.OK Then
                    Dim IntOpt As New PromptDistanceOptions(vbCrLf & "DS> Distance Along Interval:")
                    IntOpt.DefaultValue = CDbl(RegGetValue("MapWorks", PrfStr, "IntVal", 10.0#))
                    IntOpt.AllowNone = True
                    Dim IntRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(IntOpt)
                    If IntRes.Status = PromptStatus.OK Then
                        Dim TarCur As Curve = Nothing
                        RegPutValue("MapWorks", PrfStr, "IntVal", IntRes.Value)
                        Select Case CntRes.ObjectId.ObjectClass.Name
                            Case "AcDb3dPolyline"
                                TarCur = CType(CntRes.ObjectId.GetObject(OpenMode.ForRead), Curve)
                        End Select
                        If Not TarCur Is Nothing Then
                            ' Distances are stepped along a flattened copy of the centreline, so
                            ' the interval is measured in plan. Each point is then related back to
                            ' the 3D curve.
                            Dim FltCur As Curve = SupExtCurve.Flattened(TarCur)
                            Dim MaxStn As Double = SupExtCurve.Length2D(FltCur)
                            Surfaces.Activate(SurInf.SurNam)
                            ' Stations run from 0 up to the 2D length. For example, a length of 95
                            ' with an interval of 10 gives stations 0, 10 and so on up to 90.
                            For CurLen As Double = 0 To MaxStn Step IntRes.Value
                                Dim CurPnt As Point3d = FltCur.GetPointAtDist(CurLen)
                                ' The closest point on the 3D centreline gives the cross line a
                                ' start that carries the stream's elevation.
                                Dim CntPat As Point3d = TarCur.GetClosestPointTo(CurPnt, False)
                                Dim CurDir As Double = SupExtCurve.DirectionAtPoint(FltCur, CurPnt, 0.01)
                                ' Adding 270 and 90 to the direction aims one unit to each side of
                                ' the centreline. These two directions define where the surface is
                                ' searched.
                                Dim CurAz1 As Double = CurDir + 270
                                Dim CurAz2 As Double = CurDir + 90
                                Dim PntAz1 As Point3d = SupExtPoint3d.PointPolar(CntPat, CurAz1, 1)
                                Dim PntAz2 As Point3d = SupExtPoint3d.PointPolar(CntPat, CurAz2, 1)
                                Dim PntInt1 As Point3d = Surfaces.Intersection(SurInf.SurNam, CntPat, PntAz1)
                                Dim PntInt2 As Point3d = Surfaces.Intersection(SurInf.SurNam, CntPat, PntAz2)
                                ' A line is added only when both side intersections have a
                                ' positive elevation. One line spans the valley from bank to bank
                                ' at that station.
                                If PntInt1.Z > 0 AndAlso PntInt2.Z > 0 Then SupExtBlockRec.AddLine(BlkRec, PntInt1, PntInt2)
                            Next
                            Surfaces.Deactivate()
                        End If
                    End If
                End If
            End If
            Tr.Commit() 'Transaction save all the modifications to the elements in the database
        End Using
    End Sub

#End Region

End Module
