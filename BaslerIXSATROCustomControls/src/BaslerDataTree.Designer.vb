<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaslerDataTree
    Inherits DevExpress.XtraTreeList.TreeList

    'Control overrides dispose to clean up the component list.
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
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OptionsCustomization
        '
        Me.OptionsCustomization.AllowColumnMoving = False
        Me.OptionsCustomization.AllowColumnResizing = False
        Me.OptionsCustomization.AllowQuickHideColumns = False
        '
        'OptionsMenu
        '
        Me.OptionsMenu.EnableColumnMenu = False
        Me.OptionsMenu.EnableFooterMenu = False
        '
        'BaslerDataTree
        '
        Me.Size = New System.Drawing.Size(200, 200)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
