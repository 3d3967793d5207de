' Draws a batch of closed, numbered polyline figures in model space, either as a grid of cells
' covering a picked outline or as boundaries traced from seed points. The user's option and
' starting number are read from and saved back to registry settings so later runs default to them.
' In Grid mode cells are built directly from the GRIDUNIT spacing and kept when a corner falls
' inside the outline. In Labels and Picking modes a name-to-point dictionary is filled first, then
' each point is traced with the editor's boundary tracing, and the resulting polylines are
' appended and named in a second transaction.
Imports MapWorks
Imports DotNetSupp
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Application = Autodesk.AutoCAD.ApplicationServices.Core.Application

Namespace Global.MapWorks
Partial Module FigCmdUtils
#Region "Methods"
    ''' <summary>
    ''' Every prompt is nested under the previous one's OK status, so cancelling any prompt ends the
    ''' command without creating anything.
    ''' </summary>
    Public Sub DrawBatch()
      SetCommandHelp(ActEdt, "")

      Dim S1 As String = "FigMakBat"
      Const S2 As String = "MakOpt"

      Dim pk1 As New PromptKeywordOptions(vbLf & "DS> Create Option: ")
      pk1.Keywords.Add("Grid")
      pk1.Keywords.Add("Labels")
      pk1.Keywords.Add("Picking")
      pk1.AllowNone = True
      ' The default keyword comes from the registry value saved by the last run, falling back to
      ' "Labels" when none is stored.
      pk1.Keywords.Default = CStr(GenRegistry.RegGetValue("TaltaZa", S1, S2, "Labels"))
      Dim r1 As PromptResult = ActEdt().GetKeywords(pk1)
      If (r1.Status = PromptStatus.OK) Then
        ' The chosen option is stored before any further prompt, so it becomes the default next
        ' time even if the command is later cancelled.
        GenRegistry.RegPutValue("TaltaZa", S1, S2, r1.StringResult)
        If (r1.StringResult = "Grid") Then
          ' GRIDUNIT holds the X and Y grid spacing as a 2D point, and each cell is exactly one
          ' spacing wide and one spacing tall.
          Dim GridSpac As Point2d = CType(Application.GetSystemVariable("GRIDUNIT"), Point2d)
          EchoString(ActEdt, "DS> Grid Settings - X: " & GridSpac.X.ToString & "   Y: " & GridSpac.Y.ToString, True)
          Dim pe4 As New PromptEntityOptions(vbLf & "DS> Select Extents Figure: ")
          pe4.SetRejectMessage(vbLf & "DS> Selection Error !")
          ' Only polyline and spline outlines can be picked, since their vertex points serve as
          ' the containment boundary.
          pe4.AddAllowedClass(GetType(Polyline), True)
          pe4.AddAllowedClass(GetType(Polyline2d), True)
          pe4.AddAllowedClass(GetType(Polyline3d), True)
          pe4.AddAllowedClass(GetType(Spline), True)
          Dim re4 As PromptEntityResult = ActEdt().GetEntity(pe4)
          If (re4.Status = PromptStatus.OK) Then
            Dim pi1 As New PromptIntegerOptions(vbCrLf & "DS> Begin Cell Number:")
            ' The starting cell number shares the "BegNum" registry value with Picking mode, so
            ' either mode continues from the number last entered.
            pi1.DefaultValue = CInt(GenRegistry.RegGetValue("TaltaZa", S1, "BegNum", 1))
            Dim ri1 As PromptIntegerResult = ActEdt().GetInteger(pi1)
            If (ri1.Status = PromptStatus.OK) Then
              GenRegistry.RegPutValue("TaltaZa", S1, "BegNum", ri1.Value)
              Dim col1 As New List(Of ObjectId)
              Dim ib1 As Integer = ri1.Value
              Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim btr1 As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                Dim iob1 As ObjectId = re4.ObjectId
                Dim ent1 As Entity = iob1.GetObject(OpenMode.ForRead)
                ' The outline's points form the polygon that every cell corner is tested against.
                Dim whl1 As List(Of Point3d) = ent1.Points(New PointParms(-1))
                ' The minimum corner is rounded with the negated spacing and the maximum with the
                ' plain spacing before the loops walk between them.
                Dim rmix As Double = GenDouble.RoundBy(ent1.GeometricExtents.MinPoint.X, -GridSpac.X)
                Dim rmiy As Double = GenDouble.RoundBy(ent1.GeometricExtents.MinPoint.Y, -GridSpac.Y)
                Dim rmax As Double = GenDouble.RoundBy(ent1.GeometricExtents.MaxPoint.X, GridSpac.X)
                Dim rmay As Double = GenDouble.RoundBy(ent1.GeometricExtents.MaxPoint.Y, GridSpac.Y)
                ' With a spacing of 10 and a rounded range of 0 to 30, ry takes 0, 10, 20 and 30,
                ' so the last row starts on the maximum and extends one spacing beyond it.
                For ry As Double = rmiy To rmay Step GridSpac.Y
                  For rx As Double = rmix To rmax Step GridSpac.X
                    ' Corners are listed lower-left, upper-left, upper-right, lower-right, giving
                    ' a rectangle once the polyline is closed.
                    Dim pts2 As New List(Of Point3d)
                    pts2.Add(New Point3d(rx, ry, 0))
                    pts2.Add(New Point3d(rx, ry + GridSpac.Y, 0))
                    pts2.Add(New Point3d(rx + GridSpac.X, ry + GridSpac.Y, 0))
                    pts2.Add(New Point3d(rx + GridSpac.X, ry, 0))
                    ' A cell is kept as soon as any one of its four corners is reported as
                    ' enclosed by the outline.
                    Dim str2 As Boolean = False
                    For Each ptx As Point3d In pts2
                      If (whl1.Encloses(ptx)) Then
                        str2 = True
                        Exit For
                      End If
                    Next
                    If (str2) Then '  Do a Polyline
                      Dim pln1 As Polyline = btr1.AddPolyline(pts2, Nothing)
                      ' Names are zero-padded to four digits, so 7 becomes "0007", while 12345
                      ' keeps all five digits.
                      GenFigures.SetNameDesc(pln1, New GenStrings.StringPair(ib1.ToString("0000"), ""))
                      pln1.Closed = True
                      col1.Add(pln1.ObjectId)
                      ' Numbers increase only for kept cells, so the sequence has no gaps, running
                      ' row by row from the bottom and left to right within each row.
                      ib1 += 1
                    End If
                  Next
                Next
                trx1.Commit()
              End Using
            End If
          End If
        Else
          Dim pd1 As New PromptDoubleOptions(vbCrLf & "DS> Zoom Height:")
          pd1.AllowZero = True
          pd1.AllowNone = True
          ' A zoom height of zero, which is the default, leaves the view alone during tracing, and
          ' any positive value centres the view on each seed first.
          pd1.DefaultValue = 0
          Dim wzm1 As PromptDoubleResult = ActEdt().GetDouble(pd1)
          If (wzm1.Status = PromptStatus.OK) Then
            ' Keys become figure names and values are seed points, so every name appears at most
            ' once.
            Dim col1 As New Dictionary(Of String, Point3d)
            Select Case r1.StringResult
              Case "Labels" ' Use the Labels to locate the seed object
                Dim plst1 As New List(Of TypedValue)
                ' The selection filter accepts only the listed annotation and block entity types.
                plst1.Add(New TypedValue(CInt(DxfCode.Start),
                            "ATTDEF," & "DIMENSION," & "INSERT," & "LEADER," & "MULTILEADER," &
                            "MTEXT," & "TEXT," & "TOLERANCE"))
                ' Restricting the layout name to CTAB keeps the selection to objects on the
                ' current layout tab.
                plst1.Add(New TypedValue(CInt(DxfCode.LayoutName), Application.GetSystemVariable("CTAB")))
                Dim filx1 As New SelectionFilter(plst1.ToArray)
                Dim sel1 As PromptSelectionResult = ActEdt().GetSelection(filx1)
                If (sel1.Status = PromptStatus.OK) Then
                  Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                    For Each iob As ObjectId In sel1.Value.GetObjectIds
                      Dim ent1 As Entity = iob.GetObject(OpenMode.ForRead)
                      ' The object's text becomes the figure name, and the centre of its extents
                      ' becomes the seed point for boundary tracing.
                      Dim str1 As String = ent1.GetText(False)
                      Dim pt1 As Point3d = ent1.GeometricExtents.Center
                      ' When several labels share the same text, the first one selected supplies
                      ' the seed, and the rest are ignored.
                      If (col1.ContainsKey(str1) = False) Then
                        col1.Add(str1, pt1)
                      End If
                    Next
                    trx1.Commit()
                  End Using
                End If
              Case "Picking" ' PickingMode
                Dim pp1 As New PromptIntegerOptions(vbCrLf & "DS> Begin Number:")
                pp1.DefaultValue = CInt(GenRegistry.RegGetValue("TaltaZa", S1, "BegNum", 1))
                Dim rp1 As PromptIntegerResult = ActEdt().GetInteger(pp1)
                If (rp1.Status = PromptStatus.OK) Then
                  GenRegistry.RegPutValue("TaltaZa", S1, "BegNum", rp1.Value)
                  Dim dpck As Boolean = False
                  Dim npck As Integer = rp1.Value
                  ' Points are collected until a prompt ends without OK, which happens when the
                  ' user presses Enter or cancels.
                  While Not dpck
                    Dim pp2 As New PromptPointOptions(vbCrLf &
                                      "DS> Pick Inside (" & npck & "):")
                    Dim rp2 As PromptPointResult = ActEdt().GetPoint(pp2)
                    If (rp2.Status = PromptStatus.OK) Then
                      ' Keys are consecutive numbers, so every pick gets its own entry. Unlike
                      ' Grid mode, these names are not zero-padded.
                      col1.Add(npck.ToString, rp2.Value)
                      npck += 1
                    Else
                      dpck = True
                    End If
                  End While
                End If
            End Select

            If (col1.Count > 0) Then
              Dim colo As New Dictionary(Of String, ObjectId)

              ' Command echo and prompt messages are switched off while zooming and tracing, and
              ' are switched back on once the first transaction is committed.
              Application.SetSystemVariable("CMDECHO", 0)
              Application.SetSystemVariable("NOMUTT", 1)
              Dim tm1 As DateTime = Now
              EchoString(ActEdt, "DS> Determining Figure Areas ... ", False)
              GenSystem.DoEvents()
              Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim btr1 As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                For Each kvp1 As KeyValuePair(Of String, Point3d) In col1
                  If (wzm1.Value > 0) Then
                    ZoomCenter(ActEdt, kvp1.Value, wzm1.Value)
                  End If
                  ' Islands are not detected, so only the outer boundary around each seed is
                  ' traced.
                  Dim dbc1 As DBObjectCollection = ActEdt().TraceBoundary(kvp1.Value, False)
                  For Each dbo As DBObject In dbc1
                    ' Regions are turned into polylines before being appended, and polylines are
                    ' appended as traced. Other object types are skipped, and so are seeds that
                    ' trace nothing.
                    If (TypeOf dbo Is Region) Then
                      Dim plc1 As DBObjectCollection = CType(dbo, Region).ToPolylines
                      For Each plx1 As Polyline In plc1
                        btr1.AppendEntity(plx1)
                        trx1.AddNewlyCreatedDBObject(plx1, True)
                        ' The figure's name is kept against the new object id, so names can be set
                        ' once the objects are committed.
                        colo.Add(kvp1.Key, plx1.ObjectId)
                      Next
                    ElseIf (TypeOf dbo Is Polyline) Then
                      Dim pln1 As Polyline = dbo
                      btr1.AppendEntity(pln1)
                      trx1.AddNewlyCreatedDBObject(pln1, True)
                      colo.Add(kvp1.Key, pln1.ObjectId)
                    End If
                  Next
                Next
                trx1.Commit()
              End Using
              EchoString(ActEdt, "DS> Determining Figure Areas ... " &
                    (Now.Subtract(tm1).TotalSeconds.ToString("0.0000 Seconds")), True)
              GenSystem.DoEvents()

              Application.SetSystemVariable("NOMUTT", 0)
              Application.SetSystemVariable("CMDECHO", 1)

              ' When every seed fails to trace, the user gets a message instead of a range.
              If (colo.Count > 0) Then
                Dim col2 As New List(Of String)
                Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                  For Each kvp1 As KeyValuePair(Of String, ObjectId) In colo
                    Dim iob1 As ObjectId = kvp1.Value
                    ' Objects are opened for write in a new transaction because naming happens
                    ' after the creating transaction has been committed.
                    Dim ent1 As Entity = iob1.GetObject(OpenMode.ForWrite)
                    GenFigures.SetNameDesc(ent1, New GenStrings.StringPair(kvp1.Key, ""))
                    col2.Add(kvp1.Key)
                  Next
                  trx1.Commit()
                End Using
                If (col2.Count > 0) Then
                  ' The names actually assigned are reported as a range built from the collected
                  ' keys.
                  EchoString(ActEdt, "DS> Range: " & Points.RangeString(col2), True)
                  Exit Sub
                End If
              Else
                EchoString(ActEdt, "DS> No Resulting Figures Created !!!", True)
                Exit Sub
              End If
            Else
              ' This message is reached when a Labels selection finds nothing, or when Picking
              ' ends before a single point is picked.
              EchoString(ActEdt, "DS> No Seed Points Collected !!!", True)
            End If
          End If
        End If
      End If
    End Sub
#End Region
#Region "Figure"
#End Region
#Region "Rectangle"
#End Region
#Region "Grid"
#End Region
#Region "Tools"
#End Region
#Region "Settings"
#End Region
#Region "Assistance"
#End Region
#Region "Commands"
#End Region
#Region "FIGCMDS Module Variables (private to this file)"

#End Region
#Region "FIGCMDS UY Module Variables"

#End Region
#Region "FIGCMDS NY Module Variables"

#End Region

  End Module
End Namespace
