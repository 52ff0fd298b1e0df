<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddEditDeviceDirectoryView
    Inherits System.Windows.Forms.Form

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

    Private WithEvents uiCancel As System.Windows.Forms.Button
    Private WithEvents uiOK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents uiDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents uiModel As System.Windows.Forms.ComboBox
    Friend WithEvents uiConnectionAttributes As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents uiPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents uiComPort As System.Windows.Forms.ComboBox
    Friend WithEvents uiIPAddressGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiIPPort As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents uiIPAddress4 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uiIPAddress3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents uiIPAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiIPAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents uiDefaultConnectMethod As System.Windows.Forms.ComboBox
    Private WithEvents uiModemInitStringLabel As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddEditDeviceDirectoryView))
        Me.uiOK = New System.Windows.Forms.Button
        Me.uiCancel = New System.Windows.Forms.Button
        Me.uiDescription = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.uiModel = New System.Windows.Forms.ComboBox
        Me.uiConnectionAttributes = New System.Windows.Forms.GroupBox
        Me.uiModemInitStringLabel = New System.Windows.Forms.Label
        Me.uiModemInitString = New System.Windows.Forms.TextBox
        Me.uiPhoneNumber = New System.Windows.Forms.TextBox
        Me.uiComPort = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.uiIPAddressGroup = New System.Windows.Forms.GroupBox
        Me.uiIPPort = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.uiIPAddress4 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.uiIPAddress3 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.uiIPAddress2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.uiIPAddress1 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.uiDefaultConnectMethod = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.uiSerialNumber = New System.Windows.Forms.TextBox
        Me.uiConnectionAttributes.SuspendLayout()
        Me.uiIPAddressGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Name = "uiCancel"
        '
        'uiDescription
        '
        resources.ApplyResources(Me.uiDescription, "uiDescription")
        Me.uiDescription.Name = "uiDescription"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'uiModel
        '
        Me.uiModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiModel, "uiModel")
        Me.uiModel.Name = "uiModel"
        '
        'uiConnectionAttributes
        '
        Me.uiConnectionAttributes.Controls.Add(Me.uiModemInitStringLabel)
        Me.uiConnectionAttributes.Controls.Add(Me.uiModemInitString)
        Me.uiConnectionAttributes.Controls.Add(Me.uiPhoneNumber)
        Me.uiConnectionAttributes.Controls.Add(Me.uiComPort)
        Me.uiConnectionAttributes.Controls.Add(Me.Label10)
        Me.uiConnectionAttributes.Controls.Add(Me.Label7)
        Me.uiConnectionAttributes.Controls.Add(Me.Label6)
        Me.uiConnectionAttributes.Controls.Add(Me.uiIPAddressGroup)
        Me.uiConnectionAttributes.Controls.Add(Me.Label9)
        Me.uiConnectionAttributes.Controls.Add(Me.uiDefaultConnectMethod)
        Me.uiConnectionAttributes.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiConnectionAttributes, "uiConnectionAttributes")
        Me.uiConnectionAttributes.Name = "uiConnectionAttributes"
        Me.uiConnectionAttributes.TabStop = False
        '
        'uiModemInitStringLabel
        '
        resources.ApplyResources(Me.uiModemInitStringLabel, "uiModemInitStringLabel")
        Me.uiModemInitStringLabel.Name = "uiModemInitStringLabel"
        '
        'uiModemInitString
        '
        resources.ApplyResources(Me.uiModemInitString, "uiModemInitString")
        Me.uiModemInitString.Name = "uiModemInitString"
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
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'uiIPAddressGroup
        '
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPPort)
        Me.uiIPAddressGroup.Controls.Add(Me.Label5)
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPAddress4)
        Me.uiIPAddressGroup.Controls.Add(Me.Label3)
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPAddress3)
        Me.uiIPAddressGroup.Controls.Add(Me.Label2)
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPAddress2)
        Me.uiIPAddressGroup.Controls.Add(Me.Label1)
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPAddress1)
        Me.uiIPAddressGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiIPAddressGroup, "uiIPAddressGroup")
        Me.uiIPAddressGroup.Name = "uiIPAddressGroup"
        Me.uiIPAddressGroup.TabStop = False
        '
        'uiIPPort
        '
        resources.ApplyResources(Me.uiIPPort, "uiIPPort")
        Me.uiIPPort.Name = "uiIPPort"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'uiIPAddress4
        '
        resources.ApplyResources(Me.uiIPAddress4, "uiIPAddress4")
        Me.uiIPAddress4.Name = "uiIPAddress4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'uiIPAddress3
        '
        resources.ApplyResources(Me.uiIPAddress3, "uiIPAddress3")
        Me.uiIPAddress3.Name = "uiIPAddress3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'uiIPAddress2
        '
        resources.ApplyResources(Me.uiIPAddress2, "uiIPAddress2")
        Me.uiIPAddress2.Name = "uiIPAddress2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiIPAddress1
        '
        resources.ApplyResources(Me.uiIPAddress1, "uiIPAddress1")
        Me.uiIPAddress1.Name = "uiIPAddress1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'uiDefaultConnectMethod
        '
        Me.uiDefaultConnectMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiDefaultConnectMethod, "uiDefaultConnectMethod")
        Me.uiDefaultConnectMethod.Name = "uiDefaultConnectMethod"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'uiSerialNumber
        '
        resources.ApplyResources(Me.uiSerialNumber, "uiSerialNumber")
        Me.uiSerialNumber.Name = "uiSerialNumber"
        '
        'AddEditDeviceDirectoryView
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.uiSerialNumber)
        Me.Controls.Add(Me.uiDescription)
        Me.Controls.Add(Me.uiModel)
        Me.Controls.Add(Me.uiConnectionAttributes)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "AddEditDeviceDirectoryView"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.uiConnectionAttributes.ResumeLayout(False)
        Me.uiConnectionAttributes.PerformLayout()
        Me.uiIPAddressGroup.ResumeLayout(False)
        Me.uiIPAddressGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiModemInitString As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents uiSerialNumber As System.Windows.Forms.TextBox

End Class
