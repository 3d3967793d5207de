''' <summary>
''' A partial menu the host has loaded (a menu file such as MapWorks.cuix), by its menu group name.
''' </summary>
Public Class PartialMenuData
    Public Property Name As String = ""
End Class

''' <summary>
''' A menu group the host has loaded, with the partial menus it brings.
''' </summary>
Public Class MenuGroupData
    Public Property Name As String = ""
    Public Property PartialMenus As New List(Of PartialMenuData)
End Class

''' <summary>
''' The host's loaded menus, as GMCUI looks for MapWorks among them.
''' </summary>
Public NotInheritable Class RibbonData

    ''' <summary>
    ''' One entry for each menu group of the host application; each group loaded from a menu file
    ''' is also its own partial menu.
    ''' </summary>
    Public Shared Function GetMenuGroups() As List(Of MenuGroupData)
        Dim GrpLst As New List(Of MenuGroupData)
        For Each MnuGrp As Object In Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication.MenuGroups
            Dim GrpNam As String = CStr(MnuGrp.Name)
            Dim NewGrp As New MenuGroupData With {.Name = GrpNam}
            NewGrp.PartialMenus.Add(New PartialMenuData With {.Name = GrpNam})
            GrpLst.Add(NewGrp)
        Next
        Return GrpLst
    End Function

End Class
