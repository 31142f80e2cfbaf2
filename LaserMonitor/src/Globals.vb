''' <summary>
''' The laser's pulse counts, in the HKEY_CURRENT_USER folder that GamLaserWrapper keeps them in.
''' </summary>
Module Globals

    Public RegistryDirName As String = "GEMScriptor\LaserSource"

    Public LaserTotalPulseCount As Long
    Public LastGasExchangeTotalPulseCount As Long

End Module
