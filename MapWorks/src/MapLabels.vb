' Creates and maintains survey-style annotations in the active drawing: coordinate blocks, line
' and curve labels, numbered short-segment tags with their line and curve tables, leaders, area
' field labels, slope labels and aligned dimensions. Public commands prompt the user, open a
' transaction and pass geometry to the private Add* helpers. Those helpers fetch the caller's
' transaction through TopTransaction, so they must run inside one. Most created objects get
' DSMW_UPDATE extended data holding a short code and, for tags and area labels, the handle of the
' linked entity; LastTagValue and the Check, Table and Update options read these links back.
' Commands that change OSMODE save it first and restore it after their prompt loop.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports AcCore = Autodesk.AutoCAD.ApplicationServices.Core

Public Module MapLabels

  ''' <summary>
  ''' Attribute tag whose text holds a tag label such as "C12" or "L4". AddTagLab writes it;
  ''' LastTagValue and the Check, Edit, Find, Pack and Swap options read or rewrite it. AddTagLab
  ''' compares it with the uppercased tag of each attribute definition, so this value must stay
  ''' uppercase to match.
  ''' </summary>
  Private Const AttTag As String = "TAGATT"

#Region "Labels Control"

  ''' <summary>
  ''' Places LabCrdBlk references at picked points until the user presses Enter or cancels, building
  ''' each reference's attributes from the block definition. Every insert runs in its own committed
  ''' transaction, so earlier points survive a later cancel. The ids are collected and handed to
  ''' AppCommand.ObjectUpdate together once the loop ends. Nothing happens if
  ''' SupExtBlockRec.LoadFromPath reports that the block could not be loaded from
  ''' MapDefault.GenDatFol.
  ''' </summary>
  Public Sub CoordBlock()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    If SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, "LabCrdBlk") Then

      ' Accumulates the id of every placed block across loop passes, so a single update call after
      ' the loop covers all of them.
      Dim ALstOid = New List(Of ObjectId)
      Do

        Dim AEntOpt As New PromptPointOptions(vbNewLine + "DS> Coordinate Point:")
        ' With AllowNone, pressing Enter returns a status other than OK, which ends the loop the
        ' same way a cancel does.
        AEntOpt.AllowNone = True
        Dim AEntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(AEntOpt)

        If AEntRes.Status <> PromptStatus.OK Then Exit Do

        Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
          Dim ABltMsp = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

          Dim ABltTbl As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
          Dim ABltRec As BlockTableRecord = ABltTbl("LabCrdBlk").GetObject(OpenMode.ForRead, False)
          Dim ABltRef As New BlockReference(AEntRes.Value, ABltTbl("LabCrdBlk"))
          ABltRef.SetDatabaseDefaults()
          ' Scale is uniform and equal to the drawing's TEXTSIZE; for example, a TEXTSIZE of 2.5
          ' gives factors of 2.5 on X, Y and Z.
          ABltRef.ScaleFactors = New Scale3d(SupExtDatabase.ActDbs.Textsize,
                                             SupExtDatabase.ActDbs.Textsize,
                                             SupExtDatabase.ActDbs.Textsize)

          ' The reference is appended to model space and registered with the transaction before
          ' any attributes are added, which is the order AttributeCollection.AppendAttribute needs
          ' for a database-resident reference.
          ABltMsp.AppendEntity(ABltRef)
          ATrans.AddNewlyCreatedDBObject(ABltRef, True)

          ' The API does not create attribute references automatically. Each AttributeDefinition
          ' is therefore copied through SetAttributeFromBlock with the reference's BlockTransform,
          ' so the attribute's position, rotation and scale follow the insert.
          If ABltRec.HasAttributeDefinitions Then
            For Each ATagOid As ObjectId In ABltRec
              Dim ATagEnt As Entity = ATrans.GetObject(ATagOid, OpenMode.ForWrite)
              If TypeOf ATagEnt Is AttributeDefinition Then
                Dim ATagDef As AttributeDefinition = ATagEnt
                Using ATagRef As New AttributeReference
                  ATagRef.SetDatabaseDefaults()
                  ATagRef.SetAttributeFromBlock(ATagDef, ABltRef.BlockTransform)
                  ABltRef.AttributeCollection.AppendAttribute(ATagRef)
                  ATrans.AddNewlyCreatedDBObject(ATagRef, True)
                  ' Definitions that contain fields have them refreshed against the new
                  ' reference's id. This happens only after the attribute has been added to the
                  ' transaction.
                  If ATagDef.HasFields Then SupExtAttributeRef.FieldUpdate(ATagRef, ABltRef.ObjectId)
                End Using
              End If
            Next
          End If

          ' The registered application name has to exist before extended data naming it can be
          ' assigned. This module calls RegAppAdd before every DSMW_UPDATE assignment.
          SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
          Dim AXdtBuf As New ResultBuffer
          AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
          ' "FU1" is the same code that AddFigLab writes on area-label MText.
          AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "FU1"))
          ABltRef.XData = AXdtBuf

          ' The id is read after AppendEntity, at which point it refers to the database-resident
          ' reference.
          ALstOid.Add(ABltRef.ObjectId)

          ATrans.Commit()

        End Using

      Loop

      ' Skipped when the very first prompt is dismissed, so an empty list is never passed on.
      If ALstOid.Count > 0 Then AppCommand.ObjectUpdate(ALstOid)

    End If

  End Sub

  ''' <summary>
  ''' Labels a single arc segment picked on screen, repeating until the user stops selecting. Object
  ''' snaps give the pick point on the curve, the curve's centre, its midpoint and its nearer end.
  ''' The opposite end is rebuilt by rotating the midpoint about the centre. AddCrvSeg then receives
  ''' that rebuilt end, the snapped end and the picked point as the label position. Each label is
  ''' committed and passed to AppCommand.ObjectUpdate on its own.
  ''' </summary>
  Public Sub CrvLabOne()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    If SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, "LabCrvBlk") Then

      Do

        Dim ACrvOpt As New PromptEntityOptions(vbLf + "DS> Select Curve Segment:") : ACrvOpt.SetRejectMessage(vbLf + "DS> Selection Error !")
        Dim ACrvRes = SupExtEditor.ActEdt.GetEntity(ACrvOpt)

        ' Any status other than OK, including cancel or an empty pick, ends the loop.
        If ACrvRes.Status <> PromptStatus.OK Then Exit Do

        Dim ALinOid = ObjectId.Null

        Dim ACenPnt As Point3d = Point3d.Origin
        ' Every later snap starts from this on-curve point rather than from the raw pick, so the
        ' centre, midpoint and end snaps are taken from the segment under the pick.
        Dim ABegPnt As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ACrvRes.PickedPoint, "_nea", True)
        Dim ACrvCen As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ABegPnt, "_cen", True)
        Dim ACrvMid As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ABegPnt, "_mid", True)
        Dim ACrvEnd As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ABegPnt, "_end", True)

        ' ACrvAng serves as the angle at the centre between the midpoint and the snapped end,
        ' which is half the arc's sweep. Turning the midpoint by the same angle on the other side
        ' reaches the other end.
        Dim ACrvAng = ExtMath.AngleInt(ACrvCen, ACrvMid, ACrvEnd)
        ' The 360 added to the midpoint azimuth keeps the clockwise subtraction from going below
        ' zero; for example, 10 + 360 − 30 = 340 rather than −20.
        Dim ACrvAz1 = ExtMath.Azimuth(ACrvCen, ACrvMid) + 360.0
        Dim ACrvAz2 = ExtMath.Azimuth(ACrvCen, ACrvEnd)

        ' The winding of midpoint, end and centre shows which way the arc runs from the midpoint
        ' to the snapped end. The rotation is applied in the opposite sense, so it lands on the
        ' far end instead of back on the snapped one.
        If SupExtPoint3d.Clockwise(New List(Of Point3d)({ACrvMid, ACrvEnd, ACrvCen})) Then
          ACenPnt = ExtMath.PntPolar(ACrvCen, ACrvAz1 - ACrvAng, ExtMath.Distance(ACrvCen, ACrvMid, False), Double.MinValue)
        Else
          ACenPnt = ExtMath.PntPolar(ACrvCen, ACrvAz1 + ACrvAng, ExtMath.Distance(ACrvCen, ACrvMid, False), Double.MinValue)
        End If

        Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
          ' Here ACenPnt holds the rebuilt opposite end and is used as the start point. ABegPnt,
          ' the on-curve pick, becomes the label position.
          ALinOid = AddCrvSeg(SupExtDatabase.ActDbs.Textsize, ACenPnt, ACrvEnd, ABegPnt)
          ATrans.Commit()
        End Using

        ' Called after the commit, so the update receives a reference that is already stored in
        ' the drawing.
        AppCommand.ObjectUpdate(SupExtObjectId.ToList(ALinOid))

      Loop

    End If

  End Sub

  ''' <summary>
  ''' Labels a curve defined by three picked points instead of a selected entity: start, end, and a
  ''' label point on the curve. These are passed unchanged to AddCrvSeg. OSMODE is switched to
  ''' endpoint and midpoint snapping for the picks and restored once any prompt is dismissed.
  ''' </summary>
  Public Sub CrvLabPik()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    If SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, "LabCrvBlk") Then

      ' The current OSMODE is stored before it is overwritten, so the user's snap settings can be
      ' put back after the loop.
      Dim ACurOsm = CShort(AcCore.Application.GetSystemVariable("OSMODE"))
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap set to EndPoint, MidPoint ...", True)
      AcCore.Application.SetSystemVariable("OSMODE", CInt(AutoSnapEnum.End Or AutoSnapEnum.Mid))

      Do

        Dim ABeg1Opt As New PromptPointOptions(vbNewLine + "DS> Starting Point:")
        Dim ABeg1Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ABeg1Opt)

        ' Dismissing any of the three prompts leaves the loop without creating a label for the
        ' partial input.
        If ABeg1Res.Status <> PromptStatus.OK Then Exit Do

        Dim ABeg2Opt As New PromptPointOptions(vbNewLine + "DS> Ending Point:")
        Dim ABeg2Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ABeg2Opt)

        If ABeg2Res.Status <> PromptStatus.OK Then Exit Do

        Dim ALabOpt As New PromptPointOptions(vbNewLine + "DS> Label Point (On Curve):")
        Dim ALabRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ALabOpt)

        If ALabRes.Status <> PromptStatus.OK Then Exit Do

        Dim ALinOid = ObjectId.Null
        Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
          ' The label point is used as given; nothing checks that it actually lies on the curve.
          ALinOid = AddCrvSeg(SupExtDatabase.ActDbs.Textsize,
                              ABeg1Res.Value, ABeg2Res.Value, ALabRes.Value)
          ATrans.Commit()
        End Using

        AppCommand.ObjectUpdate(SupExtObjectId.ToList(ALinOid))

      Loop

      ' Runs after the loop exits through any of the three prompts, restoring the saved snap
      ' modes.
      AcCore.Application.SetSystemVariable("OSMODE", ACurOsm)

    End If

  End Sub

  ''' <summary>
  ''' Adds an aligned dimension to every segment of each selected figure in the MapFigDis style
  ''' supplied by ComSupport.MapDimStyle. Points come from SupExtEntity.Points, and each pair of
  ''' consecutive points yields one dimension. Dimensions go into the current space (model or paper)
  ''' rather than always into model space. Everything is created in one transaction that is
  ''' committed once.
  ''' </summary>
  Public Sub DimFigureDims()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    SupExtEditor.ActEdt.WriteMessage(vbLf + "DS> Select Figures ...")

    Dim ASlcLst = New List(Of TypedValue)
    ' DxfCode.Start filters on entity type names, so only these curve types can be picked.
    ASlcLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
    Dim ASlcRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ASlcFlt)
    If ASlcRes.Status <> PromptStatus.OK Then Exit Sub

    Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim ADimOid = ComSupport.MapDimStyle("MapFigDis")
      Dim AMspRec As BlockTableRecord = ATrans.GetObject(SupExtDatabase.ActDbs.CurrentSpaceId, OpenMode.ForWrite)

      For Each AEntOid As ObjectId In ASlcRes.Value.GetObjectIds
        ' Consecutive returned points define the dimensioned segments. An object that yields fewer
        ' than two points is skipped by the count check below.
        Dim ALstPnt = SupExtEntity.Points(AEntOid.GetObject(OpenMode.ForRead), New PointParms(-1.0))
        Dim AIsClosed = SupExtPoint3d.Clockwise(ALstPnt)
        If ALstPnt.Count > 1 Then
          ' The loop stops at Count − 2 so that index + 1 stays in range; three points give two
          ' dimensions.
          For AIdxLoc As Integer = 0 To ALstPnt.Count - 2
            Using AAliDim As New AlignedDimension()
              AAliDim.SetDatabaseDefaults(SupExtDatabase.ActDbs)
              AAliDim.XLine1Point = ALstPnt(AIdxLoc + 0)
              AAliDim.XLine2Point = ALstPnt(AIdxLoc + 1)
              ' The dimension line passes through the midpoint of its own extension points, which
              ' places it on the segment itself with no offset.
              AAliDim.DimLinePoint = SupExtPoint3d.HalfWayTo(ALstPnt(AIdxLoc + 0), ALstPnt(AIdxLoc + 1))
              ' Set after SetDatabaseDefaults so the mapped style replaces the drawing's current
              ' dimension style.
              AAliDim.DimensionStyle = ADimOid
              AMspRec.AppendEntity(AAliDim)
              ATrans.AddNewlyCreatedDBObject(AAliDim, True)
            End Using
          Next
        End If
      Next

      ATrans.Commit()
    End Using

  End Sub

  ''' <summary>
  ''' Dimensions perpendicular offsets from the points of selected objects to a target object. Each
  ''' selected point is projected onto every segment of the target. A projection is kept only when
  ''' the line from the point to its foot does not meet the object's own segments; it is then
  ''' ordered, rounded and deduplicated. The surviving pairs become aligned dimensions in the
  ''' MapPerOfs style, all created in one transaction committed at the end.
  ''' </summary>
  Public Sub DimPerpOffsets()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    Dim ATrgOpt As New PromptEntityOptions(vbLf + "DS> Select Target Object:") : ATrgOpt.SetRejectMessage(vbLf + "DS> Selection Error !")
    Dim ATrgRes = SupExtEditor.ActEdt.GetEntity(ATrgOpt)
    If ATrgRes.Status <> PromptStatus.OK Then Exit Sub

    Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

      Dim AMspRec = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      Dim ADimOid = ComSupport.MapDimStyle("MapPerOfs")

      Dim ATrgOid = ATrgRes.ObjectId
      ' Target points define the segments to project onto. A target with fewer than two points has
      ' no segment, so the command reports it instead of asking for objects.
      Dim ATrgPnt = SupExtEntity.Points(ATrgOid.GetObject(OpenMode.ForRead), New PointParms(-1.0))
      If ATrgPnt.Count > 1 Then

        SupExtEditor.ActEdt.WriteMessage(vbLf + "DS> Select Objects to Project ...")
        Dim ASlcLst = New List(Of TypedValue)
        ASlcLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
        Dim ASlcRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ASlcFlt)
        If ASlcRes.Status = PromptStatus.OK Then

          ' Contains is checked before each Add, so every rounded pair is kept once across all
          ' objects and target segments.
          Dim APnt3LstPrj = New List(Of SupExtPoint3d.Point3dPair)
          ' MapDefault.PntDecTol sets the rounding applied to both ends before the duplicate test,
          ' so pairs that differ only by floating noise compare equal.
          Dim APrjTol = MapDefault.PntDecTol

          For Each ASlcOid As ObjectId In ASlcRes.Value.GetObjectIds
            Dim ASlcPnt = SupExtEntity.Points(ASlcOid.GetObject(OpenMode.ForRead), New PointParms(-1.0))
            For AIdxTrg As Integer = 0 To ATrgPnt.Count - 2
              Dim AAliTrg1 As Point3d = ATrgPnt(AIdxTrg + 0)
              Dim AAliTrg2 As Point3d = ATrgPnt(AIdxTrg + 1)
              For Each ASlcPt0 As Point3d In ASlcPnt
                ' ASlcPt1 is the foot of the perpendicular from the selected point onto the
                ' current target segment, as computed by ExtMath.PntPerpendicular.
                Dim ASlcPt1 As Point3d = ExtMath.PntPerpendicular(AAliTrg1, AAliTrg2, ASlcPt0)
                Dim AIntOk As Boolean = False
                ' The intersection test runs only for objects with more than two points, so a
                ' two-point object always contributes its projections.
                If ASlcPnt.Count > 2 Then
                  For AIdxSlc As Integer = 0 To ASlcPnt.Count - 2
                    Dim ASlcSeg0 As Point3d = ASlcPt0
                    Dim ASlcSeg1 As Point3d = ASlcPt1
                    Dim AObjSeg0 As Point3d = ASlcPnt(AIdxSlc + 0)
                    Dim AObjSeg1 As Point3d = ASlcPnt(AIdxSlc + 1)
                    Dim AIntPnt As Point3d = Nothing
                    ' A result of 1 from PntIntDirDir against any of the object's own segments
                    ' marks the offset as crossing the object, and it is dropped.
                    If ExtMath.PntIntDirDir(ASlcSeg0, ASlcSeg1, AObjSeg0, AObjSeg1, AIntPnt) = 1 Then
                      AIntOk = True
                      Exit For
                    End If
                  Next
                End If
                If Not AIntOk Then
                  Dim AP3DPair As SupExtPoint3d.Point3dPair = Nothing
                  ' Orders the ends so an offset found from either direction gives the same key.
                  ' The pair is swapped when the first point has a larger X or a larger Y; for
                  ' example, (5,3)-(2,3) becomes (2,3)-(5,3).
                  If ASlcPt0.X > ASlcPt1.X Or ASlcPt0.Y > ASlcPt1.Y Then
                    DotNetSupp.GenSystem.SwapWith(Of Point3d)(ASlcPt0, ASlcPt1)
                  End If
                  AP3DPair.Item1 = SupExtPoint3d.Rounded(ASlcPt0, APrjTol)
                  AP3DPair.Item2 = SupExtPoint3d.Rounded(ASlcPt1, APrjTol)
                  If Not APnt3LstPrj.Contains(AP3DPair) Then APnt3LstPrj.Add(AP3DPair)
                End If
              Next
            Next
          Next

          Dim ADimStl = CType(ATrans.GetObject(SupExtDatabase.ActDbs.DimStyleTableId, OpenMode.ForRead), DimStyleTable)
          ' The MapPerOfs record is looked up by name here, so it must exist; the MapDimStyle call
          ' above runs first in the same transaction.
          Dim ADimRec = CType(ATrans.GetObject(ADimStl.Item("MapPerOfs"), OpenMode.ForRead), DimStyleTableRecord)
          For Each AP3DPair As SupExtPoint3d.Point3dPair In APnt3LstPrj
            Dim ADimMid As Point3d = SupExtPoint3d.HalfWayTo(AP3DPair.Item1, AP3DPair.Item2)
            ' The constructor receives the current DIMSTYLE, which the next lines replace with the
            ' MapPerOfs record. The empty text argument lets the dimension show its measured
            ' value.
            Using AAliDim As New AlignedDimension(AP3DPair.Item1, AP3DPair.Item2, ADimMid, "", SupExtDatabase.ActDbs.Dimstyle)
              AAliDim.SetDatabaseDefaults()
              AAliDim.DimensionStyle = ADimRec.ObjectId
              AMspRec.AppendEntity(AAliDim)
              ATrans.AddNewlyCreatedDBObject(AAliDim, True)
            End Using
          Next

        End If

      Else : SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Can't Project To Nodal Objects !!!", True)
      End If

      ' The commit also runs on the nodal branch, where nothing was created.
      ATrans.Commit()
    End Using

  End Sub

  ''' <summary>
  ''' Labels a straight segment picked on screen using the block named by MapDefault.LblLinBlk,
  ''' looping until the selection prompt returns anything other than OK. Nearest, midpoint and
  ''' endpoint snaps locate the segment. The far end is mirrored through the midpoint before
  ''' AddLinSeg draws the label between the two ends.
  ''' </summary>
  Public Sub DirDisOne()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    If SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, MapDefault.LblLinBlk) Then

      Do

        Dim ALinOpt As New PromptEntityOptions(vbLf + "DS> Select Linear Segment:") : ALinOpt.SetRejectMessage(vbLf + "DS> Selection Error !") : ALinOpt.AllowNone = True
        Dim ALinRes = SupExtEditor.ActEdt.GetEntity(ALinOpt)

        ' AllowNone lets Enter end the loop as well as cancel.
        If ALinRes.Status <> PromptStatus.OK Then Exit Do

        Dim ALinOid = ObjectId.Null

        Dim ABegPnt As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ALinRes.PickedPoint, "_nea", True)
        Dim ALinMid As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ABegPnt, "_mid", True)
        Dim ALinEnd As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ABegPnt, "_end", True)

        ' The end opposite the snapped one is the snapped end moved twice the end-to-midpoint
        ' distance toward the midpoint; for example, end (0,0) and midpoint (5,0) give (10,0).
        Dim AEndPnt = ExtMath.PntPolar(ALinEnd, ExtMath.Azimuth(ALinEnd, ALinMid),
                                       ExtMath.Distance(ALinEnd, ALinMid, False) * 2.0, Double.MinValue)

        Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
          ' MapDefault.LblTxtOri decides whether AddLinSeg reorients the attribute text of a
          ' static label block.
          ALinOid = AddLinSeg(SupExtDatabase.ActDbs.Textsize, AEndPnt, ALinEnd, MapDefault.LblTxtOri)
          ATrans.Commit()
        End Using

        AppCommand.ObjectUpdate(SupExtObjectId.ToList(ALinOid))

      Loop

    End If

  End Sub

  ''' <summary>
  ''' Works like DirDisOne but takes the segment from two picked points. OSMODE is set to node and
  ''' endpoint snapping for the picks and restored after the loop ends.
  ''' </summary>
  Public Sub DirDisTwo()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    If SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, MapDefault.LblLinBlk) Then

      ' The saved OSMODE is written back only after the loop, once either prompt returns anything
      ' other than OK.
      Dim ACurOsm = CShort(AcCore.Application.GetSystemVariable("OSMODE"))
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap set to Node, EndPoint ...", True)
      AcCore.Application.SetSystemVariable("OSMODE", CInt(AutoSnapEnum.Node Or AutoSnapEnum.End))

      Do

        Dim ABeg1Opt As New PromptPointOptions(vbNewLine + "DS> Starting Point:") : ABeg1Opt.AllowNone = True
        Dim ABeg1Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ABeg1Opt)

        If ABeg1Res.Status <> PromptStatus.OK Then Exit Do

        Dim ABeg2Opt As New PromptPointOptions(vbNewLine + "DS> Ending Point:") : ABeg2Opt.AllowNone = True
        Dim ABeg2Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ABeg2Opt)

        ' A dismissed second prompt discards the first point and ends the command loop.
        If ABeg2Res.Status <> PromptStatus.OK Then Exit Do

        Dim ALinOid = ObjectId.Null
        Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
          ALinOid = AddLinSeg(SupExtDatabase.ActDbs.Textsize,
                              ABeg1Res.Value, ABeg2Res.Value, MapDefault.LblTxtOri)
          ATrans.Commit()
        End Using

        AppCommand.ObjectUpdate(SupExtObjectId.ToList(ALinOid))

      Loop

      AcCore.Application.SetSystemVariable("OSMODE", ACurOsm)

    End If

  End Sub

  ''' <summary>
  ''' Draws a two-vertex leader with an arrowhead and a placeholder MText annotation, tags the
  ''' leader with UpdCod as DSMW_UPDATE extended data, and passes it to AppCommand.ObjectUpdate.
  ''' UpdCod also sets the snap for the first point: "LC1" snaps to endpoints, "LS1" to nearest. Any
  ''' other code leaves OSMODE at 0 and names no snap in the message. The saved OSMODE is restored
  ''' at the end whatever the prompts return.
  ''' </summary>
  Public Sub LeaderTools(ByVal UpdCod As String)

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    Dim AEntStr = ""
    ' 0I types the variable as Integer, which is what SetSystemVariable receives for OSMODE below.
    Dim AOsmVal = 0I
    If UpdCod = "LC1" Then
      AEntStr = "EndPoint" : AOsmVal = AutoSnapEnum.End
    ElseIf UpdCod = "LS1" Then
      AEntStr = "Nearest" : AOsmVal = AutoSnapEnum.Nea
    End If

    Dim ACurOsm As Integer = CInt(AcCore.Application.GetSystemVariable("OSMODE"))
    AcCore.Application.SetSystemVariable("OSMODE", AOsmVal)
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap set to " + AEntStr + " (Starting Point only) ...", True)

    Dim ABeg1Opt As New PromptPointOptions(vbNewLine + "DS> Leader Start Point:")
    Dim ABeg1Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ABeg1Opt)

    If ABeg1Res.Status = PromptStatus.OK Then
      ' Snapping is cleared for the second pick so the leader end follows the cursor freely. The
      ' prompt rubber-bands from the start point as its base point.
      AcCore.Application.SetSystemVariable("OSMODE", CInt(AutoSnapEnum.None))
      Dim ABeg2Opt As New PromptPointOptions(vbNewLine + "DS> Leader End Point:") : ABeg2Opt.BasePoint = ABeg1Res.Value : ABeg2Opt.UseBasePoint = True
      Dim ABeg2Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ABeg2Opt)

      If ABeg2Res.Status = PromptStatus.OK Then

        Dim ALdrOid = ObjectId.Null
        Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
          Dim ABltMsp As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

          Dim AMtxTxt = New MText()
          AMtxTxt.SetDatabaseDefaults()
          ' Placeholder text; the annotation content is not derived from any geometry here.
          AMtxTxt.Contents = "???"
          ' The text attaches on its left when the leader runs rightward and on its right
          ' otherwise, so it sits beside the leader end. Its location is offset from the end point
          ' by half the text height.
          If ABeg2Res.Value.X > ABeg1Res.Value.X Then
            AMtxTxt.Attachment = AttachmentPoint.MiddleLeft
            AMtxTxt.Location = ExtMath.PntPolar(ABeg2Res.Value, 0.0, AMtxTxt.TextHeight * 0.5, Double.MinValue)
          Else
            AMtxTxt.Attachment = AttachmentPoint.MiddleRight
            AMtxTxt.Location = ExtMath.PntPolar(ABeg2Res.Value, 1.5707963267948966, AMtxTxt.TextHeight * 0.5, Double.MinValue)
          End If
          ' A width of zero keeps the MText on one line with no wrapping.
          AMtxTxt.Width = 0.0
          ABltMsp.AppendEntity(AMtxTxt)
          ATrans.AddNewlyCreatedDBObject(AMtxTxt, True)

          Dim ALdrRef As New Leader()
          ALdrRef.SetDatabaseDefaults()
          ' The leader takes the drawing's DIMSCALE, so its arrowhead size follows the same scale
          ' as dimensions.
          ALdrRef.Dimscale = SupExtDatabase.ActDbs.Dimscale
          ALdrRef.AppendVertex(ABeg1Res.Value)
          ALdrRef.AppendVertex(ABeg2Res.Value)
          ALdrRef.HasArrowHead = True
          ABltMsp.AppendEntity(ALdrRef)
          ATrans.AddNewlyCreatedDBObject(ALdrRef, True)
          ' The annotation is linked only after both the leader and the MText are in the database.
          ' EvaluateLeader then recalculates the leader against its annotation.
          ALdrRef.Annotation = AMtxTxt.ObjectId
          ALdrRef.EvaluateLeader()
          ALdrOid = ALdrRef.ObjectId

          Dim AXdtBuf As ResultBuffer
          SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
          AXdtBuf = New ResultBuffer
          AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
          AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, UpdCod))
          ALdrRef.XData = AXdtBuf
          ATrans.Commit()
        End Using

        AppCommand.ObjectUpdate(SupExtObjectId.ToList(ALdrOid))

      End If

    End If

    ' Runs on every path through the method, including dismissed prompts.
    AcCore.Application.SetSystemVariable("OSMODE", ACurOsm)

  End Sub

  ''' <summary>
  ''' Manages the line and curve tag tables for prefix TblTyp, where "C" means curves and any other
  ''' value means lines. A keyword menu offers the options, and the last choice is stored in the
  ''' registry under AppSegTbl as the next default. Add places numbered LabTagBlk tags counting up
  ''' from LastTagValue; Check, Edit, Find, Pack and Swap inspect or rewrite TAGATT values. Table
  ''' inserts the table once and Update passes it to AppCommand.ObjectUpdate. Tags and tables share
  ''' codes built from TblTyp plus "T1".
  ''' </summary>
  Public Sub LineCurveTable(ByVal TblTyp As String)

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    Dim ARegKey = "AppSegTbl"

    If SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, "LabTagBlk") Then

      ' Highest number already used by tags with this prefix. Add increments it before each
      ' prompt, so the first new tag takes the next number.
      Dim ANumVal = LastTagValue(TblTyp)

      Dim ATagStr = CStr(IIf(TblTyp = "C", "Curve", "Line"))
      Dim AOptKey As New PromptKeywordOptions(vbNewLine + "DS> Option ")
      AOptKey.Keywords.Add("Add")
      AOptKey.Keywords.Add("Check")
      AOptKey.Keywords.Add("Edit")
      AOptKey.Keywords.Add("Find")
      AOptKey.Keywords.Add("Next")
      AOptKey.Keywords.Add("Pack")
      AOptKey.Keywords.Add("Swap")
      AOptKey.Keywords.Add("Table")
      AOptKey.Keywords.Add("Update")
      AOptKey.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", ARegKey, "PrcOpt", "Add"))
      AOptKey.AllowNone = True
      Dim AKeyRes = SupExtEditor.ActEdt.GetKeywords(AOptKey)
      ' Either status carries a StringResult, which is saved to the registry before dispatching,
      ' so the next run defaults to the same option.
      If AKeyRes.Status = PromptStatus.OK Or AKeyRes.Status = PromptStatus.Keyword Then
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ARegKey, "PrcOpt", AKeyRes.StringResult)
        Select Case AKeyRes.StringResult
          Case "Add"

            Dim AExit = False
            ' Each pass shows the proposed number in the prompt; for example, with C7 as the
            ' highest existing curve tag, the first prompt reads "Tag (C8)".
            Do

              ANumVal = ANumVal + 1
              Dim AEntOpt As New PromptEntityOptions(String.Concat(vbLf + "DS> Tag (", TblTyp, ANumVal.ToString, ") Select Segment:")) : AEntOpt.SetRejectMessage(vbLf + "DS> Selection Error !")
              AEntOpt.Keywords.Add("Override")
              AEntOpt.AllowNone = True
              Dim AEntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(AEntOpt)
              ' The number is consumed even when the picked segment is rejected below, so the next
              ' prompt shows the following number.
              If AEntRes.Status = PromptStatus.OK Then

                Dim ANamStr As String = ""
                Dim ANamVal As Double = 0.0
                Dim APosRes As Boolean = False

                Dim ACrdPnt As Point3d = AEntRes.PickedPoint
                Dim ABegPnt As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ACrdPnt, "_nea", True)
                Dim ALinMid As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ABegPnt, "_mid", True)
                Dim ASlcOid As ObjectId = AEntRes.ObjectId
                Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                  ' An arc qualifies only for the curve table and a line only for the line table.
                  ' For lightweight polylines, the bulge of the picked segment decides: nonzero
                  ' means curve. Other classes leave APosRes False and get the invalid-segment
                  ' message with an empty type name.
                  Select Case ASlcOid.ObjectClass.Name
                    Case "AcDbArc"
                      If TblTyp = "C" Then
                        Dim AArcEnt As Arc = ASlcOid.GetObject(OpenMode.ForRead)
                        ANamVal = ExtMath.AngleMath(AArcEnt.StartPoint, AArcEnt.EndPoint)
                        APosRes = True
                      End If
                      ANamStr = "Arc" : Exit Select
                    Case "AcDbLine"
                      If TblTyp = "L" Then
                        Dim ALinEnt As Line = ASlcOid.GetObject(OpenMode.ForRead)
                        ANamVal = ExtMath.AngleMath(ALinEnt.StartPoint, ALinEnt.EndPoint)
                        APosRes = True
                      End If
                      ANamStr = "Line" : Exit Select
                    Case "AcDbPolyline"
                      Dim APlnEnt As Polyline = ASlcOid.GetObject(OpenMode.ForRead)
                      Dim APlnVtx = SupExtCurve.Points(APlnEnt, New PointParms)
                      ' SupExtCurve.Segment gives a segment position for the pick. Its floor and
                      ' ceiling select the surrounding vertices, and the bulge is read at the
                      ' lower one; for example, 2.4 gives vertices 2 and 3 and the bulge at vertex
                      ' 2.
                      Dim APlnSeg = SupExtCurve.Segment(APlnEnt, ACrdPnt)
                      Dim APlnBeg = APlnVtx(CInt(Math.Floor(APlnSeg)))
                      Dim APlnEnd = APlnVtx(CInt(Math.Ceiling(APlnSeg)))
                      Dim AVtxBlg = APlnEnt.GetBulgeAt(CInt(Math.Floor(APlnSeg)))
                      If (TblTyp = "C") And Not AVtxBlg.Equals(0.0) Then APosRes = True
                      If (TblTyp = "L") And AVtxBlg.Equals(0.0) Then APosRes = True
                      ANamStr = CStr(IIf(AVtxBlg = 0.0, "Line", "Curve"))
                      ANamVal = ExtMath.AngleMath(APlnBeg, APlnEnd)
                  End Select
                  If APosRes Then
                    ' Rotations above π/2 and up to 3π/2 radians are turned by π so the tag text
                    ' does not read upside down; for example, 2.0 becomes about 5.14, while 1.0 is
                    ' kept.
                    If ANamVal > 1.5707963267948966 And ANamVal <= 4.71238898038469 Then ANamVal = ANamVal + 3.141592653589793
                    ' The tag goes at the snapped midpoint and is linked to the picked entity with
                    ' code TblTyp & "T1", the same code the table carries.
                    AddTagLab(SupExtDatabase.ActDbs.Textsize, ALinMid, ANamVal, String.Concat(TblTyp, ANumVal.ToString), String.Concat(TblTyp, "T1"), AEntRes.ObjectId)
                  Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Concat("DS> Invalid Segment (", ANamStr, ") for ", ATagStr, " Table !!!"), True)
                  End If
                  ATrans.Commit()
                End Using

                ' After an Override the whole command ends once the next pick has been processed,
                ' so the chosen number applies to one tag only.
                If AExit Then Exit Sub

              ElseIf AEntRes.Status = PromptStatus.Keyword Then
                Dim ANumAnt = New PromptIntegerOptions(vbNewLine + "DS> Override Number:")
                ANumAnt.DefaultValue = ANumVal
                ANumAnt.AllowZero = False
                ANumAnt.AllowNegative = False
                Dim ANumRes = SupExtEditor.ActEdt.GetInteger(ANumAnt)
                If ANumRes.Status = PromptStatus.OK Then
                  ' Stored as one less than requested because the loop increments before
                  ' prompting; entering 20 makes the next prompt offer tag 20.
                  ANumVal = ANumRes.Value - 1
                  AExit = True
                End If
              Else : Exit Do
              End If

            Loop
            Exit Select
          Case "Check"
            ' Becomes True on a duplicate or on a relinked handle. The all-clear message prints
            ' only when neither occurred.
            Dim AChkErr = False
            Dim ASlcLst = New List(Of TypedValue)
            ASlcLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
            ASlcLst.Add(New TypedValue(DxfCode.BlockName, "LabTagBlk"))
            Dim ASlcFlt = New SelectionFilter(ASlcLst.ToArray)
            Dim ASlcRes = SupExtEditor.ActEdt.GetSelection(ASlcFlt)
            If ASlcRes.Status = PromptStatus.OK Then
              Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim ACntLst = New List(Of String)
                Dim ASlcArr = ASlcRes.Value.GetObjectIds
                For Each ATagOid As ObjectId In ASlcArr
                  Dim ATagRef = CType(ATagOid.GetObject(OpenMode.ForRead), BlockReference)
                  Dim ALstAtt = SupExtBlockRef.GetAttributes(ATagRef)
                  If ALstAtt.ContainsKey(AttTag) Then
                    Dim ATagVal = ALstAtt.Item(AttTag)
                    ' Duplicates are tracked only among selected tags with this prefix. Each
                    ' repeat is echoed and marked at its position.
                    If ATagVal.StartsWith(TblTyp) Then
                      If Not ACntLst.Contains(ATagVal) Then
                        ACntLst.Add(ATagVal)
                      Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Concat("DS> Duplicate Tag [", ATagVal, "] Found ", SupExtPoint3d.ToStringXYZ(ATagRef.Position, "")), True)
                        SupExtEditor.GrMarker(ATagRef.Position, 1)
                        AChkErr = True
                      End If
                    End If
                    ' The tag's extended data is read as app name, code, handle. The handle at
                    ' index 2 is turned into an ObjectId by SupExtObjectId.ObjMix2Oid.
                    Dim AXdtVal() = ATagRef.GetXDataForApplication("DSMW_UPDATE").AsArray
                    Dim ATypVal As TypedValue = AXdtVal(1)
                    Dim ATypStr = ATypVal.Value.ToString
                    ATypVal = AXdtVal(2)
                    Dim ATypOid = SupExtObjectId.ObjMix2Oid(ATypVal.Value.ToString)
                    If ATypOid.IsValid Then
                      Try
                        ' Searches a fixed 0.2 by 0.2 window centred on the tag's insertion point;
                        ' the size does not scale with TEXTSIZE. When exactly one arc, line or
                        ' lightweight polyline crosses it and differs from the stored link, the
                        ' tag's extended data is rewritten to point at that entity, keeping the
                        ' original code.
                        Dim ATagOff = 1 * 0.1
                        Dim AExtMin = New Point3d(ATagRef.Position.X - ATagOff, ATagRef.Position.Y - ATagOff, ATagRef.Position.Z)
                        Dim AExtMax = New Point3d(ATagRef.Position.X + ATagOff, ATagRef.Position.Y + ATagOff, ATagRef.Position.Z)
                        Dim AExtTag = New Extents3d(AExtMin, AExtMax)
                        Dim ACrsLst = New List(Of TypedValue)
                        ACrsLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,LWPOLYLINE"))
                        Dim ACrsFlt = New SelectionFilter(ACrsLst.ToArray)
                        Dim ACrsRes = SupExtEditor.ActEdt.SelectCrossingWindow(AExtTag.MinPoint, AExtTag.MaxPoint, ACrsFlt)
                        If ACrsRes.Status = PromptStatus.OK Then
                          Dim ASlcOid As New List(Of ObjectId)(ACrsRes.Value.GetObjectIds)
                          ' Zero or several crossing entities leave the existing link alone, since
                          ' the intended one cannot be chosen.
                          If ASlcOid.Count = 1 Then
                            Dim ASlcNew = ASlcOid(0)
                            If Not ATypOid.Equals(ASlcNew) Then
                              Dim AXdtBuf = New ResultBuffer
                              AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                              AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, ATypStr))
                              AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataHandle, ASlcNew.Handle))
                              ' The tag was opened for read, so it is upgraded before its extended
                              ' data is replaced.
                              ATagRef.UpgradeOpen()
                              ATagRef.XData = AXdtBuf
                              SupExtEditor.ActEdt.WriteMessage(vbNewLine + "DS> Label [" + ATagVal + "] Handle Updated To [" + ASlcNew.Handle.ToString + "]")
                              AChkErr = True
                            End If
                          End If
                        End If
                      Catch ex As Exception
                      End Try
                    End If
                  End If
                Next
                ATrans.Commit()
              End Using
            End If
            If Not AChkErr Then
              SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Tag Errors Found in Drawing.", True)
            End If
            Exit Select
          Case "Edit"
            ' AddAllowedClass with exact matching restricts the pick to block references. Any
            ' reference carrying TAGATT can then be edited, whatever its prefix.
            Dim AEntOpt As New PromptEntityOptions(vbLf + "DS> Select Tag:") : AEntOpt.SetRejectMessage(vbLf + "DS> Selection Error !") : AEntOpt.AddAllowedClass(GetType(BlockReference), True)
            Dim AEntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(AEntOpt)
            If AEntRes.Status = PromptStatus.OK Then
              Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim AOidAtt As ObjectId = AEntRes.ObjectId
                Dim ABltRef As BlockReference = AOidAtt.GetObject(OpenMode.ForRead)
                Dim ALstAtt = SupExtBlockRef.GetAttributes(ABltRef)
                If ALstAtt.ContainsKey(AttTag) Then
                  Dim ATagVal As String = ALstAtt.Item(AttTag)
                  Dim ATagNew As String = InputBox("Enter the desired tag value:", "MapWorks", ATagVal)
                  ' The change is applied only when DotNetSupp.GenStrings.IsValid accepts the
                  ' input and it differs from the current value, so a cancelled or unchanged box
                  ' leaves the tag untouched.
                  If DotNetSupp.GenStrings.IsValid(ATagNew) And ATagVal <> ATagNew Then
                    ALstAtt.Item(AttTag) = ATagNew
                    SupExtBlockRef.SetAttributes(ABltRef, ALstAtt)
                  End If
                End If
                ATrans.Commit()
              End Using
            End If
            Exit Select
          Case "Find"
            Dim ASlcLst = New List(Of TypedValue)
            ASlcLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
            ASlcLst.Add(New TypedValue(DxfCode.BlockName, "LabTagBlk"))
            Dim ASlcFlt = New SelectionFilter(ASlcLst.ToArray)
            Dim ASlcRes = SupExtEditor.ActEdt.GetSelection(ASlcFlt)
            If ASlcRes.Status = PromptStatus.OK Then
              Dim AFndOpt = New PromptStringOptions(vbNewLine + "DS> Find TAG Value:")
              Dim AFndRes = SupExtEditor.ActEdt.GetString(AFndOpt)
              If AFndRes.Status = PromptStatus.OK Then
                ' The transaction only allows GetObject to open the tags. It is never committed
                ' because nothing is modified.
                Using SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                  Dim ASlcArr = ASlcRes.Value.GetObjectIds
                  For Each ATagOid As ObjectId In ASlcArr
                    Dim ATagRef = CType(ATagOid.GetObject(OpenMode.ForRead), BlockReference)
                    Dim ALstAtt = SupExtBlockRef.GetAttributes(ATagRef)
                    If ALstAtt.ContainsKey(AttTag) Then
                      ' The comparison ignores case and stops at the first match among the
                      ' selected tags. The view is centred on it with the current VIEWSIZE, so the
                      ' zoom height stays the same, and the tag is marked.
                      If ALstAtt.Item(AttTag).ToUpper = AFndRes.StringResult.ToUpper Then
                        SupExtEditor.ZoomCenter(SupExtEditor.ActEdt, ATagRef.Position, CDbl(AcCore.Application.GetSystemVariable("VIEWSIZE")))
                        SupExtEditor.GrMarker(ATagRef.Position, 1)
                        Exit For
                      End If
                    End If
                  Next
                End Using
              End If
            End If
            Exit Select
          Case "Next"
            ' Recomputed from the drawing rather than from the local counter. It is only reported;
            ' no tag is created.
            ANumVal = LastTagValue(TblTyp) + 1
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Next Tag: " + ANumVal.ToString, True)
            Exit Select
          Case "Pack"
            Dim ASlcLst As New List(Of TypedValue)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Tags to Pack ...", True)
            ASlcLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
            ASlcLst.Add(New TypedValue(DxfCode.BlockName, "LabTagBlk"))
            Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
            Dim ASlcRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ASlcFlt)
            If ASlcRes.Status = PromptStatus.OK Then
              Dim ANumOpt As PromptIntegerOptions
              ANumOpt = New PromptIntegerOptions(vbNewLine + "DS> Starting Number:")
              ANumOpt.DefaultValue = 1 : ANumOpt.AllowZero = False : ANumOpt.AllowNegative = False
              Dim ANumRes As PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(ANumOpt)
              If ANumRes.Status = PromptStatus.OK Then
                ' Numbers are assigned in the order GetObjectIds returns the selection, and only
                ' to tags with this prefix. Others keep their values and use no number; for
                ' example, starting at 1 over C4, L2, C9 yields C1, L2, C2.
                Dim ASeqNum As Integer = ANumRes.Value
                Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                  For Each ATagOid As ObjectId In ASlcRes.Value.GetObjectIds
                    Dim ATagRef As BlockReference = ATagOid.GetObject(OpenMode.ForRead)
                    Dim ALstAtt = SupExtBlockRef.GetAttributes(ATagRef)
                    If ALstAtt.ContainsKey(AttTag) Then
                      If ALstAtt.Item(AttTag).StartsWith(TblTyp) Then
                        ALstAtt.Item(AttTag) = String.Concat(TblTyp, ASeqNum.ToString)
                        SupExtBlockRef.SetAttributes(ATagRef, ALstAtt)
                        ASeqNum += 1
                      End If
                    End If
                  Next
                  ATrans.Commit()
                End Using
              End If
              ANumVal = LastTagValue(TblTyp)
            End If
            Exit Select
          Case "Swap"
            Dim ASlcLst As New List(Of TypedValue)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Two Tags to Swaap ...", True)
            ASlcLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
            ASlcLst.Add(New TypedValue(DxfCode.BlockName, "LabTagBlk"))
            Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
            Dim ASlcRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ASlcFlt)
            If ASlcRes.Status = PromptStatus.OK Then
              Dim ASlcOid As New List(Of ObjectId)(ASlcRes.Value.GetObjectIds)
              ' Acts only when exactly two tags are selected, and swaps only when both carry
              ' TAGATT; any other count does nothing.
              If ASlcOid.Count = 2 Then
                Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                  Dim ATagRef01 As BlockReference = ASlcOid(0).GetObject(OpenMode.ForWrite)
                  Dim ALstAtt01 = SupExtBlockRef.GetAttributes(ATagRef01)
                  Dim ATagRef02 As BlockReference = ASlcOid(1).GetObject(OpenMode.ForWrite)
                  Dim ALstAtt02 = SupExtBlockRef.GetAttributes(ATagRef02)
                  If ALstAtt01.ContainsKey(AttTag) And ALstAtt02.ContainsKey(AttTag) Then
                    Dim ATagVal01 = ALstAtt01.Item(AttTag)
                    Dim ATagVal02 = ALstAtt02.Item(AttTag)
                    ALstAtt01.Item(AttTag) = ATagVal02
                    ALstAtt02.Item(AttTag) = ATagVal01
                    SupExtBlockRef.SetAttributes(ATagRef01, ALstAtt01)
                    SupExtBlockRef.SetAttributes(ATagRef02, ALstAtt02)
                  End If
                  ATrans.Commit()
                End Using
              End If

            End If
            Exit Select
          Case "Table"
            Dim ATblDon As Boolean = False
            Dim ASlcLst As New List(Of TypedValue)
            ASlcLst.Add(New TypedValue(DxfCode.Start, "ACAD_TABLE"))
            ASlcLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
            Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
            ' SelectAll scans the whole drawing rather than a user selection. The regapp entry
            ' limits it to tables with DSMW_UPDATE data, and the second value must equal TblTyp &
            ' "T1" for a table to count as already present.
            Dim ASlcRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(ASlcFlt)
            If ASlcRes.Status = PromptStatus.OK Then
              Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each ASlcOid As ObjectId In ASlcRes.Value.GetObjectIds
                  Dim AXdtTyp() As Short = Nothing
                  Dim AXdtVal() As Object = Nothing
                  If SupExtEntity.XdataGet(ASlcOid.GetObject(OpenMode.ForRead), "DSMW_UPDATE", AXdtTyp, AXdtVal) AndAlso AXdtVal(1) = String.Concat(TblTyp, "T1") Then
                    ATblDon = True : Exit For
                  End If
                Next
              End Using
            End If
            If Not ATblDon Then
              ' Gives "LabCrvTbl" for curves and "LabLinTbl" otherwise, loaded from
              ' MapDefault.GenDatFol.
              Dim ABlkNam As String = CStr("Lab" & IIf(TblTyp = "C", "Crv", "Lin") & "Tbl")
              If SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, ABlkNam) Then
                Dim ABltIns As New PromptPointOptions(vbNewLine + "DS> Table Insertion (Upper Left):")
                Dim ABltInsRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ABltIns)
                If ABltInsRes.Status = PromptStatus.OK Then
                  Dim ATblOid = ObjectId.Null
                  Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim AUseScl = SupExtDatabase.ActDbs.Textsize
                    Dim ABltMsp = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                    Dim ABltTbl As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)
                    Dim ABltRec As BlockTableRecord = ABltTbl.Item(ABlkNam).GetObject(OpenMode.ForWrite, False)
                    Dim ABltRef As New BlockReference(ABltInsRes.Value, ABltTbl(ABlkNam))
                    ABltRef.SetDatabaseDefaults()
                    ABltRef.ScaleFactors = New Scale3d(AUseScl, AUseScl, AUseScl)

                    Dim AEntLst As List(Of ObjectId)
                    ' The last id before the insert marks where new objects begin. NewObjectIds
                    ' later returns everything added after it, which here comes from the explode.
                    Dim ALstOid = SupExtDatabase.LastObjectId(SupExtDatabase.ActDbs)
                    ABltMsp.AppendEntity(ABltRef)
                    ATrans.AddNewlyCreatedDBObject(ABltRef, True)
                    ' Exploding puts the block's contents into the owner space as separate
                    ' objects. The temporary reference is then erased.
                    ABltRef.ExplodeToOwnerSpace()
                    ABltRef.Erase()

                    Dim AOidCol As New ObjectIdCollection
                    AOidCol.Add(ABltRec.ObjectId)
                    ' Database.Purge removes from the collection any id that is still referenced.
                    ' If the definition's id remains, it is unused and is erased, so the block
                    ' definition does not linger.
                    SupExtDatabase.ActDbs.Purge(AOidCol)
                    If AOidCol.Count = 1 Then ABltRec.Erase()

                    AEntLst = SupExtDatabase.NewObjectIds(SupExtDatabase.ActDbs, ALstOid, Nothing)
                    ' Only a single new object is treated as the table. It receives TblTyp & "T1"
                    ' data, which Table and Update search for. Any other count leaves ATblOid
                    ' null, so no update call follows.
                    If AEntLst.Count = 1 Then

                      ATblOid = AEntLst(0)

                      Dim ATblRef As Table = ATblOid.GetObject(OpenMode.ForWrite)

                      SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
                      Dim AXdtBuf = New ResultBuffer
                      AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                      AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, String.Concat(TblTyp, "T1")))
                      ATblRef.XData = AXdtBuf

                    End If

                    ATrans.Commit()
                  End Using

                  If ATblOid.IsValid Then AppCommand.ObjectUpdate(SupExtObjectId.ToList(ATblOid))

                End If
              End If
            Else
              SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Table Already Exists!", True)
            End If
            Exit Select
          Case "Update"

            Dim ATblDon As Boolean = False

            Dim ASlcLst As New List(Of TypedValue)
            ASlcLst.Add(New TypedValue(DxfCode.Start, "ACAD_TABLE"))
            ASlcLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
            Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
            Dim ASlcRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(ASlcFlt)

            If ASlcRes.Status = PromptStatus.OK Then
              Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each ASlcOid As ObjectId In ASlcRes.Value.GetObjectIds
                  Dim AXdtTyp() As Short = Nothing
                  Dim AXdtVal() As Object = Nothing
                  ' Only the first table with the matching code is handed to
                  ' AppCommand.ObjectUpdate, inside the open transaction and before the commit.
                  If SupExtEntity.XdataGet(ASlcOid.GetObject(OpenMode.ForWrite), "DSMW_UPDATE", AXdtTyp, AXdtVal) AndAlso AXdtVal(1) = String.Concat(TblTyp, "T1") Then
                    AppCommand.ObjectUpdate(ASlcOid) : ATblDon = True : Exit For
                  End If
                Next
                ATrans.Commit()
              End Using
            End If

            Dim ATblStr = CStr(IIf(TblTyp = "C", "Curve", "Line"))
            If ATblDon Then
              SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Concat("DS> [", ATblStr, "] Table Updated!"), True)
            Else
              SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Concat("DS> [", ATblStr, "] Table Not Found!"), True)
            End If

            Exit Select
        End Select
      End If
    End If

  End Sub

  ''' <summary>
  ''' Labels every segment of the selected figures in one transaction. Straight segments at least
  ''' MapDefault.LblLinMin long get a line label, and arcs at least MapDefault.LblCrvMin long get a
  ''' curve label. Shorter segments get a numbered LabTagBlk tag continuing from the highest
  ''' existing L and C numbers. Midpoints already labelled are skipped, and closed figures also get
  ''' an area field label at their centroid. Ids of the full labels are passed to
  ''' AppCommand.ObjectUpdate at the end.
  ''' </summary>
  Public Sub Objects()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    If Not SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, "LabCrvBlk") Then Exit Sub
    If Not SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, MapDefault.LblLinBlk) Then Exit Sub
    If Not SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, "LabTagBlk") Then Exit Sub

    ' Midpoints labelled so far, rounded to two decimals and shared across all selected entities,
    ' so an edge shared by two figures is labelled once.
    Dim DonMid = New List(Of Point3d)
    ' Running tag counters start at the highest numbers already in the drawing and increase with
    ' each short segment.
    Dim AUseCrv = LastTagValue("C")
    Dim AUseLin = LastTagValue("L")
    Dim ALinAtt = MapDefault.LblTxtOri
    Dim AUseScl = SupExtDatabase.ActDbs.Textsize
    Dim ALstOid = New List(Of ObjectId)

    Dim ASlcLst As New List(Of TypedValue)
    ASlcLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
    Dim ASlcRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ASlcFlt)

    If ASlcRes.Status = PromptStatus.OK Then
      Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
        For Each ASlcOid As ObjectId In ASlcRes.Value.GetObjectIds
          Dim ASlcEnt As Entity = ASlcOid.GetObject(OpenMode.ForRead)
          Dim AVtxCol = GenFigures.GetData(ASlcEnt)
          ' For a closed figure the first vertex is appended again, so the closing segment back to
          ' the start is labelled too.
          If SupExtEntity.IsClosed(ASlcEnt) Then AVtxCol.Add(AVtxCol(0))
          For AIdx01 As Integer = 0 To (AVtxCol.Count - 2)
            ' The bulge stored on a vertex describes the segment leaving it; zero means a straight
            ' segment.
            Dim AVtxBlg = AVtxCol(AIdx01 + 0).Bulge
            Dim AVtxPt1 = AVtxCol(AIdx01 + 0).Point
            Dim AVtxPt2 = AVtxCol(AIdx01 + 1).Point
            If AVtxCol(AIdx01).Bulge = 0.0 Then
              Dim ALinMid As Point3d = SupExtPoint3d.HalfWayTo(AVtxPt1, AVtxPt2)
              If Not DonMid.Contains(SupExtPoint3d.Rounded(ALinMid, 2)) Then
                ' Length decides between a full line label and a tag; a segment exactly at the
                ' minimum gets the full label.
                If ExtMath.Distance(AVtxPt1, AVtxPt2, False) >= CDbl(MapDefault.LblLinMin) Then
                  ALstOid.Add(AddLinSeg(SupExtDatabase.ActDbs.Textsize, AVtxPt1, AVtxPt2, MapDefault.LblTxtOri))
                Else
                  ' Short straight segments get tag "L" plus the next number, rotated along the
                  ' segment and linked to the entity with code "LT1". Their ids are not added to
                  ' the update list.
                  AUseLin = AUseLin + 1 : AddTagLab(AUseScl, ALinMid,
                                                    ExtMath.AngleMath(AVtxPt1, AVtxPt2), "L" + AUseLin.ToString, "LT1", ASlcOid)
                End If
                DonMid.Add(SupExtPoint3d.Rounded(ALinMid, 2))
              End If
            Else
              ' Arc geometry from the bulge b: included angle Δ = 4·atan|b|, radius R =
              ' (chord/2)/sin(2·atan|b|), length Δ·R, and sagitta R(1 − cos(Δ/2)). The arc
              ' midpoint is the chord midpoint moved by the sagitta perpendicular to the chord, on
              ' the side given by the sign of b. For example, b = 1 with a 10-unit chord gives Δ =
              ' π, R = 5, length ≈ 15.71 and sagitta 5.
              Dim ACrvAz1 As Double = ExtMath.Azimuth(AVtxPt1, AVtxPt2)
              Dim ACrvDis = ExtMath.Distance(AVtxPt1, AVtxPt2, False)
              Dim ACrvMid As Point3d = SupExtPoint3d.HalfWayTo(AVtxPt1, AVtxPt2)
              Dim ACrvDlt = Math.Atan(Math.Abs(AVtxBlg)) * 4.0
              Dim ACrvRad = Math.Abs(ACrvDis * 0.5 / Math.Sin(Math.Atan(Math.Abs(AVtxBlg)) * 2.0))
              Dim ACrvLen = ACrvDlt * ACrvRad
              Dim ACrvSgt = ACrvRad * (1.0 - Math.Cos(ACrvDlt / 2.0))
              Dim ACrvAzm As Double = CDbl(IIf(AVtxBlg > 0.0, ACrvAz1 + 90.0, ACrvAz1 + 270.0))
              Dim ACrvMpt As Point3d = ExtMath.PntPolar(ACrvMid, ACrvAzm, ACrvSgt, Double.MinValue)
              If Not DonMid.Contains(SupExtPoint3d.Rounded(ACrvMpt, 2)) Then
                ' Arc length, not chord length, is compared with the curve minimum.
                If ACrvLen >= CDbl(MapDefault.LblCrvMin) Then
                  ALstOid.Add(AddCrvSeg(SupExtDatabase.ActDbs.Textsize, AVtxPt1, AVtxPt2, ACrvMpt))
                Else
                  AUseCrv = AUseCrv + 1 : AddTagLab(AUseScl, ACrvMpt,
                                                    ExtMath.AngleMath(AVtxPt1, AVtxPt2), "C" + AUseCrv.ToString, "CT1", ASlcOid)
                End If
                ' Arc segments are deduplicated by their arc midpoint rather than their chord
                ' midpoint.
                DonMid.Add(SupExtPoint3d.Rounded(ACrvMpt, 2))
              End If
            End If
          Next
          If SupExtEntity.IsClosed(ASlcEnt) Then
            ' Area labels are added for every closed entity, even if its segments were skipped as
            ' duplicates.
            Dim AFigMid As Point3d = SupExtPoint3d.Centroid(SupExtEntity.Points(ASlcEnt, New PointParms), 2)
            AddFigLab(SupExtDatabase.ActDbs.Textsize, AFigMid, ASlcOid, MapDefault.LblAreTpl)
          End If
        Next
        ATrans.Commit()
      End Using

    End If

    ' Also runs when the selection was cancelled, then with an empty list.
    AppCommand.ObjectUpdate(ALstOid)

  End Sub

  ''' <summary>
  ''' Adds area field labels, built from the MapDefault.LblAreTpl template, to the closed figures in
  ''' a selection through AddFigLab. Open figures are skipped, and a single warning after the loop
  ''' reports that at least one was left unlabelled.
  ''' </summary>
  Public Sub PlnLabAdd()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    Dim ASlcLst As New List(Of TypedValue)
    ASlcLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
    Dim ASlcRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ASlcFlt)

    If ASlcRes.Status = PromptStatus.OK Then
      Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
        Dim AExtCnt As Boolean = False
        For Each APptOid As ObjectId In ASlcRes.Value.GetObjectIds
          Dim APptEnt As Entity = APptOid.GetObject(OpenMode.ForRead)
          If SupExtEntity.IsClosed(APptEnt) Then
            Dim AFigMid As Point3d = SupExtPoint3d.Centroid(SupExtEntity.Points(APptEnt, New PointParms), 2)
            AddFigLab(SupExtDatabase.ActDbs.Textsize, AFigMid, APptOid, MapDefault.LblAreTpl)
          Else
            AExtCnt = True
          End If
          ' Disposes the opened entity after it has been used.
          APptEnt.Dispose()
        Next
        If AExtCnt Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> One or more figures were not closed (and not labeled) !!!", True)
        ATrans.Commit()
      End Using
    End If

  End Sub

  ''' <summary>
  ''' Creates slope labels in three modes; the choice is stored under registry key AppLabSlp. All
  ''' labels every straight segment of the selected figures, Points labels between pairs of picked
  ''' points, and Segments labels a picked segment mirrored through its midpoint. Every mode calls
  ''' AddSlpLab inside a transaction it opened itself.
  ''' </summary>
  Public Sub SlopeLabel()

    '---------------------------------------------------------------------------------------------------
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    '---------------------------------------------------------------------------------------------------

    Dim ARegKey = "AppLabSlp"

    Dim ALbOpt As New PromptKeywordOptions(vbNewLine + "DS> Label ")
    ALbOpt.Keywords.Add("All")
    ALbOpt.Keywords.Add("Points")
    ALbOpt.Keywords.Add("Segments")
    ALbOpt.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", ARegKey, "PrcOpt", "Segments"))
    ALbOpt.AllowNone = True
    Dim ALbRes = SupExtEditor.ActEdt.GetKeywords(ALbOpt)
    If ALbRes.Status = PromptStatus.OK Or ALbRes.Status = PromptStatus.Keyword Then

      DotNetSupp.GenRegistry.RegPutValue("MapWorks", ARegKey, "PrcOpt", ALbRes.StringResult)

      ' Uppercasing makes the dispatch independent of how the keyword's case was returned or
      ' stored.
      Select Case ALbRes.StringResult.ToUpper
        Case "ALL"

          Dim ASlcLst As New List(Of TypedValue)
          ASlcLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
          Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
          Dim ASlcRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ASlcFlt)
          If ASlcRes.Status <> PromptStatus.OK Then Exit Sub

          Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each ASlcOid As ObjectId In ASlcRes.Value.GetObjectIds
              Dim ASlcEnt As Entity = ASlcOid.GetObject(OpenMode.ForRead)
              Dim AVtxCol = GenFigures.GetData(ASlcEnt)
              ' The closing segment of a closed figure is included, as in Objects.
              If SupExtEntity.IsClosed(ASlcEnt) Then AVtxCol.Add(AVtxCol(0))
              For AIdx01 As Integer = 0 To (AVtxCol.Count - 2)
                Dim AVtxBlg = AVtxCol(AIdx01 + 0).Bulge
                Dim AVtxPt1 = AVtxCol(AIdx01 + 0).Point
                Dim AVtxPt2 = AVtxCol(AIdx01 + 1).Point
                ' Only straight segments get a slope label; arc segments are skipped.
                If AVtxCol(AIdx01).Bulge = 0.0 Then AddSlpLab(AVtxPt1, AVtxPt2, MapDefault.LblSlpTpl)
              Next
            Next
            ATrans.Commit()
          End Using

        Case "POINTS"

          '---------------------------------------------------------------------------------------------------
          Dim UsrOsm As Short = CShort(AcCore.Application.GetSystemVariable("OSMODE"))
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap set to Node, Nearest, EndPoint ...", True)
          ' The OSMODE saved just above is replaced for the point picks and written back after
          ' this loop ends.
          AcCore.Application.SetSystemVariable("OSMODE", CInt(AutoSnapEnum.Node Or AutoSnapEnum.Nea Or AutoSnapEnum.End))

          Do

            Dim ABeg1Opt As New PromptPointOptions(vbNewLine + "DS> Starting Point:") : ABeg1Opt.AllowNone = True
            Dim ABeg1Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ABeg1Opt)

            ' Dismissing either prompt ends the loop without a label for the partial input.
            If ABeg1Res.Status <> PromptStatus.OK Then Exit Do

            Dim ABeg2Opt As New PromptPointOptions(vbNewLine + "DS> Ending Point:") : ABeg2Opt.AllowNone = True
            Dim ABeg2Res As PromptPointResult = SupExtEditor.ActEdt.GetPoint(ABeg2Opt)

            If ABeg2Res.Status <> PromptStatus.OK Then Exit Do

            Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
              AddSlpLab(ABeg1Res.Value, ABeg2Res.Value, MapDefault.LblSlpTpl)
              ATrans.Commit()
            End Using

          Loop

          AcCore.Application.SetSystemVariable("OSMODE", UsrOsm)
          '---------------------------------------------------------------------------------------------------


        Case "SEGMENTS"
          Do

            Dim AEntOpt As New PromptEntityOptions(vbLf + "DS> Select Segment:") : AEntOpt.SetRejectMessage(vbLf + "DS> Selection Error !")
            Dim AEntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(AEntOpt)
            If AEntRes.Status <> PromptStatus.OK Then Exit Do

            Dim ASlcOid As ObjectId = ObjectId.Null
            Dim ACrdPnt = AEntRes.PickedPoint
            Dim ABegPnt As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ACrdPnt, "_nea", True)
            Dim ALinMid As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ABegPnt, "_mid", True)
            Dim ALinEnd As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, ABegPnt, "_end", True)

            ' The far end is mirrored through the midpoint as in DirDisOne; for example, end (0,0)
            ' and midpoint (5,0) give (10,0).
            Dim AEndPnt = ExtMath.PntPolar(ALinEnd, ExtMath.Azimuth(ALinEnd, ALinMid), ExtMath.Distance(ALinEnd, ALinMid, False) * 2.0, Double.MinValue)
            Using ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
              AddSlpLab(AEndPnt, ALinEnd, MapDefault.LblSlpTpl)
              ATrans.Commit()
            End Using

          Loop
          Exit Select
      End Select
    End If
  End Sub

#End Region

#Region "Utilities"

  ''' <summary>
  ''' Inserts a LabCrvBlk reference into model space within the caller's top transaction and returns
  ''' its id. For a dynamic block, the insertion stays at BegPnt and the Angle, Distance and
  ''' label-offset properties describe the curve, followed by "CL1" extended data. A static block is
  ''' moved to LabPnt instead and gets no extended data. Scale comes from TEXTSIZE.
  ''' </summary>
  Private Function AddCrvSeg(ByVal UseScl As Double,
                             ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal LabPnt As Point3d) As ObjectId

    ' TopTransaction is null when no transaction is open, so every caller starts one before
    ' calling.
    Dim ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
    Dim ABltMsp = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
    Dim ABltTbl As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
    Dim ABltRec As BlockTableRecord = ABltTbl.Item("LabCrvBlk").GetObject(OpenMode.ForRead, False)
    Dim ABltRef As New BlockReference(BegPnt, ABltTbl("LabCrvBlk"))
    ' A static block is positioned by the label point alone, with no rotation.
    If Not ABltRef.IsDynamicBlock Then ABltRef.Position = LabPnt

    ABltRef.SetDatabaseDefaults()
    ABltRef.ScaleFactors = New Scale3d(SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize)
    ABltMsp.AppendEntity(ABltRef)
    ATrans.AddNewlyCreatedDBObject(ABltRef, True)

    If ABltRef.IsDynamicBlock Then
      Dim ABltLst As New Dictionary(Of String, String)
      ' Angle comes from AngleMath and Distance is the chord length between the two ends. Both are
      ' passed as strings to SupExtBlockRef.SetProperties, which receives them by property name.
      ABltLst.Add("Angle", ExtMath.AngleMath(BegPnt, EndPnt).ToString)
      ABltLst.Add("Distance", ExtMath.Distance(BegPnt, EndPnt, False).ToString)
      ' The label point is passed as an offset from the insertion point; for example, start
      ' (100,200) and label (105,203) set 5 and 3.
      ABltLst.Add("LabPnt X", (LabPnt.X - BegPnt.X).ToString)
      ABltLst.Add("LabPnt Y", (LabPnt.Y - BegPnt.Y).ToString)
      SupExtBlockRef.SetProperties(ABltRef, ABltLst)
      SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
      Dim AXdtBuf As New ResultBuffer
      AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
      AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "CL1"))
      ABltRef.UpgradeOpen()
      ABltRef.XData = AXdtBuf
    End If

    Return ABltRef.ObjectId

  End Function

  ''' <summary>
  ''' Inserts the MapDefault.LblLinBlk reference for the segment BegPnt–EndPnt within the caller's
  ''' top transaction and returns its id. A static block sits at the midpoint, rotated along the
  ''' segment, with TOPLINE and BOTLINE filled from the LblLinTop and LblLinBot templates via
  ''' MapCommon.LinTplEval. A dynamic block sits at BegPnt with Angle, Distance and Visibility
  ''' properties. Both kinds get "DD1" extended data.
  ''' </summary>
  Private Function AddLinSeg(ByVal UseScl As Double,
                             ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal AttOri As Boolean) As ObjectId

    Dim ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
    Dim ABltMsp = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
    Dim ABltTbl As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
    Dim ABltRec As BlockTableRecord = ABltTbl.Item(MapDefault.LblLinBlk).GetObject(OpenMode.ForRead, False)
    Dim ABltRef As New BlockReference(BegPnt, ABltTbl(MapDefault.LblLinBlk))
    ABltRef.SetDatabaseDefaults()
    ' For a static block, (0,0)-(10,0) gives position (5,0) with the rotation returned by
    ' AngleMath for that direction.
    If Not ABltRef.IsDynamicBlock Then ABltRef.Position = SupExtPoint3d.HalfWayTo(BegPnt, EndPnt) : ABltRef.Rotation = ExtMath.AngleMath(BegPnt, EndPnt)
    ABltRef.ScaleFactors = New Scale3d(SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize)
    ABltMsp.AppendEntity(ABltRef)
    ATrans.AddNewlyCreatedDBObject(ABltRef, True)

    ' Attribute references are built for both kinds before the branch, so the static case can fill
    ' them and the dynamic case keeps their defaults.
    If ABltRec.HasAttributeDefinitions Then
      For Each ATagOid As ObjectId In ABltRec
        Dim ATagEnt As Entity = ATrans.GetObject(ATagOid, OpenMode.ForWrite)
        If TypeOf ATagEnt Is AttributeDefinition Then
          Dim ATagDef As AttributeDefinition = ATagEnt
          Using ATagRef As New AttributeReference
            ATagRef.SetDatabaseDefaults()
            ATagRef.SetAttributeFromBlock(ATagDef, ABltRef.BlockTransform)
            ABltRef.AttributeCollection.AppendAttribute(ATagRef)
            ATrans.AddNewlyCreatedDBObject(ATagRef, True)
            If ATagDef.HasFields Then SupExtAttributeRef.FieldUpdate(ATagRef, ABltRef.ObjectId)
          End Using
        End If
      Next
    End If

    If ABltRef.IsDynamicBlock Then
      ' The dynamic block's insertion is set to the start point after its attributes exist, and
      ' its parameters carry direction and length.
      ABltRef.Position = BegPnt
      Dim ABltLst As New Dictionary(Of String, String)
      ABltLst.Add("Angle", ExtMath.AngleMath(BegPnt, EndPnt).ToString)
      ABltLst.Add("Distance", ExtMath.Distance(BegPnt, EndPnt, False).ToString)
      ABltLst.Add("Visibility", MapDefault.LblLinVis)
      SupExtBlockRef.SetProperties(ABltRef, ABltLst)
    Else
      Dim ABltLst As New Dictionary(Of String, String)
      Dim ATopAtt As String = MapDefault.LblLinTop
      Dim ABotAtt As String = MapDefault.LblLinBot
      ABltLst.Add("TOPLINE", MapCommon.LinTplEval(BegPnt, EndPnt, ATopAtt))
      ABltLst.Add("BOTLINE", MapCommon.LinTplEval(BegPnt, EndPnt, ABotAtt))
      SupExtBlockRef.SetAttributes(ABltRef, ABltLst)
      ' When AttOri is True, SupExtBlockRef.AttrOrient adjusts the attributes after their text has
      ' been set.
      If AttOri = True Then SupExtBlockRef.AttrOrient(ABltRef)
    End If

    SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
    Dim AXdtBuf = New ResultBuffer
    AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
    AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "DD1"))
    ABltRef.UpgradeOpen()
    ABltRef.XData = AXdtBuf

    Return ABltRef.ObjectId

  End Function

  ''' <summary>
  ''' Builds an MText area label at InsPnt whose content is a field tied to ObjOid, and cross-links
  ''' label and figure through DSMW_UPDATE extended data. TplStr may contain the placeholders
  ''' [AC,n], [AA,n] and [PC,n] for n from 0 to 8. Each becomes an AcObjProp field code reading the
  ''' object's Area or Length with precision n; [AA,n] adds a fixed %ct8 factor to the format. Uses
  ''' the caller's top transaction.
  ''' </summary>
  Private Sub AddFigLab(ByVal UseSiz As Double, ByVal InsPnt As Point3d, ByVal ObjOid As ObjectId, ByVal TplStr As String)

    Dim AAreStr As String = TplStr
    ' Common prefix of every field code, referencing the figure through its object id string from
    ' SupExtObjectId.AsString.
    Dim AFldPre As String = String.Concat("%<\AcObjProp Object(%<\_ObjId ", SupExtObjectId.AsString(ObjOid), ">%)")

    ' Only n from 0 to 8 is replaced, so a placeholder such as [AC,9] stays in the text unchanged.
    ' For example, "[AC,2]" becomes an Area field with "%lu2%pr2" as its format.
    For AIdx As Integer = 0 To 8
      AAreStr = AAreStr.Replace("[AC," + AIdx.ToString + "]", AFldPre + ".Area \f " + DotNetSupp.GenStrings.InQuotes("%lu2%pr" + AIdx.ToString, """") + ">%")
      AAreStr = AAreStr.Replace("[AA," + AIdx.ToString + "]", AFldPre + ".Area \f " + DotNetSupp.GenStrings.InQuotes("%lu2%pr" + AIdx.ToString + "%ct8[2.295684113865932e-005]", """") + ">%")
      AAreStr = AAreStr.Replace("[PC," + AIdx.ToString + "]", AFldPre + ".Length \f " + DotNetSupp.GenStrings.InQuotes("%lu2%pr" + AIdx.ToString, """") + ">%")
    Next

    Dim ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
    Dim ABltMsp = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
    Using AFigMtx As New MText()
      AFigMtx.SetDatabaseDefaults()
      ' Middle-centre attachment centres the label on the centroid passed in by the callers.
      AFigMtx.Attachment = AttachmentPoint.MiddleCenter
      AFigMtx.TextHeight = UseSiz
      AFigMtx.Location = InsPnt
      ABltMsp.AppendEntity(AFigMtx)
      ATrans.AddNewlyCreatedDBObject(AFigMtx, True)
      ' The field is built from the finished string, evaluated, attached with SetField and then
      ' registered with the transaction.
      Dim AFigFld As New Field(AAreStr, True)
      AFigFld.Evaluate()
      AFigMtx.SetField(AFigFld)
      ATrans.AddNewlyCreatedDBObject(AFigFld, True)
      SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
      Using AXdtBuf As New ResultBuffer
        AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
        AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "FU1"))
        ' The MText stores the figure's handle under "FU1", and the figure stores the MText's
        ' handle under "FL1", so each can find the other. The figure's earlier DSMW_UPDATE data is
        ' replaced.
        AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataHandle, ObjOid.Handle))
        AFigMtx.XData = AXdtBuf
      End Using
      ' The figure is opened for write here to receive its link back to the label.
      Using AFigEnt As Entity = ObjOid.GetObject(OpenMode.ForWrite)
        Using AXdtBuf As New ResultBuffer
          AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
          AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "FL1"))
          AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataHandle, AFigMtx.ObjectId.Handle))
          AFigEnt.XData = AXdtBuf
        End Using
      End Using
    End Using

    ' Disposes the model space record opened for this label.
    ABltMsp.Dispose()

  End Sub

  ''' <summary>
  ''' Creates an aligned dimension from BegPnt to EndPnt in model space, using the MapFigDis style.
  ''' Its displayed text is replaced by MapCommon.SlpTplEval's evaluation of LabTpl, and it is
  ''' tagged "SL1" before its id is returned. Runs inside the caller's top transaction.
  ''' </summary>
  Private Function AddSlpLab(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal LabTpl As String) As ObjectId

    Dim AOutOid As ObjectId = ObjectId.Null
    ' Fetched before the transaction lookups below, so the style is available when it is assigned
    ' to the dimension.
    Dim ADimOid = ComSupport.MapDimStyle("MapFigDis")
    Dim ADimMid As Point3d = SupExtPoint3d.HalfWayTo(BegPnt, EndPnt)
    Dim ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
    Dim ADimStl = CType(ATrans.GetObject(SupExtDatabase.ActDbs.DimStyleTableId, OpenMode.ForRead), DimStyleTable)
    Dim AMspRec = CType(CType(ATrans.GetObject(SupExtDatabase.ActDbs.BlockTableId, OpenMode.ForRead), BlockTable).Item(BlockTableRecord.ModelSpace).GetObject(OpenMode.ForWrite), BlockTableRecord)

    Using ALinDim As New AlignedDimension
      ALinDim.SetDatabaseDefaults()
      ALinDim.XLine1Point = New Point3d(BegPnt.X, BegPnt.Y, BegPnt.Z)
      ALinDim.XLine2Point = New Point3d(EndPnt.X, EndPnt.Y, EndPnt.Z)
      ' The dimension line and the text both sit at the midpoint, so the label lies on the
      ' segment. Elevation follows the midpoint's Z.
      ALinDim.DimLinePoint = New Point3d(ADimMid.X, ADimMid.Y, ADimMid.Z)
      ALinDim.TextPosition = New Point3d(ADimMid.X, ADimMid.Y, ADimMid.Z)
      ALinDim.Elevation = ADimMid.Z
      ALinDim.DimensionStyle = ADimOid
      ' Overriding DimensionText replaces the measured length with the evaluated slope text.
      ALinDim.DimensionText = MapCommon.SlpTplEval(BegPnt, EndPnt, LabTpl)
      AMspRec.AppendEntity(ALinDim)
      ATrans.AddNewlyCreatedDBObject(ALinDim, True)
      AOutOid = ALinDim.ObjectId
      SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
      Dim AXdtBuf As New ResultBuffer
      AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
      AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "SL1"))
      ALinDim.UpgradeOpen()
      ALinDim.XData = AXdtBuf
    End Using

    Return AOutOid

  End Function

  ''' <summary>
  ''' Inserts LabTagBlk at InsPnt, rotated by RotAng and scaled by TEXTSIZE, and writes TxtStr into
  ''' its TAGATT attribute. TagStr plus ObjOid's handle are stored as DSMW_UPDATE extended data. The
  ''' Check option reads this app-name, code, handle layout back at indexes 1 and 2.
  ''' </summary>
  Private Function AddTagLab(ByVal UseScl As Double,
                               ByVal InsPnt As Point3d, ByVal RotAng As Double, ByVal TxtStr As String, ByVal TagStr As String, ByVal ObjOid As ObjectId) As ObjectId

    Dim ATrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
    Dim ABltMsp = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
    Dim ABltTbl As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
    Dim ABltRec As BlockTableRecord = ABltTbl.Item("LabTagBlk").GetObject(OpenMode.ForRead, False)
    Dim ABltRef As New BlockReference(InsPnt, ABltTbl("LabTagBlk"))
    ABltRef.SetDatabaseDefaults()
    ' RotAng is applied before the attributes are built, so SetAttributeFromBlock places them
    ' along the rotated reference.
    ABltRef.Rotation = RotAng
    ABltRef.ScaleFactors = New Scale3d(SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize)
    ABltMsp.AppendEntity(ABltRef)
    ATrans.AddNewlyCreatedDBObject(ABltRef, True)

    If ABltRec.HasAttributeDefinitions Then
      For Each ATagOid As ObjectId In ABltRec
        Dim ATagEnt As Entity = ATrans.GetObject(ATagOid, OpenMode.ForWrite)
        If TypeOf ATagEnt Is AttributeDefinition Then
          Dim ATagDef As AttributeDefinition = ATagEnt
          Using ATagRef As New AttributeReference
            ATagRef.SetDatabaseDefaults()
            ATagRef.SetAttributeFromBlock(ATagDef, ABltRef.BlockTransform)
            ABltRef.AttributeCollection.AppendAttribute(ATagRef)
            ' Only the attribute whose uppercased tag equals TAGATT receives TxtStr; other
            ' attributes keep their definition defaults.
            If ATagRef.Tag.ToUpper = AttTag Then ATagRef.TextString = TxtStr
            ATrans.AddNewlyCreatedDBObject(ATagRef, True)
          End Using
        End If
      Next
    End If

    SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
    Dim AXdtBuf = New ResultBuffer
    AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
    AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, TagStr))
    AXdtBuf.Add(New TypedValue(DxfCode.ExtendedDataHandle, ObjOid.Handle))
    ABltRef.UpgradeOpen()
    ABltRef.XData = AXdtBuf

    Return ABltRef.ObjectId

  End Function

  ''' <summary>
  ''' Returns the highest number among all LabTagBlk tags in the drawing whose TAGATT starts with
  ''' TblTyp, or 0 when there are none. The number is the text after the first character converted
  ''' with CInt, so prefixes are taken as one character; for example, tags C3, C12 and L7 give 12
  ''' for "C" and 7 for "L".
  ''' </summary>
  Private Function LastTagValue(ByRef TblTyp As String) As Integer

    Dim ANumVal = 0
    Dim ASlcLst = New List(Of TypedValue)
    ASlcLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
    ASlcLst.Add(New TypedValue(DxfCode.BlockName, "LabTagBlk"))
    Dim ASlcFlt As New SelectionFilter(ASlcLst.ToArray)
    Dim ASlcRes = SupExtEditor.ActEdt.SelectAll(ASlcFlt)

    If ASlcRes.Status = PromptStatus.OK Then
      ' A transaction is opened only so the tags can be read, and it is not committed.
      Using SupExtDatabase.ActDbs.TransactionManager.StartTransaction
        For Each ATagOid As ObjectId In ASlcRes.Value.GetObjectIds
          Dim ATagVal = SupExtBlockRef.GetAttributes(ATagOid.GetObject(OpenMode.ForRead))
          If ATagVal.ContainsKey(AttTag) Then
            Dim ATagStr = ATagVal.Item(AttTag)
            If ATagStr.StartsWith(TblTyp) Then ANumVal = Math.Max(ANumVal, CInt(ATagStr.Substring(1)))
          End If
        Next
      End Using
    End If

    Return ANumVal

  End Function

#End Region

End Module
