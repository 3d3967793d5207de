''' <summary>
''' Types declared in a module are promoted, so both enums can be named without the GenShared
''' prefix. Both are Short with explicit values; anything that casts or stores these numbers depends
''' on them. RegionScope values are signs, not flags: Inner Or Outer gives -1 (Inner), not All.
''' </summary>
Public Module GenShared

    ''' <summary>
    ''' Describes how to extract a single, 2D point from a grouping of pixels.
    ''' </summary>
    Public Enum CentroidMethod As Short
        ''' <summary>
        ''' A point with an X-coordinate equal to the average X-coordinate of all the pixels within the region,
        ''' and a Y-coordinate equal to the average Y-coordinate of all the pixels within the region.
        ''' </summary>
        Average = 0

        ''' <summary>
        ''' A point with an X-coordinate equal to the median X-coordinate of all the pixels within the region,
        ''' and a Y-coordinate equal to the median Y-coordinate of all the pixels within the region.
        ''' </summary>
        Median = 1

        ''' <summary>
        ''' A point based on the bounding box of the region. 
        ''' Depending on the shape of the region, this point may lie outside the region.
        ''' </summary>
        Standard = 2

        ''' <summary>
        ''' A point based on the bounding box of the region. 
        ''' It will always be within the bounds of the bounding box, but may lie outside of the actual region itself.
        ''' </summary>
        HalfExtents = 3

        ''' <summary>
        ''' Always returns a point that lies inside the region.
        ''' This method is more computationally expensive than other methods, and returns an result based on
        ''' the result of <seealso cref="StandardCentroid"/>.
        ''' </summary>
        AlwaysInside = 4
    End Enum

    ''' <summary>
    ''' Specifies the inclusiveness of a particular region.
    ''' </summary>
    Public Enum RegionScope As Short

        ''' <summary>
        ''' The region is both an outer and inner region.
        ''' </summary>
        All = 0

        ''' <summary>
        ''' The region lies within another region.
        ''' </summary>
        Inner = -1

        ''' <summary>
        ''' The region lies outside other regions.
        ''' </summary>
        Outer = 1
    End Enum

End Module
