' Groups the points of a chosen point group into clusters and merges each cluster into one point.
' The clusters are found within a search radius, optionally only among points with the same
' description. GrpLst_SelectedIndexChanged builds the clusters and shows them in WrkGrd, where
' column 0 holds an operation code and its Tag holds the point's ObjectId. The radio options
' choose the merged position, elevation, description and surviving point number. Accept_Click then
' reads only the grid and TotLst, so the grid must be rebuilt before accepting. Every option
' change triggers that rebuild.
Imports Autodesk.AutoCAD.Ant
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.BoundaryRepresentation
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime

Imports DotNetSupp
Imports DotNetSupp.GenDataGrid
Imports MapWorks.AppSupport
Imports MapWorks.AppExtend

Public Class PntEditClusters
    ''' <summary>
    ''' Full contents of the selected group from the last grid rebuild. Accept looks up points by
    ''' ObjectId here, while the clustering loop works on a separate list, so removing entries there
    ''' leaves TotLst whole.
    ''' </summary>
    Private TotLst As List(Of SurveyPoint)
    ''' <summary>
    ''' Also passed to ShowHelp as the help topic key.
    ''' </summary>
    Dim ObjKey As String = "PntEdtClu"                                          'registry key name for this form

    ''' <summary>
    ''' Applies every grid row inside one transaction. Grid columns are 0 operation code, 1 point
    ''' number, 2-4 old northing/easting/elevation, 5-7 new northing/easting/elevation, 8-10 azimuth
    ''' and horizontal and vertical shift, and 11 description.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If WrkGrd.Rows.Count > 0 Then
            Using trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                For Ix As Integer = 0 To WrkGrd.RowCount - 1
                    ' In new-point mode every row is a merged cluster to be added, with its number
                    ' taken from column 1.
                    If PntNew.Checked Then                                  'add a point if new
                        Dim newPnt As New SurveyPoint                       'create the new point object
                        newPnt.Point = WrkGrd(1, Ix).Value
                        newPnt.Northing = WrkGrd(5, Ix).Value
                        newPnt.Easting = WrkGrd(6, Ix).Value
                        newPnt.Elevation = WrkGrd(7, Ix).Value
                        newPnt.RawDescription = WrkGrd(11, Ix).Value
                        newPnt.FullDescription = WrkGrd(11, Ix).Value
                        Dim pntLst As List(Of SurveyPoint) = New List(Of SurveyPoint)({newPnt})
                        ' Add takes a list, so a returned count smaller than the one point
                        ' submitted is reported as a failure for that point.
                        If Points.Add(pntLst, True, "").Count < pntLst.Count Then   'add the new point
                            EchoString(ActEdt, "DS> Error Adding Point [" & newPnt.Point & "]", True)
                        End If
                    Else                                                    'replace/delete existing point
                        ' The Tag is set only on rows built in change mode, for points with
                        ' numeric names.
                        Dim objId As ObjectId = (WrkGrd.Item(0, Ix).Tag)
                        Dim updKey As String = WrkGrd.Item(0, Ix).Value     'get operation code for object
                        If updKey = "C" Then                                'if point changing
                            ' Edits the SurveyPoint object held in TotLst in place, then writes it
                            ' back through Points.Update.
                            Dim pntUpd As SurveyPoint = TotLst(PointList.IndexOf(TotLst, objId))
                            pntUpd.Northing = WrkGrd(5, Ix).Value                'coordinates changing
                            pntUpd.Easting = WrkGrd(6, Ix).Value
                            pntUpd.Elevation = WrkGrd(7, Ix).Value
                            pntUpd.RawDescription = WrkGrd(11, Ix).Value         'description changing
                            pntUpd.FullDescription = WrkGrd(11, Ix).Value
                            Points.Update(pntUpd)                                    'update the point
                        ElseIf updKey = "X" Then                            'if delete point
                            Points.Delete(objId)
                        End If
                    End If
                Next
                ' Commit happens only after all rows; if anything throws first, disposing the
                ' uncommitted transaction aborts every change from this pass.
                trans.Commit()
            End Using
            Me.Close()
        Else
            MsgBox("Nothing to Process", vbExclamation, Me.Text)
        End If
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' New-point rows carry only new coordinates, so the old-coordinate columns (2-4) and shift
    ''' columns (8-10) are hidden in that mode.
    ''' </summary>
    Private Sub ColumnShow()
        Dim iC As List(Of Integer) = New List(Of Integer)({2, 3, 4, 8, 9, 10})  'columns to be shown or not
        For Each iX As Integer In iC
            If PntNew.Checked Then WrkGrd.Columns(iX).Visible = False Else WrkGrd.Columns(iX).Visible = True
        Next
    End Sub

    ''' <summary>
    ''' Changing the description-match rule changes cluster membership, so the grid is rebuilt.
    ''' </summary>
    Private Sub DesMat_CheckedChanged(sender As Object, e As EventArgs) Handles DesMat.CheckedChanged
        GrpLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the radius box with valid input, so the grid is rebuilt once per edit
    ''' rather than on each keystroke.
    ''' </summary>
    Private Sub FndRad_Validated(sender As Object, e As System.EventArgs) Handles FndRad.Validated
        GrpLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Greedy clustering: the first remaining point is the seed, and every other remaining point
    ''' within FndDst of the seed (not of the cluster) joins it. Clusters of one produce no rows.
    ''' Example with radius 1.0: A(0,0), B(0.6,0), C(1.2,0) gives seed A taking B but not C; C is
    ''' then the only point left and is never processed.
    ''' </summary>
    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles GrpLst.SelectedIndexChanged
        Using trans As Transaction = ActDbs.TransactionManager.StartTransaction()
            TotLst = Points.GetGroup(GrpLst.Text)                               'get all the points
            Dim pntLst As List(Of SurveyPoint) = New List(Of SurveyPoint)(TotLst.ToArray()) 'copy for working
            WrkGrd.Rows.Clear()
            If pntLst.Count > 0 Then
                WrkGrd.SuspendLayout()
                ' Each new-mode cluster takes the next number in turn, starting from
                ' Points.GetNext.
                Dim nxtPnt As Integer = Points.GetNext                          'get the starting new point number
                Dim Objs As New List(Of SurveyPoint)                            'point objects
                Dim FndDst As Double = GenStrings.ToDouble(FndRad.Text)         'how far can a point be to be found
                Cursor = Cursors.WaitCursor
                GenSystem.DoEvents()
                ' A single leftover point cannot form a cluster, so the loop stops at one.
                Do While pntLst.Count > 1                                       'while more than one point left in the list
                    Objs.Clear()                                                'clear the temp list for this go
                    Objs.Add(pntLst(0))                                         'start the next loop using the first point
                    pntLst.Remove(Objs(0))                                      'remove it from the main list
                    Dim rmvLst As New List(Of SurveyPoint)                      'build a list of point to remove from the main list
                    Dim sPntLoc As Point3d = Objs(0).Location                   'look for points this far from the start point
                    For Each pnt As SurveyPoint In pntLst                       'check every remaining point
                        Dim Sl As Boolean = True                                'default is ok to add
                        If DesMat.Checked Then                                  'can not add if description does not match
                            ' Case-insensitive comparison against the seed's description only.
                            If pnt.FullDescription.ToUpper <> Objs(0).FullDescription.ToUpper Then Sl = False
                        End If
                        If Sl AndAlso Distance(sPntLoc, pnt.Location, False) < FndDst Then 'if still a match and within the radius
                            Objs.Add(pnt)                                       'then add to the group
                            rmvLst.Add(pnt)                                     'and schedule it for removal from the main list
                        End If
                    Next
                    ' Removal is deferred because changing pntLst inside its own For Each would
                    ' throw.
                    If rmvLst.Count > 0 Then                                    'remove points schedule for removal
                        For Each pnt As SurveyPoint In rmvLst : pntLst.Remove(pnt) : Next
                    End If
                    If Objs.Count > 1 Then                                      'if there is a processing group
                        Dim desTxt As String = ""                               'build description
                        ' Positions within Objs of the lowest- and highest-numbered points; iOp
                        ' picks which of them survives as the changed point.
                        Dim iLn As Integer = PointList.IndexOf(Objs, PointList.LowNumber(Objs))     'i point low number
                        Dim iHn As Integer = PointList.IndexOf(Objs, PointList.HighNumber(Objs))    'i point high number
                        Dim iOp As Integer = IIf(PntLow.Checked, iLn, iHn)      'i point operative number
                        ' Joins distinct trimmed descriptions with spaces, for example EP, EP, TC
                        ' gives "EP TC". A description already found inside the text, even as part
                        ' of a longer one, is skipped.
                        If DesCmb.Checked Then
                            For Each pnt In Objs
                                Dim pntLoc As String = pnt.FullDescription.Trim
                                If Not desTxt.Contains(pntLoc) Then
                                    desTxt &= IIf(desTxt.Length > 0, " ", "")
                                    desTxt &= (pnt.FullDescription.Trim)
                                End If
                            Next
                        ElseIf DesLon.Checked Then
                            desTxt = Objs(iLn).FullDescription
                        Else
                            desTxt = Objs(iHn).FullDescription
                        End If
                        ' Extents are per axis, so MinPoint or MaxPoint need not be a real point:
                        ' (0,5,10) and (3,1,2) give MinPoint (0,1,2).
                        Dim allExt As New Extents3d                             'general extents of selected points
                        Dim nPnts As Integer = 0                                'number of points averaged
                        Dim avgPnt As New SurveyPoint                           'average point
                        For Each pnt As SurveyPoint In Objs                     'Do for every point in the selection window
                            avgPnt.Easting += pnt.Easting                       'build the accumulators
                            avgPnt.Northing += pnt.Northing
                            avgPnt.Elevation += pnt.Elevation
                            nPnts += 1
                            allExt.AddPoint(pnt.Location)                       'creat for general extents
                        Next
                        ' Objs holds at least two points here, so the division always has a
                        ' nonzero count.
                        If nPnts > 0 Then                                       'get the average values
                            avgPnt.Easting /= nPnts : avgPnt.Northing /= nPnts : avgPnt.Elevation /= nPnts 'get the average values
                        End If
                        Dim avgLoc As Point3d = avgPnt.Location                 'average location
                        ' Starts at the origin, which stays the result if no coordinate option is
                        ' checked.
                        Dim nLoc As New Point3d                                 'new location and elevation
                        If CrdAvg.Checked Then
                            nLoc = avgLoc
                        ElseIf CrdLon.Checked Then
                            nLoc = Objs(iLn).Location
                        ElseIf CrdHin.Checked Then
                            nLoc = Objs(iHn).Location
                        ElseIf CrdLov.Checked Then
                            nLoc = allExt.MinPoint
                        ElseIf CrdHiv.Checked Then
                            nLoc = allExt.MaxPoint
                        End If
                        ' Elevation is chosen separately from plan position, so for example an
                        ' averaged position can carry the highest elevation.
                        If ElvAvg.Checked Then
                            nLoc.SetElevAbsolute(avgLoc.Z)
                        ElseIf ElvLon.Checked Then
                            nLoc.SetElevAbsolute(Objs(iLn).Location.Z)
                        ElseIf ElvHin.Checked Then
                            nLoc.SetElevAbsolute(Objs(iHn).Location.Z)
                        ElseIf ElvLov.Checked Then
                            nLoc.SetElevAbsolute(allExt.MinPoint.Z)
                        ElseIf ElvHiv.Checked Then
                            nLoc.SetElevAbsolute(allExt.MaxPoint.Z)
                        End If
                        If PntNew.Checked Then
                            Dim nPnt As Integer = nxtPnt
                            ' Northing is the Y value and easting the X value; the "A" code is
                            ' shown but Accept ignores column 0 in new mode.
                            WrkGrd.Rows.Add("A", nPnt.ToString, "", "", "", nLoc.Y, nLoc.X, nLoc.Z, "", "", "", desTxt)
                            nxtPnt += 1
                        Else                                                    'create the table rows for list
                            For [iN] As Integer = 0 To Objs.Count - 1
                                Dim wSve As SurveyPoint = Objs([iN])              'current point
                                Dim wLoc As Point3d = wSve.Location
                                ' Points with non-numeric names get no row, so Accept neither
                                ' changes nor deletes them.
                                If IsNumeric(wSve.Point) Then
                                    If [iN] = iOp Then                            'if this is the operative point
                                        ' Shows how far the operative point moves, from its old
                                        ' location to the merged one, as azimuth, horizontal
                                        ' distance and height change.
                                        Dim newAzm As String = FmtDmsAng(Azimuth(wLoc, nLoc), FmtAng.Degrees)
                                        Dim newHdi As Double = Distance(wLoc, nLoc, False)
                                        Dim newVdi As Double = nLoc.Z - wLoc.Z   'vertical distance
                                        WrkGrd.Rows.Add("C", wSve.Point, wLoc.Y, wLoc.X, wLoc.Z, _
                                                        nLoc.Y, nLoc.X, nLoc.Z, _
                                                        newAzm, newHdi, newVdi, desTxt) 'show the point
                                    Else
                                        ' Every other member of the cluster is marked for deletion
                                        ' and drawn in red.
                                        WrkGrd.Rows.Add("X", wSve.Point, wLoc.Y, wLoc.X, wLoc.Z, "", "", "", "", "", "", desTxt) 'show the point
                                        For ix As Integer = 0 To WrkGrd.Columns.Count - 1
                                            WrkGrd.Item(ix, WrkGrd.RowCount - 1).Style.ForeColor = Drawing.Color.Red
                                        Next
                                    End If
                                    ' Stores the ObjectId that Accept uses to update or delete
                                    ' this point.
                                    WrkGrd.Item(0, WrkGrd.RowCount - 1).Tag = wSve.ObjectId
                                End If
                            Next
                        End If
                    End If
                Loop
                Cursor = Cursors.Default
                GenSystem.DoEvents()
            End If
            WrkGrd.CurrentCell = Nothing
            WrkGrd.ResumeLayout()
            trans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Hides the form while Points.GroupMakeTemp runs and shows it again afterwards. When that call
    ''' returns true, TempPointGroup is added to the group list and selected.
    ''' </summary>
    Private Sub GrpTmp_Click(sender As Object, e As System.EventArgs) Handles GrpTmp.Click
        FormHide(ActEdt, Me, False)
        Using trans As Transaction = ActDbs.TransactionManager.StartTransaction()
            If Points.GroupMakeTemp Then GrpLst.CheckAdd("TempPointGroup") : GrpLst.Text = "TempPointGroup" 'update list
            trans.Commit()
        End Using
        FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Persists the search radius, which MainForm_Load reads back with "1.0" as the default.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FndRad", FndRad.Text)      'save search radius
    End Sub

    ''' <summary>
    ''' The radius is loaded before the group list is filled because selecting the first group runs
    ''' the clustering, which reads FndRad. Accept stays disabled when the drawing has no point
    ''' groups.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = My.Application.Info.ProductName & " " & Me.Text
        FndRad.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "FndRad", "1.0") 'get search radius
        Using trans As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim pntGrps As List(Of String) = Points.GroupNames()                'names of all point groups
            If pntGrps.Count > 0 Then
                GrpLst.Items.AddRange(pntGrps.ToArray)                          'populate the combo box
                PntGrp.Items.AddRange(pntGrps.ToArray)                          'populate the combo box
                GrpLst.SelectedIndex = 0                                        'set to the first in the list
                Accept.Enabled = True                                           'enable processing button
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Every point, coordinate, elevation and description option funnels into one full rebuild, so
    ''' the grid always matches the current choices.
    ''' </summary>
    Private Sub ParametersChanged(sender As Object, e As System.EventArgs) Handles PntNew.CheckedChanged, PntLow.CheckedChanged, PntHgh.CheckedChanged, _
                  ElvAvg.CheckedChanged, ElvLon.CheckedChanged, ElvHin.CheckedChanged, DesHin.CheckedChanged, CrdAvg.CheckedChanged, CrdLon.CheckedChanged, CrdHin.CheckedChanged, _
                  ElvHiv.CheckedChanged, ElvLov.CheckedChanged, CrdHiv.CheckedChanged, CrdLov.CheckedChanged, DesLon.CheckedChanged, DesCmb.CheckedChanged
        GrpLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub PntNew_CheckedChanged(sender As Object, e As EventArgs) Handles PntNew.CheckedChanged
        ColumnShow()
    End Sub
    ''' <summary>
    ''' Toggling the low/high choice also changes PntNew's partner state, so column visibility is
    ''' re-evaluated here as well.
    ''' </summary>
    Private Sub PntLow_CheckedChanged(sender As Object, e As EventArgs) Handles PntLow.CheckedChanged
        ColumnShow()
    End Sub
    Private Sub PntHgh_CheckedChanged(sender As Object, e As EventArgs) Handles PntHgh.CheckedChanged
        ColumnShow()
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' The toolbar buttons pass the grid as shown, including rows marked for deletion, to shared
    ''' export helpers.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        SendToClipboard(WrkGrd)
    End Sub
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        SendToExcel(WrkGrd, False)
    End Sub
    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        SendToBrowser(WrkGrd, "")
    End Sub
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        SendToFile(WrkGrd)
    End Sub
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(WrkGrd)
    End Sub
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        SendToWord(WrkGrd, False)
    End Sub
End Class
