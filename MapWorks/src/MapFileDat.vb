' Holds the state of a map file: creator, description and timestamp metadata, the entity list, a
' layer id, flags, and easting, northing and elevation bounds that Extents turns into a box.
' Everything here is compiled only when the BricsCAD symbol is not defined.
#If Not BricsCAD Then

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports System.IO.Compression
Imports Newtonsoft.Json
#End If


#If Not BricsCAD Then

Partial Public Class MapFile

    Private _CreNam As String = ""
    Private _DesStr As String = ""
    ''' <summary>
    ''' Set to the local time when the instance is created.
    ''' </summary>
    Private _DatTim As DateTime = Now
    Private _EntLst As New List(Of Entity)
    ''' <summary>
    ''' Read from ActDbs once, at construction, so later changes there do not update this field.
    ''' </summary>
    Private _CurLay As ObjectId = ActDbs.Clayer
    Private _ExtDat As Boolean = False

    Private _ValMap As Boolean = False
    Private _HorUni As Integer = 0
    ''' <summary>
    ''' Bounds start at opposite extremes, so any real coordinate is below each starting minimum and
    ''' above each starting maximum.
    ''' </summary>
    Private _MinEas As Double = Double.MaxValue
    Private _MinNor As Double = Double.MaxValue
    Private _MinElv As Double = Double.MaxValue
    Private _MaxEas As Double = Double.MinValue
    Private _MaxNor As Double = Double.MinValue
    Private _MaxElv As Double = Double.MinValue

    Private _XmlDic As Dictionary(Of String, String)
    Private _XmlExc As List(Of String)

    Private _CmdEch As Boolean = True

    Public ReadOnly Property Count As Integer
        Get
            ' Counts whatever list Entities currently holds, including items a caller added
            ' through the list that the getter returned.
            Return _EntLst.Count
        End Get
    End Property

    Public Property Creator As String
        Get
            Return _CreNam
        End Get
        Set(value As String)
            _CreNam = value
        End Set
    End Property

    Public Property DateTime As DateTime
        Get
            Return _DatTim
        End Get
        Set(value As DateTime)
            _DatTim = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _DesStr
        End Get
        Set(value As String)
            _DesStr = value
        End Set
    End Property

    Public Property Entities() As List(Of Entity)
        Get
            ' Returns the list itself, not a copy.
            Return _EntLst
        End Get
        Set(value As List(Of Entity))
            _EntLst = value
        End Set
    End Property

    Public Property Extended As Boolean
        Get
            Return _ExtDat
        End Get
        Set(value As Boolean)
            _ExtDat = value
        End Set
    End Property
    Public ReadOnly Property Extents() As Extents3d
        Get
            ' A new box is built from the current bounds on every read.
            Dim minptGet As New Point3d(_MinEas, _MinNor, _MinElv)
            Dim maxptGet As New Point3d(_MaxEas, _MaxNor, _MaxElv)
            Dim extGet As New Extents3d(minptGet, maxptGet)

            Return extGet
        End Get
    End Property

    Public Property LayerId As ObjectId
        Get
            Return _CurLay
        End Get
        Set(value As ObjectId)
            _CurLay = value
        End Set
    End Property

    Public ReadOnly Property IsValid As Boolean
        Get
            ' Starts False.
            Return _ValMap
        End Get
    End Property

End Class
#End If
