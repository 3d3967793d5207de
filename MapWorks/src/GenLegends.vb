' Provides three AutoCAD commands that place or refresh legend tables for hatches, linetypes and
' symbols. Each command first searches the whole drawing for a table carrying DSMW_UPDATE xdata
' whose value at index 1 equals its own tag (HL1, LL1 or ST1). The hatch and linetype commands
' loop on a point prompt with setting keywords when no such table exists; once a corner is picked
' they build the table, stamp it with xdata holding the tag and settings, and hand its id to
' AppCommand.ObjectUpdate. If a table already exists they only call ObjectUpdate on it. The symbol
' command always runs a keyword loop, offering creation keywords only without a table and Update
' only with one. Settings persist between runs in the registry under "MapWorks" and a per-command
' section.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Public Module GenLegends

    Public Sub HatchLegend()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Registry section for this command; every setting below is read from and written back to
        ' "MapWorks" under this name, so choices carry over to the next run.
        Dim regSec As String = "GenHatLeg"
        Dim tblId As ObjectId = ObjectId.Null

        ' Both filter items must hold: the entity is a table and it has xdata registered to
        ' DSMW_UPDATE. Tables from all three commands pass, so the tag test below separates them.
        Dim filLst As New List(Of TypedValue)
        filLst.Add(New TypedValue(DxfCode.Start, "ACAD_TABLE"))
        filLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
        Dim selFil As New SelectionFilter(filLst.ToArray)

        ' SelectAll scans the whole drawing without user picking; when nothing matches, the status
        ' is not OK and tblId stays Null, which selects the creation path.
        Dim selRes As PromptSelectionResult = SupExtEditor.ActEdt().SelectAll(selFil)
        If selRes.Status = PromptStatus.OK Then
            Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each objId As ObjectId In selRes.Value.GetObjectIds
                    ' Opened read-only just to read xdata; nothing is changed, so this transaction
                    ' ends without Commit.
                    Dim dboObj As DBObject = objId.GetObject(OpenMode.ForRead)
                    Dim xtyDxf As Short() = Nothing
                    Dim xtyDat As Object() = Nothing
                    If SupExtEntity.XdataGet(dboObj, "DSMW_UPDATE", xtyDxf, xtyDat) Then
                        ' The tag written at creation ("HL1" here, "LL1" and "ST1" in the other
                        ' commands) is what identifies a hatch legend. Exit For keeps the first
                        ' match, so with several hatch legends only one of them is found.
                        If xtyDat(1) = "HL1" Then
                            tblId = objId
                            Exit For
                        End If
                    End If
                Next
            End Using
        End If

        ' A Null id means no hatch legend exists yet, so the user places a new one; otherwise the
        ' Else branch only refreshes the existing table.
        If tblId.IsNull Then

            ' Defaults apply only when the registry has no value: color 0, height 1.0, scale 0.5,
            ' prefix "ZHP-", width 3.0 and the description column on.
            Dim preCol As Integer = CInt(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "PreCol", 0))
            Dim preHgt As Double = CDbl(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "PreHgt", 1.0))
            Dim preScl As Double = CDbl(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "PreScl", 0.5))
            Dim preStr As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "PreStr", "ZHP-"))
            Dim preWid As Double = CDbl(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "PreWid", 3.0))
            Dim colDes As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "ColDes", "Yes"))

            Dim ptnOpt As PromptPointOptions
            Dim ptnRes As PromptPointResult

            Dim escFlg As Boolean = False
            ' Each keyword pass changes one setting and returns here, so several settings can be
            ' adjusted before picking the corner. Only a picked point or Cancel sets escFlg; any
            ' other status re-prompts.
            Do Until escFlg = True

                ' Echoing the settings on every pass shows the effect of the last keyword before
                ' the next prompt.
                SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Prefix:{0}, Color:{1}, Height:{2}, Width:{3}, Scale:{4}, Description:{5}", preStr, preCol.ToString, preHgt.ToString("0.0"), preWid.ToString("0.0"), preScl.ToString("0.000"), colDes), True)
                ptnOpt = New PromptPointOptions(vbLf & "DS> Upper Left Corner:")
                ptnOpt.Keywords.Add("Prefix")
                ptnOpt.Keywords.Add("Color")
                ptnOpt.Keywords.Add("Height")
                ptnOpt.Keywords.Add("Width")
                ptnOpt.Keywords.Add("Scale")
                ptnOpt.Keywords.Add("Desc")
                ptnRes = SupExtEditor.ActEdt().GetPoint(ptnOpt)
                If ptnRes.Status = PromptStatus.OK Then

                    ' Settings reach the registry only after a corner is picked, so keyword
                    ' changes made before a Cancel are discarded.
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "PreCol", preCol)
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "PreScl", preScl)
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "PreStr", preStr)
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "PreHgt", preHgt)
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "PreWid", preWid)
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "ColDes", colDes)

                    Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                        ' The table goes into the current space (model or paper) taken from
                        ' CurrentSpaceId, opened for write so it can receive the new entity.
                        Dim curSpc As BlockTableRecord = SupExtDatabase.ActDbs.CurrentSpaceId.GetObject(OpenMode.ForWrite)

                        Dim tblCol As New SupExtTable.TableColumn
                        Dim tblGrp As New List(Of SupExtTable.TableColumn)
                        With tblCol
                            ' The Example column width is twice the example width, converted to an
                            ' integer; with the default width 3.0 it is 6.
                            .ColNam = "Example" : .ColWid = DotNetSupp.GenDouble.ToInteger(DotNetSupp.GenDouble.MultiplyBy(preWid, 2.0)) : .ColAli = 2 : tblGrp.Add(tblCol)
                            .ColNam = "Name" : .ColWid = 6 : .ColAli = 1 : tblGrp.Add(tblCol)
                            ' The description column is optional, so the table has two or three
                            ' columns.
                            If colDes = "Yes" Then
                                .ColNam = "Description" : .ColWid = 20 : .ColAli = 1 : tblGrp.Add(tblCol)
                            End If
                        End With

                        Dim acTable As New Table
                        acTable.Position = ptnRes.Value
                        ' Position, title and columns are set before the table is appended to the
                        ' current space.
                        SupExtTable.Initialize(acTable, "Hatch Table", tblGrp)
                        curSpc.AppendEntity(acTable)
                        ' Appending and registering with the transaction gives the table its
                        ' ObjectId, which ObjectUpdate needs below; on Commit the table becomes
                        ' part of the drawing.
                        acTrans.AddNewlyCreatedDBObject(acTable, True)

                        Dim reBuff As ResultBuffer
                        ' AutoCAD rejects xdata whose application name is not registered in the
                        ' drawing, so the name is registered before the buffer is assigned.
                        SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
                        reBuff = New ResultBuffer
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                        ' Layout: tag, prefix, example height, example width, scale and color as a
                        ' 16-bit integer. The tag must stay second because the search compares
                        ' index 1 with "HL1". The description choice is not stored here; it only
                        ' shapes the columns.
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "HL1"))
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, preStr))
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataReal, preHgt))
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataReal, preWid))
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataReal, preScl))
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataInteger16, preCol))
                        acTable.XData = reBuff

                        ' The new table's id goes to ObjectUpdate before Commit, while the table
                        ' is still in the open transaction.
                        AppCommand.ObjectUpdate(acTable.ObjectId)

                        acTrans.Commit()
                    End Using

                    ' One table per run; the loop ends after creation.
                    escFlg = True

                ElseIf ptnRes.Status = PromptStatus.Keyword Then

                    Select Case ptnRes.StringResult
                        Case "Prefix"
                            Dim strOpt As New PromptStringOptions(vbLf & "DS> Prefix String:") With {.DefaultValue = preStr}
                            Dim strRes As PromptResult = SupExtEditor.ActEdt().GetString(strOpt)
                            ' Every sub-prompt defaults to the current value, and any status other
                            ' than OK keeps the old value.
                            If strRes.Status = PromptStatus.OK Then preStr = strRes.StringResult
                        Case "Color"
                            Dim intOpt As New PromptIntegerOptions(vbLf & "DS> Color Number:") With {.DefaultValue = preCol}
                            Dim intRes As PromptIntegerResult = SupExtEditor.ActEdt().GetInteger(intOpt)
                            If intRes.Status = PromptStatus.OK Then preCol = intRes.Value
                        Case "Height"
                            Dim douOpt As New PromptDoubleOptions(vbLf & "DS> Example Height:") With {.DefaultValue = preHgt}
                            Dim douRes As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(douOpt)
                            If douRes.Status = PromptStatus.OK Then preHgt = douRes.Value
                        Case "Width"
                            Dim douOpt As New PromptDoubleOptions(vbLf & "DS> Example Width:") With {.DefaultValue = preWid}
                            Dim douRes As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(douOpt)
                            If douRes.Status = PromptStatus.OK Then preWid = douRes.Value
                        Case "Scale"
                            Dim douOpt As New PromptDoubleOptions(vbLf & "DS> Scale Factor:") With {.DefaultValue = preScl}
                            Dim douRes As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(douOpt)
                            If douRes.Status = PromptStatus.OK Then preScl = douRes.Value
                        Case "Desc"
                            ' Desc toggles between "Yes" and "No" without a further prompt.
                            colDes = CStr(IIf(colDes = "Yes", "No", "Yes"))
                    End Select

                ElseIf ptnRes.Status = PromptStatus.Cancel Then
                    escFlg = True
                End If
            Loop
        Else

            ' With an existing legend, the stored registry settings and keywords are not used; the
            ' table's id is simply passed to ObjectUpdate.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Updating Existing Hatch Table ...", False)

            Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                AppCommand.ObjectUpdate(tblId)
                acTrans.Commit()
            End Using

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Updating Existing Hatch Table ... Done.", True)

        End If

    End Sub

    Public Sub LtypeLegend()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Separate registry section, so linetype settings do not mix with hatch settings.
        Dim regSec As String = "GenLtpLeg"
        Dim tblId As ObjectId = ObjectId.Null

        Dim filLst As New List(Of TypedValue)
        filLst.Add(New TypedValue(DxfCode.Start, "ACAD_TABLE"))
        filLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
        Dim selFil As New SelectionFilter(filLst.ToArray)

        Dim selRes As PromptSelectionResult = SupExtEditor.ActEdt().SelectAll(selFil)
        If selRes.Status = PromptStatus.OK Then
            Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each objId As ObjectId In selRes.Value.GetObjectIds
                    Dim dboObj As DBObject = objId.GetObject(OpenMode.ForRead)
                    Dim xtyDxf As Short() = Nothing
                    Dim xtyDat As Object() = Nothing
                    If SupExtEntity.XdataGet(dboObj, "DSMW_UPDATE", xtyDxf, xtyDat) Then
                        ' Only tables tagged "LL1" count as linetype legends; the first match
                        ' wins.
                        If xtyDat(1) = "LL1" Then
                            tblId = objId
                            Exit For
                        End If
                    End If
                Next
            End Using
        End If

        If tblId.IsNull Then

            Dim preWid As Single = 0.0
            Dim preScl As Single = 0.0
            Dim ltyScl As Single = CSng(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("LTSCALE"))
            ' Defaults follow the drawing's linetype scaling. With MSLTSCALE 0 the scale is
            ' LTSCALE/800 and the width 40; otherwise LTSCALE/20 and width 2. With LTSCALE 1 this
            ' gives 0.00125 or 0.05.
            If Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("MSLTSCALE") = 0 Then
                preScl = CSng(ltyScl / 800.0)
                preWid = 40.0
            Else
                preScl = CSng(ltyScl / 20.0)
                preWid = 2.0
            End If

            ' Scale is not read from the registry, so it is recomputed from LTSCALE on every run.
            ' The computed width only serves as the fallback when the registry holds no ExaWid.
            Dim preStr As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "PreStr", "ZLT-"))
            Dim exaWid As Single = CSng(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "ExaWid", preWid))
            Dim colDes As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "ColDes", "Yes"))

            Dim ptnOpt As PromptPointOptions
            Dim ptnRes As PromptPointResult

            Dim escFlg As Boolean = False
            Do Until escFlg = True

                ' Scale is shown with four decimals because the derived values are small; 0.00125
                ' appears as 0.0013.
                SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Prefix:{0}, Width:{1}, Scale:{2}, Description:{3}", preStr, exaWid.ToString("0.0"), preScl.ToString("0.0000"), colDes), True)
                ptnOpt = New PromptPointOptions(vbLf & "DS> Upper Left Corner:")
                ptnOpt.Keywords.Add("Prefix")
                ptnOpt.Keywords.Add("Width")
                ptnOpt.Keywords.Add("Scale")
                ptnOpt.Keywords.Add("Desc")
                ptnRes = SupExtEditor.ActEdt().GetPoint(ptnOpt)
                If ptnRes.Status = PromptStatus.OK Then

                    ' Only prefix, width and the description choice are saved. A Scale keyword
                    ' change lasts for this run only.
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "PreStr", preStr)
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "ExaWid", exaWid)
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "ColDes", colDes)

                    Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                        Dim curSpc As BlockTableRecord = SupExtDatabase.ActDbs.CurrentSpaceId.GetObject(OpenMode.ForWrite)

                        Dim tblCol As New SupExtTable.TableColumn
                        Dim tblGrp As New List(Of SupExtTable.TableColumn)
                        With tblCol
                            ' Column widths here are fixed at 10, 10 and 30 instead of being
                            ' derived from the example width.
                            .ColNam = "Example" : .ColWid = 10 : .ColAli = 2 : tblGrp.Add(tblCol)
                            .ColNam = "Name" : .ColWid = 10 : .ColAli = 1 : tblGrp.Add(tblCol)
                            If colDes = "Yes" Then
                                .ColNam = "Description" : .ColWid = 30 : .ColAli = 1 : tblGrp.Add(tblCol)
                            End If
                        End With

                        Dim acTable As New Table
                        acTable.Position = ptnRes.Value
                        SupExtTable.Initialize(acTable, "Linetype Table", tblGrp)
                        curSpc.AppendEntity(acTable)
                        acTrans.AddNewlyCreatedDBObject(acTable, True)

                        Dim reBuff As ResultBuffer
                        SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
                        reBuff = New ResultBuffer
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                        ' Layout: tag "LL1", prefix, example width and scale; both Single values
                        ' are stored as xdata reals.
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "LL1"))
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, preStr))
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataReal, exaWid))
                        reBuff.Add(New TypedValue(DxfCode.ExtendedDataReal, preScl))
                        acTable.XData = reBuff

                        AppCommand.ObjectUpdate(acTable.ObjectId)

                        acTrans.Commit()
                    End Using

                    escFlg = True

                ElseIf ptnRes.Status = PromptStatus.Keyword Then

                    Select Case ptnRes.StringResult
                        Case "Prefix"
                            Dim strOpt As New PromptStringOptions(vbLf & "DS> Prefix String:") With {.DefaultValue = preStr}
                            Dim strRes As PromptResult = SupExtEditor.ActEdt().GetString(strOpt)
                            If strRes.Status = PromptStatus.OK Then preStr = strRes.StringResult
                        Case "Width"
                            Dim douOpt As New PromptDoubleOptions(vbLf & "DS> Example Width:") With {.DefaultValue = exaWid}
                            Dim douRes As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(douOpt)
                            ' GetDouble returns a Double, narrowed to Single to match the stored
                            ' width.
                            If douRes.Status = PromptStatus.OK Then exaWid = CSng(douRes.Value)
                        Case "Scale"
                            Dim douOpt As New PromptDoubleOptions(vbLf & "DS> Scale Factor:") With {.DefaultValue = preScl}
                            Dim douRes As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(douOpt)
                            If douRes.Status = PromptStatus.OK Then preScl = CSng(douRes.Value)
                        Case "Desc"
                            colDes = CStr(IIf(colDes = "Yes", "No", "Yes"))
                    End Select

                ElseIf ptnRes.Status = PromptStatus.Cancel Then
                    escFlg = True
                End If
            Loop

        Else

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Updating Existing Linetype Table ...", False)

            Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                AppCommand.ObjectUpdate(tblId)
                acTrans.Commit()
            End Using

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Updating Existing Linetype Table ... Done.", True)

        End If

    End Sub

    Public Sub SymbolLegend()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        Dim regSec As String = "GenSymLeg"
        Dim tblId As ObjectId = ObjectId.Null

        Dim filLst As New List(Of TypedValue)
        filLst.Add(New TypedValue(DxfCode.Start, "ACAD_TABLE"))
        filLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
        Dim selFil As New SelectionFilter(filLst.ToArray)

        Dim selRes As PromptSelectionResult = SupExtEditor.ActEdt().SelectAll(selFil)
        If selRes.Status = PromptStatus.OK Then
            Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each objId As ObjectId In selRes.Value.GetObjectIds
                    Dim dboObj As DBObject = objId.GetObject(OpenMode.ForRead)
                    Dim xtyDxf As Short() = Nothing
                    Dim xtyDat As Object() = Nothing
                    If SupExtEntity.XdataGet(dboObj, "DSMW_UPDATE", xtyDxf, xtyDat) Then
                        If xtyDat(1) = "ST1" Then
                            tblId = objId
                            Exit For
                        End If
                    End If
                Next
            End Using
        End If

        ' Settings are read whether or not a symbol table exists, since Edit and List are also
        ' available when the table is present.
        Dim incIns As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "IncIns", "Yes"))
        Dim incPnt As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "IncPnt", "Yes"))
        Dim colCnt As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "ColCnt", "Yes"))
        Dim colDes As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "ColDes", "Yes"))
        Dim useScl As Single = CSng(DotNetSupp.GenRegistry.RegGetValue("MapWorks", regSec, "UseScl", 0.0))

        Dim escFlg As Boolean = False
        ' Every keyword except a completed Add returns here. The loop ends on Enter, Cancel or
        ' after Add creates a table.
        Do Until escFlg = True

            Dim keyOpt As New PromptKeywordOptions(vbLf & "DS> Option")
            ' Creation settings and Add appear only when no symbol table was found. Edit and List
            ' are always offered, and Update only when a table exists.
            If tblId.IsNull Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Include Inserts:{0}, Points:{1}, Count:{2}, Desc:{3}, Scale:{4}", incIns, incPnt, colCnt, colDes, useScl.ToString("N2")), True)
                keyOpt.Keywords.Add("Add")
                keyOpt.Keywords.Add("Count")
                keyOpt.Keywords.Add("Desc")
                keyOpt.Keywords.Add("Inserts")
                keyOpt.Keywords.Add("Points")
                keyOpt.Keywords.Add("Scale")
            End If
            keyOpt.Keywords.Add("Edit")
            keyOpt.Keywords.Add("List")
            If tblId.IsValid Then keyOpt.Keywords.Add("Update")
            ' Enter is accepted so the user can leave the loop. The check below treats anything
            ' other than an OK status with a non-empty keyword as the end.
            keyOpt.AllowNone = True
            Dim keyRes As PromptResult = SupExtEditor.ActEdt().GetKeywords(keyOpt)
            If keyRes.Status = PromptStatus.OK And DotNetSupp.GenStrings.IsValid(keyRes.StringResult) Then

                ' Settings are saved on every accepted keyword, before that keyword acts. Choosing
                ' Count saves the old value and then toggles it, so the toggle reaches the
                ' registry only if another keyword follows before Enter.
                DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "IncIns", incIns)
                DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "IncPnt", incPnt)
                DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "ColCnt", colCnt)
                DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "ColDes", colDes)
                DotNetSupp.GenRegistry.RegPutValue("MapWorks", regSec, "UseScl", useScl)

                Select Case keyRes.StringResult
                    Case "Add"

                        Dim ptnOpt As New PromptPointOptions(vbLf & "DS> Upper Left Corner:")
                        Dim ptnRes As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ptnOpt)
                        ' If the corner prompt is cancelled, escFlg stays False and the option
                        ' prompt comes back.
                        If ptnRes.Status = PromptStatus.OK Then

                            Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                                Dim curOwn As ObjectId = SupExtDatabase.ActDbs.CurrentSpaceId
                                Dim curSpc As BlockTableRecord = curOwn.GetObject(OpenMode.ForWrite)

                                Dim tblCol As New SupExtTable.TableColumn
                                Dim tblGrp As New List(Of SupExtTable.TableColumn)
                                With tblCol
                                    ' Symbol and Name are always present; Count and Description
                                    ' are optional, giving two to four columns.
                                    .ColNam = "Symbol" : .ColWid = 7 : .ColAli = 2 : tblGrp.Add(tblCol)
                                    .ColNam = "Name" : .ColWid = 12 : .ColAli = 1 : tblGrp.Add(tblCol)
                                    If colCnt = "Yes" Then
                                        .ColNam = "Count" : .ColWid = 6 : .ColAli = 3 : tblGrp.Add(tblCol)
                                    End If
                                    If colDes = "Yes" Then
                                        .ColNam = "Description" : .ColWid = 24 : .ColAli = 1 : tblGrp.Add(tblCol)
                                    End If
                                End With

                                Dim acTable As New Table
                                acTable.Position = ptnRes.Value
                                SupExtTable.Initialize(acTable, "Symbol Table", tblGrp)
                                curSpc.AppendEntity(acTable)
                                acTrans.AddNewlyCreatedDBObject(acTable, True)
                                tblId = acTable.ObjectId

                                Dim reBuff As ResultBuffer
                                SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
                                reBuff = New ResultBuffer
                                reBuff.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                reBuff.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "ST1"))
                                ' Yes/No settings are stored as their upper-cased first letter, so
                                ' "Yes" becomes "Y". The Count and Description choices are not
                                ' stored; they only set the columns.
                                reBuff.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, incIns.Substring(0, 1).ToUpper))
                                reBuff.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, incPnt.Substring(0, 1).ToUpper))
                                ' The symbol scale is stored as a real after the two flags, and
                                ' the tag "ST1" at index 1 is what the search looks for.
                                reBuff.Add(New TypedValue(DxfCode.ExtendedDataReal, useScl))
                                acTable.XData = reBuff

                                AppCommand.ObjectUpdate(acTable.ObjectId)

                                acTrans.Commit()
                            End Using

                            escFlg = True

                        End If

                    Case "Count"
                        colCnt = CStr(IIf(colCnt = "Yes", "No", "Yes"))
                    Case "Desc"
                        colDes = CStr(IIf(colDes = "Yes", "No", "Yes"))
                    Case "Edit"

                        ' Edit changes the description that the block definition carries in its
                        ' Comments property.
                        Dim strOpt As New PromptStringOptions(vbLf & "DS> Block Name:")
                        Dim strRes As PromptResult = SupExtEditor.ActEdt().GetString(strOpt)
                        If strRes.Status = PromptStatus.OK Then

                            Dim blkNam As String = strRes.StringResult
                            Dim blkCmt As String = ""
                            Dim blkFnd As Boolean = False

                            ' The current comment is read in a short transaction, so none stays
                            ' open while the InputBox dialog below is shown.
                            Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                Dim blkRec As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, blkNam, OpenMode.ForRead)
                                If blkRec IsNot Nothing Then
                                    blkCmt = blkRec.Comments
                                    blkFnd = True
                                End If
                                acTrans.Commit()
                            End Using

                            If blkFnd Then

                                Dim newCmt As String = InputBox("New Description:", "Block Legend", blkCmt)
                                ' InputBox returns an empty string on Cancel. Because an empty
                                ' (per IsValid) answer is skipped, Cancel leaves the comment as it
                                ' was, and a description cannot be cleared this way.
                                If DotNetSupp.GenStrings.IsValid(newCmt) Then

                                    Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                        ' The block is looked up again by name in a new
                                        ' transaction to open it for write; the earlier read-only
                                        ' record belonged to the finished transaction.
                                        Dim blkRec As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, blkNam, OpenMode.ForWrite)
                                        blkRec.Comments = newCmt
                                        acTrans.Commit()
                                    End Using

                                End If

                            Else
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Block Name [" & blkNam & "] Not Found !!!", True)
                            End If

                        End If

                    Case "Inserts"
                        incIns = CStr(IIf(incIns = "Yes", "No", "Yes"))
                    Case "List"

                        ' The filter is matched with the VB Like operator, so wildcards such as *
                        ' and ? apply; "*" lists every block.
                        Dim strOpt As New PromptStringOptions(vbLf & "DS> Name Filter:") With {.DefaultValue = "*"}
                        Dim strRes As PromptResult = SupExtEditor.ActEdt().GetString(strOpt)
                        If strRes.Status = PromptStatus.OK Then

                            Using rptDG As New DataGridView
                                rptDG.AllowUserToAddRows = False
                                rptDG.RowHeadersVisible = False
                                rptDG.Columns.Add("COL000", "Name")
                                rptDG.Columns.Add("COL000", "Description")
                                rptDG.Tag = "Block Description Report"

                                Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    Dim blkTab As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
                                    For Each blkId As ObjectId In blkTab
                                        Dim blkRec As BlockTableRecord = blkId.GetObject(OpenMode.ForRead)
                                        ' Names beginning with "*" are skipped, which drops
                                        ' anonymous and layout blocks from the report.
                                        If blkRec.Name Like strRes.StringResult AndAlso Not blkRec.Name.StartsWith("*") Then
                                            rptDG.Rows.Add(blkRec.Name, blkRec.Comments)
                                        End If
                                    Next
                                    acTrans.Commit()
                                End Using

                                ' The grid is sorted on the name column before display and is
                                ' shown only when at least one block matched.
                                If rptDG.RowCount > 0 Then
                                    DotNetSupp.GenDataGrid.Sort(rptDG, 0, "A")
                                    SupExtDataGrid.PromptOutput(rptDG)
                                End If

                            End Using

                        End If

                    Case "Points"
                        incPnt = CStr(IIf(incPnt = "Yes", "No", "Yes"))
                    Case "Scale"

                        ' UseDefaultValue lets Enter accept the current scale unchanged.
                        Dim douOpt As New PromptDoubleOptions(vbLf & "DS> Scale:") With {.DefaultValue = DotNetSupp.GenSingle.ToDouble(useScl), .UseDefaultValue = True}
                        Dim douRes As PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(douOpt)
                        If douRes.Status = PromptStatus.OK Then useScl = CSng(douRes.Value)

                    ' Update refreshes the found table through ObjectUpdate. The loop continues
                    ' afterward, so the user can still Edit or List.
                    Case "Update"

                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Updating Existing Symbol Table ...", False)

                        Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            AppCommand.ObjectUpdate(tblId)
                            acTrans.Commit()
                        End Using

                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Updating Existing Symbol Table ... Done.", True)

                End Select

            Else
                ' An empty keyword from Enter or any non-OK status ends the command. Changes made
                ' by the last keyword before this point are not saved to the registry.
                escFlg = True
            End If

        Loop

    End Sub

End Module
