''' <summary>
''' Refreshes the level-trigger data log screen each time its controls are updated. All controls are
''' enabled when the setting keyed 401600000 converts to a nonzero integer, and disabled when it
''' converts to zero. The captions of LevelTrigger19 through LevelTrigger31 are then set from
''' Decs250.OperatingGroup: generator wording in Generator mode and motor wording in Motor mode,
''' each looked up through ml_string by numeric id with a default text. For any other operating
''' group the Select Case matches no branch, and the captions keep their current text.
''' </summary>
Public Class DataLogLevelTrigController : Inherits AppController

    Private Sub DataLogLevelTrigController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        If CType(App.GetSettingValueByKey("401600000"), Integer) Then
            SetEnabledAllControls(True)
        Else
            SetEnabledAllControls(False)
        End If

        Select Case Decs250.OperatingGroup
            Case IDECS_250.OperatingGroupMode.Generator
                AutoGenView.ControlTable("LevelTrigger19").Text = ml_string(6795, "Generator Apparent Power")
                AutoGenView.ControlTable("LevelTrigger20").Text = ml_string(6794, "Generator Average Current")
                AutoGenView.ControlTable("LevelTrigger21").Text = ml_string(6793, "Generator Average Voltage")
                AutoGenView.ControlTable("LevelTrigger22").Text = ml_string(6792, "Generator Current Ia")
                AutoGenView.ControlTable("LevelTrigger23").Text = ml_string(6791, "Generator Current Ib")
                AutoGenView.ControlTable("LevelTrigger24").Text = ml_string(6790, "Generator Current Ic")
                AutoGenView.ControlTable("LevelTrigger25").Text = ml_string(6789, "Generator Frequency (Hz)")
                AutoGenView.ControlTable("LevelTrigger26").Text = ml_string(6788, "Generator Power Factor")
                AutoGenView.ControlTable("LevelTrigger27").Text = ml_string(6787, "Generator Reactive Power")
                AutoGenView.ControlTable("LevelTrigger28").Text = ml_string(6786, "Generator Real Power")
                AutoGenView.ControlTable("LevelTrigger29").Text = ml_string(6785, "Generator Voltage Vab")
                AutoGenView.ControlTable("LevelTrigger30").Text = ml_string(6784, "Generator Voltage Vbc")
                AutoGenView.ControlTable("LevelTrigger31").Text = ml_string(6783, "Generator Voltage Vca")

            Case IDECS_250.OperatingGroupMode.Motor
                AutoGenView.ControlTable("LevelTrigger19").Text = ml_string(8828, "Motor Apparent Power")
                AutoGenView.ControlTable("LevelTrigger20").Text = ml_string(8829, "Motor Average Current")
                AutoGenView.ControlTable("LevelTrigger21").Text = ml_string(8830, "Motor Average Voltage")
                AutoGenView.ControlTable("LevelTrigger22").Text = ml_string(8831, "Motor Current Ia")
                AutoGenView.ControlTable("LevelTrigger23").Text = ml_string(8832, "Motor Current Ib")
                AutoGenView.ControlTable("LevelTrigger24").Text = ml_string(8833, "Motor Current Ic")
                AutoGenView.ControlTable("LevelTrigger25").Text = ml_string(8834, "Motor Frequency(Hz)")
                AutoGenView.ControlTable("LevelTrigger26").Text = ml_string(8835, "Motor Power Factor")
                AutoGenView.ControlTable("LevelTrigger27").Text = ml_string(8836, "Motor Reactive Power")
                AutoGenView.ControlTable("LevelTrigger28").Text = ml_string(8837, "Motor Real Power")
                AutoGenView.ControlTable("LevelTrigger29").Text = ml_string(8838, "Motor Voltage Vab")
                AutoGenView.ControlTable("LevelTrigger30").Text = ml_string(8839, "Motor Voltage Vbc")
                AutoGenView.ControlTable("LevelTrigger31").Text = ml_string(8840, "Motor Voltage Vca")
        End Select

    End Sub

End Class
