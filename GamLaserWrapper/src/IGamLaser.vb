''' <summary>
''' Declares the laser operations callers use: starting and stopping, skipping warm-up, gas
''' exchanges, readings, blower and cooling fan; GamLaserSingleton serves Start and Startlaser with
''' one method.
''' </summary>
Public Interface IGamLaser

    Sub Start()
    Sub Startlaser()
    Sub LaserStop()

    Sub SkipThyratronWarmUp()

    Sub ThreePartialGasExchanges()
    Sub SinglePartialGasExchange()
    Sub QueryPressureAndTemperature()
    Sub HighVoltageSetPoint(ByVal setPoint As Single)


    Function VoltTest12() As Single
    Function PressMes() As Single
    Function TempMes() As Single
    Function ThyratronMes() As Single

    Sub DisableBlower()
    Sub EnableBlower()
    Sub EnableCoolingFan()
    Sub DisableCoolingFan()

End Interface
