Imports System.Runtime.CompilerServices
Imports Autodesk.AutoCAD.Geometry

Public Module SupExtXmlFile

    ''' <summary>
    ''' Reads the node's text as a flat run of numbers split on spaces, commas, tabs and line
    ''' breaks. For example, "1,2 3,4" with srsDimension 2 gives (1,2,0) and (3,4,0).
    ''' </summary>
    <Extension()>
    Public Function Coordinates(ChkNod As Xml.XmlNode) As List(Of Point3d)
        Dim Ret As New List(Of Point3d)
        '24.06.11
        Dim CrdLst As New List(Of String)(ChkNod.InnerText.Split(New Char() {" "c, ","c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))
        ' A missing srsDimension means 2. Any value other than 2 or 3 returns an empty list.
        Dim SrsDim As Integer = DotNetSupp.GenStrings.ToInteger(TryFetch(ChkNod.Attributes, "srsDimension", "2"))
        If SrsDim = 2 Then
            ' The bound keeps I + 1 in range, so a trailing unpaired value is ignored. Points get
            ' Z = 0.
            For I As Integer = 0 To CrdLst.Count - 2 Step 2
                Dim Pnt3d As New Point3d(DotNetSupp.GenStrings.ToDouble(CrdLst(I + 0)),
                                         DotNetSupp.GenStrings.ToDouble(CrdLst(I + 1)), 0)
                Ret.Add(Pnt3d)
            Next I
        ElseIf SrsDim = 3 Then
            For I As Integer = 0 To CrdLst.Count - 3 Step 3
                Dim Pnt3d As New Point3d(DotNetSupp.GenStrings.ToDouble(CrdLst(I + 0)),
                                         DotNetSupp.GenStrings.ToDouble(CrdLst(I + 1)),
                                         DotNetSupp.GenStrings.ToDouble(CrdLst(I + 2)))
                Ret.Add(Pnt3d)
            Next I
        End If
        '
        Return Ret
    End Function

    ''' <summary>
    ''' Attribute names are compared after ToUpper, so case is ignored, and an empty collection
    ''' gives False.
    ''' </summary>
    <Extension()>
    Public Function Contains(AttCol As Xml.XmlAttributeCollection, FndNam As String) As Boolean
        Dim Ret As Boolean = False
        For Each Att As Xml.XmlAttribute In AttCol
            If Att.Name.ToUpper = FndNam.ToUpper Then
                Ret = True : Exit For
            End If
        Next Att
        Return Ret
    End Function

    ''' <summary>
    ''' Returns the value of the first attribute whose name matches regardless of case, or DefStr
    ''' when none does. Coordinates uses this to default srsDimension to "2".
    ''' </summary>
    <Extension()>
    Public Function TryFetch(AttCol As Xml.XmlAttributeCollection, FndNam As String, Optional ByVal DefStr As String = "") As String
        Dim Ret As String = DefStr
        For Each Att As Xml.XmlAttribute In AttCol
            If Att.Name.ToUpper = FndNam.ToUpper Then
                Ret = Att.Value
                Exit For
            End If
        Next Att
        Return Ret
    End Function

End Module
