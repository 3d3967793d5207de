Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Class PntConvText

  ''' <summary>
  ''' Serves as the registry subkey for saved settings and as the help topic.
  ''' </summary>
  Private ObjKey As String = "PntCnvTxt"
  Private WrkLst As List(Of ObjectId) = New List(Of ObjectId)

  ''' <summary>
  ''' A segment: either a line to test for crossings or a text-to-point joining line.
  ''' </summary>
  Private Structure CheckVector
    Dim BegPnt As Point3d
    Dim EndPnt As Point3d
  End Structure

  Private Structure TextBounds
    Dim TxtStr As String
    ''' <summary>
    ''' Corner points from SupExtText.Boundary. The candidate search reads indices 0 to 3.
    ''' </summary>
    Dim BndPts As List(Of Point3d)
    Dim FndPnt As Point3d
    ''' <summary>
    ''' Starts as the extents center and is replaced by the candidate on the text that is closest to
    ''' a source point.
    ''' </summary>
    Dim PrePnt As Point3d
    Dim TxtOid As ObjectId
  End Structure

  Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

    'Build some useful collections here
    Dim WrkLst As New List(Of ObjectId)
    ' Holds the text-to-point segments drawn when Line Between is chosen.
    Dim VftLst As New List(Of CheckVector)
    Dim PtsLst As New List(Of SurveyPoint)
    ' Numbers already used, so that a repeated number from text makes no second point.
    Dim PtNoLst As New List(Of String)

    ' Work done through Tsx is kept only if Commit below is reached. An exception before it leaves
    ' the transaction uncommitted when Using disposes it.
    Using Tsx As Transaction = ActDbs.TransactionManager.StartTransaction

      ' Model space is opened for write because Line Between appends entities to it.
      Dim Btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

      ' With None, each text's own insertion point becomes the point and no distance search runs.
      ' Only Number, Elevation (1) and Description take a value from the text; other Text options
      ' give a bare point.
      If OthNon.Checked Then

        'Make my points then delete the text or not.
        For Each Oid As ObjectId In Me.WrkLst

          'Prepare a working Point Name
          Dim Txt As String = ""
          Dim WrkPts As New SurveyPoint

          'Convert the MText to a Point Location
          Dim Ent As Entity = Oid.GetObject(OpenMode.ForRead)

          If TypeOf Ent Is MText Then

            Dim Mtx As MText = CType(Ent, MText)
            WrkPts.Location = Mtx.Location
            Txt = Mtx.Text

          ElseIf TypeOf Ent Is DBText Then

            Dim Dbx As DBText = CType(Ent, DBText)
            WrkPts.Location = Dbx.Position
            Txt = Dbx.TextString

          End If

          'Evaluate acccording to the radio buttons.
          If TxtNum.Checked Then

            ' Unlike the proximity branch, repeated numbers are not filtered here.
            WrkPts.Point = Txt

          ElseIf TxtEl1.Checked Then

            ' The elevation is read from the text after non-numeric characters are stripped.
            WrkPts.Location.SetElevAbsolute(GenStrings.ToDouble(GenStrings.StripNonNumber(Txt, True)))

          ElseIf TxtDes.Checked Then

            WrkPts.RawDescription = Txt

          End If

          'Add the point info
          PtsLst.Add(WrkPts)
          ' This adds to the local WrkLst declared at the top of this method, which shadows
          ' Me.WrkLst and lists what TxtDel erases. Me.WrkLst stays the selection being read.
          WrkLst.Add(Oid)

        Next Oid

      Else

        'Prepare a much more complex list of points.
        Dim ToRemove As New List(Of ObjectId)
        Dim TxtBnds As New List(Of TextBounds)
        Dim TxtOid As TextBounds

        For Each Oid As ObjectId In Me.WrkLst

          TxtOid = New TextBounds
          Dim Ent As Entity = Oid.GetObject(OpenMode.ForRead)

          'Set the midpoint of the bounds stuff.  We need that later.
          TxtOid.PrePnt = Ent.GeometricExtents.Center

          If TypeOf Ent Is MText Then

            Dim Mtx As MText = CType(Ent, MText)
            Dim Txt As String = Mtx.Text

            ' Line breaks become "|" so that Num/Elev can split a two-line MText into a number
            ' (first line) and an elevation (last line).
            Txt = Txt.Replace(vbCrLf, "|")
            TxtOid.BndPts = SupExtText.Boundary(Mtx)

            TxtOid.TxtStr = Txt
            TxtOid.TxtOid = Oid
            TxtBnds.Add(TxtOid)
            ToRemove.Add(Oid)

          ElseIf TypeOf Ent Is DBText Then

            Dim Dbx As DBText = CType(Ent, DBText)
            TxtOid.BndPts = SupExtText.Boundary(Dbx)

            TxtOid.TxtStr = Dbx.TextString
            TxtOid.TxtOid = Oid
            TxtBnds.Add(TxtOid)
            ToRemove.Add(Oid)

          End If

          'We know we won't do anything to it
          'because, we still want to remove it.
          WrkLst.Add(Oid)

        Next Oid

        'Take out the bits to remove the text no matter what.
        For Each Oid As ObjectId In ToRemove
          ' Text ids are dropped from the selection only after the loop above, because removing
          ' items from Me.WrkLst while enumerating it would throw. The geometry loops below then
          ' see only non-text objects.
          Me.WrkLst.Remove(Oid)
        Next Oid

        'If we need any other objects aside from text, do it now.
        Dim SrcPts As New List(Of Point3d)

        'Build the Source Points List.
        If OthNod.Checked Then

          For Each Oid As ObjectId In Me.WrkLst

            Dim Ent As Entity = CType(Tsx.GetObject(Oid, OpenMode.ForRead), Entity)

            If TypeOf Ent Is Circle Then

              Dim Ncl As Circle = CType(Ent, Circle)
              SrcPts.Add(Ncl.Center)

            ElseIf TypeOf Ent Is Ellipse Then

              Dim Ncl As Ellipse = CType(Ent, Ellipse)
              SrcPts.Add(Ncl.Center)

            ElseIf TypeOf Ent Is BlockReference Then

              Dim Ncl As BlockReference = CType(Ent, BlockReference)
              SrcPts.Add(Ncl.Position)

            ElseIf TypeOf Ent Is DBPoint Then

              Dim Ncl As DBPoint = CType(Ent, DBPoint)
              SrcPts.Add(Ncl.Position)

            End If

            WrkLst.Add(Oid)

          Next Oid

        ElseIf OthLin.Checked Then

          'Fetch our length from the Text.
          Dim LinLen As Double = CType(Me.LinLen.Text, Double)

          'Prepare a dictionary for our ObjectId.
          Dim Lines As New Dictionary(Of ObjectId, CheckVector)

          For Each Oid As ObjectId In Me.WrkLst

            ' Remaining ids that are not a Line, such as objects picked under another option, give
            ' no crossings.
            Dim Lne As Line = TryCast(Tsx.GetObject(Oid, OpenMode.ForRead), Line)
            ' Lines longer than LinLen give no crossings but are still listed for erasing.
            If Lne IsNot Nothing AndAlso Lne.Length2D <= LinLen Then

              Dim CnkVec As New CheckVector
              CnkVec.BegPnt = Lne.StartPoint
              CnkVec.EndPnt = Lne.EndPoint

              Lines.Add(Oid, CnkVec)

            End If

            'We know we won't do anything to it
            'because, we still want to remove it.
            WrkLst.Add(Oid)

          Next Oid

          'Using the dictionary of lines, check each for an intersection.
          For Each Oid As ObjectId In Me.WrkLst

            ' Every pair is visited twice, once in each order. The Contains check below keeps one
            ' point for a crossing when both orders return the same point.
            If Lines.ContainsKey(Oid) Then

              Dim CnkVec As CheckVector = Lines(Oid)

              For Each TrgOid As ObjectId In Me.WrkLst

                If Not Oid.Equals(TrgOid) Then

                  Dim IntPnt As New Point3d

                  If Lines.ContainsKey(TrgOid) Then

                    Dim TrgVec As CheckVector = Lines(TrgOid)
                    If ExtMath.PntIntDirDir(CnkVec.BegPnt, CnkVec.EndPnt, TrgVec.BegPnt, TrgVec.EndPnt, IntPnt) = 1 Then

                      'Look to see if the parent chunk vector is level.
                      If CnkVec.BegPnt.Z.Equals(CnkVec.EndPnt.Z) Then

                        'Look to see if the resulting target vector is level.
                        If TrgVec.BegPnt.Z.Equals(TrgVec.EndPnt.Z) Then

                          'Now, we must compare the two.
                          'This is needed to ensure that 3D lines
                          'produce no results but if its all level, we can have it.
                          If CnkVec.BegPnt.Z.Equals(TrgVec.BegPnt.Z) Then

                            'When all of the above is true, we can adjust the elevation to our liking
                            'because all points are true and equal.
                            IntPnt = New Point3d(IntPnt.X, IntPnt.Y, CnkVec.BegPnt.Z)

                          End If
                        End If
                      End If

                      'Disable dupe points here.
                      If Not SrcPts.Contains(IntPnt) Then
                        SrcPts.Add(IntPnt)
                      End If
                    End If
                  End If
                End If
              Next TrgOid
            End If
          Next Oid

        ElseIf OthCen.Checked Then

          ' CType throws on text that is not a number, so LinLen must hold a numeric value
          ' whenever Lines or GeoCenter is used.
          Dim LinLen As Double = CType(Me.LinLen.Text, Double)

          For Each Oid As ObjectId In Me.WrkLst

            Dim Ext As Extents3d = CType(Oid.GetObject(OpenMode.ForRead), Entity).GeometricExtents
            ' Only shapes whose extents fit within LinLen in both width and height give a source
            ' point, which is their extents center.
            If Ext.Width <= LinLen AndAlso Ext.Height <= LinLen Then

              SrcPts.Add(Ext.Center)

            End If

          Next Oid

        End If

        'Begin Processing Check.
        If TxtEl2.Checked Then

          'When we get here, we have the points to add to.
          Dim UnqBnd As New List(Of TextBounds)

          For Each SrcPnt As Point3d In SrcPts

            For Each TxtBnd1 As TextBounds In TxtBnds

              For Each TxtBnd2 As TextBounds In TxtBnds

                If Not TxtBnd1.Equals(TxtBnd2) Then

                  Dim Cen1 As Point3d = SupExtPoint3d.Centroid(TxtBnd1.BndPts, GenShared.CentroidMethod.ParallelogramMethod2)
                  Dim Cen2 As Point3d = SupExtPoint3d.Centroid(TxtBnd2.BndPts, GenShared.CentroidMethod.ParallelogramMethod2)

                  If GenDouble.FuzzEqual(Cen1.Y, Cen2.Y, 0.01) Then
                  End If
                End If

              Next TxtBnd2

            Next TxtBnd1

          Next SrcPnt

          'Clear the old list and make it equal to this one.
          TxtBnds.Clear()
          TxtBnds.AddRange(UnqBnd.ToArray)

        End If

        ' With no source points, no text becomes a point, though the text stays on the erase list.
        If SrcPts.Count > 0 Then

          'Build a distance here for speed.
          Dim MaxDis As Double = GenStrings.ToDouble(Me.MaxDis.Text)

          'Begin Evaluating the text boundaries.
          ProgressInit(ActEdt, "Evaluating: ", TxtBnds.Count)

          'As we add things, they should potentially be removed from the
          'source point and target text lists so no duplicate numbers or
          'elevations or descriptions are sourced.  We are already using
          'an autonaming scheme when all else fails so that numeric and
          'description are available.

          For Each TxtBnd As TextBounds In TxtBnds

            ' "<Auto>" marks a point that takes no number from the text. It is exempt from the
            ' duplicate check below.
            Dim Num As String = "<Auto>"
            Dim Des As String = ""
            Dim Ele As String = ""

            'Find the default shortest point here.
            Dim FndPt As New Point3d
            Dim LenChk As Double = Double.MaxValue

            For Each SrcPt As Point3d In SrcPts

              'Build the list here to facilitate all
              'the proper orientations based on how many
              'points are found in the text bounds.

              Dim PotLst As New List(Of Point3d)
              ' PrePnt is overwritten below when a candidate wins. For later source points, this
              ' first candidate is the best spot found so far, not the extents center.
              If TxtBnd.PrePnt.IsValid Then PotLst.Add(TxtBnd.PrePnt)

              ' There are thirteen candidates at most: the extents center, the four corners, the
              ' midpoints of sides 0-1 and 2-3, and the quarter, half and three-quarter points on
              ' sides 1-2 and 3-0. BndPts must hold at least four points.
              PotLst.Add(TxtBnd.BndPts(0))
              PotLst.Add(SupExtPoint3d.HalfWayTo(TxtBnd.BndPts(0), TxtBnd.BndPts(1)))
              PotLst.Add(TxtBnd.BndPts(1))
              PotLst.Add(SupExtPoint3d.PartWayTo(TxtBnd.BndPts(1), TxtBnd.BndPts(2), 0.25))
              PotLst.Add(SupExtPoint3d.HalfWayTo(TxtBnd.BndPts(1), TxtBnd.BndPts(2)))
              PotLst.Add(SupExtPoint3d.PartWayTo(TxtBnd.BndPts(1), TxtBnd.BndPts(2), 0.75))
              PotLst.Add(TxtBnd.BndPts(2))
              PotLst.Add(SupExtPoint3d.HalfWayTo(TxtBnd.BndPts(2), TxtBnd.BndPts(3)))
              PotLst.Add(TxtBnd.BndPts(3))
              PotLst.Add(SupExtPoint3d.PartWayTo(TxtBnd.BndPts(3), TxtBnd.BndPts(0), 0.25))
              PotLst.Add(SupExtPoint3d.HalfWayTo(TxtBnd.BndPts(3), TxtBnd.BndPts(0)))
              PotLst.Add(SupExtPoint3d.PartWayTo(TxtBnd.BndPts(3), TxtBnd.BndPts(0), 0.75))

              For Each TrgPot As Point3d In PotLst

                Dim WrkLen As Double = ExtMath.Distance(SrcPt, TrgPot, False)
                ' LenChk starts at Double.MaxValue, so the first candidate within MaxDis is taken.
                ' With <=, a later candidate at an equal distance replaces it.
                If WrkLen <= MaxDis AndAlso WrkLen <= LenChk Then

                  'Set the new pre-point because this source location should be shortest.
                  TxtBnd.PrePnt = TrgPot

                  FndPt = SrcPt
                  LenChk = WrkLen

                End If

              Next TrgPot

            Next SrcPt

            'Find out if we found a point or not.
            'Setup the point.
            If FndPt.IsValid Then

              'We found one so..
              TxtBnd.FndPnt = FndPt

              'Keep the source location so it can be exhausted below.
              Dim SrcFnd As Point3d = FndPt

              If TxtNum.Checked Then

                Num = TxtBnd.TxtStr

              ElseIf TxtEl1.Checked Or TxtEl2.Checked Then

                Ele = TxtBnd.TxtStr

              ElseIf TxtDes.Checked Then

                Des = TxtBnd.TxtStr

              ElseIf TxtNoe.Checked Then

                Num = GenStrings.SplitFirst(TxtBnd.TxtStr, "|")
                Ele = GenStrings.SplitLast(TxtBnd.TxtStr, "|")

              End If

              'Pre-process the elevated text for pure decimals expressed with spaces.
              If Ele.Contains(" ") Then

                ' Spaces stand in for the decimal point only when there is no dot. With a dot they
                ' are dropped, so "1 234.5" reads as "1234.5".
                If Not Ele.Contains(".") Then

                  Ele = GenStrings.StripDouble(Ele)
                  Ele = Ele.Replace(" ", ".")

                Else

                  Ele = Ele.Replace(" ", "")

                End If

              End If

              'Elevate the point if that was found to be true.
              'Because our elevation process requires a numeric, check the incoming
              'string to be sure its numeric.
              If IsNumeric(Ele) Then

                'Take the stuffs and elevate the point
                FndPt.SetElevAbsolute(GenStrings.ToDouble(Ele))

              End If

              'Lets set up our new found text here.
              If Num = "<Auto>" OrElse Not PtNoLst.Contains(Num) Then

                Dim SurPts As New SurveyPoint
                SurPts.Point = Num
                SurPts.Location = FndPt
                SurPts.RawDescription = Des
                PtsLst.Add(SurPts)

                If TxtBet.Checked Then

                  'When we get here, we have SrcPt and TxtBnd.FndPnt and that's a good thing.
                  Dim CnkVec As New CheckVector
                  CnkVec.BegPnt = TxtBnd.PrePnt
                  CnkVec.EndPnt = FndPt

                  VftLst.Add(CnkVec)

                End If

                'Cleanup the collections here
                PtNoLst.Add(Num)

              End If

              'We exhausted the point, leave the text, dont look there anymore.
              SrcPts.Remove(SrcFnd)

            End If

            ProgressBump(ActEdt)

          Next TxtBnd

        End If

        ProgressStop(ActEdt)

      End If

      EchoString(ActEdt, "DS> Posting (" & PtsLst.Count & ") Points to Drawing ... ", False)
      GenSystem.DoEvents()
      Points.Add(PtsLst, False, "")
      EchoString(ActEdt, "DS> Posting (" & PtsLst.Count & ") Points to Drawing ... Done.", True)
      GenSystem.DoEvents()

      ' The radio buttons make Delete and Line Between exclusive. Delete erases the text and any
      ' nodes or lines; Line Between erases nothing.
      If TxtDel.Checked Then

        'Commence our delete text here.
        ObjectErase(ActDbs, WrkLst)

      ElseIf TxtBet.Checked Then

        'Build the lines here.
        For Each CnkVec As CheckVector In VftLst

          Using BtwLne As New Line

            BtwLne.SetDatabaseDefaults()
            ' Color index 1 is red.
            BtwLne.ColorIndex = 1
            BtwLne.StartPoint = CnkVec.BegPnt
            BtwLne.EndPoint = CnkVec.EndPnt
            Btr.AppendEntity(BtwLne)
            Tsx.AddNewlyCreatedDBObject(BtwLne, True)

          End Using
        Next

      End If

      'Commit the transaction now.
      Dim TmeBeg As Date = Now
      EchoString(ActEdt, "DS> Committing Transaction ... ", False)
      GenSystem.DoEvents()
      Tsx.Commit()
      ' The elapsed time is formatted like "1.235 Seconds".
      EchoString(ActEdt, "DS> Committing Transaction ... " & Now.Subtract(TmeBeg).TotalSeconds.ToString("0.000 Seconds"), True)
      GenSystem.DoEvents()

    End Using

    'We're done here. Exit Stage Left.
    Me.Close()

  End Sub

  Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click

    'We're done here. Exit Stage Left.
    Me.Close()

  End Sub

  Private Sub DisPik_Click(sender As Object, e As EventArgs) Handles DisPik.Click

    'Setup a little something here for the determination of length or somethin'.
    FormHide(ActEdt, Me, False)
    Dim PtsOpt As New PromptDistanceOptions(vbCrLf & "DS> Distance:")
    ' Only2d makes the picked distance ignore Z.
    PtsOpt.Only2d = True
    Dim PtsRes As PromptDoubleResult = ActEdt.GetDistance(PtsOpt)
    ' The value is rounded to two places, so a picked 12.3456 shows as "12.35".
    If PtsRes.Status = PromptStatus.OK Then MaxDis.Text = Format(PtsRes.Value, "0.00")
    FormShow(ActEdt, Me, False)

  End Sub

  Private Sub GeoSel_Click(sender As Object, e As EventArgs) Handles GeoSel.Click

    FormHide(ActEdt, Me, False)

    'Begin the selection process.
    Dim TypStr As String = "TEXT,MTEXT"

    ' The filter follows the Other option at pick time, so that option should be chosen before
    ' selecting. A new selection replaces the previous one.
    If OthNod.Checked Then
      TypStr &= ",CIRCLE,ELLIPSE,INSERT,POINT"
    ElseIf OthLin.Checked Then
      TypStr &= ",LINE"
    ElseIf OthCen.Checked Then
      TypStr &= ",LWPOLYLINE,POLYLINE,MLINE"
    End If

    Dim TypVal As List(Of TypedValue) = New List(Of TypedValue)
    TypVal.Add(New TypedValue(CInt(DxfCode.Start), TypStr))
    EchoString(ActEdt, "DS> Select " & TypStr & " to process...", True)
    Dim SelFlt As SelectionFilter = New SelectionFilter(TypVal.ToArray)
    Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFlt)
    If SelRes.Status = PromptStatus.OK Then

      'Add the selected elements to the WrkLst.
      WrkLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
      ' TypVal always holds one entry here, so any successful selection enables OK.
      Accept.Enabled = TypVal.Count > 0

    End If

    FormShow(ActEdt, Me, False)
    Accept.Focus()

  End Sub

  Private Sub LenPik_Click(sender As Object, e As EventArgs) Handles LenPik.Click

    'Setup a little something here for the determination of length or somethin'.
    FormHide(ActEdt, Me, False)
    Dim PtsOpt As New PromptDistanceOptions(vbCrLf & "DS> Distance:")
    PtsOpt.Only2d = True
    Dim PtsRes As PromptDoubleResult = ActEdt.GetDistance(PtsOpt)
    If PtsRes.Status = PromptStatus.OK Then LinLen.Text = Format(PtsRes.Value, "0.00")
    FormShow(ActEdt, Me, False)

  End Sub

  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    ' These key names must match those read in MainForm_Load. MaxDis and LinLen are stored as
    ' TxtDis and TxtLen.
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtDis", MaxDis.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtLen", LinLen.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtNum", TxtNum.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtEl1", TxtEl1.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtEl2", TxtEl2.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtNoe", TxtNoe.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtNon", TxtNon.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtDes", TxtDes.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "OthNon", OthNon.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "OthNod", OthNod.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "OthLin", OthLin.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "OthCen", OthCen.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtBet", TxtBet.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtDel", TxtDel.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtNot", TxtNot.Checked)

  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    If DarkTheme(ActEdt) Then GenForms.SetDark(CType(Me, Control), AppSupport.AppUseBlu)
    If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

    'Get settings from the registry.
    MaxDis.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtDis", "10.0")
    LinLen.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtLen", "5.0")
    TxtNum.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtNum", False)
    TxtEl1.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtEl1", True)
    TxtEl2.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtEl2", False)
    TxtNoe.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtNoe", False)
    TxtNon.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtNon", False)
    TxtDes.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtDes", False)
    OthNon.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OthNon", False)
    OthNod.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OthNod", False)
    OthLin.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OthLin", True)
    OthCen.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OthCen", False)
    ' These load after the Other options. The Do Nothing that OptionChanged forces when None is
    ' restored is therefore overridden by the saved choice.
    TxtBet.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtBet", False)
    TxtDel.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtDel", True)
    TxtNot.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtNot", False)
    GeoSel.Focus()

  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

    ShowHelp(ActEdt, ObjKey)

  End Sub

  ''' <summary>
  ''' OthCen is not listed, but checking it unchecks whichever listed option was checked, and that
  ''' option's event runs this handler.
  ''' </summary>
  Private Sub OptionChanged(sender As Object, e As EventArgs) Handles OthNon.CheckedChanged, OthNod.CheckedChanged, OthLin.CheckedChanged

    'Disable Line Between when not a Line
    If OthNon.Checked Then

      ' With None there is nothing to join, so Line Between is disabled and Do Nothing is chosen.
      TxtNot.Checked = True
      TxtBet.Enabled = False

    Else

      TxtBet.Enabled = True

    End If

    'Disable Line Length for junk miscellaneous.
    If OthLin.Checked OrElse OthCen.Checked Then

      LinLen.Enabled = True
      LenPik.Enabled = True

    Else

      LinLen.Enabled = False
      LenPik.Enabled = False

    End If
  End Sub

End Class
