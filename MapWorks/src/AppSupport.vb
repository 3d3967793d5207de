' Holds the program's shared constants and public global state, plus helpers that read entity
' data. Most globals start from fixed or MapDefault values, while the alternate-coordinate
' settings and the updater flag are read once, when the module is first used. AllPropsDict and
' AllPropsDataSet both merge an object's extended properties with its attached table data. Table
' fields are keyed as "Table.Field", and the "Handle" field is left out. VersionValid compares the
' active editor's version with the fixed ceiling from VersionMax.
#Region " Imports "

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.BoundaryRepresentation
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.GraphicsInterface
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.Windows
Imports DotNetSupp

#End Region

Public Module AppSupport

#Region " AppSupport Global Variables "

    Public Const AppKey As String = "MapWorks"
    Public Const AppUseNam As String = "MapWorks"
    Public Const AppPntSel As String = "INSERT"
    Public Const AidFigOfs As String = "DSMW_FEALNKOFS"
    Public Const AidUpdSig As String = "DSMW_UPDATE"
    Public Const AidBrkTag As String = "DSMW_BREAKTAG"
    Public Const AidBndTag As String = "DSMW_BOUNDTAG"
    Public Const AidSecTag As String = "DSMW_SECSRC"
    Public Const AidSmpTag As String = "DSMW_SECSMP"
    Public Const AppSurBlk As String = "MapWorks Surface Geometry Block"
    Public Const AidLnkGeo As String = "DSCS_LNKGEOUPD"
    Public Const AppSet As String = "AppGenSet"
    Public Const SitSep As String = ""

    Public AppDemCnt As Long = 0
    Public AppDemMax As Long = 500

    Public AppCmdEch As Boolean = True
    Public AppOvrObj As RegenOverrule
    Public AppLstOid As ObjectId
    Public AppUseBlu As Boolean = False

    Public AppHovPnt As Boolean = False
    Public AppHovTri As Boolean = False
    Public AppHovCen As Point3d = Nothing
    Public AppHovSur As String = ""

    Public AppLstGps As Point3d = Nothing
    Public AppMidOrd As Double = MapDefault.GenMidOrd
    Public AppPntDec As Integer = MapDefault.PntDecTol
    Public AppDynUpd As Boolean = MapDefault.GenDynUpd

    Public AppUdpCls As String = "Unclassified"
    Public AppDelLst As New List(Of String)
    Public AppUpdAct As Boolean = False
    Public AppUpdLst As New List(Of ObjectId)
    Public AppTopFol As String = My.Application.Info.DirectoryPath

    ''' <summary>
    ''' Each value comes from the registry under AppKey, section "PrjAltCrd", with the last argument
    ''' as the fallback.
    ''' </summary>
    Public AppAltDec As Integer = GenRegistry.RegGetValue(AppKey, "PrjAltCrd", "AltDec", 2)
    Public AppAltSys As String = GenRegistry.RegGetValue(AppKey, "PrjAltCrd", "AltSys", "LL84")
    Public AppAltSph As String = GenRegistry.RegGetValue(AppKey, "PrjAltCrd", "SphTpl", "<Y>\P<X>")
    Public AppAltPln As String = GenRegistry.RegGetValue(AppKey, "PrjAltCrd", "PlnTpl", "N:<Y>\PE:<X>")

    ''' <summary>
    ''' True only if Update.exe sits in the application folder at the moment the module loads; later
    ''' changes to the folder are not seen.
    ''' </summary>
    Public AppDllUpd As Boolean = File.Exists(My.Application.Info.DirectoryPath & "\Update.exe")
    Public AppChkNow As Boolean = False

    Public AppTrnCmd As String = "DS> Transparent Commands Disabled, see System Settings."
    Public AppHatDic As New Dictionary(Of String, String)

#End Region

#Region " Support Routines "

    ''' <summary>
    ''' For one object, the extended properties are copied, then every table field except Handle is
    ''' added as "Table.Field", so a table "Parcel" with field "Owner" gives the key "Parcel.Owner".
    ''' Dictionary.Add throws if a key repeats.
    ''' </summary>
    Public Function AllPropsDict(OidVal As ObjectId) As Dictionary(Of String, String)

        'Duplicate existing dictionary
        Dim RetDic As New Dictionary(Of String, String)
        Dim ExtDic As Dictionary(Of String, String) =
            ExtProperties.GetProperties(OidVal)

        For Each kvp As KeyValuePair(Of String, String) In ExtDic
            RetDic.Add(kvp.Key, kvp.Value)
        Next

        ' The sort runs before the table entries are added, so they are not part of it.
        SupGenDictionary.Sort(RetDic)

        'Get Table names and add
        Dim TabLst As List(Of String) =
            EntityData.TableList(OidVal)

        For Each TabNam As String In TabLst
            Dim TabDic As Dictionary(Of String, String) =
                EntityData.GetDataDict(OidVal, TabNam)
            For Each kvp As KeyValuePair(Of String, String) In TabDic
                If Not kvp.Key.Equals("Handle") Then
                    RetDic.Add(TabNam & "." & kvp.Key, kvp.Value)
                End If
            Next
        Next

        Return RetDic

    End Function

    ''' <summary>
    ''' Extends the first table of the extended-property DataSet with one column per attribute-table
    ''' field, then fills each row by matching on Handle.
    ''' </summary>
    Public Function AllPropsDataSet(OidLst As List(Of ObjectId)) As DataSet

        Dim ExtDst As DataSet = ExtProperties.GetDataSet(OidLst)
        Dim AttDst As DataSet = EntityData.GetDataSet(OidLst)

        'Add the columns from the attribute dataset
        Dim ExtDat As System.Data.DataTable = ExtDst.Tables(0)
        ' With no attribute tables there is nothing to merge, so the extended set is returned as
        ' it is.
        If Not AttDst.Tables.Count > 0 Then Return ExtDst
        Dim ColLst As New List(Of String)
        For Each AttDat As System.Data.DataTable In AttDst.Tables
            ' Rows are matched on Handle, so tables without that column add no columns.
            If AttDat.Columns.Contains("Handle") Then
                For Each AttCol As System.Data.DataColumn In AttDat.Columns
                    If Not AttCol.ColumnName.Equals("Handle") Then
                        Dim ColNam As String = AttDat.TableName & "." & AttCol.ColumnName
                        ' A column name that already exists is neither added nor listed in ColLst,
                        ' so it is never filled from attribute data.
                        If Not ExtDat.Columns.Contains(ColNam) Then
                            Dim ColAdd As System.Data.DataColumn =
                                ExtDat.Columns.Add(ColNam, AttCol.DataType)
                            ColAdd.Caption = AttCol.Caption
                            ColLst.Add(ColNam)
                        End If
                    End If
                Next
            End If
        Next

        'Loop through the rows and import data
        For Each ExtRow As DataRow In ExtDat.Rows
            For Each AddCol As String In ColLst
                Dim TabNam As String = GenStrings.SplitFirst(AddCol, ".")
                Dim ColNam As String = GenStrings.SplitLast(AddCol, ".")
                Dim OldHan As String = CStr(ExtRow.Item("Handle"))
                ' Single quotes are doubled so that the handle stays a valid string literal in the
                ' Select filter.
                Dim AttRow() As DataRow = AttDst.Tables.Item(TabNam).Select("Handle = '" & OldHan.Replace("'", "''") & "'")
                ' A value is copied only for exactly one match. With zero or several matches the
                ' cell keeps its default.
                If AttRow.Length = 1 Then
                    ExtRow.Item(AddCol) = AttRow(0).Item(ColNam)
                End If
            Next
        Next

        Return ExtDst

    End Function

    Public Function VersionMax(CurEdt As Editor) As Single
        ' The ceiling is the constant 26, whatever editor is passed in.
        Return 26
    End Function

    Public Function VersionValid() As Boolean

        ' The active editor is valid at or below the ceiling, so a version of 26 passes and a
        ' version of 27 fails.
        If SupExtEditor.VersionNum(SupExtEditor.ActEdt) <= VersionMax(SupExtEditor.ActEdt) Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region

#Region " Point cache Storage "

    ''' <summary>
    ''' Sequential layout keeps the fields in memory in the order they are declared.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure PointP3
        Public R As Byte
        Public C As Byte
        Public X As Single
        Public Y As Single
        Public Z As Single
        Public Q As Single
    End Structure

#End Region

End Module
