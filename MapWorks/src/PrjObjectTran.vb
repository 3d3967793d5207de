' Reprojects chosen drawing objects from a source coordinate system to a target one, through a
' dialog. The user picks objects, either by selection or as all of model space, and names the two
' systems. Each change recomputes the combined extents of the objects and shows them before and
' after projection. Accept transforms the objects in one transaction and scales DIMSCALE by the
' unit scale. It then optionally shows the result in two viewports or zooms to it, and reapplies
' the dimension style. OidLst and the extents fields are shared between handlers, and the zoom
' targets only hold real values once CalculateProjection has run.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Public Class PrjObjectTran
    ''' <summary>
    ''' Corners of the combined extents, filled by CalculateProjection: Org* before projection, Prj*
    ''' after. Accept zooms to them, so until a calculation runs they keep their default values.
    ''' </summary>
    Dim OrgMin, OrgMax, PrjMin, PrjMax As Point3d
    ''' <summary>
    ''' Each selection handler replaces this list rather than adding to it; the Validated handlers
    ''' recalculate only while it is non-empty.
    ''' </summary>
    Dim OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Serves both as the registry subkey for this dialog's end options and as the help topic.
    ''' </summary>
    Dim ObjKey As String = "PrjObjTrn"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' The transform runs inside this transaction, and ProjectX is disposed before the commit,
        ' so every edit is committed together.
        Using tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            Using Prj As New ProjectX(SrcTxt.Text, TarTxt.Text)
                Dim TraCnt As Integer
                ' DIMSCALE is multiplied by the unit ratio of the two systems; for example 1.0
                ' with a unit scale of 0.3048 becomes 0.3048. Any failure here is swallowed so the
                ' transform still runs.
                Try
                    Dim DimScl As Double = Application.GetSystemVariable("DIMSCALE")
                    Application.SetSystemVariable("DIMSCALE", DimScl * Prj.UnitScale)
                Catch ex As Exception
                End Try
                ' Reports how many objects were transformed against how many were in the list, so
                ' a shortfall is visible on the command line.
                TraCnt = Prj.TransformObjects(OidLst).Count
                EchoString(ActEdt(), "DS> (" & CStr(TraCnt) & ") of (" & CStr(OidLst.Count) & ") Objects Transformed.", True)
            End Using

            tr.Commit()
        End Using

        If EndPts.Checked Then
            ' Turning CMDECHO off keeps the scripted command prompts out of the command line.
            Application.SetSystemVariable("CMDECHO", 0)
            'Make Two Viewports Horizontal
            'Then Zoom into Each One
            Using ResBuf As New ResultBuffer
                With ResBuf
                    ' Code 5005 marks each entry as a string token fed to -VPORTS. The tokens ask
                    ' for two viewports with the _V arrangement, and the empty string answers the
                    ' last prompt with its default.
                    .Add(New TypedValue(5005, "_-VPORTS"))
                    .Add(New TypedValue(5005, "_2"))
                    .Add(New TypedValue(5005, "_V"))
                    .Add(New TypedValue(5005, ""))
                    If RunCommand(ResBuf) = PromptStatus.OK Then
                        ' Viewport 3 is zoomed to the original extents and viewport 2 to the
                        ' projected ones, giving a before/after view; this happens only if the
                        ' command succeeded.
                        Application.SetSystemVariable("CVPORT", CShort(3))
                        ZoomWindow(ActEdt(), OrgMin, OrgMax, 0.05)
                        Application.SetSystemVariable("CVPORT", CShort(2))
                        ZoomWindow(ActEdt(), PrjMin, PrjMax, 0.05)
                    End If
                End With
            End Using
        ElseIf EndZom.Checked Then
            ' With the zoom option, only the projected extents are shown, in the current viewport.
            ZoomWindow(ActEdt(), PrjMin, PrjMax, 0)
        End If

        Application.SetSystemVariable("CMDECHO", 0)
        'Update Dimension Styles
        Using ResBuf As New ResultBuffer
            With ResBuf
                ' Applies the current dimension style to all objects so dimensions pick up the
                ' new DIMSCALE. This runs with every completion option.
                .Add(New TypedValue(5005, "_-DIMSTYLE"))
                .Add(New TypedValue(5005, "_A"))
                .Add(New TypedValue(5005, "_ALL"))
                .Add(New TypedValue(5005, ""))
                RunCommand(ResBuf)
            End With
        End Using
        ' CMDECHO is set back to 1 rather than to whatever value it held before.
        Application.SetSystemVariable("CMDECHO", 1)
        Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub MainForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ObjSel.Focus()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The system names go under the PrjGenSet key, while the three end options go under this
        ' dialog's own key.
        RegPutValue("MapWorks", "PrjGenSet", "LstSrc", SrcTxt.Text)
        RegPutValue("MapWorks", "PrjGenSet", "LstTar", TarTxt.Text)
        RegPutValue("MapWorks", ObjKey, "EndPts", EndPts.Checked)
        RegPutValue("MapWorks", ObjKey, "EndZom", EndZom.Checked)
        RegPutValue("MapWorks", ObjKey, "EndNon", EndNon.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt()) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        'Get the Registry Values
        Dim RgsSrc As String = RegGetValue("MapWorks", "PrjGenSet", "LstSrc", "")
        Dim RgsTar As String = RegGetValue("MapWorks", "PrjGenSet", "LstTar", "")
        ' The defaults make "two viewports" the end option when nothing is stored yet.
        EndPts.Checked = RegGetValue("MapWorks", ObjKey, "EndPts", True)
        EndZom.Checked = RegGetValue("MapWorks", ObjKey, "EndZom", False)
        EndNon.Checked = RegGetValue("MapWorks", ObjKey, "EndNon", False)
        'Update Text
        If GenStrings.IsValid(RgsSrc) And GenStrings.IsValid(RgsTar) Then
            SrcTxt.Text = RgsSrc
            TarTxt.Text = RgsTar
        End If

        ' When the program runs from a .bundle folder, the boxes cannot be typed in, and the
        ' systems can be changed only through the SrcSel/TarSel pickers.
        If My.Application.Info.DirectoryPath.Contains(".bundle") Then
            SrcTxt.ReadOnly = True
            TarTxt.ReadOnly = True
        End If
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Running validation at show time fills the description labels; OidLst is still empty, so
        ' no projection is calculated yet.
        SrcTxt_Validated(Nothing, Nothing)
        TarTxt_Validated(Nothing, Nothing)
    End Sub

    Private Sub MdlSel_Click(sender As Object, e As EventArgs) Handles MdlSel.Click
        ' Every object ID in model space is collected, whatever its type.
        OidLst = New List(Of ObjectId)
        Using tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim MdlRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            For Each OID As ObjectId In MdlRec
                OidLst.Add(OID)
            Next

            tr.Commit()
        End Using
        CalculateProjection()
    End Sub

    Private Sub ObjSel_Click(sender As Object, e As EventArgs) Handles ObjSel.Click
        Dim selPrmRes As PromptSelectionResult = ActEdt.GetSelection
        ' A cancelled selection returns early and leaves the previous list and extents untouched.
        If selPrmRes.Status <> PromptStatus.OK Then Exit Sub
        OidLst = New List(Of ObjectId)(selPrmRes.Value.GetObjectIds)
        CalculateProjection()
    End Sub

    Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click
        ' A zero-length result, as when nothing is picked, leaves the box unchanged.
        Dim GlbNam As String = Project.SelectSystem(SrcTxt.Text)
        If GlbNam.Length > 0 Then
            SrcTxt.Text = GlbNam
            SrcTxt_Validated(Nothing, Nothing)
        End If
    End Sub

    Private Sub SrcTxt_GotFocus(sender As Object, e As EventArgs) Handles SrcTxt.GotFocus
        SrcTxt.SelectAll()
    End Sub

    Private Sub SrcTxt_Validated(sender As Object, e As EventArgs) Handles SrcTxt.Validated
        If Not GenStrings.IsValid(SrcTxt.Text) Then Exit Sub
        ' A numeric entry is taken as an EPSG code and replaced by its alias before the details
        ' are looked up.
        If IsNumeric(SrcTxt.Text) Then
            SrcTxt.Text = Project.FindAliasFromEpsg(CInt(SrcTxt.Text))
        End If
        Dim PrjDat As Project.PrjDatRec = Project.SystemDetails(SrcTxt.Text)
        SrcDes.Text = Project.DisplayDescription(PrjDat)
        ' Recalculating here keeps the projected extents in step with whichever system was just
        ' changed.
        If OidLst.Count > 0 Then CalculateProjection()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt(), ObjKey)
    End Sub

    Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click
        Dim GlbNam As String = Project.SelectSystem(TarTxt.Text)
        If GlbNam.Length > 0 Then
            TarTxt.Text = GlbNam
            TarTxt_Validated(Nothing, Nothing)
        End If
    End Sub

    Private Sub TarTxt_GotFocus(sender As Object, e As EventArgs) Handles TarTxt.GotFocus
        TarTxt.SelectAll()
    End Sub

    Private Sub TarTxt_Validated(sender As Object, e As EventArgs) Handles TarTxt.Validated
        If Not GenStrings.IsValid(TarTxt.Text) Then Exit Sub
        If IsNumeric(TarTxt.Text) Then
            TarTxt.Text = Project.FindAliasFromEpsg(CInt(TarTxt.Text))
        End If
        Dim PrjDat As Project.PrjDatRec = Project.SystemDetails(TarTxt.Text)
        TarDes.Text = Project.DisplayDescription(PrjDat)
        If OidLst.Count > 0 Then CalculateProjection()
    End Sub

    Public Sub CalculateProjection()
        ' Both system names must be present to compute extents; otherwise only the count label is
        ' updated and Accept is enabled.
        If SrcTxt.Text.Length > 0 AndAlso TarTxt.Text.Length > 0 Then
            Dim Ext As New Extents3d
            Dim IsImg As Boolean = False
            Using ActTrn As Transaction = Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction

                For Each OID As ObjectId In OidLst
                    Dim TypCode As Integer = 1
                    ' Erased objects are opened too (openErased is True), and raster images are
                    ' flagged for the warning below.
                    Dim Ent As Entity = ActTrn.GetObject(OID, OpenMode.ForRead, False, True)
                    If TypeOf Ent Is RasterImage Then IsImg = True
                    Select Case TypCode
                        Case Is <> 0
                            ' Only entities that report bounds add to the combined extents.
                            If Ent.Bounds.HasValue Then
                                Ext.AddExtents(Ent.GeometricExtents)
                            End If
                    End Select
                Next
                ActTrn.Commit()
            End Using
            'Original Extents
            OrgMin = Ext.MinPoint
            OrgMax = Ext.MaxPoint
            OrgLLN.Text = Format(OrgMin.Y, FormatStr(4, False))
            OrgLLE.Text = Format(OrgMin.X, FormatStr(4, False))
            OrgLLZ.Text = Format(OrgMin.Z, FormatStr(4, False))
            OrgURN.Text = Format(OrgMax.Y, FormatStr(4, False))
            OrgURE.Text = Format(OrgMax.X, FormatStr(4, False))
            OrgURZ.Text = Format(OrgMax.Z, FormatStr(4, False))
            'Projected Extents
            PrjMin = Project.TransformPoint(SrcTxt.Text, TarTxt.Text, OrgMin)
            PrjMax = Project.TransformPoint(SrcTxt.Text, TarTxt.Text, OrgMax)
            PrjLLN.Text = Format(PrjMin.Y, FormatStr(4, False))
            PrjLLE.Text = Format(PrjMin.X, FormatStr(4, False))
            PrjLLZ.Text = Format(PrjMin.Z, FormatStr(4, False))
            PrjURN.Text = Format(PrjMax.Y, FormatStr(4, False))
            PrjURE.Text = Format(PrjMax.X, FormatStr(4, False))
            PrjURZ.Text = Format(PrjMax.Z, FormatStr(4, False))
            ' The warning reappears on every recalculation while the list holds an image.
            If IsImg Then
                Dim Msg As String = ""
                Msg &= "One or more raster images have been selected as part" & vbCrLf
                Msg &= "of the objects to be projected.  This tool will attempt" & vbCrLf
                Msg &= "to fit the image to the new system but the accuracy of" & vbCrLf
                Msg &= "the projection cannot be guaranteed because CAD engines" & vbCrLf
                Msg &= "do not have the ability the display the change.  As an" & vbCrLf
                Msg &= "example, a rectangular image can become a trapeziod." & vbCrLf
                Msg &= vbCrLf
                Msg &= "Inspect all images after the transformation to determine" & vbCrLf
                Msg &= "if the results are acceptable and make manual adjustments" & vbCrLf
                Msg &= "as necessary.  An accurate polyline will be created on the" & vbCrLf
                Msg &= "same layer as the image for comparison." & vbCrLf
                MsgBox(Msg, MsgBoxStyle.ApplicationModal, "Raster Image Detected")
            End If
        End If
        ObjRes.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
        Accept.Enabled = True
    End Sub

End Class
