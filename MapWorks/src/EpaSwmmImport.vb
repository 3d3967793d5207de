' Imports an EPA SWMM input file and draws it into the active drawing's model space. FilSel_Click
' reads the chosen .inp file line by line. It fills the shared dictionaries with node coordinates,
' conduit end nodes, conduit vertices, polygons and symbols, loads the CONDUITS, JUNCTIONS and
' SUBCATCHMENTS sections into DatSet tables for the grid, and then enables Accept. Accept_Click
' reads that shared state inside one transaction and draws polygons with labels and leader lines,
' node markers, conduits with labels, and symbol markers, then closes the form. Load and
' FormClosing keep the form's settings in the registry under ObjKey.
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.Layout
Imports DotNetSupp
Imports DotNetSupp.GenDataGrid
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenShared
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports DotNetSupp.GenWindows
Imports MapWorks.GeoMarker
Imports AppSupport
Imports ExtMath
Imports SupExtBlockRec
Imports SupExtDatabase
Imports SupExtDataGrid
Imports SupExtEditor
Imports SupExtGroup
Imports SupExtPoint3d
Imports SupExtSysSymb

Public Class EpaSwmmImport
  ' Private Members
  Private DatSet As New DataSet
  ''' <summary>
  ''' Maps each conduit name to its start node (Item1) and end node (Item2). These are taken from
  ''' the FromNode/InletNode and ToNode/OutletNode columns.
  ''' </summary>
  Private ConDic As New Dictionary(Of String, StringPair)
  ''' <summary>
  ''' Maps each node name from [COORDINATES] to its plan point with Z = 0. When a name repeats, the
  ''' first point is kept.
  ''' </summary>
  Private CrdDic As New Dictionary(Of String, Point3d)
  ''' <summary>
  ''' Maps each subcatchment's first-column value to its third-column value. Accept_Click looks that
  ''' value up in CrdDic to find the far end of the dashed leader.
  ''' </summary>
  Private DasDic As New Dictionary(Of String, String)
  Private SymDic As New Dictionary(Of String, Point3d)
  ''' <summary>
  ''' Holds the polygon vertices for each name in file order. A point equal to one already stored is
  ''' dropped, so a repeated closing vertex never appears twice.
  ''' </summary>
  Private GonDic As New Dictionary(Of String, List(Of Point3d))
  ''' <summary>
  ''' Holds the intermediate bend points for each conduit name. They are inserted between the
  ''' conduit's two end nodes when it is drawn.
  ''' </summary>
  Private VtxDic As New Dictionary(Of String, List(Of Point3d))

  ''' <summary>
  ''' Used as the registry subkey for the saved settings and as the help topic key.
  ''' </summary>
  Private ObjKey As String = "EpaSwmImp"
End Class

#Region " Form Related Events "
Partial Public Class EpaSwmmImport

  ''' <summary>
  ''' Everything is drawn under one transaction and committed once at the end. If an exception
  ''' escapes, the Using block disposes the transaction uncommitted, so none of the entities are
  ''' kept.
  ''' </summary>
  Private Sub Accept_Click(ByVal sender As Object,
                           ByVal e As System.EventArgs) Handles Accept.Click
    ' Draw Results
    Using ADSTrn As Transaction = ActDbs.TransactionManager.StartTransaction
      Dim ActSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
      ' Linetype for the leader that runs from each subcatchment label to its outlet node.
      Dim LtyId As ObjectId = LtypeAdd(ActDbs, "DASHED")

      If GonDic.Count > 0 Then
        ' Gets a Handle column plus a copy of every SUBCATCHMENTS column. If that table is absent,
        ' DasTbl keeps no columns and the check before SetDataTable skips storing it.
        Dim DasTbl As New DataTable
        If DatSet.Tables.Contains("SUBCATCHMENTS") Then
          DasTbl.TableName = "SubCatchments"
          DasTbl.Columns.Add("Handle", GetType(String))
          Dim ImpTbl As DataTable = DatSet.Tables("SUBCATCHMENTS")
          For Each ImpCol As DataColumn In ImpTbl.Columns
            DasTbl.Columns.Add(ImpCol.ColumnName, ImpCol.DataType)
          Next
        End If

        ' The label text height in drawing units. It also scales the dot symbol drawn at the label
        ' point.
        Dim CatTxt As Double = ToDouble(CatSiz.Text)
        Dim CatLay As ObjectId = LayerAdd(ActDbs, "Polygons", 7)

        For Each GonPar As KeyValuePair(Of String, List(Of Point3d)) In GonDic
          Dim LabTxt As String = LabTpl.Text
          Dim CtrPnt As New Point3d
          Dim CatId As New ObjectId
          Dim GonLst As List(Of Point3d) = GonPar.Value

          ' Only index 0 draws the closed polygon and sets the label's <Name>. MainForm_Load
          ' forces the tab control to 0.
          Select Case TabCon.SelectedIndex
            Case 0
              Dim ActPly As Polyline = AddLwPolyline(ActSpc, GonLst, Nothing)
              ActPly.LayerId = CatLay
              ActPly.Closed = True
              CatId = ActPly.ObjectId
              LabTxt = LabTxt.Replace("<Name>", GonPar.Key)
            Case 1
          End Select

          ' Labels and SwmmTable
          If DatSet.Tables.Contains("SUBCATCHMENTS") Then
            Dim SwmTbl As DataTable = DatSet.Tables("SUBCATCHMENTS")
            ' Single quotes in the name are doubled so they don't end the filter's string literal.
            ' Attributes and placeholders are filled only when exactly one row matches; zero or
            ' several matches leave the template as it is.
            Dim DasRow() As DataRow = SwmTbl.Select("Name = '" & GonPar.Key.Replace("'", "''") & "'")
            If DasRow.Length = 1 Then
              ' The polyline handle as uppercase hex, e.g. handle 675 becomes "2A3". This ties the
              ' data row to the drawn entity.
              Dim ObjHan As String = CatId.Handle.Value.ToString("X")
              Dim ActRow As DataRow = DasTbl.Rows.Add(ObjHan)
              For Each SwmCol As DataColumn In SwmTbl.Columns
                Dim ActFld As String = SwmCol.ColumnName
                If Not IsDBNull(DasRow(0).Item(ActFld)) Then
                  ' The cell is converted to text, e.g. a Double 12.5 becomes "12.5", which then
                  ' replaces "<Area>"-style placeholders. A placeholder whose field is DBNull
                  ' stays as literal text in the label.
                  Dim ActObj As String = DasRow(0).Item(ActFld)
                  If DasTbl.Columns.Contains(ActFld) Then
                    ActRow(ActFld) = ActObj
                  End If
                  LabTxt = LabTxt.Replace("<" & ActFld & ">", ActObj)
                End If
                ' Create DasHED Line
                If ActFld.Equals("Name") Then
                  ' Reads the first column by position rather than the Name column by name.
                  Dim SubNam As String = DasRow(0).Item(0)
                  If DasDic.ContainsKey(SubNam) Then
                    If CrdDic.ContainsKey(DasDic(SubNam)) Then
                      CtrPnt = CrdDic(DasDic(SubNam))
                    End If
                  End If
                End If
              Next
            End If
          End If

          Dim LabPnt As New Point3d
          Select Case TabCon.SelectedIndex
            Case 0
              ' The label sits at the vertex centroid of the polygon's points. The alignment list
              ' index is shifted by one before it is passed to AddMtext.
              LabPnt = SupExtPoint3d.Centroid(GonLst, CentroidMethod.Vertex)
              Dim LabMtx As ObjectId = AddMtext(ActSpc, LabPnt, 0, AliLst.SelectedIndex + 1, LabTxt)
              DirectCast(LabMtx.GetObject(OpenMode.ForWrite), Autodesk.AutoCAD.DatabaseServices.MText).TextHeight = CatTxt
            Case 1
          End Select

          ' CtrPnt keeps its default value when no outlet coordinate was found, and IsValid
          ' decides whether the leader and dot are drawn.
          If SupExtPoint3d.IsValid(CtrPnt) Then
            Dim LinPtl As New List(Of Point3d)(2)
            LinPtl.Add(LabPnt)
            LinPtl.Add(CtrPnt)
            Dim LinObj As Polyline = AddLwPolyline(ActSpc, LinPtl, Nothing)
            LinObj.LayerId = CatLay
            LinObj.LinetypeId = LtyId
            ' Two vertices joined by segments of bulge 1.0 form two semicircles, which make a
            ' closed circle centred on LabPnt with constant width. For CatTxt 50 the vertices sit
            ' 5 units either side of the label point, so the diameter is 10 and the line width is
            ' 5.
            Dim DasSym As New Polyline
            DasSym.SetDatabaseDefaults()
            DasSym.AddVertexAt(0, New Point2d(LabPnt.X - CatTxt * 0.1, LabPnt.Y), 1.0, CatTxt * 0.1, CatTxt * 0.1)
            DasSym.AddVertexAt(1, New Point2d(LabPnt.X + CatTxt * 0.1, LabPnt.Y), 1.0, CatTxt * 0.1, CatTxt * 0.1)
            DasSym.Closed = True
            DasSym.LayerId = CatLay
            ' This polyline is built here rather than through AddLwPolyline, so it must be
            ' appended and registered with the transaction by hand.
            ActSpc.AppendEntity(DasSym)
            ADSTrn.AddNewlyCreatedDBObject(DasSym, True)
          End If
        Next

        ' Subcatchment Data
        If DasTbl.Columns.Count > 0 AndAlso DasTbl.Rows.Count > 0 Then
          ' Saves the handle-keyed attribute table under the key derived from "SubCatchments".
          ' Nothing is saved when no polygon matched a data row.
          EntityData.SetDataTable(EntityData.TableKey(DasTbl.TableName), DasTbl)
        End If
      End If

      ' Every coordinate node becomes a GeoMarker labelled with its name on a layer of color 8,
      ' whether or not a conduit uses it.
      If CrdDic.Count > 0 Then
        Dim CrdLay As ObjectId = LayerAdd(ActDbs, "EPA-SWMM-COORDINATES", 8)
        For Each CrdPar As KeyValuePair(Of String, Point3d) In CrdDic
          Dim GeoMrkId As ObjectId = GeoMarker.Add(New GeoMarker.MarkerData With {.InsPnt = CrdPar.Value, .TxtStr = CrdPar.Key, .NotStr = ""})
          Dim GeoMrkEnt As Entity = GeoMrkId.GetObject(OpenMode.ForWrite)
          GeoMrkEnt.LayerId = CrdLay
        Next
      End If

      ' Conduits are placed by node coordinates, so nothing is drawn without [COORDINATES].
      If ConDic.Count > 0 AndAlso CrdDic.Count > 0 Then
        Dim ConTxt As Double = ToDouble(ConSiz.Text)
        Dim ConLay As ObjectId = LayerAdd(ActDbs, "EPA-SWMM-CONDUITS", 8)
        Dim TxtStl As TextStyleTableRecord = ActDbs.Textstyle.GetObject(OpenMode.ForRead)
        For Each ConPar As KeyValuePair(Of String, StringPair) In ConDic
          Dim incIds As New List(Of ObjectId)
          Dim VtxLst As New List(Of Point3d)
          ' A conduit is skipped unless both of its end nodes are in [COORDINATES].
          If Not (CrdDic.ContainsKey(ConPar.Value.Item1) AndAlso CrdDic.ContainsKey(ConPar.Value.Item2)) Then
            Continue For
          End If
          ' Points run start node, then any [VERTICES] bends in file order, then end node. A
          ' conduit with no vertices becomes a single straight segment.
          VtxLst.Add(CrdDic(ConPar.Value.Item1))
          If VtxDic.ContainsKey(ConPar.Key) Then
            For Each VtxPnt As Point3d In VtxDic(ConPar.Key)
              VtxLst.Add(VtxPnt)
            Next
          End If
          VtxLst.Add(CrdDic(ConPar.Value.Item2))
          Dim ConPly As Polyline = AddLwPolyline(ActSpc, VtxLst, Nothing)
          ConPly.LayerId = ConLay
          incIds.Add(ConPly.ObjectId)
          ' The label goes at the midpoint of the straight chord between the two ends, which can
          ' be off a bent conduit.
          Dim LabPnt As Point3d = HalfWayTo(ConPly.StartPoint, ConPly.EndPoint)
          Dim LabAng As Double = ExtMath.AngleMath(ConPly.StartPoint, ConPly.EndPoint)
          ' Angles above 90° and up to 270° are turned by 180° so the text never reads upside
          ' down. For example, a conduit drawn right to left has an angle of π, which becomes 2π
          ' and reads like 0.
          If LabAng > Math.PI * 0.5 AndAlso LabAng <= Math.PI * 1.5 Then
            LabAng += Math.PI
          End If
          Dim LabObj As ObjectId = AddMtext(ActSpc, LabPnt, LabAng, 5, ConPar.Key)
          Dim LabTxt As Autodesk.AutoCAD.DatabaseServices.MText = LabObj.GetObject(OpenMode.ForWrite)
          LabTxt.TextHeight = ConTxt
          LabTxt.BackgroundFill = True
          LabTxt.BackgroundScaleFactor = 1.1
          LabTxt.UseBackgroundColor = True
          LabTxt.LayerId = ConLay
          ' The label's annotative setting follows the drawing's current text style.
          LabTxt.Annotative = TxtStl.Annotative
          incIds.Add(LabTxt.ObjectId)
          ' An anonymous group keeps each conduit and its label together for selection.
          Dim IncGrp As Group = GroupAddAnon("")
          AddObjectIds(IncGrp, incIds.ToArray)
        Next
      End If

      If SymDic.Count > 0 Then
        Dim SymLay As ObjectId = LayerAdd(ActDbs, "EPA-SWMM-SYMBOLS", 8)
        For Each SymPar As KeyValuePair(Of String, Point3d) In SymDic
          Dim GeoMrkId As ObjectId = GeoMarker.Add(New GeoMarker.MarkerData With {.InsPnt = SymPar.Value, .TxtStr = SymPar.Key, .NotStr = ""})
          Dim GeoMrkEnt As Entity = GeoMrkId.GetObject(OpenMode.ForWrite)
          GeoMrkEnt.LayerId = SymLay
        Next
      End If

      ' Commit the transaction.
      ADSTrn.Commit()
    End Using
    ' Reached only after Commit. The form closes whether or not anything was drawn.
    Me.Close()
  End Sub

  Private Sub Cancel_Click(ByVal sender As Object,
                           ByVal e As System.EventArgs) Handles Cancel.Click
    Me.Close()
  End Sub

  Private Sub FilSel_Click(ByVal sender As Object,
                           ByVal e As System.EventArgs) Handles FilSel.Click
    Using ImpDlg As New OpenFileDialog()
      ImpDlg.Filter = "EPA SWMM Input File (*.inp)|*.inp"
      ImpDlg.Title = "Select Input File"
      Dim DlgRes As DialogResult = ImpDlg.ShowDialog
      If DlgRes = System.Windows.Forms.DialogResult.OK Then
        ' All state from an earlier file is cleared so a second import doesn't merge into the
        ' first.
        ConDic.Clear()
        CrdDic.Clear()
        DasDic.Clear()
        SymDic.Clear()
        GonDic.Clear()
        VtxDic.Clear()
        CatGrd.Rows.Clear()
        FldLst.Items.Clear()
        TblLst.Items.Clear()
        CatGrd.Columns.Clear()
        DatSet.Tables.Clear()
        Dim StrTim As Date = Now
        Cursor = Cursors.WaitCursor
        DatSet.DataSetName = System.IO.Path.GetFileNameWithoutExtension(ImpDlg.FileName)
        EchoString(ActEdt, "DS> Reading SWMM Input File ... ", False)
        GenSystem.DoEvents()
        Using ConFil As New FileStream(ImpDlg.FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
          Using ConStr As New StreamReader(ConFil)
            Dim ActCrd As New Point3d
            Dim ActKey, ConStg As String
            Dim ActSel As List(Of String)
            Dim SecLst As New List(Of String) From {
                    "[CONDUITS]", "[JUNCTIONS]", "[SUBCATCHMENTS]"}
            ActKey = ""
            ConStg = ""
            ' A line that IsInvalid rejects clears ActKey, so following coordinate-style lines are
            ' ignored until the next header. A line of the form "[...]" starts a section; its name
            ' is upper-cased so the comparisons below ignore case.
            Do While ConStr.Peek >= 0
              ConStg = ConStr.ReadLine().Trim.Replace(vbTab, " ")
              If IsInvalid(ConStg) Then
                ActKey = ""
              ElseIf ConStg.StartsWith("[") And ConStg.EndsWith("]") Then
                ActKey = ConStg.ToUpper
                SetStatus(ActEdt, ActKey)
                If SecLst.Contains(ActKey) Then
                  Dim ColPar As List(Of String) = New List(Of String)
                  ' Header comment lines are collected until the ";;-" dash line, with the ";;"
                  ' stripped. The dash line is last in ColPar, and its runs give the column
                  ' widths.
                  Do While Not (ConStg.StartsWith(";;-"))
                    ConStg = ConStr.ReadLine().Trim.Replace(vbTab, " ")
                    ColPar.Add(ConStg.Replace(";;", ""))
                  Loop
                  ' The dash runs are split on single spaces, and each run's length is one
                  ' column's width. For ";;---- ------" the widths are 4 and 6: the first column
                  ' covers characters 0–4 (one extra, trimmed), and the next starts at 5.
                  Dim ColLst As List(Of String) = ColPar.Item(ColPar.Count - 1).Split(" ", StringSplitOptions.None).ToList
                  Dim TblNam As String = ActKey.Replace("[", "").Replace("]", "")
                  Dim ImpTbl As DataTable = DatSet.Tables.Add(TblNam)
                  ColPar.RemoveAt(ColPar.Count - 1)
                  Dim StrPos As Integer = 0
                  Dim EndPos As Integer = 0
                  For Each ColStg As String In ColLst
                    Dim ColNam As String = ""
                    EndPos = StrPos + ColStg.Length
                    ' Text from each header row at the same span is joined, so a two-row heading
                    ' "Outlet" over "Node" becomes "OutletNode" once spaces are stripped.
                    For Each TxtStg As String In ColPar
                      If EndPos < TxtStg.Length Then
                        ColNam &= TxtStg.Substring(StrPos, EndPos - StrPos + 1).Trim
                      Else
                        ColNam &= TxtStg.Substring(StrPos).Trim
                      End If
                    Next
                    ColNam = GenStrings.StripSpaces(ColNam)
                    ' Name and node-reference columns hold text. Every other column is typed
                    ' Double, so non-numeric values there are not kept.
                    Select Case ColNam.ToUpper
                      Case "NAME", "OUTLETNODE", "TONODE", "INLETNODE", "FROMNODE", "OUTLET", "RAINGAGE"
                        ImpTbl.Columns.Add(ColNam, GetType(String))
                      Case Else
                        ImpTbl.Columns.Add(ColNam, GetType(Double))
                    End Select
                    ' Only subcatchment columns are offered as label placeholders.
                    If ActKey = "[SUBCATCHMENTS]" Then
                      FldLst.Items.Add(ColNam)
                    End If
                    StrPos = StrPos + ColStg.Length + 1
                  Next
                  ' Data rows are read until a line IsInvalid rejects; comment lines inside the
                  ' section are passed over.
                  Do
                    ConStg = ConStr.ReadLine().Trim.Replace(vbTab, " ")
                    If GenStrings.IsValid(ConStg) AndAlso Not ConStg.StartsWith(";") Then
                      ' Tokens are matched to columns by position. A row with fewer tokens leaves
                      ' the trailing columns DBNull.
                      ActSel = StripDouble(ConStg).Split(" ", StringSplitOptions.None).ToList()
                      Dim ActLst As List(Of String) = Trimmed(ActSel)
                      Dim ActRow As DataRow = ImpTbl.Rows.Add()
                      For CnfCnt As Integer = 0 To ActLst.Count - 1
                        If ImpTbl.Columns(CnfCnt).DataType Is GetType(Boolean) Then
                          Continue For
                        ElseIf ImpTbl.Columns(CnfCnt).DataType Is GetType(Double) Then
                          Try
                            If Not ActLst(CnfCnt) = "*" Then
                              ActRow.Item(CnfCnt) = ToDouble(ActLst(CnfCnt))
                            End If
                          Catch ex As Exception
                          End Try
                          Continue For
                        ElseIf ImpTbl.Columns(CnfCnt).DataType Is GetType(Integer) Then
                          Continue For
                        ElseIf ImpTbl.Columns(CnfCnt).DataType Is GetType(String) Then
                          ActRow.Item(CnfCnt) = ActLst(CnfCnt)
                          Continue For
                        End If
                      Next
                      ' Whichever of each naming pair the header provides is used. ConDic.Add
                      ' raises on a repeated conduit name, unlike the coordinate sections, which
                      ' keep the first entry.
                      If ActKey = "[CONDUITS]" Then
                        Dim ActTup As StringPair = New StringPair
                        If ImpTbl.Columns.Contains("FromNode") Then
                          ActTup.Item1 = ActRow.Item("FromNode")
                        ElseIf ImpTbl.Columns.Contains("InletNode") Then
                          ActTup.Item1 = ActRow.Item("InletNode")
                        End If
                        If ImpTbl.Columns.Contains("ToNode") Then
                          ActTup.Item2 = ActRow.Item("ToNode")
                        ElseIf ImpTbl.Columns.Contains("OutletNode") Then
                          ActTup.Item2 = ActRow.Item("OutletNode")
                        End If
                        ConDic.Add(ActLst(0), ActTup)
                      ElseIf ActKey = "[SUBCATCHMENTS]" Then
                        ' Keyed by column 0, with column 2 as the value, using the tables'
                        ' positional layout.
                        DasDic.Add(ActRow.Item(0), ActRow.Item(2))
                      End If
                    End If
                  Loop Until IsInvalid(ConStg)
                  TblLst.Items.Add(TblNam)
                End If
              ElseIf ConStg.StartsWith(";") Then
                ' Do Nothing
              ElseIf ActKey = "[COORDINATES]" Then
                ActSel = StripDouble(ConStg).Split(" ", StringSplitOptions.None).ToList()
                Dim ActLst As List(Of String) = Trimmed(ActSel)
                ActCrd = New Point3d(ToDouble(ActLst(1)), ToDouble(ActLst(2)), 0)
                If Not CrdDic.ContainsKey(ActLst(0)) Then
                  CrdDic.Add(ActLst(0), ActCrd)
                End If
              ElseIf ActKey = "[POLYGONS]" Then
                ActSel = StripDouble(ConStg).Split(" ", StringSplitOptions.None).ToList()
                Dim ActLst As List(Of String) = Trimmed(ActSel)
                ' Each polygon line adds one vertex to the named polygon. The point is dropped if
                ' it equals one already stored for that polygon, and Accept_Click closes the
                ' outline itself.
                ActCrd = New Point3d(ToDouble(ActLst(1)), ToDouble(ActLst(2)), 0)
                If Not GonDic.ContainsKey(ActLst(0)) Then
                  GonDic.Add(ActLst(0), New List(Of Point3d))
                End If
                If Not GonDic(ActLst(0)).Contains(ActCrd) Then
                  GonDic(ActLst(0)).Add(ActCrd)
                End If
              ElseIf ActKey = "[SYMBOLS]" Then
                ActSel = StripDouble(ConStg).Split(" ", StringSplitOptions.None).ToList()
                Dim ActLst As List(Of String) = Trimmed(ActSel)
                ActCrd = New Point3d(ToDouble(ActLst(1)), ToDouble(ActLst(2)), 0)
                If Not SymDic.ContainsKey(ActLst(0)) Then
                  SymDic.Add(ActLst(0), ActCrd)
                End If
              ElseIf ActKey = "[VERTICES]" Then
                ActSel = StripDouble(ConStg).Split(" ", StringSplitOptions.None).ToList()
                Dim ActLst As List(Of String) = Trimmed(ActSel)
                ActCrd = New Point3d(ToDouble(ActLst(1)), ToDouble(ActLst(2)), 0)
                If Not VtxDic.ContainsKey(ActLst(0)) Then
                  VtxDic.Add(ActLst(0), New List(Of Point3d))
                End If
                If Not VtxDic(ActLst(0)).Contains(ActCrd) Then
                  VtxDic(ActLst(0)).Add(ActCrd)
                End If
              End If
            Loop
            ConStr.Close()
          End Using
          ConFil.Close()
        End Using
        SetStatus(ActEdt, "")
        ' Reports the elapsed read time, e.g. "1.2345 Seconds".
        EchoString(ActEdt, "DS> Reading SWMM Input File ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
        FilNam.Text = ImpDlg.FileName
        ' Selects the subcatchment table by name so the grid opens on it.
        TblLst.Text = "SUBCATCHMENTS"
        Cursor = Cursors.Default
        Me.Accept.Enabled = True
      End If
    End Using
  End Sub

  ''' <summary>
  ''' The placeholder is inserted through the clipboard so Paste puts it at the template's caret.
  ''' This replaces whatever the clipboard held.
  ''' </summary>
  Private Sub FldIns_Click(sender As Object, e As EventArgs) Handles FldIns.Click
    Dim FldStg As String = "<" & FldLst.Text & ">"
    My.Computer.Clipboard.SetText(FldStg)
    LabTpl.Focus()
    LabTpl.Paste()
  End Sub

  Private Sub MainForm_FormClosing(sender As Object,
                                 e As FormClosingEventArgs) Handles MyBase.FormClosing
    ' These values are read back in MainForm_Load as the next session's defaults.
    RegPutValue("MapWorks", ObjKey, "AliOpt", AliLst.SelectedIndex)
    RegPutValue("MapWorks", ObjKey, "CatSiz", CatSiz.Text)
    RegPutValue("MapWorks", ObjKey, "ConSiz", ConSiz.Text)
    RegPutValue("MapWorks", ObjKey, "LabTpl", LabTpl.Text)
    RegPutValue("MapWorks", ObjKey, "TabCon", TabCon.SelectedIndex)
  End Sub

  Private Sub MainForm_Load(ByVal sender As Object,
                            ByVal e As System.EventArgs) Handles Me.Load
    If DarkTheme(ActEdt) Then
      Dim ActFrm As Control = Me
      GenForms.SetDark(ActFrm, AppUseBlu)
    End If
    ' On first use the template defaults to the name and area on two lines, with text heights 50
    ' and 20.
    LabTpl.Text = RegGetValue("MapWorks", ObjKey, "LabTpl", "<Name>" & vbCrLf & "<Area>")
    AliLst.SelectedIndex = RegGetValue("MapWorks", ObjKey, "AliOpt", 4)
    CatSiz.Text = RegGetValue("MapWorks", ObjKey, "CatSiz", "50.0")
    ConSiz.Text = RegGetValue("MapWorks", ObjKey, "ConSiz", "20.0")
    ' The stored tab index is read and then overridden with 0, and the tab control is disabled, so
    ' Accept always takes the polygon path.
    TabCon.SelectedIndex = RegGetValue("MapWorks", ObjKey, "TabCon", 0)
    TabCon.SelectedIndex = 0
    TabCon.Enabled = False
  End Sub

  Private Sub ShoHlp_Click(ByVal sender As Object,
                           ByVal e As System.EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt(), ObjKey)
  End Sub

End Class
#End Region

#Region " Control Events "
Partial Public Class EpaSwmmImport
  ' Control actions other than "Click" may be place here.

  Private Sub TblLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TblLst.SelectedIndexChanged
    ' Shows the chosen DatSet table in the grid, which the export buttons below act on.
    FillFromData(CatGrd, DatSet.Tables(TblLst.Text))
    CatGrd.AutoResizeColumns()
    CatGrd.AllowUserToAddRows = False
    TblLbl.Text = ToCase(TblLst.Text, CaseMethod.FirstWordOnly) & ":"
  End Sub

  ''' <summary>
  ''' Each toolbar button passes the grid as currently shown to a shared export helper.
  ''' </summary>
  Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
    SendToBrowser(CatGrd, "")
  End Sub

  Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
    SendToClipboard(CatGrd)
  End Sub

  Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
    SendToExcel(CatGrd, False)
  End Sub

  Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
    SendToFile(CatGrd)
  End Sub

  Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
    SendToTable(CatGrd)
  End Sub

  Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
    SendToWord(CatGrd, False)
  End Sub

End Class
#End Region
