/*
 * Drives the programmer over libusb-1.0. FindDevices enumerates devices that match the vendor and
 * product ids. GetDeviceList reports them, and OpenDevice opens one, claims the interface that
 * ReadConfiguration picked, and starts a background receive thread. That thread moves bulk IN data
 * into a ring buffer guarded by rcvLock, and RecieveData drains it; Monitor.Wait and PulseAll
 * signal in both directions between the two sides. SendData writes bulk OUT directly on the
 * caller's thread. A non-null hDevice marks an open device, and CloseDevice must join the thread
 * before it closes the handle and frees conf, because the thread reads both.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;

namespace FieldProgramer
{
    /// <summary>
    /// The active configuration of the open programmer, read at open: the claimed interface
    /// and its bulk IN / bulk OUT endpoints.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct USB_Configuration
    {
        public byte bConfigurationValue;
        public byte bInterfaceNumber;
        public byte epIn;
        public byte epOut;
        /// <summary>
        /// This is the wMaxPacketSize of the bulk IN endpoint; the OUT endpoint's packet size is
        /// not kept.
        /// </summary>
        public ushort maxPacketSize;
    }

    /// <summary>
    /// The programmer driven through libusb-1.0. A programmer is a USB device with vendor id
    /// PROGRAMMER_VID and product id PROGRAMMER_PID whose active configuration has an interface
    /// with one bulk IN and one bulk OUT endpoint. Errors come back as the USBERR_* codes of
    /// CommUSB.
    /// </summary>
    public partial class libProgrammerUSB
    {
        private const ushort PROGRAMMER_VID = 0x1209;
        private const ushort PROGRAMMER_PID = 0x0001;

        private const uint USBERR_NORMAL = 0;
        private const uint USBERR_NOT_DEVICE = 0x20001000;
        private const uint USBERR_NOT_DUPLIEXEC = 0x20001010;
        private const uint USBERR_ILL_ARGUMENT = 0x20001012;
        private const uint USBERR_REV_TIMEOUT = 0x20001020;
        private const uint USBERR_SND_TIMEOUT = 0x20001021;

        // A size-0 read delivers at most this much: the 8 KiB read buffers of CommAir.
        private const uint RECIEVE_ANY_MAX = 8192;
        // The receive thread waits at most this long per bulk IN transfer, so it sees the stop flag.
        private const uint RECIEVE_SLICE_MS = 100;

        /// <summary>
        /// The receive thread treats this return as an ordinary empty slice, while SendData maps it
        /// to USBERR_SND_TIMEOUT.
        /// </summary>
        private const int LIBUSB_ERROR_TIMEOUT = -7;
        /// <summary>
        /// The low two bits of an endpoint's bmAttributes hold the transfer type, and 2 means bulk.
        /// </summary>
        private const int LIBUSB_TRANSFER_TYPE_BULK = 2;
        /// <summary>
        /// Bit 7 of an endpoint address is its direction, and a set bit means IN.
        /// </summary>
        private const byte LIBUSB_ENDPOINT_IN = 0x80;

        private Thread recvThread;
        private volatile bool stopRecieve;
        /// <summary>
        /// The receive thread sets this on any libusb error other than a timeout. RecieveData and
        /// CheckDevice read it, and only OpenDevice clears it.
        /// </summary>
        private volatile bool deviceLost;
        private readonly object rcvLock = new object();
        /// <summary>
        /// This is a ring buffer: rcvHead indexes the oldest unread byte and rcvCount bytes follow
        /// it, wrapping at the buffer's length. For a length of 10, head 8 and count 4, the data
        /// sits at 8, 9, 0 and 1, and the next write goes to (8+4)%10 = 2. All three fields are
        /// touched only under rcvLock.
        /// </summary>
        private byte[] rcvBuffer;
        private int rcvHead;
        private int rcvCount;
        /// <summary>
        /// Both values are in ms. A send timeout of 0 is passed to libusb as is, and libusb treats
        /// 0 as no limit.
        /// </summary>
        private int rcvTimeout = 5000;
        private int sndTimeout = 5000;

        #region libusb-1.0

        /// <summary>
        /// These structs mirror libusb's C layouts field for field, so the pointers it returns can
        /// be read in place; reordering or retyping a field would misread native memory.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        private struct libusb_device_descriptor
        {
            public byte bLength, bDescriptorType;
            public ushort bcdUSB;
            public byte bDeviceClass, bDeviceSubClass, bDeviceProtocol, bMaxPacketSize0;
            public ushort idVendor, idProduct, bcdDevice;
            public byte iManufacturer, iProduct, iSerialNumber, bNumConfigurations;
        }

        [StructLayout(LayoutKind.Sequential)]
        private unsafe struct libusb_endpoint_descriptor
        {
            public byte bLength, bDescriptorType, bEndpointAddress, bmAttributes;
            public ushort wMaxPacketSize;
            public byte bInterval, bRefresh, bSynchAddress;
            public byte* extra;
            public int extra_length;
        }

        [StructLayout(LayoutKind.Sequential)]
        private unsafe struct libusb_interface_descriptor
        {
            public byte bLength, bDescriptorType, bInterfaceNumber, bAlternateSetting, bNumEndpoints;
            public byte bInterfaceClass, bInterfaceSubClass, bInterfaceProtocol, iInterface;
            public libusb_endpoint_descriptor* endpoint;
            public byte* extra;
            public int extra_length;
        }

        [StructLayout(LayoutKind.Sequential)]
        private unsafe struct libusb_interface
        {
            public libusb_interface_descriptor* altsetting;
            public int num_altsetting;
        }

        [StructLayout(LayoutKind.Sequential)]
        private unsafe struct libusb_config_descriptor
        {
            public byte bLength, bDescriptorType;
            public ushort wTotalLength;
            public byte bNumInterfaces, bConfigurationValue, iConfiguration, bmAttributes, MaxPower;
            public libusb_interface* iface;
            public byte* extra;
            public int extra_length;
        }

        private const string LIBUSB = "libusb-1.0";

        /// <summary>
        /// Every call passes a null context, so libusb's default context is used. A libusb_init is
        /// undone by the libusb_exit in GetDeviceList, in a failed OpenDevice, or in CloseDevice.
        /// </summary>
        [DllImport(LIBUSB)] private static extern unsafe int libusb_init(void** ctx);
        [DllImport(LIBUSB)] private static extern unsafe void libusb_exit(void* ctx);
        [DllImport(LIBUSB)] private static extern unsafe IntPtr libusb_get_device_list(void* ctx, void*** list);
        [DllImport(LIBUSB)] private static extern unsafe void libusb_free_device_list(void** list, int unref_devices);
        [DllImport(LIBUSB)] private static extern unsafe int libusb_get_device_descriptor(void* dev, libusb_device_descriptor* desc);
        [DllImport(LIBUSB)] private static extern unsafe byte libusb_get_bus_number(void* dev);
        [DllImport(LIBUSB)] private static extern unsafe int libusb_get_port_numbers(void* dev, byte* port_numbers, int len);
        [DllImport(LIBUSB)] private static extern unsafe int libusb_open(void* dev, void** handle);
        [DllImport(LIBUSB)] private static extern unsafe void libusb_close(void* handle);
        [DllImport(LIBUSB)] private static extern unsafe int libusb_get_string_descriptor_ascii(void* handle, byte desc_index, byte* data, int length);
        [DllImport(LIBUSB)] private static extern unsafe int libusb_get_active_config_descriptor(void* dev, libusb_config_descriptor** config);
        [DllImport(LIBUSB)] private static extern unsafe void libusb_free_config_descriptor(libusb_config_descriptor* config);
        [DllImport(LIBUSB)] private static extern unsafe int libusb_claim_interface(void* handle, int interface_number);
        [DllImport(LIBUSB)] private static extern unsafe int libusb_release_interface(void* handle, int interface_number);
        [DllImport(LIBUSB)] private static extern unsafe int libusb_bulk_transfer(void* handle, byte endpoint, byte* data, int length, int* transferred, uint timeout);

        #endregion

        /// <summary>
        /// Lists the programmers attached now into deviceList / nDevices; when dev is given, it
        /// gets programmer devNo, valid until the caller frees the list.
        /// </summary>
        private unsafe void FindDevices(void*** list, uint devNo, void** dev)
        {
            var found = new System.Collections.Generic.List<DeviceList>();
            // At most 8 port numbers are read. A negative return from libusb_get_port_numbers
            // skips the loop, which leaves the path as the bus number alone.
            byte* ports = stackalloc byte[8];
            byte* s = stackalloc byte[256];
            // A negative count, which is a libusb error, means the loop does not run and no
            // programmer is found.
            long n = (long)libusb_get_device_list(null, list);
            for (long i = 0; i < n; i++)
            {
                void* d = (*list)[i];
                libusb_device_descriptor desc;
                if (libusb_get_device_descriptor(d, &desc) != 0) continue;
                if (desc.idVendor != PROGRAMMER_VID || desc.idProduct != PROGRAMMER_PID) continue;

                int nPorts = libusb_get_port_numbers(d, ports, 8);
                // With bus 3 and ports 1 and 4, the path becomes "3-1.4".
                var path = new StringBuilder(libusb_get_bus_number(d).ToString());
                for (int p = 0; p < nPorts; p++)
                    path.Append(p == 0 ? '-' : '.').Append(ports[p]);

                string serial = "";
                void* h;
                // The device is opened only to read its serial string and is closed again at once.
                // When it has no serial index or the open fails, the serial stays "".
                if (desc.iSerialNumber != 0 && libusb_open(d, &h) == 0)
                {
                    int len = libusb_get_string_descriptor_ascii(h, desc.iSerialNumber, s, 256);
                    if (len > 0) serial = Encoding.ASCII.GetString(s, len);
                    libusb_close(h);
                }
                // Before the Add, found.Count is this programmer's index among the matches, so
                // devNo 0 selects the first match. d belongs to the list and stays valid only
                // until the list is freed.
                if (found.Count == devNo && dev != null) *dev = d;
                found.Add(new DeviceList { path = path.ToString(), serial = serial });
            }
            // deviceList and nDevices are replaced on every call, including calls from OpenDevice.
            deviceList = found.ToArray();
            nDevices = (uint)found.Count;
        }

        /// <summary>
        /// Lists the programmers: for each, its path and its serial, each ending in a 0 byte.
        /// size in is the room in buf; out, the bytes written (or needed, with ILL_ARGUMENT).
        /// </summary>
        public unsafe uint GetDeviceList(IntPtr buf, ref uint size)
        {
            void** list = null;
            if (libusb_init(null) != 0) return USBERR_NOT_DEVICE;
            FindDevices(&list, 0, null);
            // Passing 1 unreferences the devices while the list is freed; no device pointer from
            // it is kept here.
            if (list != null) libusb_free_device_list(list, 1);
            libusb_exit(null);
            if (nDevices == 0) return USBERR_NOT_DEVICE;

            // For path "3-1.4" and serial "A1", an entry is "3-1.4\0A1\0", which is 9 bytes. With
            // no serial, the entry ends in two zero bytes.
            var bytes = new System.Collections.Generic.List<byte>();
            foreach (DeviceList d in deviceList)
            {
                bytes.AddRange(Encoding.ASCII.GetBytes(d.path)); bytes.Add(0);
                bytes.AddRange(Encoding.ASCII.GetBytes(d.serial)); bytes.Add(0);
            }
            // With a null buf or too little room, size returns the byte count needed, so a caller
            // can query first and call again. The list is taken again on that second call.
            if (buf == IntPtr.Zero || size < bytes.Count)
            {
                size = (uint)bytes.Count;
                return USBERR_ILL_ARGUMENT;
            }
            Marshal.Copy(bytes.ToArray(), 0, buf, bytes.Count);
            size = (uint)bytes.Count;
            return USBERR_NORMAL;
        }

        /// <summary>
        /// Finds and opens programmer devNo (0 = the first found), claims its bulk interface and
        /// starts the receive thread.
        /// </summary>
        public unsafe uint OpenDevice(uint devNo)
        {
            if (hDevice != null) return USBERR_NOT_DUPLIEXEC;
            if (libusb_init(null) != 0) return USBERR_NOT_DEVICE;

            void** list = null;
            void* dev = null;
            void* h = null;
            uint ret = USBERR_NOT_DEVICE;
            FindDevices(&list, devNo, &dev);
            // The device is opened before the list is freed because dev is owned by the list, and
            // the open handle keeps its own reference afterwards.
            if (dev != null && libusb_open(dev, &h) == 0)
            {
                USB_Configuration c;
                // If no interface has a bulk IN and a bulk OUT endpoint, or the claim fails, the
                // handle is closed and NOT_DEVICE is returned.
                if (ReadConfiguration(dev, &c) && libusb_claim_interface(h, c.bInterfaceNumber) == 0)
                {
                    // conf lives on the unmanaged heap until CloseDevice frees it.
                    conf = (USB_Configuration*)Marshal.AllocHGlobal(sizeof(USB_Configuration));
                    *conf = c;
                    maxPacketSize = c.maxPacketSize;
                    // Bulk IN transfers are whole packets, as large as fits in a CommAir read.
                    defaultReadSize = Math.Max(maxPacketSize, RECIEVE_ANY_MAX / maxPacketSize * maxPacketSize);
                    hDevice = h;
                    ret = USBERR_NORMAL;
                }
                else
                {
                    libusb_close(h);
                }
            }
            if (list != null) libusb_free_device_list(list, 1);
            // On failure, hDevice stays null and the libusb context is released here.
            if (ret != USBERR_NORMAL)
            {
                libusb_exit(null);
                return ret;
            }

            // The buffer is sized libPRGUSB_BUFFER_SIZE_DEF, which is 8 MiB, and is emptied before
            // the thread starts so that no bytes from an earlier session remain.
            lock (rcvLock)
            {
                rcvBuffer = new byte[libPRGUSB_BUFFER_SIZE_DEF];
                rcvHead = 0;
                rcvCount = 0;
            }
            stopRecieve = false;
            deviceLost = false;
            return StartRecieveDataThread();
        }

        /// <summary>
        /// Reads the active configuration: the first interface with a bulk IN and a bulk OUT
        /// endpoint.
        /// </summary>
        private unsafe bool ReadConfiguration(void* dev, USB_Configuration* c)
        {
            libusb_config_descriptor* cd;
            if (libusb_get_active_config_descriptor(dev, &cd) != 0) return false;
            bool ok = false;
            // The !ok test stops the search at the first interface that qualifies.
            for (int i = 0; i < cd->bNumInterfaces && !ok; i++)
            {
                if (cd->iface[i].num_altsetting < 1) continue;
                // Only the first alternate setting of each interface is examined.
                libusb_interface_descriptor* alt = cd->iface[i].altsetting;
                byte epIn = 0, epOut = 0;
                ushort mps = 0;
                for (int e = 0; e < alt->bNumEndpoints; e++)
                {
                    libusb_endpoint_descriptor* ep = &alt->endpoint[e];
                    if ((ep->bmAttributes & 3) != LIBUSB_TRANSFER_TYPE_BULK) continue;
                    if ((ep->bEndpointAddress & LIBUSB_ENDPOINT_IN) != 0)
                    {
                        // The first bulk IN and the first bulk OUT endpoint win, and the packet
                        // size comes from the IN endpoint.
                        if (epIn == 0) { epIn = ep->bEndpointAddress; mps = ep->wMaxPacketSize; }
                    }
                    else if (epOut == 0)
                    {
                        epOut = ep->bEndpointAddress;
                    }
                }
                // Requiring mps != 0 protects the division by maxPacketSize in OpenDevice.
                if (epIn != 0 && epOut != 0 && mps != 0)
                {
                    c->bConfigurationValue = cd->bConfigurationValue;
                    c->bInterfaceNumber = alt->bInterfaceNumber;
                    c->epIn = epIn;
                    c->epOut = epOut;
                    c->maxPacketSize = mps;
                    ok = true;
                }
            }
            // The descriptor is freed after the loop whether or not an interface was found.
            libusb_free_config_descriptor(cd);
            return ok;
        }

        /// <summary>
        /// Stops the receive thread, releases the interface and closes the programmer.
        /// </summary>
        public unsafe uint CloseDevice()
        {
            if (hDevice == null) return USBERR_NOT_DEVICE;
            // The thread checks this flag between bulk transfers of at most RECIEVE_SLICE_MS and
            // between waits for buffer room, so the Join returns after about one slice.
            stopRecieve = true;
            if (recvThread != null) recvThread.Join();
            recvThread = null;
            // The handle is released only after the Join, since the thread uses the handle and
            // conf until it exits.
            libusb_release_interface(hDevice, conf->bInterfaceNumber);
            libusb_close(hDevice);
            hDevice = null;
            Marshal.FreeHGlobal((IntPtr)conf);
            conf = null;
            libusb_exit(null);
            // Clearing the buffer and pulsing wakes any waiting RecieveData call, which then sees
            // rcvBuffer null and returns NOT_DEVICE.
            lock (rcvLock)
            {
                rcvBuffer = null;
                rcvCount = 0;
                Monitor.PulseAll(rcvLock);
            }
            return USBERR_NORMAL;
        }

        /// <summary>
        /// Receive thread: reads bulk IN into the receive buffer until the device is closed or
        /// lost.
        /// </summary>
        private unsafe void RecieveDataThread()
        {
            byte[] chunk = new byte[defaultReadSize];
            // The handle and endpoint are copied once; they stay valid until CloseDevice has
            // joined this thread.
            void* h = hDevice;
            byte ep = conf->epIn;
            while (!stopRecieve)
            {
                int n = 0;
                int rc;
                fixed (byte* p = chunk)
                {
                    rc = libusb_bulk_transfer(h, ep, p, chunk.Length, &n, RECIEVE_SLICE_MS);
                }
                // A transfer that times out can still have delivered bytes, so n is handled before
                // rc is checked.
                if (n > 0)
                {
                    lock (rcvLock)
                    {
                        int done = 0;
                        while (done < n && !stopRecieve)
                        {
                            int room = rcvBuffer.Length - rcvCount;
                            // When the buffer is full, the thread waits for RecieveData to take
                            // bytes and pulse. Monitor.Wait releases rcvLock meanwhile, and the
                            // time limit lets the loop see stopRecieve.
                            if (room == 0) { Monitor.Wait(rcvLock, (int)RECIEVE_SLICE_MS); continue; }
                            int tail = (rcvHead + rcvCount) % rcvBuffer.Length;
                            // Copying stops at the buffer end and continues from 0 on the next
                            // pass. With length 10, head 6, count 2 and 5 bytes to copy, the tail
                            // is 8, so 2 bytes go to 8 and 9, then 3 bytes go to 0.
                            int m = Math.Min(Math.Min(n - done, room), rcvBuffer.Length - tail);
                            Buffer.BlockCopy(chunk, done, rcvBuffer, tail, m);
                            rcvCount += m;
                            done += m;
                        }
                        Monitor.PulseAll(rcvLock);
                    }
                }
                // Any other error ends the thread and marks the device lost, and the readers are
                // woken so they return NOT_DEVICE.
                if (rc != 0 && rc != LIBUSB_ERROR_TIMEOUT)
                {
                    deviceLost = true;
                    lock (rcvLock) Monitor.PulseAll(rcvLock);
                    break;
                }
            }
        }

        /// <summary>
        /// Takes received bytes. size in: the count wanted, waited for within the receive
        /// timeout (which restarts with each arrival); 0 = whatever has arrived, at least one
        /// byte and at most 8 KiB. size out: the count delivered.
        /// </summary>
        public unsafe uint RecieveData(IntPtr buf, ref uint size)
        {
            if (hDevice == null) return USBERR_NOT_DEVICE;
            // A size above the buffer size is refused, because that many bytes could never be
            // buffered at once.
            if (buf == IntPtr.Zero || size > libPRGUSB_BUFFER_SIZE_DEF) return USBERR_ILL_ARGUMENT;
            int want = size == 0 ? 1 : (int)size;
            lock (rcvLock)
            {
                // Whenever rcvCount grows, the deadline restarts. With a 5000 ms timeout and 40 of
                // 100 wanted bytes arriving at 3 s, the limit moves to 8 s.
                int seen = rcvCount;
                DateTime deadline = DateTime.UtcNow.AddMilliseconds(rcvTimeout);
                while (rcvCount < want)
                {
                    // deviceLost is checked only while bytes are short, so bytes already buffered
                    // are still delivered after a loss.
                    if (deviceLost) return USBERR_NOT_DEVICE;
                    if (rcvCount != seen)
                    {
                        seen = rcvCount;
                        deadline = DateTime.UtcNow.AddMilliseconds(rcvTimeout);
                    }
                    int left = (int)(deadline - DateTime.UtcNow).TotalMilliseconds;
                    if (rcvTimeout > 0 && left <= 0) return USBERR_REV_TIMEOUT;
                    // A receive timeout of 0 waits without limit, and only a pulse from the
                    // receive thread or from CloseDevice ends the wait.
                    Monitor.Wait(rcvLock, rcvTimeout > 0 ? left : Timeout.Infinite);
                    if (rcvBuffer == null) return USBERR_NOT_DEVICE;
                }
                // A size of 0 takes everything buffered, up to RECIEVE_ANY_MAX; otherwise exactly
                // the wanted count is taken.
                int n = size == 0 ? Math.Min(rcvCount, (int)RECIEVE_ANY_MAX) : want;
                // The copy splits at the wrap. With length 10, head 8 and n 4, it copies 2 bytes
                // from 8 and 9, then 2 bytes from 0 and 1, and the head becomes 2.
                int first = Math.Min(n, rcvBuffer.Length - rcvHead);
                Marshal.Copy(rcvBuffer, rcvHead, buf, first);
                if (n > first) Marshal.Copy(rcvBuffer, 0, buf + first, n - first);
                rcvHead = (rcvHead + n) % rcvBuffer.Length;
                rcvCount -= n;
                // This wakes the receive thread if it is waiting for room.
                Monitor.PulseAll(rcvLock);
                size = (uint)n;
            }
            return USBERR_NORMAL;
        }

        /// <summary>
        /// Writes size bytes to bulk OUT within the send timeout.
        /// </summary>
        public unsafe uint SendData(IntPtr buf, uint size)
        {
            if (hDevice == null) return USBERR_NOT_DEVICE;
            // A null buf with size 0 is accepted; the loop does not run and NORMAL is returned.
            if (buf == IntPtr.Zero && size > 0) return USBERR_ILL_ARGUMENT;
            byte* p = (byte*)buf;
            uint sent = 0;
            while (sent < size)
            {
                int n = 0;
                // After a partial write, the remainder is sent again, and each transfer gets the
                // full sndTimeout.
                int rc = libusb_bulk_transfer(hDevice, conf->epOut, p + sent, (int)(size - sent), &n, (uint)sndTimeout);
                sent += (uint)n;
                // On a timeout or an error, the count already sent is not returned to the caller.
                if (rc == LIBUSB_ERROR_TIMEOUT) return USBERR_SND_TIMEOUT;
                if (rc != 0) return USBERR_NOT_DEVICE;
            }
            return USBERR_NORMAL;
        }

        /// <summary>
        /// Sets the receive and send timeouts in ms (0 = wait without limit).
        /// </summary>
        public uint SetTimeout(int receive, int send)
        {
            // Negative values are refused and leave both timeouts unchanged.
            if (receive < 0 || send < 0) return USBERR_ILL_ARGUMENT;
            rcvTimeout = receive;
            sndTimeout = send;
            return USBERR_NORMAL;
        }

        public uint GetTimeout(ref int receive, ref int send)
        {
            receive = rcvTimeout;
            send = sndTimeout;
            return USBERR_NORMAL;
        }

        /// <summary>
        /// 0 while the programmer is open and still answering; USBERR_NOT_DEVICE otherwise.
        /// </summary>
        public unsafe uint CheckDevice()
        {
            // A lost device is reported here even though hDevice stays set until CloseDevice.
            if (hDevice == null || deviceLost) return USBERR_NOT_DEVICE;
            return USBERR_NORMAL;
        }

        /// <summary>
        /// Driver version (high 16 bits) and function bits (low 16 bits).
        /// </summary>
        public uint GetDriverInfo(ref uint info)
        {
            // The values set in the static constructor, 131072 and 1, combine to 0x00020001.
            info = USB_DRV_VERSION | USB_DRV_FUNC;
            return USBERR_NORMAL;
        }
    }
}
