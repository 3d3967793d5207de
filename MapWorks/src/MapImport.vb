' Imports map files listed in a grid into model space of the active drawing, one layer per file,
' inside a single transaction that is committed only after every row is processed. The grid is
' filled by the open-file toolbar button. Its coordinate-system column can be reassigned before
' import. An optional rectangular limit keeps only entities with a point inside it. Imported point
' objects carrying recognised extended data are converted into survey points and the original
' points are erased. Toolbar toggle states persist in the registry between sessions.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Class MapImport

  Private ObjKey As String = "MapFilImp"

  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

    ' Grid columns are read by index throughout: 0 file name, 1 layer name, 2 coordinate-system
    ' record, 3 folder path.
    If PrcGrd.RowCount > 0 Then

      Dim AllExt As New Extents3d
      Dim LimExt As New Extents3d

      ' The limit box is used only when all four corner fields are filled. If any is blank the
      ' option is switched off, and the whole file is imported unfiltered.
      If LimApp.Checked Then
        If Not LimLlx.Text = "" And Not LimLly.Text = "" And Not LimUrx.Text = "" And Not LimUry.Text = "" Then
          If Not (IsNumeric(LimLlx.Text) And IsNumeric(LimLly.Text) And IsNumeric(LimUrx.Text) And IsNumeric(LimUry.Text)) Then
            MsgBox("Limit corners must be numeric.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
          End If
          Dim LL As New Point3d(CDbl(LimLlx.Text), CDbl(LimLly.Text), 0)
          Dim UR As New Point3d(CDbl(LimUrx.Text), CDbl(LimUry.Text), 0)
          ' Extents3d is built from the typed corners as given, so the lower-left fields are
          ' expected to hold the smaller values; the pick button always fills them that way.
          LimExt = New Extents3d(LL, UR)
        Else
          LimApp.Checked = False
        End If
      End If

      Dim AcadDb As Database = Application.DocumentManager.MdiActiveDocument.Database
      Using AcTrn As Transaction = AcadDb.TransactionManager.StartTransaction
        Using AcBlk As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
          Dim ProjCode As String = ""
          ' ProjCode stays empty when the form load found no drawing projection, which disables
          ' every coordinate transformation below.
          If TbrSys.Enabled Then ProjCode = Project.DwgCodeGet()
          For I = 0 To PrcGrd.RowCount - 1
            StaLbl.Text = "Processing: " & PrcGrd.Item(0, I).Value
            DoEvents()
            ' The folder column ends with a backslash, added when rows are created, so plain
            ' concatenation yields a full path.
            Dim Fn As String = CStr(PrcGrd.Item(3, I).Value) & CStr(PrcGrd.Item(0, I).Value)
            Dim LayerName As String = CStr(PrcGrd.Item(1, I).Value)
            Dim CrdSysRec As String = CStr(PrcGrd.Item(2, I).Value)
            ' Each file gets its own layer, named from the grid's layer column, which defaults to
            ' the file name without extension.
            Dim LayerId As ObjectId = SupExtDatabase.LayerAdd(AcadDb, LayerName, -1)
            Dim CadFile As New MapFile With {.LayerId = LayerId, .Extended = TbrInf.Checked}
            CadFile.Import(Fn, False)
            If CadFile.IsValid = True Then
              Dim Ext As New Extents3d
              Dim ObjIdLst As New List(Of ObjectId)
              If Not LimApp.Checked Then
                AppSupport.AppUpdAct = True
                For Each CadEnt As Entity In CadFile.Entities
                  Ext.AddExtents(CadEnt.GeometricExtents)
                  AcBlk.AppendEntity(CadEnt)
                  AcTrn.AddNewlyCreatedDBObject(CadEnt, True)
                  ObjIdLst.Add(CadEnt.ObjectId)
                Next
                AppSupport.AppUpdAct = False
              Else
                ' The limit is entered in drawing coordinates. When the file's system differs from
                ' the drawing's, it is transformed into the file's system so the test runs against
                ' untransformed entity points.
                Dim StpExt As New Extents3d(LimExt.MinPoint, LimExt.MaxPoint)
                If GenStrings.IsValid(CrdSysRec) And GenStrings.IsValid(ProjCode) AndAlso Not CrdSysRec.ToUpper = ProjCode.ToUpper Then
                  StpExt = Project.TransformExtents(ProjCode, CrdSysRec, StpExt)
                End If
                For Each CadEnt As Entity In CadFile.Entities
                  Dim Inc As Boolean = True
                  ' Inc becomes False as soon as any one point of the entity lies inside the
                  ' limit. Such entities are the ones appended to model space; entities with no
                  ' point inside are not added.
                  For Each P As Point3d In SupExtEntity.Points(CadEnt, New PointParms)
                    If StpExt.Encloses(P, False) Then
                      Inc = False
                      Exit For
                    End If
                  Next
                  If Not Inc Then
                    Ext.AddExtents(CadEnt.GeometricExtents)
                    AcBlk.AppendEntity(CadEnt)
                    AcTrn.AddNewlyCreatedDBObject(CadEnt, True)
                    ObjIdLst.Add(CadEnt.ObjectId)
                  End If
                  CadEnt.Dispose()
                Next
              End If
              ' Entities are transformed from the file's system to the drawing's after they are in
              ' the database, and their extents are transformed the same way so the zoom uses
              ' drawing coordinates.
              If GenStrings.IsValid(CrdSysRec) And GenStrings.IsValid(ProjCode) AndAlso CrdSysRec.ToUpper <> ProjCode.ToUpper Then
                Using ProjClass As New ProjectX(CrdSysRec, ProjCode)
                  ProjClass.TransformObjects(ObjIdLst)
                  ProjClass.TransformExtents(Ext)
                  AllExt.AddExtents(Ext)
                End Using
              End If
              AllExt.AddExtents(Ext)
              Dim ErsObjId As New List(Of ObjectId)
              Dim PntLst As New List(Of SurveyPoint)
              ' Extended-data keys are compared upper-cased against this list, so "Name" or
              ' "point" also qualify.
              Dim ExtKey As New List(Of String) From {"ID", "NAME", "POINT"}
              For Each ObjId As ObjectId In ObjIdLst
                Dim CadEnt As Entity = ObjId.GetObject(OpenMode.ForRead)
                If TypeOf CadEnt Is DBPoint Then
                  Dim ExtHdr As String = ""
                  Dim ExtDat As String = ""
                  Dim ExtDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(CadEnt, "DSMW_XDATA")
                  ' Only the first matching key in the dictionary's enumeration order supplies the
                  ' point identifier; later matching keys are ignored.
                  For Each Dxy As KeyValuePair(Of String, String) In ExtDic
                    If ExtKey.Contains(Dxy.Key.ToUpper) Then
                      ExtHdr = Dxy.Key
                      ExtDat = Dxy.Value
                      Exit For
                    End If
                  Next
                  If GenStrings.IsValid(ExtHdr) AndAlso GenStrings.IsValid(ExtDat) Then
                    Using Pe As DBPoint = CType(CadEnt, DBPoint)
                      Dim Pr As New SurveyPoint With {.Point = ExtDat, .Location = Pe.Position}
                      ' The raw value becomes the description only when none is set, name use is
                      ' off in the defaults, and the stored Point differs from the value it was
                      ' assigned from.
                      If GenStrings.IsInvalid(Pr.RawDescription) AndAlso Not MapDefault.PntUseNam AndAlso Not ExtDat.Equals(Pr.Point) Then
                        Pr.RawDescription = ExtDat
                      End If
                      PntLst.Add(Pr)
                      ErsObjId.Add(ObjId)
                    End Using
                  End If
                End If
              Next
              If PntLst.Count > 0 Then
                Dim Fna As String = System.IO.Path.GetFileNameWithoutExtension(Fn)
                ' A map name is passed only when a file yields more than one point. For example,
                ' three points from roads.shp are grouped under "roads", while a single point gets
                ' an empty name.
                Dim MapNam As String = CStr(IIf(PntLst.Count > 1, Fna, ""))
                Points.Add(PntLst, False, MapNam)
                ' The source DBPoints are erased only after their survey points have been added,
                ' so each converted point is not left twice in the drawing.
                SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, ErsObjId)
              End If
            End If
            CadFile = Nothing
          Next
        End Using
        StaLbl.Text = "Processing Complete !!!"
        ' Zoom runs before the commit, using the accumulated extents of every imported file.
        If TbrZom.Checked Then SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, AllExt.MinPoint, AllExt.MaxPoint, 0.05F)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Committing Transaction ... ", False)
        DoEvents()
        ' Nothing reaches the drawing until this commit. An exception earlier leaves the Using
        ' block to dispose the transaction uncommitted, which discards all files' entities.
        AcTrn.Commit()
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Committing Transaction ... Done.", True)
        DoEvents()
      End Using
      Me.Close()
    Else
      MsgBox("Nothing To Do!", MsgBoxStyle.Exclamation, Me.Text)
    End If

  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Enables or disables the limit fields, labels and pick button to match the check box. Load
  ''' calls it once to set the initial state.
  ''' </summary>
  Private Sub LimApp_Click(sender As Object, e As EventArgs) Handles LimApp.Click
    LimLb1.Enabled = LimApp.Checked
    LimLlx.Enabled = LimApp.Checked
    LimLb2.Enabled = LimApp.Checked
    LimLly.Enabled = LimApp.Checked
    LimLb3.Enabled = LimApp.Checked
    LimUrx.Enabled = LimApp.Checked
    LimLb4.Enabled = LimApp.Checked
    LimUry.Enabled = LimApp.Checked
    LimPik.Enabled = LimApp.Checked
  End Sub


  ''' <summary>
  ''' The form is hidden so the user can pick in the drawing, and shown again whether or not the
  ''' prompts succeed.
  ''' </summary>
  Private Sub LimPik_Click(sender As Object, e As EventArgs) Handles LimPik.Click
    SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
    Dim Ppo As New PromptPointOptions(vbCrLf & "DS> First Corner")
    Dim Ppr As PromptPointResult = SupExtEditor.ActEdt.GetPoint(Ppo)
    If Ppr.Status = PromptStatus.OK Then
      Dim Pco As New PromptCornerOptions(vbCrLf & "DS> Other Corner", Ppr.Value)
      Dim Pcr As PromptPointResult = SupExtEditor.ActEdt.GetCorner(Pco)
      If Pcr.Status = PromptStatus.OK Then
        ' Feeding both picks into an Extents3d puts min and max in order regardless of pick
        ' direction. For example, picks at (10,50) and (40,20) give lower-left 10.0,20.0 and
        ' upper-right 40.0,50.0.
        Dim Ent As New Extents3d
        Ent.AddPoint(Ppr.Value)
        Ent.AddPoint(Pcr.Value)
        ' Corners are written with one decimal place, so finer picked precision is rounded away.
        LimLlx.Text = Ent.MinPoint.X.ToString("0.0")
        LimLly.Text = Ent.MinPoint.Y.ToString("0.0")
        LimUrx.Text = Ent.MaxPoint.X.ToString("0.0")
        LimUry.Text = Ent.MaxPoint.Y.ToString("0.0")
      End If
    End If
    SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
  End Sub

  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Form position is saved only on products other than AutoCAD, with the Tag set to the key
    ' before the save call.
    If SupExtEditor.ProductType(SupExtEditor.ActEdt) <> SupExtEditor.ProductEnum.AutoCAD Then
      Me.Tag = Me.ObjKey
      SupExtEditor.FormSave(SupExtEditor.ActEdt, Me)
    End If
    ' Both toolbar toggles are stored under the same key used when loading, so the next session
    ' restores them.
    GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "TbrInf", TbrInf.Checked)
    GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "TbrZom", TbrZom.Checked)
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
    If SupExtEditor.ProductType(SupExtEditor.ActEdt) <> SupExtEditor.ProductEnum.AutoCAD Then
      Me.Tag = Me.ObjKey
      SupExtEditor.FormLoad(SupExtEditor.ActEdt, Me)
    End If
    If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
    ' The defaults apply on first use: extended information on, zoom after import off.
    TbrInf.Checked = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "TbrInf", True)
    TbrZom.Checked = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "TbrZom", False)
    ' The projection code is read inside a transaction, which is committed after the read.
    Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim ProjCode As String = Project.DwgCodeGet()
      If GenStrings.IsValid(ProjCode) Then
        Dim ProjRec As Project.PrjDatRec = Project.SystemDetails(ProjCode)
        Me.Text &= " - " & Project.DisplayDescription(ProjRec)
      Else
        ' Without a drawing projection the coordinate-system column is hidden and system
        ' assignment is disabled, so rows keep their detected systems but none is applied.
        PrcGrd.Columns.Item("CrdSys").Visible = False
        TbrSys.Enabled = False
      End If
      AcTrn.Commit()
    End Using
    LimApp_Click(Nothing, Nothing)
  End Sub


  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
  End Sub

  Private Sub TbrOpn_Click(sender As Object, e As EventArgs) Handles TbrOpn.Click
    Dim Dlg As New OpenFileDialog With {.Filter = GenSystem.ExtFilters(MapSupport.MapImportFilters), .Title = "Select Map Files", .Multiselect = True}
    If Dlg.ShowDialog() = DialogResult.OK Then
      For Each Fn As String In Dlg.FileNames
        Dim Pat As String = IO.Path.GetDirectoryName(Fn) & "\"
        Dim Fna As String = IO.Path.GetFileName(Fn)
        Dim Bna As String = IO.Path.GetFileNameWithoutExtension(Fn)
        ' The coordinate system is detected per file. Each selection appends rows, so the same
        ' file can be listed more than once.
        Dim Sys As String = Project.FindProjection(Fn)
        PrcGrd.Rows.Add(New Object() {Fna, Bna, Sys, Pat})
      Next
    End If
  End Sub

  Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click
    PrcGrd.Rows.Clear()
  End Sub

  Private Sub TbrSys_Click(sender As Object, e As EventArgs) Handles TbrSys.Click
    ' An empty name leaves the grid untouched. Otherwise the chosen system is written into column
    ' 2 of every selected row.
    Dim RecNam As String = Project.SelectSystem("")
    If RecNam.Length > 0 Then
      For I = 0 To PrcGrd.RowCount - 1
        If PrcGrd.Rows(I).Selected Then PrcGrd.Item(2, I).Value = RecNam
      Next
    End If
  End Sub

  Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
    ' The export buttons each hand the whole grid to a shared routine. Clipboard, file, table,
    ' browser, Excel and Word differ only in destination.
    GenDataGrid.SendToClipboard(PrcGrd)
  End Sub

  Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
    GenDataGrid.SendToExcel(PrcGrd, True)
  End Sub

  Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
    GenDataGrid.SendToBrowser(PrcGrd, "")
  End Sub

  Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
    GenDataGrid.SendToFile(PrcGrd)
  End Sub

  Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
    SupExtDataGrid.SendToTable(PrcGrd)
  End Sub

  Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
    GenDataGrid.SendToWord(PrcGrd, True)
  End Sub
End Class
