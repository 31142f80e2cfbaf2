/*
 * Receives laser events through the __ExLaser interface and hands each one to a matching public
 * delegate field. Every callback checks its own delegate and returns without doing anything when
 * it is null, so an event with no subscriber is dropped silently. Two callbacks take ref
 * arguments, which lets a handler write a value back to the caller. Other code sets the fields,
 * and the constructor starts them all at null and the cookie at zero.
 */
namespace Ex5DLL {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Hidden from type library browsers and given no generated class interface, so COM clients
    /// reach it only through the __ExLaser interface it implements.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __ExLaser_SinkHelper : __ExLaser {
        
        /// <summary>
        /// There is one delegate per callback, and each is invoked directly. If several handlers
        /// are combined into one delegate, they all run in order, and for a ref parameter the
        /// caller gets the last handler's write.
        /// </summary>
        public __ExLaser_WarmingupEventHandler m_WarmingupDelegate;
        
        public __ExLaser_LaserRunningEventHandler m_LaserRunningDelegate;
        
        public __ExLaser_MeasurementsEventHandler m_MeasurementsDelegate;
        
        public __ExLaser_ValveStatusEventHandler m_ValveStatusDelegate;
        
        public __ExLaser_ExtRepRateReadEventHandler m_ExtRepRateReadDelegate;
        
        public __ExLaser_LaserMessengerEventHandler m_LaserMessengerDelegate;
        
        public __ExLaser_PCIcardSelectEventHandler m_PCIcardSelectDelegate;
        
        public __ExLaser_ExtStartStateEventHandler m_ExtStartStateDelegate;
        
        public __ExLaser_MotorSelectEventHandler m_MotorSelectDelegate;
        
        /// <summary>
        /// The constructor sets this to zero, and nothing in this class reads or changes it
        /// afterward.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// With no handler set, Cancel keeps the value the caller passed, so whatever the COM side
        /// supplied comes back unchanged.
        /// </summary>
        public void Warmingup(float WarmingTime, ref bool Cancel) {
            if ((this.m_WarmingupDelegate != null)) {
                // Passed by ref so a handler's change to Cancel reaches the COM caller when this
                // method returns.
                this.m_WarmingupDelegate(WarmingTime, ref Cancel) ;
                return;
            }
        }
        
        public void LaserRunning(int mPulseNum, float mEnergy) {
            // An exception thrown by a handler is not caught here, so it propagates out of this
            // method to the caller.
            if ((this.m_LaserRunningDelegate != null)) {
                this.m_LaserRunningDelegate(mPulseNum, mEnergy) ;
                return;
            }
        }
        
        public void Measurements(float mtemp, float mPressure, float mHVoltage, float mFillVolts, float mVoltTest) {
            if ((this.m_MeasurementsDelegate != null)) {
                this.m_MeasurementsDelegate(mtemp, mPressure, mHVoltage, mFillVolts, mVoltTest) ;
                return;
            }
        }
        
        /// <summary>
        /// Strings are passed to the handler exactly as received, null included, with no check.
        /// </summary>
        public void ValveStatus(short mValveState, string mValveString) {
            if ((this.m_ValveStatusDelegate != null)) {
                this.m_ValveStatusDelegate(mValveState, mValveString) ;
                return;
            }
        }
        
        public void ExtRepRateRead(int mExtRepRate, string Msg) {
            if ((this.m_ExtRepRateReadDelegate != null)) {
                this.m_ExtRepRateReadDelegate(mExtRepRate, Msg) ;
                return;
            }
        }
        
        public void LaserMessenger(string mLaserMessage) {
            if ((this.m_LaserMessengerDelegate != null)) {
                this.m_LaserMessengerDelegate(mLaserMessage) ;
                return;
            }
        }
        
        /// <summary>
        /// Whatever a handler writes to mlstDeviceIndex is copied back to the caller; with no
        /// handler the value stays as passed in.
        /// </summary>
        public void PCIcardSelect(ref short mlstDeviceIndex) {
            if ((this.m_PCIcardSelectDelegate != null)) {
                this.m_PCIcardSelectDelegate(ref mlstDeviceIndex) ;
                return;
            }
        }
        
        public void ExtStartState(bool mExtStartFlag) {
            if ((this.m_ExtStartStateDelegate != null)) {
                this.m_ExtStartStateDelegate(mExtStartFlag) ;
                return;
            }
        }
        
        public void MotorSelect(short mMotorMode, short mID) {
            if ((this.m_MotorSelectDelegate != null)) {
                this.m_MotorSelectDelegate(mMotorMode, mID) ;
                return;
            }
        }
        
        /// <summary>
        /// Being internal, only code in this assembly can create a sink; every field starts out
        /// unset until assigned from outside.
        /// </summary>
        internal __ExLaser_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_WarmingupDelegate = null;
            this.m_LaserRunningDelegate = null;
            this.m_MeasurementsDelegate = null;
            this.m_ValveStatusDelegate = null;
            this.m_ExtRepRateReadDelegate = null;
            this.m_LaserMessengerDelegate = null;
            this.m_PCIcardSelectDelegate = null;
            this.m_ExtStartStateDelegate = null;
            this.m_MotorSelectDelegate = null;
        }
    }
}
