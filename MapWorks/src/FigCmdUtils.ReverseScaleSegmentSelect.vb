' Provides four commands that act on drawing figures: reversing their direction, scaling one
' figure to a target area or length, moving one end of a picked segment, and building a selection
' set from measured criteria. Each command prompts through the active editor and reads or edits
' the picked entities inside a transaction on the active database. Vertex data is taken with
' GenFigures.GetData and measured with the Vertex3dList, ExtMath and SupExtCurve helpers. Segment
' writes the edited vertices back with GenFigures.SetData. Keyword choices are stored under the
' MapWorks registry key, so the next run offers the last answer as the default.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Partial Module FigCmdUtils
    ''' <summary>
    ''' Passes each selected arc, line, multiline, polyline, lightweight polyline or spline to
    ''' GenFigures.FigReverse. For a closed figure it then calls FigOrigin with the first point the
    ''' figure had before that call. Open figures skip the FigOrigin step. If the selection is
    ''' cancelled, no transaction is started.
    ''' </summary>
    Public Sub Reverse()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.ActEdt.WriteMessage(ControlChars.Lf & "DS> Select Figures ...")
        Dim _FilLst As New List(Of TypedValue)
        _FilLst.Add(New TypedValue(0, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim _Filter As New SelectionFilter(_FilLst.ToArray)
        Dim _SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(_Filter)
        If _SelRes.Status = PromptStatus.OK Then
            Using _Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each _ObjIdeLoo As ObjectId In _SelRes.Value.GetObjectIds
                    Dim _EntFig As Entity = _ObjIdeLoo.GetObject(OpenMode.ForRead)
                    ' Read before FigReverse is called, so index 0 is the first point as it was
                    ' when the command began.
                    Dim _3dpLst As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(_EntFig))
                    GenFigures.FigReverse(_ObjIdeLoo)
                    If SupExtEntity.IsClosed(_EntFig) Then GenFigures.FigOrigin(_ObjIdeLoo, _3dpLst(0))
                Next
                _Trans.Commit()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Scales one line, polyline or 3D polyline uniformly about a picked base point so that its
    ''' area or length reaches a typed target. The current value is measured from the vertex data
    ''' and offered as the default. Accepting that default leaves the figure unchanged, because the
    ''' fuzzy comparison then finds the two values equal. The entity is opened for write and changed
    ''' in place with TransformBy before the commit.
    ''' </summary>
    Public Sub Scale()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim _EntOpt As New PromptEntityOptions(ControlChars.Lf & "DS> Select Figure:")
        _EntOpt.SetRejectMessage(ControlChars.Lf & "DS> Selection Error !")
        _EntOpt.AddAllowedClass(GetType(Line), True)
        _EntOpt.AddAllowedClass(GetType(Polyline), True)
        _EntOpt.AddAllowedClass(GetType(Polyline3d), True)
        Dim _EntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(_EntOpt)
        If _EntRes.Status = PromptStatus.OK Then
            Dim _PnbRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(New PromptPointOptions(ControlChars.CrLf & "DS> Base Point:"))
            If _PnbRes.Status = PromptStatus.OK Then
                Using _Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim _ObjIde As ObjectId = _EntRes.ObjectId
                    Dim _EntFig As Entity = _Trans.GetObject(_ObjIde, OpenMode.ForWrite)
                    Dim _3dpLst As List(Of Vertex3d) = GenFigures.GetData(_EntFig)
                    'BEG: Process Command --------------------------------------------
                    Dim _KeyOpt As New PromptKeywordOptions(ControlChars.CrLf & "DS> Method:")
                    _KeyOpt.Keywords.Add("Area")
                    _KeyOpt.Keywords.Add("Length")
                    ' Falls back to Area on first use. The chosen keyword is written back as soon
                    ' as it is accepted, before any target value is entered.
                    _KeyOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "FigSclOpt", "PrcMth", "Area")
                    Dim _KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(_KeyOpt)
                    ' OK and Keyword are both treated as an accepted choice. Any other status
                    ' skips the scaling, but the glyph is still cleared and the transaction still
                    ' committed.
                    If _KeyRes.Status = PromptStatus.OK Or _KeyRes.Status = PromptStatus.Keyword Then
                        GenRegistry.RegPutValue("MapWorks", "FigSclOpt", "PrcMth", _KeyRes.StringResult)
                        If MapDefault.DisGlyTog Then SupExtEditor.DrawTriangle(SupExtEditor.ActEdt, _PnbRes.Value, 10)
                        Select Case _KeyRes.StringResult
                            Case "Area"
                                Dim _CurAre As Double = Vertex3dList.Area(_3dpLst)
                                Dim _DblOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Target Area:")
                                _DblOpt.DefaultValue = _CurAre
                                Dim _DblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_DblOpt)
                                If _DblRes.Status = PromptStatus.OK Then
                                    Dim _TarAre As Double = _DblRes.Value
                                    ' Skipped when the target is within 1e-8 of the current area,
                                    ' which is what happens when the default is accepted. Also
                                    ' skipped when the current area is zero, since the ratio below
                                    ' would divide by it.
                                    If Not GenDouble.FuzzEqual(_TarAre, _CurAre, 10 ^ -8) AndAlso Not _CurAre = 0 Then
                                        ' Area grows with the square of the linear factor, so the
                                        ' factor is the square root of the area ratio. A current
                                        ' area of 100 and a target of 400 give sqrt(4) = 2, which
                                        ' doubles every distance from the base point.
                                        Dim _Factor As Double = Math.Sqrt(_TarAre / _CurAre)
                                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Applying Scale Factor: " & _Factor.ToString, True)
                                        _EntFig.TransformBy(Matrix3d.Scaling(_Factor, _PnbRes.Value))
                                    End If
                                End If
                            Case "Length"
                                Dim _CurLen As Double = Vertex3dList.Length(_3dpLst)
                                Dim _DblOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Target Length:")
                                _DblOpt.DefaultValue = _CurLen
                                Dim _DblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_DblOpt)
                                If _DblRes.Status = PromptStatus.OK Then
                                    Dim _TarLen As Double = _DblRes.Value
                                    If Not GenDouble.FuzzEqual(_TarLen, _CurLen, 10 ^ -8) Then
                                        ' Length is linear in the factor, so the ratio is used
                                        ' directly. A 50-unit figure with a target of 75 gets a
                                        ' factor of 1.5 about the base point. No factor is echoed
                                        ' in this case.
                                        Dim _Factor As Double = _TarLen / _CurLen
                                        _EntFig.TransformBy(Matrix3d.Scaling(_Factor, _PnbRes.Value))
                                    End If
                                End If
                        End Select
                    End If
                    'END: Process Command --------------------------------------------
                    If MapDefault.DisGlyTog Then SupExtEditor.DrawClear(SupExtEditor.ActEdt)
                    _Trans.Commit()
                End Using
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves one end of a picked segment of an open line or 3D polyline, keeping the other end
    ''' fixed as the base. The pick position decides which end moves. The moved end is placed along
    ''' the segment's azimuth from the base in one of three ways: by a typed 3D length, at a typed
    ''' elevation projected along the slope, or where the segment meets a chosen surface. Closed
    ''' figures, and figures that Vertex3dList.ClosesBad rejects, are reported and left unedited.
    ''' The transaction is still committed on every path after a successful pick.
    ''' </summary>
    Public Sub Segment()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim _EntFig As Entity : Dim _3dpLst As List(Of Vertex3d)
        Dim _EntOpt As New PromptEntityOptions(ControlChars.Lf & "DS> Select Figure Segment:")
        _EntOpt.SetRejectMessage(ControlChars.Lf & "DS> Selection Error !")
        _EntOpt.AddAllowedClass(GetType(Line), True)
        _EntOpt.AddAllowedClass(GetType(Polyline3d), True)
        Dim _EntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(_EntOpt)
        ' Only the Elevation method on a flat segment clears this flag, and clearing it stops
        ' SetData from running.
        Dim _Continue As Boolean = True
        If _EntRes.Status = PromptStatus.OK Then
            Dim _ObjIde As ObjectId = _EntRes.ObjectId : Dim _ObjPnt As Point3d = _EntRes.PickedPoint   'Locating Point
            Using _Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                _EntFig = _Trans.GetObject(_ObjIde, OpenMode.ForWrite)
                If Not SupExtEntity.IsClosed(_EntFig) Then
                    _3dpLst = GenFigures.GetData(_EntFig)
                    If Not Vertex3dList.ClosesBad(_3dpLst) Then
                        ' The branches below read the integer part as the segment's start vertex
                        ' and the fraction as the position along that segment. For example, 2.3
                        ' lies 30 percent of the way from vertex 2 to vertex 3.
                        Dim _VerInd As Double = SupExtCurve.Segment(_EntFig, _ObjPnt)
                        Dim _Remain As Double = _VerInd - Fix(_VerInd) : Dim _SndIdx As Integer : Dim _FstIdx As Integer
                        ' A pick exactly on a vertex moves that vertex and uses the previous
                        ' vertex as the base, or the next vertex when it is the first one.
                        If _Remain = 0 AndAlso Fix(_VerInd) > 0 Then
                            _SndIdx = Fix(_VerInd) - 0 : _FstIdx = Fix(_VerInd) - 1
                        ElseIf _Remain < 0.5 Then
                            ' A pick in the first half of a segment moves its start vertex and
                            ' keeps its end vertex as the base: 2.3 gives moved index 2 and base
                            ' index 3. A pick of exactly 0.0, on the first vertex, also lands here
                            ' and gives moved 0, base 1.
                            _SndIdx = Fix(_VerInd) + 0 : _FstIdx = Fix(_VerInd) + 1
                        Else
                            ' A pick at or past the midpoint moves the segment's end vertex: 2.5
                            ' or 2.7 gives moved index 3 and base index 2. Either way, the base is
                            ' the end farther from the pick.
                            _SndIdx = Fix(_VerInd) + 1 : _FstIdx = Fix(_VerInd) + 0
                        End If
                        Dim _2dpRef As Point3d = _3dpLst(_SndIdx).Point  '2D Reference point
                        Dim _2dpBas As Point3d = _3dpLst(_FstIdx).Point  '2D Base point
                        '<Segment Info>
                        Dim _SegAzm As Double = ExtMath.Azimuth(_2dpBas, _2dpRef) : Dim _CurDis As Double = ExtMath.Distance(_2dpBas, _2dpRef, False)
                        ' A slope of exactly zero marks the segment as flat for the Elevation
                        ' method. The azimuth, horizontal distance and slope are all measured from
                        ' the fixed base toward the end that moves.
                        Dim _SegSlp As Double = SupExtPoint3d.SlopeTo(_2dpBas, _2dpRef)
                        '</Segment Info>
                        If MapDefault.DisGlyTog Then
                            SupExtEditor.DrawDot(SupExtEditor.ActEdt, _2dpBas, 10) 'Base point
                            SupExtEditor.DrawPlus(SupExtEditor.ActEdt, _ObjPnt, 10) '_ObjPnt is locating point
                            SupExtEditor.DrawArrow(SupExtEditor.ActEdt, _2dpRef, _SegAzm, 10) 'Draw a direction arrow
                        End If
                        Dim _KeyOpt As New PromptKeywordOptions(ControlChars.CrLf & "DS> Method:")
                        _KeyOpt.Keywords.Add("Distance") : _KeyOpt.Keywords.Add("Elevation") : _KeyOpt.Keywords.Add("Surface")
                        _KeyOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "FigExtEnd", "PrcMth", "Elevation")
                        Dim _KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(_KeyOpt)
                        If _KeyRes.Status = PromptStatus.OK Or _KeyRes.Status = PromptStatus.Keyword Then
                            GenRegistry.RegPutValue("MapWorks", "FigExtEnd", "PrcMth", _KeyRes.StringResult)
                            Select Case _KeyRes.StringResult.ToUpper
                                Case "DISTANCE"
                                    Dim _3dsDis As Double = ExtMath.Distance(_2dpBas, _2dpRef, True)
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Segment (3D): " & _3dsDis.ToString("0.000"), True)
                                    Dim _DblOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Distance (3D):")
                                    Dim _DblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_DblOpt)
                                    If _DblRes.Status = PromptStatus.OK Then
                                        ' The typed value is a 3D length, but the new point is
                                        ' placed by horizontal distance, so the value is divided
                                        ' by the segment's 3D/2D ratio and the elevation continues
                                        ' along the same grade. Example: a base at Z 0 and a
                                        ' reference 4 units away horizontally at Z 3 give a 3D
                                        ' length of 5 and a ratio of 1.25. Typing 10 then yields a
                                        ' horizontal distance of 8 and a new Z of 0 + 3 × 8/4 = 6,
                                        ' which is a true 3D distance of 10.
                                        Dim _SclFac As Double = _3dsDis / _CurDis : Dim _ChgEle As Double = _2dpRef.Z - _2dpBas.Z
                                        Dim _SclDis As Double = _DblRes.Value / _SclFac : Dim _NewEle As Double = _2dpBas.Z + _ChgEle * (_SclDis / _CurDis)
                                        _3dpLst(_SndIdx).Point = ExtMath.PntPolar(_2dpBas, _SegAzm, _SclDis, _NewEle)
                                    End If
                                Case "ELEVATION"
                                    ' An exactly zero slope would divide by zero below, so a flat
                                    ' segment is refused instead.
                                    If Not _SegSlp = 0 Then
                                        Dim _DblOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Elevation:")
                                        _DblOpt.DefaultValue = _2dpRef.Z
                                        Dim _DblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_DblOpt)
                                        If _DblRes.Status = PromptStatus.OK Then
                                            ' The change in height is turned into extra horizontal
                                            ' run by dividing it by the slope, and the azimuth
                                            ' from the base is kept. Example: with slope 0.1, a
                                            ' reference Z of 10 and a typed 12, the run grows by
                                            ' (12 − 10) / 0.1 = 20 beyond the current horizontal
                                            ' distance. A lower target gives a negative change and
                                            ' shortens the segment.
                                            Dim _PrjDis As Double = (_DblRes.Value - _2dpRef.Z) / _SegSlp
                                            Dim _TarDis As Double = _CurDis + _PrjDis
                                            Dim _IntPnt As Point3d = ExtMath.PntPolar(_2dpBas, _SegAzm, _TarDis, _DblRes.Value)
                                            _3dpLst(_SndIdx).Point = _IntPnt
                                        End If
                                    Else
                                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Flat Segment, Elevation Option Not Applicable !!!", True)
                                        _Continue = False
                                    End If
                                Case "SURFACE"
                                    ' When ValRes is false the vertex list is left as it was.
                                    ' SetData still runs in that case, because the flag stays set.
                                    Dim _SurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect
                                    If _SurInf.ValRes Then
                                        ' The moved vertex is taken from where the
                                        ' base-to-reference line meets the surface. It is applied
                                        ' and echoed only if IsValid accepts the returned point.
                                        Dim _SegInt As Point3d = Surfaces.Intersection(_SurInf.SurNam, _2dpBas, _2dpRef)
                                        If SupExtPoint3d.IsValid(_SegInt) Then
                                            _3dpLst(_SndIdx).Point = _SegInt
                                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Insersect: " & SupExtPoint3d.ToStringXYZ(_SegInt, "0.00"), True)
                                        End If
                                    End If
                            End Select
                            ' Writes the whole vertex list back. This also happens when a prompt
                            ' inside the chosen method was cancelled and no point changed.
                            If _Continue Then GenFigures.SetData(_EntFig, _3dpLst)
                        End If
                    Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Selected Figure Is Improperly Closed !!!", True)
                    End If
                    If MapDefault.DisGlyTog Then SupExtEditor.DrawClear(SupExtEditor.ActEdt)
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Selected Figure Is Closed !!!", True)
                End If
                _Trans.Commit()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Builds a selection set from the picked figures that meet one criterion chosen by keyword.
    ''' The criteria are: Area2D or Length2D within an inclusive range, vertex elevations that are
    ''' flat or within a range, or where the figure lies relative to a chosen surface. Qualifying
    ''' ObjectIds are gathered in _ObjIdeColl while the figures are read inside a transaction. At
    ''' the end they are passed to SetSelection and counted. The method keyword and the surface
    ''' option are remembered under FigSelCmd, but the Elevation sub-option is not.
    ''' </summary>
    Public Sub SelectBy()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim _ComStr As String = "FigSelCmd" : Dim _ObjIdeColl As New List(Of ObjectId)
        SupExtEditor.ActEdt.WriteMessage(ControlChars.Lf & "DS> Select Figures To Evaluate ...")
        Dim _FilLst As New List(Of TypedValue)
        _FilLst.Add(New TypedValue(0, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim _Filter As New SelectionFilter(_FilLst.ToArray)
        Dim _SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(_Filter)
        If _SelRes.Status = PromptStatus.OK Then
            Dim _Get01Opt As New PromptKeywordOptions(ControlChars.CrLf & "DS> Method:")
            _Get01Opt.Keywords.Add("Area") : _Get01Opt.Keywords.Add("Elevation") : _Get01Opt.Keywords.Add("Length") : _Get01Opt.Keywords.Add("Surface")
            _Get01Opt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", _ComStr, "PriOpt", "Area")
            Dim _Get01Res As PromptResult = SupExtEditor.ActEdt.GetKeywords(_Get01Opt)
            If _Get01Res.Status = PromptStatus.OK Or _Get01Res.Status = PromptStatus.Keyword Then
                GenRegistry.RegPutValue("MapWorks", _ComStr, "PriOpt", _Get01Res.StringResult)
                Select Case _Get01Res.StringResult
                    Case "Area"
                        Dim _ValPrc As Boolean = False : Dim _LstElm1 As Double : Dim _LstElm2 As Double
                        Dim _MinOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Minimum Area:")
                        _MinOpt.DefaultValue = 0.0
                        Dim _MinRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_MinOpt)
                        If _MinRes.Status = PromptStatus.OK Then
                            Dim _MaxOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Maximum Area:")
                            ' Integer.MaxValue serves as an open-ended upper default. The bounds
                            ' are not reordered, so a maximum below the minimum selects nothing.
                            _MaxOpt.DefaultValue = Integer.MaxValue
                            Dim _MaxRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_MaxOpt)
                            If _MaxRes.Status = PromptStatus.OK Then
                                _LstElm1 = _MinRes.Value : _LstElm2 = _MaxRes.Value : _ValPrc = True
                            End If
                        End If
                        If _ValPrc Then
                            Using _Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                For Each _ObjIdeLoo As ObjectId In _SelRes.Value.GetObjectIds
                                    ' Multilines pass the filter but are not curves, so they are skipped.
                                    If Not TypeOf _ObjIdeLoo.GetObject(OpenMode.ForRead) Is Curve Then Continue For
                                    Dim _CurAre As Double = SupExtCurve.Area2D(_ObjIdeLoo.GetObject(OpenMode.ForRead))
                                    ' Both bounds are inclusive: with 0 and 500, figures whose
                                    ' area is exactly 0 or exactly 500 are collected.
                                    If _CurAre >= _LstElm1 AndAlso _CurAre <= _LstElm2 Then _ObjIdeColl.Add(_ObjIdeLoo)
                                Next
                                _Trans.Commit()
                            End Using
                        End If
                    Case "Elevation"
                        Dim _Get02Opt As New PromptKeywordOptions(ControlChars.CrLf & "DS> Option:")
                        _Get02Opt.Keywords.Add("Flat") : _Get02Opt.Keywords.Add("Range")
                        Dim _Get02Res As PromptResult = SupExtEditor.ActEdt.GetKeywords(_Get02Opt)
                        If _Get02Res.Status = PromptStatus.OK Or _Get02Res.Status = PromptStatus.Keyword Then
                            ' Flat needs no numbers, so _Continue starts true. Only the Range path
                            ' resets it, until both bounds have been entered.
                            Dim _Continue As Boolean = True : Dim _LstElm1 As Double : Dim _LstElm2 As Double
                            Select Case _Get02Res.StringResult.ToUpper
                                Case "RANGE"
                                    _Continue = False
                                    Dim _MinOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Minimum Elevation:")
                                    _MinOpt.DefaultValue = Integer.MinValue  'Not ideal but more meaningful result
                                    Dim _MinRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_MinOpt)
                                    If _MinRes.Status = PromptStatus.OK Then
                                        Dim _MaxOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Maximum Elevation:")
                                        _MaxOpt.DefaultValue = Integer.MaxValue  'Not ideal but more meaningful result
                                        Dim _MaxRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_MaxOpt)
                                        If _MaxRes.Status = PromptStatus.OK Then
                                            _LstElm1 = _MinRes.Value : _LstElm2 = _MaxRes.Value : _Continue = True
                                        End If
                                    End If
                            End Select
                            If _Continue = True Then
                                Using _Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    For Each _ObjIdeLoo As ObjectId In _SelRes.Value.GetObjectIds
                                        Dim _EleLst As List(Of Double) = Vertex3dList.Elevations(GenFigures.GetData(_ObjIdeLoo.GetObject(OpenMode.ForRead)))
                                        Dim _MinEle As Double = GenDouble.Minimum(_EleLst) : Dim _MaxEle As Double = GenDouble.Maximum(_EleLst)
                                        Select Case _Get02Res.StringResult.ToUpper
                                            ' Flat uses exact equality with no tolerance, so
                                            ' elevations of 10.0 and 10.0000001 mean the figure is
                                            ' not flat. Range needs the whole figure inside the
                                            ' band: minimum 5 and maximum 20 admit a figure
                                            ' spanning 6 to 19, but not one spanning 4 to 19.
                                            Case "FLAT" : If _MinEle.Equals(_MaxEle) Then _ObjIdeColl.Add(_ObjIdeLoo)
                                            Case "RANGE" : If _MinEle >= _LstElm1 AndAlso _MaxEle <= _LstElm2 Then _ObjIdeColl.Add(_ObjIdeLoo)
                                        End Select
                                    Next
                                    _Trans.Commit()
                                End Using
                            End If
                        End If
                    Case "Length"
                        Dim _ValPrc As Boolean = False : Dim _LstElm1 As Double : Dim _LstElm2 As Double
                        Dim _MinOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Minimum Length:")
                        _MinOpt.DefaultValue = 0.0
                        Dim _MinRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_MinOpt)
                        If _MinRes.Status = PromptStatus.OK Then
                            Dim _MaxOpt As New PromptDoubleOptions(ControlChars.CrLf & "DS> Maximum Length:")
                            _MaxOpt.DefaultValue = Integer.MaxValue
                            Dim _MaxRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(_MaxOpt)
                            If _MaxRes.Status = PromptStatus.OK Then
                                _LstElm1 = _MinRes.Value : _LstElm2 = _MaxRes.Value : _ValPrc = True
                            End If
                        End If
                        If _ValPrc Then
                            Using _Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                For Each _ObjIdeLoo As ObjectId In _SelRes.Value.GetObjectIds
                                    ' Multilines pass the filter but are not curves, so they are skipped.
                                    If Not TypeOf _ObjIdeLoo.GetObject(OpenMode.ForRead) Is Curve Then Continue For
                                    Dim _CurLen As Double = SupExtCurve.Length2D(_ObjIdeLoo.GetObject(OpenMode.ForRead))
                                    If _CurLen >= _LstElm1 AndAlso _CurLen <= _LstElm2 Then _ObjIdeColl.Add(_ObjIdeLoo)
                                Next
                                _Trans.Commit()
                            End Using
                        End If
                    Case "Surface"
                        ' Opened before the surface prompt, so every figure read in the loop below
                        ' falls inside it. It is committed even when the surface or option prompt
                        ' is cancelled.
                        Using _Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            Dim _SurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect
                            If _SurInf.ValRes Then
                                Dim _Get02Opt As New PromptKeywordOptions(ControlChars.CrLf & "DS> Residing:")
                                _Get02Opt.Keywords.Add("Above") : _Get02Opt.Keywords.Add("Below") : _Get02Opt.Keywords.Add("Draped") : _Get02Opt.Keywords.Add("Intersect")
                                _Get02Opt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", _ComStr, "SecOpt", "Above")
                                Dim _Get02Res As PromptResult = SupExtEditor.ActEdt.GetKeywords(_Get02Opt)
                                If _Get02Res.Status = PromptStatus.OK Or _Get02Res.Status = PromptStatus.Keyword Then
                                    GenRegistry.RegPutValue("MapWorks", _ComStr, "SecOpt", _Get02Res.StringResult)
                                    For Each _ObjIdeLoo As ObjectId In _SelRes.Value.GetObjectIds
                                        Dim _IntExs As Boolean = False : Dim _CurSegRec As New List(Of Integer)
                                        Dim _3dpLst As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(_ObjIdeLoo.GetObject(OpenMode.ForRead)))
                                        If _Get02Res.StringResult.Equals("Intersect") Then
                                            ' Each consecutive pair of points is tested as one
                                            ' segment, so n points give n − 1 tests. A figure
                                            ' qualifies if any of its segments meets the surface,
                                            ' and every hit is marked with a dot glyph.
                                            For _Int01 As Integer = 0 To _3dpLst.Count - 2
                                                Dim _2dpBas As Point3d = _3dpLst(_Int01 + 0) '2D Base point
                                                Dim _2dpRef As Point3d = _3dpLst(_Int01 + 1) '2D Reference point
                                                Dim _2dpSur As Point3d = Surfaces.Intersection(_SurInf.SurNam, _2dpBas, _2dpRef)
                                                If SupExtPoint3d.IsValid(_2dpSur) Then
                                                    SupExtEditor.DrawDot(SupExtEditor.ActEdt, _2dpSur, 8) : _IntExs = True
                                                End If
                                            Next
                                            If _IntExs Then _ObjIdeColl.Add(_ObjIdeLoo)
                                        Else
                                            ' Each vertex gets a class by comparing the surface
                                            ' elevation under it with its own Z: 0 when they are
                                            ' within 1e-8, 1 when the surface is higher, and −1
                                            ' when the vertex is higher. Above needs every vertex
                                            ' at −1, Below needs every vertex at 1, and Draped
                                            ' needs every vertex at 0. A figure that crosses the
                                            ' surface therefore matches none of the three.
                                            For Each _3dp As Point3d In _3dpLst
                                                Dim _EleRef As Double = Surfaces.ElevAtPoint(_3dp, _SurInf.SurNam)
                                                If GenDouble.FuzzEqual(_EleRef, _3dp.Z, 10 ^ -8) Then
                                                    _CurSegRec.Add(0)
                                                ElseIf _EleRef > _3dp.Z Then
                                                    _CurSegRec.Add(1)
                                                ElseIf _EleRef < _3dp.Z Then
                                                    _CurSegRec.Add(-1)
                                                End If
                                            Next
                                            Select Case _Get02Res.StringResult
                                                Case "Above" : If GenInteger.AllEquals(_CurSegRec, -1) Then _ObjIdeColl.Add(_ObjIdeLoo)
                                                Case "Below" : If GenInteger.AllEquals(_CurSegRec, 1) Then _ObjIdeColl.Add(_ObjIdeLoo)
                                                Case "Draped" : If GenInteger.AllEquals(_CurSegRec, 0) Then _ObjIdeColl.Add(_ObjIdeLoo)
                                            End Select
                                        End If
                                    Next
                                End If
                            End If
                            _Trans.Commit()
                        End Using
                End Select
            End If
        End If
        ' Reached on every path, so a cancelled selection or prompt ends with the no-figures
        ' message.
        If _ObjIdeColl.Count > 0 Then
            SupExtEditor.SetSelection(SupExtEditor.ActEdt, _ObjIdeColl)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & _ObjIdeColl.Count & ") Figures Selected", True)
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Qualifying Figures Found !!!", True)
        End If
    End Sub
End Module
