' Computes traverse coordinates from the rows of WrkGrd, reports closure between a begin and an
' end point, and plots the results into the active AutoCAD drawing. CoordCalc walks the grid rows
' in order: "SP" rows seed or overwrite known points in TrvPts, and "TR"/"SS" rows derive a new
' point from an occupied point, a direction, a zenith angle and a slope distance, writing it back
' to the grid and into TrvPts. CloLup builds the chain of traverse points in CloGrd, and CloCal
' measures its length and compares the begin and end positions, both by looking points up in
' TrvPts. PltBeg merges the grid coordinates into the stored point table and then draws one 3D
' line per plotted row, all in one transaction. Coordinates must be calculated before closure or
' plotting, because those steps read the values CoordCalc leaves behind.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Partial Public Class PntAddTraverse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes only the row being left. The index is passed plus one because CoordCalc treats 0
    ''' as "all rows"; leaving row 4 sends 5, and CoordCalc then processes row 4 alone.
    ''' </summary>
    Private Sub WrkGrd_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles WrkGrd.RowValidating
        If PrcEnt.Checked Then
            If WrkGrd.Enabled = True Then
                CoordCalc(e.RowIndex + 1)
            End If
        End If
    End Sub

    Private Sub CloAdd_Click(sender As Object, e As EventArgs) Handles CloAdd.Click
        Call GenDataGrid.RowAdd(CloGrd)
    End Sub

    Private Sub CloCal_Click(sender As Object, e As EventArgs) Handles CloCal.Click
        Dim DistC As Double, DistL As Double, DistS As Double
        Dim BacPnt As Point3d, LocPnt As Point3d
        Dim CloDst As Double, CmpAng As Double

        ' The three numbers are checked in the order begin, end, compare, and only the first
        ' missing one is reported.
        If BegNum.Text.Length > 0 Then
            If EndNum.Text.Length > 0 Then
                If CmpNum.Text.Length > 0 Then

                    ' Stops one short of the last grid row. The first row only sets BacPnt; each
                    ' later row adds the leg from the previous point to DistC, giving the total
                    ' traversed length used in the precision ratio.
                    For P4 As Integer = 0 To CloGrd.RowCount - 2
                        LocPnt = PointList.LocationOf(TrvPts, CloGrd.Item(0, P4).Value)
                        If P4 > 0 Then
                            DistC += Distance(BacPnt, LocPnt, False)
                            DistL += Math.Abs(LocPnt.Y - BacPnt.Y)
                            DistS += Math.Abs(LocPnt.X - BacPnt.X)
                        End If
                        BacPnt = LocPnt
                    Next

                    'Calculate Closure
                    BacPnt = PointList.LocationOf(TrvPts, BegNum.Text)
                    LocPnt = PointList.LocationOf(TrvPts, EndNum.Text)
                    Call PointList.LocationOf(TrvPts, CmpNum.Text)

                    ' Misclosure components are end minus begin, with Point3d X as easting and Y
                    ' as northing. For example, begin N1000 E500 and end N1000.02 E499.97 give
                    ' 0.020000 north, -0.030000 east and an error distance of 0.036056.
                    CloNor.Text = Format(LocPnt.Y - BacPnt.Y, FormatStr(6, False))
                    CloEas.Text = Format(LocPnt.X - BacPnt.X, FormatStr(6, False))
                    CloElv.Text = Format(LocPnt.Z - BacPnt.Z, FormatStr(6, False))
                    CloAzi.Text = FmtDmsAng(Azimuth(BacPnt, LocPnt), 0)
                    CloErr.Text = Format(Distance(LocPnt, BacPnt, False), FormatStr(6, False))
                    CloDis.Text = Format(DistC, FormatStr(3, False))
                    CloDst = Distance(LocPnt, BacPnt, False)
                    ' Precision is total length divided by misclosure. For example, 1500 /
                    ' 0.036056 is about 41,602, shown as "1/41,602". Ratios above one million are
                    ' capped in the text, and a zero misclosure shows "1/Infinity" instead of
                    ' dividing by zero.
                    If CloDst > 0 Then
                        Dim LocRat As Double = DistC / CloDst
                        If LocRat > 1000000.0# Then
                            CloRat.Text = "1/1,000,000+"
                        Else
                            CloRat.Text = "1/" & Format(LocRat, "#,###,###")
                        End If
                    Else
                        CloRat.Text = "1/Infinity"
                    End If

                    'Calculate Compare Angle
                    If GenStrings.IsValid(EndFor.Text) And GenStrings.IsValid(CmpFor.Text) Then
                        Dim Est5 As Point3d = PointList.LocationOf(TrvPts, EndNum.Text)
                        Dim End5 As Point3d = PointList.LocationOf(TrvPts, EndFor.Text)
                        Dim Ang5 As Double = Azimuth(Est5, End5)

                        Dim Bst5 As Point3d = PointList.LocationOf(TrvPts, CmpNum.Text)
                        Dim Bnd5 As Point3d = PointList.LocationOf(TrvPts, CmpFor.Text)
                        Dim Abg5 As Double = Azimuth(Bst5, Bnd5)

                        CmpAng = Abg5 - Ang5
                        CloAng.Text = FmtDmsAng(CmpAng, 0)
                    End If
                Else
                    MsgBox("Compare Number not Specified", MsgBoxStyle.Exclamation, FrmCap)
                End If
            Else
                MsgBox("Ending Number not Specified", MsgBoxStyle.Exclamation, FrmCap)
            End If
        Else
            MsgBox("Begin Number not Specified", MsgBoxStyle.Exclamation, FrmCap)
        End If
    End Sub

    ''' <summary>
    ''' Empties the closure chain and blanks every closure result box.
    ''' </summary>
    Private Sub CloClr_Click(sender As Object, e As EventArgs) Handles CloClr.Click
        CloGrd.Rows.Clear()
        ClosureClear()
    End Sub

    Private Sub CloDel_Click(sender As Object, e As EventArgs) Handles CloDel.Click
        Call GenDataGrid.RowDelete(CloGrd)
    End Sub

    Private Sub CloIns_Click(sender As Object, e As EventArgs) Handles CloIns.Click
        Call GenDataGrid.RowInsert(CloGrd)
    End Sub

    ''' <summary>
    ''' Rebuilds the closure chain from the grid. All three points are checked first so the user
    ''' sees every missing one in a single message.
    ''' </summary>
    Private Sub CloLup_Click(sender As Object, e As EventArgs) Handles CloLup.Click
        Dim MsgCol As String = ""

        CloClr_Click(Nothing, Nothing)

        Dim BegIdx As Integer = PointList.IndexOf(TrvPts, BegNum.Text)
        Dim EndIdx As Integer = PointList.IndexOf(TrvPts, EndNum.Text)
        Dim CmpIdx As Integer = PointList.IndexOf(TrvPts, CmpNum.Text)
        If BegIdx = -1 Then MsgCol = MsgCol & "Beginning Point Not Found!" & vbCrLf
        If EndIdx = -1 Then MsgCol = MsgCol & "Ending Point Not Found!" & vbCrLf
        If CmpIdx = -1 Then MsgCol = MsgCol & "Compare Point Not Found!" & vbCrLf

        If MsgCol = "" Then
            ' The chain starts with the begin point, followed by the stored point of each "TR" row
            ' in grid order. Rows whose stored point equals the begin number (already added) or
            ' EndFor are skipped.
            CloGrd.Rows.Add(BegNum.Text)
            For P1 As Integer = 0 To WrkGrd.RowCount - 2
                Dim SheetCode = WrkGrd.Item("ShtCod", P1).Value.ToString
                Dim StorePoint = WrkGrd.Item("StoPnt", P1).Value.ToString
                If SheetCode = "TR" Then
                    If StorePoint <> BegNum.Text Then
                        If StorePoint <> EndFor.Text Then
                            CloGrd.Rows.Add(StorePoint)
                        End If
                    End If
                End If
            Next
        Else
            MsgCol = MsgCol & vbCrLf
            MsgCol = MsgCol & "Confirm Coordinates are Calculated!"
            MsgBox(MsgCol, MsgBoxStyle.Exclamation, FrmCap)
        End If
    End Sub

    ''' <summary>
    ''' Resets the eight closure output boxes; CloClr calls it after clearing the chain.
    ''' </summary>
    Private Sub ClosureClear()
        CloNor.Text = "" : CloEas.Text = "" : CloElv.Text = "" : CloAzi.Text = ""
        CloRat.Text = "" : CloErr.Text = "" : CloDis.Text = "" : CloAng.Text = ""
    End Sub

    ''' <summary>
    ''' One transaction covers both the point-table update and the line drawing. Model space is
    ''' opened for write up front because entities are appended to it in the second loop.
    ''' </summary>
    Private Sub PltBeg_Click(sender As Object, e As EventArgs) Handles PltBeg.Click
        Using LocTra As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim LocSps As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            'Add Points To Survey Point Table
            Dim SvpLst As List(Of SurveyPoint) = Points.GetAll
            ' Edits go into a new list seeded from the existing points, and the whole merged list
            ' is then handed to Points.Add.
            Dim SvpUpd As New List(Of SurveyPoint)(SvpLst)
            For P1 As Integer = 0 To WrkGrd.RowCount - 2
                Dim SheetCode As String = WrkGrd.Item("ShtCod", P1).Value.ToString
                Dim StorePoint As String = WrkGrd.Item("StoPnt", P1).Value.ToString
                Dim LocInd As Integer = PointList.IndexOf(SvpUpd, StorePoint)
                If LocInd = -1 Then
                    Dim LocSvp As New SurveyPoint
                    LocSvp.Point = WrkGrd.Item("StoPnt", P1).Value.ToString
                    LocSvp.Northing = Val(WrkGrd.Item("RawNor", P1).FormattedValue)
                    LocSvp.Easting = Val(WrkGrd.Item("RawEas", P1).Value)
                    LocSvp.Elevation = Val(WrkGrd.Item("RawElv", P1).Value)
                    LocSvp.RawDescription = CStr(WrkGrd.Item("PntDes", P1).FormattedValue)
                    LocSvp.FullDescription = CStr(WrkGrd.Item("PntDes", P1).FormattedValue)
                    ' A new point is kept only when northing plus easting is nonzero. This drops
                    ' rows with blank coordinates, for which Val returns 0 for both.
                    If Math.Abs(LocSvp.Northing + LocSvp.Easting) <> 0 Then SvpUpd.Add(LocSvp)
                Else
                    Dim LocSvp As SurveyPoint = SvpUpd.Item(LocInd)
                    LocSvp.Northing = Val(WrkGrd.Item("RawNor", P1).FormattedValue)
                    LocSvp.Easting = Val(WrkGrd.Item("RawEas", P1).Value)
                    LocSvp.Elevation = Val(WrkGrd.Item("RawElv", P1).Value)
                    LocSvp.RawDescription = CStr(WrkGrd.Item("PntDes", P1).FormattedValue)
                    LocSvp.FullDescription = CStr(WrkGrd.Item("PntDes", P1).FormattedValue)
                    ' The edited item is stored back at its index, so the update stays in the list
                    ' whether SurveyPoint is a structure or a class.
                    SvpUpd.Item(LocInd) = LocSvp
                End If
                ' Percent complete. Math.Max keeps the divisor at least 1 for a grid of two or
                ' fewer rows. With 11 rows the divisor is 9, so P1 = 9 gives 100.
                PntPro.Value = CInt((P1 / Math.Max(WrkGrd.RowCount - 2, 1)) * 100)
            Next
            Call Points.Add(SvpUpd, True, "")

            'Add Lines To Database
            SvpLst = Points.GetAll
            For P2 As Integer = 0 To WrkGrd.RowCount - 2
                ' Each row defaults to plotting on layer "0". "TR" and "SS" rows take their on/off
                ' switch and layer from their own checkbox and text box. Rows with other codes
                ' stay on, but are drawn only if both point names are present.
                Dim LocPlt As Boolean = True, PltLay As String = "0"
                Dim FmlCod As String = WrkGrd.Item("ShtCod", P2).FormattedValue
                Dim OccPnt As String = WrkGrd.Item("OccPnt", P2).FormattedValue
                Dim StorePoint As String = WrkGrd.Item("StoPnt", P2).FormattedValue

                Select Case FmlCod
                    Case "TR"
                        If PltTrl.Checked = False Then
                            LocPlt = False
                        Else
                            PltLay = PltTl1.Text
                        End If
                    Case "SS"
                        If PltSsl.Checked = False Then
                            LocPlt = False
                        Else
                            PltLay = PltSl1.Text
                        End If
                End Select

                If LocPlt Then
                    If OccPnt.Length > 0 Then
                        If StorePoint.Length > 0 Then
                            Dim Occ1 As Point3d = PointList.LocationOf(SvpLst, OccPnt)
                            Dim Sto1 As Point3d = PointList.LocationOf(SvpLst, StorePoint)

                            Dim AcPnts As New Point3dCollection
                            AcPnts.Add(Occ1)
                            AcPnts.Add(Sto1)

                            ' Draws a two-vertex simple 3D polyline from the occupied point to the
                            ' stored point. Disposing the wrapper after AddNewlyCreatedDBObject
                            ' leaves the entity owned by the transaction.
                            Using AcPlyl As New Polyline3d(Poly3dType.SimplePoly, AcPnts, False)
                                AcPlyl.SetDatabaseDefaults()
                                AcPlyl.LayerId = LayerAdd(ActDbs, PltLay, -1)
                                Call LocSps.AppendEntity(AcPlyl)
                                Call LocTra.AddNewlyCreatedDBObject(AcPlyl, True)
                            End Using
                        End If
                    End If
                End If
                LinPro.Value = CInt((P2 / Math.Max(WrkGrd.RowCount - 2, 1)) * 100)
            Next

            ' Nothing reaches the database unless Commit runs; leaving the Using block without it
            ' aborts every change made above.
            Call LocTra.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Appends one row to WrkGrd. The first argument becomes a Boolean for the first column, True
    ''' only when it equals "T". The remaining arguments fill the following columns in order, with
    ''' three empty cells placed before the last one.
    ''' </summary>
    Private Sub AddRecord(TG As String, OP As String, PC As String, AT As String, BP As String, HA As String, VA As String,
                          SD As String, HI As String, HR As String, PT As String,
                          NC As String, EC As String, EL As String, DE As String)

        Dim Cmd As Boolean = IIf(TG = "T", True, False)
        Call WrkGrd.Rows.Add(Cmd, OP, PC, AT, BP, HA, VA, SD, HI, HR, PT, NC, EC, EL, "", "", "", DE)

    End Sub

    ''' <summary>
    ''' A Flag of 0 processes every row and shows editor progress. A positive Flag processes only
    ''' row Flag - 1, with no progress display.
    ''' </summary>
    Private Sub CoordCalc(Optional Flag As Integer = 0)
        Dim LocPnt As Point3d
        Dim DirAng As String, StoInd As String, FmlCod As String
        Dim VerAng As String, OccInd As String, BakInd As String, SlpTxt As String
        Dim Azm As Double, BakAzm As Double, AngVal As Double, HorDis As Double
        Dim InsHgt As Double, RodHgt As Double
        Dim OccNor As Double, OccEas As Double, OccElv As Double
        Dim NorCor As Double, EasCor As Double, ElvCor As Double
        Dim VerCor As Double, SlpAng As Double
        Dim PntInd As Integer

        'Capture Scale Factor
        DisScl.Tag = CDbl(DisScl.Text)

        'Create Traverse Point List
        If TrvPts.Count = 0 Then
            Dim PntLst As List(Of SurveyPoint) = Points.GetAll
            If PntLst.Count > 0 Then TrvPts.AddRange(PntLst.ToArray)
        End If

        Dim StrRow As Integer, EndRow As Integer
        If Flag > 0 Then
            StrRow = Flag - 1 : EndRow = Flag - 1
        Else
            StrRow = 0 : EndRow = WrkGrd.Rows.Count - 1
        End If

        If Flag = 0 Then ProgressInit(ActEdt, "Processing:", EndRow - StrRow + 1)

        ' Column auto-sizing is switched off while cells are written, so the grid is not resized
        ' on every write; Fill is restored after the loop.
        WrkGrd.SuspendLayout()
        For Col1 As Integer = 0 To WrkGrd.ColumnCount - 1
            WrkGrd.Columns(Col1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Next
        WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        For Row1 As Integer = StrRow To EndRow
            ' Hidden rows are skipped entirely.
            If WrkGrd.Rows(Row1).Visible = True Then
                FmlCod = Trim(WrkGrd.Item("ShtCod", Row1).Value)
                Select Case FmlCod
                    ' An existing point is overwritten using Val, which turns blank cells into 0.
                    ' A new point uses CDbl, which throws on a blank northing or easting; its
                    ' elevation is set only when the cell is valid.
                    Case "SP"
                        StoInd = Trim(WrkGrd.Item("StoPnt", Row1).Value)
                        PntInd = PointList.IndexOf(TrvPts, StoInd)
                        If PntInd > -1 Then
                            Dim LocSvp As SurveyPoint = TrvPts(PntInd)
                            LocSvp.Northing = Val(Trim(WrkGrd.Item("RawNor", Row1).Value))
                            LocSvp.Easting = Val(Trim(WrkGrd.Item("RawEas", Row1).Value))
                            LocSvp.Elevation = Val(Trim(WrkGrd.Item("RawElv", Row1).Value))
                            TrvPts(PntInd) = LocSvp
                        Else
                            Dim NewSvp As New SurveyPoint
                            NewSvp.Point = Trim(WrkGrd.Item("StoPnt", Row1).Value)
                            NewSvp.Northing = CDbl(WrkGrd.Item("RawNor", Row1).Value)
                            NewSvp.Easting = CDbl(WrkGrd.Item("RawEas", Row1).Value)
                            If GenStrings.IsValid(Trim(WrkGrd.Item("RawElv", Row1).Value)) Then
                                NewSvp.Elevation = CDbl(WrkGrd.Item("RawElv", Row1).Value)
                            End If
                            TrvPts.Add(NewSvp)
                        End If

                    Case "TR", "SS"
                        ' The output cells are blanked first, so a row whose occupied or back
                        ' point cannot be found shows empty coordinates instead of stale ones.
                        WrkGrd.Item("RawNor", Row1).Value = ""
                        WrkGrd.Item("RawEas", Row1).Value = ""
                        WrkGrd.Item("RawElv", Row1).Value = ""
                        OccInd = Trim(WrkGrd.Item("OccPnt", Row1).Value)
                        PntInd = PointList.IndexOf(TrvPts, OccInd)
                        If PntInd > -1 Then
                            Dim CalcOk As Boolean = True
                            OccNor = TrvPts(PntInd).Northing
                            OccEas = TrvPts(PntInd).Easting
                            OccElv = TrvPts(PntInd).Elevation
                            DirAng = Trim(WrkGrd.Item("AngTyp", Row1).Value)

                            'Calculate Azimuth
                            Select Case DirAng
                                Case "AZ"
                                    Azm = Dms2DD(Trim(WrkGrd.Item("HorAng", Row1).Value))
                                ' Bearings are rebuilt as the quadrant's first letter, the angle,
                                ' then its last letter, and passed to Brg2Az for conversion to an
                                ' azimuth.
                                Case "NE", "SE", "SW", "NW"
                                    Azm = Brg2Az(Strings.Left(DirAng, 1) & Trim(WrkGrd.Item("HorAng", Row1).Value) & Strings.Right(DirAng, 1))
                                ' Turned angles are measured from the backsight azimuth, occupied
                                ' point to back point. With a back azimuth of 30 and an angle of
                                ' 100: AR gives 130, AL gives 290, DL gives 110 and DR gives 310.
                                Case "AL", "AR", "DL", "DR"
                                    BakInd = Trim(WrkGrd.Item("BakPnt", Row1).Value)
                                    PntInd = PointList.IndexOf(TrvPts, BakInd)
                                    ' A missing back point clears CalcOk, so the row stays blank
                                    ' and TrvPts is not changed.
                                    If PntInd = -1 Then
                                        CalcOk = False
                                    Else
                                        Dim OccLoc As New Point3d(OccEas, OccNor, 0)
                                        LocPnt = TrvPts(PntInd).Location
                                        BakAzm = Azimuth(OccLoc, LocPnt)
                                        AngVal = Dms2DD(Trim(WrkGrd.Item("HorAng", Row1).Value))
                                        Select Case DirAng
                                            Case "AL"
                                                Azm = BakAzm + (360 - AngVal)
                                            Case "AR"
                                                Azm = BakAzm + AngVal
                                            Case "DL"
                                                Azm = BakAzm + 180 - AngVal
                                            Case "DR"
                                                Azm = BakAzm + 180 + AngVal
                                        End Select
                                    End If
                            End Select
                            ' One subtraction brings sums up to 720 back into range. For example,
                            ' a back azimuth of 300 with a DR angle of 100 gives 580, which
                            ' becomes 220.
                            If Azm > 360 Then Azm = Azm - 360

                            If CalcOk Then
                                'Calculate Zenith Angle
                                VerAng = Trim(WrkGrd.Item("VerAng", Row1).Value)
                                ' The zenith angle is 90 when the cell is blank (a level shot). A
                                ' "+" prefix gives 90 minus the angle and a "-" prefix gives 90
                                ' plus it, so "+5" becomes 85. Any other text is read as a zenith
                                ' angle directly.
                                If VerAng = "" Then
                                    SlpAng = 90
                                ElseIf Strings.Left(VerAng, 1) = "+" Then
                                    SlpAng = 90 - Dms2DD(Strings.Right(VerAng, Len(VerAng) - 1))
                                ElseIf Strings.Left(VerAng, 1) = "-" Then
                                    SlpAng = 90 + Dms2DD(Strings.Right(VerAng, Len(VerAng) - 1))
                                Else
                                    SlpAng = Dms2DD(VerAng)
                                End If

                                'Calculate Distances
                                SlpTxt = Trim(WrkGrd.Item("SlpDis", Row1).Value)
                                ' The multiplier converts degrees to radians. The horizontal
                                ' distance is scaled by the captured factor; the vertical
                                ' component is not. At zenith 85, a slope of 100 and a scale of 1,
                                ' the horizontal distance is 99.6195 and the vertical is 8.7156.
                                HorDis = Math.Abs(Math.Sin(SlpAng * 0.017453292519943295) * CDbl(SlpTxt)) * DisScl.Tag
                                ' Setting exactly 0 at 90 avoids the tiny nonzero residue that the
                                ' cosine of 90 degrees leaves in floating point.
                                If SlpAng = 90 Then
                                    VerCor = 0
                                Else
                                    VerCor = Math.Cos(SlpAng * 0.017453292519943295) * CDbl(SlpTxt)
                                End If
                                InsHgt = Val(WrkGrd.Item("InsHgt", Row1).Value)
                                RodHgt = Val(WrkGrd.Item("RodHgt", Row1).Value)

                                'Calculate Coordinates
                                NorCor = OccNor + HorDis * Math.Cos(Azm * 0.017453292519943295)
                                EasCor = OccEas + HorDis * Math.Sin(Azm * 0.017453292519943295)
                                ElvCor = OccElv + VerCor + Math.Abs(InsHgt) - Math.Abs(RodHgt)
                                WrkGrd.Item("RawNor", Row1).Value = NorCor
                                WrkGrd.Item("RawEas", Row1).Value = EasCor
                                WrkGrd.Item("RawElv", Row1).Value = ElvCor

                                'Update Traverse Point List
                                StoInd = Trim(WrkGrd.Item("StoPnt", Row1).Value)
                                PntInd = PointList.IndexOf(TrvPts, StoInd)
                                If PntInd > -1 Then
                                    Dim UpdSvp As SurveyPoint = TrvPts(PntInd)
                                    UpdSvp.Northing = NorCor
                                    UpdSvp.Easting = EasCor
                                    UpdSvp.Elevation = ElvCor
                                    TrvPts(PntInd) = UpdSvp
                                Else
                                    Dim AddSvp As New SurveyPoint
                                    AddSvp.Point = StoInd
                                    AddSvp.Northing = NorCor
                                    AddSvp.Easting = EasCor
                                    AddSvp.Elevation = ElvCor
                                    TrvPts.Add(AddSvp)
                                End If
                            End If
                        End If
                End Select
                If Flag = 0 Then ProgressBump(ActEdt)
            End If
        Next

        WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        For Col1 As Integer = 0 To WrkGrd.ColumnCount - 1
            WrkGrd.Columns(Col1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Next
        WrkGrd.ResumeLayout()

        ' Progress is shown only for full runs, so it is stopped only when Flag is 0.
        If Flag = 0 Then ProgressStop(ActEdt)

    End Sub

End Class
