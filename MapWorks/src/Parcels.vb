' Manages land parcels stored as AutoCAD groups, each keyed in the drawing's group dictionary by
' the DSPS_ prefix plus the parcel name; every routine rebuilds that key from the caller's parcel
' name. The routines create, rename, describe, list, highlight, measure and delete these groups,
' add or remove member entities, and read or write key/value attributes kept as XData on the
' group. GetData turns a group's members into a ParcelInfo record, and Details runs it for each
' name that List returns. Most routines read objects through the active database's top
' transaction, so the caller must have one open; CollectLabels starts and commits its own.
Imports Acad = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Aud = Autodesk.AutoCAD.Internal.Utils
Imports DsA = Autodesk.AutoCAD.DatabaseServices
Imports EdA = Autodesk.AutoCAD.EditorInput
Imports GemA = Autodesk.AutoCAD.Geometry
Imports GenBT = DotNetSupp.GenDataTable
Imports GenOF = DotNetSupp.GenObject
Imports GenCJ = DotNetSupp.GenCoreJson
Imports GenDY = DotNetSupp.GenDouble
Imports GenSR = DotNetSupp.GenStringReader
Imports GenST = DotNetSupp.GenStrings
Imports GenSY = DotNetSupp.GenSystem
Imports ExtED = MapWorks.SupExtEditor
Imports ExtSY = MapWorks.SupExtSystem
Imports ExtDB = MapWorks.SupExtDatabase
Imports ExtBR = MapWorks.SupExtBlockRef
Imports ExtDR = MapWorks.SupExtDocument
Imports ExtDT = MapWorks.SupExtDictionary
Imports ExtEN = MapWorks.SupExtEntity
Imports ExtFI = MapWorks.SupExtFile
Imports ExtLA = MapWorks.SupExtLayer
Imports ExtLT = MapWorks.SupExtLineType
Imports ExtLO = MapWorks.SupExtLinePointOff
Imports ExtVT = MapWorks.SupExtValueType
Imports ExtXD = MapWorks.SupExtXData
Imports ExtXR = MapWorks.SupExtXRecord
Imports ExtOI = MapWorks.SupExtObjectId
Imports ExtP3 = MapWorks.SupExtPoint3d
Imports ExtPL = MapWorks.SupExtPolyline
Imports ExtCV = MapWorks.SupExtCurve

Public Module Parcels

    ''' <summary>
    ''' Prefix that marks a group as a parcel. List removes exactly five characters from group
    ''' names, so changing its length means changing that Substring call too.
    ''' </summary>
    Private Const ParPre As String = "DSPS_"
    ''' <summary>
    ''' Registered application name under which SetExtended writes, and GetExtended reads, the
    ''' parcel's key/value XData on the group object.
    ''' </summary>
    Private Const DatAid As String = "DSPS_EXTDATA"

    ''' <summary>
    ''' One parcel's values as assembled by GetData. When no boundary can be built, only ObjCnt,
    ''' DesVal and, if requested, ExtDat are filled; every other field keeps its default and ValPar
    ''' stays False.
    ''' </summary>
    Public Structure ParcelInfo
        ''' <summary>
        ''' GetData sets AddVal, SitNam and TaxIdv to empty strings.
        ''' </summary>
        Public AddVal As String
        Public AreVal As Double
        ''' <summary>
        ''' Centroid of the boundary's vertex points, computed by the point helper.
        ''' </summary>
        Public CenPnt As GemA.Point3d
        Public ClkWis As Boolean
        Public ColBdr As System.Drawing.Color
        Public ColFil As System.Drawing.Color
        Public DesVal As String
        Public LabPnt As GemA.Point3d
        ''' <summary>
        ''' GetData first sets this to the polyline's id, then overwrites it with the group's own
        ''' ObjectId once a boundary exists.
        ''' </summary>
        Public ObjOid As DsA.ObjectId
        Public ObjCnt As Integer
        Public ParNam As String
        ''' <summary>
        ''' GetData always sets ParNum to 0.
        ''' </summary>
        Public ParNum As Integer
        Public PerVal As Double
        ''' <summary>
        ''' The boundary polyline. When it was built from separate arcs and lines, it is a new
        ''' object produced by ExtOI.ToPolyline rather than a member of the group.
        ''' </summary>
        Public PlnObj As DsA.Polyline
        Public SitNam As String
        Public TaxIdv As String
        ''' <summary>
        ''' Filled only when GetData is called with ExtDat set to True; otherwise it stays Nothing.
        ''' </summary>
        Public ExtDat As Dictionary(Of String, String)
        ''' <summary>
        ''' True only when GetData found or built a boundary polyline.
        ''' </summary>
        Public ValPar As Boolean
    End Structure

    ''' <summary>
    ''' Returns True only when it creates the group. If a group with that name already exists,
    ''' nothing changes and the result is False. The True argument to the Group constructor creates
    ''' a selectable group.
    ''' </summary>
    Public Function AddByName(ParNam As String, Optional ParDes As String = "") As Boolean
        ' Creates a Parcel name group to add boundary polylines to
        Dim GrpNam As String : Dim RetVal As Boolean : Dim GrpDic As DsA.DBDictionary : Dim TopTrn As DsA.Transaction
        ' Setup
        RetVal = False
        GrpNam = ParPre & ParNam
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        ' The group dictionary must be opened for write before SetAt can add the new entry.
        GrpDic = TopTrn.GetObject(ExtDB.ActDbs.GroupDictionaryId, DsA.OpenMode.ForWrite)
        If Not GrpDic.Contains(GrpNam) Then
            Using GrpNew As New DsA.Group(ParDes, True)
                GrpDic.SetAt(GrpNam, GrpNew)
                ' SetAt happens before AddNewlyCreatedDBObject, so the group is database-resident
                ' when the transaction takes ownership of it.
                TopTrn.AddNewlyCreatedDBObject(GrpNew, True)
                RetVal = True
            End Using
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Returns the new group's ObjectId, or ObjectId.Null when the parcel name is already in use.
    ''' In that case the polyline is not added to the existing group.
    ''' </summary>
    Public Function AddPolyline(ParNam As String, PlnOid As DsA.ObjectId, Optional ParDes As String = "") As DsA.ObjectId
        ' Creates a Parcel group and automatically inserts the given Polyline in it
        Dim GrpNam As String : Dim RetOid As DsA.ObjectId : Dim GrpDic As DsA.DBDictionary : Dim TopTrn As DsA.Transaction
        ' Setup
        RetOid = DsA.ObjectId.Null
        GrpNam = ParPre & ParNam
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        ' Opened through ObjectId.GetObject, which relies on the top transaction already fetched
        ' above.
        GrpDic = ExtDB.ActDbs.GroupDictionaryId.GetObject(DsA.OpenMode.ForWrite)
        If Not GrpDic.Contains(GrpNam) Then                                 ' If Parcel name group does not already exist
            Using GrpNew As New DsA.Group(ParDes, True)                     ' Create it
                GrpDic.SetAt(GrpNam, GrpNew)
                TopTrn.AddNewlyCreatedDBObject(GrpNew, True)
                ' The group is appended to only after it has been added to the dictionary and the
                ' transaction.
                GrpNew.Append(PlnOid)                                       ' Append the polyline
                RetOid = GrpDic.Item(GrpNam)                                ' Return the group ObjectId
            End Using
        End If
        Return RetOid
    End Function

    ''' <summary>
    ''' Collects one point-and-text label for each block reference tagged with DSMW_UPDATE XData
    ''' that carries both TOPLINE and BOTLINE attributes. Any other block reference that matches the
    ''' filter is skipped.
    ''' </summary>
    Public Function CollectLabels() As List(Of ExtED.PntLabType)
        Dim RetVal As New List(Of ExtED.PntLabType) : Dim SelDat As List(Of DsA.TypedValue) : Dim SelFlt As EdA.SelectionFilter
        Dim SelRes As EdA.PromptSelectionResult
        ' Collect All Boundary Labels
        ExtED.EchoString(ExtED.ActEdt, "DS> Collecting Boundary Labels ... ", False)
        GenSY.DoEvents()
        SelDat = New List(Of DsA.TypedValue)
        ' Filter for block references (INSERT) that carry XData registered under DSMW_UPDATE. Both
        ' conditions must match.
        SelDat.Add(New DsA.TypedValue(DsA.DxfCode.Start, "INSERT"))
        SelDat.Add(New DsA.TypedValue(DsA.DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
        SelFlt = New EdA.SelectionFilter(SelDat.ToArray)
        SelRes = ExtED.ActEdt.SelectAll(New EdA.SelectionFilter(SelDat.ToArray))
        ' Value is Nothing when nothing matches the filter, and the result is then an empty list.
        If SelRes.Value IsNot Nothing Then
            ' Objects are only read here. The commit just closes the transaction that this routine
            ' starts itself.
            Using TopTrn As DsA.Transaction = ExtDB.ActDbs.TransactionManager.StartTransaction
                For Each BlkOid As DsA.ObjectId In SelRes.Value.GetObjectIds
                    Dim RefBlk As DsA.BlockReference = BlkOid.GetObject(DsA.OpenMode.ForRead)
                    Dim AvlAtt As Dictionary(Of String, String) = ExtBR.GetAttributes(RefBlk)
                    If AvlAtt.ContainsKey("TOPLINE") AndAlso AvlAtt.ContainsKey("BOTLINE") Then
                        Dim BlkPnt As GemA.Point3d = RefBlk.Position : Dim LabVal As String = "???" : Dim TopVal As String : Dim BotVal As String
                        If RefBlk.IsDynamicBlock Then
                            Dim AvlDyn As Dictionary(Of String, String) = ExtBR.GetProperties(RefBlk)
                            ' Account for Dynamic Block stretching to align properly with Parcel marker
                            If AvlDyn.ContainsKey("Angle") AndAlso AvlDyn.ContainsKey("Distance") Then
                                Dim DynAng As Double = DotNetSupp.GenMath.Math2Azimuth(GenST.ToDouble(AvlDyn("Angle")))
                                Dim DynDis As Double = GenST.ToDouble(AvlDyn("Distance"))
                                BlkPnt = ExtMath.PntPolar(RefBlk.Position, DynAng, GenDY.MultiplyBy(DynDis, 0.5), Double.MinValue)
                            End If
                        End If
                        ' Get the Top and Bottom line values as text strings
                        TopVal = AvlAtt.Item("TOPLINE")
                        BotVal = AvlAtt.Item("BOTLINE")
                        ' The top text goes first only when the stripped top text is not numeric
                        ' and the stripped bottom text is numeric. In every other case, including
                        ' both numeric or both non-numeric, the bottom text comes first.
                        If Not IsNumeric(GenST.StripSpecial(TopVal, "")) And IsNumeric(GenST.StripSpecial(BotVal, "")) Then
                            LabVal = GenST.StripSpaces(TopVal) & " " & GenST.StripSpecial(BotVal, ".")
                        Else
                            LabVal = GenST.StripSpecial(BotVal, ".") & " " & GenST.StripSpaces(TopVal)
                        End If
                        RetVal.Add(New ExtED.PntLabType With {.PntLoc = BlkPnt, .LabStr = LabVal})
                    End If
                Next
                TopTrn.Commit()
            End Using
        End If
        ExtED.EchoString(ExtED.ActEdt, "DS> Collecting Boundary Labels ... Done.", True)
        GenSY.DoEvents()
        Return RetVal
    End Function

    ''' <summary>
    ''' Builds a ParcelInfo from the members of the named group. No Contains check is made, so the
    ''' named group is expected to exist. The caller must hold an open top transaction.
    ''' </summary>
    Public Function GetData(ParNam As String, Optional ExtDat As Boolean = False) As ParcelInfo
        ' SymRot starts at Double.MinValue, so the later check "> -1.0" is true only when a block
        ' reference in the group supplied a rotation.
        Dim RetVal As New ParcelInfo : Dim SymPnt As GemA.Point3d = GemA.Point3d.Origin : Dim SymRot As Double = Double.MinValue
        Dim GrpNam As String : Dim TopTrn As DsA.Transaction : Dim GrpDic As DsA.DBDictionary : Dim GrpOid As DsA.ObjectId : Dim GrpSet As DsA.Group
        Dim GrpAll As List(Of DsA.ObjectId) : Dim PolOid As DsA.ObjectId = DsA.ObjectId.Null
        Dim ArcLin As List(Of DsA.ObjectId) : Dim EntPln As DsA.Polyline
        ' Setup
        GrpNam = ParPre & ParNam
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        GrpDic = TopTrn.GetObject(ExtDB.ActDbs.GroupDictionaryId, DsA.OpenMode.ForRead)
        GrpOid = GrpDic.Item(GrpNam)
        GrpSet = TopTrn.GetObject(GrpOid, DsA.OpenMode.ForRead)
        GrpAll = New List(Of DsA.ObjectId)(GrpSet.GetAllEntityIds)
        PolOid = DsA.ObjectId.Null : ArcLin = New List(Of DsA.ObjectId)
        With RetVal
            .ObjCnt = GrpAll.Count : .DesVal = GrpSet.Description
            ' If a group holds several polylines or block references, the last one met in this
            ' loop is the one that is used.
            For Each ObjOid In GrpAll
                Dim ObjEnt As DsA.Entity = ObjOid.GetObject(DsA.OpenMode.ForRead)
                If TypeOf ObjEnt Is DsA.Polyline Then
                    PolOid = ObjOid
                ElseIf TypeOf ObjEnt Is DsA.Arc Then
                    ArcLin.Add(ObjOid)
                ElseIf TypeOf ObjEnt Is DsA.BlockReference Then
                    Dim SymRef As DsA.BlockReference = ObjEnt
                    SymPnt = SymRef.Position
                    SymRot = SymRef.Rotation
                ElseIf TypeOf ObjEnt Is DsA.Line Then
                    ArcLin.Add(ObjOid)
                End If
            Next
            ' Get the origin marker from the Polyline object
            EntPln = Nothing
            ' A real polyline member takes priority. Otherwise a boundary is assembled from the
            ' arcs and lines, and at least three of them are required for that.
            If PolOid.IsValid Then
                EntPln = PolOid.GetObject(DsA.OpenMode.ForRead)
                .ObjOid = PolOid
            ElseIf ArcLin.Count > 2 Then
                EntPln = ExtOI.ToPolyline(ArcLin)
            End If
            If EntPln IsNot Nothing Then
                ' Make sure the orientation of the boundary matches the origin marker
                If ExtP3.IsValid(SymPnt) Then
                    ' Moves the polyline's start to the marker position when it differs, within
                    ' tolerance, from the current start point.
                    If Not ExtP3.FuzzEquals(EntPln.StartPoint, SymPnt, True) Then ExtPL.SetOrigin(EntPln, SymPnt)
                    ' Reverses the vertex order when the direction of the first segment does not
                    ' match the marker's rotation within 1e-8. The result is that the boundary
                    ' runs in the direction the marker points.
                    If SymRot > -1.0 AndAlso Not GenDY.FuzzEqual(ExtMath.AngleMath(EntPln.StartPoint, EntPln.GetPoint3dAt(1)), SymRot, 0.00000001) Then ExtPL.Reverse(EntPln)
                End If
                ' Assign the remaining values
                .AddVal = ""
                .PlnObj = EntPln
                .AreVal = EntPln.Area
                .CenPnt = ExtP3.Centroid(ExtCV.Points(EntPln, New PointParms(-1.0)), DotNetSupp.GenShared.CentroidMethod.Mid)
                .ClkWis = ExtP3.Clockwise(ExtCV.Points(EntPln, New PointParms()))
                .ObjOid = GrpSet.ObjectId
                .ParNam = ParNam
                .ParNum = 0
                .PerVal = EntPln.Length
                .SitNam = ""
                .TaxIdv = ""
                .ValPar = True
            End If
            ' Assign ExtData
            If ExtDat Then
                ' Loaded even when no boundary was found, so a group without geometry can still
                ' return its attributes.
                .ExtDat = GetExtended(ParNam)
            End If
        End With
        Return RetVal
    End Function

    ''' <summary>
    ''' Returns False when no group has that name. With DelObj set, the member entities are erased
    ''' before the group itself. Without it, only the group goes and its entities stay in the
    ''' drawing.
    ''' </summary>
    Public Function Delete(ParNam As String, Optional DelObj As Boolean = False) As Boolean
        ' Deletes a complete Parcel group from the drawing
        Dim RetVal As Boolean : Dim GrpNam As String : Dim TopTrn As DsA.Transaction : Dim GrpDic As DsA.DBDictionary : Dim GrpOid As DsA.ObjectId : Dim GrpSet As DsA.Group
        Dim ParObj As List(Of DsA.ObjectId)
        ' Setup
        RetVal = False
        GrpNam = ParPre & ParNam
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        GrpDic = TopTrn.GetObject(ExtDB.ActDbs.GroupDictionaryId, DsA.OpenMode.ForWrite)
        If GrpDic.Contains(GrpNam) Then
            GrpOid = GrpDic.Item(GrpNam)
            GrpSet = TopTrn.GetObject(GrpOid, DsA.OpenMode.ForWrite)
            If DelObj Then
                ' The member ids are copied into a list first, so the erase loop does not walk the
                ' group while its members are being erased.
                ParObj = New List(Of DsA.ObjectId)(GrpSet.GetAllEntityIds)
                ' Erase the parcel boundary Objects
                For Each ObjOid In ParObj
                    ' The third argument, forceOpenOnLockedLayer, lets members on locked layers be
                    ' opened for write and erased as well.
                    Dim ObjDsA As DsA.Entity = ObjOid.GetObject(DsA.OpenMode.ForWrite, False, True)
                    ObjDsA.Erase()
                Next
            End If
            ' Erase the group
            GrpSet.Erase()
            RetVal = True
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Returns an empty string when no group has that name. The lookup is bracketed by the editor
    ''' helper's TransPush and TransPop.
    ''' </summary>
    Public Function DescGet(ParNam As String) As String
        Dim RetVal As String = "" : Dim GrpNam As String : Dim GrpDic As DsA.DBDictionary
        ExtED.TransPush(ExtED.ActEdt)
        GrpNam = ParPre & ParNam
        GrpDic = ExtDB.ActDbs.GroupDictionaryId.GetObject(DsA.OpenMode.ForWrite)
        If GrpDic.Contains(GrpNam) Then RetVal = CType(GrpDic.Item(GrpNam).GetObject(DsA.OpenMode.ForWrite), DsA.Group).Description
        ExtED.TransPop(ExtED.ActEdt)
        Return RetVal
    End Function

    ''' <summary>
    ''' Returns True only when the group exists and its description was replaced. It runs in
    ''' whatever transaction the caller has open.
    ''' </summary>
    Public Function DescPut(ParNam As String, NewDes As String) As Boolean
        Dim RetVal As Boolean = False : Dim GrpNam As String : Dim GrpDic As DsA.DBDictionary
        GrpNam = ParPre & ParNam
        GrpDic = ExtDB.ActDbs.GroupDictionaryId.GetObject(DsA.OpenMode.ForWrite)
        If GrpDic.Contains(GrpNam) Then
            CType(GrpDic.Item(GrpNam).GetObject(DsA.OpenMode.ForWrite), DsA.Group).Description = NewDes : RetVal = True
        End If
        Return RetVal
    End Function

    Public Function Details() As List(Of ParcelInfo)
        Dim RetVal As New List(Of ParcelInfo)
        ' One record a parcel, in List's order, with its extended data. Needs an open transaction.
        For Each ParNam As String In List()
            RetVal.Add(GetData(ParNam, True))
        Next
        Return RetVal
    End Function

    ''' <summary>
    ''' Maps full group names, prefix included, to their ObjectIds. Entries follow the dictionary's
    ''' order, and names are not sorted. The prefix test ignores case.
    ''' </summary>
    Public Function Dictionary() As Dictionary(Of String, DsA.ObjectId)
        Dim RetVal As New Dictionary(Of String, DsA.ObjectId) : Dim GrpDic As DsA.DBDictionary
        GrpDic = ExtDB.ActDbs.GroupDictionaryId.GetObject(DsA.OpenMode.ForRead)
        For Each GrpDrk As DictionaryEntry In GrpDic
            Dim GrpDsA As DsA.Group = GrpDrk.Value.GetObject(DsA.OpenMode.ForRead)
            If GrpDsA.Name.ToUpper.StartsWith(ParPre) Then RetVal.Add(GrpDsA.Name, GrpDrk.Value)
        Next
        Return RetVal
    End Function

    ''' <summary>
    ''' Reads the XData written by SetExtended back into a case-insensitive dictionary. The result
    ''' is empty when the application is not registered in the drawing or the group is missing.
    ''' </summary>
    Public Function GetExtended(ParNam As String) As Dictionary(Of String, String)
        Dim RetVal As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        If ExtDB.HasAppId(ExtDB.ActDbs, DatAid) Then
            Dim GrpNam As String : Dim GrpDic As DsA.DBDictionary
            GrpNam = ParPre & ParNam
            GrpDic = ExtDB.ActDbs.GroupDictionaryId.GetObject(DsA.OpenMode.ForRead)
            If GrpDic.Contains(GrpNam) Then
                Dim GrpSet As DsA.Group = GrpDic.Item(GrpNam).GetObject(DsA.OpenMode.ForRead)
                ' A group with no XData for this application also gives an empty dictionary.
                If GrpSet.GetXDataForApplication(DatAid) IsNot Nothing Then
                    Dim ExtBuf() As DsA.TypedValue = GrpSet.GetXDataForApplication(DatAid).AsArray
                    ' Layout: slot 0 holds the application name, slot 1 the entry count, and slots
                    ' 2 onward one "key¦value" string each. A count of 2, for example, reads slots
                    ' 2 and 3.
                    For PrmNum As Integer = 1 To CType(ExtBuf(1).Value, Integer)
                        ' Only the text before the first separator becomes the key, and only the
                        ' text between the first and second separators becomes the value.
                        Dim PrmVal As String = ExtBuf(1 + PrmNum).Value.ToString : Dim PrmSet As New List(Of String)(PrmVal.Split("¦"))
                        ' Add throws if two stored keys differ only by case, because the
                        ' dictionary ignores case.
                        RetVal.Add(PrmSet(0), PrmSet(1))
                    Next
                End If
            End If
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Replaces the group's XData for this application with one "key¦value" string per entry in
    ''' ParDic. An empty ParDic writes nothing and leaves any earlier data in place.
    ''' </summary>
    Public Sub SetExtended(ParNam As String, ParDic As Dictionary(Of String, String), Optional FldLst As List(Of GenBT.DataField) = Nothing)
        ' Store Parcel Information in Extended Data (Must be called within the Group transaction)
        If ParDic.Count > 0 Then
            Dim GrpNam As String : Dim GrpDic As DsA.DBDictionary : Dim GrpSet As DsA.Group
            GrpNam = ParPre & ParNam
            GrpDic = ExtDB.ActDbs.GroupDictionaryId.GetObject(DsA.OpenMode.ForWrite)
            If GrpDic.Contains(GrpNam) Then
                ' The application name must be registered in the drawing before XData under it can
                ' be assigned.
                ExtDB.RegAppAdd(ExtDB.ActDbs, DatAid)
                GrpSet = GrpDic.Item(GrpNam).GetObject(DsA.OpenMode.ForWrite)
                Using ExtBuf As New DsA.ResultBuffer
                    ExtBuf.Add(New DsA.TypedValue(DsA.DxfCode.ExtendedDataRegAppName, DatAid))
                    ' The entry count is stored as a 16-bit integer, and GetExtended uses it to
                    ' know how many strings follow.
                    ExtBuf.Add(New DsA.TypedValue(DsA.DxfCode.ExtendedDataInteger16, ParDic.Count))
                    For Each ParKay As KeyValuePair(Of String, String) In ParDic
                        Dim ParOut As String = ParKay.Key & "¦" & ParKay.Value : ExtBuf.Add(New DsA.TypedValue(DsA.DxfCode.ExtendedDataAsciiString, ParOut))
                    Next
                    GrpSet.XData = ExtBuf
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Highlights or unhighlights every member entity of the named parcel. This changes only the
    ''' display, and the entities are opened for read. A missing group does nothing.
    ''' </summary>
    Public Sub HighLight(ParNam As String, ShoLit As Boolean)
        Dim GrpNam As String : Dim TopTrn As DsA.Transaction : Dim GrpDic As DsA.DBDictionary : Dim GrpOid As DsA.ObjectId : Dim GrpSet As DsA.Group
        Dim ObjAll As List(Of DsA.ObjectId)
        GrpNam = ParPre & ParNam
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        GrpDic = TopTrn.GetObject(ExtDB.ActDbs.GroupDictionaryId, DsA.OpenMode.ForWrite)
        If GrpDic.Contains(GrpNam) Then
            GrpOid = GrpDic.Item(GrpNam)
            GrpSet = TopTrn.GetObject(GrpOid, DsA.OpenMode.ForWrite)
            ObjAll = New List(Of DsA.ObjectId)(GrpSet.GetAllEntityIds)
            For Each ObjOid In ObjAll
                Dim ObjEnt As DsA.Entity = ObjOid.GetObject(DsA.OpenMode.ForRead)
                If ShoLit Then ObjEnt.Highlight() Else ObjEnt.Unhighlight()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the combined bounding box of all member entities. The first member sets the box and
    ''' each later member widens it. With a missing or empty group, the default Extents3d is
    ''' returned.
    ''' </summary>
    Public Function Extents(ParNam As String) As DsA.Extents3d
        Dim RetVal As New DsA.Extents3d
        Dim GrpNam As String : Dim TopTrn As DsA.Transaction : Dim GrpDic As DsA.DBDictionary : Dim GrpOid As DsA.ObjectId : Dim GrpSet As DsA.Group
        Dim ObjAll As List(Of DsA.ObjectId)
        GrpNam = ParPre & ParNam
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        GrpDic = TopTrn.GetObject(ExtDB.ActDbs.GroupDictionaryId, DsA.OpenMode.ForWrite)
        If GrpDic.Contains(GrpNam) Then
            GrpOid = GrpDic.Item(GrpNam)
            GrpSet = TopTrn.GetObject(GrpOid, DsA.OpenMode.ForWrite)
            ObjAll = New List(Of DsA.ObjectId)(GrpSet.GetAllEntityIds)
            For Each EntOid In ObjAll
                Dim EntObj As DsA.Entity = EntOid.GetObject(DsA.OpenMode.ForRead)
                If EntOid = ObjAll(0) Then RetVal = EntObj.GeometricExtents Else RetVal.AddExtents(EntObj.GeometricExtents)
            Next
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Parcel names come back without their five-character prefix and sorted by the helper's
    ''' numeric-then-alphabetic order, for example "2" before "10".
    ''' </summary>
    Public Function List() As List(Of String)
        ' Returns a list of Parcel Groups in the drawing
        Dim RetVal As New List(Of String) : Dim TopTrn As DsA.Transaction : Dim GrpDic As DsA.DBDictionary
        ' Get the list
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        GrpDic = ExtDB.ActDbs.GroupDictionaryId.GetObject(DsA.OpenMode.ForRead)
        For Each GrpDrk As DictionaryEntry In GrpDic
            Dim GrpDsA As DsA.Group = TopTrn.GetObject(GrpDrk.Value, DsA.OpenMode.ForRead)
            ' The prefix test ignores case, but the remaining characters keep the case stored in
            ' the group name.
            If GrpDsA.Name.ToUpper.StartsWith(ParPre) Then RetVal.Add(GrpDsA.Name.Substring(5))
        Next
        GenST.SortNumericAlpha(RetVal)
        Return RetVal
    End Function

    ''' <summary>
    ''' Returns True whenever the group exists, including when the object was already a member.
    ''' Duplicates are never appended.
    ''' </summary>
    Public Function ObjectAdd(ParNam As String, AddOid As DsA.ObjectId) As Boolean
        ' Adds an Object to a Parcel
        Dim RetVal As Boolean : Dim GrpNam As String : Dim TopTrn As DsA.Transaction : Dim GrpDic As DsA.DBDictionary : Dim GrpDsA As DsA.Group
        Dim ParObj As List(Of DsA.ObjectId)
        ' Setup
        RetVal = False
        GrpNam = ParPre & ParNam
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        GrpDic = TopTrn.GetObject(ExtDB.ActDbs.GroupDictionaryId, DsA.OpenMode.ForWrite)
        If GrpDic.Contains(GrpNam) Then
            GrpDsA = TopTrn.GetObject(GrpDic.Item(GrpNam), DsA.OpenMode.ForWrite)
            ParObj = New List(Of DsA.ObjectId)(GrpDsA.GetAllEntityIds)
            If Not ParObj.Contains(AddOid) Then
                ' Add the object to the group
                Dim ParOid As New DsA.ObjectIdCollection : ParOid.Add(AddOid) : GrpDsA.Append(ParOid)
            End If
            RetVal = True
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Each member becomes one entry: the block name for block references, and the .NET type name
    ''' (such as "Polyline") for every other entity.
    ''' </summary>
    Public Function ObjectList(ParNam As String) As List(Of String)
        ' Lists the Objects in a Parcel
        Dim RetVal As New List(Of String) : Dim GrpNam As String : Dim TopTrn As DsA.Transaction : Dim GrpDic As DsA.DBDictionary
        Dim GrpDsA As DsA.Group : Dim GrpObj As List(Of DsA.ObjectId) : Dim ObjEnt As DsA.Entity
        ' Setup
        GrpNam = ParPre & ParNam
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        GrpDic = TopTrn.GetObject(ExtDB.ActDbs.GroupDictionaryId, DsA.OpenMode.ForWrite)
        If GrpDic.Contains(GrpNam) Then
            GrpDsA = TopTrn.GetObject(GrpDic.Item(GrpNam), DsA.OpenMode.ForWrite)
            GrpObj = New List(Of DsA.ObjectId)(GrpDsA.GetAllEntityIds)
            For Each ObjOid In GrpObj
                ObjEnt = ObjOid.GetObject(DsA.OpenMode.ForRead)
                Dim ObjTyp As String = ObjEnt.GetType.Name
                If ObjTyp = "BlockReference" Then
                    Dim BlkDsA As DsA.BlockReference = ObjEnt : RetVal.Add(BlkDsA.Name)
                Else
                    RetVal.Add(ObjTyp)
                End If
            Next
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Returns True whenever the group exists, whether or not the object was a member. Only a
    ''' current member is passed to Remove.
    ''' </summary>
    Public Function ObjectRemove(ParNam As String, AddOid As DsA.ObjectId) As Boolean
        ' Removes an Object from a Parcel
        Dim RetVal As Boolean : Dim GrpNam As String : Dim TopTrn As DsA.Transaction : Dim GrpDic As DsA.DBDictionary : Dim GrpDsA As DsA.Group
        Dim ParObj As List(Of DsA.ObjectId)
        ' Setup
        RetVal = False
        GrpNam = ParPre & ParNam
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        GrpDic = TopTrn.GetObject(ExtDB.ActDbs.GroupDictionaryId, DsA.OpenMode.ForWrite)
        If GrpDic.Contains(GrpNam) Then
            GrpDsA = TopTrn.GetObject(GrpDic.Item(GrpNam), DsA.OpenMode.ForWrite)
            ParObj = New List(Of DsA.ObjectId)(GrpDsA.GetAllEntityIds)
            If ParObj.Contains(AddOid) Then
                ' Remove the object from the group
                Dim ParOid As New DsA.ObjectIdCollection : ParOid.Add(AddOid) : GrpDsA.Remove(ParOid)
            End If
            RetVal = True
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Renames only when the old name exists and the new name is still free. Setting Group.Name
    ''' moves the dictionary key, so List and every lookup use the new name afterwards.
    ''' </summary>
    Public Function Rename(OldNam As String, NewNam As String) As Boolean
        Dim RetVal As Boolean = False : Dim GrpOld As String = ParPre & OldNam : Dim GrpNew As String = ParPre & NewNam : Dim TopTrn As DsA.Transaction : Dim GrpDic As DsA.DBDictionary
        TopTrn = ExtDB.ActDbs.TransactionManager.TopTransaction
        GrpDic = ExtDB.ActDbs.GroupDictionaryId.GetObject(DsA.OpenMode.ForWrite)
        If GrpDic.Contains(GrpOld) AndAlso Not GrpDic.Contains(GrpNew) Then
            CType(TopTrn.GetObject(GrpDic.Item(GrpOld), DsA.OpenMode.ForWrite), DsA.Group).Name = GrpNew : RetVal = True
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Returns ObjectId.Null for every parcel name.
    ''' </summary>
    Public Function GetObjectId(ParNam As String) As DsA.ObjectId
        Return DsA.ObjectId.Null
    End Function

End Module
