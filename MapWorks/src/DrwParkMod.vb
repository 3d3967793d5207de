' Provides an interactive AutoCAD command that draws rows of parking stalls as anonymous blocks
' and reports on the stall blocks already drawn. Parking keeps the stall angle, length, width,
' stripe width and drawing style in local variables, loaded from the registry at the start and
' written back once the prompt loop ends. Each pass of the loop shows the current settings and
' offers keywords: one opens the settings dialog, one lists the existing blocks, and the rest pick
' two points and draw a single or double row. Each drawn block carries DSMW_XDATA extended data
' with its stall count and area, and the report reads that data back to build its totals.
Imports System.Drawing
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Module DrwParkMod

''' <summary>
''' Runs until the keyword prompt returns a status other than OK or Keyword. Settings changed in one
''' pass apply to later passes and are saved for the next run of the command.
''' </summary>
Public Sub Parking()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
    Dim DalKey = "DrwPrkGeo"
    ' DrwEdg is only read here and written back unchanged at the end.
    Dim DrwEdg As String = DotNetSupp.GenRegistry.RegGetValue("MapWorks", DalKey, "DrwEdg", "On")
    Dim DrwMth As String = DotNetSupp.GenRegistry.RegGetValue("MapWorks", DalKey, "DrwMth", "Single")
    Dim StaAng As Double = DotNetSupp.GenRegistry.RegGetValue("MapWorks", DalKey, "StaAng", 90)
    Dim StaWid As Double = DotNetSupp.GenRegistry.RegGetValue("MapWorks", DalKey, "StaWid", 9.0)
    Dim StaLen As Double = DotNetSupp.GenRegistry.RegGetValue("MapWorks", DalKey, "StaLen", 19.0)
    Dim StrWid As Double = DotNetSupp.GenRegistry.RegGetValue("MapWorks", DalKey, "StrWid", 0.0)

    Dim Quit = False
    While Not Quit
        ' The settings are echoed before every prompt so the user sees the values the next row
        ' will use.
        Dim Param = "DS> Angle:" & CStr(StaAng) & "°"
        Param += ", Length:" & StaLen.ToString("0.0")
        Param += ", Width:" & StaWid.ToString("0.0")
        Param += ", Stripe:" & StrWid.ToString("0.0")
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "", True)
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), Param, True)
        Dim Options As New PromptKeywordOptions(vbCrLf & "DS> Option ")
        Options.Keywords.Add("Double")
        Options.Keywords.Add("Params")
        Options.Keywords.Add("Report")
        Options.Keywords.Add("Single")
        ' The default keyword is the style used last, so repeating a row type takes only a
        ' confirmation.
        Options.Keywords.Default = DrwMth
        Options.AllowNone = True
        Dim Result = SupExtEditor.ActEdt().GetKeywords(Options)
        ' Any other status, such as a cancel, falls to the Else branch and ends the loop.
        If Result.Status = PromptStatus.OK Or Result.Status = PromptStatus.Keyword Then
            Select Case Result.StringResult.ToUpper
                Case "LENGTH"
                    Dim Options2 = New PromptDoubleOptions(vbCrLf & "DS> Stall Length:")
                    Options2.DefaultValue = StaLen
                    Dim Result2 = SupExtEditor.ActEdt().GetDouble(Options2)
                    If Result2.Status = PromptStatus.OK Then
                        StaLen = Result2.Value
                    End If
                ' Opens the settings dialog centred on the editor window and copies its values
                ' back only when it closes with OK.
                Case "PARAMS"
                    Dim ActWin = SupExtEditor.WindowsRect(SupExtEditor.ActEdt())
                    Dim DrwParkFrm = New DrwParkCls
                    ' Centring example: a window top of 100 and height of 800 with a 400 high form
                    ' gives a form top of 100 + (800 − 400) / 2 = 300.
                    DrwParkFrm.Top = ActWin.Top + ((ActWin.Height - DrwParkFrm.Height) / 2)
                    DrwParkFrm.Left = ActWin.Left + ((ActWin.Width - DrwParkFrm.Width) / 2)
                    DrwParkFrm.StaAng.Text = DotNetSupp.GenDouble.ToInteger(StaAng)
                    DrwParkFrm.StaLen.Value = CDec(StaLen)
                    DrwParkFrm.StaWid.Value = CDec(StaWid)
                    DrwParkFrm.StrWid.Value = CDec(StrWid)
                    Autodesk.AutoCAD.ApplicationServices.Application.ShowModalDialog(DrwParkFrm)
                    If DrwParkFrm.DialogResult = vbOK Then
                        StaAng = GenStrings.ToInteger(DrwParkFrm.StaAng.Text)
                        StaLen = DrwParkFrm.StaLen.Value
                        StaWid = DrwParkFrm.StaWid.Value
                        StrWid = DrwParkFrm.StrWid.Value
                    End If
                    DrwParkFrm.Dispose()
                    DrwParkFrm = Nothing
                ' Lists every selected parking block with a totals row and hands the finished grid
                ' to SupExtDataGrid.PromptOutput.
                Case "REPORT"
                    SupExtEditor.ActEdt().WriteMessage(vbLf & "DS> Select Parking Blocks ...")
                    Dim SelFilList As New List(Of TypedValue)
                    ' The filter keeps only block references whose block name starts with a
                    ' literal "*U", the backquote escaping the asterisk, and that carry DSMW_XDATA
                    ' data.
                    SelFilList.Add(New TypedValue(DxfCode.Operator, "<AND"))
                    SelFilList.Add(New TypedValue(DxfCode.Start, "INSERT"))
                    SelFilList.Add(New TypedValue(DxfCode.BlockName, "`*U*"))
                    SelFilList.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_XDATA"))
                    SelFilList.Add(New TypedValue(DxfCode.Operator, "AND>"))
                    Dim SelFilter As New SelectionFilter(SelFilList.ToArray)
                    Dim Result3 = SupExtEditor.ActEdt().GetSelection(SelFilter)
                    If Result3.Status = PromptStatus.OK Then
                        ' The transaction lets StaId.GetObject open each selected entity. It is
                        ' committed after the read-only pass.
                        Using Trans = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                            Using Table = New DataGridView
                                Table.AllowUserToAddRows = False
                                Table.RowHeadersVisible = False
                                Table.Columns.Add("COL000", "Stalls")
                                Table.Columns.Add("COL001", "Style")
                                Table.Columns.Add("COL002", "Length")
                                Table.Columns.Add("COL003", "Width")
                                Table.Columns.Add("COL004", "Area")
                                Table.Tag = "Parking Report"
                                Dim TotArea As Double = 0
                                Dim TotStalls = 0
                                For Each StaId In Result3.Value.GetObjectIds
                                    Dim Xdata = SupExtEntity.GetExtended(StaId.GetObject(OpenMode.ForRead), "DSMW_XDATA")
                                    Dim Area As Double
                                    Dim Stalls As Integer
                                    ' Keys are compared in upper case, so the "Stalls" and "Area"
                                    ' keys written when a row is drawn are matched here.
                                    For Each Dictionary As KeyValuePair(Of String, String) In Xdata
                                        If Dictionary.Key.ToUpper = "AREA" Then
                                            Area = GenStrings.ToDouble(Dictionary.Value)
                                        ElseIf Dictionary.Key.ToUpper = "STALLS" Then
                                            Stalls = GenStrings.ToInteger(Dictionary.Value)
                                        End If
                                    Next
                                    ' Blocks without a positive stall count and area are left out
                                    ' of both the rows and the totals.
                                    If Stalls > 0 And Area > 0 Then
                                        Table.Rows.Add(Stalls.ToString, Xdata("STYLE"), Xdata("LENGTH"), Xdata("WIDTH"), Area.ToString("0.000"))
                                        TotArea += Area
                                        TotStalls += Stalls
                                    End If
                                Next
                                ' Dash rows go above the data and below it, before the totals row.
                                ' The area column is two characters wider than the formatted total
                                ' area.
                                Table.Rows.Insert(0, StrDup(7, "-"), StrDup(7, "-"), StrDup(7, "-"), StrDup(7, "-"), StrDup(TotArea.ToString("0.000").Length + 2, "-"))
                                Table.Rows.Add(StrDup(7, "-"), StrDup(7, "-"), StrDup(7, "-"), StrDup(7, "-"), StrDup(TotArea.ToString("0.000").Length + 2, "-"))
                                Table.Rows.Add(TotStalls.ToString, "", "", "", TotArea.ToString("0.000"))
                                SupExtDataGrid.PromptOutput(Table)
                            End Using
                            Trans.Commit()
                        End Using
                    End If
                Case "STRIPE"
                    Dim Options2 = New PromptDoubleOptions(vbCrLf & "DS> Stripe Width:")
                    Options2.DefaultValue = StrWid
                    Dim Result2 = SupExtEditor.ActEdt().GetDouble(Options2)
                    If Result2.Status = PromptStatus.OK Then
                        StrWid = Result2.Value
                    End If
                Case "WIDTH"
                    Dim Options2 = New PromptDoubleOptions(vbCrLf & "DS> Stall Width:")
                    Options2.DefaultValue = StaWid
                    Dim Result2 = SupExtEditor.ActEdt().GetDouble(Options2)
                    If Result2.Status = PromptStatus.OK Then
                        StaWid = Result2.Value
                    End If
                ' Reached for the Double and Single keywords. The chosen keyword becomes the saved
                ' style, then the two picked points define the row's start, direction and length.
                Case Else
                    DrwMth = Result.StringResult
                    Dim Options2 = New PromptPointOptions(vbCrLf & "DS> First Point:")
                    Dim Result2 = SupExtEditor.ActEdt().GetPoint(Options2)
                    If Result2.Status = PromptStatus.OK Then
                        Dim Options3 = New PromptPointOptions(vbCrLf & "DS> Second Point:")
                        Options3.UseBasePoint = True
                        Options3.BasePoint = Result2.Value
                        Dim Result3 = SupExtEditor.ActEdt().GetPoint(Options3)
                        If Result3.Status = PromptStatus.OK Then
                            Dim Vert As New List(Of Point3d)
                            Dim Edge As New List(Of Segment)
                            Dim RowAng = ExtMath.Azimuth(Result2.Value, Result3.Value)
                            Dim RowLen = ExtMath.Distance(Result2.Value, Result3.Value, False)
                            ' The geometry is built around the origin and later placed by
                            ' inserting the block at the first picked point.
                            Dim PntBeg As New Point3d
                            Dim PntEnd = ExtMath.PntPolar(PntBeg, RowAng, RowLen, Double.MinValue)
                            Edge.Add(New Segment(PntBeg, PntEnd))
                            ' RowAdj is the step between stall lines along the row. For 90° stalls
                            ' it is the stall width.
                            Dim RowAdj = StaWid
                            If Not StaAng.Equals(90.0) Then
                                Dim PntAvg As New Point3d
                                ' For other angles, a stall line of length StaLen at StaAng is
                                ' offset by the stall width. The step becomes the Y value where
                                ' the line through the two offset points meets the Y axis, taken
                                ' from the intersection that PntIntDirDir returns in PntAvg.
                                Dim PntTmp1 = ExtMath.PntPolar(New Point3d, StaAng, StaLen, Double.MinValue)
                                Dim PntTmp2 = SupExtPoint3d.PointLeft(New Point3d, PntTmp1, 0, StaWid)
                                Dim PntTmp3 = SupExtPoint3d.PointLeft(New Point3d, PntTmp1, StaLen, StaWid)
                                ExtMath.PntIntDirDir(New Point3d, New Point3d(0, 100, 0), PntTmp2, PntTmp3, PntAvg)
                                RowAdj = PntAvg.Y
                            End If
                            ' Stall lines start one width from the row start, not at zero. A 100
                            ' long row with a step of 9 puts lines at 9, 18, … 99. RowAdj has to
                            ' be positive for this loop to advance.
                            For Dist = StaWid To RowLen Step RowAdj
                                ' A stall line lying within 0.1 of the row end is skipped.
                                If Not GenDouble.FuzzEqual(Dist, RowLen, 0.1) Then
                                    Dim PntStaCen = ExtMath.PntPolar(PntBeg, RowAng, Dist, Double.MinValue)
                                    ' Each stall line's base point is also kept, to be added to
                                    ' the block as a point entity.
                                    Vert.Add(PntStaCen)
                                    If Result.StringResult = "Single" Then
                                        Dim PntParkEnd = ExtMath.PntPolar(PntStaCen, RowAng + StaAng, StaLen, Double.MinValue)
                                        Edge.Add(New Segment(PntStaCen, PntParkEnd))
                                    ElseIf Result.StringResult = "Double" Then
                                        Dim PntParkEnd = New Point3d
                                        Dim PntParkBeg = New Point3d
                                        ' The sign of the angle offset flips for rows pointing at
                                        ' 180° or more. With StaAng 60, a row at 90 gives lines at
                                        ' 150 and 330, and a row at 270 gives lines at 210 and 30.
                                        If RowAng < 180 Then
                                            PntParkEnd = ExtMath.PntPolar(PntStaCen, RowAng + StaAng, StaLen, Double.MinValue)
                                            PntParkBeg = ExtMath.PntPolar(PntStaCen, RowAng + StaAng + 180, StaLen, Double.MinValue)
                                        Else
                                            PntParkEnd = ExtMath.PntPolar(PntStaCen, RowAng - StaAng, StaLen, Double.MinValue)
                                            PntParkBeg = ExtMath.PntPolar(PntStaCen, RowAng - StaAng + 180, StaLen, Double.MinValue)
                                        End If
                                        Edge.Add(New Segment(PntStaCen, PntParkEnd))
                                        Edge.Add(New Segment(PntStaCen, PntParkBeg))
                                    End If
                                End If
                            Next
                            ' The count is the number of whole steps in the row. A 100 row with
                            ' 90° stalls of width 9 gives 11 stalls, or 22 for a double row.
                            Dim StaCnt As Integer = CInt(Math.Floor(RowLen / RowAdj))
                            ' The area is row length times stall depth, the stall length across the
                            ' row: 100 × 18 = 1800 for 90° stalls, or 3600 for a double row.
                            Dim StaArea = RowLen * StaLen * Math.Sin(GenMath.Deg2Rad(StaAng))
                            ' Count and area are doubled only for the Double style, matching the
                            ' two stall lines drawn at each point.
                            If Result.StringResult = "Double" Then
                                StaCnt *= 2
                                StaArea *= 2
                            End If
                            ' Model space is opened for write because the new insert is added to
                            ' it inside this transaction.
                            Using Trans = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                                Dim BrsModSpa = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                                Dim BtrPark = SupExtDatabase.BlockAddAnon(SupExtDatabase.ActDbs())
                                For Each Row In Edge
                                    ' Every edge, including the row line itself, becomes a
                                    ' polyline drawn with the stripe width.
                                    Call SupExtBlockRec.AddPolyline(BtrPark, Row.BegPnt, Row.EndPnt, StrWid)
                                Next
                                For Each Vertex In Vert
                                    Call SupExtBlockRec.AddPoint(BtrPark, Vertex)
                                Next
                                ' The block is inserted at the first picked point, with scale 1
                                ' and rotation 0, because its contents were drawn relative to the
                                ' origin.
                                Dim Park = SupExtBlockRec.AddInsert(BrsModSpa, BtrPark, Result2.Value, 1.0, 0.0, Nothing)
                                ' These keys are what the Report option reads back. Stalls and
                                ' Area are used for its totals.
                                Dim Dictionary As New Dictionary(Of String, String)
                                Dictionary.Add("Stalls", StaCnt.ToString)
                                Dictionary.Add("Style", DrwMth)
                                Dictionary.Add("Length", StaLen.ToString("0.0"))
                                Dictionary.Add("Width", StaWid.ToString("0.0"))
                                Dictionary.Add("Area", StaArea.ToString("0.000"))
                                SupExtEntity.SetExtended(Park, Dictionary, "DSMW_XDATA")
                                Trans.Commit()
                            End Using
                            ' Redraws the screen so the new block shows before the next prompt.
                            SupExtEditor.ActEdt().UpdateScreen()
                        End If
                    End If
            End Select
        Else
            Quit = True
        End If
    End While

    ' Settings are saved only after the loop ends, so every change made during the session is kept
    ' for the next run.
    Call DotNetSupp.GenRegistry.RegPutValue("MapWorks", DalKey, "DrwEdg", DrwEdg)
    Call DotNetSupp.GenRegistry.RegPutValue("MapWorks", DalKey, "DrwMth", DrwMth)
    Call DotNetSupp.GenRegistry.RegPutValue("MapWorks", DalKey, "StaAng", StaAng)
    Call DotNetSupp.GenRegistry.RegPutValue("MapWorks", DalKey, "StaWid", StaWid)
    Call DotNetSupp.GenRegistry.RegPutValue("MapWorks", DalKey, "StaLen", StaLen)
    Call DotNetSupp.GenRegistry.RegPutValue("MapWorks", DalKey, "StrWid", StrWid)

End Sub

End Module
