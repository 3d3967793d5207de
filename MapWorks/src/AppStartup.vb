' Loads the MapWorks extension into AutoCAD: Initialize checks the licence and calls Hookup, which
' attaches document and system-variable handlers, runs either the updater housekeeping or the
' time-limited evaluation check, and calls DelayedHookup when a drawing is already open.
' DelayedHookup does the one-time work that needs a document, and DocCreated calls it again for
' later drawings, where its flag makes it return at once. While a command runs, per-document
' handlers collect ids of modified objects tagged with update xdata, and those ids go to
' AppCommand.ObjectUpdate when the command ends.
Imports System
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports System.Text
Imports System.Diagnostics
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices

Imports Autodesk.AutoCAD.Runtime.SystemObjects

Imports DotNetSupp
Imports LASzip.Net
Imports BitMiracle.LibTiff.Classic
Imports Newtonsoft.Json
Imports Clipper2Lib

Public Class AppStartup
	Implements IExtensionApplication


#Region "Declare Variables"

    '   Declare Global Variables
	Private QuiCmd As Boolean = False
	Private QuiPrv As ObjectId = ObjectId.Null
	''' <summary>
	''' Commands named here, compared after upper-casing, never trigger AppCommand.ObjectUpdate in
	''' CmdEnded, even when ids were collected during them.
	''' </summary>
	Private InvLst As List(Of String) = New List(Of String)({"QSAVE", "TESTGM", "U"})
	
	Private CompletedDelayedHookup As Boolean = False				'	Indicates that the delayed hookup has been completed 

	Private defaultListener As DefaultTraceListener = New DefaultTraceListener				'	Pointer at default trace listener
	
	''' <summary>
	''' Its InitMapworksProductInfo must run before Validate in Initialize; SerialNumber and Status
	''' are only written to the trace after a successful Validate.
	''' </summary>
	Private regObject As SupExtRegister = New SupExtRegister()		'   License routine
#End Region


	''' <summary>
	''' Runs when AutoCAD loads the assembly; throwing from here makes the load fail, so the
	''' failed-licence branch stops Hookup from ever running.
	''' </summary>
	Public Sub Initialize() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Initialize
		
        defaultListener = New DefaultTraceListener
        System.Diagnostics.Trace.Listeners.Add(defaultListener)
		defaultListener.WriteLine("DS: MW Initialize A")

        '   Needed for ANSI encoding format to load in this environement    
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)

        '   Do some license checking
        regObject.InitMapworksProductInfo()
		If regObject.Validate(New AppAbout) Then
			defaultListener.WriteLine("DS: MW Valid License, Serial (" & regObject.SerialNumber & ")")
			defaultListener.WriteLine(regObject.Status())
		Else
			defaultListener.WriteLine("DS: MW No License, disabling application")
			MessageBox.Show("Mapworks application is disabled.")
			' The error status value is passed through as given; the exception is what stops the
			' extension loading.
			Throw New Autodesk.AutoCAD.Runtime.Exception(CType(503, ErrorStatus))
		End If
		' Reached only after a valid licence, so no handlers are attached for an unlicensed
		' install.
		Hookup()
	End Sub

	''' <summary>
	''' What Initialize runs once the licence check has passed: the document and system-variable
	''' handlers, the update or time-limited evaluation path, and DelayedHookup.
	''' </summary>
	Public Sub Hookup()

        '   Attach to dynamic property update handles
        AddHandler Core.Application.DocumentManager.DocumentCreated, AddressOf DocCreated
		AddHandler Core.Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocDestroyed
		AddHandler Core.Application.SystemVariableChanged, AddressOf SysVarChanged

		' The presence of Update.exe beside the assembly chooses the branch: with it, updater
		' housekeeping runs; without it, the time-limited evaluation check must pass or loading is
		' aborted.
		Dim UpdExe As String = My.Application.Info.DirectoryPath & "\Update.exe"
		Dim SupPth As String = My.Application.Info.DirectoryPath & "\"
        If File.Exists(UpdExe) Then
			defaultListener.WriteLine("DS: MW Initialize E")

            ' Remove message file if used
            If File.Exists(SupPth & "Update.msg") Then
                ' The message file is echoed once and then deleted, so its text shows on the next
                ' load only.
                EchoString(ActEdt, File.ReadAllText(SupPth & "Update.msg"), True)
                File.Delete(SupPth & "Update.msg")
            End If

            '   Copy updated verson over current then delete new version
            If File.Exists(SupPth & "Update.exe.new") Then
                ' A newer updater left as Update.exe.new overwrites Update.exe and is then
                ' removed, so the swap happens once.
                File.Copy(SupPth & "Update.exe.new", SupPth & "Update.exe", True)
                File.Delete(SupPth & "Update.exe.new")
            End If
        Else
			defaultListener.WriteLine("DS: MW Initialize F")

			'   Check if trial time has elapsed
			Dim TimOk As Boolean = False
			' WebNow is only used when WebDateTime returns True; if the web time cannot be
			' fetched, TimOk stays False and loading is aborted.
			Dim WebNow As Date = #12/31/2099#
			If DotNetSupp.GenSystem.WebDateTime(WebNow) Then
				' Days from the web date to a fixed expiry date; evaluation continues only while
				' this is at least 1, so on the expiry day itself it is 0 and the load fails.
				Dim DayRem As Integer = DateDiff("d", WebNow, #04/15/2025#)
				If DayRem > 0 Then
					EchoString(ActEdt(), "DS> Limited Time Eval (" & DayRem & ") Days Remaining.", True)
					TimOk = True
				End If
			End If

			If Not TimOk Then
				Throw New Autodesk.AutoCAD.Runtime.Exception(CType(503, ErrorStatus))
			End If
		End If

		'   Run helper command if we are already in a drawing
		If Not Core.Application.DocumentManager.Count = 0 Then
			defaultListener.WriteLine("DS: MW Initialize G")
			' With no document open yet, this is deferred until DocCreated fires for the first
			' drawing.
			DelayedHookup()
		End If
		defaultListener.WriteLine("DS: Initialize Done")
	End Sub

	''' <summary>
	''' Safe to call repeatedly: the flag is set before any work, so calls from later DocCreated
	''' events, or a re-entrant call, return without repeating registration or loading.
	''' </summary>
	Public Sub DelayedHookup()
		If Not CompletedDelayedHookup Then

            '   Get install dir and other attributes
            CompletedDelayedHookup = True
			' Every thread setting below uses en-US, so later number and date formatting matches
			' the "0.00" style strings used elsewhere in this class.
			defaultListener.WriteLine("DS: MW Completing delayed hookup")
            Dim SupPth As String = My.Application.Info.DirectoryPath & "\"
			Dim DllNam As String
			Dim RegDsc As String
			Dim rkCurUsr As Microsoft.Win32.RegistryKey

			'   Set the UI for US English
			If Not Thread.CurrentThread.CurrentCulture.Equals("en-US") Then
				Dim x_CurrCult As New Globalization.CultureInfo("en-US")
				Thread.CurrentThread.CurrentCulture = x_CurrCult
				Thread.CurrentThread.CurrentUICulture = x_CurrCult
				Globalization.CultureInfo.DefaultThreadCurrentCulture = x_CurrCult
			End If
            defaultListener.WriteLine("DS: MW DelayedHookup B")

			'   Register application if using not using a app bundle
			If Not My.Application.Info.DirectoryPath.Contains(".bundle") Then

				'   Add node for computer autoloading
				RegDsc = My.Application.Info.Description
				' Registration is skipped for app-bundle installs; otherwise an autoload entry is
				' written under the current user's product key.
				DllNam = SupPth & My.Application.Info.AssemblyName & ".dll"
				Dim rkReg As String = ProductKeyFull(ActEdt) & "\Applications\MapWorks"
				' A missing Description value means the application key is new, so all four values
				' are created; otherwise only LOADER is refreshed when the path differs.
				If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & rkReg, "Description", Nothing) = Nothing Then
					rkCurUsr = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(rkReg)
					rkCurUsr.SetValue("DESCRIPTION", RegDsc, Microsoft.Win32.RegistryValueKind.String)
					rkCurUsr.SetValue("LOADER", DllNam, Microsoft.Win32.RegistryValueKind.String)
					' LOADCTRLS 2 asks AutoCAD to load the assembly at startup, and MANAGED 1
					' marks it as a .NET assembly.
					rkCurUsr.SetValue("LOADCTRLS", 2, Microsoft.Win32.RegistryValueKind.DWord)
					rkCurUsr.SetValue("MANAGED", 1, Microsoft.Win32.RegistryValueKind.DWord)
					Dim Msg As String = vbCr & "*** MapWorks Registered for Autoloading ***" & vbCrLf
					Core.Application.DocumentManager.MdiActiveDocument.Editor.WriteMessage(Msg)
				Else
					rkCurUsr = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(rkReg, True)
					' Comparison is case-insensitive, so a path differing only in letter case does
					' not rewrite the registry.
					If Not rkCurUsr.GetValue("LOADER").ToString.ToUpper = DllNam.ToUpper Then
						rkCurUsr.SetValue("LOADER", DllNam, Microsoft.Win32.RegistryValueKind.String)
						Dim Msg As String = vbCr & "*** MapWorks Autoloading Registration Updated ***" & vbCrLf
                        Core.Application.DocumentManager.MdiActiveDocument.Editor.WriteMessage(Msg)
                    End If
                End If

                '   Allow old style autoloading for rollback compatibility
                Dim EntFnd As Boolean = False
                ' The partial menu is loaded only if no menu group named MapWorks, in any letter
                ' case, is already present, so repeated loads don't add duplicate groups.
                For Each tstGrp In Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication.MenuGroups
                    If tstGrp.Name.ToUpper = "MapWorks".ToUpper Then
                        EntFnd = True
						Exit For
                    End If
                Next
                If Not EntFnd Then
                    Autodesk.AutoCAD.ApplicationServices.Application.LoadPartialMenu(SupPth & "MapWorks.cuix")
                End If
            End If
			defaultListener.WriteLine("DS: MW DelayedHookup C")

            '   Attach app overruling object to minimize symbol regens
            AppSupport.AppOvrObj = New RegenOverrule

            Dim DbxNam, VrsStr As String
            EchoString(ActEdt, "DS> Loading MPolygon Support for AutoCAD ... ", False)
			' The module name follows the host's major version, e.g. major version 24 gives
			' AcMPolygonObj24.dbx.
			DbxNam = "AcMPolygonObj" & Core.Application.Version.Major & ".dbx"
			DynamicLinker.LoadModule(DbxNam, False, False)
			EchoString(ActEdt, "DS> Loading MPolygon Support for AutoCAD ... Done", True)
            defaultListener.WriteLine("DS: MW DelayedHookup D")

			' True for host versions numbered 23.1 and above.
			AppSupport.AppUseBlu = (VersionNum(ActEdt()) >= 23.1)

			'   Atach document change events to active document
			AddDocEvents(Core.Application.DocumentManager.MdiActiveDocument)

			'   Create start up message
			Dim AcadBit As Integer = Marshal.SizeOf(GetType(IntPtr)) * 8
			' AcadBit is pointer size in bits, e.g. 8 bytes × 8 = 64 in a 64-bit process; the
			' integer major version is formatted "0.0", so 3 prints as "3.0".
			VrsStr = "DS> AlreMex MapWorks " & My.Application.Info.Version.Major.ToString("0.0")
			EchoString(ActEdt, VrsStr & " (" & AcadBit.ToString & "bit) Loaded.", True)
			SetHelpFile(ActEdt, "Combined")
			defaultListener.WriteLine("DS: MW DelayedHookup Completed")
		End If
	End Sub

	''' <summary>
	''' Switches the thread to en-US while it works and puts the caller's culture back at the end.
	''' </summary>
	Public Sub Terminate() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Terminate
		Dim x_HldCur As Globalization.CultureInfo = Thread.CurrentThread.CurrentCulture

		'   Set the UI for all language threads
		Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

		' Delete anything marged for deletion
		If AppSupport.AppDelLst.Count > 0 Then
			' Each path queued in AppSupport.AppDelLst during the session is deleted here.
			For Each ToDel As String In AppSupport.AppDelLst
				File.Delete(ToDel)
			Next
		End If

		'   Check if autoupdate is enabled
		If AppSupport.AppDllUpd Then
			Dim IntVal As Integer

			'   Get number of days since last check
			IntVal = DateDiff("d", MapDefault.UpdLstDat, Now)
			' Runs the update check when one is forced or enough days have passed, e.g. a last
			' check 10 days ago with UpdNumDay 7 gives 10 >= 7.
			If AppSupport.AppChkNow OrElse IntVal >= MapDefault.UpdNumDay Then

				'   Start update check exe if not already running
				Dim UpdPrc() As Process = Process.GetProcessesByName("Update")
				' A running process named Update means a check is already under way, so none is
				' started and UpdLstDat is left unchanged.
				If UpdPrc.Length = 0 Then
					GenUpdate.Start(My.Application.Info, MapDefault.UpdDatSrc, "MapWorks".ToLower)
					MapDefault.UpdLstDat = Now
				End If
			End If
		End If

		Thread.CurrentThread.CurrentCulture = x_HldCur
	End Sub

	''' <summary>
	''' Only documents with a database get handlers; DocDestroyed removes the same command and
	''' modify handlers.
	''' </summary>
	Private Sub AddDocEvents(ByVal UseDoc As Document)
		If UseDoc.Database IsNot Nothing Then
			AddHandler UseDoc.CommandWillStart, AddressOf CmdStarted
			AddHandler UseDoc.CommandEnded, AddressOf CmdEnded
			AddHandler UseDoc.Database.ObjectOpenedForModify, AddressOf ObjOpenForMod
			AddHandler UseDoc.Editor.PointMonitor, AddressOf HovCallBack

			'   Check variable values
			If MapDefault.DisDwgWrn Then
				' The warnings read the system variables of the active document; they print only
				' when MapDefault.DisDwgWrn is set.
				Dim insVal As Object = Core.Application.GetSystemVariable("INSBASE")
				Dim insBse As Point3d = CType(insVal, Point3d)
				If SupExtPoint3d.IsValid(insBse) Then
					EchoString(ActEdt(), "DS> WARNING: Drawing Base Point has NonZero Values !!!", True)
					EchoString(ActEdt(), "DS> Base Point Value: " & UseDoc.Database.Insbase.ToString, True)
				End If
				' INSUNITS 1 is inches and 5 is centimetres; every other unit value passes
				' silently.
				Dim iniUnits As Integer = Core.Application.GetSystemVariable("INSUNITS")
				If iniUnits.Equals(1) Then
					EchoString(ActEdt(), "DS> WARNING: Drawing Units is set to inches !!!", True)
				ElseIf iniUnits.Equals(5) Then
					EchoString(ActEdt(), "DS> WARNING: Drawing Units is set to centimeters !!!", True)
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Each command start, other than a full regen or undo, resets the dynamic-update state so
	''' ObjOpenForMod collects only ids modified by this command.
	''' </summary>
	Private Sub CmdStarted(sender As Object, e As CommandEventArgs)
		'   Disable dynamic update if we are doing a full regen
		Select Case e.GlobalCommandName.ToUpper
			' These commands clear the transient graphics and leave the pending update list
			' untouched.
			Case "REGENALL", "U"
				DrawClear(ActEdt)
			Case Else
				If AppSupport.AppDynUpd Then
					AppSupport.AppUpdAct = False
					AppSupport.AppUpdLst.Clear()
				End If
		End Select
	End Sub

	Private Sub CmdEnded(sender As Object, e As CommandEventArgs)
		' Updates run only when dynamic update is on, no update is already active, something was
		' collected, and the command is not listed in InvLst.
		If AppSupport.AppDynUpd AndAlso Not AppSupport.AppUpdAct AndAlso AppSupport.AppUpdLst.Count > 0 AndAlso Not InvLst.Contains(e.GlobalCommandName.ToUpper) Then
			AppCommand.ObjectUpdate(AppSupport.AppUpdLst)
		End If
	End Sub

	''' <summary>
	''' The first document created after a load without drawings completes the deferred setup; later
	''' ones only gain their handlers.
	''' </summary>
	Private Sub DocCreated(sender As Object, e As DocumentCollectionEventArgs)
		DelayedHookup()
		AddDocEvents(e.Document)
	End Sub

	''' <summary>
	''' Transient graphics are cleared before the handlers are detached from the closing document.
	''' </summary>
	Private Sub DocDestroyed(sender As Object, e As DocumentCollectionEventArgs)
		If e.Document.Database IsNot Nothing Then
			DrawClear(ActEdt)
			RemoveHandler e.Document.CommandWillStart, AddressOf CmdStarted
			RemoveHandler e.Document.CommandEnded, AddressOf CmdEnded
			RemoveHandler e.Document.Database.ObjectOpenedForModify, AddressOf ObjOpenForMod
		End If
	End Sub

	''' <summary>
	''' Handles two independent hover features, point-symbol values and surface triangle display,
	''' each switched by its own AppSupport flag.
	''' </summary>
	Private Sub HovCallBack(sender As Autodesk.AutoCAD.EditorInput.Editor, e As Autodesk.AutoCAD.EditorInput.PointMonitorEventArgs)
		'   Check if displaying hover point values
		If AppSupport.AppHovPnt Then
			'   ****************************************
			'   *   Find topmost one and get elevation
			Dim ThePth As FullSubentityPath() = e.Context.GetPickedEntities
			If ThePth.Length > 0 Then
				Using ActEdt.Document.TransactionManager.StartTransaction
					For i As Integer = 0 To ThePth.Length - 1
						Dim tstPth As FullSubentityPath = ThePth(i)
						Dim tstOId As ObjectId = tstPth.GetObjectIds(0)
						' The entity reported last time is skipped, so hovering over the same
						' entity doesn't repeat its output.
						If Not tstOId.Equals(AppSupport.AppLstOid) Then
							Dim tstEnt As Entity = tstOId.GetObject(OpenMode.ForRead)
							' InsPnt stays at the origin unless the entity is a block reference
							' whose name matches the point symbol name.
							Dim InsPnt As Point3d = New Point3d
							If SplitLast(tstEnt.GetType.Name, "") = "BlockReference" Then
								Dim tstBlk As BlockReference = DirectCast(tstEnt, BlockReference)
								If tstBlk.Name.Equals(MapDefault.PntSymNam) Then
									InsPnt = tstBlk.Position
								End If
							End If
							' The loop stops at the first picked entity for which PumpPntString
							' returns True and remembers its id.
							If PumpPntString(ActEdt(), InsPnt) Then
								AppSupport.AppLstOid = tstOId
								Exit For
							End If
						End If
					Next
				End Using
			End If

		End If

		'   Check if displaying hover point values
		If AppSupport.AppHovTri Then
			Dim TriTxt As String = ""
			Dim TstTxt As Double = ActDbs.Textsize

			'   Get working point
			Dim WrkTrn As Autodesk.AutoCAD.Geometry.Point3d = e.Context.RawPoint
			Using ActDbs.TransactionManager.StartTransaction
				'   Get surface elevation at point
				Dim SurEle As Double = ElevAtPoint(WrkTrn, AppSupport.AppHovSur)
				' Double.MinValue is what ElevAtPoint returns for no elevation, and the tooltip
				' then gets no surface text.
				If Not SurEle = Double.MinValue Then
					TriTxt = "SimpleTin: " & SurEle.ToString("0.00")
				End If

				Dim tstTri As Triangle = GetTriangleAt(WrkTrn, AppSupport.AppHovSur)
				' Redrawing happens only when the cursor enters a different triangle, detected by
				' a changed centroid; holding Shift keeps earlier triangles on screen.
				If Not tstTri Is Nothing AndAlso Not tstTri.Centroid.Equals(AppSupport.AppHovCen) Then
					Dim CurCen As Point3d = tstTri.Centroid

					'   Erase prior triangle 
					If Not My.Computer.Keyboard.ShiftKeyDown Then DrawClear(ActEdt)

					'   Draw the triangle
					DrawLine(ActEdt, tstTri.PointA, tstTri.PointB, 7)
					DrawLine(ActEdt, tstTri.PointB, tstTri.PointC, 7)
					DrawLine(ActEdt, tstTri.PointC, tstTri.PointA, 7)

					'   Draw any contours
					Dim Contours As List(Of Segment) = tstTri.Contours(2)
					For Each tstSeg As Segment In Contours
						' Contours whose elevation is a multiple of 10 are drawn in colour 5 and
						' labelled; the rest are drawn in colour 9 without text.
						Dim tstMod As Double = tstSeg.BegPnt.Z Mod 10
						If tstMod.Equals(0) Then
							Dim tstAng As Double = ExtMath.Azimuth(tstSeg.BegPnt, tstSeg.EndPnt)
							' Folding the azimuth into 0–180 keeps labels from reading upside
							' down, e.g. 250 becomes 70.
							If tstAng > 180 Then tstAng -= 180
							DrawLine(ActEdt, tstSeg.BegPnt, tstSeg.EndPnt, 5)
							DrawText(ActEdt, tstSeg.MidPnt, tstSeg.BegPnt.Z.ToString("0"), TstTxt * 0.6, GenMath.Azimuth2Math(tstAng), 5)
						Else
							DrawLine(ActEdt, tstSeg.BegPnt, tstSeg.EndPnt, 9)
						End If
					Next

					'   Draw smple slope for triangle
					Dim tstAsp As Double = tstTri.Aspect
					Dim tstSlp As Double = tstTri.Slope
					' The "<0.0" format prints a literal "<" before one decimal, so a slope of
					' 12.345 shows as "<12.3"; the text is rotated by the absolute aspect.
					DrawText(ActEdt, CurCen, Math.Abs(tstSlp).ToString("<0.0"), TstTxt, GenMath.Azimuth2Math(Math.Abs(tstAsp)), 1)
					AppSupport.AppHovCen = CurCen
				Else
					'   No triangle here clear last one
					DrawClear(ActEdt)
					AppSupport.AppHovCen = Nothing
				End If
				' Committing the read transaction ends it explicitly before the Using block
				' disposes it.
				ActDbs.TransactionManager.TopTransaction.Commit()
			End Using

			If GenStrings.IsValid(TriTxt) Then
				e.AppendToolTipText(TriTxt)
			End If
		End If

    End Sub

    ''' <summary>
    ''' Fires for every object opened for write in the document and builds AppSupport.AppUpdLst for
    ''' CmdEnded.
    ''' </summary>
    Private Sub ObjOpenForMod(o As Object, e As ObjectEventArgs)
		' While an update is active nothing is collected, so objects modified by the update itself
		' don't queue themselves again.
		If Not AppSupport.AppUpdAct Then
			If AppSupport.AppDynUpd AndAlso Not e.DBObject.IsErased Then
				Dim tstOId As ObjectId = e.DBObject.ObjectId
				' Objects carrying DSMW_UPDATE xdata are added once each, guarded by the Contains
				' check.
				If e.DBObject.GetXDataForApplication("DSMW_UPDATE") IsNot Nothing Then
					If Not AppSupport.AppUpdLst.Contains(tstOId) Then AppSupport.AppUpdLst.Add(tstOId)
				End If
				If e.DBObject.GetXDataForApplication("DSCS_LNKGEOUPD") IsNot Nothing Then
					Using tstXtd As ResultBuffer = e.DBObject.GetXDataForApplication("DSCS_LNKGEOUPD")
						Dim tstEnt As ResultBufferEnumerator = tstXtd.GetEnumerator
						While tstEnt.MoveNext
							Dim tstVlu As TypedValue = tstEnt.Current
							' Group code 1005 is the DXF xdata database handle; each such handle
							' is turned into an ObjectId and appended without a duplicate check.
							If tstVlu.TypeCode = 1005 Then
								AppSupport.AppUpdLst.Add(SupExtObjectId.ObjMix2Oid(tstVlu.Value))
							End If
						End While
					End Using
				End If
			End If
		End If
	End Sub

	Private Sub SysVarChanged(ByVal sender As Object, ByVal e As Autodesk.AutoCAD.ApplicationServices.SystemVariableChangedEventArgs)
		'   Check if text sized changed 
		If e.Name.ToUpper = "TEXTSIZE" And Core.Application.GetSystemVariable("CMDNAMES").ToUpper = "SETVAR" Then
			' Runs only when TEXTSIZE was changed through the SETVAR command, not when another
			' command sets it.
			TextSizeChange()
		End If
	End Sub

	''' <summary>
	''' Applies the new TEXTSIZE to point symbols and to labels tagged DSMW_UPDATE inside one
	''' transaction, then regenerates the display.
	''' </summary>
	Private Sub TextSizeChange()
		If AppSupport.AppDynUpd Then
			Dim TstSiz As Double = ActDbs.Textsize
			Using tstTrn As Transaction = ActDbs.TransactionManager.StartTransaction
				'   Update all point symbol sizes
				If MapDefault.PntSizUpd Then
					' Points.SetScale is called only when there is at least one point.
					Dim NewLst As List(Of SurveyPoint) = Points.GetAll
					If NewLst.Count > 0 Then
						Points.SetScale(NewLst, TstSiz)
					End If
				End If

				'   Update size labels
				If MapDefault.LblSizUpd Then
					Dim tstSel As List(Of TypedValue) = New List(Of TypedValue)
					tstSel.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
					Dim seFilt As SelectionFilter = New SelectionFilter(tstSel.ToArray)
					Dim tstRes As PromptSelectionResult = ActEdt.SelectAll(seFilt)
					If Not tstRes.Value Is Nothing Then
						Dim DbFnds As List(Of ObjectId) = New List(Of ObjectId)(tstRes.Value.GetObjectIds)
						For Each tstOId As ObjectId In DbFnds
							Using tstEnt As Entity = tstOId.GetObject(OpenMode.ForWrite)
								' The second xdata item (index 1, after the application name)
								' holds the label kind that selects the resize rule below.
								Dim TypVlu As TypedValue = tstEnt.GetXDataForApplication("DSMW_UPDATE").AsArray(1)
								Select Case CStr(TypVlu.Value)
									' CLM labels are MText and only take the new height.
									Case "CLM"
										Using tstMtx As MText = tstEnt
											tstMtx.TextHeight = TstSiz
										End Using
									' DD1 labels are blocks whose TOPLINE and BOTLINE attributes
									' shift perpendicular to the text in opposite directions by
									' the height change.
									Case "DD1"
										Dim tstBlk As BlockReference = tstEnt
										If tstBlk.AttributeCollection.Count > 0 Then
											For Each atrOId As ObjectId In tstBlk.AttributeCollection
												Dim tstAtr As AttributeReference = atrOId.GetObject(OpenMode.ForWrite)
												Dim TxtAng As Double = GenMath.Math2Azimuth(tstAtr.Rotation)
												' The offset is the height change, e.g. new 3 minus
												' old 2 gives 1; a smaller new size gives a negative
												' offset, moving the lines back toward each other.
												Dim TxtOfs As Double = TstSiz - tstAtr.Height
												If tstAtr.Tag = "TOPLINE" Then
													tstAtr.AlignmentPoint = ExtMath.PntPolar(tstAtr.AlignmentPoint, TxtAng + 270, TxtOfs, Double.MinValue)
												ElseIf tstAtr.Tag = "BOTLINE" Then
													tstAtr.AlignmentPoint = ExtMath.PntPolar(tstAtr.AlignmentPoint, TxtAng + 90, TxtOfs, Double.MinValue)
												End If
												' The height is set only after the offset is
												' computed, since the offset depends on the old
												' height.
												tstAtr.Height = ActDbs.Textsize
												tstAtr.Dispose()
											Next
										End If
								End Select
							End Using
						Next
					End If
				End If
				tstTrn.Commit()
			End Using
			ActEdt.Regen()
		End If
	End Sub

	Private Sub AppIsIdle(ByVal sender As Object, ByVal e As System.EventArgs)

	End Sub
End Class
