' Labels lightweight polylines with their own elevation by giving each one a complex linetype
' whose repeating text is that elevation. The polylines come either from every polyline on the
' layer chosen in SelLay or from an interactive pick, and both paths replace the shared OidLst.
' Accept reads each elevation, clears away any older linetype already using that name, writes one
' definition per elevation to a temporary .lin file, loads it and assigns it back. The dash, gap,
' text and scale settings are read from the registry on Load and saved on close.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp.GenDateTime
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.SupGenDictionary
Imports System.IO
Imports System.Text

Public Class PlcElevLabel

  ''' <summary>
  ''' Stays True until MainForm_Load has filled every control.
  ''' </summary>
  Dim IsInit As Boolean = True
  ''' <summary>
  ''' Each new selection replaces this list rather than adding to it.
  ''' </summary>
  Dim OidLst As New List(Of ObjectId)
  ''' <summary>
  ''' Help key handed to ShowHelp.
  ''' </summary>
  Dim ObjKey As String = "PlcLabElv"

  Private Sub Accept_Click(sender As Object, e As System.EventArgs) Handles Accept.Click
    ' With nothing selected no drawing change is made, but the screen is still updated and the
    ' form closes.
    If 0 < OidLst.Count Then
      SpcFrm.Enabled = False
      Dim NamLst As New List(Of String)
      SelLab.Text = "(" & OidLst.Count & ") Objects Selected"
      ' Builds the number format from the decimal count: "0" gives "0", so 12.345 becomes "12";
      ' "2" gives "0.00", so it becomes "12.35". The same format later names each linetype.
      Dim StrFlt As String = IIf(NumDec.Text = "0", "0", "0." & StrDup(GenStrings.ToInteger(NumDec.Text), "0"))
      Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
        For Each Oid As ObjectId In OidLst
          Dim Pol As Polyline = Oid.GetObject(OpenMode.ForWrite)
          Dim Elv As Double = Pol.Elevation
          GenStrings.CheckAdd(NamLst, Elv.ToString(StrFlt))
          ' Setting the polylines to Continuous first keeps them off any same-named linetype
          ' erased below; Plinegen makes the pattern run on across vertices instead of restarting
          ' at each one.
          Pol.Linetype = "Continuous"
          Pol.Plinegen = True
        Next
        Dim SldId As ObjectId = SymbolUtilityServices.GetLinetypeContinuousId(ActDbs)
        Dim LTbl As LinetypeTable = ActDbs.LinetypeTableId.GetObject(OpenMode.ForWrite, False)
        For Each RecId As ObjectId In LTbl
          Dim LTbr As LinetypeTableRecord = Trans.GetObject(RecId, OpenMode.ForWrite, False)
          If Not LTbr.IsErased Then
            ' An existing linetype whose name equals one of the new elevation names must be
            ' removed before the new definition is loaded.
            If NamLst.Contains(LTbr.Name) Then
              Dim TypLst As New List(Of TypedValue), SelFlt As SelectionFilter, SelRes As PromptSelectionResult
              TypLst.Add(New TypedValue(DxfCode.Start, "*"))
              TypLst.Add(New TypedValue(DxfCode.LinetypeName, LTbr.Name))
              SelFlt = New SelectionFilter(TypLst.ToArray) : SelRes = ActEdt.SelectAll(SelFlt)
              If SelRes.Status = PromptStatus.OK Then
                Dim OidArr() As ObjectId = SelRes.Value.GetObjectIds
                For Each Oid As ObjectId In OidArr
                  ' Every entity still using the old linetype is moved to Continuous so the record
                  ' can be erased.
                  Dim Ent As Entity = Oid.GetObject(OpenMode.ForWrite) : Ent.LinetypeId = SldId
                Next
              End If
              ' Renaming before erasing frees the elevation name for the definition loaded from
              ' the temporary file.
              LTbr.Name = DateTimeKey(Nothing) : LTbr.Erase()
            End If
          End If
        Next
        Dim LinTyp As String = Path.GetTempPath & "tempfile.lin"
        Using SWrite As New StreamWriter(LinTyp, False, Encoding.Default)
          For Each NamStr As String In NamLst
            Dim LinStr As String = ""
            ' With the defaults and name "12" this builds
            ' A,3.000,-0.135,["12",Standard,S=0.100,R=0.000,X=-0.100,Y=-0.050],-0.160. The last
            ' gap is the name length times WidVal, giving room for the text.
            LinStr &= "A," : LinStr &= RunLen.Text : LinStr &= ","
            LinStr &= "-" & GapVal.Text : LinStr &= ",[" : LinStr &= """" : LinStr &= NamStr : LinStr &= """" : LinStr &= ","
            LinStr &= StyLst.Text : LinStr &= "," : LinStr &= "S=" & SclVal.Text : LinStr &= ","
            LinStr &= "R=" & RotVal.Text : LinStr &= "," : LinStr &= "X=-" & XofVal.Text : LinStr &= ","
            LinStr &= "Y=-" & YofVal.Text : LinStr &= "]" : LinStr &= ","
            LinStr &= "-" & Format(Len(NamStr) * WidVal.Text, "0.000")

            ' Each definition is a header line, the name plus a description, followed by its
            ' pattern line.
            SWrite.WriteLine("*" & NamStr & ",-----" & NamStr & "-----") : SWrite.WriteLine(LinStr)
          Next
          SWrite.Close()
        End Using
        ' "*" loads every linetype in the file; the file is removed once loaded.
        ActDbs.LoadLineTypeFile("*", LinTyp)
        File.Delete(LinTyp)
        For Each Oid As ObjectId In OidLst
          Dim Pol As Polyline = Oid.GetObject(OpenMode.ForWrite)
          Dim Elv As Double = Pol.Elevation
          ' Re-formatting the elevation with StrFlt gives the same string the linetype was named
          ' with.
          Pol.Linetype = Elv.ToString(StrFlt)
          Pol.LinetypeScale = ToDouble(ObjScl.Text)
        Next
        Trans.Commit()
      End Using
      SpcFrm.Enabled = True
    End If
    ActEdt.UpdateScreen()
    Close()
  End Sub
  Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
    Close()
  End Sub
  ''' <summary>
  ''' Saves every setting, so the next Load restores it, whether the form closed through Accept,
  ''' Cancel or Escape.
  ''' </summary>
  Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    RegPutValue("MapWorks", "PlcLabElv", "RunLen", RunLen.Text)
    RegPutValue("MapWorks", "PlcLabElv", "ObjScl", ObjScl.Text)
    RegPutValue("MapWorks", "PlcLabElv", "GapVal", GapVal.Text)
    RegPutValue("MapWorks", "PlcLabElv", "WidVal", WidVal.Text)
    RegPutValue("MapWorks", "PlcLabElv", "SclVal", SclVal.Text)
    RegPutValue("MapWorks", "PlcLabElv", "RotVal", RotVal.Text)
    RegPutValue("MapWorks", "PlcLabElv", "XofVal", XofVal.Text)
    RegPutValue("MapWorks", "PlcLabElv", "YofVal", YofVal.Text)
    RegPutValue("MapWorks", "PlcLabElv", "StyLst", StyLst.Text)
    RegPutValue("MapWorks", "PlcLabElv", "NumDec", NumDec.Text)
  End Sub

  Private Sub MainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Escape Then Close()
  End Sub

  Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Applies the dark colours when the editor uses a dark theme.
    If DarkTheme(ActEdt) Then GenForms.SetDark(TryCast(Me, Control), AppUseBlu)
    If Not Debugger.IsAttached Then Text = "MapWorks " & Text
    ' The strings given here are the defaults used when no registry value exists.
    RunLen.Text = RegGetValue("MapWorks", "PlcLabElv", "RunLen", "3.000")
    ObjScl.Text = RegGetValue("MapWorks", "PlcLabElv", "ObjScl", "1.000")
    GapVal.Text = RegGetValue("MapWorks", "PlcLabElv", "GapVal", "0.135")
    WidVal.Text = RegGetValue("MapWorks", "PlcLabElv", "WidVal", "0.080")
    SclVal.Text = RegGetValue("MapWorks", "PlcLabElv", "SclVal", "0.100")
    RotVal.Text = RegGetValue("MapWorks", "PlcLabElv", "RotVal", "0.000")
    XofVal.Text = RegGetValue("MapWorks", "PlcLabElv", "XofVal", "0.100")
    YofVal.Text = RegGetValue("MapWorks", "PlcLabElv", "YofVal", "0.050")
    NumDec.Text = RegGetValue("MapWorks", "PlcLabElv", "NumDec", "0")
    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
      ' Fills the layer list and the text style list from the active drawing inside one
      ' transaction.
      SelLay.Items.AddRange(LayerList(ActDbs, False).ToArray)
      StyLst.Items.AddRange(KeyArray(StyleDictionary(ActDbs, False)))

      Trans.Commit()
    End Using
    Dim Ico As String = RegGetValue("MapWorks", "PlcLabElv", "StyLst", "Standard")
    ' Falls back to the first style when the saved style no longer exists in this drawing.
    If StyLst.Items.Contains(Ico) Then StyLst.Text = Ico Else StyLst.SelectedIndex = 0
    ' KeyPreview lets MainForm_KeyDown see Escape before the focused control does.
    KeyPreview = True
    IsInit = False
  End Sub

  Private Sub SelLay_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles SelLay.SelectedIndexChanged
    Dim TypLst As New List(Of TypedValue), SelFlt As SelectionFilter, SelRes As PromptSelectionResult
    ' Selects every LWPOLYLINE on the chosen layer without prompting; when none is found the
    ' previous selection is kept.
    TypLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE")) : TypLst.Add(New TypedValue(DxfCode.LayerName, SelLay.Text))
    SelFlt = New SelectionFilter(TypLst.ToArray) : SelRes = ActEdt.SelectAll(SelFlt)
    If SelRes.Status = PromptStatus.OK Then
      OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
      SelLab.Text = "(" & OidLst.Count & ") Objects Selected"
    End If
  End Sub

  Private Sub SelPol_Click(sender As Object, e As System.EventArgs) Handles SelPol.Click
    ' The form is hidden during the pick so the user can reach the drawing, then shown again.
    FormHide(ActEdt, Me, False)
    Dim TypLst As New List(Of TypedValue), SelFlt As SelectionFilter, SelRes As PromptSelectionResult
    TypLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
    EchoString(ActEdt, "DS> Select Objects ...", True)
    ' Only LWPOLYLINE entities can be picked, which keeps the Polyline casts in Accept_Click
    ' valid.
    SelFlt = New SelectionFilter(TypLst.ToArray) : SelRes = ActEdt.GetSelection(SelFlt)
    If SelRes.Status = PromptStatus.OK Then
      OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
      SelLab.Text = "(" & OidLst.Count & ") Objects Selected"
    End If
    FormShow(ActEdt, Me, False)
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As System.EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt, ObjKey)
  End Sub

End Class
