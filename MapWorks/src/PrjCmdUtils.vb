' Implements the MapWorks geographic commands for the CAD host, and is compiled only when neither
' ZCAD nor BCAD is set. The commands cover alternate-system coordinate entry and labels, system
' comparison, batch system assignment in DWG files, geocoding, spherical inverses, position
' markers, map links, GTFS stop and shape exchange, OpenStreetMap import and slippy-tile grids.
' Each public Sub is a self-contained command that prompts through SupExtEditor.ActEdt, and
' several store their last answers under MapWorks settings keys so the next run offers them as
' defaults. Coordinates move between the drawing system and latitude/longitude through Project
' conversions, and markers are created through GeoMarker inside transactions on
' SupExtDatabase.ActDbs. Commands share state through the DSMW_UPDATE and DSMW_XDATA extended-data
' applications, which some commands write and others later select or read.
#If ZCAD = False AndAlso BCAD = False Then
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Public Module PrjCmdUtils
    Private Const AltBlk As String = "GeoPosMrk"

    ''' <summary>
    ''' Converts one coordinate typed in the alternate system into the drawing system and sends the
    ''' result to the command line as typed input. The alternate code comes from the stored AltSys
    ''' setting, with AppSupport.AppAltSys as the fallback. An empty drawing code from
    ''' Project.DwgCodeGet stops the command with a message before any prompt appears.
    ''' </summary>
    Public Sub AltCrdEntry()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Get Current Environment
        Dim PrjFmt As String = GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "AltSys", AppSupport.AppAltSys)
        Dim DwgFmt As String = Project.DwgCodeGet

        ' Check And Perform Command
        If DwgFmt.Length > 0 Then

            ' Echo Message
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Alternate Coordinates (" & PrjFmt & ") to (" & DwgFmt & ") ...", True)

            ' Prompt And Return North
            Dim DblN As Double
            Dim DblE As Double
            Dim NorPmo As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> North (Y/Latitude): ")
            ' With AllowSpaces off, the space bar ends the entry just as Enter does. A DMS value
            ' must therefore be typed without blanks, for example 45d30'15".
            NorPmo.AllowSpaces = False
            Dim NorPmr As PromptResult = SupExtEditor.ActEdt.GetString(NorPmo)
            If NorPmr.Status = PromptStatus.OK Then

                If NorPmr.StringResult.Contains("°") Or NorPmr.StringResult.ToLower.Contains("d") Then
                    DblN = GenConvert.Dms2DD(NorPmr.StringResult.ToLower.Replace("d", "°"))
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Decimal Latitude: " & DblN.ToString, True)
                Else
                    DblN = GenStrings.ToDouble(NorPmr.StringResult)
                End If

                ' Prompt And Return East
                Dim EstPmo As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> East (X/Longitude): ")
                EstPmo.AllowSpaces = False
                Dim EstPmr As PromptResult = SupExtEditor.ActEdt.GetString(EstPmo)
                If EstPmr.Status = PromptStatus.OK Then

                    ' Longitude follows the same DMS rule as latitude. A cancelled East prompt
                    ' ends the command without sending anything, and so does a cancelled North
                    ' prompt.
                    If EstPmr.StringResult.Contains("°") Or EstPmr.StringResult.ToLower.Contains("d") Then
                        DblE = GenConvert.Dms2DD(EstPmr.StringResult.ToLower.Replace("d", "°"))
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Decimal Longitude: " & DblE.ToString, True)
                    Else
                        DblE = GenStrings.ToDouble(EstPmr.StringResult)
                    End If

                    ' Calculate To New System
                    Dim Ori As Point3d = New Point3d(DblE, DblN, 0)
                    Dim Trn As Point3d = Project.TransformPoint(PrjFmt, DwgFmt, Ori)
                    ' The invariant culture keeps a dot as the decimal separator, because the
                    ' comma here divides X from Y. A result of X 1234.5, Y 678.25 is sent as
                    ' '1234.5,678.25' followed by a carriage return, which ends the input just as
                    ' Enter does.
                    Dim Crd As String = Trn.X.ToString(Globalization.CultureInfo.InvariantCulture) & "," & Trn.Y.ToString(Globalization.CultureInfo.InvariantCulture) & vbCr

                    ' Send The Command forward
                    SupExtEditor.SendCommand(SupExtEditor.ActEdt, Crd, False, True, True)

                End If

            End If

        Else

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)

        End If

    End Sub

    ''' <summary>
    ''' Places position markers whose labels relate the picked point to the alternate system,
    ''' repeating until the user presses Enter, cancels, or completes an Update pass. Each marker
    ''' carries DSMW_UPDATE extended data holding the tag AC1, the alternate system code and a label
    ''' template. AppCommand.ObjectUpdate is then called on the marker with that data already in
    ''' place.
    ''' </summary>
    Public Sub AltLabels()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Get Current Environment
        Dim DwgCod As String = Project.DwgCodeGet

        ' Check And Perform Command
        If DwgCod.Length > 0 Then

            ' Loop flag. It is set after a finished Update pass, or when the point prompt returns
            ' neither a point nor a keyword.
            Dim IsDon As Boolean = False
            Dim PrjCod As String = GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "AltSys", AppSupport.AppAltSys)
            Dim SphTpl As String = GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "SphTpl", AppSupport.AppAltSph)
            Dim PlnTpl As String = GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "PlnTpl", AppSupport.AppAltPln)
            ' The template depends on the alternate system: PlnTpl is used when
            ' Project.IsProjected reports the system as projected, and SphTpl otherwise. IIf
            ' returns Object, and the result is converted to String on assignment.
            Dim AltTpl As String = IIf(Project.IsProjected(PrjCod), PlnTpl, SphTpl)

            ' Echo Message
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Alternate Coordinates (" & PrjCod & ") to (" & DwgCod & ") ...", True)

            ' Process Flag
            Do Until IsDon

                ' Prompt And Return North
                Dim PntPmo As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Pick Point or: ")
                ' Arbitrary input and None are allowed, so Enter can answer the prompt without a
                ' point. That returns a status other than OK or Keyword and ends the loop through
                ' the final Else.
                PntPmo.AllowArbitraryInput = True
                PntPmo.AllowNone = True
                PntPmo.Keywords.Add("Update")

                Dim PntPmr As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntPmo)
                If PntPmr.Status = PromptStatus.OK Then

                    Dim GeoId As ObjectId = ObjectId.Null
                    Using GeoTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                        ' Add The Data
                        Dim GeoDat As GeoMarker.MarkerData = Nothing

                        ' Make Marker
                        GeoDat.InsPnt = PntPmr.Value
                        ' GeoMarker.Add receives a placeholder text of '???' and an empty note.
                        ' The marker exists before its extended data is attached below.
                        GeoDat.TxtStr = "???"
                        GeoDat.NotStr = ""
                        GeoId = GeoMarker.Add(GeoDat)
                        ' An invalid id means no marker was created. In that case no extended data
                        ' is written and no update runs, but the transaction is still committed.
                        If GeoId.IsValid Then

                            ' Register Application
                            SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")

                            ' Add Attributes
                            Using ResBuf As ResultBuffer = New ResultBuffer
                                ' ObjectId.GetObject works through the top transaction, which is
                                ' GeoTrn here. The marker must therefore be opened and written
                                ' before GeoTrn commits.
                                Dim GeoMrk As Entity = GeoId.GetObject(OpenMode.ForWrite)
                                ' The layout is fixed: application name, then the AC1 tag, the
                                ' alternate system code and the template. The Update branch below
                                ' writes the identical layout. Assigning XData replaces any
                                ' DSMW_UPDATE group already on the entity.
                                ResBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "AC1"))
                                ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, PrjCod))
                                ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, AltTpl))
                                GeoMrk.XData = ResBuf
                            End Using

                            ' Update Marker
                            AppCommand.ObjectUpdate(GeoId)

                        End If

                        ' Save The Changes
                        GeoTrn.Commit()

                    End Using

                ElseIf PntPmr.Status = PromptStatus.Keyword Then

                    ' Setup Selection Filter
                    Dim FltTyp As New List(Of TypedValue)
                    ' The filter keeps only position markers that already carry DSMW_UPDATE
                    ' extended data. Markers placed without that data are never touched by Update.
                    FltTyp.Add(New TypedValue(DxfCode.Start, "POSITIONMARKER"))
                    FltTyp.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                    Dim FltObj As New SelectionFilter(FltTyp.ToArray)

                    ' Prompt For The geomarkers
                    Dim PmtSel As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(New SelectionFilter(FltTyp.ToArray))
                    ' A cancelled or empty selection leaves Value as Nothing. IsDon then stays
                    ' False and the loop prompts for a point again instead of ending.
                    If PmtSel.Value IsNot Nothing Then

                        Using GeoTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                            ' Add Attributes
                            For Each GeoId As ObjectId In PmtSel.Value.GetObjectIds

                                ' Add Attributes
                                Dim GeoMrk As Entity = GeoTrn.GetObject(GeoId, OpenMode.ForWrite)
                                Using ResBuf As ResultBuffer = New ResultBuffer
                                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "AC1"))
                                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, PrjCod))
                                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, AltTpl))
                                    GeoMrk.XData = ResBuf
                                End Using

                                ' Update Marker
                                AppCommand.ObjectUpdate(GeoId)

                            Next

                            ' Save The Changes
                            GeoTrn.Commit()

                        End Using

                        ' Set Terminator 
                        IsDon = True

                    End If

                Else

                    ' Set Terminator 
                    IsDon = True

                End If

            Loop

        Else

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)

        End If

    End Sub

    ''' <summary>
    ''' Adds northing, easting and optional elevation fields for one or more alternate systems to
    ''' the extended fields of selected survey points. Each point is then tagged with DSMW_UPDATE
    ''' data carrying AC2, and the whole list is passed to AppCommand.ObjectUpdate. The system list
    ''' and elevation answer are stored under PrjAltUdp before validation, so they become the next
    ''' defaults even when a system proves invalid.
    ''' </summary>
    Public Sub AltPointUdp()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Set the registry
        Dim RegKey As String = "PrjAltUdp"

        ' Prompt For the secondary Systems
        Dim StrPmo As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> Alternate Systems:")
        ' The previous list of systems, stored as a single comma-separated string, is offered as
        ' the default answer.
        StrPmo.DefaultValue = GenRegistry.RegGetValue("MapWorks", RegKey, "AltSys", "")
        Dim StrPmr As PromptResult = SupExtEditor.ActEdt.GetString(StrPmo)
        If StrPmr.Status = PromptStatus.OK Then

            ' Prompt For elevation
            Dim KwdOps As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Include Elevations: ")
            KwdOps.Keywords.Add("Yes")
            KwdOps.Keywords.Add("No")
            KwdOps.Keywords.Default = GenRegistry.RegGetValue("MapWorks", RegKey, "IncElv", "No")
            Dim KwdRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KwdOps)
            ' Keyword status is accepted as well as OK, so both Enter on the default and an
            ' explicit keyword carry on. KwdRes.StringResult is then 'Yes' or 'No'.
            If KwdRes.Status = PromptStatus.OK OrElse KwdRes.Status = PromptStatus.Keyword Then

                ' Prepare Validation collections
                Dim AltSys As New List(Of Boolean)

                ' Backup The last settings
                GenRegistry.RegPutValue("MapWorks", RegKey, "AltSys", StrPmr.StringResult)
                GenRegistry.RegPutValue("MapWorks", RegKey, "IncElv", KwdRes.StringResult)

                ' Initiate the collection
                Dim SysDic As New Dictionary(Of String, Project.PrjDatRec)
                ' The list is upper-cased and split on every comma without trimming. So 'abc, def'
                ' gives 'ABC' and ' DEF', with the leading space kept, and an empty answer yields
                ' a single empty code. Each code becomes a dictionary key, so a repeated code
                ' makes SysDic.Add throw.
                Dim SysLst As New List(Of String)(StrPmr.StringResult.ToUpper.Split(",", StringSplitOptions.None))

                ' Get database properties
                Using CddTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                    ' Serialize them
                    For Each SysObj As String In SysLst

                        ' get the properties
                        Dim RecObj As Project.PrjDatRec = Project.SystemDetails(SysObj)
                        SysDic.Add(SysObj, RecObj)
                        AltSys.Add(RecObj.ValRes)

                    Next

                    ' Sort the keys
                    SysLst.Sort()

                    ' Final Validation
                    If GenBoolean.AllTrue(AltSys) Then

                        ' Prompt For points or completed objects
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Cogo Points ...", True)
                        ' An empty result from SelectPoints skips the field update, the tagging
                        ' and the refresh entirely.
                        Dim CgoLst As List(Of SurveyPoint) = Points.SelectPoints("")
                        If CgoLst.Count > 0 Then

                            ' Process points
                            Dim RegLst As List(Of ObjectId) = New List(Of ObjectId)
                            For Each CgoObj As SurveyPoint In CgoLst

                                ' Update the extension
                                Dim CgoDic As Dictionary(Of String, String) = CgoObj.Extended
                                For Each SysObj As String In SysLst
                                    ' Keys are the code plus a suffix: code ABC gives ABC_Northing
                                    ' and ABC_Easting, plus ABC_Elevation only when the answer was
                                    ' exactly 'Yes'. Each value is passed as '0.00' through
                                    ' TrySetValue. The dictionary is then assigned back, the point
                                    ' is written with Points.Update, and its ObjectId is kept for
                                    ' tagging.
                                    SupGenDictionary.TrySetValue(CgoDic, SysObj & "_Northing", "0.00")
                                    SupGenDictionary.TrySetValue(CgoDic, SysObj & "_Easting", "0.00")
                                    If KwdRes.StringResult = "Yes" Then SupGenDictionary.TrySetValue(CgoDic, SysObj & "_Elevation", "0.00")
                                Next
                                CgoObj.Extended = CgoDic
                                Points.Update(CgoObj)
                                RegLst.Add(CgoObj.ObjectId)

                            Next

                            ' Register Application
                            SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")

                            ' Add Attributes
                            Using ResBuf As ResultBuffer = New ResultBuffer
                                ResBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "AC2"))
                                ' One ResultBuffer, holding the application name and the AC2 tag,
                                ' is assigned to every collected point. AC2 separates these points
                                ' from the AC1 markers that AltLabels writes under the same
                                ' application name.
                                For Each EntId As ObjectId In RegLst
                                    Dim GeoMrk As Entity = EntId.GetObject(OpenMode.ForWrite)
                                    GeoMrk.XData = ResBuf
                                Next
                            End Using

                            ' Update Marker
                            AppCommand.ObjectUpdate(RegLst)

                        End If

                    Else

                        ' tell them 
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> One or mpre designated systems invalid !!!", True)

                    End If

                    ' Save The Changes
                    CddTrn.Commit()

                End Using

            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows the stored details of two coordinate systems side by side in a grid. The rows cover
    ''' description, EPSG code, coordinate and geographic minimum and maximum limits, reference and
    ''' units. Numeric rows get a fourth column with the absolute difference, and the grid is handed
    ''' to SupExtDataGrid.PromptOutput titled 'System Compare Report'.
    ''' </summary>
    Public Sub CompareTwo()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Prompt For first system
        Dim StrPm1 As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> First System:")
        Dim StrPmr1 As PromptResult = SupExtEditor.ActEdt.GetString(StrPm1)
        If StrPmr1.Status = PromptStatus.OK Then

            ' Prompt For second system
            Dim StrPm2 As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> Second System:")
            Dim StrPmr2 As PromptResult = SupExtEditor.ActEdt.GetString(StrPm2)
            If StrPmr2.Status = PromptStatus.OK Then

                ' Build DataGridView Control 
                Using GrdVew As New DataGridView

                    ' Set Grid Default Properties
                    GrdVew.AllowUserToAddRows = False
                    GrdVew.RowHeadersVisible = False

                    ' Add Grid Columns
                    GrdVew.Columns.Add("COL000", "Field")
                    ' The two value columns are headed by the system codes exactly as typed.
                    GrdVew.Columns.Add("COL001", StrPmr1.StringResult)
                    GrdVew.Columns.Add("COL002", StrPmr2.StringResult)
                    GrdVew.Columns.Add("COL003", "Difference")
                    GrdVew.Tag = "System Compare Report"

                    ' Start Transaction to match output
                    Using CmpTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                        ' Obtain the two records
                        Dim RecPrj1 As Project.PrjDatRec = Project.SystemDetails(StrPmr1.StringResult)
                        Dim RecPrj2 As Project.PrjDatRec = Project.SystemDetails(StrPmr2.StringResult)

                        ' Obtain Current Database CRS
                        Using ActCrd As New ProjectX(StrPmr1.StringResult, StrPmr2.StringResult)

                            ' Build Target Data
                            GrdVew.Rows.Add("Description:", RecPrj1.DesStr, RecPrj2.DesStr, "")
                            GrdVew.Rows.Add("EPSG:", RecPrj1.EpsCod, RecPrj2.EpsCod, "")
                            ' The difference is |second - first| formatted to four decimals, so
                            ' CrdMin.X values of 100.5 and 250.25 give 149.7500. Because of the
                            ' absolute value, the column does not show which system is larger.
                            ' Text rows leave the Difference cell empty.
                            GrdVew.Rows.Add("CrdMinEas:", RecPrj1.CrdMin.X.ToString, RecPrj2.CrdMin.X.ToString, Math.Abs(GenDouble.Subtract(RecPrj2.CrdMin.X, RecPrj1.CrdMin.X)).ToString("0.0000"))
                            GrdVew.Rows.Add("CrdMinNor:", RecPrj1.CrdMin.Y.ToString, RecPrj2.CrdMin.Y.ToString, Math.Abs(GenDouble.Subtract(RecPrj2.CrdMin.Y, RecPrj1.CrdMin.Y)).ToString("0.0000"))
                            GrdVew.Rows.Add("CrdMaxEas:", RecPrj1.CrdMax.X.ToString, RecPrj2.CrdMax.X.ToString, Math.Abs(GenDouble.Subtract(RecPrj2.CrdMax.X, RecPrj1.CrdMax.X)).ToString("0.0000"))
                            GrdVew.Rows.Add("CrdMaxNor:", RecPrj1.CrdMax.Y.ToString, RecPrj2.CrdMax.Y.ToString, Math.Abs(GenDouble.Subtract(RecPrj2.CrdMax.Y, RecPrj1.CrdMax.Y)).ToString("0.0000"))
                            GrdVew.Rows.Add("GeoMinEas:", RecPrj1.GeoMin.X.ToString, RecPrj2.GeoMin.X.ToString, Math.Abs(GenDouble.Subtract(RecPrj2.GeoMin.X, RecPrj1.GeoMin.X)).ToString("0.0000"))
                            GrdVew.Rows.Add("GeoMinNor:", RecPrj1.GeoMin.Y.ToString, RecPrj2.GeoMin.Y.ToString, Math.Abs(GenDouble.Subtract(RecPrj2.GeoMin.Y, RecPrj1.GeoMin.Y)).ToString("0.0000"))
                            GrdVew.Rows.Add("GeoMaxEas:", RecPrj1.GeoMax.X.ToString, RecPrj2.GeoMax.X.ToString, Math.Abs(GenDouble.Subtract(RecPrj2.GeoMax.X, RecPrj1.GeoMax.X)).ToString("0.0000"))
                            GrdVew.Rows.Add("GeoMaxNor:", RecPrj1.GeoMax.Y.ToString, RecPrj2.GeoMax.Y.ToString, Math.Abs(GenDouble.Subtract(RecPrj2.GeoMax.Y, RecPrj1.GeoMax.Y)).ToString("0.0000"))
                            GrdVew.Rows.Add("Reference:", RecPrj1.SysRef, RecPrj2.SysRef, "")
                            ' Units are shown as names from SupExtUnits.UnitName rather than as
                            ' raw UniVal numbers.
                            GrdVew.Rows.Add("Units:", SupExtUnits.UnitName(RecPrj1.UniVal), SupExtUnits.UnitName(RecPrj2.UniVal), "")

                        End Using

                        ' Commit Changes
                        CmpTrn.Commit()

                    End Using

                    ' Output the results
                    SupExtDataGrid.PromptOutput(GrdVew)

                End Using

            End If

        End If

    End Sub

    ''' <summary>
    ''' Assigns or removes the drawing coordinate system in a batch of DWG files chosen in a file
    ''' dialog, without opening them in the editor. Each file is backed up and read into a side
    ''' database. That database is temporarily made the working database, edited, and saved back
    ''' over the same path. A host runtime failure on one file is reported, and the loop moves on to
    ''' the next file.
    ''' </summary>
    Public Sub ExternalDwgs()

        ' Define local option keyword
        Dim RegKey As String = "PrjSetDwg"

        ' Prompt For Selection
        Dim KwdOps As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Option: ")
        KwdOps.Keywords.Add("Remove")
        KwdOps.Keywords.Add("Set")
        KwdOps.Keywords.Default = GenRegistry.RegGetValue("MapWorks", RegKey, "PriOpt", "Set")
        Dim KwdRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KwdOps)
        ' Only OK status continues here. The option is saved as the next default before any file
        ' is picked.
        If KwdRes.Status = PromptStatus.OK Then

            ' Backup the last option
            GenRegistry.RegPutValue("MapWorks", RegKey, "PriOpt", KwdRes.StringResult)

            ' Get the database
            Dim OrgDbs As Database = HostApplicationServices.WorkingDatabase

            ' Include Dialog
            Using OpnDlg As New OpenFileDialog

                ' Setup dialog properties
                OpnDlg.Filter = "CAD Drawing FIles (*.dwg)|*.dwg"
                OpnDlg.Title = "Select DWG Files"
                OpnDlg.Multiselect = True
                If OpnDlg.ShowDialog = DialogResult.OK Then

                    ' Initialize For processing
                    Dim DoPrc As Boolean = True
                    ' CGEOCS gives the current drawing's system code, which is offered as the
                    ' default when assigning.
                    Dim DwgCod As String = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("CGEOCS")

                    ' If processings set then prompt for system
                    If KwdRes.StringResult = "Set" Then

                        ' We haven't started
                        DoPrc = False

                        ' Prompt for values
                        Dim StrPmo As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> Assign System Code")
                        StrPmo.DefaultValue = DwgCod
                        Dim StrPmr As PromptResult = SupExtEditor.ActEdt.GetString(StrPmo)
                        If StrPmr.Status = PromptStatus.OK Then
                            DwgCod = StrPmr.StringResult
                            If DwgCod.Length > 0 Then
                                DoPrc = True
                            End If
                        End If

                    End If

                    ' Are we ready to proceed !!!!
                    If DoPrc Then

                        ' Process the files
                        For Each DwgObj As String In OpnDlg.FileNames

                            ' Capture The Start Time
                            Dim DtmSta As DateTime = Now

                            ' Echo The Performance Information
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing File [" & Path.GetFileName(DwgObj) & "] ... ", False)
                            GenSystem.DoEvents()

                            ' Process the file
                            Try

                                ' Make A Backup
                                GenSystem.BackupFile(DwgObj, False)

                                ' Create a database object for the file
                                Using DwgDbs As New Database(False, True)

                                    ' Read the drawing 
                                    DwgDbs.ReadDwgFile(DwgObj, FileOpenMode.OpenForReadAndWriteNoShare, True, "")
                                    ' OpenForReadAndWriteNoShare keeps other users from opening
                                    ' the file while it is edited. CloseInput(True) loads every
                                    ' object into memory and releases the input file, which lets
                                    ' SaveAs later overwrite the same path.
                                    DwgDbs.CloseInput(True)

                                    ' Update working database
                                    HostApplicationServices.WorkingDatabase = DwgDbs

                                    ' Process the database
                                    Using CddTrn As Transaction = DwgDbs.TransactionManager.StartTransaction

                                        ' What is the current setting
                                        Dim PrjCod As String = Project.GetDatabaseSys(DwgDbs)

                                        ' Do Action
                                        Select Case KwdRes.StringResult
                                            Case "Remove"
                                                ' Remove erases the geolocation object when a system
                                                ' is present, and always deletes the MapWorks
                                                ' ProjCode xrecord. Both places where the system is
                                                ' stored are cleared.
                                                If PrjCod.Length > 0 Then
                                                    Dim GeoDat As GeoLocationData = DwgDbs.GeoDataObject.GetObject(OpenMode.ForWrite)
                                                    GeoDat.EraseFromDb()
                                                End If
                                                SupExtDatabase.XRecordDelete(DwgDbs, "MapWorks", "ProjCode")
                                            Case "Set"
                                                If PrjCod.Length > 0 Then
                                                    Dim GeoDat As GeoLocationData = DwgDbs.GeoDataObject.GetObject(OpenMode.ForWrite)
                                                    GeoDat.EraseFromDb()
                                                End If
                                                ' Set first erases any existing geolocation object,
                                                ' so the new one replaces it. It then creates a
                                                ' fresh one bound to model space, posts it to
                                                ' DwgDbs, and assigns the code after posting. The
                                                ' Using block disposes the managed wrapper once the
                                                ' object belongs to the database.
                                                Using GeoDat As GeoLocationData = New GeoLocationData
                                                    GeoDat.BlockTableRecordId = SymbolUtilityServices.GetBlockModelSpaceId(DwgDbs)
                                                    GeoDat.PostToDb()
                                                    GeoDat.CoordinateSystem = DwgCod
                                                End Using
                                                ' The MapWorks ProjCode xrecord stores two text
                                                ' values, the literal '7.0' followed by the system
                                                ' code. It sits alongside the geolocation object.
                                                SupExtDatabase.XRecordSet(DwgDbs, "MapWorks", "ProjCode", New ResultBuffer(New TypedValue(DxfCode.Text, "7.0"), New TypedValue(DxfCode.Text, DwgCod)))
                                        End Select

                                        ' Save The Changes
                                        CddTrn.Commit()

                                    End Using

                                    ' Reset Working Database
                                    HostApplicationServices.WorkingDatabase = OrgDbs

                                    ' Save the file
                                    DwgDbs.SaveAs(DwgObj, DwgVersion.Current)

                                End Using

                            Catch ex As Autodesk.AutoCAD.Runtime.Exception

                                ' Reset Working Database and echo the error data
                                HostApplicationServices.WorkingDatabase = OrgDbs
                                ' Only host runtime exceptions are caught here. The message names
                                ' the file, and Continue For skips the timing echo so a failed
                                ' file is reported only once.
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing File [" & Path.GetFileName(DwgObj) & "] ... Failed: " & ex.Message, True)
                                Continue For

                            End Try

                            ' Echo The Performance Information
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing File [" & Path.GetFileName(DwgObj) & "] ... " & Now.Subtract(DtmSta).TotalSeconds.ToString("0.0000 Seconds"), True)
                            GenSystem.DoEvents()

                        Next

                    End If

                End If

            End Using

        End If

    End Sub

    ''' <summary>
    ''' Runs an option loop for forward geocoding of a typed address and reverse geocoding of a
    ''' picked point against a configurable service, which defaults to nominatim.openstreetmap.org.
    ''' Two toggles decide whether a result zooms the view and whether it draws a position marker.
    ''' Toggles and the reverse-label template are read once at entry, changed in place by their
    ''' keywords and saved at once. The loop runs until eXit or a cancelled prompt. Both lookups
    ''' download XML to the same temporary file and use the first child of its root element as the
    ''' result.
    ''' </summary>
    Public Sub GeoCoding()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Local variables
        Dim RegKey As String = "PrjGeoCod"
        Dim DrwFlg As String = GenRegistry.RegGetValue("MapWorks", RegKey, "DrwPnt", "Yes")
        Dim ZomFlg As String = GenRegistry.RegGetValue("MapWorks", RegKey, "ZomPnt", "Yes")
        ' The reverse-label template uses bracketed tokens that are replaced from the response. \P
        ' is the MText paragraph break, so the default puts house and road on one line and city,
        ' state and zip on the next.
        Dim RevTpl As String = GenRegistry.RegGetValue("MapWorks", RegKey, "TplStr", "[House] [Road]\P[City], [State] [Zip]")
        Dim IsDon As Boolean = False

        ' Process Flag
        Do Until IsDon

            ' The toggle states are echoed on every pass, so the user sees the effect of a Draw or
            ' Zoom keyword before choosing again.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Toggles: Draw [{0}], Zoom [{1}] ...", DrwFlg, ZomFlg), True)

            ' Prompt For Selection
            Dim KwdOps As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Option: ")
            KwdOps.Keywords.Add("Draw")
            KwdOps.Keywords.Add("Forward")
            KwdOps.Keywords.Add("Reverse")
            KwdOps.Keywords.Add("Template")
            KwdOps.Keywords.Add("Zoom")
            KwdOps.Keywords.Add("eXit")
            ' Only Forward and Reverse save PriOpt. Toggling Draw or Zoom or editing the template
            ' leaves the default option unchanged.
            KwdOps.Keywords.Default = GenRegistry.RegGetValue("MapWorks", RegKey, "PriOpt", "Forward")
            Dim KwdRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KwdOps)
            ' Keyword status proceeds as well as OK. Any status other than Cancel, such as None,
            ' leaves IsDon unset, and the menu is shown again.
            If KwdRes.Status = PromptStatus.OK OrElse KwdRes.Status = PromptStatus.Keyword Then

                Select Case KwdRes.StringResult
                    Case "Draw"
                        ' The toggle flips between the exact strings 'Yes' and 'No'. A stored
                        ' value other than 'Yes' becomes 'Yes' on the first toggle.
                        DrwFlg = IIf(DrwFlg = "Yes", "No", "Yes")
                        GenRegistry.RegPutValue("MapWorks", RegKey, "DrwPnt", DrwFlg)

                    Case "Forward"

                        ' Backup the last option
                        GenRegistry.RegPutValue("MapWorks", RegKey, "PriOpt", KwdRes.StringResult)

                        ' Prompt for address
                        Dim AdrPmo As New PromptStringOptions(vbCrLf & "DS> Address:")
                        ' Spaces are allowed, so the whole address, including spaces between
                        ' words, is one answer ended only by Enter.
                        AdrPmo.AllowSpaces = True
                        Dim Adrpmr As PromptResult = SupExtEditor.ActEdt.GetString(AdrPmo)
                        If Adrpmr.Status = PromptStatus.OK Then

                            ' Start counting                            
                            Dim DtmSta As DateTime = Now
                            ' The query is the address after GenStrings.StripSpecial, with spaces
                            ' turned into '+'. It is appended as q= to the /search path of the
                            ' stored SrvUrl and asks for XML. Only the base URL comes from
                            ' settings.
                            Dim GeoUri As String = GenRegistry.RegGetValue("MapWorks", RegKey, "SrvUrl", "https://nominatim.openstreetmap.org") & "/search?q=" & GenStrings.StripSpecial(Adrpmr.StringResult, " ").Replace(" ", "+") & "&format=xml"
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Location Data ... ", False)
                            GenSystem.DoEvents()

                            ' Load message to XmlDocument
                            Dim xmlDoc As New XmlDocument
                            ' With no resolver, the XmlDocument does not fetch external DTDs or
                            ' entities referenced in the downloaded response.
                            xmlDoc.XmlResolver = Nothing

                            ' The response goes to a fixed tempfile.xml in the user temp folder.
                            ' Each forward or reverse lookup overwrites it, and the document is
                            ' then loaded from disk.
                            Dim TmpPat As String = Path.GetTempPath & "tempfile.xml"
                            GenSystem.WebDownload(GeoUri, TmpPat, "", "", "")

                            ' Read message to XmlDocument
                            xmlDoc.Load(TmpPat)

                            'change reference to the root node
                            Dim rootNode As XmlElement = xmlDoc.DocumentElement

                            ' Add namespace to use <osm:>
                            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
                            ' The response's own namespace is bound to the prefix osm so XPath
                            ' expressions can name its elements.
                            nsmgr.AddNamespace("osm", xmlDoc.DocumentElement.NamespaceURI)

                            ' Process data
                            If rootNode.HasChildNodes Then

                                Dim GeoNod As XmlNode = rootNode.FirstChild

                                ' The lon and lat attribute strings become Double through Visual
                                ' Basic's implicit conversion, which follows the current culture.
                                ' Point3d takes longitude as X and latitude as Y. FromLatLon,
                                ' called with -1, maps the point into drawing coordinates.
                                Dim [Long] As Double = GeoNod.Attributes.GetNamedItem("lon").Value
                                Dim Latt As Double = GeoNod.Attributes.GetNamedItem("lat").Value
                                Dim IniPnt As Point3d = New Point3d([Long], Latt, 0)
                                Dim TrnPnt As Point3d = Project.FromLatLon(IniPnt, -1)

                                ' Zoom To Location
                                If ZomFlg = "Yes" Then SupExtEditor.ZoomCenter(SupExtEditor.ActEdt, TrnPnt, 0)

                                ' Draw Marker
                                If DrwFlg = "Yes" Then

                                    Using GeoTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                                        ' Add The Data
                                        Dim GeoDat As GeoMarker.MarkerData = Nothing

                                        ' Make Marker
                                        GeoDat.InsPnt = TrnPnt
                                        GeoDat.TxtStr = Adrpmr.StringResult
                                        ' The marker text is the address as typed. Its note is the
                                        ' geographic point IniPnt as formatted by ToStringYX.
                                        GeoDat.NotStr = SupExtPoint3d.ToStringYX(IniPnt)
                                        GeoMarker.Add(GeoDat)

                                        ' Save The Changes
                                        GeoTrn.Commit()

                                    End Using

                                End If

                                ' Echo The Performance Information
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Address Location Found ... " & Now.Subtract(DtmSta).TotalSeconds.ToString("0.0000 Seconds"), True)
                                GenSystem.DoEvents()

                            Else

                                ' Echo The Performance Information
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Address Not Found ... " & Now.Subtract(DtmSta).TotalSeconds.ToString("0.0000 Seconds"), True)
                                GenSystem.DoEvents()

                            End If

                        End If

                    Case "Reverse"

                        ' Backup the last option
                        GenRegistry.RegPutValue("MapWorks", RegKey, "PriOpt", KwdRes.StringResult)

                        ' Prompt for point
                        Dim CrdPmo As New PromptPointOptions(vbCrLf & "DS> Pick Point: ")
                        Dim CrdPmr As PromptPointResult = SupExtEditor.ActEdt.GetPoint(CrdPmo)
                        If CrdPmr.Status = PromptStatus.OK Then

                            ' Start counting                            
                            Dim DtmSta As DateTime = Now
                            ' The picked point is converted to latitude/longitude. The invariant
                            ' formatting below keeps a dot as decimal separator, so latitude 51.5
                            ' and longitude -0.12 give '/reverse?lat=51.5&lon=-0.12&format=xml'.
                            Dim GeoPnt As Point3d = Project.ToLatLon(CrdPmr.Value, False)
                            Dim GeoUri As String = GenRegistry.RegGetValue("MapWorks", RegKey, "SrvUrl", "https://nominatim.openstreetmap.org") & "/reverse?lat=[y]&lon=[x]&format=xml"
                            GeoUri = GeoUri.Replace("[x]", GeoPnt.X.ToString(Globalization.CultureInfo.InvariantCulture)).Replace("[y]", GeoPnt.Y.ToString(Globalization.CultureInfo.InvariantCulture))
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Address Data ... ", False)
                            GenSystem.DoEvents()

                            ' Load message to XmlDocument
                            Dim xmlDoc As New XmlDocument
                            xmlDoc.XmlResolver = Nothing
                            Dim TmpPat As String = Path.GetTempPath & "tempfile.xml"
                            GenSystem.WebDownload(GeoUri, TmpPat, "", "", "")
                            xmlDoc.Load(TmpPat)

                            'change reference to the root node
                            Dim rootNode As XmlElement = xmlDoc.DocumentElement

                            ' Add namespace to use <osm:>
                            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
                            nsmgr.AddNamespace("osm", xmlDoc.DocumentElement.NamespaceURI)

                            ' Process data
                            If rootNode.HasChildNodes Then

                                ' Get the location
                                Dim MrkTxt As String = RevTpl.Clone
                                Dim GeoNod As XmlNode = rootNode.FirstChild
                                ' The marker is placed at the location the service returns, read
                                ' from the first result's lat and lon attributes. This can differ
                                ' from the picked point.
                                Dim [Long] As Double = GeoNod.Attributes.GetNamedItem("lon").Value
                                Dim Latt As Double = GeoNod.Attributes.GetNamedItem("lat").Value
                                Dim IniPnt As Point3d = New Point3d([Long], Latt, 0)
                                Dim TrnPnt As Point3d = Project.FromLatLon(IniPnt, -1)

                                ' Zoom To Location
                                If ZomFlg = "Yes" Then SupExtEditor.ZoomCenter(SupExtEditor.ActEdt, TrnPnt, 0)

                                ' Draw Marker
                                If DrwFlg = "Yes" Then
                                    Dim GeoRes As XmlNode = GeoNod.FirstChild
                                    Dim GeoAdr As XmlNodeList = rootNode.SelectNodes(".//osm:addressparts", nsmgr)
                                    ' Only the first addressparts element is read, and only six
                                    ' child names fill tokens: building to [Bldg], city to [City],
                                    ' house_number to [House], road to [Road], state to [State]
                                    ' and postcode to [Zip]. A token with no matching part stays
                                    ' in the label as literal text. A reply without house_number
                                    ' therefore leaves '[House]' in the default template.
                                    For Each GeoDtl As XmlNode In GeoAdr.Item(0)
                                        Select Case GeoDtl.Name
                                            Case "building"
                                                MrkTxt = MrkTxt.Replace("[Bldg]", GeoDtl.InnerText)
                                            Case "city"
                                                MrkTxt = MrkTxt.Replace("[City]", GeoDtl.InnerText)
                                            Case "house_number"
                                                MrkTxt = MrkTxt.Replace("[House]", GeoDtl.InnerText)
                                            Case "road"
                                                MrkTxt = MrkTxt.Replace("[Road]", GeoDtl.InnerText)
                                            Case "state"
                                                MrkTxt = MrkTxt.Replace("[State]", GeoDtl.InnerText)
                                            Case "postcode"
                                                MrkTxt = MrkTxt.Replace("[Zip]", GeoDtl.InnerText)
                                        End Select
                                    Next
                                    ' A plus at the picked point and a line from it to the
                                    ' returned location are drawn through SupExtEditor. They show
                                    ' how far the service's answer lies from the pick.
                                    SupExtEditor.DrawPlus(SupExtEditor.ActEdt, CrdPmr.Value, 5)
                                    SupExtEditor.DrawLine(SupExtEditor.ActEdt, CrdPmr.Value, TrnPnt, 4)
                                    Using GeoTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                                        ' Add The Data
                                        Dim GeoDat As GeoMarker.MarkerData = Nothing

                                        ' Make Marker
                                        GeoDat.InsPnt = TrnPnt
                                        GeoDat.TxtStr = MrkTxt
                                        GeoDat.NotStr = SupExtPoint3d.ToStringYX(IniPnt)
                                        GeoMarker.Add(GeoDat)

                                        ' Save The Changes
                                        GeoTrn.Commit()

                                    End Using
                                End If

                                ' Echo The Performance Information
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Address Location Found ... " & Now.Subtract(DtmSta).TotalSeconds.ToString("0.0000 Seconds"), True)
                                GenSystem.DoEvents()

                            Else

                                ' Echo The Performance Information
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Address Not Found ... " & Now.Subtract(DtmSta).TotalSeconds.ToString("0.0000 Seconds"), True)
                                GenSystem.DoEvents()

                            End If

                        End If

                    Case "Template"

                        ' Get the template string
                        Dim StrVal As String = InputBox("Template String:" & vbCrLf & vbCrLf &
                                       "Enter the desired template string code." & vbCrLf &
                                       "You may use \P to create a carriage return." & vbCrLf,
                                       "Reverse GeoCode", RevTpl).Trim
                        ' The template typed in the InputBox is trimmed, and then kept and saved
                        ' only when GenStrings.IsValid accepts it. Otherwise the previous template
                        ' stays in use.
                        If GenStrings.IsValid(StrVal) Then

                            ' Setup the replace
                            RevTpl = StrVal

                            ' save the template
                            GenRegistry.RegPutValue("MapWorks", RegKey, "TplStr", RevTpl)

                        End If

                    Case "Zoom"
                        ZomFlg = IIf(ZomFlg = "Yes", "No", "Yes")
                        GenRegistry.RegPutValue("MapWorks", RegKey, "ZomPnt", ZomFlg)

                    Case "eXit"
                        ' eXit ends the loop without saving PriOpt, so the last Forward or Reverse
                        ' choice stays the default.
                        IsDon = True
                End Select

            ElseIf KwdRes.Status = PromptStatus.Cancel Then

                IsDon = True

            End If

        Loop

    End Sub

    ''' <summary>
    ''' Reports the distance and direction between two picked points twice: once on a spherical
    ''' earth from their latitude/longitude, and once from the planar drawing coordinates. This lets
    ''' the two results be compared. Direction is shown as an azimuth or a bearing according to
    ''' MapDefault.GenUseAzi. The unit name comes from the drawing system's UniVal.
    ''' </summary>
    Public Sub GeoInverse()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Prompt for first point
        Dim NegPom As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> 1st Point: ")
        Dim NegPrs As PromptPointResult = SupExtEditor.ActEdt.GetPoint(NegPom)
        If NegPrs.Status = PromptStatus.OK Then

            ' Prompt for second point
            Dim PosPom As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> 2nd Point: ")
            PosPom.UseBasePoint = True
            PosPom.BasePoint = NegPrs.Value
            Dim PosPrs As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PosPom)
            If PosPrs.Status = PromptStatus.OK Then

                ' Obtain System Unit
                Dim UniVal As Integer = Project.SystemDetails("").UniVal

                ' Convert To Latitudes, Longitudes
                Dim NegLat As Point3d = Project.ToLatLon(NegPrs.Value, False)
                Dim PosLat As Point3d = Project.ToLatLon(PosPrs.Value, False)

                'Find relative positions on spherical earth of negative and positive points
                Dim NegYRD As Double = GenDouble.ToRadians(NegLat.Y)
                Dim PosYRD As Double = GenDouble.ToRadians(PosLat.Y)

                ' Calculate spherical approaximation of distance
                Dim YDifRD As Double = GenDouble.ToRadians(PosLat.Y - NegLat.Y)
                Dim XDifRD As Double = GenDouble.ToRadians(PosLat.X - NegLat.X)
                ' This is the haversine term a = sin²(Δlat/2) + cos(lat1)·cos(lat2)·sin²(Δlon/2),
                ' with angles in radians. For two points one degree of latitude apart on the same
                ' meridian, Δlat is 0.0174533, so a = sin²(0.0087266) ≈ 0.00007615.
                Dim SqrVal As Double = Math.Sin(YDifRD / 2) * Math.Sin(YDifRD / 2) + Math.Cos(NegYRD) * Math.Cos(PosYRD) * Math.Sin(XDifRD / 2) * Math.Sin(XDifRD / 2)
                Const MeanRE As Double = 6371
                ' atan2(√a, √(1−a)) is half the central angle. Doubling it and multiplying by the
                ' mean radius of 6371 km in metres gives the arc. In the one-degree example, 2 ×
                ' 6371000 × 0.0087266 ≈ 111195 m.
                Dim ArcVal As Double = 2 * MeanRE * 1000 * Math.Atan2(Math.Sqrt(SqrVal), Math.Sqrt(1 - SqrVal))

                ' Calculate the spherical coords bearing (reverse azimuth)
                Dim NegXRD As Double = GenDouble.ToRadians(NegLat.X)
                Dim PosXRD As Double = GenDouble.ToRadians(PosLat.X)
                Dim BrgYVl As Double = Math.Sin(PosXRD - NegXRD) * Math.Cos(PosYRD)
                Dim BrgXVl As Double = Math.Cos(NegYRD) * Math.Sin(PosYRD) - Math.Sin(NegYRD) * Math.Cos(PosYRD) * Math.Cos(PosXRD - NegXRD)
                ' The initial great-circle direction comes from atan2 of the east and north
                ' components, in degrees from -180 to 180. A due east pair on the equator gives
                ' 90, and a due west pair gives -90.
                Dim AziVal As Double = GenDouble.ToDegrees(Math.Atan2(BrgYVl, BrgXVl))

                ' Set The Range Prefix
                Dim RngTag As String = IIf(MapDefault.GenUseAzi, "Azimuth", "Bearing")
                Dim RngVal As String = IIf(MapDefault.GenUseAzi, GenFormat.FmtDmsAng(AziVal, 0), GenFormat.FmtBearing(AziVal, 0, 0))

                ' Format the distance
                Dim DisVal As String = GenDouble.MultiplyBy(ArcVal, SupExtUnits.UnitScale(6, UniVal)).ToString("0.0") & " " & SupExtUnits.UnitName(UniVal)

                ' Echo The Results
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Spherical Approximation: " & RngTag & " " & RngVal & " distance of " & DisVal, True)

                ' Calculate by XY
                Dim XYAziVa As Double = ExtMath.Azimuth(NegPrs.Value, PosPrs.Value)
                Dim XYDisVa As Double = ExtMath.Distance(NegPrs.Value, PosPrs.Value, False)

                ' Set The Range Prefix
                RngVal = IIf(MapDefault.GenUseAzi, GenFormat.FmtDmsAng(XYAziVa, 0), GenFormat.FmtBearing(XYAziVa, 0, 0))
                DisVal = XYDisVa.ToString("0.000") & " " & SupExtUnits.UnitName(UniVal)

                ' Echo The Results
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Planar Coordinate Data: " & RngTag & " " & RngVal & " distance of " & DisVal, True)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs one of three marker tools chosen by keyword. Add places an empty marker at each point
    ''' taken from selected linear objects. Convert replaces blocks, circles, points, text and
    ''' leaders with markers at their positions. List tabulates selected markers with their drawing
    ''' and geographic coordinates.
    ''' </summary>
    Public Sub GeoMrkCmds()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Define the local values
        Dim StrKey As String = "PrjGeoLoc"

        ' Prompt For The Methodology
        Dim KwdOpr As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Option:")
        KwdOpr.Keywords.Add("Add")
        KwdOpr.Keywords.Add("Convert")
        KwdOpr.Keywords.Add("List")
        KwdOpr.Keywords.Default = GenRegistry.RegGetValue("MapWorks", StrKey, "PriMth", "Add")
        Dim KwdRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KwdOpr)
        If KwdRes.Status = PromptStatus.OK Then

            ' Process Results
            Select Case KwdRes.StringResult

                ' Create Rotation Block Reference
                Case "Add"

                    ' Select Lines/Bushes etc
                    SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Linear Objects ...")
                    Dim SelTypLst As List(Of TypedValue) = New List(Of TypedValue)
                    SelTypLst.Add(New TypedValue(DxfCode.Start, "ARC,INSERT,LINE,LWPOLYLINE,MLINE,POINT,POLYLINE,SPLINE"))
                    Dim SelTypFlt As SelectionFilter = New SelectionFilter(SelTypLst.ToArray)
                    Dim SelObjRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelTypFlt)
                    If SelObjRes.Status = PromptStatus.OK Then

                        ' Create Marker
                        Using GeoTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            For Each CurId As ObjectId In SelObjRes.Value.GetObjectIds
                                ' SupExtEntity.Points, with default PointParms, decides which
                                ' locations each entity yields. Every returned point gets its own
                                ' marker, with empty text and note.
                                Dim EntLst As List(Of Point3d) = SupExtEntity.Points(CurId.GetObject(OpenMode.ForRead), New PointParms())
                                For Each EntLoc As Point3d In EntLst
                                    Dim GeoDat As GeoMarker.MarkerData = Nothing
                                    GeoDat.InsPnt = EntLoc
                                    GeoDat.TxtStr = ""
                                    GeoDat.NotStr = ""
                                    GeoMarker.Add(GeoDat)
                                Next
                            Next
                            GeoTrn.Commit()
                        End Using

                    End If

                Case "Convert"

                    ' Select Lines/Bushes etc
                    SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Convertable Objects ...")
                    ' The filter uses DXF names, while the Select Case below tests .NET class
                    ' names. INSERT arrives as BlockReference, POINT as DBPoint, TEXT as DBText,
                    ' and MULTILEADER as MLeader.
                    Dim SelTypStr As String = "CIRCLE,INSERT,POINT,MTEXT,MULTILEADER,TEXT"
                    Dim SelTypLst As List(Of TypedValue) = New List(Of TypedValue)
                    SelTypLst.Add(New TypedValue(DxfCode.Start, SelTypStr))
                    Dim SelTypFlt As SelectionFilter = New SelectionFilter(SelTypLst.ToArray)
                    Dim SelObjRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelTypFlt)
                    If SelObjRes.Status = PromptStatus.OK Then

                        ' Keep track of deleteds
                        Dim DelLst As New List(Of ObjectId)

                        ' Create Marker
                        Using GeoTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                            For Each CurId As ObjectId In SelObjRes.Value.GetObjectIds

                                ' GeoLoc starts at the origin and is replaced only for the matched
                                ' types. SupExtPoint3d.IsValid then decides whether a marker is
                                ' made. TxtStr stays empty for blocks, circles and points, and
                                ' NotStr is never filled here.
                                Dim GeoLoc As Point3d = New Point3d(0, 0, 0)
                                Dim TxtStr As String = ""
                                Dim NotStr As String = ""

                                ' Get the data
                                Dim CurEnt As Entity = CurId.GetObject(OpenMode.ForWrite)
                                Select Case CurEnt.GetType.Name
                                    Case "BlockReference"
                                        Dim BlkRef As BlockReference = CurEnt
                                        GeoLoc = BlkRef.Position

                                    Case "Circle"
                                        Dim BlkRef As Circle = CurEnt
                                        GeoLoc = BlkRef.Center

                                    Case "DBPoint"
                                        Dim BlkRef As DBPoint = CurEnt
                                        GeoLoc = BlkRef.Position

                                    Case "DBText"
                                        Dim TxtRef As DBText = CurEnt
                                        GeoLoc = TxtRef.Position
                                        TxtStr = TxtRef.TextString

                                    Case "MLeader"
                                        Dim RefLdr As MLeader = CurEnt
                                        GeoLoc = RefLdr.GetFirstVertex(0)
                                        TxtStr = SupExtEntity.GetText(RefLdr, False)

                                    Case "MText"
                                        Dim TxtRef As MText = CurEnt
                                        GeoLoc = TxtRef.Location
                                        ' MText.Text returns the contents without formatting
                                        ' codes, so the marker label is plain text.
                                        TxtStr = TxtRef.Text

                                End Select

                                ' Rule out any unwanted objects 
                                If SupExtPoint3d.IsValid(GeoLoc) Then

                                    ' setup the data
                                    Dim GeoDat As GeoMarker.MarkerData = Nothing
                                    GeoDat.InsPnt = GeoLoc
                                    GeoDat.TxtStr = TxtStr
                                    GeoDat.NotStr = NotStr

                                    ' Create the Geomarker
                                    Dim GeoId As ObjectId = GeoMarker.Add(GeoDat)
                                    ' The new marker takes the layer of the entity it replaces.
                                    CType(GeoId.GetObject(OpenMode.ForWrite), Entity).LayerId = CurEnt.LayerId

                                    ' Keep track of deleteds
                                    DelLst.Add(CurId)

                                End If

                            Next

                            ' A DELOBJ value above zero deletes the converted sources, following
                            ' the host setting for keeping or deleting objects used to create
                            ' others. At zero, or at a negative value, they stay alongside the new
                            ' markers.
                            If Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("DELOBJ") > 0 Then
                                SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, DelLst)
                            End If

                            GeoTrn.Commit()
                        End Using

                    End If

                Case "List"

                    ' Select the markers to report on
                    SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select GeoMarkers ...")
                    Dim SelTypLst As List(Of TypedValue) = New List(Of TypedValue)
                    SelTypLst.Add(New TypedValue(DxfCode.Start, "POSITIONMARKER"))
                    Dim SelTypFlt As SelectionFilter = New SelectionFilter(SelTypLst.ToArray)
                    Dim SelvalRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelTypFlt)
                    If SelvalRes.Status = PromptStatus.OK Then

                        ' Setup the records
                        Dim DwgId As String = Project.DwgCodeGet

                        ' ProjObj converts from the drawing system into LL84 for the Latitude and
                        ' Longitude columns. It is disposed after the grid has been shown.
                        Using ProjObj As ProjectX = New ProjectX(DwgId, "LL84")

                            ' Build the output grid
                            Using GrdVew As New DataGridView

                                ' Set Grid Default Properties
                                GrdVew.AllowUserToAddRows = False
                                GrdVew.RowHeadersVisible = False

                                ' Add Grid Columns
                                GrdVew.Columns.Add("COL000", "Text")
                                GrdVew.Columns.Add("COL001", "Northing")
                                GrdVew.Columns.Add("COL002", "Easting")
                                GrdVew.Columns.Add("COL003", "Latitude")
                                GrdVew.Columns.Add("COL004", "Longitude")
                                GrdVew.Columns.Add("COL005", "Notes")
                                GrdVew.Tag = "GeoMarker Report"

                                ' Start Transaction to match output
                                Using CmpTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                                    ' Process each marker
                                    For Each CurGeo As ObjectId In SelvalRes.Value.GetObjectIds

                                        ' Obtain the entity
                                        Dim GeoDat As GeoMarker.MarkerData = GeoMarker.GetData(CurGeo)

                                        ' Compose the northings/eastings
                                        Dim EstVal As Double = GeoDat.InsPnt.Y
                                        Dim NorVal As Double = GeoDat.InsPnt.X
                                        ProjObj.TransformXYZ(NorVal, EstVal, 0)
                                        ' Rows.Add with no arguments returns the new row index,
                                        ' and each cell is then filled by column position, 0 to 5.
                                        Dim AddInd As Integer = GrdVew.Rows.Add
                                        GrdVew.Item(0, AddInd).Value = GeoDat.TxtStr
                                        GrdVew.Item(1, AddInd).Value = GeoDat.InsPnt.Y
                                        GrdVew.Item(2, AddInd).Value = GeoDat.InsPnt.X
                                        GrdVew.Item(3, AddInd).Value = EstVal
                                        GrdVew.Item(4, AddInd).Value = NorVal
                                        GrdVew.Item(5, AddInd).Value = GeoDat.NotStr

                                    Next

                                    ' Commit Changes
                                    CmpTrn.Commit()

                                End Using

                                ' Output the results
                                SupExtDataGrid.PromptOutput(GrdVew)

                            End Using

                        End Using


                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Opens Google Maps for the view center, a picked point, directions between two points, or
    ''' Street View from a point and direction. Each URL is built from latitude/longitude converted
    ''' from drawing coordinates and formatted with the invariant culture. The chosen option is
    ''' saved as the next default, and the URL is echoed and then launched. Focus returns to the
    ''' host afterwards.
    ''' </summary>
    Public Sub GooMapCmds()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Get Current Drawing System
        Dim DwgCod As String = Project.DwgCodeGet

        ' Prompt for Selection
        Dim KwdOps As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Option:")
        KwdOps.Keywords.Add("Center")
        KwdOps.Keywords.Add("Directions")
        KwdOps.Keywords.Add("Point")
        KwdOps.Keywords.Add("Streetview")
        KwdOps.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "PrjGooMap", "PriMth", "Center")
        Dim KwdRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KwdOps)
        If KwdRes.Status = PromptStatus.OK Then

            ' Backup the last option
            GenRegistry.RegPutValue("MapWorks", "PrjGooMap", "PriMth", KwdRes.StringResult)

            ' Action  The Selection
            Select Case KwdRes.StringResult

                Case "Center"

                    ' Get the location
                    Dim ValLoc As Point3d = Project.ToLatLon(SupExtExtents3d.Center(SupExtPoint3d.Extents(SupExtEditor.CurrWindow(SupExtEditor.ActEdt))), False)

                    ' Setup the url
                    Dim LocUri As String = "http://maps.google.com/maps?q=loc:[y],[x]"
                    ' The loc: form takes latitude before longitude, so latitude 40.5 and
                    ' longitude -74.25 give 'q=loc:40.5,-74.25'.
                    LocUri = LocUri.Replace("[x]", ValLoc.X.ToString(Globalization.CultureInfo.InvariantCulture)).Replace("[y]", ValLoc.Y.ToString(Globalization.CultureInfo.InvariantCulture))

                    ' Echo Message
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, LocUri, True)

                    ' Display The Map
                    GenSystem.FileLaunch(LocUri)


                Case "Directions"

                    ' Prompt for first point
                    Dim Pt1Opt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> 1st Point: ")
                    Dim Pt1Opr As PromptPointResult = SupExtEditor.ActEdt.GetPoint(Pt1Opt)
                    If Pt1Opr.Status = PromptStatus.OK Then

                        ' Prompt for second point
                        Dim Pt2Opt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> 2nd Point: ")
                        ' The second pick uses the first point as a base, so the prompt
                        ' rubber-bands from it.
                        Pt2Opt.UseBasePoint = True
                        Pt2Opt.BasePoint = Pt1Opr.Value
                        Dim Pt2Opr As PromptPointResult = SupExtEditor.ActEdt.GetPoint(Pt2Opt)
                        If Pt2Opr.Status = PromptStatus.OK Then

                            ' Convert The Points
                            Dim GeoPn1 As Point3d = Project.ToLatLon(Pt1Opr.Value, False)
                            Dim GeoPn2 As Point3d = Project.ToLatLon(Pt2Opr.Value, False)

                            ' Setup the url
                            Dim LocUri As String = "http://maps.google.com?saddr=[y1],[x1]&daddr=[y2],[x2]"
                            ' saddr and daddr each take 'latitude,longitude'. The first pick is
                            ' the start and the second pick is the destination.
                            LocUri = LocUri.Replace("[x1]", GeoPn1.X.ToString(Globalization.CultureInfo.InvariantCulture)).Replace("[y1]", GeoPn1.Y.ToString(Globalization.CultureInfo.InvariantCulture))
                            LocUri = LocUri.Replace("[x2]", GeoPn2.X.ToString(Globalization.CultureInfo.InvariantCulture)).Replace("[y2]", GeoPn2.Y.ToString(Globalization.CultureInfo.InvariantCulture))

                            ' Echo Message
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, LocUri, True)

                            ' Display The Map
                            GenSystem.FileLaunch(LocUri)

                        End If

                    End If

                Case "Point"

                    ' Prompt for point
                    Dim PntOpt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Pick Point: ")
                    Dim PntOpr As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
                    If PntOpr.Status = PromptStatus.OK Then

                        ' Convert The Point
                        Dim ValLoc As Point3d = Project.ToLatLon(PntOpr.Value, False)

                        ' Setup the url
                        Dim LocUri As String = "http://maps.google.com/maps?q=loc:[y],[x]"
                        LocUri = LocUri.Replace("[x]", ValLoc.X.ToString(Globalization.CultureInfo.InvariantCulture)).Replace("[y]", ValLoc.Y.ToString(Globalization.CultureInfo.InvariantCulture))

                        ' Echo Message
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, LocUri, True)

                        ' Display The Map
                        GenSystem.FileLaunch(LocUri)

                    End If

                Case "Streetview"

                    ' Prompt for point
                    Dim PntOpt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Pick Point: ")
                    Dim PntOpr As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
                    If PntOpr.Status = PromptStatus.OK Then

                        ' Prompt for angle
                        Dim AngOpt As New PromptAngleOptions(vbCrLf & "DS> View Direction:")
                        AngOpt.BasePoint = PntOpr.Value
                        AngOpt.UseBasePoint = True
                        ' UseAngleBase is off, so the angle returned is not offset by the
                        ' drawing's ANGBASE setting. Math2Azimuth then turns it into the heading
                        ' the URL expects.
                        AngOpt.UseAngleBase = False
                        Dim AngOpr As PromptDoubleResult = SupExtEditor.ActEdt.GetAngle(AngOpt)
                        If AngOpr.Status = PromptStatus.OK Then

                            ' Get Angle
                            Dim HedAng As Double
                            HedAng = GenMath.Math2Azimuth(AngOpr.Value)

                            ' Convert The Point
                            Dim ValLoc As Point3d = Project.ToLatLon(PntOpr.Value, False)

                            ' Setup the url
                            Dim LocUri As String = "https://www.google.com/maps/@?api=1&map_action=pano&viewpoint=[y],[x]&heading=[h]&pitch=0&fov=90"
                            ' The heading is written with two decimals, so 45 becomes '45.00'. The
                            ' pitch of 0 and field of view of 90 are fixed.
                            LocUri = LocUri.Replace("[h]", GenMath.Math2Azimuth(AngOpr.Value).ToString("F2", Globalization.CultureInfo.InvariantCulture))
                            LocUri = LocUri.Replace("[x]", ValLoc.X.ToString(Globalization.CultureInfo.InvariantCulture)).Replace("[y]", ValLoc.Y.ToString(Globalization.CultureInfo.InvariantCulture))

                            ' Echo Message
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, LocUri, True)

                            ' Display The Map
                            GenSystem.FileLaunch(LocUri)

                        End If

                    End If


            End Select

            ' Get this app back in focus
            AppActivate(System.Diagnostics.Process.GetCurrentProcess.Id)

        End If

    End Sub

    ''' <summary>
    ''' Writes a GTFS stops.txt from selected position markers and a shapes.txt from selected
    ''' lightweight polylines, into a chosen folder. Each stop is located by its marker insertion
    ''' point converted to latitude/longitude. Optional GTFS fields are read from the DSMW_XDATA
    ''' extended data that GtfsImport writes. A file is replaced only when there is at least one
    ''' item for it, and the old copy is backed up first.
    ''' </summary>
    Public Sub GtfsExport()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Select Lines/Bushes etc
        Dim SelTypLst As List(Of TypedValue) = New List(Of TypedValue)
        SelTypLst.Add(New TypedValue(DxfCode.Start, "POSITIONMARKER,LWPOLYLINE"))
        Dim SelTypFlt As SelectionFilter = New SelectionFilter(SelTypLst.ToArray)
        Dim SelObjRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(New SelectionFilter(SelTypLst.ToArray))
        ' A cancelled selection leaves Value as Nothing and ends the command before the folder
        ' dialog opens.
        If SelObjRes.Value IsNot Nothing Then

            ' Process the selection for runtime values
            Using FldDlg As New FolderBrowserDialog

                ' Prompt For Folder
                With FldDlg
                    .Description = "Select GTFS Folder"
                    .ShowNewFolderButton = False
                    ' The folder dialog opens at the drawing's own folder.
                    .SelectedPath = SupExtEditor.DwgPath(SupExtEditor.ActEdt)
                End With
                If FldDlg.ShowDialog = DialogResult.OK Then

                    ' Initialize file parts
                    Dim FldPat As String = FldDlg.SelectedPath & "\"

                    ' Initialize stops and shapes
                    Dim GeoSto As New List(Of ObjectId)
                    Dim StoPat As String = FldPat & "stops.txt"
                    Dim PolSha As New List(Of ObjectId)
                    Dim ShaPat As String = FldPat & "shapes.txt"
                    Dim StoTyp As String = "GeoPositionMarker"

                    ' Start a transaction
                    Using CurTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                        ' Scan the selection, divide the blocks and polylines
                        For Each CurId As ObjectId In SelObjRes.Value.GetObjectIds
                            Dim CurEnt As Entity = CurId.GetObject(OpenMode.ForRead)
                            ' Geo position markers go to stops and type names ending in
                            ' Polyline go to shapes. Anything else in the selection is ignored.
                            If CurEnt.GetType.ToString.EndsWith(StoTyp) Then
                                GeoSto.Add(CurId)
                            ElseIf CurEnt.GetType.ToString.EndsWith("Polyline") Then
                                PolSha.Add(CurId)
                            End If
                        Next

                        ' Process the stops
                        If GeoSto.Count > 0 Then
                            ' The lists are reversed, so rows are written in the reverse of the
                            ' selection order.
                            GeoSto.Reverse()
                            GenSystem.BackupFile(StoPat, False)
                            ' Append is False, so any existing file is overwritten in the
                            ' platform's default encoding.
                            Using FleSto As New StreamWriter(StoPat, False, Encoding.Default)
                                ' Set the header
                                FleSto.WriteLine("stop_id,stop_code,stop_name,stop_lat,stop_lon,stop_url")
                                For Each StopId As ObjectId In GeoSto

                                    ' Get the stop data
                                    Dim StoDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(StopId.GetObject(OpenMode.ForRead), "DSMW_XDATA")

                                    ' Obtain the location
                                    Dim StoLoc As Point3d = Project.ToLatLon(GeoMarker.GetData(StopId).InsPnt, False)

                                    ' Get the discrete values
                                    Dim GeoStp As String = StopId.Handle.Value.ToString("X").ToUpper
                                    If StoDic.ContainsKey("STOP_ID") Then GeoStp = StoDic.Item("STOP_ID")
                                    Dim StoCod As String = StopId.ToString
                                    If StoDic.ContainsKey("STOP_CODE") Then StoCod = StoDic.Item("STOP_CODE")
                                    Dim StoNme As String = ""
                                    If StoDic.ContainsKey("STOP_NAME") Then StoNme = StoDic.Item("STOP_NAME")
                                    Dim StoUrl As String = ""
                                    If StoDic.ContainsKey("STOP_URL") Then StoUrl = StoDic.Item("STOP_URL")

                                    ' stop_lat takes Y and stop_lon takes X of the converted
                                    ' point, formatted with the invariant culture.
                                    FleSto.WriteLine(String.Format("{0},{1},{2},{3},{4},{5}", GeoStp, StoCod, GenStrings.InQuotes(StoNme, """"), StoLoc.Y.ToString(Globalization.CultureInfo.InvariantCulture), StoLoc.X.ToString(Globalization.CultureInfo.InvariantCulture), GenStrings.InQuotes(StoUrl, """")))

                                Next
                                FleSto.Close()
                            End Using
                        Else
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Stops Found, Skipping File Update", True)
                        End If

                        ' Process the shapes
                        If PolSha.Count > 0 Then
                            PolSha.Reverse()
                            GenSystem.BackupFile(ShaPat, False)
                            Using FleSha As New StreamWriter(ShaPat, False, Encoding.Default)
                                ' Set the header
                                FleSha.WriteLine("shape_id,shape_pt_lon,shape_pt_lat,shape_pt_sequence")
                                For Each PolId As ObjectId In PolSha

                                    ' Get the object
                                    Dim CurPol As Polyline = PolId.GetObject(OpenMode.ForRead)

                                    ' Get the stop data
                                    Dim PolDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(CurPol, "DSMW_XDATA")

                                    ' Get discrete values
                                    Dim ShaId As String = PolId.Handle.Value.ToString("X").ToUpper
                                    ' A stored SHAPE_ID, such as one written by GtfsImport, keeps
                                    ' the original identifier. Otherwise the handle in hex is
                                    ' used.
                                    If PolDic.ContainsKey("SHAPE_ID") Then ShaId = PolDic.Item("SHAPE_ID")

                                    ' Transform The Polyline
                                    Dim CurLst As New List(Of Point3d)
                                    ' Only vertices are exported, and bulges are ignored. A closed
                                    ' polyline does not repeat its first vertex at the end.
                                    For I As Integer = 0 To CurPol.NumberOfVertices - 1
                                        CurLst.Add((CurPol.GetPoint3dAt(I)))
                                    Next
                                    Dim NewLst As List(Of Point3d) = Project.ToLatLon(CurLst, False)

                                    ' Process the polylines
                                    For I As Integer = 0 To NewLst.Count - 1
                                        ' shape_pt_sequence is the 1-based vertex position, so the
                                        ' first vertex is 1.
                                        FleSha.WriteLine(String.Format("{0},{1},{2},{3}", ShaId, NewLst(I).X.ToString(Globalization.CultureInfo.InvariantCulture), NewLst(I).Y.ToString(Globalization.CultureInfo.InvariantCulture), GenInteger.Add(I, 1).ToString))
                                    Next

                                Next
                                FleSha.Close()
                            End Using
                        Else
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Shapes Found, Skipping File Update", True)
                        End If

                        ' Commit Changes
                        CurTrn.Commit()

                    End Using

                    ' The counts cover everything classified, including a list whose file was
                    ' skipped because the other list was empty.
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & GeoSto.Count & ") Stops and (" & PolSha.Count & ") Shapes Exported.", True)

                End If
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Reads stops.txt and shapes.txt from a chosen GTFS folder into the drawing, in one
    ''' transaction. Each stop becomes a position marker labelled with its stop_id, and every column
    ''' is stored as DSMW_XDATA extended data. Each shape becomes one lightweight polyline tagged
    ''' with its SHAPE_ID. Either file is optional and is skipped when it is missing.
    ''' </summary>
    Public Sub GtfsImport()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        Using FolDlg As New FolderBrowserDialog
            ' Prompt For Folder
            With FolDlg
                .Description = "Select GTFS Folder"
                .ShowNewFolderButton = False
                .SelectedPath = SupExtEditor.DwgPath(SupExtEditor.ActEdt)
            End With
            If FolDlg.ShowDialog = DialogResult.OK Then

                ' Initialize file parts
                Dim FldPat As String = FolDlg.SelectedPath & "\"
                Dim StoPat As String = FldPat & "stops.txt"
                Dim ShaPat As String = FldPat & "shapes.txt"

                ' Start a transaction
                Using CurTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                    ' Get the database
                    Dim ModBtr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                    ' Process stops if available
                    If File.Exists(StoPat) Then

                        ' Process file agaist extracts file
                        Using StoStr As New StreamReader(StoPat, Encoding.Default)

                            ' Read each stop first 
                            Dim GeoDat As GeoMarker.MarkerData = Nothing

                            ' Get headers
                            Dim StoHdr As List(Of String) = New List(Of String)(StoStr.ReadLine.Split(",", StringSplitOptions.None))

                            ' Peek returns -1 at the end of the stream, so the loop reads every
                            ' remaining line, one record each.
                            While StoStr.Peek >= 0

                                ' Get the data
                                Dim CurRec As List(Of String) = New List(Of String)(StoStr.ReadLine.Split(",", StringSplitOptions.None))

                                ' Get the values
                                Dim StpIdn As String = CurRec(StoHdr.IndexOf("stop_id"))
                                Dim StpLat As String = CurRec(StoHdr.IndexOf("stop_lat"))
                                Dim StpLon As String = CurRec(StoHdr.IndexOf("stop_lon"))
                                Dim StpNme As String = CurRec(StoHdr.IndexOf("stop_name"))

                                ' Create The Marker
                                Dim CurLoc As Point3d = New Point3d(GenStrings.ToDouble(StpLon), GenStrings.ToDouble(StpLat), 0)
                                ' The stop is built with longitude as X and latitude as Y, then
                                ' mapped into drawing coordinates by FromLatLon with -1.
                                GeoDat.InsPnt = Project.FromLatLon(CurLoc, -1)
                                ' Marker text is the unquoted stop_id and the note is the unquoted
                                ' stop_name.
                                GeoDat.TxtStr = GenStrings.UnQuote(StpIdn)
                                GeoDat.NotStr = GenStrings.UnQuote(StpNme)
                                Dim StoId As ObjectId = GeoMarker.Add(GeoDat)

                                ' Add The Rest Of The Data
                                Dim StpEnt As Entity = StoId.GetObject(OpenMode.ForWrite)
                                Dim StpDic As Dictionary(Of String, String) = New Dictionary(Of String, String)
                                ' Every header, upper-cased, becomes a key holding that row's
                                ' unquoted field. A repeated header makes Add throw, and a row
                                ' with fewer fields than headers makes the index throw.
                                For I As Integer = 0 To StoHdr.Count - 1
                                    StpDic.Add(StoHdr(I).ToUpper, GenStrings.UnQuote(CurRec(I)))
                                Next
                                SupExtEntity.SetExtended(StpEnt, StpDic, "DSMW_XDATA")

                            End While

                            StoStr.Close()

                        End Using

                    End If

                    ' Process shapes if available
                    If File.Exists(ShaPat) Then

                        ' Build temporary storage
                        Dim ShaDic As New Dictionary(Of String, List(Of Point3d))

                        ' Process file agaist extracts file
                        Using ShaStr As New StreamReader(ShaPat, Encoding.Default)

                            ' Get headers
                            Dim ShaHdr As List(Of String) = New List(Of String)(ShaStr.ReadLine.Split(",", StringSplitOptions.None))

                            ' Read each stop first 
                            While ShaStr.Peek >= 0

                                ' Get the data
                                Dim CurRec As List(Of String) = New List(Of String)(ShaStr.ReadLine.Split(",", StringSplitOptions.None))

                                ' Get the values
                                Dim SapIdn As String = CurRec(ShaHdr.IndexOf("shape_id"))
                                Dim SapLat As String = CurRec(ShaHdr.IndexOf("shape_pt_lat"))
                                Dim SapLon As String = CurRec(ShaHdr.IndexOf("shape_pt_lon"))
                                Dim CurLoc As Point3d = New Point3d(GenStrings.ToDouble(SapLon), GenStrings.ToDouble(SapLat), 0)

                                ' Build the temporary dictionary
                                If Not ShaDic.ContainsKey(SapIdn) Then
                                    ShaDic.Add(SapIdn, New List(Of Point3d)({CurLoc}))
                                Else
                                    Dim CurLst As List(Of Point3d) = ShaDic.Item(SapIdn)
                                    CurLst.Add(CurLoc)
                                    ShaDic.Item(SapIdn) = CurLst
                                End If

                            End While

                            ShaStr.Close()

                            ' process the dictionary
                            For Each ShaPnt As KeyValuePair(Of String, List(Of Point3d)) In ShaDic

                                ' Get discrete values
                                Dim ShaIdn As String = ShaPnt.Key

                                ' Create the polyline
                                Dim ShaPol As Polyline = SupExtPoint3d.ToPolyline(Project.FromLatLon(ShaPnt.Value, -1))
                                ModBtr.AppendEntity(ShaPol)
                                CurTrn.AddNewlyCreatedDBObject(ShaPol, True)

                                ' Add The Rest Of The Data
                                Dim ShpDic As New Dictionary(Of String, String)
                                ' Only SHAPE_ID is stored, which lets GtfsExport write the same
                                ' identifier back.
                                ShpDic.Add("SHAPE_ID", ShaIdn)
                                SupExtEntity.SetExtended(ShaPol, ShpDic, "DSMW_XDATA")

                            Next

                        End Using

                    End If

                    ' Commit The Changes
                    CurTrn.Commit()

                End Using


            End If
        End Using

    End Sub

    Public Sub OsmGetData()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Local variables
        Dim RegKey As String = "PrjOsmImp"

        ' Check the drawing system
        If Project.SystemAssigned() Then

            ' Check License Status
            Dim TrmAcc As Boolean = CBool(GenRegistry.RegGetValue("MapWorks", RegKey, "LicAcc", False))
            If Not TrmAcc Then

                ' Display The Map
                GenSystem.FileLaunch("http://www.openstreetmap.org/copyright")

                ' Prompt For License
                If MsgBox("By accessing or using this service, you understand and agree that you will be subject to, have read and agree to be bound by the terms of use for 'Copyright © OpenStreetMap Contributors'.",
                                               MsgBoxStyle.YesNo,
                                               "OpenStreetMaps Copyright") = MsgBoxResult.Yes Then

                    ' Backup the last option
                    GenRegistry.RegPutValue("MapWorks", RegKey, "LicAcc", True)
                    TrmAcc = True

                End If

            End If

            ' Check license state
            If TrmAcc Then

                ' Prompt for first corner
                Dim CorPt1 As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> First Corner:")
                Dim CorPt2 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(CorPt1)
                If CorPt2.Status = PromptStatus.OK Then

                    ' Prompt for second corner
                    Dim CorPt3 As PromptCornerOptions = New PromptCornerOptions(vbCrLf & "DS> Other Corner:", CorPt2.Value)
                    Dim CorPt4 As PromptPointResult = SupExtEditor.ActEdt.GetCorner(CorPt3)
                    If CorPt4.Status = PromptStatus.OK Then

                        ' Construct the extent
                        Dim CpyExt As New Extents3d
                        ' Extents3d keeps the minimum and maximum of both corners, so the pick
                        ' order does not matter.
                        CpyExt.AddPoint(CorPt2.Value)
                        CpyExt.AddPoint(CorPt4.Value)
                        Dim CurDbs As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

                        Using CurTrn As Transaction = CurDbs.TransactionManager.StartTransaction

                            ' Get the current space
                            Dim CurBid As ObjectId = CurDbs.BlockTableId
                            CurBid = CType(CurBid.GetObject(OpenMode.ForRead, False), BlockTable).Item(BlockTableRecord.ModelSpace)
                            Dim CurBlk As BlockTableRecord = CurBid.GetObject(OpenMode.ForWrite)

                            ' Convert the extents
                            Dim LowLim As Point3d = Project.ToLatLon(CpyExt.MinPoint, False)
                            Dim HigLim As Point3d = Project.ToLatLon(CpyExt.MaxPoint, False)

                            ' Create the request string
                            Dim OsmUrl As String = GenRegistry.RegGetValue("MapWorks", RegKey, "SrvUrl", "http://api.openstreetmap.org") & "/api/0.6/map?bbox="
                            OsmUrl &= SupExtPoint3d.ToStringXY(LowLim, "") & ","
                            OsmUrl &= SupExtPoint3d.ToStringXY(HigLim, "")

                            ' Define temporary file
                            Dim TmpFil As String = ""

                            Try

                                ' Echo The Performance Information
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining OSM Data ... ", False)
                                GenSystem.DoEvents()

                                ' Get the data
                                TmpFil = Path.GetTempPath & "tempfile.osm"

                                ' Download the OSM file
                                GenSystem.WebDownload(OsmUrl, TmpFil, "", "", "")

                                ' Echo The Performance Information
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Data ...", False)
                                GenSystem.DoEvents()

                                ' Create a container for the data
                                Dim xmlDoc As XmlDocument = New XmlDocument
                                xmlDoc.XmlResolver = Nothing
                                xmlDoc.Load(TmpFil)
                                ' Normalize merges adjacent text nodes before the document is
                                ' queried.
                                xmlDoc.Normalize()

                                ' Get to root node
                                Dim ndeOSM As XmlElement = xmlDoc.DocumentElement

                                ' Create and add namespace
                                Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
                                nsmgr.AddNamespace("osm", xmlDoc.DocumentElement.NamespaceURI)

                                ' Step 1 - get the osm nodes
                                Dim DicNod As New Dictionary(Of Long, Point3d)
                                Dim GeoNod As XmlNodeList = ndeOSM.SelectNodes(".//osm:node", nsmgr)
                                For Each CurNod As XmlNode In GeoNod
                                    Dim Idn As Long = CurNod.Attributes.GetNamedItem("id").Value
                                    Dim [Long] As Double = CurNod.Attributes.GetNamedItem("lon").Value
                                    Dim Latt As Double = CurNod.Attributes.GetNamedItem("lat").Value
                                    DicNod.Add(Idn, New Point3d([Long], Latt, 0))
                                Next

                                ' Step 2 - process features
                                Dim GeoWay As XmlNodeList = ndeOSM.SelectNodes(".//osm:way", nsmgr)
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining OSM Data, Drawing ...", False)
                                GenSystem.DoEvents()

                                ' Process each feature
                                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Generating:", GeoWay.Count)
                                For Each CurWay As XmlNode In GeoWay

                                    ' Build the node table for the way
                                    Dim SegLst As List(Of Point3d) = New List(Of Point3d)
                                    ' Each nd child names a node by ref. Vertices are taken in
                                    ' that order from DicNod.
                                    For Each CurSeg As XmlNode In CurWay.SelectNodes("nd", nsmgr)
                                        Dim NodRef As Long = CurSeg.Attributes.GetNamedItem("ref").Value
                                        SegLst.Add(DicNod.Item(NodRef))
                                    Next

                                    ' Extract the feature data
                                    Dim CurDat As New Dictionary(Of String, String)
                                    ' Each tag's k and v attributes become one entry of the
                                    ' extended data written to the polyline.
                                    For Each TagRec As XmlNode In CurWay.SelectNodes("tag", nsmgr)
                                        Dim CurKey As String = TagRec.Attributes.GetNamedItem("k").Value
                                        Dim CurVal As String = TagRec.Attributes.GetNamedItem("v").Value
                                        CurDat.Add(CurKey, CurVal)
                                    Next

                                    ' Transform the polyline
                                    Using CurPol As Polyline = New Polyline(SegLst.Count)
                                        ' Set Defaults
                                        CurPol.SetDatabaseDefaults(CurDbs)
                                        For I As Integer = 0 To SegLst.Count - 1
                                            ' Each vertex is mapped into drawing coordinates and
                                            ' stored as 2D, with zero bulge and zero widths.
                                            Dim SegLoc As Point3d = Project.FromLatLon(SegLst.Item(I), -1)
                                            CurPol.AddVertexAt(I, New Point2d(SegLoc.X, SegLoc.Y), 0, 0, 0)
                                        Next
                                        ' Close if polygon
                                        If CurPol.GetPoint2dAt(0).Equals(CurPol.GetPoint2dAt(CurPol.NumberOfVertices - 1)) Then
                                            CurPol.RemoveVertexAt(CurPol.NumberOfVertices - 1)
                                            CurPol.Closed = True
                                        End If
                                        ' Plinegen makes the linetype pattern run continuously
                                        ' along the whole polyline rather than restart at each
                                        ' vertex.
                                        CurPol.Plinegen = True
                                        ' Add to database
                                        SupExtEntity.SetExtended(CurPol, CurDat, "DSMW_XDATA")
                                        ' The polyline is appended and registered with the
                                        ' transaction before the Using block disposes its wrapper.
                                        CurBlk.AppendEntity(CurPol)
                                        CurTrn.AddNewlyCreatedDBObject(CurPol, True)
                                    End Using

                                    ' Increment the progress
                                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

                                Next
                                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining OSM Data, Drawing ... Done.", True)
                                GenSystem.DoEvents()

                                ' Report The License
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Map Copyright © OpenStreetMap Contributors.", True)
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> http://www.openstreetmap.org/copyright", True)

                                ' Delete Temp File
                                If Not Debugger.IsAttached Then
                                    File.Delete(TmpFil)
                                End If

                            Catch ex As Autodesk.AutoCAD.Runtime.Exception

                                ' Echo the error data
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, ex.ToString, True)

                            End Try

                            ' Commit the transation
                            CurTrn.Commit()

                        End Using

                    End If

                End If

            End If

        Else

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)

        End If

    End Sub

    ''' <summary>
    ''' Opens the OpenStreetMap site framed on the current view, using the window corners converted
    ''' to latitude/longitude. Focus then returns to the host.
    ''' </summary>
    Public Sub OsmSetView()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Transform the current window
        Dim CurWin As List(Of Point3d) = SupExtEditor.CurrWindow(SupExtEditor.ActEdt)
        ' CurrWindow item 0 supplies the minimum latitude and longitude, and item 2 supplies the
        ' maximum.
        Dim LowLim As Point3d = Project.ToLatLon(CurWin.Item(0), False)
        Dim HigLim As Point3d = Project.ToLatLon(CurWin.Item(2), False)

        ' Prepare the window
        Dim OsmUrl As String = "http://www.openstreetmap.org/index.html"
        OsmUrl &= "?minlat=" & LowLim.Y.ToString(Globalization.CultureInfo.InvariantCulture)
        OsmUrl &= "&minlon=" & LowLim.X.ToString(Globalization.CultureInfo.InvariantCulture)
        OsmUrl &= "&maxlat=" & HigLim.Y.ToString(Globalization.CultureInfo.InvariantCulture)
        OsmUrl &= "&maxlon=" & HigLim.X.ToString(Globalization.CultureInfo.InvariantCulture)
        ' box=yes asks the site to outline the requested area.
        OsmUrl &= "&box=yes"

        ' Lauch it
        GenSystem.FileLaunch(OsmUrl)

        ' Get this app back in focus
        AppActivate(System.Diagnostics.Process.GetCurrentProcess.Id)

    End Sub

    ''' <summary>
    ''' Draws the slippy-map tile grid covering a picked rectangle at a chosen zoom level. Each tile
    ''' is a closed polyline with a centered MText label giving its row, column, level and
    ''' geographic edges. The rectangle is converted from the drawing system to LL84 and passed to
    ''' Project.TileWindow for the row and column ranges.
    ''' </summary>
    Public Sub SlippyTiles()

        ' Set The Command Help
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Part 1 - get the data
        Dim CorPt1 As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> First Corner:")
        Dim CorPt2 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(CorPt1)
        If CorPt2.Status = PromptStatus.OK Then

            ' Prompt for second corner
            Dim CorPt3 As PromptCornerOptions = New PromptCornerOptions(vbCrLf & "DS> Other Corner:", CorPt2.Value)
            Dim CorPt4 As PromptPointResult = SupExtEditor.ActEdt.GetCorner(CorPt3)
            If CorPt4.Status = PromptStatus.OK Then

                ' Get The Zoom Level
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Important: Maximum zoom varies with server, see reference URL ...", True)
                ' The zoom level is limited to 1 through 22, and defaults to the last one used, or
                ' 15 the first time.
                Dim OpZoom As PromptIntegerOptions = New PromptIntegerOptions(vbCrLf & "DS> Zoom Level (1-22):")
                OpZoom.LowerLimit = 1
                OpZoom.UpperLimit = 22
                OpZoom.DefaultValue = GenRegistry.RegGetValue("MapWorks", "PrjSlpTil", "ZomLvl", 15)
                Dim OpResult As PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(OpZoom)
                If OpResult.Status = PromptStatus.OK Then

                    ' Save the current zoom level
                    GenRegistry.RegPutValue("MapWorks", "PrjSlpTil", "ZomLvl", OpResult.Value)

                    ' Perform processing
                    Using CurTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                        ' Get the block
                        Dim CurBtr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                        ' Transform The Extent
                        Dim CurExt As Extents3d = New Extents3d
                        CurExt.AddPoint(CorPt2.Value)
                        CurExt.AddPoint(CorPt4.Value)
                        ' The extents are first converted from the drawing system to LL84.
                        ' TileWindow then returns the inclusive row and column ranges and the tile
                        ' count for that level.
                        Dim GrdWin As Project.RowColWind = Project.TileWindow(Project.TransformExtents(Project.DwgCodeGet, "LL84", CurExt), OpResult.Value)

                        ' Draw the main grid
                        Dim DtmSta As DateTime = Now
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Drawing (" & GrdWin.TotCnt & ") Tiles ... ", False)
                        GenSystem.DoEvents()
                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Drawing:", GrdWin.TotCnt)
                        ' Both loops include their upper bounds, so a window from row 10 to 11 and
                        ' column 20 to 22 draws 2 × 3 = 6 tiles.
                        For RowIdn As Integer = GrdWin.RowMin To GrdWin.RowMax
                            For ColIdn As Integer = GrdWin.ColMin To GrdWin.ColMax

                                ' Get the tile extents
                                Dim WrkPts As List(Of Point3d) = Project.TileExtents(RowIdn, ColIdn, OpResult.Value)
                                ' TileExtents gives the tile corners in latitude/longitude, and
                                ' FromLatLon maps them into drawing coordinates for the polyline.
                                Dim DwgPts As List(Of Point3d) = Project.FromLatLon(WrkPts, -1)

                                ' Build the Labelling
                                Dim TxtRef As String = "ROW: " & RowIdn & "\PCOL: " & ColIdn & "\PLEV: " & OpResult.Value
                                TxtRef &= "\PTOP: " & GenFormat.FmtLatitude(WrkPts.Item(1).Y, 2)
                                TxtRef &= "\PBOT: " & GenFormat.FmtLatitude(WrkPts.Item(0).Y, 2)
                                TxtRef &= "\PLFT: " & GenFormat.FmtLongitude(WrkPts.Item(0).X, 2)
                                TxtRef &= "\PRGT: " & GenFormat.FmtLongitude(WrkPts.Item(3).X, 2)

                                ' Build the polyline
                                Dim CurPol As Polyline = New Polyline(4)
                                ' Each tile is drawn as a closed polyline through the corners in
                                ' the order TileExtents returns them.
                                CurPol.SetDatabaseDefaults()
                                For I As Integer = 0 To DwgPts.Count - 1
                                    CurPol.AddVertexAt(I, SupExtPoint3d.To2D(DwgPts.Item(I)), 0.0, 0, 0)
                                Next
                                CurPol.Closed = True
                                CurBtr.AppendEntity(CurPol)
                                CurTrn.AddNewlyCreatedDBObject(CurPol, True)

                                ' Build and add multiline
                                Dim CurTxt As New MText
                                CurTxt.SetDatabaseDefaults()
                                CurTxt.Attachment = AttachmentPoint.MiddleCenter
                                ' The label is anchored at its middle center, on the center of the
                                ' tile polyline's extents.
                                CurTxt.Location = SupExtExtents3d.Center(CurPol.GeometricExtents)
                                CurTxt.Contents = TxtRef
                                CurBtr.AppendEntity(CurTxt)
                                CurTrn.AddNewlyCreatedDBObject(CurTxt, True)

                                ' Bump the progress
                                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

                            Next
                        Next
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Drawing (" & GrdWin.TotCnt & ") Tiles ... " & Now.Subtract(DtmSta).TotalSeconds.ToString("0.0000 Seconds"), True)
                        GenSystem.DoEvents()
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

                        ' Commit the changes
                        CurTrn.Commit()

                    End Using

                End If

            End If

        End If

    End Sub

End Module
#End If
