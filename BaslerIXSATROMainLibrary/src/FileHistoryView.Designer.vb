<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileHistoryView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents UserName As System.Windows.Forms.ColumnHeader
    Friend WithEvents PCName As System.Windows.Forms.ColumnHeader
    Friend WithEvents DateAndTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents Comments As System.Windows.Forms.ColumnHeader
    Friend WithEvents uiHistoryList As System.Windows.Forms.ListView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileHistoryView))
        Me.uiHistoryList = New System.Windows.Forms.ListView()
        Me.DateAndTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UserName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PCName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Comments = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.SuspendLayout()
        '
        'uiHistoryList
        '
        resources.ApplyResources(Me.uiHistoryList, "uiHistoryList")
        Me.uiHistoryList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DateAndTime, Me.UserName, Me.PCName, Me.Comments})
        Me.uiHistoryList.Name = "uiHistoryList"
        Me.uiHistoryList.UseCompatibleStateImageBehavior = False
        Me.uiHistoryList.View = System.Windows.Forms.View.Details
        '
        'DateAndTime
        '
        resources.ApplyResources(Me.DateAndTime, "DateAndTime")
        '
        'UserName
        '
        resources.ApplyResources(Me.UserName, "UserName")
        '
        'PCName
        '
        resources.ApplyResources(Me.PCName, "PCName")
        '
        'Comments
        '
        resources.ApplyResources(Me.Comments, "Comments")
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        '
        'FileHistoryView
        '
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiClose
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiHistoryList)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FileHistoryView"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
End Class
