' Turns a region into polylines by exploding it and chaining its boundary pieces end to end.
' Closed curves from the explosion go straight into the result. Each open curve starts a new
' polyline, which grows by repeatedly finding a remaining curve that shares its current end point;
' arcs become vertex bulges through RegionBulge. Nested regions found among the exploded pieces
' are converted recursively and their polylines appended. The outer loop repeats until the
' exploded collection is empty or only non-curve pieces remain.
Imports Autodesk.AutoCAD.DatabaseServices
Imports ADB = Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' DotNetSupp extensions for the
''' Autodesk.AutoCAD.DatabaseServices.Region class
''' </summary>
''' <remarks></remarks>
Public Module SupExtRegion

#Region "Get Functions"
    ''' <summary>
    ''' Converts a region to a list of polylines
    ''' </summary>
    ''' <param name="RegObj">Autodesk.AutoCAD.DatabaseServices.Region</param>
    ''' <returns>Autodesk.AutoCAD.DatabaseServices.DBObjectCollection</returns>
    ''' <remarks>could be more than one if the region is complex</remarks>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToPolylines(RegObj As Region) As DBObjectCollection

        Dim PlyCol As New DBObjectCollection
        Dim ExpCol As New DBObjectCollection

        ' Explode fills ExpCol with the region's boundary pieces. These are removed as they are
        ' converted, so ExpCol's count drives every loop below.
        RegObj.Explode(ExpCol)

        ' Vertices are converted to 2D against this XY plane through the origin and mapped back to
        ' world coordinates at 684.
        Dim XyPln As New Plane(New Point3d(0, 0, 0), Vector3d.ZAxis)

        Using XyPln

            Dim AllDon As Boolean
            AllDon = False

            While AllDon = False

                Dim i As Integer
                Dim NumCrv As Integer
                Dim NumOth As Integer
                Dim CrvNdx As Integer

                NumCrv = 0
                NumOth = 0
                ' -1 means no open curve has been found yet in this pass.
                CrvNdx = -1

                i = 0
                While i < ExpCol.Count

                    Dim CrvObj As Curve
                    CrvObj = TryCast(ExpCol(i), Curve)

                    If CrvObj Is Nothing Then

                        NumOth += 1

                    Else

                        If CrvObj.Closed = True Then

                            PlyCol.Add(CrvObj)
                            ExpCol.Remove(CrvObj)
                            ' Step back so the increment at 611 lands on the item that slid into
                            ' this index after the removal.
                            i -= 1
                            If ExpCol.Count = 0 Then
                                Exit While
                            End If

                        Else

                            NumCrv += 1
                            If CrvNdx = -1 Then
                                CrvNdx = i
                            End If

                        End If

                    End If

                    i += 1

                End While

                ' Only open curves need chaining; a pass with none goes straight to the
                ' nested-region handling.
                If CrvNdx >= 0 Then

                    Dim IniCrv As Curve
                    IniCrv = ExpCol(CrvNdx)

                    Dim NewPly As New Polyline
                    NewPly.SetPropertiesFrom(RegObj)

                    ' The first vertex carries the start curve's bulge in its natural direction,
                    ' since that curve is walked from start to end.
                    NewPly.AddVertexAt(NewPly.NumberOfVertices,
                                       IniCrv.StartPoint.Convert2d(XyPln),
                                       RegionBulge(IniCrv, False), 0, 0)
                    NewPly.AddVertexAt(NewPly.NumberOfVertices,
                                       IniCrv.EndPoint.Convert2d(XyPln),
                                       0, 0, 0)

                    ExpCol.Remove(IniCrv)

                    Dim SrcPnt As Point3d
                    SrcPnt = IniCrv.EndPoint

                    IniCrv.Dispose()

                    Dim MaxItr As Integer

                    ' Count + 1 lets the first pass run; after that, each pass must shrink ExpCol,
                    ' or the chain is broken and the loop stops.
                    MaxItr = ExpCol.Count + 1

                    ' Stops when only non-curve items remain or when a pass found no curve
                    ' touching SrcPnt.
                    While ExpCol.Count > NumOth AndAlso ExpCol.Count < MaxItr

                        MaxItr = ExpCol.Count

                        For Each ObjChk As DBObject In ExpCol

                            Dim CrvObj As Curve
                            CrvObj = TryCast(ObjChk, Curve)

                            If CrvObj IsNot Nothing Then

                                If CrvObj.StartPoint = SrcPnt OrElse
                                    CrvObj.EndPoint = SrcPnt Then

                                    Dim PntBlg As Double

                                    ' A curve whose end meets SrcPnt is walked backwards, so its
                                    ' bulge is negated. The bulge goes on the last vertex, which
                                    ' is where this segment starts.
                                    PntBlg = RegionBulge(CrvObj, (CrvObj.EndPoint = SrcPnt))
                                    If PntBlg <> 0 Then
                                        NewPly.SetBulgeAt(NewPly.NumberOfVertices - 1, PntBlg)
                                    End If

                                    If CrvObj.StartPoint = SrcPnt Then
                                        SrcPnt = CrvObj.EndPoint
                                    Else
                                        SrcPnt = CrvObj.StartPoint
                                    End If

                                    NewPly.AddVertexAt(NewPly.NumberOfVertices,
                                                       SrcPnt.Convert2d(XyPln),
                                                       0, 0, 0)

                                    ExpCol.Remove(CrvObj)
                                    CrvObj.Dispose()
                                    ' Leaves the For Each at once because ExpCol was just changed;
                                    ' the While then rescans from the new SrcPnt.
                                    Exit For

                                End If

                            End If

                        Next ObjChk

                    End While

                    NewPly.TransformBy(Matrix3d.PlaneToWorld(XyPln))
                    PlyCol.Add(NewPly)

                    ' Done when only non-curve items are left; otherwise another open chain
                    ' remains for the next pass.
                    If ExpCol.Count = NumOth Then
                        AllDon = True
                    End If

                End If

                ' Non-curve pieces may be nested regions; each is converted by recursion and its
                ' polylines join the result.
                If NumOth > 0 AndAlso ExpCol.Count > 0 Then

                    For Each InrObj As DBObject In ExpCol

                        Dim InrReg As Region
                        InrReg = TryCast(InrObj, Region)

                        If InrReg IsNot Nothing Then

                            Dim InrCol As DBObjectCollection
                            InrCol = InrReg.ToPolylines

                            For Each PlyObj As DBObject In InrCol
                                PlyCol.Add(PlyObj)
                            Next PlyObj

                            ExpCol.Remove(InrReg)
                            InrReg.Dispose()

                        End If


                    Next InrObj

                End If

                If ExpCol.Count = 0 Then
                    AllDon = True
                End If

            End While

        End Using

        Return PlyCol

    End Function

    ''' <summary>
    ''' Returns tan(included angle / 4) for an arc and 0 for any other curve. Example: with start
    ''' 4.712 (3π/2) and end 1.571 (π/2), start exceeds end, so 2π is subtracted to give -1.571. The
    ''' included angle is then π, and the bulge is tan(π/4) = 1, a half circle.
    ''' </summary>
    Private Function RegionBulge(CrvObj As Curve, ClkWis As Boolean) As Double

        'This subroutine is for converting region arcs to polyline arcs

        'Declare the return and default to 0 (no bulge)
        Dim RtnBlg As Double = 0

        'Made sure it's an arc
        Dim ArcObj As Arc
        ArcObj = TryCast(CrvObj, Arc)

        If ArcObj IsNot Nothing Then

            'Set the arc start angle
            Dim ArcStp As Double

            If ArcObj.StartAngle > ArcObj.EndAngle Then
                ' Atan(1) * 4 is π, so this subtracts a full turn for arcs that cross angle zero.
                ArcStp = ArcObj.StartAngle - (Math.Atan(1) * 4) * 2
            Else
                ArcStp = ArcObj.StartAngle
            End If

            'Using some algebra here to simplify the formula...
            'Tan(theta inclusive / 4) = (Bulge = Height / (.5 * Chord))

            'Get the bulge from the included angle
            RtnBlg = Math.Tan((ArcObj.EndAngle - ArcStp) * 0.25)

            'If clockwise...
            If ClkWis = True Then

                'Acad bulge is always in the CCW direction
                RtnBlg = -RtnBlg

            End If

        End If

        'Return the result
        Return RtnBlg

    End Function
#End Region

End Module
