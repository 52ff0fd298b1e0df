''' <summary>
''' The name the plug-ins and this library use for the device-data interface of the device data
''' library (product types, ColdFire Gen I firmware types); its members are that interface's.
''' </summary>
Public Interface IDeviceData
    Inherits Basler.DeviceDataLibrary.IDeviceData
End Interface
