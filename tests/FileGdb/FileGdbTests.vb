Imports System.Data
Imports System.Diagnostics
Imports System.IO
Imports System.IO.Compression
Imports System.Linq
Imports Xunit

Namespace FileGdb

    ''' <summary>FileGDBIMP.exe and FileGDBEXP.exe, run as MapFileGdb runs them, and SupportExec.bin.</summary>
    Public Class FileGdbTests

        ''' <summary>The definition of a feature class in the stand-in's plain form: name, further fields, shape type.</summary>
        Private Const ClassDefinition As String = "<DataElement><Name>{0}</Name><DatasetType>esriDTFeatureClass</DatasetType><Fields><FieldArray>" &
            "<Field><Name>OBJECTID</Name><Type>esriFieldTypeOID</Type></Field><Field><Name>SHAPE</Name><Type>esriFieldTypeGeometry</Type></Field>{1}" &
            "</FieldArray></Fields><ShapeType>{2}</ShapeType><SpatialReference><WKID>2193</WKID></SpatialReference></DataElement>"

        ''' <summary>
        ''' A geodatabase in the stand-in's plain form: feature dataset Survey with a PointZ class Pegs
        ''' (text, date, real and blob fields) and a Polyline class Roads whose second row has two parts.
        ''' </summary>
        Private Shared Function MakeGdb(folder As String) As String
            ' The geodatabase is laid out as folders: Survey carries the feature dataset's
            ' definition.xml, each class folder under it carries its own definition.xml and
            ' rows.xml, and the root also gets an empty file named gdb.
            Dim gdb As String = Path.Combine(folder, "Site.gdb")
            Directory.CreateDirectory(Path.Combine(gdb, "Survey", "Pegs"))
            Directory.CreateDirectory(Path.Combine(gdb, "Survey", "Roads"))
            File.WriteAllText(Path.Combine(gdb, "gdb"), "")
            File.WriteAllText(Path.Combine(gdb, "Survey", "definition.xml"),
                "<DataElement><Name>Survey</Name><DatasetType>esriDTFeatureDataset</DatasetType></DataElement>")
            ' Field template: {0} is the field name and {1} is appended to esriFieldType, so
            ' "Double" gives esriFieldTypeDouble; every field made from it carries Length 20
            ' whatever its type.
            Dim fld As String = "<Field><Name>{0}</Name><Type>esriFieldType{1}</Type><Length>20</Length></Field>"
            File.WriteAllText(Path.Combine(gdb, "Survey", "Pegs", "definition.xml"), String.Format(ClassDefinition, "Pegs",
                String.Format(fld, "PegName", "String") & String.Format(fld, "Surveyed", "Date") & String.Format(fld, "Height", "Double") & String.Format(fld, "Photo", "Blob"), "esriGeometryPoint"))
            ' In Pegs rows, SHAPE is a number, a colon, then one vertex of three coordinates. Row
            ' 1 fills every field, with Photo as Base64 of the bytes 1, 2, 3. Row 2 leaves
            ' Surveyed, Height and Photo out.
            File.WriteAllText(Path.Combine(gdb, "Survey", "Pegs", "rows.xml"),
                "<Rows><Row><OBJECTID>1</OBJECTID><SHAPE>9: 100.5 200 5</SHAPE><PegName>P1</PegName><Surveyed>2020-03-04T00:00:00</Surveyed><Height>1.25</Height><Photo>" &
                Convert.ToBase64String({1, 2, 3}) & "</Photo></Row>" &
                "<Row><OBJECTID>2</OBJECTID><SHAPE>9: 110 210 6</SHAPE><PegName>P2</PegName></Row></Rows>")
            File.WriteAllText(Path.Combine(gdb, "Survey", "Roads", "definition.xml"), String.Format(ClassDefinition, "Roads",
                String.Format(fld, "RoadName", "String") & String.Format(fld, "Lanes", "Integer"), "esriGeometryPolyline"))
            ' Roads rows carry 2D vertices separated by commas; in row 2 a bar splits the line
            ' into two parts (20 0, 30 0 and 40 0, 50 5), which the import turns into two data
            ' rows.
            File.WriteAllText(Path.Combine(gdb, "Survey", "Roads", "rows.xml"),
                "<Rows><Row><OBJECTID>1</OBJECTID><SHAPE>3: 0 0, 10 0, 10 10</SHAPE><RoadName>Main</RoadName><Lanes>2</Lanes></Row>" &
                "<Row><OBJECTID>2</OBJECTID><SHAPE>3: 20 0, 30 0 | 40 0, 50 5</SHAPE><RoadName>Side</RoadName><Lanes>1</Lanes></Row></Rows>")
            Return gdb
        End Function

        ''' <summary>Reads the data set back as MapFileGdb does (schema, then data).</summary>
        Private Shared Function ReadDataSet(outBase As String) As DataSet
            ' The schema is loaded first so each column takes its declared type (Double for
            ' Height, Byte() for Photo); ReadXml alone would infer the columns as String, and the
            ' typed asserts would fail.
            Dim ds As New DataSet()
            ds.ReadXmlSchema(outBase & ".xsd")
            ds.ReadXml(outBase & ".xml")
            Return ds
        End Function

        ''' <summary>The vertices of a data row, through _CRDBEG_.._CRDEND_ into _ALLPTS_ by position (DrawDataSet).</summary>
        Private Shared Function Vertices(ds As DataSet, row As DataRow) As List(Of String)
            ' _CRDBEG_ and _CRDEND_ are 1-based, inclusive positions in _ALLPTS_, hence i - 1: a
            ' row with 4 and 7 reads the rows at indexes 3 to 6. The invariant culture keeps 100.5
            ' printed with a dot on any machine.
            Dim pts As DataTable = ds.Tables("_ALLPTS_")
            Dim res As New List(Of String)
            For i As Integer = CInt(row("_CRDBEG_")) To CInt(row("_CRDEND_"))
                Dim p As DataRow = pts.Rows(i - 1)
                res.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1} {2}", p("X"), p("Y"), p("Z")))
            Next
            Return res
        End Function

        <Fact>
        Public Sub ImportWritesTheDataSetMapFileGdbReads()
            Dim work As String = Run.TempDir()
            Dim gdb As String = MakeGdb(work)
            Dim outBase As String = Path.Combine(work, "tempfile")

            ' The geodatabase folder and the output base (no extension) are passed quoted so paths
            ' with spaces stay single arguments; the import writes outBase.xsd and outBase.xml,
            ' and the blob file lands in the working folder.
            Dim res = Run.Program("FileGDBIMP.exe", """" & gdb & """ """ & outBase & """", work)
            Assert.Equal(0, res.ExitCode)

            Dim ds As DataSet = ReadDataSet(outBase)
            Dim prj As DataTable = ds.Tables("_ALLPRJ_")
            ' _ALLPRJ_ holds one row per class, named Dataset_Class, with shape type, the WKID
            ' 2193 as EpsCod, and RowCnt. Roads reports 2, its source rows, even though it yields
            ' three data rows below.
            Assert.Equal({"Survey_Pegs|Point|2193|2", "Survey_Roads|Polyline|2193|2"},
                         prj.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r("TblNam"), r("ShpTyp"), r("EpsCod"), r("RowCnt"))).ToArray())

            Dim pegs As DataTable = ds.Tables("Survey_Pegs")
            ' Pegs, a point class, has no Shape_Part column, while Roads below has one.
            Assert.False(pegs.Columns.Contains("Shape_Part"))
            Assert.Equal({"100.5 200 5"}, Vertices(ds, pegs.Rows(0)).ToArray())
            Assert.Equal({"110 210 6"}, Vertices(ds, pegs.Rows(1)).ToArray())
            Assert.Equal("P1", pegs.Rows(0)("PegName"))
            Assert.Equal(1.25, pegs.Rows(0)("Height"))
            ' A Double field missing from the row reads back as 0.0, not DBNull.
            Assert.Equal(0.0, pegs.Rows(1)("Height"))
            ' A date is kept as text; P2 has none, and the fields after it are still read.
            Assert.Equal(New DateTime(2020, 3, 4).ToString(), pegs.Rows(0)("Surveyed"))
            Assert.Equal("", pegs.Rows(1)("Surveyed"))
            ' The blob column holds the name of the .blob file written beside the data set.
            Assert.Equal(GetType(Byte()), pegs.Columns("Photo").DataType)
            ' The Photo cell is typed Byte() but carries the ASCII name of a file, not the photo;
            ' the photo's own bytes are in that name plus .blob under the working folder.
            Dim blob As String = Text.Encoding.ASCII.GetString(DirectCast(pegs.Rows(0)("Photo"), Byte()))
            Assert.Equal({1, 2, 3}, File.ReadAllBytes(Path.Combine(work, blob & ".blob")).Select(Function(b) CInt(b)).ToArray())

            ' A two-part polyline gives one data row per part.
            Dim roads As DataTable = ds.Tables("Survey_Roads")
            ' Shape_Part reads "k of n", and every part row repeats the feature's attributes, so
            ' Side appears twice with Lanes 1.
            Assert.Equal({"Main|2|1 of 1", "Side|1|1 of 2", "Side|1|2 of 2"},
                         roads.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r("RoadName"), r("Lanes"), r("Shape_Part"))).ToArray())
            ' 2D shapes come back with Z 0; Rows(2) is the second part of Side and holds only its
            ' own two vertices.
            Assert.Equal({"0 0 0", "10 0 0", "10 10 0"}, Vertices(ds, roads.Rows(0)).ToArray())
            Assert.Equal({"40 0 0", "50 5 0"}, Vertices(ds, roads.Rows(2)).ToArray())
        End Sub

        <Fact>
        Public Sub ImportReadsPolygonZAndMultipointRows()
            Dim work As String = Run.TempDir()
            Dim gdb As String = MakeGdb(work)
            ' Two more classes with no further fields ({1} is empty) are added beside Pegs and
            ' Roads before the import runs.
            Directory.CreateDirectory(Path.Combine(gdb, "Survey", "Lots"))
            Directory.CreateDirectory(Path.Combine(gdb, "Survey", "Trees"))
            File.WriteAllText(Path.Combine(gdb, "Survey", "Lots", "definition.xml"), String.Format(ClassDefinition, "Lots", "", "esriGeometryPolygon"))
            ' Lots has one ring of four vertices with Z, its last vertex repeating the first; all
            ' four are expected back with Z unchanged.
            File.WriteAllText(Path.Combine(gdb, "Survey", "Lots", "rows.xml"), "<Rows><Row><OBJECTID>1</OBJECTID><SHAPE>19: 0 0 5, 0 10 5, 10 10 6, 0 0 5</SHAPE></Row></Rows>")
            File.WriteAllText(Path.Combine(gdb, "Survey", "Trees", "definition.xml"), String.Format(ClassDefinition, "Trees", "", "esriGeometryMultipoint"))
            ' Trees holds one multipoint row of two 2D points.
            File.WriteAllText(Path.Combine(gdb, "Survey", "Trees", "rows.xml"), "<Rows><Row><OBJECTID>1</OBJECTID><SHAPE>8: 1 2, 3 4</SHAPE></Row></Rows>")
            Dim outBase As String = Path.Combine(work, "tempfile")

            Assert.Equal(0, Run.Program("FileGDBIMP.exe", """" & gdb & """ """ & outBase & """", work).ExitCode)

            ' A polygon with Z keeps its Z; a 2D multipoint gives a data row per point, at Z 0.
            Dim ds As DataSet = ReadDataSet(outBase)
            Dim lots As DataTable = ds.Tables("Survey_Lots")
            Assert.Equal(1, lots.Rows.Count)
            Assert.Equal({"0 0 5", "0 10 5", "10 10 6", "0 0 5"}, Vertices(ds, lots.Rows(0)).ToArray())
            Dim trees As DataTable = ds.Tables("Survey_Trees")
            ' The single multipoint row becomes two data rows, one per point.
            Assert.Equal({"1 of 2", "2 of 2"}, trees.Rows.Cast(Of DataRow).Select(Function(r) r("Shape_Part").ToString()).ToArray())
            Assert.Equal({"1 2 0"}, Vertices(ds, trees.Rows(0)).ToArray())
            Assert.Equal({"3 4 0"}, Vertices(ds, trees.Rows(1)).ToArray())
        End Sub

        <Fact>
        Public Sub ExportWritesAGeodatabaseImportReadsBack()
            Dim work As String = Run.TempDir()
            ' The data set MapFileGdb's export writes: layer tables named LAYER_PT/_PL/_PG.
            Dim ds As New DataSet("Out")
            ' _ALLPRJ_ lists each layer table by name, shape type and EPSG code; unlike the
            ' import's output it has no RowCnt column.
            Dim prj As DataTable = ds.Tables.Add("_ALLPRJ_")
            For Each c In {"TblNam", "ShpTyp"} : prj.Columns.Add(c, GetType(String)) : Next
            prj.Columns.Add("EpsCod", GetType(Integer))
            Dim pts As DataTable = ds.Tables.Add("_ALLPTS_")
            pts.Columns.Add("I", GetType(Integer))
            For Each c In {"X", "Y", "Z"} : pts.Columns.Add(c, GetType(Double)) : Next
            ' Each call adds a _ALLPRJ_ row, a layer table with one feature row, and the feature's
            ' vertices at the end of _ALLPTS_. beg is taken before appending and the end after, so
            ' after PEGS_PT (1..1), ROAD_PL gets 2..3 and LOT_PG gets 4..7.
            Dim AddTable = Function(name As String, shp As String, coords As Double()()) As DataTable
                               prj.Rows.Add(name, shp, 2193)
                               Dim t As DataTable = ds.Tables.Add(name)
                               t.Columns.Add("_CRDBEG_", GetType(Integer))
                               t.Columns.Add("_CRDEND_", GetType(Integer))
                               ' ObjHndVal and Owner are plain attributes, checked to survive the
                               ' round trip as 42 and Council.
                               t.Columns.Add("ObjHndVal", GetType(Integer))
                               t.Columns.Add("Owner", GetType(String))
                               Dim beg As Integer = pts.Rows.Count + 1
                               For Each c In coords : pts.Rows.Add(pts.Rows.Count + 1, c(0), c(1), c(2)) : Next
                               t.Rows.Add(beg, pts.Rows.Count, 42, "Council")
                               Return t
                           End Function
            AddTable("PEGS_PT", "Point", {New Double() {5, 6, 7}})
            AddTable("ROAD_PL", "Polyline", {New Double() {0, 0, 1}, New Double() {10, 0, 2}})
            ' A counter-clockwise square without its closing vertex.
            AddTable("LOT_PG", "Polygon", {New Double() {0, 0, 3}, New Double() {10, 0, 3}, New Double() {10, 10, 3}, New Double() {0, 10, 3}})
            Dim xmlBase As String = Path.Combine(work, "tempfile")
            ' Schema and data are written under one base name with .xsd and .xml, the form
            ' ReadDataSet reads and the export is given by base name.
            ds.WriteXmlSchema(xmlBase & ".xsd")
            ds.WriteXml(xmlBase & ".xml")
            Dim gdb As String = Path.Combine(work, "Out.gdb")

            ' The export takes the XML base first and the geodatabase second, the reverse of the
            ' import's order; its geodatabase is then imported into back.xsd and back.xml.
            Assert.Equal(0, Run.Program("FileGDBEXP.exe", """" & xmlBase & """ """ & gdb & """", work).ExitCode)
            Dim back As String = Path.Combine(work, "back")
            Assert.Equal(0, Run.Program("FileGDBIMP.exe", """" & gdb & """ """ & back & """", work).ExitCode)

            Dim rd As DataSet = ReadDataSet(back)
            ' Tables come back in name order (LOT_PG, PEGS_PT, ROAD_PL), not the order they were
            ' added, and with no dataset prefix such as Survey_.
            Assert.Equal({"LOT_PG|Polygon|2193", "PEGS_PT|Point|2193", "ROAD_PL|Polyline|2193"},
                         rd.Tables("_ALLPRJ_").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r("TblNam"), r("ShpTyp"), r("EpsCod"))).ToArray())
            Dim peg As DataRow = rd.Tables("PEGS_PT").Rows(0)
            ' The point and the polyline keep their Z values (7, then 1 and 2); only the polygon
            ' below loses Z.
            Assert.Equal({"5 6 7"}, Vertices(rd, peg).ToArray())
            Assert.Equal("42|Council", String.Join("|", peg("ObjHndVal"), peg("Owner")))
            Assert.Equal({"0 0 1", "10 0 2"}, Vertices(rd, rd.Tables("ROAD_PL").Rows(0)).ToArray())
            ' The ring comes back closed and clockwise, in 2D.
            Assert.Equal({"0 0 0", "0 10 0", "10 10 0", "10 0 0", "0 0 0"}, Vertices(rd, rd.Tables("LOT_PG").Rows(0)).ToArray())
        End Sub

        <Fact>
        Public Sub MapFilGdbExportsABlockReferenceAsAPoint()
            Dim work As String = Run.TempDir()
            Dim tree As String = Path.Combine(work, "tree.dwg")
            Dim gdb As String = Path.Combine(work, "site.gdb")
            ' The script draws a unit circle, saves it as tree.dwg, erases it and inserts tree.dwg
            ' as a block at 100,50 with scale 1 and rotation 0. The lines starting with > drive
            ' the MapFilGdb dialog: the Export tab, selection of everything, the output
            ' geodatabase, then Accept.
            Dim res = Run.Acad(Run.Lines("CIRCLE", "0,0", "1", "SAVEAS", tree, "ERASE", "ALL", "INSERT", tree, "100,50", "1", "0",
                "MapFilGdb", ">pick TabCon Export", ">click ExpSel", "ALL", ">click FilSel", ">file " & gdb, ">click Accept"), work)
            Assert.Equal(0, res.ExitCode)
            ' The insert goes to the feature class of its layer's block references, at its insertion point.
            Assert.True(Directory.Exists(Path.Combine(gdb, "0_BI")))
            Dim back As String = Path.Combine(work, "back")
            Assert.Equal(0, Run.Program("FileGDBIMP.exe", """" & gdb & """ """ & back & """", work).ExitCode)
            Dim ds As DataSet = ReadDataSet(back)
            ' The insert is the only object in the drawing, so the first _ALLPRJ_ row is its
            ' class, read back as a Point.
            Assert.Equal("0_BI|Point", String.Join("|", ds.Tables("_ALLPRJ_").Rows(0)("TblNam"), ds.Tables("_ALLPRJ_").Rows(0)("ShpTyp")))
            Assert.Equal({"100 50 0"}, Vertices(ds, ds.Tables("0_BI").Rows(0)).ToArray())
        End Sub

        <Fact>
        Public Sub FewerThanTwoArgumentsWriteNothing()
            Dim work As String = Run.TempDir()
            ' Each program gets just one argument: both exit with 0, print nothing and create
            ' nothing, so the folder is still empty afterwards.
            For Each exe In {"FileGDBIMP.exe", "FileGDBEXP.exe"}
                Dim res = Run.Program(exe, """" & Path.Combine(work, "tempfile") & """", work)
                Assert.Equal(0, res.ExitCode)
                Assert.Equal("", res.Output)
            Next
            Assert.Empty(Directory.GetFileSystemEntries(work))
        End Sub

        <Fact>
        Public Sub SupportExecHoldsTheProgramsMapFileGdbExtracts()
            Dim work As String = Run.TempDir()
            ' The zip is read as GenCompression.DecompressFile reads it; late-bound, as the test
            ' project has no reference to System.IO.Compression, where ZipArchive lives.
            Dim zip As Object = GetType(ZipFile).GetMethod("OpenRead").Invoke(Nothing, {Path.Combine(Run.BinDir(), "SupportExec.bin")})
            Try
                ' The names MapFileGdb extracts, each to the folder it runs the programs from.
                For Each name In {"FileGDBEXP.exe", "FileGDBEXP.exe.config", "FileGDBIMP.exe", "FileGDBIMP.exe.config", "Esri.FileGDBAPI.dll", "FileGDBAPI.dll"}
                    Dim entry As Object = Nothing
                    For Each e As Object In zip.Entries
                        If String.Equals(e.FullName, name, StringComparison.OrdinalIgnoreCase) Then entry = e
                    Next
                    Assert.True(entry IsNot Nothing, name & " is not in SupportExec.bin")
                    ' The entry is late-bound, so Open's result is cast to Stream; each entry is
                    ' copied flat into the work folder, beside the others.
                    Using src As Stream = CType(entry.Open(), Stream), dst As Stream = File.Create(Path.Combine(work, name))
                        src.CopyTo(dst)
                    End Using
                Next
            Finally
                ' Disposing in Finally releases the archive even when an assert in the loop
                ' throws.
                zip.Dispose()
            End Try
            ' The extracted import runs beside the extracted API, started as MapFileGdb starts it:
            ' the .exe itself, no shell.
            Dim gdb As String = MakeGdb(work)
            Using proc As New Process()
                ' UseShellExecute must be False for RedirectStandardOutput to be allowed.
                proc.StartInfo.UseShellExecute = False
                proc.StartInfo.RedirectStandardOutput = True
                proc.StartInfo.CreateNoWindow = True
                proc.StartInfo.Arguments = """" & gdb & """ """ & Path.Combine(work, "tempfile") & """"
                proc.StartInfo.FileName = Path.Combine(work, "FileGDBIMP.exe")
                proc.Start()
                ' The output is drained before WaitForExit; waiting first could hang once the
                ' child fills the redirected pipe.
                proc.StandardOutput.ReadToEnd()
                proc.WaitForExit()
                Assert.Equal(0, proc.ExitCode)
            End Using
            ' Two _ALLPRJ_ rows, Pegs and Roads, show that the extracted import read MakeGdb's
            ' geodatabase in full.
            Assert.Equal(2, ReadDataSet(Path.Combine(work, "tempfile")).Tables("_ALLPRJ_").Rows.Count)
        End Sub

    End Class

End Namespace
