' Regenerates a drawing object's derived content from the code tag in its "DSMW_UPDATE" extended
' data. ObjectUpdate opens the entity for write in the caller's top transaction, reads the second
' xdata item as a code, and runs the matching branch. A branch may rewrite a label from the
' object's own position, rebuild table rows from drawing-wide selections, regenerate block
' definition contents, or move geometry onto linked point blocks. All branches share the
' transaction, the model space record and the remaining xdata items, whose layout differs for each
' code. Nothing here starts or commits a transaction, so callers must open one first; FL1
' re-enters the method for another object, and FLO fills the shared SwpDic and DelLst.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.DrwTxtAlong
Imports MapWorks.EntityData
Imports Autodesk.AutoCAD.ApplicationServices

Partial Public Class AppCommand
#Region "Update"
    ''' <summary>
    ''' Expects the entity to carry "DSMW_UPDATE" xdata whose item 0 is the application name and
    ''' item 1 is the code. Codes with no matching Case change nothing, and every path ends at the
    ''' Dispose call at the bottom.
    ''' </summary>
    Public Shared Sub ObjectUpdate(ByVal ObjOid As ObjectId)
        ' A null or erased id returns before any transaction or database access.
        If Not ObjOid.IsValid Then Exit Sub
        ' Borrows the transaction the caller already opened, so all edits below are committed or
        ' rolled back by that caller. With no transaction open this is Nothing and the GetObject
        ' call below fails.
        Dim pTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        ' Opened for write up front because DFB appends outline polylines to model space and LL1
        ' walks its entities.
        Dim msBlk As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
        ' Opened for write so that every branch can change the entity directly without reopening
        ' it.
        Dim NewEnt As Entity = pTrans.GetObject(ObjOid, OpenMode.ForWrite)
        ' The entity must have xdata registered under this name. Without it GetXDataForApplication
        ' returns Nothing and AsArray cannot be read.
        Dim ObjResBuf() As TypedValue = NewEnt.GetXDataForApplication("DSMW_UPDATE").AsArray
        ' Item 0 of the buffer is the registered application name, so the code is always at index
        ' 1.
        Dim ObjType As String = CStr(ObjResBuf(1).Value)
        ' Each Case reads its own items from index 2 onward; an index therefore means something
        ' different in each branch.
        Select Case ObjType
            ' Geo marker label: item 2 is the coordinate system to report in and item 3 is the
            ' label template with placeholder tokens.
            Case "AC1"
                ' Exactly four items are required (name, code, system, template); any other count
                ' leaves the label untouched.
                If ObjResBuf.Length <> 4 Then Exit Select
                Dim DwgCode As String = Project.DwgCodeGet
                ' Without a valid drawing coordinate system code no transform is possible, so the
                ' label is left as it is.
                If Not DwgCode.IsValid Then Exit Select
                Dim LblTxtSrc As String = CStr(ObjResBuf(2).Value)
                Dim LblLayStr As String = CStr(ObjResBuf(3).Value)
                ' The assignment converts implicitly, so an entity of another type raises an
                ' invalid cast here.
                Dim Leader As GeoPositionMarker = NewEnt
                ' LdrPnt is the marker in the label's own system and feeds the <X>/<Y>/<XD>/<YD>
                ' tokens. LdrPtGeo is the same point in "LL84" and feeds only the precision tokens
                ' further down.
                Dim LdrPnt As Point3d = MapWorks.Project.TransformPoint(DwgCode, LblTxtSrc, Leader.Position)
                Dim LdrPtGeo As Point3d = MapWorks.Project.TransformPoint(DwgCode, "LL84", Leader.Position)
                ' A projected system fills <X>/<Y> with plain numbers. Otherwise <XD>/<YD> get
                ' decimal values and <X>/<Y> get latitude/longitude text. For example, with
                ' AppAltDec = 3 and X = 512345.6789, format "F3" gives "512345.679".
                If Project.IsProjected(LblTxtSrc) Then
                    LblLayStr = LblLayStr.Replace("<X>", LdrPnt.X.ToString("F" & AppSupport.AppAltDec.ToString))
                    LblLayStr = LblLayStr.Replace("<Y>", LdrPnt.Y.ToString("F" & AppSupport.AppAltDec.ToString))
                Else
                    ' "<X>" cannot match inside "<XD>" because its closing bracket must follow the
                    ' X directly, so these four replacements do not interfere with one another.
                    LblLayStr = LblLayStr.Replace("<XD>", LdrPnt.X.ToString("F" & AppSupport.AppAltDec.ToString))
                    LblLayStr = LblLayStr.Replace("<YD>", LdrPnt.Y.ToString("F" & AppSupport.AppAltDec.ToString))
                    LblLayStr = LblLayStr.Replace("<Y>", GenFormat.FmtLatitude(LdrPnt.Y, AppSupport.AppAltDec))
                    LblLayStr = LblLayStr.Replace("<X>", GenFormat.FmtLongitude(LdrPnt.X, AppSupport.AppAltDec))
                End If
                ' Precision tokens always contain a comma, so templates without one skip the 36
                ' replacements. Only single-digit precisions 0 to 8 are recognised.
                If LblLayStr.Contains(",") Then
                    For ICnt As Integer = 0 To 8
                        ' The "N" format adds group separators. For example, "<XDD,4>" with X =
                        ' -122.419416 becomes "-122.4194".
                        LblLayStr = LblLayStr.Replace("<XDD," & ICnt.ToString & ">", LdrPtGeo.X.ToString("N" & ICnt.ToString))
                        LblLayStr = LblLayStr.Replace("<YDD," & ICnt.ToString & ">", LdrPtGeo.Y.ToString("N" & ICnt.ToString))
                        LblLayStr = LblLayStr.Replace("<XDMS," & ICnt.ToString & ">", GenFormat.FmtLongitude(LdrPtGeo.X, ICnt))
                        LblLayStr = LblLayStr.Replace("<YDMS," & ICnt.ToString & ">", GenFormat.FmtLatitude(LdrPtGeo.Y, ICnt))
                    Next
                End If
                ' Writing Text back is what makes the resolved template visible on the marker.
                Leader.Text = LblLayStr
            ' Survey point block: each extended value keyed "System_Field" is recomputed as the
            ' point's northing, easting or elevation in that system.
            Case "AC2"
                If Not TypeOf NewEnt Is BlockReference Then Exit Select
                Dim DwgCode As String = Project.DwgCodeGet
                If Not DwgCode.IsValid Then Exit Select
                ' Block2Survey turns the block into a SurveyPoint whose Extended map holds the
                ' keyed values and whose Location is used as the source point.
                Dim StaOfs As SurveyPoint = Points.Block2Survey(NewEnt)
                Dim StaOfsEx As Dictionary(Of String, String) = StaOfs.Extended
                Dim StaOfsPt As New Dictionary(Of String, Point3d)
                Dim StaOfsLS As New Dictionary(Of String, String)
                ' StaOfsEx cannot be written while it is being enumerated, so new values are
                ' staged in StaOfsLS and copied back in the second loop.
                For Each pKvp As KeyValuePair(Of String, String) In StaOfsEx
                    ' Keys without an underscore are not system-qualified and keep their stored
                    ' value.
                    If Not pKvp.Key.Contains("_") Then Continue For
                    ' Split breaks at every underscore, so a key such as "A_B_Northing" gives "B"
                    ' as the field and matches no case below.
                    Dim KeyArr As New List(Of String)(pKvp.Key.Split("_"))
                    ' StaOfsPt caches one transformed point per system, so several fields for the
                    ' same system cost a single TransformPoint call.
                    If Not StaOfsPt.ContainsKey(KeyArr(0)) Then
                        Dim ptCrd As Point3d = Project.TransformPoint(DwgCode, KeyArr(0), StaOfs.Location)
                        StaOfsPt.Add(KeyArr(0), ptCrd)
                    End If
                    ' Fields other than Northing, Easting and Elevation are skipped and keep their
                    ' old value. Y feeds Northing and X feeds Easting.
                    Select Case KeyArr(1)
                        Case "Northing"
                            StaOfsLS.Add(pKvp.Key, StaOfsPt(KeyArr(0)).Y.ToString)
                        Case "Easting"
                            StaOfsLS.Add(pKvp.Key, StaOfsPt(KeyArr(0)).X.ToString)
                        Case "Elevation"
                            StaOfsLS.Add(pKvp.Key, StaOfsPt(KeyArr(0)).Z.ToString)
                    End Select
                Next
                For Each pKvp As KeyValuePair(Of String, String) In StaOfsLS
                    StaOfsEx.Item(pKvp.Key) = StaOfsLS.Item(pKvp.Key)
                Next
                ' The edited map is assigned back and then persisted by Points.Update; only the
                ' keys staged above change value.
                StaOfs.Extended = StaOfsEx
                Points.Update(StaOfs)
            ' Curve label block: the dynamic properties Angle, Distance, "LabPnt X" and "LabPnt Y"
            ' define a station point, an offset point and a label point. The block definition's
            ' text is then rebuilt from a curve through those three points.
            Case "CL1"
                Dim V2OfsBlk As BlockReference = NewEnt
                Dim ColBlkProps As Dictionary(Of String, String) = SupExtBlockRef.GetProperties(V2OfsBlk)
                ' The block's own rotation is added to the Angle property before conversion, so
                ' rotating the insert turns the offset direction with it.
                Dim ColBlkAngle As Double = GenMath.Math2Azimuth(V2OfsBlk.Rotation + GenStrings.ToDouble(ColBlkProps("Angle")))
                Dim ColBlkOfsDis As Double = GenStrings.ToDouble(ColBlkProps("Distance"))
                Dim ColBlkOfsPntX As Double = GenStrings.ToDouble(ColBlkProps("LabPnt X"))
                Dim ColBlkOfsPntY As Double = GenStrings.ToDouble(ColBlkProps("LabPnt Y"))
                Dim StnPnt As Point3d = V2OfsBlk.Position
                Dim OfsPnt As Point3d = ExtMath.PntPolar(StnPnt, ColBlkAngle, ColBlkOfsDis, Double.MinValue)
                ' The label point takes the mean Z of station and offset, so the three-point curve
                ' is not tilted by the label's height.
                Dim AvgZ As Double = (StnPnt.Z + OfsPnt.Z) / 2.0
                Dim LabPnt As New Point3d(StnPnt.X + ColBlkOfsPntX, StnPnt.Y + ColBlkOfsPntY, AvgZ)
                Using CrvAtr As New ExtCurveX(StnPnt, LabPnt, OfsPnt)
                    ' Dividing by the scale factors moves world offsets into definition units. For
                    ' example, "LabPnt X" = 10 with ScaleFactors.X = 2 puts DefPnt X at 5.
                    Dim DefPnt As Point3d = New Point3d(ColBlkOfsPntX / V2OfsBlk.ScaleFactors.X,
                                                        GenStrings.ToDouble(ColBlkProps("LabPnt Y")) / V2OfsBlk.ScaleFactors.Y, V2OfsBlk.Position.Z)
                    ' LabRel is the curve centre relative to the insertion point, in the same
                    ' definition units as DefPnt.
                    Dim LabRel As Point3d = New Point3d((CrvAtr.CenPnt.X - StnPnt.X) / V2OfsBlk.ScaleFactors.X,
                                                        (CrvAtr.CenPnt.Y - StnPnt.Y) / V2OfsBlk.ScaleFactors.Y, V2OfsBlk.Position.Z)
                    Dim BlkDefId As ObjectId = V2OfsBlk.BlockTableRecord
                    ' The definition is shared by every reference that uses it, so all of them
                    ' show the regenerated text.
                    Dim DefRec As BlockTableRecord = BlkDefId.GetObject(OpenMode.ForWrite)
                    ' The old contents are cleared before the new labels are appended; repeating
                    ' the update therefore does not stack text.
                    SupExtBlockRec.EmptyContents(DefRec, New List(Of String)({"DBText"}), False)
                    Dim LblCtl As New List(Of DBText)
                    Dim LblTop As String = MapCommon.CrvTplEval(CrvAtr, MapDefault.LblCrvTop)
                    LblCtl.AddRange(MapCommon.TextRadial(LblTop, LabRel, DefPnt, "", 1, 1, False).ToArray)
                    Dim LblBot As String = MapCommon.CrvTplEval(CrvAtr, MapDefault.LblCrvBot)
                    LblCtl.AddRange(MapCommon.TextRadial(LblBot, LabRel, DefPnt, "", 1, 2, False).ToArray)
                    For Each Txt As DBText In LblCtl
                        ' Each new DBText must be appended to the record and also registered with
                        ' the transaction; otherwise it would not be committed with it.
                        DefRec.AppendEntity(Txt)
                        pTrans.AddNewlyCreatedDBObject(Txt, True)
                    Next
                    ' Refreshes the reference so its display picks up the edited definition.
                    SupExtEntity.Update(V2OfsBlk)
                End Using
            Case "CLM"
            ' Curve or line table: rebuilds one data row for each LabTagBlk tag that carries the
            ' same code as this table, in tag-number order.
            Case "CT1", "LT1"
                If Not TypeOf NewEnt Is Autodesk.AutoCAD.DatabaseServices.Table Then Exit Select
                ' StaFmt is a number format built from the drawing's LUPREC precision.
                Dim StaFmt As String = CStr(GenFormat.FormatStr(SupExtDatabase.ActDbs.Luprec, False))
                ' The DIMPOST dimension suffix is appended to chord, length and radius values.
                Dim TxtSty As String = CStr(Core.Application.GetSystemVariable("DIMPOST"))
                Dim TblFil As New SortedDictionary(Of Integer, String)
                Dim DBXTyp As New List(Of TypedValue)
                ' The filter matches only inserts of the block named LabTagBlk; the code check
                ' below narrows the result to this table's kind.
                DBXTyp.Add(New TypedValue(DxfCode.Start, "INSERT"))
                DBXTyp.Add(New TypedValue(DxfCode.BlockName, "LabTagBlk"))
                Dim SlcFlt As New SelectionFilter(DBXTyp.ToArray)
                Dim PrmSel As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(SlcFlt)
                If PrmSel.Status = PromptStatus.OK Then
                    Dim ObjOids() As ObjectId = PrmSel.Value.GetObjectIds
                    For Cnt = 0 To ObjOids.Length - 1
                        Dim FndObj As ObjectId = ObjOids(Cnt)
                        Dim BlkRef As BlockReference = FndObj.GetObject(OpenMode.ForRead)
                        ' Each tag block must also carry "DSMW_UPDATE" xdata, whose item 2 holds
                        ' the linked geometry's id text.
                        Dim Xdata() As TypedValue = BlkRef.GetXDataForApplication("DSMW_UPDATE").AsArray
                        Dim XName As String = CStr(Xdata(1).Value)
                        If XName = ObjType Then
                            Dim Attr As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(BlkRef)
                            Dim TagNam As String = Attr("TAGATT")
                            Dim TagLoc As String = BlkRef.Position.ToStringXYZ("")
                            ' The first character of TAGATT is dropped to get the number. For
                            ' example, "C12" gives 12.
                            Dim TagNum As Integer = GenStrings.ToInteger(TagNam.Substring(1))
                            Dim BlkNam As String = Xdata(2).Value.ToString
                            ' The SortedDictionary orders rows by tag number. When a number
                            ' repeats, the first tag found is kept and a warning is echoed.
                            If Not TblFil.ContainsKey(TagNum) Then
                                ' The three parts are joined with "¦" and split apart again when
                                ' the rows are filled.
                                TblFil.Add(TagNum, TagNam & "¦" & TagLoc & "¦" & BlkNam)
                            Else
                                SupExtEditor.ActEdt.EchoString("DS> Warning: Duplicage Tag (" & TagNum & ") Found !!!", True)
                            End If
                        End If
                    Next
                End If
                Dim TblObj As Table = NewEnt
                ' Rows 0 and 1 hold the title and header, so the table needs TblFil.Count + 2
                ' rows. For example, 5 tags in a 4-row table insert 3 rows at index 2, and 5 tags
                ' in a 10-row table delete 3 rows.
                If TblObj.Rows.Count < TblFil.Count + 2 Then
                    Dim RowChg As Integer = TblFil.Count - TblObj.Rows.Count + 2
                    TblObj.InsertRows(2, 1, RowChg)
                ElseIf TblObj.Rows.Count > TblFil.Count + 2 Then
                    Dim RowChg As Integer = TblObj.Rows.Count - TblFil.Count - 2
                    TblObj.DeleteRows(2, RowChg)
                End If
                ' The last row acts as the formatting template for every data row. When no data
                ' rows exist the copy loop does not run.
                Dim SrcRow As Integer = TblObj.Rows.Count - 1
                For Idx = 2 To TblObj.Rows.Count - 1
                    TblObj.Rows(Idx).Height = TblObj.Rows(SrcRow).Height
                    For JdX As Integer = 0 To TblObj.Columns.Count - 1
                        TblObj.Cells(Idx, JdX).Alignment = TblObj.Cells(SrcRow, JdX).Alignment
                        TblObj.Cells(Idx, JdX).Style = TblObj.Cells(SrcRow, JdX).Style
                        TblObj.Cells(Idx, JdX).TextHeight = TblObj.Cells(SrcRow, JdX).TextHeight
                        TblObj.Cells(Idx, JdX).Borders.Left.Margin = TblObj.Cells(SrcRow, JdX).Borders.Left.Margin
                        TblObj.Cells(Idx, JdX).Borders.Right.Margin = TblObj.Cells(SrcRow, JdX).Borders.Right.Margin
                        ' Template values are copied as well, so a row whose linked geometry is
                        ' missing keeps the template's text.
                        TblObj.Cells(Idx, JdX).Value = TblObj.Cells(SrcRow, JdX).Value
                    Next
                Next
                ' DatRow advances for every tag, including ones whose link fails, so each row
                ' stays paired with its tag in sorted order.
                Dim DatRow As Integer = 2
                For Each TblDat As KeyValuePair(Of Integer, String) In TblFil
                    Dim PntAry() As String = TblDat.Value.Split("¦")
                    Dim ObjPnt As Point3d = SupExtPoint3d.Str2P3D(PntAry(1), "XYZ")
                    ' The stored text is turned back into an id; an invalid id means the linked
                    ' curve no longer exists.
                    Dim LnkOid As ObjectId = SupExtObjectId.ObjMix2Oid(PntAry(2))
                    If LnkOid.IsValid Then
                        Dim Bow As New CircularArc3d
                        Dim StrPnt As Point3d
                        Dim EndPnt As Point3d
                        Dim LnkEnt As Entity = LnkOid.GetObject(OpenMode.ForRead)
                        ' The cases below compare against short class names, so only Arc, Line and
                        ' Polyline set the chord ends and arc.
                        Dim ObjTyp As String = GenStrings.SplitLast(LnkEnt.GetType.ToString, "")
                        Select Case ObjTyp
                            Case "Arc"
                                Dim ArcCrv As Arc = LnkEnt
                                StrPnt = ArcCrv.StartPoint
                                EndPnt = ArcCrv.EndPoint
                                Bow = New CircularArc3d(StrPnt, ArcCrv.MidPoint, EndPnt)
                            Case "Line"
                                Dim LinCrv As Line = LnkEnt
                                StrPnt = LinCrv.StartPoint
                                EndPnt = LinCrv.EndPoint
                            Case "Polyline"
                                Dim PolCrv As Polyline = LnkEnt
                                Dim PolPts As New List(Of Point3d)
                                For Jdx As Integer = 0 To PolCrv.NumberOfVertices - 1
                                    PolPts.Add(PolCrv.GetPoint3dAt(Jdx))
                                Next
                                ' The integer part of Segment's result is taken as the vertex
                                ' index. For example, 2.37 selects the segment from vertex 2 to
                                ' vertex 3.
                                Dim SegNum As Integer = CInt(Math.Floor(PolCrv.Segment(ObjPnt)))
                                StrPnt = PolPts(SegNum)
                                ' On the last vertex the end wraps to vertex 0. With 4 vertices,
                                ' segment 3 runs from vertex 3 to vertex 0.
                                If SegNum < PolPts.Count - 1 Then
                                    EndPnt = PolPts(SegNum + 1)
                                Else
                                    EndPnt = PolPts(0)
                                End If
                                Dim BulVal As Double = PolCrv.GetBulgeAt(SegNum)
                                ' Only a curved segment (non-zero bulge) replaces Bow with an arc
                                ' built from its chord and bulge.
                                If BulVal <> 0 Then
                                    Bow = CircularArcBy.ChordBulge(StrPnt, EndPnt, BulVal, ExtCircularArc.ArcDirFromBulge(BulVal))
                                End If
                        End Select
                        ' Bearing and distance columns both come from the chord between StrPnt and
                        ' EndPnt, not from the arc.
                        Dim TblRaz As Double = ExtMath.Azimuth(StrPnt, EndPnt)
                        Dim TblRad As Double = ExtMath.Distance(StrPnt, EndPnt, False)
                        ' Header cells are split on spaces and tested against these English and
                        ' Spanish word lists in the If order below. "CURVE LENGTH" therefore
                        ' becomes a length column, because ClmLen is tested before ClmLin.
                        Dim ClmBrg As New List(Of String)({"BEARING", "RUMBO", "COJINETE"})
                        Dim ClmAng As New List(Of String)({"DELTA"})
                        Dim ClmChr As New List(Of String)({"DISTANCE", "CHORD", "DISTANCIA"})
                        Dim ClmLen As New List(Of String)({"LENGTH", "LONGITUD"})
                        Dim ClmLin As New List(Of String)({"LINE", "CURVE", "LÍNEA", "CURVA"})
                        Dim ClmRad As New List(Of String)({"RADIUS", "RADIO"})
                        For Jdx As Integer = 0 To TblObj.Columns.Count - 1
                            ' Row 1 is the header row that decides what each column shows.
                            Dim AttNam As String = TblObj.Cells(1, Jdx).TextString
                            Dim AttTyp As New List(Of String)(AttNam.Split(" "))
                            If GenStrings.Contains(AttTyp, ClmBrg, GenStrings.EqualType.IgnoreCase) Then
                                TblObj.Cells(DatRow, Jdx).Value = GenFormat.FmtBearing(TblRaz, 0, 0)
                            ElseIf GenStrings.Contains(AttTyp, ClmAng, GenStrings.EqualType.IgnoreCase) Then
                                TblObj.Cells(DatRow, Jdx).Value = GenFormat.FmtDmsAng(GenDouble.ToDegrees(ExtCircularArc.InteriorAngle(Bow)), 0)
                            ElseIf GenStrings.Contains(AttTyp, ClmChr, GenStrings.EqualType.IgnoreCase) Then
                                TblObj.Cells(DatRow, Jdx).Value = Format(TblRad, StaFmt) & TxtSty
                            ElseIf GenStrings.Contains(AttTyp, ClmLen, GenStrings.EqualType.IgnoreCase) Then
                                TblObj.Cells(DatRow, Jdx).Value = Format(ExtCircularArc.ArcLength2D(Bow), StaFmt) & TxtSty
                            ElseIf GenStrings.Contains(AttTyp, ClmLin, GenStrings.EqualType.IgnoreCase) Then
                                TblObj.Cells(DatRow, Jdx).Value = PntAry(0)
                            ElseIf GenStrings.Contains(AttTyp, ClmRad, GenStrings.EqualType.IgnoreCase) Then
                                TblObj.Cells(DatRow, Jdx).Value = Format(Bow.Radius, StaFmt) & TxtSty
                            Else
                                ' A column whose header matches no list is blanked.
                                TblObj.Cells(DatRow, Jdx).Value = ""
                            End If
                        Next
                        ' Bow is disposed once per row, after its values have been written.
                        Bow.Dispose()
                    Else
                        SupExtEditor.ActEdt.EchoString("DS> Unable to find linked geometry [" & PntAry(2) & "] !!!", True)
                    End If
                    DatRow += 1
                Next
            ' Dimension block: fills the TOPLINE and BOTLINE attributes from the default line
            ' templates, using the block's dynamic Angle and Distance.
            Case "DD1"
                Dim DimBlk As BlockReference = NewEnt
                Dim DimBlkAtt As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(DimBlk)
                Dim DimBlkProps As Dictionary(Of String, String) = SupExtBlockRef.GetProperties(DimBlk)
                ' A block without dynamic properties has no Angle or Distance to read, so it is
                ' left unchanged.
                If DimBlkProps.Count <= 0 Then Exit Select
                Dim DimBlkAngle As Double = GenMath.Math2Azimuth(DimBlk.Rotation + GenStrings.ToDouble(DimBlkProps("Angle")))
                Dim DimBlkOfsDis As Double = GenStrings.ToDouble(DimBlkProps("Distance"))
                Dim LineTopStr As String = MapDefault.LblLinTop
                Dim LineBotStr As String = MapDefault.LblLinBot
                ' Tokens take the form [BR,n], [HD,n], [NA,n] and [SA,n] for precisions 0 to 8.
                ' The Contains checks only skip work when a digit or token kind is absent.
                For Jdx As Integer = 0 To 8
                    If LineTopStr.Contains(Jdx.ToString) Then
                        ' Only the top line swaps the spaces in the bearing for GenBrgSpc; the
                        ' bottom line keeps the bearing's own spacing.
                        If LineTopStr.Contains("[BR,") Then LineTopStr = LineTopStr.Replace("[BR," & Jdx.ToString & "]", GenFormat.FmtBearing(DimBlkAngle, Jdx, 0).Replace(" ", MapDefault.GenBrgSpc))
                        ' The horizontal distance uses a custom format. For example, [HD,2] with
                        ' 123.456 gives "0.00" and so "123.46".
                        If LineTopStr.Contains("[HD,") Then LineTopStr = LineTopStr.Replace("[HD," & Jdx.ToString & "]", DimBlkOfsDis.ToString("0." & StrDup(Jdx, "0")))
                        If LineTopStr.Contains("[NA,") Then LineTopStr = LineTopStr.Replace("[NA," & Jdx.ToString & "]", GenFormat.FmtDmsAng(DimBlkAngle, Jdx))
                        ' [SA,n] is the same angle passed through AzimuthSouth before it is
                        ' formatted.
                        If LineTopStr.Contains("[SA,") Then LineTopStr = LineTopStr.Replace("[SA," & Jdx.ToString & "]", GenFormat.FmtDmsAng(GenMath.AzimuthSouth(DimBlkAngle), Jdx))
                    End If
                    If LineBotStr.Contains(Jdx.ToString) Then
                        If LineBotStr.Contains("[BR,") Then LineBotStr = LineBotStr.Replace("[BR," & Jdx.ToString & "]", GenFormat.FmtBearing(DimBlkAngle, Jdx, 0))
                        If LineBotStr.Contains("[HD,") Then LineBotStr = LineBotStr.Replace("[HD," & Jdx.ToString & "]", DimBlkOfsDis.ToString("0." & StrDup(Jdx, "0")))
                        If LineBotStr.Contains("[NA,") Then LineBotStr = LineBotStr.Replace("[NA," & Jdx.ToString & "]", GenFormat.FmtDmsAng(DimBlkAngle, Jdx))
                        If LineBotStr.Contains("[SA,") Then LineBotStr = LineBotStr.Replace("[SA," & Jdx.ToString & "]", GenFormat.FmtDmsAng(GenMath.AzimuthSouth(DimBlkAngle), Jdx))
                    End If
                Next
                DimBlkAtt("TOPLINE") = LineTopStr
                DimBlkAtt("BOTLINE") = LineBotStr
                SupExtBlockRef.SetAttributes(DimBlk, DimBlkAtt)
                ' When LblTxtOri is set, the attributes are re-oriented after they have been
                ' written.
                If MapDefault.LblTxtOri Then SupExtBlockRef.AttrOrient(DimBlk)
            ' Background fill for MText: rebuilds outline polylines for the text, grouped with it,
            ' only when the text's character total differs from the value stored at item 2.
            Case "DFB"
                If Not TypeOf NewEnt Is MText Then Exit Select
                Dim TextObj As MText = NewEnt
                ' The stored total from the last build is compared with the current one; equal
                ' totals leave the existing outlines untouched.
                Dim TxtChk As Integer = GenStrings.AsciiTotal(TextObj.Text)
                Dim TxtVal As Integer = CInt(ObjResBuf(2).Value)
                If TxtVal.Equals(TxtChk) Then Exit Select
                Dim FntStl As String = SupExtDatabase.StyleParms(SupExtDatabase.ActDbs, TextObj.TextStyleId)
                ' The style parameters are read by position: 0 is bold, 2 is italic and 4 is the
                ' font name. An invalid font name stops the rebuild.
                Dim FntAry As New List(Of String)(FntStl.Split(","))
                If Not FntAry(4).IsValid Then Exit Select
                Dim Polyge As Group = Nothing
                ' If the text already belongs to a group, that group is reused. Otherwise an
                ' anonymous group is created holding just the text, so the outlines can be tied to
                ' it.
                Dim LwpIds As List(Of ObjectId) = SupExtGroup.GroupOwnerIds(TextObj.ObjectId)
                If LwpIds.Count > 0 Then
                    Polyge = LwpIds(0).GetObject(OpenMode.ForWrite)
                Else
                    Polyge = SupExtGroup.GroupAddAnon("")
                    SupExtGroup.AddObjectIds(Polyge, TextObj.ObjectId.ToCollection)
                End If
                ' The old outline polylines are removed from the group before they are erased, so
                ' the group keeps no references to erased objects.
                Dim PasIds As List(Of ObjectId) = SupExtGroup.ObjectIds(Polyge, "LWPOLYLINE")
                Polyge.Remove(PasIds.ToCollection)
                SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, PasIds)
                Using DefVec As New GenVectFont
                    DefVec.Align = CInt(TextObj.Attachment)
                    DefVec.Bold = GenStrings.ToBoolean(FntAry(0))
                    DefVec.Italic = GenStrings.ToBoolean(FntAry(2))
                    DefVec.Height = TextObj.TextHeight
                    DefVec.Location = TextObj.Location.ToPointX
                    DefVec.Rotation = GenDouble.ToDegrees(TextObj.Rotation)
                    DefVec.Name = FntAry(4).ToString
                    DefVec.BuildOutline(TextObj.Text)
                    Dim LwpIdx As New List(Of ObjectId)
                    ' Each valid region from the font outline becomes one lightweight polyline in
                    ' model space.
                    For Each LwpPt In DefVec.Results(GenShared.RegionScope.Valid)
                        Dim LwpObj As Polyline = SupExtBlockRec.AddLwPolyline(msBlk, SupExtBridge.ToPoint3d(LwpPt), Nothing)
                        ' The width is BackgroundScaleFactor / 100 × ActualHeight. For example, a
                        ' factor of 1.5 and a height of 2.0 give 0.03.
                        LwpObj.ConstantWidth = GenDouble.MultiplyBy(GenDouble.DivideBy(TextObj.BackgroundScaleFactor, 100.0), TextObj.ActualHeight)
                        LwpObj.Color = TextObj.BackgroundFillColor
                        LwpIdx.Add(LwpObj.ObjectId)
                    Next
                    SupExtGroup.AddObjectIds(Polyge, LwpIdx)
                End Using
                ' Rewriting this application's xdata stores the new total, so later calls skip the
                ' rebuild until the text changes.
                Using NewBuf As New ResultBuffer
                    NewBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                    NewBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "DFB"))
                    NewBuf.Add(New TypedValue(DxfCode.ExtendedDataInteger32, TxtChk))
                    TextObj.XData = NewBuf
                End Using
            ' Feature-line offsets: the base curve's "DSMW_FEALNKOFS" xdata lists offsets to
            ' regenerate, each styled after a template line.
            Case "FLO"
                Dim OfsBuf As ResultBuffer = NewEnt.GetXDataForApplication("DSMW_FEALNKOFS")
                If OfsBuf Is Nothing Then Exit Select
                Dim ObjOffset As TypedValue() = OfsBuf.AsArray()
                Dim BaseCrv As Curve = NewEnt
                ' Only layout "1.0" is handled. Its items are: 2 the direction, 3 the entry count,
                ' then three items per entry (offset, difference, hex handle of the template
                ' line).
                If Not ObjOffset(1).Value = "1.0" Then Exit Select
                Dim Direct As String = CStr(ObjOffset(2).Value)
                Dim ItmCnt As Integer = CInt(ObjOffset(3).Value)
                ' Entries start at index 4. For example, a count of 2 reads items 4 to 6 and then
                ' 7 to 9.
                Dim MemIdx As Integer = 4
                For Jdx As Integer = 1 To ItmCnt
                    Dim Offst As Double = CDbl(ObjOffset(MemIdx + 0).Value)
                    Dim Diffr As Double = CDbl(ObjOffset(MemIdx + 1).Value)
                    ' The handle text is parsed as hexadecimal. A zero handle marks an entry with
                    ' no template and is skipped, though MemIdx still advances.
                    Dim LinHnd As Long = Integer.Parse(ObjOffset(MemIdx + 2).Value.ToString, Globalization.NumberStyles.HexNumber)
                    If Not LinHnd <= 0 Then
                        Dim LinOid As ObjectId = SupExtDatabase.ActDbs.GetObjectId(False, New Handle(LinHnd), 0)
                        Dim TypObj As Entity = LinOid.GetObject(OpenMode.ForRead)
                        Dim PasOid As List(Of ObjectId) = SupExtCurve.Offsets(BaseCrv, Direct, Offst, Diffr)
                        ' A single result copies the template's color, layer and linetype and is
                        ' recorded in SwpDic, keyed by the template id. Several results are queued
                        ' in DelLst instead.
                        If PasOid.Count = 1 Then
                            Dim CrvObj As Curve = PasOid(0).GetObject(OpenMode.ForWrite)
                            CrvObj.Color = TypObj.Color
                            CrvObj.LayerId = TypObj.LayerId
                            CrvObj.LinetypeId = TypObj.LinetypeId
                            ' Add raises an error if SwpDic already holds this template id.
                            SwpDic.Add(LinOid, PasOid(0))
                        Else
                            DelLst.AddRange(PasOid.ToArray)
                        End If
                    End If
                    MemIdx += 3
                Next
            ' Forwarder: item 2 is the hex handle of another object, which is updated through a
            ' recursive call in the same transaction.
            Case "FL1"
                Dim FlwHnd As Long = Integer.Parse(ObjResBuf(2).Value.ToString, Globalization.NumberStyles.HexNumber)
                ObjectUpdate(SupExtDatabase.ActDbs.GetObjectId(False, New Handle(FlwHnd), 0))
            ' Refreshes fields: in each attribute of a block reference, or in the entity itself.
            Case "FU1"
                If TypeOf NewEnt Is BlockReference Then
                    Using BlkRef As BlockReference = NewEnt
                        For Each BrbOid As ObjectId In BlkRef.AttributeCollection
                            Using AttRfc As AttributeReference = BrbOid.GetObject(OpenMode.ForWrite)
                                ' Only attributes that contain fields are touched, so plain
                                ' attributes are not written.
                                If AttRfc.HasFields Then SupExtText.FieldUpdate(AttRfc)
                            End Using
                        Next
                    End Using
                Else
                    If NewEnt.HasFields Then SupExtText.FieldUpdate(NewEnt)
                End If
            ' Hatch legend table: item 2 is the block name prefix, items 3 to 5 are the swatch
            ' height, width and scale factor, and item 6 is the fill color.
            Case "HL1"
                If Not TypeOf NewEnt Is Autodesk.AutoCAD.DatabaseServices.Table Then Exit Select
                ' The pattern description dictionary is loaded on first use and reused by later
                ' calls.
                If AppSupport.AppHatDic.Count = 0 Then AppSupport.AppHatDic = SupExtEditor.HatchDictionary
                Dim HchTbl As Autodesk.AutoCAD.DatabaseServices.Table = NewEnt
                Dim HchSup As String = CStr(ObjResBuf(2).Value)
                Dim HchBoxHgt As Single = CSng(ObjResBuf(3).Value)
                Dim HchBoxWid As Single = CSng(ObjResBuf(4).Value)
                Dim HchSclFac As Single = CSng(ObjResBuf(5).Value)
                Dim HchFllCol As Integer = CInt(ObjResBuf(6).Value)
                SupExtDatabase.BlockCommentDict(SupExtDatabase.ActDbs, False, False)
                ' Scales are gathered per pattern name so the swatch can use their mean. Only the
                ' first hatch's color is kept for each pattern.
                Dim HchFilDic As New SortedDictionary(Of String, List(Of Double))
                Dim ColorDic As New SortedDictionary(Of String, Integer)
                Dim DBXTyp As New List(Of TypedValue)
                DBXTyp.Add(New TypedValue(DxfCode.Start, "HATCH"))
                Dim SlcFlt As New SelectionFilter(DBXTyp.ToArray)
                Dim PrmSel As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(SlcFlt)
                If PrmSel.Status = PromptStatus.OK Then
                    Dim ObjOids As New List(Of ObjectId)(PrmSel.Value.GetObjectIds)
                    For Each HchSelOid As ObjectId In ObjOids
                        Dim HchObj As Hatch = HchSelOid.GetObject(OpenMode.ForRead)
                        If Not HchFilDic.ContainsKey(HchObj.PatternName) Then
                            Dim HchScl As New List(Of Double)({HchObj.PatternScale})
                            HchFilDic.Add(HchObj.PatternName, HchScl)
                        Else
                            If HchFilDic.ContainsKey(HchObj.PatternName) Then
                                HchFilDic(HchObj.PatternName).Add(HchObj.PatternScale)
                            End If
                        End If
                        If Not ColorDic.ContainsKey(HchObj.PatternName) Then
                            ColorDic.Add(HchObj.PatternName, HchObj.ColorIndex)
                        End If
                    Next
                End If
                Dim BlkTab As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)
                For Each HchPat As KeyValuePair(Of String, List(Of Double)) In HchFilDic
                    ' There is one swatch block per pattern, named prefix plus pattern in upper
                    ' case. An existing block is emptied and redrawn rather than replaced.
                    Dim DefNam As String = HchSup.ToUpper & HchPat.Key.ToUpper
                    Dim RecPnt As New List(Of Point3d)
                    ' The rectangle runs from the origin to (width, height) and becomes the closed
                    ' hatch boundary.
                    RecPnt.Add(New Point3d(0.0, 0.0, 0.0))
                    RecPnt.Add(New Point3d(0.0, HchBoxHgt, 0.0))
                    RecPnt.Add(New Point3d(HchBoxWid, HchBoxHgt, 0.0))
                    RecPnt.Add(New Point3d(HchBoxWid, 0.0, 0.0))
                    ' For example, scales 1, 2 and 3 with a factor of 0.5 give 2 × 0.5 = 1.0.
                    Dim HchScl As Double = GenDouble.Average(HchPat.Value) * HchSclFac
                    Dim BlkObj As BlockTableRecord = Nothing
                    If Not BlkTab.Has(DefNam) Then
                        Dim TblId As ObjectId = SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs, DefNam)
                        BlkObj = TblId.GetObject(OpenMode.ForWrite)
                    Else
                        BlkObj = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, DefNam, OpenMode.ForWrite)
                        SupExtBlockRec.EmptyContents(BlkObj, Nothing, False)
                    End If
                    Dim HchPol As Polyline = SupExtBlockRec.AddPolyline(BlkObj, RecPnt, Nothing)
                    HchPol.Closed = True
                    Dim HchOid As ObjectId = SupExtBlockRec.AddHatch(BlkObj, HchPol.ObjectId, HchPat.Key, HchScl, False)
                    Dim NewHch As Entity = HchOid.GetObject(OpenMode.ForWrite)
                    ' A positive fill color overrides the color collected from the drawing's
                    ' hatches.
                    NewHch.ColorIndex = CInt(IIf(HchFllCol > 0, HchFllCol, ColorDic(HchPat.Key)))
                    ' The boundary is drawn over the hatch so the swatch keeps a visible outline.
                    SupExtBlockRec.MoveToTop(BlkObj, New List(Of ObjectId)({HchPol.ObjectId}))
                Next
                ' Makes one data row per pattern; rows follow the sorted pattern names.
                SupExtTable.SetDataRowCount(HchTbl, HchFilDic.Count, 1)
                Dim TblRow As Integer = SupExtTable.FirstRow(HchTbl)
                For Each HchPat As KeyValuePair(Of String, List(Of Double)) In HchFilDic
                    For Jdx As Integer = 0 To HchTbl.Columns.Count - 1
                        ' Columns are chosen by their Name, not by header text. The Description
                        ' cell is filled only when the pattern appears in AppHatDic.
                        Select Case HchTbl.Columns.Item(Jdx).Name
                            Case "Example"
                                SupExtTable.SetBlock(HchTbl, TblRow, Jdx, HchSup & HchPat.Key, HchBoxWid)
                            Case "Name"
                                HchTbl.Cells.Item(TblRow, Jdx).Value = HchPat.Key
                            Case "Description"
                                If AppSupport.AppHatDic.ContainsKey(HchPat.Key) Then
                                    HchTbl.Cells.Item(TblRow, Jdx).Value = AppSupport.AppHatDic(HchPat.Key)
                                End If
                        End Select
                    Next
                    TblRow += 1
                Next
                ' Recomputing the table block and layout makes the new rows and block cells
                ' display.
                HchTbl.RecomputeTableBlock(True)
                HchTbl.GenerateLayout()
#Region "Leaders"
            ' Leader coordinate or segment label: the text is written into the leader's MText
            ' annotation. "???" remains when no geometry is recognised.
            Case "LC1", "LS1"
                Dim CtlCrd As String = "???"
                Dim LdrObj As Leader = NewEnt
                Dim LdrSta As Point3d = LdrObj.StartPoint
                Select Case ObjType
                    Case "LC1"
                        CtlCrd = MapDefault.LblLeaCrd
                        ' Tokens [NC,n], [EC,n] and [ZC,n] give the start point's Y, X and Z with
                        ' n decimals. For example, [NC,2] with Y = 1234.5678 gives "1234.57".
                        For Idx As Integer = 0 To 8
                            CtlCrd = CtlCrd.Replace("[NC," & Idx.ToString & "]", LdrSta.Y.ToString("f" & Idx.ToString))
                            CtlCrd = CtlCrd.Replace("[EC," & Idx.ToString & "]", LdrSta.X.ToString("f" & Idx.ToString))
                            CtlCrd = CtlCrd.Replace("[ZC," & Idx.ToString & "]", LdrSta.Z.ToString("f" & Idx.ToString))
                        Next
                    Case "LS1"
                        ' The leader is erased temporarily so the object snaps find the geometry
                        ' under its start point instead of the leader itself, then it is restored.
                        LdrObj.Erase(True)
                        Dim CtlCen As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, LdrSta, "_CEN", True)
                        Dim CtlMid As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, LdrSta, "_MID", True)
                        Dim CtlEnd As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, LdrSta, "_END", True)
                        LdrObj.Erase(False)
                        ' A zero point means the snap found nothing. A midpoint and an endpoint
                        ' are required; a found centre means an arc, otherwise a line.
                        If Not CtlMid.Equals(New Point3d) Then
                            If Not CtlEnd.Equals(New Point3d) Then
                                If CtlCen.Equals(New Point3d) Then
                                    ' The far end is the endpoint mirrored through the midpoint.
                                    ' For example, end (0,0) and mid (5,0) give (10,0).
                                    Dim PrvEnd As Point3d = ExtMath.PntPolar(CtlEnd, ExtMath.Azimuth(CtlEnd, CtlMid), ExtMath.Distance(CtlEnd, CtlMid, False) * 2, Double.MinValue)
                                    Dim ChkLin As New List(Of Point3d)({CtlMid, CtlEnd, CtlCen})
                                    If Not ExtMath.PntEqual(LdrSta, SupExtPoint3d.Average(ChkLin), False, 0.00000001) Then
                                        CtlCrd = MapCommon.LinTplEval(PrvEnd, CtlEnd, MapDefault.LblLeaLin)
                                    End If
                                Else
                                    Dim NewCen As Point3d = Point3d.Origin
                                    Dim AngOfs As Double = ExtMath.AngleInt(CtlCen, CtlMid, CtlEnd)
                                    Dim MidAng As Double = ExtMath.Azimuth(CtlCen, CtlMid) + 360
                                    ' A third point is placed on the circle at the
                                    ' centre-to-midpoint radius, turned from the midpoint's
                                    ' azimuth by AngOfs. The winding of mid, end and centre picks
                                    ' the turn direction.
                                    If SupExtPoint3d.Clockwise(New List(Of Point3d)({CtlMid, CtlEnd, CtlCen})) Then
                                        NewCen = ExtMath.PntPolar(CtlCen, MidAng - AngOfs, ExtMath.Distance(CtlCen, CtlMid, False), Double.MinValue)
                                    Else
                                        NewCen = ExtMath.PntPolar(CtlCen, MidAng + AngOfs, ExtMath.Distance(CtlCen, CtlMid, False), Double.MinValue)
                                    End If
                                    CtlCrd = MapCommon.CrvTplEval(New ExtCurveX(NewCen, CtlMid, CtlEnd), MapDefault.LblLeaCrv)
                                End If
                            End If
                        End If
                End Select
                ' The annotation is opened for write separately, because the leader only holds a
                ' reference to it.
                Dim LdrTxt As MText = LdrObj.Annotation.GetObject(OpenMode.ForWrite)
                LdrTxt.Contents = CtlCrd
            ' Linetype legend table: item 2 is the block name prefix, item 3 the swatch size used
            ' in the table, and item 4 the linetype scale of each sample line.
            Case "LL1"
                If Not TypeOf NewEnt Is Autodesk.AutoCAD.DatabaseServices.Table Then Exit Select
                Dim InsTab As Autodesk.AutoCAD.DatabaseServices.Table = NewEnt
                Dim RepStr As String = CStr(ObjResBuf(2).Value)
                Dim HedHgt As Single = CSng(ObjResBuf(3).Value)
                Dim TxtHgt As Single = CSng(ObjResBuf(4).Value)
                SupExtDatabase.BlockCommentDict(SupExtDatabase.ActDbs, False, False)
                Dim LtyDic As Dictionary(Of String, String) = SupExtDatabase.LtypeCommentDict(SupExtDatabase.ActDbs, False)
                Dim LTypDic As New SortedDictionary(Of String, String)
                ' Every model space entity is scanned and ByLayer is resolved to its layer's
                ' linetype. Each name must exist in LtyDic, or the lookup raises an error.
                For Each EntOid As ObjectId In msBlk
                    Dim ObjEnt As Entity = EntOid.GetObject(OpenMode.ForRead)
                    Dim LtpStr As String = ObjEnt.Linetype
                    If LtpStr.ToUpper = "BYLAYER" Then
                        Dim LayEnt As LayerTableRecord = ObjEnt.LayerId.GetObject(OpenMode.ForRead)
                        Dim LylLtp As ObjectId = LayEnt.LinetypeObjectId
                        Dim LtpObj As LinetypeTableRecord = LylLtp.GetObject(OpenMode.ForRead)
                        LtpStr = LtpObj.Name
                    End If
                    If Not LTypDic.ContainsKey(LtpStr) Then
                        LTypDic.Add(LtpStr, LtyDic(LtpStr))
                    End If
                Next
                LTypDic.Remove("ByLayer")
                Dim BlkTab As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)
                For Each LtyPat As KeyValuePair(Of String, String) In LTypDic
                    ' Each linetype gets a block holding a line from (0,0) to (10,0) drawn in that
                    ' linetype; an existing block is emptied and redrawn.
                    Dim DefNam As String = RepStr.ToUpper & LtyPat.Key.ToUpper
                    If Not BlkTab.Has(DefNam) Then
                        Dim TblId As ObjectId = SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs, DefNam)
                        Dim NewId As ObjectId = SupExtBlockRec.AddLine(TblId.GetObject(OpenMode.ForWrite), 0, 0, 10, 0)
                        Dim NewLin As Line = NewId.GetObject(OpenMode.ForWrite)
                        NewLin.Linetype = LtyPat.Key
                        NewLin.LinetypeScale = TxtHgt
                    Else
                        Dim BlkObj As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, DefNam, OpenMode.ForWrite)
                        SupExtBlockRec.EmptyContents(BlkObj, Nothing, False)
                        Dim NewId As ObjectId = SupExtBlockRec.AddLine(BlkObj, 0, 0, 10, 0)
                        Dim NewLin As Line = NewId.GetObject(OpenMode.ForWrite)
                        NewLin.Linetype = LtyPat.Key
                        NewLin.LinetypeScale = TxtHgt
                    End If
                Next
                ' One data row per linetype, in sorted name order. Columns are matched by their
                ' Name.
                SupExtTable.SetDataRowCount(InsTab, LTypDic.Count, 1)
                Dim TblRow As Integer = SupExtTable.FirstRow(InsTab)
                For Each LtyPat As KeyValuePair(Of String, String) In LTypDic
                    For Jdx As Integer = 0 To InsTab.Columns.Count - 1
                        Select Case InsTab.Columns.Item(Jdx).Name
                            Case "Example"
                                SupExtTable.SetBlock(InsTab, TblRow, Jdx, RepStr & LtyPat.Key, HedHgt)
                            Case "Name"
                                InsTab.Cells.Item(TblRow, Jdx).Value = LtyPat.Key
                            Case "Description"
                                InsTab.Cells.Item(TblRow, Jdx).Value = LtyPat.Value
                        End Select
                    Next
                    TblRow += 1
                Next
                InsTab.GenerateLayout()
#End Region
            Case "LPT"
                If Not TypeOf NewEnt Is Autodesk.AutoCAD.DatabaseServices.Table Then Exit Select
                Dim InsTab As Autodesk.AutoCAD.DatabaseServices.Table = NewEnt
                ' The record EntDatTbl saves: item 3 the linked DXF type, item 4 the column count
                ' n, then n "Name|Type|Decimals|Source" strings (one a table column), then the link
                ' type (0 all, 1 a group, 2 a layer) and the group's or layer's handle.
                Dim DxfTyp As String = CStr(ObjResBuf(3).Value)
                Dim ColCnt As Integer = CInt(ObjResBuf(4).Value)
                Dim LnkTyp As Integer = CInt(ObjResBuf(5 + ColCnt).Value)
                Dim LnkIds As New List(Of ObjectId)
                Dim LnkFlt As New List(Of TypedValue)({New TypedValue(DxfCode.Start, DxfTyp)})
                ' Link type 1 takes the group's members of the stored DXF type; types 0 and 2
                ' select from the whole drawing, and type 2 also filters by the layer's name.
                If LnkTyp = 1 Then
                    LnkIds.AddRange(SupExtGroup.ObjectIds(SupExtObjectId.ObjMix2Oid(ObjResBuf(6 + ColCnt).Value).GetObject(OpenMode.ForRead), DxfTyp))
                Else
                    If LnkTyp = 2 Then LnkFlt.Add(New TypedValue(DxfCode.LayerName, CType(SupExtObjectId.ObjMix2Oid(ObjResBuf(6 + ColCnt).Value).GetObject(OpenMode.ForRead), LayerTableRecord).Name))
                    Dim LnkRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(New SelectionFilter(LnkFlt.ToArray))
                    If LnkRes.Status = PromptStatus.OK Then LnkIds.AddRange(LnkRes.Value.GetObjectIds)
                End If
                ' One data row per linked object; each cell from its column's source, "CP¦Name" a
                ' property of the object, "Table.Field" a field of its data, formatted by the
                ' column's type.
                SupExtTable.SetDataRowCount(InsTab, LnkIds.Count, 1)
                Dim TblRow As Integer = SupExtTable.FirstRow(InsTab)
                For Each LnkOid As ObjectId In LnkIds
                    Dim PrpDic As Dictionary(Of String, String) = ExtProperties.GetProperties(LnkOid)
                    ' Math.Min stops at whichever is shorter, the stored column specs or the
                    ' table's columns, so neither index runs past its end.
                    For Jdx As Integer = 0 To Math.Min(ColCnt, InsTab.Columns.Count) - 1
                        Dim ColSpc() As String = CStr(ObjResBuf(5 + Jdx).Value).Split("|"c)
                        Dim ColSrc As String = ColSpc(3), CelVal As String = ""
                        If ColSrc.StartsWith("CP¦") Then
                            If PrpDic.ContainsKey(ColSrc.Substring(3)) Then CelVal = PrpDic(ColSrc.Substring(3))
                        ElseIf ColSrc.Contains(".") Then
                            ' The source is split at the last dot. For example, "Parcels.Area"
                            ' reads field "Area" from data table "Parcels".
                            Dim DatDic As Dictionary(Of String, String) = GetDataDict(LnkOid, ColSrc.Substring(0, ColSrc.LastIndexOf(".")))
                            If DatDic.ContainsKey(ColSrc.Substring(ColSrc.LastIndexOf(".") + 1)) Then CelVal = DatDic(ColSrc.Substring(ColSrc.LastIndexOf(".") + 1))
                        End If
                        ' Only numeric values are reformatted. For example, Double with decimals
                        ' "2" turns 3.14159 into "3.14", and Integer turns 2.6 into "3".
                        ' Non-numeric text passes through unchanged.
                        If IsNumeric(CelVal) Then
                            Select Case ColSpc(1)
                                Case "Double"
                                    CelVal = GenStrings.ToDouble(CelVal).ToString("F" & ColSpc(2))
                                Case "Integer"
                                    CelVal = GenStrings.ToDouble(CelVal).ToString("F0")
                                Case "Station"
                                    CelVal = GenStrings.ToDouble(CelVal).ToString(MapDefault.AliStaFmt)
                            End Select
                        End If
                        InsTab.Cells(TblRow, Jdx).Value = CelVal
                    Next
                    TblRow += 1
                Next
                InsTab.GenerateLayout()
            ' Linked geometry: an arc is refit through three point blocks (items 3 to 5), or a
            ' line is moved onto two point blocks (items 2 and 3).
            Case "PLG"
                If ObjOid.ObjectClass.Name = "AcDbArc" Then
                    Using ArcObj As Arc = ObjOid.GetObject(OpenMode.ForWrite)
                        Dim PtIOid As ObjectId = SupExtObjectId.ObjMix2Oid(ObjResBuf(3).Value)
                        Dim PtJOid As ObjectId = SupExtObjectId.ObjMix2Oid(ObjResBuf(4).Value)
                        Dim PtKOid As ObjectId = SupExtObjectId.ObjMix2Oid(ObjResBuf(5).Value)
                        Dim BlkRfc As BlockReference
                        Dim PtI_Loc As Point3d
                        Dim PtJ_Loc As Point3d
                        Dim PtK_Loc As Point3d
                        If PtIOid.IsValid AndAlso PtJOid.IsValid AndAlso PtKOid.IsValid Then
                            BlkRfc = PtIOid.GetObject(OpenMode.ForRead)
                            PtI_Loc = BlkRfc.Position
                            BlkRfc = PtJOid.GetObject(OpenMode.ForRead)
                            PtJ_Loc = BlkRfc.Position
                            BlkRfc = PtKOid.GetObject(OpenMode.ForRead)
                            PtK_Loc = BlkRfc.Position
                        End If
                        ' If any id is invalid, the positions keep their default value, and the
                        ' validity test decides whether the arc is changed.
                        If SupExtPoint3d.IsValid(PtI_Loc) AndAlso SupExtPoint3d.IsValid(PtJ_Loc) AndAlso
                           SupExtPoint3d.IsValid(PtK_Loc) Then
                            Using NewArc As New CircularArc3d(PtI_Loc.Flattened(0), PtJ_Loc.Flattened(0), PtK_Loc.Flattened(0))
                                Dim VecArc As Vector3d = NewArc.ReferenceVector
                                ' The three-point arc measures its angles from its
                                ' ReferenceVector, while Arc measures from its plane's X axis.
                                ' Adding the vector's angle on that plane converts between the
                                ' two.
                                Dim RotArc As Double = VecArc.AngleOnPlane(New Plane(NewArc.Center, NewArc.Normal))
                                ArcObj.Center = NewArc.Center
                                ArcObj.Normal = NewArc.Normal
                                ArcObj.StartAngle = NewArc.StartAngle + RotArc
                                ArcObj.EndAngle = NewArc.EndAngle + RotArc
                                ArcObj.Radius = NewArc.Radius
                            End Using
                        End If
                    End Using
                ElseIf ObjOid.ObjectClass.Name = "AcDbLine" Then
                    Using LneObj As Line = ObjOid.GetObject(OpenMode.ForWrite)
                        Dim ObjXd() As TypedValue = NewEnt.GetXDataForApplication("DSMW_UPDATE").AsArray
                        Dim PtIOid As ObjectId = SupExtObjectId.ObjMix2Oid(ObjXd(2).Value)
                        Dim PtJOid As ObjectId = SupExtObjectId.ObjMix2Oid(ObjXd(3).Value)
                        Dim PtI_Loc As Point3d
                        Dim PtJ_Loc As Point3d
                        If PtIOid.IsValid AndAlso PtJOid.IsValid Then
                            Dim BlkRfc As BlockReference = PtIOid.GetObject(OpenMode.ForRead)
                            PtI_Loc = BlkRfc.Position
                            BlkRfc = PtJOid.GetObject(OpenMode.ForRead)
                            PtJ_Loc = BlkRfc.Position
                        End If
                        If SupExtPoint3d.IsValid(PtI_Loc) AndAlso SupExtPoint3d.IsValid(PtJ_Loc) Then
                            LneObj.StartPoint = PtI_Loc
                            LneObj.EndPoint = PtJ_Loc
                        End If
                    End Using
                End If
            ' Point table: item 2 is an alignment name, item 3 the point group spec, and item 4
            ' the title template in which [AliNam] is replaced.
            Case "PT1"
                If Not TypeOf NewEnt Is Autodesk.AutoCAD.DatabaseServices.Table Then Exit Select
                Dim InsTab As Autodesk.AutoCAD.DatabaseServices.Table = NewEnt
                Dim LinNam As String = CStr(ObjResBuf(2).Value)
                Dim PntInc As String = CStr(ObjResBuf(3).Value)
                Dim PntSup As String = CStr(ObjResBuf(4).Value)
                Dim StaFmt As String = CStr(GenFormat.FormatStr(SupExtDatabase.ActDbs.Luprec, False))
                Dim AliBse As Double = 0
                Dim ObrOfs As Double = 0
                Dim StaTxt As String = MapDefault.AliStaFmt
                Dim LinOid As ObjectId = ObjectId.Null
                If LinNam.IsValid Then LinOid = Alignments.GetInfo(LinNam).HorOid
                Dim SvyGrp As List(Of SurveyPoint) = Points.GetGroup(PntInc)
                ' The table is sized to two header rows plus one row per point. Rows from index 3
                ' copy height, alignment and text height from row 2, the first data row.
                InsTab.SetSize(SvyGrp.Count + 2, InsTab.Columns.Count)
                For Idx = 3 To InsTab.Rows.Count - 1
                    InsTab.Rows(Idx).Height = InsTab.Rows(2).Height
                    For JdX As Integer = 0 To InsTab.Columns.Count - 1
                        InsTab.Cells(Idx, JdX).Alignment = InsTab.Cells(2, JdX).Alignment
                        InsTab.Cells(Idx, JdX).TextHeight = InsTab.Cells(2, JdX).TextHeight
                    Next
                Next
                InsTab.Cells(0, 0).Value = PntSup.Replace("[AliNam]", LinNam)
                Dim DatRow As Integer = 2
                For Each Itm As SurveyPoint In SvyGrp
                    ' Station and offset are worked out only when an alignment was named and
                    ' found. Otherwise the STATION and OFFSET columns are blank.
                    If LinOid.IsValid Then Alignments.StationOffset(LinOid, Itm.Northing, Itm.Easting, AliBse, ObrOfs)
                    For JdX As Integer = 0 To InsTab.Columns.Count - 1
                        ' Header text in row 1 is matched in upper case against the English and
                        ' Spanish names.
                        Dim ClmNam As String = InsTab.Cells(1, JdX).TextString.ToUpper
                        Select Case ClmNam
                            Case "POINT", "PUNTO"
                                InsTab.Cells(DatRow, JdX).Value = Itm.Point
                            Case "NORTH", "NORTHING", "NORTE"
                                InsTab.Cells(DatRow, JdX).Value = Itm.Northing.ToString(StaFmt)
                            Case "EAST", "EASTING", "ESTE"
                                InsTab.Cells(DatRow, JdX).Value = Itm.Easting.ToString(StaFmt)
                            Case "ELEV", "ELEVATION", "ELEVACIÓN"
                                InsTab.Cells(DatRow, JdX).Value = Itm.Elevation.ToString(StaFmt)
                            Case "DESCRIPTION", "DESCRIPCIÓN"
                                InsTab.Cells(DatRow, JdX).Value = Itm.RawDescription
                            Case "STATION", "ESTACIÓN"
                                InsTab.Cells(DatRow, JdX).Value = IIf(LinOid.IsValid, AliBse.ToString(StaTxt), "")
                            Case "OFFSET", "COMPENSAR"
                                InsTab.Cells(DatRow, JdX).Value = IIf(LinOid.IsValid, ObrOfs.ToString(StaFmt), "")
                            ' Latitude and longitude columns are skipped, so their cells keep
                            ' whatever they already hold.
                            Case "LATITUDE", "LATITUD"
                                Continue For
                            Case "LONGITUDE", "LONGITUD"
                                Continue For
                            Case Else
                                InsTab.Cells(DatRow, JdX).Value = ""
                        End Select
                    Next
                    DatRow += 1
                Next
                InsTab.GenerateLayout()
            ' Slope arrow block: the block is dropped onto the surface named in its "DSMW_XDATA"
            ' SURNAM value, turned toward the lowest-grade direction, and labelled with that
            ' grade.
            Case "SA1"
                Dim BlkRfc As BlockReference = NewEnt
                Dim InsRot As Double = BlkRfc.Rotation
                Dim BlkAtt As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(BlkRfc)
                Dim BlkXta As Dictionary(Of String, String) = SupExtEntity.GetExtended(BlkRfc, "DSMW_XDATA")
                Dim SurNam As String = BlkXta("SURNAM")
                Dim ElvVal As Double = Surfaces.ElevAtPoint(BlkRfc.Position, SurNam)
                ' Elevations above -9999 count as found.
                If ElvVal > -9999.0 Then
                    BlkRfc.Position = New Point3d(BlkRfc.Position.X, BlkRfc.Position.Y, ElvVal)
                    Dim SlpMin As Double = Double.MaxValue
                    Dim AngMin As Double = 0.0
                    Dim SlpPnt As Point3d
                    ' Samples are taken 2 units away every 3 degrees from 0 to 360 inclusive,
                    ' which is 121 directions with 0 and 360 repeated. The one with the least
                    ' grade is kept.
                    Do While AngMin <= 360
                        Dim AziPnt As Point3d = ExtMath.PntPolar(BlkRfc.Position, AngMin, 2.0, Double.MinValue)
                        Dim AziElv As Double = Surfaces.ElevAtPoint(AziPnt, SurNam)
                        AziPnt = New Point3d(AziPnt.X, AziPnt.Y, AziElv)
                        Dim AziSlp As Double = ExtMath.GradePerc(BlkRfc.Position, AziPnt)
                        If AziSlp < SlpMin Then
                            SlpPnt = AziPnt
                            SlpMin = AziSlp
                        End If
                        AngMin += 3.0
                    Loop
                    ' The rotation is the angle from the chosen sample back to the block. The
                    ' label has one decimal, so a grade of -4.27 shows "-4.3%".
                    InsRot = ExtMath.AngleMath(SlpPnt, BlkRfc.Position)
                    BlkAtt("LABEL") = Format(SlpMin, "0.0") & "%"
                Else
                    BlkRfc.Position = BlkRfc.Position.To2D.To3D()
                    BlkRfc.Rotation = 0.0
                    BlkAtt("LABEL") = "????"
                End If
                ' The block is turned by the difference between its current rotation and the
                ' target, applied with TransformBy so its attributes rotate with it.
                Dim InsChg As Double = InsRot - BlkRfc.Rotation
                BlkRfc.TransformBy(Matrix3d.Rotation(InsChg, New Vector3d(0, 0, 1), BlkRfc.Position))
                SupExtBlockRef.SetAttributes(BlkRfc, BlkAtt)
                If MapDefault.LblTxtOri Then SupExtBlockRef.AttrOrient(BlkRfc)
            ' Spot elevation block: sets the ZVALUE attribute, color and visibility state from the
            ' surface elevation at the block's position.
            Case "SE1"
                Dim BlkRfc As BlockReference = NewEnt
                Dim BlkAtt As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(BlkRfc)
                Dim BlkXta As Dictionary(Of String, String) = SupExtEntity.GetExtended(BlkRfc, "DSMW_XDATA")
                Dim SurNam As String = BlkXta("SURNAM")
                Dim ColOpt As String = BlkXta("COLOPT")
                Dim ElvVal As Double = Surfaces.ElevAtPoint(BlkRfc.Position, SurNam)
                If ElvVal > -9999.0 Then
                    BlkRfc.Position = New Point3d(BlkRfc.Position.X, BlkRfc.Position.Y, ElvVal)
                    BlkAtt("ZVALUE") = ElvVal.ToString(MapDefault.SurSptFmt)
                    ' COLOPT lists color indices for negative, zero and positive elevations in
                    ' that order. For example, "1,3,5" with elevation -2 gives color 1.
                    Dim ColAry() As String = ColOpt.Split(",")
                    If ElvVal < 0.0 Then
                        BlkRfc.ColorIndex = GenStrings.ToInteger(ColAry(0))
                    ElseIf ElvVal > 0.0 Then
                        BlkRfc.ColorIndex = GenStrings.ToInteger(ColAry(2))
                    Else
                        BlkRfc.ColorIndex = GenStrings.ToInteger(ColAry(1))
                    End If
                Else
                    BlkAtt("ZVALUE") = "????"
                End If
                SupExtBlockRef.SetAttributes(BlkRfc, BlkAtt)
                ' The visibility state follows the sign of ElvVal and is applied whether or not
                ' the lookup succeeded.
                Dim VisStr As String = "Zero"
                If ElvVal < 0.0 Then VisStr = "Negative"
                If ElvVal > 0.0 Then VisStr = "Positive"
                Dim VisDic As New Dictionary(Of String, String)
                VisDic.Add("Visibility", VisStr)
                SupExtBlockRef.SetProperties(BlkRfc, VisDic)
            ' Slope dimension: the text is replaced with the slope template evaluated between the
            ' two extension line points.
            Case "SL1"
                Dim CrvDim As AlignedDimension = NewEnt
                Dim CrdPt1 As Point3d = CrvDim.XLine1Point
                Dim CrdPt2 As Point3d = CrvDim.XLine2Point
                CrvDim.DimensionText = MapCommon.SlpTplEval(CrdPt1, CrdPt2, MapDefault.LblSlpTpl)
            ' Station-offset label: item 2 is the alignment id. The block's position, or the
            ' multileader's first vertex, is measured against that alignment.
            Case "SO1"
                Dim StaVal As Double = 0
                Dim OfsVal As Double = 0
                Dim AliOid As ObjectId = SupExtObjectId.ObjMix2Oid(ObjResBuf(2).Value)
                Dim PntEnt As New Point3d
                If TypeOf NewEnt Is BlockReference Then
                    PntEnt = CType(NewEnt, BlockReference).Position
                ElseIf TypeOf NewEnt Is MLeader Then
                    PntEnt = CType(NewEnt, MLeader).GetVertex(0, 0)
                End If
                ' StationOffset takes northing then easting, so Y is passed before X. Nothing
                ' changes when it returns False.
                If MapWorks.Alignments.StationOffset(AliOid, PntEnt.Y, PntEnt.X, StaVal, OfsVal) Then
                    Dim StaTxt As String = StaVal.ToString(MapDefault.AliStaFmt)
                    Dim OfsTxt As String = CStr(OfsVal.ToString(GenFormat.FormatStr(SupExtDatabase.ActDbs.Luprec, False)))
                    If TypeOf NewEnt Is BlockReference Then
                        Dim StaSta As BlockReference = CType(NewEnt, BlockReference)
                        Dim SiteAtt As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(StaSta)
                        SiteAtt("STATION") = StaTxt
                        SiteAtt("OFFSET") = OfsTxt
                        SupExtBlockRef.SetAttributes(StaSta, SiteAtt)
                    ElseIf TypeOf NewEnt Is MLeader Then
                        Dim AliLdr As MLeader = CType(NewEnt, MLeader)
                        Dim NewFmr As String = MapDefault.AliLeaFmt
                        For Idx As Integer = 0 To 8
                            ' [ST,n] uses "0+00" with a literal plus sign. For example, 1234.5
                            ' with n = 2 becomes "12+34.50".
                            NewFmr = NewFmr.Replace("[ST," & Idx.ToString & "]", StaVal.ToString("0+00." & StrDup(Idx, "0")))
                            NewFmr = NewFmr.Replace("[OF," & Idx.ToString & "]", OfsVal.ToString("0." & StrDup(Idx, "0")))
                        Next
                        ' The leader's MText is read, changed and assigned back; the assignment is
                        ' what writes the new contents into the leader.
                        Dim NewLdr As MText = AliLdr.MText
                        NewLdr.Contents = NewFmr
                        AliLdr.MText = NewLdr
                    End If
                End If
            ' Symbol table: item 2 "Y" counts model space inserts, item 3 "Y" adds survey point
            ' symbols, and optional item 4 sets the size of the block cell.
            Case "ST1"
                If Not TypeOf NewEnt Is Autodesk.AutoCAD.DatabaseServices.Table Then Exit Select
                Dim InsTab As Autodesk.AutoCAD.DatabaseServices.Table = NewEnt
                Dim SymDis As String = CStr(ObjResBuf(2).Value)
                Dim TblColl As String = CStr(ObjResBuf(3).Value)
                Dim ToFind As Double = 0
                If ObjResBuf.Length > 4 Then ToFind = CType(ObjResBuf(4).Value, Double)
                Dim BlkLib As Dictionary(Of String, String) = SupExtDatabase.BlockCommentDict(SupExtDatabase.ActDbs, False, False)
                ' Counts from both sources are summed per block name. For example, 3 inserts of a
                ' block plus 2 point symbols of it give 5.
                Dim BlkTab As New SortedDictionary(Of String, Integer)
                If SymDis = "Y" Then
                    Dim BlkInsCnt As Dictionary(Of String, Integer) = SupExtBlockRec.InsertCounts(msBlk)
                    For Each BlkMem As KeyValuePair(Of String, Integer) In BlkInsCnt
                        If Not BlkTab.ContainsKey(BlkMem.Key) Then
                            BlkTab.Add(BlkMem.Key, BlkMem.Value)
                        Else
                            BlkTab(BlkMem.Key) += BlkMem.Value
                        End If
                    Next
                End If
                If TblColl = "Y" Then
                    Dim CrvSym As Dictionary(Of String, Integer) = Points.GetSymbols
                    For Each CrvBlk As KeyValuePair(Of String, Integer) In CrvSym
                        If Not BlkTab.ContainsKey(CrvBlk.Key) Then
                            BlkTab.Add(CrvBlk.Key, CrvBlk.Value)
                        Else
                            BlkTab(CrvBlk.Key) += CrvBlk.Value
                        End If
                    Next
                End If
                ' One data row per symbol name in sorted order. Columns are matched by their Name,
                ' and Description comes from the block comment dictionary.
                SupExtTable.SetDataRowCount(InsTab, BlkTab.Count, 1)
                Dim TblRow As Integer = SupExtTable.FirstRow(InsTab)
                For Each SymCnt In BlkTab
                    For Jdx As Integer = 0 To InsTab.Columns.Count - 1
                        Select Case InsTab.Columns.Item(Jdx).Name
                            Case "Symbol"
                                SupExtTable.SetBlock(InsTab, TblRow, Jdx, SymCnt.Key, ToFind)
                            Case "Name"
                                InsTab.Cells.Item(TblRow, Jdx).Value = SymCnt.Key
                            Case "Count"
                                InsTab.Cells.Item(TblRow, Jdx).Value = SymCnt.Value
                            Case "Description"
                                If BlkLib.ContainsKey(SymCnt.Key) Then
                                    InsTab.Cells.Item(TblRow, Jdx).Value = BlkLib(SymCnt.Key)
                                End If
                        End Select
                    Next
                    TblRow += 1
                Next
            ' Text-along-curve block: text from items 2 to 8 is laid along the single curve found
            ' near the block. If none is found, it becomes one plain MText.
            Case "TAO"
                Dim NewTxt As Boolean = False
                Dim ParDrw As New TextParameters
                ParDrw.DrwStr = CStr(ObjResBuf(2).Value)
                ParDrw.LinPos = CShort(ObjResBuf(3).Value)
                ParDrw.SpcFac = CSng(ObjResBuf(4).Value)
                ParDrw.TxtHgt = CSng(ObjResBuf(5).Value)
                ParDrw.TxtSty = SupExtObjectId.ObjMix2Oid(ObjResBuf(6).Value.ToString)
                ParDrw.TxtRev = CShort(ObjResBuf(7).Value)
                ParDrw.VerOfs = CSng(ObjResBuf(8).Value)
                Dim BlkRfc As BlockReference = NewEnt
                Dim DefRec As BlockTableRecord = BlkRfc.BlockTableRecord.GetObject(OpenMode.ForWrite)
                ' The nearest-point snap at the block's position gives the text anchor on the
                ' curve.
                Dim TxtPnt As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, BlkRfc.Position, "_nea", True)
                Dim TxtLfG As Point3d = New Point3d(TxtPnt.X - 0.1, TxtPnt.Y - 0.1, TxtPnt.Z)
                Dim TxtUrC As Point3d = New Point3d(TxtPnt.X + 0.1, TxtPnt.Y + 0.1, TxtPnt.Z)
                ' A 0.2 × 0.2 crossing window around the anchor selects curves of the CurveSelect
                ' types. Exactly one hit is required.
                Dim Window As New Extents3d(TxtLfG, TxtUrC)
                Dim FltTyp As New List(Of TypedValue)
                FltTyp.Add(New TypedValue(DxfCode.Start, SupExtCurve.CurveSelect))
                Dim SlcFlt As New SelectionFilter(FltTyp.ToArray)
                Dim PrmSel As PromptSelectionResult = SupExtEditor.ActEdt.SelectCrossingWindow(Window.MinPoint, Window.MaxPoint, SlcFlt)
                If PrmSel.Value IsNot Nothing Then
                    If PrmSel.Value.GetObjectIds.Length = 1 Then
                        SupExtBlockRec.EmptyContents(DefRec, Nothing, False)
                        Dim PldOid As ObjectId = PrmSel.Value.GetObjectIds(0)
                        Dim DwgTxt As List(Of DBText) = DrwTxtAlong.Text(PldOid.GetObject(OpenMode.ForRead), TxtPnt, ParDrw)
                        ' The texts are built in world coordinates and then shifted by the vector
                        ' from the insertion point to the origin, so they sit in definition
                        ' coordinates.
                        Dim RefVec As Vector3d = BlkRfc.Position.GetVectorTo(New Point3d)
                        For Each PltTxt As DBText In DwgTxt
                            PltTxt.TransformBy(Matrix3d.Displacement(RefVec))
                            DefRec.AppendEntity(PltTxt)
                            pTrans.AddNewlyCreatedDBObject(PltTxt, True)
                        Next
                        SupExtEntity.Update(BlkRfc)
                        NewTxt = True
                    End If
                End If
                ' When no single curve was found, the definition is emptied and holds one MText at
                ' its origin with the stored height and style.
                If Not NewTxt Then
                    SupExtBlockRec.EmptyContents(DefRec, Nothing, False)
                    Dim TxtOid As ObjectId = SupExtBlockRec.AddMtext(DefRec, New Point3d, 0, AttachmentPoint.TopLeft, ParDrw.DrwStr)
                    Dim NewMtx As MText = TxtOid.GetObject(OpenMode.ForWrite)
                    NewMtx.TextHeight = ParDrw.TxtHgt
                    NewMtx.TextStyleId = ParDrw.TxtSty
                    SupExtEntity.Update(BlkRfc)
                End If
            ' Data label: the MText or multileader text is rebuilt from a template, using the
            ' source object's data table (item 3) and properties. Item 2 is the source id and item
            ' 4 is the template.
            Case "XDL"
                Dim SrcOid As ObjectId = SupExtObjectId.ObjMix2Oid(ObjResBuf(2).Value)
                Dim DatSrc As String = CStr(ObjResBuf(3).Value)
                Dim LblFmt As String = CStr(ObjResBuf(4).Value)
                ' Keys are compared ignoring case. Data fields are merged first and properties
                ' after.
                Dim DatDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Dim AddDic As Dictionary(Of String, String) = EntityData.GetDataDict(SrcOid, DatSrc)
                SupGenDictionary.Merge(DatDic, AddDic, True)
                AddDic = ExtProperties.GetProperties(SrcOid)
                SupGenDictionary.Merge(DatDic, AddDic, True)
                For Each DatKvp As KeyValuePair(Of String, String) In DatDic
                    Dim DatKey As String = DatKvp.Key
                    Dim DatVal As String = DatKvp.Value
                    Dim KeyPre As String = "[" & DatKey & ","
                    ' A "[Key," token takes its decimals from the single character before its
                    ' closing bracket. For example, "[Area,2]" with 12.345 becomes "12.35".
                    ' Otherwise "[Key]" gets the raw value.
                    If LblFmt.Contains(KeyPre) Then
                        Dim PosBeg As Integer = LblFmt.IndexOf(KeyPre)
                        Dim PosEnd As Integer = LblFmt.IndexOf("]", PosBeg)
                        Dim DecCnt As Integer = CInt(LblFmt.Substring(PosEnd - 1, 1))
                        DatKey = LblFmt.Substring(PosBeg, PosEnd - PosBeg + 1)
                        DatVal = CStr(GenStrings.ToDouble(DatVal).ToString(GenFormat.FormatStr(DecCnt, False)))
                    Else
                        DatKey = "[" & DatKey & "]"
                    End If
                    ' Replace changes every copy of the exact token, but decimals are read only
                    ' from the first "[Key," found.
                    LblFmt = LblFmt.Replace(DatKey, DatVal)
                Next
                ' Only MText and multileaders receive the label; for other classes the work above
                ' has no visible effect.
                Select Case ObjOid.ObjectClass.Name
                    Case "AcDbMText"
                        CType(ObjOid.GetObject(OpenMode.ForWrite), MText).Contents = LblFmt
                    Case "AcDbMLeader"
                        Dim LblLdr As MLeader = ObjOid.GetObject(OpenMode.ForWrite)
                        Dim LdrMtx As MText = LblLdr.MText
                        LdrMtx.Contents = LblFmt
                        LblLdr.MText = LdrMtx
                End Select
        End Select
        ' Every branch, including those left through Exit Select, ends here before returning.
        NewEnt.Dispose()
    End Sub
#End Region
End Class
