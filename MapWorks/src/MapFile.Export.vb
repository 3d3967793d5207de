' Writes the entities in _EntLst to one export file whose format is chosen by the target name's
' extension: BLN, DIS, FLT, GeoJSON, GML, GPX, LF, MIF with its MID companion, MOSS, OSM, PLN,
' shape files and a WKT-style text list. Each branch walks _EntLst, reads every entity's Points,
' and either streams lines straight into a StreamWriter or first builds the whole text in a
' StringBuilder so that placeholders and quote characters can be fixed before writing. GeoJSON,
' GPX and OSM need the drawing's coordinate system code from Project and convert points through
' ProjectX to longitude and latitude; without a valid code they write nothing and return False.
' Shape export groups entities by geometry kind and dimension and writes one shape file, plus a
' .prj when WKT is available, per group, with attributes from entity data tables. Every loop
' except the DIS one is wrapped in progress calls, and the elapsed time or an error note is echoed
' at the end.
#Disable Warning BC42016,BC42016,BC42017,BC42018,BC42019,BC42020,BC42021,BC42022,BC42024,BC42025,BC42029,BC42030,BC42031,BC42032,BC42105,BC42106,BC42107,BC42304,BC42309,BC42322,BC42322 ' Many nullable problems
Imports MapWorks.Alert
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports MapWorks.Alert.Spatial
Imports System.Text
Imports System.IO
Imports System.Windows
Imports System.Xml
Imports System.Xml.Serialization
Imports MapWorks.SupExtEditor
Imports MapWorks.SupExtEntity
Imports MapWorks.SupExtExtents3d
Imports MapWorks.Base64String
Imports MapWorks.Project
Imports MapWorks.Extended
Imports MapWorks.ExtMath
Imports MapWorks.EntityData
Imports MapWorks.ProgramConfig
Imports MapWorks.ProgramRelation

Imports MapWorks.ImpServices
Imports MapWorks.SupExtPoint3d
Imports MapWorks.ShapeFile
Imports MapWorks.SupExtLayers
Imports MapWorks.SupExtEditor.Progress
Imports DotNetSupp.GenDataTable
Imports MapWorks.ShapeSupport


Partial Public Class MapFile
#Enable Warning BC42016,BC42016,BC42017,BC42018,BC42019,BC42020,BC42021,BC42022,BC42024,BC42025,BC42029,BC42030,BC42031,BC42032,BC42105,BC42106,BC42107,BC42304,BC42309,BC42322,BC42322 ' Many nullable problems
#Region "Export File"
    ''' <summary>
    ''' Returns False only when GeoJSON, GPX or OSM export finds no valid drawing coordinate code;
    ''' an extension not listed below writes nothing and still returns True. Exceptions from the
    ''' writers are not caught here.
    ''' </summary>
    Public Function Export(FilNam As String) As Boolean

        Dim RC As Boolean = True

        ' Start time, used for the elapsed seconds echoed after the Select.
        Dim Tim As DateTime = Now

        EchoString(ActEdt, "DS> Writing Shape File ... ", False)

        ' Lets the echoed message reach the screen before the export loop holds the thread.
        DoEvents()

        ' The extension keeps its dot and is upper-cased, so "roads.geojson" and "roads.GeoJson"
        ' both reach the ".GEOJSON" case.
        Select Case Path.GetExtension(FilNam).ToUpper
            Case ".BLN"

                ProgressInit(ActEdt, "Processing: ", _EntLst.Count)

                Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                    For Each Ent In _EntLst
                        Dim Pnts = Ent.Points
                        ' Each entity is a count line followed by one "X,Y" line per vertex, with
                        ' Z dropped; a triangle of 3 vertices gives "3,1" and then three
                        ' coordinate lines.
                        SW.WriteLine(Pnts.Count.ToString & ",1")
                        For Each Pnt In Pnts
                            SW.WriteLine($"{Pnt.X},{Pnt.Y}")
                        Next
                        ProgressBump(ActEdt)
                    Next
                    ProgressStop(ActEdt)
                    SW.Close()
                End Using

            Case ".DIS" 'Terramodel Map File Input Format -- Polyline Samples
                ' Entity number, starting at 1 and stamped on every vertex line of its entity; an
                ' entity with no points writes nothing but still uses up a number.
                Dim Cnt As Integer = 1
                Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                    For Each Ent In _EntLst
                        Dim Pnts = Ent.Points
                        For Each Pnt In Pnts
                            ' Two leading zero columns, then X Y Z and the entity number; every
                            ' vertex of the second entity ends in " 2".
                            SW.WriteLine($"0 0 {Pnt.X} {Pnt.Y} {Pnt.Z} {Cnt}")
                        Next
                        Cnt += 1
                    Next
                    SW.Close()
                End Using

            Case ".FLT"
                Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                    ProgressInit(ActEdt, "Processing: ", _EntLst.Count)
                    ' The header is written once, before any breakline.
                    SW.WriteLine("# Autodesk User Defined Breakline File")
                    For Each Ent In _EntLst
                        Dim Pnts = Ent.Points
                        For Cnt As Integer = 0 To Pnts.Count - 1
                            Dim Pnt = Pnts(Cnt)

                            ' Only the first vertex of each entity is prefixed with "S" and the
                            ' others with a space, which marks where each breakline starts; a
                            ' 3-vertex entity gives one "S" line and two space-led lines.
                            Dim rec As String = IIf(Cnt = 0, "S", " ")
                            SW.WriteLine(rec & $"{Pnt.X} {Pnt.Y} {Pnt.Z}")
                        Next
                        ProgressBump(ActEdt)
                    Next
                    ProgressStop(ActEdt)
                    SW.Close()
                End Using

            Case ".GEOJSON"
                ' The drawing's coordinate system code; when it is invalid the branch writes no
                ' file and sets RC to False.
                Dim Cod = Project.DwgCodeGet()
                If GenStrings.IsValid(Cod) Then

                    Dim Cnt As Integer = 0

                    ' The whole document is built in memory because its single quotes are swapped
                    ' for double quotes only when it is written.
                    Dim FilTxt As New StringBuilder(100000)
                    FilTxt.AppendLine("{'type': 'FeatureCollection', 'features': [")
                    Using x As New ProjectX(Cod, "LL84")
                        ProgressInit(ActEdt, "Processing: ", _EntLst.Count)

                        For Each Ent In _EntLst
                            ' GeoJSON holds longitude and latitude (as GPX and OSM below).
                            Dim Pnts = x.ToLatLon(Ent.Points(New PointParms(-1)))

                            ' Reversing clockwise lists makes every written ring and line run
                            ' counterclockwise; the check is also applied to open LineStrings.
                            If Pnts.Clockwise Then Pnts.Reverse()

                            ' The entity's extended data under DSMW_XDATA becomes the feature's
                            ' properties.
                            Dim Ext As Dictionary(Of String, String) = Ent.GetExtended("DSMW_XDATA")

                            ' Text entities gain a "text" property; Dictionary.Add throws if the
                            ' extended data already holds that key.
                            If Ent.HasText Then

                                Ext.Add("text", Ent.GetText(False))

                            ElseIf Ext.Count = 0 Then

                                ' Without text or extended data the handle is added in hex, so the
                                ' properties object is never empty; handle value 675 becomes
                                ' "2A3".
                                Ext.Add("handle", Ent.ObjectId.Handle.Value.ToString("X"))

                            End If

                            FilTxt.AppendLine(StrDup(1, vbTab) & "{'type': 'Feature', 'geometry': {")

                            ' A single vertex becomes a Point written from X and Y only, which
                            ' after conversion are longitude and latitude; Z is not written in any
                            ' GeoJSON geometry.
                            If Pnts.Count = 1 Then
                                FilTxt.AppendLine(StrDup(2, vbTab) & "'type': 'Point', 'coordinates':")
                                FilTxt.AppendLine(StrDup(3, vbTab) & "[" & Pnts(0).X.ToString & ", " & Pnts(0).Y.ToString & "]")
                            Else
                                ' Closure of the converted list picks Polygon, whose coordinates
                                ' nest one array deeper than a LineString's.
                                If Pnts.IsClosed Then
                                    FilTxt.AppendLine(StrDup(2, vbTab) & "'type': 'Polygon', 'coordinates': [[")
                                Else
                                    FilTxt.AppendLine(StrDup(2, vbTab) & "'type': 'LineString', 'coordinates': [")
                                End If
                                For Cont = 0 To Pnts.Count - 1
                                    FilTxt.Append(StrDup(3, vbTab) & "[" & Pnts(Cont).X.ToString & ", " & Pnts(Cont).Y.ToString & "]")
                                    ' A comma follows every position but the last, so 3 positions
                                    ' get commas after the first two.
                                    FilTxt.AppendLine(IIf(Cont < Pnts.Count - 1, ",", ""))
                                Next
                                FilTxt.AppendLine(StrDup(2, vbTab))
                                ' The closing brackets match the opening: one for a LineString,
                                ' two for a Polygon.
                                FilTxt.AppendLine(IIf(Not Pnts.IsClosed, "]", "]]"))
                            End If

                            ' Closes the geometry object and opens properties.
                            FilTxt.AppendLine(StrDup(2, vbTab) & "},'properties': {")
                            For Each Entry In Ext
                                ' Properties are comma-separated with no comma after the last one; a
                                ' value is escaped as a JSON string, its apostrophes as \u0027.
                                FilTxt.AppendLine(StrDup(3, vbTab) & "'" & Entry.Key & "': '" & System.Web.HttpUtility.JavaScriptStringEncode(Entry.Value) & "'" & IIf(Entry.Key <> Ext.Keys.Last, ",", ""))
                            Next
                            FilTxt.AppendLine(StrDup(2, vbTab) & "}")

                            FilTxt.AppendLine(StrDup(1, vbTab) & "}")

                            Cnt += 1
                            ' Cnt counts written features; the separating comma goes only between
                            ' features, so 3 entities give 2 separators.
                            If Cnt < _EntLst.Count Then
                                FilTxt.AppendLine(StrDup(1, vbTab) & ",")
                            End If

                            ProgressBump(ActEdt)
                        Next
                        ProgressStop(ActEdt)
                    End Using
                    ' The collection is closed after ProjectX has been disposed; only the buffer
                    ' is touched now.
                    FilTxt.AppendLine("]}")

                    Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                        ' Every single quote in the buffer becomes a double quote here; an
                        ' apostrophe in a property value was escaped above and is kept.
                        SW.Write(FilTxt.ToString.Replace("'", """"))
                        SW.Close()
                        RC = True
                    End Using
                Else
                    EchoString(ActEdt, "Drawing System Not Set, File Not Created !!!", True)
                    RC = False
                End If
            Case ".GML"
                ' Envelope of every entity in drawing coordinates; GML points are not converted to
                ' another system.
                Dim GmlExt As Extents3d = _EntLst.Extents
                Dim GmlCod As String = Project.DwgCodeGet()
                Dim GmlTxt As New StringBuilder(100000)
                ' Gives the bare base name, e.g. "C:\maps\roads.gml" yields "roads", so
                ' schemaLocation reads "roads.xsd" relative to the output file.
                Dim XsdNam As String = Path.GetFileNameWithoutExtension(Path.ChangeExtension(FilNam, ".xsd"))

                GmlTxt.AppendLine(StrDup(0, vbTab) & "<?xml version='1.0' encoding='UTF-8'?>")
                GmlTxt.AppendLine(StrDup(0, vbTab) & "<gml:FeatureCollection xmlns:xsi='http://www.w3c.org/2001/XMLSchema-instance' xsi:schemaLocation='" & XsdNam & ".xsd' xmlns:ogr='http://ogr.maptools.org/' xmlns:gml='http://www.opengis.net/gml'>")
                GmlTxt.AppendLine(StrDup(1, vbTab) & "<gml:boundedBy>")
                ' srsName is "EPSG:" followed by the drawing code.
                GmlTxt.AppendLine(StrDup(2, vbTab) & "<gml:Envelope srsName='EPSG:" & GmlCod & "' srsDimension='3'>")
                ' Envelope corners are listed Y X Z, while the positions written below list X Y Z.
                GmlTxt.AppendLine(StrDup(3, vbTab) & String.Format("<gml:lowerCorner>{0} {1} {2}</gml:lowerCorner>", GmlExt.MinPoint.Y, GmlExt.MinPoint.X, GmlExt.MinPoint.Z))
                GmlTxt.AppendLine(StrDup(3, vbTab) & String.Format("<gml:upperCorner>{0} {1} {2}</gml:upperCorner>", GmlExt.MaxPoint.Y, GmlExt.MaxPoint.X, GmlExt.MaxPoint.Z))
                GmlTxt.AppendLine(StrDup(2, vbTab) & "</gml:Envelope>")
                GmlTxt.AppendLine(StrDup(1, vbTab) & "</gml:boundedBy>")

                ProgressInit(ActEdt, "Exporting: ", _EntLst.Count)

                For Each Ent In _EntLst
                    Dim Pnts = Ent.Points
                    GmlTxt.AppendLine(StrDup(1, vbTab) & "<gml:featureMember>")
                    If Pnts.Count = 1 Then
                        ' gml:id is the handle's decimal value; this Point names its system in URI
                        ' form, the LineString below in the short "EPSG:" form.
                        GmlTxt.AppendLine(StrDup(2, vbTab) & "<gml:Point gml:id='" & Ent.ObjectId.Handle.Value & "' srsName='http://www.opengis.net/def/crs/EPSG/0/" & GmlCod & "'>")
                        GmlTxt.AppendLine(StrDup(3, vbTab) & String.Format("<gml:pos srsDimension='3'>{0} {1} {2}</gml:pos>", Pnts(0).X, Pnts(0).Y, Pnts(0).Z))
                        GmlTxt.AppendLine(StrDup(2, vbTab) & "</gml:Point>")
                    Else
                        Dim PosLst As String = ""
                        ' posList flattens all vertices with single spaces; 2 vertices give "x1 y1
                        ' z1 x2 y2 z2".
                        For Cnt As Integer = 0 To Pnts.Count - 1
                            PosLst &= IIf(Cnt > 0, " ", "")
                            PosLst &= String.Format("{0} {1} {2}", Pnts(Cnt).X, Pnts(Cnt).Y, Pnts(Cnt).Z)
                        Next
                        GmlTxt.AppendLine(StrDup(2, vbTab) & "<gml:curveProperty>")
                        GmlTxt.AppendLine(StrDup(3, vbTab) & "<gml:LineString gml:id='" & Ent.ObjectId.Handle.Value & "' srsName='EPSG:" & GmlCod & "' srsDimension='3'>")
                        GmlTxt.AppendLine(StrDup(4, vbTab) & "<gml:posList>" & PosLst.Trim & "</gml:posList>")
                        GmlTxt.AppendLine(StrDup(3, vbTab) & "</gml:LineString>")
                        GmlTxt.AppendLine(StrDup(2, vbTab) & "</gml:curveProperty>")
                    End If
                    GmlTxt.AppendLine(StrDup(1, vbTab) & "</gml:featureMember>")
                    ProgressBump(ActEdt)
                Next

                GmlTxt.AppendLine(StrDup(0, vbTab) & "</gml:FeatureCollection>")
                ProgressStop(ActEdt)

                ' Single quotes become double quotes, and File.WriteAllText writes UTF-8, which
                ' matches the XML declaration.
                File.WriteAllText(FilNam, GmlTxt.ToString.Replace("'", """"))

            Case ".GPX"

                ' Same coordinate code requirement as GeoJSON; without it no file is created.
                Dim Cod = Project.DwgCodeGet()

                If GenStrings.IsValid(Cod) Then

                    Using SW As New StreamWriter(FilNam, False, Encoding.Default)

                        Using x As New ProjectX(Cod, "LL84")
                            SW.WriteLine("<?xml version='1.0' encoding='utf-8'?>")
                            SW.WriteLine("<gpx version='1.1' creator='AlreMex MapWorks http://www.alremex.com " & My.Application.Info.Version.ToString & "'>")

                            ProgressInit(ActEdt, "Processing: ", _EntLst.Count)

                            For Each Ent In _EntLst

                                Dim Pnts = Ent.Points
                                ' Converted X is longitude and Y latitude, hence lat is written
                                ' from Y and lon from X.
                                Dim LatPnts = x.ToLatLon(Pnts)

                                ' One local timestamp per entity, with "T" and "Z" copied as
                                ' literal characters; every track point of the entity shares it.
                                Dim CTim = Now.ToString("yyyy-MM-ddTHH:mm:ssZ")

                                Dim Ext As Dictionary(Of String, String) = Ent.GetExtended("DSMW_XDATA")

                                ' A single point becomes a waypoint with only lat and lon; no
                                ' elevation, time or extensions are written for it.
                                If LatPnts.Count = 1 Then
                                    SW.WriteLine("  <wpt lat='" & LatPnts(0).Y.ToString & "' lon='" & LatPnts(0).X.ToString & "'></wpt>")
                                Else
                                    SW.WriteLine("  <trk>")
                                    ' The track is named by the entity handle.
                                    SW.WriteLine("    <name>" & Ent.ObjectId.Handle.ToString & "</name>")
                                    SW.WriteLine("    <trkseg>")
                                    For Each Pnt In LatPnts
                                        SW.Write("      <trkpt lat='" & Pnt.Y.ToString & "' lon='" & Pnt.X.ToString & "'>")
                                        SW.Write("<ele>" & Pnt.Z.ToString & "</ele>")
                                        SW.Write("<time>" & CTim & "</time>")
                                        SW.WriteLine("</trkpt>")
                                    Next
                                    ' Extended data goes out as child elements inside trkseg; the
                                    ' key is used verbatim as the element name and only the value
                                    ' is escaped, with SecurityElement.Escape replacing < > & "
                                    ' and '.
                                    If Ext.Count > 0 Then
                                        SW.WriteLine("      <extensions>")
                                        For Each Entry In Ext
                                            SW.Write("    <" & Entry.Key & ">")
                                            SW.Write(System.Security.SecurityElement.Escape(Entry.Value))
                                            SW.WriteLine("</" & Entry.Key & ">")
                                        Next
                                        SW.WriteLine("      </extensions>")
                                    End If
                                    SW.WriteLine("    </trkseg>")
                                    SW.WriteLine("  </trk>")
                                End If

                                ProgressBump(ActEdt)
                            Next
                            ' The gpx element is closed inside both Using blocks, before the
                            ' writer is flushed and closed.
                            SW.WriteLine("</gpx>")

                            ProgressStop(ActEdt)
                        End Using
                        SW.Close()
                        RC = True
                    End Using
                Else
                    EchoString(ActEdt, "Drawing System Not Set, File Not Created !!!", True)
                    RC = False
                End If

            Case ".LF"
                Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                    ProgressInit(ActEdt, "Processing: ", _EntLst.Count)

                    For Each Ent In _EntLst
                        Dim Pnts = Ent.Points
                        ' Each block opens with the handle's decimal value.
                        SW.WriteLine(Ent.ObjectId.Handle.Value.ToString)
                        For Each Pnt In Pnts
                            ' Format "0.00" rounds to two decimals, so 1234.567 is written as
                            ' "1234.57", with two spaces before each value.
                            SW.WriteLine($"  {Format(Pnt.X, "0.00")}  {Format(Pnt.Y, "0.00")}  {Format(Pnt.Z, "0.00")}")
                        Next
                        ' END closes each entity block.
                        SW.WriteLine("END")
                        ProgressBump(ActEdt)
                    Next
                    ProgressStop(ActEdt)
                    SW.Close()
                End Using

            Case ".MIF" 'MapInfo Interchange Data Format
                ' FldLst holds the lines written to the .mid file, while FldVal maps a column name
                ' to its char width for the header.
                Dim FldLst As New List(Of String) 'Field Structure
                Dim FldVal As New Dictionary(Of String, Integer) 'Column Data For Csv
                ' Bounds come from ActEdt's extents, not from the entities in _EntLst.
                Dim Ext = ActEdt.Extents
                Using SW As New StreamWriter(FilNam, False, Encoding.Default) 'Entity Data -- Coordinates
                    SW.WriteLine("VERSION 300")
                    SW.WriteLine("Charset " & InQuotes("WindowsLatin1", """"))
                    SW.WriteLine("DELIMITER " & InQuotes(",", """"))
                    SW.WriteLine("CoordSys Nonearth")
                    SW.WriteLine("Units " & InQuotes("Feet", """"))
                    SW.WriteLine($"Bounds ({Ext.MinPoint.X},{Ext.MinPoint.Y}) ({Ext.MaxPoint.X},{Ext.MaxPoint.Y})")
                    ' The column count and one "name char(width)" line per FldVal entry describe
                    ' the .mid data.
                    SW.WriteLine("Columns " & FldVal.Count)
                    For Each Fld In FldVal
                        SW.WriteLine($"  {Fld.Key} char({Fld.Value})")
                    Next
                    SW.WriteLine("DATA")

                    ProgressInit(ActEdt, "Processing: ", _EntLst.Count)

                    For Each Ent In _EntLst
                        Dim Pnts = Ent.Points
                        ' The kind is picked by vertex count and only X and Y are written.
                        If Pnts.Count = 1 Then
                            SW.WriteLine(String.Format("POINT {0} {1}", Pnts(0).X, Pnts(0).Y))
                        ElseIf Pnts.Count = 2 Then
                            ' Exactly 2 vertices always give LINE, even when they coincide.
                            SW.WriteLine(String.Format("LINE {0} {1} {2} {3}", Pnts(0).X, Pnts(0).Y, Pnts(1).X, Pnts(1).Y))
                        Else
                            ' With 3 or more vertices, first and last within 1e-8 make a
                            ' one-polygon REGION followed by its count, otherwise PLINE with the
                            ' count; a closed square of 5 vertices gives "REGION 1", "5" and five
                            ' pairs.
                            If PntEqual(Pnts(0), Pnts(Pnts.Count - 1), False, 0.00000001) Then
                                SW.WriteLine("REGION 1")
                                SW.WriteLine(Pnts.Count)
                            Else
                                SW.WriteLine("PLINE " & Pnts.Count)
                            End If
                            For Each Pnt In Pnts
                                SW.WriteLine(String.Format("{0} {1}", Pnt.X, Pnt.Y))
                            Next
                        End If
                        ProgressBump(ActEdt)
                    Next
                    ProgressStop(ActEdt)

                    SW.Close()
                End Using

                ' The companion .mid shares the base name and is always created, even with no data
                ' lines.
                Dim MifNam = Path.ChangeExtension(FilNam, ".mid")

                Using SW As New StreamWriter(MifNam, False, Encoding.Default)

                    ' Data lines are written only when columns were declared.
                    If FldVal.Count > 0 Then
                        For Each Lin In FldLst
                            SW.WriteLine(Lin)
                        Next
                    End If

                    SW.Close()
                End Using

            Case ".MOS" 'MOSS INPUT FILE FORMAT

                ' Entity index used for the hex ID; it grows even for entities with no points.
                Dim Cnt As Integer = 0

                Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                    SW.WriteLine("MOSS")
                    SW.WriteLine("GENIO," & Path.GetFileNameWithoutExtension(FilNam))
                    SW.WriteLine("017,NORM")
                    SW.WriteLine("001FORMAT(3D23.17)")
                    SW.WriteLine("003,ORDR,4=1,1,2,3,")
                    ProgressInit(ActEdt, "Exporting: ", _EntLst.Count)

                    For Each Ent In _EntLst
                        Dim Pnts = Ent.Points
                        If Pnts.Count > 0 Then
                            Dim X As String = ""
                            Dim Y As String = ""
                            Dim Z As String = ""
                            ' The string ID is the index in hex, so entity 26 is "1A".
                            Dim ID = Hex(Cnt)
                            SW.WriteLine("080," & ID & ",7=3")
                            For Each Pnt In Pnts
                                ' E16 gives 16 decimals with a three-digit exponent, and E becomes
                                ' D: 1234.5 becomes "1.2345000000000000D+003", 23 characters for a
                                ' non-negative value.
                                Y = Pnt.Y.ToString("E16").Replace("E", "D")
                                X = Pnt.X.ToString("E16").Replace("E", "D")
                                Z = Pnt.Z.ToString("E16").Replace("E", "D")
                                ' X, Y and Z are joined with no separator, one vertex per line.
                                SW.WriteLine(X & Y & Z)
                            Next
                            ' After the vertices a record with zero X and Y closes the string; its
                            ' Z keeps the last vertex's formatted value.
                            Y = 0.ToString("E16").Replace("E", "D")
                            X = 0.ToString("E16").Replace("E", "D")
                            SW.WriteLine(X & Y & Z)
                        End If
                        ProgressBump(ActEdt)
                        Cnt += 1
                    Next
                    ProgressStop(ActEdt)

                    ' 999 and FINISH close the file after all strings.
                    SW.WriteLine("999")
                    SW.WriteLine("FINISH")
                    SW.Close()
                End Using

            Case ".OSM"
                Dim Cod = Project.DwgCodeGet

                Dim TimStr As String = ""

                ' Ways and nodes have separate negative id sequences, each counting down from -1.
                Dim ID As Integer = -1
                Dim NDI As Integer = -1

                ' Grown with every entity's converted extents to fill the bounds placeholders.
                Dim Ext As New Extents3d

                If GenStrings.IsValid(Cod) Then

                    Dim OsmTxt As New StringBuilder(100000)

                    Dim NodLst As New Dictionary(Of Integer, Point3d)

                    ' User name for the elements comes from USERS1, falling back to LOGINNAME when
                    ' that is invalid.
                    Dim UsrNam As String = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("USERS1")
                    If GenStrings.IsInvalid(UsrNam) Then
                        UsrNam = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("LOGINNAME")
                    End If

                    Using x As New ProjectX(Cod, "LL84")

                        OsmTxt.AppendLine("<?xml version='1.0' encoding='UTF-8'?>")
                        OsmTxt.AppendLine("<osm version='0.6' generator='AlreMex MapWorks http://www.alremex.com " & My.Application.Info.Version.ToString & "'>")
                        ' Bound placeholders are replaced once all entities have been converted.
                        OsmTxt.AppendLine(" <bounds minlat='LATMIN' minlon='LONMIN' maxlat='LATMAX' maxlon='LONMAX'/>")

                        ' Placeholder line replaced later by the node elements, so all nodes come
                        ' before the ways.
                        OsmTxt.AppendLine("NODELIST")

                        ProgressInit(ActEdt, "Processing: ", _EntLst.Count)

                        For Each Ent In _EntLst

                            Dim Pnts As List(Of Point3d) = Ent.Points()
                            Dim LatPnts = x.ToLatLon(Pnts)

                            Dim Ext2 As Dictionary(Of String, String) = Ent.GetExtended("DSMW_XDATA")

                            TimStr = Now.ToString("yyyy-MM-ddTHH:mm:ssZ")

                            ' Bounds include every entity, even single-point ones that are not
                            ' written as ways.
                            Ext.AddExtents(LatPnts.Extents)

                            ' Only lists of 2 or more points become ways, but ID drops for every
                            ' entity, so entities of 3, 1 and 2 points become ways -1 and -3.
                            If LatPnts.Count > 1 Then
                                OsmTxt.AppendLine(" <way id='" & ID.ToString &
                                                  "' visible='true' version='1' changeset='-1' timestamp='" & TimStr &
                                                  "' user='" & UsrNam & "' uid='-1'>")

                                ' Every vertex gets a new node even when coordinates repeat, so
                                ' two 3-point ways use nodes -1 to -6 and a closed line ends on a
                                ' node distinct from its first.
                                For Each Pnt In LatPnts
                                    OsmTxt.AppendLine("  <nd ref='" & NDI.ToString & "'/>")
                                    NodLst.Add(NDI, Pnt)
                                    NDI -= 1
                                Next

                                If Ext2.Count > 0 Then
                                    For Each Entry In Ext2
                                        ' Tag keys go out raw; only values are escaped.
                                        OsmTxt.AppendLine("  <tag k='" & Entry.Key & "' v='" & System.Security.SecurityElement.Escape(Entry.Value) & "'/>")
                                    Next
                                End If

                                OsmTxt.AppendLine(" </way>")
                            End If

                            ProgressBump(ActEdt)

                            ID -= 1
                        Next
                        OsmTxt.AppendLine("</osm>")

                        ProgressStop(ActEdt)
                    End Using

                    Dim OsmTxt2 = OsmTxt.ToString

                    ' Each Double is turned into text by VB's implicit conversion; X holds
                    ' longitude and Y latitude.
                    OsmTxt2 = OsmTxt2.Replace("LONMIN", Ext.MinPoint.X)
                    OsmTxt2 = OsmTxt2.Replace("LATMIN", Ext.MinPoint.Y)
                    OsmTxt2 = OsmTxt2.Replace("LONMAX", Ext.MaxPoint.X)
                    OsmTxt2 = OsmTxt2.Replace("LATMAX", Ext.MaxPoint.Y)

                    Dim NodTxt As String = ""

                    ' One timestamp is shared by all nodes, taken after the ways were written.
                    TimStr = Now.ToString("yyyy-MM-ddTHH:mm:ssZ")

                    For Each Entry In NodLst
                        ' Nodes are written as version 2, ways as version 1.
                        NodTxt &= " <node id='" & Entry.Key & "' visible='true' version='2' changeset='-1'" &
                                            " timestamp='" & TimStr & "' user='" & UsrNam & "' uid='-1'" &
                                            " lat='" & Entry.Value.Y.ToString & "' lon='" & Entry.Value.X.ToString & "'/>" & vbCrLf
                    Next

                    ' The last node's vbCrLf is dropped because the placeholder's own line break
                    ' follows it; the length guard keeps Substring from failing on an empty node
                    ' list.
                    OsmTxt2 = OsmTxt2.Replace("NODELIST", If(NodTxt.Length >= 2, NodTxt.Substring(0, NodTxt.Length - 2), NodTxt))

                    Using SW As New StreamWriter(FilNam, False, Encoding.Default)

                        SW.Write(OsmTxt2)
                        SW.Close()
                        RC = True

                    End Using

                    RC = True

                Else
                    EchoString(ActEdt, "Drawing System Not Set, File Not Created !!!", True)
                    RC = False
                End If
            Case ".PLN"
                Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                    ProgressInit(ActEdt, "Processing: ", _EntLst.Count)

                    For Each Ent In _EntLst
                        Dim Pnts = Ent.Points
                        ' Each entity is a "POLYLINE,<color index>" line followed by X,Y,Z lines.
                        SW.WriteLine("POLYLINE," & Ent.ColorIndex)
                        For Each Pnt In Pnts
                            SW.WriteLine(String.Format("{0},{1},{2}", Pnt.X, Pnt.Y, Pnt.Z))
                        Next
                        ProgressBump(ActEdt)
                    Next
                    ProgressStop(ActEdt)
                    SW.Close()
                End Using
            Case ".SHP" 'ESRI Shape Files

                ' Geometry letter: N for one point, L for open, P for closed.
                Dim Typ As String = ""
                ' WKT for the drawing code, written as .prj beside each shape file when valid.
                Dim Prj As String = Project.WktInfo(Project.DwgCodeGet)

                ' TabEnt groups ObjectIds by letter and TabPnts keeps each entity's points so the
                ' group pass does not read them again; an ObjectId listed twice in _EntLst makes
                ' TabPnts.Add throw.
                Dim TabEnt As New Dictionary(Of String, List(Of ObjectId))
                Dim TabPnts As New Dictionary(Of ObjectId, List(Of Point3d))

                For Each Ent In _EntLst

                    Dim Pnts = Ent.Points(New PointParms(-1))
                    If Pnts.Count = 1 Then
                        Typ = "N"
                    ElseIf Pnts.Count > 1 Then
                        ' The entity's own IsClosed, not the point list, decides polygon versus
                        ' polyline.
                        If Ent.IsClosed Then
                            Typ = "P"
                        Else
                            Typ = "L"
                        End If
                    End If

                    ' Entities with no points are left out of every group.
                    If Pnts.Count > 0 Then
                        TabPnts.Add(Ent.ObjectId, Pnts)
                        If Not TabEnt.ContainsKey(Typ) Then
                            TabEnt.Add(Typ, New List(Of ObjectId))
                        End If
                        TabEnt(Typ).Add(Ent.ObjectId)
                    End If
                Next

                ' One shape file is written per geometry letter, in order of first appearance.
                For Each ITem In TabEnt

                    Dim shpTyp As Integer = 0
                    Dim Pnts As New List(Of Point3d)

                    For Each Id As ObjectId In ITem.Value
                        ' All points of a group are pooled, so a single non-flat entity makes the
                        ' whole group a Z type.
                        Pnts.AddRange(TabPnts(Id))
                    Next

                    Dim Suf As String = IIf(Pnts.IsFlat(-1), "2", "3")

                    ' Letter plus dimension suffix picks the shape type; the six cases cover every
                    ' letter and suffix combination.
                    Select Case ITem.Key & Suf
                        Case "N2"
                            shpTyp = ShapeType.Point
                        Case "N3"
                            shpTyp = ShapeType.PointZ
                        Case "L2"
                            shpTyp = ShapeType.Polyline
                        Case "L3"
                            shpTyp = ShapeType.PolylineZ
                        Case "P2"
                            shpTyp = ShapeType.Polygon
                        Case "P3"
                            shpTyp = ShapeType.PolygonZ
                    End Select

                    Dim ShpPth = Path.GetDirectoryName(FilNam)
                    Dim ShpNam = Path.GetFileNameWithoutExtension(FilNam) & "_"
                    ' For "C:\out\parcels.shp" a flat polygon group is written as
                    ' "C:\out\parcels_P2.shp"; the name given in FilNam is not itself created.
                    Dim ShpNamFul = ShpPth & "\" & ShpNam & ITem.Key & Suf & ".shp"

                    ActEdt.SetStatus(Path.GetFileNameWithoutExtension(ShpNamFul))
                    DoEvents()

                    Dim ObjRecTab As New Dictionary(Of ObjectId, Dictionary(Of String, String))
                    Dim ObjDatTab As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)

                    For Each ObjRec As ObjectId In ITem.Value
                        Dim Ent As Entity = CType(ObjRec.GetObject(OpenMode.ForRead), Entity)

                        Dim Tab As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

                        ' Only the first table returned by TableList is read; an entity without
                        ' tables keeps an empty dictionary.
                        Dim TblNams As List(Of String) = EntityData.TableList(ObjRec)

                        If TblNams.Count > 0 Then
                            Tab = EntityData.GetDataDict(ObjRec, TblNams(0))
                        End If

                        ObjRecTab.Add(ObjRec, Tab)
                        For Each RecPar In Tab
                            ' Values are gathered per upper-cased field name in entity order, so
                            ' FieldAnalyze sees every value of a column across the group.
                            If Not ObjDatTab.ContainsKey(RecPar.Key.ToUpper) Then
                                ObjDatTab.Add(RecPar.Key.ToUpper, New List(Of String))
                            End If
                            Dim RecLst = ObjDatTab(RecPar.Key.ToUpper)
                            RecLst.Add(RecPar.Value)
                            ObjDatTab(RecPar.Key.ToUpper) = RecLst
                        Next
                    Next

                    Dim FldLst = GenDataTable.FieldAnalyze(ObjDatTab)

                    Using ShpFil As New ShapeFile

                        ' The file is created and all fields are added before the first record is
                        ' written.
                        ShpFil.Create(ShpNamFul, shpTyp)

                        For Each Fld In FldLst
                            ShpFil.AddField(Fld)
                        Next

                        ProgressInit(ActEdt, "Processing:", ITem.Value.Count)

                        For Each ObjRec As ObjectId In ITem.Value
                            Dim ObjPnts = TabPnts(ObjRec)
                            ' One-point entities use WritePoint; others are wrapped as a single
                            ' part.
                            If ObjPnts.Count = 1 Then
                                ShpFil.WritePoint(ObjPnts(0))
                            Else
                                Dim Pnts2 As New List(Of List(Of Point3d))(New List(Of Point3d)() {ObjPnts})
                                ShpFil.WritePoints(Pnts2)
                            End If
                            ' Attributes follow their geometry at once, keeping data rows in the
                            ' same order as shape records.
                            ShpFil.WriteData(ObjRecTab(ObjRec))
                            ProgressBump(ActEdt)
                        Next
                        ProgressStop(ActEdt)

                    End Using

                    If GenStrings.IsValid(Prj) Then
                        File.WriteAllText(Path.ChangeExtension(ShpNamFul, ".prj"), Prj)
                    End If

                Next
                ' Clears the group name shown in the status bar.
                ActEdt.SetStatus("")

            Case ".TXT"
                Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                    ProgressInit(ActEdt, "Exporting: ", _EntLst.Count)

                    For Each Ent In _EntLst
                        Dim Pnts = Ent.Points()
                        If Pnts.Count = 1 Then
                            ' Points and lines are written as WKT-style text with Z.
                            SW.WriteLine("POINT ({0} {1} {2})", Pnts(0).X, Pnts(0).Y, Pnts(0).Z)
                        Else
                            Dim Shp As String = "LINESTRING ("
                            For Cnt As Integer = 0 To Pnts.Count - 1
                                ' Vertices are joined by a comma with no space, so 2 points give
                                ' "LINESTRING (1 2 3,4 5 6)", and an entity without points gives
                                ' "LINESTRING ()".
                                Shp &= String.Format("{0} {1} {2}", Pnts(Cnt).X, Pnts(Cnt).Y, Pnts(Cnt).Z)
                                Shp &= IIf(Cnt < Pnts.Count - 1, ",", "")
                            Next
                            Shp &= ")"
                            SW.WriteLine(Shp)
                        End If

                        ProgressBump(ActEdt)
                    Next
                    ProgressStop(ActEdt)
                    SW.Close()

                End Using

        End Select

        ' RC is False only after the three coordinate-code failures above.
        If RC Then
            ' Elapsed time with three decimals, so 2.5 seconds reads "2.500 Seconds".
            EchoString(ActEdt, "DS> Writing Map File ... " & Now.Subtract(Tim).TotalSeconds.ToString("0.000 Seconds"), True)
            DoEvents()
        Else
            EchoString(ActEdt, "DS> Writing Map File ... Error Occurred!", True)
            DoEvents()
        End If

        Return RC

    End Function

#End Region

End Class

#Enable Warning BC42016,BC42016,BC42017,BC42018,BC42019,BC42020,BC42021,BC42022,BC42024,BC42025,BC42029,BC42030,BC42031,BC42032,BC42105,BC42106,BC42107,BC42304,BC42309,BC42322,BC42322 ' Many nullable problems
