<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IECSetup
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IECSetup))
        Me.uiSetupGrp1 = New System.Windows.Forms.GroupBox
        Me.uiSecGrp1 = New System.Windows.Forms.GroupBox
        Me.optWinding1Setup18 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup19 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup20 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup21 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup26 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup25 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup24 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup23 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup22 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup17 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup12 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup13 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup14 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup15 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup16 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup11 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup10 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup2 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup3 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup4 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup5 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup6 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup7 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup8 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup9 = New System.Windows.Forms.RadioButton
        Me.optWinding1Setup1 = New System.Windows.Forms.RadioButton
        Me.uiPriGrp1 = New System.Windows.Forms.GroupBox
        Me.optWinding1Delta = New System.Windows.Forms.RadioButton
        Me.optWinding1Wye = New System.Windows.Forms.RadioButton
        Me.optWinding1Disabled = New System.Windows.Forms.RadioButton
        Me.uiSetupGrp2 = New System.Windows.Forms.GroupBox
        Me.uiPriGrp2 = New System.Windows.Forms.GroupBox
        Me.optWinding2Delta = New System.Windows.Forms.RadioButton
        Me.optWinding2Wye = New System.Windows.Forms.RadioButton
        Me.optWinding2Disabled = New System.Windows.Forms.RadioButton
        Me.uiSecGrp2 = New System.Windows.Forms.GroupBox
        Me.optWinding2Setup18 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup19 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup20 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup21 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup26 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup25 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup24 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup23 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup22 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup17 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup12 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup13 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup14 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup15 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup16 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup11 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup10 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup2 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup3 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup4 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup5 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup6 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup7 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup8 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup9 = New System.Windows.Forms.RadioButton
        Me.optWinding2Setup1 = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.lblIECString = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.uiSetup1Graphic = New System.Windows.Forms.Label
        Me.uiSetup2Graphic = New System.Windows.Forms.Label
        Me.uiImages = New System.Windows.Forms.ImageList(Me.components)
        Me.uiSetupGrp1.SuspendLayout()
        Me.uiSecGrp1.SuspendLayout()
        Me.uiPriGrp1.SuspendLayout()
        Me.uiSetupGrp2.SuspendLayout()
        Me.uiPriGrp2.SuspendLayout()
        Me.uiSecGrp2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiSetupGrp1
        '
        resources.ApplyResources(Me.uiSetupGrp1, "uiSetupGrp1")
        Me.uiSetupGrp1.Controls.Add(Me.uiSecGrp1)
        Me.uiSetupGrp1.Controls.Add(Me.uiPriGrp1)
        Me.uiSetupGrp1.Name = "uiSetupGrp1"
        Me.uiSetupGrp1.TabStop = False
        '
        'uiSecGrp1
        '
        resources.ApplyResources(Me.uiSecGrp1, "uiSecGrp1")
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup18)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup19)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup20)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup21)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup26)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup25)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup24)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup23)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup22)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup17)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup12)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup13)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup14)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup15)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup16)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup11)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup10)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup2)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup3)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup4)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup5)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup6)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup7)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup8)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup9)
        Me.uiSecGrp1.Controls.Add(Me.optWinding1Setup1)
        Me.uiSecGrp1.Name = "uiSecGrp1"
        Me.uiSecGrp1.TabStop = False
        '
        'optWinding1Setup18
        '
        resources.ApplyResources(Me.optWinding1Setup18, "optWinding1Setup18")
        Me.optWinding1Setup18.Name = "optWinding1Setup18"
        Me.optWinding1Setup18.TabStop = True
        Me.optWinding1Setup18.UseVisualStyleBackColor = True
        '
        'optWinding1Setup19
        '
        resources.ApplyResources(Me.optWinding1Setup19, "optWinding1Setup19")
        Me.optWinding1Setup19.Name = "optWinding1Setup19"
        Me.optWinding1Setup19.TabStop = True
        Me.optWinding1Setup19.UseVisualStyleBackColor = True
        '
        'optWinding1Setup20
        '
        resources.ApplyResources(Me.optWinding1Setup20, "optWinding1Setup20")
        Me.optWinding1Setup20.Name = "optWinding1Setup20"
        Me.optWinding1Setup20.TabStop = True
        Me.optWinding1Setup20.UseVisualStyleBackColor = True
        '
        'optWinding1Setup21
        '
        resources.ApplyResources(Me.optWinding1Setup21, "optWinding1Setup21")
        Me.optWinding1Setup21.Name = "optWinding1Setup21"
        Me.optWinding1Setup21.TabStop = True
        Me.optWinding1Setup21.UseVisualStyleBackColor = True
        '
        'optWinding1Setup26
        '
        resources.ApplyResources(Me.optWinding1Setup26, "optWinding1Setup26")
        Me.optWinding1Setup26.Name = "optWinding1Setup26"
        Me.optWinding1Setup26.TabStop = True
        Me.optWinding1Setup26.UseVisualStyleBackColor = True
        '
        'optWinding1Setup25
        '
        resources.ApplyResources(Me.optWinding1Setup25, "optWinding1Setup25")
        Me.optWinding1Setup25.Name = "optWinding1Setup25"
        Me.optWinding1Setup25.TabStop = True
        Me.optWinding1Setup25.UseVisualStyleBackColor = True
        '
        'optWinding1Setup24
        '
        resources.ApplyResources(Me.optWinding1Setup24, "optWinding1Setup24")
        Me.optWinding1Setup24.Name = "optWinding1Setup24"
        Me.optWinding1Setup24.TabStop = True
        Me.optWinding1Setup24.UseVisualStyleBackColor = True
        '
        'optWinding1Setup23
        '
        resources.ApplyResources(Me.optWinding1Setup23, "optWinding1Setup23")
        Me.optWinding1Setup23.Name = "optWinding1Setup23"
        Me.optWinding1Setup23.TabStop = True
        Me.optWinding1Setup23.UseVisualStyleBackColor = True
        '
        'optWinding1Setup22
        '
        resources.ApplyResources(Me.optWinding1Setup22, "optWinding1Setup22")
        Me.optWinding1Setup22.Name = "optWinding1Setup22"
        Me.optWinding1Setup22.TabStop = True
        Me.optWinding1Setup22.UseVisualStyleBackColor = True
        '
        'optWinding1Setup17
        '
        resources.ApplyResources(Me.optWinding1Setup17, "optWinding1Setup17")
        Me.optWinding1Setup17.Name = "optWinding1Setup17"
        Me.optWinding1Setup17.TabStop = True
        Me.optWinding1Setup17.UseVisualStyleBackColor = True
        '
        'optWinding1Setup12
        '
        resources.ApplyResources(Me.optWinding1Setup12, "optWinding1Setup12")
        Me.optWinding1Setup12.Name = "optWinding1Setup12"
        Me.optWinding1Setup12.TabStop = True
        Me.optWinding1Setup12.UseVisualStyleBackColor = True
        '
        'optWinding1Setup13
        '
        resources.ApplyResources(Me.optWinding1Setup13, "optWinding1Setup13")
        Me.optWinding1Setup13.Name = "optWinding1Setup13"
        Me.optWinding1Setup13.TabStop = True
        Me.optWinding1Setup13.UseVisualStyleBackColor = True
        '
        'optWinding1Setup14
        '
        resources.ApplyResources(Me.optWinding1Setup14, "optWinding1Setup14")
        Me.optWinding1Setup14.Name = "optWinding1Setup14"
        Me.optWinding1Setup14.TabStop = True
        Me.optWinding1Setup14.UseVisualStyleBackColor = True
        '
        'optWinding1Setup15
        '
        resources.ApplyResources(Me.optWinding1Setup15, "optWinding1Setup15")
        Me.optWinding1Setup15.Name = "optWinding1Setup15"
        Me.optWinding1Setup15.TabStop = True
        Me.optWinding1Setup15.UseVisualStyleBackColor = True
        '
        'optWinding1Setup16
        '
        resources.ApplyResources(Me.optWinding1Setup16, "optWinding1Setup16")
        Me.optWinding1Setup16.Name = "optWinding1Setup16"
        Me.optWinding1Setup16.TabStop = True
        Me.optWinding1Setup16.UseVisualStyleBackColor = True
        '
        'optWinding1Setup11
        '
        resources.ApplyResources(Me.optWinding1Setup11, "optWinding1Setup11")
        Me.optWinding1Setup11.Name = "optWinding1Setup11"
        Me.optWinding1Setup11.TabStop = True
        Me.optWinding1Setup11.UseVisualStyleBackColor = True
        '
        'optWinding1Setup10
        '
        resources.ApplyResources(Me.optWinding1Setup10, "optWinding1Setup10")
        Me.optWinding1Setup10.Name = "optWinding1Setup10"
        Me.optWinding1Setup10.TabStop = True
        Me.optWinding1Setup10.UseVisualStyleBackColor = True
        '
        'optWinding1Setup2
        '
        resources.ApplyResources(Me.optWinding1Setup2, "optWinding1Setup2")
        Me.optWinding1Setup2.Name = "optWinding1Setup2"
        Me.optWinding1Setup2.TabStop = True
        Me.optWinding1Setup2.UseVisualStyleBackColor = True
        '
        'optWinding1Setup3
        '
        resources.ApplyResources(Me.optWinding1Setup3, "optWinding1Setup3")
        Me.optWinding1Setup3.Name = "optWinding1Setup3"
        Me.optWinding1Setup3.TabStop = True
        Me.optWinding1Setup3.UseVisualStyleBackColor = True
        '
        'optWinding1Setup4
        '
        resources.ApplyResources(Me.optWinding1Setup4, "optWinding1Setup4")
        Me.optWinding1Setup4.Name = "optWinding1Setup4"
        Me.optWinding1Setup4.TabStop = True
        Me.optWinding1Setup4.UseVisualStyleBackColor = True
        '
        'optWinding1Setup5
        '
        resources.ApplyResources(Me.optWinding1Setup5, "optWinding1Setup5")
        Me.optWinding1Setup5.Name = "optWinding1Setup5"
        Me.optWinding1Setup5.TabStop = True
        Me.optWinding1Setup5.UseVisualStyleBackColor = True
        '
        'optWinding1Setup6
        '
        resources.ApplyResources(Me.optWinding1Setup6, "optWinding1Setup6")
        Me.optWinding1Setup6.Name = "optWinding1Setup6"
        Me.optWinding1Setup6.TabStop = True
        Me.optWinding1Setup6.UseVisualStyleBackColor = True
        '
        'optWinding1Setup7
        '
        resources.ApplyResources(Me.optWinding1Setup7, "optWinding1Setup7")
        Me.optWinding1Setup7.Name = "optWinding1Setup7"
        Me.optWinding1Setup7.TabStop = True
        Me.optWinding1Setup7.UseVisualStyleBackColor = True
        '
        'optWinding1Setup8
        '
        resources.ApplyResources(Me.optWinding1Setup8, "optWinding1Setup8")
        Me.optWinding1Setup8.Name = "optWinding1Setup8"
        Me.optWinding1Setup8.TabStop = True
        Me.optWinding1Setup8.UseVisualStyleBackColor = True
        '
        'optWinding1Setup9
        '
        resources.ApplyResources(Me.optWinding1Setup9, "optWinding1Setup9")
        Me.optWinding1Setup9.Name = "optWinding1Setup9"
        Me.optWinding1Setup9.TabStop = True
        Me.optWinding1Setup9.UseVisualStyleBackColor = True
        '
        'optWinding1Setup1
        '
        resources.ApplyResources(Me.optWinding1Setup1, "optWinding1Setup1")
        Me.optWinding1Setup1.Name = "optWinding1Setup1"
        Me.optWinding1Setup1.TabStop = True
        Me.optWinding1Setup1.UseVisualStyleBackColor = True
        '
        'uiPriGrp1
        '
        resources.ApplyResources(Me.uiPriGrp1, "uiPriGrp1")
        Me.uiPriGrp1.Controls.Add(Me.optWinding1Delta)
        Me.uiPriGrp1.Controls.Add(Me.optWinding1Wye)
        Me.uiPriGrp1.Controls.Add(Me.optWinding1Disabled)
        Me.uiPriGrp1.Name = "uiPriGrp1"
        Me.uiPriGrp1.TabStop = False
        '
        'optWinding1Delta
        '
        resources.ApplyResources(Me.optWinding1Delta, "optWinding1Delta")
        Me.optWinding1Delta.Name = "optWinding1Delta"
        Me.optWinding1Delta.TabStop = True
        Me.optWinding1Delta.UseVisualStyleBackColor = True
        '
        'optWinding1Wye
        '
        resources.ApplyResources(Me.optWinding1Wye, "optWinding1Wye")
        Me.optWinding1Wye.Name = "optWinding1Wye"
        Me.optWinding1Wye.TabStop = True
        Me.optWinding1Wye.UseVisualStyleBackColor = True
        '
        'optWinding1Disabled
        '
        resources.ApplyResources(Me.optWinding1Disabled, "optWinding1Disabled")
        Me.optWinding1Disabled.Name = "optWinding1Disabled"
        Me.optWinding1Disabled.TabStop = True
        Me.optWinding1Disabled.UseVisualStyleBackColor = True
        '
        'uiSetupGrp2
        '
        resources.ApplyResources(Me.uiSetupGrp2, "uiSetupGrp2")
        Me.uiSetupGrp2.Controls.Add(Me.uiPriGrp2)
        Me.uiSetupGrp2.Controls.Add(Me.uiSecGrp2)
        Me.uiSetupGrp2.Name = "uiSetupGrp2"
        Me.uiSetupGrp2.TabStop = False
        '
        'uiPriGrp2
        '
        resources.ApplyResources(Me.uiPriGrp2, "uiPriGrp2")
        Me.uiPriGrp2.Controls.Add(Me.optWinding2Delta)
        Me.uiPriGrp2.Controls.Add(Me.optWinding2Wye)
        Me.uiPriGrp2.Controls.Add(Me.optWinding2Disabled)
        Me.uiPriGrp2.Name = "uiPriGrp2"
        Me.uiPriGrp2.TabStop = False
        '
        'optWinding2Delta
        '
        resources.ApplyResources(Me.optWinding2Delta, "optWinding2Delta")
        Me.optWinding2Delta.Name = "optWinding2Delta"
        Me.optWinding2Delta.TabStop = True
        Me.optWinding2Delta.UseVisualStyleBackColor = True
        '
        'optWinding2Wye
        '
        resources.ApplyResources(Me.optWinding2Wye, "optWinding2Wye")
        Me.optWinding2Wye.Name = "optWinding2Wye"
        Me.optWinding2Wye.TabStop = True
        Me.optWinding2Wye.UseVisualStyleBackColor = True
        '
        'optWinding2Disabled
        '
        resources.ApplyResources(Me.optWinding2Disabled, "optWinding2Disabled")
        Me.optWinding2Disabled.Name = "optWinding2Disabled"
        Me.optWinding2Disabled.TabStop = True
        Me.optWinding2Disabled.UseVisualStyleBackColor = True
        '
        'uiSecGrp2
        '
        resources.ApplyResources(Me.uiSecGrp2, "uiSecGrp2")
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup18)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup19)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup20)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup21)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup26)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup25)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup24)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup23)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup22)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup17)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup12)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup13)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup14)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup15)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup16)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup11)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup10)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup2)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup3)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup4)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup5)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup6)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup7)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup8)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup9)
        Me.uiSecGrp2.Controls.Add(Me.optWinding2Setup1)
        Me.uiSecGrp2.Name = "uiSecGrp2"
        Me.uiSecGrp2.TabStop = False
        '
        'optWinding2Setup18
        '
        resources.ApplyResources(Me.optWinding2Setup18, "optWinding2Setup18")
        Me.optWinding2Setup18.Name = "optWinding2Setup18"
        Me.optWinding2Setup18.TabStop = True
        Me.optWinding2Setup18.UseVisualStyleBackColor = True
        '
        'optWinding2Setup19
        '
        resources.ApplyResources(Me.optWinding2Setup19, "optWinding2Setup19")
        Me.optWinding2Setup19.Name = "optWinding2Setup19"
        Me.optWinding2Setup19.TabStop = True
        Me.optWinding2Setup19.UseVisualStyleBackColor = True
        '
        'optWinding2Setup20
        '
        resources.ApplyResources(Me.optWinding2Setup20, "optWinding2Setup20")
        Me.optWinding2Setup20.Name = "optWinding2Setup20"
        Me.optWinding2Setup20.TabStop = True
        Me.optWinding2Setup20.UseVisualStyleBackColor = True
        '
        'optWinding2Setup21
        '
        resources.ApplyResources(Me.optWinding2Setup21, "optWinding2Setup21")
        Me.optWinding2Setup21.Name = "optWinding2Setup21"
        Me.optWinding2Setup21.TabStop = True
        Me.optWinding2Setup21.UseVisualStyleBackColor = True
        '
        'optWinding2Setup26
        '
        resources.ApplyResources(Me.optWinding2Setup26, "optWinding2Setup26")
        Me.optWinding2Setup26.Name = "optWinding2Setup26"
        Me.optWinding2Setup26.TabStop = True
        Me.optWinding2Setup26.UseVisualStyleBackColor = True
        '
        'optWinding2Setup25
        '
        resources.ApplyResources(Me.optWinding2Setup25, "optWinding2Setup25")
        Me.optWinding2Setup25.Name = "optWinding2Setup25"
        Me.optWinding2Setup25.TabStop = True
        Me.optWinding2Setup25.UseVisualStyleBackColor = True
        '
        'optWinding2Setup24
        '
        resources.ApplyResources(Me.optWinding2Setup24, "optWinding2Setup24")
        Me.optWinding2Setup24.Name = "optWinding2Setup24"
        Me.optWinding2Setup24.TabStop = True
        Me.optWinding2Setup24.UseVisualStyleBackColor = True
        '
        'optWinding2Setup23
        '
        resources.ApplyResources(Me.optWinding2Setup23, "optWinding2Setup23")
        Me.optWinding2Setup23.Name = "optWinding2Setup23"
        Me.optWinding2Setup23.TabStop = True
        Me.optWinding2Setup23.UseVisualStyleBackColor = True
        '
        'optWinding2Setup22
        '
        resources.ApplyResources(Me.optWinding2Setup22, "optWinding2Setup22")
        Me.optWinding2Setup22.Name = "optWinding2Setup22"
        Me.optWinding2Setup22.TabStop = True
        Me.optWinding2Setup22.UseVisualStyleBackColor = True
        '
        'optWinding2Setup17
        '
        resources.ApplyResources(Me.optWinding2Setup17, "optWinding2Setup17")
        Me.optWinding2Setup17.Name = "optWinding2Setup17"
        Me.optWinding2Setup17.TabStop = True
        Me.optWinding2Setup17.UseVisualStyleBackColor = True
        '
        'optWinding2Setup12
        '
        resources.ApplyResources(Me.optWinding2Setup12, "optWinding2Setup12")
        Me.optWinding2Setup12.Name = "optWinding2Setup12"
        Me.optWinding2Setup12.TabStop = True
        Me.optWinding2Setup12.UseVisualStyleBackColor = True
        '
        'optWinding2Setup13
        '
        resources.ApplyResources(Me.optWinding2Setup13, "optWinding2Setup13")
        Me.optWinding2Setup13.Name = "optWinding2Setup13"
        Me.optWinding2Setup13.TabStop = True
        Me.optWinding2Setup13.UseVisualStyleBackColor = True
        '
        'optWinding2Setup14
        '
        resources.ApplyResources(Me.optWinding2Setup14, "optWinding2Setup14")
        Me.optWinding2Setup14.Name = "optWinding2Setup14"
        Me.optWinding2Setup14.TabStop = True
        Me.optWinding2Setup14.UseVisualStyleBackColor = True
        '
        'optWinding2Setup15
        '
        resources.ApplyResources(Me.optWinding2Setup15, "optWinding2Setup15")
        Me.optWinding2Setup15.Name = "optWinding2Setup15"
        Me.optWinding2Setup15.TabStop = True
        Me.optWinding2Setup15.UseVisualStyleBackColor = True
        '
        'optWinding2Setup16
        '
        resources.ApplyResources(Me.optWinding2Setup16, "optWinding2Setup16")
        Me.optWinding2Setup16.Name = "optWinding2Setup16"
        Me.optWinding2Setup16.TabStop = True
        Me.optWinding2Setup16.UseVisualStyleBackColor = True
        '
        'optWinding2Setup11
        '
        resources.ApplyResources(Me.optWinding2Setup11, "optWinding2Setup11")
        Me.optWinding2Setup11.Name = "optWinding2Setup11"
        Me.optWinding2Setup11.TabStop = True
        Me.optWinding2Setup11.UseVisualStyleBackColor = True
        '
        'optWinding2Setup10
        '
        resources.ApplyResources(Me.optWinding2Setup10, "optWinding2Setup10")
        Me.optWinding2Setup10.Name = "optWinding2Setup10"
        Me.optWinding2Setup10.TabStop = True
        Me.optWinding2Setup10.UseVisualStyleBackColor = True
        '
        'optWinding2Setup2
        '
        resources.ApplyResources(Me.optWinding2Setup2, "optWinding2Setup2")
        Me.optWinding2Setup2.Name = "optWinding2Setup2"
        Me.optWinding2Setup2.TabStop = True
        Me.optWinding2Setup2.UseVisualStyleBackColor = True
        '
        'optWinding2Setup3
        '
        resources.ApplyResources(Me.optWinding2Setup3, "optWinding2Setup3")
        Me.optWinding2Setup3.Name = "optWinding2Setup3"
        Me.optWinding2Setup3.TabStop = True
        Me.optWinding2Setup3.UseVisualStyleBackColor = True
        '
        'optWinding2Setup4
        '
        resources.ApplyResources(Me.optWinding2Setup4, "optWinding2Setup4")
        Me.optWinding2Setup4.Name = "optWinding2Setup4"
        Me.optWinding2Setup4.TabStop = True
        Me.optWinding2Setup4.UseVisualStyleBackColor = True
        '
        'optWinding2Setup5
        '
        resources.ApplyResources(Me.optWinding2Setup5, "optWinding2Setup5")
        Me.optWinding2Setup5.Name = "optWinding2Setup5"
        Me.optWinding2Setup5.TabStop = True
        Me.optWinding2Setup5.UseVisualStyleBackColor = True
        '
        'optWinding2Setup6
        '
        resources.ApplyResources(Me.optWinding2Setup6, "optWinding2Setup6")
        Me.optWinding2Setup6.Name = "optWinding2Setup6"
        Me.optWinding2Setup6.TabStop = True
        Me.optWinding2Setup6.UseVisualStyleBackColor = True
        '
        'optWinding2Setup7
        '
        resources.ApplyResources(Me.optWinding2Setup7, "optWinding2Setup7")
        Me.optWinding2Setup7.Name = "optWinding2Setup7"
        Me.optWinding2Setup7.TabStop = True
        Me.optWinding2Setup7.UseVisualStyleBackColor = True
        '
        'optWinding2Setup8
        '
        resources.ApplyResources(Me.optWinding2Setup8, "optWinding2Setup8")
        Me.optWinding2Setup8.Name = "optWinding2Setup8"
        Me.optWinding2Setup8.TabStop = True
        Me.optWinding2Setup8.UseVisualStyleBackColor = True
        '
        'optWinding2Setup9
        '
        resources.ApplyResources(Me.optWinding2Setup9, "optWinding2Setup9")
        Me.optWinding2Setup9.Name = "optWinding2Setup9"
        Me.optWinding2Setup9.TabStop = True
        Me.optWinding2Setup9.UseVisualStyleBackColor = True
        '
        'optWinding2Setup1
        '
        resources.ApplyResources(Me.optWinding2Setup1, "optWinding2Setup1")
        Me.optWinding2Setup1.Name = "optWinding2Setup1"
        Me.optWinding2Setup1.TabStop = True
        Me.optWinding2Setup1.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Controls.Add(Me.lblIECString)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'lblIECString
        '
        resources.ApplyResources(Me.lblIECString, "lblIECString")
        Me.lblIECString.Name = "lblIECString"
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        resources.ApplyResources(Me.btnClear, "btnClear")
        Me.btnClear.Name = "btnClear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'uiSetup1Graphic
        '
        resources.ApplyResources(Me.uiSetup1Graphic, "uiSetup1Graphic")
        Me.uiSetup1Graphic.Name = "uiSetup1Graphic"
        '
        'uiSetup2Graphic
        '
        resources.ApplyResources(Me.uiSetup2Graphic, "uiSetup2Graphic")
        Me.uiSetup2Graphic.Name = "uiSetup2Graphic"
        '
        'uiImages
        '
        Me.uiImages.ImageStream = CType(resources.GetObject("uiImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.uiImages.TransparentColor = System.Drawing.Color.Transparent
        Me.uiImages.Images.SetKeyName(0, "blank")
        Me.uiImages.Images.SetKeyName(1, "D0")
        Me.uiImages.Images.SetKeyName(2, "d1")
        Me.uiImages.Images.SetKeyName(3, "d2")
        Me.uiImages.Images.SetKeyName(4, "d4")
        Me.uiImages.Images.SetKeyName(5, "d5")
        Me.uiImages.Images.SetKeyName(6, "d6")
        Me.uiImages.Images.SetKeyName(7, "d7")
        Me.uiImages.Images.SetKeyName(8, "d8")
        Me.uiImages.Images.SetKeyName(9, "d10")
        Me.uiImages.Images.SetKeyName(10, "d11")
        Me.uiImages.Images.SetKeyName(11, "Y0")
        Me.uiImages.Images.SetKeyName(12, "y1")
        Me.uiImages.Images.SetKeyName(13, "y5")
        Me.uiImages.Images.SetKeyName(14, "y6")
        Me.uiImages.Images.SetKeyName(15, "y7")
        Me.uiImages.Images.SetKeyName(16, "y11")
        Me.uiImages.Images.SetKeyName(17, "z0")
        Me.uiImages.Images.SetKeyName(18, "z1")
        Me.uiImages.Images.SetKeyName(19, "z2")
        Me.uiImages.Images.SetKeyName(20, "z4")
        Me.uiImages.Images.SetKeyName(21, "z5")
        Me.uiImages.Images.SetKeyName(22, "z6")
        Me.uiImages.Images.SetKeyName(23, "z7")
        Me.uiImages.Images.SetKeyName(24, "z8")
        Me.uiImages.Images.SetKeyName(25, "z10")
        Me.uiImages.Images.SetKeyName(26, "z11")
        '
        'IECSetup
        '
        Me.AcceptButton = Me.btnSave
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.uiSetup2Graphic)
        Me.Controls.Add(Me.uiSetup1Graphic)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.uiSetupGrp2)
        Me.Controls.Add(Me.uiSetupGrp1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IECSetup"
        Me.ShowIcon = False
        Me.uiSetupGrp1.ResumeLayout(False)
        Me.uiSetupGrp1.PerformLayout()
        Me.uiSecGrp1.ResumeLayout(False)
        Me.uiSecGrp1.PerformLayout()
        Me.uiPriGrp1.ResumeLayout(False)
        Me.uiPriGrp1.PerformLayout()
        Me.uiSetupGrp2.ResumeLayout(False)
        Me.uiSetupGrp2.PerformLayout()
        Me.uiPriGrp2.ResumeLayout(False)
        Me.uiPriGrp2.PerformLayout()
        Me.uiSecGrp2.ResumeLayout(False)
        Me.uiSecGrp2.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiSetupGrp1 As System.Windows.Forms.GroupBox
    Friend WithEvents uiSecGrp1 As System.Windows.Forms.GroupBox
    Friend WithEvents uiPriGrp1 As System.Windows.Forms.GroupBox
    Friend WithEvents uiSetupGrp2 As System.Windows.Forms.GroupBox
    Friend WithEvents optWinding1Setup1 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup18 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup19 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup20 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup21 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup26 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup25 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup24 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup23 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup22 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup17 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup12 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup13 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup14 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup15 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup16 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup11 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup10 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup2 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup3 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup4 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup5 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup6 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup7 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup8 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Setup9 As System.Windows.Forms.RadioButton
    Friend WithEvents uiSecGrp2 As System.Windows.Forms.GroupBox
    Friend WithEvents optWinding2Setup18 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup19 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup20 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup21 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup26 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup25 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup24 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup23 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup22 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup17 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup12 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup13 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup14 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup15 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup16 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup11 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup10 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup2 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup3 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup4 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup5 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup6 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup7 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup8 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup9 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Setup1 As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Delta As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Wye As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding1Disabled As System.Windows.Forms.RadioButton
    Friend WithEvents uiPriGrp2 As System.Windows.Forms.GroupBox
    Friend WithEvents optWinding2Delta As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Wye As System.Windows.Forms.RadioButton
    Friend WithEvents optWinding2Disabled As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblIECString As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents uiSetup1Graphic As System.Windows.Forms.Label
    Friend WithEvents uiSetup2Graphic As System.Windows.Forms.Label
    Friend WithEvents uiImages As System.Windows.Forms.ImageList
End Class
