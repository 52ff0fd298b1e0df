Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _67NView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerResizingGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ui67N_IG = New Basler.IXSATRO.CustomControls.BinaryCheckBox()
        Me.ui67N_V = New Basler.IXSATRO.CustomControls.BinaryCheckBox()
        Me.ui67N_Q = New Basler.IXSATRO.CustomControls.BinaryCheckBox()
        Me.ui67N_ZeroSequenceModes = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui67N_V0IN = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.ui67N_VXIG = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.ui67N_VXIN = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.ui67N_V0IG = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.BaslerResizingGroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ui67N_ZeroSequenceModes.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = System.Drawing.Color.White
        Me.uiToolTipController.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.uiToolTipController.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.uiToolTipController.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.uiToolTipController.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.uiToolTipController.AppearanceTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiTitle
        '
        Me.uiTitle.AutoSize = True
        Me.uiTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(123, 20)
        Me.uiTitle.TabIndex = 0
        Me.uiTitle.Text = "<Polarization>"
        '
        'BaslerResizingGroupBox1
        '
        Me.BaslerResizingGroupBox1.AutoSize = True
        Me.BaslerResizingGroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BaslerResizingGroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.ui67N_ZeroSequenceModes)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerResizingGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaslerResizingGroupBox1.Location = New System.Drawing.Point(12, 40)
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.Size = New System.Drawing.Size(250, 275)
        Me.BaslerResizingGroupBox1.TabIndex = 1
        Me.BaslerResizingGroupBox1.TabStop = False
        Me.BaslerResizingGroupBox1.Text = "67N Polarization Method(s)"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.ui67N_IG, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ui67N_V, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ui67N_Q, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 21)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(238, 72)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'ui67N_IG
        '
        Me.ui67N_IG.AutoSize = True
        Me.ui67N_IG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui67N_IG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui67N_IG.Location = New System.Drawing.Point(3, 3)
        Me.ui67N_IG.Name = "ui67N_IG"
        Me.ui67N_IG.OldState = False
        Me.ui67N_IG.Size = New System.Drawing.Size(232, 18)
        Me.ui67N_IG.TabIndex = 0
        Me.ui67N_IG.Text = "<Zero Sequence Current Polarization (IG)>"
        Me.ui67N_IG.UseVisualStyleBackColor = True
        '
        'ui67N_V
        '
        Me.ui67N_V.AutoSize = True
        Me.ui67N_V.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui67N_V.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui67N_V.Location = New System.Drawing.Point(3, 51)
        Me.ui67N_V.Name = "ui67N_V"
        Me.ui67N_V.OldState = False
        Me.ui67N_V.Size = New System.Drawing.Size(191, 18)
        Me.ui67N_V.TabIndex = 2
        Me.ui67N_V.Text = "<Zero Sequence Polarization (V)>"
        Me.ui67N_V.UseVisualStyleBackColor = True
        '
        'ui67N_Q
        '
        Me.ui67N_Q.AutoSize = True
        Me.ui67N_Q.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui67N_Q.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui67N_Q.Location = New System.Drawing.Point(3, 27)
        Me.ui67N_Q.Name = "ui67N_Q"
        Me.ui67N_Q.OldState = False
        Me.ui67N_Q.Size = New System.Drawing.Size(213, 18)
        Me.ui67N_Q.TabIndex = 1
        Me.ui67N_Q.Text = "<Negative Sequence Polarization (Q)>"
        Me.ui67N_Q.UseVisualStyleBackColor = True
        '
        'ui67N_ZeroSequenceModes
        '
        Me.ui67N_ZeroSequenceModes.AutoSize = True
        Me.ui67N_ZeroSequenceModes.Controls.Add(Me.ui67N_VXIG)
        Me.ui67N_ZeroSequenceModes.Controls.Add(Me.ui67N_V0IN)
        Me.ui67N_ZeroSequenceModes.Controls.Add(Me.ui67N_VXIN)
        Me.ui67N_ZeroSequenceModes.Controls.Add(Me.ui67N_V0IG)
        Me.ui67N_ZeroSequenceModes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui67N_ZeroSequenceModes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui67N_ZeroSequenceModes.Location = New System.Drawing.Point(20, 116)
        Me.ui67N_ZeroSequenceModes.Name = "ui67N_ZeroSequenceModes"
        Me.ui67N_ZeroSequenceModes.Size = New System.Drawing.Size(162, 138)
        Me.ui67N_ZeroSequenceModes.TabIndex = 3
        Me.ui67N_ZeroSequenceModes.TabStop = False
        Me.ui67N_ZeroSequenceModes.Text = "<Zero Sequence Group>"
        '
        'ui67N_V0IN
        '
        Me.ui67N_V0IN.AutoSize = True
        Me.ui67N_V0IN.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Passive
        Me.ui67N_V0IN.Description = Nothing
        Me.ui67N_V0IN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui67N_V0IN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui67N_V0IN.Location = New System.Drawing.Point(36, 27)
        Me.ui67N_V0IN.Name = "ui67N_V0IN"
        Me.ui67N_V0IN.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Horizontal
        Me.ui67N_V0IN.Size = New System.Drawing.Size(67, 18)
        Me.ui67N_V0IN.TabIndex = 0
        Me.ui67N_V0IN.TabStop = True
        Me.ui67N_V0IN.Text = "<V0IN>"
        Me.ui67N_V0IN.UseVisualStyleBackColor = True
        '
        'ui67N_VXIG
        '
        Me.ui67N_VXIG.AutoSize = True
        Me.ui67N_VXIG.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Passive
        Me.ui67N_VXIG.Description = Nothing
        Me.ui67N_VXIG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui67N_VXIG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui67N_VXIG.Location = New System.Drawing.Point(36, 99)
        Me.ui67N_VXIG.Name = "ui67N_VXIG"
        Me.ui67N_VXIG.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Horizontal
        Me.ui67N_VXIG.Size = New System.Drawing.Size(68, 18)
        Me.ui67N_VXIG.TabIndex = 3
        Me.ui67N_VXIG.TabStop = True
        Me.ui67N_VXIG.Tag = ""
        Me.ui67N_VXIG.Text = "<VXIG>"
        Me.ui67N_VXIG.UseVisualStyleBackColor = True
        '
        'ui67N_VXIN
        '
        Me.ui67N_VXIN.AutoSize = True
        Me.ui67N_VXIN.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Passive
        Me.ui67N_VXIN.Description = Nothing
        Me.ui67N_VXIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui67N_VXIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui67N_VXIN.Location = New System.Drawing.Point(35, 75)
        Me.ui67N_VXIN.Name = "ui67N_VXIN"
        Me.ui67N_VXIN.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Horizontal
        Me.ui67N_VXIN.Size = New System.Drawing.Size(68, 18)
        Me.ui67N_VXIN.TabIndex = 2
        Me.ui67N_VXIN.TabStop = True
        Me.ui67N_VXIN.Text = "<VXIN>"
        Me.ui67N_VXIN.UseVisualStyleBackColor = True
        '
        'ui67N_V0IG
        '
        Me.ui67N_V0IG.AutoSize = True
        Me.ui67N_V0IG.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Passive
        Me.ui67N_V0IG.Description = Nothing
        Me.ui67N_V0IG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ui67N_V0IG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui67N_V0IG.Location = New System.Drawing.Point(36, 51)
        Me.ui67N_V0IG.Name = "ui67N_V0IG"
        Me.ui67N_V0IG.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Horizontal
        Me.ui67N_V0IG.Size = New System.Drawing.Size(67, 18)
        Me.ui67N_V0IG.TabIndex = 1
        Me.ui67N_V0IG.TabStop = True
        Me.ui67N_V0IG.Text = "<V0IG>"
        Me.ui67N_V0IG.UseVisualStyleBackColor = True
        '
        '_67NView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(642, 322)
        Me.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "_67NView"
        Me.TabText = "<_67NView>"
        Me.Text = "<_67NView>"
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.BaslerResizingGroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ui67N_ZeroSequenceModes.ResumeLayout(False)
        Me.ui67N_ZeroSequenceModes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents BaslerResizingGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui67N_VXIG As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents ui67N_VXIN As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents ui67N_V0IG As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents ui67N_V0IN As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents ui67N_ZeroSequenceModes As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui67N_V As Basler.IXSATRO.CustomControls.BinaryCheckBox
    Friend WithEvents ui67N_Q As Basler.IXSATRO.CustomControls.BinaryCheckBox
    Friend WithEvents ui67N_IG As Basler.IXSATRO.CustomControls.BinaryCheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel

End Class
