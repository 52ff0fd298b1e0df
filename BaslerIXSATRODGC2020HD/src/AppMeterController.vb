Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Meter view controller
''' </summary>
Public MustInherit Class AppMeterController
    Inherits BaseMeterController

    'Private members
    Private _aem As IAEMex
    ''' <summary>
    ''' Each of these stays Nothing when the application does not implement that interface, so
    ''' AEM, CEM and VRM can return Nothing.
    ''' </summary>
    Private _cem As ICEMex
    Private _vrm As IVRMex
    Private _helper As PerUnitConversionHelper
    Private _plugin As IDGC2020HD
    ''' <summary>
    ''' The last breaker configuration and swap flag shown, used to skip redrawing when nothing
    ''' changed.
    ''' </summary>
    Private _bkrConfig As IDGC2020HD.SystemBreakerConfigurationModes = IDGC2020HD.SystemBreakerConfigurationModes.None
    Private _swapBus1WithBus2 As Boolean

    ''' <summary>
    ''' Polling priority of slowly changing system values such as input labels.
    ''' </summary>
    Protected Const SystemMetering As RegisteredMeteringController.MeteringPriority = RegisteredMeteringController.MeteringPriority.Low

#Region "Constructor"

    ''' <summary>
    ''' Inititalizes the controller.
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <param name="viewName"></param>
    ''' <param name="controllerName"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(ByVal app As IApplication, _
                                    ByVal viewNameSuffix As String, _
                                    ByVal viewText As String, _
                                    ByVal viewName As String, _
                                    ByVal controllerName As String)

        ' The application may implement any subset of these interfaces, so each one is checked
        ' separately instead of cast directly.
        If TypeOf app Is IAEMex Then
            _aem = CType(app, IAEMex)
        End If
        If TypeOf app Is ICEMex Then
            _cem = CType(app, ICEMex)
        End If
        If TypeOf app Is IVRMex Then
            _vrm = CType(app, IVRMex)
        End If

        ' Unlike the optional interfaces above, IDGC2020HD is required, and the cast throws if
        ' it is missing.
        _plugin = CType(app, IDGC2020HD)

        MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
    End Sub

#End Region

#Region "Protected and Internal Properties"

    ''' <summary>
    ''' Gets an instance of the AEMaintenance interface
    ''' </summary>
    Friend ReadOnly Property AEM() As IAEMex
        Get
            Return _aem
        End Get
    End Property

    ''' <summary>
    ''' Gets an instance of the CEMaintenance interface
    ''' </summary>
    Friend ReadOnly Property CEM() As ICEMex
        Get
            Return _cem
        End Get
    End Property
    ''' <summary>
    ''' Gets an instance of the VRMaintenance interface
    ''' </summary>
    Friend ReadOnly Property VRM() As IVRMex
        Get
            Return _vrm
        End Get
    End Property

#End Region

#Region "Public Shared Properties"

    ''' <summary>
    ''' Gets a message for controls and menus that are disabled by the device settings
    ''' </summary>
    Public Overloads Shared ReadOnly Property DisabledByDeviceSettingsMessage() As String
        Get
            Return MLString.ml_string(13327, "This function is disabled by the current device settings.")
        End Get
    End Property

    ''' <summary>
    ''' Gets a message for controls and menus that are disabled by the current style
    ''' </summary>
    ''' 
    Public Overloads Shared ReadOnly Property DisabledByStyleMessage() As String
        Get
            Return MLString.ml_string(5195, "This function is disabled by the current style number.")
        End Get
    End Property

    ''' <summary>
    ''' Gets a message for controls and menus that are disabled for Tie Breaker applications.
    ''' </summary>
    Public Overloads Shared ReadOnly Property DisabledForTieBreakerMessage() As String
        Get
            Return MLString.ml_string(13328, "This function is disabled for Tie Breaker applications.")
        End Get
    End Property

#End Region

#Region "Protected Properties"

    ''' <summary>
    ''' Gets an instance of the per unit conversion helper class
    ''' </summary>
    Protected ReadOnly Property PerUnitHelper() As PerUnitConversionHelper
        Get
            ' Unlike the setting screens, meter screens attach no GetSourceConnection handler
            ' to the helper.
            If _helper Is Nothing Then
                _helper = New PerUnitConversionHelper(App)
            End If
            Return _helper
        End Get
    End Property

    ''' <summary>
    ''' Plugin object
    ''' </summary>
    Friend ReadOnly Property Plugin() As IDGC2020HD
        Get
            Return _plugin
        End Get
    End Property

#End Region

#Region "Protected Methods"

    ''' <summary>
    ''' Protected method that returns the value of the setting key. This method will get the device value if online
    ''' or the file set value if offline.
    ''' </summary>
    ''' <param name="settingKey"></param>
    ''' <returns></returns>
    Protected Function GetDeviceOrFileSettingValueByKey(ByVal settingKey As String) As String
        Dim value As String = String.Empty

        'Get the device value when online; otherwise, get the file set value
        If App.IsConnected Then
            ' Reads the real-time device value while connected and the file set value while
            ' offline.
            value = App.GetRTSettingValueByKey(settingKey)
        Else
            value = App.GetSettingValueByKey(settingKey)
        End If

        Return value
    End Function

    ''' <summary>
    ''' Gets a message about a control or menu being disabled by the current style
    ''' </summary>
    ''' <returns></returns>
    Protected Shared Function GetDisabledByStyleMessage() As String
        Return MLString.ml_string(5195, "This function is disabled by the current style number.")
    End Function

    ''' <summary>
    ''' Sets the ActiveColor to red
    ''' </summary>
    ''' <param name="controlName"></param>
    ''' <remarks>This method is added so that the BCD View's information button meters
    ''' turn red when they go active.</remarks>
    Protected Sub SetActiveColorToRed(ByVal controlName As String)

        'Change the active color to red
        Dim led As BaslerLEDAndLabel = CType(MyBase.AutoGenView.ControlTable(controlName), BaslerLEDAndLabel)
        led.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Red

    End Sub

    ''' <summary>
    ''' Sets the LED bit number for a LED control
    ''' </summary>
    ''' <param name="controlName">Control name</param>
    ''' <param name="bitNumber">Bit Number.</param>
    ''' <remarks></remarks>
    Protected Sub SetLEDBitNumber(ByVal controlName As String, ByVal bitNumber As Integer)
        Try
            ' A bit number of -99 also paints the control as disabled after the bit is set.
            CType(MyBase.AutoGenView.ControlTable(controlName), BaslerLEDAndLabel).Bit = bitNumber
            If bitNumber = -99 _
            Then MyBase.SetControlBackColor(MyBase.AutoGenView.ControlTable(controlName), BaseController.ControlState.Disabled)

        Catch ex As Exception
            ' The control name and bit number are attached to the exception data. A bare Throw
            ' rethrows and keeps the original stack trace.
            ex.Data.Add("LED Control", String.Format("Name={0}, bitNumber={1}", controlName, bitNumber))
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates the Breaker Configuration label on the view with the current value.
    ''' 
    ''' Also, if a valid Picture Control Name is provided, the method will also update
    ''' the image to show the current breaker configuration.
    ''' </summary>
    ''' <param name="labelControlName">Label control name.</param>
    ''' <param name="pictureControlName">Picture control name.</param>
    ''' <remarks></remarks>
    Protected Sub UpdateBreakerConfig(ByVal labelControlName As String, ByVal pictureControlName As String)
        ' Only a blank label name throws. A name that is missing or is not a BaslerLabel skips
        ' the update but still runs the resizing below.
        If String.IsNullOrWhiteSpace(labelControlName) Then
            Throw New ArgumentException("The labelControlName must be provided.", "labelControlName")
        End If

        Dim lbl As BaslerLabel = TryCast(View.ControlTable(labelControlName), BaslerLabel)

        If lbl Is Nothing = False Then
            ' Read from the device set while connected and from the file set while offline.
            Dim coll As SettingCollectionTypeEnum = SettingCollectionTypeEnum.DeviceSet
            If App.IsConnected = False Then
                coll = SettingCollectionTypeEnum.FileSet
            End If

            Dim newValue As IDGC2020HD.SystemBreakerConfigurationModes = Plugin.SystemBreakerConfiguration(CType(coll, SettingCollectionTypeEnum))
            Dim newSwapBus1Bus2Value As Boolean = False

            ' The swap flag and the active configuration are read only when the device CC
            ' value is 3 or more. Below that, swap stays False and the enabled configuration
            ' is used.
            If App.ActiveCCData(SettingCollectionTypeEnum.DeviceSet).CCValue >= 3 Then
                newSwapBus1Bus2Value = Plugin.SystemBreakerSwapBus1Bus2(CType(coll, SettingCollectionTypeEnum))

                'If connected and Calibration mode is enabled, use the "active" status instead of the "enabled" status
                If coll = SettingCollectionTypeEnum.DeviceSet AndAlso CBool(App.GetRTSettingValueByKey("600990036")) = True Then
                    newValue = Plugin.ActiveSystemBreakerConfiguration(CType(coll, SettingCollectionTypeEnum))
                End If
            End If

            ' Redraws only on the first call (empty label) or when the configuration or swap
            ' flag changed. A swap change alone also refreshes the picture.
            If String.IsNullOrWhiteSpace(lbl.Text) OrElse _
                _bkrConfig.Equals(newValue) = False OrElse _
                _swapBus1WithBus2.Equals(newSwapBus1Bus2Value) = False Then

                _bkrConfig = newValue
                _swapBus1WithBus2 = newSwapBus1Bus2Value

                lbl.Text = Plugin.SystemBreakerConfigurationDescription(newValue)

                If String.IsNullOrWhiteSpace(pictureControlName) = False _
                AndAlso View.ControlTable.ContainsKey(pictureControlName) = True Then

                    ' The picture is replaced only when the name is non-blank and present in
                    ' the control table. That control must be a PictureBox.
                    CType(View.ControlTable(pictureControlName), PictureBox).Image = Plugin.SystemBreakerConfigurationDiagram(CType(coll, SettingCollectionTypeEnum), newValue, True)

                End If
            End If
        End If

        'Perform a screen sizing to accommodate for expanding text
        LayoutController.RunResizingRules()
    End Sub

#End Region

#Region "Public Methods"
    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)

        MyBase.RegisterAdditionalKeys(keys)


    End Sub
#End Region

End Class
