Partial Class LogicLibraryInfo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicLibraryInfo))
        Me.uiLogicName = New System.Windows.Forms.Label
        Me.uiInfo = New System.Windows.Forms.Button
        Me.uiView = New System.Windows.Forms.Button
        Me.uiSelect = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'uiLogicName
        '
        resources.ApplyResources(Me.uiLogicName, "uiLogicName")
        Me.uiLogicName.Name = "uiLogicName"
        '
        'uiInfo
        '
        resources.ApplyResources(Me.uiInfo, "uiInfo")
        Me.uiInfo.Name = "uiInfo"
        '
        'uiView
        '
        resources.ApplyResources(Me.uiView, "uiView")
        Me.uiView.Name = "uiView"
        '
        'uiSelect
        '
        resources.ApplyResources(Me.uiSelect, "uiSelect")
        Me.uiSelect.Name = "uiSelect"
        '
        'LogicLibraryInfo
        '
        Me.Controls.Add(Me.uiSelect)
        Me.Controls.Add(Me.uiView)
        Me.Controls.Add(Me.uiInfo)
        Me.Controls.Add(Me.uiLogicName)
        Me.Name = "LogicLibraryInfo"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiLogicName As System.Windows.Forms.Label
    Friend WithEvents uiInfo As System.Windows.Forms.Button
    Friend WithEvents uiView As System.Windows.Forms.Button
    Friend WithEvents uiSelect As System.Windows.Forms.Button

End Class
