' Lets the user pick a coordinate system for the active drawing and apply it, with optional
' display and drawing-setup steps. The system code lives in the SysNam box and can be typed,
' chosen from a list, read from a .prj file or taken from another DWG's geolocation data. Each
' source ends by calling SysNam_Validated, which rewrites the code in its canonical form and fills
' the number, description and unit fields. Accept_Click then stores the code in the drawing and
' applies the ticked options. The four option checkboxes are saved to the registry on close and
' restored on load.
Imports MapWorks
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp
Imports System.ComponentModel
Imports TaltaZa.AppSupport
Imports TaltaZa.SupExtDatabase
Imports TaltaZa.SupExtEditor
Imports Application = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports System.IO

Namespace Global.MapWorks
Public Class PrjDwgSysSet

    ''' <summary>
    ''' Registry key for the checkbox states, and the topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PrjDwgSys"

    ''' <summary>
    ''' Nothing changes unless the box holds text. DwgCodeSet must succeed and SystemDetails must
    ''' then accept the code before any option is applied. On either failure a message is shown and
    ''' the form stays open.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If GenStrings.IsValid(SysNam.Text) Then
            ' Model space is opened for write up front, but only the DrwExt branch appends to it.
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BTR = ModelSpace(ActDbs, OpenMode.ForWrite)
                If DwgCodeSet(SysNam.Text) Then
                    Dim DfnRec = SystemDetails(SysNam.Text)
                    If DfnRec.ValRes Then
                        ' IIf returns an Object, so the boxed 1 or 0 is passed to the system
                        ' variable.
                        SetSystemVariable("GEOMARKERVISIBILITY", IIf(GeoMrk.Checked, 1, 0))
                        If ZomExt.Checked Then
                            EchoString(ActEdt,
                            "DS> Zoom Window (" & Format(DfnRec.CrdMin.X, "0.0000") & "," & Format(DfnRec.CrdMin.Y, "0.0000") & ") (" &
                                               Format(DfnRec.CrdMax.X, "0.0000") & "," & Format(DfnRec.CrdMax.Y, "0.0000") & ")", True)
                            ZoomWindow(ActEdt, DfnRec.CrdMin, DfnRec.CrdMax, 0.05F)
                            Dim clrInx As Integer = 1
                            ' These are the other two corners of the extents box. With CrdMin
                            ' (0,0) and CrdMax (10,5), perMin is (0,5) and perMax is (10,0). The
                            ' four vectors then trace min, upper-left, max, lower-right and back
                            ' to min.
                            Dim perMin As New Point3d(DfnRec.CrdMin.X, DfnRec.CrdMax.Y, 0.0)
                            Dim perMax As New Point3d(DfnRec.CrdMax.X, DfnRec.CrdMin.Y, 0.0)
                            ' Editor vectors are temporary screen graphics in colour index 1 and
                            ' are not stored in the drawing.
                            ActEdt.DrawVector(DfnRec.CrdMin, perMin, clrInx, True)
                            ActEdt.DrawVector(perMin, DfnRec.CrdMax, clrInx, True)
                            ActEdt.DrawVector(DfnRec.CrdMax, perMax, clrInx, True)
                            ActEdt.DrawVector(perMax, DfnRec.CrdMin, clrInx, True)
                            UpdateScreen()
                        End If
                        If DrwExt.Checked Then
                            ' The four vertices run from bottom-left up, across and down. Closed
                            ' adds the fourth side. Zero bulge and widths give straight, thin
                            ' segments.
                            Using Poly As New Polyline
                                Poly.SetDatabaseDefaults()
                                Poly.AddVertexAt(0, New Point2d(DfnRec.CrdMin.X, DfnRec.CrdMin.Y), 0.0, 0.0, 0.0)
                                Poly.AddVertexAt(1, New Point2d(DfnRec.CrdMin.X, DfnRec.CrdMax.Y), 0.0, 0.0, 0.0)
                                Poly.AddVertexAt(2, New Point2d(DfnRec.CrdMax.X, DfnRec.CrdMax.Y), 0.0, 0.0, 0.0)
                                Poly.AddVertexAt(3, New Point2d(DfnRec.CrdMax.X, DfnRec.CrdMin.Y), 0.0, 0.0, 0.0)
                                Poly.Closed = True
                                BTR.AppendEntity(Poly)
                                ' Registering the new entity with the transaction makes the later
                                ' Commit keep it in model space.
                                Trans.AddNewlyCreatedDBObject(Poly, True)
                            End Using
                        End If
                        EchoString(ActEdt, "DS> Coordinate System [" & SysNam.Text & "] Set Current.", True)
                        ' The stamp is the timestamp, with no separator between date and hour,
                        ' followed by a random value from zero up to 100.
                        SetSystemVariable("USERS5", Now.ToString("yyyy-MM-ddHH:mm:ss") & Rnd() * 100)
                        If SetUni.Checked Then
                            ' SysNam_Validated sets this tag: the system's unit value for
                            ' projected systems, 0 for any other system.
                            Dim IntUni As Integer = SysUni.Tag
                            Dim AutCmd As Integer = GetSystemVariable("EXPERT") ', 0=InLinPmt, 1=ComLinDis
                            SetSystemVariable("INSUNITS", IntUni)          ', 1=InUni, 2=FtUni, 6=MtrUni, 21=SvyFt
                            SetSystemVariable("AUNITS", 0)                 ', AngUni=0
                            SetSystemVariable("AUPREC", 4)                 ', AngPrc=4
                            SetSystemVariable("LUNITS", 2)                 ', LinUni=Decimal
                            SetSystemVariable("LUPREC", 4)                 ', LinPrc=4
                            SetSystemVariable("ANGDIR", 1)                 ', AngCnt=CounterClockwise
                            ' In AutoCAD, ANGDIR 1 measures angles clockwise. With a 90-degree
                            ' ANGBASE, zero lies along the Y axis, so angles read as azimuths from
                            ' north.
                            SetSystemVariable("ANGBASE", Deg2Rad(90.0))    ', North=0, East=90, South=180, West=270
                            SetSystemVariable("SNAPANG", 0.0)              ', SnpAng=0.0
                        End If
                        ' Kept under PrjGenSet rather than ObjKey, recording the last system
                        ' applied.
                        RegPutValue("TaltaZa", "PrjGenSet", "LstSrc", SysNam.Text)
                        Me.Close()
                    Else
                        MsgBox("Invalid System Specified", MsgBoxStyle.Exclamation)
                    End If
                Else
                    MsgBox("Unable to save system", MsgBoxStyle.Exclamation, Me.Text)
                End If
                ' Reached on every path inside the transaction, including the failure messages, so
                ' nothing is rolled back.
                Trans.Commit()
            End Using
        Else
            MsgBox("No System Designated", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the coordinate system of another DWG file into SysNam without opening it as a
    ''' document.
    ''' </summary>
    Private Sub DwgSel_Click(sender As Object, e As EventArgs) Handles DwgSel.Click
        Using OptDlg As New OpenFileDialog
            OptDlg.Filter = "CAD Drawing Files (*.dwg)|*.dwg"
            OptDlg.Title = "Select DWG File"
            OptDlg.Multiselect = False
            If OptDlg.ShowDialog() = DialogResult.OK Then
                Dim DwgCod As String = ""
                Dim DwgPth As String = OptDlg.FileName
                ' The drawing is read without a default database or document; AllShare lets it be
                ' read while it is open elsewhere, the current drawing included.
                Using Datbse As New Database(False, True)
                    Datbse.ReadDwgFile(DwgPth, FileOpenMode.OpenForReadAndAllShare, True, "")
                    ' Loads the whole drawing into memory and releases the file before the
                    ' geolocation object is read.
                    Datbse.CloseInput(True)
                    Using Trans As Transaction = Datbse.TransactionManager.StartTransaction
                        EchoString(ActEdt, "DS> Obtaining External Drawing System ... ", False)
                        DoEvents()
                        ' A drawing without geolocation data gives an invalid id, so the failure
                        ' path runs and DwgCod stays empty.
                        Dim DObjId As ObjectId = Datbse.GeoDataObject
                        If DObjId.IsValid Then
                            Dim DObj As GeoLocationData = DObjId.GetObject(OpenMode.ForWrite)
                            ' The coordinate system string is treated as markup, and only the text
                            ' between the Name tags is kept.
                            DwgCod = Extract(DObj.CoordinateSystem, "<Name>", "</Name>")
                            EchoString(ActEdt, "DS> Obtaining Drawing System ... Done.", True)
                            DoEvents()
                        Else
                            EchoString(ActEdt, "DS> Obtaining Drawing System ... Failed!", True)
                            DoEvents()
                        End If
                        Trans.Commit()
                    End Using
                End Using
                ' SysNam only changes when a code was found. The validation handler is then called
                ' directly; it ignores sender and e.
                If GenStrings.IsValid(DwgCod) Then
                    SysNam.Text = DwgCod
                    SysNam_Validated(Nothing, Nothing)
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Persists the option checkboxes so the next opening of the form restores them.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("TaltaZa", ObjKey, "DrwExt", DrwExt.Checked)
        RegPutValue("TaltaZa", ObjKey, "GeoMrk", GeoMrk.Checked)
        RegPutValue("TaltaZa", ObjKey, "SetUni", SetUni.Checked)
        RegPutValue("TaltaZa", ObjKey, "ZomExt", ZomExt.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "TaltaZa " & Me.Text
        DrwExt.Checked = RegGetValue("TaltaZa", ObjKey, "DrwExt", False)
        GeoMrk.Checked = RegGetValue("TaltaZa", ObjKey, "GeoMrk", False)
        ' SetUni defaults to ticked; the other three options default to unticked.
        SetUni.Checked = RegGetValue("TaltaZa", ObjKey, "SetUni", True)
        ZomExt.Checked = RegGetValue("TaltaZa", ObjKey, "ZomExt", False)
        ' The drawing's current code is read inside a transaction, then normalised by the
        ' validation call below.
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            SysNam.Text = DwgCodeGet()
            Trans.Commit()
        End Using
        SysNam_Validated(Nothing, Nothing)
        Dim AppImgNam As String = My.Application.Info.DirectoryPath
        ' When running from a .bundle folder the code cannot be typed, so only the selection
        ' buttons can change it.
        If AppImgNam.Contains(".bundle") Then
            SysNam.ReadOnly = True
        End If
    End Sub

    Private Sub PrjSel_Click(sender As Object, e As EventArgs) Handles PrjSel.Click
        Using OptDlg As New OpenFileDialog
            OptDlg.Filter = "Projection Definition Files (*.prj)|*.prj"
            OptDlg.Title = "Select Projection File"
            If OptDlg.ShowDialog() = DialogResult.OK Then
                ' EvaluatePrjString turns the projection text into a system code. An empty result
                ' leaves the current selection unchanged.
                Dim DwgCod As String = EvaluatePrjString(File.ReadAllText(OptDlg.FileName))
                If GenStrings.IsValid(DwgCod) Then
                    SysNam.Text = DwgCod
                    SysNam_Validated(Nothing, Nothing)
                End If
            End If
        End Using
    End Sub

    Private Sub SrcSel_Click(sender As System.Object, e As System.EventArgs) Handles SysSel.Click
        ' The current code is passed in as the starting choice. An empty return, such as a
        ' cancelled pick, changes nothing.
        Dim SelSrc As String = SelectSystem(SysNam.Text)
        If GenStrings.IsValid(SelSrc) Then
            SysNam.Text = SelSrc
            SysNam_Validated(Nothing, Nothing)
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Normalises SysNam and refreshes the number, description and unit fields. Every selection
    ''' path and form load call it directly, as well as on focus validation.
    ''' </summary>
    Private Sub SysNam_Validated(sender As Object, e As EventArgs) Handles SysNam.Validated
        If GenStrings.IsValid(SysNam.Text) Then
            ' Numeric input is treated as an EPSG number and swapped for its alias before the
            ' lookup.
            If IsNumeric(SysNam.Text) Then
                SysNam.Text = FindAliasFromEpsg(SysNam.Text)
            End If
            Dim DfnRec = SystemDetails(SysNam.Text)
            If DfnRec.ValRes Then
                ' The user's text is replaced with the canonical code, so Accept_Click uses that
                ' form.
                SysNam.Text = DfnRec.AutCod
                SysNum.Text = DfnRec.EpsCod
                SysDes.Text = DfnRec.DesStr
                If GenStrings.IsValid(SysUni.Text) Then SysDes.Text &= " " & ToCase(SysUni.Text, CaseMethod.UrpUss)
                If GenStrings.IsValid(DfnRec.SysRef) Then SysDes.Text &= " / " & DfnRec.SysRef
                ' Only projected systems set a unit. Values 2, 6 and 21 get names, and any other
                ' value shows OTHER. The tag keeps the raw value either way, so INSUNITS receives
                ' it unchanged.
                If DfnRec.SysTyp = "P" Then
                    Select Case DfnRec.UniVal
                        Case 2 : SysUni.Text = "INTFT"
                        Case 6 : SysUni.Text = "METER"
                        Case 21 : SysUni.Text = "SVYFT"
                        Case Else : SysUni.Text = "OTHER"
                    End Select
                    SysUni.Tag = DfnRec.UniVal
                Else
                    SysUni.Tag = 0
                End If
            End If
        Else
            ' An empty code clears the display fields.
            SysNum.Text = ""
            SysUni.Text = ""
            SysDes.Text = ""
        End If
    End Sub

End Class
End Namespace
