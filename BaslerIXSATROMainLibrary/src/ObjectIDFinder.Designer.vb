<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObjectIDFinder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ObjectIDFinder))
        Me.uiVerifyID = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiGetFromDatabase = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSelectedObjectID = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiObjectIDs = New Basler.IXSATRO.CustomControls.BaslerListBox()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.SuspendLayout()
        '
        'uiVerifyID
        '
        resources.ApplyResources(Me.uiVerifyID, "uiVerifyID")
        Me.uiVerifyID.Name = "uiVerifyID"
        Me.uiVerifyID.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiVerifyID.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiVerifyID.PromptOnClick = False
        Me.uiVerifyID.ShowFailureMessage = False
        Me.uiVerifyID.UseVisualStyleBackColor = True
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        Me.uiOK.UseVisualStyleBackColor = True
        '
        'uiGetFromDatabase
        '
        resources.ApplyResources(Me.uiGetFromDatabase, "uiGetFromDatabase")
        Me.uiGetFromDatabase.Name = "uiGetFromDatabase"
        Me.uiGetFromDatabase.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiGetFromDatabase.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiGetFromDatabase.PromptOnClick = False
        Me.uiGetFromDatabase.ShowFailureMessage = False
        Me.uiGetFromDatabase.UseVisualStyleBackColor = True
        '
        'uiSelectedObjectID
        '
        resources.ApplyResources(Me.uiSelectedObjectID, "uiSelectedObjectID")
        Me.uiSelectedObjectID.Description = ""
        Me.uiSelectedObjectID.DeviceData = ""
        Me.uiSelectedObjectID.IsValidObject = False
        Me.uiSelectedObjectID.Name = "uiSelectedObjectID"
        '
        'uiObjectIDs
        '
        resources.ApplyResources(Me.uiObjectIDs, "uiObjectIDs")
        Me.uiObjectIDs.FormattingEnabled = True
        Me.uiObjectIDs.Name = "uiObjectIDs"
        Me.uiObjectIDs.OldState = 0
        Me.uiObjectIDs.Sorted = True
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'ObjectIDFinder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.uiCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.uiObjectIDs)
        Me.Controls.Add(Me.uiSelectedObjectID)
        Me.Controls.Add(Me.uiGetFromDatabase)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiVerifyID)
        Me.MinimizeBox = False
        Me.Name = "ObjectIDFinder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiVerifyID As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiGetFromDatabase As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSelectedObjectID As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiObjectIDs As Basler.IXSATRO.CustomControls.BaslerListBox
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
End Class
