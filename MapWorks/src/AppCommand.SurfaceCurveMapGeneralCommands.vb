' Registers the add-in's AutoCAD commands as shared methods of the partial AppCommand class, each
' a thin entry point that does one of three things. It opens a fresh modal dialog, calls a static
' routine in one of the utility modules, or shows a palette set. Nearly every command first
' requires VersionValid() to return True, and some also require SystemAssigned() or a non-empty
' model before doing any work. The palette commands share state through the shared fields
' CurLidEdt, DmsDec and LibSym. Each palette is built once on first use and then reused, so its
' control and contents survive between invocations.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Windows
Imports Cryptlex

Partial Public Class AppCommand

#Region "SurCom"

#Region "Project"

    ''' <summary>
    ''' Shows the pattern most commands follow. When VersionValid() returns False, the command does
    ''' nothing. Otherwise a new dialog instance is created on every run, so no form state carries
    ''' over from a previous run. ShowModalDialog blocks until the dialog closes, so the command
    ''' does not end while the dialog is open.
    ''' </summary>
    <CommandMethod("SurGrdPth")>
    Public Shared Sub SurGrdPth()
        If VersionValid() Then
            Application.ShowModalDialog(New SurGradePath)
        End If
    End Sub

    <CommandMethod("SurGrdRec")>
    Public Shared Sub SurGrdRec()
        If VersionValid() Then
            Application.ShowModalDialog(New SurGridRecon)
        End If
    End Sub

    <CommandMethod("SurGrdVec")>
    Public Shared Sub SurGrdVec()
        If VersionValid() Then
            Application.ShowModalDialog(New SurGradeVecs)
        End If
    End Sub

    <CommandMethod("SurLidCom")>
    Public Shared Sub SurLidCom()
        If VersionValid() Then
            ' The LiDAR commands pass no arguments. Whatever the called SurLidarUtils routine
            ' needs, it must gather itself, and the wrapper adds only the VersionValid gate.
            SurLidarUtils.CombineFiles()
        End If
    End Sub

    <CommandMethod("SurLidCnv")>
    Public Shared Sub SurLidCnv()
        If VersionValid() Then
            SurLidarUtils.ConvertFiles()
        End If
    End Sub

    <CommandMethod("SurLidCol")>
    Public Shared Sub SurLidCol()
        If VersionValid() Then
            SurLidarUtils.ColorByImage()
        End If
    End Sub

    <CommandMethod("SurLidCrp")>
    Public Shared Sub SurLidCrp()
        If VersionValid() Then
            SurLidarUtils.CropBoundary()
        End If
    End Sub

    ''' <summary>
    ''' Opens a dockable palette rather than a modal dialog, so the user can keep working in the
    ''' drawing while it is shown.
    ''' </summary>
    <CommandMethod("SurLidEdt")>
    Public Shared Sub SurLidEdt()
        If VersionValid() Then
            ' Lazy construction means the SurLidarEdit control is created only once. Later runs
            ' skip this block and reuse the cached CurLidEdt along with whatever state its control
            ' holds.
            If CurLidEdt Is Nothing Then
                ' AutoCAD uses a palette set's Guid to save and restore its size, position and
                ' docking between sessions. Changing this value drops the saved layout, and
                ' reusing it for another palette would mix their settings.
                CurLidEdt = New PaletteSet("SurLidEdt", New Guid("A515518E-6847-4603-9422-6DA10870940E"))
                Dim lEdit As New SurLidarEdit
                CurLidEdt.Add("SurLidEdt", lEdit)
                CurLidEdt.MinimumSize = New Size(200, 250)
            End If
            ' Runs on every invocation, not just the first. A palette the user closed is shown
            ' again without being rebuilt.
            CurLidEdt.Visible = True
        End If
    End Sub

    <CommandMethod("SurLidExt")>
    Public Shared Sub SurLidExt()
        If VersionValid() Then
            SurLidarUtils.ExtractOpts()
        End If
    End Sub

    <CommandMethod("SurLidGnd")>
    Public Shared Sub SurLidGnd()
        If VersionValid() Then
            ' LiDAR ground classification runs only when SystemAssigned() is True. Otherwise the
            ' command writes a message to the active editor and does nothing else.
            If SystemAssigned() Then SurLidarUtils.ClassGround() Else EchoString(ActEdt, "DS> Current Drawing System Not Assigned!", True)
        End If
    End Sub

    <CommandMethod("SurLidLst")>
    Public Shared Sub SurLidLst()
        If VersionValid() Then
            SurLidarUtils.ListReport()
        End If
    End Sub

    <CommandMethod("SurLidMak")>
    Public Shared Sub SurLidMak()
        If VersionValid() Then
            SurLidarUtils.DrawingMake()

        End If
    End Sub

    <CommandMethod("SurLidPad")>
    Public Shared Sub SurLidPad()
        If VersionValid() Then
            SurLidarUtils.BuildingPads()
        End If
    End Sub

    <CommandMethod("SurLidPlt")>
    Public Shared Sub SurLidPlt()
        If VersionValid() Then
            SurLidarUtils.PlotPoints()
        End If
    End Sub

    <CommandMethod("SurLidPrj")>
    Public Shared Sub SurLidPrj()
        If VersionValid() Then
            SurLidarUtils.ProjectTo()
        End If
    End Sub

    <CommandMethod("SurLidRot")>
    Public Shared Sub SurLidRot()
        If VersionValid() Then
            SurLidarUtils.Rotate()
        End If
    End Sub

    <CommandMethod("SurLidScl")>
    Public Shared Sub SurLidScl()
        If VersionValid() Then
            SurLidarUtils.Scale()
        End If
    End Sub

    <CommandMethod("SurLidSpl")>
    Public Shared Sub SurLidSpl()
        If VersionValid() Then
            SurLidarUtils.SplitFile()
        End If
    End Sub

    <CommandMethod("SurLidTil")>
    Public Shared Sub SurLidTil()
        If VersionValid() Then
            SurLidarUtils.DrawTiles()
        End If
    End Sub

    <CommandMethod("SurManDia")>
    Public Shared Sub SurManDia()
        If VersionValid() Then
            Application.ShowModalDialog(New SurManager)
        End If
    End Sub

    <CommandMethod("SurMasPts")>
    Public Shared Sub SurMasPts()
        If VersionValid() Then
            Application.ShowModalDialog(New SurMassPoints)
        End If
    End Sub

    <CommandMethod("SurMulPrc")>
    Public Shared Sub SurMulPrc()
        If VersionValid() Then
            Application.ShowModalDialog(New SurMultiProc)
        End If
    End Sub

    ''' <summary>
    ''' Unlike most commands here, this one calls OffsetAverage with no VersionValid check, so it
    ''' runs whatever VersionValid would return.
    ''' </summary>
    <CommandMethod("SurOfsAvg")>
    Public Shared Sub SurOfsAvg()
        SurCmdUtils.OffsetAverage()
    End Sub

    <CommandMethod("SurPadDes")>
    Public Shared Sub SurPadDes()
        If VersionValid() Then
            Application.ShowModalDialog(New SurPadDesign)
        End If
    End Sub

    <CommandMethod("SurPndSpl")>
    Public Shared Sub SurPndSpl()
        If VersionValid() Then
            SurCmdUtils.SpillPoint()

        End If
    End Sub

    <CommandMethod("SurPntEdt")>
    Public Shared Sub SurPntEdt()
        If VersionValid() Then
            SurCmdUtils.PointEdit()

        End If
    End Sub

    <CommandMethod("SurPltAll")>
    Public Shared Sub SurPltAll()
        If VersionValid() Then
            Application.ShowModalDialog(New SurPlotAll)
        End If
    End Sub

    <CommandMethod("SurQuiMak")>
    Public Shared Sub SurQuiMak()
        If VersionValid() Then
            SurCmdUtils.QuickMake()

        End If
    End Sub

    <CommandMethod("SurShpRed")>
    Public Shared Sub SurShpRed()
        If VersionValid() Then
            Application.ShowModalDialog(New SurShapeRead)
        End If
    End Sub

    <CommandMethod("SurSolMak")>
    Public Shared Sub SurSolMak()
        If VersionValid() Then
            Application.ShowModalDialog(New SurMakeSolid)
        End If
    End Sub

    <CommandMethod("SurSolSpl")>
    Public Shared Sub SurSolSpl()
        If VersionValid() Then
            SurCmdUtils.SplitSolid()

        End If
    End Sub

    <CommandMethod("SurSptAnn")>
    Public Shared Sub SurSptAnn()
        If VersionValid() Then
            Application.ShowModalDialog(New SurSpotAnno)
        End If
    End Sub

    <CommandMethod("SurTagBnd")>
    Public Shared Sub SurTagBnd()
        If VersionValid() Then
            ' This command and SurTagBrk share one routine. The only difference is the code string
            ' passed, "BND" here and "BRK" there.
            SurCmdUtils.TagFigures("BND")

        End If
    End Sub

    <CommandMethod("SurTagBrk")>
    Public Shared Sub SurTagBrk()
        If VersionValid() Then
            SurCmdUtils.TagFigures("BRK")
        End If
    End Sub

    <CommandMethod("SurTinMak")>
    Public Shared Sub SurTinMak()
        If VersionValid() Then
            Application.ShowModalDialog(New SurTinCreate)
        End If
    End Sub

    <CommandMethod("SurTinGrd")>
    Public Shared Sub SurTinGrd()
        If VersionValid() Then
            SurCmdUtils.TinToGrid()
        End If
    End Sub

    <CommandMethod("SurTinRec")>
    Public Shared Sub SurTinRec()
        If VersionValid() Then
            Application.ShowModalDialog(New SurTinRecon)
        End If
    End Sub

    <CommandMethod("SurTplDes")>
    Public Shared Sub SurTplDes()
        If VersionValid() Then
            Application.ShowModalDialog(New SurTplDesign)
        End If
    End Sub

    <CommandMethod("SurValFil")>
    Public Shared Sub SurValFil()
        If VersionValid() Then
            SurCmdUtils.ValleyFill()
        End If
    End Sub

    <CommandMethod("SurVolCal")>
    Public Shared Sub SurVolCal()
        If VersionValid() Then
            Application.ShowModalDialog(New SurVolumes)
        End If
    End Sub

    <CommandMethod("SurWebElv")>
    Public Shared Sub SurWebElv()
        If VersionValid() Then
            ' The drawing-system check runs before the dialog is constructed. When no system is
            ' assigned, SurWebElev is never created and only the message is shown.
            If SystemAssigned() Then
                Application.ShowModalDialog(New SurWebElev)
            Else
                EchoString(ActEdt, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub
#End Region

#Region "EpaSwmm"

    <CommandMethod("EpaSwmImp")>
    Public Shared Sub EpaSwmImp()
        If VersionValid() Then
            Application.ShowModalDialog(New EpaSwmmImport)
        End If
    End Sub

    <CommandMethod("EpaSwmMak")>
    Public Shared Sub EpaSwmMak()
        If VersionValid() Then
            ' Makes its input by calling the utility routine directly, unlike the two neighbouring
            ' EPA SWMM commands, which open dialogs.
            EpaSwmmCmdUtils.MakeInput()
        End If
    End Sub

    <CommandMethod("EpaSwmSur")>
    Public Shared Sub EpaSwmSur()
        If VersionValid() Then
            Application.ShowModalDialog(New EpaSwmmSurface)
        End If
    End Sub

#End Region

#End Region

#Region "GrdCom"

#End Region

#Region "CrvCom"

    <CommandMethod("CrvCalDia")>
    Public Shared Sub CrvCalDia()
        If VersionValid() Then
            Application.ShowModalDialog(New CrvCalcDia)
        End If
    End Sub

    <CommandMethod("CrvDrwTan")>
    Public Shared Sub CrvDrwTan()
        If VersionValid() Then
            ' The curve command names do not match the routines they call. For example, CrvGenLpp
            ' calls PntPntLen and CrvGenRdd calls RadDirDir. To change a curve command, follow the
            ' call rather than the command name.
            CrvCmdUtils.DrawTangent()

        End If
    End Sub

    <CommandMethod("CrvGenCom")>
    Public Shared Sub CrvGenCom()
        If VersionValid() Then
            CrvCmdUtils.Complement()

        End If
    End Sub

    <CommandMethod("CrvQuiFit")>
    Public Shared Sub CrvQuiFit()
        If VersionValid() Then
            CrvCmdUtils.QuickFit()
        End If
    End Sub

    <CommandMethod("CrvGenDrl")>
    Public Shared Sub CrvGenDrl()
        If VersionValid() Then
            CrvCmdUtils.DirRadLen()

        End If
    End Sub

    <CommandMethod("CrvGenLpp")>
    Public Shared Sub CrvGenLpp()
        If VersionValid() Then
            CrvCmdUtils.PntPntLen()

        End If
    End Sub

    <CommandMethod("CrvGenPpp")>
    Public Shared Sub CrvGenPpp()
        If VersionValid() Then
            CrvCmdUtils.PntPntPnt()

        End If
    End Sub

    <CommandMethod("CrvGenRdd")>
    Public Shared Sub CrvGenRdd()
        If VersionValid() Then
            CrvCmdUtils.RadDirDir()

        End If
    End Sub

    <CommandMethod("CrvGenRpp")>
    Public Shared Sub CrvGenRpp()
        If VersionValid() Then
            CrvCmdUtils.RadPntPnt()

        End If
    End Sub

    <CommandMethod("CrvGenPtt")>
    Public Shared Sub CrvGenPtt()
        If VersionValid() Then
            CrvCmdUtils.PntTanTan()

        End If
    End Sub

#End Region

#Region "MapCom"

    <CommandMethod("MapFilHtm")>
    Public Shared Sub MapFilHtm()
        If VersionValid() Then
            GenFileUtils.ExportHtml()

        End If
    End Sub

    <CommandMethod("MapFilExp")>
    Public Shared Sub MapFilExp()
        If VersionValid() Then
            Application.ShowModalDialog(New MapExport)
        End If
    End Sub

    <CommandMethod("MapFilExt")>
    Public Shared Sub MapFilExt()
        If VersionValid() Then
            GenFileUtils.FileExtents()

        End If
    End Sub

    <CommandMethod("MapFilGdb")>
    Public Shared Sub MapFilGdb()
        If VersionValid() Then
            Application.ShowModalDialog(New MapFileGdb)
        End If
    End Sub

    <CommandMethod("MapFilImp")>
    Public Shared Sub MapFilImp()
        If VersionValid() Then
            Application.ShowModalDialog(New MapImport)
        End If
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order, so an empty drawing always reports the empty message even
    ''' when no system is assigned. The publish dialog opens only when both checks pass.
    ''' </summary>
    <CommandMethod("MapFilPub")>
    Public Shared Sub MapFilPub()
        If VersionValid() Then
            ' A ModelCount of zero or less counts as an empty drawing. For example, ModelCount = 0
            ' goes to the "Appears Empty" branch.
            If ModelCount(ActEdt) > 0 Then
                If SystemAssigned() Then
                    Application.ShowModalDialog(New MapPublish)
                Else
                    EchoString(ActEdt, "DS> Current Drawing System Not Assigned!", True)
                End If
            Else
                EchoString(ActEdt, "DS> Current Drawing Appears Empty !!!", True)
            End If
        End If
    End Sub

    <CommandMethod("MapShpMan")>
    Public Shared Sub MapShpMan()
        If VersionValid() Then
            Application.ShowModalDialog(New MapShapeMan)
        End If
    End Sub


    <CommandMethod("TrmFxlCmd")>
    Public Shared Sub TrmFxlCmd()
        ' Runs TrimbleFXL with no VersionValid check, unlike the other map commands.
        GenFileUtils.TrimbleFXL()
    End Sub
#End Region

#Region "GenCom"

    <CommandMethod("ObjCrdTrn")>
    Public Shared Sub ObjCrdTrn()
        If VersionValid() Then
            GenCmdUtils.Transform()

        End If
    End Sub

    <CommandMethod("ObjOrdLay")>
    Public Shared Sub ObjOrdLay()
        If VersionValid() Then
            Application.ShowModalDialog(New DisOrdByLayer)
        End If
    End Sub

    <CommandMethod("GenDmsDec")>
    Public Shared Sub GenDmsDec()
        If VersionValid() Then
            ' Follows the same lazy palette pattern as SurLidEdt, with its own Guid and cached
            ' field DmsDec. It also sets KeepFocus.
            If DmsDec Is Nothing Then
                DmsDec = New PaletteSet("GenDmsDec", New Guid("A28C4761-6E7E-46AE-B61F-9C90064A9B71"))
                Dim dEdit As New GenDmsConv
                DmsDec.Add("GenDmsDec", dEdit)
                DmsDec.MinimumSize = New Size(525, 100)
                ' KeepFocus keeps keyboard focus in the palette instead of handing it back to the
                ' drawing window. Typing in the GenDmsConv control therefore stays in the palette.
                DmsDec.KeepFocus = True
            End If
            DmsDec.Visible = True
        End If
    End Sub

    <CommandMethod("GenHatLeg")>
    Public Shared Sub GenHatLeg()
        If VersionValid() Then
            GenLegends.HatchLegend()

        End If
    End Sub

    <CommandMethod("GenLnkSho")>
    Public Shared Sub GenLnkSho()
        If VersionValid() Then
            GenCmdUtils.HyperShow()

        End If
    End Sub

    <CommandMethod("GenLtpLeg")>
    Public Shared Sub GenLtpLeg()
        If VersionValid() Then
            GenLegends.LtypeLegend()

        End If
    End Sub

    <CommandMethod("GenLtpMan")>
    Public Shared Sub GenLtpMan()
        If VersionValid() Then
            Application.ShowModalDialog(New GenLtpMan)
        End If
    End Sub

    <CommandMethod("GenPntExp")>
    Public Shared Sub GenPntExp()
        If VersionValid() Then
            GenCmdUtils.PointExport()

        End If
    End Sub

    <CommandMethod("GenPntImp")>
    Public Shared Sub GenPntImp()
        If VersionValid() Then
            GenCmdUtils.PointImport()

        End If
    End Sub

    <CommandMethod("GenRotDwg")>
    Public Shared Sub GenRotDwg()
        If VersionValid() Then
            GenCmdUtils.RotateDwg()

        End If
    End Sub

    <CommandMethod("GenSclXyz")>
    Public Shared Sub GenSclXyz()
        If VersionValid() Then
            GenCmdUtils.ScaleXYZ()

        End If
    End Sub

    <CommandMethod("GenSclUni")>
    Public Shared Sub GenSclUni()
        If VersionValid() Then
            GenCmdUtils.ScaleUnits()
        End If
    End Sub

    <CommandMethod("GenSymLeg")>
    Public Shared Sub GenSymLeg()
        If VersionValid() Then
            GenLegends.SymbolLegend()

        End If
    End Sub

    <CommandMethod("GenSymMan")>
    Public Shared Sub GenSymMan()
        If VersionValid() Then
            If LibSym Is Nothing Then
                ' Each palette set needs its own Guid so AutoCAD stores a separate layout for it.
                ' This Guid differs from those used for CurLidEdt and DmsDec.
                LibSym = New PaletteSet("GenSymMan", New Guid("FEE01BD8-7EB6-472D-BB41-7F6F4C9A38A5"))
                Dim sEdit As New GenSymMan
                ' The palette is added under the name "SymbolMan", while the set itself is named
                ' "GenSymMan". Code that looks up the palette by name must use "SymbolMan".
                LibSym.Add("SymbolMan", sEdit)
                LibSym.MinimumSize = New Size(200, 100)
                LibSym.KeepFocus = True
            End If
            LibSym.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The command is typed as UC, not as the method name. CommandFlags.Transparent lets it run
    ''' while another command is waiting for input.
    ''' </summary>
    <CommandMethod("UC", CommandFlags.Transparent)>
    Public Shared Sub GenUniCnv()
        ' The MapDefault.GenTrnCmd setting is checked before VersionValid. When the setting is
        ' off, VersionValid is never called and the AppTrnCmd text is echoed instead.
        If MapDefault.GenTrnCmd Then
            If VersionValid() Then
                GenCmdUtils.UnitConvert()
            End If
        Else
            EchoString(ActEdt, AppTrnCmd, True)
        End If
    End Sub

    <CommandMethod("GenVueFrm")>
    Public Shared Sub GenVueFrm()
        If VersionValid() Then
            ' Calls ViewFrameViews after the usual VersionValid gate. This is the last command in
            ' the class.
            GenCmdUtils.ViewFrameViews()
        End If
    End Sub

#End Region

End Class
