' Lists the borehole cores found in the drawing and draws a column of stacked cylinders for each
' core the user picks, one cylinder per stratum row. On load, WrkDic is filled from
' GeoBoreSupport.CoresInDrawing and its keys are shown in CorLst. Accept later uses WrkDic to turn
' each selected name back into a block reference. Each cylinder is drawn as either a thick circle
' or a 3D solid, takes its colour and layer from the strata table, and is gathered into one
' anonymous group per core. The drawing options are kept in the registry under ObjKey between
' sessions.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports Color = Autodesk.AutoCAD.Colors.Color
Imports Polyline = Autodesk.AutoCAD.DatabaseServices.Polyline

Public Class GeoBoreCylinders

    ''' <summary>
    ''' Registry subkey for the saved options, also used as the help topic key.
    ''' </summary>
    Private ObjKey As String = "GeoBorCyl"
    ''' <summary>
    ''' Maps each core name shown in CorLst to its block reference id; filled on load and read by
    ''' Accept.
    ''' </summary>
    Private WrkDic As Dictionary(Of String, ObjectId)

    Private Sub Accept_Click(ByVal sender As Object,
                             ByVal e As EventArgs) Handles Accept.Click

        If CorLst.SelectedItems.Count > 0 Then
            ' The radius is parsed once and kept in Tag, so every cylinder reuses the same value.
            DrwRad.Tag = DrwRad.Text.ToDouble()
            Dim TmpTbl = GeoBoreSupport.StrataTableGet(MapDefault.GeoCstFil)
            ProgressInit(ActEdt, "Processing: ", CorLst.SelectedItems.Count)
            ' A single transaction covers all cores, so nothing is kept unless the whole loop
            ' reaches Commit.
            Using CurTrn As Transaction = ActDbs().TransactionManager.StartTransaction()
                Dim ModSpc = ModelSpace(ActDbs, OpenMode.ForWrite)
                ' Walking every index and testing GetSelected processes cores in list order, not
                ' in the order they were picked.
                For I As Integer = 0 To CorLst.Items.Count - 1
                    If CorLst.GetSelected(I) Then
                        Dim TmpEnt As New List(Of ObjectId)
                        Dim CorKey As String = CStr(CorLst.Items(I))
                        Dim CorRef As ObjectId = WrkDic(CorKey)
                        EchoString(ActEdt, "DS> Processing Borehole [" + CorKey + "]" +
                                           StrDup(10, " "), False)

                        Dim TmpBlk = CType(CorRef.GetObject(OpenMode.ForRead), BlockReference)
                        TmpBlk.GetXDataForApplication(GeoBoreSupport.GeoDatNam)
                        GeoBoreSupport.GetBoreHead(WrkDic(CorKey))
                        Dim TmpDat = GeoBoreSupport.GetBoreData(WrkDic(CorKey))
                        ' CurPnt starts at the insertion elevation and steps down by each row's
                        ' thickness, so rows are read top to bottom; with Z 100 and thicknesses 2
                        ' then 3, the layers span 98 to 100 and 95 to 98.
                        Dim CurPnt As Double = TmpBlk.Position.Z
                        For J As Integer = 0 To TmpDat.Rows.Count - 1
                            Dim CurCod = CStr(TmpDat.Rows(J).Item("Code"))
                            Dim CurThk = CStr(TmpDat.Rows(J).Item("Thick")).ToDouble
                            Dim TmpCyl As Entity = Nothing
                            If DrwCir.Checked Then
                                Dim TmpPnt = New Point3d(TmpBlk.Position.X, TmpBlk.Position.Y, CurPnt - CurThk)
                                ' The circle is moved down to the base of the layer and its
                                ' thickness extrudes it along its normal; with an upward normal it
                                ' reaches back up to CurPnt.
                                Dim TmpObj = CType(ModSpc.AddCircle(TmpBlk.Position, CDbl(DrwRad.Tag)).GetObject(OpenMode.ForWrite), Circle)
                                TmpObj.Center = New Point3d(TmpBlk.Position.X, TmpBlk.Position.Y, CurPnt - CurThk)
                                TmpObj.Thickness = CurThk
                                TmpCyl = TmpObj
                            ElseIf DrwSol.Checked Then
                                Dim TmpObj As New Solid3d
                                ' The centre sits at the layer's midpoint; with CurPnt 100 and
                                ' thickness 4 it is 98, so the solid spans 96 to 100.
                                Dim TmpPnt As New Point3d(TmpBlk.Position.X, TmpBlk.Position.Y, CurPnt - (CurThk * 0.5))
                                TmpObj.RecordHistory = False
                                ' Equal base and top radii make the frustum a straight cylinder of
                                ' height CurThk.
                                TmpObj.CreateFrustum(CurThk, CDbl(DrwRad.Tag), CDbl(DrwRad.Tag), CDbl(DrwRad.Tag))
                                ModSpc.AppendEntity(TmpObj)
                                CurTrn.AddNewlyCreatedDBObject(TmpObj, True)
                                ' The displacement runs from the origin to TmpPnt, which centres
                                ' the frustum on the layer.
                                TmpObj.TransformBy(Matrix3d.Displacement(TmpPnt - Point3d.Origin))
                                TmpCyl = TmpObj
                            End If
                            ' Only the first strata row whose code matches is applied. A code with
                            ' no match leaves the entity's default layer and colour.
                            For K As Integer = 0 To TmpTbl.Rows.Count - 1
                                If CStr(TmpTbl.Rows(K).Item("Code")) = CurCod Then
                                    ' The chosen drawing layer is set first, so a row with a null
                                    ' Layer still lands on it; a non-null Layer overrides it.
                                    TmpCyl.LayerId = LayerAdd(ActDbs, DrwLay.Text, -1)
                                    If Not IsDBNull(TmpTbl.Rows(K).Item("Color")) Then
                                        TmpCyl.ColorIndex = SupExtColor.String2Index(CStr(TmpTbl.Rows(K).Item("Color")))
                                    End If
                                    If Not IsDBNull(TmpTbl.Rows(K).Item("Layer")) Then
                                        TmpCyl.LayerId = LayerAdd(ActDbs, CStr(TmpTbl.Rows(K).Item("Layer")), -1)
                                    End If
                                    Exit For
                                End If
                            Next
                            ' Ids are gathered per core, so each borehole gets its own group.
                            TmpEnt.Add(TmpCyl.ObjectId)
                            CurPnt -= CurThk
                        Next
                        ' All of one core's cylinders become a single anonymous group created from
                        ' the core key.
                        SupExtGroup.AddObjectIds(SupExtGroup.GroupAddAnon(CorKey), TmpEnt.ToArray)
                        ProgressBump(ActEdt)
                    End If
                Next
                CurTrn.Commit()
            End Using
            EchoString(ActEdt, "DS> Processing Boreholes ... Done." +
                               StrDup(10, " "), True)
            ProgressStop(ActEdt)
            ' The form closes only after a run; with nothing selected it stays open behind the
            ' message.
            Close()
        Else
            MsgBox("Nothing to Do!", vbOKOnly + vbExclamation, Text)
        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object,
                             ByVal e As EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object,
                               ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        ' The options are saved on every close, including Cancel, so the next load restores them.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwCir", DrwCir.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwSol", DrwSol.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwRad", DrwRad.Text)

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object,
                              ByVal e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        ' The product prefix is added to the caption only when no debugger is attached.
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " + Me.Text
        End If

        'Load Default Values
        DrwCir.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwCir", True))
        DrwSol.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwSol", False))
        ' On first use the defaults apply: circles, a layer named Cylinders and a radius of 25.0.
        DrwLay.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLay", "Cylinders"))
        DrwRad.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwRad", "25.0"))

        Using CurTrn As Transaction = ActDbs().TransactionManager.StartTransaction()
            ' CoresInDrawing runs inside a transaction, and WrkDic keeps the ids it returns for
            ' Accept.
            WrkDic = GeoBoreSupport.CoresInDrawing()
            If WrkDic.Count > 0 Then
                For Each TmpKey In WrkDic
                    CorLst.Items.Add(TmpKey.Key)
                Next
                ' Setting Sorted after the items are added puts the list in alphabetical order.
                CorLst.Sorted = True
            End If
            CurTrn.Commit()
        End Using

        ' Every core starts out selected.
        SelAll_Click(Nothing, Nothing)

    End Sub

    Private Sub SelAll_Click(ByVal sender As Object,
                             ByVal e As EventArgs) Handles SelAll.Click

        For I As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(I, True)
        Next

    End Sub

    Private Sub SelNon_Click(ByVal sender As Object,
                             ByVal e As EventArgs) Handles SelNon.Click

        For I As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(I, False)
        Next

    End Sub

    Private Sub SelDwg_Click(ByVal sender As Object,
                             ByVal e As EventArgs) Handles SelDwg.Click

        ' The form is hidden so the user can pick in the drawing, and it is shown again whether or
        ' not the selection succeeds.
        FormHide(ActEdt, Me, False)
        Dim TmpFlt As New List(Of TypedValue)
        EchoString(ActEdt, "DS> Select Boreholes Process ...", True)
        ' The filter accepts only block inserts that carry xdata for the GeoDatNam application.
        TmpFlt.Add(New TypedValue(CInt(DxfCode.Start), "INSERT"))
        TmpFlt.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), GeoBoreSupport.GeoDatNam))
        Dim TmpSlt As PromptSelectionResult = ActEdt.GetSelection(New SelectionFilter(TmpFlt.ToArray))
        If TmpSlt.Status = PromptStatus.OK Then
            Dim TmpSet As New List(Of ObjectId)(TmpSlt.Value.GetObjectIds)
            Using CurTrn As Transaction = ActDbs().TransactionManager.StartTransaction()
                For Each CorRef As ObjectId In TmpSet
                    Dim TmpObj As BlockReference = CorRef.GetObject(OpenMode.ForRead)
                    ' The core name is the text after the last "¦" in the second xdata value.
                    Dim CorNam As String = TmpObj.GetXDataForApplication(GeoBoreSupport.GeoDatNam).AsArray(1).Value.ToString.SplitLast("¦")
                    For I As Integer = 0 To CorLst.Items.Count - 1
                        ' The name is upper-cased to compare with the list entries. Matches are
                        ' added to the current selection, which is never cleared here.
                        If CorLst.Items(I) = CorNam.ToUpper Then
                            CorLst.SetSelected(I, True)
                        End If
                    Next
                Next
                CurTrn.Commit()
            End Using
        End If
        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object,
                             ByVal e As EventArgs) Handles ShoHlp.Click

        ' Opens help at the topic keyed by ObjKey.
        ShowHelp(ActEdt, ObjKey)

    End Sub

End Class
