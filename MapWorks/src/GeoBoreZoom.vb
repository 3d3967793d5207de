' Lists the core names found in the drawing and zooms the active editor onto the chosen core's
' block insertion point. The load handler fills WrkDic and the list from the same keys, so every
' listed name maps back to an ObjectId. The zoom scale is read from the ZomScl text box, which is
' seeded from VIEWSIZE.
Imports MapWorks
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Namespace Global.MapWorks
Public Class GeoBoreZoom
    ''' <summary>
    ''' Keyed by the text shown in CorLst; stays Nothing until the load handler assigns it.
    ''' </summary>
    Private WrkDic As Dictionary(Of String, ObjectId)

    Private Sub CorLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CorLst.SelectedIndexChanged

        Using WorLok As DocumentLock = Core.Application.DocumentManager.MdiActiveDocument.LockDocument,
            WorTra As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Lookup goes by the item's text rather than its index, so sorting the list does not
            ' break the mapping.
            Dim NxtIdt As ObjectId = WrkDic(CorLst.Text)
            Dim CorObj As BlockReference = CType(NxtIdt.GetObject(OpenMode.ForRead), BlockReference)

            ' CDbl throws if the scale box holds non-numeric text.
            ZoomCenter(ActEdt, CorObj.Position, CDbl(ZomScl.Text))

            WorTra.Commit()
        End Using

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' Rounds to two decimals, so a view height of 123.456 shows as 123.46.
        ZomScl.Text = CDbl(Core.Application.GetSystemVariable("VIEWSIZE")).ToString("0.00")

        Using WorLok As DocumentLock = Core.Application.DocumentManager.MdiActiveDocument.LockDocument,
                WorTra As Transaction = ActDbs.TransactionManager.StartTransaction

            WrkDic = GeoBoreSupport.CoresInDrawing()

            If WrkDic.Count > 0 Then
                For Each KvpIte As KeyValuePair(Of String, ObjectId) In WrkDic
                    CorLst.Items.Add(KvpIte.Key)
                Next
                CorLst.Sorted = True
            End If

            WorTra.Commit()
        End Using
    End Sub

    Private Sub SclCur_Click(sender As Object, e As EventArgs) Handles SclCur.Click
        ZomScl.Text = CDbl(Core.Application.GetSystemVariable("VIEWSIZE")).ToString("0.00")
    End Sub
End Class
End Namespace
