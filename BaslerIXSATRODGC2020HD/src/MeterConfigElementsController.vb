Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls


Public Class MeterConfigElementsController
    Inherits BaseMeterConfigElementsController

#Region " Declarations "

    Private _plugin As IDGC2020HD

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Base Class Overridable Methods "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' CType throws if app does not implement the plugin interface. The field is set before the
        ' base call, so SetConfigurableElementDescription can use it.
        _plugin = CType(app, IDGC2020HD)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub MeterConfigElementsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        Try
            Dim numAlarms As Integer
            ' One element per configurable label. With N labels, controls 1 to N are bound, using
            ' one-based names.
            numAlarms = ConfigElement.ConfigurableElementLabels.Length

            For i As Integer = 1 To numAlarms
                SetActiveColorToRed(String.Format("AlarmElement{0}", i))
                SetActiveColorToRed(String.Format("PreAlarmElement{0}", i))

                ' The bit index comes from the point name, e.g. "CONFIGELEMENT3_OUTPUT" for i = 3.
                CType(AutoGenView.ControlTable(String.Format("StatusElement{0}", i)), BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI(String.Format("CONFIGELEMENT{0}_OUTPUT", i))
                CType(AutoGenView.ControlTable(String.Format("AlarmElement{0}", i)), BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI(String.Format("CONFIGELEMENT{0}_ALARM", i))
                CType(AutoGenView.ControlTable(String.Format("PreAlarmElement{0}", i)), BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI(String.Format("CONFIGELEMENT{0}_PREALARM", i))
            Next
        Catch exception As Exception
            ' A bare Throw rethrows with the original stack, so any failure reaches the event
            ' raiser.
            Throw
        End Try

    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        Array.ForEach(AppCommonKeys.ConfigurableElementLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.High))

        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    ''' <summary>
    ''' elementNum is zero-based and the control names are one-based: element 0 updates
    ''' StatusElement1, AlarmElement1 and PreAlarmElement1, each described from the active label
    ''' set.
    ''' </summary>
    Protected Overrides Sub SetConfigurableElementDescription(ByVal elementNum As Integer)
        SetDescription(String.Format("StatusElement{0}", elementNum + 1), elementNum, _
                       _plugin.ConfigurableElementLabels(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active))
        SetDescription(String.Format("AlarmElement{0}", elementNum + 1), elementNum, _
                       _plugin.ConfigurableElementLabels(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active))
        SetDescription(String.Format("PreAlarmElement{0}", elementNum + 1), elementNum, _
                       _plugin.ConfigurableElementLabels(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active))
    End Sub

#End Region

End Class
