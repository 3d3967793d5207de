' Imports a LandXML file into the active AutoCAD drawing. Check boxes on the dialog choose what to
' read: survey points and groups, alignments, pipe networks, parcels, plan features, and surfaces
' with their breaklines, boundaries, contours and data points. Accept_Click loads the file and
' binds the root namespace to the prefix lx for every XPath query. It then reads the unit scale
' and creating application and runs each enabled section in a fixed order inside one transaction,
' which is committed only at the end. Points parsed first are reused by parcels whose geometry
' refers to them by name. Toggles and layer names are restored from the registry on load and saved
' back on closing.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Xml
Imports DotNetSupp

Public Class AppXmlImport

    ''' <summary>
    ''' Set to False only at the end of MainForm_Load, so it is True while the form is still
    ''' initializing.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Registry subkey for the saved dialog settings, also passed to ShowHelp as the help topic.
    ''' </summary>
    Private ObjKey As String = "DwgXmlImp"
    ''' <summary>
    ''' Runs the whole import. Nothing is written until tr.Commit near the end. An exception in any
    ''' section, such as .Value on a required attribute that is absent, leaves the drawing unchanged
    ''' because the Using block disposes the uncommitted transaction. The form then stays open,
    ''' since Me.Close is never reached.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        'Check input file
        If Not GenStrings.IsValid(FilNam.Text) OrElse Not System.IO.File.Exists(FilNam.Text) Then
            ' The dialog stays open so another file can be chosen.
            MsgBox("No Input File Designated", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        ' Runs before the transaction starts, and only when pipe networks will be imported.
        If PipTog.Checked Then WipeoutFrames(ActEdt, False)
        ' t1 timestamps the start; the closing echo reports Now minus t1 in seconds.
        Dim t1 As Date = Now

        EchoString(ActEdt, "DS> Importing LandXML File ... ", False)
        GenSystem.DoEvents()

        ' One transaction spans every section, and model space is opened for write once and shared
        ' by all sections that append entities.
        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim ms As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            'Get the top level XmlElement
            Dim doc As New XmlDocument()
            doc.Load(FilNam.Text)
            ' Normalize merges adjacent text nodes, so InnerText of coordinate elements reads as
            ' one string.
            doc.Normalize()
            Dim nam As XmlElement = doc.DocumentElement

            'Define namespace used by schema
            Dim man As New XmlNamespaceManager(doc.NameTable)
            ' LandXML elements sit in the root's default namespace, which XPath cannot match
            ' without a prefix. Binding lx to the root's own URI lets the same queries work
            ' whatever schema URI the file declares.
            man.AddNamespace("lx", doc.DocumentElement.NamespaceURI)

            'Fetch important header information
            Dim unt As Double = 1 'multiply by onto drawing units
            Dim uns As XmlNodeList = nam.SelectNodes(".//lx:Units", man)
            If uns.Count > 0 Then
                ' The first child of the first Units element carries the unit attributes.
                ' linearUnit is required; diameterUnit falls back to an empty string.
                With uns(0).FirstChild
                    Dim dist As String = .Attributes.GetNamedItem("linearUnit").Value
                    Dim dimen As String = SupExtXmlFile.TryFetch(.Attributes, "diameterUnit", "")
                    unt = UnitScale(UnitValue(dimen), UnitValue(dist))
                End With
            End If

            'Fetch the creating application
            Dim apd As String = ""
            Dim xml As String = ""
            With nam.SelectNodes(".//lx:Application", man)(0)
                If .Attributes.Count > 0 Then
                    apd = SupExtXmlFile.TryFetch(.Attributes, "desc", "")
                    xml = SupExtXmlFile.TryFetch(.Attributes, "version", "")

                End If

            End With

            'Import Survey Points
            Dim ptl As New List(Of SurveyPoint)
            If PntTog.Checked Then
                'Use a grand dictionary for groups
                Dim gpd As New Dictionary(Of String, List(Of String))

                'Use XPath search to find all points regardless of where they are
                Dim cpn As XmlNodeList = nam.SelectNodes(".//lx:CgPoints", man)
                ' Every CgPoints element anywhere in the file is visited, together with every
                ' CgPoint beneath it.
                For Each cpp As XmlNode In cpn
                    Dim cga As XmlNodeList = cpp.SelectNodes(".//lx:CgPoint", man)
                    For Each cgn As XmlNode In cga
                        ' A CgPoint whose text GenStrings.IsInvalid rejects carries no coordinates
                        ' and is read as a group membership. Its pntRef names a point, which is
                        ' filed under the name attribute of the CgPoint's parent element.
                        If GenStrings.IsInvalid(cgn.InnerText) Then
                            Dim gnm As String = cgn.ParentNode.Attributes("name").InnerText
                            Dim pnm As String = cgn.Attributes("pntRef").Value
                            If Not gpd.ContainsKey(gnm) Then
                                gpd.Add(gnm, New List(Of String)({pnm}))
                            Else
                                gpd(gnm).Add(pnm)
                            End If

                        Else
                            Dim pnt As New SurveyPoint
                            ' Coordinates are read as northing, easting, elevation; as the next
                            ' lines show, Str2P3D returns northing in Y and easting in X.
                            Dim loc As Point3d = Str2P3D(cgn.InnerText, "NEZ")
                            pnt.Point = cgn.Attributes.GetNamedItem("name").Value
                            pnt.Northing = loc.Y
                            pnt.Easting = loc.X
                            pnt.Elevation = loc.Z
                            ' GetNamedItem returns Nothing when there is no code attribute. .Value
                            ' then throws, and the empty Catch leaves both descriptions unset
                            ' instead of stopping the import.
                            Try
                                pnt.RawDescription = cgn.Attributes.GetNamedItem("code").Value
                                pnt.FullDescription = pnt.RawDescription
                            Catch ex As Exception

                            End Try
                            ' Every imported point takes its layer name from the PntLay box.
                            pnt.Layer = PntLay.Text
                            ptl.Add(pnt)

                        End If

                    Next

                Next

                ' All coordinate points are passed in one batch; groups are created only
                ' afterwards, from the collected names.
                Points.Add(ptl, False, "")

                'Add groups and points
                If gpd.Count > 0 Then
                    ' Each group is created first and then given its list of point names.
                    For Each kvp As KeyValuePair(Of String, List(Of String)) In gpd
                        Points.GroupAdd(kvp.Key)
                        Points.GroupPointsAdd(kvp.Key, kvp.Value)
                    Next

                End If

            End If

            'Import Alignments
            If AliTog.Checked Then
                ' The layer is resolved once and shared by all alignments from the file.
                Dim lid As ObjectId = LayerAdd(ActDbs, AliLay.Text, -1)
                Dim aln As List(Of String) = Alignments.GetList
                ' aup holds upper-cased names of existing alignments, so the duplicate test
                ' further down ignores case.
                Dim aup As List(Of String) = GenStrings.ToUpper(aln)
                Dim als As XmlNodeList = nam.SelectNodes(".//lx:Alignments", man)
                For Each all As XmlNode In als
                    'Then for each defined alignment loop for horizontal data
                    Dim anl As XmlNodeList = all.SelectNodes(".//lx:Alignment", man)
                    For Each aln2 As XmlNode In anl
                        Dim pnt As New List(Of Vertex3d)
                        Dim lns As XmlNode = aln2.SelectSingleNode(".//lx:CoordGeom", man)
                        ' Each child of CoordGeom is one segment with Start and End, and a Curve
                        ' also has Center and a rot attribute. Segments are taken to follow one
                        ' another, so only the first segment contributes its start point.
                        For Each fp As XmlNode In lns.ChildNodes
                            Dim blg As Double = 0
                            Dim stt As XmlNode = fp.SelectNodes(".//lx:Start", man)(0)
                            Dim ent As XmlNode = fp.SelectNodes(".//lx:End", man)(0)
                            Dim p1 As Point3d = Str2P3D(stt.InnerText, "NE")
                            Dim p2 As Point3d = Str2P3D(ent.InnerText, "NE")
                            ' Bulge sign follows rotation: cw gives a negative bulge and ccw a
                            ' positive one. Any other rot value leaves 0, which draws a straight
                            ' segment. The magnitude comes from the arc through both ends about
                            ' the center.
                            If fp.Name = "Curve" Then
                                Dim cen As Point3d = Str2P3D(fp.SelectNodes(".//lx:Center", man)(0).InnerText, "NE")
                                Dim arc As CircularArc3d = CircularArcBy.CenterEnds(p1, cen, p2)
                                If fp.Attributes("rot").InnerText = "cw" Then
                                    blg = -Math.Abs(BulgeFactor(arc))
                                ElseIf fp.Attributes("rot").InnerText = "ccw" Then
                                    blg = +Math.Abs(BulgeFactor(arc))
                                End If

                            End If

                            ' Worked trace: a Line from A to B followed by a Curve from B to C
                            ' gives vertices A, B, C. A gets bulge 0 from the Line, B gets the
                            ' arc's bulge from the Curve, and C keeps 0.
                            If pnt.Count = 0 Then
                                Dim sp As New Vertex3d With {.Point = p1}
                                pnt.Add(sp)
                            End If

                            Dim pk As New Vertex3d With {
                                .Point = p2
                                }
                            pnt.Add(pk)
                            ' A bulge belongs to its segment's start vertex, which is second from
                            ' last once the end vertex has been added.
                            pnt(pnt.Count - 2).Bulge = blg

                        Next

                        ' A lightweight polyline is 2D, so To2D drops any Z and the alignment is
                        ' drawn flat.
                        Dim py3 As New Polyline()
                        py3.SetDatabaseDefaults()
                        py3.LayerId = lid

                        For i As Integer = 0 To pnt.Count - 1
                            Dim pk As Point3d = pnt(i).Point
                            Dim bg As Double = pnt(i).Bulge
                            py3.AddVertexAt(i, SupExtPoint3d.To2D(pk), bg, 0, 0)
                        Next

                        ms.AppendEntity(py3)
                        tr.AddNewlyCreatedDBObject(py3, True)

                        'Fill alignment settings, duplicate names get a date and time key
                        Dim aes As New Alignments.AlignInfo
                        Dim ali As String = aln2.Attributes.GetNamedItem("name").Value
                        ' The test uses the upper-cased name. The file's original name, not the
                        ' replacement key, is then added to aup, so a later alignment with the
                        ' same name in this file is also renamed.
                        aes.AliNam = IIf(aup.Contains(ali.ToUpper), GenDateTime.DateTimeKey(Nothing), ali)

                        aes.AliDes = aln2.Attributes.GetNamedItem("desc").Value
                        aes.BegSta = aln2.Attributes.GetNamedItem("staStart").Value
                        ' The record points at the polyline just created, which has already been
                        ' appended so its ObjectId is valid.
                        aes.HorOid = py3.ObjectId
                        Alignments.SetInfo(aes)

                        'Add Alignment.Name to name of list
                        aup.Add(ali.ToUpper)
                    Next

                Next

            End If

            'Import Pipe Networks
            If PipTog.Checked Then
                'Look at all PipeNetworks
                Dim pns As XmlNodeList = nam.SelectNodes(".//lx:PipeNetworks", man)
                For Each pn1 As XmlNode In pns
                    Dim pn2 As XmlNodeList = pn1.SelectNodes(".//lx:PipeNetwork", man)
                    For Each pn3 As XmlNode In pn2
                        ' Name is required; desc and alignmentRef fall back to empty strings.
                        Dim pnn As String = pn3.Attributes.GetNamedItem("name").Value
                        Dim pds As String = SupExtXmlFile.TryFetch(pn3.Attributes, "desc", "")
                        Dim ali As String = SupExtXmlFile.TryFetch(pn3.Attributes, "alignmentRef", "")
                        Dim stg As XmlNode = pn3.SelectSingleNode(".//lx:Structs", man)
                        Dim ppg As XmlNode = pn3.SelectSingleNode(".//lx:Pipes", man)
                        ' A network is built only when it has both a Structs and a Pipes element;
                        ' otherwise it is skipped before any network or layer is created.
                        If stg IsNot Nothing AndAlso ppg IsNot Nothing Then
                            'StructLines
                            Dim sct As New Dictionary(Of String, NetStructure)
                            Dim plc As New Dictionary(Of String, NetPipe)
                            Dim s3d As ObjectId = LayerAdd(ActDbs, StrLay.Text, -1)
                            Dim p3d As ObjectId = LayerAdd(ActDbs, PipLay.Text, -1)
                            ' The network is created before any structure or pipe, since both are
                            ' later added to it through plo.
                            Dim plo As ObjectId = ComPipes.NetworkAdd(pnn)

                            ' Iterates the child nodes of Structs, each read as a structure with
                            ' name, desc and elevSump attributes.
                            For Each stu As XmlNode In stg
                                Dim str As New NetStructure
                                str.StrNam = stu.Attributes.GetNamedItem("name").Value
                                str.StrDes = stu.Attributes.GetNamedItem("desc").Value
                                str.SmpElv = stu.Attributes.GetNamedItem("elevSump").Value
                                ' The XmlNodeList indexer returns Nothing when there is no
                                ' CircStruct. Structures of other shapes therefore keep only name,
                                ' description, sump and inverts, with no rim location.
                                Dim cbe As XmlNode = stu.SelectNodes(".//lx:CircStruct", man)(0)
                                If cbe IsNot Nothing Then
                                    Dim cen As XmlNode = stu.SelectNodes(".//lx:Center", man)(0)
                                    Dim xyz As New List(Of String)(cen.InnerText.Trim.Split(" "))
                                    ' The Center text is northing then easting, so token 1 becomes
                                    ' X and token 0 becomes Y; for "5000 2000 10" the rim location
                                    ' is (2000, 5000).
                                    str.RimLoc = New Point2d(GenStrings.ToDouble(xyz(1)), GenStrings.ToDouble(xyz(0)))
                                    str.RimElv = stu.Attributes.GetNamedItem("elevRim").Value
                                    str.StrMat = SupExtXmlFile.TryFetch(cbe.Attributes, "material", "")
                                    ' Only the diameter is converted with unt; the thickness is
                                    ' stored as written in the file.
                                    str.StrDia = cbe.Attributes.GetNamedItem("diameter").Value * unt
                                    str.StrThk = cbe.Attributes.GetNamedItem("thickness").Value
                                    str.TypNam = "Cylinder"

                                End If

                                Dim inv As XmlNodeList = stu.SelectNodes(".//lx:Invert", man)
                                ' An invert with flowDir "in" sets the inlet elevation and "out"
                                ' sets the outlet. When several share a direction the last one
                                ' read wins, and other values are ignored.
                                For Each itm As XmlNode In inv
                                    If itm.Attributes.GetNamedItem("flowDir").Value = "in" Then
                                        str.InvInn = itm.Attributes.GetNamedItem("elev").Value

                                    ElseIf itm.Attributes.GetNamedItem("flowDir").Value = "out" Then
                                        str.InvOut = itm.Attributes.GetNamedItem("elev").Value

                                    End If

                                Next

                                sct.Add(str.StrNam, str)

                            Next

                            'PipeLines
                            For Each pte As XmlNode In ppg
                                Dim pip As New NetPipe
                                pip.PipNam = pte.Attributes.GetNamedItem("name").Value
                                pip.PipDes = pte.Attributes.GetNamedItem("desc").Value
                                pip.BegStr = pte.Attributes.GetNamedItem("refStart").Value
                                pip.EndStr = pte.Attributes.GetNamedItem("refEnd").Value

                                ' Pipes take their end points and elevations from the structures
                                ' they reference, not from the pipe element. The start uses the
                                ' start structure's rim location and outlet invert; the end uses
                                ' the end structure's rim location and inlet invert. A reference
                                ' naming no structure throws KeyNotFoundException.
                                Dim ost As NetStructure = sct(pip.BegStr)
                                Dim nst As NetStructure = sct(pip.EndStr)
                                pip.BegPnt = ost.RimLoc
                                pip.BegElv = ost.InvOut
                                pip.EndPnt = nst.RimLoc
                                pip.EndElv = nst.InvInn

                                ' Only circular pipes get a type, size, material and thickness;
                                ' other pipes keep NetPipe's defaults.
                                If pte.SelectNodes(".//lx:CircPipe", man).Count > 0 Then
                                    pip.TypNam = "Cylinder"
                                    Dim cbe As XmlNode = pte.SelectNodes(".//lx:CircPipe", man)(0)
                                    pip.PipSiz = cbe.Attributes.GetNamedItem("diameter").Value * unt
                                    pip.PipMat = SupExtXmlFile.TryFetch(cbe.Attributes, "material", "")
                                    pip.PipThk = cbe.Attributes.GetNamedItem("thickness").Value

                                End If

                                plc.Add(pip.PipNam, pip)

                            Next

                            ' t2s maps structure names to their new entities and t3p does the same
                            ' for pipes. Structures are created first because each pipe needs the
                            ' ObjectIds of both its structures from t2s.
                            Dim t2s As New Dictionary(Of String, ObjectId)
                            Dim t3p As New Dictionary(Of String, ObjectId)
                            For Each kvp As KeyValuePair(Of String, NetStructure) In sct
                                Dim str As NetStructure = kvp.Value
                                Dim sid As ObjectId = ComPipes.StructureAdd2D(plo, str, ObjectId.Null)
                                ' The new structure entity is reopened for write to move it onto
                                ' the structure layer.
                                Dim s3 As Entity = sid.GetObject(OpenMode.ForWrite)
                                s3.LayerId = s3d
                                str.StrOid = s3.ObjectId
                                t2s.Add(str.StrNam, s3.ObjectId)

                            Next

                            For Each kvp As KeyValuePair(Of String, NetPipe) In plc
                                Dim pip As NetPipe = kvp.Value
                                pip.BegOid = t2s(pip.BegStr)
                                pip.EndOid = t2s(pip.EndStr)
                                ' A pipe whose creation returns an invalid id is skipped and left
                                ' out of t3p.
                                Dim oid As ObjectId = ComPipes.PipeAdd2D(plo, pip, ObjectId.Null)
                                If oid.IsValid Then
                                    ' The created pipe entity is read as an Mline and moved onto
                                    ' the pipe layer.
                                    Dim p3 As Mline = oid.GetObject(OpenMode.ForWrite)
                                    p3.LayerId = p3d
                                    pip.PipOid = p3.ObjectId
                                    t3p.Add(pip.PipNam, p3.ObjectId)
                                End If

                            Next

                            ' Structures are passed to MoveToTop only when at least one structure
                            ' and one pipe were created.
                            If t2s.Count > 0 AndAlso t3p.Count > 0 Then
                                MoveToTop(ms, SupExtDictionary.ToList(t2s))
                            End If

                        End If

                    Next

                Next

            End If

            'Import Parcels
            If ParTog.Checked Then
                ' pup holds existing parcel names upper-cased, so the duplicate test ignores case.
                Dim ups As List(Of String) = Parcels.List()
                Dim pup As List(Of String) = GenStrings.ToUpper(ups)
                Dim plid As ObjectId = LayerAdd(ActDbs, ParLay.Text, -1)
                Dim prs As XmlNodeList = nam.SelectNodes(".//lx:Parcels", man)
                For Each prc As XmlNode In prs
                    Dim sts As String = SupExtXmlFile.TryFetch(prc.Attributes, "name", "")
                    Dim pcs As XmlNodeList = prc.SelectNodes(".//lx:Parcel", man)
                    For Each pcl As XmlNode In pcs
                        Dim pnt As New List(Of Vertex3d)
                        Dim lns As XmlNode = pcl.SelectSingleNode(".//lx:CoordGeom", man)
                        For Each fp As XmlNode In lns.ChildNodes
                            Dim blg As Double = 0
                            Dim stt As XmlNode = fp.SelectNodes(".//lx:Start", man)(0)
                            Dim ent As XmlNode = fp.SelectNodes(".//lx:End", man)(0)
                            'Using Point Reference
                            Dim p1 As Point3d = Str2P3D(stt.InnerText, "NE")
                            Dim p2 As Point3d = Str2P3D(ent.InnerText, "NE")
                            ' When neither the Start nor the End text parses to a valid point, the
                            ' segment refers to points by pntRef instead. Their locations are
                            ' looked up in ptl, which is filled only when point import is enabled
                            ' in the same run.
                            If Not p1.IsValid AndAlso Not p2.IsValid Then
                                With fp
                                    For Each crv As XmlNode In .ChildNodes
                                        If crv.Name = "Start" Then
                                            Dim pln As String = crv.Attributes.GetNamedItem("pntRef").Value
                                            p1 = ptl(PointList.IndexOf(ptl, pln)).Location
                                        ElseIf crv.Name = "End" Then
                                            Dim pln As String = crv.Attributes.GetNamedItem("pntRef").Value
                                            p2 = ptl(PointList.IndexOf(ptl, pln)).Location
                                        End If
                                    Next
                                End With
                            End If

                            ' Curves get their bulge exactly as alignment curves do, with the sign
                            ' taken from rot.
                            If fp.Name = "Curve" Then
                                Dim cen As Point3d = Str2P3D(fp.SelectNodes(".//lx:Center", man)(0).InnerText, "NE")
                                Dim arc As CircularArc3d = CircularArcBy.CenterEnds(p1, cen, p2)
                                If fp.Attributes("rot").InnerText = "cw" Then
                                    blg = -Math.Abs(BulgeFactor(arc))
                                ElseIf fp.Attributes("rot").InnerText = "ccw" Then
                                    blg = +Math.Abs(BulgeFactor(arc))
                                End If

                            End If

                            If pnt.Count = 0 Then
                                Dim sp As New Vertex3d With {.Point = p1}
                                pnt.Add(sp)
                            End If

                            Dim pk As New Vertex3d With {
                                .Point = p2
                                }
                            pnt.Add(pk)
                            pnt(pnt.Count - 2).Bulge = blg
                        Next

                        Dim py3 As New Polyline()
                        py3.SetDatabaseDefaults()
                        py3.LayerId = plid

                        For i As Integer = 0 To pnt.Count - 1
                            Dim pk As Point3d = pnt(i).Point
                            Dim bg As Double = pnt(i).Bulge
                            py3.AddVertexAt(i, SupExtPoint3d.To2D(pk), bg, 0, 0)
                        Next

                        ' A boundary whose last vertex repeats the first is closed instead. A
                        ' square of four segments gives five vertices; one is removed and Closed
                        ' draws the fourth side. The bulge on the remaining last vertex then
                        ' shapes that closing side.
                        If py3.EndPoint.Equals(py3.StartPoint) Then
                            py3.RemoveVertexAt(py3.NumberOfVertices - 1)
                            py3.Closed = True
                        End If

                        ms.AppendEntity(py3)
                        tr.AddNewlyCreatedDBObject(py3, True)

                        'Fill parcel settings, duplicate names get a date and time key
                        Dim prn As String = pcl.Attributes.GetNamedItem("name").Value
                        ' The stored name is the parent Parcels name, a space, and then either the
                        ' parcel name or, when that name already exists ignoring case, a date and
                        ' time key.
                        prn = $"{sts} " & IIf(pup.Contains(prn.ToUpper), GenDateTime.DateTimeKey(Nothing), prn)
                        Dim dsc As String = SupExtXmlFile.TryFetch(pcl.Attributes, "desc", "")
                        ' The parcel record is created first, and the boundary and label are then
                        ' attached to it by that same name.
                        Parcels.AddByName(prn, dsc)
                        Parcels.ObjectAdd(prn, py3.ObjectId)

                        'Add label
                        Dim mt2 As New MText()
                        mt2.SetDatabaseDefaults()
                        mt2.LayerId = plid
                        mt2.Attachment = AttachmentPoint.MiddleCenter
                        ' The label is centered on the point Centroid computes from the polyline's
                        ' points and shows the name above the description.
                        mt2.Location = SupExtPoint3d.Centroid(SupExtCurve.Points(py3, New PointParms()), GenShared.CentroidMethod.MaximumRadius)
                        mt2.Contents = $"{prn}{vbCrLf}{dsc}"

                        ms.AppendEntity(mt2)
                        tr.AddNewlyCreatedDBObject(mt2, True)
                        Parcels.ObjectAdd(prn, mt2.ObjectId)
                        ' The full prefixed name is recorded, and later parcels are tested against
                        ' it.
                        pup.Add(prn.ToUpper)

                    Next

                Next

            End If

            'Import PlanFeatures
            If FeaTog.Checked Then
                ' Plan features are drawn like parcels, as polylines closed when end meets start,
                ' but they are not registered or labeled.
                Dim plc As XmlNodeList = nam.SelectNodes(".//lx:PlanFeatures", man)
                Dim plid As ObjectId = LayerAdd(ActDbs, FeaLay.Text, -1)
                For Each prc As XmlNode In plc
                    Dim sts As String = SupExtXmlFile.TryFetch(prc.Attributes, "name", "")
                    Dim pcs As XmlNodeList = prc.SelectNodes(".//lx:PlanFeature", man)
                    For Each pcl As XmlNode In pcs
                        Dim pnt As New List(Of Vertex3d)
                        Dim lns As XmlNode = pcl.SelectSingleNode(".//lx:CoordGeom", man)
                        For Each fp As XmlNode In lns.ChildNodes
                            Dim blg As Double = 0
                            Dim stt As XmlNode = fp.SelectNodes(".//lx:Start", man)(0)
                            Dim ent As XmlNode = fp.SelectNodes(".//lx:End", man)(0)
                            Dim p1 As Point3d = Str2P3D(stt.InnerText, "NE")
                            Dim p2 As Point3d = Str2P3D(ent.InnerText, "NE")

                            If fp.Name = "Curve" Then
                                ' For files whose Application desc is exactly "Civil 3D", the
                                ' bulge, sign included, is taken directly from a CircularArc3d
                                ' built from start, center and end, and rot is ignored. Other
                                ' files use the center-and-ends arc with the sign set by rot.
                                If apd = "Civil 3D" Then
                                    Dim cen As Point3d = Str2P3D(fp.SelectNodes(".//lx:Center", man)(0).InnerText, "NE")
                                    blg = BulgeFactor(New CircularArc3d(p1, cen, p2))
                                Else
                                    Dim cen As Point3d = Str2P3D(fp.SelectNodes(".//lx:Center", man)(0).InnerText, "NE")
                                    Dim arc As CircularArc3d = CircularArcBy.CenterEnds(p1, cen, p2)
                                    If fp.Attributes("rot").InnerText = "cw" Then
                                        blg = -Math.Abs(BulgeFactor(arc))
                                    ElseIf fp.Attributes("rot").InnerText = "ccw" Then
                                        blg = +Math.Abs(BulgeFactor(arc))
                                    End If

                                End If

                            End If

                            If pnt.Count = 0 Then
                                Dim sp As New Vertex3d With {.Point = p1}
                                pnt.Add(sp)
                            End If

                            Dim pk As New Vertex3d With {
                                .Point = p2
                                }
                            pnt.Add(pk)
                            pnt(pnt.Count - 2).Bulge = blg
                        Next

                        Dim py3 As New Polyline()
                        py3.SetDatabaseDefaults()
                        py3.LayerId = plid

                        For i As Integer = 0 To pnt.Count - 1
                            Dim pk As Point3d = pnt(i).Point
                            Dim bg As Double = pnt(i).Bulge
                            py3.AddVertexAt(i, SupExtPoint3d.To2D(pk), bg, 0, 0)
                        Next

                        If py3.EndPoint.Equals(py3.StartPoint) Then
                            py3.RemoveVertexAt(py3.NumberOfVertices - 1)
                            py3.Closed = True
                        End If

                        ms.AppendEntity(py3)
                        tr.AddNewlyCreatedDBObject(py3, True)

                    Next

                Next

            End If

            'Import Surfaces
            If SurTog.Checked Then
                'Use XPath search to get at objects
                Dim srs As XmlNodeList = nam.SelectNodes(".//lx:Surfaces", man)
                For Each srf As XmlNode In srs
                    Dim srl As XmlNodeList = srf.SelectNodes(".//lx:Surface", man)
                    For Each srm As XmlNode In srl
                        Dim snm As String = srm.Attributes.GetNamedItem("name").Value
                        Dim dsc As String = SupExtXmlFile.TryFetch(srm.Attributes, "desc", "")
                        Dim def As XmlNode = srm.SelectSingleNode(".//lx:Definition", man)
                        Dim pnl As XmlNode = def.SelectSingleNode(".//lx:Pnts", man)
                        ' Only TIN definitions create a surface; other surface types still have
                        ' their breaklines, boundaries, contours and data points read below.
                        If def.Attributes("surfType").Value = "TIN" Then
                            Dim tri As New List(Of TinSupport.TinTriangle)
                            'Points
                            Dim pid As Integer = 0
                            Dim pt3 As New List(Of Point3d)
                            ' pnm maps each point id in the file to its index in pt3. Faces name
                            ' points by file id, while the triangles need list positions. A
                            ' repeated id makes Add throw.
                            Dim pnm As New Dictionary(Of Integer, Integer)
                            For Each pn1 As XmlNode In pnl
                                pid = pn1.Attributes.GetNamedItem("id").Value
                                pt3.Add(Str2P3D(pn1.InnerText, "NEZ"))
                                pnm.Add(pid, pt3.Count - 1)

                            Next

                            'Triangles
                            Dim fcs As XmlNode = def.SelectSingleNode(".//lx:Faces", man)
                            For Each fs As XmlNode In fcs
                                ' Each face holds three point ids. If points with ids 5, 7 and 9
                                ' were read first, second and third, the face "5 7 9" becomes
                                ' triangle 0, 1, 2. The string ids are converted to Integer keys
                                ' for the lookup.
                                Dim fid As New List(Of String)(fs.InnerText.Trim.Split(" "))
                                Dim fac As New TinSupport.TinTriangle With {.Id1 = pnm(fid(0)), .Id2 = pnm(fid(1)), .Id3 = pnm(fid(2))}
                                tri.Add(fac)
                            Next

                            'Create the surface
                            Dim tsf As New TinSurface With {.Description = dsc}
                            ' Points are set before the triangle ids that index into them. The
                            ' surface is then saved under the file's surface name and its
                            ' drawables created.
                            tsf.SetPoints(pt3)
                            tsf.SetTriangleIds(tri)
                            tsf.IsValid = True
                            tsf.ShowPrompt(False)
                            tsf.SaveTin(snm)
                            tsf.DoDrawables()
                        End If

                        ' Breaklines and the later sub-options are read per surface, each from
                        ' that surface's own elements.
                        If BrkTog.Checked Then
                            'Breaklines
                            Dim bls As XmlNode = srm.SelectSingleNode(".//lx:Breaklines", man)
                            If bls IsNot Nothing Then
                                Dim lid As ObjectId = LayerAdd(ActDbs, BrkLay.Text, -1)
                                For Each bl1 As XmlNode In bls
                                    ' Tokens are read as triples: the first becomes Y, the second
                                    ' X and the third Z, so "100 200 5" gives (200, 100, 5). kts
                                    ' is the token count divided by three, so nine tokens give
                                    ' three points.
                                    Dim lns As String() = bl1.InnerText.Trim.Split(" ")
                                    Dim kts As Integer = (UBound(lns) + 1) / 3
                                    Dim pts As New List(Of Point3d)
                                    For i As Integer = 1 To kts
                                        Dim est As Double = lns(i * 3 - 3)
                                        Dim nth As Double = lns(i * 3 - 2)
                                        ' Z falls back to 0 only when the whole list has fewer
                                        ' than three tokens.
                                        Dim z As Double = IIf(UBound(lns) > 1, lns(i * 3 - 1), 0.0)
                                        pts.Add(New Point3d(nth, est, z))
                                    Next

                                    'Export as a polyline3d
                                    Dim pl3 As New Polyline3d(Poly3dType.SimplePoly, pts.ToCollection, False)
                                    pl3.SetDatabaseDefaults()
                                    pl3.LayerId = lid
                                    ' Color index 256 is ByLayer, so the breakline takes its color
                                    ' from its layer.
                                    pl3.ColorIndex = 256
                                    ms.AppendEntity(pl3)
                                    tr.AddNewlyCreatedDBObject(pl3, True)
                                Next

                            End If

                        End If

                        'Boundaries
                        If BndTog.Checked Then
                            Dim bls As XmlNode = srm.SelectSingleNode(".//lx:Boundaries", man)
                            ' Boundaries are parsed the same way as breaklines and drawn as open
                            ' 3D polylines on their own layer.
                            If bls IsNot Nothing Then
                                Dim lid As ObjectId = LayerAdd(ActDbs, BndLay.Text, -1)
                                For Each bl1 As XmlNode In bls
                                    Dim lns As String() = bl1.InnerText.Trim.Split(" ")
                                    Dim kts As Integer = (UBound(lns) + 1) / 3
                                    Dim pts As New List(Of Point3d)
                                    For i As Integer = 1 To kts
                                        Dim est As Double = lns((i * 3) - 3)
                                        Dim nth As Double = lns((i * 3) - 2)
                                        Dim z As Double = IIf(UBound(lns) > 1, lns((i * 3) - 1), 0.0)
                                        pts.Add(New Point3d(nth, est, z))

                                    Next

                                    'Export as a polyline3d
                                    Dim pl3 As New Polyline3d(Poly3dType.SimplePoly, pts.ToCollection, False)
                                    pl3.SetDatabaseDefaults()
                                    pl3.LayerId = lid
                                    pl3.ColorIndex = 256
                                    ms.AppendEntity(pl3)
                                    tr.AddNewlyCreatedDBObject(pl3, True)

                                Next

                            End If

                        End If

                        'Contours
                        If ConTog.Checked Then
                            Dim chl As XmlNode = srm.SelectSingleNode(".//lx:Contours", man)
                            If chl IsNot Nothing Then
                                Dim lid As ObjectId = LayerAdd(ActDbs, ConLay.Text, -1)
                                For Each pln As XmlNode In chl
                                    Dim pts As New List(Of Point2d)
                                    Dim lst As XmlNode = pln.SelectSingleNode(".//lx:PntList2D", man)
                                    ' PntList2D holds pairs, the first value as Y and the second
                                    ' as X; "100 200 110 210" runs the loop twice and adds (200,
                                    ' 100) and (210, 110).
                                    Dim rec As New List(Of String)(lst.InnerText.Split(" "))
                                    For i As Integer = 1 To rec.Count / 2
                                        Dim y As Double = GenStrings.ToDouble(rec((i * 2) - 2))
                                        Dim x As Double = GenStrings.ToDouble(rec((i * 2) - 1))
                                        pts.Add(New Point2d(x, y))
                                    Next

                                    Dim vto As New Polyline
                                    vto.SetDatabaseDefaults()
                                    vto.LayerId = lid
                                    ' The elev attribute sets one elevation for the whole contour,
                                    ' since its vertices are 2D and get no bulge or width.
                                    vto.Elevation = pln.Attributes("elev").Value

                                    For i As Integer = 0 To pts.Count - 1
                                        vto.AddVertexAt(i, pts(i), 0, 0, 0)
                                    Next

                                    ms.AppendEntity(vto)
                                    tr.AddNewlyCreatedDBObject(vto, True)
                                Next
                            End If
                        End If

                        'DataPoints
                        If DatTog.Checked Then
                            ' Every DataPoints element of the surface is read, each requiring a
                            ' name attribute.
                            Dim dps As XmlNodeList = srm.SelectNodes(".//lx:DataPoints", man)
                            If dps IsNot Nothing Then
                                Dim lid As ObjectId = LayerAdd(ActDbs, DatLay.Text, -1)
                                For Each dp As XmlNode In dps
                                    Dim dnm As String = dp.Attributes("name").Value
                                    Dim dds As String = SupExtXmlFile.TryFetch(dp.Attributes, "desc", "")
                                    Dim lst As XmlNode = dp.SelectSingleNode(".//lx:PntList3D", man)
                                    Dim rec As New List(Of String)(lst.InnerText.Trim.Split(" "))
                                    ' Triples are read with the first value as Y, the second as X
                                    ' and the third as Z. (rec.Count + 1) / 3 is converted to
                                    ' Integer, so six tokens give 7 / 3, which becomes two points.
                                    For i As Integer = 1 To (rec.Count + 1) / 3
                                        Dim y As Double = GenStrings.ToDouble(rec((i * 3) - 3))
                                        Dim x As Double = GenStrings.ToDouble(rec((i * 3) - 2))
                                        Dim z As Double = GenStrings.ToDouble(rec((i * 3) - 1))
                                        Dim pnt As New Point3d(x, y, z)
                                        ' Each point becomes a GeoMarker carrying the set's name
                                        ' and description, which is then moved onto the data point
                                        ' layer.
                                        Dim opt As New GeoMarker.MarkerData With {.InsPnt = pnt, .TxtStr = dnm, .NotStr = dds}
                                        DirectCast(GeoMarker.Add(opt).GetObject(OpenMode.ForWrite), Entity).LayerId = lid
                                    Next
                                Next
                            End If
                        End If

                    Next
                Next
            End If

            ' The single commit for every section above.
            tr.Commit()

        End Using

        EchoString(ActEdt, $"DS> Importing LandXML File ... {Now.Subtract(t1).TotalSeconds.ToString("0.0000 Seconds")}", True)
        GenSystem.DoEvents()

        ' Reached only when the import finishes without an exception, just before the form closes.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("USERS4", "All")
        Me.Close()

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The chosen path goes into FilNam, which Accept_Click checks for existence before importing.
    ''' </summary>
    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click

        Using ofd As New OpenFileDialog

            ofd.Filter = "LandXml Files (*.xml)|*.xml"
            ofd.Title = "Specify Output File"

            If ofd.ShowDialog = DialogResult.OK Then
                FilNam.Text = ofd.FileName
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Every toggle and layer name is saved under ObjKey for MainForm_Load to restore. Structures
    ''' have no toggle of their own and share PipTog.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        'Save inputs
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AliTog", AliTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AliLay", AliLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FeaTog", FeaTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FeaLay", FeaLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ParTog", ParTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ParLay", ParLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PipTog", PipTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PipLay", PipLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "StrLay", StrLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntTog", PntTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntLay", PntLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SurTog", SurTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BndTog", BndTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BndLay", BndLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BrkTog", BrkTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BrkLay", BrkLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ConTog", ConTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ConLay", ConLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DatTog", DatTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DatLay", DatLay.Text)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Restores saved settings (defaults: every section enabled, fixed layer names), fills the
    ''' layer drop-downs from the drawing, and readies the form.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Set alternate theme
        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        'Restore inputs
        AliTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "AliTog", True)
        AliLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "AliLay", "Alignments")
        FeaTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "FeaTog", True)
        FeaLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "FeaLay", "Features")
        ParTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ParTog", True)
        ParLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ParLay", "Parcels")
        PipTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PipTog", True)
        PipLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PipLay", "Pipes")
        StrLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "StrLay", "Structures")
        PntTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntTog", True)
        PntLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntLay", "Points")
        SurTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "SurTog", True)
        BndTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "BndTog", True)
        BndLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BndLay", "Boundaries")
        BrkTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "BrkTog", True)
        BrkLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BrkLay", "Breaklines")
        ConTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ConTog", True)
        ConLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ConLay", "Contours")
        DatTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DatTog", True)
        DatLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DatLay", "DataPoints")

        'Initialize controls
        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            ' The same layer list is copied into each layer drop-down; the transaction wraps the
            ' read of the drawing's layers.
            Dim lst As List(Of String) = LayerList(ActDbs, False)
            AliLay.Items.AddRange(lst.ToArray)
            BndLay.Items.AddRange(lst.ToArray)
            BrkLay.Items.AddRange(lst.ToArray)
            ConLay.Items.AddRange(lst.ToArray)
            DatLay.Items.AddRange(lst.ToArray)
            ParLay.Items.AddRange(lst.ToArray)
            FeaLay.Items.AddRange(lst.ToArray)
            PntLay.Items.AddRange(lst.ToArray)
            tr.Commit()
        End Using

        'For Testing
        If Debugger.IsAttached AndAlso Titled(ActEdt) Then
            FilNam.Text = System.IO.Path.ChangeExtension(FullName(ActEdt), ".xml")
        End If

        'Get ready to run
        KeyPreview = True
        IsInit = False

        Accept.Focus()

    End Sub

    ''' <summary>
    ''' The pipe and structure layer controls are usable only while pipe network import is on.
    ''' </summary>
    Private Sub NetTog_CheckedChanged(sender As Object, e As EventArgs) Handles PipTog.CheckedChanged
        PipLbl.Enabled = PipTog.Checked
        PipLay.Enabled = PipTog.Checked
        StrLbl.Enabled = PipTog.Checked
        StrLay.Enabled = PipTog.Checked
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' The surface sub-options are usable only while surface import is on, and Accept_Click reads
    ''' them only inside the surface section.
    ''' </summary>
    Private Sub SurTog_CheckedChanged(sender As Object, e As EventArgs) Handles SurTog.CheckedChanged
        BndTog.Enabled = SurTog.Checked
        BndLay.Enabled = SurTog.Checked
        BrkTog.Enabled = SurTog.Checked
        BrkLay.Enabled = SurTog.Checked
        ConTog.Enabled = SurTog.Checked
        ConLay.Enabled = SurTog.Checked
        DatTog.Enabled = SurTog.Checked
        DatLay.Enabled = SurTog.Checked
    End Sub

End Class
