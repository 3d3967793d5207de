Imports System.ComponentModel

''' <summary>
''' The legal description writer's settings that its property grid edits: a working copy of the
''' writer's VarDic entries of the same names (CasStr, DesSrc and RawStr hold the text of the
''' entries DesCas, DesSrc and RawOpt pick from the writer's CasLst, DesLst and RawLst), grouped
''' into categories.
''' </summary>
Public Class LegSetClass

    ''' <summary>
    ''' Category sets the group this row sits under in the property grid, and Description is the
    ''' help text shown for the selected row; every property below follows the same pattern. Until
    ''' they are set, these auto-properties hold Nothing, 0 or False.
    ''' </summary>
    <Category("Bearings"), Description("Bearing starts with north.")>
    Public Property BrgNor As String

    <Category("Bearings"), Description("Bearing starts with south.")>
    Public Property BrgSou As String

    <Category("Bearings"), Description("Bearing ends with east.")>
    Public Property BrgEas As String

    <Category("Bearings"), Description("Bearing ends with west.")>
    Public Property BrgWes As String

    <Category("Bearings"), Description("Bearing degree symbol.")>
    Public Property BrgDeg As String

    <Category("Bearings"), Description("Bearing minute symbol.")>
    Public Property BrgMin As String

    <Category("Bearings"), Description("Bearing second symbol.")>
    Public Property BrgSec As String

    ''' <summary>
    ''' The precision values are plain Integers with no range set in this class, so the grid accepts
    ''' any whole number the user types.
    ''' </summary>
    <Category("Precision"), Description("Angular precision.")>
    Public Property PrcAng As Integer

    <Category("Precision"), Description("Distance precision (decimal places).")>
    Public Property PrcDis As Integer

    <Category("Precision"), Description("Coordinate precision (decimal places).")>
    Public Property PrcCrd As Integer

    <Category("Precision"), Description("Standard area precision (decimal places).")>
    Public Property PrcAr1 As Integer

    <Category("Precision"), Description("Extended area precision (decimal places).")>
    Public Property PrcAr2 As Integer

    ''' <summary>
    ''' Boolean properties show in the grid as a True/False drop-down.
    ''' </summary>
    <Category("Words"), Description("Output uses comma separators.")>
    Public Property UseCom As Boolean

    <Category("Words"), Description("Use hundred in word values.")>
    Public Property HunWds As Boolean

    <Category("Words"), Description("Bearings are written in words.")>
    Public Property WrdBrg As Boolean

    <Category("Words"), Description("Distances are written in words.")>
    Public Property WrdDis As Boolean

    <Category("Words"), Description("Coordinates are written in words.")>
    Public Property WrdCrd As Boolean

    <Category("Words"), Description("Standard areas are written in words.")>
    Public Property WrdAr1 As Boolean

    <Category("Words"), Description("Extended areas are written in words.")>
    Public Property WrdAr2 As Boolean

    ''' <summary>
    ''' The cardinal names are free text; the grid accepts any string, including an empty one.
    ''' </summary>
    <Category("Cardinals"), Description("Cardinal north name.")>
    Public Property CrdNor As String

    <Category("Cardinals"), Description("Cardinal northeast name.")>
    Public Property CrdNoe As String

    <Category("Cardinals"), Description("Cardinal east name.")>
    Public Property CrdEas As String

    <Category("Cardinals"), Description("Cardinal southeast name.")>
    Public Property CrdSoe As String

    <Category("Cardinals"), Description("Cardinal south name.")>
    Public Property CrdSou As String

    <Category("Cardinals"), Description("Cardinal southwest name.")>
    Public Property CrdSow As String

    <Category("Cardinals"), Description("Cardinal west name.")>
    Public Property CrdWes As String

    <Category("Cardinals"), Description("Cardinal northwest name.")>
    Public Property CrdNow As String

    <Category("Cardinals"), Description("Cardinal overwrite on or off.")>
    Public Property CrdOvr As Boolean

    ''' <summary>
    ''' CasStr holds the text of the chosen entry, not its position; no list of choices is attached
    ''' here, so the grid shows it as a plain text box.
    ''' </summary>
    <Category("Descriptions"), Description("Description case conversion.")>
    Public Property CasStr As String

    ''' <summary>
    ''' DesRad is a Double, so the grid rejects text that does not convert to a number.
    ''' </summary>
    <Category("Descriptions"), Description("Radial search distance for point descriptions.")>
    Public Property DesRad As Double

    ''' <summary>
    ''' Like CasStr, DesSrc holds the entry's text, not its position.
    ''' </summary>
    <Category("Descriptions"), Description("Point description search.")>
    Public Property DesSrc As String

    ''' <summary>
    ''' LinBrk is a count of line breaks; like the other Integers it has no limit set here.
    ''' </summary>
    <Category("Output"), Description("Line breaks between paragraphs.")>
    Public Property LinBrk As Integer

    ''' <summary>
    ''' RawStr holds the text of the area option chosen, not its position.
    ''' </summary>
    <Category("Output"), Description("Area output option.")>
    Public Property RawStr As String

    <Category("Output"), Description("Ending statement.")>
    Public Property EndStr As String

    <Category("Output"), Description("Passing statement.")>
    Public Property PasStr As String

    <Category("Output"), Description("Verify point segment prompt on or off.")>
    Public Property PoiChk As Boolean

    ''' <summary>
    ''' TanTol is a Double that the grid edits as free numeric text.
    ''' </summary>
    <Category("Output"), Description("Tangency tolerance.")>
    Public Property TanTol As Double

End Class
