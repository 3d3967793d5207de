' Provides three survey-point commands: managing named point groups, attaching image hyperlinks to
' points, and placing interpolated points along a slope. Each command prompts in the active
' editor, remembers its last choices in the MapWorks registry area through RegGetValue and
' RegPutValue, and does its drawing work inside one transaction that it commits at the end. Point
' selection, grouping and creation go through the Points helpers, and surface elevations come from
' the Surfaces helpers. The commands share no state with each other beyond those registry values.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Module PntCmdUtils

    ''' <summary>
    ''' Offers Highlight, Numbers, Purge or Surface. The chosen option is saved and becomes the
    ''' default next time, falling back to "Numbers" when nothing is stored.
    ''' </summary>
    Public Sub GroupCommands()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim sRegSec As String = "PntGrpCmd"
        Dim inOpt As New PromptKeywordOptions(vbCrLf & "DS> Option ")
        inOpt.Keywords.Add("Highlight")
        inOpt.Keywords.Add("Numbers")
        inOpt.Keywords.Add("Purge")
        inOpt.Keywords.Add("Surface")
        inOpt.Keywords.Default = RegGetValue("MapWorks", sRegSec, "PriOpt", "Numbers")
        Dim inRes As PromptResult = SupExtEditor.ActEdt().GetKeywords(inOpt)

        If inRes.Status = PromptStatus.OK Then
            ' The option is saved before any work runs, so it is remembered even if the later
            ' group prompt is cancelled.
            RegPutValue("MapWorks", sRegSec, "PriOpt", inRes.StringResult)

            ' One transaction covers every branch and is committed even when the branch did
            ' nothing, for example when a prompt was cancelled.
            Using dbTrans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                Select Case inRes.StringResult
                    ' Selects every point belonging to any group whose name matches a wildcard
                    ' pattern, and makes that set the editor selection.
                    Case "Highlight"
                        Dim lstObjIds As New List(Of ObjectId)
                        Dim inStr As New PromptStringOptions(vbCrLf & "DS> Groups Matching:")
                        inStr.DefaultValue = "*"
                        Dim resStr As PromptResult = SupExtEditor.ActEdt().GetString(inStr)
                        If resStr.Status = PromptStatus.OK Then
                            Dim sGrpFnd As String = resStr.StringResult
                            For Each sGrpNam In Points.GroupNames()
                                ' Both sides are upper-cased, so "top*" matches a group named
                                ' "TOPO". The Numbers and Purge branches compare the name and
                                ' pattern as entered.
                                If sGrpNam.ToUpper() Like sGrpFnd.ToUpper Then
                                    Dim oIdGrp As List(Of ObjectId) = Points.GroupObjectIds(sGrpNam)
                                    For Each oIdPnt In oIdGrp
                                        ' CheckAdd is used instead of Add so that a point sitting
                                        ' in several matching groups is collected once.
                                        SupExtObjectId.CheckAdd(lstObjIds, oIdPnt)
                                    Next
                                End If
                            Next
                            SupExtEditor.SetSelection(SupExtEditor.ActEdt(), lstObjIds)
                        End If
                    ' Reports the point range of each matching group, with "(No Points)" shown
                    ' when GroupRange returns nothing usable.
                    Case "Numbers"
                        Dim inStr As New PromptStringOptions(vbCrLf & "DS> Groups Matching:")
                        inStr.DefaultValue = "*"
                        Dim resStr As PromptResult = SupExtEditor.ActEdt().GetString(inStr)
                        If resStr.Status = PromptStatus.OK Then
                            Dim lstReport As New List(Of String)
                            Dim sGrpFnd As String = resStr.StringResult
                            For Each sGrpNam In Points.GroupNames
                                If sGrpNam Like sGrpFnd Then
                                    Dim sRng As String = Points.GroupRange(sGrpNam)
                                    If Not GenStrings.IsValid(sRng) Then sRng = "(No Points)"
                                    lstReport.Add("DS> " & sGrpNam & ": " & sRng)
                                End If
                            Next
                            ' The lines are sorted as whole strings, so they come out in
                            ' group-name order because each one starts with the same "DS> "
                            ' prefix.
                            lstReport.Sort()
                            For Each sLine In lstReport
                                SupExtEditor.EchoString(SupExtEditor.ActEdt(), sLine, True)
                            Next
                        End If
                    ' Deletes every group whose name matches the pattern. The default "*" matches
                    ' all groups.
                    Case "Purge"
                        Dim inStr As New PromptStringOptions(vbCrLf & "DS> Groups Matching:")
                        inStr.DefaultValue = "*"
                        Dim resStr As PromptResult = SupExtEditor.ActEdt().GetString(inStr)
                        If resStr.Status = PromptStatus.OK Then
                            Dim sGrpFnd As String = resStr.StringResult
                            For Each sGrpNam In Points.GroupNames
                                If sGrpNam Like sGrpFnd Then
                                    Points.GroupDelete(sGrpNam)
                                End If
                            Next
                        End If
                    ' Puts each selected point into a group named after the chosen surface plus
                    ' -EQUALS, -ABOVE or -BELOW, depending on the point's elevation compared with
                    ' the surface elevation at the same location.
                    Case "Surface"
                        Dim lstSftSel As List(Of SurveyPoint) = Points.SelectPoints("")
                        If lstSftSel.Count > 0 Then
                            Dim sftInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                            If sftInf.ValRes Then
                                ' The editor's decimal setting is the tolerance for "equal". For
                                ' example, with 2 places, a point 0.004 above the surface rounds
                                ' to 0.00 and counts as EQUALS, while one 0.006 above rounds to
                                ' 0.01 and counts as ABOVE.
                                Dim iDecPla As Integer = SupExtEditor.Decimals(SupExtEditor.ActEdt())
                                Dim sSurTyp As String
                                Surfaces.Activate(sftInf.SurNam)
                                ' Maps each group name to the point numbers collected for it, so
                                ' that each group is created and filled once rather than once per
                                ' point.
                                Dim dictSftGrp As New Dictionary(Of String, List(Of String))
                                For Each sftPnt As SurveyPoint In lstSftSel
                                    sSurTyp = ""

                                    Dim dSurElv As Double = Surfaces.ElevAtPoint(sftPnt.Location, sftInf.SurNam)
                                    Dim dRelDif As Double = GenDouble.Subtract(sftPnt.Elevation, dSurElv)

                                    If GenDouble.RoundTo(dRelDif, iDecPla).Equals(0.0) Then
                                        sSurTyp = sftInf.SurNam & "-EQUALS"
                                    ElseIf dRelDif > 0.0 Then
                                        sSurTyp = sftInf.SurNam & "-ABOVE"
                                    ElseIf dRelDif < 0.0 Then
                                        sSurTyp = sftInf.SurNam & "-BELOW"
                                    End If

                                    If Not dictSftGrp.ContainsKey(sSurTyp) Then
                                        dictSftGrp.Add(sSurTyp, New List(Of String)({sftPnt.Point}))
                                    Else
                                        dictSftGrp.Item(sSurTyp).Add(sftPnt.Point)
                                    End If
                                Next
                                If dictSftGrp.Count > 0 Then
                                    For Each dictItm In dictSftGrp
                                        ' The group is added before its points, so GroupPointsAdd
                                        ' always has a group to put them into.
                                        Points.GroupAdd(dictItm.Key)
                                        Points.GroupPointsAdd(dictItm.Key, dictItm.Value)
                                    Next
                                End If
                            End If
                        End If
                End Select
                dbTrans.Commit()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Attaches image-file hyperlinks to selected points. The image file name is taken from each
    ''' point's description or point name by a regular expression. The settings loop runs first, and
    ''' pressing Enter with no keyword saves the settings and starts linking.
    ''' </summary>
    Public Sub HyperLink()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim sRegSec As String = "PntHypDes"
        Dim sDwgPth As String = SupExtEditor.FullName(SupExtEditor.ActEdt())
        Dim sDwgFol As String = Path.GetDirectoryName(SupExtEditor.FullName(SupExtEditor.ActEdt()))
        ' Each setting starts from its stored registry value. The defaults are the drawing's own
        ' folder, Jpg, a mask of the trailing run of non-hyphen characters, relative links and
        ' description-based names.
        Dim sImgFol As String = RegGetValue("MapWorks", sRegSec, "ImgFol", sDwgFol)
        Dim sImgExt As String = RegGetValue("MapWorks", sRegSec, "ImgExt", "Jpg")
        Dim sMskStr As String = RegGetValue("MapWorks", sRegSec, "MskStr", "[^-]+$")
        Dim sRelPth As String = RegGetValue("MapWorks", sRegSec, "RelPth", "Yes")
        Dim sUseTyp As String = RegGetValue("MapWorks", sRegSec, "UseTyp", "Desc")

        Dim inOpt As New PromptKeywordOptions(vbCrLf & "DS> Option or <Enter to start>")
        inOpt.Keywords.Add("Extension")
        inOpt.Keywords.Add("Folder")
        inOpt.Keywords.Add("Mask")
        inOpt.Keywords.Add("Relative")
        inOpt.Keywords.Add("Type")
        inOpt.AllowNone = True
        Dim resOpt As PromptResult

        Dim bOptsDon As Boolean = False
        ' Each keyword changes only the local setting and redisplays the loop. Nothing is written
        ' to the registry unless the user finishes with Enter, so cancelling discards the changes.
        Do Until bOptsDon
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), $"DS> Regex: {sMskStr}, Relative: {sRelPth}, Extension: {sImgExt}, Type: {sUseTyp}", True)
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), $"DS> Folder: {sImgFol}", True)
            resOpt = SupExtEditor.ActEdt().GetKeywords(inOpt)
            If resOpt.Status = PromptStatus.OK Then
                Select Case resOpt.StringResult.ToUpper
                    Case "EXTENSION"
                        Dim inExt As New PromptKeywordOptions(vbCrLf & "DS> File Extension:")
                        inExt.Keywords.Add("Bmp")
                        inExt.Keywords.Add("Gif")
                        inExt.Keywords.Add("Jpg")
                        inExt.Keywords.Add("Png")
                        inExt.Keywords.Add("Tif")
                        ' The prompt default comes from the stored registry value, with the
                        ' in-session value used only when nothing is stored. A change made earlier
                        ' in the same loop is therefore not offered as the default.
                        inExt.Keywords.Default = RegGetValue("MapWorks", sRegSec, "ImgExt", sImgExt)
                        Dim resExt As PromptResult = SupExtEditor.ActEdt().GetKeywords(inExt)
                        If resExt.Status = PromptStatus.OK Or resExt.Status = PromptStatus.Keyword Then sImgExt = resExt.StringResult
                    Case "FOLDER"
                        Using objFolDia As New System.Windows.Forms.FolderBrowserDialog
                            objFolDia.Description = "Select Image Folder"
                            objFolDia.ShowNewFolderButton = False
                            objFolDia.SelectedPath = sImgFol
                            If objFolDia.ShowDialog = System.Windows.Forms.DialogResult.OK Then sImgFol = objFolDia.SelectedPath
                        End Using
                    Case "MASK"
                        Dim inStr As New PromptStringOptions(vbCrLf & "DS> Regex String:")
                        inStr.DefaultValue = sMskStr
                        Dim resStr As PromptResult = SupExtEditor.ActEdt().GetString(inStr)
                        If resStr.Status = PromptStatus.OK Then sMskStr = resStr.StringResult
                    Case "RELATIVE"
                        Dim inPth As New PromptKeywordOptions(vbCrLf & "DS> Relative Path:")
                        inPth.Keywords.Add("Yes")
                        inPth.Keywords.Add("No")
                        inPth.Keywords.Default = RegGetValue("MapWorks", sRegSec, "RelPth", sRelPth)
                        Dim resPth As PromptResult = SupExtEditor.ActEdt().GetKeywords(inPth)
                        If resPth.Status = PromptStatus.OK Or resPth.Status = PromptStatus.Keyword Then sRelPth = resPth.StringResult
                    Case "TYPE"
                        ' Type has no prompt; each choice flips it between Desc and Name.
                        sUseTyp = IIf(sUseTyp = "Desc", "Name", "Desc")
                End Select
            ElseIf resOpt.Status = PromptStatus.None Then
                RegPutValue("MapWorks", sRegSec, "ImgFol", sImgFol)
                RegPutValue("MapWorks", sRegSec, "ImgExt", sImgExt)
                RegPutValue("MapWorks", sRegSec, "MskStr", sMskStr)
                RegPutValue("MapWorks", sRegSec, "RelPth", sRelPth)
                RegPutValue("MapWorks", sRegSec, "UseTyp", sUseTyp)
                Using dbTrans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                    Dim lstPoints As List(Of SurveyPoint) = Points.SelectPoints("")
                    If lstPoints.Count > 0 Then
                        For Each ptSel In lstPoints
                            ' With the default mask, a description "TREE-0123" gives "0123", which
                            ' becomes the file <folder>\0123.jpg. If the pattern does not match,
                            ' the match text is empty and the point is skipped without any
                            ' message.
                            Dim sIms As String = Regex.Match(IIf(sUseTyp = "Desc", ptSel.FullDescription, ptSel.Point), sMskStr).ToString()
                            Dim fIms As String
                            If GenStrings.IsValid(sIms) Then
                                ' The extension is lower-cased when the file name is built, so the
                                ' stored keyword's case does not matter.
                                fIms = sImgFol & "\" & sIms & "." & sImgExt.ToLower()
                                If File.Exists(fIms) Then
                                    Dim fLnk As String = fIms
                                    Dim entLyr As Entity = ptSel.ObjectId.GetObject(OpenMode.ForWrite)
                                    ' The existence check above uses the absolute path. Only the
                                    ' stored link text is turned into a path relative to the
                                    ' drawing file.
                                    If sRelPth.ToUpper() = "YES" Then fLnk = DotNetSupp.GenSystem.GetRelativePath(sDwgPth, fLnk)
                                    Using hypLnk As HyperLinkCollection = entLyr.Hyperlinks
                                        Dim hypRem As HyperLink = Nothing
                                        If hypLnk.Count > 0 Then
                                            ' Any existing link whose name equals the new one,
                                            ' ignoring case, is removed first. Rerunning the
                                            ' command therefore replaces a point's link instead of
                                            ' duplicating it, and links to other files stay in
                                            ' place.
                                            For Each hypIte As HyperLink In hypLnk
                                                If hypIte.Name.ToUpper = fLnk.ToUpper Then
                                                    hypRem = hypIte
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If hypRem IsNot Nothing Then hypLnk.Remove(hypRem)
                                        Using hypNew As HyperLink = New HyperLink()
                                            hypNew.Name = fLnk
                                            ' The file name without folder or extension becomes
                                            ' the visible description, such as "0123".
                                            hypNew.Description = Path.GetFileNameWithoutExtension(fLnk)
                                            hypLnk.Add(hypNew)
                                        End Using
                                    End Using
                                Else
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Image [" & fIms & "] Not Found", True)
                                End If
                            End If
                        Next
                    End If
                    dbTrans.Commit()
                End Using
                ' Both the Enter path and any other result, such as a cancel, end the loop. Only
                ' the Enter path runs the linking.
                bOptsDon = True
            Else
                bOptsDon = True
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Creates points at regular elevation steps on the straight grade between two picked points.
    ''' Each new point is placed horizontally where that elevation falls on the line.
    ''' </summary>
    Public Sub Interp()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Using dbTrans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
            Dim bgnPik As Points.PickPoint = Points.SelectPoint("DS> Begin Point:", Nothing)
            If bgnPik.ValPik Then
                Dim endPik As Points.PickPoint = Points.SelectPoint("DS> Ending Point:", bgnPik.PntLoc)
                If endPik.ValPik Then
                    Dim inBgn As New PromptDoubleOptions(vbCrLf & "DS> Begin Elev:")
                    ' The default begin elevation is the next whole number above the begin point's
                    ' truncated elevation. For example, 100.3 gives 101.
                    inBgn.DefaultValue = Fix(bgnPik.PntLoc.Z) + 1
                    Dim resBgn As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(inBgn)
                    If resBgn.Status = PromptStatus.OK Then
                        Dim inInt As New PromptDoubleOptions(vbCrLf & "DS> Increment:")
                        inInt.DefaultValue = RegGetValue("MapWorks", "AppGenSet", "ElvInc", 1.0)
                        Dim resInt As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(inInt)
                        If resInt.Status = PromptStatus.OK Then
                            ' The increment must be positive. Zero or a negative value ends the
                            ' command without creating points or saving the increment.
                            If resInt.Value > 0 Then
                                Dim lstPoints As New List(Of SurveyPoint)
                                Dim dElvDif As Double
                                RegPutValue("MapWorks", "AppGenSet", "ElvInc", resInt.Value)
                                Dim dBrg As Double = ExtMath.Azimuth(bgnPik.PntLoc, endPik.PntLoc)
                                Dim dDis As Double = ExtMath.Distance(bgnPik.PntLoc, endPik.PntLoc, False)
                                ' Despite its name, this holds the rise from the begin point to
                                ' the end point, not a bearing.
                                Dim dCurBrg As Double = endPik.PntLoc.Z - bgnPik.PntLoc.Z
                                ' This is the horizontal distance per unit of elevation. For
                                ' example, a rise of 5.4 over a distance of 54 gives 10. With zero
                                ' rise, the division gives infinity rather than an error, and the
                                ' loop below exits on its first pass.
                                Dim dPerUnit As Double = 1.0 / (dCurBrg / dDis)
                                ' The loop stops at the end point's truncated elevation. With a
                                ' positive step it runs only while the entered elevations are at
                                ' or below that value, so no points are produced when the begin
                                ' elevation is already above it.
                                For dElv As Double = resBgn.Value To Fix(endPik.PntLoc.Z) Step resInt.Value
                                    If dCurBrg = 0.0 Then Exit For
                                    dElvDif = dElv - bgnPik.PntLoc.Z
                                    ' Offsets are measured from the begin point's actual
                                    ' elevation. Continuing the example with a begin elevation of
                                    ' 100.3, elevation 101 is placed 0.7 × 10 = 7 units along the
                                    ' bearing, and elevation 105 is placed 47 units along it.
                                    Dim dNewUnt As Double = dPerUnit * dElvDif
                                    Dim pntNew As Point3d = ExtMath.PntPolar(bgnPik.PntLoc, dBrg, dNewUnt, Double.MinValue)
                                    Dim ptSft As New SurveyPoint
                                    ptSft.Point = "<Auto>"
                                    ptSft.Northing = pntNew.Y
                                    ptSft.Easting = pntNew.X
                                    ptSft.Elevation = dElv
                                    ptSft.RawDescription = ""
                                    lstPoints.Add(ptSft)
                                Next
                                ' Points.Add returns the points it actually created. A shorter
                                ' result than the requested list triggers the error message, but
                                ' the points that were created are still kept by the commit.
                                If Points.Add(lstPoints, True, "").Count < lstPoints.Count Then
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error Creating One or More Points !!!", True)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            dbTrans.Commit()
        End Using

    End Sub

End Module
