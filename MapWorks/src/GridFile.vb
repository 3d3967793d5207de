Imports System.IO
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' Holds a regular elevation grid with its georeferencing, reads it from many raster formats,
''' writes it back out, and turns it into point or triangle lists. Import picks a reader by file
''' extension. Each reader fills the counts, cell sizes, plan bounds and the (row, col) elevation
''' array; a shared tail then fills in any elevation range still unset and restores the thread
''' culture. Row 0 lies at the lowest northing and column 0 at the lowest easting, so node (r, c)
''' sits at (_MinEas + c * _CelWid, _MinNor + r * _CelHgt); readers of top-down layouts flip rows to
''' fit this. Callers set RowCount and ColumnCount before ResetElevData, and Points and WritePoints
''' return nothing until an import has set IsValid.
''' </summary>
Public Class GridFile
#Region "File Properties"
   ''' <summary>
   ''' Creator, description and project code are free text carried into and out of the .MSG header.
   ''' The TIF reader fills creator and description from tags, and several readers set the project
   ''' code from projection data.
   ''' </summary>
   Private _CreNam As String = ""
   Private _DesStr As String = ""
   Private _PrjCod As String = ""
   ''' <summary>
   ''' Defaults to the moment the object is built. Only the .MSG reader replaces it, and Export
   ''' writes it into the .MSG header.
   ''' </summary>
   Private _DatTim As Date = Now
   ''' <summary>
   ''' When True, Import echoes a start message and the elapsed read time to the editor. Error
   ''' messages from the readers are echoed regardless of this flag.
   ''' </summary>
   Private _EchRes As Boolean = True
   ''' <summary>
   ''' Spacing between adjacent nodes in easting (width) and northing (height). Every coordinate the
   ''' class produces is _MinEas + col * _CelWid or _MinNor + row * _CelHgt, so a spacing of zero
   ''' collapses all nodes onto the minimum corner.
   ''' </summary>
   Private _CelWid As Double = 0
   Private _CelHgt As Double = 0
   ''' <summary>
   ''' Node counts, not cell counts: _ElvDat upper bounds are _NumRow - 1 and _NumCol - 1. Changing
   ''' these does not resize the array, so ResetElevData or an import must follow before the array
   ''' is read with the new counts.
   ''' </summary>
   Private _NumCol As Integer = 0
   Private _NumRow As Integer = 0
   ''' <summary>
   ''' Set only by the TIF reader from the bits per sample (Data16, Float32 or Float64); it stays
   ''' empty for every other format.
   ''' </summary>
   Private _FilTyp As String = ""
   ''' <summary>
   ''' Elevation that marks a node with no data. Points, WritePoints and GetLinkData drop nodes
   ''' equal to it. Readers replace it with the value their format declares, or with a fixed -9999
   ''' or -32768 where they set it themselves.
   ''' </summary>
   Private _NulVal As Double = -9999
   ''' <summary>
   ''' Insertion units, exposed through Units; no reader in this class sets it.
   ''' </summary>
   Private _InsUni As Integer = 0
   Private _RotAng As Double = 0
   ''' <summary>
   ''' Elevations indexed (row, col), with row 0 at _MinNor, rows increasing northward, and column 0
   ''' at _MinEas. It stays Nothing until an import reads data or ResetElevData allocates it, so a
   ''' header-only import leaves whatever array was there before.
   ''' </summary>
   Private _ElvDat(,) As Double = Nothing
   ''' <summary>
   ''' Set to True by the Import branches that reach the end of their read. Nothing in this class
   ''' sets it back to False, so it stays True across later imports into the same object.
   ''' </summary>
   Private _ValSur As Boolean = False
   ''' <summary>
   ''' _HorUni and _VerUni hold unit codes. Only _VerUni is exposed (through ElevUnits), and no
   ''' reader here sets either of them.
   ''' </summary>
   Private _HorUni As Integer = 0
   Private _VerUni As Integer = 0
   ''' <summary>
   ''' Bounds start at the opposite extreme so the first Math.Min or Math.Max in UpdateExtents takes
   ''' the incoming value. The sentinels also let Extents and the end of Import tell a bound that
   ''' was never set. Most importers add half a cell to the plan bounds; for corner-based formats
   ''' this makes them the centres of the first and last nodes.
   ''' </summary>
   Private _MinEas As Double = Double.MaxValue
   Private _MinNor As Double = Double.MaxValue
   Private _MinElv As Double = Double.MaxValue
   Private _MaxEas As Double = Double.MinValue
   Private _MaxNor As Double = Double.MinValue
   Private _MaxElv As Double = Double.MinValue

   Public Property CellHeight() As Double
      Get
         Return _CelHgt
      End Get

      Set(ByVal value As Double)
         _CelHgt = value
      End Set
   End Property

   Public Property CellWidth() As Double
      Get
         Return _CelWid
      End Get

      Set(ByVal value As Double)
         _CelWid = value
      End Set
   End Property

   Public Property ColumnCount() As Integer
      Get
         Return _NumCol
      End Get

      Set(ByVal value As Integer)
         _NumCol = value
      End Set
   End Property

   Public Property Creator() As String
      Get
         Return _CreNam
      End Get

      Set(ByVal value As String)
         _CreNam = value
      End Set
   End Property

   Public Property DateTime() As Date
      Get
         Return _DatTim
      End Get

      Set(ByVal value As Date)
         _DatTim = value
      End Set
   End Property

   Public Property Description() As String
      Get
         Return _DesStr
      End Get

      Set(ByVal value As String)
         _DesStr = value
      End Set
   End Property

   Public Property EchoOutput() As Boolean
      Get
         Return _EchRes
      End Get

      Set(ByVal value As Boolean)
         _EchRes = value
      End Set
   End Property

   ''' <summary>
   ''' Hands out the live array, not a copy, so edits through it change this grid. Assigning an
   ''' array does not update RowCount or ColumnCount, which the other members use as loop limits.
   ''' </summary>
   Public Property Elevations() As Double(,)
      Get
         Return _ElvDat
      End Get

      Set(ByVal value As Double(,))
         _ElvDat = value
      End Set
   End Property

   Public Property ElevUnits() As Integer
      Get
         Return _VerUni
      End Get

      Set(ByVal value As Integer)
         _VerUni = value
      End Set
   End Property

   Public ReadOnly Property Extents() As Extents3d
      Get
         ' Built straight from the six bound fields, so it reports whatever the last import or
         ' MinPoint/MaxPoint assignment left there, including the half-cell shift.
         Dim MinPnt As New Point3d(_MinEas, _MinNor, _MinElv)
         Dim MaxPnt As New Point3d(_MaxEas, _MaxNor, _MaxElv)
         ' Math.Abs lets one comparison catch both sentinels, since Double.MinValue is the
         ' negation of Double.MaxValue. Only when all four plan bounds are still unset is a
         ' default Extents3d returned; if any one was set, the sentinels of the others go into the
         ' result as they are.
         If Math.Abs(MinPnt.X).Equals(Double.MaxValue) Then
            If Math.Abs(MinPnt.Y).Equals(Double.MaxValue) Then
               If Math.Abs(MaxPnt.X).Equals(Double.MaxValue) Then
                  If Math.Abs(MaxPnt.Y).Equals(Double.MaxValue) Then
                     ' In VB, assigning to the property name sets the return value, and Exit
                     ' Property then returns it.
                     Extents = New Extents3d
                     Exit Property
                  End If
               End If
            End If
         End If
         Return New Extents3d(MinPnt, MaxPnt)
      End Get
   End Property

   Public ReadOnly Property FileType() As String
      Get
         Return _FilTyp
      End Get
   End Property

   ''' <summary>
   ''' Appends every non-null node to PntLst, and for each grid cell appends triangles whose
   ''' Id1..Id3 are indices into PntLst. Indices are absolute list positions, so points already in
   ''' PntLst before the call keep their indices. Both lists must be non-null. IsValid is not
   ''' checked, so _ElvDat must already hold _NumRow by _NumCol values.
   ''' </summary>
   Public Sub GetLinkData(ByRef PntLst As List(Of Point3d), ByRef TriLst As List(Of TinSupport.TinTriangle))
      ' Maps each node to its index in PntLst, or to -1 where the node is null. The triangle pass
      ' can then test presence without looking at elevations again.
      Dim PntIdx(_NumRow - 1, _NumCol - 1) As Integer
      For row As Long = 0 To _NumRow - 1
         ' Node coordinates follow the same row and column rule as Points, WritePoints and
         ' GridNodePnt, so the triangle vertices coincide with those points.
         Dim NodNor As Double = _MinNor + (row * _CelHgt)
         For col As Long = 0 To _NumCol - 1
            Dim NodEas As Double = _MinEas + (col * _CelWid)
            Dim NodElv As Double = _ElvDat(row, col)
            If NodElv <> _NulVal Then
               PntLst.Add(New Point3d(NodEas, NodNor, NodElv))
               ' The index is taken after Add, so it is the position of the point just appended;
               ' for example, 12 if PntLst held 12 points beforehand.
               PntIdx(row, col) = PntLst.Count - 1
            Else
               PntIdx(row, col) = -1
            End If
         Next col
      Next row

      ' Progress starts with _NumRow steps and is bumped once per cell row, of which there are
      ' _NumRow - 1.
      SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Building Tin: ", _NumRow)
      For row As UInt32 = 0 To _NumRow - 2
         For col As UInt32 = 0 To _NumCol - 2
            ' Corners of the cell whose first node is (row, col): 0 is that node, 1 is one row
            ' north, 2 is diagonally north-east, and 3 is one column east.
            Dim Pt0Idx As Integer = PntIdx(row + 0, col + 0)
            Dim Pt1Idx As Integer = PntIdx(row + 1, col + 0)
            Dim Pt2Idx As Integer = PntIdx(row + 1, col + 1)
            Dim Pt3Idx As Integer = PntIdx(row + 0, col + 1)
            ' An index of -1 from the map marks a null node; any index of 0 or more is present.
            Dim Pt0NotNull As Boolean = If(Pt0Idx > -1, True, False)
            Dim Pt1NotNull As Boolean = If(Pt1Idx > -1, True, False)
            Dim Pt2NotNull As Boolean = If(Pt2Idx > -1, True, False)
            Dim Pt3NotNull As Boolean = If(Pt3Idx > -1, True, False)

            Dim BotLeft As Boolean = False
            Dim BotRight As Boolean = False
            Dim TopLeft As Boolean = False
            Dim TopRight As Boolean = False
            ' A full cell is split along the 0-2 diagonal into (0,1,2) and (0,2,3). With exactly
            ' one corner missing, exactly one of the four tests below is true: missing 3 gives
            ' (0,1,2), missing 1 gives (0,2,3), missing 2 gives (0,1,3), and missing 0 gives
            ' (1,2,3). Two or more missing corners give no triangle.
            If Pt0NotNull And Pt1NotNull And Pt2NotNull And Pt3NotNull Then
               BotLeft = True
               BotRight = True
            Else
               If Pt0NotNull And Pt1NotNull And Pt2NotNull Then BotLeft = True
               If Pt0NotNull And Pt2NotNull And Pt3NotNull Then BotRight = True
               If Pt0NotNull And Pt1NotNull And Pt3NotNull Then TopLeft = True
               If Pt1NotNull And Pt2NotNull And Pt3NotNull Then TopRight = True
            End If

            If BotLeft Then
               Dim Tng As New TinSupport.TinTriangle
               Tng.Id1 = Pt0Idx
               Tng.Id2 = Pt1Idx
               Tng.Id3 = Pt2Idx
               TriLst.Add(Tng)
            End If
            If BotRight Then
               Dim Tng As New TinSupport.TinTriangle
               Tng.Id1 = Pt0Idx
               Tng.Id2 = Pt2Idx
               Tng.Id3 = Pt3Idx
               TriLst.Add(Tng)
            End If
            If TopLeft Then
               Dim Tng As New TinSupport.TinTriangle
               Tng.Id1 = Pt0Idx
               Tng.Id2 = Pt1Idx
               Tng.Id3 = Pt3Idx
               TriLst.Add(Tng)
            End If
            If TopRight Then
               Dim Tng As New TinSupport.TinTriangle
               Tng.Id1 = Pt1Idx
               Tng.Id2 = Pt2Idx
               Tng.Id3 = Pt3Idx
               TriLst.Add(Tng)
            End If
         Next col
         ' Bumped once per processed cell row, after all its columns.
         SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
      Next row
      SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
   End Sub

   ''' <summary>
   ''' Reports _ValSur. Points and WritePoints produce nothing while it is False.
   ''' </summary>
   Public ReadOnly Property IsValid() As Boolean
      Get
         Return _ValSur
      End Get
   End Property

   ''' <summary>
   ''' Reads and writes the lower node bound directly. Setting it does not change the cell sizes or
   ''' touch the array.
   ''' </summary>
   Public Property MinPoint() As Point3d
      Get
         Return New Point3d(_MinEas, _MinNor, _MinElv)
      End Get

      Set(ByVal value As Point3d)
         _MinEas = value.X
         _MinNor = value.Y
         _MinElv = value.Z
      End Set
   End Property

   Public Property MaxPoint() As Point3d
      Get
         Return New Point3d(_MaxEas, _MaxNor, _MaxElv)
      End Get

      Set(ByVal value As Point3d)
         _MaxEas = value.X
         _MaxNor = value.Y
         _MaxElv = value.Z
      End Set
   End Property
#End Region

#Region "File Methods"
   '********************************************************************
   Public Sub New()
      ' Every other field keeps its declared default, so the bounds start at the sentinels and
      ' _ElvDat starts as Nothing.
      _InsUni = 0
   End Sub

   Public Property NullValue() As Double
      Get
         Return _NulVal
      End Get

      Set(ByVal value As Double)
         _NulVal = value
      End Set
   End Property

   ''' <summary>
   ''' Returns the nodes inside LimExt in plan, with both bounds inclusive and null nodes dropped;
   ''' the Z range of LimExt is ignored. Example: with _MinNor 100, _CelHgt 10 and a LimExt Y range
   ''' of 115 to 140, only rows 2, 3 and 4 (northings 120, 130 and 140) are kept.
   ''' </summary>
   Public ReadOnly Property Points(ByVal LimExt As Extents3d) As List(Of Point3d)
      Get
         ' An invalid grid yields a new empty list rather than Nothing.
         If _ValSur Then
            Dim PntLst As New List(Of Point3d)
            For row As UInt32 = 0 To _NumRow - 1
               Dim NodNor As Double = _MinNor + (row * _CelHgt)
               ' Whole rows outside the northing range are skipped before any column is visited.
               If NodNor < LimExt.MinPoint.Y Then Continue For
               If NodNor > LimExt.MaxPoint.Y Then Continue For
               For col As UInt32 = 0 To _NumCol - 1
                  Dim NodEas As Double = _MinEas + (col * _CelWid)
                  If NodEas < LimExt.MinPoint.X Then Continue For
                  If NodEas > LimExt.MaxPoint.X Then Continue For
                  Dim NodElv As Double = _ElvDat(row, col)
                  If NodElv = _NulVal Then Continue For
                  PntLst.Add(New Point3d(NodEas, NodNor, NodElv))
               Next col
            Next row
            Return PntLst
         Else
            Return New List(Of Point3d)
         End If
      End Get
   End Property

   ''' <summary>
   ''' Samples every StpVal-th row and column starting at node (0, 0), dropping null nodes. With 5
   ''' rows, 5 columns and StpVal 2, rows 0, 2, 4 and columns 0, 2, 4 are visited, so up to 9 points
   ''' come back. The default of 1 returns every non-null node in row order from the lowest
   ''' northing.
   ''' </summary>
   Public ReadOnly Property Points(Optional ByVal StpVal As Integer = 1) As List(Of Point3d)
      Get
         If _ValSur Then
            Dim PntLst As New List(Of Point3d)
            ' The last row or column visited is the largest multiple of the step that does not
            ' exceed the last index. For example, with 10 rows and a step of 4, rows 0, 4 and 8
            ' are visited.
            Dim rowMax As UInt32 = _NumRow - 1
            Dim rowStp As UInt32 = StpVal
            Dim row As UInt32 = 0
            While row <= rowMax
               Dim NodNor As Double = _MinNor + (row * _CelHgt)
               Dim colMax As UInt32 = _NumCol - 1
               Dim colStp As UInt32 = StpVal
               Dim col As UInt32 = 0
               While col <= colMax
                  Dim NodElv As Double = _ElvDat(row, col)
                  If NodElv <> _NulVal Then
                     Dim NodEas As Double = _MinEas + (col * _CelWid)
                     PntLst.Add(New Point3d(NodEas, NodNor, NodElv))
                  End If
                  col += colStp
               End While
               row += rowStp
            End While
            Return PntLst
         Else
            Return New List(Of Point3d)
         End If
      End Get
   End Property

   Public Property ProjectCode() As String
      Get
         Return _PrjCod
      End Get

      Set(ByVal value As String)
         _PrjCod = value
      End Set
   End Property

   ''' <summary>
   ''' Reallocates the array from the current RowCount and ColumnCount, discarding any previous
   ''' data, and fills every node with SetVal. The ADF reader calls it with _NulVal so that nodes no
   ''' tile covers stay null.
   ''' </summary>
   Public Sub ResetElevData(ByVal SetVal As Double)
      ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
      For lp1 As Integer = 0 To _NumRow - 1
         For lp2 As Integer = 0 To _NumCol - 1
            _ElvDat(lp1, lp2) = SetVal
         Next lp2
      Next lp1
   End Sub

   Public Property Rotation() As Double
      Get
         Return _RotAng
      End Get

      Set(ByVal value As Double)
         _RotAng = value
      End Set
   End Property

   Public Property RowCount() As Integer
      Get
         Return _NumRow
      End Get

      Set(ByVal value As Integer)
         _NumRow = value
      End Set
   End Property

   ''' <summary>
   ''' Sets only the elevation bounds. Import's closing scan recomputes them from the data only
   ''' while either one still holds its starting sentinel.
   ''' </summary>
   Public Sub SetElevRange(ByVal MinElv As Double, ByVal MaxElv As Double)
      _MinElv = MinElv
      _MaxElv = MaxElv
   End Sub

   Public Property Units() As Integer
      Get
         Return _InsUni
      End Get

      Set(ByVal value As Integer)
         _InsUni = value
      End Set
   End Property

   ''' <summary>
   ''' Writes each non-null node as three doubles (easting, northing, elevation) through
   ''' GenBinary.WriteDouble. Nodes go row by row from the lowest northing, west to east within a
   ''' row, with no count or header before them. FileMode.Create replaces any existing file, and
   ''' nothing is created when the grid is not valid.
   ''' </summary>
   Public Sub WritePoints(ByVal FilNam As String)
      If _ValSur Then
         Using BinWtr As New BinaryWriter(File.Open(FilNam, FileMode.Create))
            For row As UInt32 = 0 To _NumRow - 1
               Dim NodNor As Double = _MinNor + (row * _CelHgt)
               For col As UInt32 = 0 To _NumCol - 1
                  Dim NodElv As Double = _ElvDat(row, col)
                  If NodElv <> _NulVal Then
                     Dim NodEas As Double = _MinEas + (col * _CelWid)
                     GenBinary.WriteDouble(BinWtr, NodEas, 1)
                     GenBinary.WriteDouble(BinWtr, NodNor, 1)
                     GenBinary.WriteDouble(BinWtr, NodElv, 1)
                  End If
               Next col
            Next row
            BinWtr.Close()
         End Using
      End If
   End Sub

   ''' <summary>
   ''' Writes the grid to FilNam in the format its extension names: ESRI ASCII Grid (*.asc), or
   ''' MapWorks Surface Grid (*.msg: the header record, then the elevations). FilOpt is not used.
   ''' False when the extension names no format written here.
   ''' </summary>
   Public Function Export(ByVal FilNam As String, Optional ByVal FilOpt As Integer = 0) As Boolean
      ' The invariant culture keeps '.' as the decimal separator in the header and values whatever
      ' the thread culture is. This matches Import, which reads these files under en-US after
      ' turning commas into points.
      Dim InvCul As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
      ' The format follows the extension alone, compared case-insensitively; the target file is
      ' not inspected.
      Select Case Path.GetExtension(FilNam).ToUpper
         Case ".ASC"
            Using StrWrt As New StreamWriter(FilNam, False)
               StrWrt.WriteLine("ncols " & _NumCol.ToString)
               StrWrt.WriteLine("nrows " & _NumRow.ToString)
               ' Node coordinates become the lower-left cell corner by moving back half a cell,
               ' the inverse of the half-cell shift Import applies, so a round trip keeps node
               ' positions. Example: _MinEas 1005 with _CelWid 10 writes an xllcorner of 1000.
               StrWrt.WriteLine("xllcorner " & (_MinEas - _CelWid * 0.5).ToString(InvCul))
               StrWrt.WriteLine("yllcorner " & (_MinNor - _CelHgt * 0.5).ToString(InvCul))
               ' Only _CelWid is written, so on reading back both spacings take this width.
               StrWrt.WriteLine("cellsize " & _CelWid.ToString(InvCul))
               StrWrt.WriteLine("nodata_value " & _NulVal.ToString(InvCul))
               ' Rows are written from the highest northing down, the order the ASCII reader in
               ' Import expects when it fills rows from _NumRow - 1 to 0. Null nodes are written
               ' as the _NulVal number itself.
               For RowInd As Integer = _NumRow - 1 To 0 Step -1
                  Dim RowVal As New List(Of String)
                  For ColInd As Integer = 0 To _NumCol - 1
                     RowVal.Add(_ElvDat(RowInd, ColInd).ToString(InvCul))
                  Next
                  StrWrt.WriteLine(String.Join(" ", RowVal))
               Next
            End Using
         Case ".MSG"
            ' The header record carries every georeferencing field the .MSG branch of Import reads
            ' back, plus the fixed header text that branch checks before loading elevations.
            ' Description and creator are padded to 80 and 30 characters, and the project code
            ' goes through GenStrings.ToInteger.
            Dim GrdHdr As New GridSupport.GridHeader With {
               .HdrStr = "MapWorks Surface Grid", .HdrVer = 1, .DesStr = _DesStr.PadRight(80), .PrjCod = GenStrings.ToInteger(_PrjCod),
               .CreNam = _CreNam.PadRight(30), .DatTim = _DatTim, .EasMin = _MinEas, .NorMin = _MinNor, .ElvMin = _MinElv,
               .EasMax = _MaxEas, .NorMax = _MaxNor, .ElvMax = _MaxElv, .NumRow = _NumRow, .NumCol = _NumCol,
               .CelWid = _CelWid, .CelHgt = _CelHgt, .Rotate = _RotAng, .NulVal = _NulVal}
            ' FileOpen in Binary mode opens an existing file without truncating it. Removing the
            ' old file first keeps its bytes from trailing a smaller grid.
            If File.Exists(FilNam) Then File.Delete(FilNam)
            ' FreeFile supplies an unused VB file number, which is released again by FileClose.
            Dim FilNum As Integer = FreeFile()
            FileOpen(FilNum, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
            FilePut(FilNum, GrdHdr)
            ' With ArrayIsDynamic set to False, only the values are stored and no array bounds.
            ' The reader must therefore ReDim _ElvDat from the header counts before its matching
            ' FileGet.
            FilePut(FilNum, _ElvDat, -1, False, False)
            FileClose(FilNum)
         Case Else
            Return False
      End Select
      ' Reached for both written formats; only the Case Else branch returns False.
      Return True
   End Function

   ''' <summary>
   ''' Reads FilNam into this grid, choosing the reader by extension; any extension not listed goes
   ''' to the external converter in Case Else. With HdrOnl True, most readers stop after the counts,
   ''' spacing and bounds and leave _ElvDat untouched. Fields a format does not provide keep their
   ''' earlier values.
   ''' </summary>
   Public Sub Import(ByVal FilNam As String, Optional ByVal HdrOnl As Boolean = False)
      Dim OpnTim As Date = Now
      If _EchRes Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading GRID File ... ", False)

      ' The thread culture is switched to en-US for the whole read, so implicit string-to-number
      ' conversions such as _NumCol = ValLin(1) parse '.' decimals. The original culture is put
      ' back only at the very end.
      Dim CurCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
      Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")

      Select Case Path.GetExtension(FilNam).ToUpper
         Case ".ADF" '*** ESRI Binary Grid
            Dim ErrMsg As String = ""
            ' The four companion files are looked up in the folder of FilNam. ErrMsg keeps the
            ' message of the last check that failed, so only one missing file is reported.
            Dim CelLyrPth As String = Path.GetDirectoryName(FilNam) & "\"
            Dim FilPthBnd As String = CelLyrPth & "dblbnd.adf"
            Dim FilPthHdr As String = CelLyrPth & "hdr.adf"
            Dim FilPthTil As String = CelLyrPth & "w001001x.adf"
            Dim FilPthSta As String = CelLyrPth & "sta.adf"
            If Not File.Exists(FilPthBnd) Then ErrMsg = "Boundary File Not Found!"
            If Not File.Exists(FilPthHdr) Then ErrMsg = "Header Data File Not Found!"
            If Not File.Exists(FilPthTil) Then ErrMsg = "Tile Index File Not Found!"
            If Not File.Exists(FilPthSta) Then ErrMsg = "Statistics File Not Found!"

            If DotNetSupp.GenStrings.IsInvalid(ErrMsg) Then
               Dim TypCod As Integer
               Dim TilNumLim As Integer
               Dim TilRowLim As Integer

               ' The projection comes from Project.FindProjection on the grid file itself, before
               ' any of the binary headers are opened.
               _PrjCod = Project.FindProjection(FilNam)

               '*** Read Header Data
               Using BinRdr As New BinaryReader(File.Open(FilPthHdr, FileMode.Open, FileAccess.Read))
                  ' Header fields are read at fixed offsets by skipping the bytes between them:
                  ' the cell type, the two cell sizes, and the columns and rows per tile as the
                  ' tile loop below uses them.
                  Dim HdrSig As String = New String(BinRdr.ReadChars(8))
                  BinRdr.BaseStream.Seek(8, SeekOrigin.Current)
                  TypCod = GenBinary.ReadInt32(BinRdr, True)
                  BinRdr.BaseStream.Seek(236, SeekOrigin.Current)
                  _CelWid = GenBinary.ReadDouble(BinRdr, True)
                  _CelHgt = GenBinary.ReadDouble(BinRdr, True)
                  BinRdr.BaseStream.Seek(16, SeekOrigin.Current)
                  Dim DesTyp As Integer = GenBinary.ReadInt32(BinRdr, True)
                  Dim Signed As Integer = GenBinary.ReadInt32(BinRdr, True)
                  TilNumLim = GenBinary.ReadInt32(BinRdr, True)
                  BinRdr.BaseStream.Seek(4, SeekOrigin.Current)
                  TilRowLim = GenBinary.ReadInt32(BinRdr, True)
                  BinRdr.Close()
               End Using

               '*** Read Boundary Data
               Using BinRdr As New BinaryReader(File.Open(FilPthBnd, FileMode.Open, FileAccess.Read))
                  ' These are the four plan bounds of the raster. The counts come from dividing
                  ' the extent by the cell size, and the Integer assignment rounds the quotient;
                  ' for example, an extent of 3000 at 30 per cell gives 100 columns.
                  _MinEas = GenBinary.ReadDouble(BinRdr, True)
                  _MinNor = GenBinary.ReadDouble(BinRdr, True)
                  _MaxEas = GenBinary.ReadDouble(BinRdr, True)
                  _MaxNor = GenBinary.ReadDouble(BinRdr, True)
                  BinRdr.Close()
               End Using
               _NumCol = (_MaxEas - _MinEas) / _CelWid
               _NumRow = (_MaxNor - _MinNor) / _CelHgt

               '*** Read Statistics Data
               Using BinRdr As New BinaryReader(File.Open(FilPthSta, FileMode.Open, FileAccess.Read))
                  ' Only the first two doubles are used, as the valid elevation range. Values
                  ' outside it are set to null after the tiles are read.
                  _MinElv = GenBinary.ReadDouble(BinRdr, True)
                  _MaxElv = GenBinary.ReadDouble(BinRdr, True)
                  BinRdr.Close()
               End Using

               ' Half a cell is added to every plan bound, which turns the lower and left edges
               ' into the centre of the first node; most readers below repeat this shift.
               _MinNor += (_CelHgt * 0.5)
               _MaxNor += (_CelHgt * 0.5)
               _MinEas += (_CelWid * 0.5)
               _MaxEas += (_CelWid * 0.5)

               ' Exit Select skips the raster but still runs the shared tail of Import, which sets
               ' unset elevation bounds to 0 and restores the culture.
               If HdrOnl Then Exit Select

               ' Only cell type 2 is decoded. Any other value echoes the unsupported-format
               ' message and leaves the grid data unchanged.
               If TypCod = 2 Then
                  ResetElevData(_NulVal)

                  '*** Read the tile index data from the (w001001x.adf) Tile Index file.
                  Dim TilIdx As New Dictionary(Of Integer, Integer)
                  ' After a fixed header, the index file is read as pairs of 32-bit values until
                  ' the stream ends. Both values of a pair are doubled, and only pairs with a
                  ' positive second value are kept, keyed by the first. A repeated key would make
                  ' Dictionary.Add throw.
                  Using BinRdr As New BinaryReader(File.Open(FilPthTil, FileMode.Open, FileAccess.Read))
                     Dim Sig As String = New String(BinRdr.ReadChars(8))
                     BinRdr.BaseStream.Seek(16, SeekOrigin.Current)
                     Dim TilCnt As Integer = GenBinary.ReadInt32(BinRdr, True)
                     BinRdr.BaseStream.Seek(72, SeekOrigin.Current)
                     While BinRdr.BaseStream.Position < BinRdr.BaseStream.Length
                        Dim UL As Integer = GenBinary.ReadInt32(BinRdr, True)
                        Dim RI As Integer = GenBinary.ReadInt32(BinRdr, True)
                        If RI > 0 Then TilIdx.Add(UL * 2, RI * 2)
                     End While
                     BinRdr.Close()
                  End Using

                  '*** Place the UL value from the Tile Index file into an array.
                  Dim TilUnq As New List(Of Integer)
                  ' TilUnq lists the kept keys in the dictionary's enumeration order. TilElm walks
                  ' it one entry per tile, so the k-th kept entry is taken as the k-th tile in
                  ' row-major tile order.
                  For Each TilCol As KeyValuePair(Of Integer, Integer) In TilIdx
                     TilUnq.Add(TilCol.Key)
                  Next TilCol

                  '*** Read (w001001.adf) Raster data compressed file to the _ElvDat array
                  Using BinRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                     '*** Read ADF header data
                     BinRdr.BaseStream.Seek(0, SeekOrigin.Begin)
                     Dim sig As String = New String(BinRdr.ReadChars(8))
                     BinRdr.BaseStream.Seek(16, SeekOrigin.Current)
                     Dim VDepth As Integer = GenBinary.ReadInt32(BinRdr, True)
                     BinRdr.BaseStream.Seek(72, SeekOrigin.Current)


                     Dim TilElm As Integer = 0
                     ' Tiles across the grid: one when the column count equals the tile width,
                     ' otherwise _NumCol \ TilNumLim + 1. Example: 1000 columns in tiles 256 wide
                     ' give 3 + 1 = 4 tiles per tile row, and TilRwCnt then divides the number of
                     ' kept tiles by that.
                     Dim TilCnt As Integer = IIf(_NumCol = TilNumLim, 1, (_NumCol \ TilNumLim) + 1)
                     Dim TilRwCnt As Integer = TilIdx.Count \ TilCnt

                     ' Progress advances once per tile row.
                     SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Extracting: ", TilRwCnt)
                     For TilRow As Integer = 0 To TilRwCnt - 1
                        Dim TilRwBas As Integer = TilRow * TilRowLim
                        For TilCol As Integer = 0 To TilCnt - 1
                           Dim TilColBas As Integer = TilCol * TilNumLim
                           ' Seeks two bytes past the recorded offset before reading the tile's
                           ' values.
                           Dim SeekPos As Long = TilUnq.Item(TilElm) + 2
                           BinRdr.BaseStream.Seek(SeekPos, SeekOrigin.Begin)


                           Dim RasVal As Single = 0
                           ' Every value is consumed before the column test, so padding columns
                           ' past the grid edge still advance the stream. Rows past the last grid
                           ' row end the tile early, since the next tile seeks to its own offset
                           ' anyway.
                           For PosRow As Integer = 0 To TilRowLim - 1
                              Dim RawRow As Integer = TilRwBas + PosRow
                              If RawRow >= _NumRow Then Exit For
                              For PosCol As Integer = 0 To TilNumLim - 1
                                 Dim RawCol As Integer = TilColBas + PosCol


                                 '*** Raster data is stored as big-endian 4-byte IEEE floating point numbers,
                                 ' so the bytes are reversed before conversion.
                                 Dim bytes() As Byte = BinRdr.ReadBytes(4)
                                 Array.Reverse(bytes)
                                 RasVal = BitConverter.ToSingle(bytes, 0)

                                 If RawCol >= _NumCol Then Continue For
                                 ' Raster rows run from the top, so row r lands in _ElvDat row
                                 ' _NumRow - r - 1; with 100 rows, raster row 0 becomes row 99.
                                 _ElvDat(_NumRow - RawRow - 1, RawCol) = RasVal
                              Next PosCol
                           Next PosRow
                           TilElm += 1
                        Next TilCol
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                     Next TilRow
                     SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                     BinRdr.Close()
                  End Using
                  ' Every node outside the statistics range becomes null, including the nodes
                  ' ResetElevData had already set to _NulVal.
                  For CurRow As Integer = 0 To _NumRow - 1
                     For CurCol As Integer = 0 To _NumCol - 1
                        Dim CurElv As Double = _ElvDat(CurRow, CurCol)
                        If (CurElv < _MinElv) OrElse (CurElv > _MaxElv) Then _ElvDat(CurRow, CurCol) = _NulVal
                     Next CurCol
                  Next CurRow
                  _ValSur = True
               Else
                  SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unsupported Integer File Format !!!", True)
               End If
            Else
               SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error: " & ErrMsg, True)
            End If

         ' Exactly six header lines are read. Each is keyed by its first word in any order, and a
         ' line with an unknown key is ignored but still uses up one of the six.
         Case ".ASC" 'ESRI
            Using StrRdr As New StreamReader(FilNam)
               Dim XllCnt As Double
               Dim YllCnt As Double
               For lp1 As Integer = 1 To 6
                  ' Commas become points so values written with a comma decimal separator still
                  ' parse under the en-US culture set above.
                  Dim InpLin As String = GenStrings.StripDouble(StrRdr.ReadLine.Trim).Replace(",", ".")
                  Dim LinLst As New List(Of String)(InpLin.Split(" "))
                  Select Case LinLst(0).ToLower
                     Case "ncols" : _NumCol = GenStrings.ToInteger(LinLst(1))
                     Case "nrows" : _NumRow = GenStrings.ToInteger(LinLst(1))
                     Case "xllcenter" : XllCnt = GenStrings.ToDouble(LinLst(1))
                     Case "yllcenter" : YllCnt = GenStrings.ToDouble(LinLst(1))
                     Case "xllcorner" : _MinEas = GenStrings.ToDouble(LinLst(1))
                     Case "yllcorner" : _MinNor = GenStrings.ToDouble(LinLst(1))
                     Case "cellsize" : _CelWid = GenStrings.ToDouble(LinLst(1)) : _CelHgt = GenStrings.ToDouble(LinLst(1))
                     Case "nodata_value" : _NulVal = GenStrings.ToDouble(LinLst(1))
                  End Select
               Next lp1
               ' Centre coordinates win when both are non-zero: half a cell is subtracted here and
               ' added back below, which leaves _MinEas equal to xllcenter. A centre of exactly 0
               ' on either axis is treated as absent, and the corner values stand.
               If Not (XllCnt = 0) And Not (YllCnt = 0) Then
                  _MinEas = XllCnt - (_CelWid / 2)
                  _MinNor = YllCnt - (_CelHgt / 2)
               End If
               ' Worked example: xllcorner 1000, cellsize 10 and ncols 5 give _MaxEas 1040, and
               ' the half-cell shift then makes the node range 1005 to 1045.
               _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
               _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
               _MinNor += (_CelHgt * 0.5)
               _MaxNor += (_CelHgt * 0.5)
               _MinEas += (_CelWid * 0.5)
               _MaxEas += (_CelWid * 0.5)

               If Not HdrOnl Then
                  Dim IniLin As String = ""
                  Dim ElvStr As New List(Of String)
                  ' Each data line must hold one whole row. Rows are filled from the top (_NumRow
                  ' - 1) down to 0, and extra values on a line are ignored.
                  ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                  For RowInd As Integer = _NumRow - 1 To 0 Step -1
                     IniLin = GenStrings.StripDouble(StrRdr.ReadLine.Trim).Replace(",", ".")
                     ElvStr = New List(Of String)(IniLin.Split(" "))
                     For CurCol As Integer = 0 To _NumCol - 1
                        _ElvDat(RowInd, CurCol) = GenStrings.ToDouble(ElvStr(CurCol))
                     Next CurCol
                  Next RowInd
               End If
               StrRdr.Close()
               ' Set even with HdrOnl, so a header-only read still reports a valid grid.
               _ValSur = True
            End Using

         ' The first 7 characters are checked as the signature. The next 3 are taken as a version
         ' number, which decides below whether extra header fields are present.
         Case ".BT" '*** Binary Terrain
            Using BinRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
               Dim pxSze As Single = 1.0
               Dim sig As String = New String(BinRdr.ReadChars(7))
               Dim data As String = New String(BinRdr.ReadChars(3))
               If sig = "binterr" Then
                  ' Header fields are read in sequence with BinaryReader; one Int16 between OrgTyp
                  ' and OrtUnt is passed over.
                  _NumCol = BinRdr.ReadInt32
                  _NumRow = BinRdr.ReadInt32
                  Dim Bits As Int16 = BinRdr.ReadInt16
                  Dim Signed As Int16 = BinRdr.ReadInt16
                  Dim OrgTyp As Int16 = BinRdr.ReadInt16
                  BinRdr.ReadInt16()
                  Dim OrtUnt As Int16 = BinRdr.ReadInt16
                  _MinEas = BinRdr.ReadDouble
                  _MaxEas = BinRdr.ReadDouble
                  _MinNor = BinRdr.ReadDouble
                  _MaxNor = BinRdr.ReadDouble
                  ' Elevation bounds are reset so that the data loop's Math.Min and Math.Max start
                  ' fresh. A header-only read leaves them at the sentinels, which the tail of
                  ' Import then sets to 0.
                  _MinElv = Double.MaxValue
                  _MaxElv = Double.MinValue
                  ' Versions above 1.1 carry one more Int16, and versions above 1.2 carry a Single
                  ' scale factor applied to every elevation; older files keep a scale of 1.
                  If GenStrings.ToSingle(data) > 1.1 Then BinRdr.ReadInt16()
                  If GenStrings.ToSingle(data) > 1.2 Then pxSze = BinRdr.ReadSingle
                  ' Spacing is range over intervals; for example, eastings 0 to 1000 over 101
                  ' columns give 10.
                  _CelWid = (_MaxEas - _MinEas) / (_NumCol - 1)
                  _CelHgt = (_MaxNor - _MinNor) / (_NumRow - 1)
                  _MinNor += (_CelHgt * 0.5)
                  _MaxNor += (_CelHgt * 0.5)
                  _MinEas += (_CelWid * 0.5)
                  _MaxEas += (_CelWid * 0.5)

                  If Not HdrOnl Then
                     Dim rasSng As Double = 0
                     ' Elevations start at byte 256 and are stored one column at a time from the
                     ' lowest northing. The outer counter PxlRow runs over columns and the inner
                     ' PxlCol over rows, writing _ElvDat(PxlCol, PxlRow).
                     BinRdr.BaseStream.Seek(256, SeekOrigin.Begin)
                     ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                     For PxlRow As UInt32 = 0 To _NumCol - 1
                        For PxlCol As UInt32 = 0 To _NumRow - 1
                           ' Signed 1 with Bits 4 is read as a Single, and Signed 0 with Bits 2 as
                           ' an Int16; both are multiplied by the scale factor.
                           If (Signed = 1) And (Bits = 4) Then
                              rasSng = BinRdr.ReadSingle * pxSze
                           ElseIf (Signed = 0) And (Bits = 2) Then
                              rasSng = BinRdr.ReadInt16 * pxSze
                           End If
                           _ElvDat(PxlCol, PxlRow) = rasSng
                           _MinElv = Math.Min(rasSng, _MinElv)
                           _MaxElv = Math.Max(rasSng, _MaxElv)
                        Next PxlCol
                     Next PxlRow
                  End If
                  ' These assignments run only when the signature matched, and a header-only read
                  ' sets them too.
                  _NulVal = -32768
                  ' An OrtUnt above 100 is kept as the project code text; otherwise the code is
                  ' empty.
                  _PrjCod = IIf(OrtUnt > 100, OrtUnt.ToString, "")
                  ' Choose picks the unit name from OrgTyp; for example, OrgTyp 1 gives "Meters".
                  ' An OrgTyp outside 0 to 3 makes Choose return Nothing, and the description then
                  ' ends after "Horz Units: ".
                  _DesStr = "Horz Units: " & Choose(OrgTyp + 1, "Degrees", "Meters", "International Feet", "US Survey Feet")
               End If
               BinRdr.Close()
            End Using
            _ValSur = True

         Case ".DT0", ".DT1"
            Dim nRowIndex As Long
            Dim nColIndex As Long
            ' Fixed file number 1 is used here and released by FileClose(1) after the branch.
            FileOpen(1, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
            Dim inputStr As String = InputString(1, 3)
            If inputStr = "UHL" Then
               ' The file is rewound after the three-character check. One 80-character record is
               ' then skipped, and the next 648 characters hold the origin and counts.
               Seek(1, 1)
               inputStr = InputString(1, 80)
               inputStr = InputString(1, 648)
               ' Origin latitude and longitude are taken as fixed-width degree, minute and second
               ' digits, with two degree digits for latitude and three for longitude. They are
               ' rebuilt into a degree-minute-second string for GenConvert.Dms2DD, and a W as the
               ' last longitude character negates it.
               Dim slat As String = Mid(inputStr, 186, 9)
               Dim slong As String = Mid(inputStr, 195, 10)
               _MinNor = GenConvert.Dms2DD(Mid(slat, 1, 2) & "°" & Mid(slat, 3, 2) & "'" & Mid(slat, 5, 2) & """")
               _MinEas = GenConvert.Dms2DD(Mid(slong, 1, 3) & "°" & Mid(slong, 4, 2) & "'" & Mid(slong, 6, 2) & """")
               If Right(UCase(slong), 1) = "W" Then _MinEas = -_MinEas
               ' Counts come from four-character fields converted implicitly under en-US. The 2700
               ' characters read next are skipped to reach the first data record.
               _NumRow = Mid(inputStr, 282, 4)
               _NumCol = Mid(inputStr, 286, 4)
               inputStr = InputString(1, 2700)
               Select Case Path.GetExtension(FilNam).ToUpper
                  ' Spacing is fixed per extension, not read from the file.
                  Case ".DT0" : _CelWid = 1000 : _CelHgt = 1000
                  Case ".DT1" : _CelWid = 100 : _CelHgt = 100
                  Case ".DT2" : _CelWid = 30 : _CelHgt = 30
               End Select
               _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
               _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
               _MinNor += (_CelHgt * 0.5)
               _MaxNor += (_CelHgt * 0.5)
               _MinEas += (_CelWid * 0.5)
               _MaxEas += (_CelWid * 0.5)

               If Not HdrOnl Then
                  ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                  ' Each data record holds one column. A byte of value 170 starts it; three bytes
                  ' are then skipped and two Long values (8 bytes each) read, followed by one
                  ' Int16 per row from row 0 upward and four trailing bytes. The first record that
                  ' does not start with 170 ends the read.
                  For nColIndex = 0 To _NumCol - 1
                     If Asc(InputString(1, 1)) <> 170 Then
                        Exit For
                     Else
                        InputString(1, 3)
                        'store this value in next Col
                        Dim lcheckSum As Long
                        Dim lColNum As Long
                        Dim nVal As Int16
                        FileGet(1, lcheckSum)
                        FileGet(1, lColNum)
                        For nRowIndex = 0 To _NumRow - 1
                           FileGet(1, nVal)
                           nVal = GenConvert.EndianInt32(nVal)
                           _ElvDat(nRowIndex, nColIndex) = nVal
                        Next
                        inputStr = InputString(1, 4)
                     End If
                  Next
               End If
            End If

            FileClose(1)
            _ValSur = True 'set to indicate that the surface can be drawn

         ' The file is processed only when its first line starts with "EXP  0". Lines are then
         ' scanned to the end for GRD and PRJ section starts, and any other line is passed over.
         Case ".E00" 'ARC/INFO
            Using StrRdr As New StreamReader(FilNam, System.Text.Encoding.Default)
               Dim ParVal As String = StrRdr.ReadLine.Substring(0, 6)
               '*** Process surface grid data from file
               If ParVal = "EXP  0" Then
                  While StrRdr.Peek >= 0
                     Dim ExpCmd As String = StrRdr.ReadLine
                     If ExpCmd.StartsWith("GRD") Then
                        Dim GrdCmd As String = StrRdr.ReadLine
                        ' The GRD header uses fixed zero-based character positions: columns in
                        ' 1-10, rows in 11-20, a one-character code at 21, and the null value from
                        ' 22 on. The size and origin lines each hold two fields, at 1-21 and from
                        ' 22 on, and one more line is read and passed over before the data.
                        _NumCol = GenStrings.ToInteger(GrdCmd.Substring(1, 10))
                        _NumRow = GenStrings.ToInteger(GrdCmd.Substring(11, 10))
                        Dim codDspFmt As Int16 = GenStrings.ToInteger(GrdCmd.Substring(21, 1))
                        _NulVal = GenStrings.ToDouble(GrdCmd.Substring(22))
                        Dim SizLin As String = StrRdr.ReadLine
                        _CelWid = GenStrings.ToDouble(SizLin.Substring(1, 21))
                        _CelHgt = GenStrings.ToDouble(SizLin.Substring(22))
                        Dim OriLin As String = StrRdr.ReadLine
                        _MinEas = GenStrings.ToDouble(OriLin.Substring(1, 21))
                        _MinNor = GenStrings.ToDouble(OriLin.Substring(22))
                        Dim codClsFlg As String = StrRdr.ReadLine
                        _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
                        _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
                        _MinNor += (_CelHgt * 0.5)
                        _MaxNor += (_CelHgt * 0.5)
                        _MinEas += (_CelWid * 0.5)
                        _MaxEas += (_CelWid * 0.5)

                        If Not HdrOnl Then
                           ' The array is pre-filled with the null value before the data is
                           ' parsed.
                           ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                           For RowInd As Integer = 0 To _NumRow - 1
                              For ColInd As Integer = 0 To _NumCol - 1
                                 _ElvDat(RowInd, ColInd) = _NulVal
                              Next ColInd
                           Next RowInd
                           '*** Build elevation data
                           Dim ElvDat As New Text.StringBuilder(65535)
                           ' All data lines up to the EOG marker are concatenated without a
                           ' separator and split on single spaces, so the split relies on the
                           ' spacing inside the lines. Values fill rows in file order, row 0
                           ' first, without the top-down flip used by the ASCII grid reader.
                           While StrRdr.Peek >= 0
                              Dim EndLin As String = StrRdr.ReadLine
                              If EndLin.StartsWith("EOG") Then Exit While
                              ElvDat.Append(EndLin)
                           End While
                           '*** Strip out the extra spaces
                           Dim vGrdStr As String = ElvDat.ToString.Trim
                           Dim vGrdLst As New List(Of String)(vGrdStr.Split(" "))
                           ElvDat = Nothing
                           vGrdStr = Nothing
                           Dim indVal As Integer = 0
                           For RowInd As Integer = 0 To _NumRow - 1
                              For ColInd As Integer = 0 To _NumCol - 1
                                 _ElvDat(RowInd, ColInd) = GenStrings.ToDouble(vGrdLst.Item(indVal))
                                 indVal += 1
                              Next ColInd
                           Next RowInd
                        End If
                     ElseIf ExpCmd.StartsWith("PRJ") Then
                        ' Only lines with exactly two tokens whose second has no '.' contribute,
                        ' and their second tokens are joined with single spaces. For example,
                        ' "Projection UTM", "Zone 33" and "Units METERS" build "UTM 33 METERS".
                        ' Lines of '~' are skipped, and EOP ends the section.
                        Dim vPrjStr As String = ""
                        While StrRdr.Peek >= 0
                           Dim EndLin As String = StrRdr.ReadLine
                           If EndLin.StartsWith("EOP") Then Exit While
                           If Not EndLin.Equals("~") Then
                              Dim PrjLin As String = GenStrings.StripDouble(EndLin)
                              Dim PrjLst As New List(Of String)(PrjLin.Split(" "))
                              '*** Need to rebuild the parameter string
                              If (PrjLst.Count = 2) AndAlso (Not PrjLst.Item(1).Contains(".")) Then
                                 vPrjStr &= IIf(GenStrings.IsValid(vPrjStr), " ", "")
                                 vPrjStr &= PrjLst.Item(1)
                              End If
                           End If
                        End While
                        ' The evaluated project code also becomes the description.
                        _PrjCod = Project.EvaluatePrjString(vPrjStr)
                        _DesStr = _PrjCod
                     End If
                  End While
               End If
               StrRdr.Close()
            End Using
            _ValSur = True

         Case ".FLT"
            ' The header comes from the .hdr file beside FilNam. Without it, only an error is
            ' echoed and the grid is left as it was.
            Dim HdrPth As String = IO.Path.ChangeExtension(FilNam, ".hdr")
            If File.Exists(HdrPth) Then
               Dim ByteOrder As String = "LSBFIRST"
               Dim XllCnt As Double
               Dim YllCnt As Double
               Using StrRdr As New StreamReader(HdrPth, System.Text.Encoding.Default)
                  '*** Read HDR file
                  While StrRdr.Peek >= 0
                     Dim LinDta As String = GenStrings.StripDouble(StrRdr.ReadLine)
                     Dim ValLin As New List(Of String)(LinDta.Split(" "))
                     Select Case ValLin(0).ToLower
                        ' Values are assigned through implicit conversion, which uses the en-US
                        ' culture set at the start of Import.
                        Case "ncols" : _NumCol = ValLin(1)
                        Case "nrows" : _NumRow = ValLin(1)
                        Case "xllcenter" : XllCnt = ValLin(1)
                        Case "yllcenter" : YllCnt = ValLin(1)
                        Case "xllcorner" : _MinEas = ValLin(1)
                        Case "yllcorner" : _MinNor = ValLin(1)
                        Case "cellsize" : _CelWid = ValLin(1) : _CelHgt = ValLin(1)
                        Case "nodata_value" : _NulVal = ValLin(1)
                        ' Byte order defaults to LSBFIRST when the header does not name one; any
                        ' other value turns on byte swapping below.
                        Case "byteorder" : ByteOrder = ValLin(1).ToUpper
                        Case Else : '*** ignore everything else
                     End Select
                  End While
                  StrRdr.Close()
               End Using
               ' Same centre-versus-corner rule as the ASCII grid: both centres must be non-zero
               ' to replace the corner values.
               If (XllCnt <> 0) And (YllCnt <> 0) Then
                  _MinEas = XllCnt - (_CelWid / 2)
                  _MinNor = YllCnt - (_CelHgt / 2)
               End If
               _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
               _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
               _MinNor += (_CelHgt * 0.5)
               _MaxNor += (_CelHgt * 0.5)
               _MinEas += (_CelWid * 0.5)
               _MaxEas += (_CelWid * 0.5)

               If HdrOnl Then Exit Select

               Dim RawDta As Boolean = IIf(ByteOrder = "LSBFIRST", True, False)

               ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
               Using BinRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                  For RowInd As Long = _NumRow - 1 To 0 Step -1
                     For ColInd As Long = 0 To _NumCol - 1
                        Dim ElvVal As Single = BinRdr.ReadSingle
                        If Not RawDta Then ElvVal = GenConvert.EndianSingle(ElvVal)
                        If ElvVal = _NulVal Then
                           _ElvDat(RowInd, ColInd) = _NulVal
                        Else
                           _ElvDat(RowInd, ColInd) = GenSingle.ToDouble(ElvVal)
                        End If
                     Next ColInd
                  Next RowInd
                  BinRdr.Close()
               End Using
               _ValSur = True
            Else
               SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Companion Header File (*.HDR) Missing !!!", True)
            End If

         ' The first line decides the layout. A line starting with "DS" uses its first four
         ' characters, upper-cased, as the signature; anything else is read as the six-line ASCII
         ' layout under CSAG.
         Case ".GRD" 'Golden Software Surfer
            Dim sig As String
            FileOpen(1, FilNam, Microsoft.VisualBasic.OpenMode.Input)
            Dim lin As String = LineInput(1).Trim
            FileClose(1)
            sig = IIf(Mid(lin, 1, 2) = "DS", UCase(Mid(lin, 1, 4)), "CSAG")
            Select Case sig
               Case "DSAA" 'ASCII grid
                  ' The whole file is flattened into one space-separated token list. Token 0 is
                  ' the signature, 1 and 2 are the column and row counts, and 3-4, 5-6 and 7-8 are
                  ' the easting, northing and elevation ranges; the nodes start at token 9.
                  FileOpen(1, FilNam, Microsoft.VisualBasic.OpenMode.Input)
                  Dim LinStr As String = ""
                  While Not (EOF(1))
                     lin = LineInput(1).Trim
                     If GenStrings.IsValid(lin) Then
                        lin = lin.Replace(vbLf, " ")
                        lin = lin.Replace(vbCr, " ")
                        lin = GenStrings.StripDouble(lin)
                        LinStr &= " " & lin
                     End If
                  End While
                  FileClose(1)
                  Dim ValStr As String() = LinStr.Trim.Split(" ")
                  _MinEas = GenStrings.ToDouble(ValStr(3))
                  _MinNor = GenStrings.ToDouble(ValStr(5))
                  _MaxEas = GenStrings.ToDouble(ValStr(4))
                  _MaxNor = GenStrings.ToDouble(ValStr(6))
                  _MinElv = GenStrings.ToDouble(ValStr(7))
                  _MaxElv = GenStrings.ToDouble(ValStr(8))
                  _NumRow = ValStr(2)
                  _NumCol = ValStr(1)
                  ' Spacing is range over intervals; for example, eastings 0 to 100 with 11
                  ' columns give 10, and after the half-cell shift the nodes run from 5 to 105.
                  _CelWid = (_MaxEas - _MinEas) / (_NumCol - 1)
                  _CelHgt = (_MaxNor - _MinNor) / (_NumRow - 1)
                  _NulVal = -9999
                  _MinNor += (_CelHgt * 0.5)
                  _MaxNor += (_CelHgt * 0.5)
                  _MinEas += (_CelWid * 0.5)
                  _MaxEas += (_CelWid * 0.5)

                  If Not HdrOnl Then
                     ' ValPos is incremented before each read, so the first node uses token 9.
                     ' Nodes fill rows in file order, row 0 first, and any value outside the Z
                     ' range becomes null.
                     Dim ValPos As Long = 8
                     ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                     For RowInd As Long = 1 To _NumRow
                        For ColInd As Long = 1 To _NumCol
                           ValPos += 1
                           Dim ElvVal As Double = GenStrings.ToDouble(ValStr(ValPos))
                           If (ElvVal < _MinElv) Or (ElvVal > _MaxElv) Then
                              _ElvDat(RowInd - 1, ColInd - 1) = _NulVal
                           Else
                              _ElvDat(RowInd - 1, ColInd - 1) = ElvVal
                           End If
                        Next ColInd
                     Next RowInd
                  End If
                  _ValSur = True

               Case "DSBB" 'Little-endian for PC based systems
                  ' The binary header is a four-character tag, Int16 column and row counts, then
                  ' six doubles for the easting, northing and elevation ranges. Nodes follow as
                  ' Singles in row order, row 0 first, with out-of-range values becoming null.
                  Using BinRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                     Dim wrd04 As String = New String(BinRdr.ReadChars(4))
                     _NumCol = BinRdr.ReadInt16
                     _NumRow = BinRdr.ReadInt16
                     _MinEas = BinRdr.ReadDouble
                     _MaxEas = BinRdr.ReadDouble
                     _MinNor = BinRdr.ReadDouble
                     _MaxNor = BinRdr.ReadDouble
                     _MinElv = BinRdr.ReadDouble
                     _MaxElv = BinRdr.ReadDouble
                     _CelWid = (_MaxEas - _MinEas) / (_NumCol - 1)
                     _CelHgt = (_MaxNor - _MinNor) / (_NumRow - 1)
                     _MinNor += (_CelHgt * 0.5)
                     _MaxNor += (_CelHgt * 0.5)
                     _MinEas += (_CelWid * 0.5)
                     _MaxEas += (_CelWid * 0.5)

                     If Not HdrOnl Then
                        Dim ElvVal As Single
                        ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                        For RowInd As UInt32 = 0 To _NumRow - 1
                           For ColInd As UInt32 = 0 To _NumCol - 1
                              ElvVal = BinRdr.ReadSingle
                              If (ElvVal < _MinElv) OrElse (ElvVal > _MaxElv) Then
                                 _ElvDat(RowInd, ColInd) = _NulVal
                              Else
                                 _ElvDat(RowInd, ColInd) = GenSingle.ToDouble(ElvVal)
                              End If
                           Next ColInd
                        Next RowInd
                     End If
                     BinRdr.Close()
                  End Using
                  _ValSur = True

               Case "DSRB"
                  Using BinRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                     ' The file is a sequence of sections, each starting with an Int32 id and an
                     ' Int32 length. The loop dispatches on the hexadecimal text of the id, and
                     ' ends on the last id tested or once the data section finishes at the end of
                     ' the stream.
                     Dim gridDone As Boolean = False
                     While gridDone = False
                        Dim gridVal As Integer = BinRdr.ReadInt32
                        Dim gridLen As Integer = BinRdr.ReadInt32
                        Select Case Conversion.Hex(gridVal)
                           Case "42525344"
                              ' For this id only one further Int32 is read.
                              Dim HdrLen As Integer = BinRdr.ReadInt32
                           Case "44495247" '"DIRG")
                              _NumRow = BinRdr.ReadInt32
                              _NumCol = BinRdr.ReadInt32
                              _MinEas = BinRdr.ReadDouble
                              _MinNor = BinRdr.ReadDouble
                              _CelWid = BinRdr.ReadDouble
                              _CelHgt = BinRdr.ReadDouble
                              _MinElv = BinRdr.ReadDouble
                              _MaxElv = BinRdr.ReadDouble
                              _RotAng = BinRdr.ReadDouble
                              _NulVal = BinRdr.ReadDouble
                              ' The upper bounds here span full cells (_NumRow and _NumCol of
                              ' them) rather than the intervals the other readers use. A positive
                              ' null value is replaced by -9999.
                              _MaxNor = _MinNor + (_CelHgt * _NumRow)
                              _MaxEas = _MinEas + (_CelWid * _NumCol)
                              If _NulVal > 0 Then _NulVal = -9999
                              _MinNor += (_CelHgt * 0.5)
                              _MaxNor += (_CelHgt * 0.5)
                              _MinEas += (_CelWid * 0.5)
                              _MaxEas += (_CelWid * 0.5)
                           Case "41544144" 'ASCD
                              ' In a single-line If, both statements after Then belong to it, so a
                              ' header-only read ends the loop here without reading the doubles.
                              If HdrOnl Then gridDone = True : Continue While
                              ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                              ' Doubles are read in row order, row 0 first, and values outside the
                              ' header's Z range become null.
                              For RowInd As Long = 0 To _NumRow - 1
                                 For ColInd As Long = 0 To _NumCol - 1
                                    Dim ElvVal As Double = BinRdr.ReadDouble
                                    If (ElvVal < _MinElv) Or (ElvVal > _MaxElv) Then
                                       _ElvDat(RowInd, ColInd) = _NulVal
                                    Else
                                       _ElvDat(RowInd, ColInd) = ElvVal
                                    End If
                                 Next ColInd
                              Next RowInd
                              ' After the data, the loop ends only if the stream is exhausted;
                              ' otherwise the next section id is read.
                              If BinRdr.BaseStream.Position >= BinRdr.BaseStream.Length Then gridDone = True : Continue While

                           Case "49544c46"
                              gridDone = True : Continue While
                        End Select
                     End While
                     BinRdr.Close()
                  End Using
                  _ValSur = True

               Case "CSAG"
                  '*** ASCII GRID (MapWorks 4.0 exported grid format)
                  Using StrRdr As New StreamReader(FilNam, System.Text.Encoding.Default)
                     ' Six header lines give the lower northing, lower easting, upper northing,
                     ' upper easting, then the row and column interval counts. Spacing is range
                     ' over intervals, and the counts are then raised by one to node counts; for
                     ' example, northings 0 to 100 with 10 intervals give a spacing of 10 and 11
                     ' rows. No half-cell shift is applied in this layout.
                     _MinNor = GenStrings.ToDouble(StrRdr.ReadLine)
                     _MinEas = GenStrings.ToDouble(StrRdr.ReadLine)
                     _MaxNor = GenStrings.ToDouble(StrRdr.ReadLine)
                     _MaxEas = GenStrings.ToDouble(StrRdr.ReadLine)
                     _NumRow = GenStrings.ToInteger(StrRdr.ReadLine)
                     _NumCol = GenStrings.ToInteger(StrRdr.ReadLine)
                     _CelHgt = (_MaxNor - _MinNor) / GenInteger.ToDouble(_NumRow)
                     _CelWid = (_MaxEas - _MinEas) / GenInteger.ToDouble(_NumCol)
                     _NumRow += 1
                     _NumCol += 1
                     _NulVal = -9999

                     If Not HdrOnl Then
                        Dim inpVal As String = ""
                        ReDim _ElvDat(0 To _NumRow, 0 To _NumCol)
                        For lp1 As Integer = 0 To _NumRow - 1
                           For lp2 As Integer = 0 To _NumCol - 1
                              ' Values follow one per line, row by row from row 0, and a line
                              ' holding N marks a null node.
                              inpVal = StrRdr.ReadLine.Trim
                              If inpVal = "N" Then
                                 _ElvDat(lp1, lp2) = _NulVal
                              Else
                                 _ElvDat(lp1, lp2) = GenStrings.ToDouble(inpVal)
                              End If
                           Next lp2
                        Next lp1
                     End If
                     StrRdr.Close()
                  End Using
                  _ValSur = True
            End Select

         Case ".GXF"
            Using StrRdr As New StreamReader(FilNam, System.Text.Encoding.Default)
               ' Keyword lines are matched in upper case, and each value is taken from the next
               ' line through Val, which always parses '.' decimals. Keywords may come in any
               ' order before #GRID, and lines that match nothing are passed over.
               While StrRdr.Peek >= 0
                  Dim Inp1 As String = StrRdr.ReadLine.Trim.ToUpper
                  Select Case Inp1
                     Case "#DUMMY" : _NulVal = Val(StrRdr.ReadLine.Trim)
                     Case "#POINTS" : _NumCol = Val(StrRdr.ReadLine.Trim)
                     Case "#PTSEPARATION" : _CelWid = Val(StrRdr.ReadLine.Trim)
                     Case "#ROTATION" : _RotAng = Val(StrRdr.ReadLine.Trim)
                     Case "#ROWS" : _NumRow = Val(StrRdr.ReadLine.Trim)
                     Case "#RWSEPARATION" : _CelHgt = Val(StrRdr.ReadLine.Trim)
                     Case "#TITLE" : _DesStr = StrRdr.ReadLine.Trim
                     Case "#XORIGIN" : _MinEas = Val(StrRdr.ReadLine.Trim)
                     Case "#YORIGIN" : _MinNor = Val(StrRdr.ReadLine.Trim)
                     Case "#ZMINIMUM" : _MinElv = Val(StrRdr.ReadLine.Trim)
                     Case "#ZMAXIMUM" : _MaxElv = Val(StrRdr.ReadLine.Trim)
                     Case "#GRID"
                        ' At #GRID the upper bounds are set one full cell per node past the origin
                        ' and shifted by half a cell like the other readers, so keywords after
                        ' #GRID no longer change them.
                        _MaxNor = _MinNor + (_CelHgt * _NumRow)
                        _MaxEas = _MinEas + (_CelWid * _NumCol)
                        _MinNor += (_CelHgt * 0.5)
                        _MaxNor += (_CelHgt * 0.5)
                        _MinEas += (_CelWid * 0.5)
                        _MaxEas += (_CelWid * 0.5)

                        If Not HdrOnl Then
                           Dim ElvLin As String = ""
                           Dim LinCod As Integer = 0
                           Dim ColNum As Integer = 0
                           ' Values are split on single spaces and placed left to right. LinCod is
                           ' the running column within the current row across lines, and ColNum
                           ' moves to the next row once LinCod reaches _NumCol; rows fill in file
                           ' order, row 0 first.
                           ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                           While StrRdr.Peek >= 0
                              ElvLin = StrRdr.ReadLine
                              Dim ElvLst As New List(Of String)(ElvLin.Split(" "))
                              For ColPos As Integer = 0 To ElvLst.Count - 1
                                 _ElvDat(ColNum, LinCod + ColPos) = Val(ElvLst.Item(ColPos))
                              Next ColPos
                              LinCod += ElvLst.Count
                              If LinCod = _NumCol Then
                                 ColNum += 1
                                 LinCod = 0
                              End If
                           End While
                        End If
                  End Select
               End While
               StrRdr.Close()
            End Using
            _ValSur = True

         Case ".MSG"
            Const HdrLen As Integer = 200
            ' Files of 200 bytes or fewer are passed over. Otherwise the header record is read
            ' with FileGet and every field copied; the elevations follow it in the layout Export
            ' writes.
            If FileLen(FilNam) > HdrLen Then
               Dim FilNum As Integer = FreeFile()
               Dim GrdHdr As New GridSupport.GridHeader
               FileOpen(FilNum, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
               FileGet(FilNum, GrdHdr)
               _CelHgt = GrdHdr.CelHgt
               _CelWid = GrdHdr.CelWid
               _CreNam = GrdHdr.CreNam
               _DatTim = GrdHdr.DatTim
               _DesStr = GrdHdr.DesStr
               _MaxEas = GrdHdr.EasMax
               _MinEas = GrdHdr.EasMin
               _MaxElv = GrdHdr.ElvMax
               _MinElv = GrdHdr.ElvMin
               _MaxNor = GrdHdr.NorMax
               _MinNor = GrdHdr.NorMin
               _NulVal = GrdHdr.NulVal
               _NumCol = GrdHdr.NumCol
               _NumRow = GrdHdr.NumRow
               _PrjCod = GrdHdr.PrjCod
               _RotAng = GrdHdr.Rotate

               ' Elevations are read only when the header text matches the one Export writes. The
               ' array is sized from the header counts first, because the data carries no bounds
               ' of its own.
               If (Not HdrOnl) AndAlso (GrdHdr.HdrStr = "MapWorks Surface Grid") Then
                  ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                  FileGet(FilNum, _ElvDat, -1, False, False)
               End If
               FileClose(FilNum)
               _ValSur = True
            End If

         Case ".SDAT" 'SAGA
            ' The .sgrd file beside FilNam holds KEY = VALUE lines. Spaces and tabs are removed
            ' before splitting on '=', and keys are compared in upper case.
            Dim HdrPth As String = IO.Path.ChangeExtension(FilNam, ".sgrd")
            If File.Exists(HdrPth) Then
               Dim ByteOrder As String = "FALSE"
               Using StrRdr As New StreamReader(HdrPth, System.Text.Encoding.Default)
                  '*** Read HDR file
                  While StrRdr.Peek >= 0
                     Dim LinDta As String = GenStrings.StripSpaces(StrRdr.ReadLine).Replace(vbTab, "")
                     Dim ValLin As New List(Of String)(LinDta.Split("="))
                     Select Case ValLin(0).ToUpper.Trim
                        Case "CELLCOUNT_X" : _NumCol = ValLin(1)
                        Case "CELLCOUNT_Y" : _NumRow = ValLin(1)
                        Case "POSITION_XMIN" : _MinEas = ValLin(1)
                        Case "POSITION_YMIN" : _MinNor = ValLin(1)
                        Case "CELLSIZE" : _CelWid = ValLin(1) : _CelHgt = ValLin(1)
                        Case "NODATA_VALUE" : _NulVal = ValLin(1)
                        ' Any BYTEORDER_BIG value other than FALSE turns on byte swapping; with no
                        ' such key the data is read as stored.
                        Case "BYTEORDER_BIG" : ByteOrder = ValLin(1).ToUpper
                        Case Else : '*** Ignore everything else
                     End Select
                  End While
                  StrRdr.Close()
               End Using
               ' Same intervals-plus-half-cell rule as the other readers. Rows are read in file
               ' order, row 0 first, without a flip.
               _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
               _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
               _MinNor += (_CelHgt * 0.5)
               _MaxNor += (_CelHgt * 0.5)
               _MinEas += (_CelWid * 0.5)
               _MaxEas += (_CelWid * 0.5)

               If HdrOnl Then Exit Select

               Dim RawDta As Boolean = IIf(ByteOrder = "FALSE", True, False)

               ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
               Using BinRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                  For RowInd As Long = 0 To _NumRow - 1
                     For ColInd As Long = 0 To _NumCol - 1
                        Dim ElvVal As Single = BinRdr.ReadSingle
                        If Not RawDta Then ElvVal = GenConvert.EndianSingle(ElvVal)
                        If ElvVal = _NulVal Then
                           _ElvDat(RowInd, ColInd) = _NulVal
                        Else
                           _ElvDat(RowInd, ColInd) = GenSingle.ToDouble(ElvVal)
                        End If
                     Next ColInd
                  Next RowInd
                  BinRdr.Close()
               End Using
               _ValSur = True
            Else
               SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Companion Header File (*.SDAT) Missing !!!", True)
            End If

         Case ".TIF"
            ' Only the 16-bit word at byte 2 is checked, read little-endian, and it must be 42 or
            ' 43. A file that fails the check is skipped without a message, and _ValSur is not
            ' set.
            Dim ByteSig(4) As Byte
            Using BinRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
               ByteSig = BinRdr.ReadBytes(4)
               BinRdr.Close()
            End Using
            If GenInteger.Between(BitConverter.ToInt16(ByteSig, 2), 42, 43) Then
               Using TifRdr As BitMiracle.LibTiff.Classic.Tiff = BitMiracle.LibTiff.Classic.Tiff.Open(FilNam, "r")
                  '*** BigTiff File refer to http://bigtiff.org/
                  Dim fldVal As BitMiracle.LibTiff.Classic.FieldValue()

                  '*** ProjectCode
                  fldVal = TifRdr.GetField(CType(34737, BitMiracle.LibTiff.Classic.TiffTag))
                  ' The projection is first taken from the ASCII text of one tag. Only when
                  ' GenStrings.IsInvalid rejects that result is a numeric code searched for among
                  ' the other tag's 16-bit values.
                  If fldVal IsNot Nothing Then
                     Dim Utf8Str As String = System.Text.Encoding.ASCII.GetString(fldVal(1).GetBytes)
                     _PrjCod = Project.EvaluatePrjString(Utf8Str)
                  End If
                  If DotNetSupp.GenStrings.IsInvalid(_PrjCod) Then
                     fldVal = TifRdr.GetField(CType(34735, BitMiracle.LibTiff.Classic.TiffTag))
                     If fldVal IsNot Nothing Then
                        Dim byteList As Byte() = fldVal(1).GetBytes
                        Dim data As New List(Of Int16)
                        For byteElm As Integer = 0 To byteList.Length - 1 Step 2
                           data.Add(BitConverter.ToInt16(byteList, byteElm))
                        Next byteElm
                        Dim EPSG As Integer = 0
                        ' Position 15 is tried first, then 31, and 27 only when there are exactly
                        ' 28 values. The first positive one becomes EPSG and is looked up with
                        ' Project.FindAliasFromEpsg.
                        If (EPSG = 0) And (data.Count >= 15) Then If data(15) > 0 Then EPSG = data(15)
                        If (EPSG = 0) And (data.Count >= 31) Then If data(31) > 0 Then EPSG = data(31)
                        If (EPSG = 0) And (data.Count = 28) Then If data(27) > 0 Then EPSG = data(27)
                        If EPSG > 0 Then _PrjCod = Project.FindAliasFromEpsg(EPSG)
                     End If
                  End If

                  '*** Creator
                  fldVal = TifRdr.GetField(BitMiracle.LibTiff.Classic.TiffTag.SOFTWARE)
                  ' Creator and description take the first value of their tags as ASCII text, and
                  ' replace earlier values only when the tag exists.
                  If fldVal IsNot Nothing Then _CreNam = System.Text.Encoding.ASCII.GetString(fldVal(0).GetBytes)

                  '*** Import Description
                  fldVal = TifRdr.GetField(BitMiracle.LibTiff.Classic.TiffTag.IMAGEDESCRIPTION)
                  If fldVal IsNot Nothing Then _DesStr = System.Text.Encoding.ASCII.GetString(fldVal(0).GetBytes)

                  Dim PxlTyp As BitMiracle.LibTiff.Classic.FieldValue() = TifRdr.GetField(BitMiracle.LibTiff.Classic.TiffTag.BITSPERSAMPLE)
                  Dim incCel As BitMiracle.LibTiff.Classic.FieldValue() = TifRdr.GetField(CType(33550, BitMiracle.LibTiff.Classic.TiffTag))
                  Dim orgVal As BitMiracle.LibTiff.Classic.FieldValue() = TifRdr.GetField(CType(33922, BitMiracle.LibTiff.Classic.TiffTag))

                  ' Cell sizes are the first two doubles of one tag, taken as absolute values. The
                  ' origin is the fourth and fifth doubles (bytes 24 and 32) of another, and is
                  ' used as the western and northern edge.
                  Dim cllBytes As Byte() = incCel(1).GetBytes
                  _CelWid = Math.Abs(BitConverter.ToDouble(cllBytes, 0))
                  _CelHgt = Math.Abs(BitConverter.ToDouble(cllBytes, 8) * -1)

                  Dim cllOrg As Byte() = orgVal(1).GetBytes
                  Dim orgEas As Double = BitConverter.ToDouble(cllOrg, 24)
                  Dim orgNor As Double = BitConverter.ToDouble(cllOrg, 32)
                  ' Counts come straight from the image width and length.
                  _NumCol = TifRdr.GetField(BitMiracle.LibTiff.Classic.TiffTag.IMAGEWIDTH)(0).ToInt
                  _NumRow = TifRdr.GetField(BitMiracle.LibTiff.Classic.TiffTag.IMAGELENGTH)(0).ToInt

                  _MinEas = orgEas
                  _MaxNor = orgNor
                  ' The edges span full cells, and each side then moves half a cell inward to the
                  ' node centres. Example: an origin easting of 500000, a width of 10 and 100
                  ' columns give edges 500000 to 501000 and nodes 500005 to 500995.
                  _MaxEas = _MinEas + (_CelWid * _NumCol)
                  _MinNor = _MaxNor - (_CelHgt * _NumRow)
                  _MinNor += (_CelHgt * 0.5)
                  _MaxNor -= (_CelHgt * 0.5)
                  _MinEas += (_CelWid * 0.5)
                  _MaxEas -= (_CelWid * 0.5)

                  ' The sample size is recorded as the file type and also chooses the strip
                  ' decoder below.
                  Select Case PxlTyp(0).Value
                     Case 16 : _FilTyp = "Data16"
                     Case 32 : _FilTyp = "Float32"
                     Case 64 : _FilTyp = "Float64"
                  End Select

                  If Not HdrOnl Then
                     ' A full read always uses -9999 as the null value, which also stands in for
                     ' NaN samples.
                     _NulVal = -9999
                     ReDim _ElvDat(0 To _NumRow - 1, 0 To _NumCol - 1)
                     If Not TifRdr.IsTiled Then
                        Select Case PxlTyp(0).Value
                           Case 32
                              Dim ElvVal As Single = 0
                              ' One scanline is read per grid row from the top, so scanline r
                              ' lands in row _NumRow - r - 1. Values advance 4 bytes as Singles,
                              ' and NaN becomes null.
                              Dim buffer As Byte() = New Byte(TifRdr.ScanlineSize - 1) {}
                              Dim rChr As Integer
                              While rChr < _NumRow
                                 TifRdr.ReadScanline(buffer, rChr)
                                 Dim index As Integer = 0
                                 Dim ElmPos As Integer = 0
                                 While index < buffer.Length
                                    Dim posRow As Integer = _NumRow - (rChr + 1)
                                    ElvVal = BitConverter.ToSingle(buffer, index)
                                    If Not Single.IsNaN(ElvVal) Then
                                       _ElvDat(posRow, ElmPos) = ElvVal
                                    Else
                                       _ElvDat(posRow, ElmPos) = _NulVal
                                    End If
                                    index += 4
                                    ElmPos += 1
                                 End While
                                 rChr += 1
                              End While
                           Case 64
                              Dim ElvVal As Double = 0
                              ' Same layout as the 32-bit case, but each value takes 8 bytes and
                              ' is read as a Double.
                              Dim buffer As Byte() = New Byte(TifRdr.ScanlineSize - 1) {}
                              Dim rChr As Integer
                              While rChr < _NumRow
                                 TifRdr.ReadScanline(buffer, rChr)
                                 Dim index As Integer = 0
                                 Dim ElmPos As Integer = 0
                                 While index < buffer.Length
                                    Dim posRow As Integer = _NumRow - (rChr + 1)
                                    ElvVal = BitConverter.ToDouble(buffer, index)
                                    If Not Double.IsNaN(ElvVal) Then
                                       _ElvDat(posRow, ElmPos) = ElvVal
                                    Else
                                       _ElvDat(posRow, ElmPos) = _NulVal
                                    End If
                                    index += 8
                                    ElmPos += 1
                                 End While
                                 rChr += 1
                              End While
                        End Select
                     ElseIf TifRdr.IsTiled Then
                        ' For tiled files, each tile is fetched by its pixel origin (indCol,
                        ' indRow), stepping by the tile width and height. nPixels is the number of
                        ' bytes per pixel; for example, a 256 by 256 tile of 262144 bytes gives 4.
                        Dim TufTil As BitMiracle.LibTiff.Classic.FieldValue() = TifRdr.GetField(BitMiracle.LibTiff.Classic.TiffTag.TILEWIDTH)
                        Dim TilWid As Integer = TufTil(0).ToInt
                        Dim TilLen As BitMiracle.LibTiff.Classic.FieldValue() = TifRdr.GetField(BitMiracle.LibTiff.Classic.TiffTag.TILELENGTH)
                        Dim TilHgt As Integer = TilLen(0).ToInt
                        Dim TilSze As Integer = TifRdr.TileSize
                        Dim nPixels As Integer = TilSze / (TilWid * TilHgt)
                        Dim tileBuf As Byte() = New Byte(TilSze - 1) {}
                        Dim ElvVal As Single = 0
                        Dim indRow As Integer = 0
                        While indRow < _NumRow
                           Dim indCol As Integer = 0
                           While indCol < _NumCol
                              TifRdr.ReadTile(tileBuf, 0, indCol, indRow, 0, 0)
                              Dim row As Integer = 0
                              While row < TilWid
                                 Dim col As Integer = 0
                                 While col < TilHgt
                                    ' Inside a tile, row walks across the width and col down the
                                    ' height, so pPos is the byte offset of that pixel. Each pixel
                                    ' is read as a Single whatever the sample size, rounded to six
                                    ' decimals, and stored with the rows flipped as in the strip
                                    ' case.
                                    Dim pPos As Integer = (row + TilWid * col) * nPixels

                                    If pPos >= tileBuf.Length Then Exit While
                                    Dim ColVal As Integer = indCol + row
                                    Dim RowVal As Integer = indRow + col
                                    ' Any part of an edge tile outside the grid ends the inner
                                    ' loop for that tile column.
                                    If (ColVal >= _NumCol) OrElse (RowVal >= _NumRow) Then Exit While
                                    ElvVal = BitConverter.ToSingle(tileBuf, pPos)
                                    _ElvDat(_NumRow - (RowVal + 1), ColVal) = Math.Round(ElvVal, 6)
                                    col += 1
                                 End While
                                 row += 1
                              End While
                              ' The tile steps follow the tile size, so the last tile in a row or
                              ' column may reach past the grid.
                              indCol += TilWid
                           End While
                           indRow += TilHgt
                        End While
                     End If
                  End If
                  TifRdr.Close()
               End Using
               _ValSur = True
            End If

         Case Else
            ' Any other extension is handed to a converter unpacked from SupportExec.bin into the
            ' temp folder. The converter writes an ASCII grid, which a recursive Import call then
            ' reads, and both temporary files are deleted afterwards. HdrOnl is not passed on, so
            ' the converted file is read in full.
            Dim ExtNam As String = Path.GetTempPath & "DemZip.exe"
            Dim AscNam As String = Path.GetTempPath & "tempfile.asc"
            GenCompression.DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", Path.GetFileName(ExtNam), Path.GetTempPath)
            ' Any output left from an earlier run is removed first, so a file present after the
            ' converter exits can only come from this run.
            File.Delete(AscNam)
            Using TmpPrc As New Process()
               With TmpPrc
                  .StartInfo.UseShellExecute = False
                  .StartInfo.RedirectStandardOutput = True
                  .StartInfo.CreateNoWindow = True
                  .StartInfo.Arguments = "-i " & GenStrings.InQuotes(FilNam, """") & " -o " & GenStrings.InQuotes(AscNam, """")
                  .StartInfo.FileName = ExtNam
                  .Start()
                  ' WaitForExit holds the import until the converter has finished writing its
                  ' output.
                  .WaitForExit()
               End With
            End Using
            If File.Exists(AscNam) Then Import(AscNam)
            File.Delete(AscNam)
            File.Delete(ExtNam)
      End Select

      ' The timing echo runs after every branch, including header-only and failed reads.
      If _EchRes Then
         SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading GRID File ... " & Now.Subtract(OpnTim).TotalSeconds.ToString("0.0000 Seconds"), True)
         GenSystem.DoEvents()
      End If

      ' The range is scanned from the data only when a reader left either bound at its sentinel.
      ' Values at or beyond plus or minus 64000 and null nodes are ignored, and a grid with no
      ' usable value ends with both bounds at 0.
      If _ValSur AndAlso (Not HdrOnl) Then
         If (_MinElv = Double.MaxValue) Or (_MaxElv = Double.MinValue) Then
            _MinElv = Double.MaxValue
            _MaxElv = Double.MinValue
            For row As UInt32 = 0 To _NumRow - 1
               For col As UInt32 = 0 To _NumCol - 1
                  Dim Elv As Double = _ElvDat(row, col)
                  If (Elv > -64000) AndAlso (Elv < 64000) AndAlso (Elv <> _NulVal) Then
                     _MaxElv = Math.Max(_MaxElv, Elv)
                     _MinElv = Math.Min(_MinElv, Elv)
                  End If
               Next col
            Next row
            If (_MinElv = Double.MaxValue) Or (_MaxElv = Double.MinValue) Then
               _MinElv = 0
               _MaxElv = 0
            End If
         End If
      Else
         ' After a header-only or unsuccessful read, any bound still at its sentinel becomes 0.
         If _MinElv = Double.MaxValue Then _MinElv = 0
         If _MaxElv = Double.MinValue Then _MaxElv = 0
      End If
      ' Restores the caller's culture; this is the only place in Import where it is put back.
      Threading.Thread.CurrentThread.CurrentCulture = CurCulture
   End Sub

   ''' <summary>
   ''' Returns the coordinates of node (RowInd, ColInd) by the class's node rule, together with its
   ''' raw elevation, including the null value. Indices outside the array make the access throw
   ''' IndexOutOfRangeException.
   ''' </summary>
   Public Function GridNodePnt(ByVal RowInd As Long, ByVal ColInd As Long) As Point3d
      Dim NodEas As Double = _MinEas + (ColInd * _CelWid)
      Dim NodNor As Double = _MinNor + (RowInd * _CelHgt)
      Dim NodElv As Double = _ElvDat(RowInd, ColInd)
      Return New Point3d(NodEas, NodNor, NodElv)
   End Function

   ''' <summary>
   ''' Grows the six bounds to include AddPnt. Starting from the sentinels, the first call sets all
   ''' six to that point.
   ''' </summary>
   Private Sub UpdateExtents(ByVal AddPnt As Point3d)
      _MinNor = Math.Min(_MinNor, AddPnt.Y)
      _MaxNor = Math.Max(_MaxNor, AddPnt.Y)
      _MinEas = Math.Min(_MinEas, AddPnt.X)
      _MaxEas = Math.Max(_MaxEas, AddPnt.X)
      _MinElv = Math.Min(_MinElv, AddPnt.Z)
      _MaxElv = Math.Max(_MaxElv, AddPnt.Z)
   End Sub

#End Region
End Class
