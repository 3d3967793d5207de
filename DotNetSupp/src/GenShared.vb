Option Strict On
Option Explicit On

Public Module GenShared
    ''' <summary>
    ''' An unset CentroidMethod equals zero, which means Average.
    ''' </summary>
    Public Enum CentroidMethod As Short
        Average = 0
        Median = 1
        Standard = 2
        HalfExtents = 3       'nice for standardized shapes
        AlwaysInside = 4      'always inside region
        ' The names the callers use for these methods.
        FirstMoments = Standard
        Area = Standard
        ParallelogramMethod2 = Standard
        FourSided = Standard
        MinMax = HalfExtents
        CenterExt = HalfExtents
        Extents = HalfExtents
        Mid = HalfExtents
        Minimum = HalfExtents
        BestFit = AlwaysInside
        MaximumRadius = AlwaysInside
        Vector = Average
        Vertex = Average
        All = Average
        Line = Average
        Polygon = Standard

    End Enum

    ''' <summary>
    ''' An unset RegionScope equals zero, which means All regions.
    ''' </summary>
    Public Enum RegionScope As Short
        All = 0          'inner and outer
        Inner = -1       'fully inside other region: holes, islands etc wrapped in other region
        Outer = 1        'not inside others (not wrapped)
        Plan = All       'every contour, in the order built
        Valid = 2        'every contour that encloses an area

    End Enum
End Module
