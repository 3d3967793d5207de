Imports System.Collections.Generic
Imports System.Linq
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' Reads and writes grid and triangulated surface files, and derives edge and neighbour tables for
''' the triangles.
''' </summary>
Public Module ComSurFileIO

    Public Function ReadFaces(ByVal FilNam As String) As List(Of Face)
        Dim FunRet As New List(Of Face)

        Dim GrdHed As GridHeader
        Dim GrdArr(,) As Double = Nothing
        ReadGridFile(FilNam, GrdHed, GrdArr, False)

        ' Row 0 lies at the minimum northing and each row steps one cell height north. Columns
        ' step east from the minimum easting.
        Dim CelNth = GrdHed.NorMin
        ' Each cell spans two adjacent rows and columns, so an R-by-C grid gives at most
        ' (R-1)*(C-1) faces. For example, a 3-by-4 grid gives up to 6.
        For RowIdx = 0 To GrdHed.NumRow - 2
            Dim CelEst = GrdHed.EasMin
            For ColIdx = 0 To GrdHed.NumCol - 2
                ' A cell is skipped when any of its four corners holds the null value. This leaves
                ' a hole rather than a face pulled to a false elevation.
                If GrdArr(RowIdx, ColIdx) <> GrdHed.NulVal AndAlso
                    GrdArr(RowIdx + 1, ColIdx) <> GrdHed.NulVal AndAlso
                    GrdArr(RowIdx + 1, ColIdx + 1) <> GrdHed.NulVal AndAlso
                    GrdArr(RowIdx, ColIdx + 1) <> GrdHed.NulVal Then
                    ' Corners run south-west, north-west, north-east, south-east, and all four
                    ' edges are visible.
                    Dim VrtOne As New Point3d(CelEst, CelNth, GrdArr(RowIdx, ColIdx))
                    Dim VrtTwo As New Point3d(CelEst, CelNth + GrdHed.CelHgt, GrdArr(RowIdx + 1, ColIdx))
                    Dim VrtThr As New Point3d(CelEst + GrdHed.CelWid, CelNth + GrdHed.CelHgt, GrdArr(RowIdx + 1, ColIdx + 1))
                    Dim VrtFor As New Point3d(CelEst + GrdHed.CelWid, CelNth, GrdArr(RowIdx, ColIdx + 1))
                    FunRet.Add(New Face(VrtOne, VrtTwo, VrtThr, VrtFor, True, True, True, True))
                End If
                ' Easting advances even for skipped cells, so the next cell stays on its own grid
                ' column.
                CelEst += GrdHed.CelWid
            Next
            CelNth += GrdHed.CelHgt
        Next

        Return FunRet
    End Function

    ''' <summary>
    ''' Builds one triangle per TIN triangle from its three point indexes. Returns an empty list
    ''' when the file cannot be read.
    ''' </summary>
    Public Function ReadTriangles(ByVal FilNam As String) As List(Of Triangle)
        Dim FunRet As New List(Of Triangle)

        Dim TinHed As OldHeader
        Dim Points(0) As Point3d
        Dim Tris(0) As TinTriangle
        Dim Edges(0) As TinEdge

        Dim RetVal As Boolean = ReadTinFile(FilNam, TinHed, Edges, Tris, Points)

        If RetVal Then
            For CrtFac As Integer = 0 To CInt(TinHed.NumTri - 1)
                ' Id1 to Id3 are indexes into the point array read from the same file.
                Dim PntOne As Point3d = Points(Tris(CrtFac).Id1)
                Dim PntTwo As Point3d = Points(Tris(CrtFac).Id2)
                Dim PntThr As Point3d = Points(Tris(CrtFac).Id3)
                FunRet.Add(New Triangle(PntOne, PntTwo, PntThr, 0))
            Next
        End If

        Return FunRet
    End Function

    ''' <summary>
    ''' Grid and TIN import filters are merged and sorted alphabetically.
    ''' </summary>
    Public Function SurImpFmtList() As List(Of String)
        Dim FunRet As New List(Of String)

        FunRet.AddRange(GrdImportFilters.ToArray)
        FunRet.AddRange(TinImportFilters.ToArray)

        FunRet.Sort()

        Return FunRet
    End Function

    ''' <summary>
    ''' Find the format description based on the extension.
    ''' </summary>
    ''' <param name="FilExt">File Extension without the .</param>
    ''' <returns>Format Description</returns>
    Public Function SurImpFmtDesc(ByVal FilExt As String) As String
        Dim FunRet As String = ""

        ' The match is a case-insensitive substring test on the whole filter string, so the first
        ' entry in sorted order that contains the extension wins. The matching entry must hold a
        ' "(" after its description.
        For Each CurFmt In SurImpFmtList()
            If CurFmt.ToUpper.Contains(FilExt.ToUpper) Then
                ' Example: in "Grid File (*.grd)" the "(" is at position 11, so the first 9
                ' characters, "Grid File", are returned.
                Dim FltExp As Short = InStr(CurFmt, "(")
                FunRet = Mid$(CurFmt, 1, FltExp - 2).Trim
                Exit For
            End If
        Next

        ' Returns an empty string when no filter contains the extension.
        Return FunRet
    End Function

    ''' <summary>
    ''' Read a GRD File into the Declared Variables
    ''' </summary>
    Public Function ReadGridFile(ByVal FilNam As String, ByRef GrdHed As GridHeader, ByRef GrdArr(,) As Double, Optional ByVal HdrOnl As Boolean = False) As Boolean

        Dim FunRet As Boolean = False

        'Get Grid File RunTime Routines
        Dim CurGrd As New GridFile
        CurGrd.Import(FilNam, HdrOnl)

        ' On an invalid file, GrdHed and GrdArr are left untouched and False is returned.
        If CurGrd.IsValid Then
            GrdHed.CelHgt = CurGrd.CellHeight  'As Double
            GrdHed.CelWid = CurGrd.CellWidth 'As Double
            GrdHed.CreNam = CurGrd.Creator 'As String * 8
            GrdHed.DatTim = CurGrd.DateTime 'As Date
            GrdHed.DesStr = CurGrd.Description 'As String * 64
            GrdHed.EasMin = CurGrd.Extents.MinPoint.X 'As Double
            GrdHed.EasMax = CurGrd.Extents.MaxPoint.X 'As Double
            GrdHed.ElvMin = CurGrd.Extents.MinPoint.Z 'As Double
            GrdHed.ElvMax = CurGrd.Extents.MaxPoint.Z 'As Double
            GrdHed.NorMin = CurGrd.Extents.MinPoint.Y 'As Double
            GrdHed.NorMax = CurGrd.Extents.MaxPoint.Y 'As Double
            GrdHed.NulVal = CurGrd.NullValue 'As Double
            GrdHed.NumCol = CurGrd.ColumnCount 'As Integer
            GrdHed.NumRow = CurGrd.RowCount 'As Integer
            GrdHed.PrjCod = GenStrings.ToInteger(CurGrd.ProjectCode) 'As Integer
            GrdHed.Rotate = CurGrd.Rotation 'As Double
            ' Elevations are indexed (row, column), with rows counted from the south as ReadFaces
            ' expects.
            GrdArr = CurGrd.Elevations 'As Double 'Row<Column>     
            GrdHed.HdrVer = 0 'GRD Files Don't Have a Header Version
            GrdHed.HdrStr = "" 'GRD Files Don't Have a Header Strings

            FunRet = True 'Success
        End If

        CurGrd = Nothing 'Clean Up

        Return (FunRet)
    End Function

    ''' <summary>
    ''' Read a TIN File into the Declared Variables
    ''' </summary>
    Public Function ReadTinFile(ByVal FilNam As String, ByRef TinHed As OldHeader, ByRef TinEdg() As TinEdge, ByRef TinTri() As TinTriangle, ByRef TinPts() As Point3d, Optional ByVal HdrOnl As Boolean = False) As Boolean

        Dim CurTim As Date = Now

        Dim FunRet As Boolean = False

        'Get the Reader Object
        Dim CurTin As New TinFile
        CurTin.Import(FilNam, False)

        If CurTin.IsValid Then

            TinPts = CurTin.Points.ToArray()
            TinEdg = CurTin.Edges.ToArray()
            TinTri = CurTin.Triangles.ToArray()

            TinHed.CreNam = CurTin.Creator 'As String
            TinHed.PrjCod = GenStrings.ToInteger(CurTin.ProjectCode)
            TinHed.DesStr = CurTin.Description 'As String
            TinHed.EasMin = CurTin.Extents.MinPoint.X 'As Double
            TinHed.EasMax = CurTin.Extents.MaxPoint.X 'As Double
            TinHed.ElvMin = CurTin.Extents.MinPoint.Z 'As Double
            TinHed.ElvMax = CurTin.Extents.MaxPoint.Z 'As Double
            TinHed.NorMin = CurTin.Extents.MinPoint.Y 'As Double
            TinHed.NorMax = CurTin.Extents.MaxPoint.Y 'As Double
            TinHed.DatTim = CurTin.DateTime 'As Date
            ' The counts come from the arrays actually read, so they always match the array
            ' lengths.
            TinHed.NumPts = TinPts.Length 'As Integer
            TinHed.NumEdg = TinEdg.Length 'As Integer
            TinHed.NumTri = TinTri.Length 'As Integer
            TinHed.HdrStr = "" 'As String - When Implemented will determine version control.
            TinHed.HdrVer = 0 'As Short - When Implemented
            FunRet = True 'Success
        Else
            ' The failure is reported on the command line, and the ByRef arguments keep whatever
            ' the caller passed in.
            EchoString(ActEdt, "DS> Error Occurred Reading TIN File !!!", True)
            DoEvents()
            FunRet = False
        End If

        Return FunRet
    End Function

    ''' <summary>
    ''' Write a GRD File from Declared Variables
    ''' </summary>
    Public Function WriteGridFile(ByVal FilNam As String, ByVal FilOpt As Integer, ByVal GrdHed As GridHeader, ByVal GrdArr(,) As Double) As Boolean
        Dim CurGrd As New GridFile
        CurGrd.CellHeight = GrdHed.CelHgt
        CurGrd.CellWidth = GrdHed.CelWid
        CurGrd.Creator = GrdHed.CreNam
        CurGrd.DateTime = GrdHed.DatTim
        CurGrd.Description = GrdHed.DesStr
        CurGrd.MinPoint = New Point3d(GrdHed.EasMin, GrdHed.NorMin, GrdHed.ElvMin)
        CurGrd.MaxPoint = New Point3d(GrdHed.EasMax, GrdHed.NorMax, GrdHed.ElvMax)
        CurGrd.NullValue = GrdHed.NulVal
        CurGrd.ColumnCount = GrdHed.NumCol
        CurGrd.RowCount = GrdHed.NumRow
        CurGrd.ProjectCode = GrdHed.PrjCod.ToString
        CurGrd.Rotation = GrdHed.Rotate
        CurGrd.Elevations = GrdArr
        CurGrd.Export(FilNam, FilOpt)

        Return (True)

    End Function


    ''' <summary>
    ''' Write a TIN File from Declared Variables
    ''' </summary>
    Public Function WriteTinFile(ByVal FilNam As String, ByVal FilOpt As Integer, ByRef TinHed As OldHeader, ByRef TinEdg() As TinEdge, ByRef TinTri() As TinTriangle, ByRef TinPts() As Point3d, Optional ByVal ProgBar As Object = Nothing) As Boolean
        Dim startTime As Date = Now

        ' An invalid description is replaced with an empty string before writing.
        If Not GenStrings.IsValid(TinHed.DesStr) Then TinHed.DesStr = ""

        EchoString(ActEdt, "DS> Writing Triangulation File ... ", False)
        DoEvents()

        ''Get the Reader Object
        Dim CurTin As New TinFile
        CurTin.Extents = New Extents3d(New Point3d(TinHed.EasMin, TinHed.NorMin, TinHed.ElvMin), New Point3d(TinHed.EasMax, TinHed.NorMax, TinHed.ElvMax))
        CurTin.Points = New List(Of Point3d)(TinPts)
        CurTin.Triangles = New List(Of TinTriangle)(TinTri)
        ' When TinEdg is Nothing, Edges is not assigned here.
        If TinEdg IsNot Nothing Then CurTin.Edges = New List(Of TinEdge)(TinEdg)

        ''Export to Specified File
        If CurTin.Export(FilNam, FilOpt) Then
            ' Reports the elapsed time in seconds to three decimals, for example "1.250 Seconds".
            EchoString(ActEdt, "DS> Writing Triangulation File ... " & Now.Subtract(startTime).TotalSeconds.ToString("0.000 Seconds"), True)
            DoEvents()
            Return True
        Else
            EchoString(ActEdt, "DS> Writing Triangulation File ... Error Occurred!", True)
            DoEvents()
            Return False
        End If

    End Function


    ''' <summary>
    ''' A Method to Build the Edges from the Triangles in an Imported TIN File
    ''' </summary>
    ''' <param name="PrcHed">Processed Surface Dialect Header Header</param>
    ''' <param name="PrcEdg">Processed Surface Dialect Edge Array</param>
    ''' <param name="PrcTri">Processed Surface Dialect Triangle Array</param>
    Public Sub TinEdgeSet(ByRef PrcHed As OldHeader, ByRef PrcEdg() As TinSupport.TinEdge, ByRef PrcTri() As TinSupport.TinTriangle)

        ' Each triangle edge is stored with the lower point index first, so the two triangles
        ' sharing an edge produce identical entries that end up adjacent after sorting.
        Dim NewEdg As New TinEdge
        NewEdg.Int = True

        Dim PreEdg As New List(Of TinEdge)
        For Each CurTri As TinTriangle In PrcTri
            Dim Id1 As Integer = CurTri.Id1
            Dim Id2 As Integer = CurTri.Id2
            If Id1 > Id2 Then SwapWith(Id1, Id2)
            Dim Id3 As Integer = CurTri.Id2
            Dim Id4 As Integer = CurTri.Id3
            If Id3 > Id4 Then SwapWith(Id3, Id4)
            Dim Id5 As Integer = CurTri.Id3
            Dim Id6 As Integer = CurTri.Id1
            If Id5 > Id6 Then SwapWith(Id5, Id6)

            NewEdg.Id1 = Id1
            NewEdg.Id2 = Id2
            PreEdg.Add(NewEdg)
            NewEdg.Id1 = Id3
            NewEdg.Id2 = Id4
            PreEdg.Add(NewEdg)
            NewEdg.Id1 = Id5
            NewEdg.Id2 = Id6
            PreEdg.Add(NewEdg)
        Next

        'Sort the Pre-Edge List
        PreEdg.Sort(AddressOf TinEdgeComp)

        'Add the End Marker
        NewEdg.Id1 = Int32.MaxValue
        ' The Int32.MaxValue pair sorts after every real edge and differs from the last one, so
        ' the loop below flushes the final group. The marker itself is never output.
        NewEdg.Id2 = Int32.MaxValue
        PreEdg.Add(NewEdg)

        'Look for the Duplicate Edges
        Dim PrcEdg2 As New List(Of TinEdge)
        Dim EdgCnt As Short = 0
        ' The loop's first item equals PreEdg(0), so counting starts at 1. With no triangles only
        ' the marker is present, and no edges result.
        Dim PreId1 As Integer = PreEdg(0).Id1
        Dim PreId2 As Integer = PreEdg(0).Id2
        Dim CurEdg As New TinEdge
        For Each CurEdg In PreEdg
            ' An edge seen more than once is shared by two triangles and is marked interior (Int
            ' True). An edge seen once lies on the boundary.
            If CurEdg.Id1 = PreId1 And CurEdg.Id2 = PreId2 Then
                EdgCnt += 1
            Else
                Dim AddEdg As New TinEdge
                AddEdg.Id1 = PreId1
                AddEdg.Id2 = PreId2
                AddEdg.Int = CType(IIf(EdgCnt > 1, True, False), Boolean)
                PrcEdg2.Add(AddEdg)
                PreId1 = CurEdg.Id1
                PreId2 = CurEdg.Id2
                EdgCnt = 1
            End If
        Next

        PrcEdg = PrcEdg2.ToArray
        PrcHed.NumEdg = PrcEdg2.Count
    End Sub

    ''' <summary>
    ''' Orders edges by first index, then by second. Identical edges compare as 0 and become
    ''' adjacent after sorting.
    ''' </summary>
    Private Function TinEdgeComp(ByVal EdgOne As TinEdge, ByVal EdgTwo As TinEdge) As Integer

        If EdgOne.Id1 < EdgTwo.Id1 Then Return -1
        If EdgOne.Id1 > EdgTwo.Id1 Then Return 1
        If EdgOne.Id2 < EdgTwo.Id2 Then Return -1
        If EdgOne.Id2 > EdgTwo.Id2 Then Return 1

        Return 0

    End Function

#Region "TIN Support Procedures"

    ''' <summary>
    ''' The Array TinGetNeighbors() Function Creates a Tables
    ''' (Again, an Array) of the Neighboring Triangles to Each of the Triangles in the TIN Array.
    ''' A Neighboring Triangle is a Triangle Which Has an Edge in Common with Another Triangle.
    ''' </summary>
    Public Function TinGetNeighbors(ByVal TinTri() As TinSupport.TinTriangle) As List(Of ComSurFileIO.TinNeighbor)
        Dim FunRet As New List(Of ComSurFileIO.TinNeighbor)

        ' For each triangle, searches all triangles for the one sharing each of its edges. The
        ' cost grows with the square of the triangle count.
        For CurTri As Integer = 0 To CInt(TinTri.Length - 1)
            Dim CurNbr As New ComSurFileIO.TinNeighbor
            Dim TinT = TinTri(CurTri)
            Dim Id1 As Integer = TinT.Id1
            Dim Id2 As Integer = TinT.Id2
            If Id1 > Id2 Then SwapWith(Id1, Id2)
            Dim Id3 As Integer = TinT.Id2
            Dim Id4 As Integer = TinT.Id3
            If Id3 > Id4 Then SwapWith(Id3, Id4)
            Dim Id5 As Integer = TinT.Id3
            Dim Id6 As Integer = TinT.Id1
            If Id5 > Id6 Then SwapWith(Id5, Id6)
            ' Id1 pairs with edge 1-2, Id2 with edge 2-3 and Id3 with edge 3-1. A value of -1
            ' means that edge lies on the boundary.
            CurNbr.Id1 = TinGetNeighbor(TinTri, CurTri, Id1, Id2)
            CurNbr.Id2 = TinGetNeighbor(TinTri, CurTri, Id3, Id4)
            CurNbr.Id3 = TinGetNeighbor(TinTri, CurTri, Id5, Id6)
            FunRet.Add(CurNbr)
        Next

        Return FunRet
    End Function

    ''' <summary>
    ''' The Function TinGetNeighbor() Is Called to Process Each Edge of Each Triangle in the TIN Array
    ''' To Determine Which Triangle Shares Each Edge. Once the Triangle Is Identified, Its Array Index
    ''' Is Returned to the Calling Routine. If There Is No Common Edge, Then the Index Is Set to –1.
    ''' </summary>
    ''' <param name="TinTri">A Single Triangle from the TIN Array, Represented by the Index in the TIN Array.</param>
    ''' <param name="SkpInd">The Index of the Triangle in the TIN Array That Is to Be Skipped as It Has Already Been Identified as a Neighbor</param>
    ''' <param name="BegInd">The Starting Id of the Edge to Be Used to Compare to All Other Triangles in the Surface</param>
    ''' <param name="EndInd">The Ending Id of the Edge to Be Used to Compare to All Other Triangles in the Surface</param>
    Private Function TinGetNeighbor(ByVal TinTri() As TinSupport.TinTriangle, ByVal SkpInd As Integer, ByVal BegInd As Integer, ByVal EndInd As Integer) As Integer

        ' Edges are compared with the lower index first, the same way callers pass BegInd and
        ' EndInd. Only the first matching triangle is returned.
        Dim FunRet As Integer = -1
        For CurTri As Integer = 0 To TinTri.Length - 1
            If CurTri <> SkpInd Then
                Dim TinT = TinTri(CurTri)
                Dim Id1 As Integer = TinT.Id1
                Dim Id2 As Integer = TinT.Id2
                If Id1 > Id2 Then SwapWith(Id1, Id2)
                Dim Id3 As Integer = TinT.Id2
                Dim Id4 As Integer = TinT.Id3
                If Id3 > Id4 Then SwapWith(Id3, Id4)
                Dim Id5 As Integer = TinT.Id3
                Dim Id6 As Integer = TinT.Id1
                If Id5 > Id6 Then SwapWith(Id5, Id6)
                If Id1 = BegInd And Id2 = EndInd Then
                    FunRet = CurTri
                    Exit For
                End If
                If Id3 = BegInd And Id4 = EndInd Then
                    FunRet = CurTri
                    Exit For
                End If
                If Id5 = BegInd And Id6 = EndInd Then
                    FunRet = CurTri
                    Exit For
                End If
            End If
        Next

        Return FunRet
    End Function

    ''' <summary>
    ''' Neighbour triangle indexes for one triangle, one per edge, with -1 where there is no
    ''' neighbour.
    ''' </summary>
    Public Structure TinNeighbor
        Public Id1 As Integer
        Public Id2 As Integer
        Public Id3 As Integer
    End Structure

#End Region
End Module
