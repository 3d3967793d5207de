Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime

Public Module GeoMarker

    ''' <summary>Use AutoCAD Commands used by MapWorks (Bounds Extractor)</summary>
    ''' <remarks>Unlikely to ever be False.</remarks>
    Public Const PosMrkSup As Boolean = True

    Public Structure MarkerData
        Public InsPnt As Point3d
        Public TxtStr As String
        Public NotStr As String
    End Structure

    ''' <summary>
    ''' Add a Geo Marker to the Drawing.
    ''' </summary>
    ''' <returns>ObjectId</returns>
    Public Function Add(LocDat As MarkerData) As ObjectId

        Add = ObjectId.Null
        ' Needs an open top transaction on the active database; the new marker is registered with
        ' it and committing is left to the caller.
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.TopTransaction
        Dim BlkTbl As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
        ' ... Setup MText
        Dim GeoSiz As Double = CType(Core.Application.GetSystemVariable("GEOMARKPOSITIONSIZE"), Double)
        Using MayTxt As New MText()
            MayTxt.SetDatabaseDefaults()
            ' ... Center point.
            MayTxt.Location = PntPolar(LocDat.InsPnt, 45, GeoSiz * 2, Double.MinValue)
            ' ... The MText content of the geo-position marker
            MayTxt.Contents = LocDat.TxtStr
            ' ... Geo Marker
            Dim GeoMrk As New GeoPositionMarker
            GeoMrk.SetDatabaseDefaults()
            GeoMrk.Position = LocDat.InsPnt
            GeoMrk.Radius = GeoSiz
            GeoMrk.MText = MayTxt
            ' The landing gap is a quarter of the text height set by the database defaults.
            GeoMrk.LandingGap = MayTxt.TextHeight * 0.25
            GeoMrk.Notes = LocDat.NotStr
            BlkTbl.AppendEntity(GeoMrk)
            ActTrn.AddNewlyCreatedDBObject(GeoMrk, True)
            Add = GeoMrk.ObjectId
        End Using

    End Function

    ''' <summary>
    ''' Get Geo Marker Custom Data.
    ''' </summary>
    ''' <param name="ChkOid">Object Id reference.</param>
    ''' <returns>MarkerData</returns>
    Public Function GetData(ChkOid As ObjectId) As MarkerData

        GetData = New MarkerData With {.TxtStr = "???", .NotStr = ""}
        ' ChkOid must reference a GeoPositionMarker, otherwise the cast throws; the object is
        ' opened through the current top transaction.
        Dim GetMrk As GeoPositionMarker = CType(ChkOid.GetObject(OpenMode.ForRead), GeoPositionMarker)
        GetData.InsPnt = GetMrk.Position
        GetData.TxtStr = GetMrk.Text
        GetData.NotStr = GetMrk.Notes

    End Function

End Module ' GeoMarker
