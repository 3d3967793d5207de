using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Security;
using System.Text;

using Esri.FileGDB;

class FileGDBEXP
{
    static void Main(string[] args)
    {
        // Two arguments are required: the XML data set path without extension and the geodatabase
        // path. With fewer, nothing is written and the process still exits with code 0.
        if (args.Length > 1)
        {
            var startTime = DateTime.Now;
            Console.Write("DS> Preparing FileGeodatabase ... ");
            string inDataSet = args[0];
            string outFileGDB = args[1];
            // The data set is the one MapFileGdb writes: _ALLPRJ_ (one row per table), _ALLPTS_
            // (the shared 1-based vertex table) and one table per _ALLPRJ_ row whose _CRDBEG_ and
            // _CRDEND_ give the inclusive vertex range of each row.
            DataSet dataSet = new DataSet();
            dataSet.ReadXmlSchema(inDataSet + ".xsd");
            dataSet.ReadXml(inDataSet + ".xml");
            DataTable ALLPTS = dataSet.Tables["_ALLPTS_"];

            // An existing geodatabase is added to; otherwise the folder is made one.
            Geodatabase geodatabase;
            try { geodatabase = Geodatabase.Open(outFileGDB); }
            catch { geodatabase = Geodatabase.Create(outFileGDB); }

            foreach (DataRow PRJRow in dataSet.Tables["_ALLPRJ_"].Rows)
            {
                string TblNam = PRJRow["TblNam"].ToString();
                DataTable InTable = dataSet.Tables[TblNam];
                string filClo = PRJRow["ShpTyp"].ToString();
                // Points and polylines keep their Z; polygons are written in 2D.
                string ShpTyp = "";
                switch (filClo)
                {
                    case "Point": ShpTyp = "esriGeometryPoint"; break;
                    case "Polyline": ShpTyp = "esriGeometryPolyline"; break;
                    case "Polygon": ShpTyp = "esriGeometryPolygon"; break;
                }
                if (InTable == null || ShpTyp == "")
                {
                    Console.WriteLine();
                    Console.Write("DS> Skipped [" + TblNam + "]: no table or no shape type ... ");
                    continue;
                }
                int EpsCod = PRJRow["EpsCod"] == DBNull.Value ? 0 : Convert.ToInt32(PRJRow["EpsCod"]);

                // A feature class of the same name is replaced.
                string tab = "\\" + TblNam;
                if (Array.IndexOf(geodatabase.GetChildDatasets("\\", "Feature Class"), tab) >= 0)
                {
                    geodatabase.Delete(tab, "Feature Class");
                }
                Table geoTable = geodatabase.CreateTable(Definition(TblNam, ShpTyp, EpsCod, InTable), "");

                foreach (DataRow InRow in InTable.Rows)
                {
                    // A row that fails is reported and left out; the others go on.
                    try
                    {
                        int FromPoint = Convert.ToInt32(InRow["_CRDBEG_"]);
                        int ToPoint = Convert.ToInt32(InRow["_CRDEND_"]);
                        // "I" is the 1-based position in _ALLPTS_, as DrawDataSet reads it.
                        var PtsLst = new List<DataRow>();
                        for (int j = FromPoint; j <= ToPoint; j++)
                        {
                            PtsLst.Add(ALLPTS.Rows[j - 1]);
                        }
                        Row row = geoTable.CreateRowObject();
                        switch (filClo)
                        {
                            case "Point":
                                PointShapeBuffer pointShapeBuffer = new PointShapeBuffer();
                                pointShapeBuffer.Setup(ShapeType.PointZ);
                                pointShapeBuffer.point = new Point(Convert.ToDouble(PtsLst[0]["X"]), Convert.ToDouble(PtsLst[0]["Y"]));
                                pointShapeBuffer.Z = ZOf(PtsLst[0]);
                                row.SetGeometry(pointShapeBuffer);
                                break;
                            case "Polyline":
                                MultiPartShapeBuffer PolyShapeBuffer = new MultiPartShapeBuffer();
                                PolyShapeBuffer.Setup(ShapeType.PolylineZ, 1, PtsLst.Count);
                                PolyShapeBuffer.Points = PtsLst.Select(p => new Point(Convert.ToDouble(p["X"]), Convert.ToDouble(p["Y"]))).ToArray();
                                PolyShapeBuffer.Zs = PtsLst.Select(ZOf).ToArray();
                                PolyShapeBuffer.Parts = new int[] { 0 };
                                PolyShapeBuffer.CalculateExtent();
                                row.SetGeometry(PolyShapeBuffer);
                                break;
                            case "Polygon":
                                // The ring is closed (MapFileGdb drops the repeated last vertex)
                                // and runs clockwise, as the format has outer rings.
                                var Ring = PtsLst.Select(p => new Point(Convert.ToDouble(p["X"]), Convert.ToDouble(p["Y"]))).ToList();
                                if (Ring[0].x != Ring[Ring.Count - 1].x || Ring[0].y != Ring[Ring.Count - 1].y)
                                {
                                    Ring.Add(Ring[0]);
                                }
                                double Area = 0;
                                for (int i = 0; i < Ring.Count - 1; i++)
                                {
                                    Area += Ring[i].x * Ring[i + 1].y - Ring[i + 1].x * Ring[i].y;
                                }
                                if (Area > 0) Ring.Reverse();
                                MultiPartShapeBuffer PolygonShapeBuffer = new MultiPartShapeBuffer();
                                PolygonShapeBuffer.Setup(ShapeType.Polygon, 1, Ring.Count);
                                PolygonShapeBuffer.Points = Ring.ToArray();
                                PolygonShapeBuffer.Parts = new int[] { 0 };
                                PolygonShapeBuffer.CalculateExtent();
                                row.SetGeometry(PolygonShapeBuffer);
                                break;
                        }
                        CopyDataFields(InRow, row);
                        geoTable.Insert(row);
                    }
                    catch (Exception ert)
                    {
                        Console.WriteLine();
                        Console.Write("DS> Error [" + TblNam + "]: " + ert.Message + " ... ");
                    }
                }
                geoTable.Close();
            }
            geodatabase.Close();
            // Elapsed time is printed in seconds with four decimals. No newline follows.
            Console.Write((DateTime.Now.Subtract(startTime).TotalSeconds).ToString("0.0000 Seconds"));
        }
        System.Environment.Exit(0);
    }

    static double ZOf(DataRow PtsRow)
    {
        return PtsRow["Z"] == DBNull.Value ? 0.0 : Convert.ToDouble(PtsRow["Z"]);
    }

    /// <summary>
    /// The feature class definition: an OID field, the shape field and one field per data column,
    /// leaving out the columns that start or end with "_" as FileGDBIMP's CopyDataFields does.
    /// With no EPSG code the spatial reference is the unknown one, with WKID 0, which FileGDBIMP
    /// reads as a feature class with no system.
    /// </summary>
    static string Definition(string TblNam, string ShpTyp, int EpsCod, DataTable InTable)
    {
        bool HasZ = ShpTyp != "esriGeometryPolygon";
        var Def = new StringBuilder();
        Def.Append("<esri:DataElement xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' xmlns:xs='http://www.w3.org/2001/XMLSchema' xmlns:esri='http://www.esri.com/schemas/ArcGIS/10.1' xsi:type='esri:DEFeatureClass'>");
        Def.Append("<CatalogPath>\\" + SecurityElement.Escape(TblNam) + "</CatalogPath>");
        Def.Append("<Name>" + SecurityElement.Escape(TblNam) + "</Name>");
        Def.Append("<DatasetType>esriDTFeatureClass</DatasetType>");
        Def.Append("<HasOID>true</HasOID><OIDFieldName>OBJECTID</OIDFieldName>");
        Def.Append("<Fields xsi:type='esri:Fields'><FieldArray xsi:type='esri:ArrayOfField'>");
        Def.Append(Field("OBJECTID", "esriFieldTypeOID", 4));
        Def.Append(Field("SHAPE", "esriFieldTypeGeometry", 0));
        foreach (DataColumn DatCol in InTable.Columns)
        {
            string FldNam = DatCol.ColumnName;
            if (FldNam.StartsWith("_") || FldNam.EndsWith("_")) continue;
            switch (Type.GetTypeCode(DatCol.DataType))
            {
                case TypeCode.Double:
                case TypeCode.Single:
                    Def.Append(Field(FldNam, "esriFieldTypeDouble", 8));
                    break;
                case TypeCode.Int32:
                    Def.Append(Field(FldNam, "esriFieldTypeInteger", 4));
                    break;
                case TypeCode.Int16:
                    Def.Append(Field(FldNam, "esriFieldTypeSmallInteger", 2));
                    break;
                default:
                    // Text of any other type; the length fits the longest value.
                    int FldLen = InTable.Rows.Cast<DataRow>().Select(r => r[DatCol].ToString().Length).DefaultIfEmpty(0).Max();
                    Def.Append(Field(FldNam, "esriFieldTypeString", Math.Max(FldLen, 1)));
                    break;
            }
        }
        Def.Append("</FieldArray></Fields>");
        Def.Append("<FeatureType>esriFTSimple</FeatureType>");
        Def.Append("<ShapeType>" + ShpTyp + "</ShapeType><ShapeFieldName>SHAPE</ShapeFieldName>");
        Def.Append("<HasM>false</HasM><HasZ>" + (HasZ ? "true" : "false") + "</HasZ>");
        if (EpsCod > 0)
        {
            Def.Append("<SpatialReference xsi:type='esri:ProjectedCoordinateSystem'><WKID>" + EpsCod + "</WKID></SpatialReference>");
        }
        else
        {
            Def.Append("<SpatialReference xsi:type='esri:UnknownCoordinateSystem'><WKID>0</WKID></SpatialReference>");
        }
        Def.Append("</esri:DataElement>");
        return Def.ToString();
    }

    static string Field(string FldNam, string FldTyp, int FldLen)
    {
        return "<Field xsi:type='esri:Field'><Name>" + SecurityElement.Escape(FldNam) + "</Name><Type>" + FldTyp +
               "</Type><IsNullable>" + (FldTyp == "esriFieldTypeOID" ? "false" : "true") + "</IsNullable><Length>" + FldLen + "</Length></Field>";
    }

    /// <summary>
    /// Copies the data columns into the row, but for those starting or ending with "_" and nulls,
    /// by the field types Definition gave them.
    /// </summary>
    static void CopyDataFields(DataRow DatRow, Row GeoRow)
    {
        foreach (DataColumn DatCol in DatRow.Table.Columns)
        {
            string FldNam = DatCol.ColumnName;
            object FldVal = DatRow[DatCol];
            if (FldNam.StartsWith("_") || FldNam.EndsWith("_") || FldVal == DBNull.Value) continue;
            switch (Type.GetTypeCode(DatCol.DataType))
            {
                case TypeCode.Double:
                case TypeCode.Single:
                    GeoRow.SetDouble(FldNam, Convert.ToDouble(FldVal));
                    break;
                case TypeCode.Int32:
                    GeoRow.SetInteger(FldNam, (int)FldVal);
                    break;
                case TypeCode.Int16:
                    GeoRow.SetShort(FldNam, (short)FldVal);
                    break;
                default:
                    GeoRow.SetString(FldNam, Convert.ToString(FldVal, CultureInfo.InvariantCulture));
                    break;
            }
        }
    }
}
