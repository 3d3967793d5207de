' Registers the MapWorks AutoCAD commands and one AutoLISP function on the shared AppCommand
' class. Most commands follow one pattern: VersionValid() must return True, and then the command
' either opens a modal dialog through Application.ShowModalDialog or calls one shared routine such
' as AliCmdUtils, DrwCmdUtils, EntDataCmds or FigCmdUtils, so the real work happens outside these
' methods. The transparent commands SO and FFV are also gated by MapDefault.GenTrnCmd and
' otherwise only echo AppTrnCmd. Two palette sets, PrjTre and FltEdt, live in shared fields that
' are built on first use and shown again on later runs. UpdatePush and UpdatePop share AppUpdAct
' and UpdSta and must be called as a pair, push first.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.AutoCAD.Internal.Windows

Partial Public Class AppCommand

#Region "Command Link Pause"

	''' <summary>
	''' Copies AppUpdAct into the one-value slot UpdSta and turns AppUpdAct off until UpdatePop
	''' runs. Because the slot holds only one value, two pushes in a row leave False in UpdSta: the
	''' second push saves the flag the first push already cleared, so the later pop restores False.
	''' </summary>
	Public Shared Sub UpdatePush()
		UpdSta = AppUpdAct
		AppUpdAct = False
	End Sub
	''' <summary>
	''' Puts back the value saved by UpdatePush and then resets the slot to False. If a pop runs
	''' with no push after an earlier pop, AppUpdAct becomes False, which is the slot's reset value.
	''' </summary>
	Public Shared Sub UpdatePop()
		AppUpdAct = UpdSta
		UpdSta = False
	End Sub

#End Region

#Region "MapWorks Commands"

	''' <summary>
	''' LISP function dsmw_maketin, which builds a TIN from point files and can clip the points to a
	''' box first. Arguments are read by position: item 0 and the fourth item from the end are not
	''' read, items 1 to Length-5 are file paths, and the last three items are the TIN name, the
	''' minimum corner and the maximum corner. For example, with 8 items the paths are items 1 to 3,
	''' item 4 is skipped, the name is item 5 and the corners are items 6 and 7.
	''' </summary>
	<Global.Autodesk.AutoCAD.Runtime.LispFunction("dsmw_maketin")>
	Public Shared Function dsmw_makesurface(ByVal ArgBuf As ResultBuffer) As ResultBuffer
		' Stays False on every path that stops early (no existing file, no point left after
		' clipping, or a failed build), so each of these cases returns nil.
		Dim TinBol As Boolean = False

		Dim LspPts As List(Of Point3d)
		Dim LspFls As New List(Of String)

		' AsArray keeps the order in which LISP passed the values, and positions are counted from
		' both ends below.
		Dim ArgArr As Array = ArgBuf.AsArray()

		' These are direct casts: a corner that is not a Point3d raises an exception, and so does
		' a buffer with fewer than three items, instead of returning nil.
		Dim LspTin As String = CStr(CType(ArgArr(ArgArr.Length - 3), TypedValue).Value)
		Dim LspMin As Point3d = CType(CType(ArgArr(ArgArr.Length - 2), TypedValue).Value, Point3d)
		Dim LspMax As Point3d = CType(CType(ArgArr(ArgArr.Length - 1), TypedValue).Value, Point3d)

		' With five items or fewer the loop runs zero times, LspFls stays empty and the function
		' returns nil.
		For Indx As Integer = 1 To ArgArr.Length - 5
			Dim LspFil As String = CStr(CType(ArgArr(Indx), TypedValue).Value)
			' Forward slashes become backslashes before the existence check. A path that does not
			' exist is dropped with no message, and the remaining files are still used.
			LspFil = LspFil.Replace("/", "\")
			If File.Exists(LspFil) Then LspFls.Add(LspFil)
		Next Indx

		If LspFls.Count > 0 Then

			' Every file is read into one combined point list before any clipping happens.
			LspPts = Surfaces.QuickCollect(LspFls)

			' Clipping happens only when both corners pass IsValid; if either fails, every
			' collected point is kept.
			If SupExtPoint3d.IsValid(LspMin) AndAlso
			   SupExtPoint3d.IsValid(LspMax) Then
				' AddPoint grows the extents to include each point, so the caller may give the two
				' corners in either order.
				Dim CutExt As New Extents3d
				CutExt.AddPoint(LspMin)
				CutExt.AddPoint(LspMax)
				LspPts = SupExtPoint3d.InteriorPts(LspPts, CutExt)
			End If

			' QuickMakeTin is skipped when clipping removed every point, which leaves TinBol
			' False.
			If LspPts.Count > 0 Then TinBol = Surfaces.QuickMakeTin(LspPts, LspTin)

		End If

		If TinBol Then
			' 5021 and 5019 are LispDataType.T_atom and LispDataType.Nil, so the LISP caller
			' receives T on success and nil otherwise and can test the result directly.
			Return New ResultBuffer(New TypedValue() {New TypedValue(5021)})
		Else
			Return New ResultBuffer(New TypedValue() {New TypedValue(5019)})
		End If

	End Function

#End Region

#Region "PrjTre Command"

	'*************************************************************************************************

	<CommandMethod("DwgPrjTre")>
	Public Shared Sub DwgPrjTre()

		' The palette set is created only once and kept in the shared PrjTre field. Later runs
		' skip the construction block and only make the set visible.
		If VersionValid() Then

			If PrjTre Is Nothing Then

				' The Guid is a constant, so every session creates this palette set under the same
				' identity.
				PrjTre = New PaletteSet("DwgPrjTre", New Guid("256EDE1B-A412-458C-8069-3117C2B152B3"))

				Dim WndPal As New AppProject
				PrjTre.Add("DwgPrjTre", WndPal)
				' MinimumSize limits how small the user can resize the palette set.
				PrjTre.MinimumSize = New Size(120, 100)

			End If

			' Runs on every call, first or repeat, so a palette set the user has closed is shown
			' again.
			PrjTre.Visible = True

		End If

	End Sub

	'*************************************************************************************************

#End Region

#Region "XmlDat Command"

	<CommandMethod("DwgXmlExp")>
	Public Shared Sub DwgXmlExp()
		' Export and import share the version gate and differ only in which dialog they open
		' modally.
		If VersionValid() Then
			Application.ShowModalDialog(New AppXmlExport())
		End If
	End Sub

	'*************************************************************************************************

	<CommandMethod("DwgXmlImp")>
	Public Shared Sub DwgXmlImp()
		If VersionValid() Then
			Application.ShowModalDialog(New AppXmlImport())
		End If
	End Sub

	'*************************************************************************************************

#End Region

#Region "AppAbout Command"

	<CommandMethod("AboutMapWorks")>
	Public Shared Sub AppShoAbo()

		' Unlike most commands here, About makes no VersionValid check, so its dialog opens even
		' when that check would fail.
		Application.ShowModalDialog(New AppAbout())

	End Sub

	'*************************************************************************************************

#End Region

#Region "AppDefault Command"

	<CommandMethod("AppSetDia")>
	Public Shared Sub AppSetDia()

		' The settings dialog also opens without the VersionValid check.
		Application.ShowModalDialog(New AppSetForm())

	End Sub


#End Region

#Region "AppHelp Command"

	'*************************************************************************************************

	<CommandMethod("AppShoHlp")>
	Public Shared Sub AppShoHlp()

		' Passes the active editor and the topic string "@support" to ShowHelp, with no version
		' check.
		ShowHelp(ActEdt, "@support")

	End Sub

	'*************************************************************************************************

#End Region

#Region "AppUpdate Command"

	<CommandMethod("AppUpdNow")>
	Public Shared Sub AppUpdNow()

		' These three messages are the only output the command gives; it starts no update itself.
		EchoString(ActEdt, "DS> MapWorks is set to update when the CAD application closes.", True)
		EchoString(ActEdt, "DS> Save all drawings as needed and close your CAD application to begin.", True)
		EchoString(ActEdt, "DS> Allow adequate time before restarting your CAD application.", True)

		' Setting AppChkNow is the command's only effect on state.
		AppChkNow = True

	End Sub

	'*************************************************************************************************

#End Region

#Region "GrdMap Command"

	<CommandMethod("GMCLEAR")>
	Public Shared Sub GMCLEAR()

		' Clears through DrawClear with the active editor; there is no version gate.
		DrawClear(ActEdt)

	End Sub

	<CommandMethod("GMCUI")>
	Public Shared Sub GMCUI()
		' The menu file is looked up in the application's directory, and the trailing backslash
		' lets the file name be appended directly.
		Dim fnam As String = My.Application.Info.DirectoryPath & "\"


		Dim wasLoaded As Boolean = False
		RibbonData.GetMenuGroups()
		' Walks every partial menu in every loaded menu group. The test upper-cases both names, so
		' "mapworks" and "MAPWORKS" both match, and the loop keeps running after a match.
		For Each group As MenuGroupData In RibbonData.GetMenuGroups()
			For i As Integer = 0 To group.PartialMenus.Count - 1
				Dim pm As PartialMenuData = group.PartialMenus(i)
				If pm.Name.ToUpper = "MapWorks".ToUpper Then
					wasLoaded = True
				End If
			Next
		Next


		' Unload if loaded
		If wasLoaded Then
			' Unloading first means the load below replaces an existing MapWorks menu instead of
			' adding it a second time. When no such menu is found, the file is only loaded.
			Application.UnloadPartialMenu(fnam & "MapWorks.cuix")
		End If
		Application.LoadPartialMenu(fnam & "MapWorks.cuix")


	End Sub


#End Region

#Region "Alignment Command"

	'*************************************************************************************************

	<CommandMethod("AliBlkPlc")>
	Public Shared Sub AliBlkPlc()

		' From here on each alignment command is a thin shell: the VersionValid gate followed by
		' one dialog or one AliCmdUtils call, with all the work done in the called code.
		If VersionValid() Then

			Application.ShowModalDialog(New AliBlkPlace())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliCnvEnt")>
	Public Shared Sub AliCntEnt()

		If VersionValid() Then

			' The command name users type is AliCnvEnt, taken from the attribute, even though the
			' method is named AliCntEnt.
			AliCmdUtils.ConvertEnts()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliDetRep")>
	Public Shared Sub AliDetRep()

		If VersionValid() Then

			Application.ShowModalDialog(New AliDetReport())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliLabEdg")>
	Public Shared Sub AliLabEdg()

		If VersionValid() Then

			Application.ShowModalDialog(New AliLabEdges())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliLabOfs")>
	Public Shared Sub AliLabOfs()

		If VersionValid() Then

			' LabelStaOfs takes no arguments, so whatever it works on must come from the routine
			' itself or from shared state.
			AliCmdUtils.LabelStaOfs()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliMakPol")>
	Public Shared Sub AliMakPol()

		If VersionValid() Then

			AliCmdUtils.CreatePolys()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliPntAdd")>
	Public Shared Sub AliPntAdd()

		If VersionValid() Then

			Application.ShowModalDialog(New AliPntAdd())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliPntImp")>
	Public Shared Sub AliPntImp()

		If VersionValid() Then

			Application.ShowModalDialog(New AliPntImport())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliPntInv")>
	Public Shared Sub AliPntInv()

		If VersionValid() Then

			AliCmdUtils.PointInverse()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliPntRot")>
	Public Shared Sub AliPntRot()

		If VersionValid() Then

			AliCmdUtils.RotatePts()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliSetPrp")>
	Public Shared Sub AliSetPrp()

		If VersionValid() Then

			Application.ShowModalDialog(New AliProperties())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliSmpFig")>
	Public Shared Sub AliSmpFig()

		If VersionValid() Then

			Application.ShowModalDialog(New AliSample())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliSnpPts")>
	Public Shared Sub AliSnpPts()

		If VersionValid() Then

			AliCmdUtils.SnapPoints()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliStaCen")>
	Public Shared Sub AliStaCen()

		If VersionValid() Then

			Application.ShowModalDialog(New AliStation())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliTagRel")>
	Public Shared Sub AliTagRel()

		If VersionValid() Then

			AliCmdUtils.TagRelatives()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("AliZomSta")>
	Public Shared Sub AliZomSta()

		If VersionValid() Then

			AliCmdUtils.ZoomSta()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("SO", CommandFlags.Transparent)>
	Public Shared Sub StaOfs2D()

		' SO is registered as transparent, so it can be started while another command is
		' prompting. It runs only when MapDefault.GenTrnCmd is on; otherwise the version check is
		' never reached and only the AppTrnCmd message is echoed.
		If MapDefault.GenTrnCmd Then

			If VersionValid() Then

				AliCmdUtils.StaOffTrans()

			End If

		Else

			EchoString(ActEdt, AppTrnCmd, True)

		End If

	End Sub

	'*************************************************************************************************

#End Region

#Region "Drawing Command"

	'*************************************************************************************************

	<CommandMethod("DrwBufZon")>
	Public Shared Sub DrwBufZon()

		If VersionValid() Then

			' Like the other DrwCmdUtils calls, BufferZone takes no arguments and returns nothing,
			' so this command cannot report whether it succeeded.
			DrwCmdUtils.BufferZone()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("DrwFitLin")>
	Public Shared Sub DrwFitLin()

		If VersionValid() Then

			DrwCmdUtils.BestFitLine()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("DrwFntBrd")>
	Public Shared Sub DrwFntBrd()

		If VersionValid() Then

			DrwCmdUtils.FontBorders()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("DrwLnkGeo")>
	Public Shared Sub DrwLnkGeo()

		If VersionValid() Then

			DrwCmdUtils.LinkedGeom()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("DrwMapGrd")>
	Public Shared Sub DrwMapGrd()

		If VersionValid() Then

			Application.ShowModalDialog(New DrwMapGrid())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("DrwPrkGeo")>
	Public Shared Sub DrwPrkGeo()

		If VersionValid() Then

			' Parking and, further down, text along an object are routed to their own modules
			' (DrwParkMod and DrwTxtAlong) rather than to DrwCmdUtils.
			DrwParkMod.Parking()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("DrwSlpLin")>
	Public Shared Sub DrwSlpLin()

		If VersionValid() Then

			Application.ShowModalDialog(New DrwSlopeLines())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("DrwThiPol")>
	Public Shared Sub DrwThiPol()

		If VersionValid() Then

			DrwCmdUtils.ThiessenPolygons()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("DrwTxtAlo")>
	Public Shared Sub DrwTxtAlo()

		If VersionValid() Then

			DrwTxtAlong.ObjectText()

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("DrwWrpPts")>
	Public Shared Sub DrwWrpPts()

		If VersionValid() Then

			DrwCmdUtils.WrapPoints()

		End If

	End Sub

	'*************************************************************************************************

#End Region

#Region "Entity Data"

	'*************************************************************************************************

	<CommandMethod("EntDatBlk")>
	Public Shared Sub EntDatBlk()

		If VersionValid() Then

			' Entity data commands either open a dialog or call EntDataCmds. The floating editor
			' below is the only one in this group that uses a palette set.
			Application.ShowModalDialog(New EntDataBlock())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatBrk")>
	Public Shared Sub EntDatBrk()

		' Single-line form: when VersionValid fails, Break is not called and the command ends
		' silently.
		If VersionValid() Then EntDataCmds.Break()

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatCon")>
	Public Shared Sub EntDatCon()

		If VersionValid() Then

			Application.ShowModalDialog(New EntDataCont())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatCpy")>
	Public Shared Sub EntDatCpy()

		If VersionValid() Then EntDataCmds.Copy()

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatDel")>
	Public Shared Sub EntDatDel()

		If VersionValid() Then EntDataCmds.Delete()

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatDrw")>
	Public Shared Sub EntDatDrw()

		If VersionValid() Then

			Application.ShowModalDialog(New EntDataDraw())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatElv")>
	Public Shared Sub EntDatElv()

		If VersionValid() Then EntDataCmds.Elevate()

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatExp")>
	Public Shared Sub EntDatExp()

		If VersionValid() Then EntDataCmds.Explode()

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatFlt")>
	Public Shared Sub EntDatFlt()

		If VersionValid() Then


			' The palette set is built on the first run only. Later runs only set Visible, so a
			' closed palette is shown again.
			If FltEdt Is Nothing Then

				' This overload also takes a name string, and like the project tree, the Guid here
				' is a fixed constant.
				FltEdt = New PaletteSet("EntDatFlt", "EntDatFlt", New Guid("196CBE4C-D1AE-4042-924A-693AC7542B5C"))

				' The style values are separate flags, so adding them gives the same result as
				' combining them with Or, as long as no flag is added twice.
				FltEdt.Style = PaletteSetStyles.Snappable +
							   PaletteSetStyles.ShowCloseButton +
							   PaletteSetStyles.ShowAutoHideButton +
							   PaletteSetStyles.ShowPropertiesMenu

				FltEdt.MinimumSize = New Size(175, 75)

				' The set is made visible before its palette is added. The Visible assignment
				' after the block then covers both first and repeat runs.
				FltEdt.Visible = True

				Dim WndPal As New EntDataFloat
				FltEdt.Add("EntDatFlt", WndPal)
				' Docking is set after Add so the control fills the palette area and follows it
				' when the set is resized.
				WndPal.Dock = DockStyle.Fill

				' KeepFocus lets the palette keep keyboard focus instead of handing it back to the
				' drawing.
				FltEdt.KeepFocus = True

			End If

			FltEdt.Visible = True

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatFnd")>
	Public Shared Sub EntDatFnd()

		If VersionValid() Then EntDataCmds.FindValue()

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatMan")>
	Public Shared Sub EntDatMan()

		If VersionValid() Then

			Application.ShowModalDialog(New EntDataGrid())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatLab")>
	Public Shared Sub EntDatLab()

		If VersionValid() Then

			Application.ShowModalDialog(New EntDataLabel())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatLit")>
	Public Shared Sub EntDatLit()

		If VersionValid() Then EntDataCmds.Highlight()

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatPrp")>
	Public Shared Sub EntDatPrp()

		If VersionValid() Then

			Application.ShowModalDialog(New EntDataProp())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("EntDatTbl")>
	Public Shared Sub EntDatTbl()

		If VersionValid() Then

			Application.ShowModalDialog(New EntDataTable())

		End If

	End Sub

	'*************************************************************************************************

#End Region

#Region "Figure Command"

	'*************************************************************************************************

	<CommandMethod("FFV", CommandFlags.Transparent)>
	Public Shared Sub FigFolVtx()

		' FFV uses the same gate as SO: it is transparent and runs only while MapDefault.GenTrnCmd
		' is on; otherwise it echoes AppTrnCmd.
		If MapDefault.GenTrnCmd Then

			If VersionValid() Then

				FigCmdUtils.Follow()

			End If

		Else

			EchoString(ActEdt, AppTrnCmd, True)

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigAreSld")>
	Public Shared Sub FigAreSld()

		If VersionValid() Then FigCmdUtils.AreaSlide()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigAutCon")>
	Public Shared Sub FigAutCon()

		If VersionValid() Then FigCmdUtils.Connect()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigBrkOpt")>
	Public Shared Sub FigBrkOpt()

		If VersionValid() Then FigCmdUtils.Break()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigClsOpt")>
	Public Shared Sub FigClsOpt()

		If VersionValid() Then FigCmdUtils.Close()

	End Sub

	<CommandMethod("FigChgOrg")>
	Public Shared Sub FigChgOrg()

		If VersionValid() Then FigCmdUtils.Origin()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigCnvTyp")>
	Public Shared Sub FigCnvTyp()

		If VersionValid() Then FigCmdUtils.ConvertType()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigConCnt")>
	Public Shared Sub FigConCnt()

		If VersionValid() Then

			' Most figure commands call FigCmdUtils directly; a few, such as this content count,
			' open a modal dialog instead.
			Application.ShowModalDialog(New FigContentCount())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDelLbl")>
	Public Shared Sub FigDelLbl()

		If VersionValid() Then FigCmdUtils.DeleteLabels()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDatOut")>
	Public Shared Sub FigDatOut()

		If VersionValid() Then FigCmdUtils.Output()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDetRep")>
	Public Shared Sub FigDetRep()

		If VersionValid() Then

			Application.ShowModalDialog(New FigDetReport())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDifCmd")>
	Public Shared Sub FigDifCmd()

		If VersionValid() Then FigCmdUtils.Difference()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDivAre")>
	Public Shared Sub FigDivAre()

		If VersionValid() Then FigCmdUtils.DivideNumber()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDrwBat")>
	Public Shared Sub FigDrwBat()

		If VersionValid() Then FigCmdUtils.DrawBatch()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDrwDay")>
	Public Shared Sub FigDrwDay()

		If VersionValid() Then FigCmdUtils.Daylight()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDrwMid")>
	Public Shared Sub FigDrwMid()

		If VersionValid() Then FigCmdUtils.Midway()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDrwOfs")>
	Public Shared Sub FigDrwOfs()

		If VersionValid() Then FigCmdUtils.Offsets()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigDrwTrv")>
	Public Shared Sub FigDrwTrv()

		If VersionValid() Then FigCmdUtils.Traverse()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigElvOpt")>
	Public Shared Sub FigElvOpt()

		If VersionValid() Then FigCmdUtils.Elevations()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigExtInf")>
	Public Shared Sub FigExtInf()

		' Command names often differ from the routine names (FigExtInf runs Statistics, FigLabInf
		' runs Overrules), so trace a command by its CommandMethod string.
		If VersionValid() Then FigCmdUtils.Statistics()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigGeoAud")>
	Public Shared Sub FigGeoAud()

		If VersionValid() Then FigCmdUtils.Audit()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigGrdElv")>
	Public Shared Sub FigGrdElv()

		If VersionValid() Then FigCmdUtils.Grade()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigLabInf")>
	Public Shared Sub FigLabInf()

		' Overrules is reached only through the FigLabInf command name.
		If VersionValid() Then FigCmdUtils.Overrules()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigLnkOfs")>
	Public Shared Sub FigLnkOfs()

		If VersionValid() Then

			Application.ShowModalDialog(New FigLinkOffsets())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigMrkOpt")>
	Public Shared Sub FigMrkOpt()

		If VersionValid() Then FigCmdUtils.Mark()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigPntRep")>
	Public Shared Sub FigPntRep()

		If VersionValid() Then FigCmdUtils.PointReport()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigPrjSur")>
	Public Shared Sub FigPrjSur()

		If VersionValid() Then FigCmdUtils.Project()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigRemArc")>
	Public Shared Sub FigRemArc()

		If VersionValid() Then FigCmdUtils.RemoveArcs()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigResArc")>
	Public Shared Sub FigResArc()

		If VersionValid() Then FigCmdUtils.RestoreArcs()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSelCmd")>
	Public Shared Sub FigSelCmd()

		If VersionValid() Then FigCmdUtils.SelectBy()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSegAdj")>
	Public Shared Sub FigSegAdj()

		If VersionValid() Then FigCmdUtils.Segment()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSegJoi")>
	Public Shared Sub FigSegJoi()

		If VersionValid() Then FigCmdUtils.JoinSegments()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSegRev")>
	Public Shared Sub FigSegRev()

		If VersionValid() Then FigCmdUtils.Reverse()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSegStr")>
	Public Shared Sub FigSegStr()

		If VersionValid() Then FigCmdUtils.Straighten()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSclOpt")>
	Public Shared Sub FigSclOpt()

		If VersionValid() Then FigCmdUtils.Scale()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSetClk")>
	Public Shared Sub FigSetClk()

		If VersionValid() Then FigCmdUtils.SetClkWise()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSubDiv")>
	Public Shared Sub FigSubDiv()

		If VersionValid() Then

			Application.ShowModalDialog(New FigSubdivide())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSumRep")>
	Public Shared Sub FigSumRep()

		If VersionValid() Then

			Application.ShowModalDialog(New FigSumReport())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSurCut")>
	Public Shared Sub FigSurCut()

		If VersionValid() Then

			Application.ShowModalDialog(New FigSurfaceCuts())

		End If

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigVtxCom")>
	Public Shared Sub FigVtxCom()

		' The vertex commands go through FigCmdUtils.Vertex rather than FigCmdUtils itself.
		If VersionValid() Then FigCmdUtils.Vertex.Commit()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigVtxDel")>
	Public Shared Sub FigVtxDel()

		If VersionValid() Then FigCmdUtils.Vertex.Delete()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigVtxDen")>
	Public Shared Sub FigVtxDen()

		If VersionValid() Then FigCmdUtils.Vertex.Densify()

	End Sub

	<CommandMethod("FigVtxEdt")>
	Public Shared Sub FigVtxEdt()

		If VersionValid() Then FigCmdUtils.Vertex.Edit()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigVtxFil")>
	Public Shared Sub FigVtxFil()

		If VersionValid() Then FigCmdUtils.Vertex.Fillet()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigVtxIns")>
	Public Shared Sub FigVtxIns()

		If VersionValid() Then FigCmdUtils.Vertex.Insert()

	End Sub

	<CommandMethod("FigVtxLin")>
	Public Shared Sub FigVtxLin()

		If VersionValid() Then FigCmdUtils.Vertex.Linear()

	End Sub

	'*************************************************************************************************

	<CommandMethod("FigSnpPts")>
	Public Shared Sub FigSnpPts()

		' FigSnpPts also routes through Vertex, while the similarly named AliSnpPts uses
		' AliCmdUtils.SnapPoints.
		If VersionValid() Then FigCmdUtils.Vertex.Snap()

	End Sub

#End Region

End Class
