/*
 * Holds a native USB device handle and configuration pointer for the programmer, sets class-wide
 * defaults once in the static constructor, and starts a background receive thread.
 */
using System.Threading;
using FieldProgramer;

namespace FieldProgramer
{
    public partial class libProgrammerUSB
    {
        private unsafe void* hDevice;
        private static uint libPRGUSB_BUFFER_SIZE_DEF;
        private static uint USB_INIT_RESET_TYPE_DEF;
        private static uint USB_INIT_RESET_TIMEOUT_DEF;
        private static uint USB_DRV_VERSION;
        private static uint USB_DRV_FUNC;
        private int tmout_split_count;
        private uint maxPacketSize;
        private unsafe USB_Configuration* conf;
        private uint defaultReadSize;
        private uint nDevices;
        private DeviceList[] deviceList;

        /// <summary>
        /// Runs once, before the class is first used, so every instance sees the same default
        /// values.
        /// </summary>
        static libProgrammerUSB()
        {
            USB_DRV_FUNC = 1u;
            USB_DRV_VERSION = 131072u;
            USB_INIT_RESET_TIMEOUT_DEF = 1000u;
            USB_INIT_RESET_TYPE_DEF = 0u;
            // Default buffer size is 8388608 bytes, which is 8 × 1024 × 1024 (8 MiB).
            libPRGUSB_BUFFER_SIZE_DEF = 8388608u;
        }

        public unsafe libProgrammerUSB()
        {
            conf = null;
            defaultReadSize = 0u;
        }

        public uint StartRecieveDataThread()
        {
            // The thread is kept so CloseDevice can stop and join it; the method always returns
            // USBERR_NORMAL.
            Thread thread = new Thread(RecieveDataThread);
            // As a background thread, it does not keep the process alive once all foreground
            // threads end.
            thread.IsBackground = true;
            // Assigned before Start, so recvThread already refers to this thread when the thread
            // body begins running.
            recvThread = thread;
            thread.Start();
            return USBERR_NORMAL;
        }
    }
}
