' Converts data-table field type codes and integer shape codes into a .NET type name and a
' ShapeType value, each through its own Select Case with a fallback.
Imports DotNetSupp.GenDataTable

Public Module ShapeSupport

    Public Enum ShapeType
        ''' <summary>
        ''' Null has no explicit value, so it takes zero, and every other member equals the integer
        ''' code that ShapeIntType matches.
        ''' </summary>
        [Null]
        Point = 1
        Polyline = 3
        Polygon = 5
        PointZ = 11
        PolylineZ = 13
        PolygonZ = 15
        PointM = 21
        PolylineM = 23
        PolygonM = 25
    End Enum

    Public Function ShapeDataType(FldObj As DataField) As String
        ' Any FldTyp code not listed below keeps this default, so unknown field types are typed as
        ' String.
        ShapeDataType = "String"
        Select Case FldObj.FldTyp
            Case "C"
                ShapeDataType = "String"
            Case "F", "D"
                ShapeDataType = "Double"
            Case "L"
                ShapeDataType = "Boolean"
            Case "N"
                ' A numeric field with FldDec 0 maps to Integer; FldDec 2 maps to Double.
                If FldObj.FldDec = 0 Then ShapeDataType = "Integer" Else ShapeDataType = "Double"
        End Select
    End Function

    Public Function ShapeIntType(ShpTyp As Integer) As ShapeType
        Select Case ShpTyp
            Case 1
                ShapeIntType = ShapeType.Point
            Case 3
                ShapeIntType = ShapeType.Polyline
            Case 5
                ShapeIntType = ShapeType.Polygon
            Case 11
                ShapeIntType = ShapeType.PointZ
            Case 13
                ShapeIntType = ShapeType.PolylineZ
            Case 15
                ShapeIntType = ShapeType.PolygonZ
            Case 21
                ShapeIntType = ShapeType.PointM
            Case 23
                ShapeIntType = ShapeType.PolylineM
            Case 25
                ShapeIntType = ShapeType.PolygonM
            Case Else
                ' Every code not matched above, including 0 or negative values, returns Null
                ' rather than raising an error.
                ShapeIntType = ShapeType.Null
        End Select
    End Function


End Module
