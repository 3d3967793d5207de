Public Module MeshSupport

    ''' <summary>Structure to hold ids of Triangle Vertices</summary>
    Public Structure MesTriangle
        ''' <summary>
        ''' Vertex indices are unsigned, so no negative index can be stored.
        ''' </summary>
        Dim Id1 As UInteger
        Dim Id2 As UInteger
        Dim Id3 As UInteger
        Dim Mat As String
    End Structure

    ''' <summary>Mesh File Format Import Filter List</summary>
    Public Function MesImportFilters() As List(Of String)

        ' Formats to import, others will allow export.
        MesImportFilters = New List(Of String)
        MesImportFilters.Add("Alias Wavefront Object (*.obj)")
        ' The .3ds and .step entries appear only under a debugger, so filter positions differ
        ' between debugging and normal sessions.
        If Debugger.IsAttached Then
            MesImportFilters.Add("Autodesk 3dStudio Files (*.3ds)")
        End If
        MesImportFilters.Add("Khronos Collada Files (*.dae)")
        MesImportFilters.Add("Polygon File Format (*.ply)")
        If Debugger.IsAttached Then
            MesImportFilters.Add("Express Data Modeling Files (*.step)")
        End If
        MesImportFilters.Add("Stereolithography Surface Mesh (*.stl)")

    End Function

    ''' <summary>Mesh File Format Export Filter List</summary>
    Public Function MesExportFilters() As List(Of String)

        ' STL is listed twice; MesOutputOption tells the two apart by the Ascii or Binary wording.
        Return New List(Of String) From {
            "Alias Wavefront Object (*.obj)",
            "Polygon File Format (*.ply)",
            "Stereolithography Surface Mesh Ascii (*.stl)",
            "Stereolithography Surface Mesh Binary (*.stl)"
        }

    End Function

    ''' <summary>Mesh File Format Export Output Option</summary>
    ''' <param name="FltStr">Filter String used to determine Output option.</param>
    ''' <remarks>
    ''' <list type="bullet">
    ''' <item>0 = NONE</item>
    ''' <item>1 = Ascii</item>
    ''' <item>2 = Binary</item>
    ''' </list>
    ''' </remarks>
    Public Function MesOutputOption(FltStr As String) As Integer

        ' Determine output option.
        MesOutputOption = 0
        ' Matching ignores case; non-STL filters, and STL filters naming neither Ascii nor Binary,
        ' return 0.
        If FltStr.ToUpper.Contains("*.STL") Then
            If FltStr.ToUpper.Contains("ASCII") Then
                MesOutputOption = 1
            ElseIf FltStr.ToUpper.Contains("BINARY") Then
                MesOutputOption = 2
            End If
        End If

    End Function

End Module
