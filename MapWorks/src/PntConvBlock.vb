' Turns chosen block inserts into survey points, using this form to collect the attribute tags to
' read and the options to apply, and keeping those settings in the registry between sessions.
' BlkSel_Click builds a selection filter from the listed block names and fills OidLst, which also
' enables Accept. Accept_Click walks OidLst in one transaction and reads each insert's attributes,
' or the leader and text in its definition when it has none. It may then erase the inserts, and it
' audits the new points and posts them to the chosen point group. The three pick buttons add a
' picked attribute's tag to the matching tag list.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenStrings

Public Class PntConvBlock
    ''' <summary>
    ''' Filled only by BlkSel_Click and read by Accept_Click; it is empty until a selection
    ''' succeeds.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Names the registry section for saved settings and the help topic.
    ''' </summary>
    Private ObjKey As String = "PntCnvBlk"

    ''' <summary>
    ''' Everything, including erasing and posting points, happens in one transaction; if anything
    ''' throws, the transaction is disposed without Commit and the drawing is left unchanged.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Using ADbTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim ADbBlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
            ProgressInit(ActEdt, "Processing:", OidLst.Count)

            Dim PNews As New List(Of SurveyPoint)
            For Each ObjOid As ObjectId In OidLst
                Dim BlkRef As BlockReference = ObjOid.GetObject(OpenMode.ForWrite, False, True)
                Dim PntNam As String = "<Auto>"
                Dim PntPnt As Point3d = BlkRef.Position
                Dim PntDsR As String = ""

                ' Inserts with attributes are read from their tags; others fall back to the
                ' entities in their block definition.
                If BlkRef.AttributeCollection.Count > 0 Then
                    For Each AttOid As ObjectId In BlkRef.AttributeCollection
                        Dim AttObj As AttributeReference = ADbTrn.GetObject(AttOid, OpenMode.ForRead)
                        Dim AttTag As String = AttObj.Tag
                        Dim AttTxt As String = AttObj.TextString
                        ' Tag lists are tested with a case-blind substring match, in the order
                        ' name, then description, then elevation, so a tag found in two lists is
                        ' used only for the first. A short tag such as "EL" also matches a list
                        ' holding "ELEV".
                        If BlkPnt.Text.ToUpper.Contains(AttTag.ToUpper) Then
                            PntNam = AttTxt
                        ElseIf BlkDes.Text.ToUpper.Contains(AttTag.ToUpper) Then
                            PntDsR = AttTxt
                        ElseIf BlkElv.Text.Equals("*") OrElse BlkElv.Text.ToUpper.Contains(AttTag.ToUpper) Then
                            ' Elevation attributes are used only when BlkObt is checked; letters
                            ' and all special characters but "." are stripped first.
                            If BlkObt.Checked Then
                                AttTxt = StripSpecial(StripAlpha(AttTxt), ".")
                                If IsNumeric(AttTxt) Then PntPnt.SetElevAbsolute(Val(AttTxt))
                            End If
                        End If
                    Next

                Else
                    ' The definition is looked up by the insert's name in the block table.
                    Dim BlkRec As BlockTableRecord = ADbBlkTbl(BlkRef.Name).GetObject(OpenMode.ForRead)
                    For Each BlkEnt As ObjectId In BlkRec
                        Dim EntObj As Entity = ADbTrn.GetObject(BlkEnt, OpenMode.ForRead)
                        If TypeOf EntObj Is Leader Then
                            ' A leader sets the position only when the position option's text
                            ' starts with "Leader".
                            If BlkPos.Text.StartsWith("Leader") Then
                                Dim BntLdr As Leader = EntObj
                                Dim LdrPnt As Point3d = BntLdr.StartPoint.TransformBy(BlkRef.BlockTransform)
                                ' The Z test is made on the leader's own start point before
                                ' transforming it; when that Z is zero, the Z already held is kept
                                ' and only X and Y come from the leader.
                                If BntLdr.StartPoint.Z.Equals(0.0) Then
                                    PntPnt = New Point3d(LdrPnt.X, LdrPnt.Y, PntPnt.Z)
                                Else
                                    PntPnt = LdrPnt
                                End If
                            End If


                        ElseIf HasText(EntObj) Then
                            Dim PntStr As String = GetText(EntObj, True)
                            ' Coordinate labels starting with "N=" or "E=" are skipped.
                            If Not PntStr.Trim.StartsWith("N=") AndAlso Not PntStr.Trim.StartsWith("E=") Then
                                ' A numeric string with a dot goes to elevation and one without
                                ' becomes the point name, so "45.67" is passed as elevation, "123"
                                ' becomes the name and "FENCE" the description. A later text of
                                ' the same kind replaces an earlier one.
                                If IsNumeric(PntStr) Then
                                    If PntStr.Contains(".") Then
                                        PntPnt.SetElevAbsolute(ToDouble(PntStr))
                                    Else
                                        PntNam = PntStr
                                    End If
                                Else
                                    PntDsR = PntStr
                                End If
                            End If
                        End If
                    Next
                End If

                ' Only locations that pass this check become points; the progress bar still
                ' advances for skipped inserts.
                If SupExtPoint3d.IsValid(PntPnt) Then
                    Dim PNew As New SurveyPoint
                    PNew.Point = PntNam
                    PNew.Location = PntPnt
                    PNew.Layer = BlkRef.Layer
                    PNew.RawDescription = PntDsR
                    PNews.Add(PNew)
                End If
                ProgressBump(ActEdt)
            Next
            ProgressStop(ActEdt)


            ' Erasing happens after every insert has been read, so no insert is erased while the
            ' list is still being read.
            If BlkDel.Checked Then
                For Each ObjOid As ObjectId In OidLst
                    ' An insert erased above as a member of another insert's group is passed over.
                    If ObjOid.IsErased Then Continue For
                    Dim BlkRef As BlockReference = ObjOid.GetObject(OpenMode.ForWrite)
                    ' SRVPNO1 inserts are removed through their groups; an SRVPNO1 insert that
                    ' belongs to no qualifying group stays in the drawing.
                    If BlkRef.Name.ToUpper = "SRVPNO1" Then
                        Dim OidGrp As List(Of ObjectId) = GroupOwnerIds(ObjOid)
                        For Each GrpOid As ObjectId In OidGrp
                            Dim ObjGrp As Group = GrpOid.GetObject(OpenMode.ForWrite)
                            ' A group qualifies when its name does not start with "DSPG" and it
                            ' holds exactly three entities; all its members, other inserts
                            ' included, and then the group itself are erased.
                            If Not ObjGrp.Name.StartsWith("DSPG") And ObjGrp.NumEntities = 3 Then

                                For Each EntOid As ObjectId In ObjectIds(ObjGrp, "*")
                                    If EntOid.IsValid AndAlso Not EntOid.IsErased Then
                                        Dim EntObj As Entity = EntOid.GetObject(OpenMode.ForWrite)
                                        EntObj.Erase()
                                    End If
                                Next

                                ObjGrp.Erase()
                            End If
                        Next

                    Else
                        BlkRef.Erase()
                    End If
                Next
            End If

            EchoString(ActEdt, "DS> Posting Points to Drawing ... ", False)
            DoEvents()

            ' The new points are audited before they are added to the group named in PntGrp.
            PointList.Audit(PNews)
            Points.Add(PNews, False, PntGrp.Text)
            EchoString(ActEdt, "DS> Posting Points to Drawing ... Done.", True)
            DoEvents()

            ADbTrn.Commit()
        End Using


        Me.Close()
    End Sub
    Private Sub BlkPar_Click(sender As Object, e As EventArgs) Handles BlkPar.Click
        BlockSuppPick(BlkPnt)
    End Sub

    Private Sub BlkEar_Click(sender As Object, e As EventArgs) Handles BlkEar.Click
        BlockSuppPick(BlkElv)
    End Sub
    Private Sub BlkDar_Click(sender As Object, e As EventArgs) Handles BlkDar.Click
        BlockSuppPick(BlkDes)
    End Sub
    Private Sub BlkPik_Click(sender As Object, e As EventArgs) Handles BlkPik.Click
        Dim ObjOpt As New PromptEntityOptions(vbLf & "DS> Example Insert: ")
        ObjOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        ObjOpt.AddAllowedClass(GetType(BlockReference), True)
        Dim ObjPmt As PromptEntityResult = ActEdt.GetEntity(ObjOpt)
        If ObjPmt.Status = PromptStatus.OK Then
            Dim ObjOid As ObjectId = ObjPmt.ObjectId
            Using ADbTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                Dim BlkRef As BlockReference = ObjOid.GetObject(OpenMode.ForRead)
                BlkLst.Text = BlkRef.Name
                ADbTrn.Commit()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' The form is hidden while the user selects in the drawing and shown again afterwards,
    ''' whatever the result.
    ''' </summary>
    Private Sub BlkSel_Click(sender As Object, e As EventArgs) Handles BlkSel.Click
        FormHide(ActEdt, Me, False)

        Dim TypVals As New List(Of TypedValue)
        ' DXF code 0 limits the selection to inserts; code 2 filters on block name.
        TypVals.Add(New TypedValue(0, "INSERT"))

        ' With one item selected, "*" means no name filter at all.
        If BlkLst.SelectedItems.Count = 1 Then
            If Not BlkLst.Text = "*" Then
                TypVals.Add(New TypedValue(2, BlockNames(BlkLst.Text)))
            End If

        Else
            ' Several selected names are wrapped in an OR pair so an insert of any listed block is
            ' accepted.
            TypVals.Add(New TypedValue(-4, "<OR"))

            For Each BlkItm As String In BlkLst.SelectedItems
                TypVals.Add(New TypedValue(2, BlockNames(BlkItm)))
            Next

            TypVals.Add(New TypedValue(-4, "OR>"))
        End If

        EchoString(ActEdt, "DS> Select Blocks to process...", True)

        Dim ObjSft As New SelectionFilter(TypVals.ToArray)
        Dim ObjSsr As PromptSelectionResult = ActEdt.GetSelection(ObjSft)
        ' A cancelled selection leaves the previous OidLst and the Accept state unchanged.
        If ObjSsr.Status = PromptStatus.OK Then
            OidLst = New List(Of ObjectId)(ObjSsr.Value.GetObjectIds)
            Accept.Enabled = (OidLst.Count > 0)
        End If

        FormShow(ActEdt, Me, False)
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' Saves the tag lists and options under the MapWorks key so MainForm_Load can restore them.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "BlkPnt", BlkPnt.Text)
        RegPutValue("MapWorks", ObjKey, "BlkElv", BlkElv.Text)
        RegPutValue("MapWorks", ObjKey, "BlkDes", BlkDes.Text)
        RegPutValue("MapWorks", ObjKey, "BlkObt", BlkObt.Checked)
        RegPutValue("MapWorks", ObjKey, "BlkDel", BlkDel.Checked)
        RegPutValue("MapWorks", ObjKey, "BlkPos", BlkPos.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Restores the saved settings, falling back to MapDefault tag lists, no elevation override,
    ''' deletion on, and the first position option.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        BlkPnt.Text = CType(RegGetValue("MapWorks", ObjKey, "BlkPnt", MapDefault.PntAttNam), String)
        BlkElv.Text = CType(RegGetValue("MapWorks", ObjKey, "BlkElv", MapDefault.PntAttElv), String)
        BlkDes.Text = CType(RegGetValue("MapWorks", ObjKey, "BlkDes", MapDefault.PntAttDes), String)
        BlkObt.Checked = RegGetValue("MapWorks", ObjKey, "BlkObt", False)
        BlkDel.Checked = RegGetValue("MapWorks", ObjKey, "BlkDel", True)
        BlkPos.SelectedIndex = RegGetValue("MapWorks", ObjKey, "BlkPos", 0)

        Using ADbTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            BlkLst.Items.AddRange(BlockList(ActDbs, False, False).ToArray)
            ' "*" is appended after the drawing's block names and selected, so by default any
            ' block is accepted.
            BlkLst.Items.Add("*")
            BlkLst.Text = "*"

            Dim PntGrps As List(Of String) = Points.GroupNames
            If PntGrps.Count > 0 Then
                PntGrp.Items.AddRange(PntGrps.ToArray)
                ' When the drawing has point groups, the first one is selected.
                PntGrp.Text = PntGrp.Items(0)
            End If
            ADbTrn.Commit()
        End Using

    End Sub
    ''' <summary>
    ''' Adds the tag of a picked nested attribute to the given comma-separated list; picking
    ''' anything other than an attribute changes nothing.
    ''' </summary>
    Private Sub BlockSuppPick(ByRef TxtCon As TextBox)
        FormHide(ActEdt, Me, False)
        Dim SubOpt As New PromptNestedEntityOptions(vbCrLf & "Select Attribute:")
        Dim SupPmt As PromptEntityResult = ActEdt.GetNestedEntity(SubOpt)
        If SupPmt.Status = PromptStatus.OK Then
            Dim SupOid As ObjectId = SupPmt.ObjectId
            Using ADbTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim SupEnt As Entity = SupOid.GetObject(OpenMode.ForRead)
                If TypeOf SupEnt Is AttributeReference Then
                    Dim SupTag As String = CType(SupEnt, AttributeReference).Tag.ToUpper
                    ' The duplicate test is a substring match, so a tag already contained in a
                    ' longer tag in the list is not added.
                    If Not TxtCon.Text.ToUpper.Contains(SupTag) Then
                        TxtCon.Text += "," & SupTag
                        ' After appending, the list is split, sorted and rejoined so the tags stay
                        ' in alphabetical order.
                        Dim TagLst As New List(Of String)(TxtCon.Text.Split(","))
                        TagLst.Sort()
                        TxtCon.Text = Join(TagLst.ToArray, ",")
                    End If
                End If
            End Using
        End If
        FormShow(ActEdt, Me, False)
    End Sub
End Class
