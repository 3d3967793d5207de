' Reads a raw survey data file and fills the WrkGrd grid with one row per station, observation or
' comment, choosing a parser from the file extension (DRD, FBK, GSI, GTS7, LUP, PRJ, RW5 or SDR).
' Before parsing, the grid is disabled, its layout suspended, its rows cleared and column
' auto-sizing switched off. Afterwards all of these are restored. Most text parsers keep state
' across lines: setup lines set values such as station, backsight or heights, and a later
' observation line writes a row that uses them. Rows are added either directly as 18-value arrays
' or through AddRecord, and an unrecognised extension leaves the grid empty.
Imports System.Math
Imports System.IO
Imports MapWorks.Support
Imports MapWorks.SupExtEditor
Imports DotNetSupp

Partial Public Class PntAddTraverse
	Inherits System.Windows.Forms.Form

#Region " File Import"

	''' <summary>
	''' Each call replaces the grid contents, because the rows are cleared before any format is
	''' read.
	''' </summary>
	Private Sub FileLoad(ByVal FilNam As String) 'Load Job File

		Dim i As Short
		Dim J As Integer
		Me.Cursor = Cursors.WaitCursor

		GenSystem.DoEvents()

		' Disabling the grid and suspending its layout keeps it from re-laying out after every
		' added row during a long import.
		WrkGrd.Enabled = False
		WrkGrd.SuspendLayout()

		WrkGrd.Rows.Clear()

		' Per-column and grid-wide auto-sizing are turned off while rows are added, so cells are
		' not re-measured on each insert. Both are restored after the Select.
		For J = 0 To WrkGrd.ColumnCount - 1
			WrkGrd.Columns(J).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		Next

		WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

		EchoString(ActEdt, "DS> Reading Raw Data File ... ", False)

		' The extension is upper-cased with its dot removed, so "x.drd" selects "DRD". A file with
		' no extension yields an empty string, matches no case, and leaves the grid empty.
		Select Case Path.GetExtension(FilNam).Replace(".", "").ToUpper
			Case "DRD"
				Dim FilNam1 As String
				Dim Lis1 As List(Of Integer)
				Dim RecCnt As Integer
				Dim I1 As Integer
				Dim Flds() As String
				Dim I2 As Integer
				Dim Val As String

				Using sw1 As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)
					FilNam1 = sw1.ReadLine()

					' Only a file whose first line equals this exact header is read. Any other DRD
					' file adds no rows.
					If FilNam1 = "AlreMex RawData 1.0" Then
						' Column indexes whose text is converted with CDbl. Column 0 holds a
						' Boolean flag, and every other column is copied as text.
						Lis1 = New List(Of Integer) From {7, 8, 9, 11, 12, 13, 14, 15, 16}
						' The second line gives the record count, converted implicitly to Integer.
						' That many blank rows are added at once and then filled cell by cell by
						' row and column index.
						RecCnt = sw1.ReadLine
						If RecCnt > 0 Then WrkGrd.Rows.Add(RecCnt)

						For I1 = 0 To RecCnt - 1
							' Fields are separated by the broken bar character, and the field
							' position is the grid column index.
							Flds = sw1.ReadLine.Split("¦")
							For I2 = 0 To Flds.Length - 1
								If I2 = 0 Then
									Val = Flds(I2)
									If Val.Length > 0 Then WrkGrd.Item(I2, I1).Value = CBool(Val)
								Else
									If Lis1.Contains(I2) Then
										' A numeric field that IsValid rejects leaves its cell
										' blank instead of being converted.
										If Flds(I2).IsValid Then WrkGrd.Item(I2, I1).Value = CDbl(Flds(I2))
									Else
										WrkGrd.Item(I2, I1).Value = Flds(I2)
									End If
								End If
							Next I2
						Next I1
					End If

					sw1.Close()
				End Using

			Case "FBK"
				' OccTyp and OccAzi start as "SS" and "AR". STN, BS, PRISM and HORIZ lines only
				' update state, while AD/F1/FC1, NEZ and ZD-VD lines write rows using that state.
				Dim JobID As String = ""
				Dim OccTyp As String = "SS"
				Dim OccAzi As String = "AR"
				Dim BakPnt As String = ""
				Dim OccPnt As String = ""
				Dim BakAzi As String = ""
				Dim ForPnt As String = ""
				Dim HI As String = ""
				Dim HR As String = ""
				Dim ForDst As String = ""
				Dim ForAzi As String = ""
				Dim ForNor As String = ""
				Dim ForEas As String = ""
				Dim ForNte As String = ""
				Dim FilNam1 As String
				Dim Flds As List(Of String)
				Dim I1 As Integer
				Dim Fcd As String
				Dim Lin1 As String
				Dim Fld As String

				Using sw1 As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)
					Do While sw1.Peek >= 0
						' Each line is trimmed and passed through StripDouble before being split
						' on single spaces, and each token is then unquoted.
						FilNam1 = DotNetSupp.GenStrings.StripDouble(sw1.ReadLine.Trim)
						Flds = New List(Of String)(FilNam1.Split(" "))

						For I1 = 0 To Flds.Count - 1
							Flds(I1) = GenStrings.UnQuote(Flds(I1))
						Next I1

						Fcd = Flds(0)

						Select Case Fcd
							Case "AD", "F1", "FC1"
								' "AD" marks a traverse ("TR") shot, while F1 and FC1 mark side
								' shots ("SS").
								OccTyp = IIf(Fcd = "AD", "TR", "SS")
								' Token order for these codes: 2 is the distance, 3 the occupied
								' point, 4 the forward point, 5 the angle, and an optional 6 the
								' note.
								OccPnt = Trim(Flds(3))
								BakAzi = Trim(Flds(5))
								ForPnt = Trim(Flds(4))
								ForDst = Trim(Flds(2))

								' The note is reset when absent, so a note from an earlier line
								' does not carry into this row.
								If Flds.Count > 6 Then
									ForNte = Flds(6)
								Else
									ForNte = ""
								End If

								' The row array has 18 values. The JobID, BakPnt, HI and HR values
								' come from earlier STN, BS and PRISM lines.
								WrkGrd.Rows.Add(New Object() {True, JobID, OccTyp, OccAzi, BakPnt, OccPnt, BakAzi, ForPnt, HI, HR, ForDst, ForAzi, ForNor, ForEas, "", "", "", ForNte})

							Case "BS"
								BakPnt = Trim(Flds(1))

							Case "HORIZ"
								Lin1 = Flds(1) & " " & Flds(2)
								' Only the phrase "ANGLE RIGHT" changes OccAzi, and any other
								' HORIZ text leaves the current value.
								Select Case Lin1
									Case "ANGLE RIGHT"
										OccAzi = "AR"
								End Select

							Case "PRISM"
								HR = Trim(Flds(1))

							Case "NEZ"
								If Flds.Count > 5 Then
									ForNte = Flds(5)
								Else
									ForNte = ""
								End If

								' A coordinate line becomes an "SP" row: tokens 1 to 4 (point and
								' three values) go into columns 10 to 13, with the optional token
								' 5 as the note.
								WrkGrd.Rows.Add(New Object() {True, "", "SP", "", "", "", "", "", "", "", Flds(1), Flds(2), Flds(3), Flds(4), "", "", "", ForNte})

							Case "STN"
								JobID = Flds(1)
								HI = Flds(2)

							Case "ZD"
								Fld = Flds(1)

								' Only the "VD" form writes a row. It is an azimuth ("AZ") side
								' shot built from tokens 2 to 6.
								Select Case Fld
									Case "VD"
										WrkGrd.Rows.Add(New Object() {True, JobID, "SS", "AZ", "", Flds(3), "", Flds(4), "", Flds(5), Flds(2), "", "", "", "", "", "", Flds(6)})
								End Select
						End Select

					Loop

					sw1.Close()

				End Using
			Case "GSI"

				Dim OccPnt As String = ""
				Dim OccTyp As String = "SS"
				Dim OccAzi As String = "AR"
				Dim BakPnt As String = ""
				Dim HR As String = ""
				Dim HI As String = ""
				Dim ForAzi As String = ""
				Dim ForNor As String = ""
				Dim ForEas As String = ""
				Dim ForPnt As String = ""
				Dim SlpDst As String = ""
				Dim ForDst As String = ""
				Dim VrtDst As String = ""
				Dim ForNte As String = ""
				Dim CurRec As String = ""
				Dim Lins As List(Of String)
				Dim GSI As List(Of String)
				Dim Reclen As Integer
				Dim l1 As String
				Dim xFlds As List(Of String)
				Dim fld As String
				Dim Recid As String
				Dim Val As String
				Dim IsPos As Boolean

				Lins = New List(Of String)
				' The first line decides the word width: 24 characters when it starts with "*",
				' otherwise 16.
				GSI = New List(Of String)(File.ReadAllLines(FilNam))
				Reclen = IIf(GSI(0).StartsWith("*"), 24, 16)

				' Physical lines are merged into records. A line starting with word "11" (after
				' "*" is removed) begins a new record, and any other line is appended to the
				' current one. For example, lines "11..", "21..", "11.." form two records.
				For Each l1 In GSI
					l1 = l1.Replace("*", "")
					If l1.StartsWith("11") Then
						If CurRec.IsValid Then Lins.Add(CurRec)
						CurRec = ""
					End If

					CurRec += l1
				Next

				If CurRec.IsValid Then Lins.Add(CurRec)

				For Each a1 In Lins

					' Only the distances and note are reset per record. HR, HI, ForAzi and the
					' coordinates carry over from the previous record when a record lacks those
					' words.
					SlpDst = "" : ForDst = "" : VrtDst = "" : ForNte = ""

					' Each record is cut into fixed-width words of Reclen characters.
					xFlds = GenStrings.SplitLength(a1, Reclen, True)

					For Each fld In xFlds
						If fld.Trim.IsValid Then

							fld = fld.Trim()
							' Word layout used here: word index in characters 0 and 1, a sign in
							' character 6, and the data from character 7, with its leading zeros
							' stripped.
							Recid = fld.Substring(0, 2)
							fld.Substring(2, 4)
							fld.Substring(4, 1)
							Val = fld.Substring(7).TrimStart("0"c)

							' IsPos is False for a value of all zeros, which takes the zero form below.
							IsPos = NotAllZero(Val)
							' Numeric words get back the leading zeros their decimals need, so "30" in word
							' 21 reads ".0003" and "12" in word 81 reads ".012".
							Select Case Recid
								Case "21", "22" : Val = Val.PadLeft(5, "0"c)
								Case "31", "81", "82", "84", "85", "87", "88" : Val = Val.PadLeft(3, "0"c)
								Case "83", "86" : Val = Val.PadLeft(2, "0"c)
							End Select
							' A minus sign is only added to a non-empty value, so a zero value
							' never becomes "-".
							If Val.Length > 0 AndAlso fld.Substring(6, 1) = "-" Then Val = "-" & Val

							Select Case Recid
								Case "11"
									ForPnt = Val
									' Because OccPnt is cleared after each record is written, a
									' record's point word sets both ForPnt and OccPnt.
									If OccPnt = "" Then OccPnt = ForPnt

								Case "21"
									' Four decimals are taken after dropping the last digit. For
									' example, "1234567" gives "12" & "." & "3456" = "12.3456".
									HR = If(IsPos, Mid(Val, 1, Len(Val) - 5) & "." & Mid(Val, Len(Val) - 4, 4), "0.0000")
								Case "22"
									HI = If(IsPos, Mid(Val, 1, Len(Val) - 5) & "." & Mid(Val, Len(Val) - 4, 4), "0.0000")
								Case "31"
									' Three decimals: "123456" gives "123.456". An all-zero value
									' gives "0.000".
									ForAzi = If(IsPos, Mid(Val, 1, Len(Val) - 3) & "." & Strings.Right(Val, 3), "0.000")
								Case "71" To "79"
									' Words 71 to 79 are joined into one space-separated note, and
									' all-zero values are skipped.
									If IsPos Then ForNte &= IIf(ForNte.Length > 0, " ", "") : ForNte &= Val
								Case "81", "84" 'Horizontal Distance
									' Words 81 and 84 both fill ForDst, so whichever comes later
									' in the record wins.
									ForDst = If(IsPos, Mid(Val, 1, Len(Val) - 3) & "." & Strings.Right(Val, 3), "0.000")
								Case "82", "85" 'Slope Distance
									SlpDst = If(IsPos, Mid(Val, 1, Len(Val) - 3) & "." & Strings.Right(Val, 3), "0.000")
								Case "83", "86" 'Vertical Distance
									' Two decimals. For example, "12345" becomes "123.45", while a
									' value of two digits is prefixed with "0.", so "05" becomes "0.05".
									If Len(Val) > 2 Then
										VrtDst = Mid(Val, 1, Len(Val) - 2) & "." & Strings.Right(Val, 2)
									Else
										VrtDst = "0." & Val
									End If
								Case "87" 'Easting
									' An empty easting gives "0.00", which is a different width
									' from the three-decimal zero used for an all-zero value.
									If Val.Trim.IsValid Then ForEas = IIf(IsPos, Mid(Val, 1, Len(Val) - 3) & "." & Strings.Right(Val, 3), "0.000") Else ForEas = "0.00"
								Case "88" 'Northing
									ForNor = IIf(IsPos, Mid(Val, 1, Len(Val) - 3) & "." & Strings.Right(Val, 3), "0.000")
							End Select
						End If

					Next

					' A record is written only once a point word has set OccPnt. OccPnt is then
					' cleared, so the next record needs its own point word.
					If OccPnt.IsValid Then
						AddRecord("T", OccPnt, OccTyp, OccAzi, BakPnt, HR, HI, ForAzi, ForNor, ForEas, ForPnt, SlpDst, ForDst, VrtDst, ForNte)
						OccPnt = ""
					End If

				Next


			Case "GTS7"
				Dim JobID As String = ""
				Dim OccTyp As String = ""
				Dim BakPnt As String = ""
				Dim BakAzi As String = ""
				Dim ForPnt As String = ""
				Dim ForDst As String = ""
				Dim HI As String = ""
				Dim HR As String = ""
				Dim Fld As String = ""
				Dim LstFld As String = ""
				Dim Pos4 As Short
				Dim Ntes1 As String = ""
				Dim Ntes2 As String = ""
				Dim E1 As String = ""
				Dim N1 As String = ""
				Dim Z1 As String = ""

				OccTyp = "SS" : LstFld = ""
				' File number 1 is opened for line input, and the Finally block closes it even if
				' a line fails to parse.
				FileOpen(1, FilNam, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)

				Try
				Do
					Dim Lin1 = LineInput(1)
					' The code is the text before the first space. The value part starts at that
					' space, is trimmed, and is split on commas.
					Pos4 = InStr(Lin1, " ")
					Fld = Trim(Mid(Lin1, 1, Pos4))
					Dim Vals = Split(Trim(Mid(Lin1, Pos4, 1024)), ",")

					Select Case UCase(Fld)
						Case "BKB"
							BakPnt = Vals(0)
							BakAzi = Vals(1)

						' BS and FS switch the occupation type to "TR", while SS sets it back to
						' "SS".
						Case "BS"
							BakPnt = Vals(0)
							HI = Vals(1)
							OccTyp = "TR"
						Case "FS"
							ForPnt = Vals(0)
							HI = Vals(1)
							Ntes2 = Vals(2)
							OccTyp = "TR"
						Case "HV"     '  HORIZ VERTICAL ANGLES
							BakAzi = Vals(0)
							HR = Vals(1)
						Case "SD"     '  SLOPE DISTANCE
							BakAzi = Vals(0)
							HR = Vals(1)
							ForDst = Vals(2)

							' SD writes a record only when the line just before it was BS, FS or
							' SS. After BS it writes an azimuth row to the back point, and after
							' FS or SS an angle-right row to the forward point. SD lines after any
							' other code add nothing.
							Select Case LstFld
								Case "BS"    'record TR

									AddRecord("T", JobID, OccTyp, "AZ", "", BakAzi, HR, ForDst, Z1, HI, BakPnt, "", "", "", Ntes2)
								Case "FS"
									AddRecord("T", JobID, OccTyp, "AR", BakPnt, BakAzi, HR, ForDst, Z1, HI, ForPnt, E1, N1, Ntes1, Ntes2)
								Case "SS"
									AddRecord("T", JobID, OccTyp, "AR", BakPnt, BakAzi, HR, ForDst, Z1, HI, ForPnt, E1, N1, Ntes1, Ntes2)
							End Select

							' Per-shot coordinates and notes are cleared, so they never carry into
							' the next shot.
							Ntes1 = "" : E1 = "" : N1 = "" : Ntes2 = ""

						Case "SS"
							ForPnt = Vals(0)
							HI = Vals(1)
							Ntes2 = Vals(2)
							OccTyp = "SS"
						Case "STN"
							ForPnt = Vals(0)
							Z1 = Vals(1)
							Ntes2 = Vals(2)
							' The STN point name is also kept as JobID for the rows that follow.
							JobID = ForPnt
						Case "XYZ"
							N1 = Vals(0)
							E1 = Vals(1)
							Ntes1 = Vals(2)

							' An XYZ line directly after STN writes that station as an "SP"
							' coordinate row.
							If LstFld = "STN" Then AddRecord("T", "", "SP", "", "", "", "", "", "", "", ForPnt, E1, N1, Ntes1, Ntes2)

							Ntes1 = "" : E1 = "" : N1 = "" : Ntes2 = ""
					End Select

					' LstFld is upper-cased like the code in the Select above, so the LstFld
					' tests match codes written in either case.
					LstFld = UCase(Fld)
				Loop Until EOF(1)
				Finally
				FileClose(1)
				End Try

			Case "LUP"
				WrkGrd.Rows.Clear()
				Dim JobID As String
				Dim OccNamExp As String
				Dim OccNamFmt As String
				Dim OccNumFmt As String
				Dim OccEasTxt As String
				Dim OccNorTxt As String
				Dim OccElvTxt As String
				Dim BakNamExp As String
				Dim BakEasTxt As String
				Dim BakNorTxt As String
				Dim BakElvTxt As String
				Dim OccNteTxt As String

				' BinaryReader uses UTF-8 here, so each ReadChars(n) consumes n bytes as long as
				' the text is single-byte.
				Using jobrd As BinaryReader = New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))

					' The first 10 characters are skipped, and the next 6 hold the version. Only
					' "3.0" after trimming is parsed, and other versions leave the grid empty.
					Dim Junk9 As String = New String(jobrd.ReadChars(10))
					Dim MajVer As String = New String(jobrd.ReadChars(6))   ' has other data too
					If MajVer.Trim = "3.0" Then
						' ofsOccs is the number of occupation records read in the loop below.
						Dim ofsOccs As Short = jobrd.ReadInt16()
						Dim jobdesc As String = New String(jobrd.ReadChars(40))
						jobrd.ReadBytes(46) ' C1
						' Each count is stored one higher than the last loop index, so a stored 0
						' gives -1 and its loop skips. A stored 3 skips three 20-byte blocks.
						Dim nBak As Short = jobrd.ReadInt16() - 1
						For iBak As Short = 0 To nBak
							jobrd.ReadBytes(20) ' C3 repeats this many times
						Next iBak
						jobrd.ReadInt16()
						Dim nRove As Integer = jobrd.ReadInt16() - 1
						For iRove = 0 To nRove
							jobrd.ReadBytes(18) ' (C5+C6) repeats this many times
						Next iRove
						' Each occupation record is read field by field in file order. Every field
						' must be consumed, including skipped ones, or later records would be
						' misaligned.
						For iOcc As Short = 1 To ofsOccs
							' Reading C3
							' Header
							Dim JobNam As String = New String(jobrd.ReadChars(8))
							Dim BakNamIsPrf As Short = jobrd.ReadInt16()
							Dim BakNamMro As String = New String(jobrd.ReadChars(8))
							Dim BakEasting As Double = jobrd.ReadDouble()
							Dim BakNorthing As Double = jobrd.ReadDouble()
							Dim BakElev As Single = jobrd.ReadSingle()

							jobrd.ReadInt16()
							jobrd.ReadInt16()
							jobrd.ReadInt16()
							jobrd.ReadInt16()
							jobrd.ReadInt16()

							' Occupation
							Dim OccId As String = New String(jobrd.ReadChars(8))
							Dim OccNamIsPrf As String = New String(jobrd.ReadChars(1))

							Dim OccNamMro As String = New String(jobrd.ReadChars(7))

							Dim OccNamNum As String = New String(jobrd.ReadChars(7))

							Dim OccEasting As Single = jobrd.ReadSingle()
							Dim OccNorthing As Single = jobrd.ReadSingle()
							Dim OccElev As Single = jobrd.ReadSingle()

							Dim OccAnnLnt As Short = jobrd.ReadInt16()
							Dim OccNte As String = New String(jobrd.ReadChars(OccAnnLnt))

							' Records with a flag of 3 or more are read but not added, which keeps
							' the stream position correct.
							If BakNamIsPrf < 3 Then
								JobID = JobNam.Trim
								' A flag of 1 gives a traverse, and any other value below 3 gives
								' a side shot.
								Dim OccTyp As String = IIf(BakNamIsPrf = 1, "TR", "SS")
								Dim OccAzi As String = ""
								' The one-character code selects the angle type. An unmatched code
								' leaves OccAzi empty.
								Select Case OccNamIsPrf ' "AFNLRBximqr"
									Case "A"
										OccAzi = "AZ"
									Case "F"
										OccAzi = "AR"
									Case "N"
										OccAzi = "AL"
									Case "R"
										OccAzi = "DR"
									Case "L"
										OccAzi = "DL"
									Case "B"
										' For "B", the first digit of OccNamMro gives the quadrant
										' and is then replaced by a space, so the field stays
										' seven characters for the split below.
										Select Case OccNamMro.Substring(0, 1)
											Case "9"
												OccAzi = "NE"
											Case "3"
												OccAzi = "SE"
											Case "1"
												OccAzi = "SW"
											Case "7"
												OccAzi = "NW"
										End Select
										OccNamMro = " " & OccNamMro.Substring(1, 6)
								End Select

								OccNamExp = OccId.Trim

								' Both seven-character fields are split after three characters:
								' "1234567" becomes "123.4567".
								OccNamFmt = OccNamMro.Substring(0, 3) & "." & OccNamMro.Substring(3, 4)
								OccNumFmt = OccNamNum.Substring(0, 3) & "." & OccNamNum.Substring(3, 4)

								' The coordinate values are turned into text with ToString, which
								' uses the current culture's number format.
								OccEasTxt = OccEasting.ToString
								OccNorTxt = OccNorthing.ToString
								OccElvTxt = OccElev.ToString

								BakNamExp = BakNamMro.Trim

								BakEasTxt = BakEasting.ToString
								BakNorTxt = BakNorthing.ToString
								BakElvTxt = BakElev.ToString

								OccNteTxt = OccNte.Trim

								AddRecord("T", JobID, OccTyp, OccAzi, OccNamExp, OccNamFmt.Trim, OccNumFmt.Trim, OccEasTxt, OccNorTxt, OccElvTxt, BakNamExp, BakEasTxt, BakNorTxt, BakElvTxt, OccNteTxt)

							End If
						Next iOcc
					End If
					jobrd.Close()
				End Using

			Case "PRJ"

				Dim liNUM As String = ""
				Dim OccNty As String = ""
				Dim OccNam As String
				Dim TraOp1 As String
				Dim OccNamPt As String = ""
				Dim OccTyp As String = ""
				Dim OccAzi As String = ""
				Dim BakNamPt As String = ""
				Dim TraHz As String = ""
				Dim PrmHt As String = ""
				Dim TraDs As String = ""
				Dim TraHd As String = ""
				Dim TraSh As String = ""
				Dim ForNam As String = ""
				Dim PntY As String = ""
				Dim PntX As String = ""
				Dim PntZ As String = ""
				Dim Desc As String = ""

				' Writes the observation gathered since the previous AC line.
				Dim WriteObs As Action = Sub()
					' Only OS, SS and BS observations are written. Before the first AC line OccNty
					' is empty, so nothing is written.
					If OccNty.IsValid Then
						Select Case OccNty
							Case "OS", "SS", "BS"
								' OS and BS set OccTyp to "SP", so they write coordinate rows,
								' while SS writes a full observation row.
								If OccTyp = "SP" Then
									AddRecord("T", "", OccTyp, "", "", "", "", "", "", "", ForNam, PntY, _
											  PntX, PntZ, Desc)
								Else
									AddRecord("T", OccNamPt, OccTyp, OccAzi, BakNamPt, TraHz, PrmHt, _
											  TraDs, TraHd, TraSh, ForNam, PntY, PntX, PntZ, Desc)
								End If

								' Only coordinates and description are cleared. Angles, distances,
								' heights and point names carry into the next observation.
								PntY = ""
								PntX = ""
								PntZ = ""
								Desc = ""
						End Select
					End If
				End Sub

				FileOpen(1, FilNam, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)

				Try
				Do
					Dim l1 = LineInput(1).Trim
					' The first two characters are the code, upper-cased. TraOp1 is everything
					' after the third character, so "PN,101" gives code "PN" and value "101".
					OccNam = UCase(Mid(l1, 1, 2))
					TraOp1 = Strings.Right(l1, Len(l1) - 3)

					Select Case OccNam
						' An observation is written when the next AC line arrives, or at the end of
						' the file, using the values gathered since the previous AC.
						Case "AC"
							WriteObs()

							' liNUM keeps the current AC kind, because a later PN line is routed
							' by it.
							liNUM = TraOp1

							' Other AC values keep the previous OccTyp, but they become OccNty, so
							' WriteObs skips them.
							Select Case liNUM
								Case "OS"
									OccTyp = "SP"

								Case "BS"
									OccTyp = "SP"

								Case "SS"
									OccTyp = "SS"
							End Select

							OccNty = liNUM

						Case "DS"
							TraDs = TraOp1
						Case "HZ"
							TraHz = TraOp1
							' Any HZ angle marks the observation as angle right.
							OccAzi = "AR"
						Case "IH"
							TraHd = TraOp1

						Case "PD" 'Description
							Desc = TraOp1

						Case "PN"
							' The point name goes to different fields depending on the current AC
							' kind. OS also sets the occupied point, and BS also sets the back
							' point.
							Select Case liNUM
								Case "OS"
									ForNam = TraOp1
									OccNamPt = TraOp1

								Case "SS"
									ForNam = TraOp1

								Case "BS"
									BakNamPt = TraOp1
									ForNam = TraOp1
							End Select

						Case "SH"
							TraSh = TraOp1

						Case "VT"
							PrmHt = TraOp1

						' The paired codes XC/XX, YC/YY and ZC/ZZ each set the same value, so the
						' later line wins.
						Case "XC"
							PntX = TraOp1

						Case "XX"
							PntX = TraOp1

						Case "YC"
							PntY = TraOp1

						Case "YY"
							PntY = TraOp1

						Case "ZC" 'Comment
							PntZ = TraOp1

						Case "ZZ" 'Comments
							PntZ = TraOp1
					End Select
				Loop Until EOF(1)

				' The last point has no AC line after it, so it is written here.
				WriteObs()
				Finally
				FileClose(1)
				End Try

			Case "RW5"
				Dim RowInd As Integer = 0
				' Cols lists the record codes whose tagged fields are parsed. SubCols lists the
				' keys of Vals, all set to "" first so later lookups always find a key.
				Dim Cols As New List(Of String) From {"BK", "OC", "SP", "TR", "SS", "FD", "FR", "BD", "BR", "LS"}
				Dim SubCols As New List(Of String) From {"OP", "PC", "AT", "BP", "HA", "VA", "SD", "HI", "HR", "PT", "NC", "EC", "EL", "DE"}
				Dim Vals As New Dictionary(Of String, String)
				Dim Stns As New List(Of String)
				Dim st As String

				For Each st In SubCols
					Vals.Add(st, "")
				Next


				Using strM1 As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)
					Do While strM1.Peek >= 0
						Dim FilNam1 As String = strM1.ReadLine.Trim
						If FilNam1.IsValid Then

							' The first comma field is the record code, and each later field is a
							' two-character tag followed by its value.
							Dim Flds = New List(Of String)(FilNam1.Split(","))
							Cols.Contains(Flds(0))

							' Fields are also parsed for a "--" comment line that carries both
							' ",OP" and ",FP", so that it can be treated as a station below.
							If Cols.Contains(Flds(0)) Or (FilNam1.StartsWith("--") AndAlso FilNam1.Contains(",OP") AndAlso FilNam1.Contains(",FP")) Then
								For I = 1 To Flds.Count - 1
									Dim Fld = Flds(I).Substring(0, 2)
									Dim ValArray = Flds(I).Substring(2)
									Select Case Fld
										Case "PN"
											Vals("PT") = ValArray
										' Tags "N " and "E " include a trailing space, which makes
										' them two characters like the others.
										Case "N "
											Vals("NC") = ValArray
										Case "E "
											Vals("EC") = ValArray
										Case "HD"
											Vals("SD") = ValArray
											' A horizontal distance is stored in the slope slot
											' with a vertical angle of 90.0000.
											Vals("VA") = "90.0000"
										Case "FP"
											Vals("PT") = ValArray
										Case "AZ", "AL", "AR", "DL", "DR"
											Vals("AT") = Fld
											Vals("HA") = ValArray
										Case "BR"
											' A bearing's first and last characters form its
											' quadrant, and the middle is the angle. For example,
											' "N45.3000E" gives AT "NE" and HA "45.3000".
											Vals("AT") = ValArray.Substring(0, 1) & ValArray.Substring(ValArray.Length - 1, 1)
											Vals("HA") = ValArray.Substring(1, ValArray.Length - 2)
										Case "ZE"
											Vals("VA") = ValArray
										Case "VA"
											' Vertical angles always carry an explicit sign, so
											' "12.3000" becomes "+12.3000".
											Vals("VA") = IIf(ValArray.StartsWith("-"), ValArray, "+" & ValArray)
										Case "--"
											Vals("DE") = ValArray
										Case Else
											' Other tags are kept only when they are a SubCols
											' key, such as OP, BP, HI or HR.
											If Vals.ContainsKey(Fld) Then Vals(Fld) = ValArray
									End Select
								Next
							End If

							' The row kind comes from the first two characters of the record code.
							' BK, OC and LS add no row, but their OP, BP, HI and HR values
							' persist.
							Dim FirstStr As String = Flds(0).Substring(0, 2)
							Select Case FirstStr
								Case "SP"
									WrkGrd.Rows.Add(New Object() {True, "", "SP", "", "", "", "", "", "", "", Vals("PT"), Vals("NC"),
												  Vals("EC"), Vals("EL"), "", "", "", Vals("DE")})
									Stns.Add(Vals("PT"))
								Case "TR", "SS"
									WrkGrd.Rows.Add(New Object() {True, Vals("OP"), Flds(0), Vals("AT"), Vals("BP"), Vals("HA"), Vals("VA"),
												  Vals("SD"), Vals("HI"), Vals("HR"), Vals("PT"), "", "", "", "", "", "", Vals("DE")})
									Stns.Add(Vals("PT"))
								Case "BD", "FD", "BR", "FR"
									' These records are added unchecked, with grey text in every
									' column except the check column.
									RowInd = WrkGrd.Rows.Add(New Object() {False, Vals("OP"), Flds(0), Vals("AT"), Vals("BP"), Vals("HA"), Vals("VA"),
												  Vals("SD"), Vals("HI"), Vals("HR"), Vals("PT"), "", "", "", "", "", "", Vals("DE")})

									For I = 1 To WrkGrd.ColumnCount - 1
										WrkGrd.Item(I, RowInd).Style.ForeColor = Color.FromArgb(255, 192, 192, 192)
									Next
								Case "--"
									Dim IsStn As Boolean = False
									' A "--" line with OP and FP becomes a red, checked station
									' row the first time its point appears. Any other "--" line
									' becomes an unchecked comment row whose visibility follows
									' ShoCom.
									If FilNam1.Contains(",OP") AndAlso FilNam1.Contains(",FP") AndAlso (Not Stns.Contains(Vals("PT"))) Then
										Stns.Add(Vals("PT"))
										IsStn = True
									End If

									If IsStn Then
										RowInd = WrkGrd.Rows.Add(New Object() {True, Vals("OP"), Flds(0).Replace("--", ""), Vals("AT"), Vals("BP"), Vals("HA"), Vals("VA"),
												  Vals("SD"), Vals("HI"), Vals("HR"), Vals("PT"), "", "", "", "", "", "", Vals("DE")})

										For I = 1 To WrkGrd.ColumnCount - 1
											WrkGrd.Item(I, RowInd).Style.ForeColor = Color.FromArgb(255, 255, 0, 0)
										Next
									Else
										RowInd = WrkGrd.Rows.Add(New Object() {False, "", "--", "", "", "", "", "",
													 "", "", "", "", "", "", "", "", "", FilNam1.Replace("--", "")})
										WrkGrd.Rows(RowInd).Visible = ShoCom.Checked
									End If
							End Select

							' After each line every value is cleared except OP, BP, HI and HR,
							' which carry into later lines until replaced.
							Dim KeepCols As New List(Of String) From {"OP", "BP", "HI", "HR"}
							For Each st In SubCols
								If Not KeepCols.Contains(st) Then Vals(st) = ""
							Next
						End If
					Loop

					strM1.Close()

				End Using

			Case "SDR"
				' SDR holds names already written. It is shared by station (08) names and
				' observation (09) targets, so a target matching an earlier station name is
				' skipped too.
				Dim SDR = New List(Of String)


				Using SdrRdr As System.IO.StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)
					Dim Lin1 As String
					Dim SDRversion As String
					Lin1 = SdrRdr.ReadLine.Trim
					' The header starts with "00NMSDR", and characters 4 to 8 give the version.
					' SDR22 and SDR33 differ only in field widths: 4-character ids and
					' 10-character numbers versus 16-character fields.
					If Lin1.StartsWith("00NMSDR") Then
						SDRversion = Lin1.Substring(4, 5)
						If SDRversion = "SDR22" Then
							Dim PCODE As String = ""
							Dim HGT As Double
							Dim MRH As Double

							Do While SdrRdr.Peek >= 0
								Dim Lin2 = SdrRdr.ReadLine.Trim
								Dim Lin3 = Lin2.Substring(0, 2)
								Select Case Lin3
									' Codes 02 and 03 set MRH and HGT, which are used by every
									' later 09 row. Code 07 sets the code placed in column 4.
									Case "02"
										MRH = GenStrings.ToDouble(Lin2.Substring(38, 10).Trim)
									Case "03"
										HGT = GenStrings.ToDouble(Lin2.Substring(4).Trim)
									Case "07"
										PCODE = Lin2.Substring(8, 4).Trim
									Case "08"
										Dim STNN = Lin2.Substring(4, 4).Trim
										Dim STNE = GenStrings.ToDouble(Lin2.Substring(8, 10).Trim)
										Dim STNZ = GenStrings.ToDouble(Lin2.Substring(18, 10).Trim)
										Dim STNR = GenStrings.ToDouble(Lin2.Substring(28, 10).Trim)
										Dim STNC = Lin2.Substring(38).Trim

										If Not SDR.Contains(STNN) Then
											WrkGrd.Rows.Add(New Object() {True, "", "SP", "", "", "", "", "", "", "", STNN, STNZ,
												  STNE, STNR, "", "", "", STNC})
											SDR.Add(STNN)
										End If

									Case "09"
										Dim PTID = Lin2.Substring(4, 4).Trim
										' The values at offsets 32 and 22 pass through Dec2Dms.
										' The row is keyed by the target InstID, so repeat shots
										' to the same point are dropped.
										Dim PE = GenConvert.Dec2Dms(GenStrings.ToDouble(Lin2.Substring(32, 10).Trim), 0)
										Dim PN = GenConvert.Dec2Dms(GenStrings.ToDouble(Lin2.Substring(22, 10).Trim), 0)
										Dim PZ = GenStrings.ToDouble(Lin2.Substring(12, 10).Trim)
										Dim PC = Lin2.Substring(42).Trim
										Dim InstID = Lin2.Substring(8, 4).Trim


										If Not SDR.Contains(InstID) Then
											WrkGrd.Rows.Add(New Object() {True, PTID, "SS", "AR", PCODE, PE, PN,
												  PZ, MRH, HGT, InstID, "", "", "", "", "", "", PC})
											SDR.Add(InstID)
										End If

								End Select
							Loop
						ElseIf SDRversion = "SDR33" Then
							Dim PCODE As String = ""
							Dim HGT As Double
							Dim MRH As Double

							Do While SdrRdr.Peek >= 0
								Dim Lin2 = SdrRdr.ReadLine.Trim
								Dim Lin3 = Lin2.Substring(0, 2)
								Select Case Lin3
									Case "02"
										MRH = GenStrings.ToDouble(Lin2.Substring(68, 16).Trim)
									Case "03"
										HGT = GenStrings.ToDouble(Lin2.Substring(4).Trim)
									Case "07"
										PCODE = Lin2.Substring(20, 16).Trim
									Case "08"

										Dim STNN = Lin2.Substring(4, 16).Trim
										Dim STNE = GenStrings.ToDouble(Lin2.Substring(20, 16).Trim)
										Dim STNZ = GenStrings.ToDouble(Lin2.Substring(36, 16).Trim)
										Dim STNR = GenStrings.ToDouble(Lin2.Substring(52, 16).Trim)
										Dim STNC = Lin2.Substring(68).Trim

										If Not SDR.Contains(STNN) Then
											WrkGrd.Rows.Add(New Object() {True, "", "SP", "", "", "", "", "", "", "", STNN, STNZ,
												  STNE, STNR, "", "", "", STNC})
											SDR.Add(STNN)
										End If

									Case "09"
										Dim PTID = Lin2.Substring(4, 16).Trim
										' Same layout as the SDR22 branch above, but with
										' 16-character fields starting at these offsets.
										Dim PE = GenConvert.Dec2Dms(GenStrings.ToDouble(Lin2.Substring(68, 16).Trim), 0)
										Dim PN = GenConvert.Dec2Dms(GenStrings.ToDouble(Lin2.Substring(52, 16).Trim), 0)
										Dim PZ = GenStrings.ToDouble(Lin2.Substring(36, 16).Trim)
										Dim PC = Lin2.Substring(84).Trim
										Dim InstID = Lin2.Substring(20, 16).Trim


										If Not SDR.Contains(InstID) Then
											WrkGrd.Rows.Add(New Object() {True, PTID, "SS", "AR", PCODE, PE, PN,
												  PZ, MRH, HGT, InstID, "", "", "", "", "", "", PC})
											SDR.Add(InstID)
										End If

								End Select
							Loop
						End If
					End If

					SdrRdr.Close()
				End Using


		End Select

		EchoString(ActEdt, "DS> Reading Raw Data File ... Done.", True)

		' All columns except the last size to their cells, and the last column fills the remaining
		' width.
		For i = 0 To WrkGrd.ColumnCount - 2
			WrkGrd.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
		Next

		WrkGrd.Columns(WrkGrd.ColumnCount - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
		WrkGrd.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

		WrkGrd.AutoResizeColumns()
		WrkGrd.AutoResizeRows()

		' Layout resumes only after the sizing modes are restored, so the grid re-measures once
		' instead of per row.
		WrkGrd.ResumeLayout()

		WrkGrd.Enabled = True

		Me.Cursor = Cursors.Default

		GenSystem.DoEvents()

	End Sub

#End Region '<<<<<<<<< File Load

End Class
