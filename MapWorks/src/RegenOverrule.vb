' Keeps display settings for a drawable overrule in Shared fields: on/off switches for entity
' kinds and for segment and vertex decorations, plus a label color number, a minimum segment
' length and a slope-to-color map. Each public property reads or writes exactly one of those
' fields, so every RegenOverrule instance sees the same values, and a change made through any
' instance applies to all of them. No property checks its input or triggers any action. Callers
' may set the properties in any order. Until they are set, the switches are False, the label color
' is 1, the minimum length is 0 and the slope map is Nothing.
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.GraphicsInterface
Imports Autodesk.AutoCAD.DatabaseServices

Public Class RegenOverrule
    Inherits DrawableOverrule

    ''' <summary>
    ''' Shared, like every field below, so the value belongs to the class rather than to an instance
    ''' and lasts as long as the type stays loaded; PrcActTog is its only accessor here.
    ''' </summary>
    Private Shared PrcAct As Boolean = False                                    ' --- process activate
    Private Shared PrcArc As Boolean = False                                    ' --- process arcs
    Private Shared PrcLin As Boolean = False                                    ' --- process lines
    Private Shared PrcFac As Boolean = False                                    ' --- process faces
    Private Shared PrcFea As Boolean = False                                    ' --- process features
    Private Shared PrcPln As Boolean = False                                    ' --- process polylines
    Private Shared PrcPl3 As Boolean = False                                    ' --- process 3d polylines
    ''' <summary>
    ''' Starts at 1; DrwLabCol stores any Integer it is given, with no range enforced.
    ''' </summary>
    Private Shared LabCol As Integer = 1                                        ' --- color label icb/ccb
    ''' <summary>
    ''' Starts at 0; PrmMinLen stores any Double unchanged, including negative values.
    ''' </summary>
    Private Shared MinLen As Double = 0                                         ' --- line segment minimum length
    Private Shared RefObj As Boolean = False                                    ' --- prepare objects for diagram (remove xd)
    Private Shared SegCol As Boolean = False                                    ' --- segment line rgb color
    Private Shared SegLbl As Boolean = False                                    ' --- segment label
    Private Shared SegArr As Boolean = False                                    ' --- segment arrows
    Private Shared SegGrd As Boolean = False                                    ' --- segment gradient
    Private Shared SegDis As Boolean = False                                    ' --- segment distance
    Private Shared VtxLbl As Boolean = False                                    ' --- vertex label
    Private Shared VtxTic As Boolean = False                                    ' --- vertex tick
    Private Shared VtxSta As Boolean = False                                    ' --- vertex station
    Private Shared VtxElv As Boolean = False                                    ' --- vertex elevation
    Private Shared VtxLhl As Boolean = False                                    ' --- vertex highlight
    Private Shared VtxOhl As Boolean = False                                    ' --- vertex osnap highlight
    ''' <summary>
    ''' Double keys mapped to System.Drawing.Color, the same shape that RangeColor in Support scans.
    ''' There, the last enumerated entry whose key is at most the absolute slope wins. With keys 0,
    ''' 5, 10 added in that order and slope -7, the result is the color for 5. A slope below every
    ''' key gives Black. This field stays Nothing until DrwSlpDic assigns it.
    ''' </summary>
    Private Shared SlpDic As Dictionary(Of Double, System.Drawing.Color)

    ''' <summary>
    ''' Straight pass-through to a Shared field with no side effect, so setting it on one instance
    ''' also changes what every other instance returns.
    ''' </summary>
    Public Property PrcActTog As Boolean
        Get
            Return PrcAct
        End Get
        Set(value As Boolean)
            PrcAct = value
        End Set
    End Property
    Public Property PrcArcObj As Boolean
        Get
            Return PrcArc
        End Get
        Set(value As Boolean)
            PrcArc = value
        End Set
    End Property
    Public Property PrcLinObj As Boolean
        Get
            Return PrcLin
        End Get
        Set(value As Boolean)
            PrcLin = value
        End Set
    End Property
    Public Property PrcFacObj As Boolean
        Get
            Return PrcFac
        End Get
        Set(value As Boolean)
            PrcFac = value
        End Set
    End Property
    Public Property PrcFeaObj As Boolean
        Get
            Return PrcFea
        End Get
        Set(value As Boolean)
            PrcFea = value
        End Set
    End Property

    Public Property PrcPlnObj As Boolean
        Get
            Return PrcPln
        End Get
        Set(value As Boolean)
            PrcPln = value
        End Set
    End Property
    Public Property PrcPl3Obj As Boolean
        Get
            Return PrcPl3
        End Get
        Set(value As Boolean)
            PrcPl3 = value
        End Set
    End Property
    Public Property PrcRefObj As Boolean
        Get
            Return RefObj
        End Get
        Set(value As Boolean)
            RefObj = value
        End Set
    End Property
    ''' <summary>
    ''' No check on the incoming number; whatever Integer is passed becomes the shared label color.
    ''' </summary>
    Public Property DrwLabCol() As Integer
        Get
            Return LabCol
        End Get
        Set(Color As Integer)
            LabCol = Color
        End Set
    End Property
    Public Property DrwSegCol As Boolean
        Get
            Return SegCol
        End Get
        Set(value As Boolean)
            SegCol = value
        End Set
    End Property
    Public Property DrwSegLbl As Boolean
        Get
            Return SegLbl
        End Get
        Set(value As Boolean)
            SegLbl = value
        End Set
    End Property

    Public Property DrwSegArr As Boolean
        Get
            Return SegArr
        End Get
        Set(value As Boolean)
            SegArr = value
        End Set
    End Property

    Public Property DrwSegGrd As Boolean
        Get
            Return SegGrd
        End Get
        Set(value As Boolean)
            SegGrd = value
        End Set
    End Property

    Public Property DrwSegDis As Boolean
        Get
            Return SegDis
        End Get
        Set(value As Boolean)
            SegDis = value
        End Set
    End Property

    ''' <summary>
    ''' Stores and returns the dictionary reference itself, not a copy, so later edits the caller
    ''' makes to that dictionary show through here.
    ''' </summary>
    Public Property DrwSlpDic() As Dictionary(Of Double, System.Drawing.Color)
        Get
            Return SlpDic
        End Get
        Set(value As Dictionary(Of Double, System.Drawing.Color))
            SlpDic = value
        End Set

    End Property

    Public Property DrwVtxLbl As Boolean
        Get
            Return VtxLbl
        End Get
        Set(value As Boolean)
            VtxLbl = value
        End Set
    End Property

    Public Property DrwVtxTic As Boolean
        Get
            Return VtxTic
        End Get
        Set(value As Boolean)
            VtxTic = value
        End Set
    End Property

    Public Property DrwVtxSta As Boolean
        Get
            Return VtxSta
        End Get
        Set(value As Boolean)
            VtxSta = value
        End Set
    End Property

    Public Property DrwVtxElv As Boolean
        Get
            Return VtxElv
        End Get
        Set(value As Boolean)
            VtxElv = value
        End Set
    End Property

    Public Property DrwVtxLhl As Boolean
        Get
            Return VtxLhl
        End Get
        Set(value As Boolean)
            VtxLhl = value
        End Set
    End Property

    Public Property DrwVtxOhl As Boolean
        Get
            Return VtxOhl
        End Get
        Set(value As Boolean)
            VtxOhl = value
        End Set
    End Property
    ''' <summary>
    ''' Any Double is stored as given, negative or NaN included.
    ''' </summary>
    Public Property PrmMinLen As Double
        Get
            Return MinLen
        End Get
        Set(Len As Double)
            MinLen = Len
        End Set
    End Property

End Class
