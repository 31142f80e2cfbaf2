// Stand-in for the EX5 laser and its driver component, which these machines have neither of (no COM,
// no laser card). It is a plain device: a card is present, the readings are steady, the warm-up
// counts down in a fraction of a second, and each command that changes its state prints one line.
// Its events reach the sinks advised on it, as the component's connection point does.
namespace Ex5DLL
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.InteropServices.ComTypes;

    public class ExLaserClass : ExLaser, IConnectionPointContainer, IConnectionPoint
    {
        private const int WarmupSeconds = 120;
        private readonly __ExLaser_EventProvider events;
        private readonly Dictionary<int, __ExLaser> sinks = new Dictionary<int, __ExLaser>();
        private readonly object runLock = new object();
        private int lastCookie;
        private bool running;
        private volatile bool thyratronSkipped;

        public ExLaserClass()
        {
            events = new __ExLaser_EventProvider(this);
        }

        private static void Print(string command)
        {
            Console.WriteLine("EX5 stand-in: " + command);
        }

        private __ExLaser[] Sinks()
        {
            lock (sinks)
            {
                return new List<__ExLaser>(sinks.Values).ToArray();
            }
        }

        private void Message(string message)
        {
            foreach (__ExLaser sink in Sinks())
            {
                sink.LaserMessenger(message);
            }
        }

        public int RepRate { set { Print("RepRate = " + value); } }
        public string MaxNum { set { Print("MaxNum = " + value); } }
        public int Fanmode { set { Print("Fanmode = " + value); } }
        public float VoltSet { set { Print("VoltSet = " + value); } }
        public bool LowCPU { set { Print("LowCPU = " + value); } }

        public bool StandardCard() { return true; }
        public float VoltTest12() { return 22.1f; }
        public float PressMes() { return 2200f; }
        public float TempMes() { return 28f; }
        public float ThyratronMes() { return 6.3f; }

        /// <summary>
        /// The warm-up: Warmingup is raised with the seconds left, ten at a time down to 0. It ends
        /// early once ThySkip was called or a handler sets Cancel.
        /// </summary>
        public void ExlaserStatus(ref bool CheckState)
        {
            Print("ExlaserStatus(" + CheckState + "), warm-up started");
            for (int seconds = WarmupSeconds; seconds >= 0 && !thyratronSkipped; seconds -= 10)
            {
                bool cancel = false;
                foreach (__ExLaser sink in Sinks())
                {
                    sink.Warmingup(seconds, ref cancel);
                }
                if (cancel)
                {
                    break;
                }
                System.Threading.Thread.Sleep(20);
            }
        }

        public void ThySkip()
        {
            Print("ThySkip");
            thyratronSkipped = true;
        }

        /// <summary>
        /// Lases until LaserStop is called.
        /// </summary>
        public void LaserRun(ref short mTrigMode)
        {
            Print("LaserRun(" + mTrigMode + ")");
            lock (runLock)
            {
                running = true;
            }
            Message("Laser Running");
            lock (runLock)
            {
                while (running)
                {
                    System.Threading.Monitor.Wait(runLock);
                }
            }
        }

        /// <summary>
        /// Does not wait for LaserRun to return: its caller may hold a lock that the Laser Running
        /// handler is waiting for.
        /// </summary>
        public void LaserStop()
        {
            Print("LaserStop");
            lock (runLock)
            {
                running = false;
                System.Threading.Monitor.PulseAll(runLock);
            }
            Message("Laser Stopped");
        }

        public bool Fan(ref bool FanOn) { Print("Fan(" + FanOn + ")"); return FanOn; }
        public bool MotorOn() { Print("MotorOn"); return true; }
        public object MotorOff() { Print("MotorOff"); return null; }
        public void MotorSlow() { Print("MotorSlow"); }
        public void MotorMedium() { Print("MotorMedium"); }
        public void MotorFast() { Print("MotorFast"); }
        public void GasPartialRefill() { Print("GasPartialRefill"); }
        public void Pumpout() { Print("Pumpout"); }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(__ExLaser).GUID)
            {
                throw new System.Runtime.InteropServices.COMException("No connection point for " + riid, unchecked((int)0x80040200));
            }
            ppCP = this;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            lock (sinks)
            {
                pdwCookie = ++lastCookie;
                // A sink that is not an __ExLaser makes this cast throw InvalidCastException,
                // where a COM connection point returns an error code for a sink it cannot use.
                sinks.Add(pdwCookie, (__ExLaser)pUnkSink);
            }
        }

        public void Unadvise(int dwCookie)
        {
            lock (sinks)
            {
                // An unknown cookie is ignored here without error, while a COM connection point
                // reports it as an error.
                sinks.Remove(dwCookie);
            }
        }

        public event __ExLaser_WarmingupEventHandler Warmingup { add { events.Warmingup += value; } remove { events.Warmingup -= value; } }
        public event __ExLaser_LaserRunningEventHandler LaserRunning { add { events.LaserRunning += value; } remove { events.LaserRunning -= value; } }
        public event __ExLaser_MeasurementsEventHandler Measurements { add { events.Measurements += value; } remove { events.Measurements -= value; } }
        public event __ExLaser_ValveStatusEventHandler ValveStatus { add { events.ValveStatus += value; } remove { events.ValveStatus -= value; } }
        public event __ExLaser_ExtRepRateReadEventHandler ExtRepRateRead { add { events.ExtRepRateRead += value; } remove { events.ExtRepRateRead -= value; } }
        public event __ExLaser_LaserMessengerEventHandler LaserMessenger { add { events.LaserMessenger += value; } remove { events.LaserMessenger -= value; } }
        public event __ExLaser_PCIcardSelectEventHandler PCIcardSelect { add { events.PCIcardSelect += value; } remove { events.PCIcardSelect -= value; } }
        public event __ExLaser_ExtStartStateEventHandler ExtStartState { add { events.ExtStartState += value; } remove { events.ExtStartState -= value; } }
        public event __ExLaser_MotorSelectEventHandler MotorSelect { add { events.MotorSelect += value; } remove { events.MotorSelect -= value; } }

        /// <summary>
        /// These four connection-point methods throw NotSupportedException in this stub; a COM
        /// connection point and its container implement them.
        /// </summary>
        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { throw new NotSupportedException(); }
        public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }
        public float myTimer() { throw new NotSupportedException(); }
        public void Waiting(ref float WaitTime) { throw new NotSupportedException(); }
        public void CloseAllValves() { throw new NotSupportedException(); }
        public void AllClose() { throw new NotSupportedException(); }
        public void AllOff() { throw new NotSupportedException(); }
        public object Counter0Read() { throw new NotSupportedException(); }
        public void Counter0Start() { throw new NotSupportedException(); }
        public object Counter1Read() { throw new NotSupportedException(); }
        public void Counter1Start() { throw new NotSupportedException(); }
        public object Counter2Read() { throw new NotSupportedException(); }
        public void Counter2Start() { throw new NotSupportedException(); }
        public bool DCmotorOn(ref short MotorMode) { throw new NotSupportedException(); }
        public void Delay(ref float delaytime) { throw new NotSupportedException(); }
        public void Enable(ref bool EnableOn) { throw new NotSupportedException(); }
        public float EnergyMes() { throw new NotSupportedException(); }
        public float ExtRepRateMes(ref float interval) { throw new NotSupportedException(); }
        public float ExtRepRateMes1() { throw new NotSupportedException(); }
        public bool ExtStart() { throw new NotSupportedException(); }
        public bool TempControl(ref float dT) { throw new NotSupportedException(); }
        public object FilamentVolts() { throw new NotSupportedException(); }
        public void FillLaser() { throw new NotSupportedException(); }
        public void GasAutoRefill() { throw new NotSupportedException(); }
        public bool GasFill() { throw new NotSupportedException(); }
        public void GasFilterPress() { throw new NotSupportedException(); }
        public bool GasPumpout() { throw new NotSupportedException(); }
        public void Halt() { throw new NotSupportedException(); }
        public void HighRepSetup() { throw new NotSupportedException(); }
        public void HiVoltSet() { throw new NotSupportedException(); }
        public float HVTest() { throw new NotSupportedException(); }
        public object Immediate(ref bool ImmediateOn) { throw new NotSupportedException(); }
        public bool InTrigDCTest() { throw new NotSupportedException(); }
        public int InTrigMes() { throw new NotSupportedException(); }
        public bool InTrigTest() { throw new NotSupportedException(); }
        public void InTrigOff() { throw new NotSupportedException(); }
        public void LaserData() { throw new NotSupportedException(); }
        public void GetLaserList(ref object LaserList) { throw new NotSupportedException(); }
        public void GetGasList(ref object GasList) { throw new NotSupportedException(); }
        public void SetChargeMode(ref short mChMode) { throw new NotSupportedException(); }
        public void SetTriggerMode(ref short mTrigMode) { throw new NotSupportedException(); }
        public void SetLaserStandby(ref short mLaserStandby) { throw new NotSupportedException(); }
        public void SetLaserAndGasType(ref object GasList, ref object LaserList) { throw new NotSupportedException(); }
        public bool SetPCIcard(ref short lstDeviceIndex) { throw new NotSupportedException(); }
        public void LaserPause(ref bool Disabled) { throw new NotSupportedException(); }
        public void LaserRestart(ref bool Disabled) { throw new NotSupportedException(); }
        public void MaxContinue() { throw new NotSupportedException(); }
        public string MaxNumSet() { throw new NotSupportedException(); }
        public bool Motor(ref short MotorMode) { throw new NotSupportedException(); }
        public bool MotorStart() { throw new NotSupportedException(); }
        public object MotorSet(ref int ReprateSet) { throw new NotSupportedException(); }
        public bool OpticsSevStart() { throw new NotSupportedException(); }
        public bool OpticsSevFinish() { throw new NotSupportedException(); }
        public void PopupSet(ref bool PopupSetting) { throw new NotSupportedException(); }
        public bool PowerOn() { throw new NotSupportedException(); }
        public object Pulse(ref short RepeatRate) { throw new NotSupportedException(); }
        public object PulseOFF() { throw new NotSupportedException(); }
        public void PulseReset() { throw new NotSupportedException(); }
        public bool OpenValves(ref short mValveState) { throw new NotSupportedException(); }
        public void OpenAll() { throw new NotSupportedException(); }
        public void OpenFill() { throw new NotSupportedException(); }
        public void OpenHelium() { throw new NotSupportedException(); }
        public void OpenMain() { throw new NotSupportedException(); }
        public void OpenPremix() { throw new NotSupportedException(); }
        public void OpenPump() { throw new NotSupportedException(); }
        public void OpenVacPump() { throw new NotSupportedException(); }
        public void HeliumFill() { throw new NotSupportedException(); }
        public void HeliumLineFill() { throw new NotSupportedException(); }
        public void PremixFill() { throw new NotSupportedException(); }
        public void PremixLinePump() { throw new NotSupportedException(); }
        public bool ReprateSet() { throw new NotSupportedException(); }
        public void Reset() { throw new NotSupportedException(); }
        public string Slider_to_EV(ref float SetValue) { throw new NotSupportedException(); }
        public float EV_to_Slider() { throw new NotSupportedException(); }
        public void SetFillPress() { throw new NotSupportedException(); }
        public void StateTest1711() { throw new NotSupportedException(); }
        public bool status() { throw new NotSupportedException(); }
        public bool TestStr(ref string DStr, ref string TStr) { throw new NotSupportedException(); }
        public bool ThyWarmup(float WarmTime) { throw new NotSupportedException(); }
        public float VoltageMes() { throw new NotSupportedException(); }
        public void VoltageOff() { throw new NotSupportedException(); }
        public object VoltageSet(ref float mVoltSet) { throw new NotSupportedException(); }
        public float VprogTest() { throw new NotSupportedException(); }
    }
}
