' Marks a system package file whose firmware type is not present as board system firmware; other
' package files keep their type.
Imports Basler.DeviceLibrary

Public Class AppFirmwareMetaDataParser
    Inherits FirmwareMetaDataParser

    Protected Overrides Sub FinalizePackageFile(ByRef package As BasePackageController2.PackageFile, metadata As BasePackageController2.PackageMetadata)
        If package.FileType = BasePackageController2.PackageFileTypes.System AndAlso package.FirmwareType = IDeviceData.ProductTypes.NotPresent Then
            package.FirmwareType = IDeviceData.ProductTypes.BoardSystem
        End If
    End Sub

End Class
