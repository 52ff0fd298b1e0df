// Stand-in for the USB driver's COM interop assembly (USBIOCOMInterOp). No USB driver and no device
// exist on this machine, so device enumeration finds none and every call on a device reports that no
// device is open. Only the members that 003's UsbIoDeviceInstance calls are here.
using System;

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

    /// <summary>One driver interface object. Without a device every call fails with DEVICE_NOT_OPEN.</summary>
    public class USBIOInterface3Class
    {
        private const int NotOpen = (int)USBIOCOM_ERR_CODES.USBIO_ERR_DEVICE_NOT_OPEN;

        // No device means no transfers and no plug-and-play changes, so these are never raised.
#pragma warning disable 67
        public event USBIOEventHandler ReadComplete;
        public event USBIOEventHandler WriteComplete;
        public event USBIOEventHandler WriteStatusAvailable;
        public event USBIOEventHandler PnPAddNotification;
        public event USBIOEventHandler PnPRemoveNotification;
#pragma warning restore 67

        /// <summary>0: no device is open, so it does not run at high speed.</summary>
        public int IsOperatingAtHighSpeed { get { return 0; } }

        /// <summary>0: no endpoint is bound.</summary>
        public int EndpointFifoSize { get { return 0; } }

        /// <summary>Counts the devices of the interface class; there are none here.</summary>
        public void EnumerateDevices(string guid, ref int numberOfDevices) { numberOfDevices = 0; }

        public void OpenDevice(int index, ref int err) { err = (int)USBIOCOM_ERR_CODES.USBIO_ERR_DEVICE_NOT_PRESENT; }
        public void CloseDevice() { }
        public void AddInterface(int interfaceIndex, int alternateSetting, int maxTransferSize, ref int err) { err = NotOpen; }
        public void SetConfiguration(int configIndex, ref int err) { err = NotOpen; }
        public void GetConfiguration(ref byte configValue, ref int err) { err = NotOpen; }
        public void GetStatus(ref int statusValue, USBIOCOM_REQUEST_RECIPIENT recipient, int index, ref int err) { err = NotOpen; }
        public void GetDeviceDescriptor(ref byte[] descriptor, ref int size, ref int err) { size = 0; err = NotOpen; }
        public void GetConfigurationDescriptor(ref byte[] descriptor, ref int size, byte index, ref int err) { size = 0; err = NotOpen; }
        public void GetDescriptor(ref byte[] descriptor, ref int size, USBIOCOM_REQUEST_RECIPIENT recipient, USBIOCOM_DESCRIPTOR_TYPE type, int index, int languageId, ref int err) { size = 0; err = NotOpen; }
        public void GetStringDescriptor(ref byte[] descriptor, ref int size, byte index, int languageId, ref int err) { size = 0; err = NotOpen; }
        public void Bind(byte endpointAddress, ref int err) { err = NotOpen; }
        public void Unbind(ref int err) { err = NotOpen; }
        public void AbortPipe(ref int err) { err = NotOpen; }
        public void StartReading(int fifoSize, int numberOfBuffers, int maxErrorCount, ref int err) { err = NotOpen; }
        public void StartWriting(int fifoSize, int numberOfBuffers, int maxErrorCount, int checkWriteStatus, ref int err) { err = NotOpen; }
        public void ReadData(ref byte[] buffer, ref int byteCount, ref int err) { byteCount = 0; err = NotOpen; }
        public void WriteData(ref byte[] buffer, int userId, ref int err) { err = NotOpen; }
        public void ResetDevice(ref int err) { err = NotOpen; }
        public void ResetPipe(ref int err) { err = NotOpen; }
    }
}
