' Three editor commands work on the vertices of selected arcs, lines, mlines, polylines and
' splines. Each reads vertices through GenFigures.GetData and writes them back through
' GenFigures.SetData inside a transaction. Linear drops interior vertices whose incoming and
' outgoing directions differ by no more than a deflection tolerance. Snap moves vertices onto the
' nearest survey point within a distance tolerance. TagEdit places a temporary MText elevation
' label at every vertex, tied to its figure and vertex index by xdata, then loops over picks and
' keywords until exit and finally erases those labels and their registered application.
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Partial Module FigCmdUtils

  Partial Public Class Vertex

'===========================================================================

    Public Shared Sub Linear()

      '=========================================================================
      ' Main -- Choose points to snap
      '-------------------------------------------------------------------------

      'Set Command Help
      '------------------
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
      '------------------

      Dim SettingsDir As String = "FigVtxLin"  'The directory in registry used for this command

      Dim Ed As Editor = SupExtEditor.ActEdt
      '------------------

      Ed.WriteMessage(vbLf & "DS> Select Figures ...")
      'Collect all the feature figures to be processed
      Dim tFilters As New List(Of TypedValue)
      ' The DXF start filter limits the selection to these figure types, so no other entity ever
      ' reaches the processing loop.
      tFilters.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
      Dim sFilter As New SelectionFilter(tFilters.ToArray())
      Dim psr As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(sFilter)
      If psr.Status <> PromptStatus.OK Then Exit Sub

      Dim pdo As New PromptDoubleOptions(vbNewLine & "DS> Deflection Tolerance:")
      ' The last accepted tolerance is offered as the default, with 0.05 when none is stored yet;
      ' the new value is stored only after the prompt succeeds.
      pdo.DefaultValue = GenRegistry.RegGetValue("MapWorks", SettingsDir, "DefTol", 0.05)
      Dim pdr As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(pdo)
      If pdr.Status <> PromptStatus.OK Then Exit Sub
      GenRegistry.RegPutValue("MapWorks", SettingsDir, "DefTol", pdr.Value)

      Dim FigureIdL As New List(Of ObjectId)(psr.Value.GetObjectIds())

      ' One transaction covers every selected figure, so the edits are kept together only when
      ' Commit is reached.
      Using t As Transaction = ActDbs.TransactionManager.StartTransaction

        For Each FigureId As ObjectId In psr.Value.GetObjectIds

          Dim L As New List(Of Integer)
          Dim P0 As Point3d
          Dim P1 As Point3d
          Dim P2 As Point3d

          Dim Figure As Entity = t.GetObject(FigureId, OpenMode.ForRead)

          '---Collect points, and their azimuth1 
          '---so they can be compared to their azimuth2

          Dim VertexL As List(Of Vertex3d) = GenFigures.GetData(Figure)

          'Find those that are in line and 
          'select only those interior to figure
          For i As Integer = 0 To VertexL.Count - 1

            P1 = VertexL(i).Point

            ' Only interior vertices are tested, so the first and last are never removed, and a
            ' figure with fewer than three vertices yields no candidates.
            If (i > 0) AndAlso (i < (VertexL.Count - 1)) Then

              P2 = VertexL(i + 1).Point
              ' az2 reverses the azimuth from P1 back to P0, giving the direction of travel into
              ' P1, while az1 is the direction out toward P2; on a straight run the two match.
              Dim az2 As Double = GenMath.AzimuthNormal(GenDouble.Add(Azimuth(P1, P0), 180))
              Dim az1 As Double = Azimuth(P1, P2)
              Dim dAz As Double = Math.Abs(az2 - az1)
              ' The difference is folded into 0 to 180 so directions either side of north compare
              ' correctly: az2 = 359.9 and az1 = 0.1 give 359.8, folded to 0.2.
              If dAz > 180 Then dAz = 360 - dAz

              ' With the default 0.05, the 0.2 case above is kept while a deflection of 0.03 marks
              ' the vertex. Every test uses the original neighbours, so consecutive collinear
              ' vertices are all judged before any is removed.
              If GenDouble.FuzzEqual(dAz, 0, pdr.Value) Then L.Add(i)

            End If

            ' P0 trails one vertex behind; at i = 0 this assignment seeds it before the first
            ' interior test.
            P0 = P1

          Next

          'L now has all the in-line vertices.
          '---Display temporary marks and prompt user to complete the delete.
          '---Only if user approves the figure modifications do we write them.

          If L.Count > 0 Then

            ' Markers are drawn only when the display toggle is on; the vertices are removed
            ' either way.
            If MapDefault.DisGlyTog Then

              For Each k As Integer In L

                SupExtEditor.DrawDot(SupExtEditor.ActEdt, VertexL(k).Point, 4)

              Next

              SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Use GMCLEAR to remove temporary markers !!!", True)

            End If

            'Erase In-Line Points from figure

            L.Reverse()
            ' L was filled in ascending order and reversed above, so removals run from the highest
            ' index down and each RemoveAt leaves lower indices valid. Removing 2 and then 5 in
            ' ascending order would delete the original vertex 6.
            For Each k As Integer In L

              VertexL.RemoveAt(k)

            Next

            ' Only figures with at least one collinear vertex are rewritten.
            GenFigures.SetData(Figure, VertexL)

          End If

        Next

        t.Commit()

      End Using

    End Sub

'===========================================================================

    Public Shared Sub Snap()

      '=========================================================================
      ' Main -- Choose point to snap
      '-------------------------------------------------------------------------

      'Set Command Help
      '------------------
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
      '------------------

      Dim SettingsDir As String = "FigSnpPts"  'The directory in registry used for this command

      ' The transaction is opened before the prompts and committed even when a prompt is
      ' cancelled, in which case nothing has been changed.
      Using t As Transaction = ActDbs.TransactionManager.StartTransaction

        'Collect all the feature figures to be processed
        '------------------

        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")

        Dim tFilters As New List(Of TypedValue)
        tFilters.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim sFilter As New SelectionFilter(tFilters.ToArray())
        Dim psr As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(sFilter)
        If psr.Status = PromptStatus.OK Then

          'Ask for snap tolerance
          '------------------

          Dim pdo As New PromptDistanceOptions(vbNewLine & "DS> Snap Tolerance:")
          pdo.AllowZero = True
          ' AllowZero lets 0 be entered, which snaps only vertices lying exactly on a survey
          ' point; 0.01 is the default until a value is stored.
          pdo.DefaultValue = GenRegistry.RegGetValue("MapWorks", SettingsDir, "TolVal", 0.01)
          Dim pdr As PromptDoubleResult = SupExtEditor.ActEdt().GetDistance(pdo)
          If pdr.Status = PromptStatus.OK Then

            Dim pko As New PromptKeywordOptions(vbNewLine & "DS> Grade Remaining Points:")
            pko.Keywords.Add("Yes")
            pko.Keywords.Add("No")
            pko.Keywords.Default = GenRegistry.RegGetValue("MapWorks", SettingsDir, "GrdOpt", "No")
            Dim pkr As PromptResult = SupExtEditor.ActEdt().GetKeywords(pko)
            ' Both OK and Keyword status are accepted as an answer to the Yes/No prompt.
            If pkr.Status = PromptStatus.OK Or pkr.Status = PromptStatus.Keyword Then

              'Save GUI settings
              '------------------

              GenRegistry.RegPutValue("MapWorks", SettingsDir, "TolVal", pdr.Value)
              ' Settings are saved only once both the tolerance and the grade answer are in.
              GenRegistry.RegPutValue("MapWorks", SettingsDir, "GrdOpt", pkr.StringResult)

              'Process the figures
              '------------------

              For Each FigureId As ObjectId In psr.Value.GetObjectIds       'Each figure in selection

                Dim AdjustFigure As Boolean = False
                Dim Figure As Entity = t.GetObject(FigureId, OpenMode.ForWrite)

                '---COLLECT POINTS
                'Collect data for possible vertex targets
                'after expanding the search window by the tolerance plus 10%.

                Dim SurveyPointsL As List(Of SurveyPoint) = Points.GetCrossing(SupExtExtents3d.ExpandBy(Figure.GeometricExtents, pdr.Value * 1.1))

                '---SNAP VERTICES

                Dim VertexL As List(Of Vertex3d) = GenFigures.GetData(Figure)

                ' Survey points were gathered from the figure's extents widened by 110% of the
                ' tolerance (0.011 for 0.01), so a vertex on the edge of the extents can still
                ' reach a point up to the tolerance beyond it.
                For Each V As Vertex3d In VertexL   'Each selected vertex
                  Dim pB As New Point3d
                  ' Double.MaxValue means no candidate yet; with no survey points in the window it
                  ' stays there and the vertex is left as is.
                  Dim DistMin As Double = Double.MaxValue

                  For Each Sp As SurveyPoint In SurveyPointsL
                    Dim Dist As Double = SupExtPoint3d.DistanceTo(V.Point, Sp.Location, False)
                    ' Strict less-than keeps the first of several equally distant points.
                    If Dist < DistMin Then
                      pB = Sp.Location
                      DistMin = Dist
                    End If
                  Next
                  ' Only the single nearest point counts: with tolerance 0.01 a nearest point
                  ' 0.008 away is taken, and one 0.012 away leaves the vertex unchanged.
                  If DistMin <= pdr.Value Then  'Find target point within proximity
                    V.Point = pB
                    AdjustFigure = True
                  End If

                Next

                ' Answering Yes writes the vertex list back even when no vertex moved; when a
                ' vertex did move as well, SetData runs a second time on the next line.
                If pkr.StringResult = "Yes" Then GenFigures.SetData(Figure, VertexL)
                If AdjustFigure Then GenFigures.SetData(Figure, VertexL)

              Next  'Figures to be processed

            End If

          End If

        End If

        t.Commit()

      End Using

    End Sub

'============================================================================
'============================================================================

    Public Shared Sub TagEdit()

      'Set Command Help
      '------------------
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
      '------------------

      SupExtEditor.ActEdt().WriteMessage(vbLf & "DS> Select Figures ...")

      Dim tFilters As New List(Of TypedValue)
      tFilters.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
      Dim sFilter As New SelectionFilter(tFilters.ToArray())
      Dim psr As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(sFilter)

      If psr.Status = PromptStatus.OK Then

        '---Need to create and label regapp entry

        Dim g_s_XDAPPL As String = "DSMW_TEMPTAG"
        ' Ids of every tag created in this run; the Decimals option and the final erase work from
        ' this list only.
        Dim TextIdL As New List(Of ObjectId)
        ' LUPREC is the drawing's linear unit precision, used as the starting number of decimals
        ' for every tag.
        Dim Unit As Integer = CInt(Application.GetSystemVariable("LUPREC"))

        Using t As Transaction = ActDbs.TransactionManager.StartTransaction

          Dim ms As BlockTableRecord = SupExtDatabase.ModelSpace(ActDbs, OpenMode.ForWrite)
          ' The application name is registered before any xdata naming it is attached to the tags.
          SupExtDatabase.RegAppAdd(ActDbs, g_s_XDAPPL)

          '---Create and label texts

          For Each FigureId As ObjectId In psr.Value.GetObjectIds

            Dim VertexPointL As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(FigureId.GetObject(OpenMode.ForRead)))

            For i As Integer = 0 To VertexPointL.Count - 1

              Using Text As New MText
                Text.SetDatabaseDefaults()
                Text.Location = VertexPointL(i)
                ' With LUPREC 3, a vertex Z of 12.34567 is shown as 12.346.
                Text.Contents = VertexPointL(i).Z.ToString("F" & Unit.ToString)
                ms.AppendEntity(Text)
                t.AddNewlyCreatedDBObject(Text, True)

                ' The xdata links the tag to its source: 1001 holds the application name, 1005 the
                ' figure's handle and 1071 the zero-based vertex index; the pick path below reads
                ' items 1 and 2.
                SupExtEntity.XdataSet(Text, {1001, 1005, 1071}, {g_s_XDAPPL, FigureId.Handle, i})

                TextIdL.Add(Text.ObjectId)

              End Using

            Next

          Next

          t.Commit()

        End Using

        '---Select tag to modify

        Dim Flag As Boolean = False

        ' Each pass handles one pick or keyword. Only eXit, or a status other than OK or Keyword,
        ' ends the loop; every early exit jumps to NextAction to prompt again.
        While Not Flag

          Dim per As New PromptEntityOptions(vbLf & "DS> Select Tag or :")
          per.Keywords.Add("Copy")
          per.Keywords.Add("Decimals")
          per.Keywords.Add("Move")
          per.Keywords.Add("Rotate")
          per.Keywords.Add("eXit")
          per.Keywords.Default = "eXit"
          per.SetRejectMessage("DS> Selected Object Was Not Mtext !!!")
          ' Only MText can be picked, and AllowNone lets Enter through so the loop can end.
          per.AddAllowedClass(GetType(MText), True)
          per.AllowNone = True
          Dim per_r As PromptEntityResult = SupExtEditor.ActEdt().GetEntity(per)

          If per_r.Status = PromptStatus.OK Then

            Using t As Transaction = ActDbs.TransactionManager.StartTransaction

              Dim Mtx As MText = per_r.ObjectId.GetObject(OpenMode.ForWrite)

              'Get vertex element number from extended data

              Dim typ() As Short = Nothing
              Dim dum() As Object = Nothing
              SupExtEntity.XdataGet(Mtx, g_s_XDAPPL, typ, dum)
              ' MText without this application's xdata, or with fewer than three items, is
              ' refused; leaving via GoTo disposes the transaction without Commit.
              If dum Is Nothing OrElse dum.Length < 3 Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Selected Mtext Is Not A Tag !!!", True)
                GoTo NextAction
              End If

              'Get figure from extended data and determine the elevation from selected figure
              'for selected vertex in mtext. Note elevation is list from zero

              Dim FigureId As ObjectId = SupExtObjectId.ObjMix2Oid(dum(1))
              Dim Figure As Entity = FigureId.GetObject(OpenMode.ForRead)
              Dim ElevL As List(Of Double) = Vertex3dList.Elevations(GenFigures.GetData(Figure))

              ' Pos indexes the elevation list directly, relying on the figure still having the
              ' vertices it had when the tag was made.
              Dim Pos As Integer = CInt(dum(2))

              Dim pdo As New PromptDoubleOptions(vbNewLine & "DS> New Elevation:")
              ' The figure's current elevation for that vertex is offered as the default.
              pdo.DefaultValue = ElevL(Pos)
              Dim pdr As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(pdo)
              If pdr.Status = PromptStatus.OK Then

                ElevL(Pos) = pdr.Value
                ' The full elevation list with one changed entry replaces the figure's elevations,
                ' and the tag text is reformatted with the current number of decimals.
                GenFigures.SetElevList(Figure, ElevL)
                Mtx.Contents = pdr.Value.ToString("F" & Unit.ToString)
                SupExtPoint3d.SetElevAbsolute(Mtx.Location, pdr.Value)

              End If

              ' Commit runs even after a cancelled elevation prompt, in which case nothing was
              ' changed.
              t.Commit()

            End Using

          Else

            If per_r.Status = PromptStatus.Keyword Then

              Select Case per_r.StringResult

                Case "Copy"  'Copy text value

                  Dim ppo As New PromptPointOptions(vbNewLine & "DS> Copy Point Elev:")
                  Dim ppr As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppo)
                  If ppr.Status <> PromptStatus.OK Then GoTo NextAction
                  System.Windows.Forms.Clipboard.Clear()
                  ' The Z of the picked point, not a tag's contents, goes to the clipboard.
                  System.Windows.Forms.Clipboard.SetText(ppr.Value.Z)
                  SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Value of (" & ppr.Value.Z & ") copyied to clipboard", True)

                Case "Decimals"

                  Dim pir As PromptIntegerResult
                  Dim pio As New PromptIntegerOptions(vbNewLine & "DS> Decimal Places:")
                  pio.DefaultValue = Unit
                  pir = SupExtEditor.ActEdt().GetInteger(pio)
                  If pir.Status <> PromptStatus.OK Then GoTo NextAction
                  ' Tags are rewritten only when the number of decimals changes; going from 2 to 4
                  ' turns a Z of 101.5 into 101.5000.
                  If pir.Value <> Unit Then

                    Unit = pir.Value

                    Using t As Transaction = ActDbs.TransactionManager.StartTransaction

                      For Each TextId As ObjectId In TextIdL

                        Dim TagText As MText = TextId.GetObject(OpenMode.ForWrite)
                        ' The text is rebuilt from the tag's own insertion Z rather than from the
                        ' figure.
                        TagText.Contents = TagText.Location.Z.ToString("F" & Unit.ToString)

                      Next

                      t.Commit()

                    End Using

                  End If

                Case "Move"  'Move Text  :  MText contents Z component must be changed

                  '---Get tags

                  Dim tagPsr As PromptSelectionResult
                  Dim tagFilters As New List(Of TypedValue)

                  tagFilters.Add(New TypedValue(DxfCode.Start, "MTEXT"))
                  ' Filtering on the application name limits the selection to MText carrying this
                  ' command's xdata.
                  tagFilters.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, g_s_XDAPPL))
                  Dim tagFilter As New SelectionFilter(tagFilters.ToArray())

                  tagPsr = SupExtEditor.ActEdt().GetSelection(tagFilter)
                  If tagPsr.Status <> PromptStatus.OK Then GoTo NextAction
                  Dim pdo As New PromptPointOptions(vbNewLine & "DS> Starting Point:")
                  Dim pdr As PromptPointResult = SupExtEditor.ActEdt().GetPoint(pdo)
                  If pdr.Status <> PromptStatus.OK Then GoTo NextAction

                  Using t As Transaction = ActDbs.TransactionManager.StartTransaction

                    ' Moved tags keep their object ids, so the final erase still finds them.
                    SupExtEditor.DragMove(SupExtEditor.ActEdt(), tagPsr.Value, pdr.Value)

                    t.Commit()

                  End Using

                Case "Rotate"  'Rotate Text

                  Dim tagPsr As PromptSelectionResult
                  Dim tagFilters As New List(Of TypedValue)

                  tagFilters.Add(New TypedValue(DxfCode.Start, "MTEXT"))
                  tagFilters.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, g_s_XDAPPL))
                  Dim tagFilter As New SelectionFilter(tagFilters.ToArray())

                  tagPsr = SupExtEditor.ActEdt().GetSelection(tagFilter)
                  If tagPsr.Status <> PromptStatus.OK Then GoTo NextAction

                  Dim pdo As New PromptDoubleOptions(vbNewLine & "DS> New Angle (Azimuth):")
                  Dim pdr As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(pdo)
                  If pdr.Status <> PromptStatus.OK Then GoTo NextAction
                  ' The entered azimuth is converted by GenMath.Azimuth2Math before being stored
                  ' as the MText rotation.
                  Dim Angle As Double = GenMath.Azimuth2Math(pdr.Value)

                  Using t As Transaction = ActDbs.TransactionManager.StartTransaction

                    For Each TextId As ObjectId In tagPsr.Value.GetObjectIds

                      Dim TagText As MText = TextId.GetObject(OpenMode.ForWrite)
                      TagText.Rotation = Angle

                    Next
                    t.Commit()

                  End Using

                Case "eXit"

                  Flag = True

                ' Any other keyword does nothing and the loop prompts again.
                Case Else

              End Select

            Else

              ' Any status other than OK or Keyword, such as Enter or cancel, ends the loop.
              Flag = True

            End If

          End If

NextAction:

        End While

        '---Erase tags

        Using t As Transaction = ActDbs.TransactionManager.StartTransaction
          ' Every tag created in this run is erased, including moved or rotated ones, in its own
          ' committed transaction before the application is removed.
          SupExtDatabase.ObjectErase(ActDbs, TextIdL)
          t.Commit()
        End Using

        '---Unregistry

        Using t As Transaction = ActDbs.TransactionManager.StartTransaction
          ' The application is removed only after the tags that carried its xdata have been erased
          ' and committed.
          SupExtDatabase.RegAppDel(ActDbs, g_s_XDAPPL)
          t.Commit()
        End Using

      End If  'Select valid objects

    End Sub

'===========================================================================

  End Class

'===========================================================================

End Module
