' Builds new linetype records in the active drawing, either from a fixed table of symbol glyphs or
' from free text the user types. On load the form fills a text-style list from the drawing and a
' symbol list from the LtpDic table, then greys out controls through LtypeDoGray. Picking a symbol
' or typing text updates the PreLbl preview. Accept opens one transaction, adds the linetypes (and
' any text styles they need), commits, and then either closes the form or shows a message. Each
' LtpDic value is a "¦"-separated record that both the preview and Accept split and read by field
' position.
Imports MapWorks
Imports System.Drawing
Imports System.IO

Imports Autodesk.AutoCAD.DatabaseServices

Imports DotNetSupp

Namespace Global.MapWorks
''' <summary>
''' Dialog form whose controls (UseSym, UseTxt, SymLst, TxtStr, TxtSty, PreLbl and others) are wired
''' to the handlers below through Handles clauses.
''' </summary>
Public Class GenLtpMan
	''' <summary>
	''' Stays True until MainForm_Load has filled both lists, so LtypeDoGray ignores CheckedChanged
	''' events raised before then. It is set False just before the first real LtypeDoGray call.
	''' </summary>
	Private IsInit As Boolean = True
	''' <summary>
	''' Key passed to ShowHelp to pick this form's help topic.
	''' </summary>
	Private ObjKey As String = "GenLtpMan"

	''' <summary>
	''' Runs one of two branches in a single transaction: symbol mode (UseSym checked) builds a
	''' three-segment linetype for each checked symbol, and any other state builds one text linetype
	''' from TxtStr. Msg collects a single user message; it stays empty on success.
	''' </summary>
	Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

		Dim Msg As String = String.Empty
		' The transaction is committed even when Msg is set, so work done before a message is
		' raised is kept. Both tables are opened ForWrite because either branch may add records.
		Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
			Dim LinTabRec As LinetypeTable = Trans.GetObject(ActDbs.LinetypeTableId, OpenMode.ForWrite)
			Dim TxsTabRec As TextStyleTable = Trans.GetObject(ActDbs.TextStyleTableId, OpenMode.ForWrite)

			' Any state other than UseSym checked falls through to the text branch, so UseTxt
			' itself is never tested here.
			If UseSym.Checked Then
				If SymLst.CheckedItems.Count > 0 Then
					' The progress count equals the number of checked items. ProgressBump runs
					' once per item, skipped ones included, so the count always matches the loop.
					ProgressInit(ActEdt, "Creating: ", SymLst.CheckedItems.Count)
					For Each ItmKey As String In SymLst.CheckedItems
						' A name already in the drawing is skipped silently, so running Accept
						' again with the same selection adds nothing new.
						If LinTabRec.Has(ItmKey) = False Then
							' Field layout used below: 0 glyph code or literal text, 1 font name,
							' 2 preview point size, 3 "B" for bold, 4 gap size, 5 vertical offset.
							' For "&H0x51¦Wingdings¦14¦R¦-0.10¦-0.05", Val gives size -0.10 and
							' position -0.05.
							Dim lsExpVal As String = LtpDic(ItmKey)
							Dim lsLinVal As New List(Of String)(lsExpVal.Split("¦"))

							' The style key is the font name in upper case with spaces removed, so
							' "Wingdings 3" becomes "WINGDINGS3". That key is both the text-style
							' name and the Select Case value.
							Dim lsTxsKey As String = lsLinVal(1).ToUpper().Replace(" ", "")
							Dim lsFntNam As String = lsLinVal(1)
							' Val returns 0 for text it cannot parse, so a malformed record yields
							' a zero gap rather than an exception.
							Dim lnSizVal As Double = Val(lsLinVal(4))
							Dim lnPosVal As Double = Val(lsLinVal(5))

							Dim lsTxtVal As String = ""
							' Three code forms: "&H" strings go straight to CInt and then to a
							' single character. "U+" strings keep the four hex digits after the
							' prefix, so "U+221E" becomes "&H221E" before CInt. Anything else is
							' used as literal text.
							If lsLinVal(0).StartsWith("&H") Then
								lsTxtVal = ChrW(CInt(lsLinVal(0)))
							ElseIf lsLinVal(0).StartsWith("U+") Then
								lsTxtVal = ChrW(CInt("&H" + lsLinVal(0).Substring(2, 4)))
							Else
								lsTxtVal = lsLinVal(0)
							End If

							' A text style is created only the first time a font is needed. Later
							' symbols that use the same font in the same loop find it through Has,
							' because it was already added in this transaction.
							If TxsTabRec.Has(lsTxsKey) = False Then
								Dim lsFilNam As String = ""
								' Maps the six known style keys to font file names. A key with no
								' matching case leaves lsFilNam empty.
								Select Case lsTxsKey
									Case "ROMANS"
										lsFilNam = "ROMANS__.TTF"
									Case "SYMBOL"
										lsFilNam = "SYMBOL.TTF"
									Case "WEBDINGS"
										lsFilNam = "WEBDINGS.TTF"
									Case "WINGDINGS"
										lsFilNam = "WINGDING.TTF"
									Case "WINGDINGS2"
										lsFilNam = "WINGDNG2.TTF"
									Case "WINGDINGS3"
										lsFilNam = "WINGDNG3.TTF"
								End Select
								' Builds the font file path under the Windows directory read once
								' into WinDir, with the file name in lower case, for example
								' WINGDNG3.TTF becomes ...\Fonts\wingdng3.ttf.
								Dim lsFilSpc As String = WinDir & "\Fonts\" & lsFilNam.ToLower()
								' A missing file only produces a warning; the style is still
								' created and points at that path.
								If File.Exists(lsFilSpc) = False Then
									MsgBox("Font File [" & lsFilSpc & "] Missing", MsgBoxStyle.Exclamation, Text)
								End If
								' The record is added to the table and the transaction before
								' anything reads it, so the TxsTabRec(lsTxsKey) lookup further
								' down succeeds for a style created in this same pass.
								Dim TxsRec As New TextStyleTableRecord() With {
								.Name = lsTxsKey}
								TxsTabRec.Add(TxsRec)
								TxsRec.FileName = lsFilSpc
								Trans.AddNewlyCreatedDBObject(TxsRec, True)
							End If
							' Running sum of the absolute dash lengths, written to PatternLength
							' once all three segments are set.
							Dim lnPatLen As Double = 0
							Dim LinRec As New LinetypeTableRecord()
							LinRec.Name = ItmKey
							LinRec.AsciiDescription = ItmKey & "Linetype ---- " & ItmKey & " ----"
							' Three segments: a 0.5 dash, a gap of lnSizVal carrying the glyph,
							' and a second gap of lnSizVal. With size -0.10 the lengths are 0.5,
							' -0.10, -0.10 and the pattern length is 0.5 + 0.10 + 0.10 = 0.7.
							LinRec.NumDashes = 3
							LinRec.SetDashLengthAt(0, 0.5)
							lnPatLen += 0.5
							LinRec.SetDashLengthAt(1, lnSizVal)
							' Math.Abs is used because gap sizes in the table are negative, and
							' pattern length must be the sum of magnitudes.
							lnPatLen += Math.Abs(lnSizVal)
							LinRec.SetShapeNumberAt(1, 0)
							' The glyph is shifted by half the gap value in X and by the record's
							' position value in Y, so -0.10 and -0.05 give an offset of (-0.05,
							' -0.05). Shape number 0, scale 0.1, no UCS orientation and zero
							' rotation make the segment a text element.
							LinRec.SetShapeOffsetAt(1, New Autodesk.AutoCAD.Geometry.Vector2d(lnSizVal * 0.5, lnPosVal))
							LinRec.SetShapeScaleAt(1, 0.1)
							LinRec.SetShapeIsUcsOrientedAt(1, False)
							LinRec.SetShapeRotationAt(1, 0)
							' Links the text segment to the style found or created above by the
							' same key. This lookup depends on that style already being in the
							' table.
							LinRec.SetShapeStyleAt(1, TxsTabRec(lsTxsKey))
							LinRec.SetTextAt(1, lsTxtVal)
							LinRec.SetDashLengthAt(2, lnSizVal)
							lnPatLen += Math.Abs(lnSizVal)
							' Set only after all three segments are in place, so it holds the full
							' 0.7 from the example above.
							LinRec.PatternLength = lnPatLen
							LinTabRec.Add(LinRec)
							Trans.AddNewlyCreatedDBObject(LinRec, True)
						End If
						' Bumped for every checked item, whether it was created or skipped as a
						' duplicate.
						ProgressBump(ActEdt)
					Next
					ProgressStop(ActEdt)
				Else
					' Reached only with symbol mode on and nothing checked. The empty transaction
					' is still committed, and the form stays open to show this message.
					Msg = "No Linetypes Checked"
				End If
			Else
				' Text mode needs non-blank text after trimming; otherwise no record is built and
				' the form stays open.
				If GenStrings.IsValid(TxtStr.Text.Trim) Then
					' The linetype name is the trimmed text with "/" replaced by "FS" and "\" by
					' "BS", so "A/B" is stored as "AFSB". The duplicate test uses the same
					' transform, so it matches the name that would be created.
					If LinTabRec.Has(TxtStr.Text.Trim.Replace("/", "FS").Replace("\", "BS")) = False Then
						Dim LinRec As New LinetypeTableRecord With {
						.Name = TxtStr.Text.Trim.Replace("/", "FS").Replace("\", "BS"),
						.Comments = TxtStr.Text,
						.NumDashes = 2}
						LinRec.SetDashLengthAt(0, 3.0)
						' Two segments: a 3.0 dash carrying the text, then a gap of 0.185 per
						' character of the untrimmed text. For "ABCDE" the gap is -0.925.
						LinRec.SetDashLengthAt(1, -0.185 * TxtStr.Text.Length)
						LinRec.SetTextAt(0, TxtStr.Text)
						LinRec.SetShapeScaleAt(0, 0.125)
						' The style is looked up by whatever name is in the TxtSty box, which the
						' load step filled with upper-case style names and defaulted to
						' "Standard".
						Dim TxsRec As TextStyleTableRecord = TxsTabRec(TxtSty.Text).GetObject(OpenMode.ForRead)
						LinRec.SetShapeStyleAt(0, TxsRec.ObjectId)
						LinRec.SetShapeOffsetAt(0, New Autodesk.AutoCAD.Geometry.Vector2d(0.1, -0.03125))
						' Sum of the two segment magnitudes: for five characters, 3.0 + 0.925 =
						' 3.925.
						LinRec.PatternLength = 3.0 + Math.Abs(-0.185 * TxtStr.Text.Length)
						LinTabRec.Add(LinRec)
						Trans.AddNewlyCreatedDBObject(LinRec, True)
					Else
						Msg = "Text Linetype Exists"
					End If
				Else
					Msg = "No Text Specified"
				End If
			End If

			' Committing here keeps every linetype and text style added above in the drawing.
			' Messages are shown only after the transaction has been disposed.
			Trans.Commit()
		End Using

		' A set Msg keeps the dialog open so the user can change the input and try again. Success
		' closes it.
		If GenStrings.IsValid(Msg) Then
			MsgBox(Msg, MsgBoxStyle.Exclamation, Text)
		Else
			Close()
		End If
	End Sub

	Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

		Close()
	End Sub

	''' <summary>
	''' Maps each symbol linetype name to its "¦"-separated record. It is filled once in
	''' MainForm_Load, and its keys become the SymLst items, so every list entry has a record.
	''' </summary>
	Private LtpDic As New Dictionary(Of String, String)
	''' <summary>
	''' Renders the selected symbol in PreLbl using the same field layout as Accept: field 1 is the
	''' font family, field 2 the point size through CInt, and field 3 equal to "B" selects bold.
	''' </summary>
	Private Sub LtpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SymLst.SelectedIndexChanged
		Dim lsExpVal As String = LtpDic(SymLst.Text)
		Dim lsLinVal As New List(Of String)(lsExpVal.Split("¦"))

		' Only the exact value "B" gives bold. The table's other value, "R", and anything else
		' give the regular style.
		If lsLinVal(3) = "B" Then
			PreLbl.Font = New Font(lsLinVal(1), CInt(lsLinVal(2)), FontStyle.Bold)
		Else
			PreLbl.Font = New Font(lsLinVal(1), CInt(lsLinVal(2)))
		End If
		' Turns the code into preview text by the same three rules Accept uses, so the preview
		' shows the same character that goes into the linetype.
		If lsLinVal(0).StartsWith("&H") Then
			PreLbl.Text = ChrW(CInt(lsLinVal(0)))
		ElseIf lsLinVal(0).StartsWith("U+") Then
			PreLbl.Text = ChrW(CInt("&H" + lsLinVal(0).Substring(2, 4)))
		Else
			PreLbl.Text = lsLinVal(0)
		End If
	End Sub

	''' <summary>
	''' Read once when the form is built. Accept uses it to find the system font folder.
	''' </summary>
	Private ReadOnly WinDir As String = Environment.GetEnvironmentVariable("WINDIR")
	''' <summary>
	''' Fills the text-style list from the drawing, then loads the symbol table and the list built
	''' from it. IsInit is cleared only at the end, and LtypeDoGray runs once to set the initial
	''' enabled state.
	''' </summary>
	Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
		If DarkTheme(ActEdt) = True Then GenForms.SetDark(Me, AppUseBlu)
		If Debugger.IsAttached = False Then
			Me.Text = "TaltaZa " & Me.Text
		End If
		' Lists only styles that are not erased, not shape-file styles and not dependent. Names
		' are added in upper case, which matches the upper-case keys Accept uses for styles it
		' creates.
		Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
			Dim TxsTabId As ObjectId = ActDbs.TextStyleTableId
			Dim TxsTabRec As TextStyleTable = TxsTabId.GetObject(OpenMode.ForRead)
			For Each FntObjId As ObjectId In TxsTabRec
				Dim TxsTabRow As TextStyleTableRecord = Trans.GetObject(FntObjId, OpenMode.ForRead)
				If TxsTabRow.IsErased = False AndAlso
				 TxsTabRow.IsShapeFile = False AndAlso
				 TxsTabRow.IsDependent = False Then
					TxtSty.Items.Add(TxsTabRow.Name.ToUpper)
				End If
			Next
		End Using
		' Default style for the text branch and for the text preview font.
		TxtSty.Text = "Standard"

		'Dictionaries containing "codepoint", fontname, font size
		LtpDic.Add("Airplane", "&H0x51¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowBoldL", "&H0xC5¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowBoldR", "&H0xC6¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowBoldU", "&H0xC7¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowBoldD", "&H0xC8¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowClockF", "&H0x50¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowClockR", "&H0x51¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowDotL", "&H0x33¦Wingdings 3¦16¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowDotR", "&H0x34¦Wingdings 3¦16¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowDotU", "&H0x35¦Wingdings 3¦16¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowDotD", "&H0x36¦Wingdings 3¦16¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowDoubleL", "&H0x37¦Webdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowDoubleR", "&H0x38¦Webdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowFlaredL", "&H0xB9¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowFlaredR", "&H0xBA¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowFlaredU", "&H0xBB¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowFlaredD", "&H0xBC¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowHeavyL1", "&H0xB1¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowHeavyL2", "&H0xB2¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowHeavyR1", "&H0xB3¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowHeavyR2", "&H0xB4¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowHollowL", "&H0x76¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowHollowR", "&H0x77¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowHollowU", "&H0x72¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowHollowD", "&H0x73¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineL", "&H0xEF¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineR", "&H0xF0¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineU", "&H0xF1¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineD", "&H0xF2¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineLR", "&H0xF3¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineUD", "&H0xF4¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineUL", "&H0xF5¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineUR", "&H0xF6¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineDL", "&H0xF7¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowOutlineDR", "&H0xF8¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRibbonDL", "&H0xC3¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRibbonDR", "&H0xC4¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRibbonUL", "&H0xC5¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRibbonUR", "&H0xC6¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRibbonLU", "&H0xC7¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRibbonRU", "&H0xC8¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRibbonLD", "&H0xC9¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRibbonRD", "&H0xCA¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRoundL", "&H0xDB¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRoundR", "&H0xDC¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRoundU", "&H0xDD¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowRoundD", "&H0xDE¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowShadowL", "&H0x5A¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowShadowR", "&H0x5B¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSharpL", "&H0xD7¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSharpR", "&H0xD8¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSharpU", "&H0xD9¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSharpD", "&H0xDA¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidL1", "&H0x7C¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidL2", "&H0x83¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidL3", "&H0x74¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidR1", "&H0x7D¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidR2", "&H0x84¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidR3", "&H0x75¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidU1", "&H0x7E¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidU2", "&H0x81¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidU3", "&H0x70¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidD1", "&H0x80¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidD2", "&H0x82¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowSolidD3", "&H0x71¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowStopL", "&H0x29¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowStopR", "&H0x2A¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowStopU", "&H0x2B¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowStopD", "&H0x2C¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowStubbyL", "&H0xB5¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowStubbyR", "&H0xB6¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowStubbyU", "&H0xB7¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowStubbyD", "&H0xB8¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThinL", "&H0xDF¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThinR", "&H0xE0¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThinU", "&H0xE1¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThinD", "&H0xE2¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThinUL", "&H0xE3¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThinUR", "&H0xE4¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThinDL", "&H0xE5¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThinDR", "&H0xE6¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThickL", "&H0xE7¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThickR", "&H0xE8¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThickU", "&H0xE9¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThickD", "&H0xEA¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThickUL", "&H0xEB¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThickUR", "&H0xEC¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThickDL", "&H0xED¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowThickDR", "&H0xEE¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowTwinL", "&H0x48¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowTwinR", "&H0x49¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowTwinU", "&H0x4A¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowTwinD", "&H0x4B¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowTwinLR", "&H0x44¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowTwinUD", "&H0x45¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowU1", "&H0x4C¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowU2", "&H0x4D¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowU3", "&H0x4E¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ArrowU4", "&H0x4F¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Asterick5A", "&H0xD4¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick5B", "&H0xD5¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick5C", "&H0xD6¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick5D", "&H0xD7¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick5E", "&H0xD8¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick5F", "&H0xD9¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick6A", "&H0xDA¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick6B", "&H0xDB¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick6C", "&H0xDC¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick6D", "&H0xDD¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick6E", "&H0xDE¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick6F", "&H0xDF¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick8A", "&H0xE0¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick8B", "&H0xE1¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick8C", "&H0xE2¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick8D", "&H0xE3¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Asterick8E", "&H0xE4¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("AsterickTri", "&H0xF9¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("BicyclePath", "&H0x62¦Webdings¦20¦R¦-0.12¦-0.03")
		LtpDic.Add("Bomb", "&H0x4D¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("BoundaryLine", "U+E100¦Romans¦12¦B¦-0.10¦-0.05")
		LtpDic.Add("BoxCross1", "&H0x78¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("BoxCross2", "&H0xD5¦Wingdings¦14¦R¦-0.12¦-0.05")
		LtpDic.Add("BoxCross3", "&H0xD6¦Wingdings¦14¦R¦-0.12¦-0.05")
		LtpDic.Add("BoxCheck0", "&H0xFD¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("BoxCheck1", "&H0xFE¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Bullet", "&H0xB7¦Symbol¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Centerline", "U+2104¦Romans¦12¦B¦-0.10¦-0.05")
		LtpDic.Add("Checkmark", "&H0xFC¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("CircleThin", "&H0xA1¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("CircleMed", "&H0xA2¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("CircleThick", "&H0xA3¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("CircleBullet1", "&H0xA4¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("CircleBullet2", "&H0xA5¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("CircleCross1", "&H0x55¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("CircleCross2", "&H0x56¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("CircleDot", "&H0x9D¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("CirclePlus1", "&H0xC5¦Symbol¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("CirclePlus2", "&H0xB1¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("CircleSlash1", "&H0x57¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("CircleSlash2", "&H0x58¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("CircleSquare1", "&H0x80¦Wingdings 2¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("CircleStar", "&H0xB5¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock1", "&H0xB7¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock2", "&H0xB8¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock3", "&H0xB9¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock4", "&H0xBA¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock5", "&H0xBB¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock6", "&H0xBC¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock7", "&H0xBD¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock8", "&H0xBE¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock9", "&H0xBF¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock10", "&H0xC0¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock11", "&H0xC1¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Clock12", "&H0xC2¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Copyright", "&H0xD3¦Symbol¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Cross0", "&H0xCD¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Cross1", "&H0xCE¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Cross2", "&H0xCF¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Cross3", "&H0xD0¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Cross4", "&H0xD1¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Cross5", "&H0xD2¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Cross6", "&H0xD3¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("CrossDots", "&H0xF8¦Wingdings 2¦14¦R¦-0.12¦-0.07")
		LtpDic.Add("Diamond0", "&H0xAB¦Wingdings 2¦14¦R¦-0.08¦-0.07")
		LtpDic.Add("Diamond1", "&H0xAC¦Wingdings 2¦14¦R¦-0.09¦-0.07")
		LtpDic.Add("Diamond2", "&H0xAD¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Diamond3", "&H0xAE¦Wingdings 2¦14¦R¦-0.11¦-0.07")
		LtpDic.Add("Diamond4", "&H0xAF¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Diamond5", "&H0xB0¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Diamond6", "&H0xB1¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Diamond7", "&H0xB2¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Diamond8", "&H0xB3¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("FaceFlat", "&H0x4B¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("FaceHappy", "&H0x4A¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("FaceSad", "&H0x4C¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("FeeLine", "U+E101¦Romans¦12¦B¦-0.10¦-0.05")
		LtpDic.Add("FingerDown", "&H0x48¦Wingdings¦16¦R¦-0.10¦-0.05")
		LtpDic.Add("FingerLeft", "&H0x45¦Wingdings¦16¦R¦-0.10¦-0.05")
		LtpDic.Add("FingerRight", "&H0x46¦Wingdings¦16¦R¦-0.10¦-0.05")
		LtpDic.Add("FingerUp", "&H0x47¦Wingdings¦16¦R¦-0.10¦-0.05")
		LtpDic.Add("HalfCircleL", "&H0xBA¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("HalfCircleR", "&H0xBB¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("HalfCircleU", "&H0xBC¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("HalfCircleD", "&H0xBD¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Hexagon1", "&H0xC2¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Hexagon2", "&H0xC3¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Infinity", "U+221E¦Romans¦14¦B¦-0.10¦-0.05")
		LtpDic.Add("MineralLine", "U+E102¦Romans¦12¦B¦-0.10¦-0.05")
		LtpDic.Add("Number0B", "&H0x74¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number0W", "&H0x69¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number1B", "&H0x75¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number1W", "&H0x6A¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number2B", "&H0x76¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number2W", "&H0x6B¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number3B", "&H0x77¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number3W", "&H0x6C¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number4B", "&H0x78¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number4W", "&H0x6D¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number5B", "&H0x79¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number5W", "&H0x6E¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number6B", "&H0x7A¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number6W", "&H0x6F¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number7B", "&H0x7B¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number7W", "&H0x70¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number8B", "&H0x7C¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number8W", "&H0x71¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number9B", "&H0x7D¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Number9W", "&H0x72¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Octagon1", "&H0xC4¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Octagon2", "&H0xC5¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("PropertyLine", "U+214A¦Romans¦12¦B¦-0.10¦-0.05")
		LtpDic.Add("Pentagon1", "&H0xC0¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Pentagon2", "&H0xC1¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Plus0", "&H0xC6¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Plus1", "&H0xC7¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Plus2", "&H0xC8¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Plus3", "&H0xC9¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Plus4", "&H0xCA¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Plus5", "&H0xCB¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Plus6", "&H0xCC¦Wingdings 2¦14¦R¦-0.13¦-0.07")
		LtpDic.Add("Registered", "&H0xD2¦Symbol¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Rhombus0", "&H0xB4¦Wingdings 2¦14¦R¦-0.06¦-0.07")
		LtpDic.Add("Rhombus1", "&H0xB5¦Wingdings 2¦14¦R¦-0.06¦-0.07")
		LtpDic.Add("Rhombus2", "&H0xB6¦Wingdings 2¦14¦R¦-0.06¦-0.07")
		LtpDic.Add("Rhombus3", "&H0xB7¦Wingdings 2¦14¦R¦-0.08¦-0.07")
		LtpDic.Add("Rhombus4", "&H0xB8¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Rhombus5", "&H0xB9¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("RectRound", "&H0x35¦Wingdings 2¦14¦R¦-0.15¦-0.07")
		LtpDic.Add("ShipWheel", "&H0x5D¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("SkullBones", "&H0x4E¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Square01", "&H0xA0¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square02", "&H0xA1¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square03", "&H0xA2¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square04", "&H0xA3¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square05", "&H0xA4¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square06", "&H0xA5¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square07", "&H0xA6¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square08", "&H0xA7¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square09", "&H0xA8¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square10", "&H0xA9¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("Square11", "&H0xAA¦Wingdings 2¦14¦R¦-0.10¦-0.07")
		LtpDic.Add("SquarePlus", "&H0xB0¦Wingdings¦14¦B¦-0.10¦-0.05")
		LtpDic.Add("Star03Pt", "&H0xA9¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Star04Pt", "&H0xAA¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Star05Pt", "&H0xAB¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Star06Pt", "&H0xAC¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Star08Pt", "&H0xAD¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Star12Pt", "&H0xAE¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("Telephone", "&H0xC5¦Webdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ThumbDown", "&H0x44¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("ThumbUp", "&H0x43¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("WeatherRain", "&H0x53¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("WeatherSnow", "&H0x54¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("WeatherSun", "&H0x52¦Wingdings¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("WedgeLL", "&H0x78¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("WedgeLR", "&H0x79¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("WedgeUL", "&H0x7A¦Wingdings 3¦14¦R¦-0.10¦-0.05")
		LtpDic.Add("WedgeUR", "&H0x7B¦Wingdings 3¦14¦R¦-0.10¦-0.05")

		' Adds one SymLst entry per LtpDic key, so the list and the table hold the same names.
		For Each KyvPai As KeyValuePair(Of String, String) In LtpDic
			SymLst.Items.Add(KyvPai.Key)
		Next

		' Shows how many symbol linetypes are on offer in the frame caption.
		LtpFrm.Text = "Linetypes (" & LtpDic.Count.ToString & ")"
		' From here on, the CheckedChanged handlers and LtypeDoGray really update control states.
		IsInit = False
		LtypeDoGray()
	End Sub
	''' <summary>
	''' Opens this form's help topic by ObjKey.
	''' </summary>
	Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
		ShowHelp(ActEdt, ObjKey)
	End Sub

	''' <summary>
	''' Checks every symbol, so Accept processes the whole table, skipping names that already exist.
	''' </summary>
	Private Sub SymAll_Click(sender As Object, e As EventArgs) Handles SymAll.Click
		For LinIdx As Integer = 0 To SymLst.Items.Count - 1
			SymLst.SetItemChecked(LinIdx, True)
		Next
	End Sub

	''' <summary>
	''' Clears every check. Accept in symbol mode then reports "No Linetypes Checked".
	''' </summary>
	Private Sub SymNon_Click(sender As Object, e As EventArgs) Handles SymNon.Click
		For LinIdx As Integer = 0 To SymLst.Items.Count - 1
			SymLst.SetItemChecked(LinIdx, False)
		Next
	End Sub

	''' <summary>
	''' Previews typed text in the font family named by TxtSty at 14 points. Blank or
	''' whitespace-only text leaves the previous preview in place.
	''' </summary>
	Private Sub TxtStr_TextChanged(sender As Object, e As EventArgs) Handles TxtStr.TextChanged
		If GenStrings.IsValid(TxtStr.Text.Trim) Then
			Dim OldFnt As Font = PreLbl.Font
			PreLbl.Font = New Font(TxtSty.Text, 14)
			' The old font is disposed only when it is not the parent's font object, because a
			' label that never had its own font shares its parent's Font, and disposing that would
			' break the parent.
			If PreLbl.Parent IsNot Nothing AndAlso OldFnt IsNot PreLbl.Parent.Font Then OldFnt.Dispose()
			PreLbl.Text = TxtStr.Text
		End If
	End Sub

	''' <summary>
	''' Both radio-style toggles rerun LtypeDoGray, so each switch updates the enabled state of both
	''' groups.
	''' </summary>
	Private Sub UseSym_CheckedChanged(sender As Object, e As EventArgs) Handles UseSym.CheckedChanged
		LtypeDoGray()
	End Sub
	Private Sub UseTxt_CheckedChanged(sender As Object, e As EventArgs) Handles UseTxt.CheckedChanged
		LtypeDoGray()
	End Sub
	''' <summary>
	''' Enables the symbol controls when UseSym is checked and the text controls when UseTxt is
	''' checked. It does nothing while IsInit is True, which covers events raised during load.
	''' </summary>
	Private Sub LtypeDoGray()
		If IsInit = False Then
			SymBar.Enabled = UseSym.Checked
			SymLst.Enabled = UseSym.Checked
			TxtStl.Enabled = UseTxt.Checked
			TxtSty.Enabled = UseTxt.Checked
			TxtTxl.Enabled = UseTxt.Checked
			TxtStr.Enabled = UseTxt.Checked
		End If
	End Sub
End Class
End Namespace
