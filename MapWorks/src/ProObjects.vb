' Builds a profile drawing from the curves that a plan path crosses. The form restores its
' settings from the registry on load and saves them on close. A path comes either from a picked
' curve or from two picked points, and IntersectObjs turns it into two index-aligned lists: the
' crossings in plan, and (distance, elevation) pairs. Those lists set the elevation range and,
' through the two Validated handlers, the grid extents, and then they enable Accept. Accept can
' mark the crossings with points, builds the profile through the ComDrawing calls, closes the form
' and inserts the result at a picked point, all within one transaction.
#Region "Imports"

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp.GenDateTime
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports MapWorks.ComDrawing
Imports MapWorks.SupExtCurve
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtEditor
Imports MapWorks.AppSupport

#End Region

Public Class ProObjects

#Region "Variables"

    ''' <summary>
    ''' Plan positions of the crossings, sorted by distance along the path and index-aligned with
    ''' ProPts; Accept draws them as points when DrwPts is checked.
    ''' </summary>
    Private PlnPts As New List(Of Point3d)
    ''' <summary>
    ''' Profile points: X is the plan distance along the path and Y is the elevation of the crossed
    ''' object. After sorting, the last item has the largest distance, which HorInt_Validated uses
    ''' for the grid's right end.
    ''' </summary>
    Private ProPts As New List(Of Point2d)

    ''' <summary>
    ''' Registry subkey for this form's two check boxes, and also the help topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "ProIntObj"

#End Region

#Region "ProObjects"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' Everything below, including the insertion after the point prompt, runs in this one
        ' transaction. It is committed even when the prompt is cancelled, so the points and
        ' whatever the drawing calls created are kept; only the block reference is skipped.
        Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            ' Points are added to model space only when the box is checked and a path has produced
            ' crossings.
            If DrwPts.Checked = True And PlnPts.Count > 0 Then
                For Each PtsObj As Point3d In PlnPts
                    Dim ObjPts As New DBPoint(PtsObj)
                    ObjPts.SetDatabaseDefaults()
                    ModSpc.AppendEntity(ObjPts)
                    DbsTrn.AddNewlyCreatedDBObject(ObjPts, True)
                Next
            End If

            BlockAudit(ActDbs)

            Dim ProNme As String = ProNam.Text
            Dim LowLft As New Point3d(ToDouble(GrdLft.Text), ToDouble(GrdBot.Text), 0)
            Dim UppRgt As New Point3d(ToDouble(GrdRgt.Text), ToDouble(GrdTop.Text), 0)

            ' These calls build the profile under the name in ProNam; the block-table lookup after
            ' the prompt depends on them having defined a block with that name.
            DrawInit(ProNme, ToDouble(VerScl.Text))
            DrawSetParms(GrdLay.Text, TxtLay.Text, ToDouble(TxtHgt.Text))
            DrawGrid(ProNme, LowLft, UppRgt, New Point3d(ToDouble(HorInt.Text), ToDouble(VerInt.Text), 0))
            ' The profile line is drawn from ProPts with the current color index and the
            ' Continuous linetype.
            DrawView(ProNme, ProPts, ActDbs.Cecolor.ColorIndex, ObjectId.Null, "Continuous")

            ' The form is made invisible and closed, and DoEvents lets it disappear before the
            ' editor prompts for the insertion point.
            Opacity = 0
            Close()

            DoEvents()

            Dim PtsOpt As New PromptPointOptions(vbCrLf & "DS> Pick Lower Left Point:")
            Dim PtsRes As PromptPointResult = ActEdt.GetPoint(PtsOpt)

            If PtsRes.Status = PromptStatus.OK Then

                Dim BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
                Dim BlkTbr As BlockTableRecord = BlkTbl(ProNme).GetObject(OpenMode.ForRead, False)

                Using BlkRfr As New BlockReference(PtsRes.Value, BlkTbl(ProNme))
                    BlkRfr.SetDatabaseDefaults()
                    ' Unit scale: the vertical scale from VerScl is passed to DrawInit, not to the
                    ' reference.
                    BlkRfr.ScaleFactors = New Scale3d(1, 1, 1)
                    ModSpc.AppendEntity(BlkRfr)
                    DbsTrn.AddNewlyCreatedDBObject(BlkRfr, True)
                End Using

            End If

            DbsTrn.Commit()

        End Using

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Close()

    End Sub

    ''' <summary>
    ''' The grid always starts at distance 0 and ends at the farthest crossing's distance, rounded
    ''' with RoundBy by the horizontal interval taken as an integer. With no crossings, the right
    ''' edge is left as it is. IntersectObjs also calls this handler directly with Nothing
    ''' arguments.
    ''' </summary>
    Private Sub HorInt_Validated(sender As Object, e As EventArgs) Handles HorInt.Validated

        GrdLft.Text = "0.00"
        If ProPts.Count > 0 Then GrdRgt.Text = RoundBy(ProPts.Item(ProPts.Count - 1).X, GenStrings.ToInteger(HorInt.Text) + 0).ToString("0.00")

    End Sub

    ''' <summary>
    ''' Grid and text settings are saved under the SecGenSet subkey and the check boxes under
    ''' ObjKey; MainForm_Load reads the same names back.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", "SecGenSet", "HorInt", HorInt.Text)
        RegPutValue("MapWorks", "SecGenSet", "VerInt", VerInt.Text)
        RegPutValue("MapWorks", "SecGenSet", "VerScl", VerScl.Text)

        RegPutValue("MapWorks", "SecGenSet", "GrdLay", GrdLay.Text)
        RegPutValue("MapWorks", "SecGenSet", "TxtLay", TxtLay.Text)
        RegPutValue("MapWorks", "SecGenSet", "TxtHgt", TxtHgt.Text)

        RegPutValue("MapWorks", ObjKey, "DrwPts", DrwPts.Checked)
        RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If

        If Debugger.IsAttached = False Then Text = "MapWorks " & Text

        ' Defaults apply when the registry holds no value: intervals of 10.0, scale 1.0, layer 0,
        ' text height 0.5, no points drawn and zero elevations ignored.
        HorInt.Text = RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0")
        VerInt.Text = RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0")
        VerScl.Text = RegGetValue("MapWorks", "SecGenSet", "VerScl", "1.0")

        GrdLay.Text = RegGetValue("MapWorks", "SecGenSet", "GrdLay", "0")
        TxtLay.Text = RegGetValue("MapWorks", "SecGenSet", "TxtLay", "0")
        TxtHgt.Text = RegGetValue("MapWorks", "SecGenSet", "TxtHgt", "0.5")

        DrwPts.Checked = RegGetValue("MapWorks", ObjKey, "DrwPts", False)
        IgnZer.Checked = RegGetValue("MapWorks", ObjKey, "IgnZer", True)

        Using TrnSet As Transaction = ActDbs.TransactionManager.StartTransaction

            ' The layers arrive sorted by name, and each layer's check state is set from the
            ' Boolean the dictionary holds for it.
            Dim LayVis As SortedDictionary(Of String, Boolean) = LayerVisDictionary(ActDbs, False)
            For Each KeyVal As KeyValuePair(Of String, Boolean) In LayVis
                Dim Indx As Integer = ProLay.Items.Add(KeyVal.Key)
                ProLay.SetItemChecked(Indx, KeyVal.Value)
            Next

            Dim LayLst As List(Of String) = LayerList(ActDbs, False)
            GrdLay.Items.AddRange(LayLst.ToArray)
            TxtLay.Items.AddRange(LayLst.ToArray)

            ' A new profile name is proposed from DateTimeKey; Accept later uses it as the block
            ' name.
            ProNam.Text = DateTimeKey(Nothing)

        End Using

    End Sub

    Private Sub PikObj_Click(sender As Object, e As EventArgs) Handles PikObj.Click

        Dim PtsOpt As New PromptEntityOptions(vbLf & "DS> Select Profile Path:")
        PtsOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' The False argument lets any class derived from Curve be picked, not only Curve itself.
        PtsOpt.AddAllowedClass(GetType(Curve), False)

        Dim PtsRes As PromptEntityResult = ActEdt.GetEntity(PtsOpt)
        If PtsRes.Status = PromptStatus.OK Then

            Using ObjTrn As Transaction = ActDbs.TransactionManager.StartTransaction

                Dim ObjCrv As Curve = PtsRes.ObjectId.GetObject(OpenMode.ForRead)
                ' The path stays highlighted while the crossings are computed, and its ObjectId is
                ' passed so that the path is not crossed with itself.
                ObjCrv.Highlight()
                IntersectObjs(SupExtCurve.Points(ObjCrv, New PointParms(-1)), ObjCrv.ObjectId)
                ObjCrv.Unhighlight()

                ObjTrn.Commit()

            End Using

        End If

        DoEvents()

    End Sub

    Private Sub PikPts_Click(sender As Object, e As EventArgs) Handles PikPts.Click

        ' The form is hidden so points can be picked in the drawing, and it is shown again whether
        ' or not both picks succeed.
        FormHide(ActEdt, Me, False)

        Dim StrOpt As New PromptPointOptions(vbCrLf & "DS> Starting Point:")
        Dim SrtRes As PromptPointResult = ActEdt.GetPoint(StrOpt)

        If SrtRes.Status = PromptStatus.OK Then

            Dim EndOpt As New PromptPointOptions(vbCrLf & "DS> Ending Point:")
            ' The end-point prompt rubber-bands from the start point.
            EndOpt.UseBasePoint = True
            EndOpt.BasePoint = SrtRes.Value
            Dim EndRes As PromptPointResult = ActEdt.GetPoint(EndOpt)

            If EndRes.Status = PromptStatus.OK Then

                ' Two picks give a single straight path segment, and ObjectId.Null excludes no
                ' object.
                Dim IncPts As New List(Of Point3d)
                IncPts.Add(SrtRes.Value)
                IncPts.Add(EndRes.Value)

                IntersectObjs(IncPts, ObjectId.Null)

            End If

        End If

        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Crosses the path (PthPts, in plan) with the curves on the checked layers, the path object
    ''' PthOid left out. Each crossing gives a profile point: the distance along the path and the
    ''' crossed object's elevation there. PlnPts keeps the crossings in plan for Accept.
    ''' </summary>
    Private Sub IntersectObjs(PthPts As List(Of Point3d), PthOid As ObjectId)

        ' Both lists are cleared first, so a path with fewer than two points leaves them empty.
        PlnPts.Clear()
        ProPts.Clear()
        If PthPts.Count < 2 Then Exit Sub

        Dim LayChk As New List(Of String)
        ' Layer names are compared in upper case, so the match ignores case.
        For Each LayNam As String In ProLay.CheckedItems
            LayChk.Add(LayNam.ToUpper)
        Next

        Dim Found As New List(Of KeyValuePair(Of Double, Point3d))
        Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForRead)
        For Each EntOid As ObjectId In ModSpc
            If EntOid = PthOid Then Continue For
            Dim ObjEnt As Entity = EntOid.GetObject(OpenMode.ForRead)
            ' Only curves on checked layers count; every other entity in model space is skipped.
            If Not TypeOf ObjEnt Is Curve OrElse Not LayChk.Contains(ObjEnt.Layer.ToUpper) Then Continue For
            Dim ObjPts As List(Of Point3d) = SupExtEntity.Points(ObjEnt, New PointParms(-1))
            ' A closed curve gets its first point appended so that its closing segment is tested
            ' too; with two or fewer points, nothing is added.
            If CType(ObjEnt, Curve).Closed AndAlso ObjPts.Count > 2 Then ObjPts.Add(ObjPts(0))
            ' PthDis is the plan length of the path segments before segment P, restarted for each
            ' object.
            Dim PthDis As Double = 0
            For P As Integer = 0 To PthPts.Count - 2
                Dim P1 As Point3d = PthPts(P), P2 As Point3d = PthPts(P + 1)
                ' Only X and Y are used, so distances are plan lengths whatever the path's
                ' elevation.
                Dim SegLen As Double = Math.Sqrt((P2.X - P1.X) ^ 2 + (P2.Y - P1.Y) ^ 2)
                For O As Integer = 0 To ObjPts.Count - 2
                    Dim Q1 As Point3d = ObjPts(O), Q2 As Point3d = ObjPts(O + 1)
                    ' Den is the 2D cross product of the two segment directions. Near zero, the
                    ' segments are parallel or collinear and are skipped, so overlapping runs give
                    ' no crossing.
                    Dim Den As Double = (P2.X - P1.X) * (Q2.Y - Q1.Y) - (P2.Y - P1.Y) * (Q2.X - Q1.X)
                    If Math.Abs(Den) < 0.000000001 Then Continue For
                    ' T is the fraction along the path segment and U the fraction along the object
                    ' segment. Example: for path (0,0)-(10,0) and object (5,-5,100)-(5,5,110), Den
                    ' = 100, T = 50/100 = 0.5 and U = 50/100 = 0.5.
                    Dim T As Double = ((Q1.X - P1.X) * (Q2.Y - Q1.Y) - (Q1.Y - P1.Y) * (Q2.X - Q1.X)) / Den
                    Dim U As Double = ((Q1.X - P1.X) * (P2.Y - P1.Y) - (Q1.Y - P1.Y) * (P2.X - P1.X)) / Den
                    ' Both fractions must lie in 0..1, ends included, for the two segments to
                    ' actually meet.
                    If T < 0 OrElse T > 1 OrElse U < 0 OrElse U > 1 Then Continue For
                    ' A crossing at a shared vertex counts once: with the segment it starts.
                    If (U > 1 - 0.000000001 AndAlso O < ObjPts.Count - 2) OrElse (T > 1 - 0.000000001 AndAlso P < PthPts.Count - 2) Then Continue For
                    ' X and Y come from the path, while Z is interpolated along the object
                    ' segment. In the example above, the point is (5,0,105), stored with distance
                    ' 0 + 0.5*10 = 5.
                    Dim IntPnt As New Point3d(P1.X + T * (P2.X - P1.X), P1.Y + T * (P2.Y - P1.Y), Q1.Z + U * (Q2.Z - Q1.Z))
                    ' Objects at zero elevation are left out when IgnZer is checked.
                    If IgnZer.Checked AndAlso IntPnt.Z = 0 Then Continue For
                    Found.Add(New KeyValuePair(Of Double, Point3d)(PthDis + T * SegLen, IntPnt))
                Next
                PthDis += SegLen
            Next
        Next

        ' Sorting by distance puts crossings from different objects into path order, and PlnPts
        ' and ProPts are filled in that same order.
        Found.Sort(Function(A, B) A.Key.CompareTo(B.Key))
        For Each Fnd As KeyValuePair(Of Double, Point3d) In Found
            PlnPts.Add(Fnd.Value)
            ProPts.Add(New Point2d(Fnd.Key, Fnd.Value.Z))
        Next
        EchoString(ActEdt, "DS> " & ProPts.Count & " Intersections Found", True)
        If ProPts.Count = 0 Then Exit Sub

        Dim ElvLst As New List(Of Double)
        For Each Pnt As Point2d In ProPts
            ElvLst.Add(Pnt.Y)
        Next
        ' These boxes are read back as text by VerInt_Validated.
        ElvMin.Text = Format(GenDouble.Minimum(ElvLst), "0.00")
        ElvMax.Text = Format(GenDouble.Maximum(ElvLst), "0.00")

        ' Both handlers are called directly to refresh the grid extents from the new crossings.
        HorInt_Validated(Nothing, Nothing)
        VerInt_Validated(Nothing, Nothing)

        ' Accept is enabled only here, after at least one crossing was found.
        Accept.Enabled = True

    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click

        ' Checks every layer, so the next path is crossed with curves on all layers.
        For Lay As Integer = 0 To ProLay.Items.Count - 1
            ProLay.SetItemChecked(Lay, True)
        Next

    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click

        For Lay As Integer = 0 To ProLay.Items.Count - 1
            ProLay.SetItemChecked(Lay, False)
        Next

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub VerInt_Validated(sender As Object, e As EventArgs) Handles VerInt.Validated

        ' The top is the highest elevation rounded with RoundBy by the vertical interval, and the
        ' bottom passes the interval negated. Both are read from the ElvMax and ElvMin text, so
        ' before any crossings they use whatever those boxes hold.
        GrdTop.Text = RoundBy(ToDouble(ElvMax.Text), GenStrings.ToInteger(VerInt.Text) + 0).ToString("0.00")
        GrdBot.Text = RoundBy(ToDouble(ElvMin.Text), -GenStrings.ToInteger(VerInt.Text)).ToString("0.00")

    End Sub

#End Region

End Class
