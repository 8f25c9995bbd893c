// SKELETON - to be replaced
using System;
namespace FieldProgramer
{
    public unsafe struct USB_Configuration { public byte epIn; public byte epOut; public ushort maxPacketSize; }
    public partial class libProgrammerUSB
    {
        private void RecieveDataThread() { }
        public uint OpenDevice(uint devNo) { return 0x20001000u; }
        public uint CloseDevice() { return 0; }
        public uint RecieveData(IntPtr buf, ref uint size) { return 0x20001000u; }
        public uint SendData(IntPtr buf, uint size) { return 0x20001000u; }
        public uint GetDeviceList(IntPtr buf, ref uint size) { return 0x20001000u; }
        public uint SetTimeout(int r, int s) { return 0; }
        public uint GetTimeout(ref int r, ref int s) { return 0; }
        public uint CheckDevice() { return 0x20001000u; }
        public uint GetDriverInfo(ref uint info) { return 0; }
    }
}
