<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParamGraphUC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParamGraphUC))
        Me.uiPanelHeader = New System.Windows.Forms.Panel()
        Me.uiPanelParams = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiPicGph = New System.Windows.Forms.PictureBox()
        Me.uiParameter = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiPicFilter = New System.Windows.Forms.PictureBox()
        Me.uiPanelYMinMax = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiFilter = New System.Windows.Forms.TextBox()
        Me.uiYMinLabel = New System.Windows.Forms.Label()
        Me.uiYMin = New System.Windows.Forms.TextBox()
        Me.uiYMaxLabel = New System.Windows.Forms.Label()
        Me.uiYMax = New System.Windows.Forms.TextBox()
        Me.uiAutoSizeVertical = New System.Windows.Forms.PictureBox()
        Me.uiShowHide = New System.Windows.Forms.Button()
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ucZGph = New Basler.IXSATRO.CustomControls.ZGraph()
        Me.uiPanelHeader.SuspendLayout()
        Me.uiPanelParams.SuspendLayout()
        CType(Me.uiPicGph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPicFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPanelYMinMax.SuspendLayout()
        CType(Me.uiAutoSizeVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiPanelHeader
        '
        Me.uiPanelHeader.Controls.Add(Me.uiPanelParams)
        Me.uiPanelHeader.Controls.Add(Me.uiShowHide)
        resources.ApplyResources(Me.uiPanelHeader, "uiPanelHeader")
        Me.uiPanelHeader.Name = "uiPanelHeader"
        '
        'uiPanelParams
        '
        resources.ApplyResources(Me.uiPanelParams, "uiPanelParams")
        Me.uiPanelParams.Controls.Add(Me.uiPicGph)
        Me.uiPanelParams.Controls.Add(Me.uiParameter)
        Me.uiPanelParams.Controls.Add(Me.uiPicFilter)
        Me.uiPanelParams.Controls.Add(Me.uiPanelYMinMax)
        Me.uiPanelParams.Name = "uiPanelParams"
        '
        'uiPicGph
        '
        resources.ApplyResources(Me.uiPicGph, "uiPicGph")
        Me.uiPicGph.Name = "uiPicGph"
        Me.uiPicGph.TabStop = False
        Me.uiToolTip.SetToolTip(Me.uiPicGph, resources.GetString("uiPicGph.ToolTip"))
        '
        'uiParameter
        '
        Me.uiParameter.AutoResize = True
        Me.uiParameter.Description = ""
        Me.uiParameter.DisabledWhileUpdatingDevice = False
        Me.uiParameter.DisableMouseWheelScrool = True
        Me.uiParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiParameter, "uiParameter")
        Me.uiParameter.FormattingEnabled = True
        Me.uiParameter.Name = "uiParameter"
        Me.uiParameter.OldState = Basler.IXSATRO.CustomControls.BaslerComboBox.VisualStates.Normal
        Me.uiParameter.Tag = Nothing
        '
        'uiPicFilter
        '
        resources.ApplyResources(Me.uiPicFilter, "uiPicFilter")
        Me.uiPicFilter.Name = "uiPicFilter"
        Me.uiPicFilter.TabStop = False
        Me.uiToolTip.SetToolTip(Me.uiPicFilter, resources.GetString("uiPicFilter.ToolTip"))
        '
        'uiPanelYMinMax
        '
        resources.ApplyResources(Me.uiPanelYMinMax, "uiPanelYMinMax")
        Me.uiPanelYMinMax.Controls.Add(Me.uiFilter)
        Me.uiPanelYMinMax.Controls.Add(Me.uiYMinLabel)
        Me.uiPanelYMinMax.Controls.Add(Me.uiYMin)
        Me.uiPanelYMinMax.Controls.Add(Me.uiYMaxLabel)
        Me.uiPanelYMinMax.Controls.Add(Me.uiYMax)
        Me.uiPanelYMinMax.Controls.Add(Me.uiAutoSizeVertical)
        Me.uiPanelYMinMax.Name = "uiPanelYMinMax"
        '
        'uiFilter
        '
        resources.ApplyResources(Me.uiFilter, "uiFilter")
        Me.uiFilter.Name = "uiFilter"
        '
        'uiYMinLabel
        '
        resources.ApplyResources(Me.uiYMinLabel, "uiYMinLabel")
        Me.uiYMinLabel.Name = "uiYMinLabel"
        '
        'uiYMin
        '
        resources.ApplyResources(Me.uiYMin, "uiYMin")
        Me.uiYMin.Name = "uiYMin"
        '
        'uiYMaxLabel
        '
        resources.ApplyResources(Me.uiYMaxLabel, "uiYMaxLabel")
        Me.uiYMaxLabel.Name = "uiYMaxLabel"
        '
        'uiYMax
        '
        resources.ApplyResources(Me.uiYMax, "uiYMax")
        Me.uiYMax.Name = "uiYMax"
        '
        'uiAutoSizeVertical
        '
        resources.ApplyResources(Me.uiAutoSizeVertical, "uiAutoSizeVertical")
        Me.uiAutoSizeVertical.Name = "uiAutoSizeVertical"
        Me.uiAutoSizeVertical.TabStop = False
        Me.uiToolTip.SetToolTip(Me.uiAutoSizeVertical, resources.GetString("uiAutoSizeVertical.ToolTip"))
        '
        'uiShowHide
        '
        resources.ApplyResources(Me.uiShowHide, "uiShowHide")
        Me.uiShowHide.FlatAppearance.BorderSize = 0
        Me.uiShowHide.ImageList = Me.imgList
        Me.uiShowHide.Name = "uiShowHide"
        Me.uiShowHide.UseVisualStyleBackColor = False
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList.Images.SetKeyName(0, "popup-close.png")
        Me.imgList.Images.SetKeyName(1, "closewin.png")
        '
        'ucZGph
        '
        Me.ucZGph.Cursor1Color = System.Drawing.Color.Blue
        Me.ucZGph.Cursor2Color = System.Drawing.Color.OrangeRed
        Me.ucZGph.DisplayDataPoints = False
        resources.ApplyResources(Me.ucZGph, "ucZGph")
        Me.ucZGph.LineType = Basler.Utilities.ZGphUtils.Line.LineType.Normal
        Me.ucZGph.Name = "ucZGph"
        Me.ucZGph.ShowCursors = False
        Me.ucZGph.ShowGridLines = True
        Me.ucZGph.ShowPointValues = False
        '
        'ParamGraphUC
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ucZGph)
        Me.Controls.Add(Me.uiPanelHeader)
        Me.Name = "ParamGraphUC"
        Me.uiPanelHeader.ResumeLayout(False)
        Me.uiPanelHeader.PerformLayout()
        Me.uiPanelParams.ResumeLayout(False)
        Me.uiPanelParams.PerformLayout()
        CType(Me.uiPicGph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPicFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPanelYMinMax.ResumeLayout(False)
        Me.uiPanelYMinMax.PerformLayout()
        CType(Me.uiAutoSizeVertical, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiShowHide As System.Windows.Forms.Button
    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Friend WithEvents uiPicFilter As System.Windows.Forms.PictureBox
    Public WithEvents ucZGph As ZGraph
    Public WithEvents uiParameter As BaslerComboBox
    Public WithEvents uiFilter As System.Windows.Forms.TextBox
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Private WithEvents uiPanelYMinMax As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiPanelHeader As System.Windows.Forms.Panel
    Private WithEvents uiYMaxLabel As System.Windows.Forms.Label
    Private WithEvents uiYMinLabel As System.Windows.Forms.Label
    Private WithEvents uiYMax As System.Windows.Forms.TextBox
    Private WithEvents uiYMin As System.Windows.Forms.TextBox
    Private WithEvents uiAutoSizeVertical As System.Windows.Forms.PictureBox
    Private WithEvents uiPanelParams As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiPicGph As System.Windows.Forms.PictureBox

End Class
