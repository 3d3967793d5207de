' Drives the legal-description form. On load it restores settings from the registry and fills the
' font, alignment and parcel lists. Boundary geometry can come from named parcels, picked
' polylines, or picked lines and arcs; each path puts the boundary in BndPln and an optional
' reference in RefPln, then calls ProcessPair. Multi-parcel processing instead builds an HTML body
' and passes it to SetEditorContent. IsInit blocks the parcel-list selection handler while the
' form loads or the list is being reset.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports MapWorks.SupExtObjectId
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtEditor


Partial Public Class ParLegWriter

    Inherits System.Windows.Forms.Form

#Region "Main Procedures"

    ' Types can be Tuple, Description
    ' Labels can start with Bnd, Ref or Rev
    ' [Labels]
    ' BndBeg, BndEnd, RefBeg, RefEnd, RevBeg, RevEnd
    ' [Tuples]
    ' LinSeg, CrvTan, CrvCom, CrvRev, CrvNon, Area
    ' [Descriptions]
    ' BndProp, BndLine, BndClos
    ' RefProp, RefLine, RefClos
    ' RevProp, RevLine, RevClos
    ' [Properties]
    ' Para, Field, ParAli, TotAli, SitNam, ParNam, ParAlt, PlaArt
    ' [Miscellaneous]
    ' NodCnt, Header, Footer, UseCom, PrcDis, PrcCrd, PrcAr1, PrcAr2, PrcAng, PrcRad, PrcLen, PrPath, PrPrev

#End Region

#Region "Form Controls"

    ''' <summary>
    ''' AliLbl and TolLbl are disabled on load together with AliLst and TolVal when no alignments
    ''' are found.
    ''' </summary>
    Public WithEvents AliLbl As System.Windows.Forms.Label
    Public WithEvents TolLbl As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents SetRes As System.Windows.Forms.Button
    Public WithEvents SetUnd As System.Windows.Forms.Button

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Switches between the configuration view (HorSpl with the property grid) and the description
    ''' view (RtfPan). The tooltip names the view the next click will open, and the description text
    ''' is cleared either way.
    ''' </summary>
    Private Sub ActMod_Click(sender As Object, e As EventArgs) Handles ActMod.Click

        If RtfPan.Visible Then

            RtfPan.Visible = False
            HorSpl.Visible = True
            ' The left layout stays disabled while the configuration editor is shown and is
            ' re-enabled in the description view.
            LftLyo.Enabled = False
            HorSpl.Dock = DockStyle.Fill
            PrpGrd.Refresh()
            ' Pumps pending messages so the refreshed property grid paints before the handler
            ' continues.
            GenSystem.DoEvents()
            TooTip.SetToolTip(ActMod, "Description Editor")

        Else

            RtfPan.Visible = True
            HorSpl.Visible = False
            LftLyo.Enabled = True
            RtfPan.Dock = DockStyle.Fill
            TooTip.SetToolTip(ActMod, "Configuration Editor")

        End If

        RtfBox.Clear()

    End Sub

    ''' <summary>
    ''' The Edit menu items reuse the toolbar handlers and pass Nothing for sender and event args,
    ''' so those handlers must not rely on either argument.
    ''' </summary>
    Private Sub EdtPst_Click(sender As Object, e As EventArgs) Handles EdtPst.Click

        TbrPst_Click(Nothing, Nothing)

    End Sub

    Private Sub EdtSel_Click(sender As Object, e As EventArgs) Handles EdtSel.Click

        TbrSel_Click(Nothing, Nothing)

    End Sub

    Private Sub EdtCpy_Click(sender As Object, e As EventArgs) Handles EdtCpy.Click

        TbrCpy_Click(Nothing, Nothing)

    End Sub

    Private Sub EdtCut_Click(sender As Object, e As EventArgs) Handles EdtCut.Click

        TbrCut_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Window placement is saved through FormSave only in hosts other than plain AutoCAD, with Tag
    ''' carrying ObjKey as its key. The registry values written here under MapWorks/ObjKey are the
    ''' ones MainForm_Load reads back.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If ProductType(ActEdt) <> ProductEnum.AutoCAD Then

            Tag = ObjKey
            FormSave(ActEdt, Me)

        End If

        RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        RegPutValue("MapWorks", ObjKey, "ParMul", ParMul.Checked)
        RegPutValue("MapWorks", ObjKey, "TolVal", TolVal.Value)
        RegPutValue("MapWorks", ObjKey, "FntNam", FntNam.Text)
        RegPutValue("MapWorks", ObjKey, "FntSiz", FntSiz.Text)

        ' Disposes the boundary and reference polylines held by the form; either can be Nothing if
        ' nothing was selected.
        If RefPln Is Nothing = False Then RefPln.Dispose()
        If BndPln Is Nothing = False Then BndPln.Dispose()

    End Sub

    ''' <summary>
    ''' Escape reaches this handler even when a child control has focus, because KeyPreview is
    ''' switched on at the end of loading.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then

            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Order matters here: VariablesGet must fill VarDic before the masks, template checks and
    ''' ClosureFill read it. IsInit is cleared last so that filling ParLst does not trigger its
    ''' selection handler.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If ProductType(ActEdt) <> ProductEnum.AutoCAD Then

            Tag = ObjKey
            FormLoad(ActEdt, Me)

        End If

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Debugger.IsAttached = False Then Text = "MapWorks " & Text

        For Each fam As System.Drawing.FontFamily In System.Drawing.FontFamily.Families

            FntNam.Items.Add(fam.Name)

        Next

        ' Sizes the upper pane to 1.5 times the button strip height; for example, a 40-pixel strip
        ' gives 60.
        HorSpl.SplitterDistance = BtnLyo.Height * 1.5
        ' Each RegGetValue default is used when no value is stored, so a first run keeps the
        ' designer width, an unchecked multi-select box and a zero tolerance.
        VerSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        ParMul.Checked = RegGetValue("MapWorks", ObjKey, "ParMul", False)
        TolVal.Value = RegGetValue("MapWorks", ObjKey, "TolVal", 0.0)
        FntNam.Text = RegGetValue("MapWorks", ObjKey, "FntNam", "Times New Roman")
        FntSiz.Text = RegGetValue("MapWorks", ObjKey, "FntSiz", "11.0")

        ' The font is applied only when both name and size are non-empty, and SetRtb is given the
        ' same font object as RtfBox.
        If FntNam.Text.Length > 0 AndAlso FntSiz.Text.Length > 0 Then

            RtfBox.Font = New System.Drawing.Font(FntNam.Text, GenStrings.ToSingle(FntSiz.Text), System.Drawing.FontStyle.Regular)
            SetRtb.Font = RtfBox.Font

        End If

        VariablesGet()
        PrpFieldsSet()

        Dim useCom As Boolean = VarDic("UseCom")
        Dim prcDis As Integer = VarDic("PrcDis")
        Dim prcCrd As Integer = VarDic("PrcCrd")
        Dim prcAr1 As Integer = VarDic("PrcAr1")
        Dim prcAr2 As Integer = VarDic("PrcAr2")

        ' Builds numeric format masks from the comma flag and precision counts. With UseCom True
        ' and PrcDis 3 the mask is "#,##0.000"; with UseCom False and PrcDis 2 it is "0.00".
        Me.DisMsk = IIf(useCom, "#,##0.", "0.") & StrDup(prcDis, "0")
        Me.CrdMsk = IIf(useCom, "#,##0.", "0.") & StrDup(prcCrd, "0")
        Me.Ar1Msk = IIf(useCom, "#,##0.", "0.") & StrDup(prcAr1, "0")
        Me.Ar2Msk = IIf(useCom, "#,##0.", "0.") & StrDup(prcAr2, "0")

        ' The alignment and parcel lists and any point descriptions are collected inside one
        ' transaction.
        Using pTrans As Transaction = ActDbs.TransactionManager.StartTransaction

            If AliLst.Visible Then

                Dim legList As List(Of String) = Alignments.GetList

                ' With no alignments, the alignment list and the tolerance controls are disabled
                ' rather than left empty.
                If legList.Count > 0 Then

                    AliLst.Items.AddRange(legList.ToArray)

                Else

                    AliLbl.Enabled = False
                    AliLst.Enabled = False
                    TolLbl.Enabled = False
                    TolVal.Enabled = False

                End If

            End If

            If ParLst.Visible Then

                Dim legList As List(Of String) = Parcels.List

                If legList.Count > 0 Then

                    ParLst.Items.AddRange(legList.ToArray)

                End If

            End If

            ' CollectDesc runs only if one of the five segment templates contains [PNTDESC];
            ' ToUpper makes the match case-insensitive.
            Dim hasDesc As Boolean = False

            For Each varKey As String In New List(Of String) From {"LinSeg", "CrvTan", "CrvCom", "CrvRev", "CrvNon"}

                If VarDic(varKey).ToString.ToUpper.Contains("[PNTDESC]") Then hasDesc = True

            Next

            If hasDesc Then

                CollectDesc()

            End If

        End Using

        PrpGrd.SelectedObject = LegSet
        TplTyp.SelectedIndex = 0

        ClosureFill(Nothing)

        ' The form opens in the description view, the same state the Else branch of ActMod_Click
        ' produces.
        HorSpl.Visible = False
        RtfPan.Dock = DockStyle.Fill
        RtfPan.Visible = True
        RtfBox.Focus()

        Me.KeyPreview = True
        Me.IsInit = False

    End Sub

    ''' <summary>
    ''' Handles single-parcel mode only. It skips during initialisation, in multi-select mode and
    ''' for invalid text, then loads the named parcel and runs ProcessPair inside a transaction.
    ''' </summary>
    Private Sub ParLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ParLst.SelectedIndexChanged

        If Me.IsInit Then Exit Sub
        If ParLst.SelectionMode <> SelectionMode.One Then Exit Sub
        If GenStrings.IsValid(ParLst.Text) = False Then Exit Sub

        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim parInf As Parcels.ParcelInfo = Parcels.GetData(ParLst.Text, False)

            ' Parcels chosen from the list never have a reference polyline.
            Me.RefPln = Nothing
            Me.BndPln = parInf.PlnObj
            Me.ParNam = parInf.ParNam
            Me.ParDes = parInf.DesVal

            ProcessPair()

        End Using

    End Sub

    ''' <summary>
    ''' For every selected parcel this appends a title line, with the site name only when one
    ''' exists, followed by the boundary text and the closing area text. The body is then passed
    ''' through PropsAndVars and wrapped with the header and footer into HTML.
    ''' </summary>
    Private Sub ParPrc_Click(sender As Object, e As EventArgs) Handles ParPrc.Click

        Me.ParNam = ""
        Me.RefPln = Nothing
        Dim bodTxt As String = ""
        ClosureFill(Nothing)
        ' PrcClo stays False during the loop and is set back to True before PropsAndVars runs.
        Me.PrcClo = False

        Using pTrans As Transaction = ActDbs.TransactionManager.StartTransaction

            ProgressInit(ActEdt, "Processing:", ParLst.Items.Count)

            For idx As Integer = 0 To ParLst.Items.Count - 1

                If ParLst.GetSelected(idx) Then

                    Dim pinf As Parcels.ParcelInfo = Parcels.GetData(ParLst.Items(idx), False)
                    Me.BndPln = pinf.PlnObj

                    If pinf.SitNam.Length > 0 Then

                        bodTxt &= "Site: " & pinf.SitNam & ",  Parcel: " & pinf.ParNam & vbCrLf & vbCrLf

                    Else

                        bodTxt &= "Parcel: " & pinf.ParNam & vbCrLf & vbCrLf

                    End If

                    ' The begin and end templates are reset from BndBeg and BndEnd for every
                    ' parcel, so values substituted for one parcel do not carry into the next.
                    VarDic("BegTpl") = VarDic("BndBeg")
                    VarDic("EndTpl") = VarDic("BndEnd")

                    VarDic("BegTpl") = AreaParse(BndPln.Area, VarDic("BegTpl"))

                    Dim strTmp As String = Me.Poly2String(Me.BndPln, True)
                    strTmp &= " " & AreaParse(Me.BndPln.Area, VarDic("EndTpl"))
                    bodTxt &= strTmp & vbCrLf & vbCrLf

                End If

                ' Progress advances for every item, selected or not, so the count matches the
                ' ParLst.Items.Count given to ProgressInit.
                ProgressBump(ActEdt)

            Next

            ProgressStop(ActEdt)

        End Using

        Me.PrcClo = True
        bodTxt = PropsAndVars(bodTxt)

        Dim strTxt As String = ""
        strTxt &= "<html><body>"

        strTxt &= "<p>" & HeaderFooter(VarDic("Header")) & "</p>"
        strTxt &= "<p>" & bodTxt & "</p>"
        strTxt &= "<p>" & HeaderFooter(VarDic("Footer")) & "</p>"

        strTxt &= "</body></html>"

        Me.Cursor = Cursors.WaitCursor
        DoEvents()

        SetEditorContent(strTxt)

        Me.Cursor = Cursors.Default
        DoEvents()

        ' Multi-parcel output leaves TbrRev disabled; only SelPln_Click enables it.
        TbrRev.Enabled = False
        DoEvents()

    End Sub

    ''' <summary>
    ''' IsInit is raised so the list reset does not fire the single-parcel handler. In multi-select
    ''' mode every item is selected; in single mode the loop clears the selection, and ParPrc is
    ''' enabled only in multi-select mode.
    ''' </summary>
    Private Sub ParMul_CheckedChanged(sender As Object, e As EventArgs) Handles ParMul.CheckedChanged

        Me.IsInit = True

        ParLst.TopIndex = 0
        ParLst.SelectedIndex = -1

        If ParMul.Checked Then

            ParLst.SelectionMode = SelectionMode.MultiExtended

        Else

            ParLst.SelectionMode = SelectionMode.One

        End If

        For i = 0 To ParLst.Items.Count - 1

            ParLst.SetSelected(i, ParMul.Checked)

        Next

        ParPrc.Enabled = ParMul.Checked
        Me.PrcClo = False

        ClosureFill(Nothing)

        RtfBox.Clear()

        Me.IsInit = False

    End Sub

    Private Sub RtfBox_KeyDown(sender As Object, e As KeyEventArgs) Handles RtfBox.KeyDown

        If e.Control And e.KeyCode = Keys.A Then RtfBox.SelectAll()

    End Sub

    ''' <summary>
    ''' Builds the boundary from picked lines and arcs. The user then picks an origin point and a
    ''' direction point, and may optionally select reference geometry with the same filter. The
    ''' boundary is re-started at the origin and oriented to the picked direction before ProcessPair
    ''' runs.
    ''' </summary>
    Private Sub SelGeo_Click(sender As Object, e As EventArgs) Handles SelGeo.Click

        Me.ParNam = ""
        FormHide(ActEdt, Me, False)

        Dim filter As New List(Of TypedValue)

        filter.Add(New TypedValue(DxfCode.Start, "ARC,LINE"))

        Dim primFilter As New Autodesk.AutoCAD.EditorInput.SelectionFilter(filter.ToArray)
        Dim primOpt As New Autodesk.AutoCAD.EditorInput.PromptSelectionOptions
        primOpt.MessageForAdding = "DS> Select Boundary Geometry:"

        Dim primPr As Autodesk.AutoCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(primOpt, primFilter)

        If primPr.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

            ' The user's OSMODE is saved here and restored at the end of this branch. Endpoint
            ' snap (1) is used for the origin, and endpoint plus nearest (513) for the direction
            ' point.
            Dim osMod As Integer = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)

            Dim origOpt As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Origin Point of Legal Description:")
            Dim origPr As Autodesk.AutoCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(origOpt)

            If origPr.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

                Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 513)

                Dim dirOpt As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Second Point to Define Direction:")
                dirOpt.UseBasePoint = True
                dirOpt.BasePoint = origPr.Value

                Dim dirPr As Autodesk.AutoCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(dirOpt)

                If dirPr.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                    ' If the reference selection is cancelled, refIds stays empty and no reference
                    ' polyline is built.
                    Dim primIds As New List(Of ObjectId)(primPr.Value.GetObjectIds)
                    Dim refIds As New List(Of ObjectId)

                    Dim refOpt As New Autodesk.AutoCAD.EditorInput.PromptSelectionOptions
                    refOpt.MessageForAdding = "DS> Select Reference Geometry:"

                    Dim refPr As Autodesk.AutoCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(refOpt, primFilter)

                    If refPr.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

                        refIds = New List(Of ObjectId)(refPr.Value.GetObjectIds)

                    End If

                    Using trans As Transaction = ActDbs.TransactionManager.StartTransaction

                        Me.BndPln = primIds.ToPolyline

                        If refIds.Count > 0 Then

                            Me.RefPln = refIds.ToPolyline

                        End If

                    End Using

                    ' If the picked origin is not the first vertex, SetOrigin makes it the
                    ' starting point.
                    If origPr.Value.Equals(Me.BndPln.StartPoint) = False Then

                        Me.BndPln.SetOrigin(origPr.Value)

                    End If

                    ' Compares the picked direction with the azimuth of the boundary's first
                    ' segment and reverses the boundary if they differ by more than 1e-8. For
                    ' example, picking eastward when the first segment runs north reverses the
                    ' boundary.
                    Dim selAzm As Double = Azimuth(origPr.Value, dirPr.Value)
                    Dim ptAzm As Double = Azimuth(Me.BndPln.StartPoint, Me.BndPln.GetPoint3dAt(1))

                    If selAzm.FuzzEqual(ptAzm, 0.00000001) = False Then BndPln.Reverse()

                    If Me.RefPln Is Nothing = False Then

                        ' The reference polyline is reversed whenever its end point is not the
                        ' picked origin.
                        If origPr.Value.Equals(Me.RefPln.EndPoint) = False Then

                            Me.RefPln.ReverseCurve()

                        End If

                    End If

                    ProcessPair()

                End If

            End If

            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", osMod)

        End If

        ' The form is shown again on every path, including a cancelled selection.
        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Takes an existing primary polyline and an optional reference polyline (Enter bypasses the
    ''' reference). If the primary pick is cancelled, the form is just shown again.
    ''' </summary>
    Private Sub SelPln_Click(sender As Object, e As EventArgs) Handles SelPln.Click

        Me.ParNam = ""
        FormHide(ActEdt, Me, False)

        Dim plnOpt As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbCrLf & "DS> Select Primary Polyline:")

        plnOpt.SetRejectMessage("Selection Error !!!")
        plnOpt.AddAllowedClass(GetType(Polyline), True)
        plnOpt.AllowNone = False

        Dim plnPr As Autodesk.AutoCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(plnOpt)

        If plnPr.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

            Dim refOid As ObjectId = ObjectId.Null

            Dim refOpt As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbCrLf & "DS> Select Reference Polyline (Enter to Bypass): ")
            refOpt.SetRejectMessage("Selection Error !!!")
            refOpt.AddAllowedClass(GetType(Polyline), True)
            refOpt.AllowNone = True

            Dim refPr As Autodesk.AutoCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(refOpt)

            If refPr.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

                refOid = refPr.ObjectId

            End If

            FormShow(ActEdt, Me, False)

            Using tr As Transaction = ActDbs.TransactionManager.StartTransaction

                Me.BndPln = plnPr.ObjectId.GetObject(OpenMode.ForRead)
                Me.RefPln = Nothing
                ' A bypassed reference leaves refOid as ObjectId.Null, which fails IsValid, so
                ' RefPln stays Nothing.
                If refOid.IsValid Then Me.RefPln = refOid.GetObject(OpenMode.ForRead)
                ProcessPair()
                TbrRev.Enabled = True

            End Using

        Else

            FormShow(ActEdt, Me, False)

        End If

    End Sub

    ''' <summary>
    ''' Help is looked up by the same ObjKey used for the registry settings.
    ''' </summary>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, Me.ObjKey)

    End Sub

#End Region

End Class
