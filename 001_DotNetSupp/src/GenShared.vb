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

    End Enum

    ''' <summary>
    ''' An unset RegionScope equals zero, which means All regions.
    ''' </summary>
    Public Enum RegionScope As Short
        All = 0          'inner and outer
        Inner = -1       'fully inside other region: holes, islands etc wrapped in other region
        Outer = 1        'not inside others (not wrapped)

    End Enum
End Module
