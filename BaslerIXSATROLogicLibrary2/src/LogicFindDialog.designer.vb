<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicFindDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicFindDialog))
        Me.uiSearchString = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiSearchLbl = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiFindNextBtn = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.SuspendLayout()
        '
        'uiSearchString
        '
        Me.uiSearchString.Description = ""
        Me.uiSearchString.DeviceData = ""
        Me.uiSearchString.IsValidObject = False
        resources.ApplyResources(Me.uiSearchString, "uiSearchString")
        Me.uiSearchString.Name = "uiSearchString"
        '
        'uiSearchLbl
        '
        resources.ApplyResources(Me.uiSearchLbl, "uiSearchLbl")
        Me.uiSearchLbl.Name = "uiSearchLbl"
        '
        'uiFindNextBtn
        '
        resources.ApplyResources(Me.uiFindNextBtn, "uiFindNextBtn")
        Me.uiFindNextBtn.Initialized = False
        Me.uiFindNextBtn.Name = "uiFindNextBtn"
        Me.uiFindNextBtn.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiFindNextBtn.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiFindNextBtn.PromptOnClick = False
        Me.uiFindNextBtn.ShowFailureMessage = False
        Me.uiFindNextBtn.UseVisualStyleBackColor = True
        '
        'LogicFindDialog
        '
        Me.AcceptButton = Me.uiFindNextBtn
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiFindNextBtn)
        Me.Controls.Add(Me.uiSearchLbl)
        Me.Controls.Add(Me.uiSearchString)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "LogicFindDialog"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiSearchString As CustomControls.BaslerTextBox
    Friend WithEvents uiSearchLbl As CustomControls.BaslerLabel
    Friend WithEvents uiFindNextBtn As CustomControls.BaslerButton
End Class
