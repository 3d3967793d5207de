Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' EPA SWMM input file (.inp) made from the drawing (EpaSwmMak): the sections EpaSwmImp reads back.
''' </summary>
Public Module EpaSwmmCmdUtils

    ''' <summary>
    ''' Invariant culture makes Num write a decimal point whatever the user's regional settings are,
    ''' so the numbers in the .inp file read the same on any machine.
    ''' </summary>
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ''' <summary>
    ''' EpaSwmMak: the selected open polylines become conduits, their ends junctions (ends closer than
    ''' a thousandth of a unit are one node, the polyline's elevation its invert); a node that only
    ''' receives flow becomes the outfall. Closed polylines become subcatchments draining to the nearest
    ''' node. Writes the .inp file the user names.
    ''' </summary>
    Public Sub MakeInput()
        SetCommandHelp(ActEdt)
        Dim SelOpt As New PromptSelectionOptions
        SelOpt.MessageForAdding = vbLf & "DS> Select Conduits and Subcatchments (Polylines): "
        ' The filter admits only lightweight polylines, and a cancelled or empty pick returns
        ' before any list is built or any file is written.
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelOpt, New SelectionFilter({New TypedValue(DxfCode.Start, "LWPOLYLINE")}))
        If SelRes.Status <> PromptStatus.OK Then Exit Sub

        ' NodLst only grows through NodeIndex, so a node's list index plus one gives its J name.
        ' ConLst, ConLen and VtxLst share one index per conduit, and GonLst and GonAre share one
        ' per subcatchment.
        Dim NodLst As New List(Of Point3d)                      'Node locations (J1, J2, ...)
        Dim ConLst As New List(Of Integer())                    'Conduit from/to node indexes
        Dim ConLen As New List(Of Double)
        Dim VtxLst As New List(Of List(Of Point3d))             'Conduit inner vertices
        Dim GonLst As New List(Of List(Of Point3d))             'Subcatchment outlines
        Dim GonAre As New List(Of Double)
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each SelId As ObjectId In SelRes.Value.GetObjectIds
                Dim CurPly As Polyline = CurTrn.GetObject(SelId, OpenMode.ForRead)
                Dim PlyPts As New List(Of Point3d)
                For VtxIdx As Integer = 0 To CurPly.NumberOfVertices - 1
                    Dim VtxPnt As Point2d = CurPly.GetPoint2dAt(VtxIdx)
                    ' Every vertex takes the polyline's single elevation. Where two polylines
                    ' meet, the node keeps the Z of the polyline that first created it, because
                    ' NodeIndex returns the existing entry.
                    PlyPts.Add(New Point3d(VtxPnt.X, VtxPnt.Y, CurPly.Elevation))
                Next
                If CurPly.Closed Then
                    GonLst.Add(PlyPts)
                    GonAre.Add(Math.Abs(CurPly.Area))
                ElseIf PlyPts.Count > 1 Then
                    ConLst.Add({NodeIndex(NodLst, PlyPts.First), NodeIndex(NodLst, PlyPts.Last)})
                    ConLen.Add(CurPly.Length)
                    ' Only the inner vertices are kept, so 4 vertices give vertices 1 and 2. A
                    ' two-vertex polyline gives an empty list.
                    VtxLst.Add(PlyPts.Skip(1).Take(PlyPts.Count - 2).ToList)
                End If
            Next
            CurTrn.Commit()
        End Using
        If ConLst.Count = 0 AndAlso GonLst.Count = 0 Then
            EchoString(ActEdt, "DS> No Conduits or Subcatchments Selected !!!", True)
            Exit Sub
        End If
        ' Each subcatchment drains to its nearest node, and finding that node with First would
        ' throw on an empty node list.
        If GonLst.Count > 0 AndAlso NodLst.Count = 0 Then
            EchoString(ActEdt, "DS> Subcatchments Need a Conduit to Drain to !!!", True)
            Exit Sub
        End If

        ' The outfall: a node no conduit leaves from, the lowest of them.
        Dim OutIdx As Integer = -1
        ' A node is an outfall candidate only when no conduit starts at it. Among the candidates
        ' the lowest Z wins, and a tie keeps the earlier node. With conduits J1→J2 and J2→J3, only
        ' J3 qualifies. If every node starts some conduit, OutIdx stays -1, no OUTFALLS section is
        ' written, and every node is a junction.
        For NodIdx As Integer = 0 To NodLst.Count - 1
            ' The loop variable is copied so that the lambda captures a fixed value rather than
            ' the For control variable.
            Dim ChkIdx As Integer = NodIdx
            If ConLst.Any(Function(Con) Con(0) = ChkIdx) Then Continue For
            If OutIdx < 0 OrElse NodLst(NodIdx).Z < NodLst(OutIdx).Z Then OutIdx = NodIdx
        Next

        Using SavDlg As New SaveFileDialog
            SavDlg.Filter = "EPA SWMM Input File (*.inp)|*.inp"
            SavDlg.Title = "Save Input File"
            If SavDlg.ShowDialog <> DialogResult.OK Then Exit Sub

            Dim IsMetric As Boolean = {4, 5, 6, 7, 14}.Contains(SupExtUnits.InsUniVal())
            ' The polygon area is multiplied by a squared scale, then divided by 10000 (square
            ' metres per hectare) or 43560 (square feet per acre). These are SWMM's area units for
            ' CMS and CFS flow.
            Dim AreFac As Double = If(IsMetric, SupExtUnits.UnitScale(-1, 6) ^ 2 / 10000.0, SupExtUnits.UnitScale(-1, 2) ^ 2 / 43560.0)
            Dim InpTxt As New StringBuilder
            InpTxt.AppendLine("[TITLE]")
            InpTxt.AppendLine(Path.GetFileNameWithoutExtension(SavDlg.FileName))
            InpTxt.AppendLine()
            InpTxt.AppendLine("[OPTIONS]")
            InpTxt.AppendLine("FLOW_UNITS           " & If(IsMetric, "CMS", "CFS"))
            InpTxt.AppendLine("INFILTRATION         HORTON")
            InpTxt.AppendLine("FLOW_ROUTING         KINWAVE")
            InpTxt.AppendLine()
            ' The rain gage RG1 and its series TS1 are written only when subcatchments exist, and
            ' every subcatchment uses them.
            If GonLst.Count > 0 Then
                Section(InpTxt, "RAINGAGES", {"Name", "Format", "Interval", "SCF", "Source"}, {16, 9, 8, 8, 10})
                InpTxt.AppendLine(Row({"RG1", "INTENSITY", "1:00", "1.0", "TIMESERIES TS1"}, {16, 9, 8, 8, 10}))
                InpTxt.AppendLine()
                Section(InpTxt, "SUBCATCHMENTS", {"Name", "Rain Gage", "Outlet", "Area", "%Imperv", "Width", "%Slope", "CurbLen"}, {16, 16, 16, 8, 8, 8, 8, 8})
                For GonIdx As Integer = 0 To GonLst.Count - 1
                    Dim CtrPnt As Point3d = SupExtPoint3d.Centroid(GonLst(GonIdx), CentroidMethod.Vertex)
                    ' Point3d.DistanceTo measures in 3D, so elevation differences count when
                    ' choosing the nearest node. OrderBy is stable, so on a tie the lowest node
                    ' index wins.
                    Dim NerIdx As Integer = Enumerable.Range(0, NodLst.Count).OrderBy(Function(Idx) CtrPnt.DistanceTo(NodLst(Idx))).First
                    Dim AreVal As Double = GonAre(GonIdx) * AreFac
                    ' The width is the square root of the unscaled drawing area, so an area of 400
                    ' gives 20. The outlet goes through NodeName, so a subcatchment draining to
                    ' the outfall names O1.
                    InpTxt.AppendLine(Row({"S" & (GonIdx + 1), "RG1", NodeName(NerIdx, OutIdx), Num(AreVal), "25", Num(Math.Sqrt(GonAre(GonIdx))), "0.5", "0"},
                                          {16, 16, 16, 8, 8, 8, 8, 8}))
                Next
                InpTxt.AppendLine()
                Section(InpTxt, "SUBAREAS", {"Subcatchment", "N-Imperv", "N-Perv", "S-Imperv", "S-Perv", "PctZero", "RouteTo"}, {16, 10, 10, 10, 10, 10, 10})
                For GonIdx As Integer = 0 To GonLst.Count - 1
                    InpTxt.AppendLine(Row({"S" & (GonIdx + 1), "0.01", "0.1", "0.05", "0.05", "25", "OUTLET"}, {16, 10, 10, 10, 10, 10, 10}))
                Next
                InpTxt.AppendLine()
                Section(InpTxt, "INFILTRATION", {"Subcatchment", "MaxRate", "MinRate", "Decay", "DryTime", "MaxInfil"}, {16, 10, 10, 10, 10, 10})
                For GonIdx As Integer = 0 To GonLst.Count - 1
                    InpTxt.AppendLine(Row({"S" & (GonIdx + 1), "3.0", "0.5", "4", "7", "0"}, {16, 10, 10, 10, 10, 10}))
                Next
                InpTxt.AppendLine()
            End If
            If NodLst.Count > 0 Then
                Section(InpTxt, "JUNCTIONS", {"Name", "Elevation", "MaxDepth", "InitDepth", "SurDepth", "Aponded"}, {16, 10, 10, 10, 10, 10})
                For NodIdx As Integer = 0 To NodLst.Count - 1
                    ' The outfall node is skipped here because it is written once under OUTFALLS.
                    If NodIdx = OutIdx Then Continue For
                    InpTxt.AppendLine(Row({NodeName(NodIdx, OutIdx), Num(NodLst(NodIdx).Z), "0", "0", "0", "0"}, {16, 10, 10, 10, 10, 10}))
                Next
                InpTxt.AppendLine()
                If OutIdx >= 0 Then
                    Section(InpTxt, "OUTFALLS", {"Name", "Elevation", "Type", "Stage Data", "Gated"}, {16, 10, 10, 16, 8})
                    ' Passing OutIdx twice always yields the name O1.
                    InpTxt.AppendLine(Row({NodeName(OutIdx, OutIdx), Num(NodLst(OutIdx).Z), "FREE", "", "NO"}, {16, 10, 10, 16, 8}))
                    InpTxt.AppendLine()
                End If
                Section(InpTxt, "CONDUITS", {"Name", "From Node", "To Node", "Length", "Roughness", "InOffset", "OutOffset", "InitFlow", "MaxFlow"}, {16, 16, 16, 10, 10, 10, 10, 10, 10})
                For ConIdx As Integer = 0 To ConLst.Count - 1
                    ' Flow direction follows the polyline from its first vertex to its last.
                    ' Length is the polyline's own length, so inner vertices and arc segments
                    ' count.
                    InpTxt.AppendLine(Row({"C" & (ConIdx + 1), NodeName(ConLst(ConIdx)(0), OutIdx), NodeName(ConLst(ConIdx)(1), OutIdx), Num(ConLen(ConIdx)), "0.01", "0", "0", "0", "0"},
                                          {16, 16, 16, 10, 10, 10, 10, 10, 10}))
                Next
                InpTxt.AppendLine()
                Section(InpTxt, "XSECTIONS", {"Link", "Shape", "Geom1", "Geom2", "Geom3", "Geom4", "Barrels"}, {16, 12, 16, 10, 10, 10, 10})
                For ConIdx As Integer = 0 To ConLst.Count - 1
                    InpTxt.AppendLine(Row({"C" & (ConIdx + 1), "CIRCULAR", "1", "0", "0", "0", "1"}, {16, 12, 16, 10, 10, 10, 10}))
                Next
                InpTxt.AppendLine()
            End If
            If GonLst.Count > 0 Then
                InpTxt.AppendLine("[TIMESERIES]")
                InpTxt.AppendLine(";;Name           Date       Time       Value")
                InpTxt.AppendLine("TS1                         0:00       0.0")
                InpTxt.AppendLine("TS1                         1:00       1.0")
                InpTxt.AppendLine("TS1                         2:00       0.0")
                InpTxt.AppendLine()
            End If
            If NodLst.Count > 0 Then
                ' The outfall is not skipped here, so every node, O1 included, gets coordinates.
                Section(InpTxt, "COORDINATES", {"Node", "X-Coord", "Y-Coord"}, {16, 18, 18})
                For NodIdx As Integer = 0 To NodLst.Count - 1
                    InpTxt.AppendLine(Row({NodeName(NodIdx, OutIdx), Num(NodLst(NodIdx).X), Num(NodLst(NodIdx).Y)}, {16, 18, 18}))
                Next
                InpTxt.AppendLine()
            End If
            ' The section appears only if some conduit has inner vertices. VtxLst is read by
            ' conduit index, so C names match the CONDUITS rows.
            If VtxLst.Any(Function(Vtx) Vtx.Count > 0) Then
                InpTxt.AppendLine("[VERTICES]")
                InpTxt.AppendLine(";;Link           X-Coord            Y-Coord")
                For ConIdx As Integer = 0 To ConLst.Count - 1
                    For Each VtxPnt As Point3d In VtxLst(ConIdx)
                        InpTxt.AppendLine(Row({"C" & (ConIdx + 1), Num(VtxPnt.X), Num(VtxPnt.Y)}, {16, 18, 18}))
                    Next
                Next
                InpTxt.AppendLine()
            End If
            If GonLst.Count > 0 Then
                InpTxt.AppendLine("[POLYGONS]")
                InpTxt.AppendLine(";;Subcatchment   X-Coord            Y-Coord")
                For GonIdx As Integer = 0 To GonLst.Count - 1
                    ' The outline is written as its vertices without repeating the first one at
                    ' the end.
                    For Each VtxPnt As Point3d In GonLst(GonIdx)
                        InpTxt.AppendLine(Row({"S" & (GonIdx + 1), Num(VtxPnt.X), Num(VtxPnt.Y)}, {16, 18, 18}))
                    Next
                Next
                InpTxt.AppendLine()
            End If
            ' The whole file is built in memory and written at once, replacing any existing file
            ' of that name.
            File.WriteAllText(SavDlg.FileName, InpTxt.ToString)
            EchoString(ActEdt, "DS> SWMM Input File: " & NodLst.Count & " Node(s), " & ConLst.Count & " Conduit(s), " &
                       GonLst.Count & " Subcatchment(s) Written to " & SavDlg.FileName, True)
        End Using
    End Sub

    ''' <summary>
    ''' The index of the node at NodPnt (in plan, within 0.001), added when new.
    ''' </summary>
    Private Function NodeIndex(NodLst As List(Of Point3d), NodPnt As Point3d) As Integer
        ' Only X and Y are compared, each within 0.001, so a match area is a small square and Z is
        ' ignored. The first match wins.
        For NodIdx As Integer = 0 To NodLst.Count - 1
            If Math.Abs(NodLst(NodIdx).X - NodPnt.X) < 0.001 AndAlso Math.Abs(NodLst(NodIdx).Y - NodPnt.Y) < 0.001 Then Return NodIdx
        Next
        NodLst.Add(NodPnt)
        Return NodLst.Count - 1
    End Function

    Private Function NodeName(NodIdx As Integer, OutIdx As Integer) As String
        ' The outfall's index is never used in a J name. With the outfall at index 2, the names
        ' run J1, J2, O1, J4.
        Return If(NodIdx = OutIdx, "O1", "J" & (NodIdx + 1))
    End Function

    Private Function Num(NumVal As Double) As String
        ' The format gives at least one and at most four decimals, so 12 becomes "12.0" and
        ' 3.14159 becomes "3.1416".
        Return NumVal.ToString("0.0###", Inv)
    End Function

    ''' <summary>
    ''' A section's header, its column names over a ";;" line of dashes, one dash run a column, as
    ''' EpaSwmmImport reads the columns.
    ''' </summary>
    Private Sub Section(InpTxt As StringBuilder, SecNam As String, ColNam As String(), ColWid As Integer())
        InpTxt.AppendLine("[" & SecNam & "]")
        InpTxt.AppendLine(";;" & Row(ColNam, ColWid))
        ' Each dash run is exactly its column width and the runs are joined by single spaces, the
        ' same layout Row pads to. Widths {16, 10} give 16 dashes, a space and 10 dashes.
        InpTxt.AppendLine(";;" & String.Join(" ", ColWid.Select(Function(Wid) New String("-"c, Wid))))
    End Sub

    ''' <summary>
    ''' Values in columns of the given widths, one space apart.
    ''' </summary>
    Private Function Row(ColVal As String(), ColWid As Integer()) As String
        Dim RowTxt As New StringBuilder
        For ColIdx As Integer = 0 To ColVal.Length - 1
            ' PadRight never shortens a value, so a value longer than its width pushes later
            ' columns right. ColWid must have at least as many entries as ColVal.
            RowTxt.Append(ColVal(ColIdx).PadRight(ColWid(ColIdx)))
            If ColIdx < ColVal.Length - 1 Then RowTxt.Append(" ")
        Next
        ' Trailing padding is trimmed, so a row ending in an empty column, such as the gated
        ' outfall row with blank stage data, keeps no trailing spaces.
        Return RowTxt.ToString.TrimEnd
    End Function

End Module
