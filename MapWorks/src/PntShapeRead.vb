' Imports point features from an ESRI shape file and its matching .dbf table as survey points,
' through a form. Picking a file fills the field selectors and the extended-data grid from the
' table's columns, then enables Accept. Accept_Click reads each shape record, applies the chosen
' field mappings, and posts all points to the chosen group in one transaction. The class name held
' in AppUdpCls is set from the form on Accept and reset to "Unclassified" whenever the form
' closes.
Option Explicit On
Option Infer Off

Imports MapWorks
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports System.Exception
Imports DotNetSupp
Imports TaltaZa.Points

Namespace Global.MapWorks
Public Class PntShapeRead

    Private DbfFil As string = ""
    Private ObjKey As String = "PntShpRed"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Accept.Click

        Dim Prompt As String = ""
        If GenStrings.IsValid(ClsNam.Text) Then
            ' ClsNam is disabled, so its text is either the AppUdpCls value shown at load or the
            ' shape file name set by ShpSel_Click.
            AppUdpCls = ClsNam.Text
        End If

        Dim Points As New List(Of SurveyPoint)
        Using Shape As New ShapeFile
            Shape.Open(ShpFil.Text)
            If Shape.FileType = ShapeSupport.ShapeType.Point Or
                Shape.FileType = ShapeSupport.ShapeType.PointZ Then
                EchoString(ActEdt, "DS> Collecting Shape Points ... ", False)
                ' Every record starts at the shape geometry's location; a selector left on its
                ' placeholder keeps that value, and any other selection is used as a key into the
                ' record's data.
                For Loc As Integer = 0 To Shape.Count - 1
                    Dim Pnt As New SurveyPoint
                    Pnt.Location = Shape.ReadPoint(Loc)
                    Dim Dat As Dictionary(Of String, String) = Shape.ReadData(Loc)
                    If PntFld.Text <> "<Auto>" Then
                        Pnt.Point = Dat(PntFld.Text)
                    End If
                    If NorFld.Text <> "<ShapeNorth>" Then
                        Pnt.Northing = CDbl(Dat(NorFld.Text))
                    End If
                    If EasFld.Text <> "<ShapeEast>" Then
                        Pnt.Easting = CDbl(Dat(EasFld.Text))
                    End If
                    If ElvFld.Text <> "<ShapeElev>" Then
                        Pnt.Elevation = CDbl(Dat(ElvFld.Text))
                    End If
                    If GenStrings.IsValid(DesFld.Text) Then
                        Pnt.RawDescription = Dat(DesFld.Text)
                    End If
                    Dim Ext As New Dictionary(Of String, String)
                    ' Column 0 of the grid is the include checkbox and column 1 is the field name,
                    ' which is both the stored key and the data key.
                    For Rdx As Integer = 0 To ExtGrd.RowCount - 1
                        If ExtGrd(0, Rdx).Value = True Then
                            Ext.Add(CStr(ExtGrd(1, Rdx).Value),
                                    Dat(CStr(ExtGrd(1, Rdx).Value)))
                        End If
                    Next
                    If Ext.Count > 0 Then Pnt.Extended = Ext
                    Points.Add(Pnt)
                Next Loc
                EchoString(ActEdt, "DS> Collecting Shape Points ... Done.", True)
            Else
                ' When the file holds no point geometry, Points stays empty, so the check below
                ' sets this same message again.
                prompt = "Shape File Does Not Contain Points !!!"
            End If
        End Using

        If Points.Count > 0 Then
            EchoString(ActEdt, "DS> Posting Collected Points ... ", False)
            ' All collected points are added as one batch in one committed transaction, so none
            ' are posted until every record has been read.
            Using BDT As Transaction = ActDbs.TransactionManager.StartTransaction
                Global.MapWorks.Points.Add(Points, False, GrpLst.Text)
                BDT.Commit()
            End Using
            EchoString(ActEdt, "DS> Posting Collected Points ... Done.", True)
        Else
            Prompt = "Shape File Does Not Contain Points !!!"
        End If

        ' The form stays open when there is a message, so the user can pick another file.
        If GenStrings.IsValid(Prompt) Then
            MsgBox(Prompt, MsgBoxStyle.Exclamation, Me.Text)
        Else
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Cancel.Click

        Me.Close()

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) _
    Handles Me.FormClosing

        ' Restores the default class on every close, whether by Accept, Cancel or the window
        ' itself.
        AppUdpCls = "Unclassified"

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Me.Load

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        If Not System.Diagnostics.Debugger.IsAttached Then
            ' A debugger session keeps the plain title.
            Me.Text = "TaltaZa " & Me.Text
        End If

        ' The transaction is only needed for reading group names, so it is disposed without a
        ' commit.
        Using BDT As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim Grps As List(Of String) = Points.GroupNames
            If Grps.Count > 0 Then GrpLst.Items.AddRange(Grps.ToArray)

        End Using

        ClsNam.Text = AppUdpCls
        ClsLab.Enabled = False
        ClsNam.Enabled = False

        FieldReset()

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub ShpSel_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles ShpSel.Click

        Using OpnDlg As New OpenFileDialog

            OpnDlg.Filter = "ESRI Files (*.shp)|*.shp"
            OpnDlg.Title = "Select Shape File"

            If OpnDlg.ShowDialog = DialogResult.OK Then

                Dim Nme As String = IO.Path.GetFileNameWithoutExtension(OpnDlg.FileName)
                ClsNam.Text = Nme

                ShpFil.Text = OpnDlg.FileName
                DbfFil = IO.Path.ChangeExtension(ShpFil.Text, ".dbf")

                If IO.File.Exists(DbfFil) Then
                    ' Clears fields from any earlier pick, so a second selection does not
                    ' duplicate combo entries or grid rows.
                    FieldReset()
                    Dim Flds As List(Of GenDataTable.DataField) = GenDataTable.DbfFields(DbfFil)
                    For Each Fnd As GenDataTable.DataField In Flds
                        PntFld.Items.Add(Fnd.FldNam)
                        NorFld.Items.Add(Fnd.FldNam)
                        EasFld.Items.Add(Fnd.FldNam)
                        ElvFld.Items.Add(Fnd.FldNam)
                        DesFld.Items.Add(Fnd.FldNam)
                        ' Rows are added with the checkbox set, so every table field is stored as
                        ' extended data unless it is unticked.
                        ExtGrd.Rows.Add(True, Fnd.FldNam, Fnd.FldTyp, Fnd.FldLen, Fnd.FldDec)
                    Next
                    ExtGrd.CurrentCell = Nothing
                    GrpLst.Text = Nme.ToUpper
                    Accept.Enabled = True
                Else
                    MsgBox("Corresponding Data File Missing !!!",
                                MsgBoxStyle.Exclamation, Me.Text)
                    Accept.Enabled = False
                End If

            End If

        End Using

    End Sub

    Private Sub FieldReset()

        PntFld.Items.Clear()
        NorFld.Items.Clear()
        EasFld.Items.Clear()
        ElvFld.Items.Clear()
        DesFld.Items.Clear()

        ' These placeholder strings must match the ones tested in Accept_Click, or a placeholder
        ' would be used as a field key. DesFld has no placeholder, so it stays empty and the
        ' description is skipped unless a field is chosen.
        PntFld.Items.Add("<Auto>")
        NorFld.Items.Add("<ShapeNorth>")
        EasFld.Items.Add("<ShapeEast>")
        ElvFld.Items.Add("<ShapeElev>")

        PntFld.Text = "<Auto>"
        NorFld.Text = "<ShapeNorth>"
        EasFld.Text = "<ShapeEast>"
        ElvFld.Text = "<ShapeElev>"

        ExtGrd.Rows.Clear()

    End Sub

End Class
End Namespace
