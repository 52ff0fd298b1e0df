<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModemSettingsView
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

    Friend WithEvents uiTitle As System.Windows.Forms.Label
    Friend WithEvents uiRingsToAnswer As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiModemOfflnDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDialoutTmDly As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPagerBfrLmt As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPagerComDataFmt As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiDialOutLbl As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiDialoutList As System.Windows.Forms.CheckedListBox
    Friend WithEvents uiPhoneNum1 As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiPhoneNum2 As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiPhoneNum3 As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiPhoneNum4 As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiPagerId1 As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiPagerId2 As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiPagerId3 As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiPagerId4 As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiPanel1 As Basler.IXSATRO.CustomControls.BaslerResizingPanel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ModemSettingsView))
        Me.uiTitle = New System.Windows.Forms.Label
        Me.uiRingsToAnswer = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiModemOfflnDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiDialoutTmDly = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiPagerBfrLmt = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiPagerComDataFmt = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiDialOutLbl = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiDialoutList = New System.Windows.Forms.CheckedListBox
        Me.uiPhoneNum1 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiPhoneNum2 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiPhoneNum3 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiPhoneNum4 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiPagerId1 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiPagerId2 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiPagerId3 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiPagerId4 = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiPanel1 = New Basler.IXSATRO.CustomControls.BaslerResizingPanel
        Me.uiPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'uiRingsToAnswer
        '
        Me.uiRingsToAnswer.AllowUpDownArrows = True
        Me.uiRingsToAnswer.AutoResize = True
        resources.ApplyResources(Me.uiRingsToAnswer, "uiRingsToAnswer")
        Me.uiRingsToAnswer.DeviceData = Nothing
        Me.uiRingsToAnswer.DeviceFormat = Nothing
        Me.uiRingsToAnswer.DeviceNumIncrement = Nothing
        Me.uiRingsToAnswer.DeviceNumMax = Nothing
        Me.uiRingsToAnswer.DeviceNumMin = Nothing
        Me.uiRingsToAnswer.DeviceNumZeroAllowed = False
        Me.uiRingsToAnswer.DisplayUnitCollection = Nothing
        Me.uiRingsToAnswer.IsValidObject = False
        Me.uiRingsToAnswer.Name = "uiRingsToAnswer"
        Me.uiRingsToAnswer.RangeAttributeCollection = Nothing
        Me.uiRingsToAnswer.SelectedDisplayUnitIndex = 0
        Me.uiRingsToAnswer.SelectedRangeAttributesIndex = 0
        Me.uiRingsToAnswer.TextBoxReadOnly = False
        Me.uiRingsToAnswer.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRingsToAnswer.Unit = Nothing
        '
        'uiModemOfflnDly
        '
        Me.uiModemOfflnDly.AllowUpDownArrows = True
        Me.uiModemOfflnDly.AutoResize = True
        resources.ApplyResources(Me.uiModemOfflnDly, "uiModemOfflnDly")
        Me.uiModemOfflnDly.DeviceData = Nothing
        Me.uiModemOfflnDly.DeviceFormat = Nothing
        Me.uiModemOfflnDly.DeviceNumIncrement = Nothing
        Me.uiModemOfflnDly.DeviceNumMax = Nothing
        Me.uiModemOfflnDly.DeviceNumMin = Nothing
        Me.uiModemOfflnDly.DeviceNumZeroAllowed = False
        Me.uiModemOfflnDly.DisplayUnitCollection = Nothing
        Me.uiModemOfflnDly.IsValidObject = False
        Me.uiModemOfflnDly.Name = "uiModemOfflnDly"
        Me.uiModemOfflnDly.RangeAttributeCollection = Nothing
        Me.uiModemOfflnDly.SelectedDisplayUnitIndex = 0
        Me.uiModemOfflnDly.SelectedRangeAttributesIndex = 0
        Me.uiModemOfflnDly.TextBoxReadOnly = False
        Me.uiModemOfflnDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiModemOfflnDly.Unit = Nothing
        '
        'uiDialoutTmDly
        '
        Me.uiDialoutTmDly.AutoResize = True
        Me.uiDialoutTmDly.ColumnNumber = 2
        Me.uiDialoutTmDly.ComboBoxMinWidth = 120
        Me.uiDialoutTmDly.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiDialoutTmDly, "uiDialoutTmDly")
        Me.uiDialoutTmDly.Name = "uiDialoutTmDly"
        Me.uiDialoutTmDly.OldState = 0
        Me.uiDialoutTmDly.SelectedIndex = -1
        Me.uiDialoutTmDly.SelectedItem = Nothing
        '
        'uiPagerBfrLmt
        '
        Me.uiPagerBfrLmt.AutoResize = True
        Me.uiPagerBfrLmt.ColumnNumber = 2
        Me.uiPagerBfrLmt.ComboBoxMinWidth = 120
        Me.uiPagerBfrLmt.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiPagerBfrLmt, "uiPagerBfrLmt")
        Me.uiPagerBfrLmt.Name = "uiPagerBfrLmt"
        Me.uiPagerBfrLmt.OldState = 0
        Me.uiPagerBfrLmt.SelectedIndex = -1
        Me.uiPagerBfrLmt.SelectedItem = Nothing
        '
        'uiPagerComDataFmt
        '
        Me.uiPagerComDataFmt.AutoResize = True
        Me.uiPagerComDataFmt.ColumnNumber = 2
        Me.uiPagerComDataFmt.ComboBoxMinWidth = 120
        Me.uiPagerComDataFmt.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiPagerComDataFmt, "uiPagerComDataFmt")
        Me.uiPagerComDataFmt.Name = "uiPagerComDataFmt"
        Me.uiPagerComDataFmt.OldState = 0
        Me.uiPagerComDataFmt.SelectedIndex = -1
        Me.uiPagerComDataFmt.SelectedItem = Nothing
        '
        'uiDialOutLbl
        '
        resources.ApplyResources(Me.uiDialOutLbl, "uiDialOutLbl")
        Me.uiDialOutLbl.Name = "uiDialOutLbl"
        '
        'uiDialoutList
        '
        Me.uiDialoutList.CheckOnClick = True
        resources.ApplyResources(Me.uiDialoutList, "uiDialoutList")
        Me.uiDialoutList.Name = "uiDialoutList"
        Me.uiDialoutList.ThreeDCheckBoxes = True
        '
        'uiPhoneNum1
        '
        Me.uiPhoneNum1.AutoResize = True
        resources.ApplyResources(Me.uiPhoneNum1, "uiPhoneNum1")
        Me.uiPhoneNum1.DeviceData = ""
        Me.uiPhoneNum1.IsValidObject = False
        Me.uiPhoneNum1.Name = "uiPhoneNum1"
        Me.uiPhoneNum1.TextBoxMaxLength = 32767
        Me.uiPhoneNum1.TextBoxReadOnly = False
        Me.uiPhoneNum1.TextBoxSize = New System.Drawing.Size(120, 20)
        '
        'uiPhoneNum2
        '
        Me.uiPhoneNum2.AutoResize = True
        resources.ApplyResources(Me.uiPhoneNum2, "uiPhoneNum2")
        Me.uiPhoneNum2.DeviceData = ""
        Me.uiPhoneNum2.IsValidObject = False
        Me.uiPhoneNum2.Name = "uiPhoneNum2"
        Me.uiPhoneNum2.TextBoxMaxLength = 32767
        Me.uiPhoneNum2.TextBoxReadOnly = False
        Me.uiPhoneNum2.TextBoxSize = New System.Drawing.Size(120, 20)
        '
        'uiPhoneNum3
        '
        Me.uiPhoneNum3.AutoResize = True
        resources.ApplyResources(Me.uiPhoneNum3, "uiPhoneNum3")
        Me.uiPhoneNum3.DeviceData = ""
        Me.uiPhoneNum3.IsValidObject = False
        Me.uiPhoneNum3.Name = "uiPhoneNum3"
        Me.uiPhoneNum3.TextBoxMaxLength = 32767
        Me.uiPhoneNum3.TextBoxReadOnly = False
        Me.uiPhoneNum3.TextBoxSize = New System.Drawing.Size(120, 20)
        '
        'uiPhoneNum4
        '
        Me.uiPhoneNum4.AutoResize = True
        resources.ApplyResources(Me.uiPhoneNum4, "uiPhoneNum4")
        Me.uiPhoneNum4.DeviceData = ""
        Me.uiPhoneNum4.IsValidObject = False
        Me.uiPhoneNum4.Name = "uiPhoneNum4"
        Me.uiPhoneNum4.TextBoxMaxLength = 32767
        Me.uiPhoneNum4.TextBoxReadOnly = False
        Me.uiPhoneNum4.TextBoxSize = New System.Drawing.Size(120, 20)
        '
        'uiPagerId1
        '
        Me.uiPagerId1.AutoResize = True
        Me.uiPagerId1.ColumnNumber = 2
        resources.ApplyResources(Me.uiPagerId1, "uiPagerId1")
        Me.uiPagerId1.DeviceData = ""
        Me.uiPagerId1.IsValidObject = False
        Me.uiPagerId1.Name = "uiPagerId1"
        Me.uiPagerId1.TextBoxMaxLength = 32767
        Me.uiPagerId1.TextBoxReadOnly = False
        Me.uiPagerId1.TextBoxSize = New System.Drawing.Size(120, 20)
        '
        'uiPagerId2
        '
        Me.uiPagerId2.AutoResize = True
        Me.uiPagerId2.ColumnNumber = 2
        resources.ApplyResources(Me.uiPagerId2, "uiPagerId2")
        Me.uiPagerId2.DeviceData = ""
        Me.uiPagerId2.IsValidObject = False
        Me.uiPagerId2.Name = "uiPagerId2"
        Me.uiPagerId2.TextBoxMaxLength = 32767
        Me.uiPagerId2.TextBoxReadOnly = False
        Me.uiPagerId2.TextBoxSize = New System.Drawing.Size(120, 20)
        '
        'uiPagerId3
        '
        Me.uiPagerId3.AutoResize = True
        Me.uiPagerId3.ColumnNumber = 2
        resources.ApplyResources(Me.uiPagerId3, "uiPagerId3")
        Me.uiPagerId3.DeviceData = ""
        Me.uiPagerId3.IsValidObject = False
        Me.uiPagerId3.Name = "uiPagerId3"
        Me.uiPagerId3.TextBoxMaxLength = 32767
        Me.uiPagerId3.TextBoxReadOnly = False
        Me.uiPagerId3.TextBoxSize = New System.Drawing.Size(120, 20)
        '
        'uiPagerId4
        '
        Me.uiPagerId4.AutoResize = True
        Me.uiPagerId4.ColumnNumber = 2
        resources.ApplyResources(Me.uiPagerId4, "uiPagerId4")
        Me.uiPagerId4.DeviceData = ""
        Me.uiPagerId4.IsValidObject = False
        Me.uiPagerId4.Name = "uiPagerId4"
        Me.uiPagerId4.TextBoxMaxLength = 32767
        Me.uiPagerId4.TextBoxReadOnly = False
        Me.uiPagerId4.TextBoxSize = New System.Drawing.Size(120, 20)
        '
        'uiPanel1
        '
        Me.uiPanel1.ColumnGapSize = 24
        Me.uiPanel1.Controls.Add(Me.uiPagerComDataFmt)
        Me.uiPanel1.Controls.Add(Me.uiPagerId1)
        Me.uiPanel1.Controls.Add(Me.uiRingsToAnswer)
        Me.uiPanel1.Controls.Add(Me.uiPhoneNum1)
        Me.uiPanel1.Controls.Add(Me.uiModemOfflnDly)
        Me.uiPanel1.Controls.Add(Me.uiPhoneNum2)
        Me.uiPanel1.Controls.Add(Me.uiPagerId2)
        Me.uiPanel1.Controls.Add(Me.uiDialoutTmDly)
        Me.uiPanel1.Controls.Add(Me.uiPagerBfrLmt)
        Me.uiPanel1.Controls.Add(Me.uiPhoneNum3)
        Me.uiPanel1.Controls.Add(Me.uiPagerId3)
        Me.uiPanel1.Controls.Add(Me.uiPagerId4)
        Me.uiPanel1.Controls.Add(Me.uiPhoneNum4)
        resources.ApplyResources(Me.uiPanel1, "uiPanel1")
        Me.uiPanel1.LeftMarginSize = 0
        Me.uiPanel1.Name = "uiPanel1"
        Me.uiPanel1.NumberofColumns = 2
        Me.uiPanel1.RightMarginSize = 0
        '
        'ModemSettingsView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiPanel1)
        Me.Controls.Add(Me.uiDialoutList)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiDialOutLbl)
        Me.Name = "ModemSettingsView"
        Me.uiPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
