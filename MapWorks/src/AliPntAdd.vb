' Places survey points along a chosen alignment at regular stations for every offset listed in the
' grid, and can also draw a polyline through each non-zero offset. Load restores the last-used
' settings from the registry and fills the alignment, surface and group lists. Choosing from the
' list or picking an entity replaces the shared AliInf. Accept combines AliInf with the grid and
' the station range to build all points and geometry in one transaction. Settings are written back
' only when the form closes with an OK DialogResult.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms

Public Class AliPntAdd

#Region "Class Level Variables"

    ''' <summary>
    ''' Current alignment. Accept reads HorOid and AliNam from it, and both the list handler and the
    ''' pick handler overwrite it.
    ''' </summary>
    Private AliInf As New Alignments.AlignInfo
    ''' <summary>
    ''' Used as the registry subkey for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "AliPntAdd"

#End Region

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' A zero Step would never advance the station loop below, so it is rejected up front.
        If StaInc.Value = 0 Then
            MsgBox("Station Increment Must Be Greater Than Zero", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If

        If WrkGrd.RowCount > 0 Then

            ' Both ends are rounded by the increment, the end with the sign flipped. With StaBeg
            ' 0, StaEnd 50 and increment 10, the loop visits 0, 10, 20, 30, 40 and 50.
            Dim StaBeg = GenDouble.RoundBy(BegSta.Value, StaInc.Value)
            Dim StaEnd = GenDouble.RoundBy(EndSta.Value, -StaInc.Value)

            Using Trans = ActDbs.TransactionManager.StartTransaction

                ' Opened for write because offset polylines are appended inside this same
                ' transaction.
                Dim ModSpc = ModelSpace(ActDbs, OpenMode.ForWrite)

                ' Store New Points To Add While Creating Curve Geometry
                Dim NewPnts = New List(Of SurveyPoint)

                ' Loop Thru All Offsets
                For I = 0 To WrkGrd.RowCount - 1

                    ' Holds the plan locations for this offset row only, so each polyline follows
                    ' a single offset.
                    Dim PlyPnts = New List(Of Point3d)

                    ' Offset comes from column 0. OfsAdd keeps the grid sorted ascending, so rows
                    ' run from the smallest offset to the largest.
                    Dim D As Double = WrkGrd.Item(0, I).Value

                    ' Loop Thru All Stations
                    For S = StaBeg To StaEnd Step StaInc.Value

                        Dim Nor As Double = 0
                        Dim Eas As Double = 0

                        ' Any station and offset that PointLocation cannot resolve is skipped for
                        ' both the point and the polyline, so the polyline joins only the located
                        ' positions.
                        If Alignments.PointLocation(AliInf.HorOid, S, D, Nor, Eas) Then

                            ' X is easting and Y is northing, at zero elevation for plan geometry.
                            Dim Location = New Point3d(Eas, Nor, 0)
                            Dim NewPnt As New SurveyPoint

                            NewPnt.Point = "<Auto>"
                            NewPnt.Northing = Nor
                            NewPnt.Easting = Eas
                            NewPnt.Elevation = 0

                            ' Numeric text sets a fixed elevation, and any other valid text is
                            ' used as a surface name. A surface result of -32000 or lower is
                            ' ignored, which leaves the elevation at 0.
                            If IsNumeric(PntElv.Text) Then
                                NewPnt.Elevation = GenStrings.ToDouble(PntElv.Text)
                            ElseIf GenStrings.IsValid(PntElv.Text) Then
                                Dim Elv = Surfaces.ElevAtPoint(NewPnt.Location, PntElv.Text)
                                If Elv > -32000 Then NewPnt.Elevation = Elv
                            End If

                            NewPnt.RawDescription = PntDes.Text
                            NewPnt.RawDescription = NewPnt.RawDescription.Replace("<AliNam>", AliInf.AliNam)
                            ' Station and offset are converted to text implicitly. The default
                            ' template at station 20 and offset -5 gives "A:name S:20 O:-5".
                            NewPnt.RawDescription = NewPnt.RawDescription.Replace("<StaVal>", S)
                            NewPnt.RawDescription = NewPnt.RawDescription.Replace("<OfsVal>", D)

                            NewPnts.Add(NewPnt)
                            PlyPnts.Add(Location)

                        End If

                    Next

                    ' The zero offset and unchecked ConOfs produce points only, with no polyline.
                    If Not D.Equals(0) AndAlso ConOfs.Checked Then

                        'Add Non-Zero Offset Geometry
                        Dim Ent As Entity = SupExtPoint3d.ToPolyline(PlyPnts)
                        ModSpc.AppendEntity(Ent)
                        Trans.AddNewlyCreatedDBObject(Ent, True)

                    End If

                Next

                ' Points.Add returns the points it created. A shorter result is reported, but the
                ' transaction still commits.
                If Points.Add(NewPnts, True, PntGrp.Text).Count < NewPnts.Count Then EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)

                Trans.Commit()

            End Using

            ' Closing runs FormClosing, which saves the settings only if DialogResult is OK.
            Me.Close()

        Else

            MsgBox("Nothing To Do", MsgBoxStyle.Exclamation, Nothing)

        End If

    End Sub

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        ' The transaction wraps the database reads and is disposed without a commit.
        Using Trans = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
            ' Each new selection resets the station range to the alignment's full extent.
            BegSta.Value = AliInf.BegSta
            EndSta.Value = AliInf.EndSta
        End Using
    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click

        Dim Opt = New PromptEntityOptions(vbLf & "DS> Select Alignment: ")

        Opt.SetRejectMessage(vbLf & "DS> Selection Error !")

        Dim Res = ActEdt.GetEntity(Opt)

        If Res.Status = PromptStatus.OK Then

            Dim Oid As ObjectId = Res.ObjectId

            Using Trans = ActDbs.TransactionManager.StartTransaction

                Dim NewInf As Alignments.AlignInfo = Alignments.GetInfo(Oid)
                ' A pick that does not resolve to a valid horizontal alignment leaves the previous
                ' selection unchanged.
                If NewInf.HorOid.IsValid Then
                    AliInf = NewInf
                    AliLst.Text = AliInf.AliNam
                End If

            End Using

        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub FieldGotFocus(sender As Object, e As EventArgs) Handles PntElv.GotFocus, PntDes.GotFocus, PntGrp.GotFocus
        If TypeOf (sender) Is TextBox Then
            ' Selecting everything on focus lets typed input replace the old value.
            DirectCast(sender, TextBox).SelectAll()
        ElseIf TypeOf (sender) Is NumericUpDown Then
            DirectCast(sender, NumericUpDown).Select(0, sender.text.Length)
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Me.DialogResult = DialogResult.OK Then
            GenRegistry.RegPutValue("MapWorks", ObjKey, "ConOfs", ConOfs.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "PntDes", PntDes.Text)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "PntGrp", PntGrp.Text)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "StaInc", StaInc.Value)
        End If

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        If Not Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Text

        ' The second argument is the default used when no value has been saved yet.
        ConOfs.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ConOfs", False))
        PntDes.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "PntDes", "A:<AliNam> S:<StaVal> O:<OfsVal>"))
        PntGrp.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "PntGrp", "ALIGNPTS"))
        StaInc.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, "StaInc", 10.0))

        Using Trans = ActDbs.TransactionManager.StartTransaction

            Dim ObjLst As List(Of String) = Alignments.GetList

            If ObjLst.Count > 0 Then

                AliLst.Items.AddRange(ObjLst.ToArray)
                ' Moving from no selection to index 0 raises SelectedIndexChanged, which loads
                ' AliInf and the station range.
                AliLst.SelectedIndex = 0

            Else
                ' With no alignments there is nothing for Accept to work on. Shown also warns the
                ' user.
                Accept.Enabled = False
            End If

            PntElv.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict))
            PntGrp.Items.AddRange(Points.GroupNames.ToArray)

        End Using

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Run in Shown so the warning appears after the form is visible.
        If AliLst.Items.Count = 0 Then
            MsgBox("No Alignments Defined!", MsgBoxStyle.Exclamation, Text)
            Accept.Enabled = False
        End If
    End Sub

    Private Sub OfsAdd_Click(sender As Object, e As EventArgs) Handles OfsAdd.Click

        ' Invalid text is ignored and the box is left as typed.
        If GenStrings.IsValid(OfsTxt.Text) Then
            WrkGrd.Rows.Add(GenStrings.ToDouble(OfsTxt.Text))
            OfsTxt.Text = ""
            ' Keeps offsets in ascending order for Accept.
            GenDataGrid.Sort(WrkGrd, 0, "A")
            WrkGrd.CurrentCell = Nothing
        End If

    End Sub

    Private Sub OfsNew_Click(sender As Object, e As EventArgs) Handles OfsNew.Click
        WrkGrd.Rows.Clear()
    End Sub

    Private Sub OfsTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles OfsTxt.KeyDown
        ' Ctrl+Enter adds the typed offset without leaving the text box.
        If e.KeyCode = Keys.Enter AndAlso e.Modifiers = Keys.Control Then OfsAdd.PerformClick()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
