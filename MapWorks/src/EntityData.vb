' Stores and edits per-entity attribute fields in AutoCAD extended data registered under one
' application name, and exposes them as dictionaries, DataTables and a DataSet. Each field is one
' string record of the form name¦value. Tables are addressed by keys whose first two characters
' name the data kind and whose text from index 3 on is the table name; only the kind "XD" is acted
' on, so other keys yield empty results or False. Reads run through GetDataTable into GetDataDict
' and GetDataSet, writes go through the GetExtended/SetExtended dictionary calls, and CopyData
' chains TableList, GetDataDict and SetDataDict. Object access uses ObjectId.GetObject, so callers
' need a transaction running on the active database.
Option Explicit On
Option Infer Off
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.ApplicationServices
Imports System.Windows.Forms
Module EntityData

    ''' <summary>
    ''' Application name under which the fields are written. The XD branches read and write this
    ''' name rather than the table name in the key, except GetObjectIds and FieldList, which select
    ''' by the key's table name.
    ''' </summary>
    Private XdaNam As String = "DSMW_XDATA"
    'Gibt ein Dictonary zurück.
    ''' <summary>
    '''  Gibt Dictonary<string,string> zurück mit den Feldern und Inhalten des Objectes
    ''' </summary>
    ''' <returns>Gibt ein Dictonary()<string,string> zurück.</returns>
    Public Function GetDataDict(ObjOid As ObjectId, DatKey As String) As Dictionary(Of String, String)
        ' Keys compare case-insensitively, so a caller can look up "street" even though
        ' GetDataTable uppercases field names when it builds its columns.
        Dim RetVal As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
#Region "A1"
        Dim OidLst As List(Of ObjectId)
        OidLst = New List(Of ObjectId)({ObjOid})
        Dim DatTab As DataTable
        DatTab = EntityData.GetDataTable(DatKey, OidLst)
        ' Only a single matching row is read; an entity without this xdata yields no row, so the
        ' dictionary comes back empty. Otherwise it holds the Handle column plus one entry per
        ' field, with DBNull turned into "".
        If DatTab.Rows.Count = 1 Then
            Dim DatRow As DataRow
            DatRow = DatTab.Rows(0)
            For Each DatCol As DataColumn In DatTab.Columns
                If Not IsDBNull(DatRow.Item(DatCol.ColumnName)) Then
                    RetVal.Add(DatCol.ColumnName, CType(DatRow.Item(DatCol.ColumnName), String))
                Else
                    RetVal.Add(DatCol.ColumnName, "")
                End If
            Next
        End If
#End Region
        Return RetVal
    End Function
    ''' <summary>
    ''' Builds a DataSet named after the drawing, holding one table for the entities that carry the
    ''' application's xdata together with any ids passed in.
    ''' </summary>
    Public Function GetDataSet(Optional OidLst As List(Of ObjectId) = Nothing) As DataSet
        Dim RetVal As New DataSet
        ' Only a lower-case ".dwg" is removed, because String.Replace compares case-sensitively; a
        ' name such as "Plan.DWG" keeps its extension.
        RetVal.DataSetName = DwgName(ActEdt).Replace(".dwg", "")
        '
        If OidLst Is Nothing Then OidLst = New List(Of ObjectId)
        '
        Dim DatTab As DataTable = Nothing
        Dim RegAppTbl As RegAppTable
        RegAppTbl = CType(ActDbs.RegAppTableId.GetObject(OpenMode.ForRead), RegAppTable)
        ' If the application is unregistered, or no entity carries its xdata, the DataSet is
        ' returned without tables.
        If RegAppTbl.Has(XdaNam) = True Then
            Dim TypValLst As New List(Of TypedValue)
            TypValLst.Add(New TypedValue(1001, XdaNam))
            Dim RegAppNamFlt As New SelectionFilter(TypValLst.ToArray)
            Dim PmtSelRes As PromptSelectionResult
            ' Group code 1001 in the filter matches every entity in the drawing that carries xdata
            ' for the application name.
            PmtSelRes = ActEdt.SelectAll(RegAppNamFlt)
            If PmtSelRes.Value IsNot Nothing Then
                ' Selected ids are added to a copy of the list passed in, and an id that is
                ' already in the list is not added again.
                OidLst = New List(Of ObjectId)(OidLst)
                Dim OidSet As New HashSet(Of ObjectId)(OidLst)
                For Each SelOid As ObjectId In PmtSelRes.Value.GetObjectIds
                    If OidSet.Add(SelOid) Then OidLst.Add(SelOid)
                Next
                '
                DatTab = GetDataTable("XD¦" & XdaNam.ToUpper, OidLst, False)
                RetVal.Tables.Add(DatTab)
            End If
        End If
        '
        Return RetVal
    End Function
    Public Function GetDataTable(DatKey As String, OidLst As List(Of ObjectId), Optional ExiOnl As Boolean = False) As DataTable
        Dim RetVal As New DataTable
        Dim Knd As String
        ' Key layout is two kind characters, one separator at index 2, then the table name:
        ' "XD¦ROADS" gives Knd "XD" and SubKey "ROADS". A key shorter than three characters makes
        ' Substring throw.
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Select Case Knd
            Case "XD"
                'XData
#Region "XD"
                ' An unregistered application leaves RetVal as a new empty table with no columns
                ' and no name.
                If DirectCast(ActDbs.RegAppTableId.GetObject(OpenMode.ForRead), RegAppTable).Has(XdaNam) Then
                    Dim XDatTab As DataTable
                    XDatTab = New DataTable
                    ' For each entity, a first pass over its records builds the columns and a
                    ' second pass fills the row. Columns accumulate across entities, so earlier
                    ' rows hold DBNull in fields that only later entities have.
                    XDatTab.Columns.Add("Handle", GetType(String))
                    For Each Oid As ObjectId In OidLst
                        Dim Ent As Entity
                        Ent = Oid.GetObject(OpenMode.ForRead)
                        ' Entities without xdata for the application get no row at all.
                        If Ent.GetXDataForApplication(XdaNam) IsNot Nothing Then
                            Dim DatArr As Array
                            DatArr = Ent.GetXDataForApplication(XdaNam).AsArray
                            If DatArr.Length > 0 Then
                                For Each TypVal As TypedValue In DatArr
                                    If TypVal.TypeCode = 1000 Then
                                        Dim DatVal As String
                                        DatVal = CType(TypVal.Value, String)
                                        Dim Pos As Integer
                                        Pos = DatVal.IndexOf("¦")
                                        ' Pos > 0 skips records that have no separator and records
                                        ' that start with it, which would have an empty field
                                        ' name. Only the first separator splits, so "NOTE¦a¦b"
                                        ' gives field NOTE with value "a¦b".
                                        If Pos > 0 Then
                                            Dim ColNam As String
                                            ColNam = DatVal.Substring(0, Pos)
                                            ' Column names are uppercased, so "Street" on one
                                            ' entity and "STREET" on another share one column.
                                            ColNam = ColNam.ToUpper
                                            If XDatTab.Columns.Contains(ColNam) = False Then
                                                XDatTab.Columns.Add(ColNam, GetType(String))
                                            End If
                                        End If
                                    End If
                                Next
                                '
                                Dim DatRow As DataRow
                                DatRow = XDatTab.Rows.Add
                                ' The handle is written as uppercase hex without leading zeros;
                                ' handle 675 becomes "2A3". SetDataTable finds rows again by
                                ' exactly this text.
                                DatRow("Handle") = Oid.Handle.Value.ToString("X")
                                '
                                For Each TypVal As TypedValue In DatArr
                                    If TypVal.TypeCode = 1000 Then
                                        '
                                        Dim DatVal As String
                                        DatVal = CType(TypVal.Value, String)
                                        Dim Pos As Integer
                                        Pos = DatVal.IndexOf("¦")
                                        If Pos > 0 Then
                                            Dim ColNam As String
                                            ColNam = DatVal.Substring(0, Pos)
                                            Dim ColWrt As String
                                            ColWrt = DatVal.Substring(Pos + 1)
                                            ' The name is used here in its stored case. DataRow
                                            ' lookup by column name falls back to a
                                            ' case-insensitive match, which finds the uppercased
                                            ' column added in the first pass. If a field name
                                            ' appears twice on one entity, the later record's
                                            ' value wins.
                                            DatRow.Item(ColNam) = ColWrt
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                    ' The raw table is passed to GenDataTable.FieldAnalyze and that result is
                    ' returned, named "XD¦" plus the key's table name; the raw table is then
                    ' cleared.
                    RetVal = GenDataTable.FieldAnalyze(XDatTab)
                    RetVal.TableName = "XD¦" & SubKey
                    XDatTab.Clear()
                    XDatTab = Nothing
                End If
#End Region
        End Select
        Return RetVal
    End Function
    Public Function GetDescriptions() As Dictionary(Of String, String)
        Dim RetVal As New Dictionary(Of String, String)
#Region "A1"
        Dim RegAppTbl As RegAppTable
        RegAppTbl = CType(ActDbs.RegAppTableId.GetObject(OpenMode.ForRead), RegAppTable)
        If RegAppTbl.Has(XdaNam) = True Then
            ' At most one entry is returned: the key of the application's table, with an empty
            ' description. Nothing is listed when the application is unregistered.
            RetVal.Add("XD¦" & XdaNam.ToUpper, "")
        End If
#End Region
        Return RetVal
    End Function
    Public Function GetObjectIds(DatKey As String) As List(Of ObjectId)
        Dim RetVal As List(Of ObjectId)
        RetVal = New List(Of ObjectId)
        'Daten-Collection suchen
        Dim Knd As String
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Select Case Knd
            Case "XD"
#Region "XD"
                Dim TypValLst As New List(Of TypedValue)
                ' The key's table name is used as the application name, so "XD¦DSMW_XDATA" selects
                ' every entity carrying this module's xdata. An empty selection returns an empty
                ' list.
                TypValLst.Add(New TypedValue(1001, SubKey))
                Dim RegAppNamFlt As New SelectionFilter(TypValLst.ToArray)
                Dim PmtSelRes As PromptSelectionResult
                PmtSelRes = ActEdt.SelectAll(RegAppNamFlt)
                If PmtSelRes.Value IsNot Nothing Then
                    RetVal.AddRange(PmtSelRes.Value.GetObjectIds)
                End If
#End Region
        End Select
        Return RetVal
    End Function
    Public Sub FieldAdd(DatKey As String, ColNam As String, ColTyp As String, ColDes As String, Optional OidLst As List(Of ObjectId) = Nothing)
        Dim Knd As String
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Select Case Knd
            Case "XD"
                'XData
#Region "XD"
                ' Without an id list nothing changes. A field that is already present keeps its
                ' value and the entity is not rewritten; a missing field is added with an empty
                ' value.
                If OidLst IsNot Nothing Then
                    For Each OidEnt As ObjectId In OidLst
                        Dim Ent As Entity = OidEnt.GetObject(OpenMode.ForWrite)
                        Dim DatDic As Dictionary(Of String, String) = Ent.GetExtended(XdaNam)
                        If DatDic.ContainsKey(ColNam) = False Then
                            DatDic.Add(ColNam, "")
                            Ent.SetExtended(DatDic, XdaNam)
                        End If
                    Next
                End If
#End Region
        End Select
    End Sub
    Public Sub FieldDelete(DatKey As String, ColNam As String, Optional OidLst As List(Of ObjectId) = Nothing)
        Dim Knd As String
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Select Case Knd
            Case "XD"
                'XData
#Region "XD"
                ' Entities that lack the field are skipped without being rewritten, and without an
                ' id list nothing changes.
                If OidLst IsNot Nothing Then
                    For Each OidEnt As ObjectId In OidLst
                        Dim Ent As Entity = OidEnt.GetObject(OpenMode.ForWrite)
                        Dim DatDic As Dictionary(Of String, String) = Ent.GetExtended(XdaNam)
                        If DatDic.ContainsKey(ColNam) = True Then
                            DatDic.Remove(ColNam)
                            Ent.SetExtended(DatDic, XdaNam)
                        End If
                    Next
                End If
#End Region
        End Select
    End Sub
    Public Function FieldList(DatKey As String) As List(Of DataColumn)
        Dim RetVal As New List(Of DataColumn)
        Dim Knd As String
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Select Case Knd
            Case "XD"
#Region "XD"
                Dim ColNamLst As List(Of String)
                ColNamLst = New List(Of String)
                Dim TypValLst As List(Of TypedValue)
                TypValLst = New List(Of TypedValue)
                ' Scans every entity in the drawing that carries xdata under the key's table name,
                ' not a given set of ids.
                TypValLst.Add(New TypedValue(1001, SubKey))
                Dim RegAppNamFlt As SelectionFilter
                RegAppNamFlt = New SelectionFilter(TypValLst.ToArray)
                Dim PmtSelRes As PromptSelectionResult
                PmtSelRes = ActEdt.SelectAll(RegAppNamFlt)
                If PmtSelRes.Value IsNot Nothing Then
                    Dim Oid As ObjectId
                    For Each Oid In PmtSelRes.Value.GetObjectIds
                        Dim XDatArr As Array
                        XDatArr = DirectCast(Oid.GetObject(OpenMode.ForRead), Entity).GetXDataForApplication(SubKey).AsArray
                        If XDatArr.Length > 0 Then
                            For Each TypVal As TypedValue In XDatArr
                                If TypVal.TypeCode = 1000 Then
                                    Dim DatVal As String
                                    DatVal = CType(TypVal.Value, String)
                                    Dim Pos As Integer
                                    Pos = DatVal.IndexOf("¦")
                                    If Pos > 0 Then
                                        Dim ColNam As String
                                        ColNam = DatVal.Substring(0, Pos)
                                        ' Names keep their stored case and are compared
                                        ' case-sensitively, so "Street" and "STREET" become two
                                        ' columns here, although GetDataTable merges them. Columns
                                        ' appear in order of first appearance across the
                                        ' selection.
                                        If ColNamLst.Contains(ColNam) = False Then
                                            RetVal.Add(New DataColumn(ColNam, GetType(String)))
                                            ColNamLst.Add(ColNam)
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
#End Region
        End Select
        Return RetVal
    End Function
    Public Sub FieldRename(DatKey As String, OldNam As String, NewNam As String, Optional OidLst As List(Of ObjectId) = Nothing)
        Dim Knd As String
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Select Case Knd
            Case "XD"
                'XData
#Region "XD"
                ' Only entities that have OldNam are rewritten. SupGenDictionary.Rename performs
                ' the renaming on the dictionary before it is stored back.
                If OidLst IsNot Nothing Then
                    For Each OidEnt As ObjectId In OidLst
                        Dim Ent As Entity = OidEnt.GetObject(OpenMode.ForWrite)
                        Dim DatDic As Dictionary(Of String, String) = Ent.GetExtended(XdaNam)
                        If DatDic.ContainsKey(OldNam) = True Then
                            SupGenDictionary.Rename(DatDic, OldNam, NewNam)
                            Ent.SetExtended(DatDic, XdaNam)
                        End If
                    Next
                End If
#End Region
        End Select
    End Sub
    Public Function Initialize(ObjOid As ObjectId, DatKey As String) As Boolean
        Dim RetVal As Boolean
        RetVal = False
        Dim Ent As Entity
        Ent = ObjOid.GetObject(OpenMode.ForRead)
        Dim Knd As String
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Select Case Knd
            Case "XD"
#Region "XD"
                ' Runs only for an entity without this xdata, so existing values are never reset.
                ' The result is True only when xdata was written.
                If Ent.GetXDataForApplication(XdaNam) Is Nothing Then
                    ' The application is registered before the xdata is assigned, because AutoCAD
                    ' refuses xdata whose application name is missing from the RegApp table.
                    RegAppAdd(ActDbs, XdaNam)
                    Dim ColNamLst As List(Of String)
                    ' Field names are collected from all entities that already carry xdata under
                    ' the key's table name. The new entity therefore gets the same fields, each
                    ' stored as "name¦" with an empty value.
                    ColNamLst = FieldList(DatKey).Names
                    Using RsbXda As ResultBuffer = New ResultBuffer
                        RsbXda.Add(New TypedValue(1001, XdaNam))
                        For Each ColNim As String In ColNamLst
                            Dim XdaStr As String
                            XdaStr = ColNim & "¦" & ""
                            RsbXda.Add(New TypedValue(1000, XdaStr))
                        Next
                        ' The entity was opened for read for the check above and is upgraded only
                        ' once it is about to be written.
                        Ent.UpgradeOpen()
                        Ent.XData = RsbXda
                        RetVal = True
                    End Using
                End If
#End Region
        End Select
        Return RetVal
    End Function
    Public Function SetDataDict(ObjOid As ObjectId, DatKey As String, DatDic As Dictionary(Of String, String)) As Boolean
        Dim RetVal As Boolean
        RetVal = False
        Dim Knd As String
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Dim Ent As Entity
        ' The entity is opened for write before the kind is checked, and any kind other than "XD"
        ' returns False.
        Ent = ObjOid.GetObject(OpenMode.ForWrite)
        Select Case Knd
            Case "XD"
                'XData
#Region "XD"
                Dim XDatDic As Dictionary(Of String, String)
                XDatDic = Ent.GetExtended(XdaNam)
                Dim ValPai As KeyValuePair(Of String, String)
                For Each ValPai In DatDic
                    ' Handle is the key column GetDataTable fills from the object itself, so a
                    ' dictionary read from another object (CopyData) does not store it.
                    If ValPai.Key.Equals("Handle", StringComparison.OrdinalIgnoreCase) Then Continue For
                    ' Fields in DatDic are added or overwritten, while fields that only the entity
                    ' has are kept, so this merges into the stored data rather than replacing it.
                    If XDatDic.ContainsKey(ValPai.Key) = False Then
                        XDatDic.Add(ValPai.Key, ValPai.Value)
                    Else
                        XDatDic.Item(ValPai.Key) = DatDic(ValPai.Key)
                    End If
                Next
                Ent.SetExtended(XDatDic, XdaNam)
                RetVal = True
#End Region
        End Select
        Return RetVal
    End Function
    Public Function SetDataInit(DatKey As String, Optional ObjLst As List(Of String) = Nothing) As String
        Dim Knd As String
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Dim RetVal As String
        ' The result always has kind "XD" with the incoming table name, whatever kind the key had;
        ' "AB¦ROADS" gives "XD¦ROADS".
        RetVal = "XD¦" & SubKey
        Return RetVal
    End Function
    Public Function SetDataTable(DatKey As String, DatTbl As DataTable) As Boolean
        Dim RetVal As Boolean = False
        '
        If DatTbl.Columns.Contains("Handle") = True Then
            Dim Knd As String
            Knd = DatKey.Substring(0, 2)
            Dim SubKey As String
            SubKey = DatKey.Substring(3)
            '
            Dim ObjLst As New List(Of ObjectId)
            '
            For Each DatRow As DataRow In DatTbl.Rows
                Dim Oid As ObjectId
                ' Each Handle text is turned into an id by ObjMix2Oid before any entity is opened.
                Oid = ObjMix2Oid(CStr(DatRow.Item("Handle")))
                ObjLst.Add(Oid)
            Next
            '
            Select Case Knd
                Case "XD"
#Region "XD"
                    For Each Oid As ObjectId In ObjLst
                        Dim Hnd As String
                        ' Rows are found again by the hex handle text, so a row matches only if
                        ' its Handle is written exactly as GetDataTable writes it: uppercase,
                        ' without leading zeros. When no row matches, or when several do, no
                        ' values are written.
                        Hnd = Oid.Handle.Value.ToString("X")
                        Dim Ent As Entity
                        Ent = Oid.GetObject(OpenMode.ForWrite)
                        Dim DatDic As Dictionary(Of String, String)
                        DatDic = Ent.GetExtended(XdaNam)
                        Dim DatRow As DataRow()
                        DatRow = DatTbl.Select("Handle = '" & Hnd & "'")
                        If DatRow.Length = 1 Then
                            For Each DatCol As DataColumn In DatTbl.Columns
                                ' The comparison is case-sensitive, so a column named "HANDLE"
                                ' would be stored as a field.
                                If DatCol.ColumnName.Equals("Handle") = False Then
                                    Dim ColNam As String
                                    ColNam = DatCol.ColumnName
                                    Dim ColWrt As String
                                    ColWrt = ""
                                    '
                                    If IsDBNull(DatRow(0).Item(ColNam)) = False Then
                                        ColWrt = CType(DatRow(0).Item(ColNam), String)
                                    End If
                                    '
                                    If DatDic.ContainsKey(ColNam) = False Then
                                        DatDic.Add(ColNam, ColWrt)
                                    Else
                                        DatDic(ColNam) = ColWrt
                                    End If
                                    '
                                End If
                            Next
                        End If
                        ' The dictionary is written back even when no row matched, in which case
                        ' its content is unchanged.
                        Ent.SetExtended(DatDic, XdaNam)
                    Next
                    ' True means the loop finished; it does not tell whether any row matched.
                    RetVal = True
#End Region
            End Select
        End If
        Return RetVal
    End Function
    Public Function TableKey(TblNam As String) As String
        Dim RetVal As String
        RetVal = ""
        ' "Roads" gives "XD¦ROADS"; the name is uppercased as in GetDataTable and GetDescriptions.
        RetVal = "XD¦" & TblNam.ToUpper
        Return RetVal
    End Function
    Public Sub TableCheck(DatKey As String, OidLst As List(Of ObjectId))
    End Sub
    Public Function TableList(ObjOid As ObjectId) As List(Of String)
        Dim RetVal As List(Of String)
        RetVal = New List(Of String)
        '
        Dim RegAppTbl As RegAppTable
        RegAppTbl = CType(ActDbs.RegAppTableId.GetObject(OpenMode.ForRead), RegAppTable)
        If RegAppTbl.Has(XdaNam) = True Then
            ' An invalid id, such as ObjectId.Null, asks about the whole drawing, and the key is
            ' listed if any entity carries the xdata. A valid id asks about that entity only.
            ' Either way the list holds at most one key.
            If ObjOid.IsValid = False Then
                Dim TypValLst As List(Of TypedValue)
                TypValLst = New List(Of TypedValue)
                TypValLst.Add(New TypedValue(1001, XdaNam))
                Dim RegAppNamFlt As SelectionFilter
                RegAppNamFlt = New SelectionFilter(TypValLst.ToArray)
                Dim PmtSelRes As PromptSelectionResult
                PmtSelRes = ActEdt.SelectAll(RegAppNamFlt)
                If PmtSelRes.Value IsNot Nothing Then
                    RetVal.Add("XD¦" & XdaNam.ToUpper)
                End If
            Else
                If DirectCast(ObjOid.GetObject(OpenMode.ForRead), Entity).GetXDataForApplication(XdaNam) IsNot Nothing Then
                    RetVal.Add("XD¦" & XdaNam.ToUpper)
                End If
            End If
        End If
        Return RetVal
    End Function
    ''' <summary>
    ''' With a valid id only that entity's xdata is cleared. Otherwise the xdata is stripped from
    ''' every entity and the application's registration is purged.
    ''' </summary>
    Public Function TableRemove(DatKey As String, ObjOid As ObjectId) As Boolean
        Dim RetVal As Boolean
        RetVal = False
        Dim Knd As String
        Knd = DatKey.Substring(0, 2)
        Dim SubKey As String
        SubKey = DatKey.Substring(3)
        Select Case Knd
            Case "XD"
#Region "XD"
                If ObjOid.IsValid = True Then
                    ' Assigning a buffer that holds only the application name removes that
                    ' application's xdata from the entity.
                    CType(ObjOid.GetObject(OpenMode.ForWrite), Entity).XData = New ResultBuffer({New TypedValue(1001, XdaNam)})
                    '
                    RetVal = True
                Else
                    Dim RegAppOid As ObjectId
                    RegAppOid = ActDbs.RegAppTableId
                    Dim RegAppTbl As RegAppTable
                    RegAppTbl = CType(RegAppOid.GetObject(OpenMode.ForRead), RegAppTable)
                    If RegAppTbl.Has(XdaNam) = True Then
                        'XDATA entfernen
                        Dim TypValLst As List(Of TypedValue)
                        TypValLst = New List(Of TypedValue)
                        TypValLst.Add(New TypedValue(1001, XdaNam))
                        Dim RegAppNamFlt As SelectionFilter
                        RegAppNamFlt = New SelectionFilter(TypValLst.ToArray)
                        Dim PmtSelRes As PromptSelectionResult
                        PmtSelRes = ActEdt.SelectAll(RegAppNamFlt)
                        If PmtSelRes.Value IsNot Nothing Then
                            Dim XdaRsb As ResultBuffer
                            XdaRsb = New ResultBuffer
                            XdaRsb.Add(New TypedValue(1001, XdaNam))
                            ' The same one-record buffer is assigned to each selected entity,
                            ' stripping the application's xdata across the drawing before its
                            ' registration is removed.
                            For Each Oid As ObjectId In PmtSelRes.Value.GetObjectIds
                                DirectCast(Oid.GetObject(OpenMode.ForWrite), Entity).XData = XdaRsb
                            Next
                        End If
                        '
                        RegAppOid = RegAppTbl(XdaNam)
                        Dim RegAppOidLst As New ObjectIdCollection({RegAppOid})
                        Dim RegAppRec As RegAppTableRecord
                        RegAppRec = DirectCast(RegAppOid.GetObject(OpenMode.ForWrite), RegAppTableRecord)
                        ' Purge drops from the collection any id that is still referenced, so only
                        ' an unreferenced record is erased. The result is True once the
                        ' application was registered, whether or not the record could be erased.
                        ActDbs.Purge(RegAppOidLst)
                        If RegAppOidLst.Count > 0 Then
                            For Each Oid As ObjectId In RegAppOidLst
                                Oid.GetObject(OpenMode.ForWrite).Erase()
                            Next
                        End If
                        RetVal = True
                    End If
                End If
#End Region
        End Select
        Return RetVal
    End Function
    Public Function TableRename(OldKey As String, NewKey As String) As Boolean
        Dim RetVal As Boolean
        RetVal = False
        '
        Dim DatKndOld, DatKndNew As String
        DatKndOld = OldKey.Substring(0, 2)
        DatKndNew = NewKey.Substring(0, 2)
        Dim SubKeyOld, SubKeyNew As String
        SubKeyOld = OldKey.Substring(3)
        SubKeyNew = NewKey.Substring(3)
        ' The kinds of the two keys are compared, but every path, including a matching "XD" kind,
        ' leaves the result False and changes nothing.
        If DatKndOld.Equals(DatKndNew) = True Then
            'Gleiche Datenart
            Select Case DatKndOld
                Case "XD"
                    'XData
#Region "XD"
                    RetVal = False
#End Region
            End Select
        Else
            RetVal = False
        End If
        Return RetVal
    End Function
    Public Function CopyData(SrcOid As ObjectId, TarOid As ObjectId) As Boolean
        'Liste der existierenden Daten-Tabellen erstellen wobei die Quelle vorhanden sein muss
        Dim ExiDatTblLst As List(Of String)
        ' A valid source id lists the table only if the source itself carries the xdata, so at
        ' most one key is copied.
        ExiDatTblLst = TableList(SrcOid)
        '
        For Each ExiDatTbl As String In ExiDatTblLst
            TableCheck(ExiDatTbl, New List(Of ObjectId)({SrcOid, TarOid}))
            'Daten kopieren.
            Dim SrcDatDic As Dictionary(Of String, String)
            ' Source fields are merged into the target through SetDataDict, which skips the Handle
            ' entry. Target fields that the source lacks keep their values.
            SrcDatDic = GetDataDict(SrcOid, ExiDatTbl)
            SetDataDict(TarOid, ExiDatTbl, SrcDatDic)
        Next
        ' True is returned even when nothing was copied, for example when the source has no xdata.
        Return True
    End Function
End Module
