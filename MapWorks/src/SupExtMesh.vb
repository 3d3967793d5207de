' Turns AutoCAD surfaces and meshes into lists of Triangle values, flattens or rebuilds SubDMesh
' geometry, and converts SubDMesh faces into Face entities. Every face-array reader assumes the
' same layout, a vertex count followed by that many vertex indices, and splits each quad into
' triangles (1,2,3) and (1,3,4). MeshIndex builds such a layout for a grid of points by snapping
' each point to a row and column, and ApplyOrtho feeds that layout into SetSubDMesh. The
' PolyFaceMesh and PolygonMesh readers open sub-entities with GetObject, so they need an open
' transaction.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Module SupExtMesh

    ''' <summary>
    ''' Grid cell coordinates that MeshIndex gives a point, from its position divided by the column
    ''' and row spacing.
    ''' </summary>
    Private Structure IntPair

        Dim RowVal As Integer
        Dim ColVal As Integer

    End Structure

    <System.Runtime.CompilerServices.Extension>
    Function Triangles(ByVal SurObj As NurbSurface, Optional TarDis As Double = 0) As List(Of Triangle)
        Triangles = New List(Of Triangle)

        ' With no target given, the edge length is derived from the extents width divided by the U
        ' isoline density and the height divided by the V density; for example, width 100 over
        ' density 10 and height 50 over density 5 give cell sizes of 10 and 10, which Add and
        ' MultiplyBy(0.25) then combine.
        If TarDis = 0 Then
            Dim WdtVal As Double = SupExtExtents3d.Width(SurObj.GeometricExtents) / SurObj.UIsoLineDensity
            Dim HgtVal As Double = SupExtExtents3d.Height(SurObj.GeometricExtents) / SurObj.VIsoLineDensity
            TarDis = WdtVal.Add(HgtVal).MultiplyBy(0.25)
        End If

        ' FaceterMaxEdgeLength caps facet edge length, so a smaller TarDis yields more triangles.
        Dim MshOpt As New MeshFaceterData With {.FaceterMeshType = 2, .FaceterMaxEdgeLength = TarDis}
        Dim MesObj As MeshDataCollection = SubDMesh.GetObjectMesh(SurObj, MshOpt)

        Dim WrkPtc As Point3dCollection = MesObj.VertexArray
        Dim WrkIdc As Int32Collection = MesObj.FaceArray

        Dim WrkInd As Integer = 0
        While WrkInd < WrkIdc.Count
            Dim MxSize As Integer = WrkIdc(WrkInd)
            If MxSize = 3 Then
                Triangles.Add(New Triangle(WrkPtc(WrkIdc(WrkInd + 1)), WrkPtc(WrkIdc(WrkInd + 2)), WrkPtc(WrkIdc(WrkInd + 3)), 0))
            ElseIf MxSize = 4 Then
                Triangles.Add(New Triangle(WrkPtc(WrkIdc(WrkInd + 1)), WrkPtc(WrkIdc(WrkInd + 2)), WrkPtc(WrkIdc(WrkInd + 3)), 0))
                Triangles.Add(New Triangle(WrkPtc(WrkIdc(WrkInd + 1)), WrkPtc(WrkIdc(WrkInd + 3)), WrkPtc(WrkIdc(WrkInd + 4)), 0))
            End If
            ' Skipping by count plus one lands on the next face header; faces that are neither
            ' triangles nor quads are passed over without output.
            WrkInd += MxSize + 1
        End While

    End Function

    <System.Runtime.CompilerServices.Extension>
    Function Triangles(ByVal MesObj As PolyFaceMesh) As List(Of Triangle)
        Triangles = New List(Of Triangle)

        'Get all the points of the mesh
        Dim WrkPtc As New Point3dCollection
        ' Face records index into the vertices collected so far, so vertices must be enumerated
        ' before the faces that use them.
        For Each WrkIdn In MesObj
            Dim ObjIdn As ObjectId = WrkIdn
            Dim MpoVtx As DBObject = ObjIdn.GetObject(OpenMode.ForRead)
            'Add Cases For Different Mesh Objects
            If TypeOf (MpoVtx) Is PolyFaceMeshVertex Then
                Dim MshVtx As PolyFaceMeshVertex = MpoVtx
                WrkPtc.Add(MshVtx.Position)
            ElseIf TypeOf (MpoVtx) Is FaceRecord Then
                Dim WrkPtc3d As New Point3dCollection
                Dim MshVtx As FaceRecord = MpoVtx
                ' Face record indices are one-based, negative values mark invisible edges and zero
                ' marks an unused corner, hence Abs minus one and the zero test.
                For Dln As Short = 0 To 3
                    Dim VtcVal As Short = MshVtx.GetVertexAt(Dln)
                    If VtcVal <> 0 Then
                        WrkPtc3d.Add(WrkPtc.Item(Math.Abs(VtcVal) - 1))
                    End If
                Next
                ' Records with fewer than three used corners yield no triangle.
                If WrkPtc3d.Count = 3 Then
                    Triangles.Add(New Triangle(WrkPtc3d(0), WrkPtc3d(1), WrkPtc3d(2), 0))
                ElseIf WrkPtc3d.Count = 4 Then
                    Triangles.Add(New Triangle(WrkPtc3d(0), WrkPtc3d(1), WrkPtc3d(2), 0))
                    Triangles.Add(New Triangle(WrkPtc3d(0), WrkPtc3d(2), WrkPtc3d(3), 0))
                End If
            End If
        Next

    End Function

    <System.Runtime.CompilerServices.Extension>
    Function Triangles(ByVal MesObj As PolygonMesh) As List(Of Triangle)
        Triangles = New List(Of Triangle)
        Dim WrkPtc As New List(Of Point3d)
        ' Only simple meshes are triangulated; any other mesh type returns an empty list.
        If MesObj.PolyMeshType = PolyMeshType.SimpleMesh Then
            For Each MpoIdn In MesObj
                Dim ObjIdn As ObjectId = MpoIdn
                Dim MpoEnt As Entity = ObjIdn.GetObject(OpenMode.ForRead)
                If TypeOf (MpoEnt) Is PolygonMeshVertex Then
                    Dim MpoVtx As PolygonMeshVertex = MpoEnt
                    WrkPtc.Add(MpoVtx.Position)
                End If
            Next
            Dim TmpMxs As Integer = 0
            Dim NofRws As Integer = MesObj.NSize
            Dim NofClm As Integer = MesObj.MSize
            Dim MxsVal As Integer = MesObj.NSize
            ' Vertices are taken as runs of NSize, one run per M step; if the count is not NSize
            ' times MSize the list stays empty.
            If WrkPtc.Count = MxsVal * NofClm Then
                For WrkClm As Integer = 0 To NofClm - 2
                    For WrkRow As Integer = 0 To MxsVal - 2
                        Dim NewTri As New Triangle
                        ' Each cell uses r and r+1 in the current run and the same positions in
                        ' the next run, NSize further on. For example, NSize 3 and MSize 2 give
                        ' six vertices and triangles (1,0,3), (1,3,4), (2,1,4) and (2,4,5).
                        NewTri.PointA = WrkPtc(TmpMxs + WrkRow + 1)
                        NewTri.PointB = WrkPtc(TmpMxs + WrkRow + 0)
                        NewTri.PointC = WrkPtc(TmpMxs + WrkRow + 0 + NofRws)
                        Triangles.Add(NewTri)
                        Dim NewTr2 As New Triangle
                        NewTr2.PointA = WrkPtc(TmpMxs + WrkRow + 1)
                        NewTr2.PointB = WrkPtc(TmpMxs + WrkRow + 0 + NofRws)
                        NewTr2.PointC = WrkPtc(TmpMxs + WrkRow + 1 + NofRws)
                        Triangles.Add(NewTr2)
                    Next
                    ' Advances the base to the next run of NSize vertices.
                    TmpMxs += NofRws
                Next
            End If
        End If
    End Function

    <System.Runtime.CompilerServices.Extension>
    Function Triangles(ByVal SurObj As Surface) As List(Of Triangle)
        Triangles = New List(Of Triangle)
        Dim WrkInd As Integer = 0
        Dim MesObj As MeshDataCollection = SubDMesh.GetObjectMesh(SurObj, New MeshFaceterData)

        ' Stopping one short of the end means a final lone entry is never read as a face header.
        While WrkInd < MesObj.FaceArray.Count - 1
            Dim MxSize As Integer = MesObj.FaceArray.Item(WrkInd)
            If MxSize = 3 Then
                Triangles.Add(New Triangle(MesObj.VertexArray.Item(MesObj.FaceArray.Item(WrkInd + 1)),
                                           MesObj.VertexArray.Item(MesObj.FaceArray.Item(WrkInd + 2)),
                                           MesObj.VertexArray.Item(MesObj.FaceArray.Item(WrkInd + 3)), 0))
                WrkInd += 4
            ElseIf MxSize = 4 Then
                Triangles.Add(New Triangle(MesObj.VertexArray.Item(MesObj.FaceArray.Item(WrkInd + 1)),
                                           MesObj.VertexArray.Item(MesObj.FaceArray.Item(WrkInd + 2)),
                                           MesObj.VertexArray.Item(MesObj.FaceArray.Item(WrkInd + 3)), 0))
                Triangles.Add(New Triangle(MesObj.VertexArray.Item(MesObj.FaceArray.Item(WrkInd + 1)),
                                           MesObj.VertexArray.Item(MesObj.FaceArray.Item(WrkInd + 3)),
                                           MesObj.VertexArray.Item(MesObj.FaceArray.Item(WrkInd + 4)), 0))
                WrkInd += 5
            Else
                WrkInd += MxSize + 1
            End If
        End While

    End Function

    <System.Runtime.CompilerServices.Extension>
    Sub ApplyOrtho(ByVal MesObj As SubDMesh, ByVal PntLst As List(Of Point3d))
        'Move It To Origin
        Dim WrkExt As Extents3d = PntLst.Extents
        ' A copy is flattened, rounded and moved only to compute the indices; the mesh itself
        ' receives the original PntLst points, so index positions from NewLst must match PntLst
        ' order.
        Dim NewLst As New List(Of Point3d)(PntLst.ToArray)
        Dim DisVec As Vector3d = WrkExt.MinPoint.GetVectorTo(Point3d.Origin)
        NewLst = NewLst.Flattened(0).Rounded(2).Moved(DisVec)
        'Create The Final Index Collection
        Dim WrkIdc As New Int32Collection(NewLst.MeshIndex.ToArray)
        ' Smoothing level 0 keeps the mesh unsmoothed.
        MesObj.SetSubDMesh(PntLst.ToCollection, WrkIdc, 0)
    End Sub

    <System.Runtime.CompilerServices.Extension>
    Sub Flatten(ByVal MesObj As SubDMesh, ByVal NewElv As Double)
        ' The face array is reused unchanged, so only the vertex positions move to the new
        ' elevation and the topology is preserved.
        Dim IndLst As Int32Collection = MesObj.FaceArray
        Dim VtxLst As List(Of Point3d) = MesObj.Vertices.ToList3D
        VtxLst = VtxLst.Flattened(NewElv)
        MesObj.SetSubDMesh(VtxLst.ToCollection, IndLst, 0)
    End Sub

    <System.Runtime.CompilerServices.Extension>
    Function ToFaces(ByVal MesObj As SubDMesh) As List(Of Face)
        ToFaces = New List(Of Face)
        Dim VtxLst As Point3dCollection = MesObj.Vertices
        Dim IdcLst As Int32Collection = MesObj.FaceArray

        Dim Index As Integer = 0
        Dim SubInd As Integer
        ' Cleared after the first failed color lookup, so later faces stop trying and keep the
        ' color copied from the mesh.
        Dim Flg As Boolean = True
        While Index < IdcLst.Count
            Dim NewFac As New Face
            NewFac.SetPropertiesFrom(MesObj)
            If Flg Then
                Try
                    ' SubInd counts faces in face-array order, starting from 0.
                    NewFac.Color = MesObj.GetSubentColor(New SubentityId(SubentityType.Face, New IntPtr(SubInd)))
                    SubInd += 1
                Catch ex As Exception
                    Flg = False
                End Try
            End If
            Dim MesSiz As Integer = IdcLst(Index)
            If MesSiz = 3 Then
                NewFac.SetVertexAt(0, VtxLst(IdcLst(Index + 1)))
                NewFac.SetVertexAt(1, VtxLst(IdcLst(Index + 2)))
                NewFac.SetVertexAt(2, VtxLst(IdcLst(Index + 3)))
                ' A Face always has four corners, so a triangle repeats its first vertex as the
                ' fourth.
                NewFac.SetVertexAt(3, VtxLst(IdcLst(Index + 1)))
            ElseIf MesSiz = 4 Then
                NewFac.SetVertexAt(0, VtxLst(IdcLst(Index + 1)))
                NewFac.SetVertexAt(1, VtxLst(IdcLst(Index + 2)))
                NewFac.SetVertexAt(2, VtxLst(IdcLst(Index + 3)))
                NewFac.SetVertexAt(3, VtxLst(IdcLst(Index + 4)))
            End If
            Index += MesSiz + 1
            ToFaces.Add(NewFac)
        End While

    End Function

    <System.Runtime.CompilerServices.Extension>
    Function Triangles(ByVal MesObj As SubDMesh) As List(Of Triangle)
        Triangles = New List(Of Triangle)
        Dim VtxLst As Point3dCollection = MesObj.Vertices
        Dim IdcLst As Int32Collection = MesObj.FaceArray

        Dim Index As Integer = 0
        ' Same face-array walk and quad split as the other Triangles overloads.
        While Index < IdcLst.Count
            Dim MesSiz As Integer = IdcLst(Index)
            If MesSiz = 3 Then
                Triangles.Add(New Triangle(VtxLst(IdcLst(Index + 1)), VtxLst(IdcLst(Index + 2)), VtxLst(IdcLst(Index + 3)), 0))
            ElseIf MesSiz = 4 Then
                Triangles.Add(New Triangle(VtxLst(IdcLst(Index + 1)), VtxLst(IdcLst(Index + 2)), VtxLst(IdcLst(Index + 3)), 0))
                Triangles.Add(New Triangle(VtxLst(IdcLst(Index + 1)), VtxLst(IdcLst(Index + 3)), VtxLst(IdcLst(Index + 4)), 0))
            End If
            Index += MesSiz + 1
        End While

    End Function

    <System.Runtime.CompilerServices.Extension>
    Function MeshIndex(ByVal WrkLst As List(Of Point3d)) As List(Of Integer)
        'Should Arrange The Final Index Values For The Given List Anyway
        'Step 1: Move It Such That WrkLst Is Closest To Origin
        Dim WrkExt As Extents3d = WrkLst.Extents
        Dim HgtVec As Vector3d = WrkExt.MinPoint.GetVectorTo(Point3d.Origin)
        ' Flattening and moving the minimum to the origin make the grid start at column 0 and row
        ' 0; the extents are recomputed afterwards so width and height describe the moved points.
        WrkLst = WrkLst.Flattened(0).Moved(HgtVec)
        WrkExt = WrkLst.Extents
        'Start Indexing Our Series
        MeshIndex = New List(Of Integer)
        Dim NofRws As Integer = 0
        Dim NofClm As Integer = 0
        ' Points whose X rounds to 0 lie on the first column, one for each row, and points whose Y
        ' rounds to 0 give one for each column.
        For Each WrkPnt As Point3d In WrkLst
            Dim ChkVal As Integer = WrkPnt.X.ToInteger
            If ChkVal.Equals(0) Then NofRws += 1
            ChkVal = WrkPnt.Y.ToInteger
            If ChkVal.Equals(0) Then NofClm += 1
        Next
        ' For example, points at X 0, 5, 10 and Y 0, 4 give NofRws 2 and NofClm 3, so YInc is 4/1
        ' = 4 and XInc is 10/2 = 5.
        Dim YInc As Double = WrkExt.Height / (NofRws - 1)
        Dim XInc As Double = WrkExt.Width / (NofClm - 1)

        Dim WrkInf As New IntPair
        Dim SrvVal As New List(Of IntPair)
        For Each WrkPnt As Point3d In WrkLst
            ' Assigning the quotient to an Integer rounds it, so a point at (5,4) in that grid
            ' becomes column 1, row 1.
            WrkInf.ColVal = WrkPnt.X / XInc
            WrkInf.RowVal = WrkPnt.Y / YInc
            SrvVal.Add(WrkInf)
        Next

        'Now Start Going Row By Row Creating Our Indexes
        Dim FrsRow As Integer = 0
        Dim SecRow As Integer = 1
        For WrkRow As Integer = 0 To NofRws - 2
            Dim FrsClm As Integer = 0
            Dim SecClm As Integer = 1
            For WrkClm As Integer = 0 To NofClm - 2
                Dim AdrOne As Integer = -1
                Dim AdrTwo As Integer = -1
                Dim AdrTrd As Integer = -1
                Dim AdrFrt As Integer = -1
                ' A linear scan over all points for each cell finds its four corners; if several
                ' points share a cell position, the last one found wins.
                For WrkIdx As Integer = 0 To SrvVal.Count - 1
                    Dim WrkItm As IntPair = SrvVal(WrkIdx)
                    If WrkItm.ColVal = FrsClm AndAlso WrkItm.RowVal = FrsRow Then
                        AdrOne = WrkIdx
                    ElseIf WrkItm.ColVal = SecClm AndAlso WrkItm.RowVal = FrsRow Then
                        AdrTwo = WrkIdx
                    ElseIf WrkItm.ColVal = FrsClm AndAlso WrkItm.RowVal = SecRow Then
                        AdrTrd = WrkIdx
                    ElseIf WrkItm.ColVal = SecClm AndAlso WrkItm.RowVal = SecRow Then
                        AdrFrt = WrkIdx
                    End If
                Next
                ' Cells missing any corner are skipped. Corners are written as (col,row),
                ' (col+1,row), (col+1,row+1) and (col,row+1), going around the cell rather than in
                ' scan order.
                If AdrOne > -1 AndAlso AdrTwo > -1 AndAlso AdrTrd > -1 AndAlso AdrFrt > -1 Then
                    MeshIndex.Add(4)
                    MeshIndex.Add(AdrOne)
                    MeshIndex.Add(AdrTwo)
                    MeshIndex.Add(AdrFrt)
                    MeshIndex.Add(AdrTrd)
                End If
                FrsClm += 1
                SecClm += 1
            Next
            SecRow += 1
            FrsRow += 1
        Next
    End Function

End Module
