Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

Public Class WindowWorkspaceView

#Region "Enums"
  Public Enum FormMode
    [Save]
    [Load]
  End Enum
#End Region

#Region "Members"
  Private ReadOnly _mainMDIController As BaseMainMDIViewController
  Private ReadOnly _meteringPanel As System.IO.MemoryStream
  Private ReadOnly _settingsPanel As System.IO.MemoryStream
  Private ReadOnly _formMode As FormMode
#End Region

#Region "Properties"
  Private _workspaceDataFile As DataLibrary.DataFile
  ''' <summary>
  ''' Gets the WindowWorkSpaceDataFile that was loaded..
  ''' </summary>
  ''' <value>The work space data file.</value>
  Public ReadOnly Property WorkSpaceDataFile() As DataLibrary.DataFile
    Get
      Return _workspaceDataFile
    End Get
  End Property

#End Region

#Region "Methods"
  ''' <summary>
  ''' Initializes a new instance of the <see cref="WindowWorkspaceView"/> class.
  ''' </summary>
  ''' <param name="mode">The mode.</param>
  ''' <param name="mainMDIController">The main MDI controller.</param>
  ''' <param name="meteringPanel">A <see cref="System.IO.MemoryStream"/> containing the Metering Panel information.</param>
  ''' <param name="settingsPanel">A <see cref="System.IO.MemoryStream"/> containing the Settings Panel information.</param>
  Public Sub New(ByVal mode As FormMode, ByVal mainMDIController As BaseMainMDIViewController, ByVal meteringPanel As System.IO.MemoryStream, ByVal settingsPanel As System.IO.MemoryStream)
    InitializeComponent()

    _formMode = mode
    _mainMDIController = mainMDIController
    _meteringPanel = meteringPanel
    _settingsPanel = settingsPanel
  End Sub

  ''' <summary>
  ''' Handles the Load event of the WindowWorkspaceView control.
  ''' </summary>
  ''' <param name="sender">The source of the event.</param>
  ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
  Private Sub WindowWorkspaceView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' In Load mode Apply stays disabled, and both check boxes stay locked, until a file loads.
    ' LoadWorkSpaceFile then enables only the panels whose stored data is marked valid.
    If _formMode = FormMode.Load Then
      uiApply.Enabled = False
      uiPanelsGroup.Text = ml_string(4845, "View Panels to Load")
      uiSaveLoad.Text = ml_string(4747, "Load")

      uiMeteringPanelCheck.Enabled = False
      uiSettingsPanelCheck.Enabled = False

    Else
      uiPanelsGroup.Text = ml_string(4743, "View Panels to Save")
      uiSaveLoad.Text = ml_string(218, "Save")

      uiApply.Visible = False  'disable this since we can't load workspace info until after compile and burn to device since resulting to and error.  Need to think about compile on the fly!

      ' Save mode starts with both panels selected, so a plain Save stores both layouts.
      uiMeteringPanelCheck.Checked = True
      uiSettingsPanelCheck.Checked = True
    End If

    uiDevice.Text = _mainMDIController.App.ProgramData.DeviceName
    ' VirtualScreen spans every monitor. For example, two 1920x1080 screens side by side show
    ' "3840 x 1080", not the size of the primary screen.
    uiScreenResolution.Text = String.Format("{0} x {1}", System.Windows.Forms.SystemInformation.VirtualScreen.Width, System.Windows.Forms.SystemInformation.VirtualScreen.Height)

  End Sub

  ''' <summary>
  ''' Handles the Click event of the uiApply control.
  ''' </summary>
  ''' <param name="sender">The source of the event.</param>
  ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
  Private Sub uiApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiApply.Click
    ' Hide, not Close, keeps this instance alive, so the caller can still read DialogResult and
    ' WorkSpaceDataFile.
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Hide()
  End Sub

  ''' <summary>
  ''' Handles the Click event of the uiCancel control.
  ''' </summary>
  ''' <param name="sender">The source of the event.</param>
  ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
  Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Hide()
  End Sub

  ''' <summary>
  ''' Handles the Click event of the uiSaveLoad control.
  ''' </summary>
  ''' <param name="sender">The source of the event.</param>
  ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
  Private Sub uiSaveLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSaveLoad.Click
    If (_formMode = FormMode.Load) Then
      Call Me.LoadWorkSpaceFile()
    Else
      Call Me.SaveWorkSpaceFile()
    End If
  End Sub

  ''' <summary>
  ''' Load the WorkSpace File.
  ''' </summary>
  Private Sub LoadWorkSpaceFile()
    Dim fname As String = String.Empty
    Using ofd As New OpenFileDialog()
      ofd.Filter = DataFile.WINDOWWORKSPACE_FILE_OPENFILTER
      ofd.FilterIndex = 1
      ofd.Title = String.Format(ml_string(4839, "Open {0} Workspace File..."), "IXSATROPlus®")
      ' The dialog itself rejects names of files that do not exist, so fname below names an
      ' existing file.
      ofd.CheckFileExists = True
      ' Show file open dialog
      If ofd.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
        Exit Sub
      Else
        fname = ofd.FileName
      End If
    End Using

    _workspaceDataFile = _mainMDIController.LoadWorkspaceDataFile(fname, False)

    ' A Nothing result only disables Apply. The check boxes and comments keep whatever they showed
    ' before.
    If Not _workspaceDataFile Is Nothing Then
      Try
        Dim ds As DataFile.DataFileStatus = WorkSpaceDataFile.CheckWindowWorkspaceFileVersion(_mainMDIController.App.ProgramData.WindowWorkspaceFileVersion, Nothing)
        ' This clears the check boxes and disables Apply before returning, as LoadFailed does.
        If ds = DataFile.DataFileStatus.UpgradeNeeded Then
          DataFile.NewIXSATROMessage(WorkSpaceDataFile.SettingsFileData.SettingsFileInfo.SettingsFileName, "IXSATROPlus®", _mainMDIController.App.ProgramData.DeviceName)
          uiMeteringPanelCheck.Checked = False
          uiMeteringPanelCheck.Enabled = False
          uiSettingsPanelCheck.Checked = False
          uiSettingsPanelCheck.Enabled = False
          uiComments.Text = ""
          uiApply.Enabled = False
          Return
        ElseIf ds = DataFile.DataFileStatus.LoadFailed Then
          ' The reset below clears values left over from an earlier successful load. Otherwise
          ' Apply could act on stale panel choices.
          MessageBox.Show(WorkSpaceDataFile.ErrorMessage, ml_string(4840, "Unable to open workspace file."), MessageBoxButtons.OK, MessageBoxIcon.Error)
          uiMeteringPanelCheck.Checked = False
          uiMeteringPanelCheck.Enabled = False
          uiSettingsPanelCheck.Checked = False
          uiSettingsPanelCheck.Enabled = False
          uiComments.Text = ""
          uiApply.Enabled = False
        Else
          Dim sfd As SettingsFileData = WorkSpaceDataFile.SettingsFileData
          ' This replaces the current resolution shown at form load with the resolution stored in
          ' the file.
          uiScreenResolution.Text = sfd.Settings.GetSetting("ScreenResolution")
          uiComments.Text = sfd.SettingsFileInfo.FileComments
          ' Index 0 is the metering panel and index 1 is the settings panel, matching the order
          ' SaveWorkSpaceFile adds them. If either lookup throws, the Catch below applies the same
          ' reset as LoadFailed.
          If sfd.LogicData(0).PLCCodeValid Then
            uiMeteringPanelCheck.Checked = True
            uiMeteringPanelCheck.Enabled = True
          Else
            uiMeteringPanelCheck.Checked = False
            uiMeteringPanelCheck.Enabled = False
          End If
          If sfd.LogicData(1).PLCCodeValid Then
            uiSettingsPanelCheck.Checked = True
            uiSettingsPanelCheck.Enabled = True
          Else
            uiSettingsPanelCheck.Checked = False
            uiSettingsPanelCheck.Enabled = False
          End If
          sfd = Nothing
          uiApply.Enabled = True
        End If
      Catch ex As Exception
        ' Any exception while reading the file gets the same UI reset as LoadFailed, so Apply is
        ' never left enabled after a failed read.
        MessageBox.Show(ml_string(4841, "An error was encountered trying to open the workspace file"), ml_string(4840, "Unable to open workspace file."), MessageBoxButtons.OK, MessageBoxIcon.Error)
        uiMeteringPanelCheck.Checked = False
        uiMeteringPanelCheck.Enabled = False
        uiSettingsPanelCheck.Checked = False
        uiSettingsPanelCheck.Enabled = False
        uiComments.Text = ""
        uiApply.Enabled = False
      End Try
    Else
      uiApply.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Saves the WorkSpace File.
  ''' </summary>
  Private Sub SaveWorkSpaceFile()
    Dim fname As String

    ' Setup data file information
    Dim sfd As New SettingsFileData()
    ' The device name comes from the read-only box, which shows the program's device name.
    sfd.SettingsFileInfo.DeviceName = uiDevice.Text
    sfd.SettingsFileInfo.FileComments = uiComments.Text

    'Capture Logic first
    If uiMeteringPanelCheck.Checked Then
      ' Both branches always add entries 0 and 1, so the loader can index both. For an unchecked
      ' panel, a one-element array holding a single zero byte is compressed in place of the layout
      ' stream.
      sfd.LogicData.Add(0, "Metering Panel", True, 1, "", 0)
      sfd.LogicData(0).LogicPicFile = ZipTools.CompressByteArray(_meteringPanel.ToArray())
    Else
      sfd.LogicData.Add(0, "Metering Panel", False, 1, "", 0)
      sfd.LogicData(0).LogicPicFile = ZipTools.CompressByteArray(New Byte((0)) {})
    End If
    If uiSettingsPanelCheck.Checked Then
      sfd.LogicData.Add(1, "Settings Panel", True, 1, "", 0)
      sfd.LogicData(1).LogicPicFile = ZipTools.CompressByteArray(_settingsPanel.ToArray())
    Else
      sfd.LogicData.Add(1, "Settings Panel", False, 1, "", 0)
      sfd.LogicData(1).LogicPicFile = ZipTools.CompressByteArray(New Byte((0)) {})
    End If

    With sfd.Settings
      'Capture essentials
      Dim isMeteringVisible As Boolean = _mainMDIController.View.uiMeteringDockPanel.Visible
      Dim isSettingsVisible As Boolean = _mainMDIController.View.uiSettingsDockPanel.Visible
      ' All values are stored as strings: the booleans as "True" or "False", the percentage as
      ' digits.
      .Add("ScreenResolution", uiScreenResolution.Text)
      .Add("MeteringPanelVisible", IIf(_mainMDIController.View.uiMeteringDockPanel.Visible, "True", "False").ToString)
      .Add("SettingsPanelVisible", IIf(_mainMDIController.View.uiSettingsDockPanel.Visible, "True", "False").ToString)

      'Calculate the percentage of the window each panels takes up to hold them proportional to each other between sessions. only the metering PERCENTAGE is saved  
      ' and deduce the settings percent by 100-MeteringPercent
      Dim MeteringPercent As Integer = -1
      ' The percentage stays -1 unless both panels are visible.
      If isMeteringVisible Then
        If isSettingsVisible Then
          'both panels are open so let's calculate the percentage of the splitter they should have
          MeteringPercent = Convert.ToInt32(CDbl(_mainMDIController.View.uiMeteringDockPanel.Height) / CDbl(_mainMDIController.View.uiMeteringDockPanel.Height + _mainMDIController.View.uiSettingsDockPanel.Height) * 100)
        End If
      End If
      ' For example, heights of 300 and 100 give 300 / 400 * 100 = 75. Convert.ToInt32 rounds
      ' halves to even. If both heights are zero, the quotient is NaN and Convert.ToInt32 throws.
      .Add("MeteringPanelPercentage", MeteringPercent.ToString)
    End With

    ' Save file
    Using sfd1 As New SaveFileDialog()
      sfd1.Filter = DataFile.WINDOWWORKSPACE_FILE_SAVEFILTER
      sfd1.FilterIndex = 1
      sfd1.Title = String.Format(ml_string(4751, "Save {0} Workspace File As..."), "IXSATROPlus®")
      'Display file save dialog
      If sfd1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
        ' Cancelling discards the SettingsFileData built above; nothing is written.
        Exit Sub
      Else
        ' The extension test ignores case, so "ws.BSWX" is kept as is. Any other name gets ".bswx"
        ' appended, e.g. "ws.txt" becomes "ws.txt.bswx".
        If (IO.Path.GetExtension(sfd1.FileName).ToLower = ".bswx") Then
          fname = sfd1.FileName
        Else
          fname = String.Format("{0}.bswx", sfd1.FileName)
        End If

      End If
    End Using

    'setup save file to save the data file in its file format version
    sfd.SettingsFileInfo.SetupSaveFile(fname, False)
    Dim df As New DataFile()
    ' On failure the dialog stays open, so the user can retry Save with the same selections.
    If df.SaveDataFile(sfd, _mainMDIController.App.ProgramData.WindowWorkspaceFileVersion, DataFileInfo.DataFileDataType.WorkSpace, False) Then
      MessageBox.Show(String.Format(ml_string(4752, "The Workspace file '{0}' was saved successfully."), fname), ml_string(4753, "Workspace File Saved"), MessageBoxButtons.OK, MessageBoxIcon.Information)
      Me.Close()
    Else
      MessageBox.Show(ml_string(4754, "There was an error saving the Workspace file.  Please try again."), ml_string(4755, "Workspace File Save Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If

  End Sub
#End Region

  Private Sub uiCommentsLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCommentsLabel.Click

  End Sub
End Class
