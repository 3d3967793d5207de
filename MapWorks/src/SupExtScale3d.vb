Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' DotNetSupp extensions for the 
''' Autodesk.AutoCAD.Geometry.Scale3d class
''' </summary>
''' <remarks></remarks>
Public Module SupExtScale3d

#Region "Boolean Functions"
    ''' <summary>
    ''' Returns a true condition if all scale factors are equal
    ''' </summary>
    ''' <param name="SclFac">Autodesk.AutoCAD.Geometry.Scale3d</param>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function AllEqual(ByVal SclFac As Scale3d) As Boolean

        'Return the result
        Return SclFac.X.Equals(SclFac.Y) AndAlso SclFac.Y.Equals(SclFac.Z)

    End Function
#End Region

#Region "Get Functions"
    ''' <summary>
    ''' Returns the average of the scale factors
    ''' </summary>
    ''' <param name="SclFac">Autodesk.AutoCAD.Geometry.Scale3d</param>
    ''' <returns>System.Double</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Average(ByVal SclFac As Scale3d) As Double

        'See if this is two or three dimensional
        If SclFac.Z.Equals(0) Then

            'Return the two dimensional result
            Return (SclFac.X + SclFac.Y) * (1 / 2)

        Else

            'Return the average
            Return (SclFac.X + SclFac.Y + SclFac.Z) / 3

        End If

    End Function
    ''' <summary>
    ''' Returns the average of the 2d scale factors
    ''' </summary>
    ''' <param name="SclFac">Autodesk.AutoCAD.Geometry.Scale3d</param>
    ''' <returns>System.Double</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Average2d(ByVal SclFac As Scale3d) As Double

        'Return the result
        Return (SclFac.X + SclFac.Y) * (1 / 2)

    End Function
#End Region

#Region "Boolean Functions"
    ''' <summary>
    ''' Returns true if all of the scale factors are equal rounded to the 
    ''' given number of decimal places
    ''' </summary>
    ''' <param name="SclFac">Autodesk.AutoCAD.Geometry.Scale3d</param>
    ''' <param name="NumDec">System.Integer</param>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Equal(ByVal SclFac As Scale3d, _
                          ByVal NumDec As Integer) As Boolean

        'Declare the return
        Dim BolRes As Boolean = False

        'Compare all scale factors rounded to the given increment
        If SclFac.X.RoundTo(NumDec).Equals(SclFac.Y.RoundTo(NumDec)) Then
            ' X is tested against Y and Y against Z, so all three must agree after rounding.
            ' Rounded values are compared rather than the gap between them. Two factors very close
            ' together can still fail when they round to different steps, while factors further
            ' apart can pass when they round to the same one.
            If SclFac.Y.RoundTo(NumDec).Equals(SclFac.Z.RoundTo(NumDec)) Then

                'They are equal... do something
                BolRes = True

            End If
        End If

        'Pass it back
        Return BolRes

    End Function
#End Region

End Module
