' Provides a command that places or re-edits text drawn along a curve, plus the routine that lays
' out that text one character at a time. ObjectText asks the user to pick an entity and fills a
' dialog, either from the parameters stored in the XData of a previously made block reference or
' from the database's text defaults. On OK it writes the parameters back as XData on a new
' anonymous block reference or on the reused one, then hands it to AppCommand.ObjectUpdate. Text
' takes a curve, a start point and a TextParameters value and returns the positioned
' single-character DBText objects.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp

Public NotInheritable Class DrwTxtAlong

    ''' <summary>
    ''' Carries the dialog values into Text. LinPos is stored 1-based in XData but used 0-based
    ''' here; TxtRev and the XData copy of it are 0 or 1.
    ''' </summary>
    Public Structure TextParameters
        '   User Input Parameters
        Public DrwStr As String '   Drawing String
        Public LinPos As Short  '   0 - On line, 1 - Above line, 2 - Below line
        Public SpcFac As Single '   Spacing factor
        Public TxtHgt As Single '   Text height
        Public TxtSty As ObjectId    '   Text style Id
        Public TxtRev As Short  '   Draw reversed
        Public VerOfs As Single  '  Line offset based on Text Height
    End Structure

    Public Shared Sub ObjectText()
        ActEdt.SetCommandHelp("")
        Dim PtOpt As New PromptEntityOptions(vbCrLf & "DS> Select Existing Text or Linear Object at Start Point:")
        Dim ObjPtRes As PromptEntityResult = ActEdt.GetEntity(PtOpt)
        If ObjPtRes.Status = PromptStatus.OK Then
            Using ObjFrm As New DrwTxtAlongForm
                Using Tx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim ModRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                    Dim StylDic As Dictionary(Of String, ObjectId) = StyleDictionary(ActDbs, False)
                    For Each KeyVal As KeyValuePair(Of String, ObjectId) In StylDic
                        ObjFrm.TxtSty.Items.Add(KeyVal.Key)
                    Next
                    Dim TxtRef As BlockReference = Nothing
                    ' Opened for write because, when it is an existing text block, its XData is
                    ' replaced below.
                    Dim IniBrf As Entity = ObjPtRes.ObjectId.GetObject(OpenMode.ForWrite)
                    ' Only a block carrying this command's XData is a text block; any other pick
                    ' starts a new one.
                    Dim IniXda As ResultBuffer = IniBrf.GetXDataForApplication("DSMW_UPDATE")
                    If TypeOf IniBrf Is BlockReference AndAlso IniXda IsNot Nothing Then
                        ' XData layout by index: 0 application name, 1 the "TAO" tag, 2 string, 3
                        ' LinPos plus one, 4 spacing factor, 5 height, 6 style handle, 7 reversed
                        ' flag, 8 offset, matching the writes further down.
                        Dim XdaArr As Array = IniXda.AsArray
                        Dim Namd As String = CType(XdaArr(1), TypedValue).Value
                        ObjFrm.TxtStr.Text = CType(XdaArr(2), TypedValue).Value
                        ObjFrm.LinPos.SelectedIndex = CType(XdaArr(3), TypedValue).Value - 1
                        ObjFrm.SpcFac.Value = CType(XdaArr(4), TypedValue).Value
                        ObjFrm.TxtHgt.Value = CType(XdaArr(5), TypedValue).Value
                        Dim TxtSid As ObjectId = SupExtObjectId.ObjMix2Oid(CType(XdaArr(6), TypedValue).Value.ToString)
                        Dim Styl As TextStyleTableRecord = TxtSid.GetObject(OpenMode.ForRead)
                        ObjFrm.TxtSty.Text = Styl.Name
                        ObjFrm.TxtRev.Checked = CType(XdaArr(7), TypedValue).Value
                        ObjFrm.VerOfs.Value = CType(XdaArr(8), TypedValue).Value
                    Else
                        ' Defaults scale from the database text size; for a height of 2.5 the
                        ' spacing factor becomes 0.0625 and the offset 0.625.
                        Dim Styl As TextStyleTableRecord = ActDbs.Textstyle.GetObject(OpenMode.ForRead)
                        ObjFrm.TxtStr.Text = ""
                        ObjFrm.LinPos.SelectedIndex = 0
                        ObjFrm.TxtSty.Text = Styl.Name
                        ObjFrm.TxtHgt.Value = ActDbs.Textsize
                        ObjFrm.TxtRev.Checked = False
                        ObjFrm.SpcFac.Value = Convert.ToDouble(ObjFrm.TxtHgt.Value) * 0.025
                        ObjFrm.VerOfs.Value = Convert.ToDouble(ObjFrm.TxtHgt.Value) * 0.25
                        If Debugger.IsAttached Then
                            ObjFrm.TxtStr.Text = "1600 Pennsylvania Avenue"
                        End If
                    End If
                    ' The transaction is committed whether or not the dialog is accepted; on
                    ' cancel nothing is written.
                    ObjFrm.ShowDialog()
                    If ObjFrm.DialogResult = DialogResult.OK Then
                        If TypeOf IniBrf Is BlockReference AndAlso IniXda IsNot Nothing Then
                            TxtRef = IniBrf
                        Else
                            Dim InsPnt As Point3d = ObjPtRes.PickedPoint
                            ' A new text block gets an anonymous block definition and is inserted
                            ' at the picked point.
                            TxtRef = New BlockReference(InsPnt, BlockAddAnon(ActDbs).ObjectId)
                            TxtRef.SetDatabaseDefaults()
                            ModRec.AppendEntity(TxtRef)
                            Tx1.AddNewlyCreatedDBObject(TxtRef, True)
                        End If
                        ' AutoCAD requires the application name to be registered in the database
                        ' before XData naming it can be attached.
                        RegAppAdd(ActDbs, "DSMW_UPDATE")
                        Dim UpdRes As New ResultBuffer
                        UpdRes.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                        UpdRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "TAO"))
                        UpdRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, ObjFrm.TxtStr.Text))
                        UpdRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, ObjFrm.LinPos.SelectedIndex + 1))
                        UpdRes.Add(New TypedValue(DxfCode.ExtendedDataReal, ObjFrm.SpcFac.Value))
                        UpdRes.Add(New TypedValue(DxfCode.ExtendedDataReal, ObjFrm.TxtHgt.Value))
                        ' The style is looked up by the name shown in the combo box, so that name
                        ' must be a key of StylDic or this lookup throws.
                        UpdRes.Add(New TypedValue(DxfCode.ExtendedDataHandle, StylDic.Item(ObjFrm.TxtSty.Text).Handle))
                        UpdRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, GenBoolean.ToInteger(ObjFrm.TxtRev.Checked)))
                        UpdRes.Add(New TypedValue(DxfCode.ExtendedDataReal, ObjFrm.VerOfs.Value))
                        TxtRef.XData = UpdRes
                        ' Called only after the XData is assigned, so it receives the reference
                        ' with the new parameters attached.
                        AppCommand.ObjectUpdate(TxtRef.ObjectId)
                    End If
                    Tx1.Commit()
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Returns new DBText objects that are not added to any database; the caller must append or
    ''' dispose them. An empty string yields an empty list.
    ''' </summary>
    Public Shared Function Text(CrvObj As Curve, InsPnt As Point3d, TxtPrm As TextParameters) As List(Of DBText)
        Text = New List(Of DBText)
        Dim StrMax As Double = 0.0
        Dim CrsDic As New Dictionary(Of String, Single)
        ' First pass measures each distinct non-space character by the right edge of a temporary
        ' DBText's extents, and keeps the widest as StrMax for spaces and spacing.
        For Indx As Integer = 0 To TxtPrm.DrwStr.Length - 1
            Dim CrsLen As Double = 0
            Dim DrwChr As String = TxtPrm.DrwStr.Substring(Indx, 1)
            If Not DrwChr.Equals(" ") Then
                Using CrsTxt As New DBText
                    CrsTxt.TextStyleId = TxtPrm.TxtSty
                    CrsTxt.TextString = DrwChr
                    CrsTxt.Height = TxtPrm.TxtHgt
                    CrsLen = Math.Abs(CrsTxt.GeometricExtents.MaxPoint.X)
                    StrMax = Math.Max(StrMax, CrsLen)
                    If Not CrsDic.ContainsKey(DrwChr) Then CrsDic.Add(DrwChr, CrsLen)
                End Using
            End If
        Next
        Dim TxtLen As Double = 0.0
        Dim TxtRot As Double = 0.0
        Dim NewPnt As Point3d = InsPnt
        ' Characters are placed by distance along the curve, starting at the distance of the
        ' insertion point.
        Dim PntDst As Double = CrvObj.GetDistAtPoint(InsPnt)
        For Indx As Integer = 0 To TxtPrm.DrwStr.Length - 1
            Dim ExtDrw As Boolean = False
            ' Drawing stops once the running distance passes 99% of the 2D length going forward,
            ' or drops below 1% going reversed, so characters are never placed at or beyond the
            ' curve ends.
            If TxtPrm.TxtRev = 0 Then
                ExtDrw = PntDst > CrvObj.Length2D * 0.99
            ElseIf TxtPrm.TxtRev = 1 Then
                ExtDrw = PntDst < CrvObj.Length2D * 0.01
            End If
            If ExtDrw Then Exit For
            NewPnt = CrvObj.GetPointAtDist(PntDst)
            TxtRot = CrvObj.DirectionAtPoint(NewPnt, 0.01)
            If TxtPrm.TxtRev = 1 Then
                ' Reversed text is turned 180 degrees so it reads the other way along the curve.
                TxtRot = GenMath.AzimuthNormal(TxtRot + 180)
            End If
            Dim DrwChr As String = TxtPrm.DrwStr.Substring(Indx, 1)
            If Not DrwChr.Equals(" ") Then
                Dim ObjTxt As New DBText
                ObjTxt.SetDatabaseDefaults()
                ' Above uses the baseline with an offset at azimuth plus 270; below aligns the
                ' text top with an offset at azimuth plus 90, the opposite side.
                If TxtPrm.LinPos = 1 Then
                    ObjTxt.HorizontalMode = TextHorizontalMode.TextLeft
                    ObjTxt.VerticalMode = TextVerticalMode.TextBase
                    ObjTxt.Position = NewPnt.PointPolar(TxtRot + 270, TxtPrm.VerOfs)
                ElseIf TxtPrm.LinPos = 2 Then
                    ObjTxt.HorizontalMode = TextHorizontalMode.TextLeft
                    ObjTxt.VerticalMode = TextVerticalMode.TextTop
                    ObjTxt.AlignmentPoint = NewPnt.PointPolar(TxtRot + 90, TxtPrm.VerOfs)
                ElseIf TxtPrm.LinPos = 0 Then
                    ObjTxt.HorizontalMode = TextHorizontalMode.TextLeft
                    ObjTxt.VerticalMode = TextVerticalMode.TextVerticalMid
                    ' On line centres the text on the curve, with no offset.
                    ObjTxt.AlignmentPoint = NewPnt
                End If
                ' TxtRot is an azimuth; it is converted for DBText.Rotation.
                ObjTxt.Rotation = GenMath.Azimuth2Math(TxtRot)
                ObjTxt.TextString = DrwChr
                ObjTxt.TextStyleId = TxtPrm.TxtSty
                ObjTxt.Height = TxtPrm.TxtHgt
                Text.Add(ObjTxt)
                ' A character advances by its own width; a space advances by StrMax.
                TxtLen = CrsDic(DrwChr)
            Else
                TxtLen = StrMax
            End If
            ' Each step adds the spacing gap StrMax times SpcFac, for example a width of 2 with
            ' StrMax 2.5 and SpcFac 0.1 moves 2.25. Only TxtRev values 0 and 1 move the distance.
            If TxtPrm.TxtRev = 0 Then
                PntDst += TxtLen + StrMax * TxtPrm.SpcFac
            ElseIf TxtPrm.TxtRev = 1 Then
                PntDst -= TxtLen + StrMax * TxtPrm.SpcFac
            End If
        Next
    End Function

End Class
