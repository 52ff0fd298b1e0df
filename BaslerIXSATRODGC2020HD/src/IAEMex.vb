Option Strict On
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' AemEnabled is the default property, so an implementer can be read as aemex(AemModules.Aem2).
''' CanEnableAem and AemEnabled turn an omitted dataType into the enum's zero value. The label
''' and input type properties default to RT_Settings instead. The RTD and thermo meter,
''' calibration and multiplier properties take no dataType, so callers cannot pick a settings
''' collection for them. RemoteRTDThermoMultiplier returns one Double per card, not one per
''' input. The label arrays and the input type array are separate properties, and nothing in
''' this contract ties their lengths together.
''' </summary>
Friend Interface IAEMex

#Region " Member Variables "
    ''' <summary>
    ''' The analog expansion cards.
    ''' </summary>
    ''' <remarks></remarks>
    Enum AemModules

#Region "Enumeration Values"
        ''' <summary>
        ''' Unknown is -1, below the card range of 0 to 3, so it cannot be mistaken for a card.
        ''' A new, unassigned AemModules variable holds Aem1, not Unknown, so code that means
        ''' "no card" must set Unknown itself.
        ''' </summary>
        Unknown = -1

        ''' <summary>
        ''' Cards are numbered from zero, the same as Cem1 to Cem4 in CemModules.
        ''' </summary>
        Aem1 = 0

        Aem2 = 1

        Aem3 = 2

        Aem4 = 3

#End Region

    End Enum

    ''' <summary>
    ''' Voltage or Current.
    ''' </summary>
    ''' <remarks></remarks>
    Enum AEMInputType

#Region "Enumeration Values"
        ''' <summary>
        ''' Unknown is -1 rather than 0, so the default value of AEMInputType is Voltage. An
        ''' AEMInputType array created without being filled holds Voltage in every slot, not
        ''' Unknown.
        ''' </summary>
        Unknown = -1

        ''' <summary>
        ''' Voltage and Current keep the values 0 and 1. Changing them changes what a default or
        ''' zeroed value means.
        ''' </summary>
        Voltage = 0

        Current = 1

#End Region

    End Enum

#End Region

#Region " Member Properties "

    ''' <summary>
    ''' Gets if the AEM module can be enabled.
    ''' </summary>
    ''' <param name="aem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property CanEnableAem(ByVal aem As AemModules,
                                   Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean

    ''' <summary>
    ''' Gets the AEM enabled for the source specified.
    ''' </summary>
    ''' <param name="aem">The module in question.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <value>The current setting.</value>
    ''' <returns>The current setting.</returns>
    ''' <remarks></remarks>
    Default ReadOnly Property AemEnabled(ByVal aem As AemModules,
                        Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean

    ''' <summary>
    ''' The labels assigned to the remote analog inputs from AEM's.
    ''' </summary>
    ''' <param name="aem">The AEM card that needs to get the remote analog inputs.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The labels assigned to analog inputs on AEM Cards.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteAnalogInputLabels(ByVal aem As AemModules,
                                 Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT_Settings) As String()

    ''' <summary>
    ''' The input types (voltage or current) for the remote analog inputs from AEM's.
    ''' </summary>
    ''' <param name="aem">The AEM card that needs to get the remote analog inputs.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <value>Voltage or Current.</value>
    ''' <returns>The input types for analog inputs on AEMs.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteAnalogInputTypes(ByVal aem As AemModules,
                                 Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT_Settings) As AEMInputType()

    ''' <summary>
    ''' The labels assigned to the remote RTD inputs from AEM's.
    ''' </summary>
    ''' <param name="aem">The AEM card that needs to get the remote RTD inputs.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The labels assigned to RTD inputs on AEM Cards.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteRTDInputLabels(ByVal aem As AemModules,
                                 Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT_Settings) As String()

    ''' <summary>
    ''' The calibration curves assigned to the remote RTD inputs from AEM's.
    ''' </summary>
    ''' <param name="aem">The AEM card that needs to get the remote RTD inputs.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The meter calibration curves assigned to AEM RTD inputs.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteRTDMeterCalibrations(ByVal aem As AemModules) As String()

    ''' <summary>
    ''' The meters assigned to the remote RTD inputs from AEM's.
    ''' </summary>
    ''' <param name="aem">The AEM card that needs to get the remote RTD inputs.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The meters assigned to AEM RTD inputs.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteRTDMeterInputs(ByVal aem As AemModules) As String()

    ''' <summary>
    ''' The thermo multiplier value assigned based on the "Thermo" input types.
    ''' </summary>
    ''' <param name="aem">The AEM card the multiplier is being retrieved for.</param>
    ''' <value>The thermo multiplier.</value>
    ''' <returns>The thermo multiplier.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteRTDThermoMultiplier(ByVal aem As AemModules) As Double

    ''' <summary>
    ''' The labels assigned to the remote "Thermo" inputs for "AEM" cards.
    ''' </summary>
    ''' <param name="aem">The AEM card that needs to get the remote thermo inputs.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The labels assigned to Thermo inputs on AEM cards.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteThermoInputLabels(ByVal aem As AemModules,
                                 Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT_Settings) As String()

    ''' <summary>
    ''' The calibration curves assigned to the remote RTD/thermocouple inputs from AEM's.
    ''' </summary>
    ''' <param name="aem">The AEM card that needs to get the remote RTD/thermocouple inputs.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The meter calibration curves assigned to AEM RTD/thermocouple inputs.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteThermoMeterCalibrations(ByVal aem As AemModules) As String()

    ''' <summary>
    ''' The meters assigned to the remote thermo inputs from AEM's.
    ''' </summary>
    ''' <param name="aem">The AEM card that needs to get the remote thermo inputs.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The meters assigned to thermo inputs.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteThermoMeterInputs(ByVal aem As AemModules) As String()

    ''' <summary>
    ''' The labels assigned to the remote analog outputs from AEM's.
    ''' </summary>
    ''' <param name="aem">The AEM card that needs to get the remote analog outputs.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The labels assigned to analog outputs on AEMs.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteAnalogOutputLabels(ByVal aem As AemModules,
                                          Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT_Settings) As String()

#End Region

End Interface
