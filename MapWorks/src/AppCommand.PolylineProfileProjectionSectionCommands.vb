' Registers the AutoCAD commands for point inquiry, polylines, profiles, project transforms,
' sections and surfaces. Each command is a shared handler that first calls AppSupport.VersionValid
' and then either calls a shared routine in PntCmdUtils, PlcCmdUtils, ProCmdUtils, PrjCmdUtils,
' SecCmdUtils, SurCmdUtils or ComDrawing, or opens a form through ShowModalDialog. Many project
' commands add a second gate, Project.SystemAssigned, and echo a fixed message to the active
' editor when no drawing system is assigned. Three commands show dockable palette sets held in the
' shared fields CurTrk, GpsTrk and SelVue; each palette set is created on first use and only made
' visible on later calls. The two transparent commands are also switched on or off by
' MapDefault.GenTrnCmd.
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime

Partial Public Class AppCommand

#Region "Automation Commands"
#Region "Point Inquiry Command Methods"
    ''' <summary>
    ''' The string in each CommandMethod attribute is the name typed at the AutoCAD command line,
    ''' and the method name is only the handler. When VersionValid returns False, the handler
    ''' returns without any output from this code.
    ''' </summary>
    <CommandMethod("PntInqLst")>
    Public Shared Sub PntInqLst()
        ' Commands of this shape hand the whole interaction to a shared helper routine, and
        ' nothing is returned here, so any prompting or reporting belongs in PntCmdUtils.
        If AppSupport.VersionValid() Then PntCmdUtils.List()
    End Sub

    <CommandMethod("PntInqRep")>
    Public Shared Sub PntInqRep()
        ' ShowModalDialog resolves to Application.ShowModalDialog through the Imports of the
        ' Application class, so the form blocks AutoCAD input until it closes. A new form instance
        ' is built on every run, so the form's instance state starts fresh each time.
        If AppSupport.VersionValid() Then ShowModalDialog(New PntInqReport)
    End Sub

    <CommandMethod("PntInqSel")>
    Public Shared Sub PntInqSel()
        If AppSupport.VersionValid() Then PntCmdUtils.Selects()
    End Sub

    <CommandMethod("PntInqSta")>
    Public Shared Sub PntInqSta()
        If AppSupport.VersionValid() Then PntCmdUtils.Status()
    End Sub

    <CommandMethod("PntInqStk")>
    Public Shared Sub PntInqStk()
        If AppSupport.VersionValid() Then ShowModalDialog(New PntInqStakeout)
    End Sub

    <CommandMethod("PntInqTbl")>
    Public Shared Sub PntInqTbl()
        If AppSupport.VersionValid() Then ShowModalDialog(New PntInqTable)
    End Sub

    <CommandMethod("PntInqZom")>
    Public Shared Sub PntInqZom()
        If AppSupport.VersionValid() Then PntCmdUtils.ZoomTo()
    End Sub

    ''' <summary>
    ''' The four intersection commands here differ only in which PntCmdUtils routine they call; none
    ''' of them opens a form or checks for a drawing system.
    ''' </summary>
    <CommandMethod("PntIntBrg")>
    Public Shared Sub PntIntBrg()
        If AppSupport.VersionValid() Then PntCmdUtils.IsectBrgBrg()
    End Sub

    <CommandMethod("PntIntBrd")>
    Public Shared Sub PntIntBrd()
        If AppSupport.VersionValid() Then PntCmdUtils.IsectBrgDis()
    End Sub

    <CommandMethod("PntIntDis")>
    Public Shared Sub PntIntDis()
        If AppSupport.VersionValid() Then PntCmdUtils.IsectDisDis()
    End Sub

    <CommandMethod("PntIntPts")>
    Public Shared Sub PntIntPts()
        If AppSupport.VersionValid() Then PntCmdUtils.Isect4Points()
    End Sub

    <CommandMethod("PntLabNea")>
    Public Shared Sub PntLabNea()
        If AppSupport.VersionValid() Then PntCmdUtils.LabelNear()
    End Sub

    ''' <summary>
    ''' The command name PntDrwWrp does not match the helper it calls, PntCmdUtils.Shrink. To trace
    ''' a command typed by a user, search for the attribute string rather than the routine name.
    ''' </summary>
    <CommandMethod("PntDrwWrp")>
    Public Shared Sub PntDrwWrp()
        If AppSupport.VersionValid() Then PntCmdUtils.Shrink()
    End Sub

    <CommandMethod("PntSetNxt")>
    Public Shared Sub PntSetNxt()
        If AppSupport.VersionValid() Then PntCmdUtils.SetNext()
    End Sub

    <CommandMethod("PntShpRed")>
    Public Shared Sub PntShpRed()
        If AppSupport.VersionValid() Then ShowModalDialog(New PntShapeRead)
    End Sub

    <CommandMethod("PntShpWrt")>
    Public Shared Sub PntShpWrt()
        If AppSupport.VersionValid() Then ShowModalDialog(New PntShapeWrite)
    End Sub
#End Region
#Region "Polyline Command Methods"
    ''' <summary>
    ''' Polyline commands apply only the version gate and do not require an assigned drawing system.
    ''' </summary>
    <CommandMethod("PlcDelInt")>
    Public Shared Sub PlcDelInt()
        If AppSupport.VersionValid() Then ShowModalDialog(New PlcIntermediate)
    End Sub

    <CommandMethod("PlcEdtElv")>
    Public Shared Sub PlcEdtElv()
        If AppSupport.VersionValid() Then ShowModalDialog(New PlcElevEdit)
    End Sub

    <CommandMethod("PlcGrpCmd")>
    Public Shared Sub PlcGrpCmd()
        If AppSupport.VersionValid() Then PlcCmdUtils.ContourGroup()
    End Sub

    <CommandMethod("PlcLayInd")>
    Public Shared Sub PlcLayInd()
        If AppSupport.VersionValid() Then ShowModalDialog(New PlcIndexLayer)
    End Sub

    <CommandMethod("PlcLabElv")>
    Public Shared Sub PlcLabElv()
        If AppSupport.VersionValid() Then ShowModalDialog(New PlcElevLabel)
    End Sub

    <CommandMethod("PlcSetElv")>
    Public Shared Sub PlcSetElv()
        If AppSupport.VersionValid() Then PlcCmdUtils.SetElevations()
    End Sub

    <CommandMethod("PlcShpRed")>
    Public Shared Sub PlcShpRed()
        If AppSupport.VersionValid() Then ShowModalDialog(New PlcShapeRead)
    End Sub

    <CommandMethod("PlcVolCal")>
    Public Shared Sub PlcVolCal()
        If AppSupport.VersionValid() Then ShowModalDialog(New PlcVolumes)
    End Sub
#End Region
#Region "Profile Report Command Methods"
    ''' <summary>
    ''' Profile commands likewise check only the version before acting.
    ''' </summary>
    <CommandMethod("ProExpFil")>
    Public Shared Sub ProExpFil()
        If AppSupport.VersionValid() Then ProCmdUtils.ExportFile()
    End Sub

    <CommandMethod("ProFrmPln")>
    Public Shared Sub ProFrmPln()
        If AppSupport.VersionValid() Then ShowModalDialog(New ProPolyline)
    End Sub

    <CommandMethod("ProIntObj")>
    Public Shared Sub ProIntObj()
        If AppSupport.VersionValid() Then ShowModalDialog(New ProObjects)
    End Sub

    <CommandMethod("ProLabSlp")>
    Public Shared Sub ProLabSlp()
        ' ProLabSlp calls ComDrawing.AddLabels rather than a ProCmdUtils routine, so any change to
        ' what this command draws belongs in ComDrawing.
        If AppSupport.VersionValid() Then ComDrawing.AddLabels()
    End Sub

    <CommandMethod("ProSmpSur")>
    Public Shared Sub ProSmpSur()
        If AppSupport.VersionValid() Then ShowModalDialog(New ProSample)
    End Sub
#End Region
#Region "Project Transform Command Methods"
    ''' <summary>
    ''' CommandFlags.Transparent lets AC run while another command is waiting for input.
    ''' MapDefault.GenTrnCmd is tested before the version, so with the switch off the AppTrnCmd
    ''' message is echoed even when VersionValid would fail.
    ''' </summary>
    <CommandMethod("AC", CommandFlags.Transparent)>
    Public Shared Sub PrjAltEnt()
        If MapDefault.GenTrnCmd Then
            If AppSupport.VersionValid() Then
                ' With the switch on and a valid version, AltCrdEntry runs only when a drawing
                ' system is assigned; otherwise the DS> message is echoed and nothing else
                ' happens.
                If Project.SystemAssigned() Then
                    PrjCmdUtils.AltCrdEntry()
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
                End If
            End If
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), AppSupport.AppTrnCmd, True)
        End If
    End Sub

    ''' <summary>
    ''' LGP is also transparent and gated by the same switch, but unlike AC it does not check
    ''' Project.SystemAssigned.
    ''' </summary>
    <CommandMethod("LGP", CommandFlags.Transparent)>
    Public Shared Sub PrjGpsPos()
        If MapDefault.GenTrnCmd Then
            ' AndAlso short-circuits, so AppLstGps is tested only after the version passes. If
            ' either test fails, the command neither sends input nor echoes a message.
            If AppSupport.VersionValid() AndAlso SupExtPoint3d.IsValid(AppSupport.AppLstGps) Then
                ' Each coordinate is formatted with the invariant culture so the decimal separator
                ' is always a period and cannot clash with the comma separators. For example, a
                ' last position of (1250.5, 830.25, 12) becomes 1250.5,830.25,12 followed by a
                ' carriage return, which ends the input the way Enter would.
                Dim stGps As String = AppSupport.AppLstGps.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & AppSupport.AppLstGps.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & AppSupport.AppLstGps.Z.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCr
                SupExtEditor.SendCommand(SupExtEditor.ActEdt(), stGps, False, True, True)
            End If
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), AppSupport.AppTrnCmd, True)
        End If
    End Sub

    ''' <summary>
    ''' From here on, many project commands repeat the same two-level gate: version first, then
    ''' Project.SystemAssigned. The message text is written out literally in each handler, so a
    ''' change to it must be made in every copy.
    ''' </summary>
    <CommandMethod("PrjAltGrd")>
    Public Shared Sub PrjAltGrd()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                ShowModalDialog(New PrjAltGrid)
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjAltUdp")>
    Public Shared Sub PrjAltUdp()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.AltPointUdp()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjAltLbl")>
    Public Shared Sub PrjAltLbl()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.AltLabels()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjAltLst")>
    Public Shared Sub PrjAltLst()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                ShowModalDialog(New PrjAltList)
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjAltSys")>
    Public Shared Sub PrjAltSys()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                ShowModalDialog(New PrjAltSysSet)
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjBlkPlc")>
    Public Shared Sub PrjBlkPlc()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                ShowModalDialog(New PrjBlkPlace)
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This command opens its form without checking Project.SystemAssigned. PrjCrdEnt, PrjDwgHar,
    ''' PrjExtOpt, PrjDwgSys, PrjFndSys, PrjObjTrn and PrjXmlFil also skip that check.
    ''' </summary>
    <CommandMethod("PrjCnvLlc")>
    Public Shared Sub PrjCnvLlc()
        If AppSupport.VersionValid() Then ShowModalDialog(New PrjCnvLatLon)
    End Sub

    <CommandMethod("PrjCrdEnt")>
    Public Shared Sub PrjCrdEnt()
        If AppSupport.VersionValid() Then ShowModalDialog(New PrjCoordEntry)
    End Sub

    <CommandMethod("PrjCurTrk")>
    Public Shared Sub PrjCurTrk()
        If AppSupport.VersionValid() Then
            ' CurTrk is a shared field of the partial class, so one palette set serves every
            ' document for as long as the class is loaded. The block below runs only on the first
            ' call, or again if the field is ever reset to Nothing.
            If CurTrk Is Nothing Then
                ' The GUID gives the palette set a fixed identity, which AutoCAD uses to store and
                ' restore its docking position and size. It must stay constant and must differ
                ' from the GUIDs of the other palette sets in this class.
                CurTrk = New Autodesk.AutoCAD.Windows.PaletteSet("PrjCurTrk",
                    New Guid("1CE6A13F-A2E3-473F-BEAC-980A4BB56CE6"))
                Dim trk As New PrjCursorTrack
                ' Add hosts the user control as a named tab inside the palette set. Because the
                ' control is created only here, all later showings reuse this same PrjCursorTrack
                ' instance.
                CurTrk.Add("PrjCurTrk", trk)
                CurTrk.MinimumSize = New Size(250, 100)
            End If
            ' Visible is set on every call, not only on creation, so rerunning the command brings
            ' back a palette the user has closed, with its control's state intact.
            CurTrk.Visible = True
        End If
    End Sub

    <CommandMethod("PrjDwgHar")>
    Public Shared Sub PrjDwgHar()
        If AppSupport.VersionValid() Then ShowModalDialog(New PrjDwgHarvest)
    End Sub

    <CommandMethod("PrjExtOpt")>
    Public Shared Sub PrjExtOpt()
        If AppSupport.VersionValid() Then PrjCmdUtils.ExternalDwgs()
    End Sub

    <CommandMethod("PrjDwgSys")>
    Public Shared Sub PrjDwgSys()
        ' PrjDwgSys skips the system check, so its form can be reached while no drawing system is
        ' assigned.
        If AppSupport.VersionValid() Then ShowModalDialog(New PrjDwgSysSet)
    End Sub

    <CommandMethod("PrjExlPrc")>
    Public Shared Sub PrjExlPrc()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                ' PrjExcelParse is the only form in this block that is guarded by the system
                ' check; the other checked commands here call PrjCmdUtils routines.
                ShowModalDialog(New PrjExcelParse)
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjFndSys")>
    Public Shared Sub PrjFndSys()
        If AppSupport.VersionValid() Then ShowModalDialog(New PrjFindSystem)
    End Sub

    <CommandMethod("PrjGeoCod")>
    Public Shared Sub PrjGeoCod()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.GeoCoding()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjGeoInv")>
    Public Shared Sub PrjGeoInv()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.GeoInverse()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjGnsQue")>
    Public Shared Sub PrjGnsQue()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                ShowModalDialog(New PrjGnisQuery)
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjGooMap")>
    Public Shared Sub PrjGooMap()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.GooMapCmds()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjMrkCmd")>
    Public Shared Sub PrjMrkCmd()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.GeoMrkCmds()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjGpsTrk")>
    Public Shared Sub PrjGpsTrk()
        If AppSupport.VersionValid() Then
            ' GpsTrk follows the same lazy creation as CurTrk, with its own fixed GUID and a
            ' narrower minimum width.
            If GpsTrk Is Nothing Then
                GpsTrk = New Autodesk.AutoCAD.Windows.PaletteSet("PrjGpsTrk",
                    New Guid("02C4A2DA-CAF9-4DA2-82FC-CD714B2765A5"))
                Dim trk As New PrjGpsTrack
                GpsTrk.Add("PrjGpsTrk", trk)
                GpsTrk.MinimumSize = New Size(210, 100)
                ' KeepFocus keeps keyboard focus in this palette after the user interacts with it,
                ' instead of returning focus to the drawing window; the cursor palette does not
                ' set this.
                GpsTrk.KeepFocus = True
            End If
            GpsTrk.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The GTFS export and import commands both require an assigned drawing system before their
    ''' PrjCmdUtils routine runs.
    ''' </summary>
    <CommandMethod("PrjGtfExp")>
    Public Shared Sub PrjGtfExp()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.GtfsExport()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjGtfImp")>
    Public Shared Sub PrjGtfImp()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.GtfsImport()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjObjTrn")>
    Public Shared Sub PrjObjTrn()
        If AppSupport.VersionValid() Then ShowModalDialog(New PrjObjectTran)
    End Sub

    ''' <summary>
    ''' The two Osm commands and PrjSlpTil below share the system gate, so none of them reaches its
    ''' PrjCmdUtils routine without an assigned drawing system.
    ''' </summary>
    <CommandMethod("PrjOsmVue")>
    Public Shared Sub PrjOsmVue()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.OsmSetView()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjOsmImp")>
    Public Shared Sub PrjOsmImp()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.OsmGetData()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjSlpTil")>
    Public Shared Sub PrjSlpTil()
        If AppSupport.VersionValid() Then
            If Project.SystemAssigned() Then
                PrjCmdUtils.SlippyTiles()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    <CommandMethod("PrjXmlFil")>
    Public Shared Sub PrjXmlFil()
        ' PrjXmlFil opens its form after the version check alone.
        If AppSupport.VersionValid() Then ShowModalDialog(New PrjLandXmlFile)
    End Sub

#End Region
#Region "Section Command Methods"
    ''' <summary>
    ''' Section commands check only the version; none of them tests Project.SystemAssigned.
    ''' </summary>
    <CommandMethod("SecConPts")>
    Public Shared Sub SecConPts()
        If AppSupport.VersionValid() Then ShowModalDialog(New SecConnect)
    End Sub

    <CommandMethod("SecInsMul")>
    Public Shared Sub SecInsMul()
        If AppSupport.VersionValid() Then ShowModalDialog(New SecInsert)
    End Sub

    <CommandMethod("SecGenVue")>
    Public Shared Sub SecGenVue()
        If AppSupport.VersionValid() Then ShowModalDialog(New SecGenerate)
    End Sub

    <CommandMethod("SecHecExp")>
    Public Shared Sub SecHecExp()
        ' The HEC-RAS export and import commands run through SecCmdUtils routines rather than
        ' forms.
        If AppSupport.VersionValid() Then SecCmdUtils.HecRasExport()
    End Sub

    <CommandMethod("SecHecImp")>
    Public Shared Sub SecHecImp()
        If AppSupport.VersionValid() Then SecCmdUtils.HecRasImport()
    End Sub

    <CommandMethod("SecIntObj")>
    Public Shared Sub SecIntObj()
        If AppSupport.VersionValid() Then ShowModalDialog(New SecSampleObjects)
    End Sub

    <CommandMethod("SecLabOpt")>
    Public Shared Sub SecLabOpt()
        If AppSupport.VersionValid() Then SecCmdUtils.LabelOptions()
    End Sub

    <CommandMethod("SecPlnPrp")>
    Public Shared Sub SecPlnPrp()
        If AppSupport.VersionValid() Then SecCmdUtils.PolyProperties()
    End Sub

    <CommandMethod("SecQuiRev")>
    Public Shared Sub SecQuiRev()
        If AppSupport.VersionValid() Then ShowModalDialog(New SecReview)
    End Sub

    <CommandMethod("SecSmpExt")>
    Public Shared Sub SecSmpExt()
        If AppSupport.VersionValid() Then SecCmdUtils.SampleExtend()
    End Sub

    <CommandMethod("SecSmpExp")>
    Public Shared Sub SecSmpExp()
        If AppSupport.VersionValid() Then SecCmdUtils.SampleExport()
    End Sub

    <CommandMethod("SecSmpLid")>
    Public Shared Sub SecSmpLid()
        If AppSupport.VersionValid() Then ShowModalDialog(New SecSampleLidar)
    End Sub

    <CommandMethod("SecSmpLin")>
    Public Shared Sub SecSmpLin()
        If AppSupport.VersionValid() Then ShowModalDialog(New SecSampleLines)
    End Sub

    <CommandMethod("SecSmpMul")>
    Public Shared Sub SecSmpMul()
        If AppSupport.VersionValid() Then ShowModalDialog(New SecSampleMulti)
    End Sub

    <CommandMethod("SecSmpSur")>
    Public Shared Sub SecSmpSur()
        If AppSupport.VersionValid() Then ShowModalDialog(New SecSampleSurface)
    End Sub

    <CommandMethod("SecVueSel")>
    Public Shared Sub SecVueSel()
        If AppSupport.VersionValid() Then
            ' SelVue is created lazily like the other two palette sets, and the shared field keeps
            ' the single SecViewSelect instance alive between calls.
            If SelVue Is Nothing Then
                SelVue = New Autodesk.AutoCAD.Windows.PaletteSet("SecVueSel",
                    New Guid("6B94FC73-5E7F-46B4-9F99-32EFB38F7BD6"))
                Dim vue As New SecViewSelect
                ' The tab name passed to Add is SelVueSel, which differs from the palette set name
                ' SecVueSel given at construction.
                SelVue.Add("SelVueSel", vue)
                SelVue.MinimumSize = New Size(310, 120)
            End If
            ' As with the other palettes, Visible is set on every run so a closed palette
            ' reappears without being rebuilt.
            SelVue.Visible = True
        End If
    End Sub

    <CommandMethod("SecVueSiz")>
    Public Shared Sub SecVueSiz()
        If AppSupport.VersionValid() Then SecCmdUtils.ViewResize()
    End Sub
#End Region
#Region "Surface Command Methods"
    ''' <summary>
    ''' Surface commands also apply only the version gate, and each either calls a SurCmdUtils
    ''' routine directly or opens a form.
    ''' </summary>
    <CommandMethod("SurCnvMes")>
    Public Shared Sub SurCnvMes()
        If AppSupport.VersionValid() Then SurCmdUtils.ConvertMesh()
    End Sub

    <CommandMethod("SurCnvSec")>
    Public Shared Sub SurCnvSec()
        If AppSupport.VersionValid() Then SurCmdUtils.SectToPlan()
    End Sub

    <CommandMethod("SurCnvTyp")>
    Public Shared Sub SurCnvTyp()
        If AppSupport.VersionValid() Then SurCmdUtils.ConvertType()
    End Sub

    <CommandMethod("SurColRng")>
    Public Shared Sub SurColRng()
        If AppSupport.VersionValid() Then ShowModalDialog(New SurColorRange)
    End Sub

    <CommandMethod("SurConGen")>
    Public Shared Sub SurConGen()
        If AppSupport.VersionValid() Then ShowModalDialog(New SurContour)
    End Sub

    <CommandMethod("SurConLab")>
    Public Shared Sub SurConLab()
        If AppSupport.VersionValid() Then SurCmdUtils.ContourLabels()
    End Sub

    <CommandMethod("SurDatRep")>
    Public Shared Sub SurDatRep()
        If AppSupport.VersionValid() Then ShowModalDialog(New SurDataReport)
    End Sub

    <CommandMethod("SurDisBlk")>
    Public Shared Sub SurDisBlk()
        If AppSupport.VersionValid() Then ShowModalDialog(New SurDisplayBlock)
    End Sub

    <CommandMethod("SurDrwBnd")>
    Public Shared Sub SurDrwBnd()
        If AppSupport.VersionValid() Then SurCmdUtils.DrawBoundary()
    End Sub

    <CommandMethod("SurDrpObj")>
    Public Shared Sub SurDrpObj()
        If AppSupport.VersionValid() Then ShowModalDialog(New SurDrape)
    End Sub

    <CommandMethod("SurExpPts")>
    Public Shared Sub SurExpPts()
        If AppSupport.VersionValid() Then SurCmdUtils.ExportPts()
    End Sub

    <CommandMethod("SurFacCmd")>
    Public Shared Sub SurFacCmd()
        If AppSupport.VersionValid() Then SurCmdUtils.FaceCmds()
    End Sub

    <CommandMethod("SurFilCvt")>
    Public Shared Sub SurFilCvt()
        If AppSupport.VersionValid() Then ShowModalDialog(New SurFileConvert)
    End Sub

    <CommandMethod("SurFilExp")>
    Public Shared Sub SurFilExp()
        If AppSupport.VersionValid() Then ShowModalDialog(New SurFileExport)
    End Sub

    <CommandMethod("SurFilImp")>
    Public Shared Sub SurFilImp()
        ' Import runs through SurCmdUtils without a form, while the neighbouring conversion and
        ' export commands open forms.
        If AppSupport.VersionValid() Then SurCmdUtils.Import()
    End Sub

    <CommandMethod("SurFilRev")>
    Public Shared Sub SurFilRev()
        If AppSupport.VersionValid() Then ShowModalDialog(New SurReview)
    End Sub

    <CommandMethod("SurGrdEdt")>
    Public Shared Sub SurGrdEdt()
        If AppSupport.VersionValid() Then ShowModalDialog(New SurGridEdit)
    End Sub

    <CommandMethod("SurGrdMak")>
    Public Shared Sub SurGrdMak()
        ' SurGridCreate, like every form opened in this class, is constructed anew on each run and
        ' shown modally.
        If AppSupport.VersionValid() Then ShowModalDialog(New SurGridCreate)
    End Sub
#End Region
#End Region
End Class
