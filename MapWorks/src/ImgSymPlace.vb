' Builds a table of images, either geotagged JPEG/TIFF files or POINT/INSERT entities whose
' attached data names a JPEG, and then inserts one block reference per checked row into model
' space. LoadFileList and TbrPts_Click fill the grid, and both add cells by position, so their
' arrays must follow the grid's column order. AppLim_Click and the select buttons set the PrcTog
' column, and Accept_Click reads it. Accept_Click places each block at the row's easting, northing
' and elevation. It rotates the block from the row's azimuth, builds a layer name from a template
' with EXIF substitution, and can add a hyperlink and filled attributes. Load restores the form
' settings from the registry, sets DwgCod, and makes sure the DefBlk block exists; FormClosing
' saves the settings again.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
Imports DotNetSupp

Public Class ImgSymPlace

    ''' <summary>
    ''' Drawing coordinate code, empty until Load sets it from Project.DwgCodeGet; LoadFileList
    ''' compares it with "LL84" to decide whether lat/long readings are projected.
    ''' </summary>
    Private DwgCod As String = ""
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Block name selected on Load; if the drawing lacks it, CheckMakeCamera defines it first.
    ''' </summary>
    Private DefBlk As String = "GpsCamera"
    ''' <summary>
    ''' Registry subkey under "MapWorks" for the saved form settings, also passed as the help topic
    ''' key.
    ''' </summary>
    Private ObjKey As String = "ImgSymPlc"

    ''' <summary>
    ''' All inserts share one transaction, committed only after the loop, so an exception on any row
    ''' leaves the transaction uncommitted and none of the blocks is kept.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        Dim DwgFul As String = ""
        If PrcGrd.Rows.Count > 0 Then
            ' Full drawing path, used only as the base when hyperlinks are made relative.
            DwgFul = SupExtEditor.DwgFull(SupExtEditor.ActEdt())
            Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim BlkTab As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead, False)
                ' The name typed or chosen in BlkNam must exist in the block table; it was listed
                ' from the drawing in Load.
                Dim BlkRec As BlockTableRecord = BlkTab(BlkNam.Text).GetObject(OpenMode.ForRead)
                Dim MdlRec As BlockTableRecord = BlkTab(BlockTableRecord.ModelSpace).GetObject(OpenMode.ForWrite)
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Processing:", PrcGrd.RowCount)
                ' Every row bumps the progress bar, checked or not, so the bar ends at RowCount.
                For cntr As Integer = 0 To (PrcGrd.RowCount - 1)
                    If PrcGrd("PrcTog", cntr).Value = True Then
                        Dim IdnStr As String = PrcGrd("ImgIdn", cntr).Value
                        Dim FilStr As String = PrcGrd("ImgFil", cntr).Value
                        Dim EasVal As Double = PrcGrd("PntEas", cntr).Value
                        Dim NorVal As Double = PrcGrd("PntNor", cntr).Value
                        Dim ElvVal As Double = PrcGrd("PntElv", cntr).Value
                        ' The grid holds an azimuth; it is converted here to a math angle and only
                        ' assigned to the reference at the very end.
                        Dim AngVal As Double = GenMath.Azimuth2Math(PrcGrd("PntDir", cntr).Value)
                        Dim PntPos As Point3d = New Point3d(EasVal, NorVal, ElvVal)
                        ' A row whose file no longer exists is skipped with no block and no
                        ' message.
                        If File.Exists(FilStr) Then
                            Dim RelPth As String = FilStr
                            ' Keyed by the numeric property id as a decimal string; every
                            ' property's raw bytes are read as ASCII text regardless of the tag's
                            ' data type, then stripped and trimmed.
                            Dim ExifLst As New Dictionary(Of String, String)
                            ' The image is opened only inside this block, so the file is released
                            ' before the block is built.
                            Using ImgObj As System.Drawing.Image = System.Drawing.Image.FromFile(FilStr)
                                For Each x As System.Drawing.Imaging.PropertyItem In ImgObj.PropertyItems
                                    If Not (x.Value Is Nothing) Then
                                        ExifLst.Add(x.Id.ToString, GenStrings.StripSpecial(System.Text.Encoding.ASCII.GetString(x.Value), "").Trim)
                                    End If
                                Next
                            End Using
                            Using BlkRef As New BlockReference(PntPos, BlkRec.ObjectId)
                                BlkRef.SetDatabaseDefaults(SupExtDatabase.ActDbs)
                                ' One value from BlkScl is used for all three axes, giving a
                                ' uniform scale.
                                BlkRef.ScaleFactors = New Scale3d(Convert.ToDouble(BlkScl.Value), Convert.ToDouble(BlkScl.Value), Convert.ToDouble(BlkScl.Value))
                                ' With an empty template no layer is assigned, and the reference
                                ' keeps the layer set by SetDatabaseDefaults.
                                If GenStrings.IsValid(BlkLay.Text) Then
                                    Dim LayStr As String = BlkLay.Text
                                    If LayStr.Contains("[FOLDER]") Then
                                        Dim FolPth As String = IO.Path.GetDirectoryName(FilStr)
                                        ' The [FOLDER] token takes the piece of the image's
                                        ' directory path that GenStrings.SplitLast returns for the
                                        ' "\" separator.
                                        LayStr = LayStr.Replace("[FOLDER]", GenStrings.SplitLast(FolPth, "\"))
                                    End If
                                    ' we have a possible string now process the parse values checking against the ExifLst data
                                    For Each x As KeyValuePair(Of String, String) In ExifLst
                                        Dim ReaTxt As String = ""
                                        Dim StrPos As Integer = LayStr.IndexOf("[")
                                        Dim EndPos As Integer = 0
                                        If StrPos >= 0 Then
                                            ' we have a possible parse trigger from [] bracket delineation
                                            EndPos = LayStr.IndexOf("]", StrPos)
                                            ' A "[" with no closing "]" stops substitution, and
                                            ' the name is used with the bracket left in.
                                            If EndPos < 0 Then Exit For
                                            ReaTxt = LayStr.Substring(StrPos, (EndPos - StrPos) + 1)
                                            If ReaTxt.Contains(",") Then
                                                ' After the brackets are removed, parts 1 and 2 must
                                                ' convert with CInt, and start plus length must fit
                                                ' the EXIF value, or Substring throws.
                                                Dim TypLst As New List(Of String)(ReaTxt.Replace("[", "").Replace("]", "").Split(",", StringSplitOptions.None))
                                                If TypLst(0).Equals(x.Key) Then
                                                    Dim RepStr As String = (x.Value).Substring(CInt(TypLst(1)), CInt(TypLst(2)))
                                                    LayStr = LayStr.Replace(ReaTxt, RepStr)
                                                End If
                                            Else
                                                ' Replaces every occurrence of this key's token, not
                                                ' only the first one found.
                                                LayStr = LayStr.Replace("[" & x.Key & "]", x.Value)
                                            End If
                                        Else
                                            ' we have hit the end of the [] pairs
                                            Exit For
                                        End If
                                    Next
                                    BlkRef.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LayStr, -1)
                                End If
                                ' Order matters here: the reference is appended and registered
                                ' with the transaction before attribute references are added to
                                ' it.
                                MdlRec.AppendEntity(BlkRef)
                                If AddHyp.Checked Then
                                    If UseRel.Checked Then
                                        ' Computed per row against the drawing path; without
                                        ' UseRel the hyperlink keeps the full image path.
                                        RelPth = GenSystem.GetRelativePath(DwgFul, FilStr)
                                    End If
                                    Using HypCol As HyperLinkCollection = BlkRef.Hyperlinks
                                        Using oH As New HyperLink
                                            oH.Name = RelPth
                                            ' The hyperlink description is the file name without
                                            ' its extension, taken from whichever path form was
                                            ' chosen.
                                            oH.Description = Path.GetFileNameWithoutExtension(RelPth)
                                            HypCol.Add(oH)
                                        End Using
                                    End Using
                                End If
                                Trans.AddNewlyCreatedDBObject(BlkRef, True)
                                If AddAtt.Checked Then
                                    ' attach attributes if they exist and we want them
                                    If BlkRec.HasAttributeDefinitions Then
                                        ' The file timestamp is converted to text and split on
                                        ' spaces, so the parts depend on the current date format.
                                        ' A value like "<date> <time> PM" gives the date and the
                                        ' time, and the third part is dropped.
                                        Dim FilDat As String() = Split(FileDateTime(FilStr), " ")
                                        ' These names are not digit strings, so they never collide
                                        ' with the numeric EXIF keys already in the dictionary;
                                        ' Add would throw on a duplicate.
                                        ExifLst.Add("ID", IdnStr)
                                        ExifLst.Add("FILENAME", FilStr)
                                        ' The size is shown in kilobytes with thousands
                                        ' separators, and a trailing CR/LF is kept in the text.
                                        ' For example, 2,560,000 bytes gives 2500, shown as
                                        ' "2,500KB".
                                        ExifLst.Add("FILESIZE", Format(FileLen(FilStr) / 1024, "###,###,###") & "KB" & vbCrLf)
                                        ExifLst.Add("FILEDATE", FilDat(0))
                                        ExifLst.Add("FILETIME", FilDat(1))
                                        ' Walks every entity of the block definition, but builds
                                        ' references only from AttributeDefinition entries.
                                        For Each oid As ObjectId In BlkRec
                                            Dim bEnt As Entity = Trans.GetObject(oid, OpenMode.ForWrite)
                                            If TypeOf bEnt Is AttributeDefinition Then
                                                Using BlkDef As AttributeDefinition = bEnt
                                                    Using BlkAtt As New AttributeReference
                                                        BlkAtt.SetDatabaseDefaults(SupExtDatabase.ActDbs)
                                                        ' Copies the definition's settings, placed through
                                                        ' the reference's current block transform.
                                                        BlkAtt.SetAttributeFromBlock(BlkDef, BlkRef.BlockTransform)
                                                        If ExifLst IsNot Nothing Then
                                                            ' Tags are matched upper-cased, so a tag "id" or
                                                            ' "FileName" picks up the values above. A tag with
                                                            ' no match keeps the definition's default text.
                                                            If ExifLst.ContainsKey(BlkAtt.Tag.ToUpper) Then
                                                                ' update the value from the BlkAtt attributes
                                                                If ExifLst.Item(BlkAtt.Tag.ToUpper) IsNot Nothing Then
                                                                    BlkAtt.TextString = ExifLst.Item(BlkAtt.Tag.ToUpper)
                                                                End If
                                                            End If
                                                        End If
                                                        BlkRef.AttributeCollection.AppendAttribute(BlkAtt)
                                                        Trans.AddNewlyCreatedDBObject(BlkAtt, True)
                                                    End Using
                                                End Using
                                            End If
                                        Next
                                    End If
                                End If
                                ' Rotation is applied last, after attributes were created from the
                                ' transform.
                                BlkRef.Rotation = AngVal
                            End Using
                        End If
                    End If
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                Next
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
                Trans.Commit()
            End Using
            ' The form closes only after a commit; with an empty grid the message is shown and the
            ' form stays open.
            Close()
        Else
            MsgBox("Nothing to Process", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    ''' <summary>
    ''' Replaces every row's toggle with whether the row's easting/northing lies inside a boundary.
    ''' The boundary comes from a picked object's points or a two-corner rectangle, and the form is
    ''' hidden while the user picks.
    ''' </summary>
    Private Sub AppLim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AppLim.Click
        If PrcGrd.RowCount > 0 Then
            SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
            Dim LimLst As New List(Of Point3d)
            Dim PntOpt As New PromptEntityOptions(ControlChars.Lf & "DS> Select Limiting Object")
            Dim PntRes As PromptEntityResult
            PntOpt.SetRejectMessage(ControlChars.Lf & "DS> Selection Error !")
            ' Typing the keyword makes GetEntity return Keyword status, which leads to the corner
            ' prompts below.
            PntOpt.Keywords.Add("Rectangle")
            PntRes = SupExtEditor.ActEdt.GetEntity(PntOpt)
            If PntRes.Status = PromptStatus.OK Then
                Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    ' The boundary points are taken from the picked entity by SupExtEntity.Points.
                    LimLst = SupExtEntity.Points(PntRes.ObjectId.GetObject(OpenMode.ForRead), New PointParms(-1.0))
                    Trans.Commit
                End Using
            ElseIf PntRes.Status = PromptStatus.Keyword Then
                ' get the rectangle coordinates
                Dim PoiOpt As New PromptPointOptions(ControlChars.CrLf & "DS> First Corner")
                Dim PoiRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PoiOpt)
                If PoiRes.Status = PromptStatus.OK Then
                    Dim CorOpt As New PromptCornerOptions(ControlChars.CrLf & "DS> Other Corner", PoiRes.Value)
                    Dim CorRes As PromptPointResult = SupExtEditor.ActEdt.GetCorner(CorOpt)
                    If CorRes.Status = PromptStatus.OK Then
                        Dim CornerXYZ As New Extents3d
                        CornerXYZ.AddPoint(PoiRes.Value)
                        CornerXYZ.AddPoint(CorRes.Value)
                        ' The two picked corners may be in any order; the extents normalise them
                        ' before Points2D builds the boundary.
                        LimLst = SupExtExtents3d.Points2D(CornerXYZ, False)
                    End If
                End If
            End If
            ' A cancelled prompt leaves the list empty, so it also ends here with the message and
            ' no toggle changed.
            If LimLst.Count > 2 Then
                For Cntr As Integer = 0 To (PrcGrd.RowCount - 1)
                    Dim EasVal As Double = PrcGrd("PntEas", Cntr).Value
                    Dim NorVal As Double = PrcGrd("PntNor", Cntr).Value
                    ' Z is forced to 0, so only the plan position is tested.
                    Dim PntXYZ As New Point3d(EasVal, NorVal, 0)
                    ' Earlier manual selections are discarded: rows outside become unchecked and
                    ' rows inside become checked.
                    PrcGrd("PrcTog", Cntr).Value = SupExtPoint3d.Encloses(LimLst, PntXYZ)
                Next
            Else
                MsgBox("Insufficient points for inside/outside determination.", MsgBoxStyle.Exclamation, Text)
            End If
            SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
        Else
            MsgBox("No images loaded for limit apply, select images first.", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Saves the same value names that Load reads back; the fallback easting/northing are not
    ''' saved, because Load refills them from the view centre.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkLay", BlkLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkScl", BlkScl.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AddHyp", AddHyp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AddAtt", AddAtt.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "UseRel", UseRel.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "NonIgn", NonIgn.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "NonCrd", NonCrd.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TbrDir", TbrDir.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TbrFil", TbrFil.Text)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        ' The "MapWorks" title prefix is added only when no debugger is attached.
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If
        ' The grid's Tag holds the application title plus the form caption.
        PrcGrd.Tag = My.Application.Info.Title & " " & Me.Text
        BlkLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkLay", "")
        ' The defaults here apply only when the registry has no stored value, for example a scale
        ' of 20.0 on first use.
        BlkScl.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkScl", "20.0")
        AddHyp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "AddHyp", True)
        AddAtt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "AddAtt", False)
        UseRel.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "UseRel", True)
        NonIgn.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "NonIgn", True)
        NonCrd.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "NonCrd", False)
        TbrDir.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TbrDir", "")
        TbrFil.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TbrFil", "")
        ' The current view centre, rounded to whole units, is the initial fallback position for
        ' images without coordinates.
        Dim PntXYZ As Point3d = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("VIEWCTR")
        NonNor.Text = PntXYZ.Y.ToString("0")
        NonEas.Text = PntXYZ.X.ToString("0")
        Dim DrwDbs As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trans As Transaction = DrwDbs.TransactionManager.StartTransaction
            ' DwgCod must be set here before any images are loaded, because LoadFileList relies on
            ' it.
            DwgCod = Project.DwgCodeGet
            TarInf.Text = DwgCod & " " & Project.SystemDetails(DwgCod).DesStr
            BlkNam.Items.AddRange(SupExtDatabase.BlockList(DrwDbs, False, False).ToArray)
            Trans.Commit
        End Using
        ' DefBlk is created and listed if missing, and is then always selected, whatever block was
        ' last used.
        If Not BlkNam.Items.Contains(DefBlk) Then
            CheckMakeCamera()
            BlkNam.Items.Add(DefBlk)
        End If
        BlkNam.Text = DefBlk
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub

    ''' <summary>
    ''' Gathers every .tif, .jpg and .jpeg file in the chosen folder and all its subfolders,
    ''' matching extensions case-insensitively, then loads them in one batch.
    ''' </summary>
    Private Sub TbrFol_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrFol.Click
        Using FolDia As New FolderBrowserDialog
            FolDia.Description = "Select Folder"
            FolDia.ShowNewFolderButton = False
            FolDia.SelectedPath = SupExtEditor.DwgPath(SupExtEditor.ActEdt())
            If FolDia.ShowDialog = DialogResult.OK Then
                Dim FilLst As New List(Of String)
                For Each FilStr As String In Directory.GetFiles(FolDia.SelectedPath, "*.*", System.IO.SearchOption.AllDirectories)
                    Select Case Path.GetExtension(FilStr).ToLower
                        Case ".tif", ".jpg", ".jpeg"
                            FilLst.Add(FilStr)
                    End Select
                Next
                LoadFileList(FilLst.ToArray)
            End If
        End Using
    End Sub

    Private Sub TbrLod_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrLod.Click
        Dim OpnDia As New OpenFileDialog
        ' The "All Supported Formats" entry lists the same three extensions that the folder search
        ' accepts.
        OpnDia.Filter = "All Supported Formats|*.jpg;*.jpeg;*.tif|Joint Photographic Experts Group (*.jpg)|*.jpg|Joint Photographic Experts Group (*.jpeg)|*.jpeg|Tagged Image File (*.tif)|*.tif"
        OpnDia.Title = "Select Images"
        OpnDia.Multiselect = True
        OpnDia.InitialDirectory = SupExtEditor.DwgPath(SupExtEditor.ActEdt())
        If OpnDia.ShowDialog = DialogResult.OK Then
            LoadFileList(OpnDia.FileNames)
        End If
    End Sub

    ''' <summary>
    ''' Either checkbox triggers this, but only NonCrd decides whether the fallback coordinate
    ''' controls can be used.
    ''' </summary>
    Private Sub NonOptionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NonCrd.CheckedChanged, NonIgn.CheckedChanged
        NonLbn.Enabled = NonCrd.Checked
        NonLbe.Enabled = NonCrd.Checked
        NonNor.Enabled = NonCrd.Checked
        NonEas.Enabled = NonCrd.Checked
        NonPik.Enabled = NonCrd.Checked
    End Sub

    Private Sub NonPik_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NonPik.Click
        Dim PntOpt As New PromptPointOptions(ControlChars.CrLf & "DS> Place Point: ")
        Dim PntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
        If PntRes.Status = PromptStatus.OK Then
            ' The picked point is rounded to whole units, as in Load, and becomes the fallback for
            ' later loads.
            NonNor.Text = PntRes.Value.Y.ToString("0")
            NonEas.Text = PntRes.Value.X.ToString("0")
        End If
    End Sub

    Private Sub SelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelAll.Click
        For cntr As Integer = 0 To PrcGrd.RowCount - 1
            PrcGrd("PrcTog", cntr).Value = True
        Next
    End Sub

    Private Sub SelNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelNon.Click
        For cntr As Integer = 0 To PrcGrd.RowCount - 1
            PrcGrd("PrcTog", cntr).Value = False
        Next
    End Sub

    Private Sub TbrNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrNew.Click
        ' Clearing the grid also restarts the row-count numbering that LoadFileList uses for IDs.
        PrcGrd.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Renumbers rows 2 onward in sequence after the first row's ID. For example, a first ID of
    ''' "17" gives "18", "19" and so on. If the first ID is not numeric, nothing changes and no
    ''' message is shown.
    ''' </summary>
    Private Sub TbrNum_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrNum.Click
        If PrcGrd.RowCount > 0 Then
            Dim IdnCel As String = PrcGrd("ImgIdn", 0).Value
            If IsNumeric(IdnCel) Then
                Dim NumVal As Integer = Val(IdnCel) + 1
                For Cntr As Integer = 1 To (PrcGrd.RowCount - 1)
                    PrcGrd("ImgIdn", Cntr).Value = NumVal.ToString
                    NumVal = NumVal + 1
                Next
            End If
        Else
            MsgBox("Nothing To Process")
        End If
    End Sub

    Private Sub TbrCpy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(PrcGrd)
    End Sub

    Private Sub TbrExl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(PrcGrd, True)
    End Sub

    Private Sub TbrPrt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrPrt.Click
        GenDataGrid.SendToBrowser(PrcGrd, "")
    End Sub

    ''' <summary>
    ''' Builds rows from selected POINT and INSERT entities, using the field named in TbrFil of each
    ''' entity's first attached data table as the image path. It does nothing when that field name
    ''' is empty.
    ''' </summary>
    Private Sub TbrPts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrPts.Click
        If GenStrings.IsValid(TbrFil.Text) Then
            SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
            Dim TypArr As New List(Of TypedValue)
            TypArr.Add(New TypedValue(DxfCode.Start, "POINT,INSERT"))
            Dim SelFil As New SelectionFilter(TypArr.ToArray)
            Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFil)
            If SelRes.Status = PromptStatus.OK Then
                Dim StrDat As DateTime = Now
                Dim BlkLoc As Point3d = Nothing
                Dim BlkRot As Double = 0.0
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting ... ", False)
                GenSystem.DoEvents()
                Dim ObjLst As List(Of ObjectId) = SelRes.Value.GetObjectIds.ToList
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Processing: ", ObjLst.Count)
                GenSystem.DoEvents()
                Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    For Each ObjId As ObjectId In ObjLst
                        ' The entity handle, in hex, becomes the row ID.
                        Dim BlkHan As String = ObjId.Handle.Value.ToString("X")
                        Dim DBObj As Entity = ObjId.GetObject(OpenMode.ForRead)
                        ' Entities with no attached data table are skipped, but still bump the
                        ' progress bar.
                        Dim TblLst As List(Of String) = EntityData.TableList(ObjId)
                        If TblLst.Count = 0 Then
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                            Continue For
                        End If
                        Dim DatDic As Dictionary(Of String, String) = EntityData.GetDataDict(ObjId, TblLst(0))

                        ' The field named in TbrFil must exist in the first table, or the lookup
                        ' throws.
                        Dim FilNam As String = DatDic.Item(TbrFil.Text)
                        ' The match is case-sensitive, so only paths ending in lower-case ".jpg"
                        ' are accepted.
                        If FilNam.EndsWith(".jpg") Then
                            If File.Exists(FilNam) Then
                                If TypeOf DBObj Is BlockReference Then
                                    Dim BlkEnt As BlockReference = DBObj
                                    BlkLoc = BlkEnt.Position
                                    ' A block supplies its own position and its rotation converted
                                    ' to an azimuth.
                                    BlkRot = GenMath.Math2Azimuth(BlkEnt.Rotation)
                                ElseIf TypeOf DBObj Is DBPoint Then
                                    BlkLoc = CType(DBObj, DBPoint).Position
                                    BlkRot = 0.0
                                    If GenStrings.IsValid(TbrDir.Text) Then
                                        If DatDic.ContainsKey(TbrDir.Text) Then
                                            ' A point has no rotation, so the direction comes from
                                            ' the optional TbrDir field as a bearing, otherwise 0.
                                            BlkRot = GenConvert.Brg2Az(DatDic(TbrDir.Text))
                                        End If
                                    End If
                                End If
                                ' The lat, long, altitude and view distance are 0 because no image
                                ' was read. Northing (Y) comes before easting (X), matching
                                ' LoadFileList's order.
                                PrcGrd.Rows.Add(New Object() {True, BlkHan, 0.0#, 0.0#, 0.0#,
                                                    BlkLoc.Y, BlkLoc.X, BlkLoc.Z, BlkRot, 0.0#, FilNam})
                            End If
                        End If

                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                    Next
                    Trans.Commit()
                End Using
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
                GenSystem.DoEvents()
                ' Echoes the elapsed collection time in seconds.
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting ... " & Now.Subtract(StrDat).TotalSeconds.ToString("0.0000 Seconds"), True)
                GenSystem.DoEvents()
            End If
            SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
        End If
    End Sub

    Private Sub TbrSav_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(PrcGrd)
    End Sub

    Private Sub TbrTbl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(PrcGrd)
    End Sub

    Private Sub TbrWrd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(PrcGrd, True)
    End Sub

    ''' <summary>
    ''' Creates the DefBlk block definition only when the table lacks it, so later calls just open
    ''' and commit.
    ''' </summary>
    Private Sub CheckMakeCamera()
        Dim DrwDbs As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trans As Transaction = DrwDbs.TransactionManager.StartTransaction
            Dim BlkTab As BlockTable = DrwDbs.BlockTableId.GetObject(OpenMode.ForWrite)
            If Not BlkTab.Has(DefBlk) Then
                Using BlkRec As New BlockTableRecord
                    BlkRec.Name = DefBlk
                    BlkTab.Add(BlkRec)
                    ' The record is added to the table and the transaction before its contents are
                    ' built from CamLst.
                    Trans.AddNewlyCreatedDBObject(BlkRec, True)
                    Dim CamLst As New List(Of String)
                    CamLst.Add("LA,0,-0.1,-0.1793,0.05,135.0,90.0")
                    CamLst.Add("LA,0,-0.25,-0.45,0.05,180.0,90.0")
                    CamLst.Add("LA,0,0.1328,0.0,0.9474,129.2949,50.7051")
                    CamLst.Add("LA,0,-0.35,-0.35,0.05,180.0,0.0")
                    CamLst.Add("LA,0,-0.35,-0.35,0.05,0.0,180.0")
                    CamLst.Add("LA,0,-0.45,0.45,0.05,0.0,270.0")
                    CamLst.Add("LA,0,-0.25,0.45,0.05,90.0,0.0")
                    CamLst.Add("LA,0,-0.45,-0.45,0.05,270.0,180.0")
                    CamLst.Add("LA,0,-0.1,0.1793,0.05,90.0,45.0")
                    CamLst.Add("LL,0,-0.25,0.5,-0.45,0.5")
                    CamLst.Add("LL,0,-0.2,-0.45,-0.2,0.45")
                    CamLst.Add("LL,0,-0.45,-0.5,-0.25,-0.5")
                    CamLst.Add("LL,0,-0.5,0.45,-0.5,-0.45")
                    CamLst.Add("LL,0,-0.0646,0.2146,-0.2,0.35")
                    CamLst.Add("LL,0,-0.05,-0.1793,-0.05,0.1793")
                    CamLst.Add("LL,0,-0.2,-0.35,-0.0646,-0.2146")
                    CamLst.Add("LL,0,0.0,-0.15,-0.05,-0.15")
                    CamLst.Add("LL,0,0.0,0.15,0.0,-0.15")
                    CamLst.Add("LL,0,-0.05,0.15,0.0,0.15")
                    CamLst.Add("LL,0,0.0,0.1,0.866,0.6")
                    CamLst.Add("LL,0,0.866,-0.6,0.0,-0.1")
                    SupExtBlockRec.AddStrings(BlkRec, CamLst)
                End Using
            End If
            Trans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Reads geo data for each file and adds a grid row when a position is found. Lat/long readings
    ''' are projected unless the drawing code is "LL84". Images with no reading take the fallback
    ''' coordinates when NonCrd is checked, and are otherwise reported and skipped.
    ''' </summary>
    Private Sub LoadFileList(ByVal FilArr() As String)
        Dim PntXYZ As New Point3d(0.0, 0.0, 0.0)
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Evaluating: ", FilArr.Length)
            PrcGrd.SuspendLayout()
            For Each FilStr As String In FilArr
                Dim AppTst As Boolean = False
                Dim ImgInf As GenImage.ImageInfo = GenImage.GetGeoInfo(FilStr)
                ' X is longitude and Y is latitude, so a reading of exactly (0,0,0) counts as no
                ' reading.
                PntXYZ = New Point3d(ImgInf.LngVal, ImgInf.LatVal, ImgInf.AltVal)
                If Not PntXYZ.Equals(Point3d.Origin) Then
                    If Not DwgCod = "LL84" Then
                        ' Converts the lat/long point into drawing coordinates through
                        ' Project.FromLatLon.
                        PntXYZ = Project.FromLatLon(PntXYZ, -1)
                    End If
                    AppTst = True ' we had a good reading with longitude etc
                Else
                    If NonCrd.Checked Then
                        ' The fallback fields must hold numbers, or CDbl throws partway through
                        ' the batch.
                        PntXYZ = New Point3d(CDbl(NonEas.Text), CDbl(NonNor.Text), 0.0)
                        AppTst = True
                    Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> [" & Path.GetFileNameWithoutExtension(FilStr) & "] Ignored, Zero Lat/Long !!!", True)
                    End If
                End If
                If AppTst Then
                    ' The default ID is the next row number; for example, with 3 rows already
                    ' present it is "4".
                    Dim IdnStr As String = Format((PrcGrd.RowCount + 1), "")
                    Dim DigStr As String = Path.GetFileNameWithoutExtension(FilStr)
                    ' remove all non numeric characters from the file name
                    DigStr = Regex.Replace(DigStr, "[^0-9]", String.Empty)
                    If IsNumeric(DigStr) Then
                        IdnStr = Val(DigStr).ToString
                    End If
                    PrcGrd.Rows.Add(New Object() {True, IdnStr, ImgInf.LatVal, ImgInf.LngVal, ImgInf.AltVal,
                                                  PntXYZ.Y, PntXYZ.X, PntXYZ.Z, ImgInf.VueDir, ImgInf.VueDis, FilStr})
                    ' The first cell's Tag keeps the row's insertion index.
                    PrcGrd(0, PrcGrd.RowCount - 1).Tag = (PrcGrd.RowCount - 1)
                End If
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
            Next
            PrcGrd.ResumeLayout()
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
            Trans.Commit()
        End Using
        ' Leaves no cell selected after loading.
        PrcGrd.CurrentCell = Nothing
    End Sub

End Class
