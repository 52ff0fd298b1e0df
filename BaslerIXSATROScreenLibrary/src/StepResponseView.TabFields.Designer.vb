Partial Friend Class StepResponseView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    Friend WithEvents uiStatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents uiStatusDescription As System.Windows.Forms.StatusBarPanel
    Friend WithEvents uiMinPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents uiMaxPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents uiStepPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents uiTabControl As System.Windows.Forms.TabControl
    Friend WithEvents uiAVRTab As System.Windows.Forms.TabPage

    Friend WithEvents uiAVROriginalSetpoint As System.Windows.Forms.TextBox
    Friend WithEvents uiAVRRestore As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents uiAVRLowerValue As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uiAVRRaiseValue As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiAVRSendLower As System.Windows.Forms.Button
    Friend WithEvents uiAVRSendRaise As System.Windows.Forms.Button
    Friend WithEvents uiFCRTab As System.Windows.Forms.TabPage

    Friend WithEvents uiFCROriginalSetpoint As System.Windows.Forms.TextBox
    Friend WithEvents uiFCRLowerValue As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiFCRRestore As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents uiFCRSetPoint As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiFCRRaiseValue As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents uiFCRSendLower As System.Windows.Forms.Button
    Friend WithEvents uiFCRSendRaise As System.Windows.Forms.Button
    Friend WithEvents uiFVRTab As System.Windows.Forms.TabPage

    Friend WithEvents uiFVRRestore As System.Windows.Forms.Button
    Friend WithEvents uiFVROriginalSetpoint As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents uiFVRLowerValue As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents uiFVRSendLower As System.Windows.Forms.Button
    Friend WithEvents uiFVRSendRaise As System.Windows.Forms.Button
    Friend WithEvents uiFVRSetPoint As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents uiFVRRaiseValue As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents uiVARTab As System.Windows.Forms.TabPage

    Friend WithEvents uiVAROriginalSetpoint As System.Windows.Forms.TextBox
    Friend WithEvents uiVARRestore As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents uiVARPoint2 As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiStepPoint2 As System.Windows.Forms.Label
    Friend WithEvents uiVARSendPoint2 As System.Windows.Forms.Button
    Friend WithEvents uiVARPoint1 As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiVarSetPoint As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiStepPoint1 As System.Windows.Forms.Label
End Class
