' Rebuilds a triangulated surface from selected drawing entities. The entities are either a single
' polyface or simple polygon mesh, or a set of 3D faces and 2D solids. ObjSel_Click stores the
' picked object ids, and Accept stays disabled until that happens because Accept_Click reads them.
' Accept_Click reads the geometry into a point list and a list of zero-based index triangles, then
' puts the point extents into a header. It then imports the result as a named surface through a
' temporary file, or writes it to a chosen file. The chosen output mode is kept in the registry
' between sessions.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp
Imports DotNetSupp.GenDateTime
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem

Imports System.Globalization.CultureInfo
Imports System.Diagnostics.Debug
Imports System.Runtime.InteropServices.Marshal
Imports System.Diagnostics.Process
Imports System.IO

Public Class SurTinRecon

    ''' <summary>
    ''' Format option passed to WriteTinFile for file output; it is reset to 0 whenever a target
    ''' file is picked.
    ''' </summary>
    Private TinOpt As Integer = 0
    ''' <summary>
    ''' Ids from the last successful selection; Nothing until ObjSel_Click succeeds, which is why
    ''' Accept starts disabled.
    ''' </summary>
    Private OidLst As List(Of ObjectId)

    ''' <summary>
    ''' Registry subkey for this form's settings and the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurTinRec"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click

        Dim ErrStr As String = ""
        ' Only the field of a checked output method is validated; if both are checked, the surface
        ' name is tested first.
        If OutSur.Checked And Not GenStrings.IsValid(SurNam.Text) Then
            ErrStr = "No Surface Name Designated"
        ElseIf OutFil.Checked And Not GenStrings.IsValid(ExtFil.Text) Then
            ErrStr = "No Output File Name Specified"
        End If

        ' Work proceeds only when no error message was set.
        If IsInvalid(ErrStr) Then

            ' Triangles refer to points by their zero-based position in this list, so its order
            ' must not change once indices are taken.
            Dim EasNorLst As List(Of Point3d) = New List(Of Point3d)
            Dim TinLst As List(Of TinSupport.TinTriangle) = New List(Of TinSupport.TinTriangle)

            Dim StpTim As DateTime = [Now]

            EchoString(ActEdt, "DS> Building TinSurface ... ", False)
            DoEvents()

            ' A single selected object is read as a mesh; any other count takes the face and solid
            ' path below.
            If OidLst.Count = 1 Then

                Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction

                    Dim ObjEnt As Entity = OidLst(0).GetObject(OpenMode.ForRead)

                    If TypeOf ObjEnt Is PolyFaceMesh Then

                        Dim AcdPfm As PolyFaceMesh = ObjEnt

                        For Each VerOid As ObjectId In AcdPfm
                            Dim SrcEnt As Entity = DbsTrn.GetObject(VerOid, OpenMode.ForRead)
                            If TypeOf SrcEnt Is PolyFaceMeshVertex Then
                                Dim VerPfm As PolyFaceMeshVertex = SrcEnt
                                EasNorLst.Add(VerPfm.Position)
                            ElseIf TypeOf SrcEnt Is FaceRecord Then
                                Dim FacPfm As FaceRecord = SrcEnt
                                ' Face indices are 1-based and a negative sign marks an invisible
                                ' edge, so Abs and -1 give list positions: (3,-5,7,0) becomes
                                ' 2,4,6. A zero fourth index or one equal to the first means a
                                ' triangle; true quads are skipped.
                                If FacPfm.GetVertexAt(3) = 0 OrElse Math.Abs(FacPfm.GetVertexAt(0)) = Math.Abs(FacPfm.GetVertexAt(3)) Then
                                    Dim CurTri As New TinSupport.TinTriangle
                                    CurTri.Id1 = Math.Abs(FacPfm.GetVertexAt(0)) - 1
                                    CurTri.Id2 = Math.Abs(FacPfm.GetVertexAt(1)) - 1
                                    CurTri.Id3 = Math.Abs(FacPfm.GetVertexAt(2)) - 1
                                    TinLst.Add(CurTri)
                                End If
                            End If
                        Next

                    ElseIf TypeOf ObjEnt Is PolygonMesh Then

                        Dim AcdPm As PolygonMesh = ObjEnt

                        ' Only simple meshes are triangulated; smoothed mesh types add no
                        ' triangles.
                        If AcdPm.PolyMeshType = PolyMeshType.SimpleMesh Then

                            For Each VerOid As ObjectId In AcdPm
                                Dim SrcEnt As Entity = DbsTrn.GetObject(VerOid, OpenMode.ForRead)
                                If TypeOf SrcEnt Is PolygonMeshVertex Then
                                    Dim VerPm As PolygonMeshVertex = SrcEnt
                                    EasNorLst.Add(VerPm.Position)
                                End If
                            Next

                            ' Vertices come row by row, MSize rows of NSize each, so a vertex's
                            ' index is row*NSize+col and RowNum holds the first index of the
                            ' current row.
                            Dim RowNum As Integer = 0
                            Dim MaxCol As Integer = AcdPm.NSize
                            Dim MaxRow As Integer = AcdPm.MSize
                            Dim NxtRow As Integer = AcdPm.NSize

                            Dim CurTri As New TinSupport.TinTriangle
                            ' Triangles are built only when the vertex count fills the full M by N
                            ' grid.
                            If EasNorLst.Count = NxtRow * MaxRow Then
                                For MsRow As Integer = 0 To MaxRow - 2
                                    For MsCol As Integer = 0 To NxtRow - 2
                                        ' Each grid cell is split along the diagonal from
                                        ' (row,col+1) to (row+1,col). With NSize 3, cell 0,0 gives
                                        ' (1,0,3) and (1,3,4), for 2*(M-1)*(N-1) triangles in all.
                                        CurTri.Id1 = RowNum + MsCol + 1 + 0
                                        CurTri.Id2 = RowNum + MsCol + 0 + 0
                                        CurTri.Id3 = RowNum + MsCol + 0 + MaxCol
                                        TinLst.Add(CurTri)
                                        CurTri.Id1 = RowNum + MsCol + 1 + 0
                                        CurTri.Id2 = RowNum + MsCol + 0 + MaxCol
                                        CurTri.Id3 = RowNum + MsCol + 1 + MaxCol
                                        TinLst.Add(CurTri)
                                    Next
                                    RowNum += MaxCol
                                Next
                            End If

                        End If

                    End If

                    DbsTrn.Commit()

                End Using

            Else

                ' Several objects: each face or solid becomes one polygon of rounded corners,
                ' which is matched to the shared point list after duplicates are purged.
                Dim CurPos As Integer = 0

                Dim PlyPts As List(Of List(Of Point3d)) = New List(Of List(Of Point3d))
                Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction

                    Dim CurPts As New List(Of Point3d)
                    For Each Oid As ObjectId In OidLst
                        Dim CurEnt As Entity = Oid.GetObject(OpenMode.ForRead)
                        ' Any other entity type, such as a plain polyline, is skipped.
                        If TypeOf CurEnt Is Face Then
                            CurPts = SupExtFace.UniquePoints(CurEnt)
                        ElseIf TypeOf CurEnt Is Solid Then
                            CurPts = SupExtSolid2d.UniquePoints(CurEnt)
                        Else
                            Continue For
                        End If
                        ' Each polygon is made clockwise so every triangle built from it has the
                        ' same winding.
                        If Not SupExtPoint3d.Clockwise(CurPts) Then
                            CurPts.Reverse()
                        End If
                        Dim CurEas As New Point3d
                        Dim CurPnt As New List(Of Point3d)
                        For Each CurEas In CurPts
                            ' Rounding to six decimals lets corners shared by neighbouring faces
                            ' compare equal during the duplicate purge and the index lookup.
                            CurEas = SupExtPoint3d.Rounded(CurEas, 6)
                            EasNorLst.Add(CurEas)
                            CurPnt.Add(CurEas)
                        Next
                        PlyPts.Add(CurPnt)
                    Next

                    DbsTrn.Commit()

                End Using

                SupExtPoint3d.PurgeDups(EasNorLst, False)

                ' Each polygon's corners are turned into indices into the purged point list.
                For Each CurPnt As List(Of Point3d) In PlyPts
                    Dim EasNor As List(Of Integer) = New List(Of Integer)
                    For Each CurEas As Point3d In CurPnt
                        CurPos = BinaryIndex(EasNorLst, CurEas)
                        EasNor.Add(CurPos)
                    Next
                    Dim CurTri As New TinSupport.TinTriangle
                    ' Three corners give one triangle. Four are split along the 0-2 diagonal into
                    ' (0,1,2) and (2,3,0). Any other count adds nothing.
                    If CurPnt.Count = 3 Then
                        CurTri.Id1 = EasNor(0)
                        CurTri.Id2 = EasNor(1)
                        CurTri.Id3 = EasNor(2)
                        TinLst.Add(CurTri)
                    ElseIf CurPnt.Count = 4 Then
                        CurTri.Id1 = EasNor(0)
                        CurTri.Id2 = EasNor(1)
                        CurTri.Id3 = EasNor(2)
                        TinLst.Add(CurTri)
                        CurTri.Id1 = EasNor(2)
                        CurTri.Id2 = EasNor(3)
                        CurTri.Id3 = EasNor(0)
                        TinLst.Add(CurTri)
                    End If
                Next

            End If

            EchoString(ActEdt, "DS> Building TinSurface ... " & [Now].Subtract(StpTim).TotalSeconds.ToString("0.0000 Seconds"), True)
            DoEvents()

            ' More than three points and more than one triangle are needed; otherwise the user is
            ' told the TIN could not be built.
            If EasNorLst.Count > 3 AndAlso TinLst.Count > 1 Then

                ' The header bounds come from the extents of all points, with Z giving the
                ' elevation range.
                Dim Extent As Autodesk.AutoCAD.DatabaseServices.Extents3d = SupExtPoint3d.Extents(EasNorLst)

                Dim OldHdr As New TinSupport.OldHeader
                OldHdr.HdrStr = ""
                OldHdr.HdrVer = 0
                OldHdr.DesStr = "Built with AlreMex TIN Reconstruct" & StrDup(80, " "c)
                OldHdr.EasMin = Extent.MinPoint.X
                OldHdr.NorMin = Extent.MinPoint.Y
                OldHdr.EasMax = Extent.MaxPoint.X
                OldHdr.NorMax = Extent.MaxPoint.Y
                OldHdr.ElvMin = Extent.MinPoint.Z
                OldHdr.ElvMax = Extent.MaxPoint.Z

                Dim TinTri() As TinSupport.TinTriangle = TinLst.ToArray
                Dim TinEas() As Point3d = EasNorLst.ToArray
                ' No edge table is supplied; only points and triangles are written.
                Dim TinEdg() As TinSupport.TinEdge = Nothing

                ' The counts are taken from the final arrays so they match what is written.
                OldHdr.NumPts = TinEas.Length
                OldHdr.NumTri = TinTri.Length

                ' Surface output wins when both methods are checked.
                If OutSur.Checked And GenStrings.IsValid(SurNam.Text) Then

                    Dim Strdat As DateTime = [Now]

                    EchoString(ActEdt, "DS> Creating TinSurface (" & EasNorLst.Count.ToString("N0") & ") Points ... ", False)
                    DoEvents()

                    ' The temporary file has a fixed name in the temp folder; it is written with
                    ' option 0, imported, then deleted.
                    Dim TmpTin As String = Path.GetTempPath() & "tempfile.xml"
                    ComSurFileIO.WriteTinFile(TmpTin, 0, OldHdr, TinEdg, TinTri, TinEas, Nothing)

                    Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction

                        ' A failed import is only echoed; the transaction still commits and the
                        ' form still closes.
                        If Not Surfaces.ImportSurface(TmpTin, SurNam.Text) Then
                            EchoString(ActEdt, ControlChars.CrLf & "DS> Error Importing Surface File !!!", True)
                        End If

                        DbsTrn.Commit()

                    End Using

                    File.Delete(TmpTin)

                    Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("USERS4", "Surfaces")

                ElseIf OutFil.Checked And GenStrings.IsValid(ExtFil.Text) Then

                    ' File output uses TinOpt rather than the fixed 0 used for the temporary file.
                    ComSurFileIO.WriteTinFile(ExtFil.Text, TinOpt, OldHdr, TinEdg, TinTri, TinEas, Nothing)

                End If

                ' The form closes after any build that passed the size check.
                Close()

            Else

                MsgBox("Could Not Construct TIN", MsgBoxStyle.Exclamation, Me.Text)

            End If

        Else

            MsgBox(ErrStr, MsgBoxStyle.Exclamation, Me.Text)

        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub ExtSel_Click(sender As Object, e As EventArgs) Handles ExtSel.Click

        Dim OutDlg As SaveFileDialog = New SaveFileDialog()

        ' OverwritePrompt is off, so an existing file can be chosen without confirmation.
        OutDlg.Filter = ExtFilters(TinSupport.TinExportFilters)
        OutDlg.Title = "Specify Target File"
        OutDlg.OverwritePrompt = False
        OutDlg.DefaultExt = "mst"

        If OutDlg.ShowDialog = DialogResult.OK Then
            ExtFil.Text = OutDlg.FileName
            TinOpt = 0
        End If

    End Sub

    ''' <summary>
    ''' Both output choices are saved on every close, including Cancel, and are read back in
    ''' MainForm_Load.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", ObjKey, "OutFil", OutFil.Checked)
        RegPutValue("MapWorks", ObjKey, "OutSur", OutSur.Checked)

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Defaults on first use are file output on and surface output off.
        OutFil.Checked = RegGetValue("MapWorks", ObjKey, "OutFil", True)
        OutSur.Checked = RegGetValue("MapWorks", ObjKey, "OutSur", False)
        ' The default surface name comes from DateTimeKey.
        SurNam.Text = DateTimeKey(Nothing)

        Accept.Enabled = False
        Cancel.Focus()

    End Sub

    Private Sub ObjSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ObjSel.Click

        ' The form is hidden so the user can pick objects in the drawing, and it is shown again
        ' afterwards whatever the result.
        FormHide(ActEdt, Me, False)

        Dim FilLst As List(Of TypedValue) = New List(Of TypedValue)
        ' Group code 0 filters by entity type. POLYLINE covers polyface and polygon meshes but
        ' also ordinary polylines, which add no geometry later.
        FilLst.Add(New TypedValue(0, "3DFACE,POLYLINE,SOLID"))

        Dim ObjFlt As SelectionFilter = New SelectionFilter(FilLst.ToArray)
        Dim ObjSet As PromptSelectionResult = ActEdt.GetSelection(ObjFlt)

        If ObjSet.Status = PromptStatus.OK Then

            ObjRes.Text = "(" & ObjSet.Value.GetObjectIds().Length & ") Objects"

            ' A new selection replaces the previous one and enables Accept.
            OidLst = New List(Of ObjectId)(ObjSet.Value.GetObjectIds())

            Accept.Enabled = True

        End If

        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' One handler serves both check boxes, enabling only the inputs of the checked methods.
    ''' </summary>
    Private Sub OutMth_CheckedChanged(sender As Object, e As EventArgs) Handles OutFil.CheckedChanged, OutSur.CheckedChanged

        ExtFil.Enabled = OutFil.Checked
        ExtSel.Enabled = OutFil.Checked

        SurNam.Enabled = OutSur.Checked

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
