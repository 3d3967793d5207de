' Reads and writes settings stored under a per-application, per-group key beneath a fixed base in
' the current user's registry hive. RegGetKeys and RegDictionary open the group key directly,
' collect its value names (or names with their values as text), and close it; a missing key yields
' an empty collection. RegGetValue and RegPutValue address values through a full hive path, and
' RegPutArray writes each pair through RegPutValue.
Imports Microsoft.Win32

Public Module GenRegistry

    Private Const RegBas As String = "HKEY_CURRENT_USER\Software\AlreMex\"

    Public Function RegGetKeys(ByVal RegApp As String, ByVal RegGrp As String) As List(Of String)

        RegGetKeys = New List(Of String)

        ' ** Open a specific key
        Dim RegKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\AlreMex\" & RegApp & "\" & RegGrp)

        ' ** List all keys in the section
        If RegKey IsNot Nothing Then
            For Each SubKey As String In RegKey.GetValueNames
                RegGetKeys.Add(SubKey)
            Next SubKey

            RegKey.Close()
        End If

    End Function

    Public Function RegGetValue(ByVal RegApp As String, ByVal RegGrp As Object, ByVal RegKey As Object, ByVal DefVal As Object) As Object

        RegGrp = RegBas & RegApp & "\" & RegGrp
        ' ** Find out if the key can be opened
        If My.Computer.Registry.GetValue(CStr(RegGrp), CStr(RegKey), Nothing) Is Nothing Then
            RegGetValue = DefVal
        Else
            RegGetValue = Registry.GetValue(CStr(RegGrp), CStr(RegKey), DefVal)
        End If

    End Function

    Public Sub RegPutValue(ByVal RegApp As String, ByVal RegGrp As Object, ByVal RegKey As Object, ByVal SetVal As Object)

        RegGrp = RegBas & RegApp & "\" & RegGrp

        ' ** Set a value in the registry
        My.Computer.Registry.SetValue(CStr(RegGrp), CStr(RegKey), SetVal)

    End Sub

    Public Function RegDictionary(ByVal RegApp As String, ByVal RegGrp As String) As SortedDictionary(Of String, String)

        RegDictionary = New SortedDictionary(Of String, String)

        ' ** Open a specific key
        Dim RegKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\AlreMex\" & RegApp & "\" & RegGrp)

        If RegKey IsNot Nothing Then
            For Each SubKey As String In RegKey.GetValueNames()
                RegDictionary.Add(SubKey, RegKey.GetValue(SubKey).ToString)
            Next SubKey

            RegKey.Close()
        End If

    End Function

    Public Sub RegPutArray(ByVal RegApp As String, ByVal RegGrp As String, ByVal RegDic As Dictionary(Of String, String))

        For Each RegPar As KeyValuePair(Of String, String) In RegDic
            ' Each pair reopens the key, and every value is stored as a string.
            RegPutValue(RegApp, RegGrp, RegPar.Key, RegPar.Value)
        Next RegPar

    End Sub

End Module
