''' <summary>
''' Point clouds: the file formats clouds are read from and written to.
''' </summary>
Public Module CloudSupport

    ''' <summary>
    ''' Key is the file dialog filter text; the value is True when the format can also be written.
    ''' </summary>
    Private Function CldFiltDict() As Dictionary(Of String, Boolean)
        Return New Dictionary(Of String, Boolean) From {
            {"ASCII XYZ Point Cloud (*.xyz)", True},
            {"ASCII PTS Point Cloud (*.pts)", True},
            {"Lidar Format File (*.las)", True}
        }
    End Function

    Public Function CldImportFilters() As List(Of String)
        Dim RetLst As New List(Of String)(CldFiltDict().Keys)
        RetLst.Sort()
        Return RetLst
    End Function

    Public Function CldExportFilters() As List(Of String)
        Return CldFiltDict().Where(Function(k) k.Value).Select(Function(k) k.Key).ToList
    End Function

    ''' <summary>
    ''' One cloud point: coordinates, intensity, class and colour.
    ''' </summary>
    Public Structure CloudPoint
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public I As UShort
        Public C As Byte
        Public R As Byte
        Public G As Byte
        Public B As Byte
        '''<summary>Source flag: 1 for a point that came from the cloud file itself.</summary>
        Public S As Byte
    End Structure

    ''' <summary>
    ''' The class number of a LAS classification byte (its flag bits 5-7 dropped).
    ''' </summary>
    Public Function ClassValue(ClsByt As Byte) As Byte
        Return CByte(ClsByt And &H1F)
    End Function

    ''' <summary>
    ''' The ASPRS standard name of a LAS class number.
    ''' </summary>
    Public Function CldClassString(ClsVal As Integer) As String
        Select Case ClsVal
            Case 0 : Return "Never Classified"
            Case 1 : Return "Unclassified"
            Case 2 : Return "Ground"
            Case 3 : Return "Low Vegetation"
            Case 4 : Return "Medium Vegetation"
            Case 5 : Return "High Vegetation"
            Case 6 : Return "Building"
            Case 7 : Return "Low Point"
            Case 8 : Return "Model Key Point"
            Case 9 : Return "Water"
            Case 10 : Return "Rail"
            Case 11 : Return "Road Surface"
            Case 12 : Return "Overlap"
            Case 13 : Return "Wire Guard"
            Case 14 : Return "Wire Conductor"
            Case 15 : Return "Transmission Tower"
            Case 16 : Return "Wire Connector"
            Case 17 : Return "Bridge Deck"
            Case 18 : Return "High Noise"
            Case Else : Return "Reserved"
        End Select
    End Function

End Module
