<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class USBViaRs232ConnectionView
  Inherits System.Windows.Forms.Form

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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents uiSerial As System.Windows.Forms.RadioButton
  Friend WithEvents uiModem As System.Windows.Forms.RadioButton
  Friend WithEvents uiPhoneNumber As System.Windows.Forms.TextBox
  Friend WithEvents uiComPort As System.Windows.Forms.ComboBox
  Friend WithEvents uiPhoneNumberLabel As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents uiSerialModemGroup As System.Windows.Forms.GroupBox
  Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
  Public WithEvents uiConnect As System.Windows.Forms.Button
  Friend WithEvents uiCancel As System.Windows.Forms.Button
  Friend WithEvents uiAdvanced As System.Windows.Forms.Button
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(USBViaRs232ConnectionView))
      Me.uiSerialModemGroup = New System.Windows.Forms.GroupBox()
      Me.uiSerial = New System.Windows.Forms.RadioButton()
      Me.uiModem = New System.Windows.Forms.RadioButton()
      Me.uiPhoneNumber = New System.Windows.Forms.TextBox()
      Me.uiComPort = New System.Windows.Forms.ComboBox()
      Me.uiPhoneNumberLabel = New System.Windows.Forms.Label()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
      Me.uiConnect = New System.Windows.Forms.Button()
      Me.uiCancel = New System.Windows.Forms.Button()
      Me.uiAdvanced = New System.Windows.Forms.Button()
      Me.uiSerialModemGroup.SuspendLayout()
      Me.SuspendLayout()
      '
      'uiSerialModemGroup
      '
      Me.uiSerialModemGroup.Controls.Add(Me.uiSerial)
      Me.uiSerialModemGroup.Controls.Add(Me.uiModem)
      Me.uiSerialModemGroup.Controls.Add(Me.uiPhoneNumber)
      Me.uiSerialModemGroup.Controls.Add(Me.uiComPort)
      Me.uiSerialModemGroup.Controls.Add(Me.uiPhoneNumberLabel)
      Me.uiSerialModemGroup.Controls.Add(Me.Label6)
      Me.uiSerialModemGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
      resources.ApplyResources(Me.uiSerialModemGroup, "uiSerialModemGroup")
      Me.uiSerialModemGroup.Name = "uiSerialModemGroup"
      Me.uiSerialModemGroup.TabStop = False
      '
      'uiSerial
      '
      Me.uiSerial.Checked = True
      resources.ApplyResources(Me.uiSerial, "uiSerial")
      Me.uiSerial.Name = "uiSerial"
      Me.uiSerial.TabStop = True
      '
      'uiModem
      '
      resources.ApplyResources(Me.uiModem, "uiModem")
      Me.uiModem.Name = "uiModem"
      '
      'uiPhoneNumber
      '
      resources.ApplyResources(Me.uiPhoneNumber, "uiPhoneNumber")
      Me.uiPhoneNumber.Name = "uiPhoneNumber"
      '
      'uiComPort
      '
      Me.uiComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      resources.ApplyResources(Me.uiComPort, "uiComPort")
      Me.uiComPort.Items.AddRange(New Object() {resources.GetString("uiComPort.Items"), resources.GetString("uiComPort.Items1"), resources.GetString("uiComPort.Items2"), resources.GetString("uiComPort.Items3"), resources.GetString("uiComPort.Items4"), resources.GetString("uiComPort.Items5"), resources.GetString("uiComPort.Items6"), resources.GetString("uiComPort.Items7"), resources.GetString("uiComPort.Items8"), resources.GetString("uiComPort.Items9"), resources.GetString("uiComPort.Items10"), resources.GetString("uiComPort.Items11"), resources.GetString("uiComPort.Items12"), resources.GetString("uiComPort.Items13"), resources.GetString("uiComPort.Items14"), resources.GetString("uiComPort.Items15"), resources.GetString("uiComPort.Items16"), resources.GetString("uiComPort.Items17"), resources.GetString("uiComPort.Items18"), resources.GetString("uiComPort.Items19"), resources.GetString("uiComPort.Items20"), resources.GetString("uiComPort.Items21"), resources.GetString("uiComPort.Items22"), resources.GetString("uiComPort.Items23"), resources.GetString("uiComPort.Items24"), resources.GetString("uiComPort.Items25"), resources.GetString("uiComPort.Items26"), resources.GetString("uiComPort.Items27"), resources.GetString("uiComPort.Items28"), resources.GetString("uiComPort.Items29"), resources.GetString("uiComPort.Items30"), resources.GetString("uiComPort.Items31"), resources.GetString("uiComPort.Items32"), resources.GetString("uiComPort.Items33"), resources.GetString("uiComPort.Items34"), resources.GetString("uiComPort.Items35"), resources.GetString("uiComPort.Items36"), resources.GetString("uiComPort.Items37"), resources.GetString("uiComPort.Items38"), resources.GetString("uiComPort.Items39"), resources.GetString("uiComPort.Items40"), resources.GetString("uiComPort.Items41"), resources.GetString("uiComPort.Items42"), resources.GetString("uiComPort.Items43"), resources.GetString("uiComPort.Items44"), resources.GetString("uiComPort.Items45"), resources.GetString("uiComPort.Items46"), resources.GetString("uiComPort.Items47"), resources.GetString("uiComPort.Items48"), resources.GetString("uiComPort.Items49"), resources.GetString("uiComPort.Items50"), resources.GetString("uiComPort.Items51"), resources.GetString("uiComPort.Items52"), resources.GetString("uiComPort.Items53"), resources.GetString("uiComPort.Items54"), resources.GetString("uiComPort.Items55"), resources.GetString("uiComPort.Items56"), resources.GetString("uiComPort.Items57"), resources.GetString("uiComPort.Items58"), resources.GetString("uiComPort.Items59"), resources.GetString("uiComPort.Items60"), resources.GetString("uiComPort.Items61"), resources.GetString("uiComPort.Items62"), resources.GetString("uiComPort.Items63"), resources.GetString("uiComPort.Items64"), resources.GetString("uiComPort.Items65"), resources.GetString("uiComPort.Items66"), resources.GetString("uiComPort.Items67"), resources.GetString("uiComPort.Items68"), resources.GetString("uiComPort.Items69"), resources.GetString("uiComPort.Items70"), resources.GetString("uiComPort.Items71"), resources.GetString("uiComPort.Items72"), resources.GetString("uiComPort.Items73"), resources.GetString("uiComPort.Items74"), resources.GetString("uiComPort.Items75"), resources.GetString("uiComPort.Items76"), resources.GetString("uiComPort.Items77"), resources.GetString("uiComPort.Items78"), resources.GetString("uiComPort.Items79"), resources.GetString("uiComPort.Items80"), resources.GetString("uiComPort.Items81"), resources.GetString("uiComPort.Items82"), resources.GetString("uiComPort.Items83"), resources.GetString("uiComPort.Items84"), resources.GetString("uiComPort.Items85"), resources.GetString("uiComPort.Items86"), resources.GetString("uiComPort.Items87"), resources.GetString("uiComPort.Items88"), resources.GetString("uiComPort.Items89"), resources.GetString("uiComPort.Items90"), resources.GetString("uiComPort.Items91"), resources.GetString("uiComPort.Items92"), resources.GetString("uiComPort.Items93"), resources.GetString("uiComPort.Items94"), resources.GetString("uiComPort.Items95"), resources.GetString("uiComPort.Items96"), resources.GetString("uiComPort.Items97"), resources.GetString("uiComPort.Items98"), resources.GetString("uiComPort.Items99")})
      Me.uiComPort.Name = "uiComPort"
      '
      'uiPhoneNumberLabel
      '
      resources.ApplyResources(Me.uiPhoneNumberLabel, "uiPhoneNumberLabel")
      Me.uiPhoneNumberLabel.Name = "uiPhoneNumberLabel"
      '
      'Label6
      '
      resources.ApplyResources(Me.Label6, "Label6")
      Me.Label6.Name = "Label6"
      '
      'BaslerLabel1
      '
      resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
      Me.BaslerLabel1.Name = "BaslerLabel1"
      '
      'uiConnect
      '
      resources.ApplyResources(Me.uiConnect, "uiConnect")
      Me.uiConnect.Name = "uiConnect"
      '
      'uiCancel
      '
      resources.ApplyResources(Me.uiCancel, "uiCancel")
      Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.uiCancel.Name = "uiCancel"
      '
      'uiAdvanced
      '
      resources.ApplyResources(Me.uiAdvanced, "uiAdvanced")
      Me.uiAdvanced.Name = "uiAdvanced"
      '
      'USBViaRs232ConnectionView
      '
      Me.AcceptButton = Me.uiConnect
      resources.ApplyResources(Me, "$this")
      Me.CancelButton = Me.uiCancel
      Me.ControlBox = False
      Me.Controls.Add(Me.uiAdvanced)
      Me.Controls.Add(Me.uiCancel)
      Me.Controls.Add(Me.uiConnect)
      Me.Controls.Add(Me.BaslerLabel1)
      Me.Controls.Add(Me.uiSerialModemGroup)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
      Me.Name = "USBViaRs232ConnectionView"
      Me.ShowInTaskbar = False
      Me.uiSerialModemGroup.ResumeLayout(False)
      Me.uiSerialModemGroup.PerformLayout()
      Me.ResumeLayout(False)
      Me.PerformLayout()

  End Sub

End Class
