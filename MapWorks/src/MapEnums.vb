''' <summary>
''' How a transient drawing marks what an edit acts on: the ACI colour of the mark.
''' </summary>
Public Enum ActionMode
    RedColor = 1
    CyaColor = 4
End Enum

''' <summary>
''' The side of a line a point lies on, as SupExtPoint3d.WhichSide tells it (looking from the line's
''' start to its end).
''' </summary>
Public Enum Point3dSides
    Left = -1
    OnLine = 0
    Right = 1
End Enum

''' <summary>
''' Object snap modes as the OSMODE system variable holds them (bit flags).
''' </summary>
<Flags>
Public Enum AutoSnapEnum
    None = 0
    [End] = 1
    Mid = 2
    Node = 8
    Nea = 512
End Enum

''' <summary>
''' Unit codes as INSUNITS and a system's UniVal hold them: Meter is the unit, Metric a system in it.
''' </summary>
Public Enum UnitX
    Foot = 2
    Meter = 6
    Metric = 6
End Enum

''' <summary>
''' Linear units of lengths entered in feet, inches and fractions of an inch (INSUNITS codes; a
''' fraction counts in inches).
''' </summary>
Public Enum LinearUnits
    Inch = 1
    Foot = 2
    Fraction = 1001
End Enum

''' <summary>
''' How two segments compare (Segment.Compare2d): the same ends in the same order, or reversed.
''' </summary>
Public Enum CompareResults
    MinFirstMaxSec = -1
    Unequal = 0
    MaxFirstMinSec = 1
End Enum
