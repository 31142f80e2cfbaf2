Imports Microsoft.Win32
Imports GamLaserWrapper

''' <summary>
''' Drives the laser as its calling program does: warm-up, start, stop, a partial gas exchange and
''' the readings.
''' </summary>
Module Example

    Private Const Galil As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Galil\Controller1"
    Private Const Hardware As String = "HKEY_CURRENT_USER\GEMScriptor\Hardware"
    Private Const Laser As String = "HKEY_CURRENT_USER\GEMScriptor\LaserSource"

    Sub Main()
        ' What an installation provides: the motion controller's address and the enable-on delay.
        If Registry.GetValue(Galil, "IPAddress", Nothing) Is Nothing Then Registry.SetValue(Galil, "IPAddress", "127.0.0.1")
        If Registry.GetValue(Hardware, "EnableOnDelayConf", Nothing) Is Nothing Then Registry.SetValue(Hardware, "EnableOnDelayConf", "8")

        Dim laser As IGamLaser = GamLaserSingleton.GetInstance()
        Do Until CStr(Registry.GetValue(Example.Laser, "EX5LaserWarmedUp", Nothing)) = "TRUE"
            Threading.Thread.Sleep(100)
        Loop

        laser.Start()
        Threading.Thread.Sleep(2000)
        laser.LaserStop()
        laser.SinglePartialGasExchange()

        Console.WriteLine("12 V supply: " & laser.VoltTest12() & " V, pressure: " & laser.PressMes() &
                          " Torr, temperature: " & laser.TempMes() & " °C, thyratron: " & laser.ThyratronMes() & " V")
    End Sub

End Module
