' Interactive point commands that work on the active drawing. Attribute edits one attribute picked
' inside a block. Average moves one chosen survey point to the mean of a selection and erases the
' rest. Centroids adds survey points at the centroids of selected entities. ConvertExplode turns
' proxy entities, and COGO points outside plain AutoCAD, into survey points by exploding them and
' reading their lines and text. Attribute and Centroids keep the last option chosen under MapWorks
' registry keys and offer it as the next default, and each command does its database work inside
' one transaction committed at its end.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenShared
Imports DotNetSupp.GenStrings
Imports Acad = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Cmn = Autodesk.AutoCAD.Runtime.Common
Imports Ext = Autodesk.AutoCAD.Runtime

Partial Public Module PntCmdUtils
#Region "Edit Point / Attributes"
    ''' <summary>
    ''' Edit the selected Point Block Attribute.
    ''' </summary>
    ''' <remarks>Use AutoCAD's Attribute Command.</remarks>
    Public Sub Attribute()
        Call SetCommandHelp(ActEdt)
        Dim peo As New Autodesk.AutoCAD.EditorInput.PromptNestedEntityOptions(vbNewLine & "Select Attribute:")
        ' GetNestedEntity lets the user pick an attribute inside a block reference directly,
        ' returning the nested object's id rather than that of the owning block.
        Dim per As PromptEntityResult = ActEdt.GetNestedEntity(peo)
        If per.Status <> PromptStatus.OK Then Exit Sub
        Dim ObjId As ObjectId = per.ObjectId
        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Opened ForWrite up front because every option changes or erases the attribute; a
            ' pick that is not an AttributeReference falls through and the transaction commits
            ' with nothing changed.
            Dim ent As Entity = CType(ObjId.GetObject(OpenMode.ForWrite), Entity)
            If TypeOf ent Is AttributeReference Then
                Dim att As AttributeReference = CType(ent, AttributeReference)
                Dim pko As New PromptKeywordOptions(vbNewLine & "DS> Option:")
                pko.Keywords.Add("Erase")
                pko.Keywords.Add("Flip")
                pko.Keywords.Add("Lock")
                pko.Keywords.Add("Position")
                pko.Keywords.Add("Rotation")
                pko.Keywords.Add("Text")
                pko.Keywords.Add("Unlock")
                pko.Keywords.Add("Width")
                pko.AllowNone = True
                ' The default keyword is the last option saved under PntEdtAtt\MthOpt, or Position
                ' when nothing has been saved yet.
                pko.Keywords.Default = CStr(RegGetValue("MapWorks", "PntEdtAtt", "MthOpt", "Position"))
                Dim pkr As PromptResult = ActEdt.GetKeywords(pko)
                If pkr.Status = PromptStatus.OK Then
                    ' The choice is saved before it runs, so it becomes the next default even if
                    ' its own sub-prompt is then cancelled.
                    Call RegPutValue("MapWorks", "PntEdtAtt", "MthOpt", pkr.StringResult)
                    Select Case pkr.StringResult

                        Case "Erase" : att.Erase()

                        ' Rotates by pi radians (180 degrees) about the Z axis through the center
                        ' of the attribute's extents, so the text turns upside down within its own
                        ' footprint instead of swinging about its insertion point.
                        Case "Flip" : att.TransformBy(Matrix3d.Rotation(3.14159265359, New Vector3d(0, 0, 1), att.GeometricExtents.Center))

                        Case "Lock" : att.LockPositionInBlock = True

                        Case "Position"
                            Dim ppo As New PromptPointOptions(vbNewLine & "DS> New Point:")
                            ppo.UseBasePoint = True : ppo.BasePoint = att.Position
                            ' Exit Select leaves the attribute unchanged, but the transaction is
                            ' still committed.
                            Dim ppr As PromptPointResult = ActEdt.GetPoint(ppo) : If ppr.Status <> PromptStatus.OK Then Exit Select
                            ' Displacement from the current position to the picked point; a
                            ' position of (10,5) and a pick at (12,8) move the attribute by (2,3).
                            Dim vec As Vector3d = att.Position.GetVectorTo(ppr.Value)
                            att.TransformBy(Matrix3d.Displacement(vec))

                        Case "Rotation"
                            Dim ppo As New PromptPointOptions(vbNewLine & "DS> Rotation Point:")
                            ppo.UseBasePoint = True : ppo.BasePoint = att.Position
                            Dim ppr As PromptPointResult = ActEdt.GetPoint(ppo) : If ppr.Status <> PromptStatus.OK Then Exit Select
                            ' The pick's azimuth is converted to a math angle and the current
                            ' rotation is subtracted, because TransformBy adds to the existing
                            ' rotation; with a current rotation of 0.5 rad and a target of 1.2
                            ' rad, it rotates by 0.7 so the text ends up pointing at the pick.
                            Dim newRot As Double = GenMath.Azimuth2Math(ExtMath.Azimuth(att.Position, ppr.Value)) - att.Rotation
                            att.TransformBy(Matrix3d.Rotation(newRot, New Vector3d(0, 0, 1), att.Position))

                        Case "Text"
                            WindowsRect(ActEdt)
                            Dim newStr As String = InputBox("Attribute Edit:", "Attribute String", att.TextString)
                            ' The text is replaced only when GenStrings.IsValid accepts the entry;
                            ' otherwise the attribute keeps its old string.
                            If Not GenStrings.IsValid(newStr) Then Exit Select
                            att.TextString = newStr

                        Case "Unlock" : att.LockPositionInBlock = False

                        Case "Width"
                            Dim pdo As New PromptDoubleOptions(vbNewLine & "DS> Width Factor:")
                            ' The width factor default is remembered under PntEdtAtt\WidVal and is
                            ' 1.0 the first time.
                            pdo.DefaultValue = CDbl(RegGetValue("MapWorks", "PntEdtAtt", "WidVal", 1.0))
                            Dim pdr As PromptDoubleResult = ActEdt.GetDouble(pdo)
                            If pdr.Status = PromptStatus.OK Then
                                Call RegPutValue("MapWorks", "PntEdtAtt", "WidVal", pdr.Value)
                                att.WidthFactor = pdr.Value
                            End If

                    End Select
                End If
            End If
            tr.Commit()
        End Using
        Exit Sub
    End Sub

    ''' <summary>
    ''' Compute the average coordinates of selected points.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Average()
        Call SetCommandHelp(ActEdt)

        ' loc is assigned only when at least one point is selected; with an empty selection
        ' nothing is drawn, moved or erased.
        Dim loc As Point3d

        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            Call EchoString(ActEdt, "DS> Select Points to Process ...", True)

            ' Query user for selection set.
            Dim spnt As List(Of SurveyPoint) = Points.SelectPoints()

            ' Do we have a selection set?
            If spnt.Count > 0 Then
                Call EchoString(ActEdt, "DS> Total of (" & spnt.Count.ToString & ") Points Selected.", True)

                ' Sum all values.
                Dim count As Integer = spnt.Count
                ' The running sums divide by a count known to be above zero here, so the mean
                ' never divides by zero.
                Dim sumn, sume, sumz As Double
                For Each sp As SurveyPoint In spnt
                    sumn += sp.Northing
                    sume += sp.Easting
                    sumz += sp.Elevation
                Next

                ' Compute average location.
                loc = New Point3d((sume / count), (sumn / count), (sumz / count))

                ' Mark points to average locations and show vectors.
                Call DrawClear(ActEdt)
                For Each pt As SurveyPoint In spnt
                    Dim newpnt As Point3d = pt.Location
                    ' A temporary vector in color 7 is drawn from each point to the mean, and its
                    ' azimuth in DMS and its distance to four decimals are echoed, so the user can
                    ' judge the spread before choosing.
                    Call DrawLine(ActEdt, newpnt, loc, 7)
                    Dim ang As String = GenFormat.FmtDmsAng(Azimuth(newpnt, loc), 0)
                    Dim dist As String = Distance(newpnt, loc, False).ToString("0.0000")
                    Call EchoString(ActEdt, String.Format("P:{0}  A:{1}  D:{2}", pt.Point, ang, dist), True)
                Next
                Call DrawDot(ActEdt, loc, 10)

                ' The user picks which point survives; cancelling leaves every point where it was.
                Dim oid As Points.PickPoint = Points.SelectPoint("DS> Retain Point:")
                If oid.PntOid.IsValid Then
                    Dim oids As New List(Of ObjectId)
                    For Each pt As SurveyPoint In spnt
                        ' Only the matching point is moved to the mean and every other selected
                        ' point is erased; if the picked point is not one of the selection, all
                        ' selected points are erased and none is moved.
                        If pt.ObjectId.Equals(oid.PntOid) Then
                            pt.Location = loc
                            Call Points.Relocate(pt)
                        Else
                            oids.Add(pt.ObjectId)
                        End If
                    Next
                    ObjectErase(ActDbs, oids) ' Erase other selected entities.
                End If
                ' Temporary graphics are cleared whether or not a point was retained.
                Call DrawClear(ActEdt)
            End If

            tr.Commit()
        End Using
        Exit Sub
    End Sub

    ''' <summary>
    ''' Add point(s) to drawing at the object's centroid.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Centroids()
        Call SetCommandHelp(ActEdt)

        Dim ids(0) As TypedValue

        Dim psr As PromptSelectionResult = ActEdt.GetSelection()
        If psr.Status <> PromptStatus.OK Then Exit Sub

        ' The method code passed to Centroid is the position in this list, not in the keyword
        ' prompt: Average=0, Median=1, Standard=2, Extents=3, Inside=4, so Extents sends 3.
        Dim mlst As New List(Of String)(New String() {"Average", "Median", "Standard", "Extents", "Inside"})

        Dim pkr As PromptResult, pko As New PromptKeywordOptions(vbNewLine & "DS> Method ")
        pko.Keywords.Add("Average")
        pko.Keywords.Add("Extents")
        pko.Keywords.Add("Inside")
        pko.Keywords.Add("Median")
        pko.Keywords.Add("Standard")
        pko.Keywords.Default = CStr(RegGetValue("MapWorks", "PntMulCmd", "CenMth", "Standard"))
        pkr = ActEdt.GetKeywords(pko)
        If pkr.Status <> PromptStatus.OK Then Exit Sub
        ' The chosen method becomes the next default under PntMulCmd\CenMth, with Standard on
        ' first use.
        Call RegPutValue("MapWorks", "PntMulCmd", "CenMth", pkr.StringResult)

        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim cenpnts As New List(Of Point3d)
            For Each obj As ObjectId In New ObjectIdCollection(psr.Value.GetObjectIds)
                Dim ent As Entity = CType(obj.GetObject(OpenMode.ForRead), Entity)
                Dim opt As Integer = mlst.IndexOf(pkr.StringResult)
                Dim lp3d As List(Of Point3d) = SupExtEntity.Points(ent, New PointParms(-1))
                Dim p3d As Point3d = SupExtPoint3d.Centroid(lp3d, opt)
                cenpnts.Add(p3d)
            Next
            ' Duplicate centroids are purged, so several entities sharing one centroid yield a
            ' single point.
            SupExtPoint3d.PurgeDups(cenpnts)
            Dim splst As New List(Of SurveyPoint)
            For Each lp3d As Point3d In cenpnts
                ' New points carry only coordinates; number, description and layer come from the
                ' SurveyPoint constructor.
                splst.Add(New SurveyPoint(lp3d))
            Next
            Points.Add(splst)
            tr.Commit()
        End Using

        Exit Sub
    End Sub

    Public Sub ConvertExplode()
        Call SetCommandHelp(ActEdt)
        ' Select only objects that can be displayed as those are the only entities that can be exploded.
        Dim tvs As New List(Of Autodesk.AutoCAD.DatabaseServices.TypedValue)
        ' The DXF type "*" matches any entity; the convertible types are chosen later by the
        ' banlst check, and anything else selected is skipped silently.
        tvs.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(0, "*"))
        ' Only ACAD_PROXY_ENTITY, plus AECC_COGO_POINT when the product is not plain AutoCAD, is
        ' exploded and converted.
        Dim banlst As New List(Of String)({"ACAD_PROXY_ENTITY"})
        If ProductType(ActEdt) <> ProductEnum.AutoCAD Then banlst.Add("AECC_COGO_POINT")
        EchoString(ActEdt, "DS> Select Objects to Explode & Analyze ...", True)
        Dim objs As PromptSelectionResult = ActEdt.GetSelection(New SelectionFilter(tvs.ToArray))
        If objs.Status <> PromptStatus.OK Then Exit Sub
        Dim delids As New List(Of ObjectId)
        Dim splst As New List(Of SurveyPoint)
        Dim objlst As New List(Of ObjectId)(objs.Value.GetObjectIds)
        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each id As ObjectId In objlst
                If banlst.Contains(id.ObjectClass.DxfName) Then
                    Dim layer As String = ""
                    Dim seglst As New List(Of Segment)
                    Dim text As New List(Of PntLabType)
                    Using ent As Entity = CType(id.GetObject(OpenMode.ForWrite), Entity)
                        layer = ent.Layer
                        Dim objs2 As New DBObjectCollection
                        ' Explode returns new objects that are never added to the database; each
                        ' one is disposed after it has been read.
                        ent.Explode(objs2)
                        If objs2.Count > 0 Then
                            For Each obj As Object In objs2
                                ' Dispatches on the uppercased result of SplitLast applied to the
                                ' piece's type name; only LINE, POLYLINE and MTEXT pieces are
                                ' read.
                                Select Case GenStrings.SplitLast(obj.GetType.ToString, "").ToUpper
                                    Case "LINE"
                                        Using line As Line = CType(obj, Line)
                                            Dim seg As New Segment
                                            seg.BegPnt = line.StartPoint
                                            seg.EndPnt = line.EndPoint
                                            seglst.Add(seg)
                                        End Using
                                    Case "POLYLINE"
                                        Using pl As Polyline = CType(obj, Polyline)
                                            ' Only a two-vertex polyline counts as a segment,
                                            ' matching a plain line.
                                            If pl.NumberOfVertices = 2 Then
                                                Dim seg As New Segment
                                                seg.BegPnt = pl.GetPoint3dAt(0)
                                                seg.EndPnt = pl.GetPoint3dAt(1)
                                                seglst.Add(seg)
                                            End If
                                        End Using
                                    Case "MTEXT"
                                        Using mtext As MText = CType(obj, MText)
                                            Dim pl As New PntLabType
                                            pl.PntLoc = mtext.Location
                                            pl.LabStr = mtext.Text
                                            text.Add(pl)
                                        End Using
                                End Select
                                obj.Dispose()
                            Next
                        End If
                    End Using
                    Dim p3d As New Point2d
                    ' The location is the intersection of exactly two segments; any other count
                    ' leaves p3d at its default value, and a point is made only when
                    ' SupExtPoint2d.IsValid accepts p3d.
                    If seglst.Count = 2 Then
                        p3d = seglst(0).IntersectPoint(seglst(1))
                    End If

                    If SupExtPoint2d.IsValid(p3d) Then
                        ' "<Auto>" remains the point number when no whole-number text is found.
                        Dim pnt As String = "<Auto>"
                        Dim elev As Double = 0.0
                        Dim rawdesc As String = ""
                        ' Numeric text containing a dot is read as the elevation, other numeric
                        ' text as the point number, and the rest is joined with spaces into the
                        ' description; texts "1005", "123.45", "IP" and "FND" give point 1005,
                        ' elevation 123.45 and description "IP FND". A later text of the same kind
                        ' overwrites an earlier one.
                        For Each pl As PntLabType In text
                            If IsNumeric(pl.LabStr) Then
                                If pl.LabStr.Contains(".") Then
                                    elev = GenStrings.ToDouble(pl.LabStr)
                                Else
                                    pnt = pl.LabStr
                                End If
                            Else
                                rawdesc &= IIf(GenStrings.IsValid(rawdesc), " ", "") & pl.LabStr
                            End If
                        Next
                        Dim sp As New SurveyPoint
                        sp.Point = pnt
                        sp.Northing = p3d.Y
                        sp.Easting = p3d.X
                        sp.Elevation = elev
                        sp.RawDescription = rawdesc
                        sp.Layer = layer
                        splst.Add(sp)
                        ' Only sources that produced a point are queued for erasing; failures are
                        ' reported and kept.
                        delids.Add(id)
                    Else
                        Call EchoString(ActEdt, "DS> Object [" & id.AsString & "] Unable to determine point location !!!", True)
                    End If
                End If
            Next
            ' Sources are erased only when DELOBJ is above zero, following AutoCAD's own setting
            ' for deleting source objects.
            If Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("DELOBJ") > 0 Then ObjectErase(ActDbs, delids)
            ' Points.Add returns the points it created, so a shorter result than the request
            ' triggers one error message for the whole batch.
            If Points.Add(splst, True).Count < splst.Count Then Call EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)
            tr.Commit()
        End Using
    End Sub

#End Region

End Module
