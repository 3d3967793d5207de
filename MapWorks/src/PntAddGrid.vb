' A dialog that builds a rectangular grid of survey points and posts them to a named point group.
' On load it fills the elevation list with surface names, sets the elevation to "0.00", lists the
' point groups and takes its default intervals from the drawing's snap spacing. The pick button
' hides the form, forces snap on at the grid spacing, and writes the corners of a picked rectangle
' into the range fields. Accept checks for blank fields, then walks northing rows and easting
' columns inside a transaction, giving each point a fixed elevation or one sampled from a named
' surface.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.DatabaseServices.TransactionManager
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput

Imports DotNetSupp
Imports DotNetSupp.GenStrings
Public Class PntAddGrid

    ''' <summary>
    ''' Help topic key passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PntAddGrd"

    Private Sub Accept_Click(sender As Object, e As EventArgs) _
                                    Handles Accept.Click


        Dim okay = True

        If LowNor.Text = "" Then

            okay = False

        End If

        If LowEas.Text = "" Then

            okay = False

        End If

        If HghNor.Text = "" Then

            okay = False

        End If

        If HghEas.Text = "" Then

            okay = False

        End If

        If IntVer.Text = "" Then

            okay = False

        End If

        If IntHor.Text = "" Then

            okay = False

        End If
        ' Elevation text that is numeric and no greater than 32767 is used as a fixed elevation
        ' for every point. Anything else is passed as a surface name to Surfaces.ElevAtPoint for
        ' each point. So "100.5" is fixed, while "Existing" and "40000" are both looked up as
        ' surfaces.
        Dim UseSur As Boolean = False

        If IsNumeric(PntElv.Text) Then

            If ToDouble(PntElv.Text) > 32767 Then

                UseSur = True

            End If

        Else

            UseSur = True

        End If

        If okay = True Then

            Using DwgTrans As Transaction =
                                ActDbs.TransactionManager.StartTransaction

                Dim AllPnt As New List(Of SurveyPoint)

                Dim LowNorVal As Double = ToDouble(LowNor.Text)
                Dim HghNorVal As Double = ToDouble(HghNor.Text)
                Dim IntVerVal As Double = ToDouble(IntVer.Text)

                ' The sign of the interval sets the direction. A non-negative step counts upward
                ' until the value passes the high value, and a negative step counts downward. For
                ' example, low 100, high 90 and step -5 give rows 100, 95 and 90. Low 100, high 90
                ' and step 5 fail the test at once and produce no rows.
                Dim LoopVer As Boolean = (IntVerVal >= 0)

                Dim LopNor As Double = LowNorVal
                Do While (LoopVer _
                            AndAlso (LopNor <= HghNorVal)) _
                        Or (Not LoopVer _
                            AndAlso (LopNor >= HghNorVal))

                    ' The easting range and interval are read again for each row, with the same
                    ' result every time.
                    Dim LowEasVal As Double = ToDouble(LowEas.Text)
                    Dim HghEasVal As Double = ToDouble(HghEas.Text)
                    Dim IntHorVal As Double = ToDouble(IntHor.Text)

                    Dim LoopHor As Boolean = (IntHorVal >= 0)

                    Dim LopEas As Double = LowEasVal
                    Do While (LoopHor _
                                AndAlso (LopEas <= HghEasVal)) _
                            Or (Not LoopHor _
                                AndAlso (LopEas >= HghEasVal))

                        Dim PntIns As New SurveyPoint
                        PntIns.Point = "<Auto>"
                        PntIns.Northing = LopNor
                        PntIns.Easting = LopEas

                        If Not UseSur Then

                            PntIns.Elevation = ToDouble(PntElv.Text)

                        Else

                            PntIns.Elevation =
                                Surfaces.ElevAtPoint(PntIns.Location,
                                                     PntElv.Text)

                        End If

                        PntIns.RawDescription = PntDes.Text
                        AllPnt.Add(PntIns)

                        LopEas += IntHorVal
                        ' A zero step would never advance the loop, so a zero horizontal interval
                        ' stops after one point and gives a single column.
                        If IntHorVal = 0 Then Exit Do

                    Loop

                    LopNor += IntVerVal
                    ' In the same way, a zero vertical interval gives a single row.
                    If IntVerVal = 0 Then Exit Do

                Loop

                ' An empty list happens only when every row or column range was skipped by the
                ' direction test above.
                If AllPnt.Count > 0 Then

                    ActEdt.EchoString("DS> Posting Points to Drawing ... ", False)
                    DoEvents()

                    Points.Add(AllPnt, False, PntGrp.Text)

                    ActEdt.EchoString("DS> Posting Points to Drawing ... Done.", True)
                    DoEvents()

                Else

                    ActEdt.EchoString("DS> No Qualifying Points Found !!!", True)
                    DoEvents()

                End If

                ' The transaction is committed on both branches, including when no points were
                ' found.
                DwgTrans.Commit()

                Close()

            End Using

            Close()

            Exit Sub

        Else

            ' The form stays open so the blank fields can be filled in; the form caption is used
            ' as the message title.
            MsgBox("One or more fields are blank", vbExclamation, Text)

            Exit Sub

        End If

    End Sub


    Private Sub Cancel_Click(sender As Object, e As EventArgs) _
                          Handles Cancel.Click

        Close()

        Exit Sub

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) _
                                Handles MyBase.FormClosing

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) _
                        Handles MyBase.Load

        If DarkTheme(ActEdt) Then

            GenForms.SetDark(Me, AppSupport.AppUseBlu)

        End If

        If Not Debugger.IsAttached Then

            Me.Text = "MapWorks " & Me.Text

        End If

        Using DwgTrans As Transaction =
                            ActDbs.TransactionManager.StartTransaction

            ' The list offers surface names, but "0.00" is the default, so a fixed elevation is
            ' used unless a surface is chosen.
            PntElv.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict))
            PntElv.Text = "0.00"

            Dim PntGrpLst As List(Of String) = Points.GroupNames

            If PntGrpLst.Count > 0 Then

                PntGrp.Items.AddRange(PntGrpLst.ToArray)
                ' The first group is preselected, and the text can still be edited.
                PntGrp.Text = PntGrp.Items(0)

            End If

            ' The snap spacing sets the default intervals: X becomes the horizontal (easting) step
            ' and Y the vertical (northing) step.
            Dim SnapPnt As Point2d =
                        Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("SNAPUNIT")

            IntHor.Text = Format(SnapPnt.X, "0.00")
            IntVer.Text = Format(SnapPnt.Y, "0.00")

            DwgTrans.Commit()

        End Using

    End Sub

    Private Sub PntPik_Click(sender As Object, e As EventArgs) _
                    Handles PntPik.Click

        ' The form is hidden so that points can be picked in the drawing.
        FormHide(ActEdt, Me, False)

        Dim SnapMode As Short =
                Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("SNAPMODE")

        Dim SnapStp As Point2d =
                    Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("SNAPUNIT")


        ' Snap is forced on at the grid interval so the picked corners fall on grid steps; an
        ' interval the snap cannot take leaves the current spacing. The
        ' saved values are restored below even if a pick is cancelled.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("SNAPMODE", CShort(1))
        Try
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("SNAPUNIT", New Point2d(
                                      Math.Abs(ToDouble(IntHor.Text)),
                                      Math.Abs(ToDouble(IntVer.Text))))
        Catch
        End Try

        ' This message is shown only when snap was off before this pick.
        If SnapMode = 0 Then

            ActEdt.EchoString("DS> SnapMode Temporarily Turned On ...", True)

        End If

        Dim PntRes1 As PromptPointResult

        Dim pPtOpt1 As PromptPointOptions = New PromptPointOptions(vbCrLf _
                & "DS> First Corner:")

        PntRes1 = ActEdt.GetPoint(pPtOpt1)

        If PntRes1.Status = PromptStatus.OK Then

            Dim PntRes2 As PromptPointResult

            Dim pPtOpt2 As PromptCornerOptions = New PromptCornerOptions(vbCrLf _
                        & "DS> Other Corner:", PntRes1.Value)

            PntRes2 = ActEdt.GetCorner(pPtOpt2)

            If PntRes2.Status = PromptStatus.OK Then

                ' The extents put the two corners in order whatever order they were picked in.
                ' Picks at (50,200) and (10,100) give low northing 100, low easting 10, high
                ' northing 200 and high easting 50, which suits the non-negative intervals.
                Dim RctExt As Extents3d = New Extents3d()

                RctExt.AddPoint(PntRes1.Value)
                RctExt.AddPoint(PntRes2.Value)

                LowNor.Text = Format(RctExt.MinPoint.Y, "0.00")
                LowEas.Text = Format(RctExt.MinPoint.X, "0.00")
                HghNor.Text = Format(RctExt.MaxPoint.Y, "0.00")
                HghEas.Text = Format(RctExt.MaxPoint.X, "0.00")

            End If

        End If


        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("SNAPUNIT", SnapStp)
        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("SNAPMODE", SnapMode)


        ' The form is shown again whether the picks succeeded or were cancelled.
        FormShow(ActEdt, Me, False)

    End Sub


    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) _
                        Handles ShoHlp.Click

        ' Opens the help for this dialog under ObjKey.
        ShowHelp(ActEdt, ObjKey)

    End Sub

End Class
