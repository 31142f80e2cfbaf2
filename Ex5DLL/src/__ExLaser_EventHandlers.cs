/*
 * Declares delegate signatures for callbacks delivered through COM interop, carrying pulse,
 * measurement, valve, motor and warm-up values to managed handlers. Most pass their arguments one
 * way only, but two take a ref argument that the handler can change and hand back.
 */
namespace Ex5DLL {
    
    
    /// <summary>
    /// ComVisible(false) keeps each delegate type out of what the assembly exposes to COM, and each
    /// In attribute marshals its argument only toward the handler.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ExLaser_LaserRunningEventHandler([System.Runtime.InteropServices.InAttribute()] int mPulseNum, [System.Runtime.InteropServices.InAttribute()] float mEnergy);

    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ExLaser_MeasurementsEventHandler([System.Runtime.InteropServices.InAttribute()] float mtemp, [System.Runtime.InteropServices.InAttribute()] float mPressure, [System.Runtime.InteropServices.InAttribute()] float mHVoltage, [System.Runtime.InteropServices.InAttribute()] float mFillVolts, [System.Runtime.InteropServices.InAttribute()] float mVoltTest);

    
    /// <summary>
    /// The string arrives marshalled from a COM BSTR.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ExLaser_ValveStatusEventHandler([System.Runtime.InteropServices.InAttribute()] short mValveState, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string mValveString);

    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ExLaser_MotorSelectEventHandler([System.Runtime.InteropServices.InAttribute()] short mMotorMode, [System.Runtime.InteropServices.InAttribute()] short mID);

    
    /// <summary>
    /// In plus Out on a ref parameter marshals the value both ways, so a handler can read the index
    /// and write a different one back to the caller.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ExLaser_PCIcardSelectEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.Out()] ref short mlstDeviceIndex);

    
    /// <summary>
    /// Cancel travels both ways like the index above, so a handler can set it and the caller sees
    /// the new value.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ExLaser_WarmingupEventHandler([System.Runtime.InteropServices.InAttribute()] float WarmingTime, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.Out()] ref bool Cancel);
}
