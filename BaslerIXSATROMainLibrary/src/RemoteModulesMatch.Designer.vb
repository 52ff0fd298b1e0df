<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemoteModulesMatch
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemoteModulesMatch))
        Me.uiOnlineRemoteModules = New System.Windows.Forms.ListView()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel6 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel7 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel8 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel9 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel10 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel11 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel12 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel13 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel14 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel15 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel16 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel17 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel18 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel19 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.sNoOffline1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.mTypeOffline1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.locationOffline1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.locationOnline1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.mTypeOnline1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.sNoOnline1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.locationOffline2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.mTypeOffline2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.sNoOffline2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.locationOnline2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.mTypeOnline2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.sNoOnline2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiMatch1 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMatch2 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDone = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.SuspendLayout()
        '
        'uiOnlineRemoteModules
        '
        Me.uiOnlineRemoteModules.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uiOnlineRemoteModules.FullRowSelect = True
        Me.uiOnlineRemoteModules.HideSelection = False
        resources.ApplyResources(Me.uiOnlineRemoteModules, "uiOnlineRemoteModules")
        Me.uiOnlineRemoteModules.MultiSelect = False
        Me.uiOnlineRemoteModules.Name = "uiOnlineRemoteModules"
        Me.uiOnlineRemoteModules.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.uiOnlineRemoteModules.UseCompatibleStateImageBehavior = False
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'BaslerLabel5
        '
        resources.ApplyResources(Me.BaslerLabel5, "BaslerLabel5")
        Me.BaslerLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel5.Name = "BaslerLabel5"
        '
        'BaslerLabel6
        '
        resources.ApplyResources(Me.BaslerLabel6, "BaslerLabel6")
        Me.BaslerLabel6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel6.Name = "BaslerLabel6"
        '
        'BaslerLabel7
        '
        resources.ApplyResources(Me.BaslerLabel7, "BaslerLabel7")
        Me.BaslerLabel7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel7.Name = "BaslerLabel7"
        '
        'BaslerLabel8
        '
        resources.ApplyResources(Me.BaslerLabel8, "BaslerLabel8")
        Me.BaslerLabel8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel8.Name = "BaslerLabel8"
        '
        'BaslerLabel9
        '
        resources.ApplyResources(Me.BaslerLabel9, "BaslerLabel9")
        Me.BaslerLabel9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel9.Name = "BaslerLabel9"
        '
        'BaslerLabel10
        '
        resources.ApplyResources(Me.BaslerLabel10, "BaslerLabel10")
        Me.BaslerLabel10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel10.Name = "BaslerLabel10"
        '
        'BaslerLabel11
        '
        resources.ApplyResources(Me.BaslerLabel11, "BaslerLabel11")
        Me.BaslerLabel11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel11.Name = "BaslerLabel11"
        '
        'BaslerLabel12
        '
        resources.ApplyResources(Me.BaslerLabel12, "BaslerLabel12")
        Me.BaslerLabel12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel12.Name = "BaslerLabel12"
        '
        'BaslerLabel13
        '
        resources.ApplyResources(Me.BaslerLabel13, "BaslerLabel13")
        Me.BaslerLabel13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel13.Name = "BaslerLabel13"
        '
        'BaslerLabel14
        '
        resources.ApplyResources(Me.BaslerLabel14, "BaslerLabel14")
        Me.BaslerLabel14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel14.Name = "BaslerLabel14"
        '
        'BaslerLabel15
        '
        resources.ApplyResources(Me.BaslerLabel15, "BaslerLabel15")
        Me.BaslerLabel15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel15.Name = "BaslerLabel15"
        '
        'BaslerLabel16
        '
        resources.ApplyResources(Me.BaslerLabel16, "BaslerLabel16")
        Me.BaslerLabel16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel16.Name = "BaslerLabel16"
        '
        'BaslerLabel17
        '
        resources.ApplyResources(Me.BaslerLabel17, "BaslerLabel17")
        Me.BaslerLabel17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel17.Name = "BaslerLabel17"
        '
        'BaslerLabel18
        '
        resources.ApplyResources(Me.BaslerLabel18, "BaslerLabel18")
        Me.BaslerLabel18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel18.Name = "BaslerLabel18"
        '
        'BaslerLabel19
        '
        resources.ApplyResources(Me.BaslerLabel19, "BaslerLabel19")
        Me.BaslerLabel19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel19.Name = "BaslerLabel19"
        '
        'sNoOffline1
        '
        resources.ApplyResources(Me.sNoOffline1, "sNoOffline1")
        Me.sNoOffline1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.sNoOffline1.Name = "sNoOffline1"
        '
        'mTypeOffline1
        '
        resources.ApplyResources(Me.mTypeOffline1, "mTypeOffline1")
        Me.mTypeOffline1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.mTypeOffline1.Name = "mTypeOffline1"
        '
        'locationOffline1
        '
        resources.ApplyResources(Me.locationOffline1, "locationOffline1")
        Me.locationOffline1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.locationOffline1.Name = "locationOffline1"
        '
        'locationOnline1
        '
        resources.ApplyResources(Me.locationOnline1, "locationOnline1")
        Me.locationOnline1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.locationOnline1.Name = "locationOnline1"
        '
        'mTypeOnline1
        '
        resources.ApplyResources(Me.mTypeOnline1, "mTypeOnline1")
        Me.mTypeOnline1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.mTypeOnline1.Name = "mTypeOnline1"
        '
        'sNoOnline1
        '
        resources.ApplyResources(Me.sNoOnline1, "sNoOnline1")
        Me.sNoOnline1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.sNoOnline1.Name = "sNoOnline1"
        '
        'locationOffline2
        '
        resources.ApplyResources(Me.locationOffline2, "locationOffline2")
        Me.locationOffline2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.locationOffline2.Name = "locationOffline2"
        '
        'mTypeOffline2
        '
        resources.ApplyResources(Me.mTypeOffline2, "mTypeOffline2")
        Me.mTypeOffline2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.mTypeOffline2.Name = "mTypeOffline2"
        '
        'sNoOffline2
        '
        resources.ApplyResources(Me.sNoOffline2, "sNoOffline2")
        Me.sNoOffline2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.sNoOffline2.Name = "sNoOffline2"
        '
        'locationOnline2
        '
        resources.ApplyResources(Me.locationOnline2, "locationOnline2")
        Me.locationOnline2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.locationOnline2.Name = "locationOnline2"
        '
        'mTypeOnline2
        '
        resources.ApplyResources(Me.mTypeOnline2, "mTypeOnline2")
        Me.mTypeOnline2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.mTypeOnline2.Name = "mTypeOnline2"
        '
        'sNoOnline2
        '
        resources.ApplyResources(Me.sNoOnline2, "sNoOnline2")
        Me.sNoOnline2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.sNoOnline2.Name = "sNoOnline2"
        '
        'uiMatch1
        '
        resources.ApplyResources(Me.uiMatch1, "uiMatch1")
        Me.uiMatch1.Name = "uiMatch1"
        Me.uiMatch1.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiMatch1.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiMatch1.PromptOnClick = False
        Me.uiMatch1.ShowFailureMessage = False
        '
        'uiMatch2
        '
        resources.ApplyResources(Me.uiMatch2, "uiMatch2")
        Me.uiMatch2.Name = "uiMatch2"
        Me.uiMatch2.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiMatch2.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiMatch2.PromptOnClick = False
        Me.uiMatch2.ShowFailureMessage = False
        '
        'uiDone
        '
        resources.ApplyResources(Me.uiDone, "uiDone")
        Me.uiDone.Name = "uiDone"
        Me.uiDone.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDone.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDone.PromptOnClick = False
        Me.uiDone.ShowFailureMessage = False
        '
        'RemoteModulesMatch
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiDone)
        Me.Controls.Add(Me.uiMatch2)
        Me.Controls.Add(Me.uiMatch1)
        Me.Controls.Add(Me.locationOnline2)
        Me.Controls.Add(Me.mTypeOnline2)
        Me.Controls.Add(Me.sNoOnline2)
        Me.Controls.Add(Me.locationOffline2)
        Me.Controls.Add(Me.mTypeOffline2)
        Me.Controls.Add(Me.sNoOffline2)
        Me.Controls.Add(Me.locationOnline1)
        Me.Controls.Add(Me.mTypeOnline1)
        Me.Controls.Add(Me.sNoOnline1)
        Me.Controls.Add(Me.locationOffline1)
        Me.Controls.Add(Me.mTypeOffline1)
        Me.Controls.Add(Me.sNoOffline1)
        Me.Controls.Add(Me.BaslerLabel17)
        Me.Controls.Add(Me.BaslerLabel18)
        Me.Controls.Add(Me.BaslerLabel19)
        Me.Controls.Add(Me.BaslerLabel14)
        Me.Controls.Add(Me.BaslerLabel15)
        Me.Controls.Add(Me.BaslerLabel16)
        Me.Controls.Add(Me.BaslerLabel11)
        Me.Controls.Add(Me.BaslerLabel12)
        Me.Controls.Add(Me.BaslerLabel13)
        Me.Controls.Add(Me.BaslerLabel10)
        Me.Controls.Add(Me.BaslerLabel9)
        Me.Controls.Add(Me.BaslerLabel8)
        Me.Controls.Add(Me.BaslerLabel7)
        Me.Controls.Add(Me.BaslerLabel6)
        Me.Controls.Add(Me.BaslerLabel5)
        Me.Controls.Add(Me.BaslerLabel4)
        Me.Controls.Add(Me.BaslerLabel3)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.BaslerLabel2)
        Me.Controls.Add(Me.uiOnlineRemoteModules)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RemoteModulesMatch"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiOnlineRemoteModules As System.Windows.Forms.ListView
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel6 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel7 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel8 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel9 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel10 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel11 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel12 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel13 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel14 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel15 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel16 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel17 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel18 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel19 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents mTypeOffline1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents locationOffline1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents locationOnline1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents mTypeOnline1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents sNoOnline1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents locationOffline2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents mTypeOffline2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents sNoOffline2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents locationOnline2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents mTypeOnline2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents sNoOnline2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiMatch1 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiMatch2 As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiDone As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents sNoOffline1 As Basler.IXSATRO.CustomControls.BaslerLabel
End Class
