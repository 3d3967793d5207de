Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp.GenDouble

Public Module SupExtVector3d

    ''' <summary>
    ''' Check for Normal Vector
    ''' </summary>
    ''' <param name="ChkVec">Vector to be checked.</param>
    Function IsNormal(ChkVec As Vector3d) As Boolean

        Dim CalVal As Boolean = False

        ' Rounding to 8 decimals lets a near-unit +Z vector pass; only exactly (0, 0, 1) after
        ' rounding counts.
        If RoundTo(ChkVec.X, 8) = 0 Then
            If RoundTo(ChkVec.Y, 8) = 0 Then
                If RoundTo(ChkVec.Z, 8) = 1 Then
                    CalVal = True
                End If
            End If
        End If

        Return CalVal

    End Function

    ''' <summary>
    ''' Check for Inverted Normal Vector
    ''' </summary>
    ''' <param name="ChkVec">Vector to be checked.</param>
    <System.Runtime.CompilerServices.Extension()>
    Function IsInverted(ChkVec As Vector3d) As Boolean

        Dim CalVal As Boolean = False

        ' Same test for -Z; any other length or direction returns False.
        If RoundTo(ChkVec.X, 8) = 0 Then
            If RoundTo(ChkVec.Y, 8) = 0 Then
                If RoundTo(ChkVec.Z, 8) = -1 Then
                    CalVal = True
                End If
            End If
        End If

        Return CalVal

    End Function

End Module
