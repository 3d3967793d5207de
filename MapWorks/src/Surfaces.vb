' Keeps named grid and TIN surfaces as entries of a "MapWorks" dictionary in the drawing's named
' objects dictionary. Each entry key starts with "GRD[" or "TIN[" and carries the surface name
' inside the brackets. GetNameDict maps each name to "GRID" or "TIN", and KeyName maps a name back
' to the full key that LoadGrid and LoadTin take. CurNam, CurTin and CurGrd cache one current
' surface: Activate, CheckSetCurrent and ElevatePoints load it, and the elevation, intersection,
' point, contour and sampling queries read it. Export, Extents, GetStatDict, OuterBorder and
' GetTriangles load their own surface object instead.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Public Module Surfaces
    ''' <summary>
    ''' Name last loaded into the cache. CheckSetCurrent compares it with String.Equals, which is
    ''' case-sensitive, while GetNameDict lookups ignore case, so a name differing only in case
    ''' triggers a reload.
    ''' </summary>
    Private CurNam As String = ""
    ''' <summary>
    ''' Cached TIN; every query tests it before CurGrd, so loading a grid replaces it with a new
    ''' TinSurface to keep an earlier TIN from answering.
    ''' </summary>
    Private CurTin As New TinSurface
    Private CurGrd As New GridSurface

    ''' <summary>
    ''' Loads SurNam into the cache when GetNameDict knows it. The result reflects the cache
    ''' afterwards, not whether SurNam itself was found.
    ''' </summary>
    Public Function Activate(SurNam As String) As Boolean
        Activate = False
        Dim SurNamDic As Dictionary(Of String, String) = GetNameDict()

        If SurNamDic.ContainsKey(SurNam) Then
            Dim KeyNam As String = KeyName(SurNam)
            ' The dictionary value is "GRID" or "TIN", as set by GetNameDict from the key prefix.
            If SurNamDic(SurNam) = "GRID" Then
                CurGrd.LoadGrid(KeyNam)
                CurTin = New TinSurface
            ElseIf SurNamDic(SurNam) = "TIN" Then
                CurTin.LoadTin(KeyNam, False)
            End If
            CurNam = SurNam
        End If

        ' An unknown SurNam leaves the cache as it was, so this still returns True if some earlier
        ' surface is loaded; with nothing loaded the default False set above is returned.
        If CurTin.IsValid Then
            Return True
        ElseIf CurGrd.IsValid Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Links an external file as a new surface named after the file (extension dropped); nothing
    ''' happens when that name already exists, ignoring case.
    ''' </summary>
    Public Function Attach(FilNam As String) As Boolean
        Attach = False
        Dim SurNam As String = IO.Path.GetFileNameWithoutExtension(FilNam)

        If GetNameDict.ContainsKey(SurNam) = False Then

            Dim FilExt As String = IO.Path.GetExtension(FilNam).ToUpper
            Dim GrdFlt As String = GridSupport.GrdImportFilters().ExtString.ToUpper
            Dim TinFlt As String = TinSupport.TinImportFilters().ExtString.ToUpper

            ' FileType returns "" for an extension in neither import filter, so such files fall
            ' through and Attach stays False.
            If FileType(FilNam) = "GRID" Then
                Dim SurFil As New GridSurface
                SurFil.SaveLink(FilNam)
                Attach = True
            ElseIf FileType(FilNam) = "TIN" Then
                Dim SurFil As New TinSurface
                SurFil.SaveLink(FilNam)
                Attach = True
            End If

        End If
    End Function

    ''' <summary>
    ''' Every member first calls CheckSetCurrent so the cache holds SurNam, then picks the grid or
    ''' TIN branch by type. SurNam must be a known surface, because the Dictionary indexer throws
    ''' KeyNotFoundException otherwise.
    ''' </summary>
    Public Class Points
        Public Shared Function AllPoints(SurNam As String) As List(Of Point3d)
            CheckSetCurrent(SurNam)
            AllPoints = New List(Of Point3d)
            Dim SurNamDic As Dictionary(Of String, String) = GetNameDict()

            If SurNamDic(SurNam) = "GRID" Then
                AllPoints = CurGrd.GetPoints()
            ElseIf SurNamDic(SurNam) = "TIN" Then
                AllPoints = CurTin.Points
            End If
        End Function
        ''' <summary>
        ''' Collects surface points falling inside each boundary polygon, keyed by the boundary key.
        ''' With PntSpc = 0 the surface's own points inside the combined box of all boundaries are
        ''' used; otherwise a regular lattice at spacing PntSpc is sampled from the surface.
        ''' </summary>
        Public Shared Function InBoundaries(SurNam As String, BndDic As Dictionary(Of String, List(Of Point3d)), Optional PntSpc As Double = 0) As Dictionary(Of String, List(Of Point3d))
            CheckSetCurrent(SurNam)
            Dim BoxExt As New Extents3d
            ' One box covering all boundaries, so the surface is searched once rather than once
            ' per boundary.
            For Each Boundary As KeyValuePair(Of String, List(Of Point3d)) In BndDic
                BoxExt.AddExtents(Boundary.Value.Extents)
            Next

            Dim AllPnt As New List(Of Point3d)
            Dim SurNamDic As Dictionary(Of String, String) = GetNameDict()

            If PntSpc = 0 Then
                If SurNamDic(SurNam) = "GRID" Then
                    AllPnt = CurGrd.GetPoints(BoxExt)
                ElseIf SurNamDic(SurNam) = "TIN" Then
                    AllPnt = CurTin.GetPoints(BoxExt)
                End If

            Else
                ' The minimum corner is passed to RoundBy with -PntSpc and the maximum with
                ' +PntSpc. The For loops below include their end value, so FrmX = 10, ToX = 40 and
                ' spacing 10 visit X = 10, 20, 30, 40.
                Dim FrmX As Double = DotNetSupp.GenDouble.RoundBy(BoxExt.MinPoint.X, -PntSpc)
                Dim FrmY As Double = DotNetSupp.GenDouble.RoundBy(BoxExt.MinPoint.Y, -PntSpc)
                Dim ToX As Double = DotNetSupp.GenDouble.RoundBy(BoxExt.MaxPoint.X, +PntSpc)
                Dim ToY As Double = DotNetSupp.GenDouble.RoundBy(BoxExt.MaxPoint.Y, +PntSpc)
                For YCrd = FrmY To ToY Step PntSpc
                    For XCrd = FrmX To ToX Step PntSpc
                        ' Each call passes SurNam, which already matches CurNam after the
                        ' CheckSetCurrent above, so no reload happens inside the loop.
                        Dim ChkElv As Double = ElevAtPoint(New Point3d(XCrd, YCrd, 0), SurNam)
                        ' -9999 is the no-elevation result of ElevAtPoint, so lattice nodes off
                        ' the surface are dropped.
                        If ChkElv > -9999 Then AllPnt.Add(New Point3d(XCrd, YCrd, ChkElv))
                    Next
                Next
            End If

            Dim AllDic As New Dictionary(Of String, List(Of Point3d))
            If AllPnt.Count > 0 Then
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Collecting:", BndDic.Count)
                ' Every point is tested against every boundary, so a point inside two overlapping
                ' boundaries appears in both lists.
                For Each Boundary As KeyValuePair(Of String, List(Of Point3d)) In BndDic
                    Dim BndLst As New List(Of Point3d)
                    For Each Pnt In AllPnt
                        If SupExtPoint3d.Encloses(Boundary.Value, Pnt, True) Then _
                            BndLst.Add(Pnt)
                    Next
                    ' Boundaries that enclose no point get no key in the result, so callers must
                    ' not expect one entry per boundary.
                    If BndLst.Count > 0 Then AllDic.Add(Boundary.Key, BndLst)
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    ' Lets the UI repaint and process the progress bar between boundaries of a
                    ' long run.
                    DotNetSupp.GenSystem.DoEvents()
                Next
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            End If
            Return AllDic
        End Function
        ''' <summary>
        ''' Like AllPoints, limited to the surface points inside BoxExt.
        ''' </summary>
        Public Shared Function InExtents(SurNam As String, BoxExt As Extents3d) As List(Of Point3d)
            CheckSetCurrent(SurNam)
            InExtents = New List(Of Point3d)
            Dim SurNamDic As Dictionary(Of String, String) = GetNameDict()

            If SurNamDic(SurNam) = "GRID" Then
                InExtents = CurGrd.GetPoints(BoxExt)

            ElseIf SurNamDic(SurNam) = "TIN" Then
                InExtents = CurTin.GetPoints(BoxExt)

            End If
        End Function
    End Class

    Public Function BreaklineParms() As Dictionary(Of String, Double)
        ' Fixed defaults; WedAng evaluates to 4.0.
        Return New Dictionary(Of String, Double) From {{"MaxDis", 100}, {"MidOrd", 1.0}, {"WedAng", 360 / 90}, {"WedDis", 15}}
    End Function

    ''' <summary>
    ''' Returns the contour polylines at the single elevation ConElv. Only the surface type is
    ''' looked up from SurNam; the lines come from whatever the cache holds, so SurNam must already
    ''' be current through Activate or another loading call.
    ''' </summary>
    Public Function Contours(SurNam As String, ConElv As Double) As List(Of List(Of Point3d))
        Contours = New List(Of List(Of Point3d))
        If DotNetSupp.GenStrings.IsValid(SurNam) Then
            Dim SurNamDic As Dictionary(Of String, String) = GetNameDict()
            Dim ConLst As New List(Of Double) From {ConElv}
            If SurNamDic(SurNam) = "GRID" Then
                Contours = CurGrd.Contours(ConLst)
            ElseIf SurNamDic(SurNam) = "TIN" Then
                ' Progress display is turned off for this one-level call and then set back to
                ' True, not to its previous value.
                CurTin.ShowProgress = False
                Contours = CurTin.Contours(ConLst)
                CurTin.ShowProgress = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Clears the cache; afterwards ElevAtPoint without a name returns -9999 until a surface is
    ''' loaded again.
    ''' </summary>
    Public Sub Deactivate()
        CurTin = New TinSurface
        CurGrd = New GridSurface
        CurNam = ""
    End Sub

    ''' <summary>
    ''' Lets the user pick a stored surface and fills a SurfaceInfo for it. ValRes stays False when
    ''' nothing is chosen.
    ''' </summary>
    Public Function EditorSelect() As SurfaceInfo
        EditorSelect = New SurfaceInfo
        Dim SurNamDic As New Dictionary(Of String, String)
        Dim SurOidDic As New Dictionary(Of String, ObjectId)
        Dim NODoid As ObjectId = SupExtDatabase.ActDbs.NamedObjectsDictionaryId
        Dim NODict As DBDictionary = NODoid.GetObject(OpenMode.ForRead)
        If NODict.Contains("MapWorks") Then
            Dim MwkOid As ObjectId = NODict.GetAt("MapWorks")
            Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForRead)

            For Each MwkRcd As DictionaryEntry In MwkDic
                Dim ObjKey As String = MwkRcd.Key.ToString
                If ObjKey.Contains("[") AndAlso ObjKey.Contains("]") Then
                    Dim ObjNam As String = DotNetSupp.GenStrings.Extract(ObjKey, "[", "]")
                    ' Dictionary.Add with the default case-sensitive comparer throws
                    ' ArgumentException if two keys carry the same bracketed name; GetNameDict is
                    ' where duplicates get renamed.
                    SurNamDic.Add(ObjNam, CStr(MwkRcd.Key))
                    SurOidDic.Add(ObjNam, MwkRcd.Value)
                End If
            Next
        End If

        Dim SelNam As String = ""
        ' A single surface is taken without prompting; zero or several go to SelectItem.
        If SurNamDic.Count = 1 Then
            SelNam = New List(Of String)(SurNamDic.Keys).Item(0)
        Else
            SelNam = GenSelectMod.SelectItem("Select Surface", SurNamDic, False)
        End If

        If DotNetSupp.GenStrings.IsValid(SelNam) Then
            EditorSelect.SurNam = SelNam
            EditorSelect.SurDes = ""
            EditorSelect.KeyNam = SurNamDic(SelNam)
            ' SurTyp is the first three characters of the key ("GRD" or "TIN") and StoTyp the last
            ' three.
            EditorSelect.SurTyp = EditorSelect.KeyNam.Substring(0, 3)
            EditorSelect.StoTyp = EditorSelect.KeyNam.Substring(EditorSelect.KeyNam.Length - 3, 3)
            EditorSelect.ObjOid = SurOidDic(SelNam)
            EditorSelect.ValRes = True
        End If
    End Function

    ''' <summary>
    ''' Always returns the -9999 sentinel, which callers treat as no elevation.
    ''' </summary>
    ''' <summary>
    ''' The elevation on the surface that Activate made current; -9999 when none is.
    ''' </summary>
    Public Function ElevAtPoint(ChkPnt As Point3d) As Double
        If CurTin.IsValid Then Return CurTin.ElevationAt(ChkPnt)
        If CurGrd.IsValid Then Return CurGrd.ElevationAt(ChkPnt)
        Return -9999.0
    End Function

    ''' <summary>
    ''' Loads SurNam into the cache first, then answers from the TIN if valid, else the grid, else
    ''' -9999.
    ''' </summary>
    Public Function ElevAtPoint(ChkPnt As Point3d, SurNam As String) As Double
        ElevAtPoint = -9999.0
        CheckSetCurrent(SurNam)

        If CurTin.IsValid Then
            ElevAtPoint = CurTin.ElevationAt(ChkPnt)
        ElseIf CurGrd.IsValid Then
            ElevAtPoint = CurGrd.ElevationAt(ChkPnt)
        End If
    End Function

    ''' <summary>
    ''' Sets the Z of each point in PntLst from the named surface, loading it into the cache when it
    ''' differs from CurNam. An empty or invalid SurNam does nothing. A name unknown to GetNameDict
    ''' throws at the type lookup below.
    ''' </summary>
    Public Sub ElevatePoints(ByRef PntLst As List(Of Point3d), Optional SurNam As String = "")
        If DotNetSupp.GenStrings.IsValid(SurNam) Then
            Dim SurNamDic As Dictionary(Of String, String) = GetNameDict()
            If SurNam.Equals(CurNam) = False AndAlso SurNamDic.ContainsKey(SurNam) Then
                Dim KeyNam As String = KeyName(SurNam)
                If SurNamDic(SurNam) = "GRID" Then
                    CurGrd.LoadGrid(KeyNam)
                    CurTin = New TinSurface
                ElseIf SurNamDic(SurNam) = "TIN" Then
                    CurTin.LoadTin(KeyNam, False)
                End If
                CurNam = SurNam
            End If

            Dim CurElv As Double = 0.0
            If SurNamDic(SurNam) = "GRID" Then
                ' Grid points are elevated one by one; the TIN branch passes the whole list to
                ' TriangleList.ElevatePoints with the cached triangles.
                For Pt = 0 To PntLst.Count - 1
                    CurElv = CurGrd.ElevationAt(PntLst(Pt))
                    PntLst(Pt).SetElevAbsolute(CurElv)
                Next
            ElseIf SurNamDic(SurNam) = "TIN" Then
                TriangleList.ElevatePoints(CurTin.GetTrianglesBasic, PntLst)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the named surface to FilNam in format OutOpt, using a local surface object so the
    ''' cache is not disturbed. The class used to load and save is chosen by the target file's
    ''' extension, not by the stored surface type.
    ''' </summary>
    Public Function Export(SurNam As String, FilNam As String, OutOpt As Integer) As Boolean
        Export = False

        If GetNameDict().ContainsKey(SurNam) Then
            Dim KeyNam As String = KeyName(SurNam)

            If FileType(FilNam) = "GRID" Then
                Dim CurSur As New GridSurface
                CurSur.LoadGrid(KeyNam)
                CurSur.SaveFile(FilNam, OutOpt)
                Export = True
            ElseIf FileType(FilNam) = "TIN" Then
                Dim CurSur As New TinSurface
                CurSur.LoadTin(KeyNam, False)
                CurSur.SaveFile(FilNam, OutOpt)
                Export = True
            End If
        End If
    End Function

    ''' <summary>
    ''' The extents of the named surface (elevations included); empty when no surface has the name.
    ''' </summary>
    Public Function Extents(SurNam As String) As Extents3d
        Extents = New Extents3d
        Dim SurNamDic As Dictionary(Of String, String) = GetNameDict()
        If SurNamDic.ContainsKey(SurNam) Then
            If SurNamDic(SurNam) = "GRID" Then
                Dim CurSur As New GridSurface
                CurSur.LoadGrid(KeyName(SurNam))
                Extents = CurSur.Extents
            ElseIf SurNamDic(SurNam) = "TIN" Then
                Dim CurSur As New TinSurface
                CurSur.LoadTin(KeyName(SurNam), False)
                Extents = CurSur.Extents
            End If
        End If
    End Function

    ''' <summary>
    ''' Classifies a path by extension using substring matching against each import filter's
    ''' extension string. Grid filters are checked first, so an extension listed in both is "GRID".
    ''' A path with no extension gives "", and String.Contains("") is True, so it is classed as
    ''' "GRID".
    ''' </summary>
    Public Function FileType(FilNam As String) As String
        FileType = ""
        Dim FilExt As String = IO.Path.GetExtension(FilNam).ToUpper
        Dim GrdFlt As String = GridSupport.GrdImportFilters().ExtString.ToUpper
        Dim TinFlt As String = TinSupport.TinImportFilters().ExtString.ToUpper

        If GrdFlt.Contains(FilExt) Then
            Return "GRID"
        ElseIf TinFlt.Contains(FilExt) Then
            Return "TIN"
        End If
    End Function

    Public Function GetContours(SurOid As ObjectId) As List(Of List(Of Point3d))
        GetContours = New List(Of List(Of Point3d))
    End Function
    ''' <summary>
    ''' Record of one stored surface as read from its dictionary key. ValRes is True only when
    ''' filled from an entry; ExtBox is left empty by GetInfoList and EditorSelect.
    ''' </summary>
    Public Structure SurfaceInfo
        Dim SurNam As String
        Dim SurDes As String
        Dim ExtBox As Extents3d
        Dim KeyNam As String
        Dim SurTyp As String
        Dim StoTyp As String
        Dim ObjOid As ObjectId
        Dim ValRes As Boolean
    End Structure
    ''' <summary>
    ''' One SurfaceInfo per entry of the MapWorks dictionary, in dictionary order, with type and
    ''' storage parts cut from the key as in EditorSelect. Unlike the other scans, entries are not
    ''' filtered on brackets.
    ''' </summary>
    Public Function GetInfoList() As List(Of SurfaceInfo)
        GetInfoList = New List(Of SurfaceInfo)

        Dim NODoid As ObjectId = SupExtDatabase.ActDbs.NamedObjectsDictionaryId
        Dim NODict As DBDictionary = NODoid.GetObject(OpenMode.ForRead)
        If NODict.Contains("MapWorks") Then
            Dim MwkOid As ObjectId = NODict.GetAt("MapWorks")
            Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForWrite)

            For Each Entry As DictionaryEntry In MwkDic
                Dim KeyNam As String = Entry.Key
                Dim SurInf As New SurfaceInfo With {
                    .SurNam = DotNetSupp.GenStrings.Extract(KeyNam, "[", "]"),
                    .SurDes = "",
                    .SurTyp = KeyNam.Substring(0, 3),
                    .ExtBox = New Extents3d,
                    .KeyNam = KeyNam,
                    .StoTyp = KeyNam.Substring(KeyNam.Length - 3),
                    .ObjOid = Entry.Value,
                    .ValRes = True}
                GetInfoList.Add(SurInf)
            Next
        End If
    End Function

    ''' <summary>
    ''' ObjectId of the first entry whose bracketed name equals SurNam case-sensitively;
    ''' ObjectId.Null when none matches or no MapWorks dictionary exists.
    ''' </summary>
    Public Function GetObjectId(SurNam As String) As ObjectId
        GetObjectId = ObjectId.Null
        Dim NODoid As ObjectId = SupExtDatabase.ActDbs.NamedObjectsDictionaryId
        Dim NODict As DBDictionary = NODoid.GetObject(OpenMode.ForRead)
        If NODict.Contains("MapWorks") Then
            Dim MwkOid As ObjectId = NODict.GetAt("MapWorks")
            Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForRead)

            For Each MwkRcd As DictionaryEntry In MwkDic
                Dim ObjKey As String = MwkRcd.Key.ToString
                If ObjKey.Contains("[") AndAlso ObjKey.Contains("]") AndAlso
                    DotNetSupp.GenStrings.Extract(ObjKey, "[", "]").Equals(SurNam) Then
                    GetObjectId = MwkRcd.Value
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Builds the name-to-type map used by nearly every lookup here. Names are collected
    ''' case-insensitively; a name already seen is renamed in the drawing itself, so the MapWorks
    ''' dictionary is opened for write and the change persists.
    ''' </summary>
    Public Function GetNameDict() As Dictionary(Of String, String)
        Dim SurNamDic As New SortedDictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim DupFnd As Boolean = False
        Dim NODoid As ObjectId = SupExtDatabase.ActDbs.NamedObjectsDictionaryId
        Dim NODict As DBDictionary = NODoid.GetObject(OpenMode.ForRead)
        If NODict.Contains("MapWorks") Then
            Dim MwkOid As ObjectId = NODict.GetAt("MapWorks")
            Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForWrite)

            For Each MwkRcd As DictionaryEntry In MwkDic
                Dim ObjKey As String = MwkRcd.Key.ToString
                If ObjKey.Contains("[") AndAlso ObjKey.Contains("]") Then
                    Dim ObjNam As String = DotNetSupp.GenStrings.Extract(ObjKey, "[", "]")

                    ' Example: a second "TIN[Road]" entry is renamed to "TIN[" & DateTimeKey & "]"
                    ' through SetName, and that new name is the one added to the map.
                    If SurNamDic.ContainsKey(ObjNam) Then
                        Dim NewKey As String = DotNetSupp.GenDateTime.DateTimeKey
                        ObjKey = ObjKey.Replace("[" & ObjNam & "]", "[" & NewKey & "]")
                        MwkDic.SetName(MwkRcd.Key.ToString, ObjKey)
                        ObjNam = NewKey
                        DupFnd = True
                    End If

                    ' Bracketed entries whose prefix is neither "GRD[" nor "TIN[" get no map
                    ' entry.
                    If ObjKey.StartsWith("GRD[") Then
                        SurNamDic.Add(ObjNam, "GRID")
                    ElseIf ObjKey.StartsWith("TIN[") Then
                        SurNamDic.Add(ObjNam, "TIN")
                    End If

                End If
            Next
        End If

        ' One message covers all renames made in this pass.
        If DupFnd Then SupExtEditor.EchoString(SupExtEditor.ActEdt(),
            "DS> One or more surface names were duplicates and were renamed !!!")

        ' The returned dictionary ignores case under the current culture, so ContainsKey("site")
        ' finds "SITE".
        Dim CisDic As New Dictionary(Of String, String)(StringComparer.CurrentCultureIgnoreCase)
        For Each kvp As KeyValuePair(Of String, String) In SurNamDic
            CisDic.Add(kvp.Key, kvp.Value)
        Next
        Return CisDic

    End Function

    ''' <summary>
    ''' Statistics of the surface whose dictionary entry value equals SurOid, loaded into a local
    ''' object. ExtSta is passed to StatDict; for a TIN its negation is also the second LoadTin
    ''' argument. The result is empty when no entry matches.
    ''' </summary>
    Public Function GetStatDict(SurOid As ObjectId, Optional ExtSta As Boolean = False) As Dictionary(Of String, String)

        GetStatDict = New Dictionary(Of String, String)
        Dim NODict As DBDictionary = SupExtDatabase.ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)

        If NODict.Contains("MapWorks") Then
            Dim MwkDic As DBDictionary = NODict.GetAt("MapWorks").GetObject(OpenMode.ForRead)

            For Each MwkEnt As DictionaryEntry In MwkDic
                If MwkEnt.Value.Equals(SurOid) Then
                    Dim ObjKey As String = MwkEnt.Key.ToString
                    If ObjKey.Contains("[") AndAlso ObjKey.Contains("]") Then
                        DotNetSupp.GenStrings.Extract(ObjKey, "[", "]")

                        If ObjKey.StartsWith("GRD[") Then
                            Dim SurFil As New GridSurface
                            SurFil.LoadGrid(ObjKey)
                            GetStatDict = SurFil.StatDict(ExtSta)
                            Exit For

                        ElseIf ObjKey.StartsWith("TIN[") Then
                            Dim SurFil As New TinSurface
                            SurFil.LoadTin(ObjKey, Not ExtSta)
                            GetStatDict = SurFil.StatDict(ExtSta)
                            Exit For

                        End If
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Fills the ByRef arrays with the points, triangle indices, edges, border and header of the
    ''' named surface. A stored grid is first converted to a TIN, with a progress message in the
    ''' editor. A key with neither prefix leaves CurSur unloaded.
    ''' </summary>
    Public Sub GetTinData(SurNam As String, ByRef TinHed As TinSupport.OldHeader, ByRef TinPts() As Point3d, ByRef TinTri() As TinSupport.TinTriangle, ByRef TinEdg() As TinSupport.TinEdge, ByRef BdrPts() As Point3d)
        Dim KeyNam As String = KeyName(SurNam)
        Dim CurSur As New TinSurface
        If KeyNam.StartsWith("TIN[") Then
            CurSur.LoadTin(KeyNam, False)
        ElseIf KeyNam.StartsWith("GRD[") Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Converting Grid to Tin ... ", False)
            ' This local CurGrd hides the module's cached grid, so the conversion leaves the cache
            ' untouched.
            Dim CurGrd As New GridSurface
            CurGrd.LoadGrid(KeyNam)
            CurSur.ConvertGrid(CurGrd)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Converting Grid to Tin ... Done.")
        End If

        TinPts = CurSur.Points.ToArray
        TinTri = CurSur.GetTriangleIds.ToArray
        TinEdg = CurSur.GetEdges.ToArray
        BdrPts = CurSur.GetBorder.ToArray
        TinHed = CurSur.GetHeader
        CurSur = Nothing
    End Sub

    ''' <summary>
    ''' Answers from the cache; SurNam is not used to load anything. A cached grid gives Nothing, as
    ''' does an empty cache.
    ''' </summary>
    Public Function GetTriangleAt(ChkPnt As Point3d, SurNam As String) As Triangle
        GetTriangleAt = Nothing
        If CurTin.IsValid Then
            GetTriangleAt = CurTin.FindTriangleAtXY(ChkPnt.X, ChkPnt.Y)
        ElseIf CurGrd.IsValid Then

        End If
    End Function

    ''' <summary>
    ''' The triangles of the surface stored under SurOid, a grid converted to a TIN first; empty
    ''' when no entry of the MapWorks dictionary has that ObjectId.
    ''' </summary>
    Public Function GetTriangles(SurOid As ObjectId) As List(Of Triangle)
        GetTriangles = New List(Of Triangle)
        For Each SurInf As SurfaceInfo In GetInfoList()
            If SurInf.ObjOid.Equals(SurOid) Then
                Dim CurSur As New TinSurface
                If SurInf.KeyNam.StartsWith("TIN[") Then
                    CurSur.LoadTin(SurInf.KeyNam, False)
                ElseIf SurInf.KeyNam.StartsWith("GRD[") Then
                    Dim SrcGrd As New GridSurface
                    SrcGrd.LoadGrid(SurInf.KeyNam)
                    CurSur.ConvertGrid(SrcGrd)
                End If
                ' Returns at the first entry with the matching ObjectId.
                Return CurSur.GetTrianglesBasic
            End If
        Next
    End Function

    ''' <summary>
    ''' Imports a grid or TIN file as a new stored surface. The default name is the file name
    ''' without extension in upper case. An existing name, ignoring case, is refused with a message
    ''' and False.
    ''' </summary>
    Public Function ImportSurface(FilNam As String, Optional SurNam As String = "") As Boolean
        ImportSurface = False
        If SurNam = "" Then SurNam = IO.Path.GetFileNameWithoutExtension(FilNam).ToUpper

        If GetNameDict.ContainsKey(SurNam) Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Surface Import Error, [" & SurNam & "] Already Exists !!!")

        Else
            If FileType(FilNam) = "GRID" Then
                ImportSurface = LoadGridFile(FilNam, SurNam)
            ElseIf FileType(FilNam) = "TIN" Then
                ImportSurface = LoadTinFile(FilNam, SurNam)
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the grid file, stores it under SurNam and draws it. AppDynUpd is cleared while
    ''' DoDrawables runs and then set back to its earlier value. Returns True whenever no exception
    ''' occurs.
    ''' </summary>
    Public Function LoadGridFile(FilNam As String, SurNam As String, Optional SurDes As String = "") As Boolean
        Dim GrdSur As New GridSurface
        GrdSur.LoadFile(FilNam)
        GrdSur.SaveGrid(SurNam)
        Dim OldUpd As Boolean = AppDynUpd
        AppDynUpd = False
        GrdSur.DoDrawables()
        AppDynUpd = OldUpd
        Return True
    End Function

    ''' <summary>
    ''' TIN counterpart of LoadGridFile; prompts are switched off before loading, and the
    ''' description is stored with the surface.
    ''' </summary>
    Public Function LoadTinFile(FilNam As String, SurNam As String, Optional SurDes As String = "") As Boolean
        If SurNam = "" Then SurNam = IO.Path.GetFileNameWithoutExtension(FilNam).ToUpper
        Dim TinSur As New TinSurface
        TinSur.ShowPrompt(False)
        TinSur.LoadFile(FilNam)
        TinSur.Description = SurDes
        TinSur.SaveTin(SurNam)
        Dim OldUpd As Boolean = AppDynUpd
        AppDynUpd = False
        TinSur.DoDrawables()
        AppDynUpd = OldUpd
        Return True
    End Function

    ''' <summary>
    ''' Loads SurNam, then intersects the line through PriPnt and SecPnt with the TIN if valid, else
    ''' the grid; with neither, the origin (a default Point3d) is returned.
    ''' </summary>
    Public Function Intersection(SurNam As String, PriPnt As Point3d, SecPnt As Point3d) As Point3d
        Intersection = New Point3d
        CheckSetCurrent(SurNam)

        If CurTin.IsValid Then
            Return CurTin.Intersection(PriPnt, SecPnt)
        ElseIf CurGrd.IsValid Then
            Return CurGrd.Intersection(PriPnt, SecPnt)
        End If
    End Function

    ''' <summary>
    ''' Full dictionary key for a surface name, compared in upper case so the match ignores case;
    ''' the first match wins and "" is returned when none matches. LoadGrid and LoadTin are given
    ''' this key, not the bare name.
    ''' </summary>
    Public Function KeyName(SurNam As String) As String
        KeyName = ""

        Dim NODict As DBDictionary = SupExtDatabase.ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
        If NODict.Contains("MapWorks") Then
            Dim MwkDic As DBDictionary = NODict.GetAt("MapWorks").GetObject(OpenMode.ForRead)

            For Each MwkEnt As DictionaryEntry In MwkDic
                Dim ObjKey As String = MwkEnt.Key.ToString
                If ObjKey.Contains("[") AndAlso ObjKey.Contains("]") Then
                    Dim ObjNam As String = DotNetSupp.GenStrings.Extract(ObjKey, "[", "]")
                    If SurNam.ToUpper = ObjNam.ToUpper Then
                        Return ObjKey
                    End If
                End If
            Next MwkEnt
        End If

    End Function

    ''' <summary>
    ''' Outline of the surface whose entry value equals SurOid. A grid gives the 2D corners of its
    ''' extents, so its border is always that rectangle. A TIN gives its stored border.
    ''' </summary>
    Public Function OuterBorder(SurOid As ObjectId) As List(Of Point3d)
        OuterBorder = New List(Of Point3d)

        Dim NODict As DBDictionary = SupExtDatabase.ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
        If NODict.Contains("MapWorks") Then
            Dim MwkDic As DBDictionary = NODict.GetAt("MapWorks").GetObject(OpenMode.ForRead)

            For Each MwkEnt As DictionaryEntry In MwkDic
                If MwkEnt.Value.Equals(SurOid) Then
                    Dim ObjKey As String = MwkEnt.Key.ToString
                    If ObjKey.Contains("[") AndAlso ObjKey.Contains("]") Then
                        DotNetSupp.GenStrings.Extract(ObjKey, "[", "]")

                        If ObjKey.StartsWith("GRD[") Then
                            Dim SurFil As New GridSurface
                            SurFil.LoadGrid(ObjKey)
                            OuterBorder = SupExtExtents3d.Points2D(SurFil.Extents, False)
                            Exit For

                        ElseIf ObjKey.StartsWith("TIN[") Then
                            Dim SurFil As New TinSurface
                            SurFil.LoadTin(ObjKey, False)
                            OuterBorder = SurFil.GetBorder()
                            Exit For

                        End If
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Gathers raw points from point cloud, grid and TIN files, chosen by extension in that order,
    ''' without storing any surface. Files matching no filter are skipped, and an empty list returns
    ''' an empty result.
    ''' </summary>
    Public Function QuickCollect(FilLst As List(Of String)) As List(Of Point3d)
        QuickCollect = New List(Of Point3d)
        If FilLst.Count > 0 Then
            For Each FilPth In FilLst
                If DotNetSupp.GenSystem.ExtContains(CloudSupport.CldImportFilters(),
                IO.Path.GetExtension(FilPth)) Then
                    ' The cloud file is disposed by Using as soon as its points are copied.
                    Using CurCld As New CloudFile
                        CurCld.Import(FilPth)
                        QuickCollect.AddRange(CurCld.Points(1))
                    End Using

                ElseIf DotNetSupp.GenSystem.ExtContains(GridSupport.GrdImportFilters(),
                    IO.Path.GetExtension(FilPth)) Then
                    Dim CurCol As New GridFile
                    CurCol.Import(FilPth)
                    QuickCollect.AddRange(CurCol.Points(1).ToArray)
                    CurCol = Nothing

                ElseIf DotNetSupp.GenSystem.ExtContains(TinSupport.TinImportFilters(),
                    IO.Path.GetExtension(FilPth)) Then
                    Dim CurCol As New TinFile
                    CurCol.Import(FilPth)
                    QuickCollect.AddRange(CurCol.Points.ToArray)
                    CurCol = Nothing
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Builds a TIN from loose points and stores it under SurNam. SaveTin and DoDrawables run
    ''' inside one transaction committed only after both succeed. USERS4 is then set to "Surfaces".
    ''' </summary>
    Public Function QuickMakeTin(PntLst As List(Of Point3d), SurNam As String) As Boolean
        SupExtPoint3d.PurgeDups(PntLst)
        Using SubTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim TinSur As New TinSurface With {.Name = SurNam}
            TinSur.SetPoints(PntLst)
            TinSur.Build(True)
            TinSur.SaveTin(SurNam)
            TinSur.DoDrawables()
            SubTrn.Commit()
        End Using
        Core.Application.SetSystemVariable("USERS4", "Surfaces")
        Return True
    End Function

    ''' <summary>
    ''' Stores a TIN made from ready triangles, so no Build step runs and IsValid is set directly.
    ''' Vertices shared by neighbouring triangles must collapse to one point under PurgeDups so
    ''' their indices match.
    ''' </summary>
    Public Function QuickMakeTin(TriLst As List(Of Triangle), SurNam As String) As Boolean
        'Collect unique points ...
        Dim TinPnts As New List(Of Point3d)
        For Each CurTri In TriLst
            TinPnts.AddRange(CurTri.Points.ToArray)
        Next
        SupExtPoint3d.PurgeDups(TinPnts)

        'Collect triangles ...
        Dim TinTris As New List(Of TinSupport.TinTriangle)
        For Each CurTri In TriLst
            Dim NewTri As New TinSupport.TinTriangle
            ' IndexOf finds the vertex rounded to 6 decimals, so a match needs TinPnts to hold
            ' points in that same form; a miss gives -1.
            NewTri.Id1 = TinPnts.IndexOf(CurTri.PointA.Rounded(6))
            NewTri.Id2 = TinPnts.IndexOf(CurTri.PointB.Rounded(6))
            NewTri.Id3 = TinPnts.IndexOf(CurTri.PointC.Rounded(6))
            TinTris.Add(NewTri)
        Next

        'Make ... 
        Using SubTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim TinSur As New TinSurface
            TinSur.Description = ""
            TinSur.SetPoints(TinPnts)
            TinSur.SetTriangleIds(TinTris)
            TinSur.IsValid = True
            TinSur.ShowPrompt(False)
            TinSur.SaveTin(SurNam)
            TinSur.DoDrawables()
            SubTrn.Commit()
        End Using
        Core.Application.SetSystemVariable("USERS4", "Surfaces")
        Return True
    End Function

    ''' <summary>
    ''' Renames a surface by rewriting its dictionary key, refused when NewNam already exists,
    ''' ignoring case. String.Replace is case-sensitive and changes every occurrence of OldNam
    ''' anywhere in the key, not only the bracketed part.
    ''' </summary>
    Public Function Rename(OldNam As String, NewNam As String) As Boolean
        Rename = False

        If GetNameDict.ContainsKey(NewNam) = False Then
            Dim CurKey As String = KeyName(OldNam)
            Dim NODoid As ObjectId = SupExtDatabase.ActDbs.NamedObjectsDictionaryId
            Dim NODict As DBDictionary = NODoid.GetObject(OpenMode.ForRead)
            Dim MwkDoid As ObjectId = NODict.GetAt("MapWorks")
            Dim MwkDict As DBDictionary = MwkDoid.GetObject(OpenMode.ForWrite)

            For Each MwkRcd As DictionaryEntry In MwkDict
                If MwkRcd.Key.ToString.Equals(CurKey) Then
                    Dim CurNam As String = MwkRcd.Key.ToString
                    Dim CurOid As ObjectId = MwkRcd.Value
                    Dim NamNam As String = CurNam.Replace(OldNam, NewNam)
                    MwkDict.SetName(CurNam, NamNam)
                    Rename = True
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Deletes a surface: the block named SurNam, if its Comments mark it as MapWorks surface
    ''' geometry, then the MapWorks entry whose bracketed name matches, ignoring case. True only
    ''' when a dictionary entry was removed.
    ''' </summary>
    Public Function Remove(SurNam As String) As Boolean
        Remove = False
        Dim SurBlk As BlockTableRecord = BlockRecByName(SupExtDatabase.ActDbs, SurNam, OpenMode.ForWrite)
        If SurBlk IsNot Nothing Then
            If SurBlk.Comments = "MapWorks Surface Geometry Block" Then
                AppUpdAct = True
                ' Direct references only; each is erased before the block record, since a block
                ' record still referenced cannot be erased cleanly.
                Dim BrfLst As ObjectIdCollection = SurBlk.GetBlockReferenceIds(True, False)
                For Each BrfOid As ObjectId In BrfLst
                    Dim SurBrf As BlockReference = BrfOid.GetObject(OpenMode.ForWrite)
                    SurBrf.Erase()
                Next
                SurBlk.Erase()
            End If
        End If

        Dim NODoid As ObjectId = SupExtDatabase.ActDbs.NamedObjectsDictionaryId
        Dim NODict As DBDictionary = NODoid.GetObject(OpenMode.ForRead)
        If NODict.Contains("MapWorks") Then
            Dim MwkOid As ObjectId = NODict.GetAt("MapWorks")
            Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForWrite)

            For Each MwkRcd As DictionaryEntry In MwkDic
                Dim MwkKey As String = MwkRcd.Key.ToString
                If MwkKey.Contains("[") AndAlso MwkKey.Contains("]") Then
                    If DotNetSupp.GenStrings.Extract(MwkKey, "[", "]").ToUpper = SurNam.ToUpper Then
                        MwkDic.UpgradeOpen()
                        MwkDic.Remove(MwkKey)
                        Remove = True
                        Exit For
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Builds a profile along the polyline PntLst over the named surface. The vertices are elevated
    ''' first. Between each pair of consecutive vertices, every point where the segment crosses a
    ''' cell edge is inserted with its elevation interpolated along that edge. Example: a two-vertex
    ''' line crossing three edges yields 5 points: start, three crossings in order, end.
    ''' </summary>
    Public Function Samples(SurNam As String, PntLst As List(Of Point3d)) As List(Of Point3d)
        Samples = New List(Of Point3d)
        Dim NewPnt As New Point3d
        Dim SurNamDic As Dictionary(Of String, String) = GetNameDict()
        If SurNamDic.ContainsKey(SurNam) Then
            ElevatePoints(PntLst, SurNam)

            Dim EgeLst As New List(Of List(Of Point3d))
            If SurNamDic(SurNam) = "GRID" Then
                Dim QadLst As List(Of Quadrangle) = CurGrd.Quadrangles()
                For Each CurQad In QadLst
                    Dim Pnt4D = CurQad.Points
                    ' Repeating the first point closes each cell, so the edge loop below covers
                    ' every side: a triangle becomes 4 points and 3 edges.
                    Pnt4D.Add(Pnt4D(0))
                    EgeLst.Add(Pnt4D)
                Next

            ElseIf SurNamDic(SurNam) = "TIN" Then
                Dim TriLst As List(Of Triangle) = CurTin.Triangles
                For Each CurTri In TriLst
                    Dim Pnt4D = CurTri.Points
                    Pnt4D.Add(Pnt4D(0))
                    EgeLst.Add(Pnt4D)
                Next

            End If

            For SegNdx = 0 To PntLst.Count - 1
                If SegNdx > 0 AndAlso SegNdx < PntLst.Count Then
                    Dim BetLst As New List(Of Point3d)
                    For Each Edge In EgeLst
                        For PntNdx = 0 To Edge.Count - 2
                            If ExtMath.PntIntDirDir(PntLst(SegNdx - 1), PntLst(SegNdx + 0),
                            Edge(PntNdx + 0), Edge(PntNdx + 1), NewPnt) = 1 Then
                                SupExtPoint3d.SetElevOnGrade(NewPnt,
                                Edge(PntNdx + 0), Edge(PntNdx + 1))
                                SupExtPoint3d.CheckAdd(BetLst, NewPnt)
                            End If
                        Next PntNdx
                    Next Edge
                    ' For SegNdx ≥ 1 the last sample is the segment's start vertex, so sorting by
                    ' distance from it puts the crossings in travel order.
                    SupExtPoint3d.SortByDist(BetLst, Samples.Item(Samples.Count - 1))
                    For Each NewPnt In BetLst
                        Samples.Add(NewPnt)
                    Next
                End If
                Samples.Add(PntLst(SegNdx))
            Next SegNdx
        End If
    End Function

    ''' <summary>
    ''' Loads SurNam into the cache only when it differs from CurNam and is known. An unknown name
    ''' leaves the previous surface in place, so later queries answer from it.
    ''' </summary>
    Private Sub CheckSetCurrent(SurNam As String)
        If SurNam.Equals(CurNam) = False Then
            Dim SurNamDic As Dictionary(Of String, String) = GetNameDict()
            If SurNamDic.ContainsKey(SurNam) Then
                Dim KeyNam As String = KeyName(SurNam)
                If SurNamDic(SurNam) = "GRID" Then
                    CurGrd.LoadGrid(KeyNam)
                    CurTin = New TinSurface
                ElseIf SurNamDic(SurNam) = "TIN" Then
                    CurTin.LoadTin(KeyNam, False)
                End If
                CurNam = SurNam
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places a background-masked MText label at ConPnt whose text is a field showing the label's
    ''' own insertion point, so the value follows the label when it moves. The field precision is
    ''' the number of decimals in ConPnt.Z rounded to 3 places.
    ''' </summary>
    Public Function ConLabGenerate(ConPnt As Point3d, RotAng As Double, Optional MtxAtt As Integer = 5) As ObjectId
        ConLabGenerate = ObjectId.Null

        'Determine decimals ...
        Dim PrcNdx As Integer = 0
        ' Examples: Z = 12.5 gives "12.5" and 1 decimal; Z = 3.14159 rounds to 3.142 and gives 3;
        ' Z = 100 has no "." and gives 0. ToString uses the current culture, so a comma decimal
        ' separator also yields 0.
        Dim PrcVal As Double = Math.Round(ConPnt.Z, 3)
        Dim PrcStr As String = PrcVal.ToString
        If PrcStr.Contains(".") Then
            PrcNdx = PrcStr.Length - PrcStr.IndexOf(".") - 1
        End If

        ' Angles whose azimuth exceeds 180 are turned half a circle. Left and right middle
        ' attachments are swapped so the text keeps the same side of ConPnt after the turn.
        If DotNetSupp.GenMath.Math2Azimuth(RotAng) > 180 Then
            RotAng += Math.PI
            If MtxAtt = AttachmentPoint.MiddleLeft Then
                MtxAtt = AttachmentPoint.MiddleRight
            ElseIf MtxAtt = AttachmentPoint.MiddleRight Then
                MtxAtt = AttachmentPoint.MiddleLeft
            End If
        End If

        Dim CurMtx As New MText
        CurMtx.SetDatabaseDefaults()
        CurMtx.TextHeight = SupExtEditor.TextSize(SupExtEditor.ActEdt)
        CurMtx.Location = ConPnt
        CurMtx.Rotation = RotAng
        CurMtx.Attachment = MtxAtt
        ' Placeholder until the field is set below. The field needs the label's own ObjectId,
        ' which exists only after the entity is added to the model space and transaction.
        CurMtx.Contents = "???"
        CurMtx.BackgroundFill = True
        CurMtx.BackgroundScaleFactor = 1.4
        CurMtx.UseBackgroundColor = True
        SupExtEditor.ActMod.AppendEntity(CurMtx)
        SupExtEditor.ActTrn.AddNewlyCreatedDBObject(CurMtx, True)

        ' ObjectId.ToString wraps the number in parentheses; they are stripped because the _ObjId
        ' field code takes the bare number.
        Dim OidNum As String = CurMtx.ObjectId.ToString.Replace("(", "").Replace(")", "")
        Dim LftFld As String = "%<\AcObjProp.16.2 Object(%<\_ObjId "
        ' The number appended after %pr is PrcNdx.
        Dim RgtFld As String = ">%).InsertionPoint \f " & DotNetSupp.GenStrings.InQuotes("%lu2%pt4%pr" & PrcNdx.ToString, """")
        Dim FulFld As String = LftFld & OidNum & RgtFld & ">%"
        SupExtText.SetTextAsField(CurMtx, FulFld)
        Return CurMtx.ObjectId
    End Function

    ''' <summary>
    ''' Extension on a list of ObjectIds that returns, for each entity carrying xdata of AppNam, the
    ''' second xdata value as an Integer paired with the entity's points. Nothing as the list
    ''' selects every entity in the drawing with that xdata; an empty list returns nothing. An
    ''' unregistered AppNam gives an empty result.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetTaggedData(ObjLst As List(Of ObjectId), AppNam As String, Optional LayNam As String = "") As List(Of KeyValuePair(Of Integer, List(Of Point3d)))
        GetTaggedData = New List(Of KeyValuePair(Of Integer, List(Of Point3d)))
        Dim LayLst As New List(Of String)
        If DotNetSupp.GenStrings.IsValid(LayNam) Then
            ' LayNam is a comma list compared in upper case; spaces are not trimmed, so "A, B"
            ' yields " B".
            LayLst.AddRange(LayNam.ToUpper.Split(",", StringSplitOptions.None))
        End If
        If SupExtDatabase.HasAppId(SupExtDatabase.ActDbs, AppNam) Then
            Dim OidLst As New List(Of ObjectId)
            If ObjLst IsNot Nothing Then
                If ObjLst.Count > 0 Then
                    OidLst.AddRange(ObjLst.ToArray)
                End If
            Else
                ' Group code 1001 filters on the xdata application name, so SelectAll returns only
                ' entities tagged by AppNam.
                Dim LstFil As New List(Of TypedValue) From {New TypedValue(1001, AppNam)}
                Dim XdtFil As New SelectionFilter(LstFil.ToArray())
                Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(XdtFil)
                ' Value is Nothing when the selection finds nothing, leaving OidLst empty.
                If SelRes.Value IsNot Nothing Then
                    OidLst.AddRange(SelRes.Value.GetObjectIds)
                End If
            End If

            For Each CurOid In OidLst
                Dim BegTyp As Short() = Nothing
                Dim BegDat As Object() = Nothing
                Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForRead)
                Dim InLay As Boolean = True
                If DotNetSupp.GenStrings.IsValid(LayNam) Then
                    InLay = LayLst.Contains(CurEnt.Layer.ToUpper)
                End If
                If InLay Then
                    If SupExtEntity.XdataGet(CurEnt, AppNam, BegTyp, BegDat) Then
                        Dim CurLst As List(Of Point3d) = CurEnt.Points()
                        GetTaggedData.Add(New KeyValuePair(Of Integer, List(Of Point3d))(BegDat(1), CurLst))
                    End If
                End If
            Next
        End If
    End Function

End Module
