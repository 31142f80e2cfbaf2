''' <summary>
''' State shared by the laser singleton and the registry functions. Both folders are under
''' HKEY_CURRENT_USER; the counts are loaded from their registry strings by REG_GetAllValues.
''' </summary>
Module Globals

    Public RegistryRoot As String = "GEMScriptor"
    Public RegistryDirName As String = RegistryRoot & "\LaserSource"

    Public LaserTotalPulseCount As Long
    Public LastGasExchangeTotalPulseCount As Long

    Public LaserIsON As Boolean
    Public LaserStartedEventLogged As Boolean

End Module
