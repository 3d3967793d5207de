' Collects points from objects the user picks in the drawing, builds a TIN surface from them, and
' stores it either embedded under a name or in an external file. SrcSel_Click does the picking: it
' fills OidLst and PntLst and is the step that enables Accept. Accept_Click reads both lists,
' using the picked objects again as break lines and tagged boundaries. ExtSel_Click sets the
' target path and TinOpt, which the file save uses. Checkbox states are saved on closing and
' restored on load under the "MapWorks" section and ObjKey.
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports System.Collections.Generic
Imports System.Math
Imports System.Runtime.InteropServices

'**
Partial Public Class SurTinCreate
'**
'*************************************************************
'*************************************************************
'**
    Private TinOpt As Integer
'**
    Private OidLst As List(Of ObjectId)
    ''' <summary>
    ''' Starts empty and is replaced as a whole by each successful selection, so Accept always uses
    ''' the latest pick.
    ''' </summary>
    Private PntLst As New List(Of Point3d)
    Private MinPnt As Point3d, MaxPnt As Point3d
'**
    Private ObjKey As String = "SurTinMak"
'**
'*************************************************************
'*************************************************************
'**
    Private Sub Accept_Click(ByVal sender As Object,
ByVal e As System.EventArgs) Handles Accept.Click
'**
'** Start Transaction
'**
        Using Trans As Transaction =
ActDbs.TransactionManager.StartTransaction
'**
            ModelSpace(ActDbs, OpenMode.ForWrite)
'**
            Dim TinObj As New TinSurface
'**
            TinObj.Description = TinDes.Text
'**
            TinObj.SetPoints(PntLst)
            ' Points are set and the surface built before break lines and boundaries are applied,
            ' and SetEdges runs after both.
            TinObj.Build(True)
            If AppBrk.Checked = True Then
                ' The same picked objects that supplied the points also serve as break line
                ' sources.
                TinObj.ApplyBreakLines(OidLst, "")
            End If
            If AppBnd.Checked = True Then
                ' Only the picked objects carrying the DSMW_BOUNDTAG tagged data are passed as
                ' boundaries.
                TinObj.ApplyBoundaries(OidLst.GetTaggedData("DSMW_BOUNDTAG", ""), False)
            End If
            TinObj.SetEdges()
'**
            If StoEmb.Checked = True Then
                ' EmbNam defaults to a date-time key set on load, so a fresh name is offered each
                ' time the form opens.
                TinObj.SaveTin(EmbNam.Text)
            ElseIf StoExt.Checked = True Then
                ' TinOpt is 0 for non-STL, 1 for ASCII STL and 2 for binary STL. If the path was
                ' typed rather than picked through ExtSel, it keeps its last value, initially 0.
                If TinObj.SaveFile(ExtFil.Text, TinOpt) = True Then
                    ' The link is written only after the file save reports success.
                    If LnkExt.Checked = True Then
                        TinObj.SaveLink(ExtFil.Text)
                    End If
                Else
                    ' A failed write still lets the transaction commit and the form close.
                    MsgBox("Error Writing TIN File", MsgBoxStyle.Exclamation, Me.Text)
                End If
            End If
'**
            Trans.Commit()
'**
            Application.SetSystemVariable(
"USERS4", "Surfaces") '** TIN File Generated
'**
        End Using
'**
        Me.Close()
    End Sub
'**
'***********************************************************************************
'***********************************************************************************
'**
    Private Sub Cancel_Click(ByVal sender As Object,
ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
'**
'***********************************************************************************
'***********************************************************************************
'**
    Private Sub ExtSel_Click(ByVal sender As Object,
ByVal e As System.EventArgs) Handles ExtSel.Click
'**
'** Get File Name
'**
        Using SavFil As New SaveFileDialog
        SavFil.Filter = ExtFilters(TinExportFilters)
        SavFil.Title = "Specify Target File"
        ' An existing file can be chosen without a confirmation prompt.
        SavFil.OverwritePrompt = False
        SavFil.DefaultExt = "mst"
'**
        If SavFil.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ExtFil.Text = SavFil.FileName
            TinOpt = 0
'**
'** STL - Resolve ASCII or BINARY
'**
            If IO.Path.GetExtension(ExtFil.Text).ToUpper = ".STL" Then
                ' Filter holds description and pattern pairs split by "|", and FilterIndex is
                ' 1-based, so entry n's description sits at index (n-1)*2. With FilterIndex 3,
                ' element 4 is read, and if it contains "BINARY", TinOpt becomes 2.
                If SavFil.Filter.Split("|"c)((SavFil.FilterIndex - 1) * 2).ToUpper.Contains("BINARY") = True Then
                    TinOpt = 2
                Else
                    TinOpt = 1
                End If
            End If
'**
        End If
        End Using
'**
    End Sub
'**
'***********************************************************************************
'***********************************************************************************
'**
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
'**
        Const SecNam As String = "MapWorks"
'**
        RegPutValue(SecNam, ObjKey, "IgnZer", IgnZer.Checked)
        ' Saved here so that MainForm_Load restores the same choices next time.
        RegPutValue(SecNam, ObjKey, "AppBnd", AppBnd.Checked)
        RegPutValue(SecNam, ObjKey, "AppBrk", AppBrk.Checked)
        RegPutValue(SecNam, ObjKey, "StoEmb", StoEmb.Checked)
        RegPutValue(SecNam, ObjKey, "StoExt", StoExt.Checked)
'**
    End Sub
'**
'***********************************************************************************
'***********************************************************************************
'**
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
'**
        Const SecNam As String = "MapWorks"
'**
        If DarkTheme(ActEdt) = True Then
            GenForms.SetDark(Me, AppUseBlu)
        End If
'**
        If Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If
'**
        IgnZer.Checked = RegGetValue(SecNam, ObjKey, "IgnZer", True)
        ' The last argument is the value used when nothing has been stored yet.
        AppBnd.Checked = RegGetValue(SecNam, ObjKey, "AppBnd", True)
        AppBrk.Checked = RegGetValue(SecNam, ObjKey, "AppBrk", True)
        StoEmb.Checked = RegGetValue(SecNam, ObjKey, "StoEmb", True)
        StoExt.Checked = RegGetValue(SecNam, ObjKey, "StoExt", False)
        EmbNam.Text = DateTimeKey(Nothing)
        Me.Cancel.Focus()
'**
    End Sub
'**
'***********************************************************************************
'***********************************************************************************
'**
    Private Sub SrcSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SrcSel.Click
        ' The form is hidden so the user can pick in the drawing. It is shown again at the end
        ' whether or not the selection succeeds.
        FormHide(ActEdt, Me, False)
'**
        Dim TypLst As New List(Of TypedValue)
'**
        TypLst.Add(New TypedValue(DxfCode.Start, "*"))
'**
        EchoString(ActEdt, "DS> Select Surface Objects ...", True)
'**
        Dim SelFil As New SelectionFilter(TypLst.ToArray)
        ' A start filter of "*" matches every entity type.
        Dim PSRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
'**
        If PSRes.Status = PromptStatus.OK Then
            Dim PtsLst As New List(Of Point3d)
            ' A cancelled selection skips this block and leaves the earlier lists and Accept state
            ' unchanged.
            OidLst = New List(Of ObjectId)(PSRes.Value.GetObjectIds)
            ProgressInit(ActEdt, "Evaluating", OidLst.Count)
            ' The transaction is used only for reading and is never committed.
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each Oid As ObjectId In OidLst
                    Dim TmpEnt As Entity = Oid.GetObject(OpenMode.ForRead)
                    PtsLst.AddRange(TmpEnt.Points(New PointParms(-1)))
                    ProgressBump(ActEdt)
                Next
            End Using
            ProgressStop(ActEdt)
            ' Duplicates are purged first and zero points second, so the reported count reflects
            ' both purges.
            PtsLst.PurgeDups(False)
            If IgnZer.Checked = True Then
                PtsLst.PurgeZero()
            End If
            ' PntLst receives a fresh list built from the purged points.
            PntLst = New List(Of Point3d)(PtsLst)
            SrcRes.Text = "(" & PntLst.Count.ToString & ") Points Extracted"
            Dim ResExt As Extents3d = PtsLst.Extents()
            MinPnt = ResExt.MinPoint
            MaxPnt = ResExt.MaxPoint
            Me.Accept.Enabled = True
        End If
'**
        FormShow(ActEdt, Me, False)
    End Sub
'**
'***********************************************************************************
'***********************************************************************************
'**
    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
'**
'***********************************************************************************
'***********************************************************************************
'**
    Private Sub StoMth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StoEmb.CheckedChanged, StoExt.CheckedChanged
        ' Handles both storage checkboxes, so each control follows whichever storage method is
        ' checked.
        EmbNam.Enabled = StoEmb.Checked
        ExtFil.Enabled = StoExt.Checked
        ExtSel.Enabled = StoExt.Checked
        LnkExt.Enabled = StoExt.Checked
        ' Disabled path fields get the control background so they look inactive.
        ExtFil.BackColor = IIf(StoExt.Checked, SystemColors.Window, SystemColors.Control)
    End Sub
'**
'***********************************************************************************
'***********************************************************************************
'**
End Class
'**
