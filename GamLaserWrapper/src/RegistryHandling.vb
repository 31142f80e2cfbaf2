Imports Microsoft.Win32

Module RegistryHandling

    ''' <summary>
    ''' The warm-up and run threads write at the same time as the caller's thread. Mono's registry
    ''' drops every open handle to a key when one of them is closed, so reads and writes take turns.
    ''' </summary>
    Private ReadOnly registryLock As New Object()

#Region "REG_Functions"

    ''' <summary>
    ''' Must run before either pulse counter is used. Both are read back from their stored registry
    ''' values.
    ''' </summary>
    Sub REG_GetAllValues()  'used to initialize the variables upon dll load
        LaserTotalPulseCount = REG_GetValue(RegistryDirName, "LaserTotalPulseCount")
        LastGasExchangeTotalPulseCount = REG_GetValue(RegistryDirName, "LastGasExchangeTotalPulseCount")
    End Sub

    ''' <summary>
    ''' The subkey must exist, since OpenSubKey returns Nothing for a missing one. A missing value
    ''' name returns Nothing.
    ''' </summary>
    Function REG_GetValue(ByVal DirName As String, ByVal name As String) As String
        'open key
        SyncLock registryLock
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(DirName)
                Return key.GetValue(name)
            End Using
        End SyncLock
    End Function

    ''' <summary>
    ''' CreateSubKey creates any missing subkeys. Numbers passed in are stored as strings.
    ''' </summary>
    Sub REG_WriteKey(ByVal DirName As String, ByVal KeyName As String, ByVal KeyValue As String)
        'open key, write data

        SyncLock registryLock
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(DirName)
                key.SetValue(KeyName, KeyValue)
            End Using
        End SyncLock

    End Sub

    Sub REG_DelKey(ByVal DirName As String)
        'delete key with all subkeys
        Registry.CurrentUser.DeleteSubKeyTree(DirName)
    End Sub
#End Region

End Module
