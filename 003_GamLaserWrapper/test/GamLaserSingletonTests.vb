Imports Xunit
Imports GamLaserWrapper

Public Class GamLaserSingletonTests
    Implements IClassFixture(Of LaserFixture)

    <Fact>
    Public Sub GetInstanceInitialisesTheLaser()
        Dim laser = GamLaserSingleton.GetInstance()

        LaserFixture.WaitFor(LaserFixture.Laser, "EX5LaserWarmedUp", "TRUE")
        Assert.Equal("FALSE", LaserFixture.Value("EX5LaserWarmingUp"))
        Assert.Equal("FALSE", LaserFixture.Value("EX5LaserRunning"))
        Assert.Equal("0", LaserFixture.Value("PreviousMarkingShotsCount"))
    End Sub

End Class
