Imports Configuration
Imports System.IO
Imports Microsoft.Practices.EnterpriseLibrary.Logging


''' <summary>
''' One instance per process, created through GetInstance. Every hardware method that takes
''' synchronize also blocks GetInstance while it runs.
''' </summary>
Public Class GamLaserSingleton
   Implements IGamLaser

   Private Shared singleton As GamLaserSingleton
   Public Shared CoolingFanRunning As Boolean

   'The laser driver automatically sets the laser repetition rate back to 10 whenever the laser is enabled, 
   'so it needs to be reset to the desired value (or re-read from a config file, e.g. for retests of sectors after 
   'loading new DOEs with different laser rates).


   'CONSTANTS
   Private ERROR_MESSAGE_LASER_CARD_NOT_PRESENT As String = "No laser card was detected. Please check the hardware."
   Private laserIsRunning As Boolean = False

   Private Const LASER_RUNNING As String = "Laser Running"
   Private Const LASER_STOPPED As String = "Laser Stopped"

   Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Long)

   ''' <summary>
   ''' GetInstance and the hardware methods share this lock. SyncLock is re-entrant on one thread,
   ''' so LaserStop can call DisableBlower while holding it.
   ''' </summary>
   Private Shared synchronize As New Object()

   'CTOR
   Private Sub New()
       Try
           EX5 = New ExLaserDLL.ExLaser

           If Not EX5.StandardCard Then
               EX5 = Nothing
               Throw New ArgumentException(ERROR_MESSAGE_LASER_CARD_NOT_PRESENT)
           End If

           'CONFIG AND INIT 
           Configure()

           'THE FOLLOWING ARE ONLY HERE BECAUSE I HAD TROUBLE SENDING GAS THE FIRST TIME AROUND in august 11.

           For j As Integer = 0 To 3
               ParameterMeasurementsHack()
           Next

           '22.1V required to work properly. Some values are still funny after multiple iterations
           '(no fan motion) but convergence to sensible behavior seems to start setting in after a couple of runs.
           'also, wait for 12 Volt supply to go to about 22.1 Volts before doing anything with thyratrons 
           'or blower. Doing anything with thyratron before this value is 
           'reached seems to instantly destroy the thyratron and/or thyratron driver -- that's how I zapped 4 thyratrons 
           'and the two driver cards...!!

           Logger.Write("12 Volts supply: " & Math.Round(EX5.VoltTest12(), 2) & " Volts")
           ' Pressure is read twice, once for each unit, so the two figures on one line can come
           ' from different readings.
           Logger.Write("Pressure:" & Convert.ToInt16(EX5.PressMes()) & " Torrs (" & Convert.ToInt16(EX5.PressMes() * 1.33322) & " mbars)")
           ' Temperature is also read twice; 20.0 °C logs as 68 °F.
           Logger.Write("Laser temperature:" & Format(Convert.ToDecimal(EX5.TempMes()), "##.0") & " °C (" & Format(Convert.ToDecimal(EX5.TempMes() * 9 / 5 + 32), "##") & "°F)")
           Logger.Write("Thyratron voltage: " & Math.Round(EX5.ThyratronMes(), 2) & " Volts")

           'NEW ENTRY IN LOG FOR NEW PROGRAM RUNS, OTHERWISE LAST RUN ENTRY WAS UNTIL USER CLICKED LASER WARM UP.
           Logger.Write("Initialization of laser singleton")
           ' Configure loaded this count from the registry above. Logging it before Configure
           ' would show the value from before the load.
           Logger.Write("Total laser pulse count at program start: " & LaserTotalPulseCount & " shots.")

           InitializeFan()
           LowCpu()

           'INDIRECTLY ALSO PRESSES LASER START.
           EnableLaserStatus()

           'HARD-SET SO NOT TO BE INFLUENCED BY PREVIOUS PROGRAM RUNS
           IsLaserRunning() = False
           ' Cleared on every start so that a TRUE left by an earlier run is not read as lasing.
           REG_WriteKey("GEMScriptor\LaserSource", "EX5LaserRunning", "FALSE")

           Logger.Write("Initialization of laser singleton finished.")

       Catch ex As Exception
           ' Every failure above ends here, including a missing card. It is logged and thrown on,
           ' so GetInstance keeps no instance and the next call tries again.
           Logger.Write("Is the EX5DLL properly installed and registered? " & ex.Message)
           Throw
       End Try

   End Sub

   ''' <summary>
   ''' The new thread is a foreground thread, so the process stays alive until the warm-up returns.
   ''' </summary>
   Private Sub EnableLaserStatus()
       'method must run non-blocking, so it must be called on its own thread.
       Dim checkStateThread As New System.Threading.Thread(AddressOf StartWarmUp)
       checkStateThread.Start()
   End Sub

   ''' <summary>
   ''' EX5LaserWarmedUp turns TRUE only after ExlaserStatus returns. Nothing in this class sets it
   ''' back to FALSE.
   ''' </summary>
   Private Sub StartWarmUp()
       'NOTE: StartWarmUp() does not return untill the warm-up is complete.

       Logger.Write("ExlaserStatus(True) started on its own thread.")
       EX5.ExlaserStatus(True)
       Logger.Write("ExlaserStatus(True) returned - thread is closed.")

       REG_WriteKey("GEMScriptor\LaserSource", "EX5LaserWarmedUp", "TRUE")

   End Sub


   Private Sub ParameterMeasurementsHack()
       EX5.VoltTest12()
       EX5.PressMes()
       EX5.TempMes()
       EX5.ThyratronMes()
   End Sub

   ''' <summary>
   ''' The first call runs the constructor inside the lock. The warm-up runs on its own thread, so
   ''' this returns before the laser is warm.
   ''' </summary>
   Public Shared Function GetInstance() As GamLaserSingleton
       SyncLock synchronize
           If singleton Is Nothing Then
               singleton = New GamLaserSingleton()
           End If

           Return singleton
       End SyncLock

   End Function

#Region "IGamLaser"

   ''' <summary>
   ''' Takes no lock itself; only EnableCoolingFan does. The cooling fan is switched on before
   ''' lasing starts.
   ''' </summary>
   Public Sub Start() Implements IGamLaser.Start, IGamLaser.Startlaser
       EnableCoolingFan()
       CoolingFanRunning = True

       Logger.Write("Starting Laser.")

       LaserIsON = True

       ' Set on every start because the driver puts the rate back to 10 whenever the laser is
       ' enabled.
       EX5.RepRate = 250
       EX5.MaxNum = "1000000000"

       LaserRun()

       'Added because the callback was swallowed up when EX5LaserStatus(0) was called.
       Logger.Write("Laser started, setting EX5BlowerStatus to 3.")
       ' LaserRun returns at once, so this status is written before lasing has begun.
       REG_WriteKey(RegistryDirName, "EX5BlowerStatus", "3")

   End Sub

   Private Sub LaserRun()
       'method must run non-blocking, so it must be called on its own thread.
       Dim laserRunThread As New System.Threading.Thread(AddressOf StartLaserRun)
       laserRunThread.Start()
   End Sub

   Private Sub StartLaserRun()
       Logger.Write("LaserRun(1) started on its own thread.")
       EX5.LaserRun(1)
       Logger.Write("LaserRun(1) returned - thread is closed.")
   End Sub

   ''' <summary>
   ''' The order matters: blower ramp down, then LaserStop, then MotorOff. The lock is held for the
   ''' whole sequence, at least 1.1 s.
   ''' </summary>
   Public Sub LaserStop() Implements IGamLaser.LaserStop
       SyncLock synchronize
           Logger.Write("Stopping Laser.")
           'LOWER BLOWER SPEED AND FAN SPEED -- STOPPING THE LASER DOES NOT STOP THEM. THUS THIS 
           'METHOD IS NECESSARY.
           Logger.Write("Ramp down started.")
           DisableBlower()
           Logger.Write("Ramp down finished.")

           LaserStartedEventLogged = True 'NEEDED BECAUSE OTHERWISE IT WILL REGISTER THE NEXT LASER_STARTED AT THIS SAME RUN...

           'stoping lasing has to happen only after ramping down has taken place. 
           'JUDt SkIPPING THE LAsER STOP ISN'T suffiCIENT because the restart at full power 
           'is detected as a start only when the laser isn't running.
           EX5.LaserStop()
           LaserIsON = False

           EX5.MotorOff()
           Logger.Write("Laser Stopped.")

           REG_WriteKey("GEMScriptor\LaserSource", "EX5LaserRunning", "FALSE")
       End SyncLock

   End Sub


   ''' <summary>
   ''' EX5BlowerStatus as written here is 3 while ramping down and 0 once the motor is off.
   ''' EnableBlower writes 2 at full speed.
   ''' </summary>
   Public Sub DisableBlower() Implements IGamLaser.DisableBlower
       SyncLock synchronize
           'We do not want to use MotorOff() because that draws power from the blower pump. Instead we 
           'do a slowdown, and then at the end switch motor off and reconfigure.
           'Note that when MotorOff() is called the currently stored value in the laser software interface is 
           'stored in the laser control hardware. Thus when the user wants to re-enable the Move In  sector 
           'we need to set it to the speed stored in the config file. The actual speed is managed here suing a 
           'Registry variable which contains EX5BlowerStatus. For that state (0: method called, <1: DisableBlower started, 
           'loop shuts down blower MotorOff() and sets EX5BlowerStatus back to "0"
           Logger.Write("Ramping down intracavity blower")
           REG_WriteKey("GEMScriptor\LaserSource", "EX5BlowerStatus", "3")
           EX5.MotorSlow()

           ' Eleven 100 ms sleeps (i runs 1 to 11) keep the blower at slow speed for about 1.1 s
           ' before MotorOff.
           Dim i As Integer = 0
           Do
               System.Threading.Thread.Sleep(100)
               i = i + 1
           Loop Until i > 10

           EX5.MotorOff()
           Logger.Write("Intracavity blower disabled")
           REG_WriteKey("GEMScriptor\LaserSource", "EX5BlowerStatus", "0")


           'need to set enable delay to value in config file because it is sometimes overwritten at this point 
           'by a configuration call
           Dim Config As New Configuration.Registry
           ' EnableOnDelayConf is read twice; the logged value comes from the second read.
           Config.UpdateEnableOnDelay(REG_GetValue(RegistryRoot & "\Hardware", "EnableOnDelayConf"))
           Logger.Write("set EnableOnDelay back to " & REG_GetValue(RegistryRoot & "\Hardware", "EnableOnDelayConf") & " (called by DisableBlower())")
           Config = Nothing


       End SyncLock
   End Sub

   ''' <summary>
   ''' Holds the lock for about 2.2 s: 1.1 s at slow, 1.1 s at medium, then fast.
   ''' </summary>
   Public Sub EnableBlower() Implements IGamLaser.EnableBlower
       SyncLock synchronize
           Logger.Write("Enabling intracavity blower")
           'This is used so that the blower ramps down SLOWLY if the config file has been screwed up and 
           ' so that ramping down takes place even in the config-file-screw-up case.
           REG_WriteKey("GEMScriptor\LaserSource", "EX5BlowerStatusException", "1")

           EX5.MotorOn()
           EX5.MotorSlow()

           Dim i As Integer = 0
           Do
               System.Threading.Thread.Sleep(100)
               i = i + 1
           Loop Until i > 10

           EX5.MotorMedium()

           Dim j As Integer = 0
           Do
               System.Threading.Thread.Sleep(100)
               j = j + 1
           Loop Until j > 10


           EX5.MotorFast()
           Logger.Write("Blower running at full speed")

           'EX5BlowerStatusException will ramp down (at reduced speed) the blower when there is an 
           'exception (e.g. config file does not specify values for enable and disable). When there is an 
           'exception EX5BlowerStatusException != EX5BlowerStatus.
           REG_WriteKey("GEMScriptor\LaserSource", "EX5BlowerStatusException", "2")
           ' Written after the exception key, so a reader that sees status 2 also finds
           ' EX5BlowerStatusException at 2. During the ramp the exception key is 1.
           REG_WriteKey("GEMScriptor\LaserSource", "EX5BlowerStatus", "2")
       End SyncLock
   End Sub

   Public Sub EnableCoolingFan() Implements IGamLaser.EnableCoolingFan
       SyncLock synchronize
           ' Fanmode is set to 1 before every switch-on, not only in InitializeFan.
           EX5.Fanmode() = 1
           EX5.Fan(True)
           Logger.Write("Enabled cooling fan.")
           CoolingFanRunning = True
       End SyncLock
   End Sub

   Public Sub DisableCoolingFan() Implements IGamLaser.DisableCoolingFan
       SyncLock synchronize
           EX5.Fan(False)
           Logger.Write("Disabled cooling fan.")
           CoolingFanRunning = False
       End SyncLock

   End Sub

   ''' <summary>
   ''' Marks the laser as warmed up at once, without waiting for the warm-up callback to reach
   ''' zero.
   ''' </summary>
   Public Sub SkipThyratronWarmUp() Implements IGamLaser.SkipThyratronWarmUp
       SyncLock synchronize
           Logger.Write("Skipped thyratron warm up.")
           'SIMPLIFY TEST OF HARDWARE EM-WARE INTERACTION
           EX5.ThySkip()
           REG_WriteKey("GEMScriptor\LaserSource", "EX5LaserWarmedUp", "TRUE")
           REG_WriteKey(RegistryDirName, "EX5BlowerStatus", "3")
       End SyncLock

   End Sub



   'GAS MANAGEMENT
   Public Sub ThreePartialGasExchanges() Implements IGamLaser.ThreePartialGasExchanges
       SyncLock synchronize
           ' Stops lasing only. The blower keeps its speed, and EX5LaserRunning is left to the
           ' messenger callback.
           If LaserIsON = True Then
               Logger.Write("User attempted to carry out gas exchange while laser was running. Laser will be switched off.")
               EX5.LaserStop()
               LaserIsON = False
               Logger.Write("User attempted to carry out gas exchange while laser was running. Laser is switched off.")
           End If

           GAS_ThreePartialGasExchanges()
       End SyncLock

   End Sub

   Public Sub SinglePartialGasExchange() Implements IGamLaser.SinglePartialGasExchange
       SyncLock synchronize
           If LaserIsON = True Then
               Logger.Write("User attempted to carry out gas exchange while laser was running. Laser will be switched off.")
               EX5.LaserStop()
               LaserIsON = False
               Logger.Write("User attempted to carry out gas exchange while laser was running. Laser is switched off.")
           End If

           GAS_SinglePartialGasExchange()
       End SyncLock

   End Sub

   Public Sub ReplacePremixCylinder()
       SyncLock synchronize
           If LaserIsON = True Then
               Logger.Write("User attempted to carry out premix cylinder exchange while laser running. Laser will be switched off.")
               EX5.LaserStop()
               LaserIsON = False
               Logger.Write("User attempted to carry out premix cylinder exchange while laser running. Laser is switched off.")
           End If

           'NOT CODED IN LASERSOURCE SINCE IT IS USER-INITIATED FROM THE GEMSHELL TERMINAL
           EX5.Pumpout()
       End SyncLock

   End Sub


   ''' <summary>
   ''' Runs four rounds of reads under the lock; the returned values are not kept.
   ''' </summary>
   Public Sub QueryPressureAndTemperature() Implements IGamLaser.QueryPressureAndTemperature
       SyncLock synchronize
           For j As Integer = 0 To 3
               ParameterMeasurements()
           Next
       End SyncLock

   End Sub

   Public Sub HighVoltageSetPoint(ByVal setPoint As Single) Implements IGamLaser.HighVoltageSetPoint
       EX5.VoltSet() = setPoint
   End Sub


   ''' <summary>
   ''' These readers don't take synchronize, so they answer while another thread holds it for a
   ''' ramp or a refill.
   ''' </summary>
   Public Function VoltTest12() As Single Implements IGamLaser.VoltTest12
       Return EX5.VoltTest12()
   End Function

   Public Function PressMes() As Single Implements IGamLaser.PressMes
       Return EX5.PressMes()
   End Function

   Public Function TempMes() As Single Implements IGamLaser.TempMes
       Return EX5.TempMes()
   End Function

   Public Function ThyratronMes() As Single Implements IGamLaser.ThyratronMes
       Return EX5.ThyratronMes()
   End Function


#End Region


#Region "CALLBACKS"
   Public Shared Sub EX5_Warmingup(ByVal WarmingTime As Single, ByRef Cancel As Boolean) Handles EX5.Warmingup

       ' Logs only when the rounded seconds are a multiple of 30. For 90 the expression is 3 − 3
       ' = 0 and a line is logged; for 95 it is about 0.17 and nothing is logged.
       If CInt(WarmingTime) / 30 - Int(CInt(WarmingTime) / 30) = 0 Then
           Logger.Write("Warming up, " & CInt(WarmingTime) & " seconds left.")

       End If

       ' Written on every callback. EX5LaserWarmingUp goes FALSE once the rounded time reaches
       ' zero or below.
       REG_WriteKey("GEMScriptor\LaserSource", "EX5LaserRemainingWarmupTime", CInt(WarmingTime))

       'BREAK CONDITION

       If CInt(WarmingTime) > 0 Then
           REG_WriteKey("GEMScriptor\LaserSource", "EX5LaserWarmingUp", "TRUE")
           'break script
       Else
           REG_WriteKey("GEMScriptor\LaserSource", "EX5LaserWarmingUp", "FALSE")

           'let script continue... laser is now warmed up.
       End If

   End Sub

   Private Sub EX5_LaserRunning(ByVal mPulseNum As Integer, ByVal mEnergy As Single) Handles EX5.LaserRunning
   End Sub


   Private Sub EX5_LaserMessenger(ByVal message As String) Handles EX5.LaserMessenger
       ''Bugfix to fit to old registry structure: MAKE SURE EX5LaserRunning is set to "TRUE" whenever the laser runs....
       Logger.Write("Messenger: " & message)
       '       needs to be reset back to false later. This is to prevent false positives when the GUI needs 
       '       to check whether the Laser is running. 

       If Not IsNothing(message) Then
           ' Substring matches. A message holding both texts runs both branches and leaves
           ' EX5LaserRunning at FALSE.
           If message.Contains(LASER_RUNNING) Then
               IsLaserRunning() = True
               REG_WriteKey("GEMScriptor\LaserSource", "EX5LaserRunning", "TRUE")
               ' Every Laser Running message ramps the blower down. DisableBlower waits on
               ' synchronize, so this callback blocks while another thread holds it, for example
               ' about 2.2 s during EnableBlower.
               DisableBlower()
               Logger.Write("Disabled intracavity blower.")

           End If

           'MOVED THIS HERE. WAS: REMOVED THIS, AND LaserIsRunning = False CALLS. 
           'FIRED THE INSTANT LASER_STOPPED got called, i.e. when Laserstop was invoked, before 
           'EXposure was fully finished. This was a problem for detecting when to turn on thyratron.
           If message.Contains(LASER_STOPPED) Then
               IsLaserRunning() = False
               REG_WriteKey("GEMScriptor\LaserSource", "EX5LaserRunning", "FALSE")
           End If
       End If
   End Sub

#End Region

#Region "LASER CONFIGURATION, HELPERS, etc"

   Private Sub GAS_ThreePartialGasExchanges()
       Logger.Write("3 partial gas exchanges requested, last one was carried out" & LaserTotalPulseCount - LastGasExchangeTotalPulseCount & " shots ago")

       ' The pulse count is stored before the refills start, so it is recorded even if a refill
       ' throws.
       REG_WriteKey(RegistryDirName, "LastGasExchangeTotalPulseCount", LaserTotalPulseCount)

       Logger.Write("Starting partial Gas Exchange, step #1")
       ' The refills run one after another on the caller's thread, and the lock is held until the
       ' last one returns.
       EX5.GasPartialRefill()
       Logger.Write("Partial gas exchange, step#1 finished")


       Logger.Write("Starting partial Gas Exchange, step #2")
       EX5.GasPartialRefill()
       Logger.Write("Partial gas exchange, step#2 finished")


       Logger.Write("Starting partial Gas Exchange, step #3")
       EX5.GasPartialRefill()
       Logger.Write("Partial gas exchange, step#3 finished")
   End Sub

   Private Sub GAS_SinglePartialGasExchange()
       Logger.Write("Single gas exchange requested ; last one was carried out " & LaserTotalPulseCount - LastGasExchangeTotalPulseCount & " shots ago")

       REG_WriteKey(RegistryDirName, "LastGasExchangeTotalPulseCount", LaserTotalPulseCount)

       Logger.Write("Single partial Gas Exchange started")
       EX5.GasPartialRefill()
       Logger.Write("Single partial gas exchange finished")
   End Sub



   Private Sub Configure()
       ' Reset to 0 on every program start, before the counters are loaded.
       REG_WriteKey(RegistryDirName, "PreviousMarkingShotsCount", 0)

       REG_GetAllValues()
   End Sub


   Private Sub InitializeFan()
       EX5.Fanmode = 1

   End Sub

   Private Sub LowCpu()
       EX5.LowCPU = True

   End Sub ' Highcpu - ' it's the opposite - highCPU = TRUE for using the basic window's feedback i.e. the __WarmingUp() function!

   Private Sub ParameterMeasurements()
       EX5.VoltTest12()
       EX5.PressMes()
       EX5.TempMes()
       EX5.ThyratronMes()

       'Needs to be a separate PubSub entry so that screen saver and sleep is disabled during hands-on times since
       'screen saver mode does not properly redraw the pressure and temperature boxes.
   End Sub

#End Region

#Region "PROPERTIES"

   Private Property IsLaserRunning() As Boolean
       Get
           Return laserIsRunning
       End Get
       Set(ByVal value As Boolean)
           laserIsRunning = value
       End Set
   End Property

   ''' <summary>
   ''' Assigning EX5 attaches the Handles EX5 methods. Setting it to Nothing in the constructor
   ''' detaches them.
   ''' </summary>
   Private WithEvents EX5 As ExLaserDLL.ExLaser


   ''' <summary>
   ''' Writes the ramp-down status only; the blower keeps running until DisableBlower is called.
   ''' </summary>
   Public Sub FiveSecondsBeforeRampDown()
       REG_WriteKey("GEMScriptor\LaserSource", "EX5BlowerStatus", "3")
   End Sub
#End Region

End Class
