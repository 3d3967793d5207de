Imports System.IO
Imports DotNetSupp
Imports Microsoft.Win32
Imports Xunit

Namespace DotNetSuppTests

    ''' <summary>Settings kept in the registry and files packed into and taken out of zip archives.</summary>
    Public Class StorageTests

        <Fact>
        Public Sub RegistrySettingsRoundTrip()
            Dim AppNam As String = "MwTest" & Guid.NewGuid().ToString("N")
            Try
                Assert.Equal("Triangulation", GenRegistry.RegGetValue(AppNam, "FigCmd", "PriOpt", "Triangulation"))
                GenRegistry.RegPutValue(AppNam, "FigCmd", "PriOpt", "Grid")
                GenRegistry.RegPutValue(AppNam, "FigCmd", "TxtHgt", 2.5)
                Assert.Equal("Grid", GenRegistry.RegGetValue(AppNam, "FigCmd", "PriOpt", "Triangulation"))
                Assert.Equal(2.5, CDbl(GenRegistry.RegGetValue(AppNam, "FigCmd", "TxtHgt", 0)))
                Dim RegDic As SortedDictionary(Of String, String) = GenRegistry.RegDictionary(AppNam, "FigCmd")
                Assert.Equal(New List(Of String)({"PriOpt", "TxtHgt"}), RegDic.Keys.ToList())
                Assert.Equal(2, GenRegistry.RegGetKeys(AppNam, "FigCmd").Count)
            Finally
                Registry.CurrentUser.DeleteSubKeyTree("Software\AlreMex\" & AppNam, False)
            End Try
        End Sub

        <Fact>
        Public Sub FilePackedIntoZipComesOutAgain()
            Dim WrkDir As String = Run.TempDir()
            Dim SrcDir As String = Path.Combine(WrkDir, "src")
            Directory.CreateDirectory(Path.Combine(SrcDir, "Symbols"))
            File.WriteAllText(Path.Combine(SrcDir, "FileGDBIMP.exe"), "helper program")
            File.WriteAllText(Path.Combine(SrcDir, "Symbols", "tree.dwg"), "symbol")
            Dim ZipFil As String = Path.Combine(WrkDir, "SupportExec.bin")
            GenCompression.CompressZip(SrcDir, ZipFil)
            Assert.Equal(2, GenCompression.FolderContents(ZipFil).Count)
            ' As MapFileGdb takes a program out of SupportExec.bin into the temp folder (a path ending in a separator).
            Dim OutDir As String = Path.Combine(WrkDir, "out") & Path.DirectorySeparatorChar
            Directory.CreateDirectory(OutDir)
            File.WriteAllText(Path.Combine(OutDir, "FileGDBIMP.exe"), "stale")
            Assert.True(GenCompression.DecompressFile(ZipFil, "FileGDBIMP.exe", OutDir))
            Assert.Equal("helper program", File.ReadAllText(Path.Combine(OutDir, "FileGDBIMP.exe")))
            Assert.False(GenCompression.DecompressFile(ZipFil, "Missing.exe", OutDir))
            ' As GenSymMan unpacks a symbol library over a folder that already holds it: the files are replaced.
            Dim SymFol As String = Path.Combine(WrkDir, "lib")
            Directory.CreateDirectory(Path.Combine(SymFol, "Symbols"))
            File.WriteAllText(Path.Combine(SymFol, "Symbols", "tree.dwg"), "stale")
            GenCompression.DecompressZip(ZipFil, SymFol)
            Assert.Equal("symbol", File.ReadAllText(Path.Combine(SymFol, "Symbols", "tree.dwg")))
        End Sub

        <Fact>
        Public Sub GzipFileComesOutWhole()
            ' Repeated point lines pack far tighter than five to one, so the file takes many reads to come out.
            Dim WrkDir As String = Run.TempDir()
            Dim SrcFil As String = Path.Combine(WrkDir, "points.csv")
            Dim SrcTxt As String = String.Concat(Enumerable.Repeat("1000.000,2000.000,10.500,TREE" & vbCrLf, 20000))
            File.WriteAllText(SrcFil, SrcTxt)
            Dim ZipFil As String = Path.Combine(WrkDir, "points.csv.gz")
            GenCompression.CompressGzip(SrcFil, ZipFil)
            Dim OutFil As String = Path.Combine(WrkDir, "points.out.csv")
            GenCompression.DecompressGzip(ZipFil, OutFil)
            Assert.Equal(SrcTxt.Length, File.ReadAllText(OutFil).Length)
            Assert.Equal(SrcTxt, File.ReadAllText(OutFil))
        End Sub

        <Fact>
        Public Sub DialogFiltersAndLinkedFileNames()
            ' Format lists as the surface and point modules hand them to file dialogs.
            Dim FltLst As New List(Of String)({"ESRI ASCII Grid (*.asc)", "LAS Point Cloud (*.las;*.laz)"})
            Assert.Equal("ESRI ASCII Grid (*.asc)|*.asc|LAS Point Cloud (*.las;*.laz)|*.las;*.laz", GenSystem.ExtFilters(FltLst))
            Assert.Equal("*.asc;*.las;*.laz", GenSystem.ExtString(FltLst))
            Assert.True(FltLst.ExtContains(".LAZ"))
            Assert.False(GenSystem.ExtContains(FltLst, ".la"))
            ' A file linked to a drawing is kept relative to the drawing's folder and found again from it.
            Dim DwgDir As String = Run.TempDir()
            Dim DwgFul As String = Path.Combine(DwgDir, "site.dwg")
            Dim ImgFul As String = Path.Combine(DwgDir, "photos", "p1.jpg")
            Dim RelNam As String = GenSystem.GetRelativePath(DwgFul, ImgFul)
            Assert.True(GenSystem.IsRelativeName(RelNam))
            Assert.Equal(ImgFul, GenSystem.GetRelativeRev(DwgFul, RelNam))
            Assert.Equal(ImgFul, GenSystem.GetRelativeRev(DwgFul, ImgFul))
            Assert.Equal(Path.Combine(Path.GetDirectoryName(DwgDir), "p2.jpg"), GenSystem.GetRelativeRev(DwgFul, GenSystem.GetRelativePath(DwgFul, Path.Combine(Path.GetDirectoryName(DwgDir), "p2.jpg"))))
            ' A backup keeps the first version unless told to replace it.
            File.WriteAllText(DwgFul, "v1")
            GenSystem.BackupFile(DwgFul, False)
            File.WriteAllText(DwgFul, "v2")
            GenSystem.BackupFile(DwgFul, False)
            Assert.Equal("v1", File.ReadAllText(DwgFul & ".bak"))
            GenSystem.BackupFile(DwgFul, True)
            Assert.Equal("v2", File.ReadAllText(DwgFul & ".bak"))
            Assert.False(GenSystem.FileInUse(DwgFul))
            Using LckStr As New FileStream(DwgFul, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                Assert.True(GenSystem.FileInUse(DwgFul))
            End Using
        End Sub

    End Class

End Namespace
