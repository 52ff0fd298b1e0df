' Customizes the PID calculator view for this device by setting its record title after base
' initialization.
Imports Basler.IXSATRO.ScreenLibrary

Public Class PidCalcController
  Inherits BasePidCalcController

#Region "Initialization"
  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    MyBase.Initialize(app, viewNameSuffix, viewText)

    ' The localized heading is followed by fixed, untranslated column names spaced to line up.
    CType(View, ScreenLibrary.PidCalcView).uiRecordTitle.Text = MLString.ml_string(172, "Generator Information") & "            Kp      Ki       Kd      Td    Ka       T'do   Te"
  End Sub

#End Region

End Class
