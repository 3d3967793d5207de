' Turns dictionaries of AutoCAD ObjectIds into other collection shapes: lists of their values, a
' plain copy of a sorted dictionary, or a map inverted from id to name. Each function fills and
' returns a new collection.
Imports Autodesk.AutoCAD.DatabaseServices

Public Module SupExtDictionary
    Public Function ToList(PrcDic As SortedDictionary(Of Integer, ObjectId)) As List(Of ObjectId)
        ToList = New List(Of ObjectId)
        ' A SortedDictionary enumerates in ascending key order, so the list follows the integer
        ' keys.
        For Each kvp As KeyValuePair(Of Integer, ObjectId) In PrcDic
            ToList.Add(kvp.Value)
        Next
    End Function
    Public Function Reversed(SrcDic As Dictionary(Of String, ObjectId)) As Dictionary(Of ObjectId, String)
        Reversed = New Dictionary(Of ObjectId, String)
        For Each kvp As KeyValuePair(Of String, ObjectId) In SrcDic
            ' If several names map to one ObjectId, only the first name enumerated is kept, and
            ' later ones are skipped rather than making Add throw.
            If Not Reversed.ContainsKey(kvp.Value) Then
                Reversed.Add(kvp.Value, kvp.Key)
            End If
        Next
    End Function
    Public Function ToDictionary(PrcDic As SortedDictionary(Of String, ObjectId)) As Dictionary(Of String, ObjectId)
        ToDictionary = New Dictionary(Of String, ObjectId)
        For Each kvp As KeyValuePair(Of String, ObjectId) In PrcDic
            ToDictionary.Add(kvp.Key, kvp.Value)
        Next
    End Function
    Public Function ToList(PrcDic As Dictionary(Of String, ObjectId)) As List(Of ObjectId)
        ToList = New List(Of ObjectId)
        For Each kvp As KeyValuePair(Of String, ObjectId) In PrcDic
            ' The list follows the Dictionary's own enumeration order, which is not guaranteed to
            ' be sorted.
            ToList.Add(kvp.Value)
        Next
    End Function
End Module
