Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Coordinate systems by their codes (LL84, UTM84-10N, ...): the drawing's assigned system, the details
''' and lists of the catalogue systems, point transforms between two systems (through ProjectX) and the
''' web map tile grid. Codes and EPSG numbers are resolved by GeoCoordinateSystem; an unknown code gives
''' an invalid record (ValRes False), an empty alias or EPSG 0, and leaves points untransformed.
''' </summary>
Public Module Project

    ''' <summary>
    ''' Details of one coordinate system. ValRes is False when the code is unknown.
    ''' </summary>
    Public Structure PrjDatRec
        Public ValRes As Boolean
        ''' <summary>The system's code, e.g. "UTM84-10N".</summary>
        Public AutCod As String
        Public EpsCod As Integer
        Public DesStr As String
        ''' <summary>The datum the system refers to, e.g. "WGS84".</summary>
        Public SysRef As String
        ''' <summary>"P" for a projected system, "G" for a geographic (lat/long) one.</summary>
        Public SysTyp As String
        ''' <summary>The system's length unit as an INSUNITS code (6 meters, 2 feet, 21 US survey feet, 0 degrees).</summary>
        Public UniVal As Integer
        ''' <summary>Lower-left and upper-right of the area of use in degrees (X longitude, Y latitude).</summary>
        Public GeoMin As Point3d
        Public GeoMax As Point3d
        ''' <summary>Lower-left and upper-right of the area of use in the system's own coordinates.</summary>
        Public CrdMin As Point3d
        Public CrdMax As Point3d
    End Structure

    ''' <summary>
    ''' A block of web map tiles (the usual 2^zoom by 2^zoom grid over Web Mercator), bounds inclusive.
    ''' </summary>
    Public Structure RowColWind
        Public RowMin As Integer
        Public RowMax As Integer
        Public ColMin As Integer
        Public ColMax As Integer
        Public ReadOnly Property TotCnt As Integer
            Get
                Return (RowMax - RowMin + 1) * (ColMax - ColMin + 1)
            End Get
        End Property
    End Structure

#Region "Drawing System"
    ''' <summary>
    ''' The code of the system assigned to the active drawing, or "" when none is.
    ''' </summary>
    Public Function DwgCodeGet() As String
        Using DwgTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            DwgCodeGet = GetDatabaseSys(SupExtDatabase.ActDbs)
            DwgTrn.Commit()
        End Using
    End Function

    ''' <summary>
    ''' Assigns a system to the active drawing inside the caller's transaction: the drawing's geographic
    ''' location object is replaced by one holding the system, and the code is also kept in the drawing's
    ''' "MapWorks" dictionary (record "ProjCode", tag "7.0"), where a drawing harvest reads it. An unknown
    ''' code changes nothing and gives False.
    ''' </summary>
    Public Function DwgCodeSet(SysCod As String) As Boolean
        Dim DatRec As PrjDatRec = SystemDetails(SysCod)
        If Not DatRec.ValRes Then Return False
        Dim DwgDbs As Database = SupExtDatabase.ActDbs
        Try
            Dim GeoOid As ObjectId = GeoDataId(DwgDbs)
            If Not GeoOid.IsNull Then CType(GeoOid.GetObject(OpenMode.ForWrite), GeoLocationData).EraseFromDb()
            Using GeoDat As New GeoLocationData
                GeoDat.BlockTableRecordId = SymbolUtilityServices.GetBlockModelSpaceId(DwgDbs)
                GeoDat.PostToDb()
                GeoDat.CoordinateSystem = DatRec.AutCod
            End Using
            SupExtDatabase.XRecordSet(DwgDbs, "MapWorks", "ProjCode", New ResultBuffer(New TypedValue(DxfCode.Text, "7.0"), New TypedValue(DxfCode.Text, DatRec.AutCod)))
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The code of the system held by a drawing's geographic location object, or "" when it has none.
    ''' Needs an open transaction on that drawing.
    ''' </summary>
    Public Function GetDatabaseSys(DwgDbs As Database) As String
        Dim GeoOid As ObjectId = GeoDataId(DwgDbs)
        If GeoOid.IsNull Then Return ""
        Dim SysStr As String = CType(GeoOid.GetObject(OpenMode.ForRead), GeoLocationData).CoordinateSystem
        ' The object gives the system's XML definition back; its <Name> is the code.
        If SysStr.TrimStart.StartsWith("<") Then SysStr = GenStrings.Extract(SysStr, "<Name>", "</Name>")
        Return SysStr.Trim
    End Function

    ''' <summary>
    ''' True when the active drawing has a system assigned.
    ''' </summary>
    Public Function SystemAssigned() As Boolean
        Return GenStrings.IsValid(DwgCodeGet())
    End Function

    Private Function GeoDataId(DwgDbs As Database) As ObjectId
        ' A drawing without a geographic location object may answer with an error instead of a null id.
        Try
            Return DwgDbs.GeoDataObject
        Catch ex As System.Exception
            Return ObjectId.Null
        End Try
    End Function
#End Region

#Region "Catalogue"
    ''' <summary>
    ''' Details of a system given by code or EPSG number; "" means the drawing's system. When the drawing
    ''' has none, the record is invalid and UniVal holds the drawing's INSUNITS.
    ''' </summary>
    Public Function SystemDetails(SysCod As String) As PrjDatRec
        Dim DatRec As New PrjDatRec
        Dim UseCod As String = If(GenStrings.IsValid(SysCod), SysCod, DwgCodeGet())
        Try
            Using CrdSys As GeoCoordinateSystem = GeoCoordinateSystem.Create(UseCod)
                DatRec = NewRecord(CrdSys)
            End Using
        Catch ex As System.Exception
            If Not GenStrings.IsValid(SysCod) Then DatRec.UniVal = SupExtUnits.InsUniVal()
        End Try
        Return DatRec
    End Function

    Private Function NewRecord(CrdSys As GeoCoordinateSystem) As PrjDatRec
        Dim DatRec As New PrjDatRec
        DatRec.ValRes = True
        DatRec.AutCod = CrdSys.ID
        DatRec.EpsCod = CrdSys.EpsgCode
        DatRec.DesStr = CrdSys.Description
        DatRec.SysRef = CrdSys.DatumId
        DatRec.SysTyp = If(CrdSys.Type = GeoCSType.Projected, "P", If(CrdSys.Type = GeoCSType.Geographic, "G", ""))
        DatRec.UniVal = CInt(CrdSys.Unit)
        DatRec.GeoMin = New Point3d(CrdSys.GeodeticExtents.MinPoint.X, CrdSys.GeodeticExtents.MinPoint.Y, 0)
        DatRec.GeoMax = New Point3d(CrdSys.GeodeticExtents.MaxPoint.X, CrdSys.GeodeticExtents.MaxPoint.Y, 0)
        DatRec.CrdMin = New Point3d(CrdSys.CartesianExtents.MinPoint.X, CrdSys.CartesianExtents.MinPoint.Y, 0)
        DatRec.CrdMax = New Point3d(CrdSys.CartesianExtents.MaxPoint.X, CrdSys.CartesianExtents.MaxPoint.Y, 0)
        Return DatRec
    End Function

    ''' <summary>
    ''' A one-line description of a system for a label or a title; "Invalid System" for an invalid record.
    ''' </summary>
    Public Function DisplayDescription(DatRec As PrjDatRec) As String
        If Not DatRec.ValRes Then Return "Invalid System"
        Return DatRec.AutCod & " - " & DatRec.DesStr
    End Function

    ''' <summary>
    ''' True when the system is a projected (plane) one.
    ''' </summary>
    Public Function IsProjected(SysCod As String) As Boolean
        Return SystemDetails(SysCod).SysTyp = "P"
    End Function

    ''' <summary>
    ''' The code of the system with an EPSG number, or "" when the catalogue has none.
    ''' </summary>
    Public Function FindAliasFromEpsg(EpsCod As Integer) As String
        If EpsCod <= 0 Then Return ""
        Return SystemDetails(CStr(EpsCod)).AutCod & ""
    End Function

    ''' <summary>
    ''' The EPSG number of a system, or 0 when the code is unknown.
    ''' </summary>
    Public Function FindEpsgFromAlias(SysCod As String) As Integer
        If Not GenStrings.IsValid(SysCod) Then Return 0
        Return SystemDetails(SysCod).EpsCod
    End Function

    ''' <summary>
    ''' The catalogue's categories, in catalogue order.
    ''' </summary>
    Public Function Categories() As List(Of String)
        Return GeoCoordinateSystem.CreateAll().Select(Function(CrdSys) CrdSys.Category).Distinct().ToList()
    End Function

    ''' <summary>
    ''' The category a system belongs to, or "" when the code is unknown.
    ''' </summary>
    Public Function FindCategory(SysCod As String) As String
        Try
            Using CrdSys As GeoCoordinateSystem = GeoCoordinateSystem.Create(SysCod)
                Return CrdSys.Category
            End Using
        Catch ex As System.Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The systems of one category.
    ''' </summary>
    Public Function Systems(CatNam As String) As List(Of PrjDatRec)
        Return GeoCoordinateSystem.CreateAll().Where(Function(CrdSys) CrdSys.Category = CatNam).Select(Function(CrdSys) NewRecord(CrdSys)).ToList()
    End Function

    ''' <summary>
    ''' The codes of the systems in unit DwgUni (an INSUNITS code) whose area of use holds the point,
    ''' given in those systems' own coordinates.
    ''' </summary>
    Public Function FindEnclosed(TstPnt As Point3d, DwgUni As Integer) As List(Of String)
        Dim EncLst As New List(Of String)
        For Each DatRec As PrjDatRec In GeoCoordinateSystem.CreateAll().Select(Function(CrdSys) NewRecord(CrdSys))
            If DatRec.UniVal = DwgUni AndAlso TstPnt.X >= DatRec.CrdMin.X AndAlso TstPnt.X <= DatRec.CrdMax.X AndAlso
                    TstPnt.Y >= DatRec.CrdMin.Y AndAlso TstPnt.Y <= DatRec.CrdMax.Y Then EncLst.Add(DatRec.AutCod)
        Next
        Return EncLst
    End Function

    ''' <summary>
    ''' The system's definition as well-known text, or "" when the code is unknown.
    ''' </summary>
    Public Function WktInfo(SysCod As String) As String
        Try
            Using CrdSys As GeoCoordinateSystem = GeoCoordinateSystem.Create(SysCod)
                Return CrdSys.WktRepresentation
            End Using
        Catch ex As System.Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The system's definition as XML, or "" when the code is unknown.
    ''' </summary>
    Public Function XmlInfo(SysCod As String) As String
        Try
            Using CrdSys As GeoCoordinateSystem = GeoCoordinateSystem.Create(SysCod)
                Return CrdSys.XmlRepresentation
            End Using
        Catch ex As System.Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The code of the system a projection text names: a code, an EPSG number, well-known text (a .prj
    ''' file) or an XML definition; "" when no catalogue system matches.
    ''' </summary>
    Public Function EvaluatePrjString(PrjStr As String) As String
        If Not GenStrings.IsValid(PrjStr) Then Return ""
        Try
            Using CrdSys As GeoCoordinateSystem = GeoCoordinateSystem.Create(PrjStr.Trim)
                Return CrdSys.ID
            End Using
        Catch ex As System.Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The system of a data file, from the .prj file beside it; "" when there is none or it names no
    ''' catalogue system.
    ''' </summary>
    Public Function FindProjection(FilNam As String) As String
        Dim PrjFil As String = Path.ChangeExtension(FilNam, ".prj")
        If Not File.Exists(PrjFil) Then Return ""
        Return EvaluatePrjString(File.ReadAllText(PrjFil))
    End Function

    ''' <summary>
    ''' Lets the user pick a system from the catalogue, starting at CurSys; "" when cancelled.
    ''' </summary>
    Public Function SelectSystem(CurSys As String) As String
        Using SysDlg As New ComSysSelect
            SysDlg.PasVal.Text = CurSys
            Autodesk.AutoCAD.ApplicationServices.Application.ShowModalDialog(SysDlg)
            Return SysDlg.PasVal.Text
        End Using
    End Function
#End Region

#Region "Transforms"
    ''' <summary>
    ''' A point moved from system SrcCod to system TarCod; unchanged when either code is unknown.
    ''' </summary>
    Public Function TransformPoint(SrcCod As String, TarCod As String, SrcPnt As Point3d) As Point3d
        Try
            Using PrjObj As New ProjectX(SrcCod, TarCod)
                PrjObj.TransformPoint(SrcPnt)
            End Using
        Catch ex As System.Exception
        End Try
        Return SrcPnt
    End Function

    ''' <summary>
    ''' Points moved from system SrcCod to system TarCod, as a new list; unchanged when either code is
    ''' unknown.
    ''' </summary>
    Public Function TransformPoints(SrcCod As String, TarCod As String, SrcPts As List(Of Point3d)) As List(Of Point3d)
        Dim TrnPts As New List(Of Point3d)(SrcPts)
        Try
            Using PrjObj As New ProjectX(SrcCod, TarCod)
                If TrnPts.Count > 0 Then PrjObj.TransformList(TrnPts)
            End Using
        Catch ex As System.Exception
        End Try
        Return TrnPts
    End Function

    ''' <summary>
    ''' Extents moved from system SrcCod to system TarCod by their two corners; unchanged when either
    ''' code is unknown.
    ''' </summary>
    Public Function TransformExtents(SrcCod As String, TarCod As String, SrcExt As Extents3d) As Extents3d
        Try
            Using PrjObj As New ProjectX(SrcCod, TarCod)
                PrjObj.TransformExtents(SrcExt)
            End Using
        Catch ex As System.Exception
        End Try
        Return SrcExt
    End Function

    ''' <summary>
    ''' A drawing point in LL84 (X longitude, Y latitude). ElvMet also turns Z from the drawing
    ''' system's unit into meters.
    ''' </summary>
    Public Function ToLatLon(DwgPnt As Point3d, ElvMet As Boolean) As Point3d
        Return ToLatLon(New List(Of Point3d)({DwgPnt}), ElvMet)(0)
    End Function

    Public Function ToLatLon(DwgPts As List(Of Point3d), ElvMet As Boolean) As List(Of Point3d)
        Dim DwgCod As String = DwgCodeGet()
        Dim GeoPts As List(Of Point3d) = TransformPoints(DwgCod, "LL84", DwgPts)
        If ElvMet Then GeoPts = ScaleElev(GeoPts, SupExtUnits.UnitScale(SystemDetails(DwgCod).UniVal, 6))
        Return GeoPts
    End Function

    ''' <summary>
    ''' An LL84 point (X longitude, Y latitude) in drawing coordinates. ElvUni -1 keeps Z as it is; any
    ''' other value takes Z as meters (as the web elevation services give it) and turns it into the
    ''' drawing system's unit.
    ''' </summary>
    Public Function FromLatLon(GeoPnt As Point3d, ElvUni As Integer) As Point3d
        Return FromLatLon(New List(Of Point3d)({GeoPnt}), ElvUni)(0)
    End Function

    Public Function FromLatLon(GeoPts As List(Of Point3d), ElvUni As Integer) As List(Of Point3d)
        Dim DwgCod As String = DwgCodeGet()
        Dim DwgPts As List(Of Point3d) = TransformPoints("LL84", DwgCod, GeoPts)
        If ElvUni >= 0 Then DwgPts = ScaleElev(DwgPts, SupExtUnits.UnitScale(6, SystemDetails(DwgCod).UniVal))
        Return DwgPts
    End Function

    Private Function ScaleElev(PntLst As List(Of Point3d), SclFac As Double) As List(Of Point3d)
        Return PntLst.Select(Function(Pnt) New Point3d(Pnt.X, Pnt.Y, Pnt.Z * SclFac)).ToList()
    End Function
#End Region

#Region "Web Map Tiles"
    ''' <summary>
    ''' The tiles of a zoom level that cover LL84 extents.
    ''' </summary>
    Public Function TileWindow(GeoExt As Extents3d, ZomLev As Integer) As RowColWind
        Dim TilWin As New RowColWind
        TilWin.ColMin = TileColumn(GeoExt.MinPoint.X, ZomLev)
        TilWin.ColMax = TileColumn(GeoExt.MaxPoint.X, ZomLev)
        ' Rows count down from the north edge.
        TilWin.RowMin = TileRow(GeoExt.MaxPoint.Y, ZomLev)
        TilWin.RowMax = TileRow(GeoExt.MinPoint.Y, ZomLev)
        Return TilWin
    End Function

    ''' <summary>
    ''' The LL84 point of a tile's north-west corner (X longitude, Y latitude).
    ''' </summary>
    Public Function TileCoordinates(ColIdx As Integer, RowIdx As Integer, ZomLev As Integer) As Point3d
        Dim TilCnt As Double = 2 ^ ZomLev
        Dim LatRad As Double = Math.Atan(Math.Sinh(Math.PI * (1 - 2 * RowIdx / TilCnt)))
        Return New Point3d(ColIdx / TilCnt * 360.0 - 180.0, LatRad * 180.0 / Math.PI, 0)
    End Function

    ''' <summary>
    ''' A tile's LL84 corners: lower-left, upper-left, upper-right, lower-right.
    ''' </summary>
    Public Function TileExtents(RowIdx As Integer, ColIdx As Integer, ZomLev As Integer) As List(Of Point3d)
        Dim UppLft As Point3d = TileCoordinates(ColIdx, RowIdx, ZomLev)
        Dim LowRgt As Point3d = TileCoordinates(ColIdx + 1, RowIdx + 1, ZomLev)
        Return New List(Of Point3d)({New Point3d(UppLft.X, LowRgt.Y, 0), UppLft, New Point3d(LowRgt.X, UppLft.Y, 0), LowRgt})
    End Function

    Private Function TileColumn(LonDeg As Double, ZomLev As Integer) As Integer
        Dim TilCnt As Integer = CInt(2 ^ ZomLev)
        Return Math.Max(0, Math.Min(TilCnt - 1, CInt(Math.Floor((LonDeg + 180.0) / 360.0 * TilCnt))))
    End Function

    Private Function TileRow(LatDeg As Double, ZomLev As Integer) As Integer
        Dim TilCnt As Integer = CInt(2 ^ ZomLev)
        ' Web Mercator ends at about 85.0511 degrees north and south.
        Dim LatRad As Double = Math.Max(-85.0511, Math.Min(85.0511, LatDeg)) * Math.PI / 180.0
        Dim RowVal As Double = (1 - Math.Log(Math.Tan(LatRad) + 1 / Math.Cos(LatRad)) / Math.PI) / 2 * TilCnt
        Return Math.Max(0, Math.Min(TilCnt - 1, CInt(Math.Floor(RowVal))))
    End Function

    ''' <summary>
    ''' Draws the extents of data file FilNam as a box with a label in model space (moved from the file's
    ''' system SysCod into the drawing's when both are known and differ), grouped, inside the caller's
    ''' transaction; gives the group's id.
    ''' </summary>
    Public Function DrawTileBox(FilNam As String, SysCod As String, FilExt As Extents3d, LabStr As String) As ObjectId
        Dim BoxLst As List(Of ObjectId) = ComSupport.DrawMapTile(FilExt, SysCod, LabStr)
        For Each GrpOid As ObjectId In SupExtGroup.GroupDictionary(SupExtDatabase.ActDbs).Values
            Dim GrpObj As Group = GrpOid.GetObject(OpenMode.ForRead)
            If GrpObj.GetAllEntityIds.Contains(BoxLst(0)) Then Return GrpOid
        Next
        Return ObjectId.Null
    End Function
#End Region

End Module
