' Two value records hold data for network structures and for pipes; each pipe refers to its start
' and end structure by both name and ObjectId.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

#Region "Private Structures"

Friend Structure NetStructure
    Dim StrOid As ObjectId
    Dim StrNam As String
    Dim StrDes As String
    Dim StrAng As Double
    Dim StrDia As Double
    Dim StrLen As Double
    Dim StrWid As Double
    Dim StrMat As String
    Dim StrThk As Double
    Dim RimLoc As Point2d
    Dim RimElv As Double
    Dim SmpElv As Double
    Dim InvInn As Double
    Dim InvOut As Double
    Dim TypNam As String
    ''' <summary>
    ''' Only the name and description are set here; every other field keeps its default (zero,
    ''' Nothing or a null ObjectId) until assigned.
    ''' </summary>
    Public Sub New(ByVal NewNam As String)
        StrNam = NewNam
        StrDes = ""
    End Sub
End Structure

Friend Structure NetPipe
    Dim PipOid As ObjectId
    Dim PipNam As String
    Dim PipDes As String
    Dim BegStr As String
    Dim BegOid As ObjectId
    Dim EndStr As String
    Dim EndOid As ObjectId
    Dim PipSiz As Double
    Dim PipMat As String
    Dim PipThk As Double
    Dim BegPnt As Point2d
    Dim BegElv As Double
    Dim EndPnt As Point2d
    Dim EndElv As Double
    Dim TypNam As String
    ''' <summary>
    ''' Start and end structure names begin as empty strings, not Nothing.
    ''' </summary>
    Public Sub New(ByVal NewNam As String)
        PipNam = NewNam
        BegStr = ""
        EndStr = ""
    End Sub
End Structure

#End Region
