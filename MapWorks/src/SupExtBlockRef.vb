Imports System.Globalization
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Block reference helpers: attribute values by tag, dynamic block properties by name, attribute
''' orientation and moving. They need an open transaction.
''' </summary>
Public NotInheritable Class SupExtBlockRef

    ''' <summary>
    ''' The text of each attribute, keyed by tag.
    ''' </summary>
    Public Shared Function GetAttributes(BlkRef As BlockReference) As Dictionary(Of String, String)
        Dim AttDic As New Dictionary(Of String, String)
        For Each AttOid As ObjectId In BlkRef.AttributeCollection
            Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
            If Not AttDic.ContainsKey(AttRef.Tag) Then AttDic.Add(AttRef.Tag, AttRef.TextString)
        Next
        Return AttDic
    End Function

    ''' <summary>
    ''' Writes each value to the attribute of its tag; tags the block lacks are skipped.
    ''' </summary>
    Public Shared Sub SetAttributes(BlkRef As BlockReference, AttDic As Dictionary(Of String, String))
        For Each AttOid As ObjectId In BlkRef.AttributeCollection
            Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
            If AttDic.ContainsKey(AttRef.Tag) Then
                AttRef.UpgradeOpen()
                AttRef.TextString = AttDic(AttRef.Tag)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns each attribute that would read upside down (pointing left of vertical) half a turn,
    ''' so labels read from the left or from below.
    ''' </summary>
    Public Shared Sub AttrOrient(BlkRef As BlockReference)
        For Each AttOid As ObjectId In BlkRef.AttributeCollection
            Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
            Dim RotAng As Double = AttRef.Rotation Mod (2 * Math.PI)
            If RotAng < 0 Then RotAng += 2 * Math.PI
            If RotAng > Math.PI / 2 + 0.000001 AndAlso RotAng <= 3 * Math.PI / 2 + 0.000001 Then
                AttRef.UpgradeOpen()
                AttRef.Rotation = RotAng - Math.PI
            End If
        Next
    End Sub

    ''' <summary>
    ''' The value of each dynamic block property, keyed by property name (invariant culture);
    ''' empty for a block that is not dynamic.
    ''' </summary>
    Public Shared Function GetProperties(BlkRef As BlockReference) As Dictionary(Of String, String)
        Dim PrpDic As New Dictionary(Of String, String)
        If BlkRef.IsDynamicBlock Then
            For Each DynPrp As DynamicBlockReferenceProperty In BlkRef.DynamicBlockReferencePropertyCollection
                If Not PrpDic.ContainsKey(DynPrp.PropertyName) Then PrpDic.Add(DynPrp.PropertyName, Convert.ToString(DynPrp.Value, CultureInfo.InvariantCulture))
            Next
        End If
        Return PrpDic
    End Function

    ''' <summary>
    ''' Sets each named dynamic block property that is not read-only, converting the text to the
    ''' property's value type.
    ''' </summary>
    Public Shared Sub SetProperties(BlkRef As BlockReference, PrpDic As Dictionary(Of String, String))
        If Not BlkRef.IsDynamicBlock Then Exit Sub
        If Not BlkRef.IsWriteEnabled Then BlkRef.UpgradeOpen()
        For Each DynPrp As DynamicBlockReferenceProperty In BlkRef.DynamicBlockReferencePropertyCollection
            If PrpDic.ContainsKey(DynPrp.PropertyName) AndAlso Not DynPrp.ReadOnly Then
                If DynPrp.Value Is Nothing OrElse TypeOf DynPrp.Value Is String Then
                    DynPrp.Value = PrpDic(DynPrp.PropertyName)
                Else
                    DynPrp.Value = Convert.ChangeType(PrpDic(DynPrp.PropertyName), DynPrp.Value.GetType, CultureInfo.InvariantCulture)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moves the block reference, with its attributes, so that it is inserted at NewPnt.
    ''' </summary>
    Public Shared Sub MoveTo(BlkRef As BlockReference, NewPnt As Point3d)
        If Not BlkRef.IsWriteEnabled Then BlkRef.UpgradeOpen()
        BlkRef.TransformBy(Matrix3d.Displacement(NewPnt - BlkRef.Position))
    End Sub

End Class
