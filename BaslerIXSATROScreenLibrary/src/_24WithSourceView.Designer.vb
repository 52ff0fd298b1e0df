<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class _24WithSourceView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents BaslerGroupBox2 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents BaslerGroupBox3 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents BaslerGroupBox4 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents BaslerLabel20 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel6 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel8 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel10 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel12 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTimeToTripXAxis As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiTimeToTripYAxis As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiGraphDisabledPanel As System.Windows.Forms.Panel
    Friend WithEvents uiGraphDisabledLabel As System.Windows.Forms.Label
    Friend WithEvents uiITTimeDial As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiITCurve As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents uiITResetDial As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiITPickup As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiDTTime2 As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiDTTime1 As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiDTPickup1 As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiDTPickup2 As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiAlarmTime As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiAlarmThreshold As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiMode As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents uiSource As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiGraph As ZedGraph.ZedGraphControl
    Friend WithEvents uiITPUImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiDT2PUImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiDT1PUImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiAlmPUImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiPUImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiPUMessage As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiModeLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiModeLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiModeLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiModeLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiAlarmThresholdLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiITPickupLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiDTPickup1Label As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiDTPickup2Label As Basler.IXSATRO.CustomControls.BaslerLabel
End Class
