' Interactive routines that tie drawing geometry and survey points to a horizontal alignment. They
' convert selected linework into alignments, copy alignments back out as polylines, label and
' invert station/offset values, rotate or snap survey points, tag polylines as related figures,
' and zoom to a station. The station/offset maths is left to Alignments.StationOffset and
' Alignments.PointLocation, which take and return northing before easting. Drawing points are
' therefore passed as Y then X and rebuilt as Point3d(easting, northing). Choices that persist
' between runs are kept in the registry under a MapWorks subkey per routine, and entity tags use
' the DSMW_UPDATE and DSMW_CENREL extended-data applications.
Option Explicit On
Option Infer On


Imports DNS = DotNetSupp

Imports ACDB = Autodesk.AutoCAD.DatabaseServices
Imports ACED = Autodesk.AutoCAD.EditorInput
Imports ACGM = Autodesk.AutoCAD.Geometry

Imports Acap = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Acgi = Autodesk.AutoCAD.GraphicsInterface
Imports Acdbmgd = Autodesk.AutoCAD.DatabaseServices

Module AliCmdUtils

    ''' <summary>
    ''' Turns each selected line, arc, polyline or feature line into a new alignment named
    ''' &lt;base&gt;-NNN, all starting at the entered station. Source data is read and committed in
    ''' one transaction, the alignments are created after it closes, and a second transaction copies
    ''' each source layer onto its alignment and optionally erases the sources.
    ''' </summary>
    Public Sub ConvertEnts()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        ' Registry subkey under which the last begin station is remembered as the next default.
        Dim SubKey As String = "AliCnvEnt"

        Dim OptStr As New ACED.PromptStringOptions($"{vbCrLf}DS> Base Name:") With {
            .DefaultValue = DNS.GenDateTime.DateTimeKey(Nothing)
        }
        Dim ResStr As ACED.PromptResult = SupExtEditor.ActEdt.GetString(OptStr)
        ' Escaping any of the three prompts exits before the registry or the drawing is touched.
        If ResStr.Status <> ACED.PromptStatus.OK Then Exit Sub

        Dim OptDbl As New ACED.PromptDoubleOptions($"{vbCrLf}DS> Begin Station:") With {
            .DefaultValue = DNS.GenRegistry.RegGetValue("MapWorks", SubKey, "StaVal", 0.0)
        }
        Dim ResDbl As ACED.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(OptDbl)
        If ResDbl.Status <> ACED.PromptStatus.OK Then Exit Sub

        Dim TvsEnts As New List(Of ACDB.TypedValue)
        ' A DXF start-code filter with a comma-separated list accepts any one of these entity
        ' types and drops everything else from the pick set.
        TvsEnts.Add(New ACDB.TypedValue(ACDB.DxfCode.Start, String.Join(",", "AECC_FEATURE_LINE", "ARC", "LINE", "LWPOLYLINE", "POLYLINE")))

        Dim SofEnts As New ACED.SelectionFilter(TvsEnts.ToArray)
        Dim SelEnts As ACED.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SofEnts)
        If SelEnts.Status <> ACED.PromptStatus.OK Then Exit Sub

        ' Suffix counter: for base ROAD the keys run ROAD-001, ROAD-002 and so on, one per
        ' selected entity in selection order, so the dictionary Add calls below never meet a
        ' duplicate key within one run.
        Dim IndInc As Integer = 1

        Dim NewOids As New List(Of ACDB.ObjectId)
        Dim OldOids As New List(Of ACDB.ObjectId)
        ' AliVerts and LayOids share keys, holding the vertex list and the source layer recorded
        ' for each new alignment name.
        Dim AliVerts As New Dictionary(Of String, List(Of Vertex3d))
        Dim AliPoints As New Dictionary(Of String, List(Of ACGM.Point2d))

        Dim NewKey As String
        NewKey = $"{ResStr.StringResult}-{IndInc.ToString("000")}"

        Dim LayOids As New Dictionary(Of String, ACDB.ObjectId)
        ' Reported alignment name paired with the new horizontal ObjectId, filled after creation
        ' and used to restore layers.
        Dim AliInfos As New List(Of KeyValuePair(Of String, ACDB.ObjectId))

        ' Stored before processing, so the entered station becomes the next default even if
        ' creation later goes wrong.
        DNS.GenRegistry.RegPutValue("MapWorks", SubKey, "StaVal", ResDbl.Value)
        Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each EntID As ACDB.ObjectId In SelEnts.Value.GetObjectIds
                Using ENT As ACDB.Entity = EntID.GetObject(ACDB.OpenMode.ForRead)
                    ' One vertex list, bulges included, per source entity; this list is what
                    ' CreateFromPoly later builds the alignment from.
                    Dim AliVert As List(Of Vertex3d) = GenFigures.GetData(ENT)
                    AliVerts.Add(NewKey, AliVert)
                    LayOids.Add(NewKey, ENT.LayerId)
                    If EntID.ObjectClass.DxfName.ToUpper = "POLYLINE" Or
                        EntID.ObjectClass.DxfName.ToUpper = "AECC_FEATURE_LINE" Then
                        Using CRV As ACDB.Curve = ENT
                            Using PLN As New ACDB.Polyline(AliVert.Count)
                                ' Vertices
                                For IDX = 0 To AliVert.Count - 1
                                    PLN.AddVertexAt(IDX, SupExtPoint3d.To2D(AliVert(IDX).Point), AliVert(IDX).Bulge, 0, 0)
                                Next
                                ' Station Offset
                                Dim AliPts As New List(Of ACGM.Point2d)
                                For CrvParam As Double = PLN.StartParam To PLN.EndParam
                                    PLN.GetPointAtParameter(CrvParam)
                                    Dim CrvPoint3d As ACGM.Point3d = CRV.GetPointAtParameter(CrvParam)
                                    Dim CrvDist As Double = PLN.GetDistanceAtParameter(CrvParam)
                                    AliPts.Add(New ACGM.Point2d(CrvDist, CrvPoint3d.Z))
                                Next
                                AliPoints.Add(NewKey, AliPts)
                            End Using
                        End Using
                    End If
                    ' Advanced for every entity, whether or not it went through the polyline
                    ' branch, so each name stays in step with the selection order.
                    IndInc += 1
                    NewKey = $"{ResStr.StringResult}-{IndInc.ToString("000")}"
                    ' Source ids kept for the optional erase at the end.
                    OldOids.Add(EntID)
                End Using
            Next
            TR.Commit()
        End Using

        For Each KvaVert As KeyValuePair(Of String, List(Of Vertex3d)) In AliVerts
            ' One call per recorded vertex list, in key insertion order, each with the same begin
            ' station and with the key as the requested name.
            Dim StnInfo As Alignments.AlignInfo = Alignments.CreateFromPoly(KvaVert.Value, KvaVert.Key, ResDbl.Value, Nothing)
            AliInfos.Add(New KeyValuePair(Of String, ACDB.ObjectId)(StnInfo.AliNam, StnInfo.HorOid))
            NewOids.Add(StnInfo.HorOid)
        Next

        Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each KvaInfo As KeyValuePair(Of String, ACDB.ObjectId) In AliInfos
                ' Entries whose id is not valid are skipped, and no layer is set for them.
                If KvaInfo.Value.IsValid Then
                    Using ENT As ACDB.Entity = KvaInfo.Value.GetObject(ACDB.OpenMode.ForWrite)
                        ' LayOids is keyed by the requested name, so this lookup finds the source
                        ' layer only when AliNam comes back equal to that key.
                        ENT.LayerId = LayOids(KvaInfo.Key)
                    End Using
                End If
            Next

            ' DELOBJ above zero deletes the source objects after conversion; at 0 the originals
            ' stay in the drawing.
            If Acap.GetSystemVariable("DELOBJ") > 0 Then SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, OldOids)
            TR.Commit()
        End Using

        ' Making the new alignments the current selection set is what lets the P (Previous) hint
        ' in the next message pick them.
        SupExtEditor.SetSelection(SupExtEditor.ActEdt, NewOids)
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), $"DS> Use P for Previous to Select Alignments ...", True)

    End Sub

    ''' <summary>
    ''' Adds to model space an independent polyline copy of the horizontal geometry of each selected
    ''' alignment, and reports how many were added.
    ''' </summary>
    Public Sub CreatePolys()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        SupExtEditor.EchoString(SupExtEditor.ActEdt(), $"DS> Select Alignments to process ...", True)
        Dim AliOids As List(Of ACDB.ObjectId) = Alignments.SelectAlignments()
        If AliOids.Count <= 0 Then Exit Sub

        Dim PolCnt As Integer = 0
        Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim msModel As ACDB.BlockTableRecord =
                SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), ACDB.OpenMode.ForWrite)
            For Each AliOid As ACDB.ObjectId In AliOids
                Dim HorPoly As Acdbmgd.Polyline = Alignments.GetPolyLine(AliOid)
                ' Alignments for which GetPolyLine returns Nothing are skipped and not counted.
                If HorPoly IsNot Nothing Then
                    ' Clone gives a new polyline that is not yet in the database.
                    ' SetDatabaseDefaults then applies the drawing's current layer, colour and
                    ' other defaults, so the copy does not carry the alignment's own properties.
                    Dim NewPoly As Acdbmgd.Polyline = CType(HorPoly.Clone, Acdbmgd.Polyline)
                    NewPoly.SetDatabaseDefaults()
                    msModel.AppendEntity(NewPoly)
                    ' Registering the entity with the transaction makes the commit keep it, or an
                    ' abort discard it.
                    TR.AddNewlyCreatedDBObject(NewPoly, True)
                    PolCnt += 1
                End If
            Next
            TR.Commit()
        End Using

        SupExtEditor.EchoString(SupExtEditor.ActEdt(), $"DS> Total of ({PolCnt}) Polylines added to drawing.", True)

    End Sub

    ''' <summary>
    ''' Labels points with their station and offset on one chosen alignment, either as AliStaOfs
    ''' block inserts or as multileaders. It repeats until Enter or cancel at the main prompt. Each
    ''' round gathers a point list, then writes all of that round's labels in one transaction and
    ''' tags them with DSMW_UPDATE data pointing back at the alignment.
    ''' </summary>
    Public Sub LabelStaOfs()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        ' Serves as both the block name and the registry subkey.
        Dim SubKey As String = "AliStaOfs"

        ' Create Block Definition
        Using TR As ACDB.Transaction =
            SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim BLT As ACDB.BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(ACDB.OpenMode.ForWrite)
            '
            If BLT.Has(SubKey) = False Then
                Using BtrDef As New ACDB.BlockTableRecord
                    BtrDef.Name = SubKey
                    BLT.Add(BtrDef)
                    TR.AddNewlyCreatedDBObject(BtrDef, True)
                    Dim P3Ds As New List(Of String)
                    ' These definition strings are interpreted by SupExtBlockRec.AddStrings. The
                    ' STATION and OFFSET entries match the attribute keys filled in at insert time
                    ' below.
                    P3Ds.Add("LL,0,-0.5,0.0,0.5,0.0")
                    P3Ds.Add("LL,0,0.0,-0.5,0.0,0.5")
                    P3Ds.Add("TA,0,0.75,0.25,STATION,1.0,BL")
                    P3Ds.Add("TA,0,0.75,-1.25,OFFSET,1.0,BL")
                    SupExtBlockRec.AddStrings(BtrDef, P3Ds)
                End Using
            End If
            TR.Commit()
        End Using

        Dim AliInfo As Alignments.AlignInfo = Alignments.SelectAlignment()

        If AliInfo.HorOid.IsValid = False Then Exit Sub

        ' Last chosen label mode, Block by default. Only the mode-switch keywords reach the branch
        ' that saves it, so the values written back are Block or Leader.
        Dim PrcMod As String = CType(DNS.GenRegistry.RegGetValue("MapWorks", "AliStaOfs", "PrcMod", "Block"), String)

        Dim ExitLoop As Boolean = False
        While ExitLoop = False

            ' Starts as the default Point3d. It becomes a picked leader end only when a single
            ' point is picked in Leader mode and the second prompt succeeds.
            Dim PntLdr As New ACGM.Point3d : PntLdr = Nothing
            Dim PntLst As New List(Of ACGM.Point3d)

            ' The doubled braces print the mode in braces, e.g. {Block Mode}. Only the keyword
            ' that switches to the other mode is offered.
            Dim OptPto As New ACED.PromptPointOptions($"{vbCrLf}DS> {{{PrcMod} Mode}} Pick Point or:")

            If PrcMod = "Block" Then OptPto.Keywords.Add("Leader")
            If PrcMod = "Leader" Then OptPto.Keywords.Add("Block")
            OptPto.Keywords.Add("Objects")
            OptPto.Keywords.Add("Points")
            OptPto.Keywords.Add("Random")
            OptPto.Keywords.Add("Vertices")
            ' AllowNone lets Enter end the command through the None status.
            OptPto.AllowNone = True

            Dim ResPto As ACED.PromptPointResult = SupExtEditor.ActEdt.GetPoint(OptPto)
            If ResPto.Status = ACED.PromptStatus.OK Then
                PntLst.Add(ResPto.Value)
                If PrcMod = "Leader" Then
                    Dim OptPtl As New ACED.PromptPointOptions($"{vbCrLf}DS> Leader Second Point:") With {
                    .UseBasePoint = True, .BasePoint = ResPto.Value}
                    ' Rubber-bands from the first point. If this prompt is not accepted, the label
                    ' is still made with a computed leader end.
                    Dim ResPtl As ACED.PromptPointResult = SupExtEditor.ActEdt.GetPoint(OptPtl)
                    If ResPtl.Status = ACED.PromptStatus.OK Then
                        PntLdr = ResPtl.Value
                    End If
                End If
            ElseIf ResPto.Status = ACED.PromptStatus.Keyword Then
                Select Case ResPto.StringResult
                    Case "Objects"
                        ' Any entity type can be picked. Its points come from SupExtEntity.Points
                        ' and are labelled against the alignment, not against the object; the
                        ' transaction only reads and is disposed without a commit.
                        Dim ResEnts As ACED.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection()
                        If ResEnts.Status <> ACED.PromptStatus.OK Then Exit Select
                        Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            Dim EntOids As ACDB.ObjectId() = ResEnts.Value.GetObjectIds
                            For IDX As Integer = 0 To EntOids.Length - 1
                                Dim AliOid As ACDB.ObjectId = EntOids(IDX)
                                Dim HorEnt As ACDB.Entity = AliOid.GetObject(ACDB.OpenMode.ForRead)
                                PntLst.AddRange(SupExtEntity.Points(HorEnt, New PointParms()).ToArray)
                            Next
                        End Using
                    Case "Points"
                        Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, $"DS> Select Points ...", True)
                            Dim PnoLst As List(Of SurveyPoint) = Points.SelectPoints("")
                            If PnoLst.Count > 0 Then
                                For Each PnoRec As SurveyPoint In PnoLst
                                    PntLst.Add(PnoRec.Location)
                                Next
                            End If
                            TR.Commit()
                        End Using
                    ' Collects points until a pick is not accepted. A repeat pick of exactly the
                    ' same point is ignored, and each accepted point gets a temporary dot that
                    ' DrawClear removes before labelling.
                    Case "Random"
                        Dim ExitRnd As Boolean = False
                        While ExitRnd = False
                            Dim OptPnt As New ACED.PromptPointOptions($"{vbCrLf}DS> Pick Point:") With {.AllowNone = True}
                            Dim ResPnt As ACED.PromptPointResult = SupExtEditor.ActEdt.GetPoint(OptPnt)
                            If ResPnt.Status = ACED.PromptStatus.OK Then
                                If PntLst.Contains(ResPnt.Value) = False Then
                                    SupExtEditor.DrawDot(SupExtEditor.ActEdt(), ResPnt.Value, 4)
                                    PntLst.Add(ResPnt.Value)
                                End If
                            Else
                                ExitRnd = True
                            End If
                        End While
                    ' Labels the alignment's own points, as SupExtEntity.Points returns them for
                    ' the horizontal entity.
                    Case "Vertices"
                        Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            Dim HorEnt As ACDB.Entity = AliInfo.HorOid.GetObject(ACDB.OpenMode.ForRead)
                            PntLst.AddRange(SupExtEntity.Points(HorEnt, New PointParms()).ToArray)
                        End Using
                    ' Only the mode keywords land here. Switching adds no points, so the round
                    ' writes nothing, the prompt repeats in the new mode, and the mode is saved
                    ' for later runs.
                    Case Else
                        PrcMod = ResPto.StringResult
                        DNS.GenRegistry.RegPutValue("MapWorks", "AliStaOfs", "PrcMod", PrcMod)
                End Select
            ElseIf ResPto.Status = ACED.PromptStatus.Cancel Then
                ' Cancel and Enter both end the loop. The point list is empty then, so nothing is
                ' written; any other status simply repeats the prompt.
                ExitLoop = True
            ElseIf ResPto.Status = ACED.PromptStatus.None Then
                ExitLoop = True
            End If
            ' Runs once per round for whatever that round gathered: one picked point, or a whole
            ' list from Objects, Points, Random or Vertices.
            If PntLst.Count > 0 Then
                SupExtEditor.DrawClear(SupExtEditor.ActEdt())
                Dim Oids As New List(Of ACDB.ObjectId)
                Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim msModel As ACDB.BlockTableRecord =
                    SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), ACDB.OpenMode.ForWrite)
                    For Each PntLoc As ACGM.Point3d In PntLst
                        Dim SotSta, SotOff As Double
                        ' StationOffset takes northing then easting (Y, X); points it cannot
                        ' resolve get no label.
                        If Alignments.StationOffset(AliInfo.HorOid, PntLoc.Y, PntLoc.X, SotSta, SotOff) Then
                            If PrcMod = "Block" Then
                                Dim BlcRec As ACDB.BlockTableRecord =
                                    SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs(), "AliStaOfs", ACDB.OpenMode.ForWrite)
                                ' Inserted at the point with a scale equal to the drawing's text
                                ' size and rotation 0. Station text uses MapDefault.AliStaFmt, and
                                ' the offset uses a format built from the drawing's linear
                                ' precision.
                                Dim BlcRef As ACDB.BlockReference = SupExtBlockRec.AddInsert(
                                            msModel, BlcRec, PntLoc, SupExtDatabase.ActDbs.Textsize, 0,
                                            New Dictionary(Of String, String) From {
                                                {"STATION", SotSta.ToString(MapDefault.AliStaFmt)},
                                                {"OFFSET", SotOff.ToString(DNS.GenFormat.FormatStr(SupExtDatabase.ActDbs.Luprec, False))}})
                                Oids.Add(BlcRef.ObjectId)
                            ElseIf PrcMod = "Leader" Then
                                ' Without a picked second point, the leader ends at a point from
                                ' PntPolar at 45 and three text heights away; for a text size of
                                ' 2.5 that distance is 7.5.
                                If SupExtPoint3d.IsValid(PntLdr) = False Then
                                    PntLdr = ExtMath.PntPolar(PntLoc, 45, SupExtDatabase.ActDbs.Textsize * 3, Double.MinValue)
                                End If
                                Dim MleString As String = MapDefault.AliLeaFmt
                                ' Each [ST,n] and [OF,n] token for n from 0 to 8 is replaced with
                                ' the value at n decimals. The station format puts a plus sign
                                ' before the last two whole digits, so 1234.567 with [ST,2] gives
                                ' 12+34.57, and an offset of -3.21 with [OF,1] gives -3.2.
                                For IDX As Integer = 0 To 8
                                    MleString = MleString.Replace($"[ST,{IDX.ToString}]",
                                                                  SotSta.ToString("0+00." & StrDup(IDX, "0")))
                                    MleString = MleString.Replace($"[OF,{IDX.ToString}]",
                                                                  SotOff.ToString("0." & StrDup(IDX, "0")))
                                Next
                                Oids.Add(SupExtBlockRec.AddMleader(msModel, PntLoc, PntLdr, MleString))
                                ' Reset, so the next point in the list gets its own computed
                                ' leader end instead of reusing this one.
                                PntLdr = New ACGM.Point3d
                            End If
                        End If
                    Next
                    ' The application name has to be registered in the drawing before extended
                    ' data naming it can be attached.
                    SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
                    Using RB As New ACDB.ResultBuffer
                        ' The same buffer goes to every label of the round: the application name,
                        ' the tag SO1 and the alignment's handle, which ties each label to the
                        ' alignment it was measured from.
                        RB.Add(New ACDB.TypedValue(ACDB.DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                        RB.Add(New ACDB.TypedValue(ACDB.DxfCode.ExtendedDataAsciiString, "SO1"))
                        RB.Add(New ACDB.TypedValue(ACDB.DxfCode.ExtendedDataHandle, AliInfo.HorOid.Handle))
                        For Each BlcOid As ACDB.ObjectId In Oids
                            Dim BlcEnt As ACDB.Entity = BlcOid.GetObject(ACDB.OpenMode.ForWrite)
                            BlcEnt.XData = RB
                        Next
                    End Using
                    TR.Commit()
                End Using
            End If
        End While
    End Sub

    ''' <summary>
    ''' Repeatedly takes two picked points and reports northing, easting, station and offset for
    ''' each, plus the station difference (second minus first). It draws the points' feet on the
    ''' alignment, and ends when either point prompt is not accepted. The whole session runs inside
    ''' one transaction, committed on exit.
    ''' </summary>
    Public Sub PointInverse()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim AliInfo As Alignments.AlignInfo
        Dim StaPik As Boolean = False

        Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            AliInfo = Alignments.SelectAlignment()
            If AliInfo.HorOid.IsValid Then

                ' Pick Loop
                Dim OutLoop As Boolean = False
                While OutLoop = False

                    ' A false ValPik on either point prompt ends the loop; PntLoc and PntNam feed
                    ' the report.
                    Dim PT1 As Points.PickPoint = Points.SelectPoint($"DS> First Point:", New ACGM.Point3d)
                    If PT1.ValPik Then

                        Dim PT2 As Points.PickPoint = Points.SelectPoint($"DS> Second Point:", New ACGM.Point3d)
                        If PT2.ValPik Then

                            Dim ALF1Sta, ALF1Off, ALF2Sta, ALF2Off As Double
                            ALF1Sta = 0 : ALF1Off = 0 : ALF2Sta = 0 : ALF2Off = 0

                            If Alignments.StationOffset(AliInfo.HorOid, PT1.PntLoc.Y, PT1.PntLoc.X, ALF1Sta, ALF1Off) Then
                                If Alignments.StationOffset(AliInfo.HorOid, PT2.PntLoc.Y, PT2.PntLoc.X, ALF2Sta, ALF2Off) Then

                                    Dim ONX, ONY, TNX, TNY As Double
                                    ONX = 0 : ONY = 0 : TNX = 0 : TNY = 0

                                    ' Offset 0 gives the foot on the alignment at each station.
                                    ' The outputs come back northing first, which is why the
                                    ' points are built as (ONY, ONX).
                                    If Alignments.PointLocation(AliInfo.HorOid, ALF1Sta, 0, ONX, ONY) Then
                                        If Alignments.PointLocation(AliInfo.HorOid, ALF2Sta, 0, TNX, TNY) Then

                                            Dim AliPt1 As New ACGM.Point3d(ONY, ONX, 0)
                                            Dim AliPt2 As New ACGM.Point3d(TNY, TNX, 0)

                                            ' Draw Location
                                            SupExtEditor.DrawDot(SupExtEditor.ActEdt, AliPt1, 8)
                                            SupExtEditor.DrawDot(SupExtEditor.ActEdt, AliPt2, 8)
                                            ' Temporary graphics only: two dots and the line
                                            ' between the feet, cleared once when the routine
                                            ' ends.
                                            SupExtEditor.DrawLine(SupExtEditor.ActEdt, AliPt1, AliPt2, 4)

                                            SupExtEditor.EchoString(SupExtEditor.ActEdt,
                                            $"{PT1.PntNam}  N:{PT1.PntLoc.Y:F4}  E:{PT1.PntLoc.X:F4}  S:{ALF1Sta:F4}  O:{ALF1Off:F4}", True)
                                            ' Example: stations 1200.0 then 1150.5 give -49.5000,
                                            ' so a negative value means the second point lies
                                            ' back-station of the first.
                                            SupExtEditor.EchoString(SupExtEditor.ActEdt, $"     Station Difference: {ALF2Sta - ALF1Sta:F4}", True)
                                            SupExtEditor.EchoString(SupExtEditor.ActEdt,
                                            $"{PT2.PntNam}  N:{PT2.PntLoc.Y:F4}  E:{PT2.PntLoc.X:F4}  S:{ALF2Sta:F4}  O:{ALF2Off:F4}", True)
                                        End If
                                    End If
                                End If
                            End If
                            ' Set after any completed pair of picks, even when a station lookup
                            ' failed, so the final DrawClear runs whenever something may have been
                            ' drawn.
                            StaPik = True
                        Else
                            OutLoop = True
                        End If
                    Else
                        OutLoop = True
                    End If
                End While
            End If
            TR.Commit()
        End Using

        If StaPik Then SupExtEditor.DrawClear(SupExtEditor.ActEdt)

    End Sub

    ''' <summary>
    ''' Rotates each selected survey point to the alignment's direction at the station of its
    ''' projection onto the alignment. Points that cannot be placed keep their rotation.
    ''' </summary>
    Public Sub RotatePts()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), $"DS> Select Points ...", True)
            Dim pntLst As List(Of SurveyPoint) = Points.SelectPoints("")
            If pntLst.Count > 0 Then
                ' The alignment is asked for only after at least one point is selected.
                Dim aliInfo As Alignments.AlignInfo = Alignments.SelectAlignment()
                If aliInfo.HorOid.IsValid Then
                    For Each pntRec As SurveyPoint In pntLst
                        Dim pntSta As Double = 0 : Dim pntOfs As Double = 0
                        Dim pntNum As Double = 0 : Dim pntEst As Double = 0
                        If Alignments.StationOffset(aliInfo.HorOid, pntRec.Northing, pntRec.Easting, pntSta, pntOfs) Then
                            If Alignments.PointLocation(aliInfo.HorOid, pntSta, 0, pntNum, pntEst) Then
                                ' Foot of the point on the alignment at offset 0; the direction is
                                ' measured from here, not from the point itself.
                                Dim ptsPint As New ACGM.Point3d(pntEst, pntNum, 0)
                                ' posSta lies 0.01 before the point's station and negSta 0.01
                                ' after it (past the 0.005 within which PointAtDist snaps to an end,
                                ' so a point at the first or last station has a direction too). The
                                ' direction is normally taken toward the point just ahead; for
                                ' station 500.000 that is 500.01.
                                Dim posSta As Double = pntSta - 0.01
                                Dim negSta As Double = pntSta + 0.01
                                ' Example: with EndSta 1000.0, a point at station 999.995 gives
                                ' negSta 1000.005, which is past the end, so the station behind,
                                ' 999.985, is used instead.
                                If negSta <= aliInfo.EndSta Then
                                    If Alignments.PointLocation(aliInfo.HorOid, negSta, 0, pntNum, pntEst) Then
                                        Dim negPint As New ACGM.Point3d(pntEst, pntNum, 0)
                                        ' Azimuth from the foot toward the point ahead, turned
                                        ' into a math-convention angle by Azimuth2Math before
                                        ' SetRotation applies it.
                                        Dim staAzm As Double = DotNetSupp.GenMath.Azimuth2Math(ExtMath.Azimuth(ptsPint, negPint))
                                        Points.SetRotation(pntRec, staAzm)
                                    End If
                                Else
                                    ' Past the end station the point 0.01 behind is used, and 180
                                    ' is added so the rotation still faces up-station. When posSta
                                    ' is 0.001 or less, the point keeps its rotation.
                                    If posSta > 0.001 Then
                                        If Alignments.PointLocation(aliInfo.HorOid, posSta, 0, pntNum, pntEst) Then
                                            Dim posPint As New ACGM.Point3d(pntEst, pntNum, 0)
                                            Dim staAzm As Double = DotNetSupp.GenMath.Azimuth2Math(ExtMath.Azimuth(ptsPint, posPint) + 180)
                                            Points.SetRotation(pntRec, staAzm)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
            TR.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Moves each selected survey point onto a line parallel to the alignment: it keeps its station
    ''' and takes the entered offset.
    ''' </summary>
    Public Sub SnapPoints()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim postInfo As Alignments.AlignInfo = Alignments.SelectAlignment()
        If postInfo.HorOid.IsValid = False Then Exit Sub

        Dim pntLst As List(Of SurveyPoint) = Points.SelectPoints("")
        If pntLst.Count <= 0 Then Exit Sub

        ' The default of 0 puts points on the alignment itself. Example: a point at station 250.0,
        ' offset 4.2, with -3 entered moves to station 250.0, offset -3, with the side following
        ' PointLocation's sign convention.
        Dim OptDbl As New ACED.PromptDoubleOptions($"{vbCrLf}DS> Offset:") With {.DefaultValue = 0}
        Dim ResDbl As ACED.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(OptDbl)
        If ResDbl.Status <> ACED.PromptStatus.OK Then Exit Sub

        Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim PntGrp As New List(Of SurveyPoint)
            For Each PntRec As SurveyPoint In pntLst
                Dim PntSta, PntOfs As Double
                Dim PntNum, PntEst As Double
                ' Points whose station or new location cannot be computed keep their coordinates
                ' and are left out of the group.
                If Alignments.StationOffset(postInfo.HorOid, PntRec.Northing, PntRec.Easting, PntSta, PntOfs) Then
                    If Alignments.PointLocation(postInfo.HorOid, PntSta, ResDbl.Value, PntNum, PntEst) Then
                        ' Only the in-memory record changes here; Relocate applies all moved
                        ' points in a single call.
                        PntRec.Northing = PntNum : PntRec.Easting = PntEst
                        PntGrp.Add(PntRec)
                    End If
                End If
            Next
            If PntGrp.Count > 0 Then Points.Relocate(PntGrp)
            TR.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Converts a typed station and offset on a chosen alignment into coordinates. It sends them to
    ''' the command line as easting,northing followed by Enter, so they answer whatever point prompt
    ''' is active.
    ''' </summary>
    Public Sub StaOffTrans()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim AliInfo As Alignments.AlignInfo = Alignments.SelectAlignment()
        If AliInfo.HorOid.IsValid Then
            Dim OptSta As New ACED.PromptDoubleOptions($"{vbCrLf}DS> Station:") With {
                    .DefaultValue = AliInfo.BegSta}
            Dim ResSta As ACED.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(OptSta)
            If ResSta.Status <> ACED.PromptStatus.OK Then Exit Sub
            Dim OptOff As New ACED.PromptDoubleOptions($"{vbCrLf}DS> Offset:")
            Dim ResOff As ACED.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(OptOff)
            If ResOff.Status <> ACED.PromptStatus.OK Then Exit Sub

            Using TR As Acdbmgd.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim PntNum, PntEst As Double
                PntNum = 0 : PntEst = 0
                ' Nothing is sent when PointLocation does not return a location.
                If Alignments.PointLocation(AliInfo.HorOid, ResSta.Value, ResOff.Value, PntNum, PntEst) Then
                    Dim LspSend As String = ""
                    ' Invariant culture keeps the decimal separator a period, because a comma
                    ' would be read as the X,Y separator. Example: E 5000.25 and N 2000.5 go out
                    ' as 5000.25,2000.5.
                    LspSend &= PntEst.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & PntNum.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    ' Carriage return acts as Enter to submit the coordinate.
                    LspSend &= Chr(13)
                    SupExtEditor.SendCommand(SupExtEditor.ActEdt, LspSend, False, True, True)
                End If
                TR.Commit()
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Adds or removes DSMW_CENREL tags that mark polylines as named figures related to an
    ''' alignment. Add loops over picking a polyline and naming it, rejecting names already related
    ''' to that alignment. Remove clears the tag from every polyline in a selection.
    ''' </summary>
    Public Sub TagRelatives()

        Dim SubKey As String = "AliTagRel"

        Dim OptKey As New ACED.PromptKeywordOptions($"{vbLf}DS> Tag Option:")
        OptKey.Keywords.Add("Add") : OptKey.Keywords.Add("Remove") : OptKey.AllowNone = True
        ' Defaults to the last option used. Enter accepts that default with an OK status, which is
        ' why both OK and Keyword are handled.
        OptKey.Keywords.Default = CType(DNS.GenRegistry.RegGetValue("MapWorks", SubKey, "PriOpt", "Add"), String)
        Dim ResKey As ACED.PromptResult = SupExtEditor.ActEdt.GetKeywords(OptKey)
        If ResKey.Status = ACED.PromptStatus.OK Or ResKey.Status = ACED.PromptStatus.Keyword Then
            Select Case ResKey.StringResult
                Case "Add"
                    Dim AliInfo As Alignments.AlignInfo = Alignments.SelectAlignment()
                    If AliInfo.HorOid.IsValid = False Then Exit Select
                    ' The case-insensitive dictionary is replaced by whatever RelatedFigures
                    ' returns, so name matching follows that dictionary's comparer.
                    Dim RelFigs As New Dictionary(Of String, ACDB.ObjectId)(StringComparer.OrdinalIgnoreCase)
                    Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        RelFigs = Alignments.RelatedFigures(AliInfo.HorOid)
                        TR.Commit()
                    End Using
                    Dim ExitLoop As Boolean = False
                    While ExitLoop = False
                        Dim OptPno As New ACED.PromptEntityOptions($"{vbLf}DS> Select Polyline:")
                        OptPno.SetRejectMessage($"{vbLf}DS> Selection Error !")
                        ' Exact-class matching admits only lightweight and 3D polylines, not
                        ' classes derived from them or other curves.
                        OptPno.AddAllowedClass(GetType(ACDB.Polyline), True)
                        OptPno.AddAllowedClass(GetType(ACDB.Polyline3d), True)
                        OptPno.AllowNone = True
                        Dim ResPno As ACED.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(OptPno)
                        If ResPno.Status = ACED.PromptStatus.OK Then
                            Dim OptNam As New ACED.PromptStringOptions($"{vbCrLf}DS> Figure Name:")
                            Dim ResNam As ACED.PromptResult = SupExtEditor.ActEdt.GetString(OptNam)
                            If ResNam.Status = ACED.PromptStatus.OK Then
                                ' Checked against existing relatives and against names accepted
                                ' earlier in this session, since each accepted name is added to
                                ' RelFigs.
                                If RelFigs.ContainsKey(ResNam.StringResult) = False Then
                                    Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                        Dim acDb As Acdbmgd.Database = SupExtDatabase.ActDbs
                                        SupExtDatabase.RegAppAdd(acDb, "DSMW_CENREL")
                                        Using rbXdata As New ACDB.ResultBuffer
                                        ' Group codes 1001, 1000 and 1005 carry the application
                                        ' name, the figure name and the alignment's handle.
                                        ' Assigning XData replaces any earlier DSMW_CENREL data,
                                        ' so tagging a polyline again points it at the new
                                        ' alignment and name.
                                        rbXdata.Add(New ACDB.TypedValue(1001, "DSMW_CENREL"))
                                        rbXdata.Add(New ACDB.TypedValue(1000, ResNam.StringResult))
                                        rbXdata.Add(New ACDB.TypedValue(1005, AliInfo.HorOid.Handle))
                                        Dim FigOid As ACDB.ObjectId = ResPno.ObjectId
                                        Dim EntFig As ACDB.Entity = FigOid.GetObject(Acdbmgd.OpenMode.ForWrite)
                                        EntFig.XData = rbXdata
                                        End Using
                                        TR.Commit()
                                    End Using
                                    RelFigs.Add(ResNam.StringResult, ResPno.ObjectId)
                                Else
                                    MsgBox($"Figure Name: [{ResNam.StringResult}] Already Exists",
                                    MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "MapWorks")
                                End If
                            End If
                        Else
                            ExitLoop = True
                        End If
                    End While
                Case "Remove"
                    Dim TvsEnts As New List(Of ACDB.TypedValue)
                    ' Only polylines that already carry DSMW_CENREL data can be selected.
                    TvsEnts.Add(New ACDB.TypedValue(ACDB.DxfCode.Start, String.Join(",", "LWPOLYLINE", "POLYLINE")))
                    TvsEnts.Add(New ACDB.TypedValue(ACDB.DxfCode.ExtendedDataRegAppName, "DSMW_CENREL"))
                    Dim SofEnts As New ACED.SelectionFilter(TvsEnts.ToArray)
                    Dim SelEnts As ACED.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SofEnts)
                    If SelEnts.Status <> ACED.PromptStatus.OK Then Exit Select
                    Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        For Each SelOid As ACDB.ObjectId In SelEnts.Value.GetObjectIds
                            Dim SelEnt As ACDB.Entity = SelOid.GetObject(ACDB.OpenMode.ForWrite)
                            ' A buffer holding only the application name removes that
                            ' application's extended data and leaves other applications' data in
                            ' place.
                            SelEnt.XData = New ACDB.ResultBuffer(New ACDB.TypedValue(ACDB.DxfCode.ExtendedDataRegAppName, "DSMW_CENREL"))
                        Next
                        TR.Commit()
                    End Using
                Case Else

            End Select
            ' The chosen option is saved even when Add stops at the alignment prompt or Remove
            ' stops at the selection.
            DNS.GenRegistry.RegPutValue("MapWorks", SubKey, "PriOpt", ResKey.StringResult)
        End If

    End Sub

    ''' <summary>
    ''' Zooms to each station typed on a chosen alignment and marks it, repeating until Enter or
    ''' cancel.
    ''' </summary>
    Public Sub ZoomSta()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim AliInfo As Alignments.AlignInfo = Alignments.SelectAlignment()
        If AliInfo.HorOid.IsValid = False Then Exit Sub

        Dim OutLoop As Boolean = False
        While OutLoop = False
            Dim OptSta As New ACED.PromptDoubleOptions($"{vbCrLf}DS> Station:") With {.AllowNone = True}
            Dim ResSta As ACED.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(OptSta)
            If ResSta.Status = ACED.PromptStatus.OK Then
                ' Stations outside the alignment's range are refused with a message and the prompt
                ' repeats; e.g. 1500 on an alignment from 0 to 1200 prints (0.00 > 1200.00).
                If DNS.GenDouble.Between(ResSta.Value, AliInfo.BegSta, AliInfo.EndSta) Then
                    Using TR As ACDB.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim PntNum, PntEst As Double
                        PntNum = 0 : PntEst = 0
                        ' Offset 0 places the view centre on the alignment itself at that station.
                        If Alignments.PointLocation(AliInfo.HorOid, ResSta.Value, 0, PntNum, PntEst) Then
                            Dim StaPnt As New ACGM.Point3d(PntEst, PntNum, 0)
                            SupExtEditor.ZoomCenter(SupExtEditor.ActEdt(), StaPnt, 0)
                            SupExtEditor.GrMarker(StaPnt, 1)
                        End If
                        TR.Commit()
                    End Using
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(),
                                            $"DS> Station Outside Range ({AliInfo.BegSta.ToString("0.00")} > {AliInfo.EndSta.ToString("0.00")})", True)
                End If
            Else
                OutLoop = True
            End If
        End While

    End Sub

End Module
