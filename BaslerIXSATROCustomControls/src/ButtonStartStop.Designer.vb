Option Strict On
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ButtonStartStop
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonStartStop))
        Me.uibtnStartStop = New System.Windows.Forms.Button()
        Me.imgStartStop = New System.Windows.Forms.ImageList(Me.components)
        Me.uiStatus = New System.Windows.Forms.Button()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uibtnStartStop
        '
        Me.uibtnStartStop.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.uibtnStartStop, "uibtnStartStop")
        Me.uibtnStartStop.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.uibtnStartStop.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.uibtnStartStop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.uibtnStartStop.ImageList = Me.imgStartStop
        Me.uibtnStartStop.Name = "uibtnStartStop"
        Me.uibtnStartStop.UseVisualStyleBackColor = False
        '
        'imgStartStop
        '
        Me.imgStartStop.ImageStream = CType(resources.GetObject("imgStartStop.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgStartStop.TransparentColor = System.Drawing.Color.Transparent
        Me.imgStartStop.Images.SetKeyName(0, "computer stop.png")
        Me.imgStartStop.Images.SetKeyName(1, "computer start.png")
        '
        'uiStatus
        '
        resources.ApplyResources(Me.uiStatus, "uiStatus")
        Me.uiStatus.BackColor = System.Drawing.Color.Gainsboro
        Me.uiStatus.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.uiStatus.ForeColor = System.Drawing.Color.DimGray
        Me.uiStatus.Name = "uiStatus"
        Me.uiStatus.UseVisualStyleBackColor = False
        '
        'picLoading
        '
        resources.ApplyResources(Me.picLoading, "picLoading")
        Me.picLoading.Name = "picLoading"
        Me.picLoading.TabStop = False
        '
        'ButtonStartStop
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.picLoading)
        Me.Controls.Add(Me.uiStatus)
        Me.Controls.Add(Me.uibtnStartStop)
        Me.Name = "ButtonStartStop"
        Me.Tag = "0"
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uibtnStartStop As System.Windows.Forms.Button
    Friend WithEvents imgStartStop As System.Windows.Forms.ImageList
    Friend WithEvents uiStatus As System.Windows.Forms.Button
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox

End Class
