<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnalysisOptionsView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnalysisOptionsView))
        Me.uiOK = New System.Windows.Forms.Button()
        Me.uiCancel = New System.Windows.Forms.Button()
        Me.uiOptionTab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.uiCursorsEnable = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiGphCount = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.uiDTMix = New System.Windows.Forms.RadioButton()
        Me.uiDTTile3 = New System.Windows.Forms.RadioButton()
        Me.uiDTTile2 = New System.Windows.Forms.RadioButton()
        Me.uiDTStack = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.uiSyncGraphScrolling = New System.Windows.Forms.CheckBox()
        Me.uiAutoSize = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.uiGphHeight = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiHistoryDuration = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.uiPollRate = New System.Windows.Forms.ComboBox()
        Me.uiOptionTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        Me.uiOK.UseVisualStyleBackColor = True
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uiOptionTab
        '
        resources.ApplyResources(Me.uiOptionTab, "uiOptionTab")
        Me.uiOptionTab.Controls.Add(Me.TabPage1)
        Me.uiOptionTab.Controls.Add(Me.TabPage2)
        Me.uiOptionTab.Name = "uiOptionTab"
        Me.uiOptionTab.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.uiCursorsEnable)
        Me.TabPage1.Controls.Add(Me.uiGphCount)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'uiCursorsEnable
        '
        resources.ApplyResources(Me.uiCursorsEnable, "uiCursorsEnable")
        Me.uiCursorsEnable.Name = "uiCursorsEnable"
        Me.uiCursorsEnable.OldState = False
        Me.uiCursorsEnable.UseVisualStyleBackColor = True
        '
        'uiGphCount
        '
        Me.uiGphCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiGphCount.FormattingEnabled = True
        resources.ApplyResources(Me.uiGphCount, "uiGphCount")
        Me.uiGphCount.Name = "uiGphCount"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.uiDTMix)
        Me.GroupBox2.Controls.Add(Me.uiDTTile3)
        Me.GroupBox2.Controls.Add(Me.uiDTTile2)
        Me.GroupBox2.Controls.Add(Me.uiDTStack)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'uiDTMix
        '
        resources.ApplyResources(Me.uiDTMix, "uiDTMix")
        Me.uiDTMix.Name = "uiDTMix"
        Me.uiDTMix.TabStop = True
        Me.uiDTMix.Tag = "3"
        Me.uiDTMix.UseVisualStyleBackColor = True
        '
        'uiDTTile3
        '
        resources.ApplyResources(Me.uiDTTile3, "uiDTTile3")
        Me.uiDTTile3.Name = "uiDTTile3"
        Me.uiDTTile3.TabStop = True
        Me.uiDTTile3.Tag = "2"
        Me.uiDTTile3.UseVisualStyleBackColor = True
        '
        'uiDTTile2
        '
        resources.ApplyResources(Me.uiDTTile2, "uiDTTile2")
        Me.uiDTTile2.Name = "uiDTTile2"
        Me.uiDTTile2.TabStop = True
        Me.uiDTTile2.Tag = "1"
        Me.uiDTTile2.UseVisualStyleBackColor = True
        '
        'uiDTStack
        '
        resources.ApplyResources(Me.uiDTStack, "uiDTStack")
        Me.uiDTStack.Name = "uiDTStack"
        Me.uiDTStack.TabStop = True
        Me.uiDTStack.Tag = "0"
        Me.uiDTStack.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.uiSyncGraphScrolling)
        Me.TabPage2.Controls.Add(Me.uiAutoSize)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.uiGphHeight)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.uiHistoryDuration)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.uiPollRate)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'uiSyncGraphScrolling
        '
        resources.ApplyResources(Me.uiSyncGraphScrolling, "uiSyncGraphScrolling")
        Me.uiSyncGraphScrolling.Checked = True
        Me.uiSyncGraphScrolling.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uiSyncGraphScrolling.Name = "uiSyncGraphScrolling"
        Me.uiSyncGraphScrolling.UseVisualStyleBackColor = True
        '
        'uiAutoSize
        '
        resources.ApplyResources(Me.uiAutoSize, "uiAutoSize")
        Me.uiAutoSize.Name = "uiAutoSize"
        Me.uiAutoSize.OldState = False
        Me.uiAutoSize.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'uiGphHeight
        '
        resources.ApplyResources(Me.uiGphHeight, "uiGphHeight")
        Me.uiGphHeight.Name = "uiGphHeight"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiHistoryDuration
        '
        Me.uiHistoryDuration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiHistoryDuration.FormattingEnabled = True
        resources.ApplyResources(Me.uiHistoryDuration, "uiHistoryDuration")
        Me.uiHistoryDuration.Name = "uiHistoryDuration"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'uiPollRate
        '
        Me.uiPollRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiPollRate.FormattingEnabled = True
        resources.ApplyResources(Me.uiPollRate, "uiPollRate")
        Me.uiPollRate.Name = "uiPollRate"
        '
        'AnalysisOptionsView
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiOptionTab)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "AnalysisOptionsView"
        Me.uiOptionTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents uiOK As System.Windows.Forms.Button
    Private WithEvents uiCancel As System.Windows.Forms.Button
    Friend WithEvents uiOptionTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents uiDTMix As System.Windows.Forms.RadioButton
    Private WithEvents uiDTTile3 As System.Windows.Forms.RadioButton
    Private WithEvents uiDTTile2 As System.Windows.Forms.RadioButton
    Private WithEvents uiDTStack As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents uiHistoryDuration As System.Windows.Forms.ComboBox
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents uiPollRate As System.Windows.Forms.ComboBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents uiGphHeight As System.Windows.Forms.TextBox
    Private WithEvents uiGphCount As System.Windows.Forms.ComboBox
    Private WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uiAutoSize As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiCursorsEnable As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Private WithEvents uiSyncGraphScrolling As System.Windows.Forms.CheckBox
End Class
