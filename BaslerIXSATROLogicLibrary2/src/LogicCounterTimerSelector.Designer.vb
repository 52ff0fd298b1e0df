<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicCounterTimerSelector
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicCounterTimerSelector))
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiFunctionElements = New System.Windows.Forms.GroupBox()
        Me.uiFunction16Name = New System.Windows.Forms.Label()
        Me.uiFunction16Level = New System.Windows.Forms.Label()
        Me.uiFunction15Name = New System.Windows.Forms.Label()
        Me.uiFunction15Level = New System.Windows.Forms.Label()
        Me.uiFunction14Name = New System.Windows.Forms.Label()
        Me.uiFunction14Level = New System.Windows.Forms.Label()
        Me.uiFunction13Name = New System.Windows.Forms.Label()
        Me.uiFunction13Level = New System.Windows.Forms.Label()
        Me.uiFunction12Name = New System.Windows.Forms.Label()
        Me.uiFunction12Level = New System.Windows.Forms.Label()
        Me.uiFunction11Name = New System.Windows.Forms.Label()
        Me.uiFunction11Level = New System.Windows.Forms.Label()
        Me.uiFunction10Name = New System.Windows.Forms.Label()
        Me.uiFunction10Level = New System.Windows.Forms.Label()
        Me.uiFunction9Name = New System.Windows.Forms.Label()
        Me.uiFunction9Level = New System.Windows.Forms.Label()
        Me.uiFunction8Name = New System.Windows.Forms.Label()
        Me.uiFunction8Level = New System.Windows.Forms.Label()
        Me.uiFunction7Name = New System.Windows.Forms.Label()
        Me.uiFunction7Level = New System.Windows.Forms.Label()
        Me.uiFunction6Name = New System.Windows.Forms.Label()
        Me.uiFunction6Level = New System.Windows.Forms.Label()
        Me.uiFunction5Name = New System.Windows.Forms.Label()
        Me.uiFunction5Level = New System.Windows.Forms.Label()
        Me.uiFunction4Name = New System.Windows.Forms.Label()
        Me.uiFunction4Level = New System.Windows.Forms.Label()
        Me.uiFunction3Name = New System.Windows.Forms.Label()
        Me.uiFunction3Level = New System.Windows.Forms.Label()
        Me.uiFunction2Name = New System.Windows.Forms.Label()
        Me.uiFunction2Level = New System.Windows.Forms.Label()
        Me.uiFunction1Name = New System.Windows.Forms.Label()
        Me.uiFunction1Level = New System.Windows.Forms.Label()
        Me.uiFunctionNameLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiFunctionLevelLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiFunctionTypeLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiFunction16 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction15 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction14 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction13 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction12 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction11 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction10 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction9 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction8 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction7 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction6 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction5 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction4 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction3 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction2 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunction1 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiGroupSelection = New System.Windows.Forms.GroupBox()
        Me.uiGroup4 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiGroup3 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiGroup2 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiGroup1 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiFunctionElements.SuspendLayout()
        Me.uiGroupSelection.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Initialized = False
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        '
        'uiFunctionElements
        '
        Me.uiFunctionElements.Controls.Add(Me.uiFunction16Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction16Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction15Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction15Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction14Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction14Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction13Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction13Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction12Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction12Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction11Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction11Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction10Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction10Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction9Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction9Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction8Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction8Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction7Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction7Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction6Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction6Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction5Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction5Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction4Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction4Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction3Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction3Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction2Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction2Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction1Name)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction1Level)
        Me.uiFunctionElements.Controls.Add(Me.uiFunctionNameLabel)
        Me.uiFunctionElements.Controls.Add(Me.uiFunctionLevelLabel)
        Me.uiFunctionElements.Controls.Add(Me.uiFunctionTypeLabel)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction16)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction15)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction14)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction13)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction12)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction11)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction10)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction9)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction8)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction7)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction6)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction5)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction4)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction3)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction2)
        Me.uiFunctionElements.Controls.Add(Me.uiFunction1)
        Me.uiFunctionElements.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiFunctionElements, "uiFunctionElements")
        Me.uiFunctionElements.Name = "uiFunctionElements"
        Me.uiFunctionElements.TabStop = False
        '
        'uiFunction16Name
        '
        resources.ApplyResources(Me.uiFunction16Name, "uiFunction16Name")
        Me.uiFunction16Name.Name = "uiFunction16Name"
        '
        'uiFunction16Level
        '
        resources.ApplyResources(Me.uiFunction16Level, "uiFunction16Level")
        Me.uiFunction16Level.Name = "uiFunction16Level"
        '
        'uiFunction15Name
        '
        resources.ApplyResources(Me.uiFunction15Name, "uiFunction15Name")
        Me.uiFunction15Name.Name = "uiFunction15Name"
        '
        'uiFunction15Level
        '
        resources.ApplyResources(Me.uiFunction15Level, "uiFunction15Level")
        Me.uiFunction15Level.Name = "uiFunction15Level"
        '
        'uiFunction14Name
        '
        resources.ApplyResources(Me.uiFunction14Name, "uiFunction14Name")
        Me.uiFunction14Name.Name = "uiFunction14Name"
        '
        'uiFunction14Level
        '
        resources.ApplyResources(Me.uiFunction14Level, "uiFunction14Level")
        Me.uiFunction14Level.Name = "uiFunction14Level"
        '
        'uiFunction13Name
        '
        resources.ApplyResources(Me.uiFunction13Name, "uiFunction13Name")
        Me.uiFunction13Name.Name = "uiFunction13Name"
        '
        'uiFunction13Level
        '
        resources.ApplyResources(Me.uiFunction13Level, "uiFunction13Level")
        Me.uiFunction13Level.Name = "uiFunction13Level"
        '
        'uiFunction12Name
        '
        resources.ApplyResources(Me.uiFunction12Name, "uiFunction12Name")
        Me.uiFunction12Name.Name = "uiFunction12Name"
        '
        'uiFunction12Level
        '
        resources.ApplyResources(Me.uiFunction12Level, "uiFunction12Level")
        Me.uiFunction12Level.Name = "uiFunction12Level"
        '
        'uiFunction11Name
        '
        resources.ApplyResources(Me.uiFunction11Name, "uiFunction11Name")
        Me.uiFunction11Name.Name = "uiFunction11Name"
        '
        'uiFunction11Level
        '
        resources.ApplyResources(Me.uiFunction11Level, "uiFunction11Level")
        Me.uiFunction11Level.Name = "uiFunction11Level"
        '
        'uiFunction10Name
        '
        resources.ApplyResources(Me.uiFunction10Name, "uiFunction10Name")
        Me.uiFunction10Name.Name = "uiFunction10Name"
        '
        'uiFunction10Level
        '
        resources.ApplyResources(Me.uiFunction10Level, "uiFunction10Level")
        Me.uiFunction10Level.Name = "uiFunction10Level"
        '
        'uiFunction9Name
        '
        resources.ApplyResources(Me.uiFunction9Name, "uiFunction9Name")
        Me.uiFunction9Name.Name = "uiFunction9Name"
        '
        'uiFunction9Level
        '
        resources.ApplyResources(Me.uiFunction9Level, "uiFunction9Level")
        Me.uiFunction9Level.Name = "uiFunction9Level"
        '
        'uiFunction8Name
        '
        resources.ApplyResources(Me.uiFunction8Name, "uiFunction8Name")
        Me.uiFunction8Name.Name = "uiFunction8Name"
        '
        'uiFunction8Level
        '
        resources.ApplyResources(Me.uiFunction8Level, "uiFunction8Level")
        Me.uiFunction8Level.Name = "uiFunction8Level"
        '
        'uiFunction7Name
        '
        resources.ApplyResources(Me.uiFunction7Name, "uiFunction7Name")
        Me.uiFunction7Name.Name = "uiFunction7Name"
        '
        'uiFunction7Level
        '
        resources.ApplyResources(Me.uiFunction7Level, "uiFunction7Level")
        Me.uiFunction7Level.Name = "uiFunction7Level"
        '
        'uiFunction6Name
        '
        resources.ApplyResources(Me.uiFunction6Name, "uiFunction6Name")
        Me.uiFunction6Name.Name = "uiFunction6Name"
        '
        'uiFunction6Level
        '
        resources.ApplyResources(Me.uiFunction6Level, "uiFunction6Level")
        Me.uiFunction6Level.Name = "uiFunction6Level"
        '
        'uiFunction5Name
        '
        resources.ApplyResources(Me.uiFunction5Name, "uiFunction5Name")
        Me.uiFunction5Name.Name = "uiFunction5Name"
        '
        'uiFunction5Level
        '
        resources.ApplyResources(Me.uiFunction5Level, "uiFunction5Level")
        Me.uiFunction5Level.Name = "uiFunction5Level"
        '
        'uiFunction4Name
        '
        resources.ApplyResources(Me.uiFunction4Name, "uiFunction4Name")
        Me.uiFunction4Name.Name = "uiFunction4Name"
        '
        'uiFunction4Level
        '
        resources.ApplyResources(Me.uiFunction4Level, "uiFunction4Level")
        Me.uiFunction4Level.Name = "uiFunction4Level"
        '
        'uiFunction3Name
        '
        resources.ApplyResources(Me.uiFunction3Name, "uiFunction3Name")
        Me.uiFunction3Name.Name = "uiFunction3Name"
        '
        'uiFunction3Level
        '
        resources.ApplyResources(Me.uiFunction3Level, "uiFunction3Level")
        Me.uiFunction3Level.Name = "uiFunction3Level"
        '
        'uiFunction2Name
        '
        resources.ApplyResources(Me.uiFunction2Name, "uiFunction2Name")
        Me.uiFunction2Name.Name = "uiFunction2Name"
        '
        'uiFunction2Level
        '
        resources.ApplyResources(Me.uiFunction2Level, "uiFunction2Level")
        Me.uiFunction2Level.Name = "uiFunction2Level"
        '
        'uiFunction1Name
        '
        resources.ApplyResources(Me.uiFunction1Name, "uiFunction1Name")
        Me.uiFunction1Name.Name = "uiFunction1Name"
        '
        'uiFunction1Level
        '
        resources.ApplyResources(Me.uiFunction1Level, "uiFunction1Level")
        Me.uiFunction1Level.Name = "uiFunction1Level"
        '
        'uiFunctionNameLabel
        '
        resources.ApplyResources(Me.uiFunctionNameLabel, "uiFunctionNameLabel")
        Me.uiFunctionNameLabel.Name = "uiFunctionNameLabel"
        '
        'uiFunctionLevelLabel
        '
        resources.ApplyResources(Me.uiFunctionLevelLabel, "uiFunctionLevelLabel")
        Me.uiFunctionLevelLabel.Name = "uiFunctionLevelLabel"
        '
        'uiFunctionTypeLabel
        '
        resources.ApplyResources(Me.uiFunctionTypeLabel, "uiFunctionTypeLabel")
        Me.uiFunctionTypeLabel.Name = "uiFunctionTypeLabel"
        '
        'uiFunction16
        '
        resources.ApplyResources(Me.uiFunction16, "uiFunction16")
        Me.uiFunction16.Description = Nothing
        Me.uiFunction16.Name = "uiFunction16"
        Me.uiFunction16.TabStop = True
        '
        'uiFunction15
        '
        resources.ApplyResources(Me.uiFunction15, "uiFunction15")
        Me.uiFunction15.Description = Nothing
        Me.uiFunction15.Name = "uiFunction15"
        Me.uiFunction15.TabStop = True
        '
        'uiFunction14
        '
        resources.ApplyResources(Me.uiFunction14, "uiFunction14")
        Me.uiFunction14.Description = Nothing
        Me.uiFunction14.Name = "uiFunction14"
        Me.uiFunction14.TabStop = True
        '
        'uiFunction13
        '
        resources.ApplyResources(Me.uiFunction13, "uiFunction13")
        Me.uiFunction13.Description = Nothing
        Me.uiFunction13.Name = "uiFunction13"
        Me.uiFunction13.TabStop = True
        '
        'uiFunction12
        '
        resources.ApplyResources(Me.uiFunction12, "uiFunction12")
        Me.uiFunction12.Description = Nothing
        Me.uiFunction12.Name = "uiFunction12"
        Me.uiFunction12.TabStop = True
        '
        'uiFunction11
        '
        resources.ApplyResources(Me.uiFunction11, "uiFunction11")
        Me.uiFunction11.Description = Nothing
        Me.uiFunction11.Name = "uiFunction11"
        Me.uiFunction11.TabStop = True
        '
        'uiFunction10
        '
        resources.ApplyResources(Me.uiFunction10, "uiFunction10")
        Me.uiFunction10.Description = Nothing
        Me.uiFunction10.Name = "uiFunction10"
        Me.uiFunction10.TabStop = True
        '
        'uiFunction9
        '
        resources.ApplyResources(Me.uiFunction9, "uiFunction9")
        Me.uiFunction9.Description = Nothing
        Me.uiFunction9.Name = "uiFunction9"
        Me.uiFunction9.TabStop = True
        '
        'uiFunction8
        '
        resources.ApplyResources(Me.uiFunction8, "uiFunction8")
        Me.uiFunction8.Description = Nothing
        Me.uiFunction8.Name = "uiFunction8"
        Me.uiFunction8.TabStop = True
        '
        'uiFunction7
        '
        resources.ApplyResources(Me.uiFunction7, "uiFunction7")
        Me.uiFunction7.Description = Nothing
        Me.uiFunction7.Name = "uiFunction7"
        Me.uiFunction7.TabStop = True
        '
        'uiFunction6
        '
        resources.ApplyResources(Me.uiFunction6, "uiFunction6")
        Me.uiFunction6.Description = Nothing
        Me.uiFunction6.Name = "uiFunction6"
        Me.uiFunction6.TabStop = True
        '
        'uiFunction5
        '
        resources.ApplyResources(Me.uiFunction5, "uiFunction5")
        Me.uiFunction5.Description = Nothing
        Me.uiFunction5.Name = "uiFunction5"
        Me.uiFunction5.TabStop = True
        '
        'uiFunction4
        '
        resources.ApplyResources(Me.uiFunction4, "uiFunction4")
        Me.uiFunction4.Description = Nothing
        Me.uiFunction4.Name = "uiFunction4"
        Me.uiFunction4.TabStop = True
        '
        'uiFunction3
        '
        resources.ApplyResources(Me.uiFunction3, "uiFunction3")
        Me.uiFunction3.Description = Nothing
        Me.uiFunction3.Name = "uiFunction3"
        Me.uiFunction3.TabStop = True
        '
        'uiFunction2
        '
        resources.ApplyResources(Me.uiFunction2, "uiFunction2")
        Me.uiFunction2.Description = Nothing
        Me.uiFunction2.Name = "uiFunction2"
        Me.uiFunction2.TabStop = True
        '
        'uiFunction1
        '
        resources.ApplyResources(Me.uiFunction1, "uiFunction1")
        Me.uiFunction1.Description = Nothing
        Me.uiFunction1.Name = "uiFunction1"
        Me.uiFunction1.TabStop = True
        '
        'uiGroupSelection
        '
        Me.uiGroupSelection.Controls.Add(Me.uiGroup4)
        Me.uiGroupSelection.Controls.Add(Me.uiGroup3)
        Me.uiGroupSelection.Controls.Add(Me.uiGroup2)
        Me.uiGroupSelection.Controls.Add(Me.uiGroup1)
        resources.ApplyResources(Me.uiGroupSelection, "uiGroupSelection")
        Me.uiGroupSelection.Name = "uiGroupSelection"
        Me.uiGroupSelection.TabStop = False
        '
        'uiGroup4
        '
        resources.ApplyResources(Me.uiGroup4, "uiGroup4")
        Me.uiGroup4.Description = Nothing
        Me.uiGroup4.Name = "uiGroup4"
        Me.uiGroup4.TabStop = True
        '
        'uiGroup3
        '
        resources.ApplyResources(Me.uiGroup3, "uiGroup3")
        Me.uiGroup3.Description = Nothing
        Me.uiGroup3.Name = "uiGroup3"
        Me.uiGroup3.TabStop = True
        '
        'uiGroup2
        '
        resources.ApplyResources(Me.uiGroup2, "uiGroup2")
        Me.uiGroup2.Description = Nothing
        Me.uiGroup2.Name = "uiGroup2"
        Me.uiGroup2.TabStop = True
        '
        'uiGroup1
        '
        resources.ApplyResources(Me.uiGroup1, "uiGroup1")
        Me.uiGroup1.Description = Nothing
        Me.uiGroup1.Name = "uiGroup1"
        Me.uiGroup1.TabStop = True
        '
        'LogicCounterTimerSelector
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancel
        Me.Controls.Add(Me.uiGroupSelection)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiFunctionElements)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogicCounterTimerSelector"
        Me.ShowInTaskbar = False
        Me.uiFunctionElements.ResumeLayout(False)
        Me.uiFunctionElements.PerformLayout()
        Me.uiGroupSelection.ResumeLayout(False)
        Me.uiGroupSelection.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiFunctionElements As System.Windows.Forms.GroupBox
    Friend WithEvents uiFunction16Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction16Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction15Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction15Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction14Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction14Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction13Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction13Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction12Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction12Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction11Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction11Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction10Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction10Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction9Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction9Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction8Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction8Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction7Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction7Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction6Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction6Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction5Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction5Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction4Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction4Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction3Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction3Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction2Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction2Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction1Name As System.Windows.Forms.Label
    Friend WithEvents uiFunction1Level As System.Windows.Forms.Label
    Friend WithEvents uiFunction16 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction15 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction14 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction13 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction12 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction11 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction10 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction9 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction8 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction7 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction6 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction5 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction4 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction3 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction2 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiFunction1 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Private WithEvents uiFunctionNameLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents uiFunctionLevelLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents uiFunctionTypeLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiGroupSelection As System.Windows.Forms.GroupBox
    Friend WithEvents uiGroup4 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiGroup3 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiGroup2 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiGroup1 As Basler.IXSATRO.CustomControls.BaslerRadioControl
End Class
