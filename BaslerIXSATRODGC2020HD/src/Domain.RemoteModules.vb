' Reacts to changed settings, substitutes default labels before real-time saves, and runs a chain
' of upgrade and check rules when a settings file is validated. It also exposes per-module enable
' flags, output styles and label or type arrays for the CEM and AEM expansion modules. Most
' members map a module enum value to numeric setting keys or AppCommonKeys arrays, then read them
' from either the RT_Settings or the CM_Settings collection depending on dataType.
' PreSaveRTSettingCheck stores the tie-breaker state in _tieBreakerConfigured_savedRtValue, and
' SettingChanged later compares against it, so a save must pass through both in that order.
' Switching registered metering on or off connects or resets its controller.
Imports Basler.IXSATRO
Imports Basler.IXSATRO.BaseHelpers
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Logic
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainLibrary.BaseHelpers.UICommonKeys
Imports Basler.IXSATRO.MainLibrary.Logic
Imports Basler.IXSATRO.MainShell
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.ScreenLibrary.Complex.CEM
Imports Basler.IXSATRO.XmlEngine
Imports Basler.DeviceLibrary
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Nodes
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Imports ColumnType = Basler.IXSATRO.Complex.CEM.ColumnType

Partial Public Class Domain
    Inherits BaseDomain
    Implements IDGC2020HD, IEthernetApp, IFunctionDisabledApp, IIoGenApp, IConfigElement, IConfigProtect, IRS485App, ICEMex,
               IAEMex, IVRMex, IRTM, IRegisteredMetering, ICustomCurveApp, I87TapApp, IUFLimiter, IRegulation, IAutoTune

    ''' <summary>
    ''' All domain-specific reactions run first and the base class is called last, so base handling
    ''' sees any settings this method has already rewritten.
    ''' </summary>
    Protected Overrides Sub SettingChanged(settingName As String, isRealTimeSetting As Boolean)
        Select Case settingName
            ' Renaming a bus or generator label changes node text, so the tree views are rebuilt.
            Case "ProgMenuLabels.Bus1Name", "ProgMenuLabels.Bus2Name", "ProgMenuLabels.GenName"
                Using log.VerboseCall()
                    UpdateTreeViews()
                End Using

            Case "BreakerManagment.BreakerSystemConfig"
                ' The current RT tie-breaker state is compared with the value captured in
                ' PreSaveRTSettingCheck just before the save. The trees are rebuilt only when that
                ' state actually changed, and never for a CM_Settings edit of this setting.
                If (isRealTimeSetting AndAlso Not _tieBreakerConfigured_savedRtValue.Equals(Me.TieBreakerConfigured(SettingCollectionTypeEnum.RT_Settings))) Then
                    UpdateTreeViews()
                End If

            Case "VRM1.Enable"
                ' Applies only to CM_Settings edits, with CCValue above 5 and VRM1 enabled. For
                ' example, CCValue 6 with VRM1 on forces BiasControl.AVROutputType to "1" before
                ' the CAN baud-rate check below.
                If Not isRealTimeSetting AndAlso
                        Me.ActiveCCData(SettingCollectionTypeEnum.CM_Settings).CCValue > 5 AndAlso
                        Me.VrmEnabled(IVRMex.VrmModules.Vrm1, SettingCollectionTypeEnum.CM_Settings) Then
                    Me.SaveSetting("BiasControl.AVROutputType", "1")
                    ' With the baud rate at _0, the AEM3 and AEM4 enable keys are written to "0".
                    ' These are the same keys AemEnabled reads, so any enabled AEM3 or AEM4 is
                    ' switched off.
                    If Me.CANBusBaudRate(SettingCollectionTypeEnum.CM_Settings) = BaseDomain.CanBusBaudRates._0 Then
                        If Me.AemEnabled(IAEMex.AemModules.Aem3) Then
                            Me.SaveSettingByKey("602680000", "0")
                        End If
                        If Me.AemEnabled(IAEMex.AemModules.Aem4) Then
                            Me.SaveSettingByKey("603680000", "0")
                        End If
                    End If
                End If

            ' A baud-rate change applies the same AEM3/AEM4 disabling as the VRM1 path, under the
            ' same CCValue and VRM1 conditions. Unlike that path, it leaves AVROutputType alone.
            Case "Canbus.BaudRate"
                If Not isRealTimeSetting AndAlso
                        Me.ActiveCCData(SettingCollectionTypeEnum.CM_Settings).CCValue > 5 AndAlso
                        Me.VrmEnabled(IVRMex.VrmModules.Vrm1, SettingCollectionTypeEnum.CM_Settings) AndAlso
                        Me.CANBusBaudRate(SettingCollectionTypeEnum.CM_Settings) = BaseDomain.CanBusBaudRates._0 Then
                    If Me.AemEnabled(IAEMex.AemModules.Aem3) Then
                        Me.SaveSettingByKey("602680000", "0")
                    End If
                    If Me.AemEnabled(IAEMex.AemModules.Aem4) Then
                        Me.SaveSettingByKey("603680000", "0")
                    End If
                End If
            Case Else
        End Select

        ' The container id is the text before the first dot, e.g. "CEM2_DeviceInfo.Serial" gives
        ' "CEM2_DeviceInfo". A name without a dot yields the whole name, which then falls to Case
        ' Else.
        If isRealTimeSetting Then
            Dim containerId As String = settingName.Split("."c)(0)
            Select Case containerId
                Case "AEM1_DeviceInfo",
                         "AEM2_DeviceInfo",
                         "AEM3_DeviceInfo",
                         "AEM4_DeviceInfo",
                         "CEM1_DeviceInfo",
                         "CEM2_DeviceInfo",
                         "CEM3_DeviceInfo",
                         "CEM4_DeviceInfo"

                    Using log.VerboseCall()
                        ' Device info that arrives in RT_Settings is copied under the same name
                        ' into CM_Settings, so that collection also holds the module's reported
                        ' values.
                        Me.SaveSetting(settingName, Me.GetSettingValue(settingName, SettingCollectionTypeEnum.RT_Settings), SettingCollectionTypeEnum.CM_Settings)
                    End Using

                Case "VRM1_DeviceInfo"
                    ' VRM1 device info is handed to UpdateVrmDeviceInfo rather than copied
                    ' directly like the AEM and CEM containers.
                    Me.UpdateVrmDeviceInfo(settingName, SettingCollectionTypeEnum.RT_Settings)
                Case Else
            End Select
        End If

        MyBase.SettingChanged(settingName, isRealTimeSetting)
    End Sub

    ''' <summary>
    ''' Returns the value that will actually be saved. A blank or whitespace-only label is replaced
    ''' by its default and returned at once, skipping the base check. For example, "   " for
    ''' Bus2Name becomes "Bus 2". Every other case falls through to the base check with the value
    ''' unchanged.
    ''' </summary>
    Protected Overrides Function PreSaveRTSettingCheck(settingName As String, value As String) As String

        Select Case settingName
            Case "ProgMenuLabels.Bus1Name"
                If String.IsNullOrWhiteSpace(value) Then
                    Return "Bus 1"
                End If
            Case "ProgMenuLabels.Bus2Name"
                If String.IsNullOrWhiteSpace(value) Then
                    Return "Bus 2"
                End If
            Case "ProgMenuLabels.GenName"
                If String.IsNullOrWhiteSpace(value) Then
                    Return "Gen"
                End If
            Case "BreakerManagment.BreakerSystemConfig"
                ' Snapshots the tie-breaker state before the new value lands, so that
                ' SettingChanged can detect whether the save changed it.
                _tieBreakerConfigured_savedRtValue = Me.TieBreakerConfigured(SettingCollectionTypeEnum.RT_Settings)
            Case Else
        End Select

        Return MyBase.PreSaveRTSettingCheck(settingName, value)
    End Function

    Protected Overrides Function ValidateSettingsFile(settingsFile As DataFile, Optional silent As Boolean = False) As Boolean
        Using log.VerboseCall()

            ' The domain rules below run only if base validation succeeds.
            Dim success = MyBase.ValidateSettingsFile(settingsFile, silent)

            If success Then
                ' The first rule's result overwrites the base result, and each later rule is
                ' chained with AndAlso. The first rule that returns False therefore stops every
                ' rule after it. The two rename rules run before CheckRequiredSettingsExist, and
                ' the general RenameSettings runs last.
                success = Rules.RenameBusLiveCloseEnableSetting(settingsFile)
                success = success AndAlso Rules.RenameMainsBreakerControllerStopLevelSetting(settingsFile)
                success = success AndAlso Rules.CheckRequiredSettingsExist(settingsFile)
                success = success AndAlso Rules.Update87GSettings(settingsFile)
                success = success AndAlso Rules.RenameSettings(settingsFile)
            End If

            Return success
        End Using
    End Function

    Private ReadOnly Property CustomComboDataFactory As CustomComboDataFactory
        Get
            ' Created and initialized with this domain on first read, then reused for the life of
            ' the domain.
            If _customComboDataFactory Is Nothing Then
                _customComboDataFactory = New CustomComboDataFactory
                _customComboDataFactory.Initialize(Me)
            End If
            Return _customComboDataFactory
        End Get
    End Property

    ''' <summary>
    ''' Reads RT_Settings by default, and any other dataType goes through GetSettingValueByKey.
    ''' CType converts the stored numeric text to the enum, so text that is not numeric throws
    ''' InvalidCastException.
    ''' </summary>
    Private Function GetInputMode(key As String, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT_Settings) As IDGC2020HD.InputModes
        Dim value As String = String.Empty
        If dataType = SettingCollectionTypeEnum.RT_Settings Then
            value = Me.GetRTSettingValueByKey(key)
        Else
            value = Me.GetSettingValueByKey(key)
        End If
        Return CType(value, IDGC2020HD.InputModes)
    End Function

    Private Function IsLoadAnticipationEnabled(dataType As SettingCollectionTypeEnum) As Boolean
        ' CCValue below 5 gives False. A value from 5 up to, but not including, 6 gives True. At 6
        ' or above, the result depends on the style number: it is True only when the character at
        ' index 16 (the 17th) is "L". For example, CCValue 7 with "L" at that position gives True.
        ' A style number shorter than 17 characters makes that indexing throw.
        If Me.ActiveCCData(dataType).CCValue < 5 Then
            Return False
        ElseIf Me.ActiveCCData(dataType).CCValue < 6 Then
            Return True
        Else
            Return CStr(Me.StyleNumber(dataType)(16)).Equals("L")
        End If
    End Function

    '*********************** CEM **************************************
    Friend ReadOnly Property CemEnabled(cem As ICEMex.CemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.CM_Settings) As Boolean Implements ICEMex.CemEnabled
        Get
            Dim key As String = String.Empty
            Dim value As String = String.Empty

            ' Enable keys follow the pattern 60n740000, where n is 0 to 3 for CEM1 to CEM4. The
            ' default source is CM_Settings.
            Select Case cem
                Case ICEMex.CemModules.Cem1
                    key = "600740000"
                Case ICEMex.CemModules.Cem2
                    key = "601740000"
                Case ICEMex.CemModules.Cem3
                    key = "602740000"
                Case ICEMex.CemModules.Cem4
                    key = "603740000"
            End Select

            If dataType = SettingCollectionTypeEnum.RT_Settings Then
                value = GetRTSettingValueByKey(key)
            Else
                value = GetSettingValueByKey(key)
            End If

            ' Only "1" counts as enabled. "0" and any other stored text, including missing values,
            ' return False.
            Select Case value
                Case "0"
                    Return False
                Case "1"
                    Return True
                Case Else
                    Return False
            End Select
        End Get

    End Property

    Friend Function GetCemOutputStyle(cem As ICEMex.CemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.CM_Settings) As ICEMex.CEMOutputStyles Implements ICEMex.GetCemOutputStyle
        ' _24 is returned only when cem matches none of the four modules. Otherwise the stored
        ' value is converted directly, so non-numeric text throws.
        Dim returnValue As ICEMex.CEMOutputStyles = ICEMex.CEMOutputStyles._24

        Dim key As String = String.Empty
        Dim value As String = String.Empty

        ' Output-style keys share the enable key's module prefix and differ only in the trailing
        ' 740002.
        Select Case cem
            Case ICEMex.CemModules.Cem1
                key = "600740002"
            Case ICEMex.CemModules.Cem2
                key = "601740002"
            Case ICEMex.CemModules.Cem3
                key = "602740002"
            Case ICEMex.CemModules.Cem4
                key = "603740002"
        End Select

        If Not String.IsNullOrEmpty(key) Then
            If dataType = SettingCollectionTypeEnum.RT_Settings Then
                value = GetRTSettingValueByKey(key)
            Else
                value = GetSettingValueByKey(key)
            End If
            returnValue = CType(value, ICEMex.CEMOutputStyles)
        End If

        Return returnValue

    End Function

    Friend ReadOnly Property RemoteInputLabels(cem As ICEMex.CemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT_Settings) As String() Implements ICEMex.RemoteInputLabels
        Get
            ' The array is preallocated to the length of the CEM1 list. If no module matches, it
            ' is returned holding only Nothing entries. Otherwise it is replaced by the array from
            ' the bulk lookup, which reads RT_Settings by default.
            Dim returnValue As String() = New String(AppCommonKeys.CEM1InputLabels.Length - 1) {}
            Dim keys As String() = New String() {}

            Select Case cem
                Case ICEMex.CemModules.Cem1
                    keys = AppCommonKeys.CEM1InputLabels
                Case ICEMex.CemModules.Cem2
                    keys = AppCommonKeys.CEM2InputLabels
                Case ICEMex.CemModules.Cem3
                    keys = AppCommonKeys.CEM3InputLabels
                Case ICEMex.CemModules.Cem4
                    keys = AppCommonKeys.CEM4InputLabels
            End Select

            If keys.Length > 0 Then
                If dataType = SettingCollectionTypeEnum.RT_Settings Then
                    returnValue = GetRTSettingValuesByKey(keys)
                Else
                    returnValue = GetSettingValuesByKey(keys)
                End If
            End If

            Return returnValue
        End Get
    End Property

    Friend ReadOnly Property RemoteOutputLabels(cem As ICEMex.CemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT_Settings) As String() Implements ICEMex.RemoteOutputLabels
        Get
            ' Same pattern as RemoteInputLabels, using the CEM output-label key lists sized from
            ' CEM1.
            Dim returnValue As String() = New String(AppCommonKeys.CEM1OutputLabels.Length - 1) {}
            Dim keys As String() = New String() {}

            Select Case cem
                Case ICEMex.CemModules.Cem1
                    keys = AppCommonKeys.CEM1OutputLabels
                Case ICEMex.CemModules.Cem2
                    keys = AppCommonKeys.CEM2OutputLabels
                Case ICEMex.CemModules.Cem3
                    keys = AppCommonKeys.CEM3OutputLabels
                Case ICEMex.CemModules.Cem4
                    keys = AppCommonKeys.CEM4OutputLabels
            End Select

            If keys.Length > 0 Then
                If dataType = SettingCollectionTypeEnum.RT_Settings Then
                    returnValue = GetRTSettingValuesByKey(keys)
                Else
                    returnValue = GetSettingValuesByKey(keys)
                End If
            End If

            Return returnValue
        End Get
    End Property

    '*********************** AEM **************************************
    Friend ReadOnly Property AemEnabled(aem As IAEMex.AemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.CM_Settings) As Boolean Implements IAEMex.AemEnabled
        Get
            Dim key As String = String.Empty
            Dim value As String = String.Empty

            ' AEM enable keys follow 60n680000, where n is 0 to 3. SettingChanged writes "0" to
            ' the AEM3 and AEM4 keys to disable those modules.
            Select Case aem
                Case IAEMex.AemModules.Aem1
                    key = "600680000"
                Case IAEMex.AemModules.Aem2
                    key = "601680000"
                Case IAEMex.AemModules.Aem3
                    key = "602680000"
                Case IAEMex.AemModules.Aem4
                    key = "603680000"
            End Select

            If dataType = SettingCollectionTypeEnum.RT_Settings Then
                value = Me.GetRTSettingValueByKey(key)
            Else
                value = Me.GetSettingValueByKey(key)
            End If

            ' As with CemEnabled, only "1" returns True. Any other text returns False.
            Select Case value
                Case "0"
                    Return False
                Case "1"
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    Friend ReadOnly Property CanEnableAem(aem As IAEMex.AemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.CM_Settings) As Boolean Implements IAEMex.CanEnableAem
        Get
            Dim returnValue As Boolean = False
            ' AEM1 and AEM2 can always be enabled. AEM3 and AEM4 need both a style that does not
            ' disable the Aem34 function and VRM1 enabled.
            Select Case aem
                Case IAEMex.AemModules.Aem1, IAEMex.AemModules.Aem2
                    returnValue = True

                Case IAEMex.AemModules.Aem3, IAEMex.AemModules.Aem4
                    ' When the style disables Aem34, the VRM1 setting is never read.
                    If Not IsFunctionDisabledbyStyle(FunctionListEnum.Aem34, "", dataType) Then
                        Dim value As String = String.Empty
                        ' We only need VRM1 for aem34 since VRM2 exists only as a spare option if the TF style number letters do not match the aem's.

                        value = MyBase.GetSettingValueByKey("600130001", dataType)
                        ' A stored value other than "0" or "1" leaves the result at its initial
                        ' False. The dataType is passed straight to the base lookup.
                        Select Case value
                            Case "0"
                                returnValue = False
                            Case "1"
                                returnValue = True
                        End Select
                    Else
                        returnValue = False
                    End If
            End Select

            Return returnValue
        End Get
    End Property

    Friend ReadOnly Property RemoteAnalogInputLabels(aem As IAEMex.AemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT_Settings) As String() Implements IAEMex.RemoteAnalogInputLabels
        Get
            ' Sized from the AEM1 key list. Unmatched modules return Nothing entries, and matched
            ' modules get the array returned by the bulk lookup.
            Dim returnValue As String() = New String(AppCommonKeys.AEM1InputLabels.Length - 1) {}
            Dim keys As String() = New String() {}

            Select Case aem
                Case IAEMex.AemModules.Aem1
                    keys = AppCommonKeys.AEM1InputLabels
                Case IAEMex.AemModules.Aem2
                    keys = AppCommonKeys.AEM2InputLabels
                Case IAEMex.AemModules.Aem3
                    keys = AppCommonKeys.AEM3InputLabels
                Case IAEMex.AemModules.Aem4
                    keys = AppCommonKeys.AEM4InputLabels
            End Select

            If keys.Length > 0 Then
                If dataType = SettingCollectionTypeEnum.RT_Settings Then
                    returnValue = GetRTSettingValuesByKey(keys)
                Else
                    returnValue = GetSettingValuesByKey(keys)
                End If
            End If

            Return returnValue
        End Get
    End Property

    Friend ReadOnly Property RemoteAnalogInputTypes(aem As IAEMex.AemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT_Settings) As IAEMex.AEMInputType() Implements IAEMex.RemoteAnalogInputTypes
        Get
            ' The loop runs to the length of the AEM1 type list and indexes keys(i). Each module's
            ' key list must therefore have at least that many entries, or the loop throws.
            Dim returnValue As IAEMex.AEMInputType() = New IAEMex.AEMInputType(AppCommonKeys.AEM1InputTypes.Length - 1) {}
            Dim keys As String() = New String() {}

            Select Case aem
                Case IAEMex.AemModules.Aem1
                    keys = AppCommonKeys.AEM1InputTypes
                Case IAEMex.AemModules.Aem2
                    keys = AppCommonKeys.AEM2InputTypes
                Case IAEMex.AemModules.Aem3
                    keys = AppCommonKeys.AEM3InputTypes
                Case IAEMex.AemModules.Aem4
                    keys = AppCommonKeys.AEM4InputTypes
            End Select

            If keys.Length > 0 Then
                If dataType = SettingCollectionTypeEnum.RT_Settings Then
                    For i As Integer = 0 To returnValue.Length - 1
                        ' Each stored value is converted to AEMInputType individually, so one
                        ' non-numeric entry throws for the whole call. If no module matches, the
                        ' entries keep the enum's default of 0.
                        Dim value As String = GetRTSettingValueByKey(keys(i))
                        returnValue(i) = CType(value, IAEMex.AEMInputType)
                    Next
                Else
                    For i As Integer = 0 To returnValue.Length - 1
                        Dim value As String = GetSettingValueByKey(keys(i))
                        returnValue(i) = CType(value, IAEMex.AEMInputType)
                    Next
                End If
            End If

            Return returnValue

        End Get
    End Property

    Friend ReadOnly Property RemoteAnalogOutputLabels(aem As IAEMex.AemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT_Settings) As String() Implements IAEMex.RemoteAnalogOutputLabels
        Get
            Dim returnValue As String() = New String(AppCommonKeys.AEM1OutputParameters.Length - 1) {}

            ' Computed once, so every index uses the same collection.
            Dim isRt As Boolean = (dataType = SettingCollectionTypeEnum.RT_Settings)

            ' Unlike the other label properties, the module is chosen inside the loop. Each entry
            ' is resolved from its own parameter key by GetComboProgramString, which returns
            ' display text rather than the raw stored value.
            For i As Integer = 0 To returnValue.Length - 1
                Dim key As String = String.Empty
                Select Case aem
                    Case IAEMex.AemModules.Aem1
                        key = AppCommonKeys.AEM1OutputParameters(i)
                    Case IAEMex.AemModules.Aem2
                        key = AppCommonKeys.AEM2OutputParameters(i)
                    Case IAEMex.AemModules.Aem3
                        key = AppCommonKeys.AEM3OutputParameters(i)
                    Case IAEMex.AemModules.Aem4
                        key = AppCommonKeys.AEM4OutputParameters(i)
                End Select

                ' An entry whose key is empty is skipped and stays Nothing.
                If Not String.IsNullOrEmpty(key) Then
                    returnValue(i) = GetComboProgramString(key, isRt)
                End If

            Next

            Return returnValue
        End Get
    End Property

    Friend ReadOnly Property RemoteRTDInputLabels(aem As IAEMex.AemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT_Settings) As String() Implements IAEMex.RemoteRTDInputLabels
        Get
            ' Same pattern as the analog input labels, using the RTD label key lists sized from
            ' AEM1.
            Dim returnValue As String() = New String(AppCommonKeys.AEM1RTDLabels.Length - 1) {}
            Dim keys As String() = New String() {}

            Select Case aem
                Case IAEMex.AemModules.Aem1
                    keys = AppCommonKeys.AEM1RTDLabels
                Case IAEMex.AemModules.Aem2
                    keys = AppCommonKeys.AEM2RTDLabels
                Case IAEMex.AemModules.Aem3
                    keys = AppCommonKeys.AEM3RTDLabels
                Case IAEMex.AemModules.Aem4
                    keys = AppCommonKeys.AEM4RTDLabels
            End Select

            If keys.Length > 0 Then
                If dataType = SettingCollectionTypeEnum.RT_Settings Then
                    returnValue = GetRTSettingValuesByKey(keys)
                Else
                    returnValue = GetSettingValuesByKey(keys)
                End If
            End If

            Return returnValue
        End Get
    End Property

    Friend ReadOnly Property RemoteRTDMeterCalibrations(aem As IAEMex.AemModules) As String() Implements IAEMex.RemoteRTDMeterCalibrations
        Get
            ' Takes no dataType because it returns the AppCommonKeys list for the module rather
            ' than values read from settings. An unmatched module gets a one-element array.
            Dim returnValue As String() = {String.Empty}

            Select Case aem
                Case IAEMex.AemModules.Aem1
                    returnValue = AppCommonKeys.AEM1RTDMeterCalibrations
                Case IAEMex.AemModules.Aem2
                    returnValue = AppCommonKeys.AEM2RTDMeterCalibrations
                Case IAEMex.AemModules.Aem3
                    returnValue = AppCommonKeys.AEM3RTDMeterCalibrations
                Case IAEMex.AemModules.Aem4
                    returnValue = AppCommonKeys.AEM4RTDMeterCalibrations
                Case Else
                    returnValue = {String.Empty}
            End Select

            Return returnValue
        End Get
    End Property

    Friend ReadOnly Property RemoteRTDMeterInputs(aem As IAEMex.AemModules) As String() Implements IAEMex.RemoteRTDMeterInputs
        Get
            ' Like RemoteRTDMeterCalibrations, this returns the module's key list, with a
            ' one-element fallback for an unmatched module.
            Dim returnValue As String() = {String.Empty}

            Select Case aem
                Case IAEMex.AemModules.Aem1
                    returnValue = AppCommonKeys.AEM1RTDMeterInputs
                Case IAEMex.AemModules.Aem2
                    returnValue = AppCommonKeys.AEM2RTDMeterInputs
                Case IAEMex.AemModules.Aem3
                    returnValue = AppCommonKeys.AEM3RTDMeterInputs
                Case IAEMex.AemModules.Aem4
                    returnValue = AppCommonKeys.AEM4RTDMeterInputs
                Case Else
                    returnValue = {String.Empty}
            End Select

            Return returnValue
        End Get
    End Property

    Friend ReadOnly Property RemoteRTDThermoMultiplier(aem As IAEMex.AemModules) As Double Implements IAEMex.RemoteRTDThermoMultiplier
        Get
            ' No thermocouples for AEM.
            Return 1
        End Get
    End Property

    Friend ReadOnly Property RemoteThermoInputLabels(aem As IAEMex.AemModules, Optional dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT_Settings) As String() Implements IAEMex.RemoteThermoInputLabels
        Get
            ' Same pattern as the other label properties, using the thermocouple label key lists
            ' sized from AEM1.
            Dim returnValue As String() = New String(AppCommonKeys.AEM1ThermoLabels.Length - 1) {}
            Dim keys As String() = New String() {}

            Select Case aem
                Case IAEMex.AemModules.Aem1
                    keys = AppCommonKeys.AEM1ThermoLabels
                Case IAEMex.AemModules.Aem2
                    keys = AppCommonKeys.AEM2ThermoLabels
                Case IAEMex.AemModules.Aem3
                    keys = AppCommonKeys.AEM3ThermoLabels
                Case IAEMex.AemModules.Aem4
                    keys = AppCommonKeys.AEM4ThermoLabels
            End Select

            If keys.Length > 0 Then
                If dataType = SettingCollectionTypeEnum.RT_Settings Then
                    returnValue = GetRTSettingValuesByKey(keys)
                Else
                    returnValue = GetSettingValuesByKey(keys)
                End If
            End If

            Return returnValue
        End Get
    End Property

    Friend ReadOnly Property RemoteThermoMeterCalibrations(aem As IAEMex.AemModules) As String() Implements IAEMex.RemoteThermoMeterCalibrations
        Get
            ' Returns the module's thermocouple calibration key list, with a one-element fallback
            ' for an unmatched module.
            Dim returnValue As String() = {String.Empty}

            Select Case aem
                Case IAEMex.AemModules.Aem1
                    returnValue = AppCommonKeys.AEM1ThermoMeterCalibrations
                Case IAEMex.AemModules.Aem2
                    returnValue = AppCommonKeys.AEM2ThermoMeterCalibrations
                Case IAEMex.AemModules.Aem3
                    returnValue = AppCommonKeys.AEM3ThermoMeterCalibrations
                Case IAEMex.AemModules.Aem4
                    returnValue = AppCommonKeys.AEM4ThermoMeterCalibrations
                Case Else
                    returnValue = {String.Empty}
            End Select

            Return returnValue
        End Get
    End Property

    Friend ReadOnly Property RemoteThermoMeterInputs(aem As IAEMex.AemModules) As String() Implements IAEMex.RemoteThermoMeterInputs
        Get
            ' Returns the module's thermocouple meter input key list, with a one-element fallback
            ' for an unmatched module.
            Dim returnValue As String() = {String.Empty}

            Select Case aem
                Case IAEMex.AemModules.Aem1
                    returnValue = AppCommonKeys.AEM1ThermoMeterInputs
                Case IAEMex.AemModules.Aem2
                    returnValue = AppCommonKeys.AEM2ThermoMeterInputs
                Case IAEMex.AemModules.Aem3
                    returnValue = AppCommonKeys.AEM3ThermoMeterInputs
                Case IAEMex.AemModules.Aem4
                    returnValue = AppCommonKeys.AEM4ThermoMeterInputs
                Case Else
                    returnValue = {String.Empty}
            End Select

            Return returnValue
        End Get
    End Property


    '*********************** RegisteredMetering ******************************************

    Friend Property EnableRegisteredMetering As Boolean Implements IDGC2020HD.EnableRegisteredMetering
        Get
            Return _enableRegisteredMetering
        End Get
        Set(value As Boolean)
            ' The field is updated before the controller is touched. The controller is called only
            ' when the value actually flips: Connect on True, Reset on False. Setting the same
            ' value again does nothing.
            Dim currentValue As Boolean = _enableRegisteredMetering
            _enableRegisteredMetering = value

            If Not value.Equals(currentValue) Then
                If value Then
                    RegisteredMeterController.Connect()
                Else
                    RegisteredMeterController.Reset()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' A toolbar click handler that shows the dialog modally, owned by the main MDI view and given
    ''' this domain. The Using block disposes the dialog once it closes.
    ''' </summary>
    Private Sub ShowRegisteredMetering(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Using registeredMeteringDialog As New RegisteredMeteringDialog
            registeredMeteringDialog.ShowDialog(MainMDIViewController.View, Me)
        End Using
    End Sub

End Class
