Imports Xunit
Imports Microsoft.Win32
Imports System.IO
Imports System.Reflection
Imports GamLaserWrapper

''' <summary>
''' xUnit builds one LaserFixture before the first test of this class and disposes it after the
''' last, so the registry values the laser reads are in place before any test instance asks for it.
''' </summary>
Public Class GamLaserSingletonTests
    Implements IClassFixture(Of LaserFixture)

    ''' <summary>
    ''' Each test runs on a new instance of this class, but the laser from GetInstance is shared, so
    ''' tests put back any registry value they change.
    ''' </summary>
    Private ReadOnly Laser As IGamLaser = GamLaserSingleton.GetInstance()

    ''' <summary>
    ''' Starts the laser and waits until its Laser Running message has ramped the blower down,
    ''' which ends with EnableOnDelay set back from EnableOnDelayConf.
    ''' </summary>
    Private Sub StartAndWaitForRampDown(ByVal start As Action)
        ' EnableOnDelay starts at 9, unlike the configured 5, so seeing it back at 5 shows the
        ' ramp-down ran; were it already 5, the final wait would pass at once.
        Registry.SetValue(LaserFixture.Hardware, "EnableOnDelayConf", "5")
        Registry.SetValue(LaserFixture.Hardware, "EnableOnDelay", "9")
        start()
        LaserFixture.WaitFor(LaserFixture.Laser, "EX5LaserRunning", "TRUE")
        LaserFixture.WaitFor(LaserFixture.Hardware, "EnableOnDelay", "5")
    End Sub

    <Fact>
    Public Sub GetInstanceInitialisesTheLaser()
        ' Warm-up finishes on another thread, so the flag is polled before the other values are
        ' checked.
        LaserFixture.WaitFor(LaserFixture.Laser, "EX5LaserWarmedUp", "TRUE")
        Assert.Equal("FALSE", LaserFixture.Value("EX5LaserWarmingUp"))
        Assert.Equal("FALSE", LaserFixture.Value("EX5LaserRunning"))
        Assert.Equal("0", LaserFixture.Value("PreviousMarkingShotsCount"))
    End Sub

    <Fact>
    Public Sub StartRampsTheBlowerDownAndLaserStopEndsTheRun()
        StartAndWaitForRampDown(AddressOf Laser.Start)
        Assert.Equal("0", LaserFixture.Value("EX5BlowerStatus"))

        Laser.LaserStop()

        Assert.Equal("FALSE", LaserFixture.Value("EX5LaserRunning"))
        Assert.Equal("0", LaserFixture.Value("EX5BlowerStatus"))
    End Sub

    <Fact>
    Public Sub EnableBlowerRunsItAtFullSpeed()
        Laser.EnableBlower()

        Assert.Equal("2", LaserFixture.Value("EX5BlowerStatus"))
        Assert.Equal("2", LaserFixture.Value("EX5BlowerStatusException"))
    End Sub

    <Fact>
    Public Sub TheCoolingFanIsSwitchedOnAndOff()
        Laser.EnableCoolingFan()
        Assert.True(GamLaserSingleton.CoolingFanRunning)

        Laser.DisableCoolingFan()
        Assert.False(GamLaserSingleton.CoolingFanRunning)
    End Sub

    <Fact>
    Public Sub SkipThyratronWarmUpMarksTheLaserWarmedUp()
        ' Waiting for the warm-up to finish first keeps its own TRUE write from being mistaken for
        ' the skip's.
        LaserFixture.WaitFor(LaserFixture.Laser, "EX5LaserWarmedUp", "TRUE")
        Registry.SetValue(LaserFixture.Laser, "EX5LaserWarmedUp", "FALSE")

        Laser.SkipThyratronWarmUp()

        Assert.Equal("TRUE", LaserFixture.Value("EX5LaserWarmedUp"))
    End Sub

    <Fact>
    Public Sub GasExchangesStoreThePulseCountAndStopARunningLaserFirst()
        ' Both exchanges go through the same steps, each starting from a running laser.
        For Each exchange As Action In New Action() {AddressOf Laser.ThreePartialGasExchanges, AddressOf Laser.SinglePartialGasExchange}
            ' Zeroing the stored count means the 1500 asserted below, the fixture's total pulse
            ' count, must have been written by the exchange itself.
            Registry.SetValue(LaserFixture.Laser, "LastGasExchangeTotalPulseCount", "0")
            StartAndWaitForRampDown(AddressOf Laser.Startlaser)

            exchange()

            Assert.Equal("FALSE", LaserFixture.Value("EX5LaserRunning"))
            Assert.Equal("1500", LaserFixture.Value("LastGasExchangeTotalPulseCount"))
        Next
    End Sub

    <Fact>
    Public Sub TheReadingsAreTheDevicesReadings()
        ' Floats are compared exactly, so these literals must match the readings bit for bit.
        Assert.Equal(22.1F, Laser.VoltTest12())
        Assert.Equal(2200.0F, Laser.PressMes())
        Assert.Equal(28.0F, Laser.TempMes())
        Assert.Equal(6.3F, Laser.ThyratronMes())
    End Sub

    <Fact>
    Public Sub ReplacePremixCylinderStopsARunningLaserFirst()
        StartAndWaitForRampDown(AddressOf Laser.Start)

        GamLaserSingleton.GetInstance().ReplacePremixCylinder()

        Assert.Equal("FALSE", LaserFixture.Value("EX5LaserRunning"))

        ' With the laser off, the cylinder is pumped out all the same.
        Dim output As New StringWriter, original = Console.Out
        ' Console output is captured to see the pumpout call, and the original writer is restored
        ' in Finally so later tests still write to the real console.
        Console.SetOut(output)
        Try
            GamLaserSingleton.GetInstance().ReplacePremixCylinder()
        Finally
            Console.SetOut(original)
        End Try
        Assert.Contains("EX5 stand-in: Pumpout", output.ToString())
    End Sub

    <Fact>
    Public Sub AFailedInitialisationIsThrownAndNotKept()
        ' Reflection reaches the private shared field so the singleton can be cleared, forcing
        ' GetInstance to initialise again, and the working laser can be put back afterwards.
        Dim singleton = GetType(GamLaserSingleton).GetField("singleton", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim kept = singleton.GetValue(Nothing)
        singleton.SetValue(Nothing, Nothing)
        ' A non-numeric string cannot become the Long pulse count, so initialisation throws
        ' InvalidCastException.
        Registry.SetValue(LaserFixture.Laser, "LaserTotalPulseCount", "not a count")
        Try
            Assert.Throws(Of InvalidCastException)(Function() GamLaserSingleton.GetInstance())
            Assert.Null(singleton.GetValue(Nothing))
        Finally
            ' Restoring the fixture's count and the kept instance lets later tests keep using the
            ' same laser.
            Registry.SetValue(LaserFixture.Laser, "LaserTotalPulseCount", "1500")
            singleton.SetValue(Nothing, kept)
        End Try
    End Sub

    <Fact>
    Public Sub FiveSecondsBeforeRampDownMarksTheRampDown()
        GamLaserSingleton.GetInstance().FiveSecondsBeforeRampDown()

        Assert.Equal("3", LaserFixture.Value("EX5BlowerStatus"))
    End Sub

    <Fact>
    Public Sub LaserStopWithoutAGalilAddressIsRefused()
        ' An empty address is refused; the fixture's loopback address is put back even if the
        ' assertion fails.
        Registry.SetValue(LaserFixture.Galil, "IPAddress", "")
        Try
            Dim ex = Assert.Throws(Of ArgumentException)(AddressOf Laser.LaserStop)
            Assert.StartsWith("Please pass a valid Galil IP address.", ex.Message)
        Finally
            Registry.SetValue(LaserFixture.Galil, "IPAddress", "127.0.0.1")
        End Try
    End Sub

End Class
