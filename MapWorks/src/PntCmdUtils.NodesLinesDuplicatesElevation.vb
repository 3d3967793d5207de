' Survey-point utility commands: converting picked circles, block inserts, points and position
' markers into survey points, drawing arcs, lines, multilines, polylines or splines through picked
' points, erasing points that share a rounded location key, and resetting point elevations by one
' of five methods. The commands run their edits inside a transaction on the active database and
' commit it once the prompts are done. Option answers are read from the registry under MapWorks
' and written back, so the last choice becomes the next default. Duplicates builds DupRecType
' records and orders them with DupRecComp, and every elevation change in Elevation goes through
' SetElevation so the point symbol is refreshed.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp.GenRegistry

Partial Public Module PntCmdUtils     'Utility Commands for Survey Points ... 
  '------------------------------------------------------------------------
  Public Sub ConvertNodes() 'Converts Blocks, Circles, Points and Positionmarkers to SurveyPoint Objects ...
    Call SetCommandHelp(ActEdt, "")
    ActEdt.WriteMessage(vbLf & "DS> Select Convertable Objects ...")

    ' These are DXF entity names for the selection filter; the Select Case below matches the
    ' managed class names of the same objects instead.
    Dim filVals As String = "CIRCLE,INSERT,POINT,POSITIONMARKER"
    Dim fltLst As New List(Of TypedValue)
    fltLst.Add(New TypedValue(DxfCode.Start, filVals))

    Dim selFlt As New SelectionFilter(fltLst.ToArray)
    Dim selRes As PromptSelectionResult = ActEdt.GetSelection(selFlt)

    If selRes.Status = PromptStatus.OK Then
      Dim objIds As New List(Of ObjectId) '...holds objIds to be deleted ...
      Dim srvPnts As New List(Of SurveyPoint) '...holds survey points ...

      Using actTrn = ActDbs.TransactionManager.StartTransaction
        For Each actId As ObjectId In selRes.Value.GetObjectIds
          Dim srvPnt As New SurveyPoint
          Dim actEnt As Entity = actId.GetObject(OpenMode.ForWrite)
          ' Matching is on the exact runtime class name, so an object whose class name differs
          ' from the four listed keeps the default location of a new SurveyPoint.
          Select Case actEnt.GetType.Name
            Case "BlockReference"
              Dim insRef As BlockReference = actEnt
              srvPnt.Location = insRef.Position
            Case "Circle"
              Dim cirRef As Circle = actEnt
              srvPnt.Location = cirRef.Center
            Case "DBPoint"
              Dim dbPnt As DBPoint = actEnt
              srvPnt.Location = dbPnt.Position
            Case "GeoPositionMarker"
              Dim gpmRef As GeoPositionMarker = actEnt
              srvPnt.Point = gpmRef.Text
              srvPnt.Location = gpmRef.Position
              srvPnt.RawDescription = gpmRef.Notes
          End Select
          ' A location still equal to the origin means either no case matched or the object sits
          ' exactly at 0,0,0; such an object is neither converted nor added to the erase list.
          If Not srvPnt.Location.Equals(New Point3d) Then
            srvPnts.Add(srvPnt)
            objIds.Add(actId)
          End If
        Next actId
        ' Source objects are erased only when DELOBJ is positive; otherwise the originals stay in
        ' the drawing beside the new survey points.
        If Application.GetSystemVariable("DELOBJ") > 0 Then
          ObjectErase(ActDbs, objIds)
        End If
        ' All converted points are added in one call after the loop, not one at a time.
        Call Points.Add(srvPnts, False, "")
        actTrn.Commit()
      End Using
    End If
  End Sub
  '------------------------------------------------------------------------
  Public Sub DrawLinear() 'Draws AutoCAD Linear Entities using Point Information ...
    Call SetCommandHelp(ActEdt, "")

    Using actTrn = ActDbs.TransactionManager.StartTransaction
      ' The model space record is used only by the Arc branch; the other branches draw into
      ' ActSpc.
      Dim modRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
      Dim prpVal As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Object:")
      prpVal.Keywords.Add("Arc")
      prpVal.Keywords.Add("Line")
      prpVal.Keywords.Add("Multiline")
      prpVal.Keywords.Add("Polyline")
      prpVal.Keywords.Add("Spline")
      ' The default keyword comes from the registry and falls back to Line on first use.
      prpVal.Keywords.Default = RegGetValue("MapWorks", "PntDrwLin", "ObjTyp", "Line")

      Dim prpRes As PromptResult = ActEdt.GetKeywords(prpVal)
      If prpRes.Status = PromptStatus.OK Or prpRes.Status = PromptStatus.Keyword Then
        Dim objTyp As String = prpRes.StringResult
        ' The choice is saved before any point is picked, so even an abandoned drawing changes the
        ' next default.
        Call RegPutValue("MapWorks", "PntDrwLin", "ObjTyp", objTyp)
        Select Case objTyp
          Case "Arc"
            ' Each pick passes the previous pick's location as its second argument; the first pick
            ' passes the origin.
            Dim pikFst As Points.PickPoint = Points.SelectPoint("DS> First Point:", New Point3d)
            If pikFst.ValPik Then
              Dim pikSec As Points.PickPoint = Points.SelectPoint("DS> Second Point:", pikFst.PntLoc)
              If pikSec.ValPik Then
                Dim pikThd As Points.PickPoint = Points.SelectPoint("DS> Third Point:", pikSec.PntLoc)
                If pikThd.ValPik Then  'Draw Arc from selected points ...
                  ' The arc passes through the three picks in order: the first is its start, the
                  ' second lies on the arc and the third is its end.
                  Dim actVal As New CircularArc3d(pikFst.PntLoc, pikSec.PntLoc, pikThd.PntLoc)
                  Call AddArc(modRec, actVal)
                End If
              End If
            End If
          Case "Line"
            Dim pikFst As Points.PickPoint = Points.SelectPoint("DS> First Point:", New Point3d)
            If pikFst.ValPik Then
              Dim pikSec As Points.PickPoint = Points.SelectPoint("DS> Second Point:", pikFst.PntLoc)
              If pikSec.ValPik Then  'Draw Line from selected points ...
                Call AddLine(ActSpc, pikFst.PntLoc, pikSec.PntLoc)
              End If
            End If
          ' Multiline, Polyline and Spline share one vertex-collecting loop and split only when
          ' the entity is created.
          Case Else
            Dim pikFst As Points.PickPoint = Points.SelectPoint("DS> Begin Point:", New Point3d)
            If pikFst.ValPik Then
              Dim exiFlg As Boolean = False
              Dim rngLst As New List(Of Point3d)({pikFst.PntLoc})
              ' The loop ends at the first pick whose ValPik is false, so an invalid or cancelled
              ' pick is how the user finishes the vertex list.
              While Not exiFlg
                Dim pikNxt As Points.PickPoint = Points.SelectPoint("DS> Next Point:", rngLst(rngLst.Count - 1))
                If pikNxt.ValPik Then
                  rngLst.Add(pikNxt.PntLoc)
                  ' The temporary preview is wiped and redrawn in colour 7 after every added
                  ' vertex, so only the current path is shown.
                  Call DrawClear(ActEdt)
                  Call DrawLines(ActEdt, rngLst, 7)
                Else
                  exiFlg = True
                End If
              End While
              ' The preview is also cleared when the loop ends after a single point.
              Call DrawClear(ActEdt)

              ' With only the begin point picked, nothing is drawn.
              If rngLst.Count > 1 Then
                ' When OSNAPZ is 1 every vertex is moved to the current ELEVATION value before the
                ' polyline kind is chosen.
                If Application.GetSystemVariable("OSNAPZ") = 1 Then Call SupExtPoint3d.Flatten(rngLst, Application.GetSystemVariable("ELEVATION"))

                Select Case objTyp
                  Case "Multiline"
                    Call AddMline(ActSpc, rngLst)
                  Case "Polyline"
                    ' A flat vertex list becomes a lightweight polyline; otherwise a 3D polyline
                    ' keeps each vertex's own Z.
                    If SupExtPoint3d.IsFlat(rngLst, -1) Then
                      Call AddLwPolyline(ActSpc, rngLst, Nothing)
                    Else
                      Call Add3dPolyline(ActSpc, rngLst)
                    End If
                  Case "Spline"
                    Call AddSpline(ActSpc, rngLst)
                End Select
              End If
            End If
        End Select
      End If
      actTrn.Commit()
    End Using
  End Sub
  '------------------------------------------------------------------------
  Private Structure DupRecType
    ''' <summary>
    ''' Rounded northing and easting, optionally elevation and trimmed description, joined with "¦";
    ''' equal strings mean duplicates.
    ''' </summary>
    Public KeyStr As String
    ''' <summary>
    ''' Object erased when this record is not the first of its key run.
    ''' </summary>
    Public PntOid As ObjectId
    ''' <summary>
    ''' Point number, used as the tie-break in sorting and listed in the removal message.
    ''' </summary>
    Public PntNam As String
  End Structure
  ''' <summary>
  ''' Sorts duplicate records by key, and by point number within a key, so that equal keys sit
  ''' together and the first point of each run is the one kept.
  ''' </summary>
  Private Function DupRecComp(DupOne As DupRecType, DupTwo As DupRecType) As Integer
    ' Ordinal comparison goes by character code, so "10" sorts before "9"; for points 9 and 10
    ' sharing a key, 10 is kept and 9 erased.
    Dim KeyCmp As Integer = String.CompareOrdinal(DupOne.KeyStr, DupTwo.KeyStr)
    If KeyCmp <> 0 Then Return KeyCmp
    Return String.CompareOrdinal(DupOne.PntNam, DupTwo.PntNam)
  End Function
  ''' <summary>
  ''' Gives the survey point a new elevation and writes it to its symbol.
  ''' </summary>
  Private Sub SetElevation(SrvPnt As SurveyPoint, NewElv As Double)
    SrvPnt.Elevation = NewElv
    Points.Update(SrvPnt)
  End Sub
  Public Sub Duplicates() 'Deletes Duplicate Points ...
    Call SetCommandHelp(ActEdt, "")

    Using actTrn = ActDbs.TransactionManager.StartTransaction
      Call EchoString(ActEdt, "DS> Select Points to Evaluate ...", True)
      Dim pnts As List(Of SurveyPoint) = Points.SelectPoints("") '...selects points ...
      ' Requiring two points also guarantees that dupLst(0) exists when the scan starts.
      If pnts.Count > 1 Then '...at least two points must be selected ...
        Call EchoString(ActEdt, "DS> Total of (" & pnts.Count.ToString & ") Points Selected.", True)

        Dim desOpt As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Descriptions Must Match:")
        desOpt.Keywords.Add("Yes")
        desOpt.Keywords.Add("No")
        desOpt.Keywords.Default = RegGetValue("MapWorks", "PntEdtDup", "DesOpt", "Yes")
        desOpt.AllowNone = True
        Dim desRes As PromptResult = ActEdt.GetKeywords(desOpt)
        ' The command goes on only when the prompt returns OK.
        If desRes.Status = PromptStatus.OK Then
          Dim elvOpt As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Consider Elevation:")
          elvOpt.Keywords.Add("Yes")
          elvOpt.Keywords.Add("No")
          elvOpt.Keywords.Default = RegGetValue("MapWorks", "PntEdtDup", "ElvOpt", "Yes")
          Dim elvRes As PromptResult = ActEdt.GetKeywords(elvOpt)
          If elvRes.Status = PromptStatus.OK Then
            ' Both answers are saved only after both prompts have succeeded.
            Call RegPutValue("MapWorks", "PntEdtDup", "DesOpt", desRes.StringResult)
            Call RegPutValue("MapWorks", "PntEdtDup", "ElvOpt", elvRes.StringResult)

            Dim cntVal As Integer = Application.GetSystemVariable("LUPREC")
            ' Coordinates are rounded to LUPREC decimals and padded to ten integer digits; with
            ' LUPREC 2, northings 5000.126 and 5000.1262 both become "0000005000.13" and so match.
            Dim pntFrt As String = IIf(cntVal = 0, "0000000000", "0000000000." & StrDup(cntVal, "0"))
            Dim dupLst As New List(Of DupRecType)
            For Each pnt As SurveyPoint In pnts
              Dim keyStr As String = ""
              If elvRes.StringResult = "Yes" Then
                ' With elevation left out, points that differ only in Z get the same key and count
                ' as duplicates.
                keyStr = Format$(pnt.Northing, pntFrt) & "¦" & Format$(pnt.Easting, pntFrt) & "¦" & Format$(pnt.Elevation, pntFrt)
              Else
                keyStr = Format$(pnt.Northing, pntFrt) & "¦" & Format$(pnt.Easting, pntFrt)
              End If
              ' Descriptions are trimmed so that spaces at either end do not keep two points
              ' apart.
              If desRes.StringResult = "Yes" Then keyStr &= "¦" & Trim$(pnt.RawDescription)
              dupLst.Add(New DupRecType With {.KeyStr = keyStr, .PntOid = pnt.ObjectId, .PntNam = pnt.Point})
            Next

            ' Sorting puts equal keys next to each other, which the single forward scan below
            ' depends on.
            Call dupLst.Sort(AddressOf DupRecComp)
            Dim numLst As New List(Of String)
            Dim objIds As New List(Of ObjectId)
            ' prvKey holds the first record of the current run and moves only when the key
            ' changes, so each run keeps exactly one point and all later ones are marked for
            ' erasing.
            Dim prvKey As DupRecType = dupLst(0)
            For cnt As Integer = 1 To dupLst.Count - 1
              Dim curKey As DupRecType = dupLst(cnt)
              If curKey.KeyStr = prvKey.KeyStr Then
                objIds.Add(curKey.PntOid)
                numLst.Add(curKey.PntNam)
              Else
                prvKey = curKey
              End If
            Next
            If objIds.Count > 0 Then
              Call EchoString(ActEdt, "DS> Removing Duplicates: " & Points.RangeString(numLst), True)
              Call ObjectErase(ActDbs, objIds)
            Else
              Call EchoString(ActEdt, "DS> No Qualifying Duplicates Found !!!" & Points.RangeString(numLst), True)
            End If
          End If
        End If
      Else
        Call EchoString(ActEdt, "DS> Insufficient Number of Points to Compare !!!", True)
      End If
      actTrn.Commit()
    End Using
  End Sub
  '------------------------------------------------------------------------
  Public Sub Elevation() 'Calculates Elevation values for points ...
    Call SetCommandHelp(ActEdt, "")

    Using actTrn = ActDbs.TransactionManager.StartTransaction
      Dim srvPnts As List(Of SurveyPoint) = Points.SelectPoints("") '...selects points

      If srvPnts.Count > 0 Then
        ' Sentinel start values; after one point both hold that point's elevation.
        Dim minVal As Double = Double.MaxValue '...holds minimum value ...
        Dim maxVal As Double = Double.MinValue '...holds maximum value ...
        For Each srvPnt As SurveyPoint In srvPnts
          minVal = Math.Min(minVal, srvPnt.Elevation)
          maxVal = Math.Max(maxVal, srvPnt.Elevation)
        Next srvPnt

        ' The two-decimal range is shown for information only and is not used in any calculation.
        Dim minStr As String = Format$(minVal, "0.00")
        Dim maxStr As String = Format$(maxVal, "0.00")
        Dim maxRng As String = minStr & " > " & maxStr
        Call EchoString(ActEdt, "DS> Current Range: " & maxRng, True)

        Dim curMth As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Set Elevations:")
        curMth.Keywords.Add("Absolute")
        curMth.Keywords.Add("Objects")
        curMth.Keywords.Add("Relative")
        curMth.Keywords.Add("Surface")
        curMth.Keywords.Add("Vertical")
        curMth.AllowNone = True
        curMth.Keywords.Default = RegGetValue("MapWorks", "PntEdtElv", "MthOpt", "Vertical")
        Dim curRes As PromptResult = ActEdt.GetKeywords(curMth)
        ' Both OK and Keyword statuses are accepted as a valid method choice.
        If curRes.Status = PromptStatus.OK Or curRes.Status = PromptStatus.Keyword Then
          Call RegPutValue("MapWorks", "PntEdtElv", "MthOpt", curRes.StringResult)
          Select Case curRes.StringResult
            Case "Absolute"
              Dim absVal As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> New Elevation:")
              Dim absRes As PromptDoubleResult = ActEdt.GetDouble(absVal)
              If absRes.Status = PromptStatus.OK Then
                For Each srvPnt As SurveyPoint In srvPnts
                  Call SetElevation(srvPnt, absRes.Value)
                Next srvPnt
              End If
            Case "Objects"
              For Each srvPnt As SurveyPoint In srvPnts
                ' Each point takes the Z of the object snap found at its location; points where
                ' GetOsnap gives an invalid point keep their elevation.
                Dim actPnt As Point3d = GetOsnap(ActEdt, srvPnt.Location, "", False)
                If SupExtPoint3d.IsValid(actPnt) Then Call SetElevation(srvPnt, actPnt.Z)
              Next
            Case "Relative"
              ' The last relative mode comes from the registry, defaulting to Grade.
              Dim lstOpt As String = RegGetValue("MapWorks", "PntEdtElv", "RelOpt", "Grade")
              Dim pikFst As Points.PickPoint = Points.SelectPoint("DS> Reference Point:", New Point3d)
              If pikFst.ValPik Then '...get first point of line ...
                Dim curFlg As Boolean = False
                ' A keyword answer only switches the mode and prompts again; the loop ends only on
                ' an OK value or a cancel.
                Do While Not curFlg
                  Dim prmStr As String = ""
                  Select Case lstOpt
                    Case "Grade" : prmStr = "Percent Grade"
                    Case "Ratio" : prmStr = "Ratio To One"
                    Case "Slope" : prmStr = "Degree of Slope"
                    Case "Vertical" : prmStr = "Vertical Difference"
                  End Select
                  Dim absVal As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> " & prmStr & ":")
                  absVal.Keywords.Add("Grade")
                  absVal.Keywords.Add("Slope")
                  absVal.Keywords.Add("Ratio")
                  absVal.Keywords.Add("Vertical")
                  absVal.Keywords.Default = lstOpt
                  ' Zero is refused, which keeps Ratio from dividing by zero.
                  absVal.AllowZero = False
                  Dim absRes As PromptDoubleResult = ActEdt.GetDouble(absVal)
                  Select Case absRes.Status
                    Case PromptStatus.Keyword : lstOpt = absRes.StringResult
                    Case PromptStatus.OK
                      For Each srvPnt As SurveyPoint In srvPnts
                        ' Each point's change depends on its distance from the reference point,
                        ' and the result is relative to the reference point's Z, not the point's
                        ' own elevation.
                        Dim curDif As Double = DistanceTo(pikFst.PntLoc, srvPnt.Location, False) '...distance from reference point ...
                        Dim curVal As Double = pikFst.PntLoc.Z '...reference elevation ...
                        Select Case lstOpt
                          ' For a distance of 50: Grade 2 adds 1.0, Ratio 4 adds 12.5 and Slope 45
                          ' adds 50, since tan 45° is 1.
                          Case "Grade" : curVal += (curDif * (absRes.Value / 100))
                          Case "Ratio" : curVal += (curDif / absRes.Value)
                          Case "Slope" : curVal += (curDif * Math.Tan(absRes.Value.ToRadians))
                          ' Vertical adds the same difference to every point regardless of
                          ' distance.
                          Case "Vertical" : curVal += absRes.Value
                        End Select
                        Dim srvLoc As Point3d = srvPnt.Location
                        ' The check is against Location.Z, so points already at the computed value
                        ' are not rewritten.
                        If Not srvLoc.Z.Equals(curVal) Then Call SetElevation(srvPnt, curVal)
                      Next srvPnt
                      curFlg = True
                    Case PromptStatus.Cancel
                      curFlg = True
                  End Select
                Loop
              End If
              ' The mode is saved even when the reference pick failed, carrying the last keyword
              ' into the next run.
              Call RegPutValue("MapWorks", "PntEdtElv", "RelOpt", lstOpt)
            Case "Surface"
              ' The keys returned by KeyArray for GetNameDict are treated as the available surface
              ' names.
              Dim srfLst As New List(Of String)(KeyArray(GetNameDict))
              If srfLst.Count > 0 Then
                Dim srcNam As String = ""
                If srfLst.Count > 1 Then
                  Call ShowTextScreen(ActEdt)
                  Call EchoString(ActEdt, "Defined Surfaces:", True)
                  For cnt As Integer = 1 To srfLst.Count
                    Call EchoString(ActEdt, cnt.ToString.PadLeft(3) & ". " & srfLst(cnt - 1), True)
                  Next
                  Dim srfVal As PromptIntegerOptions = New PromptIntegerOptions(vbCrLf & "DS> Surface:")
                  Dim srfRes As PromptIntegerResult = ActEdt.GetInteger(srfVal)
                  ' A cancelled prompt or a number outside 1 to the list count leaves srcNam
                  ' unset, so nothing is elevated.
                  If srfRes.Status = PromptStatus.OK AndAlso srfRes.Value >= 1 AndAlso srfRes.Value <= srfLst.Count Then
                    srcNam = srfLst(srfRes.Value - 1)
                  End If
                Else
                  srcNam = srfLst(0)
                  Call EchoString(ActEdt, "DS> Only one surface, selection automatic.", True)
                End If
                If GenStrings.IsValid(srcNam) Then
                  Dim pntLst As New List(Of Point3d)
                  ' pntLst is built in the same order as srvPnts because the Z values are read
                  ' back by index after ElevatePoints.
                  For Each srvPnt As SurveyPoint In srvPnts : pntLst.Add(srvPnt.Location) : Next
                  Call ElevatePoints(pntLst, srcNam)
                  For cnt As Integer = 0 To srvPnts.Count - 1
                    Dim srvPnt As SurveyPoint = srvPnts(cnt)
                    ' The new Z for index cnt is taken from the entry ElevatePoints left at that
                    ' same index.
                    Call SetElevation(srvPnt, pntLst(cnt).Z)
                    srvPnts(cnt) = srvPnt
                  Next cnt
                  Call EchoString(ActEdt, "DS> Total of (" & pntLst.Count & ") Points Updated.", True)
                End If
              Else
                Call EchoString(ActEdt, "DS> No Surfaces Defined !!!", True)
              End If
            Case "Vertical"
              Dim offVal As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> Vert Offset:")
              ' A zero offset is refused because it would change nothing.
              offVal.AllowZero = False
              Dim offRes As PromptDoubleResult = ActEdt.GetDouble(offVal)
              If offRes.Status = PromptStatus.OK Then
                For Each srvPnt As SurveyPoint In srvPnts
                  ' The offset is added to each point's own elevation, so differences between the
                  ' points are kept.
                  Call SetElevation(srvPnt, srvPnt.Elevation + offRes.Value)
                Next srvPnt
              End If
          End Select
        End If
      End If
      actTrn.Commit()
    End Using
  End Sub

End Module
