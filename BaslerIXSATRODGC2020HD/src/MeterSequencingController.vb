' Controller for the generator sequencing meter screen: after each control update it replaces the
' raw sequencing-mode and status-mode values with text from the plugin. While communications are
' valid, it disables the puStatus and spinStatus controls according to the numeric StatusMode
' value, and any disabled meter shows "---". Availability depends on the GeneratorSequencingLW
' function style.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary


Public Class MeterSequencingController
    Inherits AppMeterController
   
#Region "Constructor"

    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' The screen counts as disabled when the device style turns off the GeneratorSequencingLW
    ''' function.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck(dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean

        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.GeneratorSequencingLW, "", dataType)

    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()

        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)

    End Sub


    Private Sub MeterSequencingController_ControlsUpdated() Handles Me.ControlsUpdated

        ' Meter Mode
        Dim sequencingMode As BaslerMeterValue = CType(View.ControlTable("StatusSeqMode"), BaslerMeterValue)
        ' The raw value is trimmed before the lookup, so padded device text still matches.
        sequencingMode.Value = Plugin.GetNetworkSequencingMode(sequencingMode.Value.Trim)

        ' Element Status
        Dim elementMode As BaslerMeterValue = CType(View.ControlTable("StatusMode"), BaslerMeterValue)
        elementMode.Value = Plugin.GetNetworkStatusMode(elementMode.Value.Trim)

    End Sub

    Protected Overrides Function GetControlState(ctl As System.Windows.Forms.Control) _
                                 As BaseMeterController.ControlStateEnum

        ' Without valid communications both controls fall straight through to the base state.
        If App.ServiceManager.IsValidComms Then

            Select Case ctl.Name

                ' Reads StatusMode; a numeric value other than 1 disables puStatus, e.g. "2"
                ' disables it, while "1" or text that is not numeric falls through to the base
                ' state.
                Case "puStatus"

                    Dim sequencingMode As BaslerMeterValue = CType(View.ControlTable("StatusMode"), BaslerMeterValue)

                    If IsNumeric(sequencingMode.Value.Trim) AndAlso (CInt(sequencingMode.Value.Trim) <> 1) Then

                        Return MainLibrary.BaseMeterController.ControlStateEnum.Disabled

                    End If

                ' Same check against 2: spinStatus is left to the base state only when StatusMode
                ' is 2 or not numeric.
                Case "spinStatus"

                    Dim elementMode As BaslerMeterValue = CType(View.ControlTable("StatusMode"), BaslerMeterValue)

                    If IsNumeric(elementMode.Value.Trim) AndAlso CInt(elementMode.Value.Trim) <> 2 Then

                        Return MainLibrary.BaseMeterController.ControlStateEnum.Disabled

                    End If

            End Select
        End If

        Return MyBase.GetControlState(ctl)

    End Function

    Private Sub MeterSequencingController_MeterValueUpdated(sender As CustomControls.BaslerMeterValue) _
                Handles Me.MeterValueUpdated

        ' While communications are valid, a disabled meter shows "---" instead of a value.
        If App.ServiceManager.IsValidComms AndAlso Not sender.Enabled Then

            UpdateStringValue(sender, "---")

        End If

    End Sub

#End Region


End Class
