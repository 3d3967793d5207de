''' <summary>
''' Groups WinForms helpers that fill and query combo, list and checked-list boxes, set progress
''' bars, hide table rows, flatten tree views and resize the property grid's help pane through
''' reflection. GetControls recursively gathers a control tree into the module-level CtrCol list.
''' The nested types add a blue-highlight tool strip renderer, Win32 calls for tree view scroll
''' position and per-node check boxes, and a modal text input dialog whose text is read before the
''' form is disposed.
''' </summary>
Public Module GenForms
	Private CtrCol As New Generic.List(Of Control)

	''' <summary>
	''' Items.IndexOf matches the exact string, so entries that differ only in case are both added.
	''' Includes compares without case.
	''' </summary>
	Public Sub CheckAdd(ByRef ComBox As ComboBox, ChkStr As String)
		If ComBox.Items.IndexOf(ChkStr) = -1 Then
			ComBox.Items.Add(ChkStr)
		End If
	End Sub

	''' <summary>
	''' Each item is cast to String, so every item must be a string.
	''' </summary>
	Public Function Includes(ByRef ComBox As ComboBox, FndStr As String) As Boolean
		Dim UprStr As String = FndStr.ToUpper()
		For Each CurStr As String In ComBox.Items
			If CurStr.ToUpper() = UprStr Then
				Return True
			End If
		Next
		Return False
	End Function

	''' <summary>
	''' Existing items are cleared first, and the list order is kept.
	''' </summary>
	Public Sub SetToList(ByRef CboBox As ComboBox, StrLst As Generic.List(Of String))
		CboBox.Items.Clear()
		CboBox.Items.AddRange(StrLst.ToArray())
	End Sub

	Public Sub SelectAll(ByRef LstBox As ListBox)
		Dim ChkInd As Integer
		For ChkInd = 0 To LstBox.Items.Count - 1
			LstBox.SetSelected(ChkInd, True)
		Next
	End Sub

	''' <summary>
	''' With a single-selection ListBox, each SetSelected replaces the previous selection, so only
	''' the last item toggled on stays selected.
	''' </summary>
	Public Sub SelectInvert(ByRef LstBox As ListBox)
		Dim ChkInd As Integer
		For ChkInd = 0 To LstBox.Items.Count - 1
			LstBox.SetSelected(ChkInd, Not LstBox.GetSelected(ChkInd))
		Next
	End Sub

	Public Sub SelectNone(ByRef LstBox As ListBox)
		Dim ChkInd As Integer
		For ChkInd = 0 To LstBox.Items.Count - 1
			LstBox.SetSelected(ChkInd, False)
		Next
	End Sub

	Public Sub SetToList(ByRef LstBox As ListBox, StrLst As Generic.List(Of String))
		LstBox.Items.Clear()
		LstBox.Items.AddRange(StrLst.ToArray())
	End Sub

	''' <summary>
	''' NewVal must lie within Minimum..Maximum, or the NewVal+1 step throws. The value is first set
	''' one past the target and then set back down. At the maximum, Maximum is raised briefly to
	''' allow this. Example with Maximum 100 and NewVal 100: Maximum becomes 101, Value 101, then
	''' Maximum returns to 100, which pulls Value down to 100, and the last line sets it to 100.
	''' </summary>
	Public Sub SetValue(ByRef PrgBar As ProgressBar, NewVal As Integer)
		If NewVal = PrgBar.Maximum Then
			PrgBar.Maximum = NewVal + 1
			PrgBar.Value = NewVal + 1
			PrgBar.Maximum = NewVal
		Else
			PrgBar.Value = NewVal + 1
		End If
		PrgBar.Value = NewVal
	End Sub

	''' <summary>
	''' Every cell in the row must hold a control, because an empty cell makes
	''' GetControlFromPosition return Nothing.
	''' </summary>
	Public Sub HideRow(ByRef TblLyo As TableLayoutPanel, RowInd As Integer)
		For ColInd As Integer = 0 To TblLyo.ColumnCount - 1
			TblLyo.GetControlFromPosition(ColInd, RowInd).Visible = False
		Next
	End Sub

	Public Sub HideRows(ByRef TblLyo As TableLayoutPanel, RowLst As Generic.List(Of Integer))
		For Each RowInd As Integer In RowLst
			HideRow(TblLyo, RowInd)
		Next
	End Sub

	Public Sub SetToList(ByRef LstBox As ToolStripComboBox, StrLst As Generic.List(Of String))
		LstBox.Items.Clear()
		LstBox.Items.AddRange(StrLst.ToArray())
	End Sub

	''' <summary>
	''' Uses the same step-past-and-back sequence as the ProgressBar overload, with the same NewVal
	''' range rule.
	''' </summary>
	Public Sub SetValue(ByRef PrgBar As ToolStripProgressBar, NewVal As Integer)
		If NewVal = PrgBar.Maximum Then
			PrgBar.Maximum = NewVal + 1
			PrgBar.Value = NewVal + 1
			PrgBar.Maximum = NewVal
		Else
			PrgBar.Value = NewVal + 1
		End If
		PrgBar.Value = NewVal
	End Sub

	''' <summary>
	''' Nodes come out depth first, each parent before its children. A root A with children B (child
	''' C) and D gives A, B, C, D.
	''' </summary>
	Public Function GetAllNodes(PrcTre As TreeView) As Generic.List(Of TreeNode)
		Dim RetLst As New Generic.List(Of TreeNode)
		For Each TmpNod As TreeNode In PrcTre.Nodes
			RetLst.AddRange(GetAllNodes(TmpNod))
		Next
		Return RetLst
	End Function

	Public Function GetAllNodes(PrcNod As TreeNode) As Generic.List(Of TreeNode)
		Dim RetLst As New Generic.List(Of TreeNode)
		RetLst.Add(PrcNod)
		For Each TmpNod As TreeNode In PrcNod.Nodes
			RetLst.AddRange(GetAllNodes(TmpNod))
		Next
		Return RetLst
	End Function

	Public Sub HideCheckBox(ByRef PrcNod As TreeNode)
		TreeViewExt.HideCheckBox(PrcNod)
	End Sub

	''' <summary>
	''' Integer division rounds half sizes down. Location (10,20) with size 101x50 gives (60,45).
	''' </summary>
	Public Function Center(ByRef WinRec As Drawing.Rectangle) As Drawing.Point
		Dim LocX As Integer = WinRec.Location.X + (WinRec.Size.Width \ 2)
		Dim LocY As Integer = WinRec.Location.Y + (WinRec.Size.Height \ 2)
		Return New Drawing.Point(LocX, LocY)
	End Function

	Public Function CheckedStrings(ByRef ChkBox As CheckedListBox) As Generic.List(Of String)
		Dim RetLst As New Generic.List(Of String)
		For Each ItmVal As String In ChkBox.CheckedItems
			RetLst.Add(ItmVal)
		Next
		Return RetLst
	End Function

	''' <summary>
	''' Filter alternates description and pattern, separated by |, and FilterIndex starts at 1, so
	''' (index-1)*2 picks the description. With "Text|*.txt|All|*.*" and index 2, item 2, "All", is
	''' returned.
	''' </summary>
	Public Function FilterString(ByRef FilDia As SaveFileDialog) As String
		Dim FilLst As New Generic.List(Of String)(FilDia.Filter.Split("|"))
		Dim FilInd As Integer = (FilDia.FilterIndex - 1) * 2
		Return FilLst(FilInd)
	End Function

	''' <summary>
	''' Looks for the grid's DocComment child, the help pane. It sets the base type's private
	''' userSized flag and then its Lines property to NewPos, so NewPos is a height in text lines.
	''' If no such child is found, nothing changes.
	''' </summary>
	Public Sub MoveSplitter(ByRef PrpGrd As PropertyGrid, NewPos As Integer)
		'https://social.msdn.microsoft.com/Forums/vstudio/en-US/b37ecb27-6461-4d2f-9ca4-98cc9845fa65/automatically-move-splitter-in-propertygrid-to-display-large-propertyname-contents-for?forum=csharpgeneral
		Dim CtlCol As Control.ControlCollection = PrpGrd.GetType().GetProperty("Controls").GetValue(PrpGrd, Nothing)
		For Each CurCtl As Object In CtlCol
			Dim CtlTyp As Type = CurCtl.GetType()
			If CtlTyp.Name = "DocComment" Then
				CtlTyp.BaseType.GetField("userSized", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(CurCtl, True)
				CtlTyp.GetProperty("Lines").SetValue(CurCtl, NewPos, Nothing)
				PrpGrd.HelpVisible = True
				Return
			End If
		Next
	End Sub '(ByRef PrpGrd As PropertyGrid, NewPos As Integer)

	''' <summary>
	''' Results are appended to the module-level CtrCol and the list is never cleared here, so
	''' repeated calls add duplicates. Containers are added before their children. A TabControl adds
	''' each TabPage and then that page's controls. TreeView, StatusStrip and ToolStrip are added
	''' without recursing. Unlisted types are added and recursed into.
	''' </summary>
	Private Sub GetControls(CtlCol As Control.ControlCollection)
		For Each CurCtl As Control In CtlCol
			Select Case CurCtl.GetType().Name
				'---------------------------normal (single) controls------------------------------------
				Case "Button", "CheckBox", "CheckedListBox", "ComboBox", _
					"DateTimePicker", "Label", "LinkLabel", "ListBox", _
					"ListView", "MaskedTextBox", "MonthCalendar", "NumericUpDown", _
					"PictureBox", "ProgressBar", "RadioButton", "RichTextBox", _
					"TextBox", "WebBrowser"
					CtrCol.Add(CurCtl)
				'-------------------------control to process---------------------------------------------
				Case "FlowLayoutPanel", "GroupBox", "Panel", "TableLayoutPanel"
					CtrCol.Add(CurCtl)
					GetControls(CurCtl.Controls)
				Case "SplitContainer"
					CtrCol.Add(CurCtl)
					GetControls(DirectCast(CurCtl, SplitContainer).Panel1.Controls)
					GetControls(DirectCast(CurCtl, SplitContainer).Panel2.Controls)
				Case "TabControl"
					CtrCol.Add(CurCtl)
					For Each TabPge As TabPage In DirectCast(CurCtl, TabControl).TabPages
						CtrCol.Add(TabPge)
						GetControls(TabPge.Controls)
					Next
				'---------------------------move on (not processed) controls------------------------------------
				Case "TreeView"
					CtrCol.Add(CurCtl)
				Case "StatusStrip", "ToolStrip"
					CtrCol.Add(CurCtl)
				Case Else
					CtrCol.Add(CurCtl)
					GetControls(CurCtl.Controls)
			End Select
		Next
	End Sub

	''' <summary>
	''' Only spaces separate words. For "alpha beta gamma" with the caret at 8, the next space is at
	''' 10, so the text is cut to "alpha beta". The last space is at 5, which leaves "beta" starting
	''' at 6, and that range is selected and returned. A caret on a space selects the word before
	''' it.
	''' </summary>
	Public Function SelectWord(TxtBox As TextBox) As String
		Dim StrInd As Integer = TxtBox.SelectionStart
		Dim SpcInd As Integer = TxtBox.Text.IndexOf(" ", StrInd)
		Dim ZerInd As Integer = 0
		Dim RetStr As String = String.Empty
		If SpcInd <> -1 Then
			RetStr = TxtBox.Text.Substring(0, SpcInd)
		Else
			RetStr = TxtBox.Text
		End If
		If RetStr.LastIndexOf(" ") <> -1 Then
			ZerInd = 1 + RetStr.LastIndexOf(" ")
			RetStr = RetStr.Substring(1 + RetStr.LastIndexOf(" "))
		End If
		TxtBox.SelectionStart = ZerInd
		TxtBox.SelectionLength = RetStr.Length
		Return RetStr
	End Function

	''' <summary>
	''' Draws drop-down arrows white. A selected button gets a half-transparent blue fill with an
	''' opaque blue outline, and unselected items use the professional renderer.
	''' </summary>
	Private Class ToolStripRenderer
		Inherits ToolStripProfessionalRenderer

		Protected Overrides Sub OnRenderArrow(e As ToolStripArrowRenderEventArgs)
			e.ArrowColor = Drawing.Color.White
			MyBase.OnRenderArrow(e)
		End Sub

		Protected Overrides Sub OnRenderButtonBackground(e As ToolStripItemRenderEventArgs)
			If Not e.Item.Selected Then
				MyBase.OnRenderButtonBackground(e)
			Else
				' Width and height are reduced by one because DrawRectangle's outline reaches one
				' pixel past the given size.
				Dim Bounds As New Drawing.Rectangle(0, 0, e.Item.Size.Width - 1, e.Item.Size.Height - 1)
				Dim FilBrs As New Drawing.SolidBrush(Drawing.Color.FromArgb(128, 45, 174, 242))
				Dim DrwPen As New Drawing.Pen(Drawing.Color.FromArgb(255, 45, 174, 242))
				e.Graphics.FillRectangle(FilBrs, Bounds)
				e.Graphics.DrawRectangle(DrwPen, Bounds)
				FilBrs.Dispose()
				DrwPen.Dispose()
			End If
		End Sub

		Protected Overrides Sub OnRenderDropDownButtonBackground(e As ToolStripItemRenderEventArgs)
			If Not e.Item.Selected Then
				MyBase.OnRenderDropDownButtonBackground(e)
			Else
				Dim Bounds As New Drawing.Rectangle(0, 0, e.Item.Size.Width - 1, e.Item.Size.Height - 1)
				Dim FilBrs As New Drawing.SolidBrush(Drawing.Color.FromArgb(128, 45, 174, 242))
				Dim DrwPen As New Drawing.Pen(Drawing.Color.FromArgb(255, 45, 174, 242))
				e.Graphics.FillRectangle(FilBrs, Bounds)
				e.Graphics.DrawRectangle(DrwPen, Bounds)
				FilBrs.Dispose()
				DrwPen.Dispose()
			End If
		End Sub

		''' <summary>
		''' e.ToolStrip is declared as ToolStrip, so the test fails for any strip passed in and the
		''' base border is not drawn.
		''' </summary>
		Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
			If Not TypeOf e.ToolStrip Is ToolStrip Then
				MyBase.OnRenderToolStripBorder(e)
			End If
		End Sub
	End Class

	''' <summary>
	''' Wraps user32 calls that the TreeView control does not expose. The private constructor stops
	''' instances from being created, so all members are used as shared.
	''' </summary>
	Public NotInheritable Class TreeViewExt
		'https://stackoverflow.com/questions/2143079/hiding-the-checkbox-on-a-treenode
		<Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, Pack:=8, CharSet:=Runtime.InteropServices.CharSet.Auto)>
		Private Structure TVITEM
			Public mask As Integer
			Public hItem As IntPtr
			Public state As Integer
			Public stateMask As Integer
			<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)>
			Public lpszText As String
			Public cchTextMax As Integer
			Public iImage As Integer
			Public iSelectedImage As Integer
			Public cChildren As Integer
			Public lParam As IntPtr
		End Structure

		Private Const TVIF_STATE As Integer = &H8
		Private Const TVIS_STATEIMAGEMASK As Integer = &HF000
		Private Const TV_FIRST As Integer = &H1100
		Private Const TVM_SETITEM As Integer = TV_FIRST + 63

		Private Declare Unicode Function GetScrollPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar As Integer) As Integer
		Private Declare Unicode Function SetScrollPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar As Integer, ByVal nPos As Integer, ByVal bRedraw As Boolean) As Integer
		Private Declare Auto Function SendMessage _
			Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam _
			As IntPtr, ByRef lParam As TVITEM) As IntPtr

		Private Const SB_HORZ As Integer = &H0
		Private Const SB_VERT As Integer = &H1

		Private Sub New()
		End Sub

		Public Shared Function GetTreeViewScrollPos(ByVal treeView As TreeView) As Point
			Return New Point(GetScrollPos(treeView.Handle, SB_HORZ), GetScrollPos(treeView.Handle, SB_VERT))
		End Function

		Public Shared Sub SetTreeViewScrollPos(ByVal treeView As TreeView, ByVal scrollPosition As Point)
			SetScrollPos(treeView.Handle, SB_HORZ, scrollPosition.X, True)
			SetScrollPos(treeView.Handle, SB_VERT, scrollPosition.Y, True)
		End Sub

		''' <summary>
		''' Sends TVM_SETITEM with only the state image bits selected and cleared. This removes the
		''' node's state image, which is its check box, and leaves other state as it is. The node
		''' must already have a native handle in a created tree.
		''' </summary>
		Public Shared Sub HideCheckBox(ByVal node As TreeNode)
			Dim lTvi As New TVITEM()
			lTvi.hItem = node.Handle
			lTvi.mask = TVIF_STATE
			lTvi.stateMask = TVIS_STATEIMAGEMASK
			lTvi.state = 0
			SendMessage(node.TreeView.Handle, TVM_SETITEM, IntPtr.Zero, lTvi)
		End Sub
	End Class

	'-------------------------------implement Better Input Box wrapper here-------------------------
	'http://www.vbforums.com/showthread.php?234471-A-better-InputBox
	Public Class BetterInputBox
		''' <summary>
		''' Enter and Escape trigger OK and Cancel through AcceptButton and CancelButton. The text
		''' is copied before Dispose. Cancel returns an empty string, so a caller cannot tell it
		''' apart from an empty entry. Without an owner, ShowDialog uses the active window as parent
		''' for CenterParent.
		''' </summary>
		Public Shared Function Show(prompt As String, _
					Optional title As String = "", _
					Optional defaultResponse As String = "", _
					Optional owner As IWin32Window = Nothing) As String

			Dim form As New Form()
			Dim label As New Label()
			Dim textBox As New TextBox()
			Dim buttonOk As New Button()
			Dim buttonCancel As New Button()

			form.Text = title
			form.ClientSize = New Drawing.Size(596, 160)
			form.FormBorderStyle = FormBorderStyle.FixedDialog
			form.StartPosition = FormStartPosition.CenterParent
			form.MinimizeBox = False
			form.MaximizeBox = False
			form.AcceptButton = buttonOk
			form.CancelButton = buttonCancel

			label.Text = prompt
			label.SetBounds(12, 12, 572, 65)
			label.AutoSize = False

			textBox.Text = defaultResponse
			textBox.SetBounds(12, 80, 572, 23)

			buttonOk.Text = "OK"
			buttonOk.DialogResult = DialogResult.OK
			buttonOk.SetBounds(328, 118, 75, 28)

			buttonCancel.Text = "Cancel"
			buttonCancel.DialogResult = DialogResult.Cancel
			buttonCancel.SetBounds(409, 118, 75, 28)

			form.Controls.AddRange(New Control() {label, textBox, buttonOk, buttonCancel})

			Dim result As DialogResult
			If owner IsNot Nothing Then
				result = form.ShowDialog(owner)
			Else
				result = form.ShowDialog()
			End If
			Dim RspStr As String = textBox.Text
			form.Dispose()

			If result = DialogResult.OK Then
				Return RspStr
			Else
				Return ""
			End If
		End Function
	End Class
End Module
