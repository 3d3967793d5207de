' Moves chosen lightweight polylines onto a major or minor layer by elevation, for example to
' split contours. Load fills both layer lists from the drawing, restores the last interval from
' the registry and keeps Accept disabled. Selecting polylines hides the form, stores the picked
' ids and enables Accept. Accept puts each stored polyline on its layer in one transaction, and
' closing saves the interval.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports SupACCtx

Public Class PlcIndexLayer

  Private LayLst As List(Of String)        'Layers Sorted by Name
  Private OidLst As New List(Of ObjectId)  'Selection

  ''' <summary>
  ''' Used both as the registry key for the saved interval and as the help topic key.
  ''' </summary>
  Private ObjKey As String = "PlcLayInd"

  Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

    Dim MajInc As Integer  'Major Intervel
    Dim MajOid As ObjectId 'Major Layer Object Id
    Dim MinOid As ObjectId 'Minor Layer Object Id

    MajInc = DotNetSupp.GenStrings.ToInteger(MajInt.Text)
    Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      MajOid = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, MajLay.Text, -1)
      MinOid = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, MinLay.Text, -1)
      For Each Loid As ObjectId In OidLst
        Dim Lpoly As Polyline = Loid.GetObject(OpenMode.ForWrite)
        ' Rounding to three decimals keeps tiny float errors from hiding a match: with interval
        ' 10, elevation 20.0004 becomes 20 and goes to the major layer, while 25 goes to minor.
        ' With interval 0 the Double Mod gives NaN, so every polyline goes to minor.
        If System.Math.Round(Lpoly.Elevation, 3) Mod MajInc = 0 Then
          Lpoly.LayerId = MajOid
        Else
          Lpoly.LayerId = MinOid
        End If
      Next
      Trn.Commit()
    End Using
    Me.Close()

  End Sub

  Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
    Me.Close()
  End Sub

  Private Sub HelpShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
  End Sub

  Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Runs on every close, including Cancel, so the typed interval is kept either way.
    Call DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "MajInt", MajInt.Text)
  End Sub

  Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
      Call DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
    End If
    If Not System.Diagnostics.Debugger.IsAttached Then
      Me.Text = "MapWorks " & Me.Text
    End If
    MajInt.Text = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "MajInt", "10"))
    Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      LayLst = SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False)
      AcTrn.Commit()
    End Using
    LayLst.Sort()
    MajLay.Items.AddRange(LayLst.ToArray)
    MajLay.Text = "CONTMAJ"
    MinLay.Items.AddRange(LayLst.ToArray)
    MinLay.Text = "CONTMIN"
    SelInf.Text = ""
    ' Stays disabled until a selection succeeds, so Accept never runs on an empty list.
    Accept.Enabled = False
    Cancel.Focus()
  End Sub

  Private Sub SelPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelPol.Click

    Dim SelPsr As PromptSelectionResult
    Dim SelTvs As New List(Of TypedValue)
    Dim SelSft As SelectionFilter

    ' Hidden so the user can pick in the drawing; shown again whatever the prompt result.
    Me.Hide()
    SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Polylines ...")
    SelTvs.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
    SelSft = New SelectionFilter(SelTvs.ToArray)
    SelPsr = SupExtEditor.ActEdt.GetSelection(SelSft)
    If SelPsr.Status = PromptStatus.OK Then
      ' A new selection replaces the previous one instead of adding to it.
      OidLst = New List(Of ObjectId)(SelPsr.Value.GetObjectIds)
      SelInf.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
      Accept.Enabled = True
    End If
    Me.Show()

  End Sub

End Class
