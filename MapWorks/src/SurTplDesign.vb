' Sweeps a cross-section template, stored as a block, along a picked path and draws the result as
' 3D polylines. Every Polyline in the block supplies offset/height pairs, MText labels mark
' template points whose positions are joined from station to station, and Rays define side slopes
' that are projected onto a named surface. Load restores saved settings and fills the block and
' surface lists that Accept and the preview rely on, and FormClosing saves the settings back.
' Accept does all its drawing inside one transaction and can group the results with the path.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class SurTplDesign
    ''' <summary>
    ''' Stays True until Load has filled the form, so BlkLst_SelectedIndexChanged does not try to
    ''' build a preview while the lists are still being populated.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Names the registry subkey for the saved settings and the help topic shown by ShoHlp.
    ''' </summary>
    Private ObjKey As String = "SurTplDes"
    ''' <summary>
    ''' A surface and a block must be chosen before the form hides and asks for a path. The form
    ''' closes afterwards even if the pick is cancelled, and in that case nothing is drawn.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Validations
        If GenStrings.IsValid(SurNam.Text) Then
            If GenStrings.IsValid(BlkLst.Text) Then
                ' Hides the form so the path can be picked in the drawing.
                FormHide(ActEdt, Me, False)
                ' ==============================================================================================
                Dim TrgOpt = New PromptEntityOptions(vbLf & "DS> Path Object:")
                TrgOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
                TrgOpt.AddAllowedClass(GetType(Polyline), True)
                TrgOpt.AddAllowedClass(GetType(Polyline2d), True)
                TrgOpt.AddAllowedClass(GetType(Polyline3d), True)
                Dim TrgRes As PromptEntityResult = ActEdt.GetEntity(TrgOpt)
                If TrgRes.Status = PromptStatus.OK Then
                    Dim GrpObt As New List(Of ObjectId)
                    ' Taken before the transaction opens and later used as the key under which the
                    ' group is stored in the group dictionary.
                    Dim DteKey As String = GenDateTime.DateTimeKey(Nothing)
                    Using Trans As Transaction = ActDbs().TransactionManager.StartTransaction
                        Dim BlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                        Dim PthEnt As Entity = DirectCast(TrgRes.ObjectId.GetObject(OpenMode.ForRead), Entity)
                        Dim BlkTbr As BlockTableRecord = BlockRecByName(ActDbs, BlkLst.Text, OpenMode.ForRead)

                        Dim PthPts As New List(Of Point2d)
                        ' Keyed by the label's MText contents, so two labels with the same text
                        ' make Add throw.
                        Dim SrvPts As New Dictionary(Of String, Point2d)
                        Dim AuxPts As New List(Of KeyValuePair(Of Point2d, Point2d))
                        ' Classify Collection
                        Dim BlkObj As Entity
                        ' Entities other than MText, Polyline and Ray are ignored.
                        For Each BlkObt As ObjectId In BlkTbr
                            BlkObj = DirectCast(BlkObt.GetObject(OpenMode.ForRead), Entity)
                            If TypeOf BlkObj Is MText Then
                                ' ===== Section Data
                                Dim Txt As MText = DirectCast(BlkObj, MText)
                                SrvPts.Add(Txt.Text, SupExtPoint3d.To2D(Txt.Location))
                            ElseIf TypeOf BlkObj Is Polyline Then
                                ' ===== Surface Path
                                Dim Pth As Polyline = DirectCast(BlkObj, Polyline)
                                ' X is the horizontal offset from the path (negative to the left,
                                ' positive to the right) and Y is the height above it. With
                                ' several polylines, their vertices are concatenated in block
                                ' order.
                                For Each PthPnt As Point3d In SupExtCurve.Points(Pth, New PointParms)
                                    PthPts.Add(New Point2d(PthPnt.X, PthPnt.Y))
                                Next
                            ElseIf TypeOf BlkObj Is Ray Then
                                ' ===== Auxilary Data
                                Dim Aux As Ray = DirectCast(BlkObj, Ray)
                                ' The ray's base is a template point, and the base-to-second-point
                                ' vector gives the side slope used below.
                                AuxPts.Add(New KeyValuePair(Of Point2d, Point2d)(SupExtPoint3d.To2D(Aux.BasePoint), SupExtPoint3d.To2D(Aux.SecondPoint)))
                            End If
                        Next
                        ' Evaluate Param
                        If PthPts.Count > 1 Then
                            Dim PthCrv As Curve = DirectCast(PthEnt, Curve)
                            ' Stations are measured along a flattened copy so that distances are
                            ' plan lengths; elevations are recovered from the original curve
                            ' further down.
                            Dim PthFlt As Curve = SupExtCurve.Flattened(PthCrv)
                            Dim PthLen As Double = SupExtCurve.Length2D(PthFlt)
                            ' CInt rounds to the nearest whole number, and StrInt then spreads the
                            ' length evenly. For example, a length of 105 with an interval of 10
                            ' gives CInt(10.5) = 10 steps of 10.5 each.
                            Dim StrNum As Integer = CInt(PthLen / CDbl(TarInt.Value))
                            Dim StrInt As Double = PthLen / StrNum
                            ' Iterate
                            Dim KeyTrm As String = GenDateTime.DateTimeKey(Nothing) & "-"
                            Dim ParDst As New Dictionary(Of String, List(Of Point3d))
                            ' The total is StrNum, matching one bump per loop pass apart from the
                            ' extra closing station.
                            ProgressInit(ActEdt, "Evaluating:", CLng(PthLen / StrInt))
                            ' The bound is inclusive, so there are StrNum + 1 sections. The last
                            ' one uses PthLen directly, so it lands exactly on the path end
                            ' instead of relying on StrNum * StrInt.
                            For StrIdx As Integer = 0 To StrNum
                                Dim StrDst As Double = If(StrIdx = StrNum, PthLen, StrIdx * StrInt)
                                Dim StrPnt As Point3d = SupExtCurve.PointAtDist(PthFlt, StrDst, True)
                                Dim StrAng As Double = SupExtCurve.DirectionAtPoint(PthFlt, StrPnt, 0.01)
                                Dim StrPrm As Double = PthFlt.GetParameterAtPoint(StrPnt)
                                ' The parameter found on the flattened copy is reused on the
                                ' original curve to get the 3D station point, and that point
                                ' supplies the station elevation.
                                Dim StrPlc As Point3d = PthCrv.GetPointAtParameter(StrPrm)
                                ' Adding 270 and 90 to the path direction gives the two
                                ' perpendicular headings, so the angles are in degrees.
                                Dim LftAng As Double = StrAng + 270
                                Dim RgtAng As Double = StrAng + 90

                                Dim PntDat As New List(Of Point3d)
                                For Each SrvPth As Point2d In PthPts
                                    Dim SrvPnt As New Point3d
                                    ' Evaluate Parallel Point ( Flat )
                                    If SrvPth.X = 0 Then
                                        SrvPnt = StrPlc
                                    ElseIf SrvPth.X < 0 Then
                                        SrvPnt = ExtMath.PntPolar(StrPlc, LftAng, Math.Abs(SrvPth.X), Double.MinValue)
                                    ElseIf SrvPth.X > 0 Then
                                        SrvPnt = ExtMath.PntPolar(StrPlc, RgtAng, Math.Abs(SrvPth.X), Double.MinValue)
                                    End If
                                    ' The template height is added to the station elevation, not
                                    ' to the surface.
                                    SupExtPoint3d.SetElevAbsolute(SrvPnt, StrPlc.Z + SrvPth.Y)
                                    ' Check for Parametrized Values
                                    If SrvPts.Count > 0 Then
                                        For Each SrvKvp As KeyValuePair(Of String, Point2d) In SrvPts
                                            ' Every key shares this run's prefix. Each label
                                            ' therefore builds one list that gains a point at
                                            ' every station where its template point matches.
                                            Dim SrvKey As String = KeyTrm & SrvKvp.Key
                                            Dim SrvVle As Point2d = SrvKvp.Value
                                            If SrvVle.Equals(SrvPth) Then
                                                ' Check if Dictionary Exists
                                                If Not ParDst.ContainsKey(SrvKey) Then
                                                    ParDst.Add(SrvKey, New List(Of Point3d)({SrvPnt}))
                                                Else
                                                    ParDst(SrvKey).Add(SrvPnt)
                                                End If
                                            End If
                                        Next
                                    End If
                                    PntDat.Add(SrvPnt)
                                Next
                                ' Auxilary Points
                                Dim DstOff As Double = 100.0
                                ' Counts points inserted at the front of PntDat at this station,
                                ' so template indices must be shifted by it when reading PntDat.
                                Dim InsOff As Integer = 0
                                For Each AuxPor As KeyValuePair(Of Point2d, Point2d) In AuxPts
                                    Dim Ori As Point2d = AuxPor.Key
                                    Dim Dst As Point2d = AuxPor.Value
                                    Dim Ins As Integer = -1
                                    Dim Ang As Double = 0.0
                                    ' A ray pointing left attaches to the first occurrence of its
                                    ' base in the template, and one pointing right to the last
                                    ' occurrence. A vertical ray leaves Ins at -1 and is skipped.
                                    If Dst.X < Ori.X Then
                                        Ang = LftAng
                                        Ins = PthPts.IndexOf(Ori)
                                    ElseIf Dst.X > Ori.X Then
                                        Ang = RgtAng
                                        Ins = PthPts.LastIndexOf(Ori)
                                    End If
                                    If Ins > -1 Then
                                        Dim Orx As Point3d = PntDat(Ins + InsOff)
                                        Dim OrxElv As Double = Surfaces.ElevAtPoint(Orx, SurNam.Text)
                                        Dim DelH As Double = Dst.Y - Ori.Y
                                        Dim DelX As Double = Dst.X - Ori.X
                                        ' This is a rise-over-run ratio. For example, a ray from
                                        ' (-5, 0) to (-7, -1) gives -1 / 2 = -0.5, so the probe
                                        ' ends 100 units out and 50 units below the template end.
                                        Dim Sin As Double = DelH / Math.Abs(DelX)
                                        Dim AdjDel As Double = DstOff * Sin
                                        Dim AxrDst As Point3d = ExtMath.PntPolar(Orx, Ang, DstOff, Orx.Z + AdjDel)
                                        Dim AxrInt As Point3d = Surfaces.Intersection(SurNam.Text, Orx, AxrDst)

                                        ' An intersection equal to the default origin point is
                                        ' treated as no hit, and nothing is added.
                                        If Not AxrInt.Equals(New Point3d) Then
                                            ' Only rays based on the first or last template point
                                            ' add a daylight point: at the front for the left side
                                            ' and at the end for the right side. Hits from any
                                            ' other template point are discarded.
                                            If Ins = 0 Then
                                                PntDat.Insert(0, AxrInt)
                                                InsOff += 1
                                                Dim AxrKey As String = KeyTrm & "LFT"
                                                If Not ParDst.ContainsKey(AxrKey) Then
                                                    ParDst.Add(AxrKey, New List(Of Point3d)({AxrInt}))
                                                Else
                                                    ParDst(AxrKey).Add(AxrInt)
                                                End If
                                            ElseIf Ins = PthPts.Count - 1 Then
                                                PntDat.Add(AxrInt)
                                                Dim AxrKey As String = KeyTrm & "RGT"
                                                If Not ParDst.ContainsKey(AxrKey) Then
                                                    ParDst.Add(AxrKey, New List(Of Point3d)({AxrInt}))
                                                Else
                                                    ParDst(AxrKey).Add(AxrInt)
                                                End If
                                            End If

                                        End If
                                    End If
                                Next
                                ' Draw Profiles
                                SupExtPoint3d.PurgeDups(PntDat, True)
                                If PntDat.Count > 1 Then
                                    Using Trv As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(PntDat), False)
                                        Trv.SetDatabaseDefaults()
                                        ' The section takes its entity properties (layer, colour,
                                        ' linetype and so on) from the picked path.
                                        Trv.SetPropertiesFrom(PthEnt)
                                        BlkRec.AppendEntity(Trv)
                                        Trans.AddNewlyCreatedDBObject(Trv, True)
                                        GrpObt.Add(Trv.ObjectId)
                                    End Using
                                End If
                                ProgressBump(ActEdt)
                                ' Lets the progress display and the UI update during long runs.
                                GenSystem.DoEvents()
                            Next
                            ProgressStop(ActEdt)
                            ' Draw Parametrized
                            For Each ParKvp As KeyValuePair(Of String, List(Of Point3d)) In ParDst
                                If ParKvp.Value.Count > 1 Then
                                    Using Trv As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(ParKvp.Value), False)
                                        Trv.SetDatabaseDefaults()
                                        Trv.SetPropertiesFrom(PthEnt)
                                        BlkRec.AppendEntity(Trv)
                                        Trans.AddNewlyCreatedDBObject(Trv, True)
                                        GrpObt.Add(Trv.ObjectId)
                                    End Using
                                End If
                            Next
                        End If
                        ' : Grouping
                        If GrpRes.Checked Then
                            Dim EntCol As ObjectIdCollection = SupExtObjectId.ToCollection(GrpObt)
                            EntCol.Add(TrgRes.ObjectId)
                            ' Adding to Database
                            Dim GrpDic As DBDictionary = DirectCast(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
                            Dim GrpSet As New Group("Added: " & Format(Now, ""), True)
                            GrpDic.SetAt(DteKey, GrpSet)
                            ActTrn.AddNewlyCreatedDBObject(GrpSet, True)
                            GrpSet.Append(EntCol)
                        End If
                        Trans.Commit()
                    End Using
                End If
                ' Closing runs FormClosing, which saves the current settings.
                Close()
            Else
                MsgBox("No Block Selected", MsgBoxStyle.Exclamation, Text)
            End If
        Else
            MsgBox("No Surface Selected", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    ''' <summary>
    ''' Shows a preview of the chosen block. AutoCAD renders a capture at the picture box size,
    ''' while BricsCAD uses the block's stored preview icon stretched to fit.
    ''' </summary>
    Private Sub BlkLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BlkLst.SelectedIndexChanged
        If Not IsInit Then
            Using Trans As Transaction = ActDbs().TransactionManager.StartTransaction
                Dim BlkRec As BlockTableRecord = BlockRecByName(ActDbs, BlkLst.Text, OpenMode.ForRead)
                ' CAD Picturebox
                If ProductType(ActEdt) = ProductEnum.AutoCAD Then
                    PrvImg.Image = SupExtBridge.ImageCapture(BlkRec, PrvImg.Width, PrvImg.Height, Color.Transparent)
                ElseIf ProductType(ActEdt) = ProductEnum.BricsCAD Then
                    PrvImg.Image = BlkRec.PreviewIcon
                    PrvImg.SizeMode = PictureBoxSizeMode.StretchImage
                End If
                Trans.Commit()
            End Using
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' These values are read back in Load.
        RegPutValue("MapWorks", ObjKey, "TarInt", TarInt.Value)
        RegPutValue("MapWorks", ObjKey, "GrpRes", GrpRes.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If
        ' Vars
        TarInt.Value = CDec(RegGetValue("MapWorks", ObjKey, "TarInt", 10.0))
        GrpRes.Checked = CBool(RegGetValue("MapWorks", ObjKey, "GrpRes", False))
        ' Block List
        Using Trans As Transaction = ActDbs().TransactionManager.StartTransaction
            BlkLst.Items.AddRange(BlockList(ActDbs, False, False).ToArray)
            ' Surface List
            SurNam.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict))
            ' The first surface is preselected, but no block is, so the block check in Accept
            ' still applies. Accept stays disabled if either list is empty.
            If SurNam.Items.Count > 0 Then
                SurNam.Text = CStr(SurNam.Items(0))
            Else
                ' Cant Proceed, No Surface
                Accept.Enabled = False
            End If
            If BlkLst.Items.Count = 0 Then
                ' Cant Proceed, No Existing Blocks
                Accept.Enabled = False
            End If
            Trans.Commit()
        End Using
        ' From here on, block selections update the preview.
        IsInit = False
        Accept.Focus()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' Opens the help topic keyed by ObjKey.
        ShowHelp(ActEdt, ObjKey)
    End Sub
End Class
