' Lists the point-file formats this module knows and wraps PointFile to read and write survey
' points. A private table maps each filter description to a pair of flags, and the two public
' filter functions read the first flag for import and the second for export. PntFileRead and
' PntFileWrite each build a fresh PointFile, give it the file name, and pass its points or its
' success flag back to the caller, so no state is kept between calls.
Imports System.IO
Imports ACSU = AutoCADSupp.Utils
Imports A2K = Autodesk.AutoCAD.Runtime
Imports DNS = DotNetSupp.Statistics
Imports DNU = DotNetSupp.Utilities
Imports DotNetSupp.GenBoolean

Imports TtlFloat = System.Tuple(Of Double, Double)

Public Module PointSupport

    ''' <summary>
    ''' The table is rebuilt on every call. Item1 marks a format as importable and Item2 as
    ''' exportable; for example, the CSV entry (True, False) appears only in the import list. Keys
    ''' must stay distinct, so the two *.crd formats differ only by their description text.
    ''' </summary>
    Private Function PntFiltDict() As Dictionary(Of String, BooleanPair)
        Return New Dictionary(Of String, BooleanPair) From {
            {"AASHTO SDMS Calculated File (*.cal)", New BooleanPair(True, True)},
            {"ASCII Data File (*.dat)", New BooleanPair(True, True)},
            {"ASCII Text File (*.asc)", New BooleanPair(True, True)},
            {"ASCII Text File (*.txt)", New BooleanPair(True, True)},
            {"AGT ProCogo File (*.cgo)", New BooleanPair(True, False)},
            {"AGT ProCogo Database (*.cgx)", New BooleanPair(True, False)},
            {"Autodesk Land Desktop Database (*.mdb)", New BooleanPair(True, False)},
            {"Autodesk Uploadable File (*.auf)", New BooleanPair(True, True)},
            {"Carlson Civil/Survey File (*.crdb)", New BooleanPair(True, True)},
            {"Carlson Survey/SurvCADD File (*.crd)", New BooleanPair(True, True)},
            {"C&G Survey Coordinates (*.crd)", New BooleanPair(True, False)},
            {"Comma Separated Values (*.csv)", New BooleanPair(True, False)},
            {"CivilSoft Coordinates (*.pro)", New BooleanPair(True, True)},
            {"dBase Database File (*.dbf)", New BooleanPair(False, True)},
            {"Drawing Exchange File (*.dxf)", New BooleanPair(False, True)},
            {"Drawing Script File (*.scr)", New BooleanPair(False, True)},
            {"ESRI Shape File (*.shp)", New BooleanPair(False, True)},
            {"Extensible Markup Language (*.xml)", New BooleanPair(False, True)},
            {"Leica GSI Coordinates (*.gsi)", New BooleanPair(True, False)},
            {"Microsoft Excel OpenXML Spreadsheet (*.xlsx)", New BooleanPair(True, True)},
            {"MinePro Loop Coordinates (*.lup)", New BooleanPair(True, False)},
            {"Simplicity Point File (*.zak)", New BooleanPair(True, False)},
            {"Trimble JOB XML Export (*.jxl)", New BooleanPair(True, False)},
            {"Tripod Data Systems CR5 File (*.cr5)", New BooleanPair(True, True)},
            {"Tripod Data Systems TDS File (*.tds)", New BooleanPair(True, False)}
            }
    End Function

    Public Function PntImportFilters() As List(Of String)
        Dim RetLst As New List(Of String)
        For Each FltKvp As KeyValuePair(Of String, BooleanPair) In PntFiltDict()
            If FltKvp.Value.Item1 Then RetLst.Add(FltKvp.Key)
        Next
        ' The import list is sorted alphabetically by description, while the export list below
        ' keeps the dictionary's enumeration order.
        RetLst.Sort()
        Return RetLst
    End Function

    Public Function PntExportFilters() As List(Of String)
        Dim RetLst As New List(Of String)
        For Each FltKvp As KeyValuePair(Of String, BooleanPair) In PntFiltDict()
            If FltKvp.Value.Item2 Then RetLst.Add(FltKvp.Key)
        Next
        Return RetLst
    End Function

    Public Function PntFileRead(FilNam As String, Optional FilFormat As String = "") As List(Of SurveyPoint)
        Dim RetPnts As New List(Of SurveyPoint)
        Dim TmpPntFil As New PointFile

        ' FilFormat is passed through unchanged and is an empty string when the caller omits it.
        TmpPntFil.Import(FilNam, FilFormat)
        ' If the import is not valid, the caller gets the empty list created above rather than
        ' Nothing.
        If TmpPntFil.IsValid Then RetPnts = TmpPntFil.SurveyPoints
        TmpPntFil = Nothing
        Return RetPnts
    End Function

    Public Function PntFileWrite(FilNam As String, ByRef PntLst As List(Of SurveyPoint)) As Boolean
        Dim RetBool As Boolean
        Dim TmpPntFil As New PointFile

        ' The caller's list is assigned to the PointFile as is, and Export's success flag is
        ' returned unchanged.
        TmpPntFil.SurveyPoints = PntLst
        RetBool = TmpPntFil.Export(FilNam)
        Return RetBool
    End Function

End Module
