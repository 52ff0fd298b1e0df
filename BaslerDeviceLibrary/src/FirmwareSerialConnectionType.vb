''' <summary>
''' How a ColdFire Gen I boot loader keeps the serial link after a firmware file: Standard firmware
''' restarts the device, so the link is closed; Enet firmware continues on the same link. The values
''' are those of IDeviceData.ColdFireGenIFirmwareTypes (Original, Enet), which they are compared with.
''' </summary>
Public Enum FirmwareSerialConnectionType
    Unknown = 0
    Standard = 1
    Enet = 2
End Enum
