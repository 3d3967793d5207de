' Helpers over lists of SurveyPoint that infer a column type for each extended field, order point
' names and set aside duplicates, list field names, and search by location, object id or name.
' Analyze gets its field names from FieldList, and Audit sorts with SvyPntComp before it checks
' for duplicates. The searches scan from the start, return the first match, and fall back to -1,
' the origin or 0 when nothing matches.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Module PointList
    Public Function Analyze(ByVal PntLst As List(Of SurveyPoint)) As Dictionary(Of String, Type)
        Dim FunRet As New Dictionary(Of String, Type)

        'Get List of Field Names
        Dim FldLst = FieldList(PntLst, True)

        'Examine Each Field
        For Each FldNam As String In FldLst
            'Scan Field Data & Look For Data Classes
            Dim MakStr As Boolean = True
            ' Types are chosen by elimination: a field stays numeric until one non-numeric value
            ' turns MakStr off, and a single value containing a period is enough to make the field
            ' real.
            Dim MakRel As Boolean = False
            Dim ValCnt As Integer = 0
            'Examine Each Value & Count Data Classes
            For Each CurPnt As SurveyPoint In PntLst
                If CurPnt.Extended IsNot Nothing Then
                    For Each KvpVal As KeyValuePair(Of String, String) In CurPnt.Extended
                        If KvpVal.Key.ToUpper = FldNam.ToUpper Then
                            ' Keys are matched without regard to letter case, and empty or invalid
                            ' values are neither counted nor typed.
                            Dim ExtVal = KvpVal.Value
                            If GenStrings.IsValid(ExtVal) Then
                                ValCnt += 1
                                If IsNumeric(ExtVal) Then
                                    If ExtVal.Contains(".") Then MakRel = True
                                Else
                                    MakStr = False
                                    ' This jump only skips the rest of this point's dictionary.
                                    ' Later points are still scanned, but MakStr can never turn
                                    ' back on.
                                    GoTo NextCurPnt
                                End If
                            End If
                        End If
                    Next
                End If

NextCurPnt:
            Next

            'Assign Data Types
            If Not MakStr Or ValCnt = 0 Then
                FunRet.Add(FldNam, GetType(String))
            ElseIf MakRel Then
                FunRet.Add(FldNam, GetType(Double))
            Else
                FunRet.Add(FldNam, GetType(Int32))
            End If

        Next

        Return FunRet
    End Function

    ''' <summary>
    ''' Audit Point List and Verify Sort
    ''' </summary>
    ''' <param name="PntLst"></param>
    Public Sub Audit(ByRef PntLst As List(Of SurveyPoint))

        ' Point names are handed out in sorted order, so among equal names the one that sorts
        ' first keeps its name.
        PntLst.Sort(AddressOf SvyPntComp)

        Dim PntNamLst As New List(Of String)
        Dim DupPntLst As New List(Of SurveyPoint)
        Dim UnqPntLst As New List(Of SurveyPoint)

        For Each CurPnt As SurveyPoint In PntLst
            ' Points already named "<Auto>" are never treated as duplicates of each other. They go
            ' straight to the tail.
            If CurPnt.Point.Equals("<Auto>") Then
                DupPntLst.Add(CurPnt)
            ElseIf Not PntNamLst.Contains(CurPnt.Point) Then
                PntNamLst.Add(CurPnt.Point)
                UnqPntLst.Add(CurPnt)
            Else
                ' This renames the SurveyPoint object itself, so any other holder of this instance
                ' also sees "<Auto>".
                CurPnt.Point = "<Auto>"
                DupPntLst.Add(CurPnt)
            End If
        Next

        ' The caller's list is rebuilt in place: unique names first in sorted order, then every
        ' "<Auto>" point in the order it was met.
        PntLst.Clear()
        PntLst.AddRange(UnqPntLst.ToArray)
        PntLst.AddRange(DupPntLst.ToArray)
    End Sub

    Public Function FieldList(ByVal PntLst As List(Of SurveyPoint), Optional ByVal ExtOnl As Boolean = False) As List(Of String)
        Dim FunRet As New List(Of String)

        'For each survey point
        If Not ExtOnl Then FunRet.AddRange({"Point", "Northing", "Easting", "Elevation", "RawDescription", "FullDescription"})
        For Each CurPnt As SurveyPoint In PntLst
            If CurPnt.Extended IsNot Nothing Then
                For Each KvpVal As KeyValuePair(Of String, String) In CurPnt.Extended
                    Dim ExtKey = KvpVal.Key
                    GenStrings.CheckAdd(FunRet, ExtKey)
                Next
            End If
        Next

        If ExtOnl Then FunRet.Sort()

        Return FunRet
    End Function

    Public Function HasExtended(ByVal PntLst As List(Of SurveyPoint)) As Boolean
        Dim FunRet As Boolean = False
        For Each CurPnt As SurveyPoint In PntLst
            ' Only the first point that has a non-null dictionary decides the result. If that
            ' dictionary is empty, the result is False even when later points have entries.
            If CurPnt.Extended IsNot Nothing Then
                FunRet = CurPnt.Extended.Count > 0
                Exit For
            End If
        Next
        Return FunRet
    End Function

    Public Function IndexOf(ByVal PntLst As List(Of SurveyPoint), ByVal FndLoc As Point3d) As Integer
        Dim FunRet As Integer = -1
        For CurPnt As Integer = 0 To PntLst.Count - 1
            ' Locations are compared with a tolerance of 1e-8 instead of exact equality.
            If PntEqual(PntLst(CurPnt).Location, FndLoc, False, 0.00000001) Then
                FunRet = CurPnt
                Exit For
            End If
        Next
        Return FunRet
    End Function

    Public Function IndexOf(ByVal PntLst As List(Of SurveyPoint), ByVal FndOid As ObjectId) As Integer
        Dim FunRet As Integer = -1
        For CurPnt As Integer = 0 To PntLst.Count - 1
            If PntLst(CurPnt).ObjectId.Equals(FndOid) Then
                FunRet = CurPnt
                Exit For
            End If
        Next
        Return FunRet
    End Function

    Public Function IndexOf(ByVal PntLst As List(Of SurveyPoint), ByVal FndPnt As String) As Integer
        Dim FunRet As Integer = -1
        For CurPnt As Integer = 0 To PntLst.Count - 1
            ' The name match is an exact, case-sensitive string comparison.
            If PntLst(CurPnt).Point.Equals(FndPnt) Then
                FunRet = CurPnt
                Exit For
            End If
        Next
        Return FunRet
    End Function

    Public Function LocationOf(ByVal PntLst As List(Of SurveyPoint), ByVal FndPnt As String) As Point3d
        ' If the name is not found, the origin is returned, and the caller cannot tell this apart
        ' from a point that really lies at the origin.
        Dim FunRet As Point3d = New Point3d()
        For CurPnt As Integer = 0 To PntLst.Count - 1
            If PntLst(CurPnt).Point.Equals(FndPnt) Then
                FunRet = PntLst(CurPnt).Location
                Exit For
            End If
        Next
        Return FunRet
    End Function

    Public Function LowNumber(ByVal PntLst As List(Of SurveyPoint)) As Integer
        ' The sentinel MaxValue stands for "nothing found". If no name is numeric, the result is
        ' 0. For example, the names "5", "12" and "A" give 5 here and 12 from HighNumber.
        Dim FunRet As Integer = Int32.MaxValue

        For Each SvyPnt As SurveyPoint In PntLst
            If IsNumeric(SvyPnt.Point) Then
                FunRet = Math.Min(FunRet, GenStrings.ToInteger(SvyPnt.Point))
            End If
        Next

        If FunRet < Int32.MaxValue Then Return FunRet
        Return 0
    End Function

    Public Function HighNumber(ByVal PntLst As List(Of SurveyPoint)) As Integer
        Dim FunRet As Integer = Int32.MinValue

        For Each SvyPnt As SurveyPoint In PntLst
            If IsNumeric(SvyPnt.Point) Then
                FunRet = Math.Max(FunRet, GenStrings.ToInteger(SvyPnt.Point))
            End If
        Next

        If FunRet > Int32.MinValue Then Return FunRet
        Return 0
    End Function

    ''' <summary>
    ''' Return List of Locations
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <returns></returns>
    Public Function Locations(ByVal PntLst As List(Of SurveyPoint)) As List(Of Point3d)
        Dim funRet As New List(Of Point3d)

        'Scan Point List
        For Each CurPnt As SurveyPoint In PntLst
            Dim CurLoc As Point3d = CurPnt.Location
            ' Repeated locations are dropped, and the order of first appearance is kept.
            If Not funRet.Contains(CurLoc) Then funRet.Add(CurLoc)
        Next

        Return funRet
    End Function

    ''' <summary>
    ''' Survey Point Comparision
    ''' </summary>
    ''' <param name="PntOne">First Point</param>
    ''' <param name="PntTwo">Second Point</param>
    ''' <returns></returns>
    Public Function SvyPntComp(PntOne As SurveyPoint, PntTwo As SurveyPoint) As Integer
        ' The names are compared as integers only when both are numeric, so "9" sorts before "10".
        ' If either name is not numeric, both are compared as strings.
        If IsNumeric(PntOne.Point) AndAlso IsNumeric(PntTwo.Point) Then
            If GenStrings.ToInteger(PntOne.Point) < GenStrings.ToInteger(PntTwo.Point) Then Return -1 Else Return 1
        Else
            ' No branch returns 0, so two equal names each report the other as greater.
            If PntOne.Point < PntTwo.Point Then Return -1 Else Return 1
        End If
    End Function
End Module
