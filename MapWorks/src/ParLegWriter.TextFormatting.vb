' Builds boundary description text from a boundary polyline and an optional reference polyline,
' and runs the rich-text editor that shows and edits it. ProcessPair picks the templates from
' VarDic and passes each polyline to Poly2String. It fills area tokens through AreaParse and
' resolves drawing properties and variables through PropsAndVars, then wraps the header, parcel
' name and body in HTML that SetEditorContent loads into RtfBox. The formatting helpers take their
' words and switches from VarDic. CollectDesc fills DesCol, which GetPointDes searches by
' distance. The closure labels are shared state: ClosureFill writes them and HeaderFooter reads
' them into tokens.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Partial Public Class ParLegWriter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closure readouts. ClosureFill sets their Text and HeaderFooter copies it into the matching
    ''' [Clo...] tokens, so a header or footer shows whatever these held when it was built.
    ''' </summary>
    Public WithEvents CloNor As Label
    Public WithEvents CloEas As Label
    Public WithEvents CloAzi As Label
    Public WithEvents CloDis As Label
    Public WithEvents CloTot As Label
    Public WithEvents CloRat As Label

    Private Sub ProcessPair()
        ' Stays empty unless there is a reference polyline with at least one vertex, and an empty
        ' paragraph is still emitted for it below.
        Dim RefStr As String = ""

        'Begin by checking if a reference line is present, if so process that object for its record
        If RefPln IsNot Nothing AndAlso RefPln.NumberOfVertices > 0 Then
            'Always transfer reference line info first
            VarDic("BegTpl") = VarDic("RefBeg")
            ' RefEnd is appended after the rendered reference polyline as literal text and is not
            ' passed through AreaParse.
            RefStr = Poly2String(RefPln, False) & " " & VarDic("RefEnd")
        End If

        'The "BegTpl" item contains the beginning template from the data 
        VarDic("BegTpl") = VarDic("BndBeg")
        ' EndTpl holds the closing template; on a closed boundary its area tokens are filled and
        ' it is appended after the boundary text.
        VarDic("EndTpl") = VarDic("BndEnd")

        'If closure requested, fill template with closure values
        PrcClo = True

        'To avoid hang of system during the processing of a closure, the get a chance to process windows events.
        GenSystem.DoEvents()

        'Process the closures at the appropriate place, if a closed polyline
        If BndPln.Closed Then VarDic("BegTpl") = AreaParse(BndPln.Area, VarDic("BegTpl"))

        ' Area tokens in BegTpl are already replaced before this call. For example, a closed
        ' boundary of area 87120 turns [AreaAC] into 2, formatted with Ar2Msk.
        Dim BndStr As String = Poly2String(BndPln, True)

        'Add area parameter if closed
        If BndPln.Closed Then BndStr = BndStr & " " & AreaParse(BndPln.Area, VarDic("EndTpl"))

        ' Summary, custom-property and system-variable tokens are resolved last, after the
        ' polyline text and area values are in place, so tokens from either template or from
        ' Poly2String output are covered.
        RefStr = PropsAndVars(RefStr)
        BndStr = PropsAndVars(BndStr)

        Dim OutStr As String = ""
        OutStr += "<html><body>"

        ' Header and footer are filled only after both Poly2String calls, so the closure labels
        ' they read hold whatever those calls left in them.
        OutStr += "<p>" & HeaderFooter(VarDic("Header")) & "</p>"
        ' The parcel name paragraph is added, centred and bold, only when ParNam is not empty.
        If ParNam.Length > 0 Then OutStr += "<p align=center><b>" & ParNam & "</b></p>"
        OutStr += "<p>" & RefStr & "</p>"
        OutStr += "<p>" & BndStr & "</p>"
        OutStr += "<p>" & HeaderFooter(VarDic("Footer")) & "</p>"

        OutStr += "</body></html>"

        SetEditorContent(OutStr)
    End Sub
    ''' <summary>
    ''' IsInit is raised for the whole reload so the font-control handlers skip RtfFontChange. The
    ''' base font comes from the font name and size controls, layout is suspended while the box is
    ''' cleared and refilled, and the caret ends at the start with nothing selected.
    ''' </summary>
    Private Sub SetEditorContent(UseStr As String)
        IsInit = True
        RtfBox.SuspendLayout()
        RtfBox.Clear()
        RtfBox.Font = New Font(FntNam.Text, GenStrings.ToSingle(FntSiz.Text), FontStyle.Regular)
        GenRichTextBox.SetHtml(RtfBox, UseStr)
        RtfBox.SelectionStart = 0
        RtfBox.SelectionLength = 0
        RtfBox.ResumeLayout()
        IsInit = False
        ' Lets the form repaint with the new content before control returns.
        GenSystem.DoEvents()
    End Sub
    ''' <summary>
    ''' Fills the four area tokens from one value: [AreaSF] and [AreaSM] use it unchanged with
    ''' Ar1Msk and WrdAr1, [AreaAC] divides it by 43560 and [AreaHE] by 10000, both with Ar2Msk and
    ''' WrdAr2. Example: 87120 gives 2 for [AreaAC] and 8.712 for [AreaHE] before masking. Tokens
    ''' absent from the template are left alone.
    ''' </summary>
    Private Function AreaParse(inArea As Double, TplStr As String) As String
        Return TplStr.Replace("[AreaSF]", SpecFormat(inArea, Ar1Msk, VarDic.Item("WrdAr1"))).Replace("[AreaAC]", SpecFormat(inArea / 43560, Ar2Msk, VarDic.Item("WrdAr2"))).Replace("[AreaSM]", SpecFormat(inArea, Ar1Msk, VarDic.Item("WrdAr1"))).Replace("[AreaHE]", SpecFormat(inArea / 10000, Ar2Msk, VarDic.Item("WrdAr2")))
    End Function
    ''' <summary>
    ''' Maps an azimuth in degrees to a direction word from VarDic. CrdMaj uses four 90-degree
    ''' sectors centred on the main directions, CrdMin eight 45-degree sectors, and CrdMax names a
    ''' main direction only at exact multiples of 90. Example: 100 gives CrdEas under CrdMaj and
    ''' CrdMin but CrdSoe under CrdMax. An azimuth outside 0 to 360 or an unknown CrdTyp returns an
    ''' empty string.
    ''' </summary>
    Private Function Cardinal(UseAzi As Double, CrdTyp As String) As String
        Dim OutStr As String = ""
        ' The integer sectors test this whole-degree value, so a fractional azimuth lands in the
        ' sector of whatever integer GenDouble.ToInteger returns.
        Dim BegInt As Integer = GenDouble.ToInteger(UseAzi)

        Select Case CrdTyp
            Case "CrdMaj"           'Major Direction - 0 or 90 degrees
                Select Case BegInt
                    Case 0 To 45, 316 To 360
                        OutStr = VarDic("CrdNor")
                    Case 46 To 135
                        OutStr = VarDic("CrdEas")
                    Case 136 To 225
                        OutStr = VarDic("CrdSou")
                    Case 226 To 315
                        OutStr = VarDic("CrdWes")
                End Select
            Case "CrdMin"           'Minor Direction - 0 or 45 degrees
                Select Case BegInt
                    Case 0 To 22, 339 To 360
                        OutStr = VarDic("CrdNor")
                    Case 23 To 67
                        OutStr = VarDic("CrdNoe")
                    Case 68 To 113
                        OutStr = VarDic("CrdEas")
                    Case 114 To 158
                        OutStr = VarDic("CrdSoe")
                    Case 159 To 202
                        OutStr = VarDic("CrdSou")
                    Case 203 To 248
                        OutStr = VarDic("CrdSow")
                    Case 249 To 293
                        OutStr = VarDic("CrdWes")
                    Case 294 To 338
                        OutStr = VarDic("CrdNow")
                End Select
            Case "CrdMax"
                ' Rounding to two decimals leaves no value between the ranges below, with 0, 90,
                ' 180, 270 and 360 as cases of their own.
                Dim BegDbl As Double = GenDouble.RoundTo(UseAzi, 2)
                Select Case BegDbl
                    Case Is = 0 : OutStr = VarDic("CrdNor")
                    Case 0.01 To 89.99 : OutStr = VarDic("CrdNoe")
                    Case Is = 90.0 : OutStr = VarDic("CrdEas")
                    Case 90.01 To 179.99 : OutStr = VarDic("CrdSoe")
                    Case Is = 180 : OutStr = VarDic("CrdSou")
                    Case 180.01 To 269.99 : OutStr = VarDic("CrdSow")
                    Case Is = 270 : OutStr = VarDic("CrdWes")
                    Case 270.01 To 359.99 : OutStr = VarDic("CrdNow")
                    Case Is = 360 : OutStr = VarDic("CrdNor")
                End Select
        End Select
        Return OutStr
    End Function
    ''' <summary>
    ''' With no list all six labels are cleared. Layout of the closure panel is suspended so the
    ''' labels update together.
    ''' </summary>
    Private Sub ClosureFill(Optional PrpLst As List(Of String) = Nothing)
        CloLyo.SuspendLayout()
        If PrpLst Is Nothing Then
            CloNor.Text = ""
            CloEas.Text = ""
            CloAzi.Text = ""
            CloRat.Text = ""
            CloDis.Text = ""
            CloTot.Text = ""
        Else
            ' Index 3 is the distance, 4 the total and 5 the ratio; a list of any other length
            ' leaves the labels as they were.
            If PrpLst.Count = 6 Then
                CloNor.Text = PrpLst(0)
                CloEas.Text = PrpLst(1)
                CloAzi.Text = PrpLst(2)
                CloDis.Text = PrpLst(3)
                CloTot.Text = PrpLst(4)
                CloRat.Text = PrpLst(5)
            End If
        End If
        CloLyo.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Appends to DesCol the descriptions found in the drawing. Survey point descriptions come
    ''' first, then visible labels of text-like model-space objects, skipping labels that sit on a
    ''' survey point already taken. DesCol is not cleared here, so a second call adds the same
    ''' entries again. Progress and the final count are echoed to the command line.
    ''' </summary>
    Private Sub CollectDesc()

        Dim TmpRec As New PntDesRec
        Dim SerCrd As New List(Of Point3d)

        EchoString(ActEdt, "DS> Scanning Survey Points ... ", False)
        GenSystem.DoEvents()

        ' DesSrc 0 reads the full description and 1 the raw description; any other value collects
        ' no survey points. Only non-empty descriptions are kept, with each \P paragraph code
        ' replaced by a space.
        For Each SurPnt In Points.GetAll
            Select Case VarDic("DesSrc")
                Case 0
                    If SurPnt.FullDescription.Length = 0 Then
                    End If
                Case 1
                    If SurPnt.RawDescription.Length = 0 Then
                    End If
            End Select
            If (VarDic("DesSrc") = 0 AndAlso SurPnt.FullDescription.Length > 0) OrElse (VarDic("DesSrc") = 1 AndAlso SurPnt.RawDescription.Length > 0) Then
                TmpRec.LocNor = SurPnt.Northing
                TmpRec.LocEas = SurPnt.Easting
                Select Case VarDic("DesSrc")
                    Case 0 : TmpRec.DesStr = SurPnt.FullDescription.Replace("\P", " ")
                    Case 1 : TmpRec.DesStr = SurPnt.RawDescription.Replace("\P", " ")
                End Select
                DesCol.Add(TmpRec)
                ' Locations are rounded to two decimals so the label scan below can match a label
                ' on this point by exact equality.
                SerCrd.Add(SupExtPoint3d.Rounded(SurPnt.Location, 2))
            End If
        Next

        'Make sure all type available objects in AutoCAD are also searched for descriptions.
        Dim TypLst As New List(Of TypedValue)
        ' Group code 410 limits the selection to model space and group code 0 to the listed object
        ' types.
        TypLst.Add(New TypedValue(410, "MODEL"))
        TypLst.Add(New TypedValue(0, "INSERT,LEADER,MTEXT,MULTILEADER,TEXT"))
        Dim UseFlt As New Autodesk.AutoCAD.EditorInput.SelectionFilter(TypLst.ToArray)
        Dim PrsObj = ActEdt.SelectAll(UseFlt)
        ' When the selection fails or finds nothing, DesCol gains only the survey point
        ' descriptions.
        If PrsObj.Status = PromptStatus.OK Then
            For Each TxtObj In VisibleLabels(New List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)(PrsObj.Value.GetObjectIds))
                ' A label whose rounded location equals that of a collected survey point is
                ' skipped, so a point's own label does not add a second entry.
                If SerCrd.Contains(SupExtPoint3d.Rounded(TxtObj.PntLoc, 2)) Then Continue For
                TmpRec.LocNor = TxtObj.PntLoc.Y
                TmpRec.LocEas = TxtObj.PntLoc.X
                TmpRec.DesStr = TxtObj.LabStr
                DesCol.Add(TmpRec)
            Next
        End If

        EchoString(ActEdt, "DS> Scanning Survey Points ... Done.", True)
        GenSystem.DoEvents()

        SerCrd = Nothing

        EchoString(ActEdt, "DS> Total of (" & DesCol.Count & ") Descriptions Found.", True)
        GenSystem.DoEvents()
    End Sub
    ''' <summary>
    ''' Returns the description of the DesCol entry nearest the given northing and easting, counting
    ''' only entries strictly closer than SrcRad; with none in range it returns "point". Ties keep
    ''' the earlier entry because the comparison is strict. Example: entries at distances 5 and 12
    ''' with the default radius 20 give the first; a lone entry at 25 gives "point".
    ''' </summary>
    Private Function GetPointDes(PntNor As Double, PntEas As Double, Optional SrcRad As Double = 20.0) As String
        Dim SerStr As String = "point"
        Dim DifSiz As Double = Double.MaxValue
        For AryCnt = 0 To DesCol.Count - 1
            Dim DifEas As Double = Math.Abs(PntEas - DesCol(AryCnt).LocEas)
            Dim DifNor As Double = Math.Abs(PntNor - DesCol(AryCnt).LocNor)
            Dim HypLen As Double = Math.Sqrt(DifNor * DifNor + DifEas * DifEas)
            If HypLen < SrcRad AndAlso HypLen < DifSiz Then
                SerStr = DesCol(AryCnt).DesStr
                DifSiz = HypLen
            End If
        Next
        Return SerStr
    End Function
    ''' <summary>
    ''' Fills date, time, drawing name, drawing path and closure tokens. "[Date]" cannot match
    ''' inside "[DateLong]" because of its closing bracket, so the replacement order does not
    ''' matter. [Time] gives a value such as 3:07 PM.
    ''' </summary>
    Private Function HeaderFooter(TplStr As String) As String
        Return TplStr.Replace("[Date]", Format(Now, "Short Date")).Replace("[DateLong]", Format(Now, "Long Date")).Replace("[Time]", Format(Now, "h:mm tt")).Replace("[TimeLong]", Format(Now, "Long Time")).Replace("[DwgName]", DwgName(ActEdt)).Replace("[DwgPath]", DwgPath(ActEdt)).Replace("[CloNor]", CloNor.Text).Replace("[CloEas]", CloEas.Text).Replace("[CloAzi]", CloAzi.Text).Replace("[CloDis]", CloDis.Text).Replace("[CloTot]", CloTot.Text).Replace("[CloRat]", CloRat.Text)
    End Function
    Private Function PropsAndVars(TplStr As String) As String
        Dim OutStr As String = TplStr

        'Process database Summary Information
        If OutStr.Contains("[CusVar:") = True Or OutStr.Contains("[SumVar:") = True Then
            ' Summary info is read only when the text has a SumVar or CusVar token. Custom tokens
            ' must match a property name exactly; a token naming no property stays in the text.
            Dim DbsSmm As New DatabaseSummaryInfoBuilder(ActDbs.SummaryInfo)
            OutStr = OutStr.Replace("[SumVar:Author]", DbsSmm.Author)
            OutStr = OutStr.Replace("[SumVar:Comments]", DbsSmm.Comments)
            OutStr = OutStr.Replace("[SumVar:HyperlinkBase]", DbsSmm.HyperlinkBase)
            OutStr = OutStr.Replace("[SumVar:Keywords]", DbsSmm.Keywords)
            OutStr = OutStr.Replace("[SumVar:LastSavedBy]", DbsSmm.LastSavedBy)
            OutStr = OutStr.Replace("[SumVar:RevisionNumber]", DbsSmm.RevisionNumber)
            OutStr = OutStr.Replace("[SumVar:Subject]", DbsSmm.Subject)
            OutStr = OutStr.Replace("[SumVar:Title]", DbsSmm.Title)
            For Each TblEnt As DictionaryEntry In DbsSmm.CustomPropertyTable
                OutStr = OutStr.Replace("[CusVar:" & TblEnt.Key & "]", TblEnt.Value)
            Next
        End If

        If OutStr.Contains("[SysVar:") = True Then
            ' Each pass resolves the first remaining token and replaces every copy of it, so the
            ' loop ends once each distinct name is done. Example: "[SysVar:DWGNAME]" at index 0
            ' has its "]" at 15, giving Substring(8, 7), which is "DWGNAME". Every "[SysVar:" must
            ' be followed by a "]".
            Do While OutStr.Contains("[SysVar:") = True
                Dim SysStr As String = ""
                Dim PrpBeg As Integer = OutStr.IndexOf("[SysVar:")
                Dim PrpEnd As Integer = OutStr.IndexOf("]", PrpBeg)
                Dim PrpStr As String = OutStr.Substring(PrpBeg + 8, PrpEnd - PrpBeg - 8)
                Try
                    ' A name AutoCAD rejects leaves SysStr empty, so the token is still removed
                    ' and the loop keeps progressing.
                    SysStr = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable(PrpStr).ToString
                Catch ex As Exception
                End Try
                OutStr = OutStr.Replace("[SysVar:" & PrpStr & "]", SysStr)
            Loop
        End If

        Return OutStr
    End Function
    ''' <summary>
    ''' Turns an azimuth into a quadrant bearing, with VarDic words around an angle measured from
    ''' north or south toward east or west. Example: 135 gives BrgSou 45 BrgEas, 300 gives BrgNor 60
    ''' BrgWes and 210 gives BrgSou 30 BrgWes. Boundary values take the first matching branch, so 90
    ''' is BrgNor 90 BrgEas and 180 is BrgSou 0 BrgEas.
    ''' </summary>
    Private Function SpecBearing(UseAzi As Double, Optional NumDec As Integer = 0) As String
        Dim OutStr As String = ""
        Dim UseDir As String, EndDir As String, UseAng As Double

        'Define direction based on the ranges of an azimuth value.
        If UseAzi <= 90 Then
            UseDir = VarDic.Item("BrgNor")
            EndDir = VarDic.Item("BrgEas")
            UseAng = UseAzi
        ElseIf UseAzi <= 180 Then
            UseDir = VarDic.Item("BrgSou")
            EndDir = VarDic.Item("BrgEas")
            UseAng = 180 - UseAzi
        ElseIf UseAzi >= 270 Then
            UseDir = VarDic.Item("BrgNor")
            EndDir = VarDic.Item("BrgWes")
            UseAng = 360 - UseAzi
        Else
            UseDir = VarDic.Item("BrgSou")
            EndDir = VarDic.Item("BrgWes")
            UseAng = UseAzi - 180
        End If

        'Define the each portion degrees, minutes and seoconds
        Dim UseDms = DotNetSupp.GenConvert.Dd2DmsData(UseAng, NumDec)
        Dim UseDeg As String, UseMin As String, UseSec As String
        If VarDic("WrdBrg") = False Then
            UseDeg = UseDms.Degrees : UseMin = UseDms.Minutes : UseSec = UseDms.Seconds
        Else
            UseDeg = NumberAsText(Format(CInt(UseDms.Degrees), "0"), "")
            UseMin = NumberAsText(Format(CInt(UseDms.Minutes), "0"), "")
            UseSec = NumberAsText(Format(CInt(UseDms.Seconds), "0"), "")
        End If

        OutStr = UseDir & UseDeg & VarDic("BrgDeg") & UseMin & VarDic("BrgMin") & UseSec & VarDic("BrgSec") & EndDir
        ' %%d is the AutoCAD degree control code, so a BrgDeg stored that way shows as a degree
        ' sign.
        OutStr = OutStr.Replace("%%d", "°")

        ' With CrdOvr set, an azimuth exactly equal to 0, 90, 180, 270 or 360 replaces the whole
        ' bearing with a fixed English word, not the VarDic words; any other value keeps the
        ' bearing.
        If VarDic("CrdOvr") = True Then
            Select Case UseAzi
                Case Is = 0 : OutStr = "North"
                Case Is = 90 : OutStr = "East"
                Case Is = 180 : OutStr = "South"
                Case Is = 270 : OutStr = "West"
                Case Is = 360 : OutStr = "North"
            End Select
        End If

        Return OutStr
    End Function
    ''' <summary>
    ''' Formats degrees, minutes and seconds the same way as SpecBearing but without direction words
    ''' and without replacing %%d, so the BrgDeg marker appears as stored.
    ''' </summary>
    Private Function SpecDmsAng(UseAng As Double, NumDec As Integer) As String

        Dim UseDms = GenConvert.Dd2DmsData(UseAng, NumDec)
        Dim UseDeg As String, UseMin As String, UseSec As String
        If VarDic("WrdBrg") = False Then
            UseDeg = UseDms.Degrees : UseMin = UseDms.Minutes : UseSec = UseDms.Seconds
        Else
            UseDeg = NumberAsText(Format(CInt(UseDms.Degrees), "0"), "")
            UseMin = NumberAsText(Format(CInt(UseDms.Minutes), "0"), "")
            UseSec = NumberAsText(Format(CInt(UseDms.Seconds), "0"), "")
        End If
        Return UseDeg & VarDic("BrgDeg") & UseMin & VarDic("BrgMin") & UseSec & VarDic("BrgSec")

    End Function
    ''' <summary>
    ''' With UseWds off, the number is returned masked. With UseWds on, NumberAsText spells out the
    ''' masked number; when HunWds is also set, the whole part and the hundredths are spelled
    ''' separately.
    ''' </summary>
    Private Function SpecFormat(UseDis As Double, FmtStr As String, UseWds As Boolean) As String
        Dim OutStr As String = ""
        If UseWds = True Then
            Dim NumStr As String = Format(UseDis, FmtStr)
            If VarDic("HunWds") = False Then
                OutStr = NumberAsText(NumStr, "")
            Else
                ' The part after the culture's decimal separator is read as hundredths, and zero
                ' when the mask gives none. Example: 125.50 gives the words for 125 and for 50,
                ' joined with "and ... Hundredths".
                Dim StrAry As New List(Of String)(NumStr.Split(New String() {Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator}, StringSplitOptions.None))
                If StrAry.Count < 2 Then StrAry.Add("0")
                Dim WrdStr As String = NumberAsText(StrAry(0), "").Trim, HunStr As String = NumberAsText(StrAry(1), "").Trim
                OutStr = WrdStr & " and " & HunStr & " Hundredths"
            End If
        Else
            OutStr = Format(UseDis, FmtStr)
        End If
        ' A trailing period left by the mask is removed, so "12." becomes "12".
        If OutStr.EndsWith(".") Then OutStr = Mid(OutStr, 1, OutStr.Length - 1)
        Return OutStr
    End Function
    ''' <summary>
    ''' Ignored while SetEditorContent has IsInit raised.
    ''' </summary>
    Private Sub FntNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FntNam.SelectedIndexChanged
        If IsInit = False Then RtfFontChange()
    End Sub
    Private Sub FntSiz_TextChanged(sender As Object, e As EventArgs) Handles FntSiz.TextChanged
        If IsInit = False Then RtfFontChange()
    End Sub
    ''' <summary>
    ''' Applies the chosen font name and size to the whole box. It keeps the style of the
    ''' selection's font, or the box's style when SelectionFont is Nothing. An empty size box does
    ''' nothing; an ArgumentException from the Font constructor is shown to the user, and focus
    ''' returns to the box either way.
    ''' </summary>
    Private Sub RtfFontChange()
        If FntSiz.Text.Length > 0 Then
            Try
                RtfBox.Font = New Font(FntNam.Text, GenStrings.ToSingle(FntSiz.Text), If(RtfBox.SelectionFont IsNot Nothing, RtfBox.SelectionFont.Style, RtfBox.Font.Style))
            Catch ex As ArgumentException
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                RtfBox.Focus()
            End Try
        End If
    End Sub
    Private Sub RtfCen_Click(sender As Object, e As EventArgs) Handles TbrCen.Click
        RtfBox.SelectionAlignment = HorizontalAlignment.Center
    End Sub
    Private Sub RtfLft_Click(sender As Object, e As EventArgs) Handles TbrLft.Click
        RtfBox.SelectionAlignment = HorizontalAlignment.Left
    End Sub
    Private Sub RtfRgt_Click(sender As Object, e As EventArgs) Handles TbrRgt.Click
        RtfBox.SelectionAlignment = HorizontalAlignment.Right
    End Sub
    Private Sub FntBld_Click(sender As Object, e As EventArgs) Handles TbrBld.Click
        RtbChangeStyle(FontStyle.Bold)
    End Sub
    Private Sub RtfBul_Click(sender As Object, e As EventArgs) Handles TbrBul.Click
        RtfBox.SelectionBullet = Not RtfBox.SelectionBullet
    End Sub
    ''' <summary>
    ''' Xor flips only the given style bit, so bold, italic and underline each toggle on their own.
    ''' SelectionFont is Nothing for a selection that mixes fonts, and then nothing changes.
    ''' </summary>
    Private Sub RtbChangeStyle(fs As FontStyle)
        If RtfBox.SelectionFont Is Nothing Then Exit Sub
        RtfBox.SelectionFont = New Font(RtfBox.SelectionFont.Name, RtfBox.SelectionFont.Size, RtfBox.SelectionFont.Style Xor fs)
    End Sub
    Private Sub RtfFil_Click(sender As Object, e As EventArgs) Handles RtfFil.Click
        ' The picked colour becomes the selection's background; cancelling the dialog changes
        ' nothing.
        Using UseDlg As New ColorDialog
            Dim DlgRes As DialogResult = UseDlg.ShowDialog()
            If DlgRes = System.Windows.Forms.DialogResult.OK Then
                RtfBox.SelectionBackColor = UseDlg.Color
            End If
        End Using
    End Sub
    Private Sub RtfInd_Click(sender As Object, e As EventArgs) Handles TbrInd.Click
        With RtfBox
            ' SelectionIndent is in pixels, so each click moves the paragraph in by one pixel.
            .SelectionIndent += 1
        End With
    End Sub
    Private Sub RtfIta_Click(sender As Object, e As EventArgs) Handles TbrIta.Click
        RtbChangeStyle(FontStyle.Italic)
    End Sub
    Private Sub RtfOut_Click(sender As Object, e As EventArgs) Handles TbrOut.Click
        With RtfBox
            ' Moves the paragraph back out by one pixel per click.
            .SelectionIndent -= 1
        End With
    End Sub
    Private Sub RtfTxt_Click(sender As Object, e As EventArgs) Handles RtfTxt.Click
        Using UseDlg As New ColorDialog
            Dim DlgRes As DialogResult = UseDlg.ShowDialog()
            If DlgRes = System.Windows.Forms.DialogResult.OK Then
                RtfBox.SelectionColor = UseDlg.Color
            End If
        End Using
    End Sub
    Private Sub RtfUnd_Click(sender As Object, e As EventArgs) Handles TbrUdl.Click
        RtbChangeStyle(FontStyle.Underline)
    End Sub
    Private Sub TbrAcd_Click(sender As Object, e As EventArgs) Handles TbrAcd.Click
        SupExtRichTextBox.SendToMtext(RtfBox)
    End Sub
    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        GenRichTextBox.SendToBrowser(RtfBox)
    End Sub
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        RtfBox.Copy() : RtfBox.Focus()
    End Sub
    Private Sub TbrCut_Click(sender As Object, e As EventArgs) Handles TbrCut.Click
        RtfBox.Cut() : RtfBox.Focus()
    End Sub
    Private Sub TbrFnd_Click(sender As Object, e As EventArgs) Handles TbrFnd.Click
        GenRichTextBox.FindDialog(RtfBox)
    End Sub
    ''' <summary>
    ''' Inserts an image by loading it, placing it on the clipboard and pasting it as a bitmap,
    ''' which replaces whatever the user had on the clipboard. Any failure while loading or pasting
    ''' shows one generic message.
    ''' </summary>
    Private Sub TbrImg_Click(sender As Object, e As EventArgs) Handles TbrImg.Click
        Dim DlgFnd As New OpenFileDialog
        DlgFnd.Filter = "All Supported Images|*.jpg;*.bmp;*.emf;*.gif;*.png;*.tif|Joint Photographic Experts Group (*.jpg)|*.jpg|CompuServe Gif (*.gif)|*.gif|Portable Network Graphics (*.png)|*.png|Tagged Image File (*.tif)|*.tif|Enhanced Metafile (*.emf)|*.emf|ZSoft PaintBrush (*.pcx)|*.pcx|Windows Bitmap (*.bmp)|*.bmp"
        DlgFnd.Title = "Insert Image File"
        Dim DlgRes As DialogResult = DlgFnd.ShowDialog()
        If DlgRes = System.Windows.Forms.DialogResult.OK Then
            Dim ImgFil As String = DlgFnd.FileName
            If GenStrings.IsValid(ImgFil) = True Then
                Try
                    Using Img As Image = Image.FromFile(ImgFil)
                        ' True keeps the data on the clipboard after the application exits.
                        Clipboard.SetDataObject(Img, True)
                        Dim dataFormat As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)
                        If RtfBox.CanPaste(dataFormat) Then
                            RtfBox.Paste(dataFormat)
                        End If
                    End Using
                Catch Ex As Exception
                    MessageBox.Show("Unable to insert image format selected.", Me.Text, MessageBoxButtons.OK)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears all text and formatting from the box.
    ''' </summary>
    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click
        RtfBox.ResetText()
    End Sub
End Class
