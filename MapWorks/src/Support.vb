Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Module Support

    ''' <summary>
    ''' Returns the colour of the last entry, in enumeration order, whose key is at most |SlpVal|,
    ''' or black if none matches. With keys added in ascending order, the highest threshold reached
    ''' wins: {0 green, 5 yellow, 10 red} with slope -7 gives yellow.
    ''' </summary>
    Public Function RangeColor(ChkDIc As Dictionary(Of Double, System.Drawing.Color), SlpVal As Double) As System.Drawing.Color
        ' --- check gradient dictionary and switch color

        Dim clrRng As System.Drawing.Color = Drawing.Color.Black   ' --- standard color

        For Each ent In ChkDIc
            If Math.Abs(SlpVal) >= ent.Key Then
                ' --- if slope value is bigger then range frame
                clrRng = ent.Value
            End If
        Next

        Return clrRng

    End Function

End Module
