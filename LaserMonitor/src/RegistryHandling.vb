Imports Microsoft.Win32

Module RegistryHandling
    Public Sub REG_GetAllValues()
        LaserTotalPulseCount = REG_GetValue(RegistryDirName, "LaserTotalPulseCount")
        LastGasExchangeTotalPulseCount = REG_GetValue(RegistryDirName, "LastGasExchangeTotalPulseCount")
    End Sub

    Public Function REG_GetValue(ByVal DirName As String, ByVal name As String) As String
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(DirName)
            ' The subkey under HKEY_CURRENT_USER must already exist, since OpenSubKey returns
            ' Nothing for a missing key; a missing value name comes back as Nothing.
            Return key.GetValue(name)
        End Using
    End Function

    Public Sub REG_WriteKey(ByVal DirName As String, ByVal KeyName As String, ByVal KeyValue As String)
        ' CreateSubKey opens the key for writing, creating it first if absent, so each value is
        ' stored as a string.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(DirName)
            key.SetValue(KeyName, KeyValue)
        End Using
    End Sub

    Public Sub REG_DelKey(ByVal DirName As String)
        ' Removes the key with all its values and subkeys.
        Registry.CurrentUser.DeleteSubKeyTree(DirName)
    End Sub

End Module
