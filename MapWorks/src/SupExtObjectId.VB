Imports System.Globalization
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp
Imports Application = Autodesk.AutoCAD.ApplicationServices.Core.Application

Public Module SupExtObjectId
' --- DotNetSupp ---------------------------------------------------------------

	''' <summary>Display Object Id as String</summary>
	''' <param PrcOid="Extension Points">ObjectId</param>
	''' <returns>String representation of ObjectId</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function AsString(PrcOid As ObjectId) As String
		Return PrcOid.ToString.Replace("(","").Replace(")","")
	End Function

	''' <summary>Convert Hexadecimal Object Id to Decimal value</summary>
	''' <param HndStr="Object Id">Handle value String</param>
	''' <returns>Decimal value Long for Object Id</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Function ObjHnd2Dec(ByVal HndStr As String) As Long
		Return Integer.Parse(HndStr, NumberStyles.HexNumber)
	End Function

	''' <summary>Convert Long Dec value to hexadecimal String</summary>
	''' <param HndDec="Long">Handle value Long</param>
	''' <returns>Hexadecimal value String for Handle</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function ObjHnd2Str(HndDec As Long) As String
		Return HndDec.ToString("X")
	End Function

	''' <summary>Handle of ObjectId</summary>
	''' <param PrcOid="Extension Points">ObjectId</param>
	''' <returns>Handle Value String</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function HandleString(PrcOid As ObjectId) As String
		Return PrcOid.Handle.Value.ToString("X")
	End Function

	''' <summary>Generate Object Id Array</summary>
	''' <param PrcOid="Extension Points">ObjectId</param>
	''' <returns>ObjectId Array Array</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function ToArray(PrcOid As ObjectId) As ObjectId()
		Return {PrcOid}
	End Function

	''' <summary>Generate Object Id Collection</summary>
	''' <param PrcOid="Extension Points">ObjectId</param>
	''' <returns>ObjectIdCollection</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function ToCollection(PrcOid As ObjectId) As ObjectIdCollection
		Return New ObjectIdCollection(New ObjectId() {PrcOid})
	End Function

	''' <summary>Generate Object Id List</summary>
	''' <param PrcOid="Extension Points">ObjectId</param>
	''' <returns>ObjectId List</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function ToList(PrcOid As ObjectId) As List(Of ObjectId)
		Return New List(Of ObjectId)(New ObjectId() {PrcOid})
	End Function

	''' <summary>ObjectId as Integer value</summary>
	''' <param PrcOid="Extension Points">ObjectId</param>
	''' <returns>Integer value for ObjectId</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function ToInteger(PrcOid As ObjectId) As Integer
	    Return Convert.ToInt32(PrcOid)
	End Function
	
	''' <summary>Converts character handle value to acad ObjectId value</summary>
	''' <param HndVal="Long">Character Handle value</param>
	''' <returns>Long representation of ObjectId from database</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function ObjHnd2ID(HndVal As Long) As Long
		Return Application.DocumentManager.MdiActiveDocument.Database.GetObjectId(False, New Handle(HndVal), 0).ToString.Replace("(","").Replace(")","")
	End Function

	''' <summary>Type independant method to get ObjectId</summary>
	''' <param ChkObj="Extension Points">ObjectId Object that may be Handle or Long</param>
	''' <returns>ObjectId Object</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function ObjMix2Oid(ChkObj As Object) As ObjectId
        Dim ResOid As ObjectId = ObjectId.Null
        If TypeOf ChkObj Is Handle Then
        	Dim HndObj As Handle = CType(ChkObj, Handle)
            ResOid = ActDbs.GetObjectId(False, HndObj, 0)
        ElseIf TypeOf ChkObj Is Integer Then
            ResOid = New ObjectId(New IntPtr(CType(ChkObj, Integer)))
		ElseIf TypeOf ChkObj Is String Then
			If ChkObj.ToString.IsValid Then
				If ActEdt.BitDepth = 32 Then
					Dim HndVal As Integer = Integer.Parse(ChkObj.ToString.Replace("'",""), NumberStyles.HexNumber)
					ActDbs.TryGetObjectId(New Handle(HndVal), ResOid)
				ElseIf ActEdt.BitDepth = 64 Then
					Dim HndVal As Long = Long.Parse(ChkObj.ToString.Replace("'",""), NumberStyles.HexNumber)
					ActDbs.TryGetObjectId(New Handle(HndVal), ResOid)
				Else
				End If
			End If
        End If
        Return ResOid
	End Function

	''' <summary>Check for ObjectId add</summary>
	''' <param ChkLst="ByVal">ObjectId List</param>
	''' <param AddOid="ByVal">ObjectId to be checked</param>
	''' <remarks>Acts as a unique value filtering method</remarks>
    <System.Runtime.CompilerServices.Extension>
	Public Sub CheckAdd(ChkLst As List(Of ObjectId), AddOid As ObjectId)
		If ChkLst.Contains(AddOid) Then
		Else
			ChkLst.Add(AddOid)
		End If
	End Sub

	''' <summary>Return the 1st ObjectId in List</summary>
	''' <param ChkLst="Extension Points">ObjectId List</param>
	''' <returns>ObjectId</returns>
    <System.Runtime.CompilerServices.Extension>
	Public Function First(ChkLst As List(Of ObjectId)) As ObjectId
		Return ChkLst.Item(0)
	End Function

	''' <summary>Remove Duplicate ObjectIds</summary>
	''' <param ChkLst="ByRef">ObjectId List</param>
    <System.Runtime.CompilerServices.Extension>
	Public Sub PurgeDups(ByRef ChkLst As List(Of ObjectId))
		If ChkLst.Count > 1 Then
			Dim PrcLst As New List(Of ObjectId)(ChkLst)
			PrcLst.Sort
			Dim CleLst As List(Of ObjectId) = New List(Of ObjectId)(New ObjectId(){PrcLst(0)})
			Dim BasOid As ObjectId = CleLst(0)
			For Each CurOid As ObjectId In PrcLst
				If CurOid.Equals(BasOid) Then
				Else
					CleLst.Add(CurOid)
					BasOid = CurOid
				End If
			Next
			If CleLst.Count < PrcLst.Count Then
				ChkLst = CleLst
			Else
			End If
		End If
	End Sub

	''' <summary>Remove ObjectIds from 1st List in 2nd List</summary>
	''' <param ChkLst="ByRef">ObjectId List</param>
    <System.Runtime.CompilerServices.Extension>
	Public Sub RemoveList(ByRef ChkLst As List(Of ObjectId), RemLst As List(Of ObjectId))
		For Each RemOid As ObjectId In RemLst
			If ChkLst.Contains(RemOid) Then
				ChkLst.Remove(RemOid)
			Else
			End If
		Next
	End Sub

	''' <summary>Create Polyline from Object Id List</summary>
	''' <param ChkLst="Extension Points">ObjectId List</param>
	''' <returns>Polyline Object</returns>
	''' <remarks>MUCH NEEDED ADDITION</remarks>
    <System.Runtime.CompilerServices.Extension>
	Public Function ToPolyline(ChkLst As List(Of ObjectId)) As Polyline
		Dim SegLst As New List(Of Segment)
		For Each CurOid As ObjectId In ChkLst
			Dim WrkEnt As Entity = CType(CurOid.GetObject(OpenMode.ForRead), Entity)
			If TypeOf WrkEnt Is Arc Then
				Dim WrkArc As Arc = CType(WrkEnt, Arc)
				SegLst.Add(New Segment(WrkArc.StartPoint, WrkArc.EndPoint, SupExtArc.Bulge(WrkArc)))
			ElseIf TypeOf WrkEnt Is Line Then
				Dim WrkLin As Line = CType(WrkEnt, Line)
				SegLst.Add(New Segment(WrkLin.StartPoint, WrkLin.EndPoint, 0.0))
			End If
		Next
		Dim SltLst As New List(Of Segment)
		SltLst.Add(SegLst.Item(0))
		SegLst.RemoveAt(0)
		Dim FndNdx As Integer = -1
		Dim FrtSeg As Segment
		Dim LstSeg As Segment
		Dim EndBit As Boolean = False
		Do Until EndBit
			FndNdx = -1
			FrtSeg = SltLst.Item(0)
			LstSeg = SltLst.Item(SltLst.Count-1)
			For SegNdx As Integer = 0 To SegLst.Count-1
				Dim ChkSeg As Segment = SegLst.Item(SegNdx)
				If ChkSeg.EndPnt.FuzzEquals(FrtSeg.BegPnt, True) Then
					SltLst.Insert(0,ChkSeg)
					FndNdx = SegNdx
					Exit For
				Else
				End If
				If ChkSeg.BegPnt.FuzzEquals(LstSeg.EndPnt, True) Then
					SltLst.Add(ChkSeg)
					FndNdx = SegNdx
					Exit For
				Else
				End If
				If ChkSeg.BegPnt.FuzzEquals(FrtSeg.BegPnt, True) Then
					SltLst.Insert(0,ChkSeg.Reversed)
					FndNdx = SegNdx
					Exit For
				Else
				End If
				If ChkSeg.EndPnt.FuzzEquals(LstSeg.EndPnt, True) Then
					SltLst.Add(ChkSeg.Reversed)
					FndNdx = SegNdx
					Exit For
				Else
				End If
			Next
			If FndNdx > -1 Then
				SegLst.RemoveAt(FndNdx)
				If SegLst.Count = 0 Then
					EndBit = True
				Else
				End If
			Else
				EndBit = True
			End If
		Loop
		If SltLst.Count > 1 Then
			Dim PolyOne As New Polyline(SltLst.Count)
			PolyOne.SetDatabaseDefaults
			For SegNdx As Integer = 0 To SltLst.Count-1
				Dim ChkSeg As Segment = SltLst.Item(SegNdx)
                PolyOne.AddVertexAt(SegNdx,ChkSeg.BegPnt.To2D, ChkSeg.BulFac, 0, 0)
                If SegNdx = SltLst.Count-1 Then
                    PolyOne.AddVertexAt(SegNdx+1, ChkSeg.EndPnt.To2D, 0, 0, 0)
                Else
                End If
			Next
			If SltLst.Item(SltLst.Count-1).EndPnt.FuzzEquals(SltLst.Item(0).BegPnt, True) Then
                PolyOne.RemoveVertexAt(PolyOne.NumberOfVertices-1)
				PolyOne.Closed = True
			Else
			End If
			Return PolyOne
		Else
			Return Nothing
		End If
	End Function

	''' <summary>Get the Last ObjectId in the List</summary>
	''' <param ChkLst="Extension Points">ObjectId List</param>
	''' <returns>The Last ObjectId in the List</returns>
    <System.Runtime.CompilerServices.Extension>
	Public Function Last(ChkLst As List(Of ObjectId)) As ObjectId
		Return ChkLst.Item(ChkLst.Count-1)
	End Function

	''' <summary>Generate Object Id Collection from List</summary>
	''' <param ChkLst="Extension Points">ObjectId List</param>
	''' <returns>ObjectIdCollection</returns>
    <System.Runtime.CompilerServices.Extension>
	Public Function ToCollection(ChkLst As List(Of ObjectId)) As ObjectIdCollection
		If ChkLst.Count > 0 Then
			Return New ObjectIdCollection(ChkLst.ToArray)
		Else
			Return New ObjectIdCollection
		End If
	End Function

	''' <summary>Generate Array of ObjectId from Collection</summary>
	''' <param ChkCol="Extension Points">ObjectIdCollection</param>
	''' <returns>Array of ObjectId</returns>
    <System.Runtime.CompilerServices.Extension>
    Public Function ToArray(ChkCol As ObjectIdCollection) As ObjectId()
		Return ChkCol.ToList.ToArray
	End Function

	''' <summary>Generate List of ObjectId from Collection</summary>
	''' <param ChkCol="Extension Points">ObjectIdCollection</param>
	''' <returns>List of ObjectId</returns>
    <System.Runtime.CompilerServices.Extension>
    Public Function ToList(ChkCol As ObjectIdCollection) As List(Of ObjectId)
        Dim ResLst As New List(Of ObjectId)
		For Each OidObj As Object In ChkCol
			Dim PrcOid As ObjectId = CType(OidObj, ObjectId)
			ResLst.Add(PrcOid)
		Next
        Return ResLst
	End Function

	#Region "Custom Comparison Method"
	''' <summary>ObjectId Comparison by Handle value</summary>
	''' <param PntOne="ByVal">Point One</param>
	''' <param PntTwo="ByVal">Point Two</param>
	''' <returns>Integer value to be used with Compare</returns>
	''' <remarks>Comparison based on Handle value</remarks>
	Public Function IdByHandle(PntOne As ObjectId, PntTwo As ObjectId) As Integer
		If PntOne.Handle.Value < PntTwo.Handle.Value Then
			Return -1
		ElseIf PntOne.Handle.Value > PntTwo.Handle.Value Then
			Return 1
		Else
			Return 0
		End If
	End Function
	#End Region


	Public Structure ObjectIdPair
		Public Item1 As ObjectId
		Public Item2 As ObjectId
		Public Sub New(ValOne As ObjectId, ValTwo As ObjectId)
			Me.Item1 = ValOne
			Me.Item2 = ValTwo
		End Sub
	End Structure

End Module
