Imports System.Runtime.CompilerServices
Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' Attribute reference helpers: refreshing the fields an attribute shows, and its text as MText.
''' </summary>
Public Module SupExtAttributeRef

    ''' <summary>
    ''' Evaluates the fields of the attribute again, when it holds any (it must be open for write), then has its block
    ''' reference BlkOid redrawn. Needs an open transaction.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub FieldUpdate(AttRef As AttributeReference, BlkOid As ObjectId)
        If AttRef.HasFields Then SupExtText.FieldUpdate(AttRef)
        Dim BlkRef As Entity = BlkOid.GetObject(OpenMode.ForWrite)
        BlkRef.RecordGraphicsModified(True)
    End Sub

    ''' <summary>
    ''' A new MText with the text's (or attribute's) string, location, height, rotation, style and layer.
    ''' </summary>
    <Extension()>
    Public Function ToMtext(AttRef As DBText) As MText
        Dim NewTxt As New MText
        NewTxt.Contents = AttRef.TextString
        NewTxt.Location = AttRef.Position
        NewTxt.TextHeight = AttRef.Height
        NewTxt.Rotation = AttRef.Rotation
        NewTxt.TextStyleId = AttRef.TextStyleId
        NewTxt.Layer = AttRef.Layer
        Return NewTxt
    End Function

End Module
