' Helpers for AutoCAD text objects: outlining MText and single-line text as four corner points,
' reading and refreshing the fields stored under an MText's extension dictionary, setting contents
' and fields, and breaking MText into DBText or fragment records. DBText work goes through
' ToMtext, which builds a matching MText not added to any database, so the MText outline code
' serves both types. Array2Table turns text objects into a DataGridView, either by table grid
' lines or by reading order. MultipleClusters groups nearby text by growing padded outlines. Most
' routines open objects with GetObject and so expect a running transaction, and SetTextAsField and
' Array2Table also use the shared ActTrn and ActEdt.
Imports MapWorks
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports TaltaZa.DotNetSupp

Namespace Global.MapWorks
Public Module SupExtText

''' <summary>
''' Flat record of one MText fragment as filled by FragCallBack: font flags and name, ACI index plus
''' RGB colour, caps height, location, rotation in radians as returned by AngleOnPlane, and the
''' fragment's text.
''' </summary>
Public Structure TextFragment
    Public AliVal As Integer
    Public FntBld As Boolean
    Public FntIta As Boolean
    Public FntNam As String
    Public ColAci As Integer
    Public ColSys As Drawing.Color
    Public TxtHgt As Double
    Public LocPnt As Point3d
    Public RotAng As Double
    Public TxtStr As String
End Structure

''' <summary>
''' Returns the four corners of the MText's actual text box. The Select shifts Location by full or
''' half ActualHeight at RotAng+90 and by full or half ActualWidth at RotAng+180, so every
''' attachment starts from the corner that BottomLeft, and any attachment not listed, already sits
''' on. Example: TopCenter with width 10 and height 2 shifts 2 at RotAng+90 and then 5 at
''' RotAng+180.
''' </summary>
Public Function Boundary(ByVal MtxObj As MText) As List(Of Point3d)

    Dim PtxLst As New List(Of Point3d)
    ' The direction is measured on a default Plane, the WCS XY plane, and converted into the angle
    ' convention PntPolar is called with throughout.
    Dim RotAng As Double = GenMath.Math2Azimuth(MtxObj.Direction.AngleOnPlane(New Plane))

    Dim BasPnt As Point3d = MtxObj.Location
    Select Case MtxObj.Attachment
        Case AttachmentPoint.TopLeft
            BasPnt = PntPolar(BasPnt, RotAng + 90, MtxObj.ActualHeight)
        Case AttachmentPoint.TopCenter
            BasPnt = PntPolar(BasPnt, RotAng + 90, MtxObj.ActualHeight)
            BasPnt = PntPolar(BasPnt, RotAng + 180, MtxObj.ActualWidth * 0.5)
        Case AttachmentPoint.TopRight
            BasPnt = PntPolar(BasPnt, RotAng + 90, MtxObj.ActualHeight)
            BasPnt = PntPolar(BasPnt, RotAng + 180, MtxObj.ActualWidth)
        Case AttachmentPoint.MiddleLeft
            BasPnt = PntPolar(BasPnt, RotAng + 90, MtxObj.ActualHeight * 0.5)
        Case AttachmentPoint.MiddleCenter
            BasPnt = PntPolar(BasPnt, RotAng + 90, MtxObj.ActualHeight * 0.5)
            BasPnt = PntPolar(BasPnt, RotAng + 180, MtxObj.ActualWidth * 0.5)
        Case AttachmentPoint.MiddleRight
            BasPnt = PntPolar(BasPnt, RotAng + 90, MtxObj.ActualHeight * 0.5)
            BasPnt = PntPolar(BasPnt, RotAng + 180, MtxObj.ActualWidth)
        Case AttachmentPoint.BottomCenter
            BasPnt = PntPolar(BasPnt, RotAng + 180, MtxObj.ActualWidth * 0.5)
        Case AttachmentPoint.BottomRight
            BasPnt = PntPolar(BasPnt, RotAng + 180, MtxObj.ActualWidth)
    End Select

    PtxLst.Add(BasPnt)

    ' From the start corner the walk steps ActualHeight at RotAng+270, ActualWidth at RotAng and
    ' ActualHeight at RotAng+90, adding a corner after each; the edge back to the first corner is
    ' implied.
    BasPnt = PntPolar(BasPnt, RotAng + 270, MtxObj.ActualHeight)
    PtxLst.Add(BasPnt)

    BasPnt = PntPolar(BasPnt, RotAng, MtxObj.ActualWidth)
    PtxLst.Add(BasPnt)

    BasPnt = PntPolar(BasPnt, RotAng + 90, MtxObj.ActualHeight)
    PtxLst.Add(BasPnt)

    Return PtxLst

End Function

''' <summary>
''' Returns the field code of each child of the MText's TEXT field, reached through the extension
''' dictionary under ACAD_FIELD and then TEXT; an MText without fields gives an empty list.
''' </summary>
Public Function FieldStrings(ByVal MtxObj As MText) As List(Of String)

    Dim FldLst As New List(Of String)

    If MtxObj.HasFields = True Then

        Dim ObjId As ObjectId = MtxObj.ExtensionDictionary
        ObjId = DirectCast(ObjId.GetObject(OpenMode.ForRead), DBDictionary).GetAt("ACAD_FIELD")
        ObjId = DirectCast(ObjId.GetObject(OpenMode.ForRead), DBDictionary).GetAt("TEXT")
        Dim Tfc As Field = ObjId.GetObject(OpenMode.ForRead)

        For Each TfcFld As Field In Tfc.GetChildren
            FldLst.Add(TfcFld.GetFieldCode)
            TfcFld.Dispose()
        Next

    End If

    Return FldLst

End Function

''' <summary>
''' Re-evaluates every child field of the entity's TEXT field and then the TEXT field itself. The
''' entity must be open for write, since Visible is set, and must carry an ACAD_FIELD entry in its
''' extension dictionary.
''' </summary>
Public Sub FieldUpdate(ByVal UpdEnt As Entity)

    'Prevent this entity to be selected
    UpdEnt.Visible = False

    'Get Text Field object
    Using Act As DBDictionary = UpdEnt.ExtensionDictionary.GetObject(OpenMode.ForRead)

        Dim ObjId As ObjectId = Act.GetAt("ACAD_FIELD")

        'Loop through all fields
        Using Dic As DBDictionary = ObjId.GetObject(OpenMode.ForRead)

            ' Opened for write because Evaluate updates the stored field values.
            Using Fld As Field = Dic.GetAt("TEXT").GetObject(OpenMode.ForWrite)

                For Each AdnFld As Field In Fld.GetChildren
                    AdnFld.Evaluate()
                    AdnFld.Dispose()
                Next

                ' Evaluated after its children so it composes their fresh values.
                Fld.Evaluate()

            End Using

        End Using

    End Using

    'Restore the entitiy visibility
    UpdEnt.Visible = True

End Sub

''' <summary>
''' Builds an MText inline font code. Example: FontPrefix("Arial", True, False) gives \fArial|b1|i0;
''' which must precede the text it styles.
''' </summary>
Public Function FontPrefix(ByVal FntNam As String, ByVal FntBld As Boolean, ByVal FntIta As Boolean) As String
    Return "\f" & FntNam & "|b" & IIf(FntBld, 1, 0) & "|i" & IIf(FntIta, 1, 0) & ";"
End Function

Public Sub SetContents(ByVal MtxObj As MText, ByVal ConStr As String)

    ' Nothing changes when GenStrings.IsValid rejects ConStr.
    If GenStrings.IsValid(ConStr) Then
        Dim RtfBln As Boolean = False
        ' RTF is detected only when the string is longer than five characters and its first five,
        ' uppercased, contain \RTF; for example {\rtf1 qualifies, while ordinary MText codes go to
        ' Contents as they are.
        If ConStr.Length > 5 AndAlso ConStr.Substring(0, 5).ToUpper.Contains("\RTF") Then RtfBln = True
        If RtfBln Then
            MtxObj.SetContentsRtf(ConStr)
        Else
            MtxObj.Contents = ConStr
        End If
    End If

End Sub

''' <summary>
''' Attaches a field built from FldStr to the MText. The field is evaluated before SetField so a
''' value shows at once, and it is handed to ActTrn after SetField, so ActTrn must be an active
''' transaction on the MText's database and the MText must be open for write.
''' </summary>
Public Sub SetTextAsField(ByVal MtxObj As MText, ByVal FldStr As String)

    Dim AcxFld As New Autodesk.AutoCAD.DatabaseServices.Field(FldStr, True)
    AcxFld.Evaluate()
    MtxObj.SetField(AcxFld)
    ActTrn.AddNewlyCreatedDBObject(AcxFld, True)

End Sub

''' <summary>
''' Explodes the MText and keeps only the DBText pieces; they are new objects not added to any
''' database, and other exploded types are dropped.
''' </summary>
Public Function ToText(ByVal MtxObj As MText) As List(Of DBText)

    Dim DtLst As New List(Of DBText)
    Dim DboCol As New DBObjectCollection
    MtxObj.Explode(DboCol)

    If DboCol.Count > 0 Then
        For Each DboItm As DBObject In DboCol
            If TypeOf DboItm Is DBText Then DtLst.Add(DboItm)
        Next
    End If

    Return DtLst

End Function

''' <summary>
''' FrgLst is passed as the callback's user data, so FragCallBack appends one TextFragment per
''' fragment to this same list.
''' </summary>
Public Function ToFragments(ByVal MtxObj As MText) As List(Of TextFragment)

    Dim FrgLst As New List(Of TextFragment)
    MtxObj.ExplodeFragments(AddressOf FragCallBack, FrgLst)
    Return FrgLst

End Function

''' <summary>
''' Callback for ExplodeFragments. FrgLst arrives as Object and its Add is resolved late-bound, so
''' it must be the List(Of TextFragment) from ToFragments. AliVal is always 1. Returning Continue
''' lets ExplodeFragments go on to the next fragment.
''' </summary>
Private Function FragCallBack(ByVal MtxFrg As MTextFragment, ByVal FrgLst As Object) As MTextFragmentCallbackStatus

    Dim TxFrg As New TextFragment
    TxFrg.AliVal = 1
    TxFrg.ColAci = MtxFrg.Color.ColorIndex
    TxFrg.ColSys = Drawing.Color.FromArgb(MtxFrg.Color.Red, MtxFrg.Color.Green, MtxFrg.Color.Blue)
    TxFrg.FntBld = MtxFrg.Bold
    TxFrg.FntIta = MtxFrg.Italic
    TxFrg.FntNam = MtxFrg.TrueTypeFont
    TxFrg.TxtHgt = MtxFrg.CapsHeight
    TxFrg.LocPnt = MtxFrg.Location
    ' Radians, unlike Boundary, which converts the direction angle with GenMath.Math2Azimuth.
    TxFrg.RotAng = MtxFrg.Direction.AngleOnPlane(New Plane)
    TxFrg.TxtStr = MtxFrg.Text
    FrgLst.Add(TxFrg)
    Return MTextFragmentCallbackStatus.Continue

End Function

''' <summary>
''' Outlines single-line text by measuring a temporary MText from ToMtext, disposed once the corners
''' are read; the points are values, so they outlive it.
''' </summary>
Public Function Boundary(ByVal TxtObj As DBText) As List(Of Point3d)

    Dim PtxLst As New List(Of Point3d)
    Using MtxTmp As MText = ToMtext(TxtObj)
        PtxLst = Boundary(MtxTmp)
    End Using

    Return PtxLst

End Function

''' <summary>
''' Builds an MText, not added to any database, carrying the DBText's entity properties, text,
''' height, style and direction, and maps its justification to an attachment point. It then moves
''' the MText so the minimum corners of both extents coincide and, when the extents diagonals
''' differ, scales it about Location to match. Both objects must yield GeometricExtents.
''' </summary>
Public Function ToMtext(ByVal TxtObj As DBText) As MText

    Dim MtxObj As New MText

    MtxObj.SetPropertiesFrom(TxtObj)
    ' %%d, the DBText degree-sign code, becomes a literal degree sign in the MText contents.
    MtxObj.Contents = TxtObj.TextString.Replace("%%d", "°")
    MtxObj.Location = TxtObj.Position
    Dim Rotation As Double = TxtObj.Rotation
    ' Rotation is in radians, so cosine and sine give the unit baseline direction in the XY plane.
    MtxObj.Direction = New Vector3d(Math.Cos(Rotation), Math.Sin(Rotation), 0)
    MtxObj.TextHeight = TxtObj.Height
    MtxObj.TextStyleId = TxtObj.TextStyleId
    ' Width 0 turns off wrapping, so the text stays on one line like the DBText.
    MtxObj.Width = 0

    ' Horizontal modes without a case here, such as aligned or fit, leave Attachment at the MText
    ' default; TextMid is mapped only under TextBase, to BottomCenter.
    Select Case TxtObj.VerticalMode
        Case TextVerticalMode.TextTop
            Select Case TxtObj.HorizontalMode
                Case TextHorizontalMode.TextLeft
                    MtxObj.Attachment = AttachmentPoint.TopLeft
                Case TextHorizontalMode.TextCenter
                    MtxObj.Attachment = AttachmentPoint.TopCenter
                Case TextHorizontalMode.TextRight
                    MtxObj.Attachment = AttachmentPoint.TopRight
            End Select
        Case TextVerticalMode.TextVerticalMid
            Select Case TxtObj.HorizontalMode
                Case TextHorizontalMode.TextLeft
                    MtxObj.Attachment = AttachmentPoint.MiddleLeft
                Case TextHorizontalMode.TextCenter
                    MtxObj.Attachment = AttachmentPoint.MiddleCenter
                Case TextHorizontalMode.TextRight
                    MtxObj.Attachment = AttachmentPoint.MiddleRight
            End Select
        Case TextVerticalMode.TextBase
            Select Case TxtObj.HorizontalMode
                Case TextHorizontalMode.TextLeft
                    MtxObj.Attachment = AttachmentPoint.BottomLeft
                Case TextHorizontalMode.TextCenter, TextHorizontalMode.TextMid
                    MtxObj.Attachment = AttachmentPoint.BottomCenter
                Case TextHorizontalMode.TextRight
                    MtxObj.Attachment = AttachmentPoint.BottomRight
            End Select
        Case Else
            Select Case TxtObj.HorizontalMode
                Case TextHorizontalMode.TextLeft
                    MtxObj.Attachment = AttachmentPoint.BottomLeft
                Case TextHorizontalMode.TextCenter
                    MtxObj.Attachment = AttachmentPoint.BottomCenter
                Case TextHorizontalMode.TextRight
                    MtxObj.Attachment = AttachmentPoint.BottomRight
            End Select
    End Select

    ' Attachment changes where the MText grows from, so the box is aligned by extents rather than
    ' by insertion point.
    Dim MovVec As Vector3d = MtxObj.GeometricExtents.MinPoint.GetVectorTo(TxtObj.GeometricExtents.MinPoint)
    MtxObj.TransformBy(Matrix3d.Displacement(MovVec))
    ' Example: a text diagonal of 5.0 against an MText diagonal of 4.0 gives 1.25, so the MText is
    ' enlarged about Location; a ratio rounding to 1.0000 at four places skips scaling.
    Dim SclFac As Double = SupExtExtents3d.Diagonal(TxtObj.GeometricExtents) / SupExtExtents3d.Diagonal(MtxObj.GeometricExtents)
    If RoundTo(SclFac, 4) <> 1 Then MtxObj.TransformBy(Matrix3d.Scaling(SclFac, MtxObj.Location))
    Return MtxObj

End Function

''' <summary>
''' Reads text into a DataGridView without headers. With LinMth, OidLst holds table lines and text
''' is selected from the drawing cell by cell; otherwise OidLst holds the text itself and rows are
''' formed by equal bottom heights. Returns Nothing when LinMth is set but fewer than two distinct
''' vertical or horizontal line positions are found.
''' </summary>
Public Function Array2Table(ByVal OidLst As List(Of ObjectId),
                            Optional ByVal LinMth As Boolean = False,
                            Optional ByVal AddRet As Boolean = True) As DataGridView

    Dim RetVal As DataGridView = Nothing

    If LinMth = True Then

        Dim XLst As New List(Of Double)
        Dim YLst As New List(Of Double)

        For Each ObjId As ObjectId In OidLst
            Dim SegLst As List(Of Segment) = Segments(ObjId.GetObject(OpenMode.ForRead))
            For Each Sgm As Segment In SegLst
                ' A segment counts as vertical when its end X values lie within 0.01, horizontal
                ' when its Y values do; diagonal ones are ignored. Positions are rounded to six
                ' places so lines drawn in pieces share one entry.
                If FuzzEqual(Sgm.BegPnt.X, Sgm.EndPnt.X, 0.01) Then
                    If Not XLst.Contains(RoundTo(Sgm.BegPnt.X, 6)) Then XLst.Add(RoundTo(Sgm.BegPnt.X, 6))
                ElseIf FuzzEqual(Sgm.BegPnt.Y, Sgm.EndPnt.Y, 0.01) Then
                    If Not YLst.Contains(RoundTo(Sgm.BegPnt.Y, 6)) Then YLst.Add(RoundTo(Sgm.BegPnt.Y, 6))
                End If
            Next
        Next

        ' n distinct X positions give n-1 columns and m Y positions give m-1 rows; Y is sorted
        ' descending so row 0 is the top.
        If XLst.Count > 1 AndAlso YLst.Count > 1 Then

            XLst.Sort()
            YLst.Sort()
            YLst.Reverse()

            RetVal = New DataGridView
            RetVal.AllowUserToAddRows = False
            RetVal.ColumnHeadersVisible = False

            For ColIdx As Integer = 0 To XLst.Count - 2
                RetVal.Columns.Add("_" & ColIdx.ToString, "")
            Next
            RetVal.Rows.Add(YLst.Count - 1)

            Dim OidHlp As New List(Of ObjectId)

            For RowNbr As Integer = 0 To YLst.Count - 2
                For ColNbr As Integer = 0 To XLst.Count - 2
                    Dim TvpVal As New List(Of TypedValue)
                    TvpVal.Add(New TypedValue(DxfCode.Start, "INSERT,TEXT,MTEXT"))
                    Dim FltRes As New SelectionFilter(TvpVal.ToArray)
                    ' Pt1 is the cell's left-top corner and Pt2 its right-bottom. Example: X 0,
                    ' 10, 20 with Y 5, 0 makes two cells, the first spanning 0 to 10 across and 5
                    ' to 0 down.
                    Dim Pt1 As New Point3d(XLst(ColNbr + 0), YLst(RowNbr + 0), 0.0)
                    Dim Pt2 As New Point3d(XLst(ColNbr + 1), YLst(RowNbr + 1), 0.0)
                    Dim SelRes As PromptSelectionResult = ActEdt.SelectCrossingWindow(Pt1, Pt2, FltRes)
                    If SelRes.Status = PromptStatus.OK Then
                        Dim AngLst As New List(Of Double)
                        Dim StrDic As New SortedDictionary(Of Double, String)
                        For Each ObjId As ObjectId In SelRes.Value.GetObjectIds
                            ' OidHlp is shared across cells, so an object crossing several cells
                            ' lands only in the first one visited, going row by row from the top
                            ' left.
                            If Not OidHlp.Contains(ObjId) Then
                                Dim Ent As Entity = ObjId.GetObject(OpenMode.ForRead)
                                Dim MinPnt As Point3d = Ent.GeometricExtents.MinPoint
                                If TypeOf Ent Is BlockReference Then
                                    For Each AtfId As ObjectId In DirectCast(Ent, BlockReference).AttributeCollection
                                        Dim TxtRef As AttributeReference = AtfId.GetObject(OpenMode.ForRead)
                                        ' Block references contribute each attribute, keyed by its
                                        ' position; text and MText are keyed by their extents
                                        ' minimum point. A block without attributes adds nothing
                                        ' but is still marked as used.
                                        StrDic.Add(Distance(Pt1, TxtRef.Position), TxtRef.TextString)
                                        AngLst.Add(ToDegrees(TxtRef.Rotation))
                                    Next
                                ElseIf TypeOf Ent Is MText Then
                                    Dim MtxObj As MText = Ent
                                    StrDic.Add(Distance(Pt1, MinPnt), MtxObj.Text)
                                    AngLst.Add(ToDegrees(MtxObj.Rotation))
                                ElseIf TypeOf Ent Is DBText Then
                                    Dim TxtObj As DBText = Ent
                                    StrDic.Add(Distance(Pt1, MinPnt), TxtObj.TextString)
                                    AngLst.Add(ToDegrees(TxtObj.Rotation))
                                End If
                                OidHlp.Add(ObjId)
                            End If
                        Next
                        ' Strings are joined in order of distance from Pt1, nearest first, with a
                        ' line break or a space depending on AddRet; the cell Tag holds the mean
                        ' rotation in degrees.
                        If StrDic.Count > 0 Then
                            Dim CelStr As String = ""
                            Dim CelSep As String = IIf(AddRet, vbCrLf, " ")
                            For Each Itm As KeyValuePair(Of Double, String) In StrDic
                                CelStr &= IIf(GenStrings.IsValid(CelStr), CelSep, "")
                                CelStr &= Itm.Value
                            Next
                            RetVal.Item(ColNbr, RowNbr).Value = CelStr
                            RetVal.Item(ColNbr, RowNbr).Tag = GenDouble.Average(AngLst)
                        End If
                    End If
                Next
            Next

        End If

    ElseIf LinMth = False Then

        Dim SrtDic As New SortedDictionary(Of String, String)
        For Each ObjId As ObjectId In OidLst
            Dim Ent As Entity = ObjId.GetObject(OpenMode.ForRead)
            If HasText(Ent) Then
                ' Fixed-width keys make string order follow reading order: subtracting Y from
                ' 999999999 puts higher text first, adding X puts left text first. Example:
                ' MinPoint.Y 100.04 gives 0999999899.0 after rounding to one decimal.
                Dim SrtKey1 As String = GenDouble.Subtract(999999999.0, Ent.GeometricExtents.MinPoint.Y).ToString("0000000000.0")
                Dim SrtKey2 As String = GenDouble.Add(999999999.0, Ent.GeometricExtents.MinPoint.X).ToString("0000000000.0")
                Dim SrtVal1 As String = SrtKey1 & "-" & SrtKey2
                Dim SrtVal2 As String = GetText(Ent, False)
                SrtDic.Add(SrtVal1, SrtVal2)
            End If
        Next

        RetVal = New DataGridView
        RetVal.AllowUserToAddRows = False
        RetVal.ColumnHeadersVisible = False

        Dim RwIdx As Integer = -1
        Dim ClIdx As Integer = -1
        Dim PreKey As String = ""

        For Each SrtItm As KeyValuePair(Of String, String) In SrtDic
            ' Only the Y part before the dash decides rows: a key equal to the previous one
            ' continues the row, and columns are added on demand, so shorter rows leave trailing
            ' cells empty.
            Dim SrtHlp As New List(Of String)(SrtItm.Key.Split("-", StringSplitOptions.None))
            If SrtHlp(0) = PreKey Then
                ClIdx += 1
                If ClIdx > RetVal.Columns.Count - 1 Then RetVal.Columns.Add("_" & ClIdx.ToString, "")
            Else
                RwIdx += 1
                ClIdx = 0
                If RetVal.Columns.Count = 0 Then RetVal.Columns.Add("_" & ClIdx.ToString, "")
                RetVal.Rows.Add(1)
            End If
            RetVal.Item(ClIdx, RwIdx).Value = SrtItm.Value
            PreKey = SrtHlp(0)
        Next

    End If

    Return RetVal

End Function

''' <summary>
''' Splits text objects into groups of near items. Each Boundary outline is lengthened by SclFac at
''' two opposite sides, and any remaining outline it intersects joins the group; this repeats from
''' the new members until none are added, so nearness is transitive. Each group is returned ordered
''' by outline centroid Y, highest first, and every input id ends in exactly one group.
''' </summary>
Public Function MultipleClusters(ByVal OidLst As List(Of ObjectId), Optional ByVal OfsScl As Double = 0.6) As List(Of List(Of ObjectId))

    Dim ClsLst As New List(Of List(Of ObjectId))

    If OidLst.Count > 0 Then

        Dim QdgDic As New Dictionary(Of ObjectId, Quadrangle)
        Dim HgtLst As New List(Of Double)

        For Each ObjId As ObjectId In OidLst
            Dim Ent As Entity = ObjId.GetObject(OpenMode.ForRead)
            Dim PtsLst As New List(Of Point3d)
            If TypeOf Ent Is MText Then
                Dim MtxObj As MText = Ent
                HgtLst.Add(MtxObj.TextHeight)
                PtsLst = Boundary(MtxObj)
            ElseIf TypeOf Ent Is DBText Then
                Dim TxtObj As DBText = Ent
                HgtLst.Add(TxtObj.Height)
                PtsLst = Boundary(TxtObj)
            End If
            QdgDic.Add(ObjId, New Quadrangle(PtsLst))
        Next

        ' Padding follows the average text height: heights 2.5 and 3.5 with the default OfsScl of
        ' 0.6 give 1.8 drawing units.
        Dim SclFac As Double = GenDouble.Average(HgtLst) * OfsScl
        Dim Finish As Boolean = False
        Dim RmnLst As New List(Of ObjectId)(OidLst.ToArray)

        While Finish = False

            ' The first remaining id seeds both QueLst, the group's members, and ClsItm, the
            ' frontier still to expand.
            Dim QueLst As New List(Of ObjectId)(SupExtObjectId.ToList(RmnLst(0)))
            Dim ClsItm As New List(Of ObjectId)(SupExtObjectId.ToList(RmnLst(0)))
            Dim DonLst As New List(Of ObjectId)
            Dim FinClr As Boolean = False

            While FinClr = False

                Dim AddLst As New List(Of ObjectId)

                For Each CurId As ObjectId In ClsItm

                    Dim ChkRes As New List(Of TypedValue)
                    Dim PrmLst As List(Of Point3d) = QdgDic(CurId).Points
                    ' Corners 0 and 1 are pushed SclFac apart along the side joining them, and
                    ' likewise 2 and 3; with points in Boundary order these are the two height
                    ' sides, so padding reaches across lines of text, not along them.
                    Dim CurPt1 As Point3d = PntPolar(PrmLst(0), Azimuth(PrmLst(1), PrmLst(0)), SclFac)
                    Dim CurPt2 As Point3d = PntPolar(PrmLst(1), Azimuth(PrmLst(0), PrmLst(1)), SclFac)
                    Dim CurPt3 As Point3d = PntPolar(PrmLst(2), Azimuth(PrmLst(3), PrmLst(2)), SclFac)
                    Dim CurPt4 As Point3d = PntPolar(PrmLst(3), Azimuth(PrmLst(2), PrmLst(3)), SclFac)
                    Dim CurQdg As New Quadrangle(CurPt1, CurPt2, CurPt3, CurPt4)

                    ' RmnLst still holds this group's members; the DonLst check below keeps them
                    ' from being expanded twice.
                    For Each TstId As ObjectId In RmnLst
                        If Not TstId.Equals(CurId) Then
                            Dim TstQdg As Quadrangle = QdgDic(TstId)
                            If CurQdg.Intersects(TstQdg) Then
                                AddLst.Add(TstId)
                            End If
                        End If
                    Next

                    DonLst.Add(CurId)

                Next

                For Each AddId As ObjectId In AddLst
                    If Not DonLst.Contains(AddId) Then
                        SupExtObjectId.CheckAdd(QueLst, AddId)
                        SupExtObjectId.CheckAdd(ClsItm, AddId)
                    End If
                Next

                ' Expanded ids leave the frontier; the group is complete once a pass finds no new
                ' neighbour.
                For Each CmpId As ObjectId In DonLst
                    ClsItm.Remove(CmpId)
                Next

                FinClr = ClsItm.Count = 0

            End While

            ' Sorted by centroid Y and then reversed so the topmost member comes first.
            Dim TopDic As New SortedDictionary(Of Double, ObjectId)

            For Each Oid As ObjectId In QueLst
                Dim Pt As Point3d = QdgDic(Oid).Centroid
                TopDic.Add(Pt.Y, Oid)
            Next

            Dim BndLst As New List(Of ObjectId)
            For Each Itm As KeyValuePair(Of Double, ObjectId) In TopDic
                BndLst.Add(Itm.Value)
            Next
            BndLst.Reverse()

            ClsLst.Add(BndLst)

            ' Members leave RmnLst so the next pass seeds from an object not yet grouped.
            For Each Oid As ObjectId In QueLst
                RmnLst.Remove(Oid)
            Next

            Finish = RmnLst.Count = 0

        End While

    End If

    Return ClsLst

End Function

End Module
End Namespace
