' Draws hatches, block references and MText from the attached data of selected lightweight
' polylines, driven by a grid of rules. ObjSel fills OidLst, and Accept stays disabled until it
' does. Accept_Click then works inside one transaction: it optionally clears earlier output,
' evaluates every enabled grid row against each polyline's data, creates entities for rows that
' pass, tags them with xdata, and reorders draw order. The rule grid can be saved to and reloaded
' from a broken-bar delimited control file. The file path, the delete option and the MText
' alignment are kept through registry helpers between sessions.
Imports Acdb = Autodesk.AutoCAD.DatabaseServices
Imports Aced = Autodesk.AutoCAD.EditorInput
Imports Acgi = Autodesk.AutoCAD.GraphicsInterface
Imports Acap = Autodesk.AutoCAD.ApplicationServices
Imports Acg = Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenDataGrid

Public Class EntDataDraw

    ''' <summary>
    ''' Empty means no control file; otherwise it is the path reloaded by MainForm_Load through
    ''' LoadControl and written back to the registry on close.
    ''' </summary>
    Private CurFil As String = "" ' Name of Currently Loaded File
    Private IsInit As Boolean = True

    ' These are used class wide to maintain state
    Private OidLst As New List(Of Acdb.ObjectId)

    ''' <summary>
    ''' The same name is written as the marker on new entities and used in the cleanup filter, so
    ''' changing it leaves markers from earlier runs unmatched.
    ''' </summary>
    Private AppNam As String = "DSMW_XDATADRAW" ' Name of our regapp table entry
    ''' <summary>
    ''' Serves both as the registry subkey for saved settings and as the topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "EntDatDrw" ' Just used for Registry Management
    ''' <summary>
    ''' Base window title; after a save or load, the file path is appended in square brackets.
    ''' </summary>
    Private Const FrmCap As String = "Object Data Draw"

    ''' <summary>
    ''' Everything runs in one transaction: cleanup, rule evaluation and drawing, marking, floating,
    ''' then commit. An exception before Commit disposes the transaction uncommitted, so the
    ''' erasures and the new entities are discarded together. Regen and Close run only after the
    ''' Using block ends.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Conditional Erase of Previous Xdata Markers
        Using Tr As Acdb.Transaction = ActDbs.TransactionManager.StartTransaction
            ' Opened for write because hatches, block references and MText are appended to model
            ' space, and AddHatch receives it too.
            Dim Btr As Acdb.BlockTableRecord = ModelSpace(ActDbs, Acdb.OpenMode.ForWrite)

            If DelOld.Checked = True Then
                Dim RbSe As New List(Of Acdb.TypedValue)
                ' Matches any entity carrying this application's xdata with an ASCII string; the
                ' "*" wildcard accepts any marker value, such as the "2.0" written below.
                RbSe.Add(New Acdb.TypedValue(Acdb.DxfCode.ExtendedDataRegAppName, AppNam))
                RbSe.Add(New Acdb.TypedValue(Acdb.DxfCode.ExtendedDataAsciiString, "*")) ' Any Value
                Dim Sft As New Aced.SelectionFilter(RbSe.ToArray)

                ' SelectAll scans the whole drawing, not the current selection, so output from
                ' every earlier run is found; Value is Nothing when nothing matches.
                Dim Pmt As Aced.PromptSelectionResult = ActEdt.SelectAll(New Aced.SelectionFilter(RbSe.ToArray))
                If Pmt.Value IsNot Nothing Then
                    Dim StrTime As Date = Now
                    EchoString(ActEdt, "DS> Removing Old Objects ... ", False)
                    DoEvents()
                    Dim SesLst As New List(Of Acdb.ObjectId)(Pmt.Value.GetObjectIds)
                    For Each SesOid As Acdb.ObjectId In SesLst
                        Dim Ent As Acdb.Entity = SesOid.GetObject(Acdb.OpenMode.ForWrite)
                        ' A tagged lightweight polyline only loses the marker, because writing a
                        ' buffer holding just the application name clears that application's
                        ' xdata. Every other tagged entity is erased.
                        If SesOid.ObjectClass.Name = "AcDbPolyline" Then
                            If Ent.GetXDataForApplication(AppNam) IsNot Nothing Then
                                Using XBuf As New Acdb.ResultBuffer
                                    XBuf.Add(New Acdb.TypedValue(Acdb.DxfCode.ExtendedDataRegAppName, AppNam))
                                    Ent.XData = XBuf ' Removes Xdata
                                End Using
                            End If
                        Else
                            Ent.Erase()
                        End If
                    Next

                    ' Repeats the progress text with the elapsed seconds appended, e.g. "DS>
                    ' Removing Old Objects ... 0.1250 Seconds".
                    EchoString(ActEdt, "DS> Removing Old Objects ... " & Now.Subtract(StrTime).TotalSeconds.ToString("0.0000 Seconds"), True)
                    DoEvents()
                End If
            End If

            ' SesLNw gathers every entity created in this run, and each one gets the marker xdata
            ' later.
            Dim SesLNw As New List(Of Acdb.ObjectId)
            ' NewPol holds the source polylines that were hatched plus every new MText, and it
            ' goes to ModelFloat. Its Contains check also limits each polyline to one hatch.
            Dim NewPol As New List(Of Acdb.ObjectId)

            ' One progress step per selected object; ProgressBump runs after each object, whether
            ' or not it had data.
            ProgressInit(ActEdt, "Processing: ", OidLst.Count)

            ' Get a list of all the data row keys in the database
            Dim StrTimDic As Date = Now
            Dim Dic As Dictionary(Of String, String)
            ' A null id asks for the table list in general; only the first table name is used
            ' below, for every object.
            Dim DicKeyLst As List(Of String) = EntityData.TableList(Acdb.ObjectId.Null)
            EchoString(ActEdt, "DS> Evaluating Rules ... ", False)
            DoEvents()

            ' First we have to evaluate our Rules
            For Each ObjId As Acdb.ObjectId In OidLst
                Dim Ent As Acdb.Entity = ObjId.GetObject(Acdb.OpenMode.ForRead)
                ' Maps field labels to value strings for this object in that table. An object with
                ' no fields skips all rules, though it still counts toward progress.
                Dic = EntityData.GetDataDict(ObjId, DicKeyLst(0))
                ' 2022.0.2.2 Added Test for Dic Data Count
                If Dic.Count > 0 Then
                    ' When Here We Have A Complete Dictionary

                    ' Now Evaluate the Grid Rule
                    For Cnt As Integer = 0 To PrcGrd.RowCount - 1
                        ' Column 0 is the enable checkbox; rows left unchecked are skipped for
                        ' every object.
                        If PrcGrd.Item(0, Cnt).Value = True Then
                            Dim RulPas As Boolean = False
                            Dim StrRul As String = PrcGrd.Item(1, Cnt).Value
                            If StrRul Is Nothing Then StrRul = ""
                            ' If we hit a null value have to treat it as just an empty string
                            ' when the spreadsheet is backloaded.

                            StrRul = StrRul.ToString.Trim.ToUpper
                            ' The rule is upper-cased and split on single spaces into FIELD
                            ' OPERATOR VALUE.
                            If StrRul.Length > 0 Then ' We have a rule to process
                                Dim RulLst As New List(Of String)(StrRul.Split(" "))
                                ' Example: "NAME CO NEW YORK" splits into four tokens; tokens from
                                ' index 3 on are appended to index 2, giving "NEW YORK", and the
                                ' list is cut back to three.
                                If RulLst.Count > 3 Then
                                    ' Combine tokens in the third position
                                    ' back on to themselves to clean out spaces
                                    For Idx As Integer = 3 To RulLst.Count - 1
                                        RulLst(2) += " " & RulLst(Idx)
                                    Next
                                    RulLst(2) = RulLst(2).Trim
                                    RulLst.RemoveRange(3, RulLst.Count - 3)
                                End If

                                ' Now we evaluate the (normally 3 token) rule
                                For Each KvpLoc As KeyValuePair(Of String, String) In Dic
                                    Dim WrkKey As String = KvpLoc.Key
                                    Dim WrkVal As String = KvpLoc.Value
                                    If WrkKey.ToUpper = RulLst(0).ToUpper Then
                                        ' If we get here then we have a hit on the data label
                                        ' Time to evaluate ...
                                        Dim VarVal() As String
                                        ' A comma splits the value into bounds, e.g. "10,20" for
                                        ' the between operator. The other operators use only the
                                        ' first part.
                                        If RulLst(2).Contains(",") Then
                                            VarVal = RulLst(2).Split(",")
                                        Else
                                            ReDim VarVal(0)
                                            VarVal(0) = RulLst(2)
                                        End If
                                        ' Numbers are compared only when the field value and the
                                        ' first operand are both numeric. Example: value "9" with
                                        ' rule "DEPTH < 10" passes here as 9 < 10, whereas as text
                                        ' "9" sorts after "10".
                                        If IsNumeric(WrkVal) And IsNumeric(VarVal(0)) Then
                                            ' We apply a math test
                                            Select Case RulLst(1)
                                                Case "="
                                                    If ToDouble(WrkVal) = ToDouble(VarVal(0)) Then
                                                        RulPas = True
                                                    End If
                                                Case "<"
                                                    If ToDouble(WrkVal) < ToDouble(VarVal(0)) Then
                                                        RulPas = True
                                                    End If
                                                Case "<="
                                                    If ToDouble(WrkVal) <= ToDouble(VarVal(0)) Then
                                                        RulPas = True
                                                    End If
                                                Case ">"
                                                    If ToDouble(WrkVal) > ToDouble(VarVal(0)) Then
                                                        RulPas = True
                                                    End If
                                                Case ">="
                                                    If ToDouble(WrkVal) >= ToDouble(VarVal(0)) Then
                                                        RulPas = True
                                                    End If
                                                Case "<>"
                                                    If ToDouble(WrkVal) <> ToDouble(VarVal(0)) Then
                                                        RulPas = True
                                                    End If
                                                Case "><"
                                                    ' Exclusive bounds: "DEPTH >< 10,20" passes 15 but
                                                    ' not 10 or 20.
                                                    If ToDouble(WrkVal) > ToDouble(VarVal(0)) And ToDouble(WrkVal) < ToDouble(VarVal(1)) Then
                                                        ' 2022.0.2.0 Between is NOT inclusive, changed test to exclusive
                                                        RulPas = True
                                                    End If
                                            End Select
                                        Else
                                            ' Text branch. Both sides are upper-cased, so letter
                                            ' case never changes the outcome. CO, IS, EW and SW
                                            ' exist only here, so they are evaluated only when the
                                            ' value or the first operand is not numeric.
                                            Select Case RulLst(1)
                                                Case "="
                                                    If WrkVal.ToUpper = VarVal(0).ToUpper Then
                                                        RulPas = True
                                                    End If
                                                Case "<"
                                                    If WrkVal.ToUpper < VarVal(0).ToUpper Then
                                                        RulPas = True
                                                    End If
                                                Case "<="
                                                    If WrkVal.ToUpper <= VarVal(0).ToUpper Then
                                                        RulPas = True
                                                    End If
                                                Case ">"
                                                    If WrkVal.ToUpper > VarVal(0).ToUpper Then
                                                        RulPas = True
                                                    End If
                                                Case ">="
                                                    If WrkVal.ToUpper >= VarVal(0).ToUpper Then
                                                        RulPas = True
                                                    End If
                                                Case "<>"
                                                    If WrkVal.ToUpper <> VarVal(0).ToUpper Then
                                                        RulPas = True
                                                    End If
                                                Case "><"
                                                    If WrkVal.ToUpper > VarVal(0).ToUpper And WrkVal.ToUpper < VarVal(1).ToUpper Then
                                                        RulPas = True
                                                    End If
                                                Case "CO" ' Contains
                                                    If WrkVal.ToUpper.Contains(VarVal(0).ToUpper) Then
                                                        RulPas = True
                                                    End If
                                                Case "IS" ' Is
                                                    If WrkVal.ToUpper = VarVal(0).ToUpper Then
                                                        RulPas = True
                                                    End If
                                                Case "EW" ' Ends With
                                                    If WrkVal.ToUpper.EndsWith(VarVal(0).ToUpper) Then
                                                        RulPas = True
                                                    End If
                                                Case "SW" ' Starts With
                                                    If WrkVal.ToUpper.StartsWith(VarVal(0).ToUpper) Then
                                                        RulPas = True
                                                    End If
                                            End Select
                                        End If
                                    End If
                                Next
                            Else
                                ' An empty rule passes every object that has data.
                                RulPas = True ' Without a rule we assume True
                            End If

                            If RulPas = True Then ' We're cleared to process this line
                                ' Columns 2 to 8 hold draw type, option, size, rotation, layer,
                                ' color and linetype, in grid order.
                                Dim StrDrw As String = PrcGrd.Item(2, Cnt).Value  ' Command to Draw
                                Dim StrOpt As String = PrcGrd.Item(3, Cnt).Value  ' Draw Option
                                Dim StrSiz As String = PrcGrd.Item(4, Cnt).Value  ' Size (of Draw)
                                Dim StrRot As String = PrcGrd.Item(5, Cnt).Value  ' Rotation Angle (of Draw)
                                Dim StrLay As String = PrcGrd.Item(6, Cnt).Value  ' Target Layer Name
                                Dim StrCol As String = PrcGrd.Item(7, Cnt).Value  ' Color
                                Dim StrLtp As String = PrcGrd.Item(8, Cnt).Value  ' Linetype
                                ' The source entity's points feed the area, centroid and angle
                                ' calculations in every draw branch.
                                Dim Pts As List(Of Acg.Point3d) = SupExtEntity.Points(Ent, New PointParms())

                                ' A row with an empty option draws nothing. Depending on the draw
                                ' type, the option holds the hatch pattern, the block name or the
                                ' MText template.
                                If GenStrings.IsValid(StrOpt) Then ' Option is used to draw this current line
                                    Select Case StrDrw.ToUpper
                                        Case Is = "HATCH"
                                            ' Only point sets with a positive computed area are
                                            ' hatched.
                                            If SupExtPoint3d.Area(Pts) > 0 Then
                                                ' If two rows both pass with HATCH for one polyline,
                                                ' only the first makes a hatch, because its source
                                                ' id then sits in NewPol.
                                                If Not NewPol.Contains(ObjId) Then
                                                    ' The pattern name is upper-cased and the size text
                                                    ' is converted to a double before the call.
                                                    Dim NewObj As Acdb.ObjectId = AddHatch(Btr, ObjId, StrOpt.ToUpper, ToDouble(StrSiz), False)
                                                    ' An invalid id means no hatch was created, so
                                                    ' nothing is recorded for this row.
                                                    If NewObj.IsValid Then
                                                        Dim Hch As Acdb.Hatch = NewObj.GetObject(Acdb.OpenMode.ForWrite)
                                                        Hch.LayerId = LayerAdd(ActDbs, StrLay, -1)
                                                        If GenStrings.IsValid(StrCol) Then
                                                            Hch.ColorIndex = GenStrings.ToInteger(StrCol)
                                                        End If
                                                        SesLNw.Add(Hch.ObjectId)
                                                        ' The source polyline, not the hatch, goes into
                                                        ' NewPol. That blocks further hatches for it and
                                                        ' later hands it to ModelFloat.
                                                        NewPol.Add(ObjId)
                                                    End If
                                                End If
                                            End If
                                        Case Is = "INSERT"
                                            Dim Dbn As Acdb.BlockTable = ActDbs.BlockTableId.GetObject(Acdb.OpenMode.ForRead)
                                            ' The block named by the option is inserted at the
                                            ' vector centroid of the polyline's points.
                                            Using BlkRef As New Acdb.BlockReference(
                            SupExtPoint3d.Centroid(Pts, GenShared.CentroidMethod.Vector), Dbn.Item(StrOpt)
                        )
                                                BlkRef.SetDatabaseDefaults()
                                                Dim Siz As Double = 1
                                                If GenStrings.IsValid(StrSiz) Then
                                                    ' A bracketed size reads a field: "[SCALE]" is seven
                                                    ' characters, so Mid from position 2 for 5
                                                    ' characters gives "SCALE", looked up in Dic. Empty
                                                    ' size leaves the scale at 1.
                                                    If StrSiz.Length > 2 And StrSiz.StartsWith("[") And StrSiz.EndsWith("]") Then
                                                        Siz = Dic.Item(Mid(StrSiz, 2, Len(StrSiz) - 2))
                                                    Else
                                                        Siz = CDbl(StrSiz)
                                                    End If
                                                End If
                                                BlkRef.ScaleFactors = New Acg.Scale3d(Siz, Siz, Siz) ' Table Value
                                                If StrRot.Length > 0 Then
                                                    ' "{ANGLE}" aligns the block with the direction from
                                                    ' the first point to the second; with fewer than two
                                                    ' points the rotation stays at its default. Any
                                                    ' other text is read as degrees, e.g. 90 becomes π/2
                                                    ' radians.
                                                    If StrRot = "{ANGLE}" Then
                                                        If Pts.Count >= 2 Then
                                                            BlkRef.Rotation = ExtMath.AngleMath(Pts(0), Pts(1))
                                                        End If
                                                    Else
                                                        BlkRef.Rotation = Deg2Rad(ToDouble(StrRot))
                                                    End If
                                                End If
                                                ' LayerAdd supplies the layer id for the row's layer
                                                ' name.
                                                BlkRef.LayerId = LayerAdd(ActDbs, StrLay, -1) ' KEEP THIS CUZ I'LL BET ITS NOT IN THE DIC YET !
                                                BlkRef.ColorIndex = String2Index(StrCol)
                                                Btr.AppendEntity(BlkRef)
                                                ' Registers the new block reference with the
                                                ' transaction, so it is kept on commit and dropped
                                                ' on abort.
                                                Tr.AddNewlyCreatedDBObject(BlkRef, True)
                                                SesLNw.Add(BlkRef.ObjectId)
                                            End Using
                                        Case Is = "MTEXT"
                                            ' Each "[KEY]" in the template is replaced by that
                                            ' field's value, with the key upper-cased. "Pipe
                                            ' [SIZE]" with field Size = 8 becomes "Pipe 8", but a
                                            ' lower-case "[size]" stays unreplaced.
                                            Dim MtxCon As String = StrOpt
                                            For Each KvpLoc As KeyValuePair(Of String, String) In Dic
                                                Dim WrkKey As String = "[" & KvpLoc.Key.ToUpper & "]"
                                                Dim WrkVal As String = KvpLoc.Value
                                                MtxCon = MtxCon.Replace(WrkKey, WrkVal)
                                            Next
                                            Dim Mtx As New Acdb.MText
                                            ' The alignment list is zero-based and the attachment
                                            ' values start at 1, so the default index 4 gives
                                            ' MiddleCenter (5).
                                            Mtx.Attachment = MtxAli.SelectedIndex + 1
                                            ' MText is placed at the extents centroid, while
                                            ' INSERT uses the vector centroid.
                                            Mtx.Location = SupExtPoint3d.Centroid(Pts, GenShared.CentroidMethod.Extents)
                                            Mtx.TextHeight = 1 ' Default
                                            If GenStrings.IsValid(StrSiz) Then
                                                If StrSiz.Length > 2 And StrSiz.StartsWith("[") And StrSiz.EndsWith("]") Then
                                                    Mtx.TextHeight = Dic.Item(Mid(StrSiz, 2, Len(StrSiz) - 2))
                                                Else
                                                    Mtx.TextHeight = ToDouble(StrSiz)
                                                End If
                                            End If
                                            If GenStrings.IsValid(StrRot) Then
                                                If StrRot = "{ANGLE}" Then
                                                    If Pts.Count >= 2 Then
                                                        Mtx.Rotation = ExtMath.AngleMath(Pts(0), Pts(1))
                                                    End If
                                                Else
                                                    If StrRot.Length > 2 And StrRot.StartsWith("[") And StrRot.EndsWith("]") Then
                                                        ' A bracketed rotation is assigned straight from the
                                                        ' field value with no degree conversion, unlike a
                                                        ' literal number, which goes through Deg2Rad.
                                                        Mtx.Rotation = Dic.Item(Mid(StrRot, 2, Len(StrRot) - 2))
                                                    Else
                                                        Mtx.Rotation = Deg2Rad(ToDouble(StrRot))
                                                    End If
                                                End If
                                            End If
                                            Mtx.Contents = MtxCon
                                            If GenStrings.IsValid(StrLay) Then
                                                If StrLay.Length > 2 And StrLay.StartsWith("[") And StrLay.EndsWith("]") Then
                                                    ' A bracketed layer sets the layer by the name
                                                    ' stored in the field; a plain name goes through
                                                    ' LayerAdd.
                                                    Mtx.Layer = Dic.Item(Mid(StrLay, 2, Len(StrLay) - 2))
                                                Else
                                                    Mtx.LayerId = LayerAdd(ActDbs, StrLay, -1)
                                                End If
                                            End If
                                            ' Empty color text gives index 256, which is ByLayer.
                                            If StrCol.Length > 0 Then
                                                Mtx.ColorIndex = String2Index(StrCol)
                                            Else
                                                Mtx.ColorIndex = 256
                                            End If

                                            Btr.AppendEntity(Mtx)
                                            Tr.AddNewlyCreatedDBObject(Mtx, True)
                                            ' We're going to trigger on MTEXT here instead as a flag to add to NewPol
                                            SesLNw.Add(Mtx.ObjectId)
                                            NewPol.Add(Mtx.ObjectId)
                                    End Select
                                End If
                            End If
                        End If
                    Next
                End If
                ' Advances progress once per selected object, including objects with no data.
                ProgressBump(ActEdt)
            Next
            EchoString(ActEdt, "DS> Evaluating Rules ... " & Now.Subtract(StrTimDic).TotalSeconds.ToString("0.0000 Seconds"), True)
            DoEvents()

            ProgressStop(ActEdt)

            ' Add Marking XDATA to New Objects
            Dim StrTimXda As Date = Now
            EchoString(ActEdt, "DS> Marking New Objects ... ", False)
            DoEvents()
            ' The application name must be in the regapp table before xdata naming it can be
            ' attached.
            RegAppAdd(ActDbs, AppNam)
            ' One buffer, the application name plus the string "2.0", is assigned to every new
            ' entity. That string is what the cleanup filter's wildcard matches on the next run.
            Using XBuf As New Acdb.ResultBuffer
                XBuf.Add(New Acdb.TypedValue(Acdb.DxfCode.ExtendedDataRegAppName, AppNam))

                ' Ver 1.0 was just a flag and that's it
                ' Ver 2.0 I'm debating whether or not to add original
                ' parent size, rotation, layer, color data to the child
                ' I'd imagine this to be behind a guard/option eventually
                ' So for now just the version number 2.0
                XBuf.Add(New Acdb.TypedValue(Acdb.DxfCode.ExtendedDataAsciiString, "2.0"))

                ' Only entities created in this run are marked; the source polylines in NewPol are
                ' never tagged here.
                For Each OjSes As Acdb.ObjectId In SesLNw
                    Dim EntSes As Acdb.Entity = OjSes.GetObject(Acdb.OpenMode.ForWrite)
                    EntSes.XData = XBuf
                Next
            End Using
            EchoString(ActEdt, "DS> Marking New Objects ... " & Now.Subtract(StrTimXda).TotalSeconds.ToString("0.0000 Seconds"), True)
            DoEvents()

            ' Conditional Floating of Objects
            If NewPol.Count > 0 Then
                Dim StrTimMod As Date = Now
                EchoString(ActEdt, "DS> Floating Appropriate Objects ... ", False)
                DoEvents()

                ' The value 127 sets every SORTENTS bit, so draw order is honored in all
                ' operations that the variable controls.
                Acap.Core.Application.SetSystemVariable("SORTENTS", 127)

                ' Duplicate ids are removed before the list is passed to ModelFloat.
                SupExtObjectId.PurgeDups(NewPol)
                ModelFloat(ActDbs, NewPol)
                EchoString(ActEdt, "DS> Floating Appropriate Objects ... " & Now.Subtract(StrTimMod).TotalSeconds.ToString("0.0000 Seconds"), True)
                DoEvents()
            End If

            ' Commit
            Tr.Commit()
        End Using
        ' Must be outside the using front end block (after commit)
        ActEdt.Regen()
        ' Closing raises FormClosing, which saves the settings.
        Close()
    End Sub

    ''' <summary>
    ''' Discards nothing, since nothing has been written yet; the settings are still saved by
    ''' FormClosing.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' The clipboard, export and print buttons each hand the whole grid to a shared grid helper.
    ''' </summary>
    Private Sub ClpCut_Click(sender As Object, e As EventArgs) Handles ClpCut.Click
        Cut(PrcGrd)
    End Sub

    Private Sub ClpCpy_Click(sender As Object, e As EventArgs) Handles ClpCpy.Click
        GenDataGrid.Copy(PrcGrd)
    End Sub

    Private Sub ClpPst_Click(sender As Object, e As EventArgs) Handles ClpPst.Click
        Paste(PrcGrd)
    End Sub

    Private Sub ExpTbl_Click(sender As Object, e As EventArgs) Handles ExpTbl.Click
        SendToTable(PrcGrd)
    End Sub

    Private Sub ExpWrd_Click(sender As Object, e As EventArgs) Handles ExpWrd.Click
        SendToWord(PrcGrd, False)
    End Sub

    Private Sub ExpExl_Click(sender As Object, e As EventArgs) Handles ExpExl.Click
        SendToExcel(PrcGrd, False)
    End Sub

    ''' <summary>
    ''' Runs for both Accept and Cancel, since both call Close, so the control file path, the delete
    ''' option and the alignment persist either way.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Save Settings
        RegPutValue("MapWorks", ObjKey, "CurFil", CurFil)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        RegPutValue("MapWorks", ObjKey, "MtxAli", MtxAli.SelectedIndex)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The dark theme is applied only when DarkTheme reports one for the editor.
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' Mark Title
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' Restore Settings
        CurFil = RegGetValue("MapWorks", ObjKey, "CurFil", "")
        ' Defaults apply on first use: delete old output on, and alignment index 4.
        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", True)
        MtxAli.SelectedIndex = RegGetValue("MapWorks", ObjKey, "MtxAli", 4) ' Middle Center

        ' Used for rejecting edit on form load
        IsInit = False
        ' IsInit is cleared just before the saved control file is reloaded; an empty or missing
        ' path loads nothing.
        If GenStrings.IsValid(CurFil) Then LoadControl()

        ' Accept stays disabled until ObjSel yields a selection, so OidLst is never empty when
        ' rules run.
        Accept.Enabled = False
        ObjSel.Focus()
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ObjSel.Focus()
    End Sub

    ''' <summary>
    ''' The DXF type filter admits only lightweight polylines. A successful pick replaces OidLst
    ''' entirely; a cancelled prompt leaves the previous list and the Accept state as they were.
    ''' </summary>
    Private Sub ObjSel_Click(sender As Object, e As EventArgs) Handles ObjSel.Click
        Dim RbSe As New List(Of Acdb.TypedValue)
        RbSe.Add(New Acdb.TypedValue(Acdb.DxfCode.Start, "LWPOLYLINE"))
        Dim Sft As New Aced.SelectionFilter(RbSe.ToArray)
        Dim Psr As Aced.PromptSelectionResult = ActEdt.GetSelection(Sft)
        If Psr.Status = Aced.PromptStatus.OK Then
            OidLst = New List(Of Acdb.ObjectId)(Psr.Value.GetObjectIds)
            ObjRes.Text = "(" & Format(OidLst.Count) & ") Objects Selected"
            Accept.Enabled = True
            Accept.Focus()
        End If
    End Sub

    Private Sub PrtDat_Click(sender As Object, e As EventArgs) Handles PrtDat.Click
        SendToBrowser(PrcGrd, "")
    End Sub

    Private Sub PrcGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles PrcGrd.CurrentCellDirtyStateChanged
        ' This event is necessary to ensure changes in checkboxes
        ' are reflected in the underlying table immediately
        ' without having to leave the cell
        If PrcGrd.IsCurrentCellDirty Then PrcGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Fills the new-row placeholder with an enabled checkbox and empty strings, so rule evaluation
    ''' and saving read "" rather than Nothing.
    ''' </summary>
    Private Sub PrcGrd_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles PrcGrd.DefaultValuesNeeded
        Dim Rw As DataGridViewRow = e.Row
        Rw.Cells("PrcTog").Value = True
        Rw.Cells("PrcRul").Value = ""
        Rw.Cells("PrcDrw").Value = ""
        Rw.Cells("PrcOpt").Value = ""
        Rw.Cells("PrcSiz").Value = ""
        Rw.Cells("PrcRot").Value = ""
        Rw.Cells("PrcLay").Value = ""
        Rw.Cells("PrcCol").Value = ""
        Rw.Cells("PrcLtp").Value = ""
        Rw.Cells("PrcDes").Value = ""
    End Sub

    ''' <summary>
    ''' Gives an appended row the same defaults as the new-row placeholder; it assumes the helper
    ''' adds the row at the end.
    ''' </summary>
    Private Sub RowAdd_Click(sender As Object, e As EventArgs) Handles RowAdd.Click
        GenDataGrid.RowAdd(PrcGrd)
        PrcGrd.Item(0, PrcGrd.RowCount - 1).Value = True
        For Idx = 1 To PrcGrd.Columns.Count - 1
            PrcGrd.Item(Idx, PrcGrd.RowCount - 1).Value = ""
        Next
    End Sub

    Private Sub RowDel_Click(sender As Object, e As EventArgs) Handles RowDel.Click
        RowDelete(PrcGrd)
    End Sub

    Private Sub RowDwn_Click(sender As Object, e As EventArgs) Handles RowDwn.Click
        MoveRowsDown(PrcGrd)
    End Sub

    Private Sub RowIns_Click(sender As Object, e As EventArgs) Handles RowIns.Click
        RowInsert(PrcGrd)
    End Sub

    Private Sub RowUpp_Click(sender As Object, e As EventArgs) Handles RowUpp.Click
        MoveRowsUp(PrcGrd)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Clearing CurFil means the empty path is saved on close, so no file reloads next time.
    ''' </summary>
    Private Sub TblNew_Click(sender As Object, e As EventArgs) Handles TblNew.Click
        PrcGrd.Rows.Clear()
        Me.Text = FrmCap
        CurFil = ""
    End Sub

    Private Sub TblOpn_Click(sender As Object, e As EventArgs) Handles TblOpn.Click
        ' Only files with the control file extension are offered; LoadControl checks the header
        ' line itself.
        Dim OpnDlg As New OpenFileDialog With {.Filter = "XData Control File (*.xdc)|*.xdc",
            .Title = "Select Data File"}
        If OpnDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            CurFil = OpnDlg.FileName
            LoadControl()
            Me.Focus()
        End If
    End Sub

    ''' <summary>
    ''' File layout: a version header, the row count, a caption line, then one line per row with "Y"
    ''' or "N" followed by trimmed cell texts joined by "¦". Example row: "Y¦DEPTH &gt;
    ''' 5¦MTEXT¦[DEPTH]¦2¦¦TEXT¦1¦¦note".
    ''' </summary>
    Private Sub TblSav_Click(sender As Object, e As EventArgs) Handles TblSav.Click
        If PrcGrd.RowCount > 0 Then
            Dim SavDlg As New SaveFileDialog With {.Filter = "XData Control File (*.xdc)|*.xdc",
                .Title = "Specify Output File"}
            ' The overwrite prompt is off, and the writer opens with append False, so an existing
            ' file is replaced without asking.
            SavDlg.OverwritePrompt = False
            If SavDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                CurFil = SavDlg.FileName
                ' The system default encoding matches the reader in LoadControl; both must agree,
                ' or the non-ASCII "¦" separator will not split.
                Using SW As New IO.StreamWriter(CurFil, False, System.Text.Encoding.Default)
                    SW.WriteLine("AlreMex XDC 2.0")
                    SW.WriteLine(PrcGrd.RowCount.ToString)
                    SW.WriteLine("*¦Rule¦Draw¦Option¦Size¦Rotate¦Layer¦Color¦Linetype¦Description")
                    For R As Integer = 0 To PrcGrd.RowCount - 1
                        For C As Integer = 0 To PrcGrd.ColumnCount - 1
                            If C = 0 Then
                                SW.Write(IIf(PrcGrd.Item(C, R).Value = True, "Y", "N"))
                            Else
                                Dim StrCel As String = PrcGrd.Item(C, R).Value
                                If StrCel Is Nothing Then StrCel = ""
                                SW.Write(StrCel.Trim)
                            End If
                            ' A separator follows every cell except the last, so each line has one
                            ' fewer "¦" than the grid has columns.
                            SW.Write(IIf(C < PrcGrd.ColumnCount - 1, "¦", ""))
                        Next
                        SW.WriteLine()
                    Next
                    SW.Close()
                End Using
                Me.Text = FrmCap & " - [" & CurFil & "]"
            End If
        Else
            EchoString(ActEdt, "DS> Input Grid Contains No Records", True)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the path is empty or the file is missing. When the header prefix does not
    ''' match, the grid is left cleared but the title still shows the file.
    ''' </summary>
    Private Sub LoadControl()
        If CurFil.Length > 0 Then
            If IO.File.Exists(CurFil) Then
                PrcGrd.Rows.Clear()
                PrcGrd.SuspendLayout()
                Using SR As New System.IO.StreamReader(CurFil, System.Text.Encoding.Default)
                    Dim StrHdr As String = SR.ReadLine
                    If StrHdr.StartsWith("AlreMex XDC") Then
                        ' Rows are pre-created from this count and filled by index; a count of
                        ' zero or unreadable text reports no records.
                        Dim IntRec As Integer = GenStrings.ToInteger(SR.ReadLine)
                        If IntRec > 0 Then
                            PrcGrd.Rows.Add(IntRec)
                            ' Skips the caption line written by TblSav.
                            Dim StrRow As String = SR.ReadLine  ' Ignore this line
                            For R As Integer = 0 To IntRec - 1
                                StrRow = SR.ReadLine
                                Dim LstCel As New List(Of String)(StrRow.Split("¦"))
                                For I As Integer = 0 To LstCel.Count - 1
                                    If I = 0 Then
                                        ' Only an exact "Y" checks the row; any other text leaves
                                        ' it unchecked.
                                        PrcGrd.Item(I, R).Value = IIf(LstCel(0) = "Y", True, False)
                                    Else
                                        PrcGrd.Item(I, R).Value = ""
                                        ' A header ending in "1.0" takes a different column
                                        ' mapping from cell index 5 onward.
                                        If StrHdr.EndsWith("1.0") Then
                                            If I < 5 Then
                                                PrcGrd.Item(I, R).Value = LstCel(I).Trim
                                            Else
                                                ' Cells from index 5 on are written one grid column
                                                ' to the right.
                                                PrcGrd.Item(I + 1, R).Value = LstCel(I).Trim
                                            End If
                                        Else
                                            PrcGrd.Item(I, R).Value = LstCel(I).Trim
                                        End If
                                    End If
                                Next
                            Next
                        Else
                            EchoString(ActEdt, "DS> Control File Contains No Records", True)
                        End If
                    End If
                    SR.Close()
                End Using
                PrcGrd.ResumeLayout()

                ' The checkbox column is kept narrow, and the Color and Description columns size
                ' to their content.
                PrcGrd.Columns(0).Width = 24
                PrcGrd.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                PrcGrd.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

                ' Clearing the current cell leaves no cell selected or in edit after loading.
                PrcGrd.CurrentCell = Nothing

                Me.Text = FrmCap & " - [" & CurFil & "]"
                DoEvents()
            End If
        End If
    End Sub

End Class
