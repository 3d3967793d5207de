Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Module SumExtMPolygon

    ''' <summary>
    ''' Adds A Loop To The Given <paramref name="MpoObj"/> Using The Verteces In <paramref name="BulLst"/>
    ''' </summary>
    ''' <param name="MpoObj">The MPolygon Whose Loop Is To Be Added</param>
    ''' <param name="BulLst">The List Of Vertices Which Would Make The New Loop</param>
    ''' <param name="ExcCro">The Parameter Which Decides If Crosses Are To Be Excluded Or Not. It Is False By Default. (Overload Parameter)</param>
    ''' <param name="TolVal">The Given Max Distance To The Side For Two Vertices To Be Assumed As A Link. It Is Set To 0 By Default. (Overload Parameter)</param>
    <System.Runtime.CompilerServices.Extension>
    Sub AddLoop(ByVal MpoObj As MPolygon, ByVal BulLst As List(Of BulgeVertex), Optional ByVal ExcCro As Boolean = False, Optional ByVal TolVal As Double = 0)
        ' Vertices are copied into a fresh loop in list order, so the order of BulLst sets the
        ' order of the loop.
        Dim TmpBve As New MPolygonLoop

        For Each MBve As BulgeVertex In BulLst
            TmpBve.Add(MBve)
        Next
        ' ExcCro and TolVal are passed to AppendMPolygonLoop unchanged.
        MpoObj.AppendMPolygonLoop(TmpBve, ExcCro, TolVal)
    End Sub

    ''' <summary>
    ''' Returns Total Number Of Vertices Of <paramref name="PolObj"/>
    ''' </summary>
    ''' <param name="PolObj">Polygon Whose Vertices Count Is Returned</param>
    <System.Runtime.CompilerServices.Extension>
    Function VertexCount(ByVal PolObj As MPolygon) As Integer
        ' Sums the vertex counts of every loop. A polygon with no loops returns 0.
        Dim TotNof As Integer = 0
        Dim TmpBvc As BulgeVertexCollection

        For Nof As Integer = 0 To PolObj.NumMPolygonLoops - 1
            TmpBvc = PolObj.GetMPolygonLoopAt(Nof)
            TotNof += TmpBvc.Count
        Next
        Return TotNof
    End Function

End Module
