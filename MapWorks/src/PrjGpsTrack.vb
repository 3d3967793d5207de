' Reads NMEA position sentences from a serial GPS receiver on a timer and projects each fix into
' drawing coordinates. It shows the fix as text and as a dot in the editor. GpsTim_Tick parses the
' port data and stores the newest point in CurPnt, which the other features then read: station and
' offset along a chosen alignment, elevation differences to checked surfaces, recorded tracks,
' position markers and spoken or shown guidance to a picked target. DocActivated must run before
' tracking starts, because it fills DwgSys and the alignment and surface lists that later steps
' need. Settings are read from the registry on Load and written back when the handle is destroyed.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports MapWorks.Alignments
Imports MapWorks.ExtMath
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtEditor
Imports MapWorks.SupExtEntity

Public Class PrjGpsTrack
    ''' <summary>
    ''' Drawing system code from Project.DwgCodeGet, refreshed by DocActivated; GpsAct_Click will
    ''' not connect while it is not valid.
    ''' </summary>
    Private DwgSys As String = ""
    Private DrkAct As Boolean = False
    ''' <summary>
    ''' True from a successful port Open until the stop branch of GpsAct_Click, and decides which
    ''' branch that method runs.
    ''' </summary>
    Private GpsCon As Boolean = False
    ''' <summary>
    ''' Previous position given to DirDistUpdate as the back point; GuiTim_Tick updates it after
    ''' each guidance update, so the turn cue compares the last move with the bearing to the target.
    ''' </summary>
    Private LstPnt As Point3d = New Point3d
    ''' <summary>
    ''' Latest projected fix, in drawing units; reset to a default Point3d when tracking stops.
    ''' </summary>
    Private CurPnt As Point3d = New Point3d
    ''' <summary>
    ''' Time the form opened, used by MasTim_Tick to hide the warning panel after 15 seconds.
    ''' </summary>
    Private FrmOpn As Date = Now
    Private LstTim As Date = Now
    Private LstSat As Integer = 0
    ''' <summary>
    ''' Set by each parsed fix and cleared by MasTim_Tick, so the status line only changes when new
    ''' data has arrived.
    ''' </summary>
    Private WasUpd As Boolean = False
    Private GuiTar As Point3d = New Point3d
    Private PlaBmp As Bitmap = Nothing
    Private PauBmp As Bitmap = Nothing
    Private StpBmp As Bitmap = Nothing
    Private TrkAct As Boolean = False
    ''' <summary>
    ''' Points collected while recording; it is kept across pauses and emptied only by TrkEnd_Click.
    ''' </summary>
    Private TrkLst As New List(Of Point3d)
    Private AliInf As AlignInfo = New AlignInfo
    ''' <summary>
    ''' Registry key name for saved settings, and also the help topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PrjGpsTrk"

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        ' GetInfo runs inside a transaction, which is disposed without a Commit.
        Using ActDbs.TransactionManager.StartTransaction
            AliInf = GetInfo(AliLst.Text)
        End Using
    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        Dim PntOpt As PromptEntityOptions = New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PntRes As PromptEntityResult = ActEdt.GetEntity(PntOpt)

        If PntRes.Status = PromptStatus.OK Then
            Dim oid As ObjectId = PntRes.ObjectId

            Using ActDbs.TransactionManager.StartTransaction
                AliInf = GetInfo(oid)
                ' Only a pick that resolves to a valid horizontal alignment replaces the list text
                ' and is echoed with its start and end stations.
                If AliInf.HorOid.IsValid Then
                    AliLst.Text = AliInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
    End Sub

    Private Sub AliTog_CheckedChanged(sender As Object, e As EventArgs) Handles AliTog.CheckedChanged
        AliFrm.Visible = AliTog.Checked
    End Sub

    Private Sub ComLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComLst.SelectedIndexChanged
        ' The start button becomes usable only once a port is selected; the handler never disables
        ' it again.
        If ComLst.SelectedIndex > -1 Then
            GpsAct.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Handler for DocumentBecameCurrent. Load and SysVarChanged also call it with Nothing
    ''' arguments, so it must not touch sender or e.
    ''' </summary>
    Private Sub DocActivated(sender As Object, e As DocumentCollectionEventArgs)
        Using act_tm As Transaction = ActDbs.TransactionManager.StartTransaction
            Using Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument()
                DwgSys = Project.DwgCodeGet()

                AliLst.Items.Clear()
                ' Station and offset belong to the previous drawing, so they are blanked along
                ' with the list.
                AliSta.Text = ""
                AliOfs.Text = ""

                Dim AliNamLst As List(Of String) = Alignments.GetList()
                For Each Str As String In AliNamLst
                    AliLst.Items.Add(Str)
                Next

                SurGrd.Rows.Clear()

                For Each Str As String In SupGenDictionary.KeyList(Surfaces.GetNameDict)
                    ' Each surface row starts checked, with elevation and difference set to zero.
                    ' Column 0 is the check, 1 the name, 2 the surface elevation and 3 the
                    ' difference that GpsTim_Tick fills in.
                    SurGrd.Rows.Add(New Object() {True, Str, 0.0, 0.0})
                Next

                ' Clearing the current cell leaves no row looking selected after the refill.
                SurGrd.CurrentCell = Nothing

                act_tm.Commit()
            End Using
        End Using
    End Sub

    Private Sub GpsAct_Click(sender As Object, e As EventArgs) Handles GpsAct.Click
        If Not GpsCon Then
            If GenStrings.IsValid(DwgSys) Then
                Cursor = Cursors.WaitCursor
                GenSystem.DoEvents()

                Try
                    ' A SerialPort cannot change PortName while it is open, so the port is closed
                    ' first. This also lets the same button retry after a failed Open.
                    GpsSer.Close()
                    GpsSer.PortName = ComLst.Text
                    GpsSer.BaudRate = GenStrings.ToInteger(BauRat.Text)
                    GpsSer.Open()

                    If DrkAct Then
                        GpsAct.Image = My.Resources.Resources.STOP_LT
                    Else
                        GpsAct.Image = My.Resources.Resources.STOP_DK
                    End If

                    TooTip.SetToolTip(GpsAct, "Stop GPS Tracking")
                    GpsTim.Enabled = True
                    ' The timer and GpsCon are set only after Open succeeds. If it throws, the
                    ' message is shown and the form stays disconnected.
                    GpsCon = True
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message, ComLst.Text)
                End Try

                Cursor = Cursors.Default
                GenSystem.DoEvents()
            Else
                MsgBox("Current Drawing System Not Assigned!")
            End If
        Else
            GpsAct.Image = PlaBmp
            TooTip.SetToolTip(GpsAct, "Start GPS Tracking")
            GpsTim.Enabled = False
            ' Clearing CurPnt stops guidance and marking from using a stale fix after
            ' disconnecting.
            CurPnt = New Point3d
            DrawClear(ActEdt)
            GpsSer.Close()
            GpsCon = False
        End If
    End Sub

    Private Sub GpsTim_Tick(sender As Object, e As EventArgs) Handles GpsTim.Tick
        ' ReadExisting returns whatever has arrived since the last tick. Splitting on "$" gives
        ' one NMEA sentence per item, without its leading "$".
        If Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.Count > 0 AndAlso GpsSer.IsOpen Then
            Dim RetStr As String = GpsSer.ReadExisting

            If GenStrings.IsValid(RetStr) Then
                Dim RetLst As List(Of String) = New List(Of String)(RetStr.Split("$"))

                For Each Str As String In RetLst
                    ' A sentence split across two reads arrives as fragments; any fragment that
                    ' fails the checks below is skipped.
                    If GenStrings.IsValid(Str) AndAlso Str.Contains(",") Then
                        Dim SntLst As List(Of String) = New List(Of String)(Str.Split(","))

                        ' Only GGA sentences with exactly 15 fields and both a latitude and a
                        ' longitude, each with degrees and minutes before its decimal point, are
                        ' used. Field 2 is latitude, 3 its hemisphere, 4 longitude, 5 its
                        ' hemisphere, 7 satellites and 9 altitude.
                        If SntLst(0) = "GPGGA" And SntLst.Count = 15 AndAlso SntLst(2).IndexOf(".") >= 2 AndAlso SntLst(4).IndexOf(".") >= 2 Then
                            Dim LatPos As Integer = SntLst(2).IndexOf(".")
                            ' Worked example: for "4807.038" the point is at index 4, so the
                            ' degrees are "48" and the minutes are "07.038". That gives 48 +
                            ' 7.038/60 = 48.1173; a hemisphere of "S" makes it -48.1173.
                            Dim LatDeg As String = SntLst(2).Substring(0, LatPos - 2)
                            Dim LatMin As String = SntLst(2).Substring(LatPos - 2)
                            Dim LatSec As Double = GenStrings.ToDouble(LatDeg) + ((GenStrings.ToDouble(LatMin) / 60))
                            Dim LatDcd As Double = IIf(SntLst(3) = "N", Math.Abs(LatSec), 0 - Math.Abs(LatSec))
                            Dim LonPos As Integer = SntLst(4).IndexOf(".")
                            ' Longitude has three degree digits. For "01131.000" the point is at
                            ' index 5, the degrees are "011" and the minutes "31.000", giving
                            ' 11.5167; "W" makes it negative.
                            Dim LonDeg As String = SntLst(4).Substring(0, LonPos - 2)
                            Dim LonMin As String = SntLst(4).Substring(LonPos - 2)
                            Dim LonSec As Double = GenStrings.ToDouble(LonDeg) + ((GenStrings.ToDouble(LonMin) / 60))
                            Dim LonDcd As Double = IIf(SntLst(5) = "E", Math.Abs(LonSec), 0 - Math.Abs(LonSec))
                            Dim AltFet As Double = GenStrings.ToDouble(SntLst(9))
                            LatTxt.Text = FmtDmsAng(LatDcd, 2)
                            LonTxt.Text = FmtDmsAng(LonDcd, 2)
                            AltTxt.Text = AltFet.ToString("0.0")
                            LstSat = GenStrings.ToInteger(SntLst(7))

                            ' The geographic point holds longitude as X, latitude as Y and
                            ' altitude as Z, and that point is then projected.
                            Dim LatLon As New Point3d(LonDcd, LatDcd, AltFet)
                            CurPnt = Project.FromLatLon(LatLon, -1)

                            ' AppLstGps is updated after every parsed fix, not only after a
                            ' redraw. A receiver drifting 0.05 per fix therefore never passes the
                            ' 0.1 limit and the dot stays put.
                            If Distance(AppLstGps, CurPnt, False) > 0.1 Then
                                DrawClear(ActEdt)
                                NorVal.Text = CurPnt.Y.ToString("0.0")
                                EasVal.Text = CurPnt.X.ToString("0.0")
                                ElvVal.Text = CurPnt.Z.ToString("0.0")
                                DrawDot(ActEdt, CurPnt, GenStrings.ToInteger(DotSiz.Text))

                                If TrkAct Then
                                    ' Track points are added only on redraws, so they are more
                                    ' than 0.1 apart from the previous fix.
                                    TrkLst.Add(CurPnt)
                                    TrkLbl.Text = "(" & TrkLst.Count & ") Points"
                                End If

                                If AliTog.Checked And AliLst.SelectedIndex > -1 Then
                                    Using Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                                        Using act_tm As Transaction = ActDbs.TransactionManager.StartTransaction
                                            Dim CurSta As Double
                                            Dim CurOff As Double

                                            ' StationOffset takes northing (Y) before easting (X).
                                            ' The fields keep their old values when it returns
                                            ' False.
                                            If StationOffset(AliInf.HorOid, CurPnt.Y, CurPnt.X, CurSta, CurOff) Then
                                                AliSta.Text = CurSta.ToString(MapDefault.AliStaFmt)
                                                AliOfs.Text = CurOff.ToString("0.00")
                                            End If
                                        End Using
                                    End Using

                                End If

                                If SurTog.Checked And SurGrd.RowCount > 0 Then
                                    Using act_tm As Transaction = ActDbs.TransactionManager.StartTransaction
                                        For Row As Integer = 0 To SurGrd.RowCount - 1
                                            ' Column 0 holds each row's check box; only checked
                                            ' surfaces are sampled.
                                            If SurGrd(0, Row).Value = True Then
                                                Dim SurNam As String = SurGrd(1, Row).Value
                                                Dim SurPnt As Point3d = CurPnt
                                                Dim SurElv As Double = Surfaces.ElevAtPoint(SurPnt, SurNam)

                                                ' Only elevations above -32000 are written; anything
                                                ' at or below that leaves the row unchanged.
                                                If SurElv > -32000 Then
                                                    SurPnt.SetElevAbsolute(SurElv)
                                                    SurGrd(2, Row).Value = SurPnt.Z
                                                    ' GPS altitude minus surface elevation, positive
                                                    ' when the antenna is above the surface: 105.2 over
                                                    ' a surface at 100.0 shows 5.2.
                                                    SurGrd(3, Row).Value = CurPnt.Z - SurPnt.Z
                                                End If
                                            End If
                                        Next

                                        act_tm.Commit()
                                    End Using
                                End If
                            End If

                            ' These run for every valid GGA sentence, including those too close to
                            ' the last fix to redraw, so the satellite count and timestamp stay
                            ' current.
                            AppLstGps = CurPnt
                            WasUpd = True
                            LstTim = Now
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub GuiBtn_Click(sender As Object, e As EventArgs) Handles GuiBtn.Click
        If Not GuiTim.Enabled Then
            ' Guidance needs a target from GuiPik_Click first; the button only toggles GuiTim,
            ' which does the work.
            If GuiTar.IsValid Then
                GuiBtn.Image = StpBmp
                TooTip.SetToolTip(GuiBtn, "Stop Guidance")
                GuiTim.Enabled = True
            Else
                MsgBox("No Target Picked")
            End If
        Else
            GuiBtn.Image = PlaBmp
            TooTip.SetToolTip(GuiBtn, "Start Guidance")
            GuiTim.Enabled = False
        End If
    End Sub

    Private Sub GuiPik_Click(sender As Object, e As EventArgs) Handles GuiPik.Click
        ' The form is disabled and AutoCAD's process activated so that the point prompt gets focus
        ' and input while the pick runs.
        Enabled = False
        AppActivate(System.Diagnostics.Process.GetCurrentProcess.Id)
        Dim SucOpt As PromptPointOptions = New PromptPointOptions(vbNewLine & "DS> Pick Target Point: ")
        Dim SucRes As PromptPointResult = ActEdt.GetPoint(SucOpt)

        If SucRes.Status = PromptStatus.OK Then
            GuiTar = SucRes.Value
            ' The target is marked with a triangle of size 10.
            DrawTriangle(ActEdt, SucRes.Value, 10)
            ActEdt.WriteMessage(GuiTar.ToString & vbNewLine)
        End If

        Enabled = True
    End Sub

    Private Sub GuiTim_Tick(sender As Object, e As EventArgs) Handles GuiTim.Tick
        ' Passes the last fix used by guidance as the back point, so each turn cue reflects the
        ' movement since the previous guidance update.
        DirDistUpdate(CurPnt, GuiTar, LstPnt, SpkTog.Checked)
        LstPnt = CurPnt
    End Sub

    Private Sub GuiTog_CheckedChanged(sender As Object, e As EventArgs) Handles GuiTog.CheckedChanged
        GuiFrm.Visible = GuiTog.Checked

        ' Hiding the guidance panel also stops an active guidance timer, so speech does not go on
        ' with its controls hidden.
        If GuiTim.Enabled And GuiTog.Checked = False Then
            GuiBtn.Image = PlaBmp
            TooTip.SetToolTip(GuiBtn, "Start Guidance")
            GuiTim.Enabled = False
        End If
    End Sub

    Private Sub GuiUpd_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GuiUpd.SelectedIndexChanged
        ' The list holds seconds and Interval takes milliseconds: "5" gives 5000.
        GuiTim.Interval = GenStrings.ToInteger(GuiUpd.Text) * 1000
    End Sub

    Private Sub MainForm_HandleDestroyed(sender As Object, e As EventArgs) Handles MyBase.HandleDestroyed
        ' Saves the same keys that MainForm_Load reads back, under the ObjKey subkey.
        RegPutValue("MapWorks", ObjKey, "BauRat", BauRat.Text)
        RegPutValue("MapWorks", ObjKey, "ComPrt", ComLst.Text)
        RegPutValue("MapWorks", ObjKey, "DotSiz", DotSiz.Text)
        RegPutValue("MapWorks", ObjKey, "GuiTog", GuiTog.Checked)
        RegPutValue("MapWorks", ObjKey, "GuiUpd", GuiUpd.Text)
        RegPutValue("MapWorks", ObjKey, "MrkTog", MrkTog.Checked)
        RegPutValue("MapWorks", ObjKey, "SpkTog", SpkTog.Checked)
        RegPutValue("MapWorks", ObjKey, "AliTog", AliTog.Checked)
        RegPutValue("MapWorks", ObjKey, "SurTog", SurTog.Checked)
        RegPutValue("MapWorks", ObjKey, "TrkTog", TrkTog.Checked)
        ' The timer is stopped before the port is closed.
        GpsTim.Enabled = False
        GpsSer.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then
            Dim DlgFrm As Control = Me

            GenForms.SetDark(DlgFrm, AppSupport.AppUseBlu)
            DrkAct = True
        End If

        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Me.Text
        End If

        AddHandler Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        ' Each button's clickable and drawn area is inset 4 pixels on every side; a 40 by 40
        ' button keeps a 32 by 32 region at (4,4).
        GpsAct.Region = New System.Drawing.Region(New System.Drawing.Rectangle(4, 4, GpsAct.Width - 8, GpsAct.Height - 8))
        GuiBtn.Region = New System.Drawing.Region(New System.Drawing.Rectangle(4, 4, GuiBtn.Width - 8, GuiBtn.Height - 8))
        TrkBeg.Region = New System.Drawing.Region(New System.Drawing.Rectangle(4, 4, TrkBeg.Width - 8, TrkBeg.Height - 8))
        TrkEnd.Region = New System.Drawing.Region(New System.Drawing.Rectangle(4, 4, TrkEnd.Width - 8, TrkEnd.Height - 8))

        ' The light icons go with the dark theme and the dark icons with the light one. They are
        ' built once here and reused by every toggle handler.
        If DrkAct Then
            PlaBmp = New Bitmap(My.Resources.Resources.PLAY_LT)
            PauBmp = New Bitmap(My.Resources.Resources.PAUSE_LT)
            StpBmp = New Bitmap(My.Resources.Resources.STOP_LT)
        Else
            PlaBmp = New Bitmap(My.Resources.Resources.PLAY_DK)
            PauBmp = New Bitmap(My.Resources.Resources.PAUSE_DK)
            StpBmp = New Bitmap(My.Resources.Resources.STOP_DK)
        End If

        GpsAct.Image = PlaBmp
        ' Fills DwgSys and the alignment and surface lists for the drawing already open, since
        ' DocumentBecameCurrent only fires on later switches.
        DocActivated(Nothing, Nothing)

        For Each Str As String In IO.Ports.SerialPort.GetPortNames()
            ComLst.Items.Add(Str)
        Next

        BauRat.Text = RegGetValue("MapWorks", ObjKey, "BauRat", "4800")
        ' With no saved port the text is empty, no item is selected and the start button stays
        ' disabled until the user picks a port.
        ComLst.Text = RegGetValue("MapWorks", ObjKey, "ComPrt", "")
        DotSiz.Text = RegGetValue("MapWorks", ObjKey, "DotSiz", "10")
        GuiTog.Checked = RegGetValue("MapWorks", ObjKey, "GuiTog", False)
        GuiUpd.Text = RegGetValue("MapWorks", ObjKey, "GuiUpd", "5")
        MrkTog.Checked = RegGetValue("MapWorks", ObjKey, "MrkTog", False)
        SpkTog.Checked = RegGetValue("MapWorks", ObjKey, "SpkTog", True)
        AliTog.Checked = RegGetValue("MapWorks", ObjKey, "AliTog", False)
        SurTog.Checked = RegGetValue("MapWorks", ObjKey, "SurTog", False)
        TrkTog.Checked = RegGetValue("MapWorks", ObjKey, "TrkTog", False)

        GuiFrm.Visible = GuiTog.Checked
        MrkFrm.Visible = MrkTog.Checked
        AliFrm.Visible = AliTog.Checked
        SurFrm.Visible = SurTog.Checked
        TrkFrm.Visible = TrkTog.Checked

        ' The port is polled once per second.
        GpsTim.Interval = 1000
        FrmOpn = Now
    End Sub

    Private Sub MasTim_Tick(sender As Object, e As EventArgs) Handles MasTim.Tick
        If WasUpd Then
            ' The seconds are measured from the last parsed fix to this tick.
            UpdInf.Text = LstSat.ToString & " Satellites, " & Now.Subtract(LstTim).TotalSeconds.ToString("0.0") & " Seconds"
            WasUpd = False
        End If

        If WrnFrm.Visible Then
            If Now.Subtract(FrmOpn).TotalSeconds > 15 Then
                ' Collapses the warning panel 5 pixels at a time, pumping messages so each step is
                ' drawn, then hides it. It runs only once, because later ticks skip it when the
                ' panel is hidden.
                For x As Integer = WrnFrm.Height To 0 Step -5
                    WrnFrm.Height = x
                    GenSystem.DoEvents()
                Next

                WrnFrm.Visible = False
            End If
        End If

        ' If the tracking palette is hidden while the GPS timer runs, GpsAct_Click runs its stop
        ' branch and the dot is cleared.
        If Not AppCommand.GpsTrk.Visible AndAlso GpsTim.Enabled Then
            GpsAct_Click(Nothing, Nothing)
            DrawClear(ActEdt)
        End If
    End Sub

    Private Sub MrkPos_Click(sender As Object, e As EventArgs) Handles MrkPos.Click
        If CurPnt.IsValid Then
            Using Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                Using act_tm As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim mod_rec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                    Dim txt_hgt As Double = CDbl(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("TEXTSIZE"))

                    Dim mow_txt As MText = New MText
                    mow_txt.SetDatabaseDefaults()
                    ' The label sits 2.5 text heights from the fix in direction 45.
                    mow_txt.Location = PntPolar(CurPnt, 45, txt_hgt * 2.5, Double.MinValue)
                    mow_txt.Contents = MrkNam.Text

                    Dim geo_mow As GeoPositionMarker = New GeoPositionMarker
                    geo_mow.SetDatabaseDefaults()
                    geo_mow.Position = CurPnt
                    geo_mow.Radius = CDbl(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("GEOMARKPOSITIONSIZE"))
                    geo_mow.MText = mow_txt
                    geo_mow.TextAlignmentType = TextAlignment.LeftAlignment
                    geo_mow.LandingGap = txt_hgt * 0.5
                    geo_mow.Notes = MrkDes.Text
                    mod_rec.AppendEntity(geo_mow)
                    ' The marker has the fix's full 3D position, the current GEOMARKPOSITIONSIZE
                    ' radius, the marker text and the description as notes.
                    act_tm.AddNewlyCreatedDBObject(geo_mow, True)
                    mow_txt.Dispose()
                    geo_mow.Dispose()

                    act_tm.Commit()
                End Using
            End Using

            ActEdt.UpdateScreen()

            ' Numeric names count up after each mark, so "7" becomes "8"; other names are left as
            ' typed.
            If IsNumeric(MrkNam.Text) Then
                MrkNam.Text = CStr(GenStrings.ToInteger(MrkNam.Text) + 1)
            End If
        End If
    End Sub

    Private Sub MrkTog_CheckedChanged(sender As Object, e As EventArgs) Handles MrkTog.CheckedChanged
        MrkFrm.Visible = MrkTog.Checked
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub SysVarChanged(ByVal sender As Object, ByVal e As SystemVariableChangedEventArgs)
        ' Any variable name ending in USERS5 triggers the same refresh as a document switch. The
        ' echoed message treats it as a change of drawing system.
        If e.Name.ToUpper.EndsWith("USERS5") Then
            DocActivated(Nothing, Nothing)
            EchoString(ActEdt, "DS> Detected Active Drawing System Change!", True)
        End If
    End Sub

    Private Sub SpkTog_Click(sender As Object, e As EventArgs) Handles SpkTog.Click
        If SpkTog.Checked Then
            Speak("Speech Enabled", 0)
        End If
    End Sub

    Private Sub SurTog_CheckedChanged1(sender As Object, e As EventArgs) Handles SurTog.CheckedChanged
        SurFrm.Visible = SurTog.Checked
    End Sub

    Private Sub TrkBeg_Click(sender As Object, e As EventArgs) Handles TrkBeg.Click
        ' Recording toggles between running and paused. Pausing keeps the collected points, and
        ' only TrkEnd_Click writes and clears them.
        If Not TrkAct Then
            TrkBeg.Image = PauBmp
            TooTip.SetToolTip(TrkBeg, "Pause Track Recording")
            TrkAct = True
        Else
            TrkBeg.Image = PlaBmp
            TooTip.SetToolTip(TrkBeg, "Start Track Recording")
            TrkAct = False
        End If

        TrkEnd.Image = StpBmp
    End Sub

    Private Sub TrkEnd_Click(sender As Object, e As EventArgs) Handles TrkEnd.Click
        TrkBeg.Image = PlaBmp
        TooTip.SetToolTip(TrkBeg, "Start Track Recording")
        TrkEnd.Image = StpBmp

        ' With no points nothing is drawn, but the labels and state are still reset below.
        If TrkLst.Count > 0 Then
            Using Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                Dim oid As ObjectId = ObjectId.Null

                Using act_tm As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim mod_spc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                    ' Every recorded point becomes a vertex of one open, simple 3D polyline in
                    ' model space.
                    Using nui_pln As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(TrkLst), False)
                        nui_pln.SetDatabaseDefaults()
                        mod_spc.AppendEntity(nui_pln)
                        act_tm.AddNewlyCreatedDBObject(nui_pln, True)
                        ' The id is kept so that the committed polyline can be reopened in the
                        ' next transaction.
                        oid = nui_pln.ObjectId
                    End Using

                    act_tm.Commit()
                End Using

                Using act_tm As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim act_pln As Entity = oid.GetObject(OpenMode.ForRead)
                    Dim nui_tab As Dictionary(Of String, String) = New Dictionary(Of String, String)

                    nui_tab.Add("NAME", TrkNam.Text)
                    nui_tab.Add("DESC", TrkDes.Text)
                    ' The track's name and description are attached under the DSMW_XDATA
                    ' application name.
                    SupExtEntity.SetExtended(act_pln, nui_tab, "DSMW_XDATA")

                    act_tm.Commit()
                End Using
            End Using
        End If

        TrkLbl.Text = "..."
        ' The list is cleared whether or not a polyline was written, so each End starts a new
        ' track.
        TrkLst.Clear()
        TrkAct = False
    End Sub

    Private Sub TrkTog_CheckedChanged(sender As Object, e As EventArgs) Handles TrkTog.CheckedChanged
        TrkFrm.Visible = TrkTog.Checked
    End Sub

    ''' <summary>
    ''' Shows the direction and distance from BasPnt to ForPnt. When speech is on, it also says a
    ''' turn cue based on BakPnt and then the distance.
    ''' </summary>
    Public Sub DirDistUpdate(ByVal BasPnt As Point3d, ByVal ForPnt As Point3d, ByVal BakPnt As Point3d, ByVal CanSpk As Boolean)
        If BasPnt.IsValid And ForPnt.IsValid Then
            Dim AziVal As Double = Azimuth(BasPnt, ForPnt)
            Dim DisVal As Double = Distance(BasPnt, ForPnt, False)
            ' MapDefault.GenUseAzi picks azimuth format; otherwise a bearing is shown.
            DirLab.Text = IIf(MapDefault.GenUseAzi, FmtDmsAng(AziVal, 0), FmtBearing(AziVal, 0, 0))
            DisLab.Text = DisVal.ToString("0.0")

            If CanSpk Then
                If BakPnt.IsValid Then
                    Dim LstAzi As Double = Azimuth(BasPnt, BakPnt)
                    Dim CurAzi As Double = Azimuth(BasPnt, ForPnt)
                    ' The angle at BasPnt between the back point and the target, minus 180 and
                    ' rounded with RoundBy(5). An angle of 200 gives 20, spoken as "20 degrees
                    ' right"; 165 gives -15, spoken as "15 degrees left".
                    Dim DifInt As Integer = (Math.Abs(Angle3P(BasPnt, BakPnt, ForPnt, True)) - 180).RoundBy(5).ToInteger

                    ' A result of exactly 5 or less in size says no turn; the distance is still
                    ' spoken.
                    If Math.Abs(DifInt) > 5 Then
                        Dim DifDir As String = IIf(DifInt < 0, "left", "right")
                        Speak(Math.Abs(DifInt).ToString & " degrees " & DifDir, 0)
                    End If
                End If

                ' The spoken distance is the value rounded to a whole number, followed by "feet".
                Speak(DisVal.ToInteger.ToString & " feet", 0)
                ActEdt.UpdateScreen()
                GenSystem.DoEvents()
            End If
        End If
    End Sub
End Class
