' Reads identification and metadata from drawing files: the six-character signature at the start
' of a file, mapped to a version number and label, plus the preview image and summary properties.
' DwgAllData always reads the signature first through DwgKeyVers. It then either opens the file
' through an AutoCAD Database or, when UseSid is False, parses the header bytes itself, with the
' version number deciding which sections are read and which text encoding applies. DwgVersSig and
' DwgVersInt return only the signature or its number, while DwgVersEnum, DwgVersList and
' DwgVersMax relate format names and the running editor's version to save formats.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Module SupExtDrawing


	''' <summary>
	''' Version details for one file: VerSig is the raw signature, VerInt the number DwgKeyVers
	''' assigns to it (0 when unknown) and VerStr a display label.
	''' </summary>
	Public Structure DwgVersData
		Dim VerInt As Integer
		Dim VerSig As String
		Dim VerStr As String
	End Structure

	''' <summary>
	''' Result of DwgAllData; PrvBmp stays Nothing when no preview could be read, and summary fields
	''' stay unset when the chosen path or the file's version does not supply them.
	''' </summary>
	Public Structure DwgDataCls
		Dim PrvBmp As Bitmap
		Dim SumInf As DsProps
		Dim FilInf As FileInfo
		Dim VerInf As DwgVersData
	End Structure

	''' <summary>
	''' FilInf is filled before the file is opened, so it is set even if reading later fails; the
	''' signature read comes first because the manual path needs VerInt to choose sections and
	''' encoding.
	''' </summary>
	Public Function DwgAllData(DwgFil As String, Optional UseSid As Boolean = True) As DwgDataCls
		Dim DwgAllDataVal As New DwgDataCls With {.FilInf = New FileInfo(DwgFil)}

		Using FilStr As New FileStream(DwgFil, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
			Using BinRdr As New BinaryReader(FilStr)
				Dim KeyStr As String = New String(BinRdr.ReadChars(6))
				DwgAllDataVal.VerInf = DwgKeyVers(KeyStr)
			End Using
		End Using

		If (UseSid) Then
			' A database with no default drawing and no document, used only to read the file into
			' memory and release it on disposal.
			Using DbDwg As New Database(False, True)
				DbDwg.ReadDwgFile(DwgFil, FileShare.ReadWrite, True, "")
				Using DbTrn As Transaction = DbDwg.TransactionManager.StartTransaction()
					Try
						' Reading the thumbnail can raise ExternalException when the drawing has
						' no usable preview; that case yields Nothing instead of failing the whole
						' call.
						DwgAllDataVal.PrvBmp = DbDwg.ThumbnailBitmap
					Catch ErrExt As ExternalException
						DwgAllDataVal.PrvBmp = Nothing
					End Try

					Dim DsBld As New DatabaseSummaryInfoBuilder(DbDwg.SummaryInfo)
					DwgAllDataVal.SumInf.Author = DsBld.Author
					DwgAllDataVal.SumInf.Comments = DsBld.Comments
					DwgAllDataVal.SumInf.Keywords = DsBld.Keywords
					DwgAllDataVal.SumInf.LastSavedBy = DsBld.LastSavedBy
					DwgAllDataVal.SumInf.RevisionNumber = DsBld.RevisionNumber
					DwgAllDataVal.SumInf.Subject = DsBld.Subject
					DwgAllDataVal.SumInf.Title = DsBld.Title
					Dim DicDat As IDictionary = DsBld.CustomPropertyTable
					Dim DicArr As New List(Of String)
					For Each CusEnt As DictionaryEntry In DicDat
						' Custom properties are flattened to "key=value" strings, the same shape
						' the manual path produces.
						DicArr.Add(CusEnt.Key & "=" & CusEnt.Value)
					Next
					DwgAllDataVal.SumInf.Custom = DicArr.ToArray()
				End Using
			End Using
		Else
			' Without an "AC" signature nothing else is parsed, so only FilInf and VerInf are
			' returned.
			If (Not DwgAllDataVal.VerInf.VerSig.StartsWith("AC")) Then Return DwgAllDataVal
			' Versions numbered above 16 store header strings as UTF-16, older ones in the system
			' code page; the reader's encoding makes ReadChars below count characters in that
			' form.
			Dim UniEnc As Text.Encoding = CType(IIf(IIf(DwgAllDataVal.VerInf.VerInt > 16, True, False), Text.Encoding.Unicode, Text.Encoding.Default), Text.Encoding)
			Using FilStr As New FileStream(DwgFil, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
				Using BinRdr As New BinaryReader(FilStr, UniEnc)
					'-------------------------------------------------------------------------
					' Retrieve bitmap preview image if available. Introduced in r13
					'-------------------------------------------------------------------------
					If (DwgAllDataVal.VerInf.VerInt > 13) Then
						' The Int32 at byte 13 gives the preview section's location; its entry
						' count is the byte 20 bytes further on.
						BinRdr.BaseStream.Seek(13, SeekOrigin.Begin)
						Dim SecLoc As Integer = BinRdr.ReadInt32
						Dim BmpCnt As Integer = 0
						' An out-of-range location leaves BmpCnt at 0, so the loop below does
						' nothing.
						If (SecLoc >= 0 AndAlso SecLoc + 20L < BinRdr.BaseStream.Length) Then
							BinRdr.BaseStream.Seek(SecLoc + 20L, SeekOrigin.Begin)
							BmpCnt = BinRdr.ReadByte
						End If
						' Each entry is a type byte, an Int32 offset and an Int32 length; entries
						' whose range runs past the end of the file are skipped.
						For BmpScn As Integer = 0 To BmpCnt - 1
							Dim BmpTyp As Byte = BinRdr.ReadByte
							Dim BmpOfs As Integer = BinRdr.ReadInt32
							Dim BmpLen As Integer = BinRdr.ReadInt32
							If (BmpOfs < 0 OrElse BmpLen < 0 OrElse CLng(BmpOfs) + CLng(BmpLen) > BinRdr.BaseStream.Length) Then Continue For
							' The position after the entry is saved so the next entry is read from
							' the table, not from inside the image data.
							Dim OldPos As UInteger = CType(BinRdr.BaseStream.Position, UInteger)
							BinRdr.BaseStream.Seek(BmpOfs, SeekOrigin.Begin)
							Select Case BmpTyp
								Case 1
								'----------------------------------------------------------------------------------
								' Type(1) = header data; contains 5 bytes of info and the BITMAPINFOHEADER values
								'----------------------------------------------------------------------------------
								Case 2
								'----------------------------------------------------------------------------------
								' Type(2) = bitmap data; The Strings data (as used in a BITMAPFILEHEADER) is lost,
								' so we must add it to the start of the byte stream before loading the image.
								'----------------------------------------------------------------------------------
								Dim BmpDat(BmpLen + 14) As Byte
								' The array holds BmpLen + 15 bytes: a 14-byte file header, mostly
								' left zero, followed by the stored data copied in at index 14.
								BmpDat(0) = 66 'B as in "BM"
								BmpDat(1) = 77 'M as in "BM"
								BmpDat(10) = 54 'Default value = 54; defines the start of image data
								BmpDat(11) = 4 'Extra byte as default MSPAINT files show this too. (unused)
								Dim BmpByt As Byte() 'Copy image data to array
								BmpByt = BinRdr.ReadBytes(BmpLen)
								BmpByt.CopyTo(BmpDat, 14)
								' Image.FromStream raises ArgumentException on data it cannot
								' decode, which leaves PrvBmp Nothing; the copy into a new Bitmap
								' lets the stream be disposed.
								Using MemStr As New MemoryStream(BmpDat)
									Try
										Using TmpImg As Image = Image.FromStream(MemStr)
											DwgAllDataVal.PrvBmp = New Bitmap(TmpImg)
										End Using
									Catch ArgExc As ArgumentException
										DwgAllDataVal.PrvBmp = Nothing
									End Try
								End Using
								Case 6
								'----------------------------------------------------------------------------------
								' Type(6) = BMP data A standard bmp file can be generated from this data but why?
								'----------------------------------------------------------------------------------
								Dim BmpDat(BmpLen) As Byte
								' Here the stored bytes are already a complete image stream and
								' are loaded as they are.
								BmpDat = BinRdr.ReadBytes(BmpLen)
								Dim PrvImg As Bitmap
								Dim MemStr As New MemoryStream(BmpDat)
								PrvImg = CType(Image.FromStream(MemStr), Bitmap)
								DwgAllDataVal.PrvBmp = PrvImg
							End Select
							BinRdr.BaseStream.Seek(OldPos, SeekOrigin.Begin)
						Next
					End If
					'-------------------------------------------------------------------------
					' Recover Summary Info Properties. Introduced in r16
					'-------------------------------------------------------------------------
					If (DwgAllDataVal.VerInf.VerInt > 15) Then
						' The UInt32 at byte 32 gives the summary section's location; 0 or a value
						' past the end of the file skips the section.
						FilStr.Seek(32, SeekOrigin.Begin)
						Dim SumLoc As UInteger = BinRdr.ReadUInt32
						If (SumLoc > 0 AndAlso SumLoc < FilStr.Length) Then
							FilStr.Seek(SumLoc, SeekOrigin.Begin)
							' Eight length-prefixed strings follow in a fixed order, each length
							' counting characters; trailing nulls are trimmed.
							For StrInd As Integer = 0 To 7
								Dim SueLen As Integer = BinRdr.ReadInt16
								Dim SumStr As String = New String(BinRdr.ReadChars(SueLen))
								SumStr = SumStr.TrimEnd(Chr(0))
								Select Case StrInd
									Case 0
										DwgAllDataVal.SumInf.Title = SumStr
									Case 1
										DwgAllDataVal.SumInf.Subject = SumStr
									Case 2
										DwgAllDataVal.SumInf.Author = SumStr
									Case 3
										DwgAllDataVal.SumInf.Keywords = SumStr
									Case 4
										DwgAllDataVal.SumInf.Comments = SumStr
									Case 5
										DwgAllDataVal.SumInf.LastSavedBy = SumStr
									Case 6
										DwgAllDataVal.SumInf.RevisionNumber = SumStr
									Case 7
										DwgAllDataVal.SumInf.HyperlinkBase = SumStr
								End Select
							Next
							Try ' Total Editing Time
								Dim TimDaycnt As UInteger = BinRdr.ReadUInt32 'Total days
								Dim TimMiliCnt As UInteger = BinRdr.ReadUInt32 'Millisecond of day
								' Example: 1 day and 5,400,000 ms give 25.5 hours, shown as "25
								' Hours, 30 Minutes"; an overflow gives "0" instead.
								Dim TotalEditing As TimeSpan = TimeSpan.FromDays(TimDaycnt).Add(TimeSpan.FromMilliseconds(TimMiliCnt))
								DwgAllDataVal.SumInf.TotalEditingTime = Fix(TotalEditing.TotalHours).ToString & " Hours, " & TotalEditing.Minutes.ToString & " Minutes"
							Catch ExcOve As OverflowException
								DwgAllDataVal.SumInf.TotalEditingTime = CStr(0)
							End Try
							Dim DayNum As UInteger = BinRdr.ReadUInt32 'Roughly number of days since the beginning of the year 4714 BC
							Dim MilDay As UInteger = BinRdr.ReadUInt32 'Milliseconds of the day
							' Subtracting 1721426 moves the day count onto Date's tick origin, so
							' a DayNum of 1721427 with MilDay 0 gives January 2 of year 1.
							Dim OriTme As New Date((DayNum - 1721426) * TimeSpan.TicksPerDay + MilDay * TimeSpan.TicksPerMillisecond)
							DwgAllDataVal.SumInf.Created = OriTme.ToLocalTime.ToString
							Dim RevDy2 As UInteger = BinRdr.ReadUInt32
							Dim RevMl2 As UInteger = BinRdr.ReadUInt32
							' The second date pair is read and converted the same way as the
							' first.
							Dim RevTme As New Date((RevDy2 - 1721426) * TimeSpan.TicksPerDay + RevMl2 * TimeSpan.TicksPerMillisecond)
							DwgAllDataVal.SumInf.Modified = RevTme.ToLocalTime.ToString
							Dim NumCus As Short = BinRdr.ReadInt16
							' A count of 0 gives an empty array; "=" inside keys and values is
							' turned into "-" so each entry keeps a single separator.
							ReDim DwgAllDataVal.SumInf.Custom(NumCus - 1)
							For CusStr As Int16 = 0 To CType(NumCus - 1, Int16)
								Dim KeyLen As Int16 = BinRdr.ReadInt16
								Dim KeyStr As String = New String(BinRdr.ReadChars(KeyLen))
								Dim ValLen As Int16 = BinRdr.ReadInt16
								Dim ValStr As String = New String(BinRdr.ReadChars(ValLen))
								KeyStr = KeyStr.TrimEnd(Chr(0)).Replace("=", "-")
								ValStr = ValStr.TrimEnd(Chr(0)).Replace("=", "-")
								DwgAllDataVal.SumInf.Custom(CusStr) = KeyStr & "=" & ValStr
							Next
						End If
					End If
					BinRdr.Close()
				End Using
				FilStr.Close()
			End Using
		End If
		Return DwgAllDataVal
	End Function

	Public Function DwgVersSig(DwgFil As String) As String
		' An empty string is returned when the file does not exist.
		Dim DwgVersSigVal As String = ""
		If (File.Exists(DwgFil)) Then
			Using FilStr As New FileStream(DwgFil, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
				Using BinRdr As New BinaryReader(FilStr)
					DwgVersSigVal = New String(BinRdr.ReadChars(6))
					BinRdr.Close()
				End Using
				FilStr.Close()
			End Using
		End If
		Return DwgVersSigVal
	End Function

	''' <summary>
	''' Unknown signatures, including the empty string, map to 0 and "???"; AC1013 and AC1014 both
	''' map to 14, and AC1010 to AC1012 all map to 13.
	''' </summary>
	Private Function DwgKeyVers(KeyStr As String) As DwgVersData
		Dim DwgKeyVersVal As New DwgVersData
		Select Case KeyStr
			Case "AC1032"
				DwgKeyVersVal.VerInt = 22
				DwgKeyVersVal.VerStr = "2018"
			Case "AC1027"
				DwgKeyVersVal.VerInt = 19
				DwgKeyVersVal.VerStr = "2013"
			Case "AC1024"
				DwgKeyVersVal.VerInt = 18
				DwgKeyVersVal.VerStr = "2010"
			Case "AC1021"
				DwgKeyVersVal.VerInt = 17
				DwgKeyVersVal.VerStr = "2007"
			Case "AC1018"
				DwgKeyVersVal.VerInt = 16
				DwgKeyVersVal.VerStr = "2004"
			Case "AC1015"
				DwgKeyVersVal.VerInt = 15
				DwgKeyVersVal.VerStr = "2000"
			Case "AC1014"
				DwgKeyVersVal.VerInt = 14
				DwgKeyVersVal.VerStr = "R14"
			Case "AC1013"
				DwgKeyVersVal.VerInt = 14
				DwgKeyVersVal.VerStr = "R14"
			Case "AC1012"
				DwgKeyVersVal.VerInt = 13
				DwgKeyVersVal.VerStr = "R13"
			Case "AC1011"
				DwgKeyVersVal.VerInt = 13
				DwgKeyVersVal.VerStr = "R13"
			Case "AC1010"
				DwgKeyVersVal.VerInt = 13
				DwgKeyVersVal.VerStr = "R13"
			Case "AC1009"
				DwgKeyVersVal.VerInt = 12
				DwgKeyVersVal.VerStr = "R12/R11"
			Case "AC1006"
				DwgKeyVersVal.VerInt = 10
				DwgKeyVersVal.VerStr = "R10"
			Case "AC1004"
				DwgKeyVersVal.VerInt = 9
				DwgKeyVersVal.VerStr = "R9"
			Case Else
				DwgKeyVersVal.VerInt = 0
				DwgKeyVersVal.VerStr = "???"
		End Select
		DwgKeyVersVal.VerSig = KeyStr
		Return DwgKeyVersVal
	End Function

	''' <summary>
	''' Spaces and the text "DWG" are removed, so "dwg 2010" and "2010" both give AC1024; any
	''' unmatched text gives AC1032.
	''' </summary>
	Public Function DwgVersEnum(DwgFmt As String) As DwgVersion
		Dim DwgVersEnumVal As DwgVersion
		Select Case DotNetSupp.GenStrings.StripSpaces(DwgFmt.ToUpper()).Replace("DWG", "")
			Case "2000"
				DwgVersEnumVal = DwgVersion.AC1015
			Case "2004"
				DwgVersEnumVal = DwgVersion.AC1800
			Case "2007"
				DwgVersEnumVal = DwgVersion.AC1021
			Case "2010"
				DwgVersEnumVal = DwgVersion.AC1024
			Case "2013"
				DwgVersEnumVal = DwgVersion.AC1027
			Case "2018"
				DwgVersEnumVal = DwgVersion.AC1032
			Case Else
				DwgVersEnumVal = DwgVersion.AC1032
		End Select
		Return DwgVersEnumVal
	End Function

	Public Function DwgVersInt(DwgFil As String) As Short
		' A missing file gives an empty signature and therefore 0.
		Dim sigVers As DwgVersData = DwgKeyVers(DwgVersSig(DwgFil))
		Return CType(sigVers.VerInt, Short)
	End Function

	Public Function DwgVersList() As List(Of String)
		Dim DwgVersListVal As New List(Of String)
		' Only the integer part of VersionNum is used; values 19 to 21 list five format names, 22
		' to 26 add "2018", and any other value returns an empty list.
		Select Case Fix(VersionNum(ActEdt()))
			Case 19, 20, 21
				DwgVersListVal.AddRange(New String() {"2000", "2004", "2007", "2010", "2013"})
			Case 22, 23, 24, 25, 26
				DwgVersListVal.AddRange(New String() {"2000", "2004", "2007", "2010", "2013", "2018"})
		End Select
		Return (DwgVersListVal)
	End Function

	Public Function DwgVersMax() As Integer
		' Returns values on the same numbering as VerInt from DwgKeyVers, so 22 matches "2018"
		' files; versions outside 18 to 26 give 0.
		Select Case Fix(VersionNum(ActEdt()))
			Case = 18
				Return 18
			Case = 19
				Return 19
			Case = 20
				Return 19
			Case = 21
				Return 19
			Case = 22
				Return 22
			Case = 23
				Return 22
			Case = 24
				Return 22
			Case = 25
				Return 22
			Case = 26
				Return 22
			Case Else
				Return 0
		End Select
	End Function

End Module
