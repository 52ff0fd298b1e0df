''' <summary>
''' Protection screens: each one asks the device whether the style number disables its own function.
''' </summary>
Public Class ProtectionScreenTests

    ''' <summary>A device whose style disables undercurrent alone.</summary>
    Private Class NoUndercurrentApp
        Implements IFunctionDisabledApp

        ''' <summary>
        ''' Ignores elementName and dataType and returns True for Undercurrent alone, so every other
        ''' function reads as enabled.
        ''' </summary>
        Public ReadOnly Property IsFunctionDisabledbyStyle([function] As FunctionListEnum, Optional elementName As String = "", Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean Implements IFunctionDisabledApp.IsFunctionDisabledbyStyle
            Get
                Return [function] = FunctionListEnum.Undercurrent
            End Get
        End Property

        ''' <summary>
        ''' A fixed name; the check under test needs only some device name.
        ''' </summary>
        Public ReadOnly Property DeviceNameWithApplication(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String Implements IFunctionDisabledApp.DeviceNameWithApplication
            Get
                Return "Test"
            End Get
        End Property
    End Class

    Private Class Undercurrent
        Inherits _37Controller

        ''' <summary>
        ''' Stores the supplied device in FDApp before calling FunctionDisabledCheck, so the check
        ''' consults this test's device.
        ''' </summary>
        Public Function IsDisabledOn(app As IFunctionDisabledApp) As Boolean
            FDApp = app
            Return FunctionDisabledCheck()
        End Function
    End Class

    <Fact>
    Public Sub TheUndercurrentScreenIsDisabledWhenTheStyleDisablesUndercurrent()
        ' Passes when the undercurrent controller's check reports its screen disabled on a device
        ' that disables only Undercurrent.
        Assert.True(New Undercurrent().IsDisabledOn(New NoUndercurrentApp()))
    End Sub

End Class
