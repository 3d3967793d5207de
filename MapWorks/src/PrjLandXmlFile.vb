' Reprojects a LandXML file from a source coordinate system to a target one and saves the result
' as a new file, driven by a dialog form. The code-box validation handlers look up each system
' into SrcDet and TarDet, and Accept_Click later compares their units. The form's load and close
' handlers restore and store the two codes in the registry. Accept_Click loads the source document
' and rewrites its header. It then walks alignments, points, parcels, pipe networks, plan features
' and surfaces, passing coordinates through one ProjectX instance and multiplying linear values by
' its unit scale, and drops derived attributes that would no longer match the moved geometry.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports System.IO
Imports System.Xml

Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem

Imports SupExtDatabase
Imports SupExtEditor
Imports SupExtPoint3d


Public Class PrjLandXmlFile

	''' <summary>
	''' Starts True and is cleared at the end of MainForm_Load, after the load handler has made its
	''' own validation calls.
	''' </summary>
	Private IsInit As Boolean = True

	''' <summary>
	''' Key under which this form's settings are stored in the registry, also passed to ShowHelp.
	''' </summary>
	Private ObjKey As String = "PrjXmlFil"

	''' <summary>
	''' Filled by SrcCod_Validated and TarCod_Validated and stays Nothing until a code has been
	''' validated; Accept_Click reads UniVal from both without checking.
	''' </summary>
	Private SrcDet As PrjDatRec = Nothing
	Private TarDet As PrjDatRec = Nothing

	''' <summary>
	''' Runs the whole conversion. Both file boxes must be non-blank, otherwise a message names the
	''' missing one and the form stays open; on success it reports the elapsed time and closes.
	''' </summary>
	Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

		If GenStrings.IsValid(SrcFil.Text) Then

			If GenStrings.IsValid(TarFil.Text) Then

				' Start time for the elapsed seconds echoed after the save.
				Dim tStart As Date = Now

				EchoString(ActEdt, "DS> Processing LandXML File ... ", False)
				DoEvents()

				' The transaction is committed only after the output file has been saved; an
				' exception anywhere in the conversion leaves the Using block without reaching
				' Commit.
				Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()


					' One transform built from the two system codes serves every point in the file
					' and is disposed before the commit.
					Using transform As New ProjectX(SrcCod.Text, TarCod.Text)

						' Factor applied to linear values such as lengths, stations, radii,
						' elevations and diameters; with a factor of 2 a staStart of 50 is written
						' as 100. Later steps test it against exactly 1.0 to skip rescaling.
						Dim doScale As Double = transform.UnitScale

						Dim xmlDoc As New XmlDocument

						' We just load as usual:
						xmlDoc.Load(SrcFil.Text)

						' Normalize merges adjacent text nodes, so each coordinate element's
						' InnerText reads as one string before it is split.
						xmlDoc.Normalize()

						Dim root As XmlElement = xmlDoc.DocumentElement

						' LandXML elements live in the document's default namespace, so XPath
						' needs a prefix bound to it; "lx" is mapped to the root's namespace URI
						' and used in every query below.
						Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
						Dim nsxml As String = xmlDoc.DocumentElement.NamespaceURI
						nsmgr.AddNamespace("lx", xmlDoc.DocumentElement.NamespaceURI)

						' The Units block is rewritten only when the two systems report different
						' unit codes. Its first child is removed and, for a target code of 2 or 6,
						' replaced by an Imperial (feet) or Metric (meters) element; any other
						' code leaves Units without that child.
						If Not SrcDet.UniVal.Equals(TarDet.UniVal) Then

							Dim xNode As XmlNode =
								xmlDoc.SelectSingleNode(".//lx:Units", nsmgr)

							xNode.RemoveChild(xNode.FirstChild)

							Select Case TarDet.UniVal

								Case 2
									Dim eNode As XmlElement = xmlDoc.CreateElement("Imperial", nsxml)
									eNode.SetAttribute("linearUnit", "foot")
									eNode.SetAttribute("areaUnit", "squareFoot")
									eNode.SetAttribute("volumeUnit", "cubicYard")
									eNode.SetAttribute("angularUnit", "decimal degrees")
									xNode.AppendChild(eNode)

								Case 6
									Dim eNode As XmlElement = xmlDoc.CreateElement("Metric", nsxml)
									eNode.SetAttribute("linearUnit", "meter")
									eNode.SetAttribute("areaUnit", "squareMeter")
									eNode.SetAttribute("volumeUnit", "cubicMeter")
									eNode.SetAttribute("angularUnit", "decimal degrees")
									xNode.AppendChild(eNode)

							End Select

						End If

						' Any CoordinateSystem element is dropped since it would describe the
						' source system; RemoveChild is called on the root, so the element is
						' expected as a direct child of it.
						Dim tNode As XmlNode =
						xmlDoc.SelectSingleNode(".//lx:CoordinateSystem", nsmgr)

						If Not IsNothing(tNode) Then
							root.RemoveChild(tNode)
						End If

						' Stamps the first Application element with this assembly's product
						' details, the timeStamp being the last write time of the assembly's DLL.
						' Each attribute must already exist, because the indexer is used rather
						' than SetAttribute.
						Dim appEle As XmlNode =
						xmlDoc.GetElementsByTagName("Application")(0)

						With My.Application.Info

							appEle.Attributes("name").InnerText = .ProductName
							appEle.Attributes("desc").InnerText = .Description
							appEle.Attributes("version").InnerText = .Version.ToString
							appEle.Attributes("manufacturer").InnerText = .CompanyName
							appEle.Attributes("manufacturerURL").InnerText = "www.alremex.example"
							appEle.Attributes("timeStamp").InnerText = CStr(File.GetLastWriteTime(.DirectoryPath & "\" & .AssemblyName & ".dll"))

						End With

						' For each Alignment, its length and starting station are scaled, then
						' every Line and Curve in its first CoordGeom is moved point by point.
						Dim alnNode As Xml.XmlNodeList =
						root.SelectNodes(".//lx:Alignments", nsmgr)

						For Each rtcNode As XmlNode In alnNode

							Dim alnList As XmlNodeList =
							rtcNode.SelectNodes(".//lx:Alignment", nsmgr)

							For Each alignment As XmlNode In alnList

								alignment.Attributes("length").InnerText = CStr(CDbl(alignment.Attributes("length").InnerText) * doScale)
								alignment.Attributes("staStart").InnerText = CStr(CDbl(alignment.Attributes("staStart").InnerText) * doScale)

								Dim cogNodes As XmlNodeList =
								alignment.SelectSingleNode(".//lx:CoordGeom", nsmgr).ChildNodes

								For Each cogNode As XmlNode In cogNodes

									Select Case cogNode.Name

										' A Line keeps only its endpoints; dir and length are
										' dropped because they would no longer agree with the
										' moved points.
										Case "Line"

											cogNode.Attributes.RemoveNamedItem("dir")
											cogNode.Attributes.RemoveNamedItem("length")

											Dim stNode As XmlNode =
											cogNode.Item("Start")

											Dim stPoint3d As Point3d =
											Str2P3D(stNode.InnerText, "NEZ")

											Dim enNode As XmlElement =
											cogNode.Item("End")

											Dim enPoint3d As Point3d =
											Str2P3D(enNode.InnerText, "NEZ")

											' Each point's Y is written before its X to keep the
											' northing-first order of LandXML; the elevation is
											' not written back for line and curve points.
											transform.TransformPoint(stPoint3d)
											transform.TransformPoint(enPoint3d)

											stNode.InnerText = $"{stPoint3d.Y} {stPoint3d.X}"
											enNode.InnerText = $"{enPoint3d.Y} {enPoint3d.X}"

										' A Curve loses its eight derived measurements and keeps
										' only radius, scaled by doScale, together with its Start,
										' Center and End points.
										Case "Curve"

											cogNode.Attributes.RemoveNamedItem("chord")
											cogNode.Attributes.RemoveNamedItem("delta")
											cogNode.Attributes.RemoveNamedItem("dirEnd")
											cogNode.Attributes.RemoveNamedItem("dirStart")
											cogNode.Attributes.RemoveNamedItem("external")
											cogNode.Attributes.RemoveNamedItem("length")
											cogNode.Attributes.RemoveNamedItem("midOrd")
											cogNode.Attributes.RemoveNamedItem("tangent")

											cogNode.Attributes("radius").Value = CStr(CDbl(cogNode.Attributes("radius").Value) * doScale)

											Dim stNode As XmlNode =
											cogNode.Item("Start")

											Dim stPoint3d As Point3d =
											Str2P3D(stNode.InnerText, "NEZ")

											Dim cnNode As XmlNode =
											cogNode.Item("Center")

											Dim cnPoint3d As Point3d =
											Str2P3D(cnNode.InnerText, "NEZ")

											Dim enNode As XmlElement =
											cogNode.Item("End")

											Dim enPoint3d As Point3d =
											Str2P3D(enNode.InnerText, "NEZ")

											transform.TransformPoint(stPoint3d)
											transform.TransformPoint(cnPoint3d)
											transform.TransformPoint(enPoint3d)

											stNode.InnerText = $"{stPoint3d.Y} {stPoint3d.X}"
											cnNode.InnerText = $"{cnPoint3d.Y} {cnPoint3d.X}"
											enNode.InnerText = $"{enPoint3d.Y} {enPoint3d.X}"

											' A trailing PI child is removed as well, because it
											' is a point that is not passed through the transform.
											If cogNode.LastChild.Name = "PI" Then
												cogNode.RemoveChild(cogNode.LastChild)
											End If

									End Select

								Next

								' Profiles hold stations and elevations rather than plan
								' coordinates, so they are only rescaled, and only when the unit
								' factor is not exactly 1.0.
								If doScale.Equals(1.0) Then
								Else

									Dim proNode As XmlNode =
									alignment.SelectSingleNode(".//lx:Profile", nsmgr)

									If Not IsNothing(proNode) Then

										For Each prfNode As XmlNode In proNode.ChildNodes()

											Select Case prfNode.Name

												' ProfSurf point lists alternate station and
												' elevation. Each pair is scaled and the list is
												' rebuilt with single spaces; for six values the
												' loop reads indices 0-1, 2-3 and 4-5.
												Case "ProfSurf"

													Dim strBuilder = New Text.StringBuilder()

													Dim proList As XmlNode =
													prfNode.SelectSingleNode(".//lx:PntList2D", nsmgr)
													Dim nodeValues As List(Of String) =
													proList.InnerText.Split(" ", System.StringSplitOptions.None).ToList

													For pointLoop As Integer = 1 To nodeValues.Count / 2.0

														Dim coordY As Double =
														ToDouble(nodeValues(2 * pointLoop - 2)) * doScale
														Dim coordX As Double =
														ToDouble(nodeValues(2 * pointLoop - 1)) * doScale

														If strBuilder.Length > 0 Then
															strBuilder.Append(" ")
														End If
														strBuilder.Append($"{coordY} {coordX}")

													Next

													proList.InnerText = strBuilder.ToString

												' Within ProfAlign, a ParaCurve has its length
												' attribute and its station-elevation text scaled,
												' while a PVI has only its text scaled. Only the
												' first two values of each text are written back.
												Case "ProfAlign"

													For Each cogNode As XmlNode In prfNode.ChildNodes()

														Select Case cogNode.Name

															Case "ParaCurve"
																cogNode.Attributes("length").Value = CStr(CDbl(cogNode.Attributes("length").Value) * doScale)

																Dim nodeValues As List(Of String) =
																cogNode.InnerText.Split(" ", System.StringSplitOptions.None).ToList
																Dim coordY As Double =
																ToDouble(nodeValues(0)) * doScale
																Dim coordZ As Double =
																ToDouble(nodeValues(1)) * doScale

																cogNode.InnerText = coordY.ToString & " " & coordZ.ToString

															Case "PVI"

																Dim nodeValues As List(Of String) =
																cogNode.InnerText.Split(" ", System.StringSplitOptions.None).ToList
																Dim coordY As Double =
																ToDouble(nodeValues(0)) * doScale
																Dim coordZ As Double =
																ToDouble(nodeValues(1)) * doScale
																cogNode.InnerText = coordY.ToString & " " & coordZ.ToString

														End Select

													Next

													'ProfAlign

											End Select

										Next

									End If

								End If

							Next

						Next

						' Each CgPoint holds one point as text and is rewritten with all three
						' coordinates: northing, easting and elevation.
						Dim cgpNode As XmlNodeList =
						root.SelectNodes(".//lx:CgPoints", nsmgr)

						For Each rtcNode As XmlNode In cgpNode

							Dim cgnList As XmlNodeList =
							rtcNode.SelectNodes(".//lx:CgPoint", nsmgr)

							For Each cgpNode2 As XmlNode In cgnList

								Dim stPoint3d As Point3d =
								Str2P3D(cgpNode2.InnerText, "NEZ")

								transform.TransformPoint(stPoint3d)

								cgpNode2.InnerText = $"{stPoint3d.Y} {stPoint3d.X} {stPoint3d.Z}"

							Next

						Next

						' Parcels get the same Line and Curve handling as alignments; the area
						' attribute is dropped because the shape has moved.
						Dim parNode As XmlNodeList =
						root.SelectNodes(".//lx:Parcels", nsmgr)

						For Each parcelsNode As XmlNode In parNode

							Dim parList As XmlNodeList =
							parcelsNode.SelectNodes(".//lx:Parcel", nsmgr)

							For Each parcel As XmlNode In parList

								parcel.Attributes.RemoveNamedItem("area")

								Dim cogNodes As XmlNodeList =
									parcel.SelectSingleNode(".//lx:CoordGeom", nsmgr).ChildNodes

								For Each cogNode As XmlNode In cogNodes

									Select Case cogNode.Name

										Case "Line"

											cogNode.Attributes.RemoveNamedItem("dir")
											cogNode.Attributes.RemoveNamedItem("length")

											Dim stNode As XmlNode =
											cogNode.Item("Start")

											Dim stPoint3d As Point3d =
											Str2P3D(stNode.InnerText, "NEZ")

											Dim enNode As XmlElement =
											cogNode.Item("End")

											Dim enPoint3d As Point3d =
											Str2P3D(enNode.InnerText, "NEZ")

											transform.TransformPoint(stPoint3d)
											transform.TransformPoint(enPoint3d)

											stNode.InnerText = $"{stPoint3d.Y} {stPoint3d.X}"
											enNode.InnerText = $"{enPoint3d.Y} {enPoint3d.X}"

										Case "Curve"

											cogNode.Attributes.RemoveNamedItem("chord")
											cogNode.Attributes.RemoveNamedItem("delta")
											cogNode.Attributes.RemoveNamedItem("dirEnd")
											cogNode.Attributes.RemoveNamedItem("dirStart")
											cogNode.Attributes.RemoveNamedItem("external")
											cogNode.Attributes.RemoveNamedItem("length")
											cogNode.Attributes.RemoveNamedItem("midOrd")
											cogNode.Attributes.RemoveNamedItem("tangent")

											cogNode.Attributes("radius").Value = CStr(CDbl(cogNode.Attributes("radius").Value) * doScale)

											Dim stNode As XmlNode =
											cogNode.Item("Start")

											Dim stPoint3d As Point3d =
											Str2P3D(stNode.InnerText, "NEZ")

											Dim cnNode As XmlNode =
											cogNode.Item("Center")

											Dim cnPoint3d As Point3d =
											Str2P3D(cnNode.InnerText, "NEZ")

											Dim enNode As XmlElement =
											cogNode.Item("End")

											Dim enPoint3d As Point3d =
											Str2P3D(enNode.InnerText, "NEZ")

											transform.TransformPoint(stPoint3d)
											transform.TransformPoint(cnPoint3d)
											transform.TransformPoint(enPoint3d)

											stNode.InnerText = $"{stPoint3d.Y} {stPoint3d.X}"
											cnNode.InnerText = $"{cnPoint3d.Y} {cnPoint3d.X}"
											enNode.InnerText = $"{enPoint3d.Y} {enPoint3d.X}"

											If cogNode.LastChild.Name = "PI" Then
												cogNode.RemoveChild(cogNode.LastChild)
											End If

									End Select

								Next

							Next

						Next

						' A pipe network is processed only when both Structs and Pipes are
						' present. Each structure's first Center is moved, and its first Invert
						' elevation is scaled when the factor is not 1.0.
						Dim pipNode As XmlNodeList =
						root.SelectNodes(".//lx:PipeNetworks", nsmgr)

						For Each pipeSysNode As XmlNode In pipNode

							Dim pnwList As XmlNodeList =
							pipeSysNode.SelectNodes(".//lx:PipeNetwork", nsmgr)

							For Each pipeNet As XmlNode In pnwList

								Dim strNodes As XmlNode =
								pipeNet.SelectSingleNode(".//lx:Structs", nsmgr)
								Dim pipNodes As XmlNode =
								pipeNet.SelectSingleNode(".//lx:Pipes", nsmgr)

								If Not IsNothing(strNodes) AndAlso Not IsNothing(pipNodes) Then

									For Each strNode As XmlNode In strNodes

										Dim cnrNode As XmlNode =
										strNode.SelectNodes(".//lx:Center", nsmgr).Item(0)
										Dim cnrPoint3d As Point3d =
										Str2P3D(cnrNode.InnerText, "NEZ")

										transform.TransformPoint(cnrPoint3d)

										cnrNode.InnerText = $"{cnrPoint3d.Y} {cnrPoint3d.X}"

										If Not doScale.Equals(1.0) Then
											Dim invNode As XmlNode =
											strNode.SelectNodes(".//lx:Invert", nsmgr).Item(0)
											invNode.Attributes("elev").Value = CStr(CDbl(invNode.Attributes("elev").Value) * doScale)
										End If

									Next

									' Pipe length and the first CircPipe's diameter and thickness
									' are scaled for every pipe; with a factor of 1.0 they are
									' multiplied back to the same values.
									For Each pipNode2 As XmlNode In pipNodes
										pipNode2.Attributes("length").Value = CStr(CDbl(pipNode2.Attributes("length").Value) * doScale)
										Dim ciNode As XmlNode =
										pipNode2.SelectNodes(".//lx:CircPipe", nsmgr).Item(0)
										ciNode.Attributes("diameter").Value = CStr(CDbl(ciNode.Attributes("diameter").Value) * doScale)
										ciNode.Attributes("thickness").Value = CStr(CDbl(ciNode.Attributes("thickness").Value) * doScale)
									Next

								End If

							Next

						Next

						' Plan features follow the parcel handling: area is dropped and the Line
						' and Curve geometry in the first CoordGeom is moved.
						Dim pfNode As XmlNodeList =
						root.SelectNodes(".//lx:PlanFeatures", nsmgr)

						For Each planFeatures As XmlNode In pfNode

							Dim pftList As XmlNodeList =
							planFeatures.SelectNodes(".//lx:PlanFeature", nsmgr)

							For Each planFeature As XmlNode In pftList

								planFeature.Attributes.RemoveNamedItem("area")

								Dim cogNodes As XmlNodeList =
									planFeature.SelectSingleNode(".//lx:CoordGeom", nsmgr).ChildNodes

								For Each cogNode As XmlNode In cogNodes

									Select Case cogNode.Name

										Case "Line"

											cogNode.Attributes.RemoveNamedItem("dir")
											cogNode.Attributes.RemoveNamedItem("length")

											Dim stNode As XmlNode =
											cogNode.Item("Start")

											Dim stPoint3d As Point3d =
											Str2P3D(stNode.InnerText, "NEZ")

											Dim enNode As XmlElement =
											cogNode.Item("End")

											Dim enPoint3d As Point3d =
											Str2P3D(enNode.InnerText, "NEZ")

											transform.TransformPoint(stPoint3d)
											transform.TransformPoint(enPoint3d)

											stNode.InnerText = $"{stPoint3d.Y} {stPoint3d.X}"
											enNode.InnerText = $"{enPoint3d.Y} {enPoint3d.X}"

										Case "Curve"

											cogNode.Attributes.RemoveNamedItem("chord")
											cogNode.Attributes.RemoveNamedItem("delta")
											cogNode.Attributes.RemoveNamedItem("dirEnd")
											cogNode.Attributes.RemoveNamedItem("dirStart")
											cogNode.Attributes.RemoveNamedItem("external")
											cogNode.Attributes.RemoveNamedItem("length")
											cogNode.Attributes.RemoveNamedItem("midOrd")
											cogNode.Attributes.RemoveNamedItem("tangent")

											cogNode.Attributes("radius").Value = CStr(CDbl(cogNode.Attributes("radius").Value) * doScale)

											Dim stNode As XmlNode =
											cogNode.Item("Start")

											Dim stPoint3d As Point3d =
											Str2P3D(stNode.InnerText, "NEZ")

											Dim cnNode As XmlNode =
											cogNode.Item("Center")

											Dim cnPoint3d As Point3d =
											Str2P3D(cnNode.InnerText, "NEZ")

											Dim enNode As XmlElement =
											cogNode.Item("End")

											Dim enPoint3d As Point3d =
											Str2P3D(enNode.InnerText, "NEZ")

											transform.TransformPoint(stPoint3d)
											transform.TransformPoint(cnPoint3d)
											transform.TransformPoint(enPoint3d)

											stNode.InnerText = $"{stPoint3d.Y} {stPoint3d.X}"
											cnNode.InnerText = $"{cnPoint3d.Y} {cnPoint3d.X}"
											enNode.InnerText = $"{enPoint3d.Y} {enPoint3d.X}"

											If cogNode.LastChild.Name = "PI" Then
												cogNode.RemoveChild(cogNode.LastChild)
											End If

									End Select

								Next

							Next

						Next

						' For each Surface, the area attributes of its first Definition are
						' dropped, the Pnts points are moved, and the elevation range is
						' recomputed from the moved points.
						Dim srcNode As XmlNodeList =
						root.SelectNodes(".//lx:Surfaces", nsmgr)

						For Each surfacesNode As XmlNode In srcNode

							Dim srfList As XmlNodeList =
							surfacesNode.SelectNodes(".//lx:Surface", nsmgr)

							For Each sourfaceNode As XmlNode In srfList

								' Seeded with the extreme Double values so the first point sets
								' both bounds; points at Z 10, 12 and 9 give elevMin 9 and elevMax
								' 12.
								Dim delMin As Double = Double.MaxValue
								Dim delMax As Double = Double.MinValue

								Dim delNode As XmlNode =
								sourfaceNode.SelectSingleNode(".//lx:Definition", nsmgr)

								delNode.Attributes.RemoveNamedItem("area2DSurf")
								delNode.Attributes.RemoveNamedItem("area3DSurf")

								Dim pntList As XmlNode =
								delNode.SelectSingleNode(".//lx:Pnts", nsmgr)

								If Not IsNothing(pntList) Then

									For Each pntNode As XmlNode In pntList

										Dim stPoint3d As Point3d =
										Str2P3D(pntNode.InnerText, "NEZ")

										transform.TransformPoint(stPoint3d)

										pntNode.InnerText = $"{stPoint3d.Y} {stPoint3d.X} {stPoint3d.Z}"

										delMin = Math.Min(delMin, stPoint3d.Z)
										delMax = Math.Max(delMax, stPoint3d.Z)

									Next

									delNode.Attributes("elevMin").InnerText = delMin.ToString
									delNode.Attributes("elevMax").InnerText = delMax.ToString

								End If

								Dim bklNode As XmlNode =
								sourfaceNode.SelectSingleNode(".//lx:Breaklines", nsmgr)

								' Each breakline's PntList3D is read as northing, easting,
								' elevation triples. Pass k reads indices 3k-3, 3k-2 and 3k-1,
								' builds a point with X and Y swapped into place, transforms it,
								' and writes it back northing first.
								If Not IsNothing(bklNode) AndAlso bklNode.HasChildNodes Then

									For Each bkyNode As XmlNode In bklNode

										Dim strBuilder = New Text.StringBuilder()

										Dim srfList2 As XmlNode =
										bkyNode.SelectSingleNode(".//lx:PntList3D", nsmgr)
										Dim nodeValues As List(Of String) =
										srfList2.InnerText.Split(" ", System.StringSplitOptions.None).ToList

										For pntLoop As Integer = 1 To (nodeValues.Count + 1) / 3.0

											Dim coordY As Double =
											ToDouble(nodeValues((3 * pntLoop) - 3))
											Dim coordX As Double =
											ToDouble(nodeValues((3 * pntLoop) - 2))
											Dim coordZ As Double =
											ToDouble(nodeValues((3 * pntLoop) - 1))

											Dim tPoint3d As New Point3d(coordX, coordY, coordZ)
											transform.TransformPoint(tPoint3d)

											If strBuilder.Length > 0 Then
												strBuilder.Append(" ")
											End If
											strBuilder.Append($"{tPoint3d.Y} {tPoint3d.X} {tPoint3d.Z}")

										Next
										srfList2.InnerText = strBuilder.ToString

										Dim ftrNode As XmlNode =
										bkyNode.SelectSingleNode(".//lx:Feature", nsmgr)

										' Numeric value attributes on the breakline's Feature
										' children are scaled by the unit factor, and non-numeric
										' values are left as they are.
										If Not IsNothing(ftrNode) AndAlso ftrNode.HasChildNodes Then
											For Each ftrNode2 As XmlNode In ftrNode.ChildNodes()
												For Each itmAtr As XmlAttribute In ftrNode2.Attributes
													If itmAtr.Name = "value" AndAlso IsNumeric(itmAtr.Value) Then
														itmAtr.Value = CStr(CDbl(itmAtr.Value) * doScale)
													End If
												Next
											Next
										End If

									Next

								End If

								Dim bryNode As XmlNode =
								sourfaceNode.SelectSingleNode(".//lx:Boundaries", nsmgr)

								' Boundaries use the same triple handling as breaklines, without
								' the feature step.
								If Not IsNothing(bryNode) AndAlso bryNode.HasChildNodes Then

									For Each bkyNode As XmlNode In bryNode

										Dim strBuilder = New Text.StringBuilder()

										Dim srfList2 As XmlNode =
										bkyNode.SelectSingleNode(".//lx:PntList3D", nsmgr)
										Dim nodeValues As List(Of String) =
										srfList2.InnerText.Split(" ", System.StringSplitOptions.None).ToList

										For pntLoop As Integer = 1 To (nodeValues.Count + 1) / 3.0

											Dim coordY As Double =
											ToDouble(nodeValues((3 * pntLoop) - 3))
											Dim coordX As Double =
											ToDouble(nodeValues((3 * pntLoop) - 2))
											Dim coordZ As Double =
											ToDouble(nodeValues((3 * pntLoop) - 1))

											Dim tPoint3d As New Point3d(coordX, coordY, coordZ)
											transform.TransformPoint(tPoint3d)

											If strBuilder.Length > 0 Then
												strBuilder.Append(" ")
											End If
											strBuilder.Append($"{tPoint3d.Y} {tPoint3d.X} {tPoint3d.Z}")

										Next
										srfList2.InnerText = strBuilder.ToString

									Next

								End If

								Dim ctrNode As XmlNode =
								sourfaceNode.SelectSingleNode(".//lx:Contours", nsmgr)

								' Each contour's elev attribute is scaled, and each 2D pair is
								' moved as a point with elevation 0, with only northing and
								' easting written back.
								If Not IsNothing(ctrNode) AndAlso ctrNode.HasChildNodes Then

									For Each ctrNode2 As XmlNode In ctrNode

										Dim strBuilder = New Text.StringBuilder()

										Dim srfList2 As XmlNode =
										ctrNode2.SelectSingleNode(".//lx:PntList2D", nsmgr)
										Dim nodeValues As List(Of String) =
										srfList2.InnerText.Split(" ", System.StringSplitOptions.None).ToList

										ctrNode2.Attributes("elev").Value = CStr(CDbl(ctrNode2.Attributes("elev").Value) * doScale)

										For pntLoop As Integer = 1 To (nodeValues.Count) / 2.0

											Dim coordY As Double =
											ToDouble(nodeValues((2 * pntLoop) - 2))
											Dim coordX As Double =
											ToDouble(nodeValues((2 * pntLoop) - 1))

											Dim tPoint3d As New Point3d(coordX, coordY, 0.0)
											transform.TransformPoint(tPoint3d)

											If strBuilder.Length > 0 Then
												strBuilder.Append(" ")
											End If
											strBuilder.Append($"{tPoint3d.Y} {tPoint3d.X}")

										Next
										srfList2.InnerText = strBuilder.ToString

									Next

								End If

							Next

						Next

						' Saved only after every section has been processed; an exception before
						' this point writes no output file.
						xmlDoc.Save(TarFil.Text)

					End Using

					Trans.Commit()

				End Using

				' Reports the seconds elapsed since tStart to four decimal places.
				EchoString(ActEdt, "DS> Processing LandXML File ... " & Now.Subtract(tStart).TotalSeconds.ToString("0.0000 Seconds"), True)
				DoEvents()
				Me.Close()
			Else
				MsgBox("No Target File Designated", MsgBoxStyle.Exclamation, Me.Text)
			End If
		Else
			MsgBox("No Source File Designated", MsgBoxStyle.Exclamation, Me.Text)
		End If

	End Sub

	Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

		Me.Close()

	End Sub

	''' <summary>
	''' The two system codes are saved whenever the form closes, whether by Accept, Cancel or
	''' Escape, so the next load restores them.
	''' </summary>
	Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
		RegPutValue("MapWorks", ObjKey, "SrcCod", SrcCod.Text)
		RegPutValue("MapWorks", ObjKey, "TarCod", TarCod.Text)
	End Sub

	Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
		If e.KeyCode = Keys.Escape Then
			Me.Close()
		End If
	End Sub

	''' <summary>
	''' Applies the dark theme when the editor uses one. It also restores the last codes from the
	''' registry and validates them, so the number, unit and description boxes are filled before the
	''' user acts. KeyPreview lets the form see Escape before its controls do.
	''' </summary>
	Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		If DarkTheme(ActEdt) Then
			GenForms.SetDark(Me, AppUseBlu)
		End If

		' The product name is prefixed to the caption only outside a debugger session.
		If Not System.Diagnostics.Debugger.IsAttached Then
			Me.Text = "MapWorks " & Me.Text
		End If

		Me.SrcCod.Text = CStr(RegGetValue("MapWorks", ObjKey, "SrcCod", ""))
		Me.TarCod.Text = CStr(RegGetValue("MapWorks", ObjKey, "TarCod", ""))

		SrcCod_Validated(Nothing, Nothing)
		TarCod_Validated(Nothing, Nothing)

		' Under a debugger, fixed sample file paths and codes replace the restored values and are
		' validated again.
		If System.Diagnostics.Debugger.IsAttached Then
			Me.SrcFil.Text = "D:\Temp\NH83.xml"
			Me.SrcCod.Text = "NH83"
			SrcCod_Validated(Nothing, Nothing)
			Me.TarFil.Text = "D:\Temp\NH.xml"
			Me.TarCod.Text = "NH"
			TarCod_Validated(Nothing, Nothing)
		End If

		Me.KeyPreview = True

		IsInit = False

		Me.Accept.Focus()

	End Sub

	Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

		ShowHelp(ActEdt, ObjKey)

	End Sub

	''' <summary>
	''' Resolves the source code into SrcDet and fills the number, description and unit boxes. A
	''' purely numeric entry is treated as an EPSG number and replaced by its alias before the
	''' lookup.
	''' </summary>
	Private Sub SrcCod_Validated(sender As Object, e As EventArgs) Handles SrcCod.Validated

		If GenStrings.IsValid(Me.SrcCod.Text) Then

			If IsNumeric(Me.SrcCod.Text) Then
				Me.SrcCod.Text = FindAliasFromEpsg(CInt(Me.SrcCod.Text))
			End If

			SrcDet = SystemDetails(SrcCod.Text)

			' When the lookup fails, nothing else changes: the boxes keep their previous values
			' while SrcDet holds the failed result.
			If SrcDet.ValRes Then

				SrcCod.Text = SrcDet.AutCod
				SrcNum.Text = CStr(SrcDet.EpsCod)
				SrcDes.Text = SrcDet.DesStr

				If GenStrings.IsValid(SrcUni.Text) Then
					SrcDes.Text += " " & ToCase(SrcUni.Text, CaseMethod.Title)
				End If

				If GenStrings.IsValid(SrcDet.SysRef) Then
					SrcDes.Text += " / " & SrcDet.SysRef
				End If

				' Only a system of type "P" carries a unit, with code 2 shown as FOOT and 6 as
				' METER. The code itself goes into the unit box's Tag, and other types store 0.
				If SrcDet.SysTyp = "P" Then
					Select Case SrcDet.UniVal
						Case 2
							SrcUni.Text = "FOOT"
						Case 6
							SrcUni.Text = "METER"
					End Select
					SrcUni.Tag = SrcDet.UniVal
				Else
					SrcUni.Tag = 0
				End If

			End If

		Else

			' A blank code clears the number, unit and description boxes but leaves SrcDet as it
			' was.
			Me.SrcNum.Text = ""
			Me.SrcUni.Text = ""
			Me.SrcDes.Text = ""

		End If

	End Sub

	Private Sub SrcDia_Click(sender As Object, e As EventArgs) Handles SrcDia.Click

		' The current code seeds the selection; a blank result leaves the code box unchanged.
		Dim tmpStr As String = SelectSystem(Me.SrcCod.Text)

		If GenStrings.IsValid(tmpStr) Then
			Me.SrcCod.Text = tmpStr
			SrcCod_Validated(Nothing, Nothing)
		End If

	End Sub

	Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click
		Using flDlg As New OpenFileDialog
			flDlg.Filter = "LandXml Files (*.xml)|*.xml"
			flDlg.Title = "Specify Input File"
			flDlg.InitialDirectory = DwgPath(ActEdt)
			If flDlg.ShowDialog() = DialogResult.OK Then
				SrcFil.Text = flDlg.FileName
				' The target path defaults to the source folder with " (Projected)" added to the
				' file name, so "Site.xml" gives "Site (Projected).xml".
				TarFil.Text = System.IO.Path.GetDirectoryName(flDlg.FileName) & "\" & System.IO.Path.GetFileNameWithoutExtension(flDlg.FileName) & " (Projected).xml"
			End If
		End Using
	End Sub

	''' <summary>
	''' Mirrors SrcCod_Validated for the target boxes and TarDet, whose UniVal decides how
	''' Accept_Click rewrites the Units element.
	''' </summary>
	Private Sub TarCod_Validated(sender As Object, e As EventArgs) Handles TarCod.Validated

		If GenStrings.IsValid(Me.TarCod.Text) Then

			If IsNumeric(Me.TarCod.Text) Then
				Me.TarCod.Text = FindAliasFromEpsg(CInt(Me.TarCod.Text))
			End If

			TarDet = SystemDetails(TarCod.Text)

			If TarDet.ValRes Then

				TarCod.Text = TarDet.AutCod
				TarNum.Text = CStr(TarDet.EpsCod)
				TarDes.Text = TarDet.DesStr
				If GenStrings.IsValid(TarUni.Text) Then
					TarDes.Text += " " & ToCase(TarUni.Text, CaseMethod.Title)
				End If
				If GenStrings.IsValid(TarDet.SysRef) Then
					TarDes.Text += " / " & TarDet.SysRef
				End If
				If TarDet.SysTyp = "P" Then
					Select Case TarDet.UniVal
						Case 2
							TarUni.Text = "FOOT"
						Case 6
							TarUni.Text = "METER"
					End Select
					TarUni.Tag = TarDet.UniVal
				Else
					TarUni.Tag = 0
				End If
			End If

		Else

			Me.TarNum.Text = ""
			Me.TarUni.Text = ""
			Me.TarDes.Text = ""

		End If

	End Sub

	Private Sub TarDia_Click(sender As Object, e As EventArgs) Handles TarDia.Click

		Dim tmpStr As String = SelectSystem(Me.TarCod.Text)

		If GenStrings.IsValid(tmpStr) Then
			Me.TarCod.Text = tmpStr
			TarCod_Validated(Nothing, Nothing)
		End If

	End Sub

	Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click
		Using flDlg As New SaveFileDialog
			flDlg.Filter = "LandXml Files (*.xml)|*.xml"
			flDlg.Title = "Specify Output File"
			flDlg.InitialDirectory = DwgPath(ActEdt)
			' Only an OK result replaces the current target path.
			If flDlg.ShowDialog() = DialogResult.OK Then
				TarFil.Text = flDlg.FileName
			End If
		End Using
	End Sub
End Class
