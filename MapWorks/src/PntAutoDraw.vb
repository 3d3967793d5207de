' Draws survey linework and symbol blocks into model space from points whose descriptions carry
' field codes, following a grid of per-code rules. Accept_Click gets points from a point group or
' a coordinate file, then runs one of several coding styles that turn descriptions into entries of
' "row¦closure¦point list". In that list, "{" and "}" mark runs of points to be drawn as arcs.
' Those entries become polylines, fit polylines, 3D polylines or splines, with optional offsets.
' Blocks are then inserted per point, and every new object is stamped with XData under AppNam so
' the next run can erase it. The grid rules are kept in a "¦"-delimited .adc file that LoadControl
' reads and TbrSav_Click writes, while the form options are saved to the registry on close and
' restored on load.
#Region "Imports"

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO

Imports DotNetSupp

#End Region ' Imports

Public Class PntAutoDraw

#Region "Module"

    'NOTE: Accept Button points to the Procedure for unloading the form in "Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click"

#End Region ' Module

#Region "Variables"

    ''' <summary>
    ''' Registered application name written as XData on every object Accept_Click creates; the
    ''' DelOld pass selects by this same name to erase the previous run's output, so objects stamped
    ''' under a different name would no longer be cleared.
    ''' </summary>
    Dim AppNam As String = "DSMW_AUTODRAW"

    ''' <summary>
    ''' Registry key section under which MainForm_FormClosing saves and MainForm_Load restores the
    ''' form options; it also names the help topic shown by ShoHlp_Click.
    ''' </summary>
    Dim ObjKey As String = "PntDrwAut"

#End Region ' Variables

#Region "Form Events"

    ''' <summary>
    ''' Builds all geometry inside one transaction. It gathers points, parses the descriptions with
    ''' the coding style named in PrcMth into EntLst, and optionally erases earlier output. It then
    ''' draws one curve per EntLst entry, inserts symbol blocks per point and stamps XData on
    ''' everything in ObjLst. The transaction is committed only at the end, so an exception part way
    ''' through leaves the drawing unchanged when the Using block disposes the uncommitted
    ''' transaction.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        ' Every later GetObject and AddNewlyCreatedDBObject call relies on this being the top
        ' transaction; it stays uncommitted on the "No Points Defined" path, so that path changes
        ' nothing.
        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Model space is opened for write once and receives every curve, offset curve and
            ' block reference appended below.
            Dim BTR As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            ' Flag shared by the curve-building styles: true while a "{" run has been opened and
            ' its closing "}" has not yet been written. It is declared once for the whole method
            ' and is not reset between grid rows in every style.
            Dim blnPol As Boolean
            ' Used only by the TGO style: true while a string has been started by an "S" token and
            ' not yet ended by F, C, CR or a new S.
            Dim blnChk As Boolean

            ' Stays empty when neither source option is checked or the file name fails IsValid,
            ' which drops through to the "No Points Defined" message.
            Dim PntLst As New List(Of SurveyPoint)
            'Build PntLst
            If OptGrp.Checked Then
                PntLst = Points.GetGroup(GrpLst.Text)
            ElseIf OptFil.Checked And GenStrings.IsValid(SvyFil.Text) Then
                ' The second argument is passed as an empty string.
                PntLst = PointSupport.PntFileRead(SvyFil.Text, "")
            End If

            ' Everything from parsing through commit runs only when at least one point was read;
            ' an empty group or file ends at the message below.
            If PntLst.Count > 0 Then
                ' Running counter that makes EntLst keys unique within a style: with Cnt = 12 and
                ' code "EP" the key is "00012¦EP". It is incremented after each entry is added, so
                ' two strings of the same code never collide.
                Dim Cnt As Integer = 0
                ' Current point being examined; reused by the parsing loops and by the block
                ' insertion loop.
                Dim Pnt As SurveyPoint
                ' Ids of every object created in this run, in creation order; the offset step
                ' reads its last element and the XData step stamps all of them.
                Dim ObjLst As New List(Of ObjectId)
                ' Maps an entry key to "row¦closure¦points", for example
                ' "3¦O¦101,102,{103,104,105},106". Row is the grid row supplying draw type, layer,
                ' color and linetype. Closure is normally the first letter of the ColCls text
                ' ("O", "C" for Close, "B" for BClose), though the FBK style stores the whole cell
                ' text. Only "C" makes the curve closed, while "B" asks PolyBldgClose for an extra
                ' closing vertex.
                Dim EntLst As New Dictionary(Of String, String)
                ' Offset distance per EntLst key; filled only by the CS style from "OH" tokens and
                ' applied after the matching curve is drawn.
                Dim OhdLst As New Dictionary(Of String, Double)
                Cursor = Cursors.WaitCursor
                ' Lets the wait cursor show before the long parsing and drawing work starts.
                GenSystem.DoEvents()
                ' Chooses the parser by the combo text; text matching none of the cases leaves
                ' EntLst empty, so only symbol blocks are placed.
                Select Case PrcMth.Text
                    Case "CS Style Coding"
                        ' CS preprocessing rewrites each description in place before any row is
                        ' examined. "+7" is removed and "-7" becomes the separate token "CLO", so
                        ' "EP-7" becomes "EP CLO". An "NE" token sets that point's elevation to 0,
                        ' and these changes persist into drawing and block insertion.
                        For I As Integer = 0 To PntLst.Count - 1
                            If GenStrings.IsValid(PntLst(I).RawDescription) Then
                                PntLst(I).RawDescription = PntLst(I).RawDescription.Replace("+7", "")
                                PntLst(I).RawDescription = PntLst(I).RawDescription.Replace("-7", " CLO")
                                Dim Cds As New List(Of String)(PntLst(I).RawDescription.Trim.ToUpper.Split(" "))
                                If Cds.Contains("NE") Then
                                    PntLst(I).Elevation = 0
                                End If
                            End If
                        Next I

                        ' The progress maximum equals the number of iterations of the next loop,
                        ' which stops before the last grid row (the new-row placeholder).
                        ProgressInit(ActEdt, "Evaluating:", WrkGrd.Rows.Count - 1)
                        ' For each enabled row, every point is scanned in file order; points whose
                        ' space-separated tokens include the row's code are appended to TmpPts,
                        ' and END, CLO and RECT tokens end the current string.
                        For R As Integer = 0 To WrkGrd.Rows.Count - 2
                            If WrkGrd("ColTog", R).Value = True Then
                                Dim TmpCls As String = "N"
                                Dim ColKey As String = ""
                                Dim TmpPts As String = ""
                                Dim Code As String = WrkGrd("ColCod", R).Value.ToString.ToUpper
                                TmpCls = WrkGrd("ColCls", R).Value.ToString.ToUpper
                                ' Key for the string now being collected; it is rebuilt with the
                                ' next Cnt each time a string is finished so later strings of the
                                ' same code get fresh keys.
                                ColKey = Cnt.ToString("00000") + "¦" + Code
                                ' Rows with an empty draw type produce no linework, although their
                                ' symbols are still inserted later.
                                If GenStrings.IsValid(WrkGrd("ColDrw", R).Value.ToString) Then
                                    Dim BldClose As Boolean = False
                                    For J As Integer = 0 To PntLst.Count - 1
                                        Pnt = PntLst(J)
                                        If GenStrings.IsValid(Pnt.RawDescription) Then
                                            Dim Cds As New List(Of String)(Pnt.RawDescription.Trim.ToUpper.Split(" "))
                                            If Cds.Contains(Code) Then
                                                Dim PntTmp As String = Pnt.Point
                                                ' An END token adds this point and finishes the
                                                ' string as open ("O"), overriding the row's closure
                                                ' setting.
                                                If Cds.Contains("END") Then
                                                    TmpPts += IIf(GenStrings.IsValid(TmpPts), ",", "")
                                                    TmpPts += PntTmp
                                                    BldClose = True
                                                    TmpCls = "O"
                                                Else
                                                    ' CLO closes the string only when it is the first
                                                    ' token, or directly follows the code or "PT". "CLO
                                                    ' EP" and "EP CLO" both close, while "EP 5 CLO" just
                                                    ' adds the point and keeps collecting.
                                                    If Cds.Contains("CLO") Then
                                                        Dim ClsDex As Integer = Cds.IndexOf("CLO")
                                                        If ClsDex = 0 Then
                                                            TmpCls = "C"
                                                            BldClose = True
                                                        ElseIf ClsDex > 0 Then
                                                            If Cds(ClsDex - 1).Equals(Code) Then
                                                                TmpCls = "C"
                                                                BldClose = True
                                                            ElseIf Cds(ClsDex - 1).Equals("PT") Then
                                                                TmpCls = "C"
                                                                BldClose = True
                                                            End If
                                                        End If
                                                    ElseIf Cds.Contains("RECT") Then
                                                        TmpCls = "B"
                                                        BldClose = True
                                                    End If
                                                    ' A token such as "OH2.5" records an offset of 2.5
                                                    ' for the current string; only the first OH seen for
                                                    ' a key is kept.
                                                    For Each Txt As String In Cds
                                                        If Txt.StartsWith("OH") Then
                                                            If Not OhdLst.ContainsKey(ColKey) Then
                                                                Dim Dis As Double = 0
                                                                Dis = GenStrings.ToDouble(Txt.Replace("OH", ""))
                                                                OhdLst.Add(ColKey, Dis)
                                                            End If
                                                        End If
                                                    Next Txt
                                                    ' PT ends an open curve by appending "}" to this
                                                    ' point. If the same point also has PC, it closes
                                                    ' the old run and starts the next one. With blnPol
                                                    ' true and point 7 carrying "PT PC", TmpPts gains
                                                    ' ",7}", then PntTmp is reset to "7". The PC block
                                                    ' makes it "{7", so point 7 ends one arc and begins
                                                    ' the next.
                                                    If Cds.Contains("PT") Then
                                                        If blnPol Then
                                                            PntTmp += "}"
                                                            If Cds.Contains("PC") Then
                                                                TmpPts += "," + PntTmp
                                                                PntTmp = PntTmp.Replace("{", "").Replace("}", "")
                                                            End If
                                                            blnPol = False
                                                        End If
                                                    End If
                                                    ' PC opens a curve run with "{" unless one is
                                                    ' already open.
                                                    If Cds.Contains("PC") Then
                                                        If Not blnPol Then
                                                            PntTmp = "{" + PntTmp
                                                            blnPol = True
                                                        End If
                                                    End If
                                                    ' A comma is added only when TmpPts already holds
                                                    ' points, so the list never starts with a separator
                                                    ' here.
                                                    TmpPts += IIf(GenStrings.IsValid(TmpPts), ",", "")
                                                    TmpPts += PntTmp
                                                End If
                                            End If
                                        End If
                                        ' Saves the finished string under its key, then resets the
                                        ' key, the list and the closure back to the row's setting
                                        ' so collecting continues with a new string.
                                        If BldClose Then
                                            EntLst.Add(ColKey, R.ToString + "¦" + TmpCls.Substring(0, 1) + "¦" + TmpPts)
                                            Cnt += 1
                                            ColKey = Cnt.ToString("00000") + "¦" + Code
                                            BldClose = False
                                            TmpPts = ""
                                            TmpCls = WrkGrd("ColCls", R).Value.ToString.ToUpper
                                        End If
                                    Next J
                                    ' A string still open after the last point is saved with
                                    ' whatever closure TmpCls holds at that moment.
                                    If GenStrings.IsValid(TmpPts) Then
                                        EntLst.Add(ColKey, R.ToString + "¦" + TmpCls.Substring(0, 1) + "¦" + TmpPts)
                                        BldClose = False
                                        Cnt += 1
                                    End If
                                End If
                            End If
                            ProgressBump(ActEdt)
                        Next R
                        ProgressStop(ActEdt)
                    ' EP style: a description such as "EP.1.2" is split on dots. The first part
                    ' must equal the row's code and each later part is a string number, so that
                    ' point joins strings EP-1 and EP-2. A trailing "-" on the description starts
                    ' a curve through the previous point, "+" closes the string and "!" ends it
                    ' open. Once a key has been ended, later points for it are collected in DupLst
                    ' instead of being added.
                    Case "EP Style Coding"
                        ' Name of the last point added by this style, whatever its key; the "-"
                        ' handling uses it as the first point of the curve.
                        Dim PncBeg As String = ""
                        ' Keys already ended by "+" or "!"; a point naming one of these keys is
                        ' reported as a duplicate rather than drawn.
                        Dim UsdLst As New List(Of String)
                        Dim DupLst As New List(Of String)
                        ' Every key started in this run, echoed alongside the duplicates.
                        Dim UsdCdl As New List(Of String)

                        For R As Integer = 0 To WrkGrd.Rows.Count - 2
                            If WrkGrd("ColTog", R).Value = True AndAlso GenStrings.IsValid(WrkGrd("ColDrw", R).Value.ToString) Then
                                Dim Cls As String = WrkGrd("ColCls", R).Value.ToString.Substring(0, 1)
                                ' Dots are removed from the grid code so it can be compared with
                                ' the first dot-separated part of a description.
                                Dim Cde As String = WrkGrd("ColCod", R).Value.ToString.ToUpper.Replace(".", "")
                                For Each Pnt1 As SurveyPoint In PntLst
                                    Dim Txt As String = Pnt1.RawDescription
                                    If GenStrings.IsValid(Txt) Then
                                        ' The suffix markers are stripped only from this copy; the
                                        ' checks below read the trailing character of the
                                        ' unmodified RawDescription.
                                        Txt = DotNetSupp.GenStrings.RemoveChars(Txt, "+-!/")
                                        Dim Spl As New List(Of String)(Txt.ToUpper.Split("."))
                                        ' A description must have at least one string number after
                                        ' the code to take part; a bare "EP" is ignored by this
                                        ' style.
                                        If Spl(0).Equals(Cde.ToUpper) AndAlso Spl.Count > 1 Then
                                            For S1 As Integer = 1 To Spl.Count - 1
                                                Spl(S1) = DotNetSupp.GenStrings.StripNonNumber(Spl(S1), True)
                                            Next S1
                                            For S1 As Integer = 1 To Spl.Count - 1
                                                Dim Key As String = Cde + "-" + Spl(S1)
                                                If Not UsdLst.Contains(Key) Then
                                                    Dim Tmp As String
                                                    Tmp = Pnt1.Point.ToString
                                                    If Not EntLst.ContainsKey(Key) Then
                                                        ' A new entry ends with "¦" and holds no points yet;
                                                        ' the EndsWith("¦") test below relies on this to
                                                        ' avoid a leading comma.
                                                        EntLst.Add(Key, R.ToString + "¦" + Cls + "¦")
                                                        UsdCdl.Add(Key)
                                                    End If
                                                    If Not EntLst(Key).EndsWith("¦") Then
                                                        EntLst(Key) += ","
                                                    End If
                                                    EntLst(Key) += Tmp
                                                    ' A curve opened by the previous "-" point is closed
                                                    ' after this point, so each "-" produces a
                                                    ' three-point run: previous point, the "-" point and
                                                    ' the next point.
                                                    If blnPol Then
                                                        EntLst(Key) += "}"
                                                        blnPol = False
                                                    End If
                                                    ' Places "{" before PncBeg. With "5¦O¦1,2,3", PncBeg
                                                    ' = "2" and point 3 ending in "-", the entry becomes
                                                    ' "5¦O¦1,{2,3", and the next point 4 closes it as
                                                    ' "{2,3,4}". If the previous point ended a curve, as
                                                    ' in "{2,3,4},5", the trailing 5 is rewritten to
                                                    ' "{4,5", reusing 4 as the new curve's start.
                                                    If Pnt1.RawDescription.EndsWith("-") Then
                                                        If EntLst(Key).EndsWith("}," & Tmp) Then
                                                            EntLst(Key) = EntLst(Key).Substring(0, EntLst(Key).Length - Tmp.Length) + "{" + PncBeg + "," + Tmp
                                                        ElseIf EntLst(Key).EndsWith("," & PncBeg & "," & Tmp) OrElse EntLst(Key).EndsWith("¦" & PncBeg & "," & Tmp) Then
                                                            EntLst(Key) = EntLst(Key).Insert(EntLst(Key).Length - Tmp.Length - 1 - PncBeg.Length, "{")
                                                        End If
                                                        blnPol = True
                                                    End If
                                                    If Pnt1.RawDescription.EndsWith("+") Then
                                                        ' "+" turns the closure letter to "C" by replacing
                                                        ' "¦" + Cls + "¦", so "3¦O¦..." becomes "3¦C¦...",
                                                        ' and also ends the key.
                                                        EntLst(Key) = EntLst(Key).Replace("¦" & Cls & "¦", "¦C¦")
                                                        GenStrings.CheckAdd(UsdLst, Key)
                                                    ElseIf Pnt1.RawDescription.EndsWith("!") Then
                                                        GenStrings.CheckAdd(UsdLst, Key)
                                                    End If
                                                    PncBeg = Tmp
                                                Else
                                                    GenStrings.CheckAdd(DupLst, Key)
                                                End If
                                            Next S1
                                        End If
                                    End If
                                Next Pnt1
                            End If
                        Next R
                        ' Used and duplicate keys are echoed, sorted, only when at least one
                        ' duplicate occurred.
                        If DupLst.Count > 0 Then
                            UsdCdl.Sort()
                            DupLst.Sort()
                            EchoString(ActEdt, vbCrLf + "DS> Used: " + GenStrings.Joined(UsdCdl, ", "), True)
                            EchoString(ActEdt, vbCrLf + "DS> Dups: " + GenStrings.Joined(DupLst, ", "), True)
                        End If
                    ' FBK style loops over points first and grid rows second. A token matching a
                    ' row's code with the Like operator, so grid codes may contain wildcards, adds
                    ' the point to the entry keyed by that exact token. C3 and MCS/MCE mark curve
                    ' runs, and a "C" token closes the entry that last received a point.
                    Case "FBK Style Coding"
                        Dim PncBeg As String = ""
                        Dim PncInc As String = ""
                        Dim PncCnt As Integer = 0
                        Dim PncMax As Integer = 0
                        Dim PncTyp As String = "O"
                        blnPol = False
                        For I As Integer = 0 To PntLst.Count - 1
                            Pnt = PntLst(I)
                            If GenStrings.IsValid(Pnt.RawDescription) Then
                                ' Double spaces are reduced so the split yields fewer empty
                                ' tokens.
                                Dim Rwd As New List(Of String)(Pnt.RawDescription.Replace("  ", " ").Split(" "))
                                ' C3 makes this point and the next two matched points one curve
                                ' run (PncMax = 3).
                                If Rwd.Contains("C3") Then
                                    blnPol = True
                                    PncCnt = 1
                                    PncMax = 3
                                ElseIf Rwd.Contains("MCS") Then
                                    blnPol = True
                                    PncCnt = 1
                                    For P As Integer = I To PntLst.Count - 1
                                        Dim Rwd1 As New List(Of String)(PntLst(P).RawDescription.Split(" "))
                                        If Rwd1.Contains("MCE") Then
                                            PncMax = P - I + 1
                                            Exit For
                                        End If
                                    Next P
                                End If
                                For R As Integer = 0 To WrkGrd.Rows.Count - 2
                                    If WrkGrd("ColTog", R).Value = True Then
                                        ' The whole ColCls text (for example "Open") is stored as
                                        ' the closure field, so only the "C" replacement below
                                        ' gives a closed curve in this style.
                                        PncTyp = WrkGrd("ColCls", R).Value
                                        Dim Cde As String = WrkGrd("ColCod", R).Value.ToString.ToUpper
                                        If GenStrings.IsValid(WrkGrd("ColDrw", R).Value.ToString.ToUpper) Then
                                            For Each Txt As String In Rwd
                                                ' Only the first matching token per row is used
                                                ' (Exit For), but later rows can still match other
                                                ' tokens of the same description.
                                                If Txt Like Cde Then
                                                    Dim PntTmp As String = Pnt.Point
                                                    ' The first point of a run gets "{", middle points
                                                    ' only advance PncCnt, and the point where PncCnt
                                                    ' reaches PncMax gets "}" and ends the run.
                                                    If blnPol Then
                                                        If PncCnt = 1 Then
                                                            PntTmp = "{" + PntTmp
                                                            PncCnt += 1
                                                        ElseIf PncCnt = PncMax Then
                                                            PntTmp += "}"
                                                            blnPol = False
                                                        Else
                                                            PncCnt += 1
                                                        End If
                                                    End If
                                                    If EntLst.ContainsKey(Txt) Then
                                                        PncInc = EntLst(Txt) + "," + PntTmp
                                                        EntLst(Txt) = PncInc
                                                        PncBeg = Txt
                                                        Exit For
                                                    Else
                                                        PncBeg = Txt
                                                        EntLst.Add(Txt, R.ToString + "¦" + PncTyp + "¦" + PntTmp)
                                                        Exit For
                                                    End If
                                                End If
                                            Next Txt
                                        End If
                                    End If
                                Next R
                                ' Closes the entry that most recently received a point by
                                ' replacing the stored closure text with "C"; the entry is removed
                                ' and re-added under the same key with the new value.
                                If Rwd.Contains("C") AndAlso GenStrings.IsValid(PncBeg) Then
                                    Dim Ent As String = EntLst(PncBeg)
                                    EntLst.Remove(PncBeg)
                                    PncInc = Ent.Replace("¦" + PncTyp + "¦", "¦C¦")
                                    EntLst.Add(PncBeg, PncInc)
                                End If
                            End If
                        Next I
                    ' Generic Connect: each enabled row gathers every point whose tokens contain
                    ' its code, in point order, into a single string with the row's closure; there
                    ' is no curve or break handling.
                    Case "Generic Connect"
                        For R As Integer = 0 To WrkGrd.Rows.Count - 2
                            If WrkGrd("ColTog", R).Value = True Then
                                Dim TmpCls As String = ""
                                Dim ColKey As String = ""
                                Dim TmpPts As String = ""
                                Dim Code As String = WrkGrd("ColCod", R).Value.ToString.ToUpper
                                TmpCls = WrkGrd("ColCls", R).Value.ToString.ToUpper
                                ColKey = Cnt.ToString("00000") + "¦" + Code
                                If GenStrings.IsValid(WrkGrd("ColDrw", R).Value.ToString) Then
                                    For J As Integer = 0 To PntLst.Count - 1
                                        Pnt = PntLst(J)
                                        If GenStrings.IsValid(Pnt.RawDescription) Then
                                            Dim Cds As New List(Of String)(Pnt.RawDescription.Trim.ToUpper.Split(" "))
                                            If Cds.Contains(Code) Then
                                                Dim PntTmp As String = Pnt.Point
                                                TmpPts += IIf(GenStrings.IsValid(TmpPts), ",", "")
                                                TmpPts += PntTmp
                                            End If
                                        End If
                                    Next J
                                    If GenStrings.IsValid(TmpPts) Then
                                        EntLst.Add(ColKey, R.ToString + "¦" + TmpCls.Substring(0, 1) + "¦" + TmpPts)
                                        Cnt += 1
                                    End If
                                End If
                            End If
                        Next R
                    ' SDMS style needs the coordinate file name even when the points came from a
                    ' group, because the file is read a second time for its feature lines.
                    Case "SDMS Figure Code"
                        If GenStrings.IsValid(SvyFil.Text) Then
                            Dim Key As String = ""
                            ' The point list is handed to Points.Add before the features are read.
                            Points.Add(PntLst, True, "")
                            Dim FeatLst As Dictionary(Of String, String) = New Dictionary(Of String, String)
                            For Each SurPnt As SurveyPoint In PntLst
                                ' Each point's extended fields are read: "FE" replaces its
                                ' description and "FG" names the feature it belongs to, with
                                ' points appended to that feature's list in point order.
                                Dim Dic As Dictionary(Of String, String) = SurPnt.Extended
                                If Dic IsNot Nothing AndAlso Dic.Count > 0 Then
                                    If Dic.ContainsKey("FE") Then
                                        SurPnt.RawDescription = Dic("FE")
                                    End If
                                    If Dic.ContainsKey("FG") Then
                                        Key = Dic("FG")
                                        If GenStrings.IsValid(Key) Then
                                            If Not FeatLst.ContainsKey(Key) Then
                                                FeatLst.Add(Key, SurPnt.Point)
                                            Else
                                                FeatLst(Key) += "," + SurPnt.Point
                                            End If
                                        End If
                                    End If
                                End If
                            Next SurPnt
                            ' Second pass over the raw file. An "FE:" line sets the current
                            ' feature name, and each following "PL:" line holds a point range that
                            ' RangeList expands. The expanded names are appended to that feature's
                            ' list.
                            Using sr As StreamReader = New StreamReader(SvyFil.Text, System.Text.Encoding.Default)
                                While sr.Peek >= 0
                                    Dim Txt As String
                                    Txt = sr.ReadLine.Trim
                                    If Txt.StartsWith("FE:") Then
                                        ' Key keeps its last value between lines, so "PL:" lines
                                        ' before any "FE:" line go to the last FG name seen in the
                                        ' first pass.
                                        Key = Txt.Substring(3)
                                    ElseIf Txt.StartsWith("PL:") Then
                                        Txt = Txt.Substring(3)
                                        Dim Tmp1 As String = Join(Points.RangeList(Txt).ToArray, ",")
                                        If Not FeatLst.ContainsKey(Key) Then
                                            FeatLst.Add(Key, Tmp1)
                                        Else
                                            FeatLst(Key) += "," + Tmp1
                                        End If
                                    End If
                                End While
                                sr.Close()
                            End Using

                            'Check for existance of rows
                            For Each Itm As KeyValuePair(Of String, String) In FeatLst
                                Dim Chk1 As Integer = -1
                                For R As Integer = 0 To WrkGrd.RowCount - 1
                                    If WrkGrd("ColCod", R).Value = Itm.Key Then
                                        Chk1 = R
                                        Exit For
                                    End If
                                Next R

                                'If not found then create a new row
                                If Chk1 = -1 Then
                                    Dim Pnt1 As SurveyPoint
                                    Dim Ele1 As Integer
                                    Dim Ele2 As New List(Of Double)
                                    For Each TmpStr As String In Points.RangeList(Itm.Value)
                                        Ele1 = PointList.IndexOf(PntLst, TmpStr)
                                        If Ele1 > -1 Then
                                            Pnt1 = PntLst(Ele1)
                                            Ele2.Add(Pnt1.Location.Z)
                                        End If
                                    Next TmpStr
                                    ' Values follow the .adc column order, with booleans in
                                    ' columns 0 and 6; the RowsAdded handler also fires, and the
                                    ' next line overrides its default draw type.
                                    Chk1 = WrkGrd.Rows.Add(True, Itm.Key, "", "", "", "Open", False, "", "", "", "")
                                    WrkGrd("ColDrw", Chk1).Value = IIf(DotNetSupp.GenDouble.IsFlat(Ele2), "2DPoly", "3DPoly")
                                End If

                                ' SDMS entries are always open ("O"), keyed by the feature name,
                                ' which is unique because FeatLst keys are unique.
                                EntLst.Add(Itm.Key, CStr(Chk1) + "¦" + "O" + "¦" + Itm.Value)
                                Cnt += 1
                            Next Itm
                        Else
                            MsgBox("Data File Not Found", MsgBoxStyle.Exclamation, Text)
                        End If
                    ' TGO style, per enabled row. After the code, "S" starts a string and "F"
                    ' finishes it, while "C" closes it and "CR" gives a building close. "SC"
                    ' starts a curve when it is at most two tokens after the code, and "FC"
                    ' finishes a curve. "JTP" followed by a point name restarts the list from that
                    ' point. Points seen while no string is open are ignored.
                    Case "TGO Style Coding"
                        blnPol = False
                        Dim PntTmp As String = ""
                        Dim TmpCls As String = ""
                        Dim PntEnd As String = ""
                        Dim TmpPts As String = ""
                        For R As Integer = 0 To WrkGrd.Rows.Count - 2
                            If WrkGrd("ColTog", R).Value = True Then
                                Dim Code As String = WrkGrd("ColCod", R).Value.ToString.ToUpper
                                TmpCls = WrkGrd("ColCls", R).Value.ToString.ToUpper
                                If GenStrings.IsValid(WrkGrd("ColDrw", R).Value.ToString) Then
                                    For I As Integer = 0 To PntLst.Count - 1
                                        Pnt = PntLst(I)
                                        If GenStrings.IsValid(Pnt.RawDescription) Then
                                            Dim Cds As New List(Of String)(Pnt.RawDescription.Trim.ToUpper.Split(" "))
                                            If Cds.Contains(Code) Then
                                                ' A new "S" directly after the code while a string
                                                ' is open first saves the open string, closing any
                                                ' unfinished curve with "}".
                                                If blnChk And Cds.Contains("S") AndAlso Cds.IndexOf("S") = Cds.IndexOf(Code) + 1 Then
                                                    blnChk = False
                                                    If blnPol And Not TmpPts.EndsWith("}") Then
                                                        TmpPts += "}"
                                                    End If
                                                    If GenStrings.IsValid(TmpPts) Then
                                                        EntLst.Add(PntEnd, R.ToString + "¦" + TmpCls.Substring(0, 1) + "¦" + TmpPts)
                                                    End If
                                                End If
                                                ' Starting a string assigns the next key and clears
                                                ' the list; the key is taken from Cnt before it is
                                                ' incremented.
                                                If Not blnChk AndAlso Cds.Contains("S") Then
                                                    PntEnd = Cnt.ToString("00000") + "¦" + Code
                                                    TmpPts = ""
                                                    blnPol = False
                                                    blnChk = True
                                                    Cnt += 1
                                                End If
                                                If blnChk Then
                                                    PntTmp = Pnt.Point
                                                    ' The token after JTP replaces everything collected
                                                    ' so far, and this point is then appended after it.
                                                    If Cds.Contains("JTP") Then
                                                        TmpPts = Cds(Cds.IndexOf("JTP") + 1)
                                                    End If
                                                    ' Curve start. When a curve is already open, or this
                                                    ' point also has FC, the open curve is ended at this
                                                    ' point and a new one begins there. With "1,{2,3"
                                                    ' and point 4 carrying SC, the list becomes
                                                    ' "1,{2,3,4},{4". With no open curve, "1,2" becomes
                                                    ' "1,2,{3".
                                                    If Cds.Contains("SC") AndAlso Cds.IndexOf("SC") - Cds.IndexOf(Code) <= 2 Then
                                                        If blnPol Or Cds.Contains("FC") Then
                                                            TmpPts += "," + PntTmp + "}"
                                                        End If
                                                        If GenStrings.IsValid(TmpPts) Then
                                                            TmpPts += IIf(GenStrings.IsValid(TmpPts), ",", "")
                                                        End If
                                                        TmpPts += "{"
                                                        blnPol = True
                                                    End If
                                                    ' A comma is added only when the list does not
                                                    ' already end in a separator or "{", so a freshly
                                                    ' opened run reads "{3" rather than "{,3".
                                                    If Not TmpPts.EndsWith("¦") AndAlso Not TmpPts.EndsWith(",") AndAlso Not TmpPts.EndsWith("{") Then
                                                        TmpPts += IIf(GenStrings.IsValid(TmpPts), ",", "")
                                                    End If
                                                    TmpPts += PntTmp
                                                    If Cds.Contains("FC") Then
                                                        TmpPts += "}"
                                                        blnPol = False
                                                    End If
                                                    ' "C" saves the string as closed and stops
                                                    ' collection until the next "S"; "CR" does the same
                                                    ' with the building close.
                                                    If Cds.Contains("C") Then
                                                        If GenStrings.IsValid(TmpPts) Then
                                                            EntLst.Add(PntEnd, R.ToString + "¦" + "C" + "¦" + TmpPts)
                                                        End If
                                                        blnChk = False
                                                    End If
                                                    If Cds.Contains("CR") Then
                                                        If GenStrings.IsValid(TmpPts) Then
                                                            EntLst.Add(PntEnd, R.ToString + "¦" + "B" + "¦" + TmpPts)
                                                        End If
                                                        blnChk = False
                                                    End If
                                                    ' "F" must directly follow the code; it ends any
                                                    ' open curve and saves the string with the row's
                                                    ' closure.
                                                    If Cds.Contains("F") AndAlso Cds.IndexOf("F") = Cds.IndexOf(Code) + 1 Then
                                                        If blnPol And Not TmpPts.EndsWith("}") Then
                                                            TmpPts += "}"
                                                        End If
                                                        If GenStrings.IsValid(TmpPts) Then
                                                            EntLst.Add(PntEnd, R.ToString + "¦" + TmpCls.Substring(0, 1) + "¦" + TmpPts)
                                                        End If
                                                        blnChk = False
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next I
                                End If
                                ' A string still open when the row's points run out is saved with
                                ' the row's closure.
                                If blnChk Then
                                    If blnPol And Not TmpPts.EndsWith("}") Then
                                        TmpPts += "}"
                                    End If
                                    If GenStrings.IsValid(TmpPts) Then
                                        EntLst.Add(PntEnd, R.ToString + "¦" + TmpCls.Substring(0, 1) + "¦" + TmpPts)
                                    End If
                                End If
                                blnChk = False
                            End If
                        Next R
                End Select

                'Remove previous geometry
                If DelOld.Checked Then
                    Dim FltLst As New List(Of TypedValue)
                    FltLst.Add(New TypedValue(1001, AppNam))
                    Dim SelRes As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(FltLst.ToArray))
                    If SelRes.Value IsNot Nothing Then
                        ObjectErase(ActDbs, New List(Of ObjectId)(SelRes.Value.GetObjectIds))
                    End If
                End If

                'flatten and close 
                Dim Ang1 As Double = GenStrings.ToDouble(MidOrd.Text)
                ' Each entry is split on "¦" into its grid row index, closure letter and
                ' comma-separated point list, and the row's draw type, flatten flag, layer, color
                ' and linetype are read.
                For Each EntTmp As KeyValuePair(Of String, String) In EntLst
                    Dim Ent As String = EntTmp.Value
                    Dim Txt As New List(Of String)(Ent.Split("¦"))
                    GenDateTime.DateTimeKey(Nothing)
                    ' The row index is converted implicitly from text.
                    Dim Ky2 As Integer = Txt(0)
                    Dim Ent2 As String = Txt(1)
                    ' Uppercased so the grid items ("2DPoly", "3DPolyArc", ...) match the Select
                    ' Case labels below.
                    Dim Drw As String = WrkGrd("ColDrw", Ky2).Value.ToString.ToUpper
                    ' Elevations are flattened when Flatten All is checked or the row's column 6
                    ' box is ticked.
                    Dim HgtOne As String = IIf(FltAll.Checked, "Y", IIf(WrkGrd("ColFlt", Ky2).Value = True, "Y", "N"))
                    Dim Layr1 As String = WrkGrd("ColLay", Ky2).Value
                    Dim Colr1 As String = WrkGrd("ColCol", Ky2).Value
                    Dim Ltyp1 As String = WrkGrd("ColLtp", Ky2).Value
                    ' Only the letter "C" closes here; "B" may still set Closed after the
                    ' building-close point is found.
                    Dim Closed As Boolean = IIf(Ent2 = "C", True, False)
                    Dim PntLn As New List(Of String)(Txt(2).Split(","))
                    If PntLn.Count > 0 Then
                        Dim Pnt2 As New List(Of Point3d)
                        Dim Hgt2 As New List(Of Double)
                        Dim Pnt3 As New List(Of Point3d)
                        ' Without any "{" every point is a straight vertex with bulge 0, and Pnt3
                        ' stays empty so 3DPolyArc falls back to Pnt2.
                        If Not Ent.Contains("{") Then
                            For Each PntTmp As String In PntLn
                                PntTmp = PntTmp.Replace("{", "").Replace("}", "")
                                Pnt2.Add(PointList.LocationOf(PntLst, PntTmp))
                                Hgt2.Add(0)
                            Next PntTmp
                        Else
                            ' Brace-free names at the same indices as PntLn: PntLn keeps the
                            ' braces to find run limits, while PntTmp is used for point lookups.
                            Dim PntTmp As New List(Of String)(PntLn.Count)
                            For Each PntGrp As String In PntLn
                                PntTmp.Add(PntGrp.Replace("{", "").Replace("}", ""))
                            Next PntGrp
                            For I As Integer = 0 To PntLn.Count - 1
                                Dim Pt1 As String = PntLn(I)
                                ' A run spans from an element starting with "{" to the next
                                ' element ending with "}". When none follows, E1 stays 0 and the
                                ' opening point adds no vertex.
                                If Pt1.StartsWith("{") Then
                                    Dim B1 As Integer = I
                                    Dim E1 As Integer = 0
                                    For I1 As Integer = I + 1 To PntLn.Count - 1
                                        If PntLn(I1).EndsWith("}") Then
                                            E1 = I1
                                            Exit For
                                        End If
                                    Next I1
                                    If E1 > 0 Then
                                        Dim Cnt1 = E1 - B1 + 1
                                        If Cnt1 > 2 Then
                                            Dim Arc As New CircularArc3d
                                            If Cnt1 = 3 Then
                                                Dim PtA As Point3d = PointList.LocationOf(PntLst, PntTmp(I + 0))
                                                Dim PtB As Point3d = PointList.LocationOf(PntLst, PntTmp(I + 1))
                                                Dim PtC As Point3d = PointList.LocationOf(PntLst, PntTmp(I + 2))
                                                Arc = New CircularArc3d(PtA, PtB, PtC)
                                            Else
                                                Dim PntArc As New List(Of Point3d)
                                                Dim WgtArc As New List(Of Double)
                                                For J As Integer = 0 To Cnt1 - 1
                                                    Dim Pnt1 As String = PntTmp(I + J)
                                                    PntArc.Add(PointList.LocationOf(PntLst, Pnt1))
                                                    WgtArc.Add(1)
                                                Next J
                                                ExtCircularArc.SetWeighted(Arc, PntArc, WgtArc)
                                            End If
                                            ' Pnt2 holds polyline vertices and Hgt2 their bulges.
                                            ' The arc's start vertex carries its bulge and the end
                                            ' vertex carries 0. When consecutive runs share a
                                            ' point, as in "{1,2,3},{3,4,5}", point 3 is already
                                            ' the last vertex, so only its bulge is replaced with
                                            ' the second arc's.
                                            If Not SupExtPoint3d.EndsWith(Pnt2, Arc.StartPoint) Then
                                                Pnt2.Add(Arc.StartPoint)
                                                Hgt2.Add(ExtCircularArc.BulgeFactor(Arc))
                                            Else
                                                Hgt2(Hgt2.Count - 1) = ExtCircularArc.BulgeFactor(Arc)
                                            End If
                                            Pnt2.Add(Arc.EndPoint)
                                            Hgt2.Add(0)
                                            ' Pnt3 is the densified vertex list for 3DPolyArc:
                                            ' start point once, intermediate points from
                                            ' ExtCircularArc.Points, then the end point.
                                            If Not SupExtPoint3d.EndsWith(Pnt3, Arc.StartPoint) Then
                                                Pnt3.Add(Arc.StartPoint)
                                            End If
                                            Pnt3.AddRange(ExtCircularArc.Points(Arc, Ang1))
                                            Pnt3.Add(Arc.EndPoint)
                                            Arc.Dispose()
                                            ' Skips to the run's closing element; the loop's own
                                            ' increment then moves past it.
                                            I += (Cnt1 - 1)
                                        Else
                                            EchoString(ActEdt, "Curve failure in the following line string:", True)
                                            EchoString(ActEdt, Ent, True)
                                        End If
                                    End If
                                Else
                                    Dim Pnt1 As Point3d = PointList.LocationOf(PntLst, PntTmp(I))
                                    Pnt2.Add(Pnt1)
                                    Hgt2.Add(0)
                                    If Not SupExtPoint3d.EndsWith(Pnt3, Pnt1) Then
                                        Pnt3.Add(Pnt1)
                                    End If
                                End If
                            Next I
                        End If

                        ' Both vertex lists are dropped to Z = 0 when flattening applies; block
                        ' insertion handles its own flattening separately.
                        If HgtOne = "Y" Then
                            SupExtPoint3d.SetElevation(Pnt2, 0)
                            SupExtPoint3d.SetElevation(Pnt3, 0)
                        End If
                        ' Building close: PolyBldgClose derives one more vertex from Pnt2, and
                        ' when it is valid that vertex is appended to both lists and the curve is
                        ' closed.
                        If Ent2 = "B" Then
                            Dim Pnt1 As Point3d = SupExtPolyline.PolyBldgClose(Pnt2)
                            If SupExtPoint3d.IsValid(Pnt1) Then
                                Pnt2.Add(Pnt1)
                                Hgt2.Add(0)
                                Pnt3.Add(Pnt1)
                                Closed = True
                            End If
                        End If

                        ' At least two vertices are required; single-point entries produce
                        ' nothing.
                        If Pnt2.Count > 1 Then
                            Dim ObjCnt As Integer = ObjLst.Count
                            Select Case Drw
                                ' Vertices are placed in 2D with their bulges, and the elevation
                                ' is taken from the first point, so a lightweight polyline is
                                ' planar at that height. Only "2DPOLY" appends the entity to model
                                ' space.
                                Case "2DPOLY", "FEATURE"
                                    Using Plin As New Polyline(Pnt2.Count)
                                        Plin.SetDatabaseDefaults()
                                        For L As Integer = 0 To Pnt2.Count - 1
                                            Plin.AddVertexAt(L, SupExtPoint3d.To2D(Pnt2(L)), Hgt2(L), 0, 0)
                                        Next L
                                        Plin.Elevation = Pnt2(0).Z
                                        Plin.Closed = Closed
                                        Plin.LayerId = LayerAdd(ActDbs, Layr1, -1)
                                        Plin.LinetypeId = LtypeAdd(ActDbs, Ltyp1)
                                        Plin.ColorIndex = SupExtColor.String2Index(Colr1)
                                        ' Linetype pattern runs continuously across vertices.
                                        Plin.Plinegen = True
                                        If Drw = "2DPOLY" Then
                                            BTR.AppendEntity(Plin)
                                            Tr.AddNewlyCreatedDBObject(Plin, True)
                                            ObjLst.Add(Plin.ObjectId)
                                        End If
                                    End Using
                                ' Fit-curve 2D polyline through the vertex points at the first
                                ' point's elevation; arc bulges from Hgt2 are not used here.
                                Case "2DPOLYFIT"
                                    Dim Typ As Poly2dType = Poly2dType.FitCurvePoly
                                    Dim PntCol As Point3dCollection = SupExtPoint3d.ToCollection(Pnt2)
                                    Using PolFit As New Polyline2d(Typ, PntCol, Pnt2(0).Z, Closed, 0, 0, Nothing)
                                        PolFit.SetDatabaseDefaults()
                                        PolFit.LayerId = LayerAdd(ActDbs, Layr1, -1)
                                        PolFit.LinetypeId = LtypeAdd(ActDbs, Ltyp1)
                                        PolFit.ColorIndex = SupExtColor.String2Index(Colr1)
                                        BTR.AppendEntity(PolFit)
                                        Tr.AddNewlyCreatedDBObject(PolFit, True)
                                        ObjLst.Add(PolFit.ObjectId)
                                    End Using
                                ' 3DPoly joins arc start and end points with straight chords,
                                ' 3DPolyArc uses the densified Pnt3 when it has points, and
                                ' 3DPolySpl fits a cubic spline polyline through Pnt2.
                                Case "3DPOLY", "3DPOLYARC", "3DPOLYSPL"
                                    Dim Pol3 As New Point3dCollection
                                    Dim PlTyp3 As Poly3dType = Poly3dType.SimplePoly
                                    Select Case Drw
                                        Case "3DPOLY"
                                            Pol3 = SupExtPoint3d.ToCollection(Pnt2)
                                        Case "3DPOLYARC"
                                            If Pnt3.Count > 0 Then
                                                Pol3 = SupExtPoint3d.ToCollection(Pnt3)
                                            Else
                                                Pol3 = SupExtPoint3d.ToCollection(Pnt2)
                                            End If
                                        Case "3DPOLYSPL"
                                            Pol3 = SupExtPoint3d.ToCollection(Pnt2)
                                            PlTyp3 = Poly3dType.CubicSplinePoly
                                    End Select
                                    Using PolFit As New Polyline3d(PlTyp3, Pol3, Closed)
                                        PolFit.SetDatabaseDefaults()
                                        PolFit.LayerId = LayerAdd(ActDbs, Layr1, -1)
                                        PolFit.LinetypeId = LtypeAdd(ActDbs, Ltyp1)
                                        PolFit.ColorIndex = SupExtColor.String2Index(Colr1)
                                        BTR.AppendEntity(PolFit)
                                        Tr.AddNewlyCreatedDBObject(PolFit, True)
                                        ObjLst.Add(PolFit.ObjectId)
                                    End Using
                                Case "SPLINE"
                                    ' Spline through the vertex points as fit points with order 4
                                    ' and zero fit tolerance; the closure flag is not applied.
                                    Using Sp As New Spline(SupExtPoint3d.ToCollection(Pnt2), 4, 0)
                                        Sp.SetDatabaseDefaults()
                                        Sp.LayerId = LayerAdd(ActDbs, Layr1, -1)
                                        Sp.LinetypeId = LtypeAdd(ActDbs, Ltyp1)
                                        Sp.ColorIndex = SupExtColor.String2Index(Colr1)
                                        BTR.AppendEntity(Sp)
                                        Tr.AddNewlyCreatedDBObject(Sp, True)
                                        ObjLst.Add(Sp.ObjectId)
                                    End Using
                            End Select

                            ' An offset applies only when this entry's key has an OH distance and
                            ' a curve was actually appended for it, which the ObjLst count
                            ' comparison detects. Offset curves get the row's layer, linetype and
                            ' color and are added to ObjLst so they are stamped too.
                            If OhdLst.ContainsKey(EntTmp.Key) AndAlso ObjLst.Count > ObjCnt Then
                                Dim Dis As Double = OhdLst(EntTmp.Key)
                                Dim Id As ObjectId = ObjLst(ObjLst.Count - 1)
                                Dim Curve As Curve = Id.GetObject(OpenMode.ForRead)
                                Dim OfsLst As DBObjectCollection = Curve.GetOffsetCurves(Dis)
                                For Each Itm As DBObject In OfsLst
                                    BTR.AppendEntity(Itm)
                                    Tr.AddNewlyCreatedDBObject(Itm, True)
                                    Dim OfsEnt As Entity = Itm
                                    OfsEnt.LayerId = LayerAdd(ActDbs, Layr1, -1)
                                    OfsEnt.LinetypeId = LtypeAdd(ActDbs, Ltyp1)
                                    OfsEnt.ColorIndex = SupExtColor.String2Index(Colr1)
                                    ObjLst.Add(OfsEnt.ObjectId)
                                Next Itm
                            End If
                        End If
                    End If
                Next EntTmp

                ' Attribute references are created for inserted blocks only when the ATTMODE
                ' system variable is not 0.
                Dim AttOn As Boolean = IIf(Core.Application.GetSystemVariable("ATTMODE") > 0, True, False)

                'Create Attributes
                Dim BlkLst As List(Of String) = BlockList(ActDbs, False, False)
                ' Symbol pass over every point and every enabled grid row. A point gets one block
                ' for each row whose code appears among its space-separated description tokens and
                ' whose symbol is set, so a point matching two rows gets two blocks.
                For I As Integer = 0 To PntLst.Count - 1
                    Pnt = PntLst(I)
                    Dim Desc1 As New List(Of String)(Pnt.RawDescription.ToUpper.Split(" "))
                    For R As Integer = 0 To WrkGrd.Rows.Count - 1
                        If WrkGrd("ColTog", R).Value = True Then
                            Dim Code As String = UCase(WrkGrd("ColCod", R).Value)
                            If Desc1.Contains(Code.ToUpper) Then
                                Dim Sym As String = ""
                                If WrkGrd("ColSym", R).Value IsNot Nothing Then
                                    ' Forward slashes become backslashes so the path test below
                                    ' treats either separator as a file path.
                                    Sym = WrkGrd("ColSym", R).Value.ToString.Replace("/", "\")
                                End If
                                If GenStrings.IsValid(Sym) Then
                                    Dim HgtOne As String = IIf(FltAll.Checked, "Y", IIf(WrkGrd("ColFlt", R).Value = True, "Y", "N"))
                                    Dim Layr1 As String = WrkGrd("ColLay", R).Value
                                    Dim Colr1 As String = WrkGrd("ColCol", R).Value
                                    Dim Scal1 As String = WrkGrd("ColScl", R).Value
                                    ' Row scale when given, otherwise the drawing's LTSCALE value,
                                    ' applied uniformly on all three axes.
                                    Dim Scl As Double = IIf(GenStrings.IsValid(Scal1), GenStrings.ToDouble(Scal1), Core.Application.GetSystemVariable("LTSCALE"))
                                    ' Flattened insertion drops the point to Z = 0; otherwise its
                                    ' full 3D location is used.
                                    Dim PntIns As Point3d = IIf(HgtOne = "Y", New Point3d(Pnt.Easting, Pnt.Northing, 0), Pnt.Location)
                                    Dim Str As String = ""
                                    Dim Fnm As String = ""
                                    ' A symbol containing "\" must be an existing file, and its
                                    ' file name without extension becomes the block name. A bare
                                    ' name is looked up as a block and searched for as a drawing
                                    ' file by FindDrawing.
                                    If Sym.Contains("\") Then
                                        If File.Exists(Sym) Then
                                            Fnm = Sym
                                            Str = Path.GetFileNameWithoutExtension(Sym)
                                        End If
                                    Else
                                        Str = Sym
                                        Fnm = FindDrawing(ActEdt, Str, "")
                                    End If
                                    If GenStrings.IsValid(Str) Then
                                        Dim Ftg As Boolean = BlkLst.Contains(Str)
                                        If Not Ftg AndAlso GenStrings.IsValid(Fnm) Then
                                            Ftg = BlockLoad(ActDbs, Fnm, Str)
                                            ' The name is added after a successful load so the same
                                            ' file is not read again for later points.
                                            If Ftg Then
                                                BlkLst.Add(Str)
                                            End If
                                        End If
                                        If Ftg Then
                                            Dim Bid As ObjectId = ActDbs.BlockTableId
                                            ' The block table is read to get the definition's id
                                            ' for the reference and its record for attribute
                                            ' definitions.
                                            Dim Btb As BlockTable = Bid.GetObject(OpenMode.ForRead)
                                            Bid = Btb(Str)
                                            Dim BlkRec As BlockTableRecord = Bid.GetObject(OpenMode.ForRead)
                                            Using Bri As New BlockReference(PntIns, Btb(Str))
                                                Bri.SetDatabaseDefaults()
                                                Bri.ScaleFactors = New Scale3d(Scl, Scl, Scl)
                                                Bri.LayerId = LayerAdd(ActDbs, Layr1, -1)
                                                Bri.ColorIndex = SupExtColor.String2Index(Colr1)
                                                ' "!RA" followed by a value rotates the block to the
                                                ' direction of a point built by PntPolar from that
                                                ' value. "!RP" followed by a point name rotates it
                                                ' to face that point, provided its location is
                                                ' valid.
                                                If Pnt.RawDescription.Contains("!RA") Then
                                                    Dim Angl As String = GenStrings.Extract(Pnt.RawDescription, "!RA", " ")
                                                    Dim Pntl As Point3d = ExtMath.PntPolar(Bri.Position, GenStrings.ToDouble(Angl), 1, Double.MinValue)
                                                    Bri.Rotation = ExtMath.AngleMath(Bri.Position, Pntl)
                                                ElseIf Pnt.RawDescription.Contains("!RP") Then
                                                    Dim Angl As String = GenStrings.Extract(Pnt.RawDescription, "!RP", " ")
                                                    Dim Pntl As Point3d = PointList.LocationOf(PntLst, Angl)
                                                    If SupExtPoint3d.IsValid(Pntl) Then
                                                        Bri.Rotation = ExtMath.AngleMath(Bri.Position, Pntl)
                                                    End If
                                                End If
                                                ' The reference is appended before its attributes
                                                ' because attribute references can only be appended
                                                ' to a block reference that already belongs to the
                                                ' database.
                                                BTR.AppendEntity(Bri)
                                                Tr.AddNewlyCreatedDBObject(Bri, True)
                                                If BlkRec.HasAttributeDefinitions Then
                                                    If AttOn Then
                                                        ' For each attribute definition in the block, an
                                                        ' attribute reference is built from it with the
                                                        ' block transform, appended and added to the
                                                        ' transaction, and then passed to FieldUpdate.
                                                        For Each aid As ObjectId In BlkRec
                                                            Dim obj As Entity = Tr.GetObject(aid, OpenMode.ForWrite)
                                                            If TypeOf obj Is AttributeDefinition Then
                                                                Dim AttDef As AttributeDefinition = obj
                                                                Dim AttRef As New AttributeReference
                                                                AttRef.SetDatabaseDefaults(ActDbs)
                                                                AttRef.SetAttributeFromBlock(AttDef, Bri.BlockTransform)
                                                                Bri.AttributeCollection.AppendAttribute(AttRef)
                                                                Tr.AddNewlyCreatedDBObject(AttRef, True)
                                                                SupExtAttributeRef.FieldUpdate(AttRef, Bri.ObjectId)
                                                            End If
                                                        Next aid
                                                    End If
                                                End If
                                                ObjLst.Add(Bri.ObjectId)
                                            End Using
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next R
                Next I

                'Stamp XData
                RegAppAdd(ActDbs, AppNam)
                ' The same two values, the application name and "2.0", are written to every object
                ' in ObjLst; RegAppAdd above must run first because XData under an unregistered
                ' application name is refused.
                Using Rbf As New ResultBuffer
                    Rbf.Add(New TypedValue(1001, AppNam))
                    Rbf.Add(New TypedValue(1000, "2.0"))
                    For Each Id As ObjectId In ObjLst
                        Using Obj As Entity = Id.GetObject(OpenMode.ForWrite)
                            Obj.XData = Rbf
                        End Using
                    Next Id
                End Using

                'Remove Temporary Group
                If GrpLst.Items.Contains("TempPointGroup") Then
                    ' A temporary group made with GrpTmp is deleted once drawing is done.
                    Points.GroupDelete("TempPointGroup")
                End If

                'Process Complete
                Accept.DialogResult = DialogResult.OK
                Cursor = Cursors.Default
                GenSystem.DoEvents()

                ' Committed before Close so the drawing changes persist even though the form is
                ' disposed.
                Tr.Commit()

                Close()
                Return
            End If

            ' Reached only when no points were found; the form stays open for another attempt.
            MsgBox("No Points Defined", MsgBoxStyle.Exclamation, Text)
        End Using
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Hides the form so the user can work in the drawing while Points.GroupMakeTemp builds
    ''' "TempPointGroup". When it succeeds, the name is added to the group list once and selected,
    ''' and the form is shown again.
    ''' </summary>
    Private Sub GrpTmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpTmp.Click
        'Call Module
        FormHide(ActEdt, Me, False)

        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
            If Points.GroupMakeTemp() Then
                'Check for added temp group
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                GrpLst.Text = "TempPointGroup"
            End If

            Tr.Commit()
        End Using

        'Call Module
        FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Saves the options for the next session; the grid rows are not saved here, only the .adc path
    ''' that LoadControl reads on the next load.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Save Options
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "AdcFil", AdcFil.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "FltAll", FltAll.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptGrp", OptGrp.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptFil", OptFil.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "MidOrd", MidOrd.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcMth", PrcMth.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "SplSeg", SplSeg.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "SplWgt", SplWgt.Text)
    End Sub

    ''' <summary>
    ''' Applies the theme and restores the saved options with their defaults. It lists the drawing's
    ''' point groups, enabling Accept only when at least one exists, and fills the combo column
    ''' items before LoadControl populates the rows.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Call Module for Dark Theme
        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        'Application title
        If Not Debugger.IsAttached Then
            Text = "MapWorks " + Text
        End If

        AdcFil.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "AdcFil", "")
        DelOld.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True)
        FltAll.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "FltAll", False)
        MidOrd.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "MidOrd", "0.25")
        OptGrp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OptGrp", True)
        OptFil.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OptFil", False)
        PrcMth.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcMth", "Generic Connect")
        SplSeg.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "SplSeg", "8")
        SplWgt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "SplWgt", "0.6")
        ' Called directly so the group and file controls match the restored option buttons.
        OptPts_CheckedChanged(Nothing, Nothing)
        'Set Groups
        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim Lst As List(Of String) = Points.GroupNames
            If Lst.Count > 0 Then
                GrpLst.Items.AddRange(Lst.ToArray)
                GrpLst.SelectedIndex = 0
                Accept.Enabled = True
            End If
        End Using

        'Set combo box items
        Dim Col1 As DataGridViewComboBoxColumn = WrkGrd.Columns("ColDrw")
        ' The uppercase forms of these items are the draw types Accept_Click recognizes;
        ' LoadControl rewrites "2Dpoly" and "Feature" to "2DPoly" so older files match this list.
        Dim Ary1() As String = {"(None)", "2DPoly", "2DPolyFit", "3DPoly", "3DPolyArc", "3DPolySpl", "Spline"}
        Col1.Items.AddRange(Ary1)
        Dim Col2 As DataGridViewComboBoxColumn = WrkGrd.Columns("ColCls")
        ' The first letter of each item is the closure code stored in entries: "O", "C", "B".
        Dim Ary2() As String = {"(None)", "Open", "Close", "BClose"}
        Col2.Items.AddRange(Ary2)

        LoadControl()

        'Set Starting Control
        Cancel.Focus()
    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        WrkGrd.AutoResizeColumns()
    End Sub

    Private Sub OptPts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptGrp.CheckedChanged, OptFil.CheckedChanged
        GrpLst.Enabled = OptGrp.Checked
        GrpTmp.Enabled = OptGrp.Checked
        SvyFil.Enabled = OptFil.Checked
        SvySel.Enabled = OptFil.Checked
    End Sub

    ''' <summary>
    ''' Commits checkbox and combo edits as soon as they change, so Accept_Click reads current
    ''' values even when the cell still has focus.
    ''' </summary>
    Private Sub WrkGrd_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged
        If WrkGrd.IsCurrentCellDirty Then
            WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Grid data errors, such as a combo value missing from its item list, are swallowed without a
    ''' message.
    ''' </summary>
    Private Sub WrkGrd_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles WrkGrd.DataError
        'This eliminates annoying errors when typing in controls
    End Sub

    ''' <summary>
    ''' Defaults for new rows: enabled, draw type 2DPoly, closure Open. Only e.RowIndex is set, so
    ''' when several rows are added at once only the first gets these defaults.
    ''' </summary>
    Private Sub WrkGrd_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles WrkGrd.RowsAdded
        WrkGrd(0, e.RowIndex).Value = True
        WrkGrd(4, e.RowIndex).Value = "2DPoly"
        WrkGrd(5, e.RowIndex).Value = "Open"
    End Sub

#End Region ' Form Events

#Region "Control Events"

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        'Show Help File
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Chooses the coordinate file with the filters PointSupport offers for point imports.
    ''' </summary>
    Private Sub SvySel_Click(sender As Object, e As EventArgs) Handles SvySel.Click
        Dim Dlg As New OpenFileDialog
        Dlg.Filter = GenSystem.ExtFilters(PointSupport.PntImportFilters)
        Dlg.Title = "Select Coordinate File"
        If Dlg.ShowDialog = DialogResult.OK Then
            SvyFil.Text = Dlg.FileName
        End If
        WrkGrd.Focus()
    End Sub

#End Region ' Control Events

#Region "Toolbar Events"

    Private Sub TbrAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrAll.Click
        ' Ticks the enable box in column 0 on every row, including the new-row placeholder.
        For R As Integer = 0 To WrkGrd.Rows.Count - 1
            WrkGrd(0, R).Value = True
        Next R
    End Sub

    Private Sub TbrAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrAdd.Click
        WrkGrd.Rows.Add()
        ' Scrolls so the added row is visible.
        WrkGrd.FirstDisplayedScrollingRowIndex = WrkGrd.Rows.Count - 1
    End Sub

    Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(WrkGrd)
    End Sub

    Private Sub TbrCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCut.Click
        GenDataGrid.Cut(WrkGrd)
    End Sub

    Private Sub TbrDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrDel.Click
        GenDataGrid.RowDelete(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TbrIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrIns.Click
        GenDataGrid.RowInsert(WrkGrd)
    End Sub

    Private Sub TbrMdn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrMdn.Click
        GenDataGrid.MoveRowsDown(WrkGrd)
    End Sub

    Private Sub TbrMup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrMup.Click
        GenDataGrid.MoveRowsUp(WrkGrd)
    End Sub

    Private Sub TbrNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrNew.Click
        WrkGrd.Rows.Clear()
    End Sub

    Private Sub TbrNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrNon.Click
        For R As Integer = 0 To WrkGrd.Rows.Count - 1
            WrkGrd(0, R).Value = False
        Next R
    End Sub

    ''' <summary>
    ''' Loads a control file into the grid, replacing the current rows; AdcFil keeps the path so it
    ''' is restored next session.
    ''' </summary>
    Private Sub TbrOpn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrOpn.Click
        Dim Dlg As New OpenFileDialog
        Dlg.Filter = "Auto Draw Control File (*.adc)|*.adc"
        Dlg.Title = "Select Data File"
        If Dlg.ShowDialog = DialogResult.OK Then
            WrkGrd.Rows.Clear()
            AdcFil.Text = Dlg.FileName
            LoadControl()
        End If
        WrkGrd.Focus()
    End Sub

    Private Sub TbrPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPrt.Click
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub TbrPst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPst.Click
        GenDataGrid.Paste(WrkGrd)
    End Sub

    ''' <summary>
    ''' Writes the grid as a control file in the layout LoadControl reads: a header line, a row
    ''' count excluding the placeholder, a column heading line, then one "¦"-joined line per row.
    ''' The header text must equal the one LoadControl checks, or the file is ignored on load.
    ''' Columns 0 and 6 are written as Y or N. An existing file is overwritten without a prompt.
    ''' </summary>
    Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click
        Dim Dlg As New SaveFileDialog
        Dlg.Filter = "Auto Draw Control File (*.adc)|*.adc"
        Dlg.Title = "Create Data File"
        Dlg.OverwritePrompt = False
        If Dlg.ShowDialog = DialogResult.OK Then
            AdcFil.Text = Dlg.FileName
            ' File number 1 is fixed, so no other VB file handle with that number may be open at
            ' the same time.
            FileOpen(1, AdcFil.Text, Microsoft.VisualBasic.OpenMode.Output)
            PrintLine(1, "AlreMex ADC 1.0") 'Important keep this for the 2.0 version
            PrintLine(1, Format(WrkGrd.Rows.Count - 1))
            PrintLine(1, "*" + "¦" + "Code" + "¦" + "Symbol" + "¦" + "Scale" + "¦" + "Connect" + "¦" + "Close" + "¦" + "-" + "¦" + "Layer" + "¦" + "Color" + "¦" + "Linetype" + "¦" + "Description")
            For R As Integer = 0 To WrkGrd.RowCount - 2
                For C As Integer = 0 To WrkGrd.ColumnCount - 1
                    If C = 0 Or C = 6 Then 'Flatten Elevation
                        Print(1, IIf(WrkGrd(C, R).Value = True, "Y", "N"))
                    Else
                        Print(1, Trim(WrkGrd(C, R).Value))
                    End If
                    If C < WrkGrd.Columns.Count - 1 Then
                        Print(1, "¦")
                    End If
                Next C
                Print(1, vbCrLf)
            Next R
            FileClose(1)
        End If
        WrkGrd.Focus()
    End Sub

    Private Sub TbrSrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSrt.Click
        ' Sorts the rows ascending by column 1, the code.
        GenDataGrid.Sort(WrkGrd, 1, "A")
    End Sub

    Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

#End Region ' Toolbar Events

#Region "Functions"

    ''' <summary>
    ''' Orders two point names, ranking numeric names before text names. Two numeric names compare
    ''' as integers, so "9" against "10" gives -1 where a plain string compare would give 1. "10"
    ''' against "A" gives -1, and two text names use ordinary string comparison, returning 1, -1 or
    ''' 0.
    ''' </summary>
    Private Function CompNumb(ByVal PntOne As String, ByVal PntTwo As String) As Integer
        If IsNumeric(PntOne) And IsNumeric(PntTwo) Then
            If GenStrings.ToInteger(PntOne) > GenStrings.ToInteger(PntTwo) Then
                Return 1
            ElseIf GenStrings.ToInteger(PntOne) < GenStrings.ToInteger(PntTwo) Then
                Return -1
            Else
                Return 0
            End If
        ElseIf IsNumeric(PntOne) And Not IsNumeric(PntTwo) Then
            Return -1
        ElseIf Not IsNumeric(PntOne) And IsNumeric(PntTwo) Then
            Return 1
        Else
            If PntOne > PntTwo Then
                Return 1
            ElseIf PntOne < PntTwo Then
                Return -1
            Else
                Return 0
            End If
        End If
    End Function


#End Region ' Functions

#Region "Sub Routines"

    ''' <summary>
    ''' Fills the grid from the .adc file named in AdcFil. A missing file or a first line other than
    ''' the expected header leaves the grid untouched. Otherwise the stated count of rows is added,
    ''' the column heading line is skipped, and each following line is split on "¦" into cells, with
    ''' "Y" read as true for columns 0 and 6.
    ''' </summary>
    Private Sub LoadControl()
        WrkGrd.SuspendLayout()

        If File.Exists(AdcFil.Text) Then
            Using sr As StreamReader = New StreamReader(AdcFil.Text, System.Text.Encoding.Default)
                Dim Txt As String
                Txt = sr.ReadLine
                If Txt = "AlreMex ADC 1.0" Then
                    WrkGrd.Rows.Clear()
                    Dim Cnt As Integer = GenStrings.ToInteger(sr.ReadLine)
                    ' Auto-sizing is off while cells are filled and restored afterwards, with the
                    ' last column set to Fill so it takes the remaining width.
                    For C As Integer = 0 To WrkGrd.Columns.Count - 1
                        WrkGrd.Columns(C).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Next C
                    If Cnt > 0 Then
                        WrkGrd.Rows.Add(Cnt)
                    End If
                    Txt = sr.ReadLine
                    For I As Integer = 0 To Cnt - 1
                        ' Reads exactly Cnt lines after the heading, so the count line must match
                        ' the rows that follow.
                        Txt = sr.ReadLine.Trim
                        'Transform Values from Imports
                        Txt = Txt.Replace("2Dpoly", "2DPoly")
                        Txt = Txt.Replace("Feature", "2DPoly")
                        Dim Field As New List(Of String)(Txt.Split("¦"))
                        For C As Integer = 0 To Field.Count - 1
                            If C = 0 Or C = 6 Then
                                WrkGrd(C, I).Value = IIf(Field(C) = "Y", True, False)
                            Else
                                WrkGrd(C, I).Value = Trim(Field(C))
                            End If
                        Next C
                    Next I
                    For C As Integer = 0 To WrkGrd.Columns.Count - 2
                        WrkGrd.Columns(C).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                    Next C
                    WrkGrd.Columns(WrkGrd.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If
                sr.Close()
            End Using
        End If

        WrkGrd.ResumeLayout()
    End Sub

#End Region ' Sub Routines

End Class
