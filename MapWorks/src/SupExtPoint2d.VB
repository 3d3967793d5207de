Imports Autodesk.AutoCAD.Geometry
Public Module SupExtPoint2d
' --- DotNetSupp ---------------------------------------------------------------

	''' <summary>Determine if it is an X,Y in bounds</summary>
	''' <param WrkPnt="Extension Points">Point 2d</param>
	''' <returns>True for within bounds</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function IsValid(WrkPnt As Point2d) As Boolean
		Dim ValChk As Boolean = False
		If Math.Abs(WrkPnt.X) < 1.0E+20 AndAlso Math.Abs(WrkPnt.Y) < 1.0E+20 Then
			If WrkPnt.X + WrkPnt.Y = 0.0 Then
			Else
				ValChk = True
			End If
		Else
		End If
		Return ValChk
	End Function

	''' <summary>Make Point Rounded to values</summary>
	''' <param OrgPnt="Extension Points">Original WCS Point</param>
	''' <param NumDec="Optional Integer">Number of Decimal Places (Default = 2)</param>
	''' <returns>New Rounded WCS Point</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function Rounded(OrgPnt As Point2d,Optional NumDec As Integer = 2) As Point2d
		Dim WrkX As Double = Math.Round(OrgPnt.X,NumDec)
		Dim WrkY As Double = Math.Round(OrgPnt.Y,NumDec)
		Return New Point2d(WrkX, WrkY)
	End Function

	''' <summary>Convert Point2d to Point3d with a 0.0 elevation</summary>
	''' <param CnvPnt="Extension Points">2d Point</param>
	''' <returns>New 3d Point with 0.0 elevation</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function To3D(CnvPnt As Point2d) As Point3d
		Return New Point3d(CnvPnt.X,CnvPnt.Y,0)
	End Function

	''' <summary>Convert Point2d to Point3d with user input Elevation</summary>
	''' <param CnvPnt="Extension Points">2d Point</param>
	''' <param UseElv="ByVal">Elevation you want to use</param>
	''' <returns>New 3d Point at user set Elevation</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function To3D(CnvPnt As Point2d, UseElv As Double) As Point3d
		Return New Point3d(CnvPnt.X,CnvPnt.Y,UseElv)
	End Function

	''' <summary>Convert X and Y to String with comma</summary>
	''' <param CnvPnt="Extension Method Points">2d Point</param>
	''' <param FmtStr="ByVal, Optional">Format for return string (Default: "")</param>
	''' <returns>X, comma and Y as a String</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function ToStringXY(CnvPnt As Point2d,Optional FmtStr As String = "") As String
		Return CnvPnt.X.ToString(FmtStr) & "," & CnvPnt.Y.ToString(FmtStr)
	End Function

	''' <summary>Check for Point2d add</summary>
	''' <param WrkLst="ByRef">Point List</param>
	''' <param ChkPnt="ByVal">Point to be checked</param>
	''' <remarks>Acts as a unique value filtering method</remarks>
	Public Sub CheckAdd(ByRef WrkLst As List(Of Point2d), ChkPnt As Point2d)
		If WrkLst.IndexOf(ChkPnt) = -1 Then
			WrkLst.Add(ChkPnt)
		Else
		End If
	End Sub

	''' <summary>Remove Duplicate Points</summary>
	''' <param ChkPts="ByRef">Point List</param>
	''' <param KepOrd="ByVal, Optional">Boolean value to keep the Clean List in original order (Default: FALSE)</param>
	Public Sub PurgeDups(ByRef ChkPts As List(Of Point2d),Optional KepOrd As Boolean = False)
		If ChkPts.Count > 1 Then
			Dim PrcLst As New List(Of Point2d)(ChkPts)
			PrcLst.Sort(AddressOf Point2dByXY)
			Dim CleLst As List(Of Point2d) = New List(Of Point2d)(New Point2d(){PrcLst(0)})
			Dim BasPnt As Point2d = CleLst(0)
			For Each CurPnt As Point2d In PrcLst
				If CurPnt.Equals(BasPnt) Then
				Else
					CleLst.Add(CurPnt)
					BasPnt = CurPnt
				End If
			Next
			If CleLst.Count < PrcLst.Count Then
				If KepOrd Then
					Dim SrtLst As New List(Of Point2d)(CleLst.Count)
					For Each CurPnt As Point2d In ChkPts
						If CleLst.Contains(CurPnt) Then
							SrtLst.Add(CurPnt)
						Else
						End If
					Next
					ChkPts = SrtLst
				Else
					ChkPts = CleLst
				End If
			Else
			End If
		Else
		End If
	End Sub

	''' <summary>Convert a Collection of Point2d to Collection of Point3d</summary>
	''' <param ChkLst="ByVal">Collection of Point2d</param>
	''' <returns>Collection of Point3d</returns>
	''' <remarks>Assigns an Elevation of 0.0 to all Points</remarks>
	Public Function To3D(ChkLst As List(Of Point2d)) As List(Of Point3d)
		Dim ResLst As New List(Of Point3d)
		For Each PntIn As Point2d In ChkLst
			ResLst.Add(New Point3d(PntIn.X, PntIn.Y, 0))
		Next
		Return ResLst
	End Function

	''' <summary>Convert List of Point2d to Point2dCollection</summary>
	''' <param ChkLst="Extension Points">Point2d List</param>
	''' <returns>Point2dCollection Object</returns>
	<System.Runtime.CompilerServices.Extension()> _
	Public Function ToCollection(ChkLst As List(Of Point2d)) As Point2dCollection
		If ChkLst.Count> 0 Then
			Return New Point2dCollection(ChkLst.ToArray)
		Else
			Return New Point2dCollection
		End If
	End Function

	#Region "Custom Comparison Methods"
	''' <summary>Compare by X Value then by Y Value</summary>
	''' <param PntOne="ByVal">First Point</param>
	''' <param PntTwo="ByVal">Second Point</param>
	''' <returns>Integer Value for Compare</returns>
	Public Function Point2dByXY(PntOne As Point2d, PntTwo As Point2d) As Integer
		If PntOne.X = PntTwo.X AndAlso PntOne.Y = PntTwo.Y Then
			Return 0
		ElseIf PntOne.X < PntTwo.X Then
			Return -1
		ElseIf PntOne.X = PntTwo.X AndAlso PntOne.Y < PntTwo.Y Then
			Return -1
		Else
			Return 1
		End If
	End Function

	''' <summary>Compare by Y Value then by X Value</summary>
	''' <param PntOne="ByVal">First Point</param>
	''' <param PntTwo="ByVal">Second Point</param>
	''' <returns>Integer Value for Compare</returns>
	Public Function Point2dByYX(PntOne As Point2d, PntTwo As Point2d) As Integer
		If PntOne.Y = PntTwo.Y AndAlso PntOne.X = PntTwo.X Then
			Return 0
		ElseIf PntOne.Y < PntTwo.Y Then
			Return -1
		ElseIf PntOne.Y = PntTwo.Y AndAlso PntOne.X < PntTwo.X Then
			Return -1
		Else
			Return 1
		End If
	End Function
	#End Region

	Public Structure Point2dPair
		Public Item1 As Point2d
		Public Item2 As Point2d
	End Structure

End Module
Class SortPoints2d
	Implements IComparer(Of Point2d)
	Public Function Compare(PntOne As Point2d, PntTwo As Point2d) As Integer Implements IComparer(Of Point2d).Compare
		If PntOne.Y = PntTwo.Y AndAlso PntOne.X = PntTwo.X Then
			Return 0
		ElseIf PntOne.Y > PntTwo.Y Then
			Return -1
		ElseIf PntOne.Y = PntTwo.Y AndAlso PntOne.X < PntTwo.X Then
			Return -1
		Else
			Return 1
		End If
	End Function
End Class
