Partial Class MeterEngineConfig
    Inherits Basler.IXSATRO.IEM_2020.AppMeterView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterEngineConfig))
        Me.uiEngineConfigGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.uiEcuTorqueCtrlUprLmt = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuTorqueCtrlLwrLmt = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuSpeedCtrlUprLmt = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuSpeedCtrlLwrLmt = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuMaxEngOvrideTimeLmt = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuMaxEngOvrideSpdPnt7 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuRefEngTorque = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuEndspdGovGain = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuEngSpdPnt6 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuTorquePnt5 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuEngSpdPnt5 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuTorquePnt4 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuEngSpdPnt4 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuTorquePnt3 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuEngSpdPnt3 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuTorquePnt2 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuEngSpdPnt2 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuTorquePnt1 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuEngSpdPnt1 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEngineConfigGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiEngineConfigGroup
        '
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuTorqueCtrlUprLmt)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuTorqueCtrlLwrLmt)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuSpeedCtrlUprLmt)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuSpeedCtrlLwrLmt)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuMaxEngOvrideTimeLmt)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuMaxEngOvrideSpdPnt7)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuRefEngTorque)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuEndspdGovGain)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuEngSpdPnt6)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuTorquePnt5)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuEngSpdPnt5)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuTorquePnt4)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuEngSpdPnt4)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuTorquePnt3)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuEngSpdPnt3)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuTorquePnt2)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuEngSpdPnt2)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuTorquePnt1)
        Me.uiEngineConfigGroup.Controls.Add(Me.uiEcuEngSpdPnt1)
        Me.uiEngineConfigGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEngineConfigGroup, "uiEngineConfigGroup")
        Me.uiEngineConfigGroup.Name = "uiEngineConfigGroup"
        Me.uiEngineConfigGroup.TabStop = False
        '
        'uiEcuTorqueCtrlUprLmt
        '
        resources.ApplyResources(Me.uiEcuTorqueCtrlUprLmt, "uiEcuTorqueCtrlUprLmt")
        Me.uiEcuTorqueCtrlUprLmt.DisplayRangesCollection = Nothing
        Me.uiEcuTorqueCtrlUprLmt.Name = "uiEcuTorqueCtrlUprLmt"
        Me.uiEcuTorqueCtrlUprLmt.Strings = Nothing
        Me.uiEcuTorqueCtrlUprLmt.TabStop = False
        Me.uiEcuTorqueCtrlUprLmt.Units = ""
        Me.uiEcuTorqueCtrlUprLmt.UseDescription = True
        Me.uiEcuTorqueCtrlUprLmt.Value = ""
        Me.uiEcuTorqueCtrlUprLmt.ValueLength = 100
        '
        'uiEcuTorqueCtrlLwrLmt
        '
        resources.ApplyResources(Me.uiEcuTorqueCtrlLwrLmt, "uiEcuTorqueCtrlLwrLmt")
        Me.uiEcuTorqueCtrlLwrLmt.DisplayRangesCollection = Nothing
        Me.uiEcuTorqueCtrlLwrLmt.Name = "uiEcuTorqueCtrlLwrLmt"
        Me.uiEcuTorqueCtrlLwrLmt.Strings = Nothing
        Me.uiEcuTorqueCtrlLwrLmt.TabStop = False
        Me.uiEcuTorqueCtrlLwrLmt.Units = "Hrs"
        Me.uiEcuTorqueCtrlLwrLmt.UseDescription = True
        Me.uiEcuTorqueCtrlLwrLmt.Value = ""
        Me.uiEcuTorqueCtrlLwrLmt.ValueLength = 100
        '
        'uiEcuSpeedCtrlUprLmt
        '
        resources.ApplyResources(Me.uiEcuSpeedCtrlUprLmt, "uiEcuSpeedCtrlUprLmt")
        Me.uiEcuSpeedCtrlUprLmt.DisplayRangesCollection = Nothing
        Me.uiEcuSpeedCtrlUprLmt.Name = "uiEcuSpeedCtrlUprLmt"
        Me.uiEcuSpeedCtrlUprLmt.Strings = Nothing
        Me.uiEcuSpeedCtrlUprLmt.TabStop = False
        Me.uiEcuSpeedCtrlUprLmt.Units = ""
        Me.uiEcuSpeedCtrlUprLmt.UseDescription = True
        Me.uiEcuSpeedCtrlUprLmt.Value = ""
        Me.uiEcuSpeedCtrlUprLmt.ValueLength = 100
        '
        'uiEcuSpeedCtrlLwrLmt
        '
        resources.ApplyResources(Me.uiEcuSpeedCtrlLwrLmt, "uiEcuSpeedCtrlLwrLmt")
        Me.uiEcuSpeedCtrlLwrLmt.DisplayRangesCollection = Nothing
        Me.uiEcuSpeedCtrlLwrLmt.Name = "uiEcuSpeedCtrlLwrLmt"
        Me.uiEcuSpeedCtrlLwrLmt.Strings = Nothing
        Me.uiEcuSpeedCtrlLwrLmt.TabStop = False
        Me.uiEcuSpeedCtrlLwrLmt.Units = "Hrs"
        Me.uiEcuSpeedCtrlLwrLmt.UseDescription = True
        Me.uiEcuSpeedCtrlLwrLmt.Value = ""
        Me.uiEcuSpeedCtrlLwrLmt.ValueLength = 100
        '
        'uiEcuMaxEngOvrideTimeLmt
        '
        resources.ApplyResources(Me.uiEcuMaxEngOvrideTimeLmt, "uiEcuMaxEngOvrideTimeLmt")
        Me.uiEcuMaxEngOvrideTimeLmt.DisplayRangesCollection = Nothing
        Me.uiEcuMaxEngOvrideTimeLmt.Name = "uiEcuMaxEngOvrideTimeLmt"
        Me.uiEcuMaxEngOvrideTimeLmt.Strings = Nothing
        Me.uiEcuMaxEngOvrideTimeLmt.TabStop = False
        Me.uiEcuMaxEngOvrideTimeLmt.Units = ""
        Me.uiEcuMaxEngOvrideTimeLmt.UseDescription = True
        Me.uiEcuMaxEngOvrideTimeLmt.Value = ""
        Me.uiEcuMaxEngOvrideTimeLmt.ValueLength = 100
        '
        'uiEcuMaxEngOvrideSpdPnt7
        '
        resources.ApplyResources(Me.uiEcuMaxEngOvrideSpdPnt7, "uiEcuMaxEngOvrideSpdPnt7")
        Me.uiEcuMaxEngOvrideSpdPnt7.DisplayRangesCollection = Nothing
        Me.uiEcuMaxEngOvrideSpdPnt7.Name = "uiEcuMaxEngOvrideSpdPnt7"
        Me.uiEcuMaxEngOvrideSpdPnt7.Strings = Nothing
        Me.uiEcuMaxEngOvrideSpdPnt7.TabStop = False
        Me.uiEcuMaxEngOvrideSpdPnt7.Units = ""
        Me.uiEcuMaxEngOvrideSpdPnt7.UseDescription = True
        Me.uiEcuMaxEngOvrideSpdPnt7.Value = ""
        Me.uiEcuMaxEngOvrideSpdPnt7.ValueLength = 100
        '
        'uiEcuRefEngTorque
        '
        resources.ApplyResources(Me.uiEcuRefEngTorque, "uiEcuRefEngTorque")
        Me.uiEcuRefEngTorque.DisplayRangesCollection = Nothing
        Me.uiEcuRefEngTorque.Name = "uiEcuRefEngTorque"
        Me.uiEcuRefEngTorque.Strings = Nothing
        Me.uiEcuRefEngTorque.TabStop = False
        Me.uiEcuRefEngTorque.Units = "Hrs"
        Me.uiEcuRefEngTorque.UseDescription = True
        Me.uiEcuRefEngTorque.Value = ""
        Me.uiEcuRefEngTorque.ValueLength = 100
        '
        'uiEcuEndspdGovGain
        '
        resources.ApplyResources(Me.uiEcuEndspdGovGain, "uiEcuEndspdGovGain")
        Me.uiEcuEndspdGovGain.DisplayRangesCollection = Nothing
        Me.uiEcuEndspdGovGain.Name = "uiEcuEndspdGovGain"
        Me.uiEcuEndspdGovGain.Strings = Nothing
        Me.uiEcuEndspdGovGain.TabStop = False
        Me.uiEcuEndspdGovGain.Units = ""
        Me.uiEcuEndspdGovGain.UseDescription = True
        Me.uiEcuEndspdGovGain.Value = ""
        Me.uiEcuEndspdGovGain.ValueLength = 100
        '
        'uiEcuEngSpdPnt6
        '
        resources.ApplyResources(Me.uiEcuEngSpdPnt6, "uiEcuEngSpdPnt6")
        Me.uiEcuEngSpdPnt6.DisplayRangesCollection = Nothing
        Me.uiEcuEngSpdPnt6.Name = "uiEcuEngSpdPnt6"
        Me.uiEcuEngSpdPnt6.Strings = Nothing
        Me.uiEcuEngSpdPnt6.TabStop = False
        Me.uiEcuEngSpdPnt6.Units = "Hrs"
        Me.uiEcuEngSpdPnt6.UseDescription = True
        Me.uiEcuEngSpdPnt6.Value = ""
        Me.uiEcuEngSpdPnt6.ValueLength = 100
        '
        'uiEcuTorquePnt5
        '
        resources.ApplyResources(Me.uiEcuTorquePnt5, "uiEcuTorquePnt5")
        Me.uiEcuTorquePnt5.DisplayRangesCollection = Nothing
        Me.uiEcuTorquePnt5.Name = "uiEcuTorquePnt5"
        Me.uiEcuTorquePnt5.Strings = Nothing
        Me.uiEcuTorquePnt5.TabStop = False
        Me.uiEcuTorquePnt5.Units = ""
        Me.uiEcuTorquePnt5.UseDescription = True
        Me.uiEcuTorquePnt5.Value = ""
        Me.uiEcuTorquePnt5.ValueLength = 100
        '
        'uiEcuEngSpdPnt5
        '
        resources.ApplyResources(Me.uiEcuEngSpdPnt5, "uiEcuEngSpdPnt5")
        Me.uiEcuEngSpdPnt5.DisplayRangesCollection = Nothing
        Me.uiEcuEngSpdPnt5.Name = "uiEcuEngSpdPnt5"
        Me.uiEcuEngSpdPnt5.Strings = Nothing
        Me.uiEcuEngSpdPnt5.TabStop = False
        Me.uiEcuEngSpdPnt5.Units = "Hrs"
        Me.uiEcuEngSpdPnt5.UseDescription = True
        Me.uiEcuEngSpdPnt5.Value = ""
        Me.uiEcuEngSpdPnt5.ValueLength = 100
        '
        'uiEcuTorquePnt4
        '
        resources.ApplyResources(Me.uiEcuTorquePnt4, "uiEcuTorquePnt4")
        Me.uiEcuTorquePnt4.DisplayRangesCollection = Nothing
        Me.uiEcuTorquePnt4.Name = "uiEcuTorquePnt4"
        Me.uiEcuTorquePnt4.Strings = Nothing
        Me.uiEcuTorquePnt4.TabStop = False
        Me.uiEcuTorquePnt4.Units = ""
        Me.uiEcuTorquePnt4.UseDescription = True
        Me.uiEcuTorquePnt4.Value = ""
        Me.uiEcuTorquePnt4.ValueLength = 100
        '
        'uiEcuEngSpdPnt4
        '
        resources.ApplyResources(Me.uiEcuEngSpdPnt4, "uiEcuEngSpdPnt4")
        Me.uiEcuEngSpdPnt4.DisplayRangesCollection = Nothing
        Me.uiEcuEngSpdPnt4.Name = "uiEcuEngSpdPnt4"
        Me.uiEcuEngSpdPnt4.Strings = Nothing
        Me.uiEcuEngSpdPnt4.TabStop = False
        Me.uiEcuEngSpdPnt4.Units = "Hrs"
        Me.uiEcuEngSpdPnt4.UseDescription = True
        Me.uiEcuEngSpdPnt4.Value = ""
        Me.uiEcuEngSpdPnt4.ValueLength = 100
        '
        'uiEcuTorquePnt3
        '
        resources.ApplyResources(Me.uiEcuTorquePnt3, "uiEcuTorquePnt3")
        Me.uiEcuTorquePnt3.DisplayRangesCollection = Nothing
        Me.uiEcuTorquePnt3.Name = "uiEcuTorquePnt3"
        Me.uiEcuTorquePnt3.Strings = Nothing
        Me.uiEcuTorquePnt3.TabStop = False
        Me.uiEcuTorquePnt3.Units = ""
        Me.uiEcuTorquePnt3.UseDescription = True
        Me.uiEcuTorquePnt3.Value = ""
        Me.uiEcuTorquePnt3.ValueLength = 100
        '
        'uiEcuEngSpdPnt3
        '
        resources.ApplyResources(Me.uiEcuEngSpdPnt3, "uiEcuEngSpdPnt3")
        Me.uiEcuEngSpdPnt3.DisplayRangesCollection = Nothing
        Me.uiEcuEngSpdPnt3.Name = "uiEcuEngSpdPnt3"
        Me.uiEcuEngSpdPnt3.Strings = Nothing
        Me.uiEcuEngSpdPnt3.TabStop = False
        Me.uiEcuEngSpdPnt3.Units = "Hrs"
        Me.uiEcuEngSpdPnt3.UseDescription = True
        Me.uiEcuEngSpdPnt3.Value = ""
        Me.uiEcuEngSpdPnt3.ValueLength = 100
        '
        'uiEcuTorquePnt2
        '
        resources.ApplyResources(Me.uiEcuTorquePnt2, "uiEcuTorquePnt2")
        Me.uiEcuTorquePnt2.DisplayRangesCollection = Nothing
        Me.uiEcuTorquePnt2.Name = "uiEcuTorquePnt2"
        Me.uiEcuTorquePnt2.Strings = Nothing
        Me.uiEcuTorquePnt2.TabStop = False
        Me.uiEcuTorquePnt2.Units = ""
        Me.uiEcuTorquePnt2.UseDescription = True
        Me.uiEcuTorquePnt2.Value = ""
        Me.uiEcuTorquePnt2.ValueLength = 100
        '
        'uiEcuEngSpdPnt2
        '
        resources.ApplyResources(Me.uiEcuEngSpdPnt2, "uiEcuEngSpdPnt2")
        Me.uiEcuEngSpdPnt2.DisplayRangesCollection = Nothing
        Me.uiEcuEngSpdPnt2.Name = "uiEcuEngSpdPnt2"
        Me.uiEcuEngSpdPnt2.Strings = Nothing
        Me.uiEcuEngSpdPnt2.TabStop = False
        Me.uiEcuEngSpdPnt2.Units = "Hrs"
        Me.uiEcuEngSpdPnt2.UseDescription = True
        Me.uiEcuEngSpdPnt2.Value = ""
        Me.uiEcuEngSpdPnt2.ValueLength = 100
        '
        'uiEcuTorquePnt1
        '
        resources.ApplyResources(Me.uiEcuTorquePnt1, "uiEcuTorquePnt1")
        Me.uiEcuTorquePnt1.DisplayRangesCollection = Nothing
        Me.uiEcuTorquePnt1.Name = "uiEcuTorquePnt1"
        Me.uiEcuTorquePnt1.Strings = Nothing
        Me.uiEcuTorquePnt1.TabStop = False
        Me.uiEcuTorquePnt1.Units = ""
        Me.uiEcuTorquePnt1.UseDescription = True
        Me.uiEcuTorquePnt1.Value = ""
        Me.uiEcuTorquePnt1.ValueLength = 100
        '
        'uiEcuEngSpdPnt1
        '
        resources.ApplyResources(Me.uiEcuEngSpdPnt1, "uiEcuEngSpdPnt1")
        Me.uiEcuEngSpdPnt1.DisplayRangesCollection = Nothing
        Me.uiEcuEngSpdPnt1.Name = "uiEcuEngSpdPnt1"
        Me.uiEcuEngSpdPnt1.Strings = Nothing
        Me.uiEcuEngSpdPnt1.TabStop = False
        Me.uiEcuEngSpdPnt1.Units = "Hrs"
        Me.uiEcuEngSpdPnt1.UseDescription = True
        Me.uiEcuEngSpdPnt1.Value = ""
        Me.uiEcuEngSpdPnt1.ValueLength = 100
        '
        'MeterEngineConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiEngineConfigGroup)
        Me.Name = "MeterEngineConfig"
        Me.uiEngineConfigGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents uiEngineConfigGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiEcuTorqueCtrlUprLmt As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuTorqueCtrlLwrLmt As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuSpeedCtrlUprLmt As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuSpeedCtrlLwrLmt As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuMaxEngOvrideTimeLmt As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuMaxEngOvrideSpdPnt7 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuRefEngTorque As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuEndspdGovGain As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuEngSpdPnt6 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuTorquePnt5 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuEngSpdPnt5 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuTorquePnt4 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuEngSpdPnt4 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuTorquePnt3 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuEngSpdPnt3 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuTorquePnt2 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuEngSpdPnt2 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuTorquePnt1 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuEngSpdPnt1 As Basler.IXSATRO.CustomControls.BaslerMeterValue
End Class
