' Builds and reads back a pipe network in an AutoCAD drawing, with structures as "StructRound"
' block inserts and pipes as two-vertex multilines, all gathered in one group whose name carries
' the DSPN_ prefix. NetworkCreate drives the 2D path: it gets or makes the group, makes structures
' at pipe ends when none are given, inserts structures before pipes so each pipe can store its end
' structures' handles, then puts everything on one layer. Every 2D entity gets a DSMW_UPDATE tag
' plus a DSMW_XDATA field set, which PipeGetInfo and StructureGetInfo turn back into NetPipe and
' NetStructure values. The 3D builders draw solids or thick circles tagged with DSMW_PIPE3D and
' the 2D entity's handle, which Remove3D matches to erase them. Objects are opened through
' ObjectId.GetObject and the shared ActTrn, so an open transaction is needed.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Math
Imports DotNetSupp
Module ComPipes
  ''' <summary>
  ''' Group-name prefix: NetworkAdd adds it and NetworkDictionary filters on it, both checking the
  ''' upper-cased name, so "dspn_Main" counts as prefixed.
  ''' </summary>
  Const NetPre As String = "DSPN_"
  ''' <summary>
  ''' Type tags stored as the first string after the application name in each entity's link xdata;
  ''' PipeGetInfo only proceeds when it finds the pipe tag.
  ''' </summary>
  Const Str2Ds As String = "PS2"
  Const Pip2Ds As String = "PP2"
  Const Str3Ds As String = "PS3"
  Const Pip3Ds As String = "PP3"
  ''' <summary>
  ''' Application name on 3D entities; Remove3D selects by it and reads the linked 2D handle from
  ''' its third item.
  ''' </summary>
  Const PipThrSig As String = "DSMW_PIPE3D"

  ''' <summary>
  ''' Returns the id of the group for this name, adding the prefix when missing: "Main" becomes
  ''' "DSPN_Main" and "dspn_Main" is kept as given.
  ''' </summary>
  Public Function NetworkAdd(NetNam As String) As ObjectId
    ' A name picked from NetworkDictionary already carries the prefix.
    Dim GrpNam = If(NetNam.ToUpper.StartsWith(NetPre), NetNam, NetPre & NetNam)
    ' An unlisted name creates a new group with a timestamped description; a listed one is
    ' fetched, so repeated calls with one name share a single group.
    Dim NetGrp = If(Not SupExtGroup.GroupList("").Contains(GrpNam), SupExtGroup.GroupAdd(GrpNam, "Added " & Now.ToString()), SupExtGroup.GroupByName(GrpNam))
    Return NetGrp.ObjectId
  End Function

  ''' <summary>
  ''' Changes the caller's dictionaries when no structures are supplied: structures are added to
  ''' StrDic and pipe entries are rewritten with their end structure names.
  ''' </summary>
  Public Function NetworkCreate(NetNam As String, StrDic As Dictionary(Of String, NetStructure), PipDic As Dictionary(Of String, NetPipe), StrSty As ObjectId, PipSty As ObjectId) As ObjectId

    Dim NetGrp = NetworkAdd(NetNam)
    'fix manholes to pipes

    If StrDic.Count = 0 And PipDic.Count > 0 Then
      ' Gathers each endpoint with the elevation of every pipe end there; pipe A ending at (10,0)
      ' at 5.0 and pipe B starting there at 4.8 give the list {5.0, 4.8}.
      Dim NetPnt As New Dictionary(Of Point2d, List(Of Double))

      For Each PipEty In PipDic
        Dim PipInf = PipEty.Value
        If Not NetPnt.ContainsKey(PipInf.BegPnt) Then
          NetPnt.Add(PipInf.BegPnt, New List(Of Double)({PipInf.BegElv}))
        Else
          NetPnt(PipInf.BegPnt).Add(PipInf.BegElv)
        End If

        If Not NetPnt.ContainsKey(PipInf.EndPnt) Then
          NetPnt.Add(PipInf.EndPnt, New List(Of Double)({PipInf.EndElv}))
        Else
          NetPnt(PipInf.EndPnt).Add(PipInf.EndElv)
        End If
      Next

      StructureNull()

      ' A round structure at each point (S1, S2 ...), one unit across, its inverts the highest and lowest
      ' pipe elevations there; the pipes meeting there name it at that end, so the loops below add
      ' it and join them to it.
      For Each PntEty In NetPnt
        Dim PntVal = PntEty.Value
        ' Names run S1, S2 and so on because StrDic starts empty; for the list {5.0, 4.8} the rim
        ' and inner invert are 5.0 and the outer invert and sump are 4.8.
        Dim NewStr As New NetStructure("S" & (StrDic.Count + 1)) With {.RimLoc = PntEty.Key, .TypNam = "Cylinder", .StrDia = 1.0, .RimElv = PntVal.Max, .InvInn = PntVal.Max, .InvOut = PntVal.Min, .SmpElv = PntVal.Min}
        StrDic.Add(NewStr.StrNam, NewStr)
        ' Keys are copied first because assigning entries while enumerating the live Keys
        ' collection can throw; the entry is read, changed and stored back under its key.
        For Each PipKey In PipDic.Keys.ToList
          Dim PipInf = PipDic(PipKey)
          If PipInf.BegPnt = PntEty.Key Then PipInf.BegStr = NewStr.StrNam
          If PipInf.EndPnt = PntEty.Key Then PipInf.EndStr = NewStr.StrNam
          PipDic(PipKey) = PipInf
        Next
      Next

    End If

    Dim Dbs = SupExtDatabase.ActDbs
    ' The layer takes the caller's name, not the prefixed group name.
    Dim NetLay = SupExtDatabase.LayerAdd(Dbs, NetNam, -1)
    Dim StrDic2 As New Dictionary(Of String, ObjectId)
    Dim PipDic2 As New Dictionary(Of String, ObjectId)

    ' Structures go in first so the name-to-id map exists before pipes look up their ends.
    For Each StrEty In StrDic
      Dim StrDat = StrEty.Value
      Dim StrId = StructureAdd2D(NetGrp, StrDat, StrSty)
      Dim StrEnt = DirectCast(StrId.GetObject(OpenMode.ForWrite), Entity)
      StrEnt.LayerId = NetLay
      StrDat.StrOid = StrEnt.ObjectId
      StrDic2.Add(StrDat.StrNam, StrEnt.ObjectId)
    Next

    For Each PipEty In PipDic
      Dim PipDat = PipEty.Value
      If GenStrings.IsValid(PipDat.BegStr) Then
        ' Item throws KeyNotFoundException when a pipe names a structure absent from StrDic; pipes
        ' with no valid name keep the BegOid/EndOid they came with.
        PipDat.BegOid = StrDic2.Item(PipDat.BegStr)
      End If

      If GenStrings.IsValid(PipDat.EndStr) Then
        PipDat.EndOid = StrDic2.Item(PipDat.EndStr)
      End If

      Dim PipId = PipeAdd2D(NetGrp, PipDat, PipSty)

      ' Only a valid pipe id gets the layer and a map entry.
      If PipId.IsValid Then
        Dim PipEnt = DirectCast(PipId.GetObject(OpenMode.ForWrite), Entity)
        PipEnt.LayerId = NetLay
        PipDat.PipOid = PipEnt.ObjectId
        PipDic2.Add(PipDat.PipNam, PipEnt.ObjectId)
      End If
    Next

    ' Only when both structures and pipes were drawn are the structure ids passed to MoveToTop for
    ' the active space record.
    If StrDic2.Count > 0 AndAlso PipDic2.Count > 0 Then
      Dim TopRec = SupExtEditor.ActSpc()
      SupExtBlockRec.MoveToTop(TopRec, SupExtDictionary.ToList(StrDic2))
    End If

    Return NetGrp
  End Function

  ''' <summary>
  ''' Lists every group whose name starts with the prefix, keyed by the full name including the
  ''' prefix.
  ''' </summary>
  Public Function NetworkDictionary() As Dictionary(Of String, ObjectId)
    Dim DbsCol = New Dictionary(Of String, ObjectId)
    Dim GrpDic = DirectCast(SupExtDatabase.ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)

    For Each GrpEty As DictionaryEntry In GrpDic
      Dim GrpVal = DirectCast(GrpEty.Value.GetObject(OpenMode.ForRead), Group)
      If GrpVal.Name.ToUpper.StartsWith(NetPre) Then DbsCol.Add(GrpVal.Name, GrpEty.Value)
    Next

    Return DbsCol
  End Function

  ''' <summary>
  ''' Extents cover every entity in the network group.
  ''' </summary>
  Public Function NetworkExtents(NetOid As ObjectId) As Extents3d
    Dim NetGrp = DirectCast(NetOid.GetObject(OpenMode.ForRead), Group)
    Dim NetCol = New List(Of ObjectId)(NetGrp.GetAllEntityIds)

    Return SupExtEditor.Extents(SupExtEditor.ActEdt(), NetCol)
  End Function

  ''' <summary>
  ''' Always returns a new empty dictionary; ParOpt is not read.
  ''' </summary>
  Public Function NetworkStyles(ParOpt As Integer) As Dictionary(Of String, ObjectId)
    Return New Dictionary(Of String, ObjectId)
  End Function

  ''' <summary>
  ''' The StyOid argument is replaced in both branches, so every pipe uses the DSMW_PIPELINE style,
  ''' created once per drawing on first use.
  ''' </summary>
  Public Function PipeAdd2D(NetOid As ObjectId, PipDat As NetPipe, StyOid As ObjectId) As ObjectId

    Dim MlsNam = "DSMW_PIPELINE"
    Dim MlsDic = DirectCast(ActTrn.GetObject(ActDbs.MLStyleDictionaryId, OpenMode.ForRead), DBDictionary)
    Dim MdlSpc = SupExtDatabase.ModelSpace(ActDbs, OpenMode.ForWrite)

    If Not MlsDic.Contains(MlsNam) Then
      MlsDic.UpgradeOpen()

      ' End angles of 1.570795 (about pi/2 radians) with square caps give flat ends square to the
      ' pipe.
      Dim MleSty = New MlineStyle With
        {
          .Name = MlsNam,
          .Description = "Added " & Now,
          .EndAngle = 1.570795,
          .StartAngle = 1.570795,
          .StartInnerArcs = False,
          .EndInnerArcs = False,
          .StartSquareCap = True,
          .EndSquareCap = True,
          .StartRoundCap = False,
          .EndRoundCap = False,
          .Filled = False
        }

      MlsDic.SetAt(MlsNam, MleSty)
      ActTrn.AddNewlyCreatedDBObject(MleSty, True)

      Dim LtySty = SymbolUtilityServices.GetLinetypeContinuousId(ActDbs)

      Dim MleTop = New MlineStyleElement(1.0, SupExtColor.ByLayerColor, LtySty)
      MleSty.Elements.Add(MleTop, True)
      Dim MleBot = New MlineStyleElement(-1.0, SupExtColor.ByLayerColor, LtySty)
      MleSty.Elements.Add(MleBot, True)

      StyOid = MleSty.ObjectId
    Else
      StyOid = MlsDic.Item(MlsNam)
    End If

    Dim NewMle As New Mline

    NewMle.SetDatabaseDefaults()
    NewMle.Style = StyOid
    NewMle.Scale = PipDat.PipSiz
    NewMle.Normal = Vector3d.ZAxis
    NewMle.Justification = MlineJustification.Zero

    ' The multiline holds only the plan points; pipe elevations live only in the DSMW_XDATA
    ' fields.
    NewMle.AppendSegment(PipDat.BegPnt.To3D)
    NewMle.AppendSegment(PipDat.EndPnt.To3D)
    NewMle.IsClosed = False
    MdlSpc.AppendEntity(NewMle)
    ActTrn.AddNewlyCreatedDBObject(NewMle, True)

    ' The application name has to be registered before xdata naming it can be assigned.
    RegAppAdd(ActDbs, "DSMW_UPDATE")

    Dim LnkBuf As New ResultBuffer

    LnkBuf.Add(New TypedValue(1001, "DSMW_UPDATE"))
    LnkBuf.Add(New TypedValue(1000, Pip2Ds))
    ' Begin handle then end handle, as indices 2 and 3 after the application name and type tag;
    ' PipeGetInfo reads them in that order.
    LnkBuf.Add(New TypedValue(1005, PipDat.BegOid.Handle))
    LnkBuf.Add(New TypedValue(1005, PipDat.EndOid.Handle))

    NewMle.XData = LnkBuf

    ' Numeric fields such as BegElv are stored as text; PipeGetInfo converts them back.
    Dim AttDbs = New Dictionary(Of String, String)

    AttDbs.Add("NAME", PipDat.PipNam)
    AttDbs.Add("DESC", PipDat.PipDes)
    AttDbs.Add("BEGELV", PipDat.BegElv)
    AttDbs.Add("ENDELV", PipDat.EndElv)
    AttDbs.Add("PIPMAT", PipDat.PipMat)
    AttDbs.Add("PIPTHK", PipDat.PipThk)
    AttDbs.Add("TYPNAM", PipDat.TypNam)

    NewMle.SetExtended(AttDbs, "DSMW_XDATA")

    DirectCast(NetOid.GetObject(OpenMode.ForWrite), Group).Append(NewMle.ObjectId)

    Return NewMle.ObjectId
  End Function

  ''' <summary>
  ''' Only "Cylinder" pipes are drawn; any other type or mode returns ObjectId.Null.
  ''' </summary>
  Public Function PipeAdd3D(PipObj As NetPipe, DrwMod As Draw3dMode) As ObjectId
    Dim NewEnt As Entity = Nothing

    If PipObj.TypNam = "Cylinder" Then

      Dim BasCen = PipObj.BegPnt.To3D(PipObj.BegElv)
      Dim EndCen = PipObj.EndPnt.To3D(PipObj.EndElv)
      ' The circle sits at the start centre with its normal aimed at the end centre, so extrusion
      ' along the normal runs toward the far end.
      Dim NewCir = New Circle With
      {
          .Center = BasCen,
          .Radius = PipObj.PipSiz,
          .Normal = BasCen.GetVectorTo(EndCen)
      }

      If DrwMod = Draw3dMode.UseSol Then
        Dim DbsCol As New DBObjectCollection
        DbsCol.Add(NewCir)
        Using RegSet = Region.CreateFromCurves(DbsCol)
          Dim NewSol As New Solid3d
          ' The solid is the circle's region extruded along its normal by the distance between the
          ' two centres, with zero taper.
          NewSol.Extrude(RegSet(0), Distance(BasCen, EndCen, True), 0.0)
          ActSpc.AppendEntity(NewSol)
          ActTrn.AddNewlyCreatedDBObject(NewSol, True)
          NewEnt = NewSol
        End Using
      ElseIf DrwMod = Draw3dMode.UseThk Then
        NewCir.Thickness = Distance(BasCen, EndCen, True)
        ActSpc.AppendEntity(NewCir)
        ActTrn.AddNewlyCreatedDBObject(NewCir, True)
        ' The thick circle is then moved straight up by PipSiz minus PipThk, e.g. 0.5 - 0.1 = 0.4;
        ' this shift is along world Z, not along the pipe.
        Dim PipOff = New Vector3d(0.0, 0.0, PipObj.PipSiz - PipObj.PipThk)
        NewCir.TransformBy(Matrix3d.Displacement(PipOff))
        NewEnt = NewCir
      End If

      If Not NewEnt Is Nothing Then
        RegAppAdd(ActDbs, PipThrSig)

        Dim LnkBuf As New ResultBuffer

        LnkBuf.Add(New TypedValue(1001, PipThrSig))
        LnkBuf.Add(New TypedValue(1000, Pip3Ds))
        ' Links to the 2D pipe by PipOid, which NetworkCreate and PipeGetInfo set.
        LnkBuf.Add(New TypedValue(1005, PipObj.PipOid.Handle))

        NewEnt.XData = LnkBuf
      End If
    End If

    If NewEnt Is Nothing Then Return ObjectId.Null

    Return NewEnt.ObjectId

  End Function

  ''' <summary>
  ''' The multiline must carry DSMW_UPDATE xdata, since GetXDataForApplication returns Nothing
  ''' without it; with any tag other than the pipe tag, a default NetPipe is returned.
  ''' </summary>
  Public Function PipeGetInfo(MleObj As Mline) As NetPipe

    Dim PipInf As NetPipe = Nothing
    Dim LnkBuf = MleObj.GetXDataForApplication("DSMW_UPDATE").AsArray

    If CStr(LnkBuf(1).Value) = Pip2Ds Then
      PipInf.PipOid = MleObj.ObjectId
      PipInf.BegPnt = MleObj.VertexAt(0).To2D
      PipInf.EndPnt = MleObj.VertexAt(1).To2D

      PipInf.BegOid = LnkBuf(2).Value.ToString.ObjMix2Oid
      PipInf.EndOid = LnkBuf(3).Value.ToString.ObjMix2Oid

      ' Each handle that is set must resolve to a block reference, and an open transaction is needed.
      If PipInf.BegOid.IsValid Then
        Dim PipAtr1 = SupExtBlockRef.GetAttributes(PipInf.BegOid.GetObject(OpenMode.ForRead))
        If PipAtr1.ContainsKey("NAME") Then PipInf.BegStr = PipAtr1.Item("NAME")
      End If

      If PipInf.EndOid.IsValid Then
        Dim PipAtr2 = SupExtBlockRef.GetAttributes(PipInf.EndOid.GetObject(OpenMode.ForRead))
        If PipAtr2.ContainsKey("NAME") Then PipInf.EndStr = PipAtr2.Item("NAME")
      End If

      Dim AttDbs = MleObj.GetExtended("DSMW_XDATA")

      If AttDbs.ContainsKey("NAME") Then PipInf.PipNam = AttDbs("NAME")
      If AttDbs.ContainsKey("DESC") Then PipInf.PipDes = AttDbs("DESC")
      ' Elevation and thickness text are converted back to numbers on assignment.
      If AttDbs.ContainsKey("BEGELV") Then PipInf.BegElv = AttDbs("BEGELV")
      If AttDbs.ContainsKey("ENDELV") Then PipInf.EndElv = AttDbs("ENDELV")
      If AttDbs.ContainsKey("PIPMAT") Then PipInf.PipMat = AttDbs("PIPMAT")
      If AttDbs.ContainsKey("PIPTHK") Then PipInf.PipThk = AttDbs("PIPTHK")
      If AttDbs.ContainsKey("TYPNAM") Then PipInf.TypNam = AttDbs("TYPNAM")

      ' PipSiz is restored only for cylinders, from the multiline Scale that PipeAdd2D set to it.
      If PipInf.TypNam = "Cylinder" Then PipInf.PipSiz = MleObj.Scale
    End If

    Return PipInf
  End Function

  Public Function PipesSelect(CurEdt As Editor) As List(Of ObjectId)
    Dim PipLst As New List(Of ObjectId)
    Dim PipFlt As New List(Of TypedValue)

    ' A comma-separated DXF 0 value matches either object type name.
    PipFlt.Add(New TypedValue(0, "AECC_PIPE,AECC_GRAPH_PROFILE_NETWORK_PART"))

    Dim PipSet As New SelectionFilter(PipFlt.ToArray)
    Dim PipRes = ActEdt.GetSelection(PipSet)

    If PipRes.Status = PromptStatus.OK Then
      Using PipTrn = ActDbs.TransactionManager.StartTransaction
        For Each PipRef In PipRes.Value.GetObjectIds
          Dim PipEnt = DirectCast(PipRef.GetObject(OpenMode.ForRead), Entity)

        Next

        PipTrn.Commit()
      End Using
    End If

    Return PipLst
  End Function

  ''' <summary>
  ''' Inserts the "StructRound" block, defined from the listed strings the first time it is missing,
  ''' scaled by StrDia and rotated by StrAng at the rim location.
  ''' </summary>
  Public Function StructureAdd2D(NetOid As ObjectId, StrDat As NetStructure, StyOid As ObjectId) As ObjectId
    Dim StrNam = "StructRound"
    Dim BlkRec As BlockTableRecord = Nothing

    If Not SupExtDatabase.BlockList(ActDbs, False, False).Contains(StrNam) Then
      ActEdt.WipeoutFrames(False)
      Dim BlkInf = SupExtDatabase.BlockAdd(ActDbs, StrNam)
      BlkRec = BlkInf.GetObject(OpenMode.ForWrite)
      Dim BlkStr As New List(Of String)
      BlkStr.Add("WO,CI,1.0,10.0")
      BlkStr.Add("LC,0,0.0,0.0,0.50")
      BlkStr.Add("LC,0,0.0,0.0,1.00")
      BlkStr.Add("TA,0,2.0,-0.5,NAME,1.0,BL")
      SupExtBlockRec.AddStrings(BlkRec, BlkStr)
    Else
      BlkRec = SupExtDatabase.BlockRecByName(ActDbs, StrNam, OpenMode.ForRead)
    End If

    Dim PipMod = SupExtDatabase.ModelSpace(ActDbs, OpenMode.ForWrite)
    Dim AttDbs = New Dictionary(Of String, String)
    AttDbs.Add("NAME", StrDat.StrNam)

    Dim StrRef = SupExtBlockRec.AddInsert(PipMod, BlkRec, StrDat.RimLoc.To3D, StrDat.StrDia, StrDat.StrAng, AttDbs)
    Dim LnkBuf As New ResultBuffer

    RegAppAdd(ActDbs, "DSMW_UPDATE")

    LnkBuf.Add(New TypedValue(1001, "DSMW_UPDATE"))
    ' Structure link xdata holds only the type tag, with no handles.
    LnkBuf.Add(New TypedValue(1000, Str2Ds))
    StrRef.XData = LnkBuf

    ' These fields are what StructureGetInfo reads back.
    Dim PipAtt As New Dictionary(Of String, String)

    PipAtt.Add("NAME", StrDat.StrNam)
    PipAtt.Add("DESC", StrDat.StrDes)
    PipAtt.Add("INVINN", StrDat.InvInn)
    PipAtt.Add("INVOUT", StrDat.InvOut)
    PipAtt.Add("STRMAT", StrDat.StrMat)
    PipAtt.Add("STRTHK", StrDat.StrThk)
    PipAtt.Add("RIMELV", StrDat.RimElv)
    PipAtt.Add("SMPELV", StrDat.SmpElv)
    PipAtt.Add("TYPNAM", StrDat.TypNam)
    StrRef.SetExtended(PipAtt, "DSMW_XDATA")
    DirectCast(NetOid.GetObject(OpenMode.ForWrite), Group).Append(StrRef.ObjectId)

    Return StrRef.ObjectId

  End Function

  ''' <summary>
  ''' Only "Cylinder" structures are drawn, spanning from sump to rim; other cases return
  ''' ObjectId.Null.
  ''' </summary>
  Public Function StructureAdd3D(StrObj As NetStructure, DrwMod As Draw3dMode) As ObjectId
    Dim RimCen = New Point3d(StrObj.RimLoc.X, StrObj.RimLoc.Y, StrObj.RimElv)
    Dim SmpCen = New Point3d(StrObj.RimLoc.X, StrObj.RimLoc.Y, StrObj.SmpElv)
    Dim NewEnt As Entity = Nothing
    Dim StrOid As ObjectId

    If StrObj.TypNam = "Cylinder" Then
      If DrwMod = Draw3dMode.UseSol Then
        Dim NewSol As New Solid3d
        ' The frustum is built centred on the origin, so it is moved to the mid-depth: rim 10 and
        ' sump 7 give height 3 and centre Z 10 - 1.5 = 8.5, spanning 7 to 10.
        NewSol.CreateFrustum(Abs(RimCen.Z - SmpCen.Z), StrObj.StrDia, StrObj.StrDia, StrObj.StrDia)
        Dim TrsPnt = New Vector3d(RimCen.X, RimCen.Y, StrObj.RimElv - (StrObj.RimElv - StrObj.SmpElv) * 0.5)
        NewSol.TransformBy(Matrix3d.Displacement(TrsPnt))
        ActSpc.AppendEntity(NewSol)
        ActTrn.AddNewlyCreatedDBObject(NewSol, True)
        NewEnt = NewSol
      ElseIf DrwMod = Draw3dMode.UseThk Then
        Dim NewCir As Circle = SupExtBlockRec.AddCircle(ActSpc, RimCen, StrObj.StrDia).GetObject(OpenMode.ForWrite)
        ' The circle sits at the rim with thickness -(rim - sump), e.g. -3 for rim 10 and sump 7.
        NewCir.Thickness = -(RimCen.Z - SmpCen.Z)
        NewEnt = NewCir
      End If

    End If

    If Not NewEnt Is Nothing Then
      RegAppAdd(ActDbs, PipThrSig)

      Dim LnkBuf As New ResultBuffer

      LnkBuf.Add(New TypedValue(1001, PipThrSig))
      LnkBuf.Add(New TypedValue(1000, Str3Ds))
      LnkBuf.Add(New TypedValue(1005, StrObj.StrOid.Handle))
      NewEnt.XData = LnkBuf

      StrOid = NewEnt.ObjectId
    End If

    Return StrOid
  End Function

  ''' <summary>
  ''' RimElv first takes the insert's Z and is overridden when a RIMELV field exists.
  ''' </summary>
  Public Function StructureGetInfo(BlkRef As BlockReference) As NetStructure
    Dim NewStr As NetStructure = Nothing

    NewStr.StrOid = BlkRef.ObjectId
    NewStr.StrAng = BlkRef.Rotation.ToDegrees
    NewStr.RimLoc = BlkRef.Position.To2D
    NewStr.RimElv = BlkRef.Position.Z

    Dim PipAtt = BlkRef.GetExtended("DSMW_XDATA")

    If PipAtt.ContainsKey("NAME") Then NewStr.StrNam = PipAtt("NAME")
    If PipAtt.ContainsKey("DESC") Then NewStr.StrDes = PipAtt("DESC")
    If PipAtt.ContainsKey("INVINN") Then NewStr.InvInn = PipAtt("INVINN")
    If PipAtt.ContainsKey("INVOUT") Then NewStr.InvOut = PipAtt("INVOUT")
    If PipAtt.ContainsKey("STRMAT") Then NewStr.StrMat = PipAtt("STRMAT")
    If PipAtt.ContainsKey("RIMELV") Then NewStr.RimElv = PipAtt("RIMELV")
    If PipAtt.ContainsKey("SMPELV") Then NewStr.SmpElv = PipAtt("SMPELV")
    If PipAtt.ContainsKey("TYPNAM") Then NewStr.TypNam = PipAtt("TYPNAM")

    ' Size comes from the insert scale, matching StructureAdd2D scaling by StrDia; "Rectangle"
    ' reads length and width from X and Y.
    If NewStr.TypNam = "Cylinder" Then
      NewStr.StrDia = BlkRef.ScaleFactors.X
    ElseIf NewStr.TypNam = "Rectangle" Then
      NewStr.StrLen = BlkRef.ScaleFactors.X
      NewStr.StrWid = BlkRef.ScaleFactors.Y
    End If

    Return NewStr
  End Function

  ''' <summary>
  ''' Always returns a new empty dictionary.
  ''' </summary>
  Public Function StructureDictionary() As Dictionary(Of String, ObjectId)
    Dim StrDic As New Dictionary(Of String, ObjectId)

    Return StrDic
  End Function

  Public Function StructureNull() As ObjectId
    Return ObjectId.Null
  End Function

  Public Function StructuresSelect(CurEdt As Editor) As List(Of ObjectId)
    Dim StrLst As New List(Of ObjectId)

    Return StrLst
  End Function

  ''' <summary>
  ''' Erases every 3D solid or circle tagged with DSMW_PIPE3D whose linked 2D id, read from the
  ''' third xdata item, is in RefLst; the xdata filter item keeps untagged entities out of the
  ''' selection.
  ''' </summary>
  Public Sub Remove3D(RefLst As List(Of ObjectId))
    Dim RefFlt As New List(Of TypedValue)
    RefFlt.Add(New TypedValue(0, "3DSOLID,CIRCLE"))
    RefFlt.Add(New TypedValue(1001, PipThrSig))
    Dim RefSet As New SelectionFilter(RefFlt.ToArray)
    Dim RemRes = ActEdt.SelectAll(RefSet)

    If RemRes.Status = PromptStatus.OK Then
      For Each RefVal In RemRes.Value.GetObjectIds
        Dim RefEnt As Entity = RefVal.GetObject(OpenMode.ForRead)
        Dim RefDat As Array = RefEnt.GetXDataForApplication(PipThrSig).AsArray

        If RefDat.Length > 0 Then
          Dim OutVal As ObjectId = SupExtObjectId.ObjMix2Oid(RefDat(2).Value)

          If RefLst.Contains(OutVal) Then
            ' Entities are opened for read and upgraded only when they will be erased.
            RefEnt.UpgradeOpen()
            RefEnt.Erase()
          End If
        End If
      Next
    End If
  End Sub

  Public Function SelectParts(CurEdt As Editor) As List(Of ObjectId)
    Dim FitLst As New List(Of ObjectId)

    Return FitLst
  End Function

End Module
