' A form that reads two point files, matches their points by name and lists the results in a grid
' for comparison. For each primary point it shows its own coordinates, the first secondary point
' with the same name, the easting, northing and elevation differences where the rounded values
' differ, and the azimuth and distance between them. Secondary points with no primary match are
' added as rows of their own after that. The two decimal settings are restored on load and saved
' on close, and the toolbar handlers pass the finished grid to copy and export helpers.
Imports MapWorks
Imports DotNetSupp

Namespace Global.MapWorks
Public Class PntFileCompare


    ''' <summary>
    ''' Used as the registry section for the saved settings and as the help topic key, so changing
    ''' it loses the stored values.
    ''' </summary>
    Private ObjKey As String = "PntFilCmp"

    ''' <summary>
    ''' Writes back whatever text is in the two boxes when the form closes, so the next load
    ''' restores them even if they are not numbers.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CmpDec", CmpDec.Text)
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "RepDec", RepDec.Text)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Close()

    End Sub

    ''' <summary>
    ''' Defaults are "2" decimals for comparing and "3" for display when nothing has been stored
    ''' yet.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        If Not Debugger.IsAttached Then Me.Text = "TaltaZa " & Me.Text

        CmpDec.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "CmpDec", "2")
        RepDec.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "RepDec", "3")

        ' Under a debugger both file boxes are filled in ahead of time so Process can be run
        ' straight away.
        If Debugger.IsAttached Then
            PriFil.Text = "E:\MapData\PointFiles\PntFilCmp-Pri.auf"
            SecFil.Text = "E:\MapData\PointFiles\PntFilCmp-Sec.auf"
        End If

        ' KeyPreview lets the form's KeyDown handler see Escape even while a child control has
        ' focus.
        Me.KeyPreview = True

    End Sub

    Private Sub PriSel_Click(sender As Object, e As EventArgs) Handles PriSel.Click

        Dim OpnDlg As New OpenFileDialog
        With OpnDlg

            .Filter = GenSystem.ExtFilters(PointSupport.PntImportFilters)
            .Title = "Select Primary File"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                PriFil.Text = .FileName
            End If

        End With

    End Sub

    ''' <summary>
    ''' Does the comparison in two passes: primary against secondary, then secondary points missing
    ''' from the primary. Each pass scans the other whole list for each point, so the work grows
    ''' with the product of the two counts.
    ''' </summary>
    Private Sub Process_Click(sender As Object, e As EventArgs) Handles Process.Click

        ' RepDec "3" gives "F3", so every number in the grid is shown with three decimals.
        Dim FmtStr As String = "F" & RepDec.Text
        ' CmpRnd is passed to Math.Round, which accepts only 0 to 15 digits.
        Dim CmpRnd As Integer = GenStrings.ToInteger(CmpDec.Text)

        Dim PriPnt As SurveyPoint
        Dim TstPnt As SurveyPoint
        Dim PriNor As String
        Dim PriEas As String
        Dim PriEle As String
        Dim TstNor As String
        Dim TstEas As String
        Dim TstEle As String
        Dim ChgHor As String
        Dim ChgVer As String
        Dim ChgEle As String
        Dim DirVal As String
        Dim DirDis As String
        Dim PntNam As String

        Dim PriLst As List(Of SurveyPoint) = PointSupport.PntFileRead(PriFil.Text, "")
        Dim TstLst As List(Of SurveyPoint) = PointSupport.PntFileRead(SecFil.Text, "")
        ' An empty list is treated the same as a read failure: a message is shown and the grid is
        ' left unchanged.
        If PriLst.Count > 0 Then
            If TstLst.Count > 0 Then

                Me.Cursor = Cursors.WaitCursor
                GenSystem.DoEvents()

                ResGrd.SuspendLayout()
                ResGrd.Rows.Clear()
                For Jnx As Integer = 0 To PriLst.Count - 1
                    PriPnt = PriLst.Item(Jnx)
                    PntNam = PriPnt.Point
                    PriNor = PriPnt.Northing.ToString(FmtStr)
                    PriEas = PriPnt.Easting.ToString(FmtStr)
                    PriEle = PriPnt.Elevation.ToString(FmtStr)
                    TstNor = ""
                    TstEas = ""
                    TstEle = ""
                    ChgHor = ""
                    ChgVer = ""
                    ChgEle = ""
                    DirVal = ""
                    DirDis = ""
                    ' Only the first secondary point with the same name is used. Duplicate names
                    ' in the primary list each get a row.
                    For Knx As Integer = 0 To TstLst.Count - 1
                        TstPnt = TstLst.Item(Knx)
                        If TstPnt.Point = PriPnt.Point Then      'POINT MATCH FOUND
                            TstNor = TstPnt.Northing.ToString(FmtStr)
                            TstEas = TstPnt.Easting.ToString(FmtStr)
                            TstEle = TstPnt.Elevation.ToString(FmtStr)
                            ' A difference is reported only when the rounded values differ. With
                            ' CmpRnd 2, eastings 100.004 and 100.001 both round to 100.00, so the
                            ' cell stays blank. With 100.006 and 100.001, the rounded values are
                            ' 100.01 and 100.00, so the cell shows the full difference, "0.005" at
                            ' F3.
                            If Math.Round(TstPnt.Easting, CmpRnd) <> Math.Round(PriPnt.Easting, CmpRnd) Then    'EASTING CHANGE FOUND
                                ' ChgHor holds the easting difference and ChgVer holds the
                                ' northing difference, each as secondary minus primary.
                                ChgHor = GenDouble.Subtract(TstPnt.Easting, PriPnt.Easting).ToString(FmtStr)
                            End If
                            If Math.Round(TstPnt.Northing, CmpRnd) <> Math.Round(PriPnt.Northing, CmpRnd) Then  'NORTHING CHANGE FOUND
                                ChgVer = GenDouble.Subtract(TstPnt.Northing, PriPnt.Northing).ToString(FmtStr)
                            End If
                            If Math.Round(TstPnt.Elevation, CmpRnd) <> Math.Round(PriPnt.Elevation, CmpRnd) Then  'ELEVATION CHANGE FOUND
                                ChgEle = GenDouble.Subtract(TstPnt.Elevation, PriPnt.Elevation).ToString(FmtStr)
                            End If
                            Dim Dis As Double = ExtMath.Distance(PriPnt.Location, TstPnt.Location, True)
                            ' When the distance is zero or NaN, the loop ends before the azimuth
                            ' is worked out, so the direction and distance cells stay blank.
                            If Double.IsNaN(Dis) OrElse Dis = 0 Then
                                Exit For
                            End If
                            DirVal = GenFormat.FmtDmsAng(ExtMath.Azimuth(PriPnt.Location, TstPnt.Location), 0)
                            DirDis = Dis.ToString(FmtStr)
                            Exit For
                        End If
                    Next
                    ' The row's twelve values are in column order. Secondary cells are blank when
                    ' no point with that name was found.
                    ResGrd.Rows.Add({PntNam, PriNor, PriEas, PriEle, TstNor, TstEas, TstEle, ChgHor, ChgVer, ChgEle, DirVal, DirDis})
                Next

                'LOOP THRU SECONDARY FILE --- LIST THOSE IN SECONDARY NOT IN PRIMARY
                For Knx As Integer = 0 To TstLst.Count - 1
                    Dim PntMch As Boolean = False
                    TstPnt = TstLst.Item(Knx)
                    For Jnx As Integer = 0 To PriLst.Count - 1
                        PriPnt = PriLst.Item(Jnx)
                        If TstPnt.Point = PriPnt.Point Then  'POINT MATCH FOUND
                            PntMch = True
                            Exit For
                        End If
                    Next
                    ' A secondary point with no primary match fills only the name and secondary
                    ' coordinate columns.
                    If PntMch = False Then                                   'SECONDARY POINT NOT IN PRIMARY FILE
                        PntNam = TstPnt.Point
                        TstNor = TstPnt.Northing.ToString(FmtStr)
                        TstEas = TstPnt.Easting.ToString(FmtStr)
                        TstEle = TstPnt.Elevation.ToString(FmtStr)
                        ResGrd.Rows.Add({PntNam, "", "", "", TstNor, TstEas, TstEle, "", "", "", "", ""})
                    End If
                Next

                ResGrd.ResumeLayout()
                ' Clearing CurrentCell removes the default selection highlight from the first
                ' cell.
                ResGrd.CurrentCell = Nothing
                For Inx As Integer = 0 To ResGrd.ColumnCount - 1
                    ResGrd.Columns(Inx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next

                ' The Tag records both file paths on the grid alongside its rows.
                ResGrd.Tag = "Primary: " & PriFil.Text & vbCrLf & "Secondary:" & SecFil.Text
                Me.Cursor = Cursors.Default
                GenSystem.DoEvents()

            Else
                MsgBox("Error Reading Secondary File", MsgBoxStyle.Exclamation, "TaltaZa")
            End If
        Else
            MsgBox("Error Reading Primary File", MsgBoxStyle.Exclamation, "TaltaZa")
        End If

    End Sub

    Private Sub SecSel_Click(sender As Object, e As EventArgs) Handles SecSel.Click

        Dim OpnDlg As New OpenFileDialog
        With OpnDlg

            .Filter = GenSystem.ExtFilters(PointSupport.PntImportFilters)
            .Title = "Select Secondary File"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                SecFil.Text = .FileName
            End If

        End With

    End Sub

    ''' <summary>
    ''' Opens help for the active editor, keyed by ObjKey.
    ''' </summary>
    Private Sub HelpShow_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

    End Sub

    ''' <summary>
    ''' Each toolbar handler passes ResGrd as it is now to a shared grid helper, so running Process
    ''' first decides what gets copied or exported.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click

        GenDataGrid.Copy(ResGrd)

    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click

        GenDataGrid.SendToExcel(ResGrd, False)

    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrBro.Click

        GenDataGrid.SendToBrowser(ResGrd, "")

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        GenDataGrid.SendToFile(ResGrd)

    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click

        SupExtDataGrid.SendToTable(ResGrd)

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

        GenDataGrid.SendToWord(ResGrd, False)

    End Sub

End Class
End Namespace
