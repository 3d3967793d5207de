' Designs a pad from a closed polyline against a chosen surface and draws the result into model
' space. Settings are restored from the registry on load and saved back on every close.
' Accept_Click asks for the pad polyline, loads the dialog values into the shared PadBuilder and
' runs Initialize, BuildVectors, ProjectVectors and BuildBoundary in that order. It then
' optionally drags the pad with a jig that changes the same builder. Finally it reads the
' builder's vectors, boundary and triangles to draw lines or faces, and reports volumes.
Imports MapWorks
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Collections.Generic
Imports DotNetSupp
Namespace Global.MapWorks
Public Class SurPadDesign

#Region "Local Variables"

  ''' <summary>
  ''' Stays True while the form loads, so restoring UseUni from the registry does not trigger the
  ''' slope reset in UseUni_SelectedIndexChanged and overwrite the restored slopes.
  ''' </summary>
  Private IsInit As Boolean = True
  ''' <summary>
  ''' Used as the registry subkey for every saved setting and as the help topic key.
  ''' </summary>
  Private ObjKey As String = "SurPadDes"
  ''' <summary>
  ''' One builder per dialog: Accept_Click configures and runs it, the jig moves it, and DrawLines
  ''' reads its pad base directly.
  ''' </summary>
  Private BldObj As PadBuilder = New PadBuilder

#End Region

#Region "Local Event Procedures"

  Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
    ' With no valid surface name a message box is shown and the form stays open.
    If GenStrings.IsValid(SurNam.Text) Then 'Get Surface Name
      ' The form is hidden so the user can pick in the drawing.
      SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
      Dim Opts As New PromptEntityOptions(vbLf & "DS> Pad Object:")
      '
      Opts.SetRejectMessage(vbLf & "DS> Selection Error !")
      ' The True flag matches these polyline classes exactly, so derived types are rejected.
      Opts.AddAllowedClass(GetType(Polyline), True)
      Opts.AddAllowedClass(GetType(Polyline2d), True)
      Opts.AddAllowedClass(GetType(Polyline3d), True)
      Dim PdoRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(Opts)
      ' On any non-OK pick nothing is built and the form still closes below.
      If PdoRes.Status = PromptStatus.OK Then
        BldObj.AngSpc = GenStrings.ToDouble(AngSpc.Text) 'Set Builder Values 
        ' Each slope becomes a rise-per-run factor. Degree 45 gives tan(45°) = 1.0, Percent 100
        ' gives 100 / 100 = 1.0, and Ratio "1:2" gives 2 / 1 = 2.0, the second number over the
        ' first.
        Select Case UseUni.Text
          Case "Degree"
            BldObj.CutFac = Math.Tan(GenMath.Deg2Rad(CutSlp.Text))
            BldObj.FilFac = Math.Tan(GenMath.Deg2Rad(FilSlp.Text))
          Case "Percent"
            ' The text is converted to Double implicitly before the division.
            BldObj.CutFac = CutSlp.Text / 100.0
            BldObj.FilFac = FilSlp.Text / 100.0
          Case "Ratio"
            Dim StrLst As List(Of String) = New List(Of String)(CutSlp.Text.Split(":"))
            BldObj.CutFac = StrLst(1) / StrLst(0)
            StrLst = New List(Of String)(FilSlp.Text.Split(":"))
            BldObj.FilFac = StrLst(1) / StrLst(0)
        End Select
        BldObj.LinSpc = GenStrings.ToDouble(LinSpc.Text)
        BldObj.VecLen = GenStrings.ToDouble(VecLen.Text)
        BldObj.SurNam = SurNam.Text
        'Get Polygon Base Points
        Dim GetLyr As ObjectId, SetLyr As ObjectId
        Dim DoRun As Boolean = False
        Dim PadPnts As New List(Of Point3d)
        ' The transaction only reads the pad entity and runs the builder, and it is committed
        ' whether or not the pad is closed.
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
          Dim PdoEnt As Entity = PdoRes.ObjectId.GetObject(OpenMode.ForRead)
          ' Only a closed pad is processed; otherwise DoRun stays False and nothing after this
          ' point is drawn or reported.
          If SupExtEntity.IsClosed(PdoEnt) Then
            PadPnts = Vertex3dList.Points(GenFigures.GetData(PdoEnt))
            ' The layer name is the surface name plus "-FACES". It is used only for the ground
            ' triangles drawn at the end.
            SetLyr = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, SurNam.Text & "-FACES", -1)
            ' Finish faces go on the pad's own layer.
            GetLyr = PdoEnt.LayerId
            ' The order matters: vectors need the initialized base, projection needs the vectors,
            ' and the boundary needs the projected vectors.
            BldObj.Initialize(PadPnts) 'Initialize Builder
            BldObj.BuildVectors() 'Build Vectors
            BldObj.ProjectVectors() 'Project Vectors
            BldObj.BuildBoundary()
            DoRun = True
          Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Selected Pad Object Is Not Closed !!!", True)
          End If
          Trans.Commit()
        End Using
        If DoRun Then
          '
          'Interactive Mode
          '
          Dim DoRes As Boolean = False
          Dim PdoPnt As Point3d = Nothing
          ' In non-interactive mode the unmoved base is used for output.
          Dim FacPnt As List(Of Point3d) = BldObj.GetPadBase()
          If Not IntMod.Checked Then DoRes = True
          If IntMod.Checked Then
            Dim PdoJig As SurPadDesJig = New SurPadDesJig
            PdoJig.CalVol = True 'Always Calculate Volumes
            PdoJig.SurNam = SurNam.Text
            PdoJig.DrwCol = GenStrings.ToInteger(DrgCol.Text)
            PdoPnt = PdoRes.PickedPoint
            ' The jig starts at the picked point and works on BldObj itself, so all later getters
            ' return the dragged state.
            Dim JigRes As PromptResult = PdoJig.DragMe(PdoPnt, BldObj)
            ' If the jig is cancelled, DoRes stays False and nothing is drawn, but the volume
            ' report below still runs.
            If JigRes.Status = PromptStatus.OK Then
              FacPnt = BldObj.GetPadBase() 'Get Moved Base for output
              DoRes = True
            End If
            SupExtEditor.SetStatus(SupExtEditor.ActEdt, "")
          End If
          '
          'Draw Vectors
          '
          If DoRes Then
            ' Lines take precedence over finish faces; DrawOptionChange also disables the surface
            ' option while lines are selected.
            If DrwLin.Checked Then
              Dim VecLst As List(Of Segment) = BldObj.GetVectors()
              Dim BndLst As List(Of Point3d) = BldObj.GetBoundary
              ' DrawLines also erases the original pad polyline.
              DrawLines(FacPnt, VecLst, BndLst, PdoRes.ObjectId)
            ElseIf DrwFac.Checked Then
              Dim SupLst As List(Of Triangle) = BldObj.GetFinishTri
              DrawFaces(SupLst, GetLyr)
            End If
            '
            'Draw Surface
            '
            If DrwSur.Checked Then
              Dim SupLst As List(Of Triangle) = BldObj.GetGroundTri
              DrawFaces(SupLst, SetLyr)
            End If
          End If
          '
          'Calculate Volumes
          '
          If (CalVol.Checked And SupExtPoint3d.IsClosed(FacPnt)) Then
            Dim ResTxt As String = vbCrLf
            Dim ObjExt As Extents3d = SupExtPoint3d.Extents(FacPnt)
            ResTxt += StrDup(30, "=") + vbCrLf
            ResTxt += "MinElv: " + ObjExt.MinPoint.Z.ToString("0.0") + vbCrLf
            ResTxt += "MaxElv: " + ObjExt.MaxPoint.Z.ToString("0.0")
            Dim VolDic As Dictionary(Of String, String) = BldObj.CalcVolumes
            For Each KeyPair As KeyValuePair(Of String, String) In VolDic
              ResTxt += IIf(GenStrings.IsValid(ResTxt), vbCrLf, "") + KeyPair.Key + ": " + KeyPair.Value
            Next
            SupExtEditor.EchoString(SupExtEditor.ActEdt, ResTxt, True)
          End If
        End If
      End If
      ' Reached after success, cancel, or an open pad alike.
      Me.Close()
    Else
      MsgBox("No Surface Selected", vbExclamation, Text)
    End If
  End Sub

  Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
    ' Dropping the builder leaves nothing to draw when the form closes.
    BldObj = Nothing
    Me.Close()
  End Sub

  ''' <summary>
  ''' Shared handler for both draw options; Load also calls it with Nothing to set the initial
  ''' enabled state.
  ''' </summary>
  Private Sub DrawOptionChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrwFac.CheckedChanged, DrwLin.CheckedChanged
    If DrwLin.Checked Then
      DrwSur.Checked = False
      DrwSur.Enabled = False
    Else
      DrwSur.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' Every close, Cancel included, saves the current control values, and the next Load reads them
  ''' back.
  ''' </summary>
  Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "VecLen", VecLen.Text)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "LinSpc", LinSpc.Text)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "AngSpc", AngSpc.Text)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "CutSlp", CutSlp.Text)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "FilSlp", FilSlp.Text)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "UseUni", UseUni.Text)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "DrwFac", DrwFac.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "DrwLin", DrwLin.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "DrwSur", DrwSur.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "IntMod", IntMod.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "CalVol", CalVol.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "GrpRes", GrpRes.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "DrgCol", DrgCol.Text)
  End Sub

  Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
    ' The title gets a prefix only when no debugger is attached.
    If (Not (Debugger.IsAttached)) Then Me.Text = "TaltaZa " + Text
    UseUni.Items.AddRange(New String() {"Degree", "Percent", "Ratio"})
    ' The third argument is the default used when no value has been saved yet.
    VecLen.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "VecLen", "50.0")
    LinSpc.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "LinSpc", "5.0")
    AngSpc.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "AngSpc", "10.0")
    ' The default slopes of 100.0 match the default unit Percent, which gives factor 1.0.
    CutSlp.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "CutSlp", "100.0")
    FilSlp.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "FilSlp", "100.0")
    UseUni.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "UseUni", "Percent")
    DrwFac.Checked = CBool(GenRegistry.RegGetValue("TaltaZa", ObjKey, "DrwFac", False))
    DrwLin.Checked = CBool(GenRegistry.RegGetValue("TaltaZa", ObjKey, "DrwLin", True))
    DrwSur.Checked = CBool(GenRegistry.RegGetValue("TaltaZa", ObjKey, "DrwSur", False))
    IntMod.Checked = CBool(GenRegistry.RegGetValue("TaltaZa", ObjKey, "IntMod", False))
    CalVol.Checked = CBool(GenRegistry.RegGetValue("TaltaZa", ObjKey, "CalVol", False))
    GrpRes.Checked = CBool(GenRegistry.RegGetValue("TaltaZa", ObjKey, "GrpRes", True))
    ' These are the color index choices passed to the jig as its drag color.
    For ColInd As Integer = 1 To 255
      DrgCol.Items.Add(ColInd)
    Next
    DrgCol.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "DrgCol", "8")
    ' The transaction wraps the read of the surface name dictionary.
    Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
      SurNam.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict()))
      If (SurNam.Items.Count > 0) Then
        SurNam.Text = SurNam.Items(0)
      Else
        ' With no surfaces there is nothing to design against, so Accept is disabled.
        Accept.Enabled = False
      End If
      If (SurNam.Items.Count > 0) Then
        ' A surface named like the drawing file, without extension, is preselected when one
        ' exists.
        Dim ExtNam As String = System.IO.Path.GetFileNameWithoutExtension(SupExtDatabase.ActDbs.Filename)
        If (SurNam.Items.Contains(ExtNam)) Then
          SurNam.Text = ExtNam
        Else
          SurNam.SelectedIndex = 0
        End If
      End If
    End Using
    '
    'Misc
    '
    DrawOptionChange(Nothing, Nothing)
    ' From here on, changing the unit resets the slopes.
    IsInit = False
    Accept.Focus()
  End Sub

  Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
  End Sub

  Private Sub UseUni_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UseUni.SelectedIndexChanged
    ' All three defaults give the same factor of 1.0, so switching units keeps the slope equal.
    If IsInit = False Then
      Select Case UseUni.Text
        Case "Degree"
          CutSlp.Text = "45.0"
          FilSlp.Text = "45.0"
        Case "Percent"
          CutSlp.Text = "100.0"
          FilSlp.Text = "100.0"
        Case "Ratio"
          CutSlp.Text = "1:1"
          FilSlp.Text = "1:1"
      End Select
    End If
  End Sub

#End Region

#Region "Local Procedures"

  ''' <summary>
  ''' Draws the pad base, each vector as a two-point 3D polyline, and the finish boundary, all
  ''' within one transaction. Every entity copies the pad's properties. The entities are optionally
  ''' grouped, and the pad is then erased.
  ''' </summary>
  Private Sub DrawLines(ByVal PadLst As List(Of Point3d), ByVal VecLst As List(Of Segment), ByVal BndLst As List(Of Point3d), ByVal PadOid As ObjectId)
    Dim LinOid As List(Of ObjectId) = New List(Of ObjectId)
    Dim DatKey As String = GenDateTime.DateTimeKey(Nothing)
    '
    Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      Dim PadEnt As Entity = PadOid.GetObject(OpenMode.ForWrite)
      '
      'Base Points
      '
      If (Not PadLst Is Nothing) Then
        ' The base is drawn from the builder's current pad base; PadLst only decides whether it is
        ' drawn at all.
        Dim PadLin As Polyline = SupExtPoint3d.ToPolyline(BldObj.GetPadBase)
        PadLin.SetPropertiesFrom(PadEnt)
        BlkRec.AppendEntity(PadLin)
        Trans.AddNewlyCreatedDBObject(PadLin, True)
        LinOid.Add(PadLin.ObjectId)
      End If
      '
      'Veiw Lines
      '
      For Each Vector As Segment In VecLst
        Dim TmpCol As List(Of Point3d) = New List(Of Point3d)({Vector.BegPnt, Vector.EndPnt})
        Using VecLin As Polyline3d = New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(TmpCol), False)
          VecLin.SetPropertiesFrom(PadEnt)
          BlkRec.AppendEntity(VecLin)
          Trans.AddNewlyCreatedDBObject(VecLin, True)
          LinOid.Add(VecLin.ObjectId)
        End Using
      Next
      '
      'Finish Boundary
      '
      Using EndLin As Polyline3d = New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(BndLst), SupExtPoint3d.IsClosed(BndLst))
        EndLin.SetPropertiesFrom(PadEnt)
        BlkRec.AppendEntity(EndLin)
        Trans.AddNewlyCreatedDBObject(EndLin, True)
        LinOid.Add(EndLin.ObjectId)
      End Using
      '
      'Grouping
      '
      If GrpRes.Checked Then
        ' The group is stored under a timestamp key, so each run adds a new selectable group.
        Dim GrpDic As DBDictionary = CType(SupExtDatabase.ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
        Dim NewGrp As Group = New Group("Added: " + Format(Now, ""), True)
        GrpDic.SetAt(DatKey, NewGrp)
        SupExtEditor.ActTrn.AddNewlyCreatedDBObject(NewGrp, True)
        NewGrp.Append(SupExtObjectId.ToCollection(LinOid))
      End If
      '
      'Get Rid Of The Pad
      '
      If (Not PadLst Is Nothing) Then PadEnt.Erase()
      Trans.Commit()
    End Using
  End Sub

  ''' <summary>
  ''' Adds one 3D face per triangle on the given layer, then optionally groups all of them under a
  ''' timestamp key.
  ''' </summary>
  Private Sub DrawFaces(ByVal TriLst As List(Of Triangle), ByVal LayOid As ObjectId)
    Dim FacOid As List(Of ObjectId) = New List(Of ObjectId)
    Dim DatKey As String = GenDateTime.DateTimeKey(Nothing)
    '
    Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      For Each Triangle As Triangle In TriLst
        Dim FacEnt As Face = New Face
        FacEnt.SetDatabaseDefaults()
        FacEnt.SetVertexAt(0, Triangle.PointA)
        FacEnt.SetVertexAt(1, Triangle.PointB)
        FacEnt.SetVertexAt(2, Triangle.PointC)
        ' A face has four corners, so repeating corner A collapses it into a triangle.
        FacEnt.SetVertexAt(3, Triangle.PointA)
        ' Color index 256 is ByLayer, so the faces take the color of their layer.
        FacEnt.ColorIndex = 256
        ' An invalid layer id leaves the face on the database default layer.
        If LayOid.IsValid Then FacEnt.LayerId = LayOid
        BlkRec.AppendEntity(FacEnt)
        Trans.AddNewlyCreatedDBObject(FacEnt, True)
        FacOid.Add(FacEnt.ObjectId)
      Next
      '
      'Grouping
      '
      If GrpRes.Checked Then
        Dim GrpDic As DBDictionary = CType(SupExtDatabase.ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
        Dim NewGrp As Group = New Group("Added: " + Format(Now, ""), True)
        GrpDic.SetAt(DatKey, NewGrp)
        SupExtEditor.ActTrn.AddNewlyCreatedDBObject(NewGrp, True)
        NewGrp.Append(SupExtObjectId.ToCollection(FacOid))
      End If
      Trans.Commit()
    End Using
  End Sub

#End Region

End Class
End Namespace
