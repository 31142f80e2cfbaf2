#pragma warning disable CS1591

namespace Ex5DLL
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Dual COM interface for the laser component. Calls are dispatched by the DispId values, not
    /// by declaration order, so reordering members is harmless, but changing a DispId breaks the
    /// binding to the component. The TypeLibType flags are the set the type library gives this
    /// interface. They must stay as they are or the runtime's view of the interface changes.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("D4F21A1B-CB41-4ED4-B731-5FD41799025A")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _ExLaser
    {
        
        /// <summary>
        /// This interface has no InterfaceType attribute, so as a ComImport interface it is dual.
        /// Early-bound .NET calls go through vtable slots in declaration order, while late-bound
        /// callers use the DispId, so both the order and the numbers must match the component.
        /// Because PreserveSig is not set on any member here, a failing HRESULT reaches the caller
        /// as a COMException. The float comes back directly as the return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float myTimer();
        
        /// <summary>
        /// WaitTime is marshalled both ways: the caller's value, say 2.5f, is copied in, and
        /// whatever the component leaves there is copied back, so the caller must read its variable
        /// again after the call instead of assuming it still holds 2.5f.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Waiting(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref float WaitTime);
        
        /// <summary>
        /// Takes and returns nothing, so any effect can only be seen through other members' later
        /// results or through events on __ExLaser.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CloseAllValves();
        
        /// <summary>
        /// DispId 1610809349 directly follows CloseAllValves at 1610809348. Nothing in this
        /// interface ties the two names together, so one cannot be swapped for the other on the
        /// strength of the names alone.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AllClose();
        
        /// <summary>
        /// A no-argument call that, like every member here, returns only when the component's
        /// method returns or its HRESULT error has become a COMException.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AllOff();
        
        /// <summary>
        /// The return is a VARIANT (UnmanagedType.Struct), so the caller gets a boxed value whose
        /// .NET type follows the VARIANT type the component sets. For example, VT_I4 arrives as int
        /// and VT_EMPTY as null, so check the type before unboxing.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809351)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object Counter0Read();
        
        /// <summary>
        /// Named to pair with Counter0Read, but the interface enforces no call order between the
        /// two; whether reading before starting is valid is decided by the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809352)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Counter0Start();
        
        /// <summary>
        /// The same VARIANT return as Counter0Read at the next DispId. A cast such as
        /// (int)Counter1Read() throws InvalidCastException if the component sends a double or any
        /// other non-int type.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809353)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object Counter1Read();
        
        /// <summary>
        /// No arguments and no return value, so a failure reaches the caller only as a
        /// COMException.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809354)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Counter1Start();
        
        /// <summary>
        /// A third VARIANT-returning read. Convert.ToInt32 on the result copes with whichever
        /// numeric variant type arrives, and it gives 0 for an empty VARIANT that comes back as
        /// null.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809355)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object Counter2Read();
        
        /// <summary>
        /// Same shape as Counter0Start and Counter1Start, at its own DispId.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809356)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Counter2Start();
        
        /// <summary>
        /// Returns a bool and also passes MotorMode by reference as a 16-bit short. A value such as
        /// 40000 only fits after an unchecked cast, which wraps it to -25536 (40000 - 65536) before
        /// it reaches the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809357)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool DCmotorOn(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref short MotorMode);
        
        /// <summary>
        /// Because _ExLaser is ComImport, C# lets callers leave out ref and write Delay(0.5f). The
        /// compiler then passes a hidden temporary, so any value the component writes back into
        /// delaytime is lost to the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Delay(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref float delaytime);
        
        /// <summary>
        /// EnableOn is a ref bool. The value the component writes back replaces the caller's
        /// variable once the call returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Enable(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref bool EnableOn);
        
        /// <summary>
        /// The float is the plain method result rather than a VARIANT, so no unboxing or type check
        /// is needed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float EnergyMes();
        
        /// <summary>
        /// The method has no return value, so the ref CheckState parameter is the only channel
        /// through which this call can hand a value back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ExlaserStatus(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref bool CheckState);
        
        /// <summary>
        /// Has two paths back to the caller, the float return and the ref float interval, and
        /// either one can carry a value the caller did not pass in.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float ExtRepRateMes(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref float interval);
        
        /// <summary>
        /// Parameterless form next to ExtRepRateMes. Here the float comes back only as the return
        /// value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float ExtRepRateMes1();
        
        /// <summary>
        /// The bool here is the call's own result. The ExtStartState event on __ExLaser carries its
        /// own bool, and nothing in these declarations links the two.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809364)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool ExtStart();
        
        /// <summary>
        /// Takes FanOn by reference and returns a bool, so the return value and the value copied
        /// back into FanOn are two separate results.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809365)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool Fan(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref bool FanOn);
        
        /// <summary>
        /// dT is copied in and back. Passing the same variable to later calls therefore sends
        /// whatever the component last wrote into it, not the caller's original value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809366)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool TempControl(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref float dT);
        
        /// <summary>
        /// A VARIANT return like the counter reads. A value sent as VT_R4 arrives boxed as float
        /// and one sent as VT_R8 as double, so (float)FilamentVolts() only succeeds for the first.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809367)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object FilamentVolts();
        
        /// <summary>
        /// A no-argument command with no result. Completion without a COMException is the only
        /// direct sign the call returned normally.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809368)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void FillLaser();
        
        /// <summary>
        /// Void and parameterless, like FillLaser just above.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809369)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GasAutoRefill();
        
        /// <summary>
        /// Unlike the void gas commands around it, this one returns a bool to the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809370)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool GasFill();
        
        /// <summary>
        /// Void and parameterless. It sits at DispId 1610809371, between GasFill and
        /// GasFilterPress.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809371)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GasPartialRefill();
        
        /// <summary>
        /// Void and parameterless; its DispId 1610809372 must stay as declared.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809372)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GasFilterPress();
        
        /// <summary>
        /// Also returns a bool, unlike the void Pumpout at DispId 1610809428.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809373)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool GasPumpout();
        
        /// <summary>
        /// No arguments and no result; the calling thread waits until the component returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809374)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Halt();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809375.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809375)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void HighRepSetup();
        
        /// <summary>
        /// Void and parameterless. The DispId after it is not 1610809377, so these numbers do not
        /// run without gaps.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809376)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void HiVoltSet();
        
        /// <summary>
        /// DispIds are not contiguous: this one is 1610809378 while HiVoltSet is 1610809376.
        /// Renumbering to close such gaps would send late-bound calls to the wrong member or to
        /// none.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809378)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float HVTest();
        
        /// <summary>
        /// Combines a VARIANT return with a ref bool, so the caller gets two results: the boxed
        /// object and whatever is copied back into ImmediateOn.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809379)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object Immediate(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref bool ImmediateOn);
        
        /// <summary>
        /// Returns a bool and takes no input.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809380)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool InTrigDCTest();
        
        /// <summary>
        /// The only member here whose return type is a 32-bit int, returned directly rather than
        /// boxed in a VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809381)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int InTrigMes();
        
        /// <summary>
        /// A bool result with no arguments, one DispId after InTrigMes.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809382)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool InTrigTest();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809383.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809383)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void InTrigOff();
        
        /// <summary>
        /// Takes and returns nothing, so whatever it produces is not visible through this
        /// interface's return values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809384)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void LaserData();
        
        /// <summary>
        /// LaserList is marshalled as an IDispatch pointer in both directions. The caller may pass
        /// null or a COM-visible object, and afterwards the variable holds whatever object the
        /// component put there, wrapped in a runtime callable wrapper when it is a COM object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809385)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetLaserList(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
                    ref object LaserList);
        
        /// <summary>
        /// DispId 1610809387 follows GetLaserList's 1610809385. GasList uses the same IDispatch
        /// in/out marshalling, so the caller must read its variable after the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809387)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetGasList(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
                    ref object GasList);
        
        /// <summary>
        /// mChMode is a ref short. Writing SetChargeMode(2) compiles because ref may be omitted on
        /// this ComImport interface, but then any value written back is discarded.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809388)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetChargeMode(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref short mChMode);
        
        /// <summary>
        /// mTrigMode has the same type as LaserRun's optional mTrigMode, so one short variable can
        /// be passed to both calls.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809389)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetTriggerMode(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref short mTrigMode);
        
        /// <summary>
        /// mLaserStandby is passed by reference as a 16-bit short and can come back changed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809390)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetLaserStandby(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref short mLaserStandby);
        
        /// <summary>
        /// Takes both lists as IDispatch in/out parameters in the order GasList, then LaserList,
        /// which is the reverse of the DispId order of GetLaserList and GetGasList. Swapped
        /// arguments still compile, because both are typed object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809391)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetLaserAndGasType(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
                    ref object GasList, 
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
                    ref object LaserList);
        
        /// <summary>
        /// Returns a bool and takes lstDeviceIndex by reference. The PCIcardSelect event on
        /// __ExLaser also takes a ref short index, which a handler can change and have copied back
        /// to the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809392)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SetPCIcard(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref short lstDeviceIndex);
        
        /// <summary>
        /// Disabled is a ref bool. LaserRestart at the next DispId takes a parameter of the same
        /// name and type.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809393)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void LaserPause(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref bool Disabled);
        
        /// <summary>
        /// Same signature as LaserPause, so the compiler cannot catch a call to the wrong one of
        /// the two.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809394)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void LaserRestart(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref bool Disabled);
        
        /// <summary>
        /// mTrigMode is optional with a default of -1: a C# call LaserRun() compiles and sends -1.
        /// A value such as 1 is sent instead when given, and it may be changed on return when it is
        /// passed in a variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809395)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void LaserRun(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    [System.Runtime.InteropServices.OptionalAttribute()]
                    [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(-1)))]
                    ref short mTrigMode);
        
        /// <summary>
        /// Void and parameterless at DispId 1610809396.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809396)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void LaserStop();
        
        /// <summary>
        /// No arguments and no result, like LaserStop before it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809397)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MaxContinue();
        
        /// <summary>
        /// Returns a BSTR, which the marshaller copies into a .NET string and frees. A null BSTR
        /// comes back as null, so callers should handle a null string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809398)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string MaxNumSet();
        
        /// <summary>
        /// Same shape as DCmotorOn (a bool return and a ref short MotorMode) at a different DispId,
        /// so the compiler cannot catch a call to the wrong one.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809399)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool Motor(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref short MotorMode);
        
        /// <summary>
        /// Returns a VARIANT while MotorOn returns a bool, so code that switches the motor both
        /// ways must handle the two results differently.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809400)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object MotorOff();
        
        /// <summary>
        /// A bool result with no arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809401)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool MotorOn();
        
        /// <summary>
        /// Void and parameterless. It is one of three speed-named members at consecutive DispIds
        /// 1610809402 to 1610809404.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809402)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MotorSlow();
        
        /// <summary>
        /// Void and parameterless, the middle one of those three DispIds.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809403)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MotorMedium();
        
        /// <summary>
        /// Void and parameterless, the last of the three speed-named members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809404)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MotorFast();
        
        /// <summary>
        /// Returns a bool. Nothing here orders it relative to MotorSet or the speed calls.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809405)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool MotorStart();
        
        /// <summary>
        /// ReprateSet here is a ref 32-bit int, while Pulse takes its rate as a short. A value such
        /// as 100000 fits here but would not fit in Pulse's parameter, whose range ends at 32767.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809406)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object MotorSet(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref int ReprateSet);
        
        /// <summary>
        /// Returns a bool. It is paired by name with OpticsSevFinish, but the interface enforces no
        /// order between them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809407)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool OpticsSevStart();
        
        /// <summary>
        /// Returns a bool at the DispId right after OpticsSevStart.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809408)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool OpticsSevFinish();
        
        /// <summary>
        /// PopupSetting is a ref bool, copied to the component and copied back after the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809409)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PopupSet(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref bool PopupSetting);
        
        /// <summary>
        /// A bool result with no arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809410)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool PowerOn();
        
        /// <summary>
        /// The float comes back directly as the return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809411)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float PressMes();
        
        /// <summary>
        /// Returns a VARIANT and takes RepeatRate as a ref short. See MotorSet for the wider int
        /// rate parameter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809412)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object Pulse(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref short RepeatRate);
        
        /// <summary>
        /// A parameterless VARIANT return; check its type before casting, as for the counter reads.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809413)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object PulseOFF();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809414.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809414)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PulseReset();
        
        /// <summary>
        /// mValveState is a ref short. The ValveStatus event on __ExLaser also reports a short
        /// mValveState together with a BSTR, but there it is passed by value, so a handler cannot
        /// change it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809415)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool OpenValves(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref short mValveState);
        
        /// <summary>
        /// Void and parameterless. It is the first of seven Open members at consecutive DispIds
        /// 1610809416 to 1610809422.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809416)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OpenAll();
        
        /// <summary>
        /// Void and parameterless in the Open sequence.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809417)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OpenFill();
        
        /// <summary>
        /// Void and parameterless; its DispId is 1610809418.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809418)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OpenHelium();
        
        /// <summary>
        /// Void and parameterless in the same run of Open members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809419)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OpenMain();
        
        /// <summary>
        /// Void and parameterless; its DispId is 1610809420.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809420)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OpenPremix();
        
        /// <summary>
        /// Void and parameterless, second to last of the Open members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809421)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OpenPump();
        
        /// <summary>
        /// The last Open member. The next DispId, 1610809424, skips one value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809422)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OpenVacPump();
        
        /// <summary>
        /// Void and parameterless. It starts the fill and pump group after a one-value gap in the
        /// DispIds.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809424)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void HeliumFill();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809425.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809425)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void HeliumLineFill();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809426.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809426)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PremixFill();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809427.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809427)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PremixLinePump();
        
        /// <summary>
        /// Void here, while GasPumpout returns a bool.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809428)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Pumpout();
        
        /// <summary>
        /// A parameterless bool method. DispId 1610809430 follows Pumpout's 1610809428, with one
        /// value unused between them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809430)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool ReprateSet();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809431.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809431)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Reset();
        
        /// <summary>
        /// Takes a ref float and returns a BSTR. Because SetValue is passed both ways, the float
        /// may also change during the call, and the returned string can be null.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809432)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Slider_to_EV(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref float SetValue);
        
        /// <summary>
        /// Returns a plain float and takes no argument, so any input it works from must already be
        /// held by the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809433)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float EV_to_Slider();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809434.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809434)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetFillPress();
        
        /// <summary>
        /// A bool result with no arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809435)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool StandardCard();
        
        /// <summary>
        /// Void and parameterless. The name is kept exactly as declared, digits included.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809436)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void StateTest1711();
        
        /// <summary>
        /// C# callers must use this lower-case name exactly as declared. The method returns a bool.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809437)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool status();
        
        /// <summary>
        /// The float comes back directly as the return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809438)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float TempMes();
        
        /// <summary>
        /// Both strings are BSTRs passed in and out. Each input is copied into a new BSTR, and
        /// after the call DStr and TStr hold new .NET strings built from what the component left,
        /// so string references held before the call keep their old text.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809439)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool TestStr(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string DStr, 
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string TStr);
        
        /// <summary>
        /// The float comes back directly as the return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809440)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float ThyratronMes();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809441.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809441)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ThySkip();
        
        /// <summary>
        /// The only _ExLaser parameter that is In and not ref: WarmTime is copied to the component
        /// and nothing comes back through it. The Warmingup event is a separate channel, where a
        /// handler can write back through Cancel.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809442)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool ThyWarmup(
                    [System.Runtime.InteropServices.InAttribute()]
                    float WarmTime);
        
        /// <summary>
        /// The float comes back directly as the return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809443)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float VoltageMes();
        
        /// <summary>
        /// Void and parameterless at DispId 1610809444.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809444)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void VoltageOff();
        
        /// <summary>
        /// Returns a VARIANT and takes mVoltSet as a ref float, so the caller gets a boxed result
        /// and a possibly changed float.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809445)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object VoltageSet(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref float mVoltSet);
        
        /// <summary>
        /// The float comes back directly as the return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809446)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float VoltTest12();
        
        /// <summary>
        /// The last slot of this dual interface. Any member added here must sit at the position and
        /// DispId the component uses, because slot order maps to its vtable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809447)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float VprogTest();
    }
    
    /// <summary>
    /// Handler type for the ExtRepRateRead event, matching DispId 5 of __ExLaser: an int rate and a
    /// BSTR message that arrives as a .NET string. ComVisible(false) keeps it out of anything
    /// exported to COM.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ExLaser_ExtRepRateReadEventHandler(
                [System.Runtime.InteropServices.InAttribute()]
                int mExtRepRate, 
                [System.Runtime.InteropServices.InAttribute()]
                [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
                string Msg);
    
    /// <summary>
    /// Handler type for ExtStartState at DispId 8. The single bool is passed in only, so a handler
    /// cannot send a value back through it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ExLaser_ExtStartStateEventHandler([System.Runtime.InteropServices.InAttribute()] bool mExtStartFlag);
    
    /// <summary>
    /// Handler type for LaserMessenger at DispId 6. The message arrives as a string copied from a
    /// BSTR, and it is null if the component sends a null BSTR.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ExLaser_LaserMessengerEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string mLaserMessage);
    
    /// <summary>
    /// Source (event) interface of the laser component. InterfaceIsIDispatch marks it as a pure
    /// IDispatch interface, so the component raises events by DispId (1 to 9). Each event method
    /// here must keep its DispId and parameter types, or the sink that handles it will not be found
    /// or will get wrong arguments.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.GuidAttribute("2E19E969-1DE9-44EE-BDD8-CB51C88E2A60")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface __ExLaser
    {
        
        /// <summary>
        /// One of the only two events with a ref parameter, the other being PCIcardSelect: a
        /// handler can set Cancel, and the value is copied back to the component after the call.
        /// WarmingTime is in only. PreserveSig keeps this signature as written instead of adding an
        /// HRESULT mapping.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        void Warmingup(
                    [System.Runtime.InteropServices.InAttribute()]
                    float WarmingTime, 
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref bool Cancel);
        
        /// <summary>
        /// An int pulse number and a float energy, both passed by value, so nothing flows back to
        /// the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        void LaserRunning(
                    [System.Runtime.InteropServices.InAttribute()]
                    int mPulseNum, 
                    [System.Runtime.InteropServices.InAttribute()]
                    float mEnergy);
        
        /// <summary>
        /// Five floats arrive by position, not by name, through IDispatch. A handler that reads the
        /// second argument as temperature gets the pressure value instead, so keep this order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        void Measurements(
                    [System.Runtime.InteropServices.InAttribute()]
                    float mtemp, 
                    [System.Runtime.InteropServices.InAttribute()]
                    float mPressure, 
                    [System.Runtime.InteropServices.InAttribute()]
                    float mHVoltage, 
                    [System.Runtime.InteropServices.InAttribute()]
                    float mFillVolts, 
                    [System.Runtime.InteropServices.InAttribute()]
                    float mVoltTest);
        
        /// <summary>
        /// A short state and a BSTR text, both in only. The handler gets copies and cannot change
        /// what the component holds.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        void ValveStatus(
                    [System.Runtime.InteropServices.InAttribute()]
                    short mValveState, 
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    string mValveString);
        
        /// <summary>
        /// Same parameters as the ExtRepRateRead delegate above. The DispId 5 and the
        /// int-then-string order must stay as they are for handlers to bind.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        void ExtRepRateRead(
                    [System.Runtime.InteropServices.InAttribute()]
                    int mExtRepRate, 
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    string Msg);
        
        /// <summary>
        /// A single BSTR passed in. The handler sees a .NET string, or null for a null BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        void LaserMessenger(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    string mLaserMessage);
        
        /// <summary>
        /// mlstDeviceIndex is in/out, so a handler's assignment, for example setting it to 1, is
        /// copied back to the component when the handler returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        void PCIcardSelect(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.OutAttribute()]
                    ref short mlstDeviceIndex);
        
        /// <summary>
        /// One bool, passed in only. The ExtStartState delegate above has the same single
        /// parameter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        void ExtStartState([System.Runtime.InteropServices.InAttribute()] bool mExtStartFlag);
        
        /// <summary>
        /// Two shorts in the fixed order mMotorMode, then mID. Swapping them in a handler compiles
        /// but reads the wrong values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        void MotorSelect(
                    [System.Runtime.InteropServices.InAttribute()]
                    short mMotorMode, 
                    [System.Runtime.InteropServices.InAttribute()]
                    short mID);
    }
    
    /// <summary>
    /// The events of __ExLaser as .NET events. Adding a handler advises a sink helper on the
    /// component's connection point through __ExLaser_EventProvider.
    /// </summary>
    [System.Runtime.InteropServices.ComEventInterfaceAttribute(typeof(__ExLaser), typeof(__ExLaser_EventProvider))]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public interface __ExLaser_Event
    {
        /// <summary>
        /// Each event here pairs with the __ExLaser method of the same name, for example Warmingup
        /// with DispId 1, so renaming either side breaks the link.
        /// </summary>
        event __ExLaser_WarmingupEventHandler Warmingup;
        event __ExLaser_LaserRunningEventHandler LaserRunning;
        event __ExLaser_MeasurementsEventHandler Measurements;
        event __ExLaser_ValveStatusEventHandler ValveStatus;
        /// <summary>
        /// Uses the delegate declared above with the int and string parameters of DispId 5.
        /// </summary>
        event __ExLaser_ExtRepRateReadEventHandler ExtRepRateRead;
        /// <summary>
        /// Uses the delegate declared above, whose one string parameter matches DispId 6.
        /// </summary>
        event __ExLaser_LaserMessengerEventHandler LaserMessenger;
        /// <summary>
        /// The __ExLaser method behind this event takes a ref short. Together with Warmingup's
        /// Cancel, it is one of only two ways these events pass data back to the component.
        /// </summary>
        event __ExLaser_PCIcardSelectEventHandler PCIcardSelect;
        /// <summary>
        /// Uses the delegate declared above, whose single bool parameter matches DispId 8.
        /// </summary>
        event __ExLaser_ExtStartStateEventHandler ExtStartState;
        event __ExLaser_MotorSelectEventHandler MotorSelect;
    }
    
    /// <summary>
    /// The laser component as its callers create it: New ExLaser makes an ExLaserClass.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("D4F21A1B-CB41-4ED4-B731-5FD41799025A")]
    [System.Runtime.InteropServices.CoClassAttribute(typeof(ExLaserClass))]
    public interface ExLaser : _ExLaser, __ExLaser_Event
    {
    }
}

#pragma warning restore CS1591
