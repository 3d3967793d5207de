/*
 * Converts a File Geodatabase into a DataSet and saves it as an XML schema and XML data pair. Main
 * opens the geodatabase named by the first argument and collects the table paths to export. For
 * each non-empty table it adds a summary row to _ALLPRJ_, builds a matching DataTable and walks
 * every source row. Geometry vertices go into the shared _ALLPTS_ table, and each feature row
 * keeps an inclusive range of _ALLPTS_ row numbers in _CRDBEG_ and _CRDEND_. CopyDataFields then
 * fills the attribute columns, and row failures are logged to _ALLERR_ so the run continues.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Data;
using System.Xml;
using System.Text;

using Esri.FileGDB;

class FileGDBIMP
{
    static void Main(string[] args)
    {
        // Both the geodatabase path and the output base path are needed. With fewer arguments
        // nothing is read or written, and the program still exits with code 0.
        if (args.Length > 1)
        {
            var startTime = DateTime.Now;
            Console.Write("DS> Extracting Content ... ");
            string inFileGDB = args[0];
            string outDataSet = args[1];
            // Folder of the output base path. CopyDataFields writes every extracted blob file
            // here, beside the .xsd and .xml outputs.
            var UseFol = Path.GetDirectoryName(outDataSet);
            Esri.FileGDB.Geodatabase geodatabase = Esri.FileGDB.Geodatabase.Open(inFileGDB);
            List<String> RecTab = new List<String>();
            // Lists the root's child datasets with an empty type string. Each entry is a path
            // starting with a backslash, which later naming strips off.
            string[] FolDat = geodatabase.GetChildDatasets(@"\", "");
            // Collects the feature classes nested under each root item, so a path such as
            // \Transport\Roads enters RecTab.
            for (int i = 0; i <= FolDat.Length - 1; i++)
            {
                string[] GeoDat = geodatabase.GetChildDatasets(FolDat[i], "Feature Class");
                if (GeoDat.Length > 0)
                {
                    RecTab.AddRange(GeoDat);
                }
            }
            // Runs only when no nested feature class was found. Each root item is tried as a table
            // and kept only if OpenTable does not throw; the opened table is discarded here and
            // opened again in the main loop.
            if (RecTab.Count == 0)
            {
                for (int i = 0; i <= FolDat.Length - 1; i++)
                {
                    var tab = FolDat[i];
                    try
                    {
                        var DatTab = geodatabase.OpenTable(tab);
                        RecTab.Add(tab);
                    }
                    catch { }
                }
            }
            // With nothing to export, no DataSet or output files are produced, only the timing
            // line.
            if (RecTab.Count > 0)
            {
                DataSet dataSet = new DataSet();
                // The DataSet takes the geodatabase file name without its extension, and that name
                // becomes the root element of the written XML.
                dataSet.DataSetName = Path.GetFileNameWithoutExtension(inFileGDB);

                // Table with conversion errors.
                DataTable ALLERR = dataSet.Tables.Add();
                ALLERR.TableName = @"_ALLERR_";
                ALLERR.Columns.Add("TblNam", typeof(System.String));
                ALLERR.Columns.Add("ErrCod", typeof(System.String));

                // Holds one summary row per exported table: the name its DataTable uses, its
                // stored X, Y and Z extent, the shape class from the XML definition, its row count
                // and the WKID of its spatial reference.
                DataTable ALLPRJ = dataSet.Tables.Add();
                ALLPRJ.TableName = @"_ALLPRJ_";
                ALLPRJ.Columns.Add("TblNam", typeof(System.String));
                ALLPRJ.Columns.Add("EasMin", typeof(System.Double));
                ALLPRJ.Columns.Add("EasMax", typeof(System.Double));
                ALLPRJ.Columns.Add("NorMin", typeof(System.Double));
                ALLPRJ.Columns.Add("NorMax", typeof(System.Double));
                ALLPRJ.Columns.Add("ElvMin", typeof(System.Double));
                ALLPRJ.Columns.Add("ElvMax", typeof(System.Double));
                ALLPRJ.Columns.Add("ShpTyp", typeof(System.String));
                ALLPRJ.Columns.Add("RowCnt", typeof(System.Int32));
                ALLPRJ.Columns.Add("EpsCod", typeof(System.Int32));

                DataTable ALLPTS = dataSet.Tables.Add();
                ALLPTS.TableName = @"_ALLPTS_";
                ALLPTS.Columns.Add("I", typeof(System.Int32));
                ALLPTS.Columns.Add("X", typeof(System.Double));
                ALLPTS.Columns.Add("Y", typeof(System.Double));
                ALLPTS.Columns.Add("Z", typeof(System.Double));

                int arn = 0;
                foreach (String tab in RecTab)
                {
                    // Opened by path for each entry. The path itself stays in tab for naming and
                    // for error rows.
                    Esri.FileGDB.Table geoTable = geodatabase.OpenTable(tab);
                    string filClo = "";

                    // The table definition is XML. ShapeType is read only as a direct child of the
                    // root, while WKID is the first such element at any depth.
                    XmlDocument xmlDocument = new XmlDocument();
                    xmlDocument.LoadXml(geoTable.Definition);
                    xmlDocument.Normalize();
                    XmlElement RootElement = xmlDocument.DocumentElement;
                    XmlElement ShpTyp = (XmlElement)RootElement.SelectSingleNode("ShapeType");
                    XmlElement SRefWk = (XmlElement)RootElement.GetElementsByTagName("WKID")[0];
                    // Stays 0 for tables with no WKID element.
                    int EpsCod = 0;
                    if (SRefWk != null)
                    {
                        EpsCod = Convert.ToInt32(SRefWk.InnerText);
                        // Maps the geometry type to a shape class, and multipoint counts as Point.
                        // A type outside these four leaves filClo empty, so the whole table is
                        // skipped.
                        switch (ShpTyp.InnerText)
                        {
                            case "esriGeometryPoint": filClo = "Point"; break;
                            case "esriGeometryPolyline": filClo = "Polyline"; break;
                            case "esriGeometryPolygon": filClo = "Polygon"; break;
                            case "esriGeometryMultipoint": filClo = "Point"; break;
                        }
                    }
                    else { filClo = "Null"; }
                    // A table without a WKID gets the class Null and is exported as attributes
                    // only, without vertices.
                    if (filClo != "")
                    {
                        // Empty tables produce neither a summary row nor a DataTable.
                        if (geoTable.RowCount > 0)
                        {
                            // Largest part count seen in this table. It stays 1 when every feature
                            // is single-part, and in that case the Shape_Part column is dropped at
                            // the end.
                            int amx = 1;
                            // Add values to project info table.
                            DataRow PRJRow = ALLPRJ.Rows.Add();
                            // The name drops the leading backslash and turns inner separators into
                            // underscores, so \Transport\Roads becomes Transport_Roads. InTable
                            // gets the same name, so the summary row and the data table match by
                            // name.
                            PRJRow["TblNam"] = (tab.Substring(1)).Replace("\\", "_");
                            PRJRow["EasMin"] = geoTable.Extent.xMin;
                            PRJRow["EasMax"] = geoTable.Extent.xMax;
                            PRJRow["NorMin"] = geoTable.Extent.yMin;
                            PRJRow["NorMax"] = geoTable.Extent.yMax;
                            PRJRow["ElvMin"] = geoTable.Extent.zMin;
                            PRJRow["ElvMax"] = geoTable.Extent.zMax;
                            // RowCount and the extent come from the table as stored, whether or
                            // not every row converts.
                            PRJRow["RowCnt"] = geoTable.RowCount;
                            PRJRow["ShpTyp"] = filClo;
                            PRJRow["EpsCod"] = EpsCod;
                            // Build fields as in the source table
                            DataTable InTable = dataSet.Tables.Add();
                            InTable.TableName = (tab.Substring(1)).Replace("\\", "_");
                            // Inclusive 1-based range of the _ALLPTS_ rows that hold this row's
                            // vertices. CopyDataFields skips these columns because their names
                            // start and end with an underscore.
                            InTable.Columns.Add("_CRDBEG_", typeof(System.Int32));
                            InTable.Columns.Add("_CRDEND_", typeof(System.Int32));
                            // Mirrors the source fields in order and skips the geometry field.
                            // Field types not listed below get no column, so they are not
                            // exported.
                            Esri.FileGDB.FieldInfo FieldInf = geoTable.FieldInformation;
                            for (int i = 0; i <= FieldInf.Count - 1; i++)
                            {
                                String FldNam = FieldInf.GetFieldName(i);
                                int FldLen = FieldInf.GetFieldLength(i);
                                Esri.FileGDB.FieldType FldTyp = FieldInf.GetFieldType(i);
                                if (FldTyp != Esri.FileGDB.FieldType.Geometry)
                                {
                                    switch (FldTyp)
                                    {
                                        // Dates and GUIDs are stored as text. The DATE and GUID
                                        // default values act as markers that CopyDataFields reads
                                        // to choose GetDate or GetGUID for the column.
                                        case Esri.FileGDB.FieldType.Date:
                                            var FldDT = InTable.Columns.Add(FldNam, typeof(System.String));
                                            FldDT.DefaultValue = "DATE";
                                            break;
                                        case Esri.FileGDB.FieldType.Double:
                                            InTable.Columns.Add(FldNam, typeof(System.Double));
                                            break;
                                        case Esri.FileGDB.FieldType.GUID:
                                            var FldGUID = InTable.Columns.Add(FldNam, typeof(System.String));
                                            FldGUID.DefaultValue = "GUID";
                                            break;
                                        case Esri.FileGDB.FieldType.Integer:
                                            InTable.Columns.Add(FldNam, typeof(System.Int32));
                                            break;
                                        case Esri.FileGDB.FieldType.OID:
                                            InTable.Columns.Add(FldNam, typeof(System.Int64));
                                            break;
                                        // Single-precision fields widen to Double, so
                                        // CopyDataFields reads them through GetDouble.
                                        case Esri.FileGDB.FieldType.Single:
                                            InTable.Columns.Add(FldNam, typeof(System.Double));
                                            break;
                                        case Esri.FileGDB.FieldType.SmallInteger:
                                            InTable.Columns.Add(FldNam, typeof(System.Int16));
                                            break;
                                        case Esri.FileGDB.FieldType.String:
                                            InTable.Columns.Add(FldNam, typeof(System.String));
                                            break;
                                        // CopyDataFields fills blob columns with the name of a
                                        // .blob file written beside the output, not with the blob
                                        // contents.
                                        case Esri.FileGDB.FieldType.Blob:
                                            InTable.Columns.Add(FldNam, typeof(System.Byte[]));
                                            break;
                                    }
                                }
                            }
                            // Added last so each part, or each point of a multipoint, can carry a
                            // label such as 2 of 3. Single-point types store All.
                            InTable.Columns.Add("Shape_Part", typeof(System.String));

                            // Searches all fields with no filter. With Recycle the Row object may
                            // be reused by the next iteration, so each row's values are copied out
                            // inside the loop body.
                            foreach (Esri.FileGDB.Row row in geoTable.Search("*", "", Esri.FileGDB.RowInstance.Recycle))
                            {
                                // A failure anywhere in a row is logged and the loop moves on.
                                // Feature rows or vertices already added for that row stay in the
                                // tables.
                                try
                                {
                                    if (filClo != "Null")
                                    {
                                        Esri.FileGDB.ShapeBuffer shapeBuff = row.GetGeometry();
                                        // Reads the shape type from the first two bytes of the raw
                                        // buffer. GetGeometry is then called again below and cast
                                        // to the buffer class that matches the type.
                                        int GeoTyp = BitConverter.ToInt16(shapeBuff.shapeBuffer, 0);
                                        switch (GeoTyp)
                                        {
                                            case 1: // Point
                                                PointShapeBuffer pointShapeBuffer = (PointShapeBuffer)row.GetGeometry();
                                                DataRow InRow0 = InTable.Rows.Add();
                                                Point SHPPnt = pointShapeBuffer.point;
                                                // The single vertex goes to the next _ALLPTS_ row,
                                                // so begin and end are the same number. For example,
                                                // with 10 vertices already stored, both become 11.
                                                arn = ALLPTS.Rows.Count + 1;
                                                InRow0["_CRDBEG_"] = arn;
                                                InRow0["_CRDEND_"] = arn;
                                                InRow0["Shape_Part"] = "All";
                                                DataRow PntRow = ALLPTS.Rows.Add();
                                                PntRow["I"] = (arn);
                                                PntRow["X"] = SHPPnt.x;
                                                PntRow["Y"] = SHPPnt.y;
                                                // A plain point has no Z, so 0 is stored.
                                                PntRow["Z"] = 0;
                                                CopyDataFields(UseFol, row, InRow0);
                                                break;
                                            case 3: // Polyline
                                                MultiPartShapeBuffer PolyShapeBuffer = (MultiPartShapeBuffer)row.GetGeometry();

                                                // Parts holds the start index of each part in
                                                // Points. Appending the point count as an end marker
                                                // lets part i run from Parts[i] to Parts[i+1]-1; for
                                                // example, 5 points with Parts {0,3} becomes
                                                // {0,3,5}, giving points 0..2 and 3..4.
                                                List<Point> PolyPointsList = new List<Point>(PolyShapeBuffer.Points);
                                                var PolyPartsList = new List<int>(PolyShapeBuffer.Parts);
                                                PolyPartsList.Add(PolyPointsList.Count);
                                                amx = Math.Max(amx, PolyShapeBuffer.Parts.Length);

                                                // Adds one feature row per part, and each row
                                                // repeats the attribute values. Continuing the
                                                // example with 10 vertices already stored, part 1
                                                // gets 11 to 13 labelled 1 of 2, and part 2 gets 14
                                                // to 15 labelled 2 of 2.
                                                for (int i = 0; i <= PolyPartsList.Count - 2; i++)
                                                {
                                                    DataRow InRow1 = InTable.Rows.Add();

                                                    int FromPoint = PolyPartsList[i];
                                                    int ToPoint = PolyPartsList[(i + 1)] - 1;
                                                    InRow1["_CRDBEG_"] = ALLPTS.Rows.Count + 1;
                                                    for (int j = FromPoint; j <= ToPoint; j++)
                                                    {
                                                        DataRow PolyRow = ALLPTS.Rows.Add();
                                                        PolyRow["I"] = (ALLPTS.Rows.Count);
                                                        PolyRow["X"] = PolyPointsList[j].x;
                                                        PolyRow["Y"] = PolyPointsList[j].y;
                                                        PolyRow["Z"] = 0;
                                                    }
                                                    InRow1["_CRDEND_"] = ALLPTS.Rows.Count;
                                                    InRow1["Shape_Part"] = (i + 1).ToString() + " of " + (PolyPartsList.Count - 1).ToString();
                                                    CopyDataFields(UseFol, row, InRow1);
                                                }
                                                break;
                                            case 5: // Polygon
                                                MultiPartShapeBuffer PolyShapeBuff = (MultiPartShapeBuffer)row.GetGeometry();

                                                // Uses the same part layout as the polyline case, so
                                                // each polygon ring becomes its own row.
                                                List<Point> PolygonPointsList = new List<Point>(PolyShapeBuff.Points);
                                                var PolygonPartsList = new List<int>(PolyShapeBuff.Parts);
                                                PolygonPartsList.Add(PolygonPointsList.Count);
                                                amx = Math.Max(amx, PolyShapeBuff.Parts.Length);

                                                for (int i = 0; i <= PolygonPartsList.Count - 2; i++)
                                                {
                                                    DataRow InRow2 = InTable.Rows.Add();

                                                    int FromPoint = PolygonPartsList[i];
                                                    int ToPoint = PolygonPartsList[(i + 1)] - 1;
                                                    InRow2["_CRDBEG_"] = ALLPTS.Rows.Count + 1;
                                                    for (int j = FromPoint; j <= ToPoint; j++)
                                                    {
                                                        DataRow PolygonRow = ALLPTS.Rows.Add();
                                                        PolygonRow["I"] = ALLPTS.Rows.Count;
                                                        PolygonRow["X"] = PolygonPointsList[j].x;
                                                        PolygonRow["Y"] = PolygonPointsList[j].y;
                                                        PolygonRow["Z"] = 0;
                                                    }
                                                    InRow2["_CRDEND_"] = ALLPTS.Rows.Count;
                                                    InRow2["Shape_Part"] = (i + 1).ToString() + " of " + (PolygonPartsList.Count - 1).ToString();
                                                    CopyDataFields(UseFol, row, InRow2);
                                                }
                                                break;
                                            case 9: // PointZ
                                                PointShapeBuffer pointShapeBuffer1 = (PointShapeBuffer)row.GetGeometry();
                                                DataRow InRow3 = InTable.Rows.Add();
                                                arn = ALLPTS.Rows.Count + 1;
                                                InRow3["_CRDBEG_"] = arn;
                                                InRow3["_CRDEND_"] = arn;
                                                InRow3["Shape_Part"] = "All";
                                                DataRow PntRow2 = ALLPTS.Rows.Add();
                                                PntRow2["I"] = (ALLPTS.Rows.Count);
                                                PntRow2["X"] = pointShapeBuffer1.point.x;
                                                PntRow2["Y"] = pointShapeBuffer1.point.y;
                                                // The point buffer's Z value fills the Z column.
                                                PntRow2["Z"] = pointShapeBuffer1.Z;
                                                CopyDataFields(UseFol, row, InRow3);
                                                break;

                                            case 10: // PolylineZ
                                            case 19: // PolygonZ
                                                // The 3D line and polygon types share the part walk
                                                // of the 2D cases. Zs is indexed by the same vertex
                                                // index as Points, so each vertex keeps its own
                                                // height.
                                                MultiPartShapeBuffer PolyShapeBuffer3d = (MultiPartShapeBuffer)row.GetGeometry();

                                                List<Point> PolyPointsList3d = new List<Point>(PolyShapeBuffer3d.Points);
                                                var PolyPartsList3d = new List<int>(PolyShapeBuffer3d.Parts);
                                                PolyPartsList3d.Add(PolyPointsList3d.Count);
                                                amx = Math.Max(amx, PolyShapeBuffer3d.Parts.Length);

                                                for (int i = 0; i <= PolyPartsList3d.Count - 2; i++)
                                                {
                                                    DataRow InRow4 = InTable.Rows.Add();

                                                    int FromPoint = PolyPartsList3d[i];
                                                    int ToPoint = PolyPartsList3d[(i + 1)] - 1;
                                                    InRow4["_CRDBEG_"] = ALLPTS.Rows.Count + 1;
                                                    for (int j = FromPoint; j <= ToPoint; j++)
                                                    {
                                                        DataRow PolyRow3d = ALLPTS.Rows.Add();
                                                        PolyRow3d["I"] = (ALLPTS.Rows.Count);
                                                        PolyRow3d["X"] = PolyPointsList3d[j].x;
                                                        PolyRow3d["Y"] = PolyPointsList3d[j].y;
                                                        PolyRow3d["Z"] = PolyShapeBuffer3d.Zs[j];
                                                    }
                                                    InRow4["_CRDEND_"] = ALLPTS.Rows.Count;
                                                    InRow4["Shape_Part"] = (i + 1).ToString() + " of " + (PolyPartsList3d.Count - 1).ToString();
                                                    CopyDataFields(UseFol, row, InRow4);
                                                }
                                                break;

                                            case 8: // Multipoint
                                            case 20: // MultipointZ
                                                MultiPointShapeBuffer MultiPointShapeBuff = (MultiPointShapeBuffer)row.GetGeometry();
                                                int NMPTS = MultiPointShapeBuff.NumPoints;
                                                Point[] PTSMPT = MultiPointShapeBuff.Points;
                                                // A 2D multipoint stores Z as 0.
                                                double[] ZMPTS = GeoTyp == 20 ? MultiPointShapeBuff.Zs : new double[NMPTS];
                                                // Each point becomes its own feature row with a
                                                // one-vertex range and a label such as 3 of 7.
                                                var PolyMultiPoints = new List<Point3d>(NMPTS);
                                                for (int i = 0; i <= NMPTS - 1; i++)
                                                {
                                                    // Each Point3d field is set before the value is
                                                    // added, which definite assignment of a local struct
                                                    // requires.
                                                    Point3d PolyOfPts;
                                                    PolyOfPts.X = PTSMPT[i].x;
                                                    PolyOfPts.Y = PTSMPT[i].y;
                                                    PolyOfPts.Z = ZMPTS[i];
                                                    PolyMultiPoints.Add(PolyOfPts);
                                                }
                                                int prt = 1;
                                                // For multipoints the point count, not the part
                                                // count, decides whether Shape_Part is kept.
                                                amx = Math.Max(amx, PolyMultiPoints.Count);
                                                foreach (var MPTS in PolyMultiPoints)
                                                {
                                                    DataRow InRow5 = InTable.Rows.Add();
                                                    InRow5["_CRDBEG_"] = (ALLPTS.Rows.Count + 1);
                                                    DataRow PolyRowMPT = ALLPTS.Rows.Add();
                                                    PolyRowMPT["I"] = (ALLPTS.Rows.Count);
                                                    PolyRowMPT["X"] = (MPTS.X);
                                                    PolyRowMPT["Y"] = (MPTS.Y);
                                                    PolyRowMPT["Z"] = (MPTS.Z);
                                                    InRow5["_CRDEND_"] = (ALLPTS.Rows.Count);
                                                    InRow5["Shape_Part"] = prt + " of " + PolyMultiPoints.Count;
                                                    CopyDataFields(UseFol, row, InRow5);
                                                    prt++;
                                                }
                                                break;

                                            case 21: // PointM
                                                PointShapeBuffer pointShapeBufferM = (PointShapeBuffer)row.GetGeometry();
                                                DataRow InRow6 = InTable.Rows.Add();
                                                arn = ALLPTS.Rows.Count + 1;
                                                InRow6["_CRDBEG_"] = arn;
                                                InRow6["_CRDEND_"] = arn;
                                                InRow6["Shape_Part"] = "All";
                                                DataRow PntRowM = ALLPTS.Rows.Add();
                                                PntRowM["I"] = (ALLPTS.Rows.Count);
                                                PntRowM["X"] = pointShapeBufferM.point.x;
                                                PntRowM["Y"] = pointShapeBufferM.point.y;
                                                // The M measure of a PointM is stored in the Z
                                                // column of _ALLPTS_.
                                                PntRowM["Z"] = pointShapeBufferM.M;
                                                CopyDataFields(UseFol, row, InRow6);
                                                break;

                                            // Multipatch rows, and rows of any type in the default
                                            // branch, add no feature row, so their attributes are
                                            // not exported. The default branch reads the geometry
                                            // and discards it.
                                            case 54: // GeneralMultiPatch
                                                break;

                                            default:
                                                var Get3dShpTyp = row.GetGeometry();
                                                break;
                                        }
                                    }
                                    else
                                    {
                                        // Attribute-only tables get one row per source row, and
                                        // _CRDBEG_ and _CRDEND_ stay unset.
                                        DataRow InRow9 = InTable.Rows.Add();
                                        CopyDataFields(UseFol, row, InRow9);
                                    }

                                }
                                catch (Exception ert)
                                {
                                    // The error row stores the source path as given, with its
                                    // leading backslash, not the DataTable name.
                                    DataRow DatRow = ALLERR.Rows.Add();
                                    DatRow["TblNam"] = tab;
                                    DatRow["ErrCod"] = ert.Message;
                                }
                            }
                            // Single-part data needs no part label, so the column is removed once
                            // the table is complete.
                            if (amx == 1)
                            { InTable.Columns.Remove("Shape_Part"); }
                        }
                    }
                    // Each table is closed after its rows are processed, whether or not it was
                    // exported.
                    geoTable.Close();
                }

                // Both outputs append an extension to the base path, so a base of out/data yields
                // out/data.xsd and out/data.xml.
                string toXsd = outDataSet + ".xsd";
                string toXml = outDataSet + ".xml";
                dataSet.WriteXmlSchema(toXsd);
                dataSet.WriteXml(toXml);
            }
            geodatabase.Close();
            // Prints the elapsed seconds with four decimals after the Extracting Content prompt.
            Console.Write((DateTime.Now.Subtract(startTime).TotalSeconds).ToString("0.0000 Seconds"));
        }
        System.Environment.Exit(0);
    }
    /// <summary>
    /// Holds one multipoint vertex with its X, Y and Z before it is written to _ALLPTS_.
    /// </summary>
    struct Point3d
    {
        public Double X, Y, Z;
    }
    /// <summary>
    /// Fills the attribute columns of one DataTable row from the current source row, choosing the
    /// reader from the column's .NET type. Columns whose names start or end with an underscore are
    /// left alone, as is Shape_Part, and this also leaves out any source field named that way. Most
    /// failed reads store 0, 0.0 or an empty string, while a failed blob read leaves the cell
    /// unset.
    /// </summary>
    static void CopyDataFields(string UseFol, Row GeoRow, DataRow DatRow)
    {
        foreach (DataColumn resultRowcolns in DatRow.Table.Columns)
        {
            if (!resultRowcolns.ColumnName.StartsWith("_") && !resultRowcolns.ColumnName.EndsWith("_") && !resultRowcolns.ColumnName.Equals("Shape_Part"))
            {
                string ColType = resultRowcolns.DataType.ToString();
                // Strips the brackets so System.Byte[] matches the System.Byte case.
                ColType = ColType.Replace("[", "").Replace("]", "");

                switch (ColType)
                {
                    case "System.Byte":
                        try
                        {
                            // Writes the blob bytes to a file named by a new uppercase GUID with a
                            // .blob extension in UseFol. The cell holds the ASCII bytes of that
                            // name, not the data.
                            ByteArray AttByt = GeoRow.GetBinary(resultRowcolns.ColumnName);
                            byte[] ResByt = new byte[AttByt.inUseLength];
                            ResByt = AttByt.byteArray;
                            string blbNam = Guid.NewGuid().ToString().ToUpper();
                            string fil = (UseFol + "\\" + blbNam + ".blob");
                            System.IO.File.WriteAllBytes(fil, ResByt);
                            DatRow[resultRowcolns.ColumnName] = System.Text.Encoding.ASCII.GetBytes(blbNam);
                        }
                        catch { }
                        break;
                    case "System.Date":
                        try { DatRow[resultRowcolns.ColumnName] = GeoRow.GetDate(resultRowcolns.ColumnName); }
                        catch { }
                        break;
                    case "System.Double":
                        try { DatRow[resultRowcolns.ColumnName] = GeoRow.GetDouble(resultRowcolns.ColumnName); }
                        catch { DatRow[resultRowcolns.ColumnName] = 0.0; }
                        break;
                    case "System.Int16":
                        try { DatRow[resultRowcolns.ColumnName] = GeoRow.GetShort(resultRowcolns.ColumnName); }
                        catch { DatRow[resultRowcolns.ColumnName] = 0; }
                        break;
                    case "System.Int32":
                        try { DatRow[resultRowcolns.ColumnName] = GeoRow.GetInteger(resultRowcolns.ColumnName); }
                        catch { DatRow[resultRowcolns.ColumnName] = 0; }
                        break;
                    case "System.Int64":
                        // OID columns take the row's object ID, whatever the column is called.
                        DatRow[resultRowcolns.ColumnName] = GeoRow.GetOID();
                        break;
                    case "System.Single":
                        DatRow[resultRowcolns.ColumnName] = GeoRow.GetFloat(resultRowcolns.ColumnName);
                        break;
                    case "System.String":
                        // The default-value markers set when the table was built separate date and
                        // GUID text columns from plain strings. Both are stored as their ToString
                        // text.
                        if (resultRowcolns.DefaultValue == "DATE")
                        {
                            try { DatRow[resultRowcolns.ColumnName] = GeoRow.GetDate(resultRowcolns.ColumnName).ToString(); }
                            catch { DatRow[resultRowcolns.ColumnName] = ""; }
                        }
                        else
                        {
                            if (resultRowcolns.DefaultValue == "GUID")
                            {
                                try { DatRow[resultRowcolns.ColumnName] = GeoRow.GetGUID(resultRowcolns.ColumnName).ToString(); }
                                catch { DatRow[resultRowcolns.ColumnName] = ""; }
                            }
                            else
                            {
                                try { DatRow[resultRowcolns.ColumnName] = GeoRow.GetString(resultRowcolns.ColumnName); }
                                catch { DatRow[resultRowcolns.ColumnName] = ""; }
                            }
                        }
                        break;

                    default:
                        break;
                }
            }
        }
    }
}
