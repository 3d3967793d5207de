' Draws the selected terrain surfaces into model space as a border polyline, triangle faces,
' points, and major and minor contour polylines, each kind on its own layer. Load fills the list
' with the drawing's surface names and restores the splitter width from the registry, and
' FormClosing saves it back. Accept opens one transaction and resolves every layer through
' ObjLayer before drawing. It then handles each selected surface in turn and commits once at the
' end.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenForms
Public Class SurDisplayBlock
    ''' <summary>
    ''' Serves as both the registry key for this form's settings and the help topic opened by
    ''' ShoHlp.
    ''' </summary>
    Dim ObjKey As String = "SurDisBlk"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If SurLst.SelectedIndex > -1 Then
            Dim BTR As BlockTableRecord
            With Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                Using Tr As Transaction = .TransactionManager.StartTransaction()
                    Dim TBL As BlockTable = CType(.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)
                    BTR = CType(Tr.GetObject(TBL(BlockTableRecord.ModelSpace), OpenMode.ForWrite), BlockTableRecord)
                    ' Every ticked object's layer is emptied (where asked) before anything is drawn.
                    Dim BdrLyr As ObjectId = ObjLayer(BdrTog, BdrLay, BdrEmp)
                    Dim FacLyr As ObjectId = ObjLayer(FacTog, FacLay, FacEmp)
                    Dim PntLyr As ObjectId = ObjLayer(PntTog, PntLay, PntEmp)
                    Dim MajLyr As ObjectId = ObjLayer(MajTog, MajLay, MajEmp)
                    Dim MinLyr As ObjectId = ObjLayer(MinTog, MinLay, MinEmp)
                    For Each SurNam As String In SurLst.SelectedItems
                        Dim SurOid As ObjectId = Surfaces.GetObjectId(SurNam)
                        If BdrTog.Checked Then BTR.AddPolyline(Surfaces.OuterBorder(SurOid)).LayerId = BdrLyr
                        If FacTog.Checked Then
                            For Each SurTri As Triangle In Surfaces.GetTriangles(SurOid)
                                ' Passing PointC twice gives a four-cornered face a repeated last
                                ' corner, so it shows as a triangle.
                                AddFace(BTR, SurTri.PointA, SurTri.PointB, SurTri.PointC, SurTri.PointC).LayerId = FacLyr
                            Next
                        End If
                        If PntTog.Checked Then
                            For Each SurPnt As Point3d In Surfaces.Points.AllPoints(SurNam)
                                ' AddPoint hands back an ObjectId, so the new point is opened for
                                ' write through this transaction to set its layer.
                                CType(Tr.GetObject(SupExtBlockRec.AddPoint(BTR, SurPnt), OpenMode.ForWrite), Entity).LayerId = PntLyr
                            Next
                        End If
                        If MajTog.Checked OrElse MinTog.Checked Then
                            ' Levels step by the surface drawing interval from the rounded lowest
                            ' elevation to the rounded highest; every fifth step is major.
                            Dim ConInt As Double = MapDefault.SurDrwInt
                            Dim SurExt As Extents3d = Surfaces.Extents(SurNam)
                            Surfaces.Activate(SurNam)
                            For ConElv As Double = RoundBy(SurExt.MinPoint.Z, -ConInt) To RoundBy(SurExt.MaxPoint.Z, ConInt) Step ConInt
                                ' Math.Round to three places absorbs drift from repeated Step
                                ' addition, and Abs handles negative remainders below zero. For
                                ' example, with an interval of 0.5 the major test uses 2.5, so
                                ' 12.5 Mod 2.5 = 0 makes it major, while 13.0 gives 0.5 and stays
                                ' minor.
                                Dim ConMaj As Boolean = Math.Abs(Math.Round(ConElv, 3) Mod (ConInt * 5.0)) < 0.0001
                                ' The level is drawn only when the box for its class, major or
                                ' minor, is ticked.
                                If If(ConMaj, MajTog.Checked, MinTog.Checked) Then
                                    For Each ConLin As List(Of Point3d) In Surfaces.Contours(SurNam, ConElv)
                                        ' One level can yield several separate lines, and each
                                        ' becomes its own polyline.
                                        BTR.AddPolyline(ConLin).LayerId = If(ConMaj, MajLyr, MinLyr)
                                    Next
                                End If
                            Next
                        End If
                    Next
                    Tr.Commit()
                End Using
            End With
            ' Runs only after the commit, and closing raises FormClosing, which stores the
            ' splitter width.
            Close()
        Else
            ' The form stays open so a surface can still be picked.
            MsgBox("No Surface Selected", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Load reads this width back as the SplitterDistance.
        RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Works because Load sets KeyPreview, so Escape is caught even while a list or box has
        ' focus.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set the Dark Theme
        If DarkTheme(ActEdt()) Then GenForms.SetDark(Me, AppUseBlu)
        ' Add a Program identifier to the Caption
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ' When nothing has been stored yet, the designer's current Panel1 width is used.
        SplCon.SplitterDistance = CInt(RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width))
        KeyPreview = True
        ' The drawing's surfaces; OK stays disabled when there are none.
        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction()
            For Each SurNam As String In Surfaces.GetNameDict().Keys
                SurLst.Items.Add(SurNam)
            Next
            Tr.Commit()
        End Using
        Accept.Enabled = SurLst.Items.Count > 0
    End Sub

    ''' <summary>
    ''' The layer a ticked object is drawn on, made when missing and emptied first when its Empty
    ''' box is ticked; ObjectId.Null when the object is not ticked.
    ''' </summary>
    Private Function ObjLayer(ObjTog As CheckBox, LayNam As TextBox, LayEmp As CheckBox) As ObjectId
        ' Accept assigns this result only inside branches whose box is ticked, so the Null value
        ' never reaches an entity.
        ObjLayer = ObjectId.Null
        If ObjTog.Checked Then
            ' Emptying comes before LayerAdd, so an existing layer is cleared and then reused.
            If LayEmp.Checked Then LayerEmpty(ActDbs, LayNam.Text)
            ObjLayer = LayerAdd(ActDbs, LayNam.Text)
        End If
    End Function

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt(), ObjKey)
    End Sub

    Private Sub SurLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SurLst.SelectedIndexChanged
        ' Gives, for example, "(3) Surfaces Selected" for three selections, or "(0) Surfaces
        ' Selected" when all are deselected.
        SurSta.Text = "(" & SurLst.SelectedItems.Count & ") Surfaces Selected"
    End Sub
End Class
