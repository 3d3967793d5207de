' Converts a 3D solid into triangles by exporting it as a binary STL file to a fixed temp path and
' reading the facets back. StlOutCapable checks whether the running host product and version allow
' that export. ToTriangles returns an empty list when that check fails or no file was written.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports System.IO

Public Module SupExtSolid3d
    Public Function ToTriangles(SolObj As Solid3d) As List(Of Triangle)
        ToTriangles = New List(Of Triangle)
        If StlOutCapable() Then
            Dim TmpFle As String = Path.GetTempPath & "tempfile.stl"
            ' Removes any file left from an earlier call, so Exists below only reports this
            ' export.
            IO.File.Delete(TmpFle)
            SolObj.StlOut(TmpFle, False)
            If IO.File.Exists(TmpFle) Then
                Using BinReader As New BinaryReader(File.Open(TmpFle, FileMode.Open, FileAccess.Read))
                    ' Binary STL holds an 80-byte header, a 4-byte facet count, then 50-byte
                    ' facets, so a 12-facet cube is 80 + 4 + 12 × 50 = 684 bytes.
                    BinReader.BaseStream.Seek(80, SeekOrigin.Begin)
                    For i As UInt32 = 0 To BinReader.ReadInt32 - 1
                        ' Skips the facet normal; the 2 trailing attribute bytes are skipped after
                        ' the three vertices.
                        BinReader.BaseStream.Seek(12, SeekOrigin.Current)
                        Dim TmpLst As New List(Of Point3d)
                        For j As Int16 = 1 To 3
                            Dim nx As Single = BinReader.ReadSingle
                            Dim ny As Single = BinReader.ReadSingle
                            Dim nz As Single = BinReader.ReadSingle
                            TmpLst.Add(New Point3d(nx, ny, nz))
                        Next
                        ToTriangles.Add(New Triangle(TmpLst(0), TmpLst(1), TmpLst(2), 0))
                        BinReader.BaseStream.Seek(2, SeekOrigin.Current)
                    Next
                    BinReader.Close()
                End Using
                IO.File.Delete(TmpFle)
            End If
        End If
    End Function

    Public Function StlOutCapable() As Boolean
        StlOutCapable = False
        If ProductType(ActEdt) = ProductEnum.AutoCAD Then
            StlOutCapable = True
        ElseIf ProductType(ActEdt) = ProductEnum.BricsCAD Then
            If VersionTrue(ActEdt).Major >= 20 Then StlOutCapable = True
        ElseIf ProductType(ActEdt) = ProductEnum.IntelliCAD Then
            If VersionTrue(ActEdt).Major >= 10 Then StlOutCapable = True
        End If
    End Function
End Module
