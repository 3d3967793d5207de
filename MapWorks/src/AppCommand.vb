' Defines AutoCAD commands that inspect entities and refresh linked objects. PickTest prints the
' picked entity's class name, DXF name and property list to the command line. FigRemStp and TestGM
' hand off to helper routines. UpdSelLnk gathers every entity carrying DSMW_UPDATE xdata and
' passes the ids to ObjectUpdate. ObjectUpdate updates each id in one locked transaction, then
' swaps ids for each pair in SwpDic and erases the ids in DelLst.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Windows

Partial Public Class AppCommand
    ''' <summary>
    ''' Ids erased at the end of an ObjectUpdate batch; cleared when each batch starts.
    ''' </summary>
    Private Shared DelLst As New List(Of ObjectId)
    Private Shared SurLst As New List(Of ObjectId)
    ''' <summary>
    ''' Maps an original entity id (key) to its replacement entity id (value) for the id swap in
    ''' ObjectUpdate.
    ''' </summary>
    Private Shared SwpDic As New Dictionary(Of ObjectId, ObjectId)
    Private Shared UpdSta As Boolean = False
    Public Shared PrjTre As PaletteSet = Nothing
    Private Shared FltEdt As PaletteSet = Nothing
    Private Shared LnkIns As PaletteSet = Nothing
    Private Shared ThuRev As PaletteSet = Nothing
    Public Shared CurTrk As PaletteSet = Nothing
    Public Shared GpsTrk As PaletteSet = Nothing
    Public Shared SelVue As PaletteSet = Nothing
    Public Shared CurLidEdt As PaletteSet = Nothing
    Private Shared DmsDec As PaletteSet = Nothing
    Private Shared LibSym As PaletteSet = Nothing

    <Autodesk.AutoCAD.Runtime.CommandMethod("PickTest")>
    Public Shared Sub PickTest()
        Dim PmtEntRes As PromptEntityResult = ActEdt.GetEntity("Pick: ")
        If PmtEntRes.Status = PromptStatus.OK Then
            ' For a line this prints the quoted pair "AcDbLine","LINE".
            EchoString(ActEdt, """" & PmtEntRes.ObjectId.ObjectClass.Name & """" & "," & """" & PmtEntRes.ObjectId.ObjectClass.DxfName & """", True)
            Using BasTrs As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim MdlVie As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                Dim InfEnt As Entity = DirectCast(PmtEntRes.ObjectId.GetObject(OpenMode.ForRead), Entity)
                Dim SelLst As Dictionary(Of String, String) = AppSupport.AllPropsDict(PmtEntRes.ObjectId)
                EchoString(ActEdt, "=======================================", True)
                For Each KvpItm In SelLst
                    EchoString(ActEdt, KvpItm.Key & " = " & KvpItm.Value, True)
                Next
                EchoString(ActEdt, "=======================================", True)
                BasTrs.Commit()
            End Using
        End If
    End Sub

    <Autodesk.AutoCAD.Runtime.CommandMethod("FigRemStp")>
    Public Shared Sub FigRemStp()
        FigCmdUtils.RemoveSteps()
    End Sub

    <Autodesk.AutoCAD.Runtime.CommandMethod("TestGM")>
    Public Shared Sub TestGM()
        ' Does nothing unless a debugger is attached.
        If System.Diagnostics.Debugger.IsAttached Then
            DrwCmdUtils.FontBorders()
        End If
    End Sub

    <Autodesk.AutoCAD.Runtime.CommandMethod("UpdSelLnk")>
    Public Shared Sub UpdSelLnk()
        Dim SelAllFlt As New List(Of TypedValue)
        ' Matches only entities whose xdata is registered under this application name; SelectAll
        ' searches the whole drawing.
        SelAllFlt.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
        Dim SelAllFlr As New SelectionFilter(SelAllFlt.ToArray)
        Dim PmtSelRes As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(SelAllFlt.ToArray))
        ' Value is Nothing when nothing matched, which leads to the not-found message.
        If PmtSelRes.Value IsNot Nothing Then

            Dim AllSymIds As New List(Of ObjectId)(PmtSelRes.Value.GetObjectIds)
            EchoString(ActEdt, "DS> Updating (" & AllSymIds.Count & ") Objects ... ", False)
            ' Lets the command line show the progress message before the update starts.
            DotNetSupp.GenSystem.DoEvents()
            ObjectUpdate(AllSymIds)
            EchoString(ActEdt, "DS> Updating (" & AllSymIds.Count & ") Objects ... Done.", True)
            DotNetSupp.GenSystem.DoEvents()
        Else
            EchoString(ActEdt, "DS> No Updateable Objects Found !!!", True)
            DotNetSupp.GenSystem.DoEvents()
        End If
    End Sub

    Public Shared Sub ObjectUpdate(OidCol As List(Of ObjectId))
        ' The flag stays set for the whole batch and is cleared when the batch ends.
        AppSupport.AppUpdAct = True
        Try
        DelLst.Clear()
        SwpDic.Clear()
        ' The lock and single transaction make all updates, swaps and erasures commit together; an
        ' exception disposes the transaction uncommitted, discarding them.
        Using ActDoc.LockDocument
            Using BasTrs As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each Oid In OidCol
                    ' Erased ids are skipped rather than opened.
                    If Not Oid.IsErased Then
                        ObjectUpdate(Oid)
                    End If
                Next
                For Each SwpSym In SwpDic
                    Dim OldOid As ObjectId = SwpSym.Key
                    Dim NewOid As ObjectId = SwpSym.Value
                    Dim NewEnt As Entity = DirectCast(BasTrs.GetObject(NewOid, OpenMode.ForWrite), Entity)
                    ' NewOid is queued before the swap, so after SwapIdWith it names the old
                    ' entity object, which is then erased.
                    DelLst.Add(NewEnt.ObjectId)
                    ' Exchanges ids, xdata and extension dictionaries, so anything referencing the
                    ' old id now reaches the new entity.
                    NewEnt.SwapIdWith(OldOid, True, True)
                Next
                For Each DelOid In DelLst
                    ObjectErase(ActDbs, DelOid)
                Next
                BasTrs.Commit()
            End Using
        End Using
        ' Redraws after the commit so swapped and erased entities display correctly.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
        Autodesk.AutoCAD.ApplicationServices.Core.Application.UpdateScreen()
        Finally
        ' Runs even on failure, so the update list and flag never outlive the batch.
        AppSupport.AppUpdLst.Clear()
        AppSupport.AppUpdAct = False
        End Try
    End Sub

End Class
