// Stand-in for AutoCAD's .NET API (Autodesk.AutoCAD.DatabaseServices): not AutoCAD.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Autodesk.AutoCAD.Colors;
using Autodesk.AutoCAD.Geometry;
using Autodesk.AutoCAD.Runtime;

namespace Autodesk.AutoCAD.DatabaseServices
{
    [Flags] public enum CellAlignment { TopLeft = 1, TopCenter = 2, TopRight = 3, MiddleLeft = 4, MiddleCenter = 5, MiddleRight = 6, BottomLeft = 7, BottomCenter = 8, BottomRight = 9 }
    [Flags] public enum RowType { UnknownRow = 0, DataRow = 1, TitleRow = 2, HeaderRow = 4 }
    [Flags] public enum FormatOption { FormatOptionNone = 0, ForEditing = 1, ForExpression = 2, UseMaximumPrecision = 4, IgnoreMtextFormat = 8 }
    [Flags] public enum TableCopyOptions { None = 0, ExpandOrContract = 1, SkipContent = 2, SkipValue = 4, SkipField = 8, SkipFormula = 16, SkipBlock = 32, SkipDataLink = 64, SkipLabelCell = 128, SkipDataCell = 256, SkipFormat = 512, SkipCellStyle = 1024, ConvertFormatToOverrides = 2048, SkipCellState = 4096, SkipContentFormat = 8192, SkipDissimilarContentFormat = 16384, SkipGeometry = 32768, SkipMerges = 65536, FillTarget = 131072, OverwriteReadOnlyContent = 262144, OverwriteLockedContent = 524288, OverwriteContentModifiedAfterUpdate = 1048576, OverwriteFormatModifiedAfterUpdate = 2097152, ForRountrip = 4194304 }
    public enum PlotType { Display = 0, Extents = 1, Limits = 2, View = 3, Window = 4, Layout = 5 }

    [Serializable]
    internal class TCell { public string text = ""; public object value; public CellAlignment align = CellAlignment.TopLeft; public double th; public Color bg, fg; public ObjectId block, style; }

    // Cells, rows and columns of a table, and ranges of them.
    public partial class CellRange
    {
        internal readonly Table t; internal readonly int r0, c0, r1, c1;
        internal CellRange(Table t, int r0, int c0, int r1, int c1) { this.t = t; this.r0 = r0; this.c0 = c0; this.r1 = r1; this.c1 = c1; }
        public static CellRange Create(Table table, int topRow, int leftColumn, int bottomRow, int rightColumn) => new CellRange(table, topRow, leftColumn, bottomRow, rightColumn);
        public Cell this[int row, int column] => new Cell(t, row, column);
        public int TopRow => r0; public int LeftColumn => c0; public int BottomRow => r1; public int RightColumn => c1;
        IEnumerable<TCell> All() { for (int r = Math.Max(0, r0); r <= Math.Min(r1, t.rows - 1); r++) for (int c = Math.Max(0, c0); c <= Math.Min(c1, t.cols - 1); c++) yield return t.C(r, c); }
        TCell First => t.C(Math.Max(0, r0), Math.Max(0, c0));
        public CellAlignment? Alignment { get => First.align; set { foreach (var x in All()) x.align = value ?? CellAlignment.TopLeft; } }
        public double? TextHeight { get => First.th == 0 ? t.th : First.th; set { foreach (var x in All()) x.th = value ?? 0; } }
        public ObjectId? TextStyleId { get => First.style; set { foreach (var x in All()) x.style = value ?? ObjectId.Null; } }
        public Color BackgroundColor { get => First.bg; set { foreach (var x in All()) x.bg = value; } }
        public Color ContentColor { get => First.fg; set { foreach (var x in All()) x.fg = value; } }
        public bool? IsMergeAllEnabled { get; set; }
        public string DataFormat { get; set; }
        public string Style { get; set; }
        public bool? IsBackgroundColorNone { get; set; }
        /// <summary>
        /// Each read returns a fresh CellBorders whose borders are new objects, so border margins,
        /// colors, visibility and line weights set through it are dropped; in AutoCAD these
        /// settings apply to the range's cells.
        /// </summary>
        public CellBorders Borders => new CellBorders();
        /// <summary>
        /// The margin is ignored here, while AutoCAD sets the named margins of the range's cells.
        /// </summary>
        public void SetMargin(CellMargins nMargins, double fMargin) { }
    }
    [Flags] public enum CellMargins { Top = 1, Left = 2, Bottom = 4, Right = 8, HorizontalSpacing = 16, VerticalSpacing = 32 }
    public partial class CellBorders { public CellBorder Top => new CellBorder(); public CellBorder Bottom => new CellBorder(); public CellBorder Left => new CellBorder(); public CellBorder Right => new CellBorder(); public CellBorder Vertical => new CellBorder(); public CellBorder Horizontal => new CellBorder(); public CellBorder Outline => new CellBorder(); }
    public partial class CellBorder { public double? Margin { get; set; } public Color Color { get; set; } public bool? IsVisible { get; set; } public LineWeight? LineWeight { get; set; } }
    public partial class Cell : CellRange
    {
        internal Cell(Table t, int r, int c) : base(t, r, c, r, c) { }
        TCell X => t.C(r0, c0);
        public string TextString { get => X.text; set { X.text = value ?? ""; X.value = value; } }
        public object Value { get => X.value ?? X.text; set { X.value = value; X.text = Convert.ToString(value, System.Globalization.CultureInfo.CurrentCulture) ?? ""; } }
        public string GetTextString(FormatOption nOption) => X.text;
        public object GetValue() => Value;
        public void SetValue(object value, ParseOption nOption) => Value = value;
        public ObjectId BlockTableRecordId { get => X.block; set => X.block = value; }
        public CellContentsCollection Contents => new CellContentsCollection(this);
        public bool IsEmpty => X.text.Length == 0 && X.block.IsNull;
        /// <summary>
        /// A cell never reports being merged, and GetMergeRange gives just the cell, because
        /// MergeCells does nothing; in AutoCAD a merged cell reports true and returns the whole
        /// merged range.
        /// </summary>
        public bool? IsMerged => false;
        public CellRange GetMergeRange() => this;
        public double? Rotation { get; set; }
        DataTypeParameter? dtp;
        public DataTypeParameter? DataType
        {
            get
            {
                if (dtp.HasValue) return dtp;
                var v = X.value;
                var d = v is double || v is float ? DatabaseServices.DataType.Double : v is int || v is long || v is short ? DatabaseServices.DataType.Long : v is string ? DatabaseServices.DataType.String : DatabaseServices.DataType.General;
                return new DataTypeParameter(d, UnitType.Unitless);
            }
            set => dtp = value;
        }
        /// <summary>
        /// The attribute value is dropped, whereas AutoCAD stores it for the attribute of the
        /// cell's block.
        /// </summary>
        public void SetBlockAttributeValue(ObjectId attDefId, string value) { }
    }
    public enum DataType { Unknown = 0, Long = 1, Double = 2, String = 4, Date = 8, Point = 16, Point3d = 32, ObjectId = 64, Buffer = 128, ResultBuffer = 256, General = 512 }
    public enum UnitType { Unitless = 0, Distance = 1, Angle = 2, Area = 4, Volume = 8, Currency = 16, Percentage = 32 }
    public struct DataTypeParameter { public DataTypeParameter(DataType dataType, UnitType unitType) { DataType = dataType; UnitType = unitType; } public DataType DataType { get; } public UnitType UnitType { get; } }
    public enum ParseOption { ParseOptionNone = 0, SetDefaultFormat = 1, PreserveMtextFormat = 2 }
    public partial class CellContentsCollection : IEnumerable
    {
        readonly Cell c; internal CellContentsCollection(Cell c) { this.c = c; }
        /// <summary>
        /// A cell always reports exactly one content, and Add returns a view of that same content
        /// rather than appending one; AutoCAD cells can hold several contents, and Add creates a
        /// new one.
        /// </summary>
        public int Count => 1;
        public CellContent this[int index] => new CellContent(c);
        public CellContent Add() => new CellContent(c);
        public void Clear() => c.TextString = "";
        public IEnumerator GetEnumerator() { yield return new CellContent(c); }
    }
    public partial class CellContent
    {
        readonly Cell c; internal CellContent(Cell c) { this.c = c; }
        public string TextString { get => c.TextString; set => c.TextString = value; }
        public object Value { get => c.Value; set => c.Value = value; }
        public ObjectId BlockTableRecordId { get => c.BlockTableRecordId; set => c.BlockTableRecordId = value; }
        public double TextHeight { get => c.TextHeight ?? 0; set => c.TextHeight = value; }
        public ObjectId TextStyleId { get => c.TextStyleId ?? ObjectId.Null; set => c.TextStyleId = value; }
        public Color ContentColor { get => c.ContentColor; set => c.ContentColor = value; }
        public double Rotation { get; set; }
        public bool IsAutoScale { get; set; }
        public double Scale { get; set; } = 1;
        public CellContentTypes ContentTypes => c.BlockTableRecordId.IsNull ? CellContentTypes.Value : CellContentTypes.Block;
    }
    [Flags] public enum CellContentTypes { Unknown = 0, Value = 1, Field = 2, Block = 4 }
    public partial class Row : CellRange
    {
        internal Row(Table t, int r) : base(t, r, 0, r, t.cols - 1) { }
        public double Height { get => t.rh[r0]; set => t.rh[r0] = value; }
        public RowType RowType => r0 == 0 ? RowType.TitleRow : RowType.DataRow;
    }
    public partial class Column : CellRange
    {
        internal Column(Table t, int c) : base(t, 0, c, t.rows - 1, c) { }
        public double Width { get => t.cw[c0]; set => t.cw[c0] = value; }
        public string Name { get => c0 < t.Cn.Count ? t.Cn[c0] : null; set { while (t.Cn.Count <= c0) t.Cn.Add(null); t.Cn[c0] = value; } }
    }
    public partial class RowsCollection : IEnumerable
    {
        readonly Table t; internal RowsCollection(Table t) { this.t = t; }
        public int Count => t.rows;
        public Row this[int index] => new Row(t, index);
        public IEnumerator GetEnumerator() => Enumerable.Range(0, t.rows).Select(i => this[i]).GetEnumerator();
    }
    public partial class ColumnsCollection : IEnumerable
    {
        readonly Table t; internal ColumnsCollection(Table t) { this.t = t; }
        public int Count => t.cols;
        public Column this[int index] => new Column(t, index);
        public IEnumerator GetEnumerator() => Enumerable.Range(0, t.cols).Select(i => this[i]).GetEnumerator();
    }

    // Table: a grid of text cells placed from its top-left corner.
    [Serializable]
    public partial class Table : BlockReference
    {
        internal int rows, cols; internal List<TCell> cells = new List<TCell>(); internal List<double> rh = new List<double>(), cw = new List<double>(); internal List<string> cn = new List<string>(); internal List<string> Cn => cn ?? (cn = new List<string>()); // column names (none in a drawing saved before they were kept)
        internal ObjectId tstyle; internal double th = 0.18;
        // A new table holds one cell (one row, one column), as AutoCAD's does; callers insert the rest after it.
        public Table() { rows = 1; cols = 1; cells.Add(new TCell()); rh.Add(0.5); cw.Add(2.5); }
        internal TCell C(int r, int c) => cells[r * cols + c];
        internal override void OnAdded(Database d) { if (tstyle.IsNull) tstyle = d.Tablestyle; base.OnAdded(d); }
        public void SetSize(int rows, int columns)
        {
            Touch(); var old = cells; int or = this.rows, oc = cols; this.rows = rows; cols = columns; cells = new List<TCell>();
            for (int r = 0; r < rows; r++) for (int c = 0; c < columns; c++) cells.Add(r < or && c < oc ? old[r * oc + c] : new TCell());
            while (rh.Count < rows) rh.Add(rh.Count > 0 ? rh[rh.Count - 1] : 0.5); if (rh.Count > rows) rh.RemoveRange(rows, rh.Count - rows);
            while (cw.Count < columns) cw.Add(cw.Count > 0 ? cw[cw.Count - 1] : 2.5); if (cw.Count > columns) cw.RemoveRange(columns, cw.Count - columns);
            if (Cn.Count > columns) Cn.RemoveRange(columns, Cn.Count - columns);
        }
        public int NumRows { get => rows; set => SetSize(value, cols); }
        public int NumColumns { get => cols; set => SetSize(rows, value); }
        public CellRange Cells => new CellRange(this, 0, 0, rows - 1, cols - 1);
        public RowsCollection Rows => new RowsCollection(this);
        public ColumnsCollection Columns => new ColumnsCollection(this);
        public ObjectId TableStyle { get => tstyle; set => tstyle = value; }
        public double Width { get => cw.Sum(); set { var w = cw.Sum(); for (int i = 0; i < cw.Count; i++) cw[i] = w == 0 ? value / cw.Count : cw[i] * value / w; } }
        public double Height { get => rh.Sum(); set { var h = rh.Sum(); for (int i = 0; i < rh.Count; i++) rh[i] = h == 0 ? value / rh.Count : rh[i] * value / h; } }
        public void SetRowHeight(double height) { for (int i = 0; i < rh.Count; i++) rh[i] = height; }
        public void SetRowHeight(int row, double height) => rh[row] = height;
        public void SetColumnWidth(double width) { for (int i = 0; i < cw.Count; i++) cw[i] = width; }
        public void SetColumnWidth(int col, double width) => cw[col] = width;
        /// <summary>
        /// The row types are ignored and the height becomes the table-wide default; AutoCAD applies
        /// it only to rows of the given types.
        /// </summary>
        public void SetTextHeight(double height, int rowTypes) => th = height;
        public void SetTextHeight(int row, int column, double height) => C(row, column).th = height;
        public void SetTextString(int row, int column, string value) => new Cell(this, row, column).TextString = value;
        public string TextString(int row, int column) => C(row, column).text;
        /// <summary>
        /// Every cell gets the alignment, whatever the row types; AutoCAD limits it to rows of the
        /// given types.
        /// </summary>
        public void SetAlignment(CellAlignment alignment, int rowTypes) { foreach (var c in cells) c.align = alignment; }
        public void InsertRows(int row, double height, int rows)
        {
            Touch(); for (int k = 0; k < rows; k++) { cells.InsertRange(row * cols, Enumerable.Range(0, cols).Select(_ => new TCell())); rh.Insert(row, height); this.rows++; }
        }
        // An index of -1 adds the rows after the last one.
        public void InsertRowsAndInherit(int index, int inheritFrom, int numRows) => InsertRows(index < 0 ? rows : index, rh.Count > inheritFrom ? rh[inheritFrom] : 0.5, numRows);
        public void DeleteRows(int row, int rows) { Touch(); cells.RemoveRange(row * cols, rows * cols); rh.RemoveRange(row, rows); this.rows -= rows; }
        public void InsertColumns(int col, double width, int columns)
        {
            Touch(); for (int k = 0; k < columns; k++) { for (int r = rows - 1; r >= 0; r--) cells.Insert(r * cols + col, new TCell()); cols++; cw.Insert(col, width); if (Cn.Count > col) Cn.Insert(col, null); }
        }
        public void DeleteColumns(int col, int columns) { Touch(); for (int k = 0; k < columns; k++) { for (int r = rows - 1; r >= 0; r--) cells.RemoveAt(r * cols + col); cols--; cw.RemoveAt(col); if (Cn.Count > col) Cn.RemoveAt(col); } }
        /// <summary>
        /// Merging and unmerging are no-ops here, so the cells stay separate; AutoCAD merges the
        /// range into one cell or splits it again.
        /// </summary>
        public void MergeCells(CellRange range) { }
        public void UnmergeCells(CellRange range) { }
        public void GenerateLayout() { }
        public void RecomputeTableBlock(bool forceUpdate) { }
        public void SuppressRegenerateTable(bool bSuppress) => suppress = bSuppress;
        internal bool suppress;
        public bool BreakEnabled { get; set; }
        public bool IsTitleSuppressed { get; set; }
        public bool IsHeaderSuppressed { get; set; }
        public void CopyFrom(Table pSource, TableCopyOptions nOptions) { Touch(); rows = pSource.rows; cols = pSource.cols; cells = pSource.cells.Select(c => (TCell)Copier.Deep(c)).ToList(); rh = pSource.rh.ToList(); cw = pSource.cw.ToList(); cn = pSource.Cn.ToList(); }
        public void CopyFrom(Table pSource, TableCopyOptions nOptions, CellRange srcRange, CellRange targetRange)
        {
            Touch();
            for (int r = targetRange.r0; r <= targetRange.r1; r++) for (int c = targetRange.c0; c <= targetRange.c1; c++)
                {
                    int sr = srcRange.r0 + (r - targetRange.r0) % (srcRange.r1 - srcRange.r0 + 1), sc = srcRange.c0 + (c - targetRange.c0) % (srcRange.c1 - srcRange.c0 + 1);
                    var s = pSource.C(sr, sc); var d = C(r, c);
                    d.align = s.align; d.th = s.th; d.bg = s.bg; d.fg = s.fg; d.style = s.style;
                    if ((nOptions & TableCopyOptions.SkipValue) == 0 && (nOptions & TableCopyOptions.SkipContent) == 0) { d.text = s.text; d.value = s.value; d.block = s.block; }
                }
        }
        public FlowDirection FlowDirection { get; set; }
        public Vector3d Direction { get; set; } = Vector3d.XAxis;
        internal override IEnumerable<Point3d> ExtPts() { if (rows == 0) yield break; yield return pos; yield return pos + new Vector3d(Width, -Height, 0); }
        internal override IEnumerable<Seg> ISegs() { var p = ExtPts().ToList(); if (p.Count == 2) { var a = p[0]; var b = p[1]; var q = new[] { a, new Point3d(b.X, a.Y, a.Z), b, new Point3d(a.X, b.Y, a.Z) }; for (int i = 0; i < 4; i++) yield return new LS(q[i], q[(i + 1) % 4]); } }
        internal override void ExplodeTo(DBObjectCollection c)
        {
            foreach (var s in ISegs()) c.Add(new Line(s.P0, s.P1));
            double y = pos.Y;
            for (int r = 0; r < rows; r++)
            {
                double x = pos.X;
                for (int k = 0; k < cols; k++) { var t = C(r, k); if (t.text.Length > 0) c.Add(new MText { location = new Point3d(x, y, pos.Z), contents = t.text, textHeight = t.th == 0 ? th : t.th, width = cw[k] }); x += cw[k]; }
                y -= rh[r];
            }
        }
        internal override void Xf(Matrix3d m) { pos = pos.TransformBy(m); }
    }

    public partial class TableStyle
    {
        internal double th = 0.18, margin = 0.06; internal bool titleOff, headerOff; internal Color bg;
        public double TextHeight(RowType rowType) => th;
        public void SetTextHeight(double height, int rowTypes) => th = height;
        public bool IsTitleSuppressed { get => titleOff; set => titleOff = value; }
        public bool IsHeaderSuppressed { get => headerOff; set => headerOff = value; }
        public double HorizontalCellMargin { get => margin; set => margin = value; }
        /// <summary>
        /// Horizontal and vertical cell margins share one field, so setting either one changes
        /// both; AutoCAD keeps the two margins separate.
        /// </summary>
        public double VerticalCellMargin { get => margin; set => margin = value; }
        public Color BackgroundColor(RowType rowType) => bg;
        public void SetBackgroundColor(Color color, int rowTypes) => bg = color;
        public ObjectId TextStyle(RowType rowType) => db?.Textstyle ?? ObjectId.Null;
        /// <summary>
        /// The text style and the alignment passed to these two setters are dropped, unlike in
        /// AutoCAD, which stores them for the given row types. TextStyle always reports the
        /// database's current text style.
        /// </summary>
        public void SetTextStyle(ObjectId id, int rowTypes) { }
        public void SetAlignment(CellAlignment alignment, int rowTypes) { }
        public ObjectId PostTableStyleToDatabase(Database db, string styleName) => ((DBDictionary)db.TableStyleDictionaryId.obj).SetAt(styleName, this);
    }

    public partial class MlineStyle
    {
        internal List<MlineStyleElement> els = new List<MlineStyleElement> { new MlineStyleElement(0.5, Color.FromColorIndex(ColorMethod.ByLayer, 256), ObjectId.Null), new MlineStyleElement(-0.5, Color.FromColorIndex(ColorMethod.ByLayer, 256), ObjectId.Null) };
        public MlineStyleElementCollection Elements => new MlineStyleElementCollection(els);
        public double StartAngle { get; set; } = Math.PI / 2;
        public double EndAngle { get; set; } = Math.PI / 2;
        public bool StartSquareCap { get; set; }
        public bool EndSquareCap { get; set; }
        public bool StartRoundCap { get; set; }
        public bool EndRoundCap { get; set; }
        public bool StartInnerArcs { get; set; }
        public bool EndInnerArcs { get; set; }
        public bool Filled { get; set; }
        public Color FillColor { get; set; }
        public bool ShowMiters { get; set; }
    }
    [Serializable]
    public partial class MlineStyleElement
    {
        public MlineStyleElement(double offset, Color color, ObjectId linetype) { Offset = offset; Color = color; LinetypeId = linetype; }
        public double Offset { get; set; }
        public Color Color { get; set; }
        public ObjectId LinetypeId { get; set; }
    }
    public partial class MlineStyleElementCollection : IEnumerable
    {
        readonly List<MlineStyleElement> l; internal MlineStyleElementCollection(List<MlineStyleElement> l) { this.l = l; }
        public int Count => l.Count;
        public MlineStyleElement this[int index] => l[index];
        public int Add(MlineStyleElement element, bool checkIfReferenced) { l.Add(element); l.Sort((a, b) => b.Offset.CompareTo(a.Offset)); return l.IndexOf(element); }
        public void RemoveAt(int index) => l.RemoveAt(index);
        public void Clear() => l.Clear();
        public IEnumerator GetEnumerator() => l.GetEnumerator();
    }

    // Multiline: a vertex chain drawn as parallel lines at the style's offsets.
    [Serializable]
    public partial class Mline : Entity
    {
        internal List<Point3d> pts = new List<Point3d>(); internal ObjectId style; internal double scale = 1; internal MlineJustification just; internal bool closed;
        internal Vector3d normal = Vector3d.ZAxis;
        internal override void OnAdded(Database d) { if (style.IsNull) style = d.CmlstyleID; }
        public ObjectId Style { get => style; set { Touch(); style = value; } }
        public double Scale { get => scale; set { Touch(); scale = value; } }
        public MlineJustification Justification { get => just; set { Touch(); just = value; } }
        public Vector3d Normal { get => normal; set => normal = value; }
        public bool IsClosed { get => closed; set => closed = value; }
        public int NumberOfVertices => pts.Count;
        public void AppendSegment(Point3d newVertex) { Touch(); pts.Add(newVertex); }
        public void RemoveLastSegment(Point3d lastVertex) { Touch(); pts.RemoveAt(pts.Count - 1); }
        public Point3d VertexAt(int index) => pts[index];
        public void MoveVertexAt(int index, Point3d newPosition) { Touch(); pts[index] = newPosition; }
        public bool SupressStartCaps { get; set; }
        public bool SupressEndCaps { get; set; }
        IEnumerable<double> Offsets()
        {
            var s = style.obj as MlineStyle; var offs = s?.els.Select(e => e.Offset).ToList() ?? new List<double> { 0.5, -0.5 };
            double shift = just == MlineJustification.Top ? offs.Max() : just == MlineJustification.Bottom ? offs.Min() : 0;
            return offs.Select(o => (o - shift) * scale);
        }
        List<Seg> Center() { var l = new List<Seg>(); for (int i = 0; i + 1 < pts.Count; i++) l.Add(new LS(pts[i], pts[i + 1])); if (closed && pts.Count > 2) l.Add(new LS(pts[pts.Count - 1], pts[0])); return l; }
        internal override IEnumerable<Seg> ISegs() => Offsets().SelectMany(o => { var pl = Bulges.Offset(Center(), closed, -o, normal); return Enumerable.Range(0, Math.Max(0, pl.Count - 1)).Select(i => (Seg)new LS(pl[i].Item1, pl[i + 1].Item1)); });
        internal override void Xf(Matrix3d m) { pts = pts.Select(p => p.TransformBy(m)).ToList(); }
        internal override void ExplodeTo(DBObjectCollection c) { foreach (var s in ISegs()) c.Add(new Line(s.P0, s.P1)); }
    }

    public enum DimensionType { Rotated = 0, Aligned = 1 }
    [Serializable]
    public abstract partial class Dimension : Entity
    {
        internal Point3d textPos; internal string text = ""; internal ObjectId dimStyle; internal double measurement; internal bool textDefault = true;
        internal override void OnAdded(Database d) { if (dimStyle.IsNull) dimStyle = d.Dimstyle; }
        public Point3d TextPosition { get => textPos; set { Touch(); textPos = value; textDefault = false; } }
        public string DimensionText { get => text; set { Touch(); text = value ?? ""; } }
        public ObjectId DimensionStyle { get => dimStyle; set { Touch(); dimStyle = value; } }
        public string DimensionStyleName => (dimStyle.obj as DimStyleTableRecord)?.Name ?? "Standard";
        public double Measurement => Measure();
        internal abstract double Measure();
        public bool UsingDefaultTextPosition => textDefault;
        public double TextRotation { get; set; }
        public double Dimscale { get; set; } = 1;
        public double Dimtxt { get; set; } = 0.18;
        public double Dimasz { get; set; } = 0.18;
        public double Dimexo { get; set; } = 0.0625;
        public double Dimexe { get; set; } = 0.18;
        public double Dimgap { get; set; } = 0.09;
        public int Dimdec { get; set; } = 4;
        public int Dimtad { get; set; }
        public bool Dimtih { get; set; } = true;
        public bool Dimtoh { get; set; } = true;
        public bool Dimse1 { get; set; }
        public bool Dimse2 { get; set; }
        public bool Dimsd1 { get; set; }
        public bool Dimsd2 { get; set; }
        public int Dimtmove { get; set; }
        public double Dimcen { get; set; }
        public ObjectId Dimtxsty { get; set; }
        public Color Dimclrt { get; set; }
        public string Prefix { get; set; } = "";
        public string Suffix { get; set; } = "";
        public Vector3d Normal { get; set; } = Vector3d.ZAxis;
        public double Elevation { get; set; }
        public void RecomputeDimensionBlock(bool forceUpdate) { }
        /// <summary>
        /// Only the number is formatted to Dimdec decimals. The dimension text argument, Prefix and
        /// Suffix are ignored, unlike in AutoCAD, which formats the measurement by the dimension
        /// style and applies the text override.
        /// </summary>
        public string FormatMeasurement(double measurement, string dimensionText) => measurement.ToString("F" + Dimdec);
    }
    [Serializable]
    public partial class AlignedDimension : Dimension
    {
        internal Point3d x1, x2, line;
        public AlignedDimension() { }
        public AlignedDimension(Point3d xLine1Point, Point3d xLine2Point, Point3d dimLinePoint, string dimensionText, ObjectId dimensionStyle)
        { x1 = xLine1Point; x2 = xLine2Point; line = dimLinePoint; text = dimensionText ?? ""; dimStyle = dimensionStyle; textPos = x1 + (x2 - x1) / 2; }
        public Point3d XLine1Point { get => x1; set { Touch(); x1 = value; } }
        public Point3d XLine2Point { get => x2; set { Touch(); x2 = value; } }
        public Point3d DimLinePoint { get => line; set { Touch(); line = value; } }
        public double Oblique { get; set; }
        internal override double Measure() => new Point3d(x1.X, x1.Y, 0).DistanceTo(new Point3d(x2.X, x2.Y, 0));
        internal override IEnumerable<Point3d> ExtPts() { yield return x1; yield return x2; yield return line; }
        internal override IEnumerable<Seg> ISegs() { var d = (x2 - x1); var off = (line - x1) - d.GetNormal() * (line - x1).DotProduct(d.GetNormal()); yield return new LS(x1 + off, x2 + off); }
        internal override void Xf(Matrix3d m) { x1 = x1.TransformBy(m); x2 = x2.TransformBy(m); line = line.TransformBy(m); textPos = textPos.TransformBy(m); }
    }
    [Serializable]
    public partial class RotatedDimension : AlignedDimension
    {
        internal double rot;
        public RotatedDimension() { }
        public RotatedDimension(double rotation, Point3d line1Point, Point3d line2Point, Point3d dimensionLinePoint, string dimensionText, ObjectId dimensionStyle) : base(line1Point, line2Point, dimensionLinePoint, dimensionText, dimensionStyle) { rot = rotation; }
        public double Rotation { get => rot; set => rot = value; }
        internal override double Measure() => Math.Abs((x2 - x1).DotProduct(new Vector3d(Math.Cos(rot), Math.Sin(rot), 0)));
    }
    [Serializable]
    public partial class OrdinateDimension : Dimension
    {
        internal Point3d origin, defining, leader; internal bool usingX;
        public OrdinateDimension() { }
        public OrdinateDimension(bool useXAxis, Point3d definingPoint, Point3d leaderEndPoint, string dimText, ObjectId dimStyle) { usingX = useXAxis; defining = definingPoint; leader = leaderEndPoint; text = dimText ?? ""; this.dimStyle = dimStyle; }
        public bool UsingXAxis { get => usingX; set => usingX = value; }
        public bool UsingYAxis { get => !usingX; set => usingX = !value; }
        public Point3d Origin { get => origin; set => origin = value; }
        public Point3d DefiningPoint { get => defining; set => defining = value; }
        public Point3d LeaderEndPoint { get => leader; set => leader = value; }
        internal override double Measure() => usingX ? defining.X - origin.X : defining.Y - origin.Y;
        internal override IEnumerable<Point3d> ExtPts() { yield return defining; yield return leader; }
        internal override void Xf(Matrix3d m) { defining = defining.TransformBy(m); leader = leader.TransformBy(m); origin = origin.TransformBy(m); }
    }

    [Serializable]
    public partial class FeatureControlFrame : Entity
    {
        public string Text { get; set; } = "";
        public Point3d Location { get; set; }
        public ObjectId DimensionStyle { get; set; }
        internal override IEnumerable<Point3d> ExtPts() { yield return Location; }
        internal override void Xf(Matrix3d m) => Location = Location.TransformBy(m);
    }

    [Serializable]
    public partial class Trace : Solid { }

    [Serializable]
    public partial class PdfReference : Entity
    {
        public ObjectId DefinitionId { get; set; }
        public Point3d Position { get; set; }
        public double ScaleFactor { get; set; } = 1;
        public double Rotation { get; set; }
        internal override IEnumerable<Point3d> ExtPts() { yield return Position; }
        internal override void Xf(Matrix3d m) => Position = Position.TransformBy(m);
    }

    [Serializable]
    public partial class DrawOrderTable : DBObject
    {
        internal List<ObjectId> order = new List<ObjectId>();
        public ObjectIdCollection GetFullDrawOrder(byte honorSortentsMask) => new ObjectIdCollection(((BlockTableRecord)owner.obj).ToArray().OrderBy(i => order.IndexOf(i)));
        void Move(ObjectIdCollection ids, bool top) { Touch(); foreach (var i in ids) order.Remove(i); if (top) order.AddRange(ids); else order.InsertRange(0, ids); }
        public void MoveToTop(ObjectIdCollection entityIds) => Move(entityIds, true);
        public void MoveToBottom(ObjectIdCollection entityIds) => Move(entityIds, false);
        /// <summary>
        /// The target is ignored: MoveAbove sends the entities to the top and MoveBelow to the
        /// bottom, while AutoCAD places them directly above or below the target entity.
        /// </summary>
        public void MoveAbove(ObjectIdCollection entityIds, ObjectId target) => Move(entityIds, true);
        public void MoveBelow(ObjectIdCollection entityIds, ObjectId target) => Move(entityIds, false);
    }

    [Serializable]
    public partial class Field : DBObject
    {
        internal string code = "", value = "";
        public Field() { }
        public Field(string code) { this.code = code ?? ""; }
        public Field(string code, bool isText) { this.code = code ?? ""; }
        public string GetFieldCode() => code;
        /// <summary>
        /// A field never has child fields here, even when its code nests other fields, unlike
        /// AutoCAD.
        /// </summary>
        public Field[] GetChildren() => new Field[0];
        public void SetFieldCode(string code) => this.code = code ?? "";
        public string Value => value;
        public override string ToString() => value;
        // A text's field is TEXT in the ACAD_FIELD dictionary of the text's extension dictionary.
        internal static void Attach(DBObject text, Field f)
        {
            text.CreateExtensionDictionary();
            var ext = (DBDictionary)text.extDict.obj;
            if (!ext.Contains("ACAD_FIELD")) ext.SetAt("ACAD_FIELD", new DBDictionary());
            ((DBDictionary)ext.GetAt("ACAD_FIELD").obj).SetAt("TEXT", f);
            f.Evaluate();
        }
        // Evaluated: object property fields, %<\AcObjProp Object(%<\_ObjId N>%).Prop \f "FORMAT">% or, in a block's attribute,
        // Object(?BlockRefId,1) for the block reference; InsertionPoint is a point's position, other properties are read by name
        // (Area, Length). FORMAT: %ptN the coordinates (1 X, 2 Y, 4 Z, added up; comma-separated), %prN decimals (4 without),
        // %ct8[F] a factor. The rest of the code stays as text; a field that can't be evaluated shows ####.
        public void Evaluate()
        {
            var text = owner.obj?.owner.obj?.owner.obj;
            if (text?.db == null) return;
            value = System.Text.RegularExpressions.Regex.Replace(code, @"%<\\AcObjProp[\d.]*\s+Object\((?:%<\\_ObjId\s+(\d+)>%|\?BlockRefId,\d+)\)\.(\w+)(?:\s*\\f\s*""([^""]*)"")?>%",
                m => Show(m.Groups[1].Success ? (text.db.objs.TryGetValue(long.Parse(m.Groups[1].Value), out var o) ? o : null) : text.owner.obj, m.Groups[2].Value, m.Groups[3].Value));
            if (text is MText mt) mt.contents = value; else if (text is DBText t) t.text = value;
        }
        static string Show(DBObject o, string prop, string fmt)
        {
            object v = null; var ic = System.Globalization.CultureInfo.InvariantCulture;
            try
            {
                if (prop.Equals("InsertionPoint", StringComparison.OrdinalIgnoreCase))
                    v = o is MText mt ? mt.location : o is BlockReference br ? br.Position : o is DBText dt ? dt.Position : o is DBPoint dp ? dp.Position : (object)null;
                else v = o?.GetType().GetProperty(prop)?.GetValue(o);
            }
            catch (System.Reflection.TargetInvocationException) { }
            var pt = System.Text.RegularExpressions.Regex.Match(fmt, @"%pt(\d+)"); var pr = System.Text.RegularExpressions.Regex.Match(fmt, @"%pr(\d+)");
            var ct = System.Text.RegularExpressions.Regex.Match(fmt, @"%ct8\[([^\]]+)\]");
            var f = "F" + (pr.Success ? pr.Groups[1].Value : "4");
            if (v is Point3d p)
            {
                int which = pt.Success ? int.Parse(pt.Groups[1].Value) : 7;
                return string.Join(",", new[] { p.X, p.Y, p.Z }.Where((c, i) => (which & (1 << i)) != 0).Select(c => c.ToString(f, ic)));
            }
            if (v is double d) return (ct.Success ? d * double.Parse(ct.Groups[1].Value, ic) : d).ToString(f, ic);
            return v?.ToString() ?? "####";
        }
    }

    public partial class LayoutManager : RXObject
    {
        public static LayoutManager Current { get; } = new LayoutManager();
        Database Db => HostApplicationServices.WorkingDatabase;
        DBDictionary Dict => (DBDictionary)Db.LayoutDictionaryId.obj;
        public string CurrentLayout
        {
            get => (Db.CurrentSpaceId.obj as BlockTableRecord)?.LayoutId.obj is Layout l ? l.LayoutName : "Model";
            set { var l = (Layout)GetLayoutId(value).obj; Db.CurrentSpaceId = l.btr; Db.TileMode = value.Equals("Model", StringComparison.OrdinalIgnoreCase); }
        }
        public ObjectId GetLayoutId(string name) => Dict.Contains(name) ? Dict.GetAt(name) : throw Err.E(ErrorStatus.KeyNotFound);
        public bool LayoutExists(string name) => Dict.Contains(name);
        public int LayoutCount => Dict.Count;
        public ObjectId CreateLayout(string newName)
        {
            var bt = (BlockTable)Db.BlockTableId.obj; var b = new BlockTableRecord { Name = "*Paper_Space" + Dict.Count };
            bt.Add(b); var id = Dict.SetAt(newName, new Layout { LayoutName = newName, BlockTableRecordId = b.ObjectId, TabOrder = Dict.Count }); b.layout = id; return id;
        }
        public void DeleteLayout(string name) { var id = GetLayoutId(name); Dict.Remove(name); id.obj.erased = true; }
        public void RenameLayout(string oldName, string newName) { Dict.SetName(oldName, newName); ((Layout)GetLayoutId(newName).obj).LayoutName = newName; }
        /// <summary>
        /// The layout named copyName is not read; a new, empty layout is created instead, while
        /// AutoCAD copies that layout's settings and contents.
        /// </summary>
        public void CopyLayout(string copyName, string newName) => CreateLayout(newName);
        public ObjectId GetNonRectangularClipEntity(ObjectId viewportId) => ObjectId.Null;
        /// <summary>
        /// Handlers are discarded and never called, whereas AutoCAD raises this event after the
        /// current layout changes.
        /// </summary>
        public event EventHandler LayoutSwitched { add { } remove { } }
    }

    public partial class PlotSettingsValidator : RXObject
    {
        public static PlotSettingsValidator Current { get; } = new PlotSettingsValidator();
        /// <summary>
        /// The plot type, standard-scale flag, scale type, centering, rotation and window passed to
        /// these setters are not stored on the PlotSettings, unlike in AutoCAD.
        /// </summary>
        public void SetPlotType(PlotSettings plotSettings, PlotType plotType) { }
        public void SetPlotConfigurationName(PlotSettings plotSettings, string plotDeviceName, string mediaName) { plotSettings.PlotConfigurationName = plotDeviceName; plotSettings.CanonicalMediaName = mediaName ?? ""; }
        public void SetUseStandardScale(PlotSettings plotSettings, bool useStandard) { }
        public void SetStdScaleType(PlotSettings plotSettings, StdScaleType scaleType) { }
        public void SetPlotCentered(PlotSettings plotSettings, bool isCentered) { }
        public void SetPlotRotation(PlotSettings plotSettings, PlotRotation rotationType) { }
        public void SetPlotWindowArea(PlotSettings plotSettings, Extents2d window) { }
        public void SetCurrentStyleSheet(PlotSettings plotSettings, string styleSheetName) => plotSettings.CurrentStyleSheet = styleSheetName;
        public void RefreshLists(PlotSettings plotSettings) { }
        /// <summary>
        /// These lists are fixed rather than built from the installed plot devices, media and plot
        /// style tables that AutoCAD reports.
        /// </summary>
        public System.Collections.Specialized.StringCollection GetPlotDeviceList() => new System.Collections.Specialized.StringCollection { "None", "DWG To PDF.pc3" };
        public System.Collections.Specialized.StringCollection GetCanonicalMediaNameList(PlotSettings plotSettings) => new System.Collections.Specialized.StringCollection { "ISO_A4_(210.00_x_297.00_MM)" };
        public System.Collections.Specialized.StringCollection GetPlotStyleSheetList() => new System.Collections.Specialized.StringCollection { "acad.ctb" };
        public string GetLocaleMediaName(PlotSettings plotSettings, string canonicalName) => canonicalName;
    }
    public enum StdScaleType { ScaleToFit = 0, StdScale1To1 = 16 }
    public enum PlotRotation { Degrees000 = 0, Degrees090 = 1, Degrees180 = 2, Degrees270 = 3 }

    public static partial class SymbolUtilityServices
    {
        public const string LinetypeContinuousName = "Continuous";
        public const string LinetypeByLayerName = "ByLayer";
        public const string LinetypeByBlockName = "ByBlock";
        public const string LayerZeroName = "0";
        public const string BlockModelSpaceName = "*Model_Space";
        public const string BlockPaperSpaceName = "*Paper_Space";
        public const string TextStyleStandardName = "Standard";
        public static bool IsLinetypeContinuousName(string name) => string.Equals(name, "Continuous", StringComparison.OrdinalIgnoreCase);
        public static bool IsLayerZeroName(string name) => name == "0";
        public static bool IsBlockModelSpaceName(string name) => string.Equals(name, "*Model_Space", StringComparison.OrdinalIgnoreCase);
        public static bool IsBlockPaperSpaceName(string name) => name != null && name.StartsWith("*Paper_Space", StringComparison.OrdinalIgnoreCase);
        public static ObjectId GetBlockModelSpaceId(Database db) => ((BlockTable)db.BlockTableId.obj)[BlockTableRecord.ModelSpace];
        public static ObjectId GetBlockPaperSpaceId(Database db) => ((BlockTable)db.BlockTableId.obj)[BlockTableRecord.PaperSpace];
        public static ObjectId GetLinetypeContinuousId(Database db) => db.ContinuousLinetype;
        public static ObjectId GetLinetypeByLayerId(Database db) => db.ByLayerLinetype;
        public static ObjectId GetLayerZeroId(Database db) => db.LayerZero;
        public static ObjectId GetTextStyleStandardId(Database db) => ((TextStyleTable)db.TextStyleTableId.obj)["Standard"];
        // Names may not hold <>/\":;?*|,=` nor start or end with a space.
        public static void ValidateSymbolName(string name, bool allowVerticalBar)
        {
            if (string.IsNullOrEmpty(name) || name.IndexOfAny((allowVerticalBar ? "<>/\\\":;?*,=`" : "<>/\\\":;?*|,=`").ToCharArray()) >= 0 || name.Trim() != name) throw Err.E(ErrorStatus.InvalidSymbolTableName);
        }
        public static string RepairSymbolName(string name, bool allowVerticalBar)
        {
            var bad = allowVerticalBar ? "<>/\\\":;?*,=`" : "<>/\\\":;?*|,=`";
            return new string((name ?? "").Trim().Select(ch => bad.IndexOf(ch) >= 0 ? '_' : ch).ToArray());
        }
        public static bool IsCompatibilityMode(Database db) => false;
    }
}
