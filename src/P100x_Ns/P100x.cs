/*
 * Declares P/Invoke bindings into the native P100x.dll, mapping each static method to an exported
 * P100X_ function through EntryPoint. Every call returns a UInt16 status code, and each out
 * parameter reaches the native code as a pointer.
 */
using System;
using System.Runtime.InteropServices;

namespace P100x_Ns
{
    public class P100x
    {
        [DllImport("P100x.dll", EntryPoint = "P100X_DriverInit")]
        public static extern UInt16 DriverInit(out UInt16 wTotalBoards);

        [DllImport("P100x.dll", EntryPoint = "P100X_ActiveBoard")]
        public static extern UInt16 ActiveBoard(UInt16 wBoardNo);

        [DllImport("P100x.dll", EntryPoint = "P100X_ChScanEnable")]
        public static extern UInt16 ChScanEnable();

        [DllImport("P100x.dll", EntryPoint = "P100X_SetChannelScan")]
        public static extern UInt16 SetChannelScan(out UInt16 wChannel, out UInt16 wConfig, UInt16 wChannelNo);

        /// <summary>
        /// Only one float is bound by reference here, so the native side receives a pointer to that
        /// single float as its buffer.
        /// </summary>
        [DllImport("P100x.dll", EntryPoint = "P100X_AdMultiPacerF")]
        public static extern UInt16 AdMultiPacerF(out float fADBuf, UInt16 wDataNo, UInt16 wSampleRate);

        [DllImport("P100x.dll", EntryPoint = "P100X_ChScanDisable")]
        public static extern UInt16 ChScanDisable();

        [DllImport("P100x.dll", EntryPoint = "P100X_DriverClose")]
        public static extern UInt16 DriverClose();
    }
}
