Public Class MeterMainsController
    Inherits AppMeterController

#Region "Member Variables"

    ''' <summary>
    ''' boolean to determine custom display for this controller
    ''' </summary>
    ''' <remarks></remarks>
    Dim MainsFailXferDisabled As Boolean = False

#End Region


#Region "Overridable Functions"

''' <summary>
''' determine if mains fail/xfer is disabled, bypass normal controls setup if it is
''' </summary>
''' <returns>boolean </returns>
''' <remarks></remarks>
Protected Overrides Function FunctionDisabledCheck() As Boolean
  ' The mains function counts as disabled when this setting is 0. A value that is not numeric
  ' makes CInt throw.
  Return CInt(App.GetRTSettingValueByKey("65561")) = 0
End Function

''' <summary>
''' display custom text
''' </summary>
''' <remarks>called by base class if FunctionDisabledCheck returns true</remarks>
Protected Overrides Sub DisplayFunctionDisabledMessage()
  ' The message object to be displayed in the Function Disabled Panel.
  Dim message = MLString.ml_string(5244, "This function is disabled.")

  ' Shown instead of the normal meter controls whenever FunctionDisabledCheck returns True.
  View.ShowFunctionDisabledMessage(message, "", True)
End Sub
#End Region
End Class
