<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetricsView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents lblSizeOfLastPacket As CustomControls.BaslerLabel
    Friend WithEvents uiSizeOfLastPacket As CustomControls.BaslerLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MetricsView))
    Me.lblLegend = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblLastErr = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiERRinfo = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblTotalRequests = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblCommState = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiTotalRequests = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiCommState = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiRXinfo = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblRWrequests = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiTXinfo = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblMaxTXlimit = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiMaxTXlimit = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblImplementsFraming = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiImplementsFraming = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblWaitTimeMS = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiWaitTimeMs = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblPeakReadTime = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiPeakReadTime = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblLastReadTime = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiLastReadTime = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiSizeOfLastWrite = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblSizeOfLastWrite = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblSizeOfLastRead = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiSizeOfLastRead = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.lblSizeOfLastPacket = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.uiSizeOfLastPacket = New Basler.IXSATRO.CustomControls.BaslerLabel()
    Me.SuspendLayout()
    '
    'lblLegend
    '
    resources.ApplyResources(Me.lblLegend, "lblLegend")
    Me.lblLegend.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblLegend.ForeColor = System.Drawing.Color.Green
    Me.lblLegend.Name = "lblLegend"
    '
    'lblLastErr
    '
    resources.ApplyResources(Me.lblLastErr, "lblLastErr")
    Me.lblLastErr.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblLastErr.Name = "lblLastErr"
    '
    'uiERRinfo
    '
    resources.ApplyResources(Me.uiERRinfo, "uiERRinfo")
    Me.uiERRinfo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiERRinfo.ForeColor = System.Drawing.Color.Red
    Me.uiERRinfo.Name = "uiERRinfo"
    '
    'lblTotalRequests
    '
    resources.ApplyResources(Me.lblTotalRequests, "lblTotalRequests")
    Me.lblTotalRequests.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTotalRequests.Name = "lblTotalRequests"
    '
    'lblCommState
    '
    resources.ApplyResources(Me.lblCommState, "lblCommState")
    Me.lblCommState.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCommState.Name = "lblCommState"
    '
    'uiTotalRequests
    '
    resources.ApplyResources(Me.uiTotalRequests, "uiTotalRequests")
    Me.uiTotalRequests.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiTotalRequests.ForeColor = System.Drawing.Color.Blue
    Me.uiTotalRequests.Name = "uiTotalRequests"
    '
    'uiCommState
    '
    resources.ApplyResources(Me.uiCommState, "uiCommState")
    Me.uiCommState.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiCommState.ForeColor = System.Drawing.Color.Blue
    Me.uiCommState.Name = "uiCommState"
    '
    'uiRXinfo
    '
    resources.ApplyResources(Me.uiRXinfo, "uiRXinfo")
    Me.uiRXinfo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiRXinfo.ForeColor = System.Drawing.Color.Blue
    Me.uiRXinfo.Name = "uiRXinfo"
    '
    'lblRWrequests
    '
    resources.ApplyResources(Me.lblRWrequests, "lblRWrequests")
    Me.lblRWrequests.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblRWrequests.Name = "lblRWrequests"
    '
    'uiTXinfo
    '
    resources.ApplyResources(Me.uiTXinfo, "uiTXinfo")
    Me.uiTXinfo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiTXinfo.ForeColor = System.Drawing.Color.Blue
    Me.uiTXinfo.Name = "uiTXinfo"
    '
    'lblMaxTXlimit
    '
    resources.ApplyResources(Me.lblMaxTXlimit, "lblMaxTXlimit")
    Me.lblMaxTXlimit.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblMaxTXlimit.Name = "lblMaxTXlimit"
    '
    'uiMaxTXlimit
    '
    resources.ApplyResources(Me.uiMaxTXlimit, "uiMaxTXlimit")
    Me.uiMaxTXlimit.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiMaxTXlimit.ForeColor = System.Drawing.Color.Blue
    Me.uiMaxTXlimit.Name = "uiMaxTXlimit"
    '
    'lblImplementsFraming
    '
    resources.ApplyResources(Me.lblImplementsFraming, "lblImplementsFraming")
    Me.lblImplementsFraming.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblImplementsFraming.Name = "lblImplementsFraming"
    '
    'uiImplementsFraming
    '
    resources.ApplyResources(Me.uiImplementsFraming, "uiImplementsFraming")
    Me.uiImplementsFraming.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiImplementsFraming.ForeColor = System.Drawing.Color.Blue
    Me.uiImplementsFraming.Name = "uiImplementsFraming"
    '
    'lblWaitTimeMS
    '
    resources.ApplyResources(Me.lblWaitTimeMS, "lblWaitTimeMS")
    Me.lblWaitTimeMS.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblWaitTimeMS.Name = "lblWaitTimeMS"
    '
    'uiWaitTimeMs
    '
    resources.ApplyResources(Me.uiWaitTimeMs, "uiWaitTimeMs")
    Me.uiWaitTimeMs.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiWaitTimeMs.ForeColor = System.Drawing.Color.Blue
    Me.uiWaitTimeMs.Name = "uiWaitTimeMs"
    '
    'lblPeakReadTime
    '
    resources.ApplyResources(Me.lblPeakReadTime, "lblPeakReadTime")
    Me.lblPeakReadTime.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPeakReadTime.Name = "lblPeakReadTime"
    '
    'uiPeakReadTime
    '
    resources.ApplyResources(Me.uiPeakReadTime, "uiPeakReadTime")
    Me.uiPeakReadTime.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiPeakReadTime.ForeColor = System.Drawing.Color.Blue
    Me.uiPeakReadTime.Name = "uiPeakReadTime"
    '
    'lblLastReadTime
    '
    resources.ApplyResources(Me.lblLastReadTime, "lblLastReadTime")
    Me.lblLastReadTime.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblLastReadTime.Name = "lblLastReadTime"
    '
    'uiLastReadTime
    '
    resources.ApplyResources(Me.uiLastReadTime, "uiLastReadTime")
    Me.uiLastReadTime.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiLastReadTime.ForeColor = System.Drawing.Color.Blue
    Me.uiLastReadTime.Name = "uiLastReadTime"
    '
    'uiSizeOfLastWrite
    '
    resources.ApplyResources(Me.uiSizeOfLastWrite, "uiSizeOfLastWrite")
    Me.uiSizeOfLastWrite.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiSizeOfLastWrite.ForeColor = System.Drawing.Color.Blue
    Me.uiSizeOfLastWrite.Name = "uiSizeOfLastWrite"
    '
    'lblSizeOfLastWrite
    '
    resources.ApplyResources(Me.lblSizeOfLastWrite, "lblSizeOfLastWrite")
    Me.lblSizeOfLastWrite.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblSizeOfLastWrite.Name = "lblSizeOfLastWrite"
    '
    'lblSizeOfLastRead
    '
    resources.ApplyResources(Me.lblSizeOfLastRead, "lblSizeOfLastRead")
    Me.lblSizeOfLastRead.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblSizeOfLastRead.Name = "lblSizeOfLastRead"
    '
    'uiSizeOfLastRead
    '
    resources.ApplyResources(Me.uiSizeOfLastRead, "uiSizeOfLastRead")
    Me.uiSizeOfLastRead.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiSizeOfLastRead.ForeColor = System.Drawing.Color.Blue
    Me.uiSizeOfLastRead.Name = "uiSizeOfLastRead"
    '
    'lblSizeOfLastPacket
    '
    resources.ApplyResources(Me.lblSizeOfLastPacket, "lblSizeOfLastPacket")
    Me.lblSizeOfLastPacket.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblSizeOfLastPacket.Name = "lblSizeOfLastPacket"
    '
    'uiSizeOfLastPacket
    '
    resources.ApplyResources(Me.uiSizeOfLastPacket, "uiSizeOfLastPacket")
    Me.uiSizeOfLastPacket.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.uiSizeOfLastPacket.ForeColor = System.Drawing.Color.Blue
    Me.uiSizeOfLastPacket.Name = "uiSizeOfLastPacket"
    '
    'MetricsView
    '
    Me.AutoHidePortion = 0.5R
    resources.ApplyResources(Me, "$this")
    Me.BackColor = System.Drawing.Color.Beige
    Me.Controls.Add(Me.lblLegend)
    Me.Controls.Add(Me.lblLastErr)
    Me.Controls.Add(Me.uiERRinfo)
    Me.Controls.Add(Me.lblTotalRequests)
    Me.Controls.Add(Me.lblCommState)
    Me.Controls.Add(Me.uiTotalRequests)
    Me.Controls.Add(Me.uiCommState)
    Me.Controls.Add(Me.uiRXinfo)
    Me.Controls.Add(Me.lblRWrequests)
    Me.Controls.Add(Me.uiTXinfo)
    Me.Controls.Add(Me.lblMaxTXlimit)
    Me.Controls.Add(Me.uiMaxTXlimit)
    Me.Controls.Add(Me.lblImplementsFraming)
    Me.Controls.Add(Me.uiImplementsFraming)
    Me.Controls.Add(Me.lblWaitTimeMS)
    Me.Controls.Add(Me.uiWaitTimeMs)
    Me.Controls.Add(Me.lblPeakReadTime)
    Me.Controls.Add(Me.uiPeakReadTime)
    Me.Controls.Add(Me.lblLastReadTime)
    Me.Controls.Add(Me.uiLastReadTime)
    Me.Controls.Add(Me.uiSizeOfLastWrite)
    Me.Controls.Add(Me.lblSizeOfLastWrite)
    Me.Controls.Add(Me.lblSizeOfLastRead)
    Me.Controls.Add(Me.uiSizeOfLastRead)
    Me.Controls.Add(Me.lblSizeOfLastPacket)
    Me.Controls.Add(Me.uiSizeOfLastPacket)
    Me.DockAreas = CType((WeifenLuo.WinFormsUI.Docking.DockAreas.Float Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockBottom), WeifenLuo.WinFormsUI.Docking.DockAreas)
    Me.Name = "MetricsView"
    Me.Opacity = 0.85R
    Me.ShowHint = WeifenLuo.WinFormsUI.Docking.DockState.DockBottom
    Me.TabText = "Metrics"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents lblPeakReadTime As CustomControls.BaslerLabel
  Friend WithEvents uiPeakReadTime As CustomControls.BaslerLabel
  Friend WithEvents lblLastReadTime As CustomControls.BaslerLabel
  Friend WithEvents uiLastReadTime As CustomControls.BaslerLabel
  Friend WithEvents lblWaitTimeMS As CustomControls.BaslerLabel
  Friend WithEvents uiWaitTimeMs As CustomControls.BaslerLabel
  Friend WithEvents lblImplementsFraming As CustomControls.BaslerLabel
  Friend WithEvents uiImplementsFraming As CustomControls.BaslerLabel
  Friend WithEvents lblMaxTXlimit As CustomControls.BaslerLabel
  Friend WithEvents uiMaxTXlimit As CustomControls.BaslerLabel
  Friend WithEvents uiTXinfo As CustomControls.BaslerLabel
  Friend WithEvents lblRWrequests As CustomControls.BaslerLabel
  Friend WithEvents uiSizeOfLastRead As CustomControls.BaslerLabel
  Friend WithEvents lblSizeOfLastRead As CustomControls.BaslerLabel
  Friend WithEvents uiSizeOfLastWrite As CustomControls.BaslerLabel
  Friend WithEvents lblSizeOfLastWrite As CustomControls.BaslerLabel
  Friend WithEvents uiRXinfo As CustomControls.BaslerLabel
  Friend WithEvents uiCommState As CustomControls.BaslerLabel
  Friend WithEvents lblCommState As CustomControls.BaslerLabel
  Friend WithEvents lblTotalRequests As CustomControls.BaslerLabel
  Friend WithEvents uiTotalRequests As CustomControls.BaslerLabel
  Friend WithEvents uiERRinfo As CustomControls.BaslerLabel
  Friend WithEvents lblLastErr As CustomControls.BaslerLabel
  Friend WithEvents lblLegend As CustomControls.BaslerLabel
End Class
