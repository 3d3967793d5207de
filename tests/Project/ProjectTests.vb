Option Strict Off
Imports System.IO
Imports System.Reflection
Imports Xunit

Namespace ProjectTests

    ''' <summary>
    ''' MapWorks' Project module (coordinate systems), called as the plug-in's forms and commands call it, in
    ''' this process on bin/MapWorks.dll and the AutoCAD stand-in's one open drawing.
    ''' </summary>
    Public Class ProjectTests

        Private Shared ReadOnly Plugin As Assembly = Assembly.LoadFrom(Path.Combine(Run.BinDir(), "MapWorks.dll"))
        Private Shared ReadOnly PrjTyp As Type = Plugin.GetType("MapWorks.Project")

        Private Shared Function Prj(Name As String, ParamArray Args() As Object) As Object
            Return PrjTyp.InvokeMember(Name, BindingFlags.InvokeMethod Or BindingFlags.Public Or BindingFlags.Static, Nothing, Nothing, Args)
        End Function

        Private Shared Function Pnt(X As Double, Y As Double, Z As Double) As Object
            Return Activator.CreateInstance(PrjTyp.GetMethod("TileCoordinates").ReturnType, X, Y, Z)
        End Function

        Private Shared Function ActDbs() As Object
            Return Plugin.GetType("MapWorks.SupExtDatabase").GetMethod("ActDbs").Invoke(Nothing, Nothing)
        End Function

        ''' <summary>DwgCodeSet inside a transaction of the drawing, as the system dialogs call it.</summary>
        Private Shared Function SetSystem(Code As String) As Boolean
            Dim Trn = ActDbs().TransactionManager.StartTransaction()
            Try
                SetSystem = Prj("DwgCodeSet", Code)
                Trn.Commit()
            Finally
                Trn.Dispose()
            End Try
        End Function

        <Fact>
        Public Sub DrawingSystemIsAssignedReadBackAndKeptInTheSavedDrawing()
            ' An EPSG number is taken and kept as the system's code.
            Assert.True(SetSystem("32610"))
            Assert.True(CBool(Prj("SystemAssigned")))
            Assert.Equal("UTM84-10N", CStr(Prj("DwgCodeGet")))
            ' A second assignment replaces the first.
            Assert.True(SetSystem("UTM84-56S"))
            Assert.Equal("UTM84-56S", CStr(Prj("DwgCodeGet")))
            Dim Db = ActDbs()
            Dim VerTyp As Type = Db.GetType().Assembly.GetType("Autodesk.AutoCAD.DatabaseServices.DwgVersion")
            Dim ModTyp As Type = Db.GetType().Assembly.GetType("Autodesk.AutoCAD.DatabaseServices.FileOpenMode")
            Dim DwgFil As String = Path.Combine(Run.TempDir(), "system.dwg")
            Db.SaveAs(DwgFil, [Enum].Parse(VerTyp, "Current"))
            Dim Copy = Activator.CreateInstance(Db.GetType(), False, True)
            Copy.ReadDwgFile(DwgFil, [Enum].Parse(ModTyp, "OpenForReadAndAllShare"), True, "")
            Dim Trn = Copy.TransactionManager.StartTransaction()
            Assert.Equal("UTM84-56S", CStr(Prj("GetDatabaseSys", Copy)))
            Trn.Commit()
            Trn.Dispose()
        End Sub

        <Fact>
        Public Sub PointsGoBetweenLL84AndUtmToTheMillimetreAndBack()
            ' Reference values from an independent transverse Mercator series (Krueger, 6th order, WGS84).
            Assert.True(SetSystem("UTM84-10N"))
            Dim Utm = Prj("FromLatLon", Pnt(-122.5, 37.75, 12.0), -1)
            Assert.InRange(CDbl(Utm.X), 544047.4121, 544047.4131)
            Assert.InRange(CDbl(Utm.Y), 4178195.2562, 4178195.2572)
            Assert.Equal(12.0, CDbl(Utm.Z))
            Dim Geo = Prj("ToLatLon", Utm, False)
            Assert.InRange(CDbl(Geo.X), -122.50000001, -122.49999999)
            Assert.InRange(CDbl(Geo.Y), 37.74999999, 37.75000001)
            ' A southern zone carries the 10,000 km false northing.
            Dim Sth = Prj("TransformPoint", "LL84", "UTM84-56S", Pnt(151.2, -33.85, 0.0))
            Assert.InRange(CDbl(Sth.X), 333471.8144, 333471.8154)
            Assert.InRange(CDbl(Sth.Y), 6253018.1688, 6253018.1698)
        End Sub

        <Fact>
        Public Sub EpsgNumbersAndCodesAnswerBothWays()
            Assert.Equal("UTM84-10N", CStr(Prj("FindAliasFromEpsg", 32610)))
            Assert.Equal(32610, CInt(Prj("FindEpsgFromAlias", "UTM84-10N")))
            Assert.Equal(4326, CInt(Prj("FindEpsgFromAlias", "LL84")))
            ' A .prj file's well-known text names the catalogue system with the same projection.
            Dim EsrWkt As String = "PROJCS[""WGS_1984_UTM_Zone_10N"",GEOGCS[""GCS_WGS_1984"",DATUM[""D_WGS_1984"",SPHEROID[""WGS_1984"",6378137.0,298.257223563]]," &
                "PRIMEM[""Greenwich"",0.0],UNIT[""Degree"",0.0174532925199433]],PROJECTION[""Transverse_Mercator""],PARAMETER[""False_Easting"",500000.0]," &
                "PARAMETER[""False_Northing"",0.0],PARAMETER[""Central_Meridian"",-123.0],PARAMETER[""Scale_Factor"",0.9996],PARAMETER[""Latitude_Of_Origin"",0.0],UNIT[""Meter"",1.0]]"
            Assert.Equal("UTM84-10N", CStr(Prj("EvaluatePrjString", EsrWkt)))
        End Sub

        <Fact>
        Public Sub AnUnknownCodeIsRefused()
            Assert.True(SetSystem("UTM84-10N"))
            Assert.False(SetSystem("NOPE99"))
            Assert.Equal("UTM84-10N", CStr(Prj("DwgCodeGet")))
            Assert.False(CBool(Prj("SystemDetails", "NOPE99").ValRes))
            Assert.Equal("", CStr(Prj("FindAliasFromEpsg", 99999)))
            Assert.Equal(0, CInt(Prj("FindEpsgFromAlias", "NOPE99")))
            ' A point given to an unknown system comes back as it was.
            Dim Same = Prj("TransformPoint", "LL84", "NOPE99", Pnt(1.0, 2.0, 3.0))
            Assert.Equal(1.0, CDbl(Same.X))
            Assert.Equal(2.0, CDbl(Same.Y))
        End Sub

        <Fact>
        Public Sub WebTilesCoveringLL84ExtentsFollowTheSlippyMapGrid()
            ' Zoom 14 over -123..-122.9 east and 42.0..42.1 north: columns 2594-2598, rows 6075-6082.
            Dim ExtTyp As Type = PrjTyp.GetMethod("TileWindow").GetParameters()(0).ParameterType
            Dim Win = Prj("TileWindow", Activator.CreateInstance(ExtTyp, Pnt(-123.0, 42.0, 0.0), Pnt(-122.9, 42.1, 0.0)), 14)
            Assert.Equal(New Integer() {2594, 2598, 6075, 6082}, New Integer() {CInt(Win.ColMin), CInt(Win.ColMax), CInt(Win.RowMin), CInt(Win.RowMax)})
            Assert.Equal(40, CInt(Win.TotCnt))
            ' A tile's corner list runs lower-left, upper-left, upper-right, lower-right.
            Dim Cor = Prj("TileExtents", 6075, 2594, 14)
            Assert.InRange(CDbl(Cor(1).X), -123.00293, -123.00292)
            Assert.InRange(CDbl(Cor(1).Y), 42.11452, 42.11453)
            Assert.True(CDbl(Cor(0).Y) < CDbl(Cor(1).Y) AndAlso CDbl(Cor(3).X) > CDbl(Cor(0).X))
        End Sub

    End Class

End Namespace
