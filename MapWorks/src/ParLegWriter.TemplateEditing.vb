' Edits and stores the paragraph templates and settings used to build parcel legal descriptions. A
' template-type list picks which VarDic entry appears as HTML in the rich-text editor SetRtb, and
' fills a keyword list with the bracketed tokens valid for that paragraph. Edits go back into the
' same VarDic key when the editor is validated. VarDic is the shared store: VariablesInit sets
' typed defaults, VariablesGet and VariablesImport use those default types to parse stored text,
' VariablesPut writes every entry to the registry, and VariablesExport writes a key/value text
' file that VariablesImport can read back. Toolbar handlers apply bold, italic, underline,
' clipboard and undo/redo actions to the editor selection.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.Windows
Imports CadApp = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports DNS = DotNetSupp.GenStrings

Partial Public Class ParLegWriter
    Inherits Form

    ''' <summary>
    ''' Enabled only while KeyWds holds entries; TplTyp_SelectedIndexChanged turns it on and off
    ''' together with the keyword list.
    ''' </summary>
    Public WithEvents KeyIns As Button

#Region "Paragraph Coding"

    ''' <summary>
    ''' Saves the editor back into VarDic under TplNam, the key of the template currently on screen,
    ''' so switching templates or saving never loses an edit. Nothing is saved while IsInit is true.
    ''' </summary>
    Private Sub SetRtb_Validated(sender As Object, e As EventArgs) Handles SetRtb.Validated

        If Not IsInit Then
            ' Only user edits are stored; loading a template resets Modified, so simply viewing a
            ' template does not rewrite its entry.
            If SetRtb.Modified Then
                VarDic(TplNam) = DotNetSupp.GenRichTextBox.GetHtml(SetRtb)
                ' Clearing the flag stops a later validation from converting and storing the same
                ' unchanged text again.
                SetRtb.Modified = False
            End If
        End If

    End Sub

    Private Sub SetSav_Click(sender As Object, e As EventArgs) Handles SetSav.Click

        ' PrpFieldsGet runs first so that VariablesPut writes VarDic as it stands after that call.
        Call PrpFieldsGet()
        Call VariablesPut()

    End Sub

    ''' <summary>
    ''' Throws away unsaved changes by reloading VarDic from the registry, falling back to defaults,
    ''' then showing the first template again.
    ''' </summary>
    Private Sub SetUnd_Click(sender As Object, e As EventArgs) Handles SetUnd.Click

        ' Moving to -1 first makes the later move to 0 a real change, so SelectedIndexChanged
        ' fires and reloads the editor from the refreshed VarDic even if index 0 was already
        ' selected. At -1 no case matches, so TplNam keeps its old value.
        TplTyp.SelectedIndex = -1
        Call VariablesGet()
        SetRtb.Clear()
        SetRtb.Modified = False

        TplTyp.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Maps the template index to its VarDic key and rebuilds the keyword list for that paragraph
    ''' kind. It then loads the stored HTML into the editor. Index 2 combines the beginning and
    ''' boundary keyword lists. Index 1 adds no keywords, so the list and insert button stay
    ''' disabled.
    ''' </summary>
    Private Sub TplTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TplTyp.SelectedIndexChanged

        ' The list is emptied and disabled first, so a template that adds no keywords is left with
        ' an empty, disabled list.
        KeyWds.Items.Clear()
        KeyWds.Enabled = False
        KeyIns.Enabled = False
        KeyWds.SelectedIndex = -1

        Dim WrkInt As Integer = TplTyp.SelectedIndex

        ' Get the appropriate label and keywords for the paragraph template

        Select Case WrkInt
            ' TplNam must equal a key added in VariablesInit, or the VarDic lookup below fails. An
            ' index outside 0 to 10 keeps the previous TplNam.
            Case 0 ' Reference Beginning
                Call TemplateBegCom()
                TplNam = "RefBeg"
            Case 1 ' Reference Ending
                TplNam = "RefEnd"
            Case 2 ' Boundary Beginning
                Call TemplateBegCom()
                Call TemplateBndCom()
                TplNam = "BndBeg"
            Case 3 ' Boundary Ending
                Call TemplateBndCom()
                TplNam = "BndEnd"
            Case 4 ' Line Segment
                KeyWds.Items.Add("[NorAzi]      North Azimuth")
                KeyWds.Items.Add("[SouAzi]      South Azimuth")
                KeyWds.Items.Add("[AliName]     Alignment Name")
                KeyWds.Items.Add("[AliSide]     Alignment Side (Left/Right)")
                KeyWds.Items.Add("[AliStation]  Alignment Formatted Station")
                KeyWds.Items.Add("[AliOffset]   Alignment Offset Distance")
                KeyWds.Items.Add("[Bearing]     Bearing")
                KeyWds.Items.Add("[CallNum]     Sequential Call Number")
                KeyWds.Items.Add("[CardMaj]     Cardinal Direction (4)")
                KeyWds.Items.Add("[CardMin]     Cardinal Direction (8) ")
                KeyWds.Items.Add("[Distance]    Distance")
                KeyWds.Items.Add("[DistanceF]   Distance * (1/0.3048)")
                KeyWds.Items.Add("[DistanceM]   Distance / (1/0.3048)")
                KeyWds.Items.Add("[DistanceW]   Distance Words")
                KeyWds.Items.Add("[ParName]     Parcel Name")
                KeyWds.Items.Add("[ParDesc]     Parcel Description")
                KeyWds.Items.Add("[PassPnts]    Passthru Points Found")
                KeyWds.Items.Add("[PntNorth]    Point North Coordinate")
                KeyWds.Items.Add("[PntEast]     Point East Coordinate")
                KeyWds.Items.Add("[PntDesc]     Point Description")
                TplNam = "LinSeg"
            Case 5 ' Tangent Curve
                Call TemplateCrvCom()
                TplNam = "CrvTan"
            Case 6 ' Compound Curve
                Call TemplateCrvCom()
                TplNam = "CrvCom"
            Case 7 ' Reverse Curve
                Call TemplateCrvCom()
                TplNam = "CrvRev"
            Case 8 ' Non-Tangent Curve
                Call TemplateCrvCom()
                TplNam = "CrvNon"
            Case 9 ' Report Header
                Call TemplateEndCom()
                TplNam = "Header"
            Case 10 ' Report Footer
                Call TemplateEndCom()
                TplNam = "Footer"
        End Select

        ' Only when keywords were added are the list and insert button enabled, with the first
        ' keyword preselected.
        If KeyWds.Items.Count > 0 Then
            KeyWds.Enabled = True
            KeyIns.Enabled = True
            KeyWds.SelectedIndex = 0
        End If

        ' Loads the template for the new TplNam. Resetting Modified afterwards keeps this
        ' programmatic load from counting as a user edit in SetRtb_Validated.
        DotNetSupp.GenRichTextBox.SetHtml(SetRtb, CStr(VarDic(TplNam)))
        SetRtb.Modified = False

    End Sub

    ''' <summary>
    ''' Keywords shared by the paragraphs that open a description, at a located point with alignment
    ''' and parcel details. Used by reference and boundary beginnings.
    ''' </summary>
    Private Sub TemplateBegCom()

        KeyWds.Items.Add("[AliName]      Alignment Name")
        KeyWds.Items.Add("[AliSide]      Alignment Side (Left/Right)")
        KeyWds.Items.Add("[AliStation]   Alignment Formatted Station")
        KeyWds.Items.Add("[AliOffset]    Alignment Offset Distance")
        KeyWds.Items.Add("[ParName]      Parcel Name")
        KeyWds.Items.Add("[ParDesc]      Parcel Description")
        KeyWds.Items.Add("[PntNorth]     Point North Coordinate")
        KeyWds.Items.Add("[PntEast]      Point East Coordinate")
        KeyWds.Items.Add("[PntDesc]      Point Description")

    End Sub

    ''' <summary>
    ''' Area and parcel keywords for boundary paragraphs. The boundary beginning paragraph combines
    ''' them with the beginning keywords.
    ''' </summary>
    Private Sub TemplateBndCom()

        KeyWds.Items.Add("[AreaSF]       Area in Square Feet")
        KeyWds.Items.Add("[AreaAC]       Area in Acres")
        KeyWds.Items.Add("[AreaSM]       Area in Square Meters")
        KeyWds.Items.Add("[AreaHE]       Area in Hectares")
        KeyWds.Items.Add("[ParName]      Parcel Name")
        KeyWds.Items.Add("[ParDesc]      Parcel Description")

    End Sub

    ' Complete list of curve commands

    Private Sub TemplateCrvCom()

        KeyWds.Items.Add("[AliName]      Alignment Name")
        KeyWds.Items.Add("[AliSide]      Alignment Side (Left/Right)")
        KeyWds.Items.Add("[AliStation]   Alignment Formatted Station")
        KeyWds.Items.Add("[AliOffset]    Alignment Offset Distance")
        KeyWds.Items.Add("[ArcLength]    Arc Length")
        KeyWds.Items.Add("[ArcLengthF]   ArcLength * (1/0.3048)")
        KeyWds.Items.Add("[ArcLengthM]   ArcLength / (1/0.3048)")
        KeyWds.Items.Add("[ArcLengthW]   Arc Length (Words)")
        KeyWds.Items.Add("[BrgCenBeg]    Bearing Radius Point to Begin")
        KeyWds.Items.Add("[BrgBegCen]    Bearing Begin to Radius Point")
        KeyWds.Items.Add("[BrgCenEnd]    Bearing Radius Point to End")
        KeyWds.Items.Add("[BrgBegInt]    Bearing Begin to Intersection (PC>PI)")
        KeyWds.Items.Add("[BrgIntEnd]    Bearing Intersection to End (PI>PC)")
        KeyWds.Items.Add("[CallNum]      Sequential Call Number")
        KeyWds.Items.Add("[CardMaj]      Cardinal Direction (4)")
        KeyWds.Items.Add("[CardMin]      Cardinal Direction (8) ")
        KeyWds.Items.Add("[CenNorth]     Center Point Northing")
        KeyWds.Items.Add("[CenEast]      Center Point Easting")
        KeyWds.Items.Add("[ChordBrg]     Chord Bearing")
        KeyWds.Items.Add("[ChordDis]     Chord Distance")
        KeyWds.Items.Add("[ChordDisF]    ChordDis * (1/0.3048)")
        KeyWds.Items.Add("[ChordDisM]    ChordDis / (1/0.3048)")
        KeyWds.Items.Add("[ChordNor]     Chord North Azimuth")
        KeyWds.Items.Add("[ChordSou]     Chord South Azimuth")
        KeyWds.Items.Add("[ConcDir]      Concave Direction")
        KeyWds.Items.Add("[ConcCardMaj]  Concave Cardinal (4)")
        KeyWds.Items.Add("[ConcCardMin]  Concave Cardinal (8)")
        KeyWds.Items.Add("[External]     External Distance")
        KeyWds.Items.Add("[IntAngle]     Interior Angle")
        KeyWds.Items.Add("[IntNorth]     Intersection Point Northing")
        KeyWds.Items.Add("[IntEast]      Intersection Point Easting")
        KeyWds.Items.Add("[MidOrd]       Middle Ordinate")
        KeyWds.Items.Add("[NorBegCen]    North Azimuth Begin to Radius Point")
        KeyWds.Items.Add("[NorCenEnd]    North Azimuth Radius Point to End")
        KeyWds.Items.Add("[ParName]      Parcel Name")
        KeyWds.Items.Add("[ParDesc]      Parcel Description")
        KeyWds.Items.Add("[PntNorth]     Point North Coordinate")
        KeyWds.Items.Add("[PntEast]      Point East Coordinate")
        KeyWds.Items.Add("[PntDesc]      Point Description")
        KeyWds.Items.Add("[Radius]       Arc Radius")
        KeyWds.Items.Add("[RadiusF]      Radius * (1/0.3048)")
        KeyWds.Items.Add("[RadiusM]      Radius / (1/0.3048)")
        KeyWds.Items.Add("[RadiusW]      Arc Radius (Words)")
        KeyWds.Items.Add("[RevNon]       Reverse / Nothing")
        KeyWds.Items.Add("[SouBegCen]    South Azimuth Begin to Radius Point")
        KeyWds.Items.Add("[SouCenEnd]    South Azimuth Radius Point to End")
        KeyWds.Items.Add("[Tangent]      Tangent Length")
        KeyWds.Items.Add("[TurningLR]    Turning Left/Right")

    End Sub

    ''' <summary>
    ''' Closure, date/time and drawing keywords for the report header and footer, which describe the
    ''' whole description rather than a single call.
    ''' </summary>
    Private Sub TemplateEndCom()

        KeyWds.Items.Add("[CloNor]       Closure North Difference")
        KeyWds.Items.Add("[CloEas]       Closure East Difference")
        KeyWds.Items.Add("[CloAzi]       Closing Azimuth")
        KeyWds.Items.Add("[CloDis]       Closure Error Distance")
        KeyWds.Items.Add("[CloTot]       Closure Total Distance")
        KeyWds.Items.Add("[CloRat]       Closure Ratio")
        KeyWds.Items.Add("[Date]         Process Date Short Format")
        KeyWds.Items.Add("[DateLong]     Process Date Long Format")
        KeyWds.Items.Add("[DwgName]      Active Drawing Name")
        KeyWds.Items.Add("[DwgPath]      Active Drawing Path")
        KeyWds.Items.Add("[ParName]      Parcel Name")
        KeyWds.Items.Add("[ParDesc]      Parcel Description")
        KeyWds.Items.Add("[Time]         Process Time Short Format")
        KeyWds.Items.Add("[TimeLong]     Process Time Long Format")

    End Sub

#Region "Parcel Legals"

    ''' <summary>
    ''' Holds a northing, an easting and a description string together as one value.
    ''' </summary>
    Private Structure PntDesRec
        Dim LocNor As Double
        Dim LocEas As Double
        Dim DesStr As String
    End Structure

#End Region

#Region "Variables / Dictionary"

    ''' <summary>
    ''' Writes each VarDic entry as two lines: the key wrapped in asterisks, then the value as text.
    ''' The file is UTF-8 and is overwritten, not appended to. VariablesImport reads this layout
    ''' back two lines at a time, so a value must stay on one line to keep the pairs aligned.
    ''' </summary>
    Public Sub VariablesExport(FilNam As String)

        Using WrtOut As New StreamWriter(FilNam, False, System.Text.Encoding.UTF8)

            For Each KeyRef As KeyValuePair(Of String, Object) In VarDic
                WrtOut.WriteLine("*" & KeyRef.Key & "*")
                WrtOut.WriteLine(VarDic(KeyRef.Key))
            Next

            WrtOut.Close()

        End Using

    End Sub

    Private Sub VariablesGet()

        VarDic.Clear()
        ' VariablesInit supplies the full key set, so a key missing from the registry still gets
        ' its default.
        VariablesInit()

        ' VarDic is copied because it is cleared and refilled inside the loop, and a dictionary
        ' cannot be changed while it is being enumerated.
        Dim VarCop As New Dictionary(Of String, Object)

        For Each FndRef As KeyValuePair(Of String, Object) In VarDic
            VarCop.Add(FndRef.Key, FndRef.Value)
        Next
        VarDic.Clear()

        For Each KeyRef As KeyValuePair(Of String, Object) In VarCop

            ' The full type name is cut to its last segment, for example System.Int32 to Int32, to
            ' match the Select Case labels below.
            Dim TypNam As String = DotNetSupp.GenStrings.SplitLast(VarCop(KeyRef.Key).GetType.ToString, ".") ' Record type

            ' The key's default value is passed along with the registry path MapWorks/LegWrtCfg,
            ' the same location VariablesPut writes to.
            Dim KeyVal As String = CStr(DotNetSupp.GenRegistry.RegGetValue(
                                            "MapWorks", "LegWrtCfg", KeyRef.Key,
                                            VarCop(KeyRef.Key))) ' Record value

            ' Renamed tokens are rewritten in every value read, so templates saved with the old
            ' names keep working. This also runs on non-template values, where the text simply
            ' does not contain them.
            KeyVal = KeyVal.Replace("[Azimuth]", "[NorAzi]") ' Handle the Azimuth to NorAzi change
            KeyVal = KeyVal.Replace("[ChordAzi]", "[ChordNor]") ' Handle the ChordAzi to ChordNor change

            Select Case TypNam
                Case "Boolean"
                    VarDic.Add(KeyRef.Key, DotNetSupp.GenStrings.ToBoolean(KeyVal.Trim))
                Case "Double"
                    VarDic.Add(KeyRef.Key, DotNetSupp.GenStrings.ToDouble(KeyVal.Trim))
                Case "Int32"
                    VarDic.Add(KeyRef.Key, DotNetSupp.GenStrings.ToInteger(KeyVal.Trim))
                Case "String"
                    ' Line breaks in string values become spaces here, while VariablesImport
                    ' removes them entirely.
                    VarDic.Add(KeyRef.Key, KeyVal.Replace(vbCrLf, " "))
                Case Else
                    VarDic.Add(KeyRef.Key, KeyVal)
            End Select

        Next

    End Sub

    ''' <summary>
    ''' Merges a file written by VariablesExport over the current settings. VariablesGet runs first,
    ''' so every known key exists with its proper type. File keys that VarDic does not know are
    ''' skipped, and keys missing from the file keep their registry or default value. Nothing is
    ''' written to the registry here; that needs VariablesPut.
    ''' </summary>
    Private Sub VariablesImport(FilNam As String)

        Call VariablesGet()

        Dim FilStr As String = System.IO.File.ReadAllText(FilNam, System.Text.Encoding.UTF8)

        ' Lines are split on CRLF by first turning each into a single marker character. Even
        ' entries are keys and odd entries are values.
        Dim FilLst As List(Of String) = New List(Of String)(FilStr.Replace(vbCrLf, "¦").Split("¦", StringSplitOptions.None))

        ' The loop visits key indexes 0, 2, 4 and so on. The guard skips a key that has no value
        ' after it. For example, "*RefEnd*", CRLF, "which...", CRLF splits into 3 entries; index 0
        ' forms a pair, and index 2 fails 3 < 3 and is ignored.
        For LstRef As Integer = 0 To FilLst.Count Step 2

            If LstRef + 1 < FilLst.Count Then

                ' Every asterisk in the key line is removed, which turns "*RefEnd*" back into
                ' RefEnd.
                Dim KeyStr As String = FilLst.Item(LstRef + 0).Trim.Replace("*", "")
                Dim KeyVal As String = FilLst.Item(LstRef + 1)

                KeyVal = KeyVal.Replace("[Azimuth]", "[NorAzi]") ' Handle the Azimuth to NorAzi change
                KeyVal = KeyVal.Replace("[ChordAzi]", "[ChordNor]") ' Handle the ChordAzi to ChordNor change

                If VarDic.ContainsKey(KeyStr) = True Then

                    ' The target type comes from the value already in VarDic, which VariablesGet
                    ' set from the defaults, not from anything in the file.
                    Select Case DotNetSupp.GenStrings.SplitLast(VarDic(KeyStr).GetType.ToString, ".")
                        Case "Boolean"
                            VarDic(KeyStr) = DotNetSupp.GenStrings.ToBoolean(KeyVal.Trim)
                        Case "Double"
                            VarDic(KeyStr) = DotNetSupp.GenStrings.ToDouble(KeyVal.Trim)
                        Case "Int32"
                            VarDic(KeyStr) = DotNetSupp.GenStrings.ToInteger(KeyVal.Trim)
                        Case "String"
                            KeyVal = DotNetSupp.GenStrings.ReplaceAll(KeyVal, vbCr, "")
                            KeyVal = DotNetSupp.GenStrings.ReplaceAll(KeyVal, vbLf, "")
                            VarDic(KeyStr) = KeyVal
                        Case Else
                            VarDic(KeyStr) = KeyVal
                    End Select

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills VarDic with every known key and its default. Each value's type (String, Integer,
    ''' Double, Boolean, or Char for BrgSec) is what VariablesGet and VariablesImport later parse
    ''' stored text into, so changing a default's type changes how saved values load.
    ''' </summary>
    Private Sub VariablesInit()

        VarDic.Clear()

        ' Template defaults are HTML fragments using b and i tags, with square-bracket tokens that
        ' match the keyword lists offered for each template kind.
        VarDic.Add("RefBeg", "<b>COMMENCING</b> at a <i>[PntDesc]</i> having coordinates of " &
                             "<b>N:[PntNorth]</b>, <b>E:[PntEast]</b>;")
        VarDic.Add("RefEnd", "which is the <b>POINT OF BEGINNING</b>.")
        VarDic.Add("BndBeg", "Beginning at a <i>[PntDesc]</i> having coordinates of " &
                             "<b>N:[PntNorth]</b>, <b>E:[PntEast]</b>;")
        VarDic.Add("BndEnd", "containing <b>[AreaSF]</b> square feet or <b>[AreaAC]</b> acres.")
        VarDic.Add("CrvTan", "thence in a [CardMin] direction with a tangent curve turning to the [TurningLR] " &
                             "with a radius of [Radius] feet, having a chord bearing of <b>[ChordBrg]</b> " &
                             "and a chord distance of <b>[ChordDis]</b>, having a central angle of [IntAngle] " &
                             "and an arc length of [ArcLength] to a <i>[PntDesc]</i>;")
        VarDic.Add("CrvCom", "thence in a [CardMin] direction with a compound tangent curve turning to the [TurningLR] " &
                             "with a radius of [Radius] feet, having a chord bearing of <b>[ChordBrg]</b> " &
                             "and a chord distance of <b>[ChordDis]</b>, having a central angle of [IntAngle] " &
                             "and an arc length of [ArcLength] to a <i>[PntDesc]</i>;")
        VarDic.Add("CrvRev", "thence in a [CardMin] direction with a reverse tangent curve turning to the [TurningLR] " &
                             "with a radius of [Radius] feet, having a chord bearing of <b>[ChordBrg]</b> " &
                             "and a chord distance of <b>[ChordDis]</b>, having a central angle of [IntAngle] " &
                             "and an arc length of [ArcLength] to a <i>[PntDesc]</i>;")
        VarDic.Add("CrvNon", "thence in a [CardMin] direction with a [RevNon] non-tangent curve turning to the [TurningLR] " &
                             "with a radius of [Radius] feet, having a chord bearing of <b>[ChordBrg]</b> " &
                             "and a chord distance of <b>[ChordDis]</b>, having a central angle of [IntAngle] " &
                             "and an arc length of [ArcLength] to a <i>[PntDesc]</i>;")
        VarDic.Add("LinSeg", "thence with a bearing of <b>[Bearing]</b> " &
                             "a distance of <b>[Distance]</b> feet to a <i>[PntDesc]</i>;")

        VarDic.Add("Header", "<b>Legal Description</b>")
        VarDic.Add("Footer", "This description was generated on [Date] at [Time], " &
                             "based on geometry in the drawing file [DwgPath][DwgName].")

        ' Generic Configuration Variables

        VarDic.Add("BrgNor", "N ") ' Bearing Starts With North
        VarDic.Add("BrgSou", "S ") ' Bearing Starts With South
        VarDic.Add("BrgEas", " E") ' Bearing Ends With East
        VarDic.Add("BrgWes", " W") ' Bearing Ends With West
        VarDic.Add("BrgDeg", "°") ' Bearing Degree Symbol
        VarDic.Add("BrgMin", "'") ' Bearing Minute Symbol
        VarDic.Add("BrgSec", """"c) ' Bearing Second Symbol
        VarDic.Add("DesCas", 0) ' Description Case Conversion Option (0=Normal,1=Upper,2=Title,3=Lower)
        VarDic.Add("DesRad", 5.0) ' Radial Search Distance For Point Descriptions
        VarDic.Add("DesSrc", 0) ' Single Point Search Option (0=Circular,1=Square)
        VarDic.Add("PrcAng", 0) ' Angular Precision
        VarDic.Add("PrcDis", 2) ' Distance Precision (2-Nearest Hundredth,3-Nearest Thousandth)
        VarDic.Add("PrcCrd", 2) ' Coordinate Precision (2-Nearest Hundredth,3-Nearest Thousandth)
        VarDic.Add("PrcAr1", 2) ' Standard Area Precision (2-Nearest Hundredth,3-Nearest Thousandth)
        VarDic.Add("PrcAr2", 3) ' Extended Area Precision (3-Nearest Thousandth,4-Nearest TenThousandth)
        VarDic.Add("UseCom", False) ' Output Is To Use Comma Separators
        VarDic.Add("HunWds", False) ' Use Hundred In Word Values
        VarDic.Add("LinBrk", 0) ' Line Breaks Option
        VarDic.Add("WrdBrg", False) ' Bearing Is To Use Words
        VarDic.Add("WrdDis", False) ' Distance Is To Use Words
        VarDic.Add("WrdCrd", False) ' Coordinate Is To Use Words
        VarDic.Add("WrdAr1", False) ' Standard Area Is To Use Words
        VarDic.Add("WrdAr2", False) ' Extended Area Is To Use Words
        VarDic.Add("RawOpt", 0) ' Area Output Option

        VarDic.Add("CrdNor", "northerly") ' Cardinal "North" Name
        VarDic.Add("CrdNoe", "northeasterly") ' Cardinal "Northeast" Name
        VarDic.Add("CrdEas", "easterly") ' Cardinal "East" Name
        VarDic.Add("CrdSoe", "southeasterly") ' Cardinal "Southeast" Name
        VarDic.Add("CrdSou", "southerly") ' Cardinal "South" Name
        VarDic.Add("CrdSow", "southwesterly") ' Cardinal "Southwest" Name
        VarDic.Add("CrdWes", "westerly") ' Cardinal "West" Name
        VarDic.Add("CrdNow", "northwesterly") ' Cardinal "Northwest" Name
        VarDic.Add("CrdOvr", False) ' Cardinal Overwrite Option On/Off

        VarDic.Add("EndStr", "the point of beginning.") ' Ending Statement
        ' This statement uses braces around its tokens rather than the square brackets used by the
        ' paragraph templates.
        VarDic.Add("PasStr", "(passing through a {PntDesc} at {Distance})") ' Passing Statement
        VarDic.Add("PoiChk", False) ' Verify Point Segment Prompt Is On Or Off
        VarDic.Add("TanTol", 2.5) ' Tangency Tolerance As A Linear Distance

    End Sub

    ''' <summary>
    ''' Writes every VarDic entry, with its current typed value, under MapWorks/LegWrtCfg.
    ''' VariablesGet reads the same location.
    ''' </summary>
    Public Sub VariablesPut()

        For Each KeyRef As KeyValuePair(Of String, Object) In VarDic
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "LegWrtCfg", KeyRef.Key, VarDic(KeyRef.Key))
        Next

    End Sub

#End Region

#Region "Paragraph Functions"

    ''' <summary>
    ''' Toggles bold on the selection. SelectionFont is Nothing when the selection spans more than
    ''' one font, so nothing happens then. A new Font is built with the single chosen style, which
    ''' means any italic or underline already on the selection is dropped.
    ''' </summary>
    Private Sub TplBld_Click(sender As Object, e As EventArgs) Handles TplBld.Click

        If SetRtb.SelectionFont IsNot Nothing Then
            Dim CurFnt As System.Drawing.Font = SetRtb.SelectionFont
            Dim NewFnt As System.Drawing.Font
            If SetRtb.SelectionFont.Bold Then
                NewFnt = New System.Drawing.Font(CurFnt.FontFamily, CurFnt.Size, FontStyle.Regular)
            Else
                NewFnt = New System.Drawing.Font(CurFnt.FontFamily, CurFnt.Size, FontStyle.Bold)
            End If
            SetRtb.SelectionFont = NewFnt
        End If

    End Sub

    Private Sub TplCpy_Click(sender As Object, e As EventArgs) Handles TplCpy.Click

        SetRtb.Copy()

    End Sub

    Private Sub TplCut_Click(sender As Object, e As EventArgs) Handles TplCut.Click

        SetRtb.Cut()

    End Sub

    ''' <summary>
    ''' Toggles italic the same way as bold. Any bold or underline on the selection is replaced, and
    ''' nothing happens when the selection mixes fonts.
    ''' </summary>
    Private Sub TplIta_Click(sender As Object, e As EventArgs) Handles TplIta.Click

        If SetRtb.SelectionFont IsNot Nothing Then
            Dim CurFnt As System.Drawing.Font = SetRtb.SelectionFont
            Dim NewFnt As System.Drawing.Font
            If SetRtb.SelectionFont.Italic Then
                NewFnt = New System.Drawing.Font(CurFnt.FontFamily, CurFnt.Size, FontStyle.Regular)
            Else
                NewFnt = New System.Drawing.Font(CurFnt.FontFamily, CurFnt.Size, FontStyle.Italic)
            End If
            SetRtb.SelectionFont = NewFnt
        End If

    End Sub

    Private Sub TplPst_Click(sender As Object, e As EventArgs) Handles TplPst.Click

        SetRtb.Paste()

    End Sub

    Private Sub TplRdo_Click(sender As Object, e As EventArgs) Handles TplRdo.Click

        SetRtb.Redo()

    End Sub

    ''' <summary>
    ''' TplUnd toggles underline, unlike TplUdo, which undoes. As with bold and italic, it sets a
    ''' single style and does nothing on a mixed-font selection.
    ''' </summary>
    Private Sub TplUnd_Click(sender As Object, e As EventArgs) Handles TplUnd.Click

        If SetRtb.SelectionFont IsNot Nothing Then
            Dim CurFnt As System.Drawing.Font = SetRtb.SelectionFont
            Dim NewFnt As System.Drawing.Font
            If SetRtb.SelectionFont.Underline Then
                NewFnt = New System.Drawing.Font(CurFnt.FontFamily, CurFnt.Size, FontStyle.Regular)
            Else
                NewFnt = New System.Drawing.Font(CurFnt.FontFamily, CurFnt.Size, FontStyle.Underline)
            End If
            SetRtb.SelectionFont = NewFnt
        End If

    End Sub

    ''' <summary>
    ''' Undoes the last editor change. Undo and redo act only on the rich-text box, not on VarDic,
    ''' until validation copies the text back.
    ''' </summary>
    Private Sub TplUdo_Click(sender As Object, e As EventArgs) Handles TplUdo.Click

        SetRtb.Undo()

    End Sub

#End Region

#End Region

End Class
