Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' Class PlcShapeRead.
''' </summary>
''' <seealso cref="T:System.Windows.Forms.Form" />
Public Class PlcShapeRead

    ''' <summary>
    ''' The DBF file
    ''' </summary>
    Private DbfFil As String = ""
    ''' <summary>
    ''' The DWG code
    ''' </summary>
    Private DwgCod As String = ""
    ''' <summary>
    ''' The obj key
    ''' </summary>
    Private ObjKey As String = "PlcShpRed"

    ''' <summary>
    ''' Handles the Click event of the Accept control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        Dim ErrStr As String = ""
        Dim PolGrp As List(Of List(Of Point3d))
        Dim CnrLst As List(Of Point3d)
        Dim MajStr As String
        Dim MinStr As String

        '---Open Shape File
        Using Shp As New ShapeFile
            Shp.Open(ShpFil.Text)
            If Shp.FileType <> ShapeSupport.ShapeType.Polyline Then
                ErrStr = "Shape File Does Not Contain Polylines !!!"
            Else
                Dim ObjCnt As Integer = Shp.Count
                Dim ObjDat As New Dictionary(Of String, String)
                '---Initialize Progress Meter
                Call SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Processing", ObjCnt)
                Call SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Drawing PolyContours ... ", False)
                ' Strips the brackets that ShpSel adds, giving the key used in the record data.
                Dim EleName As String = ElvLst.Text.Replace("<", "").Replace(">", "")

                '---Store Polylines
                Using AcTrans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                    ' All polylines share one transaction committed after the loop, so an
                    ' exception part-way discards every line added.
                    Dim ObjSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                    For RecCrr As Integer = 0 To ObjCnt - 1
                        PolGrp = Shp.ReadPoints(RecCrr)
                        ' Records without parts are skipped, but the progress meter is still
                        ' bumped below.
                        If PolGrp.Count > 0 Then
                            ObjDat = Shp.ReadData(RecCrr)
                            For Each CnrLst In PolGrp
                                Dim AcPoly As Polyline
                                ' Points are reprojected only when both systems are known and
                                ' differ, ignoring case. This must happen before the polyline is
                                ' built from them.
                                If GenStrings.IsValid(CrdSys.Text) AndAlso
                                GenStrings.IsValid(DwgCod) AndAlso
                                CrdSys.Text.ToUpper <> DwgCod.ToUpper Then
                                    Using Prj As New ProjectX(CrdSys.Text, DwgCod)
                                        Prj.TransformList(CnrLst)
                                    End Using
                                End If
                                AcPoly = SupExtBlockRec.AddLwPolyline(ObjSpc, CnrLst, Nothing)
                                ' Defaults are applied first so the layer and colour set below
                                ' override them.
                                Call AcPoly.SetDatabaseDefaults()
                                ' With no elevation field chosen, the elevation stays at its
                                ' default.
                                If ElvLst.SelectedIndex > -1 Then
                                    Dim cData As Object = ObjDat.Item(EleName)
                                    ' Spaces and letters are stripped from text attributes so
                                    ' values carrying units still convert; non-text values are
                                    ' converted directly.
                                    If TypeOf cData Is String Then
                                        Dim tempString As String = CStr(cData)
                                        tempString = GenStrings.StripAlpha(GenStrings.StripSpaces(tempString))
                                        AcPoly.Elevation = GenStrings.ToDouble(tempString)
                                    Else
                                        AcPoly.Elevation = CDbl(ObjDat.Item(EleName))
                                    End If
                                End If
                                If LayTog.Checked Then
                                    ' Rounding to three decimals lets values like 199.99999 count
                                    ' as multiples. For example, 200.0004 rounds to 200, and 200
                                    ' Mod 100 = 0 goes to the major layer, while 250 goes to
                                    ' minor. An interval of 0 gives NaN from Mod, so every line
                                    ' goes minor.
                                    If Math.Round(AcPoly.Elevation, 3) Mod Convert.ToDouble(ConInt.Value) = 0 Then
                                        MajStr = MajLst.Text
                                        ' A bracketed entry is a field name added by ShpSel, so
                                        ' the layer name comes from this record's attribute value
                                        ' instead of a fixed layer.
                                        If MajStr.StartsWith("<") And MajStr.EndsWith(">") Then
                                            MajStr = ObjDat.Item(MajStr.Replace("<", "").Replace(">", ""))
                                        End If
                                        AcPoly.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), MajStr, -1)
                                    Else
                                        MinStr = MinLst.Text
                                        If MinStr.StartsWith("<") And MinStr.EndsWith(">") Then
                                            MinStr = ObjDat.Item(MinStr.Replace("<", "").Replace(">", ""))
                                        End If
                                        AcPoly.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), MinStr, -1)
                                    End If
                                End If
                                ' 256 is ByLayer, so the line takes the colour of whichever layer
                                ' it ended on.
                                AcPoly.ColorIndex = 256
                            Next
                        End If
                        '---Bump Progress Meter
                        Call SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                    Next
                    '---Commit
                    AcTrans.Commit()
                End Using

                '---Finish Contours
                Call SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Drawing PolyContours ... Done.", True)
                Call SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
            End If
        End Using

        '---Close
        If GenStrings.IsValid(ErrStr) Then
            ' On error the dialog stays open so another file can be chosen.
            MsgBox(ErrStr, MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Handles the Click event of the Cancel control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Handles the CheckedChanged event of the LayTog control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub LayTog_CheckedChanged(sender As Object, e As EventArgs) Handles LayTog.CheckedChanged

        MajLab.Enabled = LayTog.Checked
        MajLst.Enabled = LayTog.Checked
        MinLab.Enabled = LayTog.Checked
        MinLst.Enabled = LayTog.Checked
        ConLab.Enabled = LayTog.Checked
        ConInt.Enabled = LayTog.Checked

    End Sub

    ''' <summary>
    ''' Handles the FormClosing event of the MainForm control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="FormClosingEventArgs" /> instance containing the event data.</param>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Runs on every close, including Cancel, so settings persist either way.
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LayTog", LayTog.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ConInt", ConInt.Value)

    End Sub

    ''' <summary>
    ''' Handles the Load event of the MainForm control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then Call GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' Defaults apply when nothing is stored: layers on, interval 100.
        LayTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "LayTog", True))
        ConInt.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, "ConInt", 100.0))

        ' The transaction is needed to read the layer table and drawing code.
        Using SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
            Dim LayLst As List(Of String)
            LayLst = SupExtDatabase.LayerList(SupExtDatabase.ActDbs(), False)
            If LayLst.Count > 0 Then
                MajLst.Items.AddRange(LayLst.ToArray())
                MinLst.Items.AddRange(LayLst.ToArray())
            End If
            DwgCod = Project.DwgCodeGet()
            ' Choosing a system is only useful when the drawing has its own code to project into.
            CrdSel.Enabled = GenStrings.IsValid(DwgCod)

        End Using
        ' Setting Checked to its current value raises no event, so enabled states are synced
        ' explicitly.
        LayTog_CheckedChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Handles the Click event of the ShoHlp control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

    End Sub

    ''' <summary>
    ''' Handles the Click event of the ShpSel control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click

        Dim DbfFld As List(Of GenDataTable.DataField)
        Using Dia As New OpenFileDialog
            Dia.Filter = "ESRI Files (*.shp)|*.shp"
            Dia.Title = "Select Shape File"
            If Dia.ShowDialog() = DialogResult.OK Then
                ShpFil.Text = Dia.FileName
                ' The attribute table must sit beside the shape file with the same base name.
                DbfFil = IO.Path.ChangeExtension(ShpFil.Text, ".dbf")
                If IO.File.Exists(DbfFil) Then
                    DbfFld = GenDataTable.DbfFields(DbfFil)
                    ElvLst.Items.Clear()
                    For Idx As Integer = MajLst.Items.Count - 1 To 0 Step -1
                        If CStr(MajLst.Items(Idx)).StartsWith("<") Then MajLst.Items.RemoveAt(Idx)
                    Next
                    For Idx As Integer = MinLst.Items.Count - 1 To 0 Step -1
                        If CStr(MinLst.Items(Idx)).StartsWith("<") Then MinLst.Items.RemoveAt(Idx)
                    Next
                    For Each Fld As GenDataTable.DataField In DbfFld
                        ElvLst.Items.Add("<" & Fld.FldNam & ">")
                        MajLst.Items.Add("<" & Fld.FldNam & ">")
                        MinLst.Items.Add("<" & Fld.FldNam & ">")
                    Next
                    ' An entry is auto-selected only when exactly one field exists.
                    If ElvLst.Items.Count = 1 Then ElvLst.SelectedIndex = 0
                    CrdSys.Text = Project.FindProjection(ShpFil.Text)
                    ' OK is enabled only once the data file is found.
                    Accept.Enabled = True
                Else
                    MsgBox("Corresponding Data File Missing !!!", MsgBoxStyle.Exclamation, Text)
                    Accept.Enabled = False
                End If
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Handles the Click event of the CrdSel control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub CrdSel_Click(sender As Object, e As EventArgs) Handles CrdSel.Click

        Dim NewCrd As String = Project.SelectSystem(CrdSys.Text)
        ' An empty selection keeps the current system.
        If GenStrings.IsValid(NewCrd) Then CrdSys.Text = NewCrd

    End Sub

End Class
