Imports Basler.IXSATRO.CustomControls

Partial Class MeterVirtualSwitches
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents BaslerGroupBox4 As BaslerGroupBox
    Friend WithEvents uiSwitch1Closed As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch1Open As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSwitch1StatusLed As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents BaslerGroupBox5 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSwitch2Closed As BaslerButton
    Friend WithEvents uiSwitch2Open As BaslerButton
    Friend WithEvents uiSwitch2StatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerGroupBox6 As BaslerGroupBox
    Friend WithEvents uiSwitch3Closed As BaslerButton
    Friend WithEvents uiSwitch3Open As BaslerButton
    Friend WithEvents uiSwitch3StatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerGroupBox7 As BaslerGroupBox
    Friend WithEvents uiSwitch4Closed As BaslerButton
    Friend WithEvents uiSwitch4Open As BaslerButton
    Friend WithEvents uiSwitch4StatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerGroupBox1 As BaslerGroupBox
    Friend WithEvents uiSwitch5Open As BaslerButton
    Friend WithEvents uiSwitch5StatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerGroupBox2 As BaslerGroupBox
    Friend WithEvents uiSwitch6Open As BaslerButton
    Friend WithEvents uiSwitch6StatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerGroupBox3 As BaslerGroupBox
    Friend WithEvents uiSwitch7Open As BaslerButton
    Friend WithEvents uiSwitch7StatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerGroupBox8 As BaslerGroupBox
    Friend WithEvents uiSwitch8Open As BaslerButton
    Friend WithEvents uiSwitch8StatusLed As BaslerLEDAndLabel
    Friend WithEvents BaslerGroupBox9 As BaslerGroupBox
    Friend WithEvents uiSwitch9Open As BaslerButton
    Friend WithEvents BaslerGroupBox10 As BaslerGroupBox
    Friend WithEvents uiSwitch10Open As BaslerButton
    Friend WithEvents uiSwitch5Closed As BaslerButton
    Friend WithEvents uiSwitch6Closed As BaslerButton
    Friend WithEvents uiSwitch7Closed As BaslerButton
    Friend WithEvents uiSwitch8Closed As BaslerButton
    Friend WithEvents uiSwitch9Closed As BaslerButton
    Friend WithEvents uiSwitch9StatusLed As BaslerLEDAndLabel
    Friend WithEvents uiSwitch10Closed As BaslerButton
    Friend WithEvents uiSwitch10StatusLed As BaslerLEDAndLabel
End Class
