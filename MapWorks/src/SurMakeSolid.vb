' Builds a closed mesh or solid from a stored TIN surface. Accept_Click reads the chosen surface's
' points, triangles and secondary coordinates, and can scale elevations about a base level. When
' the surface has edges, it adds a lowered copy of the secondary coordinates, joined to the
' originals by quad side faces and closed by one polygon face. That face list is either turned
' into a drawing solid or split into triangles and written to a mesh file in the format
' OutSel_Click chose. The form keeps its output and depth/elevation settings in the registry
' between sessions.
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp
Imports AcSup

Public Class SurMakeSolid
    ''' <summary>
    ''' Key for this form's registry values and for its help topic.
    ''' </summary>
    Dim ObjKey As String = "SurMakSol"
    ''' <summary>
    ''' Export format passed to MeshFile.Export: 1 for an STL filter without "BINARY", 2 for one
    ''' with it, 0 otherwise. Only OutSel_Click sets it, so a typed path keeps the last choice.
    ''' </summary>
    Dim OutOpt As Integer = 0

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' With no surface selected, nothing happens and the form stays open.
        If SurNam.SelectedIndex < 0 Then Exit Sub
        Using SolTrans = ActDbs.TransactionManager.StartTransaction
            Dim BloTblRcd As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim TinHdr As New OldHeader
            Dim TinCrd() As Point3d = Nothing
            Dim TinEdg() As TinEdge = Nothing
            Dim SecCrd() As Point3d = Nothing
            Dim TinTri() As TinTriangle = Nothing

            ' Fills the header and arrays passed by reference; the code below relies on NumPts,
            ' NumTri and NumEdg matching the array lengths.
            GetTinData(SurNam.Text, TinHdr, TinCrd, TinTri, TinEdg, SecCrd)

            ' Z' = Base + (Z - Base) * Exg, so with base 100 and factor 2 a point at 110 becomes
            ' 120. Secondary coordinates get the same change because later steps find their
            ' indices by matching point values in SolPts.
            If VerExg.Value <> 1.0 Then
                For N As UInteger = 0 To TinCrd.Length - 1
                    SetElevAbsolute(TinCrd(N), VerBas.Value + (TinCrd(N).Z - VerBas.Value) * VerExg.Value)
                Next
                If TinHdr.NumEdg > 0 Then
                    For N = 0 To SecCrd.Length - 1
                        SetElevAbsolute(SecCrd(N), VerBas.Value + (SecCrd(N).Z - VerBas.Value) * VerExg.Value)
                    Next
                End If
            End If

            ' SubDMesh face list: each face is its vertex count followed by that many indices into
            ' SolPts, e.g. 3, i, j, k.
            Dim SolVrn As New Int32Collection
            Dim SolPts As New List(Of Point3d)
            ' Surface points come first, so triangle ids map directly to SolPts indices.
            For I = 0 To TinHdr.NumPts - 1
                SolPts.Add(TinCrd(I))
            Next

            'Surface Triangles
            For I = 0 To TinHdr.NumTri - 1
                SolVrn.Add(3)
                SolVrn.Add(TinTri(I).Id1)
                SolVrn.Add(TinTri(I).Id2)
                SolVrn.Add(TinTri(I).Id3)
            Next

            'Secondary Surface
            If TinHdr.NumEdg > 0 Then
                ' Works on a copy so SecCrd keeps the upper elevations needed for the side faces.
                Dim SecSrfCrds = CType(SecCrd.Clone, Point3d())

                For N = 0 To SecSrfCrds.Length - 1
                    ' Only the checked option moves a point; with none checked the copy keeps its
                    ' upper elevation.
                    If OptDep.Checked Then
                        SetElevRelative(SecSrfCrds(N), GenStrings.ToDouble(SecDep.Text))
                    ElseIf OptElv.Checked Then
                        SetElevAbsolute(SecSrfCrds(N), GenStrings.ToDouble(SecElv.Text))
                    ElseIf OptSur.Checked Then
                        SetElevAbsolute(SecSrfCrds(N), ElevAtPoint(SecSrfCrds(N), SecSur.Text))
                    End If
                    ' Lowered points follow the surface points, taking indices from NumPts upward.
                    SolPts.Add(SecSrfCrds(N))
                Next

                ' One quad per consecutive pair, so 5 secondary points give 4 side faces. The
                ' corner order upper N, upper N+1, lower N+1, lower N goes around the quad without
                ' crossing.
                For N = 0 To SecCrd.Length - 2
                    Dim A = SecCrd(N)
                    Dim B = SecCrd(N + 1)
                    Dim C = SecSrfCrds(N)
                    Dim D = SecSrfCrds(N + 1)
                    SolVrn.Add(4)
                    ' IndexOf returns the first equal point, so a duplicated coordinate always
                    ' resolves to its earliest index.
                    SolVrn.Add(SolPts.IndexOf(New Point3d(A.X, A.Y, A.Z)))
                    SolVrn.Add(SolPts.IndexOf(New Point3d(B.X, B.Y, B.Z)))
                    SolVrn.Add(SolPts.IndexOf(New Point3d(D.X, D.Y, D.Z)))
                    SolVrn.Add(SolPts.IndexOf(New Point3d(C.X, C.Y, C.Z)))
                Next

                'Facets
                SolVrn.Add(SecSrfCrds.Length)
                ' With the count added just above, this makes one polygon face through every
                ' lowered point in order, closing the bottom.
                For N As UInteger = 0 To SecSrfCrds.Length - 1
                    SolVrn.Add(SolPts.IndexOf(New Point3d(SecSrfCrds(N).X, SecSrfCrds(N).Y, SecSrfCrds(N).Z)))
                Next
            End If

            If SolPts.Count > 0 And SolVrn.Count > 0 Then
                If OutSol.Checked Then
                    Dim SDM As New SubDMesh
                    SDM.SetDatabaseDefaults()
                    ' The list of points and the face list built above become the mesh's vertices
                    ' and faces.
                    SDM.SetSubDMesh(SupExtPoint3d.ToCollection(SolPts), SolVrn, 0)
                    BloTblRcd.AppendEntity(SDM)
                    SolTrans.AddNewlyCreatedDBObject(SDM, True)
                    Try
                        ' On success the mesh is erased and only the solid remains. On failure the
                        ' mesh stays in model space, a message is shown, and the transaction is
                        ' still committed.
                        Dim SurSol = SDM.ConvertToSolid(False, False)
                        BloTblRcd.AppendEntity(SurSol)
                        SolTrans.AddNewlyCreatedDBObject(SurSol, True)
                        SDM.Erase()
                    Catch Ex As Exception
                        EchoString(ActEdt, "DS> Error Converting Mesh to Solid !!!", True)
                    End Try

                ElseIf OutExt.Checked AndAlso GenStrings.IsValid(OutFil.Text) Then

                    ' The export path reuses the same point list and face list, so file and solid
                    ' share one vertex numbering.
                    Dim MesObj As New MeshFile()
                    MesObj.Points = SolPts

                    Dim MesTri As New List(Of MeshSupport.MesTriangle)
                    Dim I As Integer = 0

                    ' Walks SolVrn face by face using each count: triangles are copied, quads
                    ' become two triangles sharing the diagonal from the first to the third
                    ' corner, and longer polygons are triangulated.
                    Do While I < SolVrn.Count - 1
                        Dim Val = SolVrn(I)
                        If Val = 3 Then
                            Dim Tri As New MeshSupport.MesTriangle
                            Tri.Id1 = SolVrn(I + 1)
                            Tri.Id2 = SolVrn(I + 2)
                            Tri.Id3 = SolVrn(I + 3)
                            MesTri.Add(Tri)
                            I += 4
                        ElseIf Val = 4 Then
                            Dim Tri As New MeshSupport.MesTriangle
                            Tri.Id1 = SolVrn(I + 1)
                            Tri.Id2 = SolVrn(I + 2)
                            Tri.Id3 = SolVrn(I + 3)
                            MesTri.Add(Tri)
                            Tri.Id1 = SolVrn(I + 1)
                            Tri.Id2 = SolVrn(I + 3)
                            Tri.Id3 = SolVrn(I + 4)
                            MesTri.Add(Tri)
                            I += 5
                        Else
                            ' Polygon corners are triangulated as points, then mapped back to
                            ' SolPts indices by value.
                            Dim RngPts As New List(Of Point3d)
                            For N = 0 To Val - 1
                                RngPts.Add(SolPts(SolVrn(I + N + 1)))
                            Next
                            Dim GenTri As List(Of Triangle) = Triangulation.Triangulate(RngPts, True)
                            For Each Tri As Triangle In GenTri
                                Dim MesTriangle As New MeshSupport.MesTriangle
                                MesTriangle.Id1 = SolPts.IndexOf(Tri.PointA)
                                MesTriangle.Id2 = SolPts.IndexOf(Tri.PointB)
                                MesTriangle.Id3 = SolPts.IndexOf(Tri.PointC)
                                MesTri.Add(MesTriangle)
                            Next
                            I += Val
                        End If
                    Loop

                    MesObj.Triangles = MesTri

                    ' OutOpt chooses between the formats set in OutSel_Click.
                    MesObj.Export(OutFil.Text, OutOpt)
                End If
            End If
            ' Commits whatever was added, then closes the form whichever output was chosen.
            SolTrans.Commit()
        End Using
        Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close, Cancel included, so edited values are stored even when nothing is
        ' built.
        RegPutValue("MapWorks", ObjKey, "OutSol", OutSol.Checked)
        RegPutValue("MapWorks", ObjKey, "OutExt", OutExt.Checked)

        RegPutValue("MapWorks", ObjKey, "SecDep", SecDep.Value)
        RegPutValue("MapWorks", ObjKey, "SecElv", SecElv.Value)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' The product prefix is added to the title only when no debugger is attached.
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' Defaults for a first run: solid output, depth -50, elevation 0.
        OutSol.Checked = RegGetValue("MapWorks", ObjKey, "OutSol", True)
        OutExt.Checked = RegGetValue("MapWorks", ObjKey, "OutExt", False)

        SecDep.Value = RegGetValue("MapWorks", ObjKey, "SecDep", -50.0)
        SecElv.Value = RegGetValue("MapWorks", ObjKey, "SecElv", 0.0)

        Dim SurLst As New List(Of String)
        Using SrfTrans = ActDbs.TransactionManager.StartTransaction
            SurLst = SupGenDictionary.KeyList(GetNameDict)
            SrfTrans.Commit()
        End Using
        ' Accept stays disabled when the drawing holds no surfaces.
        If SurLst.Count > 0 Then
            SurNam.Items.AddRange(SurLst.ToArray)
            SecSur.Items.AddRange(SurLst.ToArray)
            SurNam.SelectedIndex = 0
            Accept.Enabled = True
            ' With only one surface, there is no other surface to take the lower elevations from.
            If SurLst.Count = 1 Then
                OptSur.Checked = False
                OptSur.Enabled = False
                SecSur.Enabled = False
            End If
            OptElv.Checked = True
        End If
        Cancel.Focus()
    End Sub

    Private Sub OutSel_Click(sender As Object, e As EventArgs) Handles OutSel.Click
        Using Dialog As New SaveFileDialog
            Dialog.Filter = ExtFilters(MeshSupport.MesExportFilters)
            Dialog.Title = "Save Mesh Object File"
            If Dialog.ShowDialog = DialogResult.OK Then
                OutFil.Text = Dialog.FileName
                ' Filter text alternates description and pattern, so the description for 1-based
                ' FilterIndex k is element 2(k-1); FilterIndex 2 reads element 2.
                If Path.GetExtension(OutFil.Text).ToUpper = ".STL" Then
                    Dim FilExp As New List(Of String)(Dialog.Filter.Split("|"))
                    If FilExp((Dialog.FilterIndex - 1) * 2).ToUpper.Contains("BINARY") Then
                        OutOpt = 2
                    Else
                        OutOpt = 1
                    End If
                Else
                    OutOpt = 0
                End If
            End If
        End Using
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub SurNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SurNam.SelectedIndexChanged
        If SurNam.SelectedIndex > -1 Then
            Using SrfTrans = ActDbs.TransactionManager.StartTransaction
                ' Statistics are read inside a transaction because they come from the drawing
                ' database.
                Dim SrfDic As Dictionary(Of String, String) = GetStatDict(Surfaces.GetObjectId(SurNam.Text), False)
                SurTyp.Text = SrfDic("SurfaceType")
                ElvMin.Text = SrfDic("MinElevation")
                ElvMax.Text = SrfDic("MaxElevation")
                ' Resets the depth from the new surface's minimum elevation. The exaggeration base
                ' becomes that minimum, so scaling stretches points upward from the lowest one.
                SecDep.Text = GenDouble.RoundBy(GenStrings.ToDouble(ElvMin.Text), -50).ToString("0.00")
                VerBas.Text = ElvMin.Text
                SrfTrans.Commit()
            End Using
        End If
    End Sub

    Private Sub Option_CheckedChanged(sender As Object, e As EventArgs) Handles OptDep.CheckedChanged, OptElv.CheckedChanged, OptSur.CheckedChanged
        ' Only the input matching the checked lower-surface option can be edited.
        SecDep.Enabled = OptDep.Checked
        SecElv.Enabled = OptElv.Checked
        SecSur.Enabled = OptSur.Checked
    End Sub

    Private Sub Output_CheckedChanged(sender As Object, e As EventArgs) Handles OutExt.CheckedChanged, OutSol.CheckedChanged
        ' A file path is needed only for export, so its box and browse button follow OutExt.
        OutFil.Enabled = OutExt.Checked
        OutSel.Enabled = OutExt.Checked
    End Sub
End Class
