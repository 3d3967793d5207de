' Builds a TIN surface from the points or polylines of an ESRI shape file, using one attribute
' field as the elevation. At load the drawing's projection code goes into DwgCod. Choosing a file
' fills the point count, the extents and the field list (mirrored in FldDic), and looks up the
' file's projection into FilCod. Accept_Click and ExtSho_Click both reproject from FilCod to
' DwgCod only when both codes are valid and differ ignoring case. Accept is enabled by
' ShpSel_Click once a point or polyline file with at least one field has been loaded.
#Region "Imports"

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

#End Region ' Imports

Public Class SurShapeRead

#Region "Variables"

    ''' <summary>
    ''' FldDic maps each field name shown in FldLst to its definition. It is rebuilt on every file
    ''' selection.
    ''' </summary>
    Private DwgCod As String = "" : Private FilCod As String = "" : Private FldDic As New Dictionary(Of String, GenDataTable.DataField)
    ''' <summary>
    ''' ObjKey is the help topic key passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "SurShpRed"

#End Region ' Variables

#Region "Methods"

    ''' <summary>
    ''' Collects 3D points from the shape file, purges duplicates, reprojects them if needed, then
    ''' builds, saves and draws the surface under one transaction.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Gets the Points
        If GenStrings.IsValid(SurNam.Text) Then
            Dim pnts As New List(Of Point3d)
            Using shp As New ShapeFile
                shp.EchoCmds = False : shp.Open(ShpFil.Text)
                ' DoEvents lets the editor show the progress message before the long read starts.
                Dim sta As Date = Now() : SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting Shape Points ... ", False) : GenSystem.DoEvents()
                Dim cnt As Integer = shp.Count
                ' A point record is kept only if it has the selected field. Its Z is replaced by
                ' that field's value, so records without the field are silently skipped.
                If shp.FileType = ShapeSupport.ShapeType.Point Then
                    For idx As Integer = 0 To cnt - 1
                        Dim pnt As Point3d = shp.ReadPoint(idx)
                        Dim dat As Dictionary(Of String, String) = shp.ReadData(idx)
                        If dat.ContainsKey(FldLst.Text) Then
                            Dim elv As Double = GenStrings.ToDouble(dat(FldLst.Text))
                            pnt = New Point3d(pnt.X, pnt.Y, elv)
                            pnts.Add(pnt)
                        End If
                    Next
                ElseIf shp.FileType = ShapeSupport.ShapeType.Polyline Then
                    ' Every vertex of every part of a polyline record gets that record's single
                    ' elevation. A record with value 125 and parts of 4 and 3 vertices adds 7
                    ' points, all at Z 125.
                    For idx As Integer = 0 To cnt - 1
                        Dim loops As List(Of List(Of Point3d)) = shp.ReadPoints(idx)
                        Dim dat As Dictionary(Of String, String) = shp.ReadData(idx)
                        If dat.ContainsKey(FldLst.Text) Then
                            Dim elv As Double = GenStrings.ToDouble(dat(FldLst.Text))
                            For Each lop As List(Of Point3d) In loops
                                For Each pnt As Point3d In lop
                                    ' Point3d is a structure, so this only rebinds the loop copy.
                                    ' The source list is not changed, and the new point is what
                                    ' gets added.
                                    pnt = New Point3d(pnt.X, pnt.Y, elv)
                                    pnts.Add(pnt)
                                Next
                            Next
                        End If
                    Next
                End If
                ' Reports the count and elapsed time. For example, 1500 points read in 2.3456
                ' seconds print as "(1,500) Points ... 2.346 Seconds".
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting Shape Points (" & pnts.Count.ToString("N0") & ") Points ... " & Now.Subtract(sta).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
            End Using
            ' Purge
            If pnts.Count > 0 Then
                ' Duplicates are removed before reprojection, so the comparison is done in file
                ' coordinates.
                SupExtPoint3d.PurgeDups(pnts, False)
                ' Transform
                If GenStrings.IsValid(FilCod) AndAlso GenStrings.IsValid(DwgCod) AndAlso Not FilCod.ToUpper.Equals(DwgCod.ToUpper) Then
                    pnts = Project.TransformPoints(FilCod, DwgCod, pnts)
                End If
                Dim sta As Date = Now() : SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating TinSurface (" & pnts.Count.ToString("N0") & ") Points ... ", False) : GenSystem.DoEvents()
                ' SetPoints, Build, SaveTin and DoDrawables all run inside this transaction and
                ' are committed together.
                Using trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim sur As New TinSurface With {.Name = SurNam.Text, .Description = SurDes.Text}
                    sur.SetPoints(pnts)
                    sur.Build(True)
                    sur.SaveTin(SurNam.Text)
                    sur.DoDrawables()
                    trn.Commit()
                End Using
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating TinSurface (" & pnts.Count.ToString("N0") & ") Points ... " & Now.Subtract(sta).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
            End If
            ' Closes whether or not a surface was made.
            Me.Close()
        Else : MsgBox("Surface Name Cannot Be Blank", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns the extents text boxes into a box, reprojects it like Accept_Click does, zooms to it
    ''' and outlines it with temporary vectors.
    ''' </summary>
    Private Sub ExtSho_Click(sender As Object, e As EventArgs) Handles ExtSho.Click
        ' Gets the Extents
        Dim min As New Point3d(MinEas.Text, MinNor.Text, 0.0#)
        Dim max As New Point3d(MaxEas.Text, MaxNor.Text, 0.0#)
        Dim ext As New Extents3d(min, max)
        If GenStrings.IsValid(FilCod) AndAlso GenStrings.IsValid(DwgCod) AndAlso Not FilCod.ToUpper.Equals(DwgCod.ToUpper) Then
            ext = Project.TransformExtents(FilCod, DwgCod, ext)
            ' min and max are reset from the transformed box so the rectangle is drawn in drawing
            ' coordinates.
            min = ext.MinPoint : max = ext.MaxPoint
        End If
        ' Zoom To And Draws An Extents Rectangle
        SupExtEditor.ZoomWindow(SupExtEditor.ActEdt(), ext.MinPoint, ext.MaxPoint, 0.05F)
        ' The four segments trace the box from the lower-left corner: left edge, top, right edge,
        ' bottom.
        SupExtEditor.GrDraw(New Point3d(min.X, min.Y, 0.0#), New Point3d(min.X, max.Y, 0.0#), 1, True)
        SupExtEditor.GrDraw(New Point3d(min.X, max.Y, 0.0#), New Point3d(max.X, max.Y, 0.0#), 1, True)
        SupExtEditor.GrDraw(New Point3d(max.X, max.Y, 0.0#), New Point3d(max.X, min.Y, 0.0#), 1, True)
        SupExtEditor.GrDraw(New Point3d(max.X, min.Y, 0.0#), New Point3d(min.X, min.Y, 0.0#), 1, True)
        SupExtEditor.ActEdt.UpdateScreen()
    End Sub

    ''' <summary>
    ''' Shows the type, length and decimals of the chosen field, mapping the one-letter dBASE type
    ''' codes to names. An unlisted code leaves the previous type text in place.
    ''' </summary>
    Private Sub FldLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FldLst.SelectedIndexChanged
        If Not FldDic.ContainsKey(FldLst.Text) Then Exit Sub
        With FldDic(FldLst.Text)
            Select Case .FldTyp
                Case "C" : FldTyp.Text = "Character"
                Case "D" : FldTyp.Text = "Date"
                Case "F" : FldTyp.Text = "Floating"
                Case "L" : FldTyp.Text = "Logical"
                Case "M" : FldTyp.Text = "Memo"
                Case "N" : FldTyp.Text = "Numeric"
            End Select
            FldLen.Text = .FldLen : FldDec.Text = .FldDec
        End With
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Reads the drawing's projection code inside a transaction and appends its description to the
    ''' title.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Sets Dark Theme
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' Sets the Window Title and Box
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        Using trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Gets the DwgCode
            DwgCod = Project.DwgCodeGet()
            If GenStrings.IsValid(DwgCod) Then
                Dim dat As Project.PrjDatRec = Project.SystemDetails(DwgCod)
                Me.Text = Me.Text & " - " & Project.DisplayDescription(dat)
            End If
            trn.Commit()
        End Using
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub

    ''' <summary>
    ''' Loads the chosen file's summary and fields, sets FilCod, and proposes a surface name.
    ''' </summary>
    Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click
        Using fd As New OpenFileDialog With {.Filter = "ESRI Files (*.shp)|*.shp", .Title = "Select Shape File"}
            Dim dr As DialogResult = fd.ShowDialog()
            If dr = System.Windows.Forms.DialogResult.OK Then
                ShpFil.Text = fd.FileName
                Using shp As New ShapeFile
                    shp.Open(ShpFil.Text)
                    ' For any other shape type, the count, extents and field list keep the values
                    ' of the previous file, but the path, FilCod and name are still updated.
                    If shp.FileType = ShapeSupport.ShapeType.Point OrElse shp.FileType = ShapeSupport.ShapeType.Polyline Then
                        DatLyo.SuspendLayout()
                        PntCnt.Text = shp.Count
                        MinNor.Text = shp.Extents.MinPoint.Y.ToString("0.00")
                        MinEas.Text = shp.Extents.MinPoint.X.ToString("0.00")
                        MaxNor.Text = shp.Extents.MaxPoint.Y.ToString("0.00")
                        MaxEas.Text = shp.Extents.MaxPoint.X.ToString("0.00")
                        DatLyo.ResumeLayout()
                        ' Both collections are cleared together so FldDic stays in step with
                        ' FldLst.
                        FldLst.Items.Clear() : FldDic.Clear()
                        For Each fld As GenDataTable.DataField In shp.FieldList
                            ' Dictionary.Add throws if the file lists the same field name twice.
                            FldDic.Add(fld.FldNam, fld)
                            FldLst.Items.Add(fld.FldNam)
                        Next
                        If FldLst.Items.Count > 0 Then FldLst.SelectedIndex = 0 : Accept.Enabled = True
                    End If
                End Using
                ' Sets the File Projection
                If GenStrings.IsValid(DwgCod) Then FilCod = Project.FindProjection(ShpFil.Text)
                ' Sets the WorkName
                SurNam.Text = IO.Path.GetFileNameWithoutExtension(ShpFil.Text)
            End If
        End Using
    End Sub

#End Region ' Methods

End Class
