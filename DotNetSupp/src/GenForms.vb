' Helper routines for Windows Forms controls: filling and querying combo and list boxes, driving
' progress bars, hiding table rows, walking tree nodes, and applying a dark colour scheme to a
' whole control tree. SetDark does the most work: it clears the module-level CtrCol list, lets the
' recursive GetControls fill it with every descendant control, recolours each entry by its type,
' then clears the list again. Tool strips that it recolours get the private ToolStripRenderer,
' which draws selection highlights and white arrows. TreeViewExt sends Win32 calls to tree view
' handles, and BetterInputBox builds a modal text prompt on each call.
Imports System.Runtime.InteropServices

Public Module GenForms
    ''' <summary>
    ''' Shared scratch list filled by GetControls and read by SetDark. It is cleared before and
    ''' after each SetDark pass, so two passes must not overlap or they would see each other's
    ''' controls.
    ''' </summary>
    Private CtrCol As New List(Of Control)

    ''' <summary>
    ''' Adds the string only when no item equals it exactly. ObjectCollection.IndexOf compares with
    ''' Equals, so the check is case-sensitive: "Abc" is added even if "ABC" is already present.
    ''' </summary>
    <Extension()> Public Sub CheckAdd(ByRef ComBox As ComboBox, ByVal ChkStr As String)

        If ComBox.Items.IndexOf(ChkStr) = -1 Then ComBox.Items.Add(ChkStr)

    End Sub

    ''' <summary>
    ''' Case-insensitive lookup, unlike CheckAdd. Both sides are upper-cased before comparing. Every
    ''' item must be a String, because the loop variable is typed String.
    ''' </summary>
    Public Function Includes(ByRef ComBox As ComboBox, ByVal FndStr As String) As Boolean
        Dim FndStrUpr As String = FndStr.ToUpper

        For Each ComStr As String In ComBox.Items
            If ComStr.ToUpper = FndStrUpr Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Replaces all items with the list contents, in list order. Any previous selection is lost
    ''' along with the cleared items.
    ''' </summary>
    Public Sub SetToList(ByRef CboBox As ComboBox, ByVal StrLst As List(Of String))

        CboBox.Items.Clear()
        CboBox.Items.AddRange(StrLst.ToArray)

    End Sub

    ''' <summary>
    ''' Selecting each index in turn only has an effect on a ListBox whose SelectionMode allows more
    ''' than one selection.
    ''' </summary>
    Public Sub SelectAll(ByRef LstBox As ListBox)

        For Cnt = 0 To LstBox.Items.Count - 1 Step 1
            LstBox.SetSelected(Cnt, True)
        Next

    End Sub

    ''' <summary>
    ''' Flips each item's selection individually, so after the call the selected and unselected sets
    ''' have swapped.
    ''' </summary>
    Public Sub SelectInvert(ByRef LstBox As ListBox)

        For Cnt = 0 To LstBox.Items.Count - 1 Step 1
            LstBox.SetSelected(Cnt, Not (LstBox.GetSelected(Cnt)))
        Next

    End Sub

    Public Sub SelectNone(ByRef LstBox As ListBox)

        For Cnt = 0 To LstBox.Items.Count - 1 Step 1
            LstBox.SetSelected(Cnt, False)
        Next

    End Sub

    ''' <summary>
    ''' Same replace-all behaviour as the ComboBox overload, applied to a ListBox.
    ''' </summary>
    Public Sub SetToList(ByRef LstBox As ListBox, ByVal StrLst As List(Of String))

        LstBox.Items.Clear()
        LstBox.Items.AddRange(StrLst.ToArray)

    End Sub

    ''' <summary>
    ''' Sets the bar to NewVal by first moving it one step higher and then back down. Windows draws
    ''' a decrease at once, while an increase is animated, so the bar shows the new position without
    ''' lag. NewVal must lie within Minimum and Maximum, or setting Value throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    <Extension()> Public Sub SetValue(ByRef PrgBar As ProgressBar, ByVal NewVal As Integer)

        ' At the top of the range there is no higher value available, so Maximum is raised by one
        ' for the overshoot. For example, with Maximum 100 and NewVal 100, Maximum goes to 101,
        ' Value goes to 101, and Maximum goes back to 100, which pulls Value down to 100.
        If NewVal = PrgBar.Maximum Then
            PrgBar.Maximum = NewVal + 1
            PrgBar.Value = NewVal + 1
            PrgBar.Maximum = NewVal
        Else
            PrgBar.Value = NewVal + 1
        End If

        ' The final step down to NewVal is the one that is drawn immediately.
        PrgBar.Value = NewVal

    End Sub

    ''' <summary>
    ''' Hides each control in the given row, one column at a time. Empty cells return Nothing and
    ''' are skipped. The row's height is not changed, so the space stays in the layout.
    ''' </summary>
    Public Sub HideRow(ByRef TblLyo As TableLayoutPanel, ByVal RowInd As Integer)

        For ColInd = 0 To TblLyo.ColumnCount - 1 Step 1
            Dim HidCtl As Control = TblLyo.GetControlFromPosition(ColInd, RowInd)
            If HidCtl IsNot Nothing Then HidCtl.Visible = False
        Next

    End Sub

    ''' <summary>
    ''' Calls HideRow once for each index in the list. Repeated indexes simply hide the same
    ''' controls again.
    ''' </summary>
    Public Sub HideRows(ByRef TblLyo As TableLayoutPanel, ByVal RowLst As List(Of Integer))

        For Each Rowind As Integer In RowLst
            GenForms.HideRow(TblLyo, Rowind)
        Next

    End Sub

    ''' <summary>
    ''' ToolStripComboBox overload of SetToList, with the same clear-then-add behaviour.
    ''' </summary>
    Public Sub SetToList(ByRef LstBox As ToolStripComboBox, ByVal StrLst As List(Of String))

        LstBox.Items.Clear()
        LstBox.Items.AddRange(StrLst.ToArray)

    End Sub

    ''' <summary>
    ''' Same overshoot-and-step-back sequence as the ProgressBar overload, for a ProgressBar hosted
    ''' in a tool strip.
    ''' </summary>
    <Extension()> Public Sub SetValue(ByRef PrgBar As ToolStripProgressBar, ByVal NewVal As Integer)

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
    ''' Flattens the whole tree in depth-first pre-order, taking each root in turn, so a parent
    ''' always comes before its descendants. A tree with no nodes gives an empty list.
    ''' </summary>
    Public Function GetAllNodes(ByVal PrcTre As TreeView) As List(Of TreeNode)
        Dim NodeLst As New List(Of TreeNode)
        For Each Nod As TreeNode In PrcTre.Nodes
            NodeLst.AddRange(GetAllNodes(Nod))
        Next

        Return NodeLst
    End Function

    ''' <summary>
    ''' Returns the node itself, followed by all of its descendants in pre-order, built recursively.
    ''' It uses the function name as its result variable.
    ''' </summary>
    Public Function GetAllNodes(ByVal PrcNod As TreeNode) As List(Of TreeNode)
        GetAllNodes = New List(Of TreeNode)

        GetAllNodes.Add(PrcNod)
        For Each Nod As TreeNode In PrcNod.Nodes
            GetAllNodes.AddRange(GetAllNodes(Nod))
        Next

    End Function

    ''' <summary>
    ''' Forwards to TreeViewExt.HideCheckBox, which removes the node's state image through a window
    ''' message.
    ''' </summary>
    Public Sub HideCheckBox(ByRef PrcNod As TreeNode)

        TreeViewExt.HideCheckBox(PrcNod)

    End Sub

    ''' <summary>
    ''' Integer division rounds halves down. For example, Rectangle(10, 20, 101, 50) gives (10 + 50,
    ''' 20 + 25) = (60, 45).
    ''' </summary>
    Public Function Center(ByRef WinRec As Rectangle) As Point

        Center = New Point(WinRec.Location.X + WinRec.Size.Width \ 2,
                           WinRec.Location.Y + WinRec.Size.Height \ 2)

    End Function

    ''' <summary>
    ''' Copies the checked items into a new list in display order. Each checked item must be a
    ''' String, because the loop variable is typed String.
    ''' </summary>
    Public Function CheckedStrings(ByRef ChkBox As CheckedListBox) As List(Of String)

        CheckedStrings = New List(Of String)
        For Each ChkStr As String In ChkBox.CheckedItems
            CheckedStrings.Add(ChkStr)
        Next

    End Function

    ''' <summary>
    ''' Filter holds alternating description and pattern entries separated by "|", and FilterIndex
    ''' is 1-based. The description of the current filter therefore sits at (FilterIndex - 1) * 2.
    ''' For example, "Text|*.txt|All|*.*" with FilterIndex 2 gives index 2, which is "All".
    ''' </summary>
    <Extension()> Public Function FilterString(ByRef FilDia As SaveFileDialog) As String

        Dim FilStr As String = FilDia.Filter
        Dim FilLst As New List(Of String)(FilStr.Split("|"c))

        FilterString = FilLst((FilDia.FilterIndex - 1) * 2)

    End Function

    Public Sub MoveSplitter(ByRef PrpGrd As PropertyGrid,
                              ByVal NewPos As Integer)

        ' This reaches a non-public field and method of PropertyGrid by name through reflection.
        ' Mono's PropertyGrid has no such field: there the splitter stays where it is.
        If GetType(PropertyGrid).GetField("gridView", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) Is Nothing Then Exit Sub
        ' Reads the PropertyGrid's internal grid view object from the non-public gridView field of
        ' this instance.
        Dim view As Object = GetType(PropertyGrid).InvokeMember("gridView",
                    Reflection.BindingFlags.Instance Or
                    Reflection.BindingFlags.NonPublic Or
                    Reflection.BindingFlags.GetField, Nothing, PrpGrd, Nothing)

        ' Calls the view's non-public MoveSplitterTo method with the new position, passed as a
        ' one-element argument array.
        view.GetType().InvokeMember("MoveSplitterTo",
                                           Reflection.BindingFlags.Instance _
                                           Or Reflection.BindingFlags.NonPublic _
                                           Or Reflection.BindingFlags.InvokeMethod, Nothing, view, New Object() {NewPos})

    End Sub

    ''' <summary>
    ''' The control passed in is coloured directly, and its descendants are collected and coloured
    ''' by type below. UseBlu swaps the grey background, header and line colours for blue tones. The
    ''' foreground stays light grey in both schemes.
    ''' </summary>
    <Extension()> Public Sub SetDark(ByRef PrcFrm As Control, Optional ByVal UseBlu As Boolean = False)

        Dim BakClr As Color = Color.FromArgb(50, 50, 50)
        Dim ForClr As Color
        Dim HdrClr As Color = Color.FromArgb(96, 96, 96)
        Dim LnkClr As Color = Color.FromArgb(192, 192, 192)

        If UseBlu Then
            BakClr = Color.FromArgb(59, 68, 83)
            HdrClr = Color.FromArgb(69, 79, 97)
            LnkClr = Color.FromArgb(255, 255, 255)
        End If

        ForClr = Color.FromArgb(240, 240, 240)
        PrcFrm.BackColor = BakClr
        PrcFrm.ForeColor = ForClr

        ' Display scale factor, used below to size DataGridView rows and TabControl tabs.
        Dim WinSca As Single = GenSystem.WindowsScale

        ' CtrCol is shared module state. It must be empty before GetControls appends this
        ' control's descendants.
        CtrCol.Clear()
        GetControls(PrcFrm.Controls)

        For Each Ctl As Control In CtrCol

            Dim ContDar As Boolean = True
            ' A control whose Tag equals the string "SKIP" is left exactly as it is.
            If Not Ctl.Tag Is Nothing AndAlso Ctl.Tag.Equals("SKIP") Then ContDar = False
            If ContDar Then

                ' The branches are tested in order and IsInstanceOfType also matches subclasses,
                ' so the first matching base type wins. That is why TableLayoutPanel comes before
                ' Panel and CheckedListBox comes before ListBox. A StatusStrip is handled by the
                ' ToolStrip branch.
                If GetType(Form).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, Form)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(ToolStrip).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, ToolStrip)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                        ' Gives the strip the private renderer defined below, for blue selection
                        ' highlights and white arrows.
                        .Renderer = New ToolStripRenderer
                        ' Items are typed Object, so the colour assignments below are late-bound
                        ' and work for any item type that has those properties.
                        For Each SttItm As Object In .Items
                            With SttItm
                                .BackColor = BakClr
                                .ForeColor = ForClr
                                If TypeOf (SttItm) Is ToolStripButton Then
                                    With DirectCast(SttItm, ToolStripButton)
                                        If Not .Tag Is Nothing Then
                                            ' The dark-scheme icon is looked up as the upper-cased
                                            ' Tag plus "_LT". ResourceManager.GetObject returns
                                            ' Nothing for a missing name, which clears the item's
                                            ' image.
                                            Dim ComABS As String = .Tag.ToString.ToUpper & "_LT"
                                            .Image = My.Resources.ResourceManager.GetObject(ComABS)
                                        End If
                                    End With
                                ElseIf TypeOf (SttItm) Is ToolStripDropDownButton Then
                                    With DirectCast(SttItm, ToolStripDropDownButton)
                                        If Not .Tag Is Nothing Then
                                            Dim ComABS As String = .Tag.ToString.ToUpper & "_LT"
                                            .Image = My.Resources.ResourceManager.GetObject(ComABS)
                                        End If
                                    End With
                                ElseIf TypeOf (SttItm) Is ToolStripLabel Then
                                    With DirectCast(SttItm, ToolStripLabel)
                                        If Not .Tag Is Nothing Then
                                            Dim ComABS As String = .Tag.ToString.ToUpper & "_LT"
                                            .Image = My.Resources.ResourceManager.GetObject(ComABS)
                                        End If
                                    End With
                                ElseIf TypeOf (SttItm) Is ToolStripSplitButton Then
                                    With DirectCast(SttItm, ToolStripSplitButton)
                                        If Not .Tag Is Nothing Then
                                            Dim ComABS As String = .Tag.ToString.ToUpper & "_LT"
                                            .Image = My.Resources.ResourceManager.GetObject(ComABS)
                                        End If
                                    End With
                                End If
                            End With
                        Next
                    End With
                ElseIf GetType(TableLayoutPanel).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, TableLayoutPanel)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(DataGridView).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, DataGridView)
                        .BorderStyle = BorderStyle.Fixed3D
                        ' Turning off header visual styles is what lets the header colours below
                        ' take effect.
                        .EnableHeadersVisualStyles = False
                        .ColumnHeadersDefaultCellStyle.BackColor = HdrClr
                        .ColumnHeadersDefaultCellStyle.ForeColor = ForClr
                        .RowHeadersDefaultCellStyle.BackColor = HdrClr
                        .DefaultCellStyle.BackColor = BakClr
                        .DefaultCellStyle.ForeColor = ForClr
                        .BackgroundColor = BakClr
                        ' Heights are scaled and then converted to Integer. At a scale of 1.5, 23
                        ' * 1.5 = 34.5, which rounds to even and gives 34.
                        .RowTemplate.Height = 23 * WinSca
                        .ColumnHeadersHeight = 23 * WinSca
                        .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
                        ' Rows that already exist do not follow RowTemplate, so each one is
                        ' resized explicitly.
                        For RowInd = 0 To .Rows.Count - 1 Step 1
                            .Rows(RowInd).Height = .RowTemplate.Height
                        Next
                        ' This is set after the fixed heights, so rows can still grow to fit their
                        ' cell contents.
                        .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                        For Each DgvClo As DataGridViewColumn In DirectCast(Ctl, DataGridView).Columns
                            If GetType(DataGridViewComboBoxColumn).IsInstanceOfType(DgvClo) Then
                                With DirectCast(DgvClo, DataGridViewComboBoxColumn)
                                    .FlatStyle = FlatStyle.Flat
                                End With
                            End If
                        Next
                    End With
                ElseIf GetType(GroupBox).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, GroupBox)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(Panel).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, Panel)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(SplitContainer).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, SplitContainer)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(SplitterPanel).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, SplitterPanel)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(TabControl).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, TabControl)
                        ' Only enlarged displays change the tabs. Fixed size mode makes ItemSize
                        ' take effect. For example, at a scale of 1.25 a 100 × 20 tab becomes
                        ' 118.75 × 26.25, stored as 119 × 26.
                        If WinSca > 1 Then
                            .SizeMode = TabSizeMode.Fixed
                            Dim HorSca As Double = WinSca * 0.95
                            Dim VerSca As Double = WinSca * 1.05
                            .ItemSize = New Size(.ItemSize.Width * HorSca,
                                                 .ItemSize.Height * VerSca)
                        End If
                        ' Every page is coloured here. GetControls has also added each page to
                        ' CtrCol separately.
                        For Each TabPag As TabPage In .TabPages
                            With TabPag
                                .BackColor = BakClr
                                .ForeColor = ForClr
                                .UseVisualStyleBackColor = True
                            End With
                        Next
                    End With
                ElseIf GetType(TabPage).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, TabPage)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(Button).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, Button)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                        .FlatStyle = FlatStyle.Flat
                        If Not .Tag Is Nothing Then
                            Dim ComABS As String = .Tag.ToString.ToUpper & "_LT"
                            .Image = My.Resources.ResourceManager.GetObject(ComABS)
                        End If
                    End With
                ElseIf GetType(CheckBox).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, CheckBox)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(CheckedListBox).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, CheckedListBox)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(ComboBox).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, ComboBox)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(Label).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, Label)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(ListBox).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, ListBox)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(ListView).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, ListView)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(NumericUpDown).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, NumericUpDown)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(PictureBox).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, PictureBox)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(PropertyGrid).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, PropertyGrid)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                        .CommandsBackColor = BakClr
                        .CommandsForeColor = ForClr
                        .ViewBackColor = BakClr
                        .ViewForeColor = ForClr
                        .LineColor = ForClr
                    End With
                ElseIf GetType(RadioButton).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, RadioButton)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(RichTextBox).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, RichTextBox)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                        ' Moves the caret to the start of the text.
                        .SelectionStart = 0
                    End With
                ElseIf GetType(TextBox).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, TextBox)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(TreeView).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, TreeView)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                        .LineColor = LnkClr
                    End With
                ElseIf GetType(VScrollBar).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, VScrollBar)
                        .BackColor = BakClr
                        .ForeColor = BakClr
                    End With
                ElseIf GetType(HScrollBar).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, HScrollBar)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                ElseIf GetType(WebBrowser).IsInstanceOfType(Ctl) Then
                    With DirectCast(Ctl, WebBrowser)
                        .BackColor = BakClr
                        .ForeColor = ForClr
                    End With
                End If
            End If
        Next
        ' Empties the shared list so that it holds no references to the controls after the pass.
        CtrCol.Clear()

    End Sub

    ''' <summary>
    ''' Appends controls to CtrCol, matching on the exact runtime type name. A subclass with its own
    ''' name therefore falls to Case Else. Containers are added and then searched recursively. Known
    ''' leaf controls, TreeView and tool strips are added without searching their children.
    ''' </summary>
    Private Sub GetControls(ByVal CtlCol As Control.ControlCollection)

        For Each Ctl As Control In CtlCol

            Select Case Ctl.GetType.Name
                Case Is = "Button", "CheckBox", "CheckedListBox", "ComboBox",
                          "DateTimePicker", "Label", "LinkLabel", "ListBox",
                          "ListView", "MaskedTextBox", "MonthCalendar",
                          "NumericUpDown", "PictureBox", "ProgressBar",
                          "RadioButton", "RichTextBox", "TextBox", "WebBrowser"
                    CtrCol.Add(Ctl)

                Case Is = "FlowLayoutPanel", "GroupBox", "Panel",
                          "TableLayoutPanel"
                    CtrCol.Add(Ctl)
                    GetControls(Ctl.Controls)

                Case Is = "SplitContainer"
                    CtrCol.Add(Ctl)
                    ' The two SplitterPanels are not added themselves. Only their children are
                    ' collected.
                    GetControls(DirectCast(Ctl, SplitContainer).Panel1.Controls)
                    GetControls(DirectCast(Ctl, SplitContainer).Panel2.Controls)

                Case Is = "TabControl"
                    CtrCol.Add(Ctl)
                    ' Each TabPage is added before its own children, so it is coloured before
                    ' them.
                    For Each TbpPag As TabPage In DirectCast(Ctl, TabControl).TabPages
                        CtrCol.Add(TbpPag)
                        GetControls(TbpPag.Controls)
                    Next

                Case Is = "TreeView"
                    CtrCol.Add(Ctl)

                Case Is = "StatusStrip", "ToolStrip"
                    CtrCol.Add(Ctl)

                Case Else
                    ' Unlisted types, such as a UserControl, are added and also searched, so
                    ' controls nested inside them are reached too.
                    CtrCol.Add(Ctl)
                    GetControls(Ctl.Controls)
            End Select

        Next

    End Sub

    ''' <summary>
    ''' Selects and returns the space-delimited word at the caret. For example, with "foo bar baz"
    ''' and the caret at 5, the next space is at 7, giving "foo bar". The last space in that is at
    ''' 3, so the word is "bar" and the selection starts at 4 with length 3.
    ''' </summary>
    Public Function SelectWord(ByVal TxtBox As TextBox) As String
        Dim SelSta As Integer = TxtBox.SelectionStart
        Dim SpcInd As Integer = TxtBox.Text.IndexOf(" ", SelSta)
        Dim WrdStr As String
        Dim WrdSta As Integer = 0

        WrdStr = String.Empty
        ' When no space follows the caret, the text up to the end is used, so the caret is in the
        ' last word.
        If SpcInd <> -1 Then
            WrdStr = TxtBox.Text.Substring(0, SpcInd)
        Else
            WrdStr = TxtBox.Text
        End If

        ' With no earlier space, the word starts at 0. A caret placed on a space selects the word
        ' that ends at that space.
        If WrdStr.LastIndexOf(" ") <> -1 Then
            WrdSta = 1 + WrdStr.LastIndexOf(" ")
            WrdStr = WrdStr.Substring(1 + WrdStr.LastIndexOf(" "))
        End If

        TxtBox.SelectionStart = WrdSta
        TxtBox.SelectionLength = WrdStr.Length

        Return WrdStr
    End Function

    ''' <summary>
    ''' Renderer that SetDark gives to dark tool strips. It draws arrows in white and gives selected
    ''' buttons a blue highlight.
    ''' </summary>
    Private Class ToolStripRenderer
        Inherits ToolStripProfessionalRenderer

        Public Sub New()

            MyBase.New()

        End Sub

        Protected Overrides Sub OnRenderArrow(ByVal e As System.Windows.Forms.ToolStripArrowRenderEventArgs)

            e.ArrowColor = Color.White
            MyBase.OnRenderArrow(e)

        End Sub

        Protected Overrides Sub OnRenderButtonBackground(ByVal e As ToolStripItemRenderEventArgs)

            ' If the button is the one selected, we can paint it
            ' ourselves, otherwise just call base implementation
            If (Not e.Item.Selected) Then

                MyBase.OnRenderButtonBackground(e)
                Return

            End If

            ' The rectangle is one pixel smaller than the item, so that the outline drawn by
            ' DrawRectangle, which includes its right and bottom edges, stays inside the item.
            Dim bounds As New Rectangle(0, 0, e.Item.Size.Width - 1, e.Item.Size.Height - 1)
            ' A half-transparent fill is drawn with an opaque outline of the same blue. Both GDI
            ' objects are disposed once they have been used.
            Dim brush As New SolidBrush(Color.FromArgb(128, 45, 174, 242))
            Dim pen As New Pen(Color.FromArgb(255, 45, 174, 242))
            e.Graphics.FillRectangle(brush, bounds)
            e.Graphics.DrawRectangle(pen, bounds)
            brush.Dispose()
            pen.Dispose()

        End Sub

        Protected Overrides Sub OnRenderDropDownButtonBackground(ByVal e As ToolStripItemRenderEventArgs)

            ' If the DropDownButton is the one selected, we can paint it
            ' ourselves, otherwise just call base implementation
            If (Not e.Item.Selected) Then

                MyBase.OnRenderDropDownButtonBackground(e)
                Return

            End If

            ' Same selected-state fill and outline as for plain buttons.
            Dim bounds As New Rectangle(0, 0, e.Item.Size.Width - 1, e.Item.Size.Height - 1)
            Dim brush As New SolidBrush(Color.FromArgb(128, 45, 174, 242))
            Dim pen As New Pen(Color.FromArgb(255, 45, 174, 242))
            e.Graphics.FillRectangle(brush, bounds)
            e.Graphics.DrawRectangle(pen, bounds)
            brush.Dispose()
            pen.Dispose()

        End Sub

        ''' <summary>
        ''' e.ToolStrip is declared as ToolStrip, so this test is true for every non-null strip,
        ''' including drop-downs and status strips. The base border is therefore not drawn for them.
        ''' </summary>
        Protected Overrides Sub OnRenderToolStripBorder(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)

            ' The Border is painted only if the drawing is not on a ToolStrip control
            If (TypeOf e.ToolStrip Is ToolStrip) = False Then

                MyBase.OnRenderToolStripBorder(e)

            End If

        End Sub

    End Class

    Public NotInheritable Class TreeViewExt
        ' Prevent instantiation
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Managed copy of the Win32 tree view item record, laid out in field order. CharSet.Auto
        ''' matches the Auto SendMessage declaration, so the text field uses the same encoding.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, Pack:=8, CharSet:=CharSet.Auto)> _
        Private Structure TVITEM
            Public mask As Integer
            Public hItem As IntPtr
            Public state As Integer
            Public stateMask As Integer
            <MarshalAs(UnmanagedType.LPTStr)> _
            Public lpszText As String
            Public cchTextMax As Integer
            Public iImage As Integer
            Public iSelectedImage As Integer
            Public cChildren As Integer
            Public lParam As IntPtr
        End Structure

        ''' <summary>
        ''' TVIF_STATE tells the control that only the state fields are valid. TVIS_STATEIMAGEMASK
        ''' covers bits 12 to 15, which hold the state image index used for the checkbox.
        ''' </summary>
        Private Const TVIF_STATE As Integer = 8
        Private Const TVIS_STATEIMAGEMASK As Integer = &HF000
        Private Const TV_FIRST As Integer = &H1100
        ''' <summary>
        ''' TV_FIRST + 63 gives &amp;H113F, the Unicode form of the set-item message.
        ''' </summary>
        Private Const TVM_SETITEM As Integer = TV_FIRST + 63

        Private Declare Unicode Function GetScrollPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar As Integer) As Integer

        Private Declare Unicode Function SetScrollPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar As Integer, ByVal nPos As Integer, ByVal bRedraw As Boolean) As Integer
        Private Const SB_HORZ As Integer = 0
        Private Const SB_VERT As Integer = 1

        ''' <summary>
        ''' The record is passed by reference, so it is marshalled to unmanaged memory for the call.
        ''' </summary>
        Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As TVITEM) As IntPtr

        ''' <summary>
        ''' Reads the horizontal and vertical scroll positions into X and Y. Reading Handle creates
        ''' the window if it does not exist yet.
        ''' </summary>
        Public Shared Function GetTreeViewScrollPos(ByVal treeView As TreeView) As Point
            Return New Point(GetScrollPos(treeView.Handle, SB_HORZ), GetScrollPos(treeView.Handle, SB_VERT))
        End Function

        ''' <summary>
        ''' Writes X and Y back as the horizontal and vertical scroll positions, with a redraw for
        ''' each.
        ''' </summary>
        Public Shared Sub SetTreeViewScrollPos(ByVal treeView As TreeView, ByVal scrollPosition As Point)
            SetScrollPos(treeView.Handle, SB_HORZ, scrollPosition.X, True)
            SetScrollPos(treeView.Handle, SB_VERT, scrollPosition.Y, True)
        End Sub

        ''' <summary>
        ''' Disables the checkbox of the specified node.
        ''' </summary>
        ''' <param name="node">The <see cref="TreeNode" /> to be modified.</param>
        Public Shared Sub HideCheckBox(ByVal node As TreeNode)
            ' The state and its mask are both limited to the state-image bits, and the state is
            ' set to 0, which means no state image. The checkbox is therefore no longer drawn for
            ' this node, and other state bits are untouched. The node must belong to a TreeView,
            ' because node.TreeView is dereferenced.
            Dim tvi As New TVITEM()
            tvi.hItem = node.Handle
            tvi.mask = TVIF_STATE
            tvi.stateMask = TVIS_STATEIMAGEMASK
            tvi.state = 0
            SendMessage(node.TreeView.Handle, TVM_SETITEM, IntPtr.Zero, tvi)

        End Sub


    End Class

    Public Class BetterInputBox

        ''' <summary>
        ''' Builds a fixed-layout dialog on each call. Enter and Escape map to OK and Cancel through
        ''' AcceptButton and CancelButton. The box's text is returned on OK. Cancel or closing the
        ''' dialog returns "", which a caller cannot tell apart from an empty entry.
        ''' </summary>
        Public Shared Function Show(ByVal prompt As String, Optional ByVal title As String = "", Optional ByVal defaultResponse As String = "", Optional ByVal owner As IWin32Window = Nothing) As String

            Dim dialog As New Form()
            Dim textLabel As New Label()
            Dim inputTextBox As New TextBox()
            Dim okButton As New Button()
            Dim cancelButton As New Button()

            dialog.Text = title
            dialog.ClientSize = New System.Drawing.Size(596, 160)
            dialog.FormBorderStyle = FormBorderStyle.FixedDialog
            ' CenterParent takes effect when an owner is passed. Otherwise Windows chooses the
            ' position.
            dialog.StartPosition = FormStartPosition.CenterParent
            dialog.MinimizeBox = False
            dialog.MaximizeBox = False
            dialog.AcceptButton = okButton
            dialog.CancelButton = cancelButton

            textLabel.Text = prompt
            textLabel.SetBounds(12, 12, 572, 65)
            textLabel.AutoSize = False

            inputTextBox.Text = defaultResponse
            inputTextBox.SetBounds(12, 80, 572, 23)

            okButton.Text = "OK"
            okButton.DialogResult = DialogResult.OK
            okButton.SetBounds(328, 118, 75, 28)

            cancelButton.Text = "Cancel"
            cancelButton.DialogResult = DialogResult.Cancel
            cancelButton.SetBounds(409, 118, 75, 28)

            ' The controls become children of the dialog, so disposing the dialog disposes them as
            ' well.
            dialog.Controls.AddRange(New Control() {textLabel, inputTextBox, okButton, cancelButton})

            Dim DlgRes As DialogResult

            If Not owner Is Nothing Then
                DlgRes = dialog.ShowDialog(owner)
            Else
                DlgRes = dialog.ShowDialog()
            End If

            ' The text is read before Finally disposes the dialog, because the box is not usable
            ' after disposal.
            Try
                If DlgRes = DialogResult.OK Then
                    Return inputTextBox.Text
                Else
                    Return ""
                End If
            Finally
                dialog.Dispose()
            End Try

        End Function

    End Class

End Module
