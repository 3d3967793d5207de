' Builds drawn borehole core columns from borehole blocks already in the drawing, driven by a
' sequence grid the user fills in on this form. On load, the boreholes found in the drawing fill
' the core list, and the union of their data columns fills the field list. The user adds cores to
' the sequence grid with a position and a comma-joined field list, or loads and saves that grid as
' a text file. Accept then runs two passes inside one transaction: it rebuilds one block
' definition per sequenced core from its strata rows, then inserts each definition into model
' space. Each core is either spaced out from a picked point or placed at the borehole's own
' location, and the form settings are restored from and saved to the registry.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.IO
Imports System.Text
Imports DotNetSupp

Public Class GeoBoreColumns

    '*** Variable Declarations

    Private IsInit As Boolean = False
    ''' <summary>
    ''' Serves both as the registry key that the form settings are stored under and as the help
    ''' topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "GeoBorCol"
    ''' <summary>
    ''' Set only by a successful polyline pick; while it holds a valid id, CorAdd leaves the
    ''' position column blank instead of computing an offset.
    ''' </summary>
    Private AliOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' Maps each borehole name to the id of its block reference, filled once on load; Accept and
    ''' FieldsUpdate index it by grid and list names, so a name it lacks throws
    ''' KeyNotFoundException.
    ''' </summary>
    Private WrkDic As Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' Maps each block name to a base position, filled by the build pass of Accept and read by the
    ''' insertion pass; Add throws on a repeated block name, so a sequence naming one borehole twice
    ''' fails here.
    ''' </summary>
    Private InsDic As New Dictionary(Of String, Point3d)

    ''' <summary>
    ''' Runs only when the grid has at least one real row; RowCount includes the blank new-row line,
    ''' hence the test against 1 and the loop ending at RowCount - 2.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        '*** Process Sequence

        If SeqGrd.RowCount > 1 Then

            '*** Set Arguments

            CorWid.Tag = CorWid.Text.ToDouble
            ' The text boxes are parsed once into their Tag properties, and the arithmetic below
            ' reads those Tags as late-bound doubles.
            ElvSiz.Tag = ElvSiz.Text.ToDouble
            LabMin.Tag = LabMin.Text.ToDouble
            LblSiz.Tag = LblSiz.Text.ToDouble
            SclFac.Tag = SclFac.Text.ToDouble

            ' Highest borehole top seen in spaced mode; the insertion pass lines every column up
            ' against it.
            Dim MaxY As Double = Double.MinValue
            ' The core rectangle spans half the core width either side of X = 0; e.g. a width of
            ' 10 gives X from -5 to 5 in block coordinates.
            Dim BorMin As Double = 0.0 - CorWid.Tag / 2.0
            Dim BorMax As Double = 0.0 + CorWid.Tag / 2.0

            '*** Get Table

            Dim StrTab As DataTable = StrataTableGet(MapDefault.GeoCstFil)

            '*** Generate Block Definitions

            ProgressInit(ActEdt, "Assembling: ", SeqGrd.RowCount)
            ' Both the rebuild pass and the insert pass share this one transaction, so nothing
            ' reaches the drawing unless both finish and Commit is reached.
            Using ActTrx As Transaction = ActDbs.TransactionManager.StartTransaction

                '*** Open Tables

                Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                ' Opened for write because a missing definition is added to it below.
                Dim BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)

                '*** Build Cores

                For I As Integer = 0 To SeqGrd.RowCount - 2

                    ' Grid columns are name, position and a comma-separated field list, the layout
                    ' that CorAdd writes and the .ccs files carry.
                    Dim BorNam As String = SeqGrd.Item(0, I).Value
                    Dim BorPos As String = SeqGrd.Item(1, I).Value
                    Dim BorLvl As String = SeqGrd.Item(2, I).Value

                    '*** Set Fields

                    Dim FldLst As New List(Of String)

                    ' This local FldLst shadows the form's field list box; an empty field cell
                    ' leaves it empty, which turns off the per-layer text labels below.
                    If GenStrings.IsValid(BorLvl) Then
                        FldLst.AddRange(BorLvl.Split(",", StringSplitOptions.None))
                    End If

                    '*** Get Baseline Pick

                    Dim BorPik As ObjectId = WrkDic(BorNam)
                    Dim BorBlk As BlockReference = BorPik.GetObject(OpenMode.ForRead)

                    '*** Get Borehole Start Position

                    Dim StrHed As Dictionary(Of String, String) = GetBoreHead(WrkDic(BorNam))
                    ' One row per stratum with Code and Thick values; the rows are stacked
                    ' downward from the top in table order.
                    Dim StrDat As DataTable = GetBoreData(WrkDic(BorNam))

                    '*** Build Borehole Definition

                    Dim LabFnt As String = IIf(LblFnt.Text.Length > 0, "\f" + LblFnt.Text + ";", "")
                    Dim BlkNam As String = "BORE_" + BorNam

                    '*** Remove Existing and Add

                    Dim BlkOrg As Double = BorBlk.Position.Z
                    Dim BlkOid As ObjectId = ObjectId.Null
                    Dim BlkBtr As BlockTableRecord = Nothing

                    '*** Does Definition Exist

                    If BlkTbl.Has(BlkNam) Then
                        BlkOid = BlkTbl.Item(BlkNam)
                        BlkBtr = BlkOid.GetObject(OpenMode.ForWrite)
                        BlkBtr.EmptyContents(Nothing, False)
                    Else
                        BlkOid = BlockAdd(ActDbs, BlkNam)
                        BlkBtr = BlkOid.GetObject(OpenMode.ForWrite)
                    End If

                    ' Block geometry uses real elevations on Y, so placing the origin at (0, top)
                    ' makes the insertion point mark where the top of the column lands.
                    BlkBtr.Origin = New Point3d(0.0, BlkOrg, 0.0)

                    '*** Draw Label

                    Dim LblPnt As New Point3d(0.0, BlkOrg + (LblSiz.Tag * 0.75), 0.0)
                    ' Holds the name at twice the base height, then the top elevation at half
                    ' height in a new MText paragraph, placed bottom-centred three quarters of a
                    ' label height above the top.
                    Dim LblCon As String = LabFnt + "\H2.0x;" + BorNam + "\P\H0.5x;" + BlkOrg.ToString("F2")
                    Dim DspOid As ObjectId = AddMtext(BlkBtr, LblPnt, 0.0, AttachmentPoint.BottomCenter, LblCon)
                    ' The base text height is set after creation; the \H factors in the contents
                    ' scale relative to it.
                    CType(DspOid.GetObject(OpenMode.ForWrite), MText).TextHeight = LblSiz.Tag

                    '*** Stratigraphy

                    Dim BotLvl As Double = BlkOrg

                    ' Each stratum fills a band from the running level BotLvl down by its
                    ' thickness; e.g. a top of 100 with thicknesses 2.5 then 4 gives bands 100 to
                    ' 97.5 and 97.5 to 93.5.
                    For J As Integer = 0 To StrDat.Rows.Count - 1

                        '*** Set Defaults

                        Dim HatFil As String = ""
                        ' Defaults for a code that has no strata table entry: layer 0, colour 7,
                        ' scale 1, no angle and no fill, so no hatch is drawn for it.
                        Dim HatLay As String = "0"
                        Dim HatScl As Single = 1.0
                        Dim HatAng As Single = 0.0
                        Dim HatClr As Integer = 7

                        '*** Get Stratigraphy

                        Dim StrCod As String = StrDat.Rows(J).Item("Code")

                        ' The first strata table row whose Code matches supplies the hatch
                        ' settings; later rows with the same code are never read.
                        For K As Integer = 0 To StrTab.Rows.Count - 1

                            '*** Match Code

                            If CStr(StrTab.Rows(K).Item("Code")) = StrCod Then

                                HatFil = StrTab.Rows(K).Item("Fill")

                                If Not IsDBNull(StrTab.Rows(K).Item("Scale")) Then
                                    HatScl = StrTab.Rows(K).Item("Scale")
                                End If

                                ' The angle is stored in degrees and converted to radians; a null
                                ' or invalid entry leaves it at 0.
                                If Not IsDBNull(StrTab.Rows(K).Item("Angle")) AndAlso GenStrings.IsValid(StrTab.Rows(K).Item("Angle").ToString) Then
                                    HatAng = GenMath.Deg2Rad(CDbl(StrTab.Rows(K).Item("Angle")))
                                End If

                                '*** Set Colour

                                HatClr = SupExtColor.String2Index(StrTab.Rows(K).Item("Color"))

                                '*** Set Layer

                                If Not IsDBNull(StrTab.Rows(K).Item("Layer")) Then
                                    HatLay = StrTab.Rows(K).Item("Layer")
                                End If

                                '*** Quit

                                Exit For

                            End If

                        Next

                        '*** Set Thickness

                        Dim MidLvl As Double = StrDat.Rows(J).Item("Thick")

                        '*** Draw Hatch

                        If GenStrings.IsValid(HatFil) Then
                            ' Four corners going down the left side, across the bottom and up the
                            ' right side outline the band.
                            Dim PntCol As New List(Of Point3d)
                            PntCol.Add(New Point3d(BorMin, BotLvl, 0.0))
                            PntCol.Add(New Point3d(BorMin, BotLvl - MidLvl, 0.0))
                            PntCol.Add(New Point3d(BorMax, BotLvl - MidLvl, 0.0))
                            PntCol.Add(New Point3d(BorMax, BotLvl, 0.0))
                            Dim HatOid As Hatch = AddHatch(BlkBtr, PntCol, HatFil, HatScl, HatAng, False, False)
                            HatOid.LayerId = LayerAdd(ActDbs, HatLay, -1)
                            HatOid.ColorIndex = HatClr
                        End If

                        '*** Next

                        BotLvl -= MidLvl

                    Next

                    '*** Draw Bounds

                    BotLvl = BlkOrg

                    ' A second pass restarts at the top to draw the outline and labels,
                    ' independent of whether a band got a hatch.
                    Dim BorTop As New Point3d(BorMin, BlkOrg, 0.0)
                    Dim BorSid As New Point3d(BorMax, BlkOrg, 0.0)
                    Dim LinTop As Line = AddLine(BlkBtr, BorTop, BorSid).GetObject(OpenMode.ForWrite)

                    '*** Draw Layers

                    For J As Integer = 0 To StrDat.Rows.Count - 1

                        '*** Set Thickness

                        Dim MidLvl As Double = StrDat.Rows(J).Item("Thick")

                        '*** Set Text

                        BotLvl -= MidLvl

                        '*** Draw Stratigraphy Label

                        If MidLvl >= LabMin.Tag AndAlso FldLst.Count > 0 Then

                            '*** Get Stratigraphy Detail

                            Dim StrInf As String = ""

                            ' Only layers at least LabMin thick get a label, and only if fields
                            ' were chosen; the chosen field values are joined with two spaces in
                            ' the grid's field order.
                            For Each FldStr As String In FldLst
                                StrInf &= IIf(StrInf.Length > 0, "  ", "")
                                StrInf &= StrDat.Rows(J).Item(FldStr)
                            Next

                            '*** Draw Label

                            Dim InsLvl As Double = BorMax + (LblSiz.Tag * 1.5)
                            ' The label sits one and a half label heights right of the core and is
                            ' centred on the layer, because BotLvl is already lowered; e.g. a band
                            ' from 100 to 97.5 puts it at 98.75.
                            Dim TxtPnt As New Point3d(InsLvl, BotLvl + (MidLvl / 2.0), 0.0)
                            Dim TxtOid As ObjectId = AddMtext(BlkBtr, TxtPnt, 0.0, AttachmentPoint.MiddleLeft, LabFnt + StrInf)
                            CType(TxtOid.GetObject(OpenMode.ForWrite), MText).TextHeight = LblSiz.Tag

                        End If

                        '*** Draw Bounds

                        Dim SrfLef As New Point3d(BorMin, BotLvl, 0.0)
                        Dim SrfRig As New Point3d(BorMax, BotLvl, 0.0)
                        ' Each stratum ends with a line across its bottom, so the last line drawn
                        ' marks the bottom of the column.
                        Dim LinSrf As Line = AddLine(BlkBtr, SrfLef, SrfRig).GetObject(OpenMode.ForWrite)

                    Next

                    ' The side lines run from the top to the final BotLvl; with no strata rows,
                    ' they have zero length.
                    Dim BorSid01 As New Point3d(BorMin, BlkOrg, 0.0)
                    Dim BorSid02 As New Point3d(BorMin, BotLvl, 0.0)
                    Dim LinSid01 As Line = AddLine(BlkBtr, BorSid01, BorSid02).GetObject(OpenMode.ForWrite)

                    Dim BorSid03 As New Point3d(BorMax, BlkOrg, 0.0)
                    Dim BorSid04 As New Point3d(BorMax, BotLvl, 0.0)
                    Dim LinSid02 As Line = AddLine(BlkBtr, BorSid03, BorSid04).GetObject(OpenMode.ForWrite)

                    '*** Draw Elevations

                    If ElvBar.Checked Then

                        '*** Set Argument

                        ElvInt.Tag = ElvInt.Text.ToDouble

                        '*** Elevation Bar

                        Dim MrkLef As Double = BorMin - (LblSiz.Tag * 3.5)
                        ' These offsets to the left of the core are in label heights: the bar at
                        ' 2.0, ticks from 3.0 to 2.0, and right-aligned values ending at 3.5; e.g.
                        ' a core width of 10 and label height of 0.8 put the bar at X = -6.6.
                        Dim TxtLef As Double = BorMin - (LblSiz.Tag * 3.0)
                        Dim TxtRig As Double = BorMin - (LblSiz.Tag * 2.0)

                        ' RoundBy gets the interval with opposite signs for the top and the
                        ' bottom, and the ticks then run upward from the bottom value to the top
                        ' value in interval steps, each labelled as a whole number.
                        Dim StrLvl As Double = RoundBy(BlkOrg, 0.0 + ElvInt.Tag)
                        Dim EndLvl As Double = RoundBy(BotLvl, 0.0 - ElvInt.Tag)

                        '*** Draw Elevation Bar

                        AddLine(BlkBtr, TxtRig, StrLvl, TxtRig, EndLvl)

                        '*** Loop and Draw Marks

                        For L As Double = EndLvl To StrLvl Step ElvInt.Tag

                            '*** Draw Marks

                            AddLine(BlkBtr, TxtLef, L, TxtRig, L)

                            '*** Draw Text

                            Dim MrkPnt As New Point3d(MrkLef, L, 0.0)
                            ' Tick values use ElvSiz as their height, which is separate from the
                            ' label size.
                            Dim MrkOid As ObjectId = AddMtext(BlkBtr, MrkPnt, 0.0, AttachmentPoint.MiddleRight, L.ToString("F0"))
                            CType(MrkOid.GetObject(OpenMode.ForWrite), MText).TextHeight = ElvSiz.Tag

                        Next

                    End If

                    '*** Insert Cores

                    If Not InsBor.Checked Then
                        ' Spaced mode keeps the grid position as X and the real top as Y and
                        ' tracks the highest top; in-place mode keeps the borehole block's own
                        ' position.
                        InsDic.Add(BlkNam, New Point3d(BorPos.ToDouble, BlkOrg, 0.0))
                        MaxY = Math.Max(MaxY, BlkOrg)
                    Else
                        InsDic.Add(BlkNam, BorBlk.Position)
                    End If

                    '*** Update Progress

                    ProgressBump(ActEdt)

                Next
                ProgressStop(ActEdt)

                '*** Process Instances

                Dim InsPnt As New Point3d(InsHor.Text.ToDouble, InsVer.Text.ToDouble, 0.0)

                '*** Insert Blocks

                ProgressInit(ActEdt, "Inserting: ", SeqGrd.RowCount)

                '*** Loop through Records

                For Each KvpIns As KeyValuePair(Of String, Point3d) In InsDic

                    '*** Set Insertion

                    Dim BlkNam As String = KvpIns.Key
                    Dim BlkPnt As Point3d = KvpIns.Value
                    Dim BlkPos As New Point3d

                    If Not InsBor.Checked Then
                        ' Spaced mode moves X by the position times the scale and drops Y by how
                        ' far this top lies below the highest one; e.g. with scale 10, highest top
                        ' 105, this top 100 and position 50, the point is (InsX + 500, InsY - 50).
                        BlkPos = New Point3d(InsPnt.X + (BlkPnt.X * SclFac.Tag), InsPnt.Y - ((MaxY - BlkPnt.Y) * SclFac.Tag), 0.0)
                    Else
                        ' In-place mode adds the two insertion box values to the borehole's own
                        ' position as an offset.
                        BlkPos = New Point3d(BlkPnt.X + InsPnt.X, BlkPnt.Y + InsPnt.Y, 0.0)
                    End If

                    '*** Set Definition

                    Dim BlkBtr As BlockTableRecord = BlockRecByName(ActDbs, BlkNam, OpenMode.ForRead)
                    ' Every reference is scaled by SclFac and placed on the layer named in LayNam.
                    Dim BlkBlk As BlockReference = AddInsert(ModSpc, BlkBtr, BlkPos, SclFac.Tag, 0.0, Nothing)
                    BlkBlk.LayerId = LayerAdd(ActDbs, LayNam.Text, -1)

                    '*** Bump Progress

                    ProgressBump(ActEdt)

                Next
                ProgressStop(ActEdt)

                '*** Commit Changes

                ActTrx.Commit()

            End Using

            '*** Close Application

            Me.Close()

        Else
            MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    ''' <summary>
    ''' Hides the form while a polyline is picked; a cancelled pick keeps any earlier alignment.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click

        '*** Hide Self
        FormHide(ActEdt, Me, False)

        '*** Enter Property

        Dim PlyOpt As New PromptEntityOptions(vbLf + "DS> Alignment Polyline:")
        PlyOpt.SetRejectMessage(vbLf + "DS> Selection Error !")
        PlyOpt.AddAllowedClass(GetType(Polyline), True)

        '*** Handle Response

        Dim PlyRes As PromptEntityResult = ActEdt.GetEntity(PlyOpt)
        If PlyRes.Status = PromptStatus.OK Then
            AliOid = PlyRes.ObjectId
        End If

        '*** Show Self
        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Appends each selected core not yet in column 0 of the grid, so cores added here appear at
    ''' most once.
    ''' </summary>
    Private Sub CorAdd_Click(sender As Object, e As EventArgs) Handles CorAdd.Click

        '*** Process Selections

        If CorLst.SelectedItems.Count > 0 Then
            For Each SelStr As String In CorLst.SelectedItems

                '*** Valid Entry

                Dim CorOk As Boolean = False

                '*** Check if Exists

                For I As Integer = 0 To SeqGrd.RowCount - 2
                    If SeqGrd.Item(0, I).Value = SelStr Then
                        CorOk = True
                        Exit For
                    End If
                Next

                '*** Process Selections

                If Not CorOk Then

                    ' The field cell is the field list box selection joined with commas, the
                    ' separator Accept splits on.
                    Dim FldStr As String = ""
                    For Each FldSel As String In FldLst.SelectedItems
                        FldStr &= IIf(FldStr.Length > 0, ",", "")
                        FldStr += FldSel
                    Next

                    '*** Get Offset

                    Dim SavPos As String = ""

                    ' Without an alignment, the positions step by the default offset per existing
                    ' row; e.g. with two rows already present, RowCount is 3 and an offset of 50
                    ' gives 100.00.
                    If Not AliOid.IsValid Then
                        SavPos = Format((SeqGrd.RowCount - 1) * DefOfs.Text.ToDouble, "0.00")
                    End If

                    '*** Add Row

                    SeqGrd.Rows.Add(SelStr, SavPos, FldStr)

                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' IsInit keeps the SelectedIndexChanged handler from rebuilding the fields for every item, so
    ''' FieldsUpdate runs once after all items are selected.
    ''' </summary>
    Private Sub CorAll_Click(sender As Object, e As EventArgs) Handles CorAll.Click

        '*** Loop Through Selections

        IsInit = True

        For I As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(I, True)
        Next

        FieldsUpdate()
        IsInit = False

    End Sub

    Private Sub CorLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CorLst.SelectedIndexChanged
        If Not IsInit Then
            FieldsUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same IsInit guard as CorAll_Click; with nothing selected, FieldsUpdate leaves the
    ''' field list empty.
    ''' </summary>
    Private Sub CorNon_Click(sender As Object, e As EventArgs) Handles CorNon.Click

        '*** Loop Through Selections

        IsInit = True

        For I As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(I, False)
        Next

        FieldsUpdate()
        IsInit = False

    End Sub

    ''' <summary>
    ''' Adds the names of borehole inserts picked in the drawing to the current list selection;
    ''' cores that were already selected stay selected.
    ''' </summary>
    Private Sub CorSel_Click(sender As Object, e As EventArgs) Handles CorSel.Click

        '*** Hide Self

        FormHide(ActEdt, Me, False)

        '*** Create Filter List

        Dim FilTyp As New List(Of TypedValue)
        EchoString(ActEdt, "DS> Select Boreholes Process ...", True)
        ' The filter keeps only INSERT entities that carry extended data registered under
        ' GeoDatNam (DXF group 1001).
        FilTyp.Add(New TypedValue(0, "INSERT"))
        FilTyp.Add(New TypedValue(1001, GeoDatNam))
        Dim FilLst As New SelectionFilter(FilTyp.ToArray)

        '*** Inform User

        Dim SelSts As PromptSelectionResult = ActEdt.GetSelection(FilLst)
        If SelSts.Status = PromptStatus.OK Then

            Dim SelLst As List(Of ObjectId) = New List(Of ObjectId)(SelSts.Value.GetObjectIds)

            '*** Process Selection

            Using ActTrx As Transaction = ActDbs.TransactionManager.StartTransaction

                For Each BlkOid As ObjectId In SelLst
                    ' The second xdata value, passed through GenStrings.SplitLast with '¦' and
                    ' upper-cased, is compared with the list entries.
                    Dim BlkDat As String = GenStrings.SplitLast(CType(BlkOid.GetObject(OpenMode.ForRead), BlockReference).GetXDataForApplication(GeoDatNam).AsArray(1).Value.ToString, "¦")
                    For J As Integer = 0 To CorLst.Items.Count - 1
                        If CorLst.Items(J) = BlkDat.ToUpper Then
                            ' Each SetSelected raises SelectedIndexChanged with IsInit false, so
                            ' the field list is rebuilt on every match.
                            CorLst.SetSelected(J, True)
                        End If
                    Next
                Next

                '*** Commit Changes

                ActTrx.Commit()

            End Using

        End If

        '*** Show Self

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the field list as the sorted union of the data column names of the selected cores;
    ''' clearing it first drops any field selection the user had made.
    ''' </summary>
    Private Sub FieldsUpdate()

        '*** Get Fields

        FldLst.Items.Clear()
        Dim FldAvl As New List(Of String)

        '*** Loop Through Selections

        For Each SelStr As String In CorLst.SelectedItems

            '*** Get Borehole Data

            Dim StrDat As DataTable = GetBoreData(WrkDic(SelStr))

            '*** Loop and Add

            For Each StrDatCol As DataColumn In StrDat.Columns
                If Not FldAvl.Contains(StrDatCol.ColumnName) Then
                    FldAvl.Add(StrDatCol.ColumnName)
                End If
            Next

        Next

        '*** Add Entries

        FldAvl.Sort()
        FldLst.Items.AddRange(FldAvl.ToArray)

    End Sub

    Private Sub FldAll_Click(sender As Object, e As EventArgs) Handles FldAll.Click
        For I As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(I, True)
        Next
    End Sub

    ''' <summary>
    ''' For [A,B,C] with A selected, B is inserted at 0 to give [B,A,B,C]; this relies on the
    ''' selection following A to index 1, so the old B at 2 is removed, leaving [B,A,C].
    ''' </summary>
    Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click

        '*** Move Field Down

        If FldLst.SelectedIndex >= 0 AndAlso FldLst.SelectedIndex < FldLst.Items.Count - 1 Then
            FldLst.Items.Insert(FldLst.SelectedIndex, FldLst.Items.Item(FldLst.SelectedIndex + 1))
            FldLst.Items.RemoveAt(FldLst.SelectedIndex + 1)
        End If

    End Sub

    Private Sub FldNon_Click(sender As Object, e As EventArgs) Handles FldNon.Click
        For I As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(I, False)
        Next
    End Sub

    ''' <summary>
    ''' For [A,B,C] with C selected, B is inserted at 3 to give [A,B,C,B], and the old B at 1 is
    ''' removed, leaving [A,C,B].
    ''' </summary>
    Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click

        '*** Move Field Up

        If FldLst.SelectedIndex > 0 Then
            FldLst.Items.Insert(FldLst.SelectedIndex + 1, FldLst.Items.Item(FldLst.SelectedIndex - 1))
            FldLst.Items.RemoveAt(FldLst.SelectedIndex - 1)
        End If

    End Sub

    ''' <summary>
    ''' In-place mode needs no alignment, pick point or hole offset, and the two insertion boxes are
    ''' relabelled as an offset.
    ''' </summary>
    Private Sub InsCor_CheckedChanged(sender As Object, e As EventArgs) Handles InsBor.CheckedChanged
        AliPik.Enabled = Not InsBor.Checked
        InsPik.Enabled = Not InsBor.Checked
        HolOfs.Visible = Not InsBor.Checked
        If Not InsBor.Checked Then
            InsLb1.Text = "Insertion N:"
            InsLb2.Text = "E:"
        Else
            InsLb1.Text = "Offset Y:"
            InsLb2.Text = "X:"
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other picks, this one does not hide the form; the picked X and Y fill the
    ''' insertion boxes to three decimals.
    ''' </summary>
    Private Sub InsPik_Click(sender As Object, e As EventArgs) Handles InsPik.Click

        '*** Enter Property

        Dim PntOpt As New PromptPointOptions(vbCrLf + "DS> Pick Initial Point (Upper Left Corner):")

        '*** Handle Response

        Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntOpt)
        If PntRes.Status = PromptStatus.OK Then
            InsHor.Text = Format(PntRes.Value.X, "F3")
            InsVer.Text = Format(PntRes.Value.Y, "F3")
        End If

    End Sub

    ''' <summary>
    ''' Uses the same keys that MainForm_Load reads back.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '*** Parameters

        GenRegistry.RegPutValue("MapWorks", ObjKey, "InsBor", InsBor.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CorWid", CorWid.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DefOfs", DefOfs.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvBar", ElvBar.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvInt", ElvInt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvSiz", ElvSiz.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LabMin", LabMin.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LblSiz", LblSiz.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LayNam", LayNam.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LblFnt", LblFnt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SclFac", SclFac.Text)

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '*** Check Theme

        If SupExtEditor.DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        '*** Set Caption

        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        '*** Set Parameters

        InsBor.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "InsBor", False)
        ' Each setting falls back to the given default when nothing is stored yet.
        CorWid.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "CorWid", "10.0")
        DefOfs.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DefOfs", "50.0")
        ElvBar.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvBar", True)
        ElvInt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvInt", "10.0")
        ElvSiz.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvSiz", "1.00")
        LabMin.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabMin", "1.00")
        LblSiz.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "LblSiz", "0.80")
        ' The layer defaults to the current layer (CLAYER).
        LayNam.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "LayNam", Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("CLAYER"))
        LblFnt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "LblFnt", "")
        SclFac.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "SclFac", "10.0")

        '*** Populate Lists

        Using ActTrx As Transaction = ActDbs.TransactionManager.StartTransaction

            '*** Add Layers

            LayNam.Items.AddRange(LayerList(ActDbs, False).ToArray)

            '*** Get Borehole List

            WrkDic = CoresInDrawing()

            '*** Add List

            If WrkDic.Count > 0 Then

                '*** Add Options

                For Each KvpCor As KeyValuePair(Of String, ObjectId) In WrkDic
                    ' Sorted is switched on after filling and off again at the end, which leaves
                    ' the entries alphabetical; CorAll_Click then selects them all and fills the
                    ' field list once.
                    CorLst.Items.Add(KvpCor.Key)
                Next

                '*** Sort List

                CorLst.Sorted = True

                '*** Select All

                CorAll_Click(Nothing, Nothing)

            End If

            '*** Commit Changes

            ActTrx.Commit()

        End Using

        '*** Unsorted

        CorLst.Sorted = False

    End Sub

    ''' <summary>
    ''' With no boreholes in the drawing, Accept is disabled, because every path through it looks
    ''' names up in WrkDic.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If WrkDic.Count = 0 Then
            MsgBox("No Boreholes Defined in Drawing", MsgBoxStyle.Exclamation, Me.Text)
            Accept.Enabled = False
        End If
    End Sub

    Private Sub RowDel_Click(sender As Object, e As EventArgs) Handles RowDel.Click
        GenDataGrid.RowDelete(SeqGrd)
    End Sub

    Private Sub RowUp_Click(sender As Object, e As EventArgs) Handles RowUp.Click
        GenDataGrid.MoveRowsUp(SeqGrd)
    End Sub

    Private Sub RowDown_Click(sender As Object, e As EventArgs) Handles RowDown.Click
        GenDataGrid.MoveRowsDown(SeqGrd)
    End Sub

    ''' <summary>
    ''' Clears only the sequence; the core and field selections are left as they are.
    ''' </summary>
    Private Sub SeqNew_Click(sender As Object, e As EventArgs) Handles SeqNew.Click
        SeqGrd.Rows.Clear()
    End Sub

    Private Sub SeqLod_Click(sender As Object, e As EventArgs) Handles SeqLod.Click

        Using AcqFil As OpenFileDialog = New OpenFileDialog

            '*** Initialise Form

            AcqFil.Filter = "Core Column Sequence (*.ccs)|*.ccs"
            AcqFil.InitialDirectory = SupExtEditor.DwgPath(ActEdt)
            AcqFil.Title = "Load Data File"

            '*** Handle Response

            If AcqFil.ShowDialog = Windows.Forms.DialogResult.OK Then

                '*** Process String

                Using ReaFil As StreamReader = New StreamReader(AcqFil.FileName, Encoding.Default)

                    '*** Read Through Records

                    '*** Version ID

                    ReaFil.ReadLine()

                    '*** Row Count

                    Dim ActCnt As Integer = ReaFil.ReadLine()

                    '*** Set Grid Rows

                    SeqGrd.Rows.Clear()
                    ' The first line, a version header, is read and not checked, and the second
                    ' line gives the row count; Rows.Add with a count creates that many empty
                    ' rows, which are filled cell by cell below.
                    SeqGrd.Rows.Add(ActCnt)

                    '*** Loop and Assign

                    For I As Int16 = 0 To ActCnt - 1
                        ' Each line needs at least three '¦'-separated parts (name, position,
                        ' fields); fewer parts throw IndexOutOfRangeException.
                        Dim RowVal As String() = ReaFil.ReadLine.Split("¦", StringSplitOptions.None)
                        For X As Int16 = 0 To 2
                            SeqGrd.Item(X, I).Value = RowVal(X)
                        Next
                    Next

                    '*** Close File

                    ReaFil.Close()

                End Using

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Writes the layout that SeqLod reads: a version line, the row count without the new-row line,
    ''' then one name¦position¦fields line per row, with both sides using the system default
    ''' encoding.
    ''' </summary>
    Private Sub SeqSav_Click(sender As Object, e As EventArgs) Handles SeqSav.Click

        Using CreFil As SaveFileDialog = New SaveFileDialog()

        '*** Initialise Form

        CreFil.Filter = "Core Column Sequence (*.ccs)|*.ccs"
        CreFil.Title = "Create Data File"

        '*** Handle Response

        If CreFil.ShowDialog = Windows.Forms.DialogResult.OK Then

            '*** Process String

            Using StrFil As StreamWriter = New StreamWriter(CreFil.FileName, False, Encoding.Default)

                '*** Write Line

                StrFil.WriteLine("Core Column Sequence 3.0")

                '*** Write Row Count

                StrFil.WriteLine(SeqGrd.RowCount - 1)

                '*** Loop and Add Text

                For I As Int16 = 0 To SeqGrd.RowCount - 2
                    StrFil.WriteLine(String.Format("{0}¦{1}¦{2}", SeqGrd.Item(0, I).Value, SeqGrd.Item(1, I).Value, SeqGrd.Item(2, I).Value))
                Next

                '*** Close File

                StrFil.Close()

            End Using

        End If

        End Using

    End Sub

    ''' <summary>
    ''' ObjKey doubles as the help topic name.
    ''' </summary>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Sorts the sequence ascending on column 0, the core name.
    ''' </summary>
    Private Sub SrtAsc_Click(sender As Object, e As EventArgs) Handles SrtAsc.Click
        GenDataGrid.Sort(SeqGrd, 0, "A")
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        Call GenDataGrid.SendToExcel(SeqGrd, False)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        Call GenDataGrid.SendToBrowser(SeqGrd, "")
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(SeqGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        Call GenDataGrid.SendToWord(SeqGrd, False)
    End Sub

End Class
