' Imports closed polygon records from an ESRI shapefile into model space as polylines, each with a
' centred MText label, and registers them as parcels. ShpSel_Click checks that the chosen file is
' a polygon shapefile and has a matching .dbf. It then fills the name, description and site lists
' and the field grid from that .dbf, and enables OK. WinPik_Click optionally fills the four limit
' boxes from a window dragged in the drawing. Accept_Click reads every record inside one
' transaction, keeping only those whose bounds overlap the limits when all four are given. Closing
' the form stores the site list text in the registry.
Imports Acad = Autodesk.AutoCAD.ApplicationServices.Core.Application

Imports System.IO

Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp

Public Class ParShapeRead

#Region "Private Variables"

    Private DbfFil As String = ""
    Private SitDic As New Dictionary(Of String, ObjectId)

    ''' <summary>
    ''' Used both as the registry key that holds the site name and as the help topic passed to
    ''' ShowHelp.
    ''' </summary>
    Private ObjKey As String = "ParShpRed"

#End Region

#Region "Form Events"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' Both a shapefile path and a name field are required; ShpSel_Click sets the name field to
        ' "<Auto>", so it is never empty after a successful selection.
        If GenStrings.IsValid(ShpFil.Text) Then
            If GenStrings.IsValid(NamLst.Text) Then

                Dim Ext As New Extents3d
                Dim Chk As Boolean = False

                ' The limit filter applies only when all four boxes are filled; if any is empty,
                ' Chk stays False and every record passes.
                If GenStrings.IsValid(NorMin.Text) AndAlso
                   GenStrings.IsValid(EasMin.Text) AndAlso
                   GenStrings.IsValid(NorMax.Text) AndAlso
                   GenStrings.IsValid(EasMax.Text) Then
                    ' East maps to X and North to Y. A box not holding a number stops OK with a
                    ' message.
                    Dim EMn, NMn, EMx, NMx As Double
                    If Not (Double.TryParse(EasMin.Text, EMn) AndAlso Double.TryParse(NorMin.Text, NMn) AndAlso
                            Double.TryParse(EasMax.Text, EMx) AndAlso Double.TryParse(NorMax.Text, NMx)) Then
                        MsgBox("Invalid Limit Value", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                    Dim Nrm As New Point3d(EMn, NMn, 0)
                    Dim Nrx As New Point3d(EMx, NMx, 0)
                    Ext = New Extents3d(Nrm, Nrx)
                    Chk = True
                End If

                Using ShpFil As New ShapeFile
                    ShpFil.Open(Me.ShpFil.Text)
                    ' The type is checked again on the opened file because the path box can differ
                    ' from the file validated in ShpSel_Click; a non-polygon file draws nothing.
                    If ShpFil.FileType = ShapeSupport.ShapeType.Polygon Then

                        Dim NumEnt As Integer = ShpFil.Count

                        Dim StrTim As Date = Now

                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing Parcel Data ... ", False)
                        DotNetSupp.GenSystem.DoEvents()

                        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                            Dim BtrBsp As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                            ' Holds the upper-cased parcel names already in use. Each new name is
                            ' appended, so a clash inside the same shapefile is caught as well as
                            ' a clash with existing parcels.
                            Dim ParLst As List(Of String) = Parcels.List

                            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating:", 100)

                            Dim Lst As Integer = 0
                            Dim Cnt As Integer = 0

                            ' Prefix for generated names: the current time to the second, followed
                            ' by a five-digit counter, giving "-00001", "-00002" and so on for the
                            ' unnamed records of one run.
                            Dim Dtm As String = Now.ToString("yyyyMMddHHmmss")

                            For Ent As Integer = 0 To NumEnt - 1

                                Dim ParDat As List(Of List(Of Point3d)) = ShpFil.ReadPoints(Ent)
                                Dim AddDat As Dictionary(Of String, String) = ShpFil.ReadData(Ent)
                                ' Only records with exactly one point list are drawn; multi-part
                                ' records are skipped silently but still advance the progress
                                ' count.
                                If ParDat.Count = 1 Then

                                    Dim Pts As List(Of Point3d) = ParDat.Item(0)

                                    Dim Okr As Boolean = True

                                    If Chk Then
                                        ' Compares the limit box with the bounding box of this
                                        ' record's points, so a parcel that only partly enters the
                                        ' window is still imported.
                                        Okr = SupExtExtents3d.Overlaps(Ext, SupExtPoint3d.Extents(Pts), True)
                                    End If

                                    If Okr Then

                                        Dim Ent0 As Entity = SupExtPoint3d.ToPolyline(Pts)
                                        Ent0.SetDatabaseDefaults()
                                        ' Colour index 256 is ByLayer.
                                        Ent0.ColorIndex = 256
                                        BtrBsp.AppendEntity(Ent0)
                                        Trn.AddNewlyCreatedDBObject(Ent0, True)

                                        ' With "<Auto>" selected, no .dbf field matches unless one
                                        ' has that name, so the empty default leads to a generated
                                        ' name.
                                        Dim NamKey As String = SupGenDictionary.TryGetValue(AddDat, NamLst.Text, "")

                                        If GenStrings.IsInvalid(NamKey) Then
                                            Cnt += 1
                                            NamKey = $"{Dtm}-{Cnt.ToString("00000")}"
                                        End If

                                        ' IIf evaluates both branches, so DateTimeKey runs for
                                        ' every record; its result is used only when the
                                        ' upper-cased name is already in ParLst.
                                        NamKey = IIf(ParLst.Contains(NamKey.ToUpper), GenDateTime.DateTimeKey(Nothing), NamKey)

                                        Dim DesKey As String = SupGenDictionary.TryGetValue(AddDat, DesLst.Text, "")

                                        ' The polyline and, further down, its label are both
                                        ' attached to the same parcel name.
                                        Parcels.AddByName(NamKey, DesKey)
                                        Parcels.ObjectAdd(NamKey, Ent0.ObjectId)

                                        Dim Eti As New MText
                                        Eti.SetDatabaseDefaults()
                                        Eti.Attachment = AttachmentPoint.MiddleCenter
                                        ' The label sits at the centroid of the polyline's own
                                        ' points, centred by the MiddleCenter attachment.
                                        Eti.Location = SupExtPoint3d.Centroid(SupExtEntity.Points(Ent0, New PointParms()), GenShared.CentroidMethod.Minimum)
                                        Eti.Contents = NamKey & vbNewLine & DesKey
                                        BtrBsp.AppendEntity(Eti)
                                        Trn.AddNewlyCreatedDBObject(Eti, True)

                                        Parcels.ObjectAdd(NamKey, Eti.ObjectId)

                                        Dim ExtDat As New Dictionary(Of String, String)

                                        ' Column 0 of the grid is the check box and column 1 the
                                        ' field name. Each checked field's value is copied from
                                        ' this record's data under that name.
                                        For Fld As Integer = 0 To FldGrd.RowCount - 1
                                            If FldGrd.Item(0, Fld).Value = True Then
                                                Dim Tag As String = FldGrd.Item(1, Fld).Value
                                                ExtDat.Add(Tag, AddDat.Item(Tag))
                                            End If
                                        Next
                                        If ExtDat.Count > 0 Then Parcels.SetExtended(NamKey, ExtDat, Nothing)

                                        ParLst.Add(NamKey.ToUpper)

                                    End If

                                End If

                                ' The / operator divides as Double, and assigning the result to an
                                ' Integer rounds to even. With 400 records, records 0 to 2 give 0
                                ' (0.5 rounds down) and record 3 gives 1, so the bar is bumped at
                                ' most about 100 times, matching ProgressInit. With zero records
                                ' the loop does not run, so there is no division by zero.
                                Dim Prg As Integer = ((Ent / NumEnt) * 100)
                                If Prg <> Lst Then
                                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                                    Lst = Prg
                                    DotNetSupp.GenSystem.DoEvents()
                                End If

                            Next

                            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

                            ' Nothing is committed until the loop finishes; an exception inside
                            ' the loop leaves the transaction uncommitted when the Using block
                            ' disposes it.
                            Trn.Commit()

                        End Using

                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing Parcel Data ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                        DotNetSupp.GenSystem.DoEvents()

                        ' Closing raises FormClosing, which saves the site list text.
                        Me.Close()

                    Else
                        MsgBox("Shape Type Mismatch", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                End Using

            Else
                MsgBox("No Parcel Name Field Specified", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("No Shapefile Specified", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    Private Sub FldAll_Click(sender As Object, e As EventArgs) Handles FldAll.Click

        For Fld As Integer = 0 To FldGrd.RowCount - 1
            FldGrd.Item(0, Fld).Value = True
        Next

    End Sub

    ''' <summary>
    ''' Inverts each row's check box; FldAll and FldNon set every row to checked or unchecked.
    ''' </summary>
    Private Sub FldInv_Click(sender As Object, e As EventArgs) Handles FldInv.Click

        For Fld As Integer = 0 To FldGrd.RowCount - 1
            FldGrd.Item(0, Fld).Value = Not FldGrd.Item(0, Fld).Value
        Next

    End Sub

    Private Sub FldNon_Click(sender As Object, e As EventArgs) Handles FldNon.Click

        For Fld As Integer = 0 To FldGrd.RowCount - 1
            FldGrd.Item(0, Fld).Value = False
        Next

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' SitLst is disabled, so its text is whatever ShpSel_Click last set: the shapefile's base
        ' name.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SitNam", SitLst.Text)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(CType(Me, Control), AppSupport.AppUseBlu)
        End If

        ' The "MapWorks" title prefix is added only when no debugger is attached.
        If System.Diagnostics.Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Text
        End If

        SitLst.Enabled = False

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click

        Using Fil As New OpenFileDialog
            Fil.Filter = "ESRI Files (*.shp)|*.shp"
            Fil.Title = "Select Shape File"
            If Fil.ShowDialog = DialogResult.OK Then
                ShpFil.Text = Fil.FileName

                Dim ShpTyp As Integer = 0
                ' A shapefile header starts with file code 9994 stored big-endian. The shape type
                ' is a little-endian Int32 at byte 32, which BinaryReader reads natively. Any
                ' other file code leaves ShpTyp at 0, which gives the not-polygon message.
                Using Shp As New BinaryReader(File.Open(ShpFil.Text, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                    If GenBinary.ReadInt32(Shp, True) = 9994 Then
                        Shp.BaseStream.Seek(32, SeekOrigin.Begin)
                        ShpTyp = Shp.ReadInt32
                    End If
                    Shp.Close()
                End Using

                ' Shape type 5 is Polygon in the shapefile format.
                If ShpTyp = 5 Then

                    ' The attribute table must sit beside the .shp with the same base name.
                    Dim DbfFil As String = Path.ChangeExtension(ShpFil.Text, ".dbf")

                    If File.Exists(DbfFil) Then

                        Dim Fld As List(Of GenDataTable.DataField) = GenDataTable.DbfFields(DbfFil)

                        SitLst.Items.Clear()
                        NamLst.Items.Clear()
                        DesLst.Items.Clear()
                        FldGrd.Rows.Clear()

                        For Each Fld0 As GenDataTable.DataField In Fld
                            SitLst.Items.Add(Fld0.FldNam)
                            NamLst.Items.Add(Fld0.FldNam)
                            DesLst.Items.Add(Fld0.FldNam)
                            ' Rows start checked, so by default every field is stored as extended
                            ' data.
                            FldGrd.Rows.Add(New Object() {True, Fld0.FldNam, Fld0.FldTyp, Fld0.FldLen, Fld0.FldDec})
                        Next

                        FldGrd.Columns.Item(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                        SitLst.Text = Path.GetFileNameWithoutExtension(Fil.FileName)
                        NamLst.Text = "<Auto>"

                        FldGrd.AutoResizeColumns()

                        ' OK becomes usable only after a polygon file with its .dbf has been
                        ' loaded.
                        Accept.Enabled = True

                    Else
                        MsgBox("Corresponding Data File Missing !!!", MsgBoxStyle.Exclamation, Me.Text)
                    End If

                Else
                    MsgBox("Selected File Not Polygon Type !!!", MsgBoxStyle.Exclamation, Me.Text)
                End If

            End If
        End Using

    End Sub

    Private Sub WinPik_Click(sender As Object, e As EventArgs) Handles WinPik.Click

        ' The form is hidden so the user can pick in the drawing; it is shown again whether or not
        ' the prompts succeed.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

        Dim Ext As New Extents3d

        Dim PtnOpt As New PromptPointOptions(vbNewLine & "DS> First Corner:")
        Dim PtnRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PtnOpt)

        If PtnRes.Status = PromptStatus.OK Then
            Dim CrnOpt As New PromptCornerOptions(vbNewLine & "DS> Other Corner:", PtnRes.Value)
            Dim CrnRes As PromptPointResult = SupExtEditor.ActEdt.GetCorner(CrnOpt)
            If CrnRes.Status = PromptStatus.OK Then
                ' AddPoint orders the corners, so min and max are right whichever way the window
                ' was dragged. Y is written as northing and X as easting, to three decimals. A
                ' cancelled prompt leaves the boxes unchanged.
                Ext.AddPoint(PtnRes.Value)
                Ext.AddPoint(CrnRes.Value)
                NorMin.Text = Format(Ext.MinPoint.Y, "0.000")
                EasMin.Text = Format(Ext.MinPoint.X, "0.000")
                NorMax.Text = Format(Ext.MaxPoint.Y, "0.000")
                EasMax.Text = Format(Ext.MaxPoint.X, "0.000")
            End If
        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

#End Region

End Class
