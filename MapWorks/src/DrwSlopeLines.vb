' Draws straight lines from stations along one picked curve across to a second picked curve,
' optionally with a symbol block on each line, and can put everything drawn into one group.
' PriSel_Click and SecSel_Click store the two curves in PriOid and SecOid, and picking the first
' curve also fills EndSta with its length. Accept_Click needs both ids and does all drawing in one
' transaction before closing the form. Load restores the dialog settings from the registry and
' fills the layer and block lists, and FormClosing writes those settings back.
Imports System.ComponentModel
Imports DotNetSupp

Imports AcApp = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports AcRtn = Autodesk.AutoCAD.Runtime
Imports AcDbs = Autodesk.AutoCAD.DatabaseServices
Imports AcEdt = Autodesk.AutoCAD.EditorInput
Imports AcGeo = Autodesk.AutoCAD.Geometry

Imports AcDbsT = Autodesk.AutoCAD.DatabaseServices.TextHorizontalMode
Imports AcEdtS = Autodesk.AutoCAD.EditorInput.PromptStatus
Imports DotNetSupp.GenStrings

Public Class DrwSlopeLines

  ''' <summary>
  ''' Set only by PriSel_Click; until a curve is picked the default id is not valid, so Accept_Click
  ''' refuses to draw.
  ''' </summary>
  Private PriOid As AcDbs.ObjectId
  Private SecOid As AcDbs.ObjectId
  ''' <summary>
  ''' Used both as the registry subkey for the saved settings and as the key passed to ShowHelp.
  ''' </summary>
  Private ObjKey As String = "DrwSlpLin" 'Must Be Less Than 10 Characters

  Public Sub New()
    InitializeComponent() 'This call is required by the designer.
  End Sub

#Region " Control Event Handlers"

  Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

    ' Both curves must be picked; otherwise a message names the missing one and nothing is drawn.
    If PriOid.IsValid Then
      If SecOid.IsValid Then
        Using Tr As AcDbs.Transaction = ActDbs.TransactionManager.StartTransaction
          Dim bTbl As AcDbs.BlockTable
          Dim mSpc As AcDbs.BlockTableRecord
          bTbl = ActDbs.BlockTableId.GetObject(AcDbs.OpenMode.ForRead)
          mSpc = ModelSpace(ActDbs, AcDbs.OpenMode.ForWrite)

          ' IntPer holds a percentage, so a value of 50 becomes a fraction of 0.5 for PartWayTo.
          Dim IntBas As Double = CDbl(IntPer.Value) / 100
          Dim LinLay As AcDbs.ObjectId = LayerAdd(ActDbs, DrwLay.Text, -1)

          Dim StaLst As New List(Of Double)
          ' Adding both ends keeps EndSta even when the spacing does not land on it; for 0 to 95
          ' at 20 the walk stops at 80, so 95 still gets a line.
          If BegEnd.Checked Then
            StaLst.Add(ToDouble(BegSta.Text))
            StaLst.Add(ToDouble(EndSta.Text))
          End If

          Dim StaBeg As Double = ToDouble(BegSta.Text)
          Dim StaEnd As Double = ToDouble(EndSta.Text)
          Dim StaInc As Double = ToDouble(LinSpc.Text)
          ' True means the station walk counts up toward EndSta, false means it counts down.
          Dim StaEqu As Boolean = StaInc >= 0

          Dim StaVal As Double = StaBeg
          ' Positive spacing walks up from BegSta to EndSta and negative spacing walks
          ' down. Zero spacing adds no stations here. For example, 0 to 100 at 20 gives 0, 20, 40, 60, 80, 100.
          While StaInc <> 0 AndAlso If(StaEqu, StaVal <= StaEnd, StaVal >= StaEnd)
            ' Exact-value check, so a walked station equal to a begin or end station already in
            ' the list is not drawn twice.
            If Not StaLst.Contains(StaVal) Then StaLst.Add(StaVal)
            StaVal += StaInc
          End While

          If StaLst.Count > 0 Then
            ' Ascending order sets the order in which stations are drawn, and the alternation on
            ' AtEmb follows that order.
            StaLst.Sort()
            ' Counts only stations that produced a line, so the alternating pattern skips over
            ' stations where no line was drawn.
            Dim AtEmb As Integer = 0
            Dim NewOid As New List(Of AcDbs.ObjectId)

            Dim PriCrv As AcDbs.Curve = PriOid.GetObject(AcDbs.OpenMode.ForRead)
            ' Stations and intersections are found on the Flattened copies, and their parameters
            ' are then looked up on the original curves to give the drawn endpoints.
            Dim PriFlt As AcDbs.Curve = PriCrv.Flattened
            Dim SecCrv As AcDbs.Curve = SecOid.GetObject(AcDbs.OpenMode.ForRead)
            Dim SecFlt As AcDbs.Curve = SecCrv.Flattened

            ProgressInit(ActEdt, "Processing: ", StaLst.Count)
            For Each StaVal In StaLst

              Dim PntBeg As AcGeo.Point3d = PointAtDist(PriFlt, StaVal, False)
              Dim PntMet As AcGeo.Point3d
              ' At station 0 there is nothing behind the start, so a point 0.1 ahead sets the
              ' direction and PntMet is placed 0.20 behind the start along it, matching the
              ' backward direction used at other stations.
              If StaVal = 0 Then
                'Define PntMet at beginning of lines
                Dim PntTst As Autodesk.AutoCAD.Geometry.Point3d = PointAtDist(PriFlt, StaVal + 0.1, False)
                Dim TstAzm As Double = ExtMath.Azimuth(PntTst, PntBeg)
                PntMet = ExtMath.PntPolar(PntBeg, TstAzm, 0.20, Double.MinValue)
              Else
                PntMet = PointAtDist(PriFlt, StaVal - 0.1, False)
              End If

              ' Backward direction along the primary curve at this station; the test line is built
              ' at 90 and 270 from it.
              Dim BegAzm As Double = ExtMath.Azimuth(PntBeg, PntMet)

              Dim PntCol As New AcGeo.Point3dCollection
              'FIND INTERSECT POINTS
              Dim PntSlp As AcGeo.Point3d = ExtMath.PntPolar(PntBeg, BegAzm + 90, ToDouble(MaxLen.Text), 0)
              Dim PntEnd As AcGeo.Point3d = ExtMath.PntPolar(PntBeg, BegAzm + 270, ToDouble(MaxLen.Text), 0)
              Dim LinTst As New AcDbs.Line(PntSlp, PntEnd)
              ' OnBothOperands keeps only crossings that lie on both the test line and the
              ' secondary curve.
              SecFlt.IntersectWith(LinTst, AcDbs.Intersect.OnBothOperands, PntCol, IntPtr.Zero, IntPtr.Zero)
              ' Exactly one crossing is required; a station with none or several gets no line and
              ' does not advance AtEmb.
              If PntCol.Count = 1 Then

                'POSITIVE AND NEGATIVE DETERMINATION
                Dim PntPri As AcGeo.Point3d
                Dim PntSec As AcGeo.Point3d
                PntPri = PriCrv.GetPointAtParameter(PriFlt.GetParameterAtPoint(PntBeg))
                PntSec = SecCrv.GetPointAtParameter(SecFlt.GetParameterAtPoint(PntCol(0)))

                ' In embankment mode every odd-counted line is shortened; with 50 percent, a line
                ' that would reach 10 units stops at 5.
                If TypEmb.Checked And IsOdd(AtEmb) Then PntSec = PntPri.PartWayTo(PntSec, IntBas)
                Using SlpLin As New AcDbs.Line(PntPri, PntSec)
                  SlpLin.SetDatabaseDefaults()
                  SlpLin.LayerId = LinLay
                  ' Color 256 is ByLayer, so the line takes the color of LinLay.
                  SlpLin.ColorIndex = 256
                  mSpc.AppendEntity(SlpLin)
                  Tr.AddNewlyCreatedDBObject(SlpLin, True)
                  NewOid.Add(SlpLin.ObjectId)
                End Using

                'BLOCK
                If TypSlp.Checked Then
                  ' At least one of the two block names must be given before any block is
                  ' considered.
                  If SlpPos.Text.Length + SlpNeg.Text.Length > 0 Then
                    Dim BlkNam As String = ""
                    Dim BlkPnt As AcGeo.Point3d = Nothing
                    Dim BlkScl As Double = 1.0
                    Dim BlkAng As Double = 0.0

                    ' A trailing X makes the scale relative to the line: a line of length 12 with
                    ' "0.5X" gives a scale of 6.
                    If SclFac.Text.ToUpper.EndsWith("X") Then
                      BlkScl = ExtMath.Distance(PntPri, PntSec, False) * ToDouble(SclFac.Text.ToUpper.Replace("X", ""))
                    Else
                      BlkScl = ToDouble(SclFac.Text)
                    End If

                    ' The block goes at the higher end of the line, rotated toward the lower end;
                    ' SlpPos is used when the secondary point is higher, SlpNeg otherwise.
                    If PntSec.Z > PntPri.Z Then
                      BlkNam = SlpPos.Text
                      BlkPnt = PntSec
                      BlkAng = ExtMath.AngleMath(PntSec, PntPri)
                    Else
                      BlkNam = SlpNeg.Text
                      BlkPnt = PntPri
                      BlkAng = ExtMath.AngleMath(PntPri, PntSec)
                    End If

                    ' An empty name for the chosen direction places no block for this line.
                    If GenStrings.IsValid(BlkNam) Then
                      Dim BlkOid As AcDbs.ObjectId = bTbl.Item(BlkNam)
                      Dim bTrd As AcDbs.BlockTableRecord = BlkOid.GetObject(AcDbs.OpenMode.ForRead, False)

                      Using BlkRef As New AcDbs.BlockReference(BlkPnt, bTbl.Item(BlkNam))
                        BlkRef.SetDatabaseDefaults()
                        BlkRef.ScaleFactors = New Autodesk.AutoCAD.Geometry.Scale3d(BlkScl, BlkScl, BlkScl)
                        BlkRef.LayerId = LinLay
                        BlkRef.ColorIndex = 256
                        BlkRef.Rotation = BlkAng
                        mSpc.AppendEntity(BlkRef)
                        Tr.AddNewlyCreatedDBObject(BlkRef, True)
                        NewOid.Add(BlkRef.ObjectId)
                      End Using
                    End If
                  End If
                End If
                'BLOCK

                AtEmb += 1
              End If
              ' The test line is never added to the drawing, so it is disposed here at each
              ' station.
              LinTst.Dispose()
              ProgressBump(ActEdt)
            Next
            ProgressStop(ActEdt)
            PriFlt.Dispose()
            SecFlt.Dispose()

            ' The group key comes from GenDateTime.DateTimeKey; if the dictionary already holds
            ' that key, no group is made.
            If GrpGeo.Checked AndAlso NewOid.Count > 0 Then
              Dim GrpKey As String = GenDateTime.DateTimeKey(Nothing)
              Dim GrpDct As AcDbs.DBDictionary = ActDbs.GroupDictionaryId.GetObject(AcDbs.OpenMode.ForWrite)
              If GrpDct.Contains(GrpKey) = False Then
                Dim NewGrp As New AcDbs.Group("Added by MapWorks Slope Lines", True)
                GrpDct.SetAt(GrpKey, NewGrp)
                Tr.AddNewlyCreatedDBObject(NewGrp, True)
                NewGrp.Append(NewOid.ToCollection)
              End If
            End If
          End If

          ' Nothing drawn is kept unless the transaction commits; the form closes only after it
          ' does.
          Tr.Commit()
        End Using
        Me.Close()
      Else
        MsgBox("No Secondary Object Selected", MsgBoxStyle.Exclamation, Me.Text)
      End If
    Else
      MsgBox("No Primary Object Selected", MsgBoxStyle.Exclamation, Me.Text)
    End If

  End Sub

  Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
    Me.Close()
  End Sub

  Private Sub HelpShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpShow.Click
    ShowHelp(ActEdt, ObjKey)
  End Sub

  ''' <summary>
  ''' Saves the dialog settings for the next session; IntPer is stored under the name IntLen, which
  ''' Load reads back.
  ''' </summary>
  Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
    RegPutValue("MapWorks", ObjKey, "LinSpc", LinSpc.Text)
    RegPutValue("MapWorks", ObjKey, "MaxLen", MaxLen.Text)
    RegPutValue("MapWorks", ObjKey, "SlpPos", SlpPos.Text)
    RegPutValue("MapWorks", ObjKey, "SlpNeg", SlpNeg.Text)
    RegPutValue("MapWorks", ObjKey, "SclFac", SclFac.Text)
    RegPutValue("MapWorks", ObjKey, "BegEnd", BegEnd.Checked)
    RegPutValue("MapWorks", ObjKey, "GrpGeo", GrpGeo.Checked)
    RegPutValue("MapWorks", ObjKey, "TypEmb", TypEmb.Checked)
    RegPutValue("MapWorks", ObjKey, "IntLen", IntPer.Value)
    RegPutValue("MapWorks", ObjKey, "TypSlp", TypSlp.Checked)
  End Sub

  ''' <summary>
  ''' The Load defaults apply when no value has been saved yet.
  ''' </summary>
  Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    If DarkTheme(ActEdt) Then GenForms.SetDark(CType(Me, Control), AppUseBlu)
    If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

    DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "SlopeLines")
    LinSpc.Text = RegGetValue("MapWorks", ObjKey, "LinSpc", "20.0")
    MaxLen.Text = RegGetValue("MapWorks", ObjKey, "MaxLen", "100.00")
    SclFac.Text = RegGetValue("MapWorks", ObjKey, "SclFac", "1.00")
    BegEnd.Checked = RegGetValue("MapWorks", ObjKey, "BegEnd", True)
    GrpGeo.Checked = RegGetValue("MapWorks", ObjKey, "GrpGeo", True)
    TypEmb.Checked = RegGetValue("MapWorks", ObjKey, "TypEmb", True)
    IntPer.Value = RegGetValue("MapWorks", ObjKey, "IntLen", 50.0)
    TypSlp.Checked = RegGetValue("MapWorks", ObjKey, "TypSlp", False)

    Dim SlpPosTxt As String = RegGetValue("MapWorks", ObjKey, "SlpPos", "")
    Dim SlpNegTxt As String = RegGetValue("MapWorks", ObjKey, "SlpNeg", "")

    Using Tr As AcDbs.Transaction = ActDbs.TransactionManager.StartTransaction
      ' The layer and block lists are read inside a transaction on the active database.
      DrwLay.Items.AddRange(LayerList(ActDbs, False).ToArray)
      SlpNeg.Items.AddRange(BlockList(ActDbs, False, False).ToArray)
      SlpPos.Items.AddRange(BlockList(ActDbs, False, False).ToArray)
      Tr.Commit()
    End Using

    ' A saved block name is restored only if that block is still in this drawing's list.
    If SlpNeg.Items.Contains(SlpNegTxt) Then SlpNeg.Text = SlpNegTxt
    If SlpPos.Items.Contains(SlpPosTxt) Then SlpPos.Text = SlpPosTxt
  End Sub

  Private Sub PikLen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PikLen.Click
    ' The distance is picked in the drawing; a cancelled prompt leaves MaxLen unchanged.
    Dim PkoDsp As New AcEdt.PromptDistanceOptions(vbCrLf & "DS> Maximum Distance:")
    Dim PtrDsp As AcEdt.PromptDoubleResult = ActEdt.GetDistance(PkoDsp)
    If PtrDsp.Status = AcEdtS.OK Then
      MaxLen.Text = PtrDsp.Value.ToString("0.00")
    End If
  End Sub

  Private Sub PikSpc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PikSpc.Click
    ' A cancelled prompt leaves LinSpc unchanged.
    Dim PkoDsp As New AcEdt.PromptDistanceOptions(vbCrLf & "DS> Spacing Distance:")
    Dim PtrDsp As AcEdt.PromptDoubleResult = ActEdt.GetDistance(PkoDsp)
    If PtrDsp.Status = AcEdtS.OK Then
      LinSpc.Text = PtrDsp.Value.ToString("0.00")
    End If
  End Sub

  Private Sub PriSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PriSel.Click
    ' The form is hidden so the user can select in the drawing, and shown again afterwards whether
    ' or not the pick succeeded.
    FormHide(ActEdt, Me, False)
    Dim PesOpt As New AcEdt.PromptEntityOptions(vbLf & "DS> Primary Object:")
    PesOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    PesOpt.AddAllowedClass(GetType(AcDbs.Curve), False)
    Dim PerSel As AcEdt.PromptEntityResult = ActEdt.GetEntity(PesOpt)
    If PerSel.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
      PriOid = PerSel.ObjectId
      Using Tr As AcDbs.Transaction = ActDbs.TransactionManager.StartTransaction
        Dim PriEty As AcDbs.Entity = PriOid.GetObject(AcDbs.OpenMode.ForRead)
        Dim PriCrv As AcDbs.Curve = PriEty
        ' The full length of the picked curve replaces EndSta, so picking a new primary curve
        ' overwrites any end station typed earlier.
        Dim PriMax As Double = PriCrv.GetDistanceAtParameter(PriCrv.EndParam)
        PriTyp.Text = SplitLast(PriEty.GetType.ToString, "") & " (" & PriOid.Handle.ToString & ")"
        EndSta.Text = PriMax.ToString("0.00")
        Tr.Commit()
      End Using
    End If
    FormShow(ActEdt, Me, False)
  End Sub

  Private Sub SecSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecSel.Click
    FormHide(ActEdt, Me, False)
    Dim PesOpt As New AcEdt.PromptEntityOptions(vbLf & "DS> Secondary Object:")
    PesOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    PesOpt.AddAllowedClass(GetType(AcDbs.Curve), False)
    Dim PerSel As AcEdt.PromptEntityResult = ActEdt.GetEntity(PesOpt)
    If PerSel.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
      ' A failed or cancelled pick keeps any earlier secondary selection.
      SecOid = PerSel.ObjectId
      Using Tr As AcDbs.Transaction = ActDbs.TransactionManager.StartTransaction
        Dim SecEty As AcDbs.Entity = SecOid.GetObject(AcDbs.OpenMode.ForRead)
        SecTyp.Text = SplitLast(SecEty.GetType.ToString, "") & " (" & SecOid.Handle.ToString & ")"
        Tr.Commit()
      End Using
    End If
    FormShow(ActEdt, Me, False)
  End Sub

  ''' <summary>
  ''' Each option enables only its own inputs: TypEmb the percentage, TypSlp the block names and
  ''' scale.
  ''' </summary>
  Private Sub TypeOptionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TypSlp.CheckedChanged, TypEmb.CheckedChanged
    LblInt.Enabled = TypEmb.Checked
    IntPer.Enabled = TypEmb.Checked

    LblPos.Enabled = TypSlp.Checked
    SlpPos.Enabled = TypSlp.Checked
    LblNeg.Enabled = TypSlp.Checked
    SlpNeg.Enabled = TypSlp.Checked
    LblScl.Enabled = TypSlp.Checked
    SclFac.Enabled = TypSlp.Checked
  End Sub

#End Region

End Class
