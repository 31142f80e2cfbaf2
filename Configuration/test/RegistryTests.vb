Imports Xunit
Imports Microsoft.Win32

''' <summary>
''' Tests the Configuration.Registry class against the real registry. xUnit builds a new instance
''' for each test and disposes it afterwards, so each test begins with the GEMScriptor tree under
''' HKEY_CURRENT_USER and the Galil tree under HKEY_LOCAL_MACHINE deleted. Only the Galil address is
''' then written, and each test writes whatever values it needs before it constructs Registry, which
''' reads everything in its constructor.
''' </summary>
Public Class RegistryTests
    Implements IDisposable

    Private Const Galil As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Galil\Controller1"
    Private Const Laser As String = "HKEY_CURRENT_USER\GEMScriptor\LaserSource"
    Private Const Hardware As String = "HKEY_CURRENT_USER\GEMScriptor\Hardware"

    Public Sub New()
        ' This clears anything left behind by an earlier interrupted run. The False argument keeps
        ' DeleteSubKeyTree from throwing when a tree is already gone.
        Dispose()
        ' Every test needs this, because Registry's constructor throws on an empty address before
        ' it reads any other value.
        Microsoft.Win32.Registry.SetValue(Galil, "IPAddress", "127.0.0.1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("GEMScriptor", False)
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Galil", False)
    End Sub

    <Fact>
    Public Sub ReadsTheStoredSettings()
        Microsoft.Win32.Registry.SetValue(Laser, "EX5BlowerSwitchOffDelayMilliSeconds", "5000")
        Microsoft.Win32.Registry.SetValue(Laser, "EX5GamLaserPresent", "false")
        Microsoft.Win32.Registry.SetValue(Laser, "EX5LaserHeadSetTemperature", "30.5")
        Microsoft.Win32.Registry.SetValue(Hardware, "EnableOnDelay", "3")
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\GEMScriptor\Administration", "Password", "secret")

        Dim settings As New Configuration.Registry

        Assert.Equal("127.0.0.1", settings.GalilIPAddress)
        Assert.Equal(5000, settings.BlowerSwitchOffDelayMilliSeconds)
        Assert.False(settings.GamLaserPresent)
        Assert.Equal(30.5D, settings.LaserHeadSetTemperature)
        Assert.Equal(3, settings.DelayEnableOn)
        Assert.Equal("secret", settings.Password)
    End Sub

    <Fact>
    Public Sub ValuesMissingFromTheirFoldersTakeTheDefaults()
        ' The folders exist but hold no values, so each GetValue returns its default string, for
        ' example "60000" for the blower delay and "TRUE" for the laser flag.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("GEMScriptor\LaserSource")
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("GEMScriptor\Hardware")
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("GEMScriptor\Administration")

        Dim settings As New Configuration.Registry

        Assert.Equal(60000, settings.BlowerSwitchOffDelayMilliSeconds)
        Assert.True(settings.GamLaserPresent)
        Assert.Equal(28D, settings.LaserHeadSetTemperature)
        Assert.Equal(8, settings.DelayEnableOn)
        Assert.Equal("YOUR_SERVICE_PASSWORD", settings.Password)
    End Sub

    <Fact>
    Public Sub AnEmptyGalilAddressOrANegativeDelayIsRefused()
        ' An empty value reaches the GalilIPAddress setter as String.Empty, and the setter throws.
        Microsoft.Win32.Registry.SetValue(Galil, "IPAddress", "")
        Dim ex = Assert.Throws(Of ArgumentException)(Function() New Configuration.Registry)
        Assert.StartsWith("Please pass a valid Galil IP address.", ex.Message)

        Microsoft.Win32.Registry.SetValue(Galil, "IPAddress", "127.0.0.1")
        ' "-2" converts to -2, and the DelayEnableOn setter rejects it, appending the number to
        ' its message.
        Microsoft.Win32.Registry.SetValue(Hardware, "EnableOnDelay", "-2")
        ex = Assert.Throws(Of ArgumentException)(Function() New Configuration.Registry)
        Assert.Equal("Please pass an enable on delay value strictly larger than zero, not: -2", ex.Message)
    End Sub

    <Fact>
    Public Sub AZeroBlowerDelayKeepsThePreviousOne()
        Microsoft.Win32.Registry.SetValue(Laser, "EX5BlowerSwitchOffDelayMilliSeconds", "5000")
        Dim settings As New Configuration.Registry

        ' Update rereads the value as 0, and the setter ignores it, so 5000 survives.
        Microsoft.Win32.Registry.SetValue(Laser, "EX5BlowerSwitchOffDelayMilliSeconds", "0")
        settings.Update()

        Assert.Equal(5000, settings.BlowerSwitchOffDelayMilliSeconds)
    End Sub

    <Fact>
    Public Sub UpdateEnableOnDelayIsReadBackByUpdate()
        Dim settings As New Configuration.Registry

        ' Only the registry changes here, so DelayEnableOn keeps its old value until Update runs.
        settings.UpdateEnableOnDelay(12)
        Assert.Equal("12", Microsoft.Win32.Registry.GetValue(Hardware, "EnableOnDelay", Nothing))
        settings.Update()

        Assert.Equal(12, settings.DelayEnableOn)
    End Sub

    <Fact>
    Public Sub UpdateMarkingFlagStoresTheFlag()
        Dim settings As New Configuration.Registry

        settings.UpdateMarkingFlag(1)

        Assert.Equal("1", Microsoft.Win32.Registry.GetValue(Laser, "MarkingFlag", Nothing))
    End Sub

End Class
