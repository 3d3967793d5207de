' Samples a horizontal alignment at a list of stations. At each station it cuts a line square to
' the alignment and intersects that line with the figures checked in FigGrd, recording an offset
' and an elevation for each. Load fills the alignment and elevation-source lists, and choosing an
' alignment fills AliGrd and FigGrd. BuildColumns then makes one offset/elevation column pair per
' checked figure in StaGrd. StaPrc fills those columns plus LinLst and PntLst, which DrwLin and
' DrwPnt later draw, so the draw buttons are enabled only after processing and disabled again when
' columns are rebuilt or the grid is cleared.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.AppSupport

Public Class AliSample
    ''' <summary>
    ''' Current alignment shared by every handler; it is replaced by an alignment list selection or
    ''' by a pick, and its HorOid, BegSta and TotLen drive station filtering and processing.
    ''' </summary>
    Private AliInf As Alignments.AlignInfo = New Alignments.AlignInfo()
    ''' <summary>
    ''' Section lines produced by the last StaPrc run, one per processed station row; DrwLin draws
    ''' them as-is.
    ''' </summary>
    Private LinLst As List(Of Segment) = New List(Of Segment)
    ''' <summary>
    ''' Pipe-delimited records "figure|X|Y|elevation|station|offset" from the last StaPrc run;
    ''' DrwPnt reads fields 1 to 5 by index, so the field order must not change.
    ''' </summary>
    Private PntLst As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Key shared by the registry settings, saved form placement and the help topic.
    ''' </summary>
    Private ObjKey As String = "AliSmpFig"
    ''' <summary>
    ''' Adds one station row per PI point of the current alignment, using the first output argument
    ''' of StationOffset as the column 0 value; PIs for which StationOffset returns False are
    ''' skipped, and the grid is not sorted here.
    ''' </summary>
    Private Sub AddPis_Click(sender As Object, e As EventArgs) Handles AddPis.Click
        Dim BegOfs As Double, BegElv As Double
        Using ActDbs.TransactionManager.StartTransaction
            For Each TarPnt As Point3d In Alignments.GetPiPoints(AliInf.HorOid)
                If Alignments.StationOffset(AliInf.HorOid, TarPnt.Y, TarPnt.X, BegOfs, BegElv) Then
                    Dim NewRow As Integer = StaGrd.Rows.Add()
                    StaGrd.Item(0, NewRow).Value = BegOfs
                End If
            Next
        End Using
    End Sub
    ''' <summary>
    ''' Adds either a range of stations (begin, end and increment all given) or one station (only
    ''' begin given), then sorts the grid ascending on the station column.
    ''' </summary>
    Private Sub AddPrc_Click(sender As Object, e As EventArgs) Handles AddPrc.Click
        If AddBeg.Text.Length > 0 AndAlso AddEnd.Text.Length > 0 AndAlso AddInc.Text.Length > 0 Then
            Dim BegSta As Double = AddBeg.Text.ToDouble
            Dim EndSta As Double = AddEnd.Text.ToDouble
            Dim AddIncV As Double = AddInc.Text.ToDouble
            If AddIncV = 0 Then
                MsgBox("Increment must be greater than zero!", vbExclamation, Me.Text)
                Exit Sub
            End If
            ' VB For includes the end value, so 0 to 800 step 50 adds 17 stations, 0 through 800.
            For CurSta As Double = BegSta To EndSta Step AddIncV
                ' Keeps a station only while its distance from the alignment start is under the
                ' total length: with BegSta 1000 and TotLen 500, station 1400 is kept and station
                ' 1500 (500, not < 500) is skipped.
                If CurSta - AliInf.BegSta < AliInf.TotLen Then
                    ' The code treats the last grid row as the blank new-row entry, so the row
                    ' just added is at RowCount - 2; StaPrc relies on the same layout.
                    StaGrd.Rows.Add()
                    ' Blanks the figure columns of the new row so no values from an earlier run
                    ' appear against it.
                    For ColNam As Integer = 1 To StaGrd.ColumnCount - 1
                        StaGrd.Item(ColNam, StaGrd.RowCount - 2).Value = ""
                    Next
                    StaGrd.Item(0, StaGrd.RowCount - 2).Value = CurSta
                End If
            Next
            GenDataGrid.Sort(StaGrd, 0, "A")
        ElseIf AddBeg.Text.Length > 0 AndAlso AddEnd.Text.Length = 0 Then
            StaGrd.Rows.Add()
            StaGrd.Item(0, StaGrd.RowCount - 2).Value = AddBeg.Text.ToDouble
            GenDataGrid.Sort(StaGrd, 0, "A")
        Else
            MsgBox("One or more fields are blank!", vbExclamation, Me.Text)
        End If
        StaGrd.CurrentCell = Nothing
    End Sub
    ''' <summary>
    ''' Lets the user pick the alignment in the drawing instead of choosing it from the list.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        Dim Opt As PromptEntityOptions = New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        Opt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim Res As PromptEntityResult = ActEdt.GetEntity(Opt)
        If Res.Status = PromptStatus.OK Then
            Dim AliOid As ObjectId = Res.ObjectId
            Using ActDbs.TransactionManager.StartTransaction
                ' AliInf is replaced only when the picked entity is a valid alignment.
                Dim NewInf As Alignments.AlignInfo = Alignments.GetInfo(AliOid)
                If NewInf.HorOid.IsValid Then
                    AliInf = NewInf
                    AliLst.Text = AliInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Reloads AliInf by name, fills the property grid and lists the alignment's related figures,
    ''' then rebuilds the station grid columns to match.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        Using ActDbs.TransactionManager.StartTransaction
            AliGrd.Rows.Clear()
            AliGrd.SuspendLayout()
            AliInf = Alignments.GetInfo(AliLst.Text)
            AliGrd.Rows.Add({"Name:", AliInf.AliNam})
            AliGrd.Rows.Add({"Site:", AliInf.AliSit})
            AliGrd.Rows.Add({"BegSta:", AliInf.BegSta.ToString("N2")})
            AliGrd.Rows.Add({"EndSta:", AliInf.EndSta.ToString("N2")})
            ' Length is shown as the end station minus the begin station.
            AliGrd.Rows.Add({"Length:", GenDouble.Subtract(AliInf.EndSta, AliInf.BegSta).ToString("N2")})
            AliGrd.Rows.Add({"NumPts:", AliInf.NumPts.ToString})
            AliGrd.Rows.Add({"BegNor:", AliInf.BegPnt.Y.ToString("N2")})
            AliGrd.Rows.Add({"BegEas:", AliInf.BegPnt.X.ToString("N2")})
            AliGrd.Rows.Add({"EndNor:", AliInf.EndPnt.Y.ToString("N2")})
            AliGrd.Rows.Add({"EndEas:", AliInf.EndPnt.X.ToString("N2")})
            AliGrd.Rows.Add({"NorMin:", AliInf.ExtBox.MinPoint.Y.ToString("N2")})
            AliGrd.Rows.Add({"NorMax:", AliInf.ExtBox.MaxPoint.Y.ToString("N2")})
            AliGrd.Rows.Add({"EasMin:", AliInf.ExtBox.MinPoint.X.ToString("N2")})
            AliGrd.Rows.Add({"EasMax:", AliInf.ExtBox.MaxPoint.X.ToString("N2")})
            AliGrd.Rows.Add({"ElvMin:", AliInf.ExtBox.MinPoint.Z.ToString("N2")})
            AliGrd.Rows.Add({"ElvMax:", AliInf.ExtBox.MaxPoint.Z.ToString("N2")})
            AliGrd.CurrentCell = Nothing
            AliGrd.ResumeLayout()
            FigGrd.Rows.Clear()
            Dim FigLst As Dictionary(Of String, ObjectId) = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
            FigLst = Alignments.RelatedFigures(AliInf.HorOid)
            For Each KeySet As KeyValuePair(Of String, ObjectId) In FigLst
                ' Each figure starts checked, and its ObjectId is kept in the row Tag, where
                ' StaPrc reads it back.
                Dim NewRec As Integer = FigGrd.Rows.Add({True, KeySet.Key})
                FigGrd.Rows(NewRec).Tag = KeySet.Value
            Next
            FigGrd.CurrentCell = Nothing
            ' Sorting by name happens before BuildColumns, so the initial column order follows
            ' figure names.
            GenDataGrid.Sort(FigGrd, 1, "A")
            BuildColumns()
        End Using
    End Sub
    ''' <summary>
    ''' Draws every stored section line into model space in a single committed transaction.
    ''' </summary>
    Private Sub DrwLin_Click(sender As Object, e As EventArgs) Handles DrwLin.Click
        If LinLst.Count > 0 Then
            Using Db As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BlkTblRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                For Each sLine As Segment In LinLst
                    AddLine(BlkTblRec, sLine.BegPnt, sLine.EndPnt)
                Next
                Db.Commit()
            End Using
            Redraw(ActEdt, Nothing, 1)
            MsgBox("(" & LinLst.Count & ") Lines Drawn", vbInformation, Me.Text)
        Else
            MsgBox("No Lines Defined ... Process List First", vbExclamation, Me.Text)
        End If
    End Sub
    ''' <summary>
    ''' Turns each PntLst record into a survey point on the current layer and adds them all in one
    ''' call.
    ''' </summary>
    Private Sub DrwPnt_Click(sender As Object, e As EventArgs) Handles DrwPnt.Click
        If PntLst.Count > 0 Then
            Dim Problem As Boolean = False
            Dim ObjLst As List(Of SurveyPoint) = New List(Of SurveyPoint)
            Using Db As Transaction = ActDbs.TransactionManager.StartTransaction
                ModelSpace(ActDbs, OpenMode.ForWrite)
                For Each ValStr As String In PntLst
                    Dim DatArr As List(Of String) = New List(Of String)(ValStr.Split("|"))
                    Dim TmpDat As SurveyPoint = New SurveyPoint
                    TmpDat.Point = "<Auto>"
                    ' Field 2 is Y (northing) and field 1 is X (easting), matching the order
                    ' StaPrc writes.
                    TmpDat.Northing = DatArr(2).ToDouble
                    TmpDat.Easting = DatArr(1).ToDouble
                    TmpDat.Elevation = DatArr(3).ToDouble
                    ' The description combines the station formatted by FmtStation with the offset
                    ' to two decimals.
                    TmpDat.RawDescription = FmtStation(DatArr(4).ToDouble, 0) & " " & DatArr(5).ToDouble.ToString("N2")
                    TmpDat.Layer = CStr(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("CLAYER"))
                    ObjLst.Add(TmpDat)
                Next
                ' A mismatch between the number of points added and the number requested is
                ' reported as a problem instead of the success count.
                Problem = Not Points.Add(ObjLst, True, GenDateTime.DateTimeKey(Nothing)).Count = ObjLst.Count
                Db.Commit()
                Redraw(ActEdt, Nothing, 1)
            End Using
            If Not Problem Then
                MsgBox("(" & ObjLst.Count & ") Points Drawn", vbInformation, Me.Text)
            Else
                EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)
            End If
        Else
            MsgBox("No Points Defined ... Process List First", vbExclamation, Me.Text)
        End If
    End Sub
    ''' <summary>
    ''' Form placement is saved only when the host is not plain AutoCAD; the increment and search
    ''' distance are always saved to the registry.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If ProductType(ActEdt) <> ProductEnum.AutoCAD Then
            Me.Tag = ObjKey
            FormSave(ActEdt, Me)
        End If
        RegPutValue("MapWorks", ObjKey, "AddInc", AddInc.Text)
        RegPutValue("MapWorks", ObjKey, "SrcDis", SrcDis.Text)
    End Sub
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Setting AliLst.SelectedIndex below raises SelectedIndexChanged, which fills both grids and
    ''' builds the station columns, so the elevation source list must be filled first.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(CType(Me, Control), AppSupport.AppUseBlu)
        If ProductType(ActEdt) <> ProductEnum.AutoCAD Then
            Me.Tag = ObjKey
            FormLoad(ActEdt, Me)
        End If
        ' The product name prefix is added only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        AddInc.Text = CStr(RegGetValue("MapWorks", ObjKey, "AddInc", "100.0"))
        SrcDis.Text = CStr(RegGetValue("MapWorks", ObjKey, "SrcDis", "100.0"))
        Using ActDbs.TransactionManager.StartTransaction
            Dim Alis As List(Of String) = Alignments.GetList()
            If Alis.Count > 0 Then AliLst.Items.AddRange(Alis.ToArray)
            ' "(Object)" is index 0 and means elevations are read from the figure itself; every
            ' other entry is a surface name passed to Surfaces.ElevAtPoint.
            ElvSrc.Items.Add("(Object)")
            ElvSrc.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict))
            ElvSrc.SelectedIndex = 0
        End Using
        If AliLst.Items.Count > 0 Then AliLst.SelectedIndex = 0
        ' KeyPreview lets the form see Escape before the focused control does, so MainForm_KeyDown
        ' can close it.
        Me.KeyPreview = True
        If System.Diagnostics.Debugger.IsAttached Then
            AddBeg.Text = "0"
            AddEnd.Text = "800"
            AddInc.Text = "50"
        End If
    End Sub
    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ElvSrc.Width = Me.Width - 600
    End Sub
    Private Sub StaCde_Click(sender As Object, e As EventArgs) Handles StaCde.Click
        GenDataGrid.ColumnDelete(StaGrd)
    End Sub
    Private Sub ObjClr_Click(sender As Object, e As EventArgs) Handles ObjClr.Click
        For CurRow As Integer = 0 To FigGrd.RowCount - 1
            FigGrd.Item(0, CurRow).Value = False
        Next
    End Sub
    ''' <summary>
    ''' Commits a checkbox edit at once, so the new Value is visible to BuildColumns; otherwise the
    ''' change would only apply on leaving the cell.
    ''' </summary>
    Private Sub ObjGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FigGrd.CurrentCellDirtyStateChanged
        If FigGrd.IsCurrentCellDirty Then
            FigGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
            BuildColumns()
        End If
    End Sub
    ''' <summary>
    ''' Columns are rebuilt after a move so the offset/elevation pairs follow the new figure order.
    ''' </summary>
    Private Sub ObjMdn_Click(sender As Object, e As EventArgs) Handles ObjMdn.Click
        GenDataGrid.MoveRowsDown(FigGrd)
        BuildColumns()
    End Sub
    Private Sub ObjMup_Click(sender As Object, e As EventArgs) Handles ObjMup.Click
        GenDataGrid.MoveRowsUp(FigGrd)
        BuildColumns()
    End Sub
    Private Sub ObjSet_Click(sender As Object, e As EventArgs) Handles ObjSet.Click
        For CurRow As Integer = 0 To FigGrd.RowCount - 1
            FigGrd.Item(0, CurRow).Value = True
        Next
        BuildColumns()
    End Sub
    Private Sub StaAdd_Click(sender As Object, e As EventArgs) Handles StaAdd.Click
        GenDataGrid.RowAdd(StaGrd)
    End Sub
    Private Sub StaCpy_Click(sender As Object, e As EventArgs) Handles StaCpy.Click
        GenDataGrid.SendToClipboard(StaGrd)
    End Sub
    Private Sub StaDel_Click(sender As Object, e As EventArgs) Handles StaDel.Click
        GenDataGrid.RowDelete(StaGrd)
    End Sub
    Private Sub StaExl_Click(sender As Object, e As EventArgs) Handles StaExl.Click
        GenDataGrid.SendToExcel(AliGrd, False)
    End Sub
    Private Sub StaExp_Click(sender As Object, e As EventArgs) Handles StaExp.Click
        GenDataGrid.SendToFile(AliGrd)
    End Sub
    Private Sub StaLod_Click(sender As Object, e As EventArgs) Handles StaLod.Click
        GenDataGrid.FileLoad(StaGrd, "Alignment Sample Data (*.asd)", "")
    End Sub
    ''' <summary>
    ''' Clearing the stations makes the stored lines and points stale, so drawing is disabled.
    ''' </summary>
    Private Sub StaNew_Click(sender As Object, e As EventArgs) Handles StaNew.Click
        StaGrd.Rows.Clear()
        DrwLin.Enabled = False
        DrwPnt.Enabled = False
    End Sub
    ''' <summary>
    ''' Requires an alignment name, at least one figure and at least one station row besides the
    ''' new-row entry, and fills the figure columns, LinLst and PntLst in one pass.
    ''' </summary>
    Private Sub StaPrc_Click(sender As Object, e As EventArgs) Handles StaPrc.Click
        If AliLst.Text.IsValid Then
            If FigGrd.RowCount > 0 Then
                If StaGrd.RowCount > 1 Then
                    LinLst.Clear()
                    PntLst.Clear()
                    ' Half-length of each section line and also the search radius for
                    ' intersections; for example, 100 gives a 200-unit line centred on the
                    ' alignment.
                    Dim MaxDis As Double = SrcDis.Text.ToDouble
                    Using Db As Transaction = ActDbs.TransactionManager.StartTransaction
                        ProgressInit(ActEdt, "Processing: ", StaGrd.RowCount - 2)
                        Dim AliCur As Polyline = Alignments.GetPolyLine(AliInf.HorOid)
                        For StaIdx As Integer = 0 To StaGrd.RowCount - 2
                            ' Station text such as "12+50" becomes 1250 once the plus sign is
                            ' removed and the text is converted to Double.
                            Dim SrcSta As Double = StaGrd.Item("_Station", StaIdx).Value.ToString.Replace("+", "")
                            Dim SrcOfs As Double = SrcSta - AliInf.BegSta
                            Dim SrcPnt As Point3d = AliCur.GetPointAtDist(SrcOfs)
                            Dim CurLin As Line = New Line()
                            ' At the very start no point lies behind, so the azimuth is taken
                            ' toward a point 0.1 ahead; the 90/270 angles are swapped compared
                            ' with the else branch, which keeps StartPoint on the same side of the
                            ' alignment in both cases.
                            If SrcOfs = 0 Then
                                Dim AzmPnt As Point3d = AliCur.GetPointAtDist(SrcOfs + 0.1)
                                CurLin.StartPoint = ExtMath.PntPolar(SrcPnt, ExtMath.Azimuth(SrcPnt, AzmPnt) + 270.0, MaxDis, Double.MinValue)
                                CurLin.EndPoint = ExtMath.PntPolar(SrcPnt, ExtMath.Azimuth(SrcPnt, AzmPnt) + 90.0, MaxDis, Double.MinValue)
                            Else
                                Dim AzmPnt As Point3d = AliCur.GetPointAtDist(SrcOfs - 0.1)
                                CurLin.StartPoint = ExtMath.PntPolar(SrcPnt, ExtMath.Azimuth(SrcPnt, AzmPnt) + 90.0, MaxDis, Double.MinValue)
                                CurLin.EndPoint = ExtMath.PntPolar(SrcPnt, ExtMath.Azimuth(SrcPnt, AzmPnt) + 270.0, MaxDis, Double.MinValue)
                            End If
                            SetElevAbsolute(CurLin.StartPoint, 0)
                            SetElevAbsolute(CurLin.EndPoint, 0)
                            Dim CurSeg As New Segment
                            CurSeg.BegPnt = CurLin.StartPoint
                            CurSeg.EndPnt = CurLin.EndPoint
                            LinLst.Add(CurSeg)
                            ' Only checked figures are intersected, and their values go into the
                            ' column pair that BuildColumns created from the same figure name.
                            For FigIdx As Integer = 0 To FigGrd.RowCount - 1
                                If FigGrd.Item(0, FigIdx).Value = True Then
                                    Dim FigNam As String = CStr(FigGrd.Item(1, FigIdx).Value)
                                    Dim FigOid As ObjectId = CType(FigGrd.Rows(FigIdx).Tag, ObjectId)
                                    Dim FigInt As Point3dCollection = New Point3dCollection
                                    Dim FigPls As List(Of Vertex3d) = GenFigures.GetData(FigOid.GetObject(OpenMode.ForRead))
                                    ' Rebuilds the figure as a temporary 2D polyline, keeping the
                                    ' bulges, so the intersection with the flat section line is
                                    ' found in plan.
                                    Using CurPly As New Polyline(FigPls.Count)
                                        For IdxVtx As Integer = 0 To FigPls.Count - 1
                                            CurPly.AddVertexAt(IdxVtx, FigPls(IdxVtx).Point.To2D, FigPls(IdxVtx).Bulge, 0.0, 0.0)
                                        Next
                                        CurPly.IntersectWith(CType(CurLin, Entity), Intersect.OnBothOperands, FigInt, IntPtr.Zero, IntPtr.Zero)
                                    End Using
                                    ' Of all the crossings, the one nearest the alignment point
                                    ' within MaxDis is used; if there is none, IntPnt is invalid
                                    ' and that figure's cells for the row are left unchanged.
                                    Dim IntPnt As Point3d = ClosestTo(ToList3D(FigInt), SrcPnt, MaxDis)
                                    If IntPnt.IsValid Then
                                        Dim SrcOfsV As Double = ExtMath.Distance(SrcPnt, IntPnt, False)
                                        Dim SrcElvV As Double = 0.0
                                        If ElvSrc.Text = "(Object)" Then
                                            ' Finds the parameter of the 2D intersection on the
                                            ' flattened figure and reads Z at that parameter on
                                            ' the original figure; this relies on both curves
                                            ' sharing one parameterisation, and the rounding to 8
                                            ' places absorbs tiny errors near zero.
                                            Dim FigCur As Curve = FigOid.GetObject(OpenMode.ForRead)
                                            Dim FigFlt As Curve = FigCur.Flattened
                                            Dim FigPrm As Double = FigFlt.GetParameterAtPoint(IntPnt)
                                            FigPrm = Math.Abs(GenDouble.RoundTo(FigPrm, 8))
                                            SrcElvV = FigCur.GetPointAtParameter(FigPrm).Z
                                            FigFlt.Dispose()
                                        Else
                                            Dim SrcElv As Double = Surfaces.ElevAtPoint(IntPnt, ElvSrc.Text)
                                            ' A surface value at or below -32000 is treated as no
                                            ' surface at that point, so the elevation stays 0.
                                            If SrcElv > -32000.0 Then SrcElvV = SrcElv
                                        End If
                                        ' The offset and elevation are stored as text with three
                                        ' decimals.
                                        StaGrd.Item("_" & FigNam & "_Ofs", StaIdx).Value = Format(SrcOfsV, "0.000")
                                        StaGrd.Item("_" & FigNam & "_Elv", StaIdx).Value = Format(SrcElvV, "0.000")
                                        ' The offset and elevation go into PntLst at full
                                        ' precision, not rounded like the grid text.
                                        PntLst.Add(FigNam & "|" & CStr(IntPnt.X) & "|" & CStr(IntPnt.Y) & "|" & CStr(SrcElvV) & "|" & CStr(SrcSta) & "|" & CStr(SrcOfsV))
                                    End If
                                End If
                            Next
                            CurLin.Dispose()
                            ProgressBump(ActEdt)
                        Next
                        ProgressStop(ActEdt)
                        Db.Commit()
                    End Using
                    StaGrd.CurrentCell = Nothing
                    DrwLin.Enabled = True
                    DrwPnt.Enabled = True
                Else
                    MsgBox("No Station Data Found", vbExclamation, Me.Text)
                End If
            Else
                MsgBox("No Related Figures Found", vbExclamation, Me.Text)
            End If
        Else
            MsgBox("Alignment Not Selected", vbExclamation, Me.Text)
        End If
    End Sub
    Private Sub StaPrt_Click(sender As Object, e As EventArgs) Handles StaPrt.Click
        GenDataGrid.SendToBrowser(AliGrd, "")
    End Sub
    Private Sub StaSav_Click(sender As Object, e As EventArgs) Handles StaSav.Click
        GenDataGrid.FileSave(StaGrd, "Alignment Sample Data (*.asd)")
    End Sub
    Private Sub StaWrd_Click(sender As Object, e As EventArgs) Handles StaWrd.Click
        GenDataGrid.SendToWord(AliGrd, False)
    End Sub
    ''' <summary>
    ''' Stores an edited station as a Double instead of text, so later numeric sorts treat it as a
    ''' number.
    ''' </summary>
    Private Sub StaGrd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles StaGrd.CellEndEdit
        If e.ColumnIndex = 0 Then _
            StaGrd.Item(0, StaGrd.CurrentCell.RowIndex).Value = CDbl(StaGrd.Item(0, StaGrd.CurrentCell.RowIndex).Value)
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' Rebuilds StaGrd so that it has the station column plus one offset and one elevation column
    ''' per checked figure, in FigGrd row order.
    ''' </summary>
    Private Sub BuildColumns()
        StaGrd.SuspendLayout()
        ' Columns are removed from last to first so each removal leaves the indexes still to be
        ' visited unchanged; values held in removed columns are lost.
        For ColIdx As Integer = StaGrd.ColumnCount - 1 To 0 Step -1
            If StaGrd.Columns(ColIdx).Name = "_Station" Then Continue For
            StaGrd.Columns.Remove(StaGrd.Columns(ColIdx).Name)
        Next
        For RowIdx As Integer = 0 To FigGrd.RowCount - 1
            If FigGrd.Item(0, RowIdx).Value = True Then
                Dim FigNam As String = CStr(FigGrd.Item(1, RowIdx).Value)
                ' Column names follow the "_<figure>_Ofs" / "_<figure>_Elv" pattern that StaPrc
                ' uses to find them.
                StaGrd.Columns.Add("_" & FigNam & "_Ofs", FigNam & " Offset")
                StaGrd.Columns(StaGrd.ColumnCount - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                StaGrd.Columns.Add("_" & FigNam & "_Elv", FigNam & " Elevation")
                StaGrd.Columns(StaGrd.ColumnCount - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Next
        StaGrd.ResumeLayout()
        ' The grid layout has changed, so stored lines and points must be reprocessed before they
        ' can be drawn.
        DrwLin.Enabled = False
        DrwPnt.Enabled = False
    End Sub
End Class
