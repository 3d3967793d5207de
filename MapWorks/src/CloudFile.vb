Imports System.Globalization
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' A point cloud read from a LiDAR file (LAS) or a text file: one point a line, X Y Z separated by spaces, commas or
''' tabs (further values are ignored). Lines that do not start with three numbers are skipped.
''' </summary>
Public Class CloudFile
    Implements IDisposable

    Private _PntLst As New List(Of Point3d)

    ''' <summary>
    ''' Reads the points of FilNam, replacing any held; HdrOnl is accepted for the callers that pass it.
    ''' </summary>
    Public Sub Import(FilNam As String, Optional HdrOnl As Boolean = False)
        _PntLst = New List(Of Point3d)
        _ClsLst = New List(Of Byte)
        If IO.Path.GetExtension(FilNam).ToUpper = ".LAS" OrElse IO.Path.GetExtension(FilNam).ToUpper = ".LAZ" Then
            Using Reader As New LidarReader
                If Reader.Open(FilNam) Then
                    _PntLst = Reader.AllPointCoords
                    _ClsLst = Reader.AllPointClass
                End If
            End Using
            Exit Sub
        End If
        ProjectCode = Project.FindProjection(FilNam)
        For Each InpLin As String In IO.File.ReadLines(FilNam)
            Dim ValLst() As String = InpLin.Split(New Char() {" "c, ","c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim X, Y, Z As Double
            If ValLst.Length >= 3 AndAlso
               Double.TryParse(ValLst(0), NumberStyles.Float, CultureInfo.InvariantCulture, X) AndAlso
               Double.TryParse(ValLst(1), NumberStyles.Float, CultureInfo.InvariantCulture, Y) AndAlso
               Double.TryParse(ValLst(2), NumberStyles.Float, CultureInfo.InvariantCulture, Z) Then
                _PntLst.Add(New Point3d(X, Y, Z))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every StpVal-th point, in file order.
    ''' </summary>
    Public ReadOnly Property Points(Optional StpVal As Integer = 1) As List(Of Point3d)
        Get
            Dim RetLst As New List(Of Point3d)
            For Idx As Integer = 0 To _PntLst.Count - 1 Step Math.Max(1, StpVal)
                RetLst.Add(_PntLst(Idx))
            Next
            Return RetLst
        End Get
    End Property

    ''' <summary>The coordinate system of the .prj file beside the cloud file, "" when there is none.</summary>
    Public Property ProjectCode As String = ""

    ''' <summary>The number of points read.</summary>
    Public ReadOnly Property HeaderCount As UInteger
        Get
            Return CUInt(_PntLst.Count)
        End Get
    End Property

    ''' <summary>The extents of the points read; empty when there are none.</summary>
    Public ReadOnly Property Extents As Autodesk.AutoCAD.DatabaseServices.Extents3d
        Get
            Dim RetExt As New Autodesk.AutoCAD.DatabaseServices.Extents3d
            For Each PntObj As Point3d In _PntLst
                RetExt.AddPoint(PntObj)
            Next
            Return RetExt
        End Get
    End Property

    Private _ClsLst As New List(Of Byte)

    ''' <summary>
    ''' Adds points; they take class 0 until SetClassValue.
    ''' </summary>
    Public Sub AddList(PntLst As List(Of Point3d))
        _PntLst.AddRange(PntLst)
        While _ClsLst.Count < _PntLst.Count
            _ClsLst.Add(0)
        End While
    End Sub

    ''' <summary>
    ''' Adds one point with its class.
    ''' </summary>
    Public Sub Add(CldPnt As CloudSupport.CloudPoint)
        AddList(New List(Of Point3d) From {New Point3d(CldPnt.X, CldPnt.Y, CldPnt.Z)})
        _ClsLst(_ClsLst.Count - 1) = CldPnt.C
    End Sub

    ''' <summary>
    ''' Gives every point the class ClsVal.
    ''' </summary>
    Public Sub SetClassValue(ClsVal As Byte)
        _ClsLst = Enumerable.Repeat(ClsVal, _PntLst.Count).ToList
    End Sub

    ''' <summary>
    ''' Writes the points to FilNam: X Y Z text lines for .xyz/.pts, else a LiDAR file (LAS).
    ''' </summary>
    Public Function Export(FilNam As String) As Boolean
        Select Case IO.Path.GetExtension(FilNam).ToUpper
            Case ".XYZ", ".PTS"
                IO.File.WriteAllLines(FilNam, _PntLst.Select(Function(P) String.Format(CultureInfo.InvariantCulture, "{0} {1} {2}", P.X, P.Y, P.Z)))
                Return True
            Case Else
                Using Writer As New LidarWriter
                    For Idx As Integer = 0 To _PntLst.Count - 1
                        Writer.SetPoint(_PntLst(Idx).X, _PntLst(Idx).Y, _PntLst(Idx).Z)
                        Writer.SetClass(If(Idx < _ClsLst.Count, _ClsLst(Idx), CByte(0)))
                        Writer.AddPoint()
                    Next
                    Return Writer.SaveAs(FilNam)
                End Using
        End Select
    End Function

    ''' <summary>
    ''' Reads InpFil and writes its points to OutFil as ground (class 2).
    ''' </summary>
    Public Function Convert(InpFil As String, OutFil As String) As Boolean
        Import(InpFil)
        SetClassValue(2)
        Return Export(OutFil)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _PntLst = Nothing
    End Sub

End Class
