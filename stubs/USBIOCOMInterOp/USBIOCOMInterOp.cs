// Stand-in for the USB driver's COM interop assembly (USBIOCOMInterOp). No USB driver exists on this machine.
// By default device enumeration finds none and every call on a device reports that no device is open.
// When the environment variable USBIO_STANDIN_IMAGE_BYTES holds a byte count, one device is present: a boot
// loader (BootLoaderStandIn) waiting for a firmware image of that many bytes. Otherwise, when USBIO_STANDIN_DEVICE
// names the device stand-in as address:port, one device is present that hands its bulk transfers on to it
// (DeviceLinkStandIn). Only the members that BaslerCommunications' UsbIoDeviceInstance calls are here, plus BootLoaderStandIn.Received
// for a test to read back.
using System;
using System.Collections.Generic;
using System.Net.Sockets;

namespace USBIOCOMInterOp
{
    /// <summary>Result codes of the driver calls. Success is 0; failures have the high bits set.</summary>
    public enum USBIOCOM_ERR_CODES
    {
        USBIO_ERR_SUCCESS = 0,
        USBIO_ERR_FAILED = unchecked((int)0xE0001000),
        USBIO_ERR_DEVICE_NOT_OPEN = unchecked((int)0xE0001001),
        USBIO_ERR_DEVICE_NOT_PRESENT = unchecked((int)0xE0001002),
    }

    /// <summary>Recipient of a standard request (USB 2.0, table 9-2).</summary>
    public enum USBIOCOM_REQUEST_RECIPIENT
    {
        USBIOCOM_REQUEST_RECIPIENT_DEVICE = 0,
        USBIOCOM_REQUEST_RECIPIENT_INTERFACE = 1,
        USBIOCOM_REQUEST_RECIPIENT_ENDPOINT = 2,
        USBIOCOM_REQUEST_RECIPIENT_OTHER = 3,
    }

    /// <summary>Descriptor types (USB 2.0, table 9-5).</summary>
    public enum USBIOCOM_DESCRIPTOR_TYPE
    {
        USBIOCOM_DESCRIPTOR_TYPE_DEVICE = 1,
        USBIOCOM_DESCRIPTOR_TYPE_CONFIGURATION = 2,
        USBIOCOM_DESCRIPTOR_TYPE_STRING = 3,
        USBIOCOM_DESCRIPTOR_TYPE_INTERFACE = 4,
        USBIOCOM_DESCRIPTOR_TYPE_ENDPOINT = 5,
    }

    public delegate void USBIOEventHandler(object obj);

    /// <summary>
    /// The one device offered when USBIO_STANDIN_IMAGE_BYTES is set: a boot loader answering as BaslerIXSATRODECS150's firmware
    /// upload expects. "?text" + LF is echoed as "text" + LF; "V" gives the loader version with "BOOT" in it;
    /// "E" (erase) is answered "*"; "P" (program) is answered "*" and starts the image, whose 132-byte records
    /// are each answered "*", the one completing the image ":"; "R" (reboot) has no answer. Other bytes are
    /// ignored. Configuring the device starts a new session.
    /// </summary>
    public static class BootLoaderStandIn
    {
        public const string ImageBytesVariable = "USBIO_STANDIN_IMAGE_BYTES";
        private const string Version = "BOOT 1.00.00.00.01";
        private const int RecordSize = 132;

        private static readonly object Sync = new object();
        private static readonly List<byte> FromHost = new List<byte>();
        private static readonly Queue<byte> ToHost = new Queue<byte>();
        private static readonly List<byte> Line = new List<byte>();
        private static bool _echoing;
        private static long _imageBytes = -1;
        private static int _imageSize;

        /// <summary>Whether the setting offers the device, and the image size it waits for.</summary>
        internal static bool Present(out int imageSize)
        {
            return int.TryParse(Environment.GetEnvironmentVariable(ImageBytesVariable), out imageSize) && imageSize > 0;
        }

        /// <summary>Every byte the host wrote since the device was last configured.</summary>
        public static byte[] Received
        {
            get { lock (Sync) { return FromHost.ToArray(); } }
        }

        internal static void StartSession()
        {
            lock (Sync)
            {
                Present(out _imageSize);
                FromHost.Clear(); ToHost.Clear(); Line.Clear();
                _echoing = false;
                _imageBytes = -1;
            }
        }

        internal static void Take(byte[] data)
        {
            lock (Sync)
            {
                foreach (byte b in data)
                {
                    FromHost.Add(b);
                    if (_imageBytes >= 0)
                    {
                        _imageBytes++;
                        if (_imageBytes % RecordSize == 0)
                        {
                            bool complete = _imageBytes >= _imageSize;
                            Answer(complete ? ":" : "*");
                            if (complete) _imageBytes = -1;
                        }
                    }
                    else if (_echoing)
                    {
                        Line.Add(b);
                        if (b == (byte)'\n') { foreach (byte e in Line) ToHost.Enqueue(e); Line.Clear(); _echoing = false; }
                    }
                    else if (b == (byte)'?') _echoing = true;
                    else if (b == (byte)'V') Answer(Version);
                    else if (b == (byte)'E') Answer("*");
                    else if (b == (byte)'P') { Answer("*"); _imageBytes = 0; }
                }
            }
        }

        /// <summary>Moves waiting answer bytes into buffer; returns how many.</summary>
        internal static int Give(byte[] buffer, int max)
        {
            lock (Sync)
            {
                int n = 0;
                while (n < max && n < buffer.Length && ToHost.Count > 0) buffer[n++] = ToHost.Dequeue();
                return n;
            }
        }

        private static void Answer(string text)
        {
            foreach (char c in text) ToHost.Enqueue((byte)c);
        }
    }

    /// <summary>
    /// The device offered when USBIO_STANDIN_DEVICE names the device stand-in as address:port (and no boot loader is
    /// offered): configuring the device connects to it over TCP; what the host writes to the bulk OUT endpoint is sent
    /// to it, and what it answers is read from the bulk IN endpoint, as the packets travel over Ethernet. The endpoints
    /// keep the connection made when they were bound, and unbinding them (closing the device) closes it, so an earlier
    /// link still closing reads nothing of a later one.
    /// </summary>
    public static class DeviceLinkStandIn
    {
        public const string AddressVariable = "USBIO_STANDIN_DEVICE";

        private static readonly object Sync = new object();

        /// <summary>The connection made when the device was last configured.</summary>
        internal static TcpClient Current { get; private set; }

        /// <summary>Whether the setting names a device stand-in, and its address and port.</summary>
        internal static bool Present(out string host, out int port)
        {
            host = null;
            port = 0;
            string value = Environment.GetEnvironmentVariable(AddressVariable);
            int colon = value == null ? -1 : value.LastIndexOf(':');
            if (colon <= 0) return false;
            host = value.Substring(0, colon);
            return int.TryParse(value.Substring(colon + 1), out port) && port > 0;
        }

        /// <summary>Connects anew; false when no device stand-in answers there.</summary>
        internal static bool Open()
        {
            lock (Sync)
            {
                Current = null;
                string host;
                int port;
                if (!Present(out host, out port)) return false;
                var client = new TcpClient { NoDelay = true };
                try
                {
                    client.Connect(host, port);
                    Current = client;
                    return true;
                }
                catch (SocketException)
                {
                    client.Close();
                    return false;
                }
            }
        }

        internal static void Close(TcpClient client)
        {
            if (client != null) client.Close();
        }

        internal static bool Send(TcpClient client, byte[] data)
        {
            if (client == null) return false;
            try
            {
                client.GetStream().Write(data, 0, data.Length);
                return true;
            }
            catch (Exception e) when (e is System.IO.IOException || e is ObjectDisposedException || e is InvalidOperationException)
            {
                return false;
            }
        }

        /// <summary>Moves waiting answer bytes into buffer; returns how many, -1 when the connection is closed.</summary>
        internal static int Give(TcpClient client, byte[] buffer, int max)
        {
            if (client == null) return -1;
            try
            {
                int waiting = client.Available;
                if (waiting == 0)
                {
                    // Readable with nothing waiting means closed, unless the answer came in between the two looks.
                    if (!client.Client.Poll(0, SelectMode.SelectRead)) return 0;
                    waiting = client.Available;
                    if (waiting == 0) return -1;
                }
                return client.GetStream().Read(buffer, 0, Math.Min(waiting, Math.Min(max, buffer.Length)));
            }
            catch (Exception e) when (e is System.IO.IOException || e is ObjectDisposedException || e is SocketException || e is InvalidOperationException)
            {
                return -1;
            }
        }
    }

    /// <summary>
    /// One driver interface object. With no device offered every call fails with DEVICE_NOT_OPEN; with the boot
    /// loader or the device link offered it opens as device 0 with a bulk IN endpoint 0x81 and a bulk OUT endpoint 0x01.
    /// </summary>
    public class USBIOInterface3Class
    {
        private const int NotOpen = (int)USBIOCOM_ERR_CODES.USBIO_ERR_DEVICE_NOT_OPEN;
        private const int Ok = (int)USBIOCOM_ERR_CODES.USBIO_ERR_SUCCESS;
        private const byte InEndpoint = 0x81;
        private const byte OutEndpoint = 0x01;

        private bool _open;
        private byte _bound;
        private TcpClient _link;

        // Transfers are polled by ReadData and the device never leaves, so these are never raised.
#pragma warning disable 67
        public event USBIOEventHandler ReadComplete;
        public event USBIOEventHandler WriteComplete;
        public event USBIOEventHandler WriteStatusAvailable;
        public event USBIOEventHandler PnPAddNotification;
        public event USBIOEventHandler PnPRemoveNotification;
#pragma warning restore 67

        /// <summary>0: the device runs at full speed.</summary>
        public int IsOperatingAtHighSpeed { get { return 0; } }

        /// <summary>0: only read at high speed, which this device never runs at.</summary>
        public int EndpointFifoSize { get { return 0; } }

        /// <summary>Counts the devices of the interface class: one when the boot loader or the device link is offered.</summary>
        public void EnumerateDevices(string guid, ref int numberOfDevices)
        {
            numberOfDevices = Offered() ? 1 : 0;
        }

        public void OpenDevice(int index, ref int err)
        {
            _open = index == 0 && Offered();
            err = _open ? Ok : (int)USBIOCOM_ERR_CODES.USBIO_ERR_DEVICE_NOT_PRESENT;
        }

        public void CloseDevice() { DeviceLinkStandIn.Close(_link); _link = null; _open = false; _bound = 0; }
        public void AddInterface(int interfaceIndex, int alternateSetting, int maxTransferSize, ref int err) { err = _open ? Ok : NotOpen; }

        public void SetConfiguration(int configIndex, ref int err)
        {
            err = _open ? Ok : NotOpen;
            if (!_open) return;
            if (BootLoader()) BootLoaderStandIn.StartSession();
            else if (!DeviceLinkStandIn.Open()) err = (int)USBIOCOM_ERR_CODES.USBIO_ERR_DEVICE_NOT_PRESENT;
        }

        public void GetConfiguration(ref byte configValue, ref int err) { err = NotOpen; }
        public void GetStatus(ref int statusValue, USBIOCOM_REQUEST_RECIPIENT recipient, int index, ref int err) { err = NotOpen; }
        public void GetDeviceDescriptor(ref byte[] descriptor, ref int size, ref int err) { size = 0; err = NotOpen; }
        public void GetConfigurationDescriptor(ref byte[] descriptor, ref int size, byte index, ref int err) { size = 0; err = NotOpen; }

        /// <summary>Endpoint descriptors 1 (read) and 2 (write): length, type, address, bulk, 64-byte packets.</summary>
        public void GetDescriptor(ref byte[] descriptor, ref int size, USBIOCOM_REQUEST_RECIPIENT recipient, USBIOCOM_DESCRIPTOR_TYPE type, int index, int languageId, ref int err)
        {
            if (!_open || type != USBIOCOM_DESCRIPTOR_TYPE.USBIOCOM_DESCRIPTOR_TYPE_ENDPOINT || index < 1 || index > 2)
            {
                size = 0; err = _open ? (int)USBIOCOM_ERR_CODES.USBIO_ERR_FAILED : NotOpen;
                return;
            }
            descriptor = new byte[] { 7, 5, index == 1 ? InEndpoint : OutEndpoint, 2, 64, 0, 0 };
            size = descriptor.Length;
            err = Ok;
        }

        public void GetStringDescriptor(ref byte[] descriptor, ref int size, byte index, int languageId, ref int err) { size = 0; err = NotOpen; }
        public void Bind(byte endpointAddress, ref int err)
        {
            err = _open ? Ok : NotOpen;
            if (!_open) return;
            _bound = endpointAddress;
            if (!BootLoader()) _link = DeviceLinkStandIn.Current;
        }

        public void Unbind(ref int err)
        {
            err = _bound != 0 ? Ok : NotOpen;
            DeviceLinkStandIn.Close(_link);
            _link = null;
            _bound = 0;
        }

        public void AbortPipe(ref int err) { err = _bound != 0 ? Ok : NotOpen; }
        public void StartReading(int fifoSize, int numberOfBuffers, int maxErrorCount, ref int err) { err = _bound == InEndpoint ? Ok : NotOpen; }
        public void StartWriting(int fifoSize, int numberOfBuffers, int maxErrorCount, int checkWriteStatus, ref int err) { err = _bound == OutEndpoint ? Ok : NotOpen; }

        /// <summary>Hands over the device's waiting answer bytes, none when it has nothing to say.</summary>
        public void ReadData(ref byte[] buffer, ref int byteCount, ref int err)
        {
            if (_bound != InEndpoint) { byteCount = 0; err = NotOpen; return; }
            int given = BootLoader() ? BootLoaderStandIn.Give(buffer, byteCount) : DeviceLinkStandIn.Give(_link, buffer, byteCount);
            byteCount = Math.Max(given, 0);
            err = given >= 0 ? Ok : (int)USBIOCOM_ERR_CODES.USBIO_ERR_DEVICE_NOT_PRESENT;
        }

        public void WriteData(ref byte[] buffer, int userId, ref int err)
        {
            if (_bound != OutEndpoint) { err = NotOpen; return; }
            bool taken = true;
            if (BootLoader()) BootLoaderStandIn.Take(buffer);
            else taken = DeviceLinkStandIn.Send(_link, buffer);
            err = taken ? Ok : (int)USBIOCOM_ERR_CODES.USBIO_ERR_DEVICE_NOT_PRESENT;
        }

        public void ResetDevice(ref int err) { err = NotOpen; }

        private static bool BootLoader()
        {
            int size;
            return BootLoaderStandIn.Present(out size);
        }

        private static bool Offered()
        {
            string host;
            int port;
            return BootLoader() || DeviceLinkStandIn.Present(out host, out port);
        }
        public void ResetPipe(ref int err) { err = _bound != 0 ? Ok : NotOpen; }
    }
}
