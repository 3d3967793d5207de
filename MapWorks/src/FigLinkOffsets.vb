' LETS THE USER PICK A 2D OR 3D POLYLINE FIGURE, EDIT A GRID OF HORIZONTAL AND VERTICAL OFFSET
' PAIRS, PREVIEW THEM AS A PROFILE IN A PANEL, AND SAVE THEM AS OFFSET CURVES LINKED TO THE FIGURE
' BY XDATA. LOADING A FIGURE FILLS THE GRID FROM ITS DSMW_FEALNKOFS XDATA. SAVING ERASES EACH
' ROW'S PREVIOUSLY LINKED CURVE BY HANDLE, BUILDS NEW OFFSETS, THEN REWRITES THE XDATA WITH THE
' NEW HANDLES. FORM SETTINGS AND THE LAST SAVED OFFSET LIST PERSIST IN THE REGISTRY BETWEEN
' SESSIONS. THE GRID'S LAST ROW IS THE NEW-ROW PLACEHOLDER, SO ROW LOOPS STOP AT ROWCOUNT - 2.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class FigLinkOffsets

    ''' <summary>
    ''' TRUE UNTIL LOAD FINISHES AND WHILE ROWS ARE FILLED, SO CELL CHANGES DURING SETUP DO NOT REDRAW THE PREVIEW.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' PIPE-SEPARATED "HOR,VER" PAIRS, E.G. "2,0.5|4,-1", BUILT AT THE END OF FIGSAV AND PARSED BY
    ''' GETLST.
    ''' </summary>
    Private LstOfs As String = ""

    ''' <summary>
    ''' SET BY FIGLOD AND RESET TO NULL AFTER A SUCCESSFUL SAVE, SO ANOTHER FIGURE MUST BE LOADED
    ''' BEFORE SAVING AGAIN.
    ''' </summary>
    Private FigOid As ObjectId = ObjectId.Null
    Private FigPts As New List(Of Point3d)
    Private OffCol As New ObjectIdCollection
    ''' <summary>
    ''' USED AS BOTH THE REGISTRY SUBKEY AND THE HELP TOPIC KEY.
    ''' </summary>
    Private ObjKey As String = "FigLnkOfs"

    Private Sub GetLst_Click(sender As Object, e As EventArgs) Handles GetLst.Click

        If LstOfs.Length > 0 Then

            ' STORED ROWS GET HANDLE 0, SO A SAVE CREATES NEW CURVES WITHOUT ERASING ANY EXISTING
            ' ONE.
            WrkGrd.Rows.Clear()
            IsInit = True
            For Each StrOfs As String In New List(Of String)(LstOfs.Split("|"))
                Dim DbtOfs As New List(Of String)(StrOfs.Split(","))
                WrkGrd.Rows.Add(CDbl(DbtOfs(0)), CDbl(DbtOfs(1)), 0)
            Next
            ' PREVIEW IS REBUILT ONCE HERE INSTEAD OF ONCE PER ADDED ROW.
            IsInit = False
            PreviewUpdate()
            GenPanel.RedrawAll(PicPan)

        Else : MsgBox("No Previous Offsets Stored")
        End If

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        GenRegistry.RegPutValue("MapWorks", ObjKey, "AddSur", AddSur.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FloDir", FloDir.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstOfs", LstOfs)
        ' REMOVES THE TRANSIENT DIRECTION POINTER DRAWN WHEN A FIGURE WAS LOADED.
        SupExtEditor.DrawClear(ActEdt)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' CHECK IF CAD IS IN DARK THEME AND APPLY TO FORM IF TRUE
        If DarkTheme(ActEdt) = True Then GenForms.SetDark(Me, AppUseBlu)
        If System.Diagnostics.Debugger.IsAttached = False Then Text = "MapWorks " + Me.Text

        ' LOAD LAST USED FORM AND CONTROL SETTINGS
        AddSur.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AddSur", True))
        FloDir.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "FloDir", "Normal"))
        LstOfs = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LstOfs", ""))

        ' LETS THE FORM SEE ESCAPE EVEN WHEN A GRID CELL HAS FOCUS.
        Me.KeyPreview = True
        ' SETUP IS DONE, SO GRID EDITS MAY NOW REDRAW THE PREVIEW.
        IsInit = False

    End Sub

    Private Sub FigLod_Click(sender As Object, e As EventArgs) Handles FigLod.Click

        ' FORM IS HIDDEN DURING SELECTION AND SHOWN AGAIN AT THE END WHETHER OR NOT A FIGURE WAS
        ' PICKED.
        FormHide(ActEdt, Me, False)

        ' SETUP USER SELECT OPTIONS

        Dim PsrOpt As New PromptEntityOptions(vbLf & "DS> Select Figure: ")
        PsrOpt.SetRejectMessage(vbLf & "DS> Selection Error !")

        ' EXACT-MATCH FLAG IS TRUE, SO ONLY THESE TWO CLASSES ARE ACCEPTED, NOT TYPES DERIVED FROM
        ' THEM.
        PsrOpt.AddAllowedClass(GetType(Polyline), True)
        PsrOpt.AddAllowedClass(GetType(Polyline3d), True)

        ' START USER SELECTION PROCESS

        Dim PsrRes As PromptEntityResult = ActEdt.GetEntity(PsrOpt)

        ' PROCESS RESULTS FROM USER SELECTION
        If PsrRes.Status = PromptStatus.OK Then

            WrkGrd.Rows.Clear()
            IsInit = True
            FigOid = PsrRes.ObjectId

            ' READ-ONLY WORK; THE TRANSACTION IS DISPOSED WITHOUT A COMMIT.
            Using Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction()

                Dim ActFig As Curve = FigOid.GetObject(OpenMode.ForRead)
                FigPts = SupExtCurve.Points(ActFig, New PointParms)

                ' A POINT ONE UNIT ALONG THE CURVE GIVES THE DIRECTION FROM THE START, SHOWN AS A
                ' POINTER SO THE USER CAN JUDGE THE FLOW SIDE.
                Dim FigNxt As Point3d = ActFig.GetPointAtDist(1)
                Dim FigAzm As Double = Azimuth(ActFig.StartPoint, FigNxt)

                SupExtEditor.DrawPointer(ActEdt, ActFig.StartPoint, FigAzm, 10)
                ActEdt.UpdateScreen()

                ' EXPECTED XDATA LAYOUT: 0 APP NAME, 1 VERSION, 2 FLOW LETTER, 3 COUNT, THEN ONE
                ' TRIPLE PER OFFSET (HOR, VER, HANDLE). WITH COUNT 2 THE TRIPLES SIT AT 4-6 AND
                ' 7-9.
                If ActFig.XData IsNot Nothing Then

                    Dim RetDbs As Database = ActDbs()
                    If HasAppId(RetDbs, "DSMW_FEALNKOFS") = True Then

                        Dim XRbf As ResultBuffer = ActFig.GetXDataForApplication("DSMW_FEALNKOFS")
                        Dim XRgs As Array = If(XRbf Is Nothing, New TypedValue() {}, XRbf.AsArray)

                        If XRgs.Length > 0 Then

                            Const ColTwo As Integer = 1

                            ' ONLY VERSION "1.0" IS PARSED; ANY OTHER VERSION LEAVES THE GRID
                            ' EMPTY.
                            If CType(XRgs(ColTwo), TypedValue).Value = "1.0" Then

                                Dim HcsFlo As String = CStr(CType(XRgs(2), TypedValue).Value)
                                Dim HcsOfc As Integer = CInt(CType(XRgs(3), TypedValue).Value)
                                Dim HcsInx As Integer = 4
                                For InxOne As Integer = 1 To HcsOfc

                                    Dim HcsOfsHrz As Double = CDbl(CType(XRgs(HcsInx + 0), TypedValue).Value)
                                    Dim HcsOfsVrt As Double = CDbl(CType(XRgs(HcsInx + 1), TypedValue).Value)
                                    ' THE 1005 HANDLE COMES BACK AS HEX TEXT AND IS STORED AS A
                                    ' NUMBER SO FIGSAV CAN REBUILD A HANDLE, E.G. "2A" BECOMES 42.
                                    Dim HcsOfsHdl As Long = Integer.Parse(CType(XRgs(HcsInx + 2), TypedValue).Value.ToString, Globalization.NumberStyles.HexNumber)
                                    WrkGrd.Rows.Add(HcsOfsHrz, HcsOfsVrt, HcsOfsHdl)
                                    HcsInx += 3

                                Next

                            End If

                        End If

                    End If

                End If

                AddSur.Enabled = True
                FigSav.Enabled = True

                OfsLbl.Enabled = True
                FloDir.Enabled = True

                ' CLEARED BEFORE THE PREVIEW SO LATER CELL EDITS REDRAW LIVE.
                IsInit = False
                PreviewUpdate()
                GenPanel.RedrawAll(PicPan)

            End Using

        End If

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub FigSav_Click(sender As Object, e As EventArgs) Handles FigSav.Click

        Dim ActDbs As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

        ' MORE THAN ONE ROW MEANS AT LEAST ONE REAL ROW BESIDE THE NEW-ROW PLACEHOLDER.
        If WrkGrd.RowCount > 1 Then

            Dim OffLst As New List(Of ObjectId)

            Using ATrUpd As Transaction = ActDbs.TransactionManager.StartTransaction

                Dim ActFig As Curve = FigOid.GetObject(OpenMode.ForRead)

                For InxOne As Integer = 0 To WrkGrd.RowCount - 2

                    Dim OffDst As Double = CDbl(WrkGrd.Item(0, InxOne).Value)
                    Dim OffEnd As Double = CDbl(WrkGrd.Item(1, InxOne).Value)

                    ' A HANDLE OF 0 OR BLANK MEANS THE ROW HAS NO LINKED CURVE YET, SO NOTHING IS
                    ' ERASED.
                    If CStr(WrkGrd.Item(2, InxOne).Value).ToInteger > 0 Then

                        Dim HosRlt As Long = CLng(WrkGrd.Item(2, InxOne).Value)
                        Dim HosEnt As ObjectId = ActDbs.GetObjectId(False, New Handle(HosRlt), 0)

                        SupExtDatabase.ObjectErase(ActDbs, HosEnt)

                    End If

                    Dim OutLst As List(Of ObjectId) = SupExtCurve.Offsets(ActFig, FloDir.Text, OffDst, OffEnd)
                    ' ONLY A SINGLE RESULT COUNTS AS SUCCESS FOR THE ROW.
                    If OutLst.Count = 1 Then OffLst.Add(OutLst.Item(0))

                Next

                ' COMMIT ONLY IF EVERY ROW GAVE ONE CURVE; OTHERWISE DISPOSING THE TRANSACTION
                ' ROLLS BACK BOTH THE ERASES AND THE NEW CURVES.
                If OffLst.Count = WrkGrd.RowCount - 1 Then
                    ATrUpd.Commit()
                Else
                    MsgBox("Offset Failed, No Changes Saved", MsgBoxStyle.Exclamation, Me.Text)
                End If

            End Using

            'SHOW OFFSET RESULTS
            If OffLst.Count = WrkGrd.RowCount - 1 Then

                ' XDATA IS WRITTEN IN A SECOND TRANSACTION AFTER THE CURVES EXIST; EACH XDATA
                ' ASSIGNMENT REPLACES ONLY THE NAMED APP'S GROUP, SO THE UPDATE FLAG AND THE
                ' OFFSET LIST BOTH REMAIN.
                Using ATrUpd As Transaction = ActDbs.TransactionManager.StartTransaction

                    SupExtDatabase.RegAppAdd(ActDbs, "DSMW_UPDATE")
                    Dim ActFig As Curve = FigOid.GetObject(OpenMode.ForWrite)

                    Dim FigXdr As New ResultBuffer
                    FigXdr.Add(New TypedValue(1001, "DSMW_UPDATE"))
                    FigXdr.Add(New TypedValue(1000, "FLO"))
                    ActFig.XData = FigXdr

                    SupExtDatabase.RegAppAdd(ActDbs, "DSMW_FEALNKOFS")
                    Dim OffXdr As New ResultBuffer
                    OffXdr.Add(New TypedValue(1001, "DSMW_FEALNKOFS"))
                    OffXdr.Add(New TypedValue(1000, "1.0"))
                    ' STORES THE FIRST LETTER ONLY, E.G. "NORMAL" BECOMES "N".
                    OffXdr.Add(New TypedValue(1000, FloDir.Text.Substring(0, 1)))
                    OffXdr.Add(New TypedValue(1070, OffLst.Count))

                    For InxOne As Integer = 0 To WrkGrd.RowCount - 2

                        Dim HorVal As Double = CDbl(WrkGrd.Item(0, InxOne).Value)
                        Dim VerVal As Double = CDbl(WrkGrd.Item(1, InxOne).Value)
                        ' OFFLST INDEXES MATCH GRID ROWS BECAUSE EVERY ROW ADDED EXACTLY ONE ID.
                        If OffLst.Item(InxOne).IsNull = False Then

                            OffXdr.Add(New TypedValue(1040, HorVal))
                            OffXdr.Add(New TypedValue(1040, VerVal))
                            OffXdr.Add(New TypedValue(1005, OffLst.Item(InxOne).Handle))
                            ' GRID NOW SHOWS THE NEW CURVE'S HANDLE IN PLACE OF THE OLD ONE.
                            WrkGrd.Item(2, InxOne).Value = OffLst.Item(InxOne).Handle

                        End If

                    Next
                    ActFig.XData = OffXdr

                    ATrUpd.Commit()

                    'RESET TOP BAR ENABLED CONTROLS
                    FigOid = ObjectId.Null
                    AddSur.Enabled = False
                    FigSav.Enabled = False
                    OfsLbl.Enabled = False
                    FloDir.Enabled = False
                    ActEdt.Regen()

                End Using

            End If

        Else

            ' NO OFFSET ROWS: A BUFFER HOLDING ONLY THE APP NAME REMOVES THAT APP'S XDATA FROM THE
            ' FIGURE.
            Using ATrUpd As Transaction = ActDbs.TransactionManager.StartTransaction

                SupExtDatabase.RegAppAdd(ActDbs, "DSMW_UPDATE")
                SupExtDatabase.RegAppAdd(ActDbs, "DSMW_FEALNKOFS")

                Dim ActFig As Curve = FigOid.GetObject(OpenMode.ForWrite)
                ActFig.XData = New ResultBuffer(New TypedValue(1001, "DSMW_UPDATE"))
                ActFig.XData = New ResultBuffer(New TypedValue(1001, "DSMW_FEALNKOFS"))

                ATrUpd.Commit()

            End Using

        End If

        ' REBUILDS THE STORED LIST FROM THE GRID IN THE FORMAT GETLST PARSES; ROWS (2,0.5) AND
        ' (4,-1) GIVE "2,0.5|4,-1".
        If WrkGrd.RowCount > 1 Then

            LstOfs = ""
            For InxOne As Integer = 0 To WrkGrd.RowCount - 2

                LstOfs &= IIf(LstOfs.Length > 0, "|", "")
                LstOfs += WrkGrd.Item(0, InxOne).Value.ToString + "," + WrkGrd.Item(1, InxOne).Value.ToString

            Next

        End If

        ActEdt.UpdateScreen()

    End Sub

    Private Sub PicPan_Paint(sender As Object, e As PaintEventArgs) Handles PicPan.Paint

        ' NOTHING IS DRAWN UNTIL THERE IS AT LEAST ONE REAL ROW.
        If WrkGrd.RowCount > 1 Then
            GenPanel.ResizeAll(PicPan)
            GenPanel.RedrawAll(PicPan)
        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub WrkGrd_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEnter

        ' THE HANDLE COLUMN IS SKIPPED BY TABBING PAST IT, SO THE USER DOES NOT EDIT IT.
        If e.ColumnIndex = 2 Then SendKeys.Send("{tab}")

    End Sub

    Private Sub WrkGrd_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles WrkGrd.CellValidating

        ' ONLY THE HORIZONTAL AND VERTICAL COLUMNS ARE CHECKED; CANCEL KEEPS FOCUS IN THE BAD
        ' CELL.
        If e.ColumnIndex < 2 Then
            If IsNumeric(e.FormattedValue) = False Then
                MsgBox("Value Must Be Numeric", MsgBoxStyle.Exclamation, Me.Text)
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub WrkGrd_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellValueChanged

        If IsInit = False Then
            PreviewUpdate()
            GenPanel.RedrawAll(PicPan)
        End If

    End Sub

    Private Sub WrkGrd_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles WrkGrd.DefaultValuesNeeded

        With e.Row
            .Cells("HorFld").Value = 0.0
            .Cells("VerFld").Value = 0.0
            ' A BLANK HANDLE MAKES FIGSAV TREAT THE ROW AS NEW.
            .Cells("HndFld").Value = ""
        End With

    End Sub

    Private Sub PreviewUpdate()

        If WrkGrd.RowCount > 1 Then

            ' EXTENTS COVER THE OFFSET POINTS PADDED 0.25 EACH SIDE; (2,0.5) AND (4,-1) GIVE A
            ' WINDOW FROM (1.75,-1.25) TO (4.25,0.75).
            Dim ExtOvr As Extents2d = Nothing
            For InxOne As Integer = 0 To WrkGrd.RowCount - 2

                Dim OfsHrz As Double = CStr(WrkGrd.Item(0, InxOne).Value.ToString).ToDouble
                Dim OfsVrt As Double = CStr(WrkGrd.Item(1, InxOne).Value.ToString).ToDouble

                SupExtExtents2d.AddPoint(ExtOvr, New Point2d(OfsHrz, OfsVrt))

            Next

            GenPanel.SetWindow(PicPan, ExtOvr.MinPoint.X - 0.25, ExtOvr.MinPoint.Y - 0.25, ExtOvr.MaxPoint.X + 0.25, ExtOvr.MaxPoint.Y + 0.25)
            GenPanel.ClearOverlays(PicPan)
            ' OVERLAYS ARE PIPE STRINGS: "C|X|Y|R" FOR A CIRCLE, HERE MARKING THE FIGURE AT THE
            ' ORIGIN, AND "L|X1|Y1|X2|Y2" FOR A LINE.
            GenPanel.AddOverlay(PicPan, "C|0.0|0.0|6")

            If WrkGrd.RowCount > 1 Then

                Dim PreLst As New List(Of Point2d)
                ' THE ORIGIN IS INCLUDED SO THE PROFILE STARTS AT THE FIGURE.
                PreLst.Add(New Point2d(0.0, 0.0))

                For InxOne As Integer = 0 To WrkGrd.RowCount - 2

                    Dim OfsHrz As Double = CStr(WrkGrd.Item(0, InxOne).Value.ToString).ToDouble
                    Dim OfsVrt As Double = CStr(WrkGrd.Item(1, InxOne).Value.ToString).ToDouble
                    PreLst.Add(New Point2d(OfsHrz, OfsVrt))

                Next
                ' SORTING JOINS POINTS LEFT TO RIGHT: (0,0),(4,-1),(2,0.5) BECOMES
                ' (0,0),(2,0.5),(4,-1), DRAWN AS TWO LINES.
                PreLst.Sort(AddressOf PrePointComp)

                For InxOne As Integer = 1 To PreLst.Count - 1
                    GenPanel.AddOverlay(PicPan, "L|" & PreLst(InxOne - 1).X & "|" & PreLst(InxOne - 1).Y & "|" & PreLst(InxOne - 0).X & "|" & PreLst(InxOne - 0).Y)
                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' ORDERS BY X ASCENDING, THEN Y ASCENDING ON EQUAL X; IDENTICAL POINTS RETURN 0.
    ''' </summary>
    Private Function PrePointComp(PntOne As Point2d, PntTwo As Point2d) As Integer

        If PntOne.X = PntTwo.X AndAlso PntOne.Y = PntTwo.Y Then
            Return 0
        ElseIf PntOne.X < PntTwo.X Then
            Return -1
        ElseIf PntOne.X = PntTwo.X AndAlso PntOne.Y < PntTwo.Y Then
            Return -1
        Else : Return 1
        End If

    End Function

End Class
