' Supplies the DGC-2020HD domain with the setting keys and settings that drive registered
' metering, binary point registration, analog output display, custom curve editing and the
' real-time monitor. Most fast-metering and binary-point command keys are chosen at read time from
' the live connection method, and an empty string is returned when no key applies.
' InitializeRegisteredMetering builds low, medium and high priority key lists, gated by the RT and
' Factory collections' CCValue, and hands them to RegisteredMeterController. Curve loading and
' saving is passed to _rules with a flag that tells protection tables from TDC tables. Monitor
' preferences are read from and written to UserSettings.Get(), and sample rate and graph count
' come from device settings.
Option Strict On

Imports System.Xml.Serialization
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.Common
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Data
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.DGC_2020HD.Properties
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.ConfigSettings
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports Basler.TracerX
Imports ZedGraph

Partial Public Class Domain
    Inherits BaseDomain
    Implements IDGC2020HD, IEthernetApp, IFunctionDisabledApp, IIoGenApp, IConfigProtect, IConfigElement, IVRMex, IAEMex, ICEMex, IRegulation,
               IRS485App, IRTM, IRegisteredMetering,
               ICustomCurveApp, IAutoTune, I87TapApp, IUFLimiter

#Region " Variables "
#End Region

    ''' <summary>
    ''' Picks the key for the current connection: serial, USB direct and Ethernet each have their
    ''' own key. It returns String.Empty when not connected or when the connect method is none of
    ''' these three, so callers must treat an empty result as no key. The value is worked out again
    ''' on every read, so a cached copy goes stale after a reconnect over another method.
    ''' </summary>
    Public ReadOnly Property AddFastMeteringKey() As String Implements IRegisteredMetering.AddFastMeteringKey
        Get
            Dim result As String
            ' IsConnected is tested first, so ServiceManager.Comm.ConnectMethod is read only while
            ' connected.
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240208"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240308"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240108"
                    ' Any other connection method has no fast-metering key.
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Uses the same connection-method selection and empty-string rule as AddFastMeteringKey, with
    ''' its own key for each method.
    ''' </summary>
    Public ReadOnly Property AddFastMeteringHighKey() As String Implements IRegisteredMetering.AddFastMeteringHighKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240209"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240309"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240109"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Uses the same connection-method selection and empty-string rule as AddFastMeteringKey, with
    ''' its own key for each method.
    ''' </summary>
    Public ReadOnly Property AddFastMeteringLowKey() As String Implements IRegisteredMetering.AddFastMeteringLowKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240211"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240311"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240111"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Uses the same connection-method selection and empty-string rule as AddFastMeteringKey, with
    ''' its own key for each method.
    ''' </summary>
    Public ReadOnly Property AddFastMeteringMedKey() As String Implements IRegisteredMetering.AddFastMeteringMedKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240210"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240310"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240110"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Returns the clear command key for the current connection method, or String.Empty when
    ''' disconnected or the method is not serial, USB direct or Ethernet.
    ''' </summary>
    Public ReadOnly Property ClearFastMeteringKey() As String Implements IRegisteredMetering.ClearFastMeteringKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240204"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240304"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240104"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Returns the key for the current connection method, or String.Empty when disconnected or on
    ''' an unlisted method. The high, medium and low remove keys below follow the same pattern.
    ''' </summary>
    Public ReadOnly Property RemoveFastMeteringKey() As String Implements IRegisteredMetering.RemoveFastMeteringKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240212"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240312"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240112"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Uses the same connection-based selection as RemoveFastMeteringKey.
    ''' </summary>
    Public ReadOnly Property RemoveFastMeteringHighKey() As String Implements IRegisteredMetering.RemoveFastMeteringHighKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240213"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240313"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240113"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Uses the same connection-based selection as RemoveFastMeteringKey.
    ''' </summary>
    Public ReadOnly Property RemoveFastMeteringLowKey() As String Implements IRegisteredMetering.RemoveFastMeteringLowKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240215"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240315"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240115"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Uses the same connection-based selection as RemoveFastMeteringKey.
    ''' </summary>
    Public ReadOnly Property RemoveFastMeteringMedKey() As String Implements IRegisteredMetering.RemoveFastMeteringMedKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240214"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240314"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240114"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Returns the reset command key for the current connection method, or String.Empty when
    ''' disconnected or on an unlisted method.
    ''' </summary>
    Public ReadOnly Property ResetFastMeteringKey() As String Implements IRegisteredMetering.ResetFastMeteringKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240200"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240300"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240100"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

#Region " IRegisteredMetering "

    ''' <summary>
    ''' Passes through the EnableRegisteredMetering flag. InitializeRegisteredMetering does not
    ''' check this flag itself.
    ''' </summary>
    Public ReadOnly Property SupportsRegisteredMetering() As Boolean Implements IRegisteredMetering.SupportsRegisteredMetering
        Get
            Return EnableRegisteredMetering
        End Get
    End Property

    ''' <summary>
    ''' Clears the controller, registers the metering views of the MDI metering controllers, then
    ''' builds three key lists and registers each with its priority only at the end, after every
    ''' conditional key has been added. With RT CCValue 3 and Factory CCValue 2 the low list holds
    ''' 13 keys (7 fixed plus 2 and 4 gated), the medium list 2, and the high list 58.
    ''' </summary>
    Public Sub InitializeRegisteredMetering() Implements IRegisteredMetering.InitializeRegisteredMetering
        Using log.VerboseCall
            ' Clearing comes before any registration, so the keys registered below come only from
            ' the lists built in this call.
            RegisteredMeterController.ClearRegisteredMetering()
            RegisteredMeterController.RegisterMeteringViews(MainMDIViewController.MeteringControllers.Controllers)
            Dim low_keys As New List(Of String)
            Dim med_keys As New List(Of String)
            Dim high_keys As New List(Of String)

            ' The medium list gets only this key and the IA2 key, so it always holds two entries.
            med_keys.Add("600230000")

            'for new metering method to populate InstruementData.ActiveSetting.Number
            low_keys.Add("600870309")
            ' Gated on the RT collection: with CCValue 2 only the key above is added, and with 3
            ' or more both extra keys are added as well.
            If ActiveCCData(SettingCollectionTypeEnum.RT).CCValue > 2 Then
                low_keys.Add("600870314")
                low_keys.Add("600870310")
            End If

            'digital input polarity 
            high_keys.Add("600330000")
            ' The three polarity keys go in the high priority list, unlike most status keys, which
            ' go in the low list.
            high_keys.Add("600330001")
            high_keys.Add("600330002")

            'control task rate
            low_keys.Add(GetSettingKey("SystemData.ControlTaskRate"))

            'IA2
            med_keys.Add("600060028")

            'For regulation metering
            low_keys.Add("500000001")
            low_keys.Add("500000002")

            'Gen CB state
            high_keys.Add("600390000")
            ' Added to the low list unconditionally, beside the breaker state key that went to the
            ' high list.
            low_keys.Add("500000016")
            'bus 1 status
            low_keys.Add("401900000")
            'bus 2 status
            low_keys.Add("401900001")
            ' Uses the same threshold as the check above (RT CCValue above 2), so buses 3 to 6 are
            ' either all added or all left out.
            If ActiveCCData(SettingCollectionTypeEnum.RT).CCValue > 2 Then
                'bus 3 status
                low_keys.Add("401900005")
                'bus 4 status
                low_keys.Add("401900006")
                'bus 5 status
                low_keys.Add("401900007")
                'bus 6 status
                low_keys.Add("401900008")
            End If

            ' This check reads the Factory collection's CCValue, not RT like its neighbours, so
            ' the added key follows the factory data even while connected.
            If ActiveCCData(SettingCollectionTypeEnum.Factory).CCValue > 2 Then
                'installed analog input 3 type
                low_keys.Add("600990036")
            End If

            ' Needs RT CCValue of 6 or more; a value of 5 leaves this key out.
            If ActiveCCData(SettingCollectionTypeEnum.RT).CCValue > 5 Then
                'PLC status
                low_keys.Add("604740000")
            End If


            'for the IB cards, get their info
            high_keys.Add(CommonKeys.AppBuildInfo)
            ' Six common device-info keys plus six keys for each of AEM1 to AEM4 and CEM1 to CEM4
            ' are added unconditionally, which is 54 keys. Setting names are turned into keys by
            ' GetSettingKey.
            high_keys.Add(CommonKeys.AppPartNum)
            high_keys.Add(CommonKeys.AppVersionInfo)
            high_keys.Add(CommonKeys.BootVersionInfo)
            high_keys.Add(CommonKeys.ModelNum)
            high_keys.Add(CommonKeys.SerialNum)
            high_keys.Add(GetSettingKey("AEM1_DeviceInfo.AppBuildDate"))
            high_keys.Add(GetSettingKey("AEM1_DeviceInfo.AppPartNum"))
            high_keys.Add(GetSettingKey("AEM1_DeviceInfo.AppVersionNum"))
            high_keys.Add(GetSettingKey("AEM1_DeviceInfo.BootVersionNum"))
            high_keys.Add(GetSettingKey("AEM1_DeviceInfo.ModelNum"))
            high_keys.Add(GetSettingKey("AEM1_DeviceInfo.SerialNum"))
            high_keys.Add(GetSettingKey("AEM2_DeviceInfo.AppBuildDate"))
            high_keys.Add(GetSettingKey("AEM2_DeviceInfo.AppPartNum"))
            high_keys.Add(GetSettingKey("AEM2_DeviceInfo.AppVersionNum"))
            high_keys.Add(GetSettingKey("AEM2_DeviceInfo.BootVersionNum"))
            high_keys.Add(GetSettingKey("AEM2_DeviceInfo.ModelNum"))
            high_keys.Add(GetSettingKey("AEM2_DeviceInfo.SerialNum"))
            high_keys.Add(GetSettingKey("AEM3_DeviceInfo.AppBuildDate"))
            high_keys.Add(GetSettingKey("AEM3_DeviceInfo.AppPartNum"))
            high_keys.Add(GetSettingKey("AEM3_DeviceInfo.AppVersionNum"))
            high_keys.Add(GetSettingKey("AEM3_DeviceInfo.BootVersionNum"))
            high_keys.Add(GetSettingKey("AEM3_DeviceInfo.ModelNum"))
            high_keys.Add(GetSettingKey("AEM3_DeviceInfo.SerialNum"))
            high_keys.Add(GetSettingKey("AEM4_DeviceInfo.AppBuildDate"))
            high_keys.Add(GetSettingKey("AEM4_DeviceInfo.AppPartNum"))
            high_keys.Add(GetSettingKey("AEM4_DeviceInfo.AppVersionNum"))
            high_keys.Add(GetSettingKey("AEM4_DeviceInfo.BootVersionNum"))
            high_keys.Add(GetSettingKey("AEM4_DeviceInfo.ModelNum"))
            high_keys.Add(GetSettingKey("AEM4_DeviceInfo.SerialNum"))
            high_keys.Add(GetSettingKey("CEM1_DeviceInfo.AppBuildDate"))
            high_keys.Add(GetSettingKey("CEM1_DeviceInfo.AppPartNum"))
            high_keys.Add(GetSettingKey("CEM1_DeviceInfo.AppVersionNum"))
            high_keys.Add(GetSettingKey("CEM1_DeviceInfo.BootVersionNum"))
            high_keys.Add(GetSettingKey("CEM1_DeviceInfo.ModelNum"))
            high_keys.Add(GetSettingKey("CEM1_DeviceInfo.SerialNum"))
            high_keys.Add(GetSettingKey("CEM2_DeviceInfo.AppBuildDate"))
            high_keys.Add(GetSettingKey("CEM2_DeviceInfo.AppPartNum"))
            high_keys.Add(GetSettingKey("CEM2_DeviceInfo.AppVersionNum"))
            high_keys.Add(GetSettingKey("CEM2_DeviceInfo.BootVersionNum"))
            high_keys.Add(GetSettingKey("CEM2_DeviceInfo.ModelNum"))
            high_keys.Add(GetSettingKey("CEM2_DeviceInfo.SerialNum"))
            high_keys.Add(GetSettingKey("CEM3_DeviceInfo.AppBuildDate"))
            high_keys.Add(GetSettingKey("CEM3_DeviceInfo.AppPartNum"))
            high_keys.Add(GetSettingKey("CEM3_DeviceInfo.AppVersionNum"))
            high_keys.Add(GetSettingKey("CEM3_DeviceInfo.BootVersionNum"))
            high_keys.Add(GetSettingKey("CEM3_DeviceInfo.ModelNum"))
            high_keys.Add(GetSettingKey("CEM3_DeviceInfo.SerialNum"))
            high_keys.Add(GetSettingKey("CEM4_DeviceInfo.AppBuildDate"))
            high_keys.Add(GetSettingKey("CEM4_DeviceInfo.AppPartNum"))
            high_keys.Add(GetSettingKey("CEM4_DeviceInfo.AppVersionNum"))
            high_keys.Add(GetSettingKey("CEM4_DeviceInfo.BootVersionNum"))
            high_keys.Add(GetSettingKey("CEM4_DeviceInfo.ModelNum"))
            high_keys.Add(GetSettingKey("CEM4_DeviceInfo.SerialNum"))

            ' Same threshold as the PLC status key: with RT CCValue above 5 the seven VRM keys,
            ' including the style number, are added, so the high list grows from 58 to 65 entries.
            If ActiveCCData(SettingCollectionTypeEnum.RT).CCValue > 5 Then
                'for the IB cards, get their info
                high_keys.Add(GetSettingKey("VRM1_DeviceInfo.AppBuildDate"))
                high_keys.Add(GetSettingKey("VRM1_DeviceInfo.AppPartNum"))
                high_keys.Add(GetSettingKey("VRM1_DeviceInfo.AppVersionNum"))
                high_keys.Add(GetSettingKey("VRM1_DeviceInfo.BootVersionNum"))
                high_keys.Add(GetSettingKey("VRM1_DeviceInfo.ModelNum"))
                high_keys.Add(GetSettingKey("VRM1_DeviceInfo.SerialNum"))
                high_keys.Add(GetSettingKey(VRM_STYLE_NUMBER_SETTING_NAME))
            End If

            ' Each list is registered once with its own priority; the low and medium calls run
            ' before the high one.
            RegisteredMeterController.RegisterGlobalKeys(low_keys, RegisteredMeteringController.MeteringPriority.Low)
            RegisteredMeterController.RegisterGlobalKeys(med_keys, RegisteredMeteringController.MeteringPriority.Med)
            RegisteredMeterController.RegisterGlobalKeys(high_keys, RegisteredMeteringController.MeteringPriority.High)
        End Using
    End Sub

#End Region

#Region " Registered Binary Points "
    ''' <summary>
    ''' Backing flag returned by SupportsRegisteredBinaryPoints; as an auto property it starts as
    ''' False until set.
    ''' </summary>
    Friend Property EnableRegisteredBinaryPoints As Boolean Implements IDGC2020HD.EnableRegisteredBinaryPoints

    ''' <summary>
    ''' A fixed key that does not depend on whether or how the device is connected, unlike the clear
    ''' and register keys below.
    ''' </summary>
    ReadOnly Property AllBinaryPointsKey() As String Implements IRegisteredMetering.AllBinaryPointsKey
        Get
            Return "600160007"
        End Get
    End Property

    ''' <summary>
    ''' Returns the key for the current connection method, or String.Empty when disconnected or on a
    ''' method other than serial, USB direct or Ethernet.
    ''' </summary>
    ReadOnly Property ClearBinaryPointMapKey() As String Implements IRegisteredMetering.ClearBinaryPointMapKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240217"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240317"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240117"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' A fixed key, returned even when not connected.
    ''' </summary>
    ReadOnly Property ReadBinaryPointsKey() As String Implements IRegisteredMetering.ReadBinaryPointsKey
        Get
            Return "600240000"
        End Get
    End Property

    ''' <summary>
    ''' Returns the key for the current connection method under the same rules as
    ''' ClearBinaryPointMapKey.
    ''' </summary>
    ReadOnly Property RegisterBinaryPointsKey() As String Implements IRegisteredMetering.RegisterBinaryPointsKey
        Get
            Dim result As String
            If Me.IsConnected Then
                Select Case ServiceManager.Comm.ConnectMethod
                    Case IConnection.ConnectionMethod.serial
                        result = "600240216"
                    Case IConnection.ConnectionMethod.usb_direct
                        result = "600240316"
                    Case IConnection.ConnectionMethod.ethernet
                        result = "600240116"
                    Case Else
                        result = String.Empty
                End Select
            Else
                result = String.Empty
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Reports EnableRegisteredBinaryPoints as the interface's support flag.
    ''' </summary>
    ReadOnly Property SupportsRegisteredBinaryPoints() As Boolean Implements IRegisteredMetering.SupportsRegisteredBinaryPoints
        Get
            Return EnableRegisteredBinaryPoints
        End Get
    End Property

#End Region

#Region " Analog Outputs "

    ''' <summary>
    ''' Any dataType other than RT sets isRT to False, so Factory and every other collection take
    ''' the same non-RT path in GetComboProgramString.
    ''' </summary>
    ReadOnly Property AVROutputLabel(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT) As String Implements IDGC2020HD.AVROutputLabel
        Get
            Dim isRT As Boolean
            isRT = (dataType = SettingCollectionTypeEnum.RT)
            Return GetComboProgramString("1911000", isRT)
        End Get
    End Property

    ''' <summary>
    ''' Reads the output mode from RT settings for RT, and from GetSettingValueByKey for every other
    ''' dataType, then casts the stored value to AnalogOutputMode.
    ''' </summary>
    ReadOnly Property AVROutputType(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT) As IDGC2020HD.AnalogOutputMode Implements IDGC2020HD.AVROutputType
        Get
            If dataType = SettingCollectionTypeEnum.RT Then
                Return CType(GetRTSettingValueByKey("1911001"), IDGC2020HD.AnalogOutputMode)
            Else
                Return CType(GetSettingValueByKey("1911001"), IDGC2020HD.AnalogOutputMode)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as AVROutputLabel, on the GOV setting key.
    ''' </summary>
    ReadOnly Property GOVOutputLabel(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT) As String Implements IDGC2020HD.GOVOutputLabel
        Get
            Dim isRT As Boolean
            isRT = (dataType = SettingCollectionTypeEnum.RT)
            Return GetComboProgramString("1911100", isRT)
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as AVROutputType, on the GOV mode key.
    ''' </summary>
    ReadOnly Property GOVOutputType(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT) As IDGC2020HD.AnalogOutputMode Implements IDGC2020HD.GOVOutputType
        Get
            If dataType = SettingCollectionTypeEnum.RT Then
                Return CType(GetRTSettingValueByKey("1911101"), IDGC2020HD.AnalogOutputMode)
            Else
                Return CType(GetSettingValueByKey("1911101"), IDGC2020HD.AnalogOutputMode)
            End If
        End Get
    End Property

    ''' <summary>
    ''' dataType is ignored here; the label is fixed localized text with an English fallback.
    ''' </summary>
    ReadOnly Property LSOutputLabel(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT) As String Implements IDGC2020HD.LSOutputLabel
        Get
            Return MLString.ml_string(8497, "LS Output")
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Get AVR Output ConfigProtectionParams value
    ''' </summary>
    ''' <value>Value from ConfigProtectionParams</value>
    Public ReadOnly Property AVROutputParameter(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT) As IDGC2020HD.ConfigProtectionParams Implements IDGC2020HD.AVROutputParameter
        Get
            ' Reads the same key that AVROutputLabel passes to GetComboProgramString, so the label
            ' and this parameter come from one setting.
            Dim retValue As IDGC2020HD.ConfigProtectionParams
            ' Only RT reads live values; every other dataType reads through GetSettingValueByKey.
            If dataType = SettingCollectionTypeEnum.RT Then
                retValue = CType(GetRTSettingValueByKey("1911000"), IDGC2020HD.ConfigProtectionParams)
            Else
                retValue = CType(GetSettingValueByKey("1911000"), IDGC2020HD.ConfigProtectionParams)
            End If

            Return retValue
        End Get
    End Property

    ''' <summary>
    ''' Get GOV Output ConfigProtectionParams value
    ''' </summary>
    ''' <value>Value from ConfigProtectionParams</value>
    Public ReadOnly Property GOVOutputParameter(Optional ByVal dataType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT) As IDGC2020HD.ConfigProtectionParams Implements IDGC2020HD.GOVOutputParameter
        Get
            ' Reads the same key that GOVOutputLabel uses, with the same RT and non-RT split as
            ' AVROutputParameter.
            Dim retValue As IDGC2020HD.ConfigProtectionParams
            If dataType = SettingCollectionTypeEnum.RT Then
                retValue = CType(GetRTSettingValueByKey("1911100"), IDGC2020HD.ConfigProtectionParams)
            Else
                retValue = CType(GetSettingValueByKey("1911100"), IDGC2020HD.ConfigProtectionParams)
            End If

            Return retValue
        End Get
    End Property

    ''' <summary>
    ''' Converts the table type to the Boolean passed to _rules.Load51CurveFromMemory: False for
    ''' protection curves and True for TDC curves. Any other enum value throws ApplicationException
    ''' with a localized message instead of returning Nothing.
    ''' </summary>
    Public Function LoadCurveFromMemory(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNum As Integer, ByVal tagInfo As String) As PointPairList Implements ICustomCurveApp.LoadCurveFromMemory
        Dim points As PointPairList

        Select Case tableType
            Case ICustomCurveApp.TableCurveTypeEnum.ProtectionCurves
                points = _rules.Load51CurveFromMemory(tableNum, False, tagInfo)

            Case ICustomCurveApp.TableCurveTypeEnum.TDCCurves
                points = _rules.Load51CurveFromMemory(tableNum, True, tagInfo)

            Case Else
                Throw New ApplicationException(MLString.ml_string(11201, "Invalid table type passed in."))
        End Select

        Return points
    End Function

    ''' <summary>
    ''' Uses the same table-type-to-Boolean mapping as LoadCurveFromMemory and forwards the points,
    ''' delegate, point count and invalid-value text unchanged to _rules.SendAndSave51Curve,
    ''' returning its result. Unknown table types throw before anything is sent.
    ''' </summary>
    Public Function SendAndSaveCurve(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNum As Integer, ByVal points As PointPairList, ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate, ByVal totalPoints As Integer, ByVal invalidValue As String) As Boolean Implements ICustomCurveApp.SendAndSaveCurve
        Dim isSuccessful As Boolean

        Select Case tableType
            Case ICustomCurveApp.TableCurveTypeEnum.ProtectionCurves
                isSuccessful = _rules.SendAndSave51Curve(tableNum, False, points, sendAndSaveDel, totalPoints, invalidValue)

            Case ICustomCurveApp.TableCurveTypeEnum.TDCCurves
                isSuccessful = _rules.SendAndSave51Curve(tableNum, True, points, sendAndSaveDel, totalPoints, invalidValue)

            Case Else
                Throw New ApplicationException(MLString.ml_string(11201, "Invalid table type passed in."))
        End Select

        Return isSuccessful
    End Function

    ''' <summary>
    ''' Returns fixed editing limits per table and axis. Protection X runs 1.001 to 40 and TDC X
    ''' runs 0.001 to 0.999, and the other axis is 0.001 to 999 for both. Any axisType other than
    ''' XAxis gets that other-axis range.
    ''' </summary>
    Public Function GetAxisRange(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNum As Integer, ByVal axisType As ICustomCurveApp.AxisEnum) As ICustomCurveApp.Range Implements ICustomCurveApp.GetAxisRange
        Dim range As ICustomCurveApp.Range

        Select Case tableType
            Case ICustomCurveApp.TableCurveTypeEnum.ProtectionCurves
                If axisType = ICustomCurveApp.AxisEnum.XAxis Then
                    range = New ICustomCurveApp.Range() With {.Minimum = 1.001, .Maximum = 40.0}
                Else
                    range = New ICustomCurveApp.Range() With {.Minimum = 0.001, .Maximum = 999.0}
                End If

            Case ICustomCurveApp.TableCurveTypeEnum.TDCCurves
                If axisType = ICustomCurveApp.AxisEnum.XAxis Then
                    range = New ICustomCurveApp.Range() With {.Minimum = 0.001, .Maximum = 0.999}
                Else
                    range = New ICustomCurveApp.Range() With {.Minimum = 0.001, .Maximum = 999.0}
                End If

            Case Else
                Throw New ApplicationException(MLString.ml_string(11201, "Invalid table type passed in."))
        End Select

        Return range
    End Function

    ''' <summary>
    ''' Reads the stored preference from UserSettings rather than from the device.
    ''' </summary>
    Public Function GetCursorsEnabled() As Boolean Implements IRTM.GetCursorsEnabled
        Return UserSettings.Get().DGC2020HD.RealTimeMonitor.CursorsEnabled
    End Function

    ''' <summary>
    ''' Writes straight into the user settings object; nothing here saves it or checks the value.
    ''' </summary>
    Public Sub SetCursorsEnabled(ByVal enable As Boolean) Implements IRTM.SetCursorsEnabled
        UserSettings.Get().DGC2020HD.RealTimeMonitor.CursorsEnabled = enable
    End Sub

    ''' <summary>
    ''' Read from user settings; SetGraphHeight writes the same field.
    ''' </summary>
    Public Function GetGraphHeight() As Integer Implements IRTM.GetGraphHeight
        Return UserSettings.Get().DGC2020HD.RealTimeMonitor.GraphHeight
    End Function

    ''' <summary>
    ''' The value comes from user settings in minutes, as stored.
    ''' </summary>
    Public Function GetHistoryDurationInMin() As Integer Implements IRTM.GetHistoryDurationInMin
        Return UserSettings.Get().DGC2020HD.RealTimeMonitor.HistoryDuration
    End Function

    ''' <summary>
    ''' Read from user settings; SetLayoutStyle writes the same field.
    ''' </summary>
    Public Function GetLayoutStyle() As Integer Implements IRTM.GetLayoutStyle
        Return UserSettings.Get().DGC2020HD.RealTimeMonitor.LayoutStyle
    End Function

    ''' <summary>
    ''' Uses the RT collection when connected and the Factory collection when offline. A CCValue
    ''' below 3 gives 2 graphs and anything else gives 6; for example, offline with a factory
    ''' CCValue of 4 returns 6.
    ''' </summary>
    Public Function GetNumberOfGraphs() As Integer Implements IRTM.GetNumberOfGraphs
        'depends on CC, 2 graphs for pre V_3.0 and 6 graphs for post V_3.0
        Dim numOfGraphs As Integer
        Dim settingType As SettingCollectionTypeEnum = SettingCollectionTypeEnum.RT

        If Not IsConnected Then
            settingType = SettingCollectionTypeEnum.Factory
        End If

        If ActiveCCData(settingType).CCValue < 3 Then
            numOfGraphs = 2
        Else
            numOfGraphs = 6
        End If

        Return numOfGraphs
    End Function

    ''' <summary>
    ''' Read from user settings in milliseconds; SetPollRateInMs writes the same field.
    ''' </summary>
    Public Function GetPollRateInMs() As Integer Implements IRTM.GetPollRateInMs
        Return UserSettings.Get().DGC2020HD.RealTimeMonitor.PollRate
    End Function

    ''' <summary>
    ''' A fixed key that does not depend on the connection method.
    ''' </summary>
    Public Function GetReadDataPointsKey() As String Implements IRTM.GetReadDataPointsKey
        Return "401900002"
    End Function

    ''' <summary>
    ''' Works out the period between monitor samples from two RT settings read on each call. With a
    ''' ControlTaskRate of 5000 and a sample-time value of 10, the result is 5000 / 1000000 = 0.005,
    ''' times 10 = 0.05, divided by 1000 = 0.00005.
    ''' </summary>
    Public Function GetSampleRateInSec() As Single Implements IRTM.GetSampleRateInSec
        Using log.VerboseCall()
            Dim controlTaskRate As Integer = CInt(GetRTSettingValue("SystemData.ControlTaskRate"))
            Dim rtmTaskRateMultiplier As Integer = CInt(GetRTSettingValue("RealTimeMonitor.RealTimeMonitorSampleTime"))
            '                                     If taskRate is in microseconds, convert it to seconds
            '                                     If rateMultiplier is in milliseconds, convert it to seconds
            Dim sampleRateInSeconds As Single = CSng(controlTaskRate / 1000000) * rtmTaskRateMultiplier / 1000

            ' The inputs and the result are logged at verbose level so the conversion can be
            ' checked against the device settings.
            log.VerboseFormat("Control taskRate: {0}.  RTM Task rateMultiplier {1},  point sampleRate {2}",
                              controlTaskRate, rtmTaskRateMultiplier, sampleRateInSeconds)

            Return sampleRateInSeconds
        End Using
    End Function

    ''' <summary>
    ''' Returns the scale label (if special processing is needed)
    ''' </summary>
    ''' <param name="selectedParameterIndex">Currently selected parameter's index</param>
    ''' <param name="min">Minimum Y value</param>
    ''' <param name="max">Maximum Y value</param>
    ''' <param name="val">Scale value to potentially get the label for</param>
    ''' <param name="idx">index of the scale value</param>
    ''' <returns>Label for the specific val if it is required to override the zedgraph default</returns>
    Public Function GetSpecialScaleLabel(ByVal selectedParameterIndex As Integer, ByVal min As Double, ByVal max As Double, ByVal val As Double, ByVal idx As Integer) As String Implements IRTM.GetSpecialScaleLabel
        ' Returns Nothing for every index except 33, 34 and 35, which leaves ZedGraph's default
        ' label in place. For those indices the tick value is shifted: negatives get 2 added, then
        ' the value is negated and 1 added. Tracing this gives 0.8 as 0.2, -0.8 as -0.2, 0.2 as
        ' 0.8, -0.2 as -0.8, and 0 as the combined label "1.0/-1.0".
        Dim retVal As String = Nothing

        Select Case selectedParameterIndex
            Case 33, 34, 35
                'special case these series, for power factor, swap the max and min values on every other consecutive range.
                'so if we have a range from -0.8 to 0.8, we need to display -0.8 to -1 and 1 to 0.8
                '
                '   -0.8 .... -1 .... 1 ....    0.8
                '
                If (val < 0) Then
                    val += 2
                End If

                'change leading plus or minus to the opposite.
                '
                val = -(val)

                val += 1

                ' Only an exact result of 1, which comes from a tick value of 0, gets the combined
                ' label; every other value is shown as the shifted number.
                If val = 1 Then
                    retVal = "1.0/-1.0"
                Else
                    retVal = val.ToString()
                End If
        End Select

        Return retVal
    End Function

    ''' <summary>
    ''' A fixed key that does not depend on the connection method.
    ''' </summary>
    Public Function GetTimeDivisionKey() As String Implements IRTM.GetTimeDivisionKey
        Return "401900003"
    End Function

    ''' <summary>
    ''' Constant False: this device does not offer the frequency response test.
    ''' </summary>
    Public Function IsFreqResponseEnabled() As Boolean Implements IRTM.IsFreqResponseEnabled
        Return False
    End Function

    ''' <summary>
    ''' True only when connected, Comm is not Nothing and the method is not USB direct, so serial
    ''' and Ethernet qualify. AndAlso stops at the first failing test, so ConnectMethod is never
    ''' read when Comm is Nothing.
    ''' </summary>
    Public Function IsRTMResponseTestsAvailable() As Boolean Implements IRTM.IsRTMResponseTestsAvailable
        Dim isEnabled As Boolean = False

        'not enabled in USB
        If IsConnected AndAlso ServiceManager.Comm IsNot Nothing AndAlso ServiceManager.Comm.ConnectMethod <> IConnection.ConnectionMethod.usb_direct Then
            isEnabled = True
        End If

        Return isEnabled
    End Function

    ''' <summary>
    ''' Constant False: this device does not offer the step response test.
    ''' </summary>
    Public Function IsStepResponseEnabled() As Boolean Implements IRTM.IsStepResponseEnabled
        Return False
    End Function

    ''' <summary>
    ''' Constant False: this device does not offer the time response test.
    ''' </summary>
    Public Function IsTimeResponseEnabled() As Boolean Implements IRTM.IsTimeResponseEnabled
        Return False
    End Function

    ''' <summary>
    ''' Builds a new list on each call with the three power factor parameters, IDs 34, 35 and 33,
    ''' each limited to -0.8 to 0.8. These IDs are the same numbers that GetSpecialScaleLabel
    ''' relabels.
    ''' </summary>
    Public Function LoadParameterDeviceData() As List(Of IRTM.ParameterDeviceData) Implements IRTM.LoadParameterDeviceData
        Dim paramDeviceData As List(Of IRTM.ParameterDeviceData) = New List(Of IRTM.ParameterDeviceData) From _
        {
            New IRTM.ParameterDeviceData() With {.DeviceDataID = 34, .ParamName = "Bus 1 Power Factor", .YMin = -0.8, .YMax = 0.8},
            New IRTM.ParameterDeviceData() With {.DeviceDataID = 35, .ParamName = "Bus 2 Power Factor", .YMin = -0.8, .YMax = 0.8},
            New IRTM.ParameterDeviceData() With {.DeviceDataID = 33, .ParamName = "Generator Power Factor", .YMin = -0.8, .YMax = 0.8}
        }
        Return paramDeviceData
    End Function

    ''' <summary>
    ''' Stored as given in user settings, with no range check here.
    ''' </summary>
    Public Sub SetGraphHeight(ByVal height As Integer) Implements IRTM.SetGraphHeight
        UserSettings.Get().DGC2020HD.RealTimeMonitor.GraphHeight = height
    End Sub

    ''' <summary>
    ''' Stored in minutes, as GetHistoryDurationInMin returns it.
    ''' </summary>
    Public Sub SetHistoryDurationInMin(ByVal duration As Integer) Implements IRTM.SetHistoryDurationInMin
        UserSettings.Get().DGC2020HD.RealTimeMonitor.HistoryDuration = duration
    End Sub

    ''' <summary>
    ''' Stored as an integer style code with no check against allowed values.
    ''' </summary>
    Public Sub SetLayoutStyle(ByVal style As Integer) Implements IRTM.SetLayoutStyle
        UserSettings.Get().DGC2020HD.RealTimeMonitor.LayoutStyle = style
    End Sub

    ''' <summary>
    ''' Stored in milliseconds, the unit GetPollRateInMs returns.
    ''' </summary>
    Public Sub SetPollRateInMs(ByVal rate As Integer) Implements IRTM.SetPollRateInMs
        UserSettings.Get().DGC2020HD.RealTimeMonitor.PollRate = rate
    End Sub

End Class
