' Turns the text of a legal description into a traverse table, highlights the words it recognized,
' reports closure, and can draw the result as a polyline. Raw text in DesRaw is upper-cased and
' normalized by DataEval into one "THENCE" course per line. PrcTxt_Click then splits each line
' into positioned words, finds the bearing, distance, curve and note fragments, colours them in
' DesTxt and adds one grid row per course. CalcGrid walks the rows from the point-of-beginning row
' 0 to fill coordinates and closure figures, and the other handlers export, scale or draw that
' grid. Row 0 is assumed to be the POB everywhere, and GrdUse must be set at load before
' FormatGrid colours cells with it.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenInteger

Public Class ParLegReader
    ''' <summary>
    ''' One word of a course line. WrdBeg is the 0-based start of the word in the processed line,
    ''' and WrdEnd is the 1-based position of the space that ended it, so WrdBeg..WrdEnd covers the
    ''' word plus its trailing space. In "N 45 " the word "45" gets WrdBeg 2 and WrdEnd 5.
    ''' </summary>
    Private Structure WordIndex
        Public WrdStr As String
        Public WrdBeg As Int16
        Public WrdEnd As Int16
        Public WrdLen As Int16
    End Structure

    'Set help application object name
    Dim ObjKey As String = "ParLegRed"

    ''' <summary>
    ''' Base window caption, captured at the end of load; paste restores it and opening a file
    ''' appends the file name to it.
    ''' </summary>
    Dim DiaCap As String = ""
    ''' <summary>
    ''' Set once at load from the editor theme; it chooses both the highlight palette and whether
    ''' text colours are forced to black.
    ''' </summary>
    Dim FrmDrk As Boolean = False
    Dim GrdLgt As Color = Color.LightGray
    Dim GrdDrk As Color = Color.FromArgb(64, 64, 64)
    ''' <summary>
    ''' The colour actually applied to the non-editable cells of the grid, the POB's first three
    ''' columns and bulge cells of straight courses. WrkGrd_CellEnter compares against it to decide
    ''' whether a bulge cell is usable.
    ''' </summary>
    Dim GrdUse As Color = New Color

    Const BegWrd As String = "Thence"

    ''' <summary>
    ''' Recomputes coordinates and closure from whatever bearings and distances are currently in the
    ''' grid.
    ''' </summary>
    Private Sub CalRes_Click(sender As Object, e As EventArgs) Handles CalRes.Click
        CalcGrid()
    End Sub

    Private Sub CrvDms_Click(sender As Object, e As EventArgs) Handles CrvDms.Click
        ' Asks for an angle in DDD.MMSS form and converts it through Dms2DD into the delta field
        ' with eight decimal places; an empty or cancelled entry leaves the field alone.
        Dim sDMS As String = InputBox("Enter delta angle in DDD.MMSS format:", Text)

        If GenStrings.IsValid(sDMS) Then
            FDA.Text = Format(Dms2DD(sDMS), FormatStr(8, False))
        End If
    End Sub

    Private Sub CrvCal_Click(sender As Object, e As EventArgs) Handles CrvCal.Click
        ' Nothing is computed unless a calculation type is selected in CmdLst.
        If CmdLst.SelectedIndex > -1 Then
            Dim VarTyp As String = ""
            Dim ValRes As Double = 0.0
            Dim ValRad As Double = 0.0
            Dim ExtCrv As ExtCurveX

            ' Each choice maps to a two-letter code plus two values read from the curve fields,
            ' and the argument order follows the code. For example "Delta, Chord" sends chord then
            ' delta as "CD", and "Radius, Chord" sends chord then radius as "CR", the same order
            ' PrcTxt_Click uses.
            Select Case CmdLst.Text
                Case "Bulge, Chord"
                    VarTyp = "BC"
                    ValRes = GenStrings.ToDouble(FBF.Text)
                    ValRad = GenStrings.ToDouble(FCL.Text)
                Case "Delta, Chord"
                    VarTyp = "CD"
                    ValRes = GenStrings.ToDouble(FCL.Text)
                    ValRad = GenStrings.ToDouble(FDA.Text)
                Case "Delta, Radius"
                    VarTyp = "DR"
                    ValRes = GenStrings.ToDouble(FDA.Text)
                    ValRad = GenStrings.ToDouble(FRD.Text)
                Case "Delta, Length"
                    VarTyp = "DL"
                    ValRes = GenStrings.ToDouble(FDA.Text)
                    ValRad = GenStrings.ToDouble(FAL.Text)
                Case "Delta, Tangent"
                    VarTyp = "DT"
                    ValRes = GenStrings.ToDouble(FDA.Text)
                    ValRad = GenStrings.ToDouble(FTD.Text)
                Case "Radius, Chord"
                    VarTyp = "CR"
                    ValRes = GenStrings.ToDouble(FCL.Text)
                    ValRad = GenStrings.ToDouble(FRD.Text)
                Case "Radius, Length"
                    VarTyp = "LR"
                    ValRes = GenStrings.ToDouble(FAL.Text)
                    ValRad = GenStrings.ToDouble(FRD.Text)
                Case "Radius, Tangent"
                    VarTyp = "RT"
                    ValRes = GenStrings.ToDouble(FRD.Text)
                    ValRad = GenStrings.ToDouble(FTD.Text)
            End Select

            ExtCrv = New ExtCurveX(VarTyp, ValRes, ValRad)

            ' All eight fields are refreshed from the solved curve, and the bulge is copied into
            ' column 2 of the grid's current row so a later draw uses it.
            If ExtCrv.CrvSol Then
                FAL.Text = ExtCrv.ArcLen.ToString
                FBF.Text = ExtCrv.BulFac.ToString
                FCL.Text = ExtCrv.ChdDis.ToString
                FDA.Text = ExtCrv.TotDeg.ToString
                FED.Text = ExtCrv.ExtDis.ToString
                FMO.Text = ExtCrv.MidOrd.ToString
                FRD.Text = ExtCrv.Radius.ToString
                FTD.Text = ExtCrv.TanLen.ToString

                WrkGrd(2, WrkGrd.CurrentCell.RowIndex).Value = ExtCrv.BulFac
            End If
        End If
    End Sub

    Private Sub DesClr_Click(sender As Object, e As EventArgs) Handles DesClr.Click
        DesRaw.Clear()
        DesTxt.Clear()
    End Sub

    Private Sub DesPas_Click(sender As Object, e As EventArgs) Handles DesPas.Click
        ' The paste replaces the existing raw text rather than inserting into it, and processing
        ' starts at once.
        If My.Computer.Clipboard.ContainsText Then
            DesRaw.ResetText()
            DesRaw.Paste()
            Text = DiaCap

            PrcTxt.PerformClick()
        Else
            MsgBox("Clipboard does not appear to contain text.", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub DesRaw_KeyDown(sender As Object, e As KeyEventArgs) Handles DesRaw.KeyDown
        ' Ctrl+Enter processes the text; marking the key handled keeps the rich text box from
        ' inserting a line break.
        If e.KeyCode = Keys.Enter AndAlso e.Control Then
            PrcTxt.PerformClick()
            e.Handled = True
            DesRaw.Focus()
        End If
    End Sub

    Private Sub DesSav_Click(sender As Object, e As EventArgs) Handles DesSav.Click
        If DesRaw.Text.Length > 0 Then
            Dim DiaSav As New SaveFileDialog With {
            .Filter = "All Supported Formats|*.rtf;*.txt|Rich Text Format (*.rtf)|*.rtf|Plain Text Format (*.txt)|*.txt",
            .Title = "Save Document"
            }

            If DiaSav.ShowDialog = DialogResult.OK Then
                Dim FilNam As String = DiaSav.FileName
                ' Only the upper-cased extensions .TXT and .RTF are matched, so a name typed with
                ' any other extension is not written.
                Dim FilEx1 As String = System.IO.Path.GetExtension(DiaSav.FileName.ToUpper)

                Select Case FilEx1
                    Case ".TXT"
                        DesRaw.SaveFile(FilNam, RichTextBoxStreamType.PlainText)
                    Case ".RTF"
                        DesRaw.SaveFile(FilNam, RichTextBoxStreamType.RichText)
                End Select
            End If

            DesRaw.Focus()
        Else
            MsgBox("Nothing To Save", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub DesOpn_Click(sender As Object, e As EventArgs) Handles DesOpn.Click
        Dim DiaOpn As New OpenFileDialog With {
        .Filter = "All Supported Formats|*.htm;*.rtf;*.txt|Hypertext Markup Language (*.htm)|*.htm|Rich Text Format (*.rtf)|*.rtf|Plain Text Format (*.txt)|*.txt",
        .Title = "Open Document"
        }
        If DiaOpn.ShowDialog = DialogResult.OK Then
            Dim FilNam As String = DiaOpn.FileName

            WrkGrd.SuspendLayout()

            Select Case System.IO.Path.GetExtension(FilNam).ToUpper
                ' The HTML page is loaded in an off-screen browser control, and messages are
                ' pumped with DoEvents until it stops being busy. The rendered page is then
                ' converted to RTF for DesRaw.
                Case ".HTM"
                    Using htm As New WebBrowser
                        htm.Navigate(FilNam)
                        While (htm.IsBusy)
                            DoEvents()
                        End While
                        DesRaw.Rtf = GenBrowser.RichText(htm)
                    End Using
                Case ".RTF"
                    ' RTF is loaded only if FileInUse reports the file free; otherwise the old
                    ' text stays and is reprocessed below.
                    If Not FileInUse(FilNam) Then
                        DesRaw.LoadFile(FilNam, RichTextBoxStreamType.RichText)
                    Else
                        MsgBox("File Appears Open In Another Application", MsgBoxStyle.Exclamation)
                    End If
                Case ".TXT"
                    DesRaw.LoadFile(FilNam, RichTextBoxStreamType.PlainText)
            End Select

            ' The caption shows the chosen file even when the load above was refused.
            Text = DiaCap & " [" & FilNam & "]"

            PrcTxt.PerformClick()
        End If

        DesTxt.Focus()
    End Sub

    Private Sub DrwRes_Click(sender As Object, e As EventArgs) Handles DrwRes.Click
        'Verify grid has points
        If WrkGrd.Rows.Count > 2 Then
            ' These are read inside the transaction but used after it commits, for zooming and for
            ' the status line.
            Dim PolExt As New Extents3d
            Dim PolCar As Double
            Dim PolLen As Double

            Using trx As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BlkTblRcd As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                Using PolBln As New Polyline(WrkGrd.Rows.Count)
                    ' Column 4 holds easting (X) and column 3 northing (Y) for each row, starting
                    ' with the POB.
                    For PolInd As Int32 = 0 To WrkGrd.Rows.Count - 1
                        Dim PolPtX As Double = WrkGrd(4, PolInd).Value
                        Dim PolPtY As Double = WrkGrd(3, PolInd).Value
                        Dim PolBlg As Double = 0.0

                        'Get next bulge
                        If PolInd < WrkGrd.RowCount - 1 AndAlso WrkGrd(2, PolInd + 1).Value.ToString.Length > 0 Then
                            PolBlg = WrkGrd(2, PolInd + 1).Value
                        End If

                        Dim PolPtTmp As New Point2d(PolPtX, PolPtY)
                        PolBln.AddVertexAt(PolInd, PolPtTmp, PolBlg, 0, 0)
                    Next

                    ' The polyline is left open, so its reported area is computed along the
                    ' implied closing chord.
                    BlkTblRcd.AppendEntity(PolBln)
                    trx.AddNewlyCreatedDBObject(PolBln, True)

                    'Create return values
                    PolExt = PolBln.GeometricExtents
                    PolCar = PolBln.Area
                    PolLen = PolBln.Length
                End Using

                trx.Commit()
            End Using

            ' The view is fitted to the new polyline's extents before the area and length are
            ' echoed to the command line.
            ZoomWindow(ActEdt, PolExt.MinPoint, PolExt.MaxPoint, 0.05F)
            EchoString(ActEdt, "DS> Polyline Drawn, Area: " & PolCar.ToString("0.000") & ", Length: " & PolLen.ToString("0.000"), True)

            DoEvents()
        End If
    End Sub

    Private Sub DisBro_Click(sender As Object, e As EventArgs) Handles DisBro.Click
        GenRichTextBox.SendToBrowser(DesTxt)
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The splitter's left panel width is persisted here and read back in MainForm_Load.
        RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' Escape reaches the form even with a child control focused because KeyPreview is
            ' turned on at load.
            Case Is = Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The theme must be known before FormatGrid runs, because FormatGrid paints cells with
        ' GrdUse.
        FrmDrk = DarkTheme(ActEdt)

        If FrmDrk Then
            GenForms.SetDark(Me, AppUseBlu)
            GrdUse = GrdDrk
        Else
            GrdUse = GrdLgt
        End If

        If Not Debugger.IsAttached Then Text = ("MapWorks " & Text)

        ' The saved splitter position is restored, defaulting to the current panel width when
        ' nothing was saved.
        SplCon.SplitterDistance = RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)

        LftLyo.Dock = DockStyle.Fill
        RgtLyo.Dock = DockStyle.Fill

        DesTxt.ReadOnly = True

        'Enable key preview
        Me.KeyPreview = True

        'Set up work grid
        FormatGrid()

        ' Save initial title
        DiaCap = Text

    End Sub

    Private Sub PikPnt_Click(sender As Object, e As EventArgs) Handles PikPnt.Click
        ' The form is hidden so the drawing can be picked in, and shown again on every path once
        ' the prompt ends.
        Hide()

        ' The user's object snap setting is saved here and restored at the end whether or not a
        ' point was picked; OSMODE 1 is AutoCAD's Endpoint snap.
        Dim cmdOsnap As Int16 = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")

        EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)

        Dim pntOpt As New PromptPointOptions(vbCrLf & "DS> Starting Point: ")
        pntOpt.AllowNone = False
        Dim pntRes As PromptPointResult = ActEdt.GetPoint(pntOpt)

        If pntRes.Status = PromptStatus.OK Then
            ' The picked point replaces the POB in row 0, Y into the northing column and X into
            ' the easting column.
            WrkGrd(3, 0).Value = (pntRes.Value.Y)
            WrkGrd(4, 0).Value = (pntRes.Value.X)

            'If other points exist... recalculate
            If WrkGrd.RowCount > 1 Then CalcGrid()
        End If

        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", cmdOsnap)

        Show()
    End Sub

    Private Sub PrcTxt_Click(sender As Object, e As EventArgs) Handles PrcTxt.Click
        'Setup color globals
        Dim CurHig1 As Color = Color.Yellow
        Dim CurHig2 As Color = Color.Yellow
        Dim RadHigh As Color = Color.LightCyan
        Dim AziHigh As Color = Color.PaleGreen
        Dim NorHigh As Color = Color.Gainsboro
        If FrmDrk Then
            CurHig1 = Color.Khaki
            CurHig2 = Color.Khaki
            RadHigh = Color.MediumTurquoise
            AziHigh = Color.LimeGreen
            NorHigh = Color.DeepSkyBlue
        End If

        ' Words whose presence marks a line as a possible curve course.
        Dim ModLst As New List(Of String) From {"CHORD", "CURVE", "RADIUS"}

        'Prep data for evaluation
        DesTxt.Text = DataEval(DesRaw.Text.ToUpper)

        'Verify text exists
        If DesTxt.Text.Length > 1 Then
            Dim TxtLin As String
            Dim WrkStr As String
            Dim WrkWrd As WordIndex
            Dim WrkLst As List(Of WordIndex)
            Dim TxtBeg As Int16 = 0

            ' FormatPage resets the highlight colours, and FormatGrid discards all previous rows,
            ' leaving only the POB with its current default coordinates.
            FormatPage()
            FormatGrid()

            ' Running list of course end points, starting at the POB. The curve fallback below
            ' needs its last two entries to know the direction of the incoming course.
            Dim CurPntLst As New List(Of Point3d)
            Dim CurPntTmp As New Point3d(WrkGrd(4, 0).Value, WrkGrd(3, 0).Value, 0)
            CurPntLst.Add(CurPntTmp)

            For Each TxtLig As String In DesTxt.Lines
                If GenStrings.IsValid(TxtLig) Then
                    WrkStr = TxtLig

                    WrkStr = StripDouble(WrkStr).Trim

                    '0. Insert spaces around NorthSouth letters
                    For NorInd As Int32 = 0 To 9
                        WrkStr = WrkStr.Replace("N" & NorInd.ToString, "N " & NorInd.ToString)
                        WrkStr = WrkStr.Replace("S" & NorInd.ToString, "S " & NorInd.ToString)
                    Next

                    '1. Insert a space at the end
                    WrkStr &= " "

                    '2. Break line into words while tracking positions
                    TxtLin = ""
                    WrkWrd = Nothing
                    WrkLst = New List(Of WordIndex)

                    ' Walks the line one character at a time with a 1-based index. At each space
                    ' the accumulated characters become a word, recording where it began and where
                    ' its ending space sits.
                    For LinInd As Int32 = 1 To WrkStr.Length
                        Dim WrkChr As String = WrkStr.Substring(LinInd - 1, 1)

                        'Add word to the list at spaces
                        If WrkChr = " " Then
                            'Set the word and end index
                            WrkWrd.WrdStr = TxtLin.Replace(";", "")
                            WrkWrd.WrdEnd = LinInd
                            WrkWrd.WrdLen = TxtLin.Length

                            'Add to the list
                            WrkLst.Add(WrkWrd)

                            'Setup for next word by clearing
                            WrkWrd.WrdBeg = LinInd
                            WrkWrd.WrdEnd = 0
                            TxtLin = ""
                        Else
                            'Add characters to line
                            TxtLin &= WrkChr
                        End If
                    Next

                    '3. Determine if a curve exists
                    Dim CurEnb As Boolean = False

                    ' Only flags the line as a candidate; CurEnb is later reset to whether a curve
                    ' was actually resolved.
                    For Each WrkRdr As WordIndex In WrkLst
                        If ModLst.Contains(WrkRdr.WrdStr) Then
                            CurEnb = True
                            Exit For
                        End If
                    Next

                    '4. Delete some words
                    Dim DelLst As New List(Of Int32)
                    Dim ExlLst As New List(Of String) From {"DEGREES", "MINUTES", "SECONDS"}
                    'Mark for deletion
                    For WrdInd As Int32 = 0 To WrkLst.Count - 1
                        If ExlLst.Contains(WrkLst(WrdInd).WrdStr) Then
                            DelLst.Add(WrdInd)
                        End If
                    Next
                    DeleteItems(WrkLst, DelLst)

                    '5. Join useful pieces
                    Dim BrgBeg As Int16 = -1
                    Dim BrgEnd As Int16 = -1
                    Dim BrgStr As String = ""
                    Dim DisBeg As Int16 = -1
                    Dim DisStr As String = ""
                    Dim BegLst As New List(Of String) From {"N", "NORTH", "S", "SOUTH"}
                    Dim EndLst As New List(Of String) From {"E", "EAST", "W", "WEST"}

                    'Find major points
                    For WrdInd As Int32 = 0 To WrkLst.Count - 1
                        If BegLst.Contains(WrkLst(WrdInd).WrdStr) Then
                            'Bearing Start
                            If BrgBeg = -1 Then BrgBeg = WrdInd
                        ElseIf EndLst.Contains(WrkLst(WrdInd).WrdStr) Then
                            'Bearing End
                            If BrgBeg > -1 AndAlso BrgEnd = -1 Then BrgEnd = WrdInd
                        ElseIf IsNumeric(WrkLst(WrdInd).WrdStr) AndAlso WrkLst(WrdInd).WrdStr.Contains(".") Then
                            'Distance Start
                            If BrgEnd > -1 AndAlso WrdInd > BrgEnd AndAlso DisBeg = -1 Then DisBeg = WrdInd
                        End If
                    Next

                    'Collapse pieces if they exist
                    If BrgBeg > 0 And BrgEnd > 0 And DisBeg > 0 Then
                        For BrgInd As Int32 = BrgBeg To BrgEnd
                            Dim BrgTmp As WordIndex = WrkLst(BrgInd)

                            'Change 0 (zero) to 00 (double zero)
                            If BrgTmp.WrdStr = "0" Then BrgTmp.WrdStr = "00"
                            WrkLst(BrgInd) = BrgTmp
                        Next

                        'Build valid word
                        BrgStr = JoinItems(WrkLst, BrgBeg, BrgEnd)

                        'Replace N-S-E-W
                        BrgStr = BrgStr.Replace("NORTH", "N").Replace("SOUTH", "S")

                        'Replace Symbols
                        BrgStr = BrgStr.Replace("°", "").Replace("'", "").Replace("’", "").Replace("""", "")

                        'Replace N-S-E-W
                        BrgStr = BrgStr.Replace("EAST", "E").Replace("WEST", "W")

                        ' The highlight runs from the start of the N/S word to the space after the
                        ' E/W word, offset by the line's position in DesTxt.
                        SetBackColor(DesTxt, TxtBeg + WrkLst(BrgBeg).WrdBeg, TxtBeg + WrkLst(BrgEnd).WrdEnd, CurHig1)
                        SetForeColor(DesTxt, TxtBeg + WrkLst(BrgBeg).WrdBeg, TxtBeg + WrkLst(BrgEnd).WrdEnd, Color.Black)
                    End If

                    'Handle distance seperately
                    If DisBeg > 0 Then
                        DisStr = WrkLst(DisBeg).WrdStr
                        SetBackColor(DesTxt, TxtBeg + WrkLst(DisBeg).WrdBeg, TxtBeg + WrkLst(DisBeg).WrdEnd, CurHig2)
                        SetForeColor(DesTxt, TxtBeg + WrkLst(DisBeg).WrdBeg, TxtBeg + WrkLst(DisBeg).WrdEnd, Color.Black)
                    End If

                    Dim BulStr As String = ""

                    'If a curve exists process it
                    If CurEnb Then
                        Dim CurEvl As Boolean = False
                        Dim WrdPar As Int16Pair
                        Dim RadPar As Int16Pair
                        Dim CurRad As Double

                        '1. Handle Curves of the form: The curve to the right with a radius of 18.08 feet and an arc of 176.76 feet
                        WrdPar = WordFindFrag(WrkLst, "CURVE")

                        'Process Curve
                        RadPar = WordFindFrag(WrkLst, "RADIUS")
                        ' A radius is required for either curve path; its value is the first word
                        ' after "RADIUS" other than OF, TO or THE.
                        If RadPar.Item1 > -1 AndAlso RadPar.Item2 > -1 Then
                            CurRad = GenStrings.ToDouble(WrkLst(RadPar.Item2).WrdStr)

                            ' When the line has both a bearing and a distance, the distance is
                            ' treated as the chord. Chord and radius are then solved for a bulge
                            ' using the same "CR" argument order as CrvCal_Click.
                            If GenStrings.IsValid(BrgStr) AndAlso GenStrings.IsValid(DisStr) Then
                                SetBackColor(DesTxt, TxtBeg + WrkLst(RadPar.Item1).WrdBeg, TxtBeg + WrkLst(RadPar.Item2).WrdEnd, RadHigh)
                                If FrmDrk Then
                                    SetForeColor(DesTxt, TxtBeg + WrkLst(RadPar.Item1).WrdBeg, TxtBeg + WrkLst(RadPar.Item2).WrdEnd, Color.Black)
                                End If

                                BulStr = New ExtCurveX("CR", GenStrings.ToDouble(DisStr), CurRad).BulFac.ToString

                                'Handle curve direction
                                If WrdPar.Item2 > -1 Then
                                    SetBackColor(DesTxt, TxtBeg + WrkLst(WrdPar.Item1).WrdBeg, TxtBeg + WrkLst(WrdPar.Item2).WrdEnd, AziHigh)
                                    If FrmDrk Then
                                        SetForeColor(DesTxt, TxtBeg + WrkLst(WrdPar.Item1).WrdBeg, TxtBeg + WrkLst(WrdPar.Item2).WrdEnd, Color.Black)
                                    End If

                                    ' A direction word starting with "R" passes the bulge through
                                    ' GenDouble.Inverted; any other direction word keeps it as
                                    ' computed.
                                    BulStr = IIf(WrkLst(WrdPar.Item2).WrdStr.Substring(0, 1) = "R", GenDouble.Inverted(GenStrings.ToDouble(BulStr)).ToString, BulStr)
                                End If

                                'Curve fully parsed
                                CurEvl = True
                            Else
                                'Handle situations where Bearing or Distance is missing
                                Dim DisPar As Int16Pair = WordFindFrag(WrkLst, "DISTANCE")

                                If DisPar.Item1 = -1 Then DisPar = WordFindFrag(WrkLst, "LENGTH")
                                If DisPar.Item1 > -1 AndAlso DisPar.Item2 > -1 Then
                                    Dim DisTmp As Double = GenStrings.ToDouble(WrkLst(DisPar.Item2).WrdStr)

                                    If DisTmp > 0 Then
                                        Dim IntLst As Int16Pair = WordFindFrag(WrkLst, "LEFT")
                                        Dim IntRgt As Int16Pair = WordFindFrag(WrkLst, "RIGHT")

                                        If IntLst.Item1 > -1 OrElse IntRgt.Item1 > -1 Then
                                            ' At least two earlier points are needed, because the
                                            ' curve is assumed to continue in the direction of the
                                            ' previous course.
                                            If CurPntLst.Count > 1 Then
                                                'Calculate
                                                Dim CrdLen As Double = DisTmp / CurRad 'Central angle
                                                Dim CurOrd As Double = Math.Tan(CrdLen / 4)
                                                Dim PntEnd As Point3d = CurPntLst(CurPntLst.Count - 1)
                                                Dim BrgCrd As Double = Azimuth(CurPntLst(CurPntLst.Count - 2), PntEnd)
                                                ' The centre is placed one radius away,
                                                ' perpendicular to the incoming course: 90 degrees
                                                ' added for a right-hand curve, 270 for a left-hand
                                                ' one.
                                                Dim BrgNew As Double = IIf(IntRgt.Item1 > 0, BrgCrd + 90, BrgCrd + 270)
                                                Dim PntNew As Point3d = PntPolar(PntEnd, BrgNew, CurRad, Double.MinValue)
                                                Dim BrgCen As Double = Azimuth(PntNew, PntEnd)
                                                ' The end point is found by turning the radius line
                                                ' from the centre through the central angle, in the
                                                ' direction of the curve.
                                                Dim BrgPnt As Double = IIf(IntRgt.Item1 > 0, BrgCen + GenDouble.ToDegrees(CrdLen), BrgCen - GenDouble.ToDegrees(CrdLen))
                                                Dim PntCrv As Point3d = PntPolar(PntNew, BrgPnt, CurRad, Double.MinValue)

                                                'Calculate string values
                                                BrgStr = FmtBearing(Azimuth(PntEnd, PntCrv), 0, 2)
                                                DisStr = Distance(PntEnd, PntCrv, False).ToString("0.00")

                                                'Handle Radius
                                                BulStr = IIf(IntRgt.Item1 > 0, GenDouble.Inverted(CurOrd).ToString, CurOrd.ToString)

                                                'Highlight text
                                                If WrdPar.Item2 > -1 Then SetBackColor(DesTxt, TxtBeg + WrkLst(WrdPar.Item1).WrdBeg, TxtBeg + WrkLst(WrdPar.Item2).WrdEnd, AziHigh)
                                                SetBackColor(DesTxt, TxtBeg + WrkLst(RadPar.Item1).WrdBeg, TxtBeg + WrkLst(RadPar.Item2).WrdEnd, AziHigh)
                                                SetBackColor(DesTxt, TxtBeg + WrkLst(DisPar.Item1).WrdBeg, TxtBeg + WrkLst(DisPar.Item2).WrdEnd, AziHigh)
                                                If FrmDrk Then
                                                    If WrdPar.Item2 > -1 Then SetForeColor(DesTxt, TxtBeg + WrkLst(WrdPar.Item1).WrdBeg, TxtBeg + WrkLst(WrdPar.Item2).WrdEnd, Color.Black)
                                                    SetForeColor(DesTxt, TxtBeg + WrkLst(RadPar.Item1).WrdBeg, TxtBeg + WrkLst(RadPar.Item2).WrdEnd, Color.Black)
                                                    SetForeColor(DesTxt, TxtBeg + WrkLst(DisPar.Item1).WrdBeg, TxtBeg + WrkLst(DisPar.Item2).WrdEnd, Color.Black)
                                                End If

                                                'Curve fully parsed
                                                CurEvl = True
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' From here CurEnb means a curve was actually resolved, not merely that a
                        ' curve word appeared, and it controls whether the bulge cell is usable.
                        CurEnb = CurEvl
                    End If

                    'At word of the sentence-course
                    Dim NorStr As String = ""
                    Dim BegLst1 As New List(Of String) From {"A", "AN", "THE"}
                    Dim WrdTmp As WordIndex
                    ' Scans backward for the last "TO" that is neither the final word nor preceded
                    ' by "CURVE". The words after it become the note column, minus a leading A, AN
                    ' or THE. For "... 100.25 FEET TO AN IRON PIN" the note is "IRON PIN".
                    For WrdInd As Int32 = WrkLst.Count - 1 To 0 Step -1
                        WrdTmp = WrkLst(WrdInd)

                        If WrdTmp.WrdStr = "TO" AndAlso WrdInd < WrkLst.Count - 1 AndAlso WrkLst(WrdInd - 1).WrdStr <> "CURVE" Then
                            Dim WrdBeg As Int32 = WrdInd + 1
                            'If begin is too close shift it right
                            If WrdBeg < WrkLst.Count - 1 AndAlso BegLst1.Contains(WrkLst(WrdBeg).WrdStr) Then WrdBeg += 1

                            NorStr = JoinItems(WrkLst, WrdBeg, WrkLst.Count - 1, " ")
                            ' WrdEnd - 1 stops the highlight before the trailing space of the last
                            ' word.
                            SetBackColor(DesTxt, TxtBeg + WrkLst(WrdBeg).WrdBeg, TxtBeg + WrkLst(WrkLst.Count - 1).WrdEnd - 1, NorHigh)
                            If FrmDrk Then SetForeColor(DesTxt, TxtBeg + WrkLst(WrdBeg).WrdBeg, TxtBeg + WrkLst(WrkLst.Count - 1).WrdEnd - 1, Color.Black)

                            Exit For
                        End If
                    Next

                    'Remove dash from bearing if it exists
                    BrgStr = BrgStr.Replace("-", "")

                    'Add items into data grid
                    WrkGrd.Rows.Add(BrgStr, GenStrings.ToDouble(DisStr), IIf(GenStrings.IsValid(BulStr), GenStrings.ToDouble(BulStr), ""), "", "", NorStr)

                    'Disable bulges if no curve
                    If Not CurEnb Then
                        ' Marks the bulge cell as unavailable, which WrkGrd_CellEnter checks
                        ' before enabling the curve tools.
                        WrkGrd.Item(2, WrkGrd.Rows.Count - 1).Style.BackColor = GrdUse
                    End If

                    ' Only lines with both a bearing and a distance extend the point list, so the
                    ' curve fallback always works from the last fully defined courses.
                    If GenStrings.IsValid(BrgStr) AndAlso GenStrings.IsValid(DisStr) Then
                        Dim DirAng As Double = Brg2Az(BrgStr)
                        Dim DegDis As Double = GenStrings.ToDouble(DisStr)

                        CurPntTmp = PntPolar(CurPntTmp, DirAng, DegDis, Double.MinValue)

                        CurPntLst.Add(CurPntTmp)
                    End If

                    ' Lets the form repaint the highlights and new rows while long descriptions
                    ' are processed.
                    DoEvents()
                End If

                ' Advances for every line, parsed or not, so later highlight offsets stay aligned.
                ' The extra 1 accounts for the single line-break character the rich text box uses
                ' between lines.
                TxtBeg += TxtLig.Length + 1
            Next

            ' Fills the coordinates of all new rows and the closure figures from the parsed
            ' courses.
            CalcGrid()

            ' Clears the grid and text selections so neither opens with a highlighted cell or
            ' text.
            WrkGrd.CurrentCell = Nothing
            DesTxt.SelectionStart = 0
            DesTxt.SelectionLength = 0
            If Not FrmDrk Then DesTxt.BackColor = SystemColors.Window

            ' Switches to the second tab once processing finishes.
            TabCon.SelectTab(1)
        End If
    End Sub

    Private Sub ResBro_Click(sender As Object, e As EventArgs) Handles ResBro.Click
        ' The result handlers below hand the entire grid to the shared export helpers: browser,
        ' clipboard, Excel, file, drawing table and Word.
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub ResCpy_Click(sender As Object, e As EventArgs) Handles ResCpy.Click
        GenDataGrid.SendToClipboard(WrkGrd)
    End Sub

    Private Sub ResExl_Click(sender As Object, e As EventArgs) Handles ResExl.Click
        GenDataGrid.SendToExcel(WrkGrd, True)
    End Sub

    Private Sub ResSav_Click(sender As Object, e As EventArgs) Handles ResSav.Click
        SendToFile(WrkGrd)
    End Sub

    Private Sub ResTbl_Click(sender As Object, e As EventArgs) Handles ResTbl.Click
        SendToTable(WrkGrd)
    End Sub

    Private Sub ResWrd_Click(sender As Object, e As EventArgs) Handles ResWrd.Click
        GenDataGrid.SendToWord(WrkGrd, True)
    End Sub

    Private Sub SclDis_Click(sender As Object, e As EventArgs) Handles SclDis.Click
        Dim SclMsg As String = ""
        SclMsg &= "Enter a code and factor to apply to the distances shown in the grid." & vbCrLf & vbCrLf
        SclMsg &= "Examples Below:" & vbCrLf
        SclMsg &= "+ 0.0001 (Add 0.0001)" & vbCrLf
        SclMsg &= "- 0.0001 (Subtract 0.0001)" & vbCrLf
        SclMsg &= "* 3.2808 (Multiply by 3.2808)" & vbCrLf
        SclMsg &= "/ 0.3048 (Divide by 0.3048)" & vbCrLf
        SclMsg &= vbCrLf
        SclMsg &= "After applying factors be sure to recalculate!" & vbCrLf & vbCrLf

        ' The last factor used is offered as the default, with "* 1.0" when none has been saved.
        Dim AppFac As String = RegGetValue("MapWorks", ObjKey, "AppFac", "* 1.0")
        Dim SclFac As String = InputBox(SclMsg, "Factor Distances", AppFac)

        ' An empty entry, which is also what a cancelled InputBox returns, or the identity "* 1.0"
        ' changes nothing.
        If SclFac.Length > 0 AndAlso SclFac <> "* 1.0" Then
            AppFac = SclFac

            ' Operator and value must be separated by exactly one space. "+  0.1" with two spaces
            ' splits into three parts and is ignored.
            Dim FacLst As New List(Of String)(AppFac.Trim.Split(" "))

            If FacLst.Count = 2 Then
                ' Row 0 is skipped because the POB has no distance, and rows with an empty
                ' distance are left alone. For example "* 3.2808" turns 100 into 328.08.
                ' Coordinates are not updated until the grid is recalculated.
                For RowInd As Int32 = 1 To WrkGrd.Rows.Count - 1
                    If WrkGrd(1, RowInd).Value.ToString.Length > 0 Then
                        Dim FacVal As Double = GenStrings.ToDouble(FacLst(1))
                        Dim DisVal As Double = WrkGrd(1, RowInd).Value

                        Select Case FacLst(0)
                            Case "+"
                                DisVal += FacVal
                            Case "-"
                                DisVal -= FacVal
                            Case "*"
                                DisVal *= FacVal
                            Case "/"
                                DisVal /= FacVal
                        End Select

                        WrkGrd(1, RowInd).Value = DisVal
                    End If
                Next

                ' The factor is remembered only after it has been applied.
                RegPutValue("MapWorks", ObjKey, "AppFac", AppFac)
            End If
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub WrkGrd_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEnter
        Dim CrvDef As Boolean = False

        ' Only bulge cells of course rows react; entering any other cell clears nothing and
        ' disables the curve panel.
        If e.RowIndex > 0 AndAlso e.ColumnIndex = 2 Then
            CmdLst.SelectedIndex = -1
            FAL.Text = ""
            FBF.Text = ""
            FCL.Text = ""
            FDA.Text = ""
            FED.Text = ""
            FMO.Text = ""
            FRD.Text = ""
            FTD.Text = ""

            ' Cells painted with GrdUse belong to straight courses. Any other bulge cell enables
            ' the curve panel even when empty or zero, so a bulge can be entered.
            If WrkGrd.Item(e.ColumnIndex, e.RowIndex).Style.BackColor <> GrdUse Then
                Dim TmpBlg As Double = GenStrings.ToDouble(WrkGrd.Item(e.ColumnIndex, e.RowIndex).Value.ToString)

                If Not TmpBlg.Equals(0.0) Then
                    ' The chord is the straight distance between the previous row's point and this
                    ' row's point. Together with the bulge it is solved as a "BC" curve to show
                    ' every curve element.
                    Dim PntBeg As Point3d = GridPoint(e.RowIndex - 1)
                    Dim PntEnd As Point3d = GridPoint(e.RowIndex - 0)
                    Dim TmpDis As Double = Distance(PntBeg, PntEnd, False)
                    Dim TmpCrv As New ExtCurveX("BC", TmpBlg, TmpDis)

                    If TmpCrv.CrvSol Then
                        FAL.Text = TmpCrv.ArcLen.ToString("N8")
                        FBF.Text = TmpCrv.BulFac.ToString("N8")
                        FCL.Text = TmpCrv.ChdDis.ToString("N8")
                        FDA.Text = TmpCrv.TotDeg.ToString("N8")
                        FED.Text = TmpCrv.ExtDis.ToString("N8")
                        FMO.Text = TmpCrv.MidOrd.ToString("N8")
                        FRD.Text = TmpCrv.Radius.ToString("N8")
                        FTD.Text = TmpCrv.TanLen.ToString("N8")
                    End If
                End If

                CrvDef = True
            End If
        End If

        CrvLyo.Enabled = CrvDef
        WrkGrd.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds coordinates by walking every course row from the POB in row 0. Bulges are ignored,
    ''' so each course is treated as its chord.
    ''' </summary>
    Private Sub CalcGrid()
        Dim RowBrg As String
        Dim RowDis As String

        'Get beginning point
        Dim RowIniNor As Double = WrkGrd.Rows(0).Cells(3).Value
        Dim RowIniEas As Double = WrkGrd.Rows(0).Cells(4).Value
        Dim PntIni As New Point3d(RowIniEas, RowIniNor, 0)
        Dim PntPrv As Point3d = PntIni

        'Get values for Then Statement
        Dim PntCur As Point3d
        Dim RowPer As Double = 0.0
        Dim RowDir As Double
        Dim RowDde As Double

        For RowInd As Int32 = 1 To WrkGrd.Rows.Count - 1
            RowBrg = WrkGrd.Item(0, RowInd).Value
            RowDis = WrkGrd.Item(1, RowInd).Value

            ' A row missing its bearing or distance repeats the previous point, so later rows
            ' still get coordinates.
            If GenStrings.IsValid(RowBrg) And GenStrings.IsValid(RowDis) Then
                RowDir = Brg2Az(RowBrg)
                RowDde = GenStrings.ToDouble(RowDis)

                'Get current point and add to perimeter
                PntCur = PntPolar(PntPrv, RowDir, RowDde, Double.MinValue)
                ' The perimeter is the sum of the course distances, which for curve rows are chord
                ' lengths.
                RowPer = RowPer + RowDde

                PntPrv = PntCur
            End If

            WrkGrd.Item(3, RowInd).Value = PntPrv.Y
            WrkGrd.Item(4, RowInd).Value = PntPrv.X
        Next

        'Get difference in N and E
        CloNor.Text = Format(Math.Abs(PntPrv.Y - PntIni.Y), "0.0000")
        CloEas.Text = Format(Math.Abs(Math.Abs(PntPrv.X - PntIni.X)), "0.0000")

        'Get azimuth between End and Start and distance between
        CloAzi.Text = FmtDmsAng(Azimuth(PntPrv, PntIni), 0)
        Dim RowPrm As Double = Distance(PntPrv, PntIni, False)

        'Calculate closure ratio
        Dim RowRat As Double
        ' The ratio is perimeter divided by misclosure, so perimeter 1000 with misclosure 0.05
        ' gives 20000, shown as "1/20,000". Results above a million are capped, and an exact
        ' closure reports infinity.
        If RowPrm > 0.0 Then
            RowRat = RowPer / RowPrm

            If RowRat > 1000000.0 Then
                CloRat.Text = "1/1,000,000+"
            Else
                CloRat.Text = "1/" & Format(RowRat, "#,###")
            End If
        Else
            CloRat.Text = "1/Infinity"
        End If

        'Assign closing error
        CloErr.Text = Format(RowPrm, "0.0000")
        CloDis.Text = Format(RowPer, "0.000")
    End Sub

    ''' <summary>
    ''' Normalizes upper-cased description text into one course per line, each starting with
    ''' "THENCE". Text that already uses "THENCE" is cleaned and split. Otherwise every input line
    ''' is treated as a course and given the prefix, so plain course lists work too.
    ''' </summary>
    Private Function DataEval(ParTxt As String) As String
        Dim TxtDat As String = ""

        If ParTxt.Contains("THENCE") Then
            'Perform string replacement and clean up
            ParTxt = ParTxt.Replace(vbCrLf, vbCrLf)
            ' Collapses common phrasings onto the bare keywords the parser looks for, and starts a
            ' new line at ": THENCE".
            ParTxt = ParTxt.Replace("THENCE CONTINUE", "THENCE")
            ParTxt = ParTxt.Replace("THENCE RUN", "THENCE")
            ParTxt = ParTxt.Replace(": THENCE", vbCrLf & "THENCE")
            ParTxt = ParTxt.Replace("CURVE TURNING", "CURVE")
            ParTxt = ParTxt.Replace("RIGHT OF WAY", "ROW")
            ParTxt = ParTxt.Replace("AND RUNNING", "")
            ParTxt = ParTxt.Replace("(", "")
            ParTxt = ParTxt.Replace(")", "")
            ParTxt = ParTxt.Replace(",", "")
            ParTxt = ParTxt.Replace("' ", "")
            ' Line feeds and tabs become spaces, so original line breaks do not separate courses.
            ' Breaks are introduced at semicolons instead, and, further down, before every THENCE
            ' when none exist.
            ParTxt = ParTxt.Replace(vbLf, " ")
            ParTxt = ParTxt.Replace(vbTab, " ")
            ParTxt = ParTxt.Replace("; ", ";" & vbCrLf)

            'Replace extra words with symbols
            ParTxt = ParTxt.Replace("%%d", "°")
            ParTxt = ParTxt.Replace("º", "°")
            ParTxt = ParTxt.Replace("DEG ", "DEGREES ")
            ParTxt = ParTxt.Replace("DEG.", "DEGREES")
            ParTxt = ParTxt.Replace("MIN ", "MINUTES ")
            ParTxt = ParTxt.Replace("MIN.", "MINUTES")
            ParTxt = ParTxt.Replace("SEC ", "SECONDS ")
            ParTxt = ParTxt.Replace("SEC.", "SECONDS")

            For StgInd As Int32 = 0 To 9
                ' Pads single-digit degrees, so " 5°" becomes " 05°", and separates N/S from a
                ' following digit the same way the per-line step does.
                ParTxt = ParTxt.Replace(" " & StgInd.ToString & "°", " 0" & StgInd.ToString & "°")
                ParTxt = ParTxt.Replace(" N" & StgInd.ToString, " N " & StgInd.ToString)
                ParTxt = ParTxt.Replace(" S" & StgInd.ToString, " S " & StgInd.ToString)
            Next

            ParTxt = ParTxt.Replace("""E ", """ E ")
            ParTxt = ParTxt.Replace("""W ", """ W ")

            ' Numbered items such as "12. " are rewritten as "THENCE". Counting down matters:
            ' going upward, "2. " would match inside "12. " first and leave "1THENCE".
            For StgInd As Int32 = 99 To 1 Step -1
                ParTxt = ParTxt.Replace(StgInd.ToString & ". ", "THENCE ")
            Next

            ParTxt = StripDouble(ParTxt)

            'Process course sentences
            Dim DatLst As New List(Of String)

            'Split data into rows if not already
            If Not ParTxt.Contains(vbCrLf) Then
                ParTxt = ParTxt.Replace("THENCE", vbCrLf & "THENCE")
            End If

            'Add split meets extract criteria
            For Each CurRow As String In New List(Of String)(ParTxt.Split(vbCrLf))
                ' Only pieces that begin with THENCE survive, so preambles and closing text are
                ' dropped.
                If CurRow.Trim.StartsWith("THENCE") Then
                    DatLst.Add(CurRow.Trim)
                End If
            Next

            TxtDat = Joined(DatLst, vbCrLf)
        Else
            ' For plain lists, CR is preferred over LF as the line separator when both appear.
            ParTxt = ParTxt.Replace("COURSE:", "")
            ParTxt = ParTxt.Replace(vbTab, " ")

            Dim RtnTyp As String = ""

            'Find the return type
            If ParTxt.Contains(vbCr) Then
                RtnTyp = vbCr
            ElseIf ParTxt.Contains(vbLf) Then
                RtnTyp = vbLf
            End If

            If GenStrings.IsValid(RtnTyp) Then
                'Remove any trailing returns
                While ParTxt.EndsWith(RtnTyp)
                    ParTxt = ParTxt.Substring(0, ParTxt.Length - RtnTyp.Length)
                End While

                'Process the good data
                Dim ParLst As New List(Of String)(ParTxt.Split(RtnTyp))

                For Each ParLin As String In ParLst
                    TxtDat &= "THENCE " & ParLin & vbLf
                Next
            ElseIf GenStrings.IsValid(ParTxt) Then
                TxtDat = "THENCE " & ParTxt
            End If

            TxtDat = StripDouble(TxtDat)
        End If

        'Send final product back to the user... or not
        DataEval = TxtDat
    End Function

    Private Function GridPoint(RowInd As Int32) As Point3d
        ' Column 3 holds northing and column 4 easting, so they become Y and X of the point.
        Dim PntNor As Double = WrkGrd.Rows(RowInd).Cells(3).Value
        Dim PntEas As Double = WrkGrd.Rows(RowInd).Cells(4).Value
        GridPoint = New Point3d(PntEas, PntNor, 0)
    End Function

    Private Sub FormatGrid()
        'Set grid for new data
        WrkGrd.Rows.Clear()
        WrkGrd.Rows.Add(Nothing, Nothing, Nothing, 5000.0, 10000.0, "POB")

        For ColInd = 0 To 2
            WrkGrd.Item(ColInd, WrkGrd.Rows.Count - 1).Style.BackColor = GrdUse
        Next
    End Sub

    Private Sub FormatPage()
        ' Selects the whole text to reset colours in the light theme and switch on bullets, then
        ' clears the selection.
        DesTxt.BulletIndent = 20
        DesTxt.SelectionStart = 0
        DesTxt.SelectionLength = DesTxt.MaxLength
        If Not FrmDrk Then DesTxt.SelectionColor = Color.Black
        If Not FrmDrk Then DesTxt.SelectionBackColor = Color.White
        DesTxt.SelectionBullet = True
        DesTxt.SelectionStart = 0
        DesTxt.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Returns the index of an occurrence of FndStr and of the first later word other than OF, TO
    ''' or THE. If FndStr appears again before such a word, the later occurrence wins. Both values
    ''' stay -1 when FndStr is absent, and only the second stays -1 when nothing qualifying follows
    ''' it.
    ''' </summary>
    Private Function WordFindFrag(ByRef WrdLst As List(Of WordIndex), FndStr As String) As Int16Pair
        WordFindFrag = Nothing
        WordFindFrag.Item1 = -1
        WordFindFrag.Item2 = -1

        Dim EndLst As New List(Of String) From {"OF", "TO", "THE"}

        For WrdInd As Int32 = 0 To WrdLst.Count - 1
            If WrdLst(WrdInd).WrdStr = FndStr Then
                'Fragment start
                WordFindFrag.Item1 = WrdInd
            ElseIf WordFindFrag.Item1 > -1 AndAlso Not EndLst.Contains(WrdLst(WrdInd).WrdStr) Then
                WordFindFrag.Item2 = WrdInd
                Exit For
            End If
        Next
    End Function

    Private Sub DeleteItems(ByRef WrdLst As List(Of WordIndex), DelLst As List(Of Int32))
        ' Reverses the caller's list in place. It relies on the indices arriving in ascending
        ' order, so removal runs from the highest index down.
        DelLst.Reverse()
        For Each DelInt As Int32 In DelLst
            WrdLst.RemoveAt(DelInt)
        Next
    End Sub

    ''' <summary>
    ''' Joins words BegInd through EndInd inclusive. The separator is added only once the result is
    ''' non-empty, so empty leading words contribute no separator. The default empty separator
    ''' concatenates directly, as bearings need.
    ''' </summary>
    Private Function JoinItems(ByRef WrdLst As List(Of WordIndex), BegInd As Int32, EndInd As Int32, Optional SepChr As String = "") As String
        JoinItems = ""
        For WrdInd = BegInd To EndInd
            JoinItems &= IIf(GenStrings.IsValid(JoinItems), SepChr, "") & WrdLst(WrdInd).WrdStr
        Next
    End Function
End Class
