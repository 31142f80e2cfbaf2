Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Sets up what an installation provides and the laser reads at start-up, and removes it all when
''' the tests are done. The tests share one laser, as a process does.
''' </summary>
Public Class LaserFixture
    Implements IDisposable

    Public Const Galil As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Galil\Controller1"
    Public Const Laser As String = "HKEY_CURRENT_USER\GEMScriptor\LaserSource"
    Public Const Hardware As String = "HKEY_CURRENT_USER\GEMScriptor\Hardware"

    Public Sub New()
        Dispose()
        Registry.SetValue(Galil, "IPAddress", "127.0.0.1")
        Registry.SetValue(Laser, "LaserTotalPulseCount", "1500")
        Registry.SetValue(Laser, "LastGasExchangeTotalPulseCount", "1000")
    End Sub

    Public Shared Function Value(ByVal name As String) As Object
        Return Registry.GetValue(Laser, name, Nothing)
    End Function

    ''' <summary>
    ''' Waits up to ten seconds for a registry value that the laser's threads write.
    ''' </summary>
    Public Shared Sub WaitFor(ByVal folder As String, ByVal name As String, ByVal expected As String)
        Dim deadline = DateTime.Now.AddSeconds(10)
        Do Until CStr(Registry.GetValue(folder, name, Nothing)) = expected OrElse DateTime.Now > deadline
            Threading.Thread.Sleep(20)
        Loop
        Assert.Equal(expected, CStr(Registry.GetValue(folder, name, Nothing)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree("GEMScriptor", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Galil", False)
    End Sub

End Class
