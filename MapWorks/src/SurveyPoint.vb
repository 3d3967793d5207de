Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Holds one survey point: its number, grid position, descriptions, optional extra attribute fields
''' and the drawing object it is tied to.
''' </summary>
Public Class SurveyPoint

    ''' <summary>
    ''' "&lt;Auto&gt;" marks a point with no number yet. Audit also gives it to duplicate numbers
    ''' and moves those points to the end of the list.
    ''' </summary>
    Private _Point As String = "<Auto>"
    Private _Northing As Double 'As Double Field Definition
    Private _Easting As Double 'As Double Field Definition
    Private _Elevation As Double 'As Double Field Definition
    Private _RawDescription As String = "" 'As String Field Definition
    Private _FullDescription As String = "" 'As String Field Definition
    Private _ObjectId As ObjectId 'As AutoCAD Entity Object Id (CAD Support)
    Private _IsValid As Boolean 'As Boolean Field Definition (CAD Support)
    Private _Layer As String 'As String Field Definition (CAD Support)
    ''' <summary>
    ''' Stays Nothing until a non-Nothing dictionary is assigned, so callers test for Nothing before
    ''' iterating.
    ''' </summary>
    Private _Extended As Dictionary(Of String, String) = Nothing 'As Dictionary Key, Value Definition Field Definition
    Private _Tag As String = "" 'As String Field Definition

#Region " Signatures "

    ''' <summary>
    ''' Create a new survey point.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Create a new survey point.
    ''' </summary>
    Public Sub New(ByVal PntLoc As Point3d)
        ' Point3d X is easting and Y is northing, the reverse of the northing-first survey order.
        _Northing = PntLoc.Y
        _Easting = PntLoc.X
        _Elevation = PntLoc.Z
    End Sub

    ''' <summary>
    ''' Create a new survey point.
    ''' </summary>
    Public Sub New(ByVal PntNam As String, ByVal PntLoc As Point3d, ByVal PntDes As String)
        _Point = PntNam
        _Northing = PntLoc.Y
        _Easting = PntLoc.X
        _Elevation = PntLoc.Z
        _RawDescription = PntDes
        _FullDescription = PntDes
    End Sub

#End Region

#Region " Properties "

    Public Property Easting As Double
        Set(value As Double)
            _Easting = value
        End Set
        Get
            Easting = _Easting
        End Get
    End Property

    Public Property Elevation As Double
        Set(value As Double)
            _Elevation = value
        End Set
        Get
            Elevation = _Elevation
        End Get
    End Property

    Public Property Extended As Dictionary(Of String, String)
        Set(value As Dictionary(Of String, String))
            ' Assigning Nothing keeps the current fields. Any other value is copied, so later
            ' changes to the caller's dictionary do not reach this point.
            If value IsNot Nothing Then
                _Extended = New Dictionary(Of String, String)(value)
            End If
        End Set
        Get
            ' Returns the stored dictionary itself, so edits made through it change this point.
            Extended = _Extended
        End Get
    End Property

    ''' <summary>
    ''' Set or Get Point Full Description Field
    ''' </summary>
    ''' <value></value>
    Public Property FullDescription As String
        Set(value As String)
            _FullDescription = value
        End Set
        Get
            ' Built from the raw description on every read.
            FullDescription = FullDescParse(_RawDescription)
        End Get
    End Property

    ''' <summary>
    ''' Set or Get Point Valid Flag (CAD Support)
    ''' </summary>
    ''' <value></value>
    Public Property IsValid As Boolean
        Set(value As Boolean)
            _IsValid = value
        End Set
        Get
            IsValid = _IsValid
        End Get
    End Property

    ''' <summary>
    ''' Set or Get Point Layer Name (CAD Support)
    ''' </summary>
    ''' <value></value>
    Public Property Layer As String
        Set(value As String)
            _Layer = value
        End Set
        Get
            Layer = _Layer
        End Get
    End Property

    Public Property Location As Point3d
        Set(value As Point3d)
            _Northing = value.Y
            _Easting = value.X
            _Elevation = value.Z
        End Set
        Get
            ' Rebuilt from the three fields on each read, so changing the returned value does not
            ' move the point.
            Return New Point3d(_Easting, _Northing, _Elevation)
        End Get
    End Property

    Public Property Northing As Double
        Set(value As Double)
            _Northing = value
        End Set
        Get
            Northing = _Northing
        End Get
    End Property

    ''' <summary>
    ''' Set or Get Point Object Id (CAD Support)
    ''' </summary>
    ''' <value></value>
    Public Property ObjectId As ObjectId
        Set(value As ObjectId)
            _ObjectId = value
        End Set
        Get
            ObjectId = _ObjectId
        End Get
    End Property

    ''' <summary>
    ''' Set or Get the Point Number
    ''' </summary>
    Public Property Point As String
        Set(value As String)
            _Point = value
        End Set
        Get
            Point = _Point
        End Get
    End Property

    ''' <summary>
    ''' Set or Get Point Raw Description Field
    ''' </summary>
    ''' <value></value>
    Public Property RawDescription As String
        Set(value As String)
            _RawDescription = value
        End Set
        Get
            RawDescription = _RawDescription
        End Get
    End Property

    ''' <summary>
    ''' Set or Get Point Tag Field
    ''' </summary>
    ''' <value></value>
    Public Property Tag As String
        Set(value As String)
            _Tag = value
        End Set
        Get
            Tag = _Tag
        End Get
    End Property

#End Region

    Public Overrides Function ToString() As String
        Dim FunRet As String = ""

        FunRet &= "Point: " & Point & vbNewLine
        FunRet &= "Northing: " & Northing.ToString & vbNewLine
        FunRet &= "Easting: " & Easting.ToString & vbNewLine
        FunRet &= "Elevation: " & Elevation.ToString & vbNewLine
        ' Shows the raw text, not the parsed full description.
        FunRet &= "Description: " & RawDescription.ToString

        If Extended IsNot Nothing Then
            ' A line of 30 dashes sets the extra fields apart from the fixed ones.
            FunRet &= vbNewLine & StrDup(30, "-")
            For Each KvpVal As KeyValuePair(Of String, String) In Extended
                FunRet &= vbNewLine & KvpVal.Key & ": " & KvpVal.Value
            Next
        End If

        Return FunRet
    End Function

    ''' <summary>
    ''' The full description of a raw one. With description replacement on (setting DesReg), a first
    ''' word that is a key of Points.DesDic (letter case aside) is replaced by its full text:
    ''' "TR 12" with TR -> "TREE" gives "TREE 12". Otherwise the raw text, blanks trimmed.
    ''' </summary>
    Private Shared Function FullDescParse(ByVal RawDes As String) As String
        Dim DesStr As String = If(RawDes, "").Trim
        If Not CBool(GenRegistry.RegGetValue("MapWorks", "AppPntSet", "DesReg", False)) Then Return DesStr
        Dim FstWrd As String = DesStr.Split(" "c)(0)
        For Each DesKvp As KeyValuePair(Of String, String) In Points.DesDic
            If String.Equals(DesKvp.Key, FstWrd, StringComparison.OrdinalIgnoreCase) Then Return DesKvp.Value & DesStr.Substring(FstWrd.Length)
        Next
        Return DesStr
    End Function

End Class
