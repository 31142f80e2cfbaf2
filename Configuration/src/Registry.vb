' Loads controller and laser settings from the Windows registry into validated properties, and
' writes selected settings back. The constructor and Update both call REG_GetAllValues, which
' reads each value with a string default and passes it through the property setters, so the
' setters' rules decide what is kept. UpdateEnableOnDelay, UpdateMarkingFlag and REG_WriteKey
' write straight to the registry and leave the loaded properties unchanged until Update is called.
Imports Microsoft.Win32
Imports Microsoft.Practices.EnterpriseLibrary.Logging

Public Class Registry

#Region "Data"
    Private laserPresent As Boolean
    Private galilP As Integer
    Private galilIP As String

    Private ERROR_MESSAGE_EMPTY_GALIL_IP_ADDRESS As String = "Please pass a valid Galil IP address. Ensure that the value written in the registry is correct. Telnet ip_address port might help resolving this issue"
    Private ERROR_MESSAGE_ILLEGAL_GALIL_PORT_NUMBER As String = "Please pass a valid Galil port number. The standard port number is 21. Any other user defined number should be striclty larger than zero. Ensure that the value written in the registry is correct. Telnet ip_address port might help resolving this issue"
    Private ERROR_MESSAGE_REGISTRY_KEY_INSTALLED As String = "Please ensure that the appropriate registry keys have been installed."
    ''' <summary>
    ''' The rejected value is appended to this message, so -3 gives a message ending in "not: -3".
    ''' </summary>
    Private ERROR_MESSAGE_ILLEGAL_DELAY As String = "Please pass an enable on delay value strictly larger than zero, not: "

    Private blowerSwitchOffDelay As Integer
    Private servicePassword As String
    Private engraveStartDelay As Integer = 0
    Private SetTemperature As Decimal
    Private key As RegistryKey
    ''' <summary>
    ''' These are full paths that name the root hive, as the static Registry.GetValue and SetValue
    ''' calls require; application settings sit under the current user, while the Galil address is
    ''' read from the local machine.
    ''' </summary>
    Private GEMScriptorRegistryDirectory As String = "HKEY_CURRENT_USER\GEMScriptor\"
    Private GalilRegistryDirectory As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Galil\Controller1\"
    ''' <summary>
    ''' These are relative subkeys joined to GEMScriptorRegistryDirectory, for example giving
    ''' HKEY_CURRENT_USER\GEMScriptor\LaserSource\.
    ''' </summary>
    Private LaserRegistryDirectory As String = "LaserSource\"
    Private Hardware As String = "Hardware\"
    Private Administration As String = "Administration\"

    Private EnableOnDelay As String = "EnableOnDelay"
    Private BlowerSwitchOffDelayMilliSecondsKey As String = "EX5BlowerSwitchOffDelayMilliSeconds"
    Private GalilIPKey As String = "IPAddress"
    Private GamLaserPresentKey As String = "EX5GamLaserPresent"
    Private SetTemperatureKey As String = "EX5LaserHeadSetTemperature"
    Private PasswordKey As String = "Password"

    ''' <summary>
    ''' Defaults are strings so they go through the same Convert calls as stored string values;
    ''' GetValue returns them only when the subkey exists but the value name does not.
    ''' </summary>
    Private DEFAULT_GAM_LASER_PRESENT As String = "TRUE"
    Private DEFAULT_SET_TEMPERATURE As String = "28"
    Private DEFAULT_BLOWER_SWITCH_OFF_DELAY As String = "60000"
    Private DEFAULT_ENABLE_ON_DELAY As String = "8"
    Private DEFAULT_PASSWORD As String = "YOUR_SERVICE_PASSWORD"

#End Region

#Region "Constructors/Destructors"
    Sub New()

        ' Throws if no Galil IP address can be read, so an instance cannot be built without one.
        REG_GetAllValues()

    End Sub
#End Region

    Sub UpdateEnableOnDelay(ByVal delay As Integer)

        Logger.Write("EnableOnDelay: " & delay)
        ' The name is qualified because inside this class the bare name Registry means the class
        ' itself. The delay is stored as text and read back by Convert.ToInt32 in
        ' REG_GetAllValues; a negative value written here makes that later read throw in
        ' DelayEnableOn.
        Microsoft.Win32.Registry.SetValue(GEMScriptorRegistryDirectory & Hardware, Me.EnableOnDelay, CStr(delay), RegistryValueKind.String)

    End Sub

    Sub UpdateMarkingFlag(ByVal MarkingFlag As Integer)

        Logger.Write("Marking flag: " & MarkingFlag)
        Microsoft.Win32.Registry.SetValue(GEMScriptorRegistryDirectory & LaserRegistryDirectory, "MarkingFlag", CStr(MarkingFlag), RegistryValueKind.String)

    End Sub

    Sub Update()
        REG_GetAllValues()
    End Sub

    Sub REG_WriteKey(ByVal DirName As String, ByVal KeyName As String, ByVal KeyValue As String)

        ' Unlike the other writers, DirName is relative to HKEY_CURRENT_USER; CreateSubKey opens
        ' the subkey or creates it along with any missing parents, and the handle is held in the
        ' shared key field.
        key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(DirName)
        Logger.Write("Writing to registry: " & KeyName & " " & KeyValue)
        If Not (key Is Nothing) Then
            key.SetValue(KeyName, KeyValue)
            key.Close()
        Else
            Throw New ArgumentException(ERROR_MESSAGE_REGISTRY_KEY_INSTALLED)
        End If

    End Sub

    Sub REG_DelKey(ByVal DirName As String)
        ' Removes the subkey and everything beneath it; the framework throws if DirName does not
        ' exist.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(DirName)
    End Sub

    Property DelayEnableOn() As Integer
        Get
            Return engraveStartDelay
        End Get
        Set(ByVal delay As Integer)
            ' Zero is accepted; only negative values raise the exception.
            If delay >= 0 Then
                engraveStartDelay = delay
            Else
                Throw New ArgumentException(ERROR_MESSAGE_ILLEGAL_DELAY & delay)
            End If
        End Set
    End Property

    Public Property GalilIPAddress() As String
        Get
            Return galilIP
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) = False Then
                galilIP = value
            Else
                Throw New ArgumentException(ERROR_MESSAGE_EMPTY_GALIL_IP_ADDRESS)
            End If
        End Set
    End Property

    Public Property BlowerSwitchOffDelayMilliSeconds() As Integer
        Get
            Return blowerSwitchOffDelay
        End Get
        Set(ByVal value As Integer)
            ' Zero or negative input is ignored, so the previous value stays; a missing subkey
            ' reads as 0 and therefore leaves 0 after the first load.
            If value > 0 Then
                blowerSwitchOffDelay = value
            End If

        End Set
    End Property

    Public Property LaserHeadSetTemperature() As Decimal
        Get
            Return SetTemperature
        End Get
        Set(ByVal value As Decimal)
            If value > 0 Then
                SetTemperature = value
            End If

        End Set
    End Property

    Public Property GamLaserPresent() As Boolean
        Get
            Return laserPresent
        End Get
        Set(ByVal value As Boolean)
            laserPresent = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return servicePassword
        End Get
        Set(ByVal value As String)
            servicePassword = value
        End Set
    End Property

    Public Sub REG_GetAllValues()

        ' The address is read first, so a missing or empty address throws before any other value
        ' loads. GetValue yields Nothing when the subkey is missing and the empty default when
        ' only the value is missing; the setter rejects both.
        GalilIPAddress = CStr(Microsoft.Win32.Registry.GetValue(GalilRegistryDirectory, GalilIPKey, String.Empty))
        BlowerSwitchOffDelayMilliSeconds = Convert.ToInt32(Microsoft.Win32.Registry.GetValue(GEMScriptorRegistryDirectory & LaserRegistryDirectory, BlowerSwitchOffDelayMilliSecondsKey, DEFAULT_BLOWER_SWITCH_OFF_DELAY))
        ' Convert.ToBoolean parses text without regard to case, so "TRUE" becomes True, and
        ' Nothing from a missing subkey becomes False.
        GamLaserPresent = Convert.ToBoolean(Microsoft.Win32.Registry.GetValue(GEMScriptorRegistryDirectory & LaserRegistryDirectory, GamLaserPresentKey, DEFAULT_GAM_LASER_PRESENT))
        ' Stored text that is not numeric makes Convert.ToInt32 throw a FormatException.
        DelayEnableOn = Convert.ToInt32(Microsoft.Win32.Registry.GetValue(GEMScriptorRegistryDirectory & Hardware, EnableOnDelay, DEFAULT_ENABLE_ON_DELAY))
        Password = CStr(Microsoft.Win32.Registry.GetValue(GEMScriptorRegistryDirectory & Administration, PasswordKey, DEFAULT_PASSWORD))
        ' Zero or negative values, or a missing key, keep the previous temperature.
        LaserHeadSetTemperature = Convert.ToDecimal(Microsoft.Win32.Registry.GetValue(GEMScriptorRegistryDirectory & LaserRegistryDirectory, SetTemperatureKey, DEFAULT_SET_TEMPERATURE))

    End Sub

End Class
