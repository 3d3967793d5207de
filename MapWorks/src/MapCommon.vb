' Builds label text and geometry for curves, lines and slopes. The three template functions
' replace tokens such as "[RL,2]" with measured values rounded to the digit count after the comma,
' from 0 to 8. TextRadial splits a string into single-character DBText objects laid along an arc
' around a centre point. It first sizes each character, then places and rotates it, and finally
' shifts the whole run back by half its angle. The block name constants are shared label
' identifiers.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports ACRX = Autodesk.AutoCAD.Runtime

Module MapCommon
    Public Const LabCrdBlk As String = "LabCrdBlk"
    Public Const LabCrvBlk As String = "LabCrvBlk"
    Public Const LabSlpBlk As String = "LabSlpBlk"
    Public Const LabTagBlk As String = "LabTagBlk"
    ''' <summary>
    ''' Tokens pair a two-letter code with a digit count, for example "[TL,3]" gives the tangent
    ''' length with three decimals; tokens with counts above 8, or with unknown codes, stay in the
    ''' text unchanged.
    ''' </summary>
    Public Function CrvTplEval(CrvInf As ExtCurveX, TplStr As String) As String
        Dim RtnStr As String = TplStr.Clone
        For eqtIdx As Integer = 0 To 8
            Dim eqtIdc As String = eqtIdx.ToString
            ' For eqtIdx 3 this builds the format "0.000".
            Dim fmtStr As String = "0." & StrDup(eqtIdx, "0")
            RtnStr = RtnStr.Replace("[AC," & eqtIdc & "]", CrvInf.ArcCot.ToString(fmtStr))
            RtnStr = RtnStr.Replace("[AL," & eqtIdc & "]", CrvInf.ArcLen.ToString(fmtStr))
            RtnStr = RtnStr.Replace("[AM," & eqtIdc & "]", CrvInf.ArcMid.ToStringXY(fmtStr))
            RtnStr = RtnStr.Replace("[CB," & eqtIdc & "]", DotNetSupp.GenFormat.FmtBearing(CrvInf.ChdAzi, eqtIdx, 0))
            RtnStr = RtnStr.Replace("[CL," & eqtIdc & "]", CrvInf.ChdDis.ToString(fmtStr))
            RtnStr = RtnStr.Replace("[CN," & eqtIdc & "]", DotNetSupp.GenFormat.FmtDmsAng(CrvInf.ChdAzi, eqtIdx))
            RtnStr = RtnStr.Replace("[CP," & eqtIdc & "]", CrvInf.CenPnt.ToStringXY(fmtStr))
            RtnStr = RtnStr.Replace("[DA," & eqtIdc & "]", DotNetSupp.GenFormat.FmtDmsAng(CrvInf.TotDeg, eqtIdx))
            RtnStr = RtnStr.Replace("[DC," & eqtIdc & "]", DotNetSupp.GenFormat.FmtDmsAng(CrvInf.DegCrv, eqtIdx))
            RtnStr = RtnStr.Replace("[EB," & eqtIdc & "]", DotNetSupp.GenFormat.FmtBearing(CrvInf.EndAzi, eqtIdx, 0))
            RtnStr = RtnStr.Replace("[ED," & eqtIdc & "]", CrvInf.ExtDis.ToString(fmtStr))
            RtnStr = RtnStr.Replace("[EN," & eqtIdc & "]", DotNetSupp.GenFormat.FmtDmsAng(CrvInf.EndAzi, eqtIdx))
            RtnStr = RtnStr.Replace("[EP," & eqtIdc & "]", CrvInf.EndPnt.ToStringXY(fmtStr))
            RtnStr = RtnStr.Replace("[IA," & eqtIdc & "]", DotNetSupp.GenFormat.FmtDmsAng(CrvInf.IntAng, eqtIdx))
            RtnStr = RtnStr.Replace("[IP," & eqtIdc & "]", CrvInf.IntPnt.ToStringXY(fmtStr))
            RtnStr = RtnStr.Replace("[MO," & eqtIdc & "]", CrvInf.MidOrd.ToString(fmtStr))
            RtnStr = RtnStr.Replace("[MP," & eqtIdc & "]", CrvInf.ChdMid.ToStringXY(fmtStr))
            RtnStr = RtnStr.Replace("[RL," & eqtIdc & "]", CrvInf.Radius.ToString(fmtStr))
            RtnStr = RtnStr.Replace("[SB," & eqtIdc & "]", DotNetSupp.GenFormat.FmtBearing(CrvInf.BegAzi, eqtIdx, 0))
            RtnStr = RtnStr.Replace("[SN," & eqtIdc & "]", DotNetSupp.GenFormat.FmtDmsAng(CrvInf.BegAzi, eqtIdx))
            RtnStr = RtnStr.Replace("[SP," & eqtIdc & "]", CrvInf.BegPnt.ToStringXY(fmtStr))
            RtnStr = RtnStr.Replace("[TL," & eqtIdc & "]", CrvInf.TanLen.ToString(fmtStr))
        Next
        Return RtnStr
    End Function
    Public Function LinTplEval(BegPnt As Point3d, EndPnt As Point3d, TplStr As String) As String
        Dim RtnStr As String = TplStr.Clone
        ' Line labels use the azimuth from BegPnt to EndPnt and the distance from Distance(...,
        ' False), so swapping the points changes the bearing but not HD.
        Dim lnBrg As Double = BegPnt.Azimuth(EndPnt)
        Dim lnDis As Double = BegPnt.Distance(EndPnt, False)
        Dim brgSpc As String = MapDefault.GenBrgSpc
        For eqtIdx As Integer = 0 To 8
            Dim eqtIdc As String = eqtIdx.ToString
            Dim fmtStr As String = "0." & StrDup(eqtIdx, "0")
            ' Spaces inside the formatted bearing are swapped for the configured bearing spacer.
            RtnStr = RtnStr.Replace("[BR," & eqtIdc & "]", DotNetSupp.GenFormat.FmtBearing(lnBrg, eqtIdx, 0).Replace(" ", brgSpc))
            RtnStr = RtnStr.Replace("[NA," & eqtIdc & "]", DotNetSupp.GenFormat.FmtDmsAng(lnBrg, eqtIdx))
            RtnStr = RtnStr.Replace("[SA," & eqtIdc & "]", DotNetSupp.GenFormat.FmtDmsAng(DotNetSupp.GenMath.AzimuthSouth(lnBrg), eqtIdx))
            RtnStr = RtnStr.Replace("[HD," & eqtIdc & "]", lnDis.ToString(fmtStr)) 'DotNetSupp ok
        Next
        Return RtnStr
    End Function
    Public Function SlpTplEval(BegPnt As Point3d, EndPnt As Point3d, TplStr As String) As String
        Dim RtnStr As String = TplStr
        ' Example: horizontal 100 and vertical 5 give DS 2.862, PG 5, SR 20, while VD stays signed
        ' as end Z minus begin Z.
        Dim SlpDst As Double = BegPnt.Distance(EndPnt, True)
        Dim HrzDst As Double = BegPnt.Distance(EndPnt, False)
        Dim VrtDst As Double = EndPnt.Z - BegPnt.Z
        ' A zero horizontal distance yields 0 for degrees and percent, and a zero rise yields 0
        ' for the ratio, in place of a division result.
        Dim SlpDeg As Double = Math.Abs(IIf(HrzDst > 0, DotNetSupp.GenMath.Rad2Deg(Math.Atan(VrtDst / HrzDst)), 0))
        Dim SlpPrc As Double = Math.Abs(IIf(HrzDst > 0, VrtDst / HrzDst * 100, 0))
        Dim SlpRat As Double = Math.Abs(IIf(VrtDst <> 0, Math.Abs(HrzDst) / Math.Abs(VrtDst), 0))
        For eqtIdx As Integer = 0 To 8
            Dim eqtIdc As String = eqtIdx.ToString
            Dim fmtStr As String = "0." & StrDup(eqtIdx, "0")
            RtnStr = RtnStr.Replace("[DS," & eqtIdc & "]", SlpDeg.ToString(fmtStr)) 'DotNetSupp ok
            RtnStr = RtnStr.Replace("[PG," & eqtIdc & "]", SlpPrc.ToString(fmtStr)) 'DotNetSupp ok
            RtnStr = RtnStr.Replace("[SR," & eqtIdc & "]", SlpRat.ToString(fmtStr)) 'DotNetSupp ok
            RtnStr = RtnStr.Replace("[SD," & eqtIdc & "]", SlpDst.ToString(fmtStr)) 'DotNetSupp ok
            RtnStr = RtnStr.Replace("[HD," & eqtIdc & "]", HrzDst.ToString(fmtStr)) 'DotNetSupp ok
            RtnStr = RtnStr.Replace("[VD," & eqtIdc & "]", VrtDst.ToString(fmtStr)) 'DotNetSupp ok
        Next
        Return RtnStr
    End Function
    ''' <summary>
    ''' Returns new DBText objects that are not yet in any database, one per non-space character,
    ''' positioned and rotated along a circle about CenPnt at the insertion radius. The caller adds
    ''' or disposes them.
    ''' </summary>
    Public Function TextRadial(TxtStr As String,
                               CenPnt As Point3d, InsPnt As Point3d,
                               TxtSty As String, TxtSiz As Double,
                               LinNum As Integer,
                               RevRes As Boolean) As List(Of DBText)
        'Evaluate all letters have many attachments to make the string uniform
        Dim RtnLst As New List(Of DBText)
        ' Val reads the label spacing setting; text that does not start with a number gives 0,
        ' which removes the lead-in advance before each letter.
        Dim UsCspr As Double = Val(MapDefault.LblCrvSpc)
        Dim SizFac As New Dictionary(Of String, Single)
        Dim LenTot As Double = 0
        Dim LenLst As New List(Of Double)
        Dim UsTxst As ObjectId = ActDbs.Textstyle
        ' The database's current text style is used unless TxtSty names a style present in the
        ' table.
        Dim TxtTab As TextStyleTable = ActDbs.TextStyleTableId.GetObject(OpenMode.ForRead)
        If (DotNetSupp.GenStrings.IsValid(TxtSty) = True) Then
            If (TxtTab.Has(TxtSty) = True) Then UsTxst = TxtTab.Item(TxtSty).GetObject(OpenMode.ForRead).ObjectId
        End If
        Dim ExcFac As New Dictionary(Of String, Double)
        ExcFac.Add(".", 0.25)
        ExcFac.Add("°", 0.25)
        ExcFac.Add("'", 0.35)
        ExcFac.Add("""", 0.35)
        For useIdx As Integer = 0 To TxtStr.Length - 1

            Dim UsSiz As Double = 0
            Dim UsLet As String = TxtStr.Substring(useIdx, 1)
            ' A space is measured as "-", so gaps get a visible width instead of a possibly empty
            ' extent.
            If UsLet = " " Then UsLet = "-"
            Dim AddLen As Double
            If ExcFac.ContainsKey(UsLet) = True Then AddLen = ExcFac(UsLet) Else AddLen = 0.0

            Using NewTxt As New DBText
                NewTxt.Height = TxtSiz
                NewTxt.TextStyleId = UsTxst
                NewTxt.TextString = UsLet
                ' Each character is measured with a temporary DBText at the default position, and
                ' the X of its extents' max point is taken as its width.
                Dim TxtExt As Extents3d = NewTxt.GeometricExtents
                Dim EndPnt As Point3d = TxtExt.MaxPoint
                UsSiz = Math.Abs(EndPnt.X)
            End Using

            ' Characters that measure as zero width fall back to a quarter of the text height.
            If UsSiz = 0 Then
                UsSiz = TxtSiz * 0.25
            ElseIf SizFac.ContainsKey(UsLet) Then
                UsSiz = UsSiz * SizFac(UsLet)
            End If

            UsSiz += AddLen 'End of sizing

            ' LenTot keeps the widest character, not the total, so each width below becomes a
            ' fraction of the widest.
            LenLst.Add(UsSiz) : LenTot = Math.Max(LenTot, UsSiz)

        Next
        Dim StrSpc As Double = 0.35 'Space at the beginning of the string
        Dim StrPnt As Point3d = InsPnt
        Dim StrDis As Double = CenPnt.Distance(InsPnt, False)
        If LinNum = 1 Then
            StrPnt = InsPnt.PntPolar(CenPnt.Azimuth(InsPnt), TxtSiz * StrSpc, Double.MinValue)
            StrDis += TxtSiz * StrSpc
        ElseIf LinNum = 2 Then
            StrPnt = InsPnt.PntPolar(InsPnt.Azimuth(CenPnt), TxtSiz * StrSpc, Double.MinValue)
            StrDis -= (TxtSiz * StrSpc * 4)
        End If
        Dim CenDeg As Double = 0 'Overall degree
        Dim CenLet As String = "" : Dim CenInt As New Point3d 'Center point
        ' CenDlt is the angle at the centre spanned by 0.95 text heights measured sideways from
        ' the insertion point, and it becomes the angular step for the widest character.
        Dim CenBeg As Point3d = InsPnt.PntPolar(CenPnt.Azimuth(StrPnt) + 90, TxtSiz * 0.95, Double.MinValue)
        Dim CenDlt As Double = CenPnt.AngleInt(StrPnt, CenBeg)
        Dim BegDeg = CenPnt.Azimuth(StrPnt)
        Dim SizDlt As Double
        For useIdx As Integer = 0 To TxtStr.Length - 1
            ' Example: widths 2, 1, 2 with CenDlt 10 give half-steps 5, 2.5 and 5; each letter
            ' advances by step times spacing, is placed, then advances by the step again.
            SizDlt = LenLst(useIdx) / LenTot * CenDlt / 2
            CenLet = TxtStr.Substring(useIdx, 1)
            BegDeg += (SizDlt * UsCspr)
            CenInt = CenPnt.PntPolar(BegDeg, StrDis, Double.MinValue)
            Dim LetTxt As New DBText
            LetTxt.SetDatabaseDefaults()
            LetTxt.Position = CenInt
            LetTxt.Rotation = CenPnt.AngleMath(CenInt) + 4.7122
            LetTxt.TextString = CenLet
            LetTxt.TextStyleId = UsTxst
            LetTxt.Height = TxtSiz
            ' Spaces still advance the angle, but they are disposed instead of returned.
            If LetTxt.TextString <> " " Then RtnLst.Add(LetTxt) Else LetTxt.Dispose()
            BegDeg += SizDlt
            CenDeg += SizDlt * 2
        Next
        ' CenDeg sums both halves of every step, so subtracting half of it turns the run back
        ' about the centre; with spacing 1 and the example above, 25 becomes an offset of 12.5.
        Dim CenOff As Double = CenDeg * 0.5
        Dim BegTmp As New List(Of DBText)
        For Each TmpTxt As DBText In RtnLst
            ' Rotation is recomputed after the shift so every letter still faces the centre at its
            ' new position.
            TmpTxt.Position = CenPnt.PntPolar(CenPnt.Azimuth(TmpTxt.Position) - CenOff, StrDis, Double.MinValue)
            TmpTxt.Rotation = CenPnt.AngleMath(TmpTxt.Position) + 4.7122
            ' Colour index 0 is ByBlock, so the letters take the colour of the block they are
            ' inserted into.
            TmpTxt.ColorIndex = 0
            BegTmp.Add(TmpTxt)
        Next
        RtnLst = BegTmp
        Return RtnLst
    End Function
End Module
