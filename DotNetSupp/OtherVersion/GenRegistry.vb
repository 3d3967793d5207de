''' <summary>
''' Provides registry functionality
''' </summary>
Public Module GenRegistry
    ''' <summary>
    ''' Registry.GetValue and SetValue need this hive-qualified form. RegGetKeys and RegDictionary
    ''' open the same subtree by a path relative to CurrentUser, so both forms must change together.
    ''' </summary>
    Private Const RegBas As String = "HKEY_CURRENT_USER\Software\AlreMex\"

    ''' <summary>
    ''' Generates a list of keys in the registry key
    ''' </summary>
    ''' <param name="RegApp">Application name used in naming the registry folder</param>
    ''' <param name="RegGrp">Registry group (known as a subfolder inside the application)</param>
    ''' <returns>A list of keys in the registry group, returns an empty list if no keys are present</returns>
    Public Function RegGetKeys(ByVal RegApp As String, ByVal RegGrp As String) As List(Of String)
        ' Initialize the list of keys
        RegGetKeys = New List(Of String)

        ' Set the registry path
        Dim RegPth As String = "Software\AlreMex\" & RegApp & "\" & RegGrp

        ' Open the registry key
        Dim ReySet As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RegPth)

        ' If the registry key does not exist then do nothing
        If ReySet IsNot Nothing Then
            ' These are value names in the key, not subkeys. The unnamed default value appears as
            ' an empty string.
            For Each ThrVar As String In ReySet.GetValueNames
                RegGetKeys.Add(ThrVar)
            Next

            ReySet.Close() 'Close the registry
        End If
    End Function 'RegGetKeys

    ''' <summary>
    ''' Gets a value from the registry
    ''' </summary>
    ''' <param name="RegApp">Application name used in naming the registry folder</param>
    ''' <param name="RegGrp">Registry group (known as a subfolder inside the application)</param>
    ''' <param name="RegKey">Registry key</param>
    ''' <param name="DefVal">Default value if there is no value for the given key</param>
    ''' <returns>If there are no values for the given key, the default value is returned, otherwise the value for the key is returned</returns>
    Public Function RegGetValue(ByVal RegApp As String, ByVal RegGrp As Object, ByVal RegKey As Object, ByVal DefVal As Object) As Object
        RegGrp = RegBas & RegApp & "\" & RegGrp

        ' A Nothing default makes a missing key and a missing value both read as Nothing, so
        ' DefVal covers either case.
        If My.Computer.Registry.GetValue(RegGrp, RegKey, Nothing) Is Nothing Then
            RegGetValue = DefVal
        Else
            ' The value is read a second time here, because the first read served only as the
            ' existence check.
            RegGetValue = Microsoft.Win32.Registry.GetValue(RegGrp, RegKey, DefVal)
        End If
    End Function 'RegGetValue

    ''' <summary>
    ''' Sets group value for a registry entry
    ''' </summary>
    ''' <param name="RegApp">Application name used in naming the registry folder</param>
    ''' <param name="RegGrp">Registry group (known as a subfolder inside the application)</param>
    ''' <param name="RegKey">Registry key to be changed</param>
    ''' <param name="SetVal">Sets the value of key to this</param>
    ''' <remarks>Paths and RegKeys cannot contain "[" and "]" and should be normal REGEDIT.EXE format.  
    ''' Forward slash or backslash can be used but should be consistent like always.  Should always start with
    ''' a "HKEY_CURRENT_USER\"</remarks>
    Public Sub RegPutValue(ByVal RegApp As String, ByVal RegGrp As Object, ByVal RegKey As Object, ByVal SetVal As Object)
        RegGrp = RegBas & RegApp & "\" & RegGrp

        ' SetValue creates missing keys. The stored kind follows the value's type: Integer becomes
        ' a DWORD, and a String stays a string.
        My.Computer.Registry.SetValue(RegGrp, RegKey, SetVal)
    End Sub 'RegPutValue

    ''' <summary>
    ''' Stores Registry values into a sorted dictionary
    ''' </summary>
    ''' <param name="RegApp">Application name used in naming the registry folder</param>
    ''' <param name="RegGrp">Registry group (known as a subfolder inside the application)</param>
    ''' <returns>Returns a sorted dictionary of values</returns>
    Public Function RegDictionary(ByVal RegApp As String, ByVal RegGrp As String) As SortedDictionary(Of String, String)
        RegDictionary = New SortedDictionary(Of String, String)

        Dim RegPth As String = "Software\AlreMex\" & RegApp & "\" & RegGrp

        Dim ReySet As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RegPth)

        If ReySet IsNot Nothing Then
            For Each ThrVar As String In ReySet.GetValueNames
                ' ToString turns array values, such as binary or multi-string, into their type
                ' name. Keys sort by ordinal string order.
                RegDictionary.Add(ThrVar, ReySet.GetValue(ThrVar).ToString)
            Next
            ReySet.Close()
        End If
    End Function 'RegDictionary

    ''' <summary>
    ''' Puts a dictionary into the registry under the current user
    ''' </summary>
    ''' <param name="RegApp">Application name used in naming the registry folder</param>
    ''' <param name="RegGrp">Registry group (known as a subfolder inside the application)</param>
    ''' <param name="RegDic">Dictionary to add to folder</param>
    ''' <remarks>Puts the dictionary into the current user folder</remarks>
    Public Sub RegPutArray(ByVal RegApp As String, ByVal RegGrp As String, ByVal RegDic As Dictionary(Of String, String))
        ' Entries are written one at a time. A failure leaves earlier entries written, and values
        ' not in the dictionary are never removed.
        For Each ThrVar As KeyValuePair(Of String, String) In RegDic
            RegPutValue(RegApp, RegGrp, ThrVar.Key, ThrVar.Value)
        Next
    End Sub
End Module
