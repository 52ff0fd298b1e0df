' Runs the output override screen. Each output has control and state status LEDs, a label, an
' enable toggle button, and an action list paired with an action button. Initialize caches IIoApp
' and reads two style options before base initialization, then updates the view.
' AutoGenControlsAdded resolves controls by name in the view's LED container and sets bits, labels
' and lists. ControlsUpdated, marshalled onto the UI thread, first sets button defaults and
' afterwards refreshes buttons from the override enable bits. GetControlState hides outputs 7 to
' 12 except for outputs 7 to 9 under style case J with contact option "1" or "2".
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainLibrary.ScreenObjectCollection
Imports Basler.IXSATRO.MainLibrary.CommandLibrary.BitmappedValueInfo
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class OutputOverrideController
    Inherits BaseMeterController

#Region "Private Members"
    ''' <summary>
    ''' Index i holds the control "Output{i+1}Label"; filled by InitializeLabels and rewritten from
    ''' OutputLabels on each update.
    ''' </summary>
    Private _labels As BaslerLabel()
    Private _ioapp As IIoApp
    ''' <summary>
    ''' The LED container's controls, looked up by name; set in AutoGenControlsAdded, so every
    ''' helper indexing it needs that event first.
    ''' </summary>
    Private _controls As Control.ControlCollection
    ''' <summary>
    ''' Characters at zero-based positions 13 and 14 of the style number, set by UpdateStyleOptions.
    ''' </summary>
    Private caseOption As String
    Private contactIoOption As String
#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal appInstance As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Me._ioapp = CType(appInstance, IIoApp)
        ' Run before base initialization so caseOption and contactIoOption are set before
        ' GetControlState can read them.
        UpdateStyleOptions()
        MyBase.Initialize(appInstance, viewNameSuffix, viewText)
        UpdateViewControls()
    End Sub
#End Region

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim cbx As BaslerComboBox = CType(sender, BaslerComboBox)

        ' The list's selected index, such as "2", becomes the data the paired action button sends.
        SetActionButtonValue(cbx.Name, cbx.SelectedIndex.ToString)
    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As Control) As ControlStateEnum
        Dim rtn As ControlStateEnum
        ' Matched with Contains, so every control whose name holds one of these output numbers is
        ' covered.
        If ctl.Name.Contains("Output7") = True OrElse _
           ctl.Name.Contains("Output8") = True OrElse _
           ctl.Name.Contains("Output9") = True OrElse _
           ctl.Name.Contains("Output10") = True OrElse _
           ctl.Name.Contains("Output11") = True OrElse _
           ctl.Name.Contains("Output12") = True Then
            ' Example: case "J" with contact option "2" makes Output8Control Offline and
            ' Output11Label Hidden; any other case hides all six outputs.
            If caseOption = "J" Then
                If contactIoOption = "1" OrElse _
                contactIoOption = "2" Then
                    If ctl.Name.Contains("Output7") = True OrElse _
                    ctl.Name.Contains("Output8") = True OrElse _
                    ctl.Name.Contains("Output9") = True Then
                        rtn = ControlStateEnum.Offline
                    Else
                        rtn = ControlStateEnum.Hidden
                    End If
                Else
                    rtn = ControlStateEnum.Hidden
                End If
            Else
                rtn = ControlStateEnum.Hidden
            End If
        Else
            rtn = MyBase.GetControlState(ctl)
        End If

        Return rtn
    End Function

    Public Overrides Function IsControlPrintable(ByVal ctl As Control) As Boolean
        If TypeOf (ctl) Is BaslerButton Then
            ' Only column-2 buttons are printed, and GetCustomPrintData prints their text.
            If CType(ctl, BaslerButton).ColumnNumber = 2 Then
                Return True
            Else
                Return False
            End If
        Else
            Return MyBase.IsControlPrintable(ctl)
        End If
    End Function

    Public Overrides Function GetCustomPrintData(ByVal ctl As Control) As String
        If TypeOf (ctl) Is BaslerButton Then
            Return ctl.Text
        Else
            Return MyBase.GetCustomPrintData(ctl)
        End If
    End Function

#Region "Private Methods"

    Private Sub LogicOverrideControlle_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Dim meterView As OutputOverrideMeterView = CType(Me.View, OutputOverrideMeterView)
        _controls = meterView.LedContainer.Controls
        InitializeBitNumbers()
        InitializeLabels()
        InitializeLists()
    End Sub

    Private Sub LogicOverrideController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        If Me.View.InvokeRequired Then
            ' Re-enters this same handler on the view's thread, since the controls may only be
            ' changed there.
            Me.View.Invoke(New ControlsUpdateDelegate(AddressOf LogicOverrideController_ControlsUpdated), initializedState)
        Else
            If Me.Initialized Then
                UpdateButtons()

                ' Bounded by OutputLabels, so that array must be no longer than _labels, which is
                ' sized by OutputBits, or indexing fails.
                For i As Integer = 0 To _ioapp.OutputLabels.Length - 1
                    _labels(i).Text = _ioapp.OutputLabels(i)
                Next
            Else
                InitializeButtons()
            End If
        End If
    End Sub

    Private Sub MeterInputsController_AppStyleNumberChanged(ByVal dataType As SettingCollectionTypeEnum) Handles MyBase.AppStyleNumberChanged

        ' Meter style changes are handled, and data file style changes when comms are not valid.
        ' UpdateStyleOptions still chooses the meter or data file style by the comms state.
        If dataType = SettingCollectionTypeEnum.Meter OrElse _
           (dataType = SettingCollectionTypeEnum.DataFile AndAlso Not App.ServiceManager.IsValidComms) Then
            ' Kept in step so GetControlState sees the current style.
            UpdateStyleOptions()
        End If
    End Sub

    Private Sub SetLedBit(ByVal contolName As String, ByVal bit As Integer)
        CType(_controls(contolName), BaslerLEDAndLabel).Bit = bit
    End Sub

    Private Shared Function Toggle(ByVal state As Integer) As String
        ' A 0 gives "1" and any other state gives "0", so the button sends the opposite of the
        ' current enable bit.
        If state = 0 Then
            Return "1"
        Else
            Return "0"
        End If
    End Function

    Private Sub InitializeBitNumbers()
        For i = 0 To AppCommonBinaryPoints.LogicOverrideControlStatus.Count - 1
            ' Also indexes OutputBits with i, so OutputBits must be at least as long as
            ' LogicOverrideControlStatus.
            SetLedBit(String.Format("Output{0}ControlStatus", (i + 1)), AppCommonBinaryPoints.LogicOverrideControlStatus(i))
            SetLedBit(String.Format("Output{0}StateStatus", (i + 1)), AppCommonBinaryPoints.OutputBits(i))
        Next
    End Sub

    Private Sub InitializeLabels()
        Dim labels(AppCommonBinaryPoints.OutputBits.Count - 1) As BaslerLabel

        For i = 0 To AppCommonBinaryPoints.OutputBits.Count - 1
            Dim text As String

            ' The first output is the alarm output, so numbering lags the control index: i = 3
            ' labels "Output4StaticLabel" as "Output 3".
            If i = 0 Then
                text = MLString.ml_string(4450, "Output Alarm")
            Else
                text = String.Format(MLString.ml_string(4451, "Output {0}"), i.ToString())
            End If

            With CType(_controls(String.Format("Output{0}StaticLabel", (i + 1))), BaslerLabel)
                .Text = text
                .TextAlign = ContentAlignment.BottomLeft
            End With

            labels(i) = CType(_controls(String.Format("Output{0}Label", (i + 1))), BaslerLabel)
            labels(i).TextAlign = ContentAlignment.BottomLeft
        Next

        ' Assigned only after every label is resolved, so _labels is never left partly filled.
        _labels = labels
    End Sub

    Private Sub InitializeButtons()
        ' One-based here to match control names Output1 to OutputN.
        For i = 1 To AppCommonBinaryPoints.OutputBits.Count
            Dim msg As String = MLString.ml_string(4452, "Warning, this will enable direct control of the output contact, potentially causing or preventing breaker operation.  Do you wish to proceed?")
            Dim ctlNameToggle As String = String.Format("Output{0}Control", i)
            Dim ctlToggle As BaslerButton = CType(_controls(ctlNameToggle), BaslerButton)

            ctlToggle.Text = MLString.ml_string(136, "Disabled")
            ctlToggle.PromptOnClick = True
            ctlToggle.PromptMessage = msg

            Dim ctlNameAction As String = String.Format("Output{0}ActionButton", i)
            Dim ctlNameList As String = String.Format("Output{0}ActionList", i)
            Dim list As BaslerComboBox = CType(_controls(ctlNameList), BaslerComboBox)
            Dim ctlAction As BaslerButton = CType(_controls(ctlNameAction), BaslerButton)

            ctlAction.FlatStyle = FlatStyle.Standard
            ctlAction.PromptOnClick = False
            ctlAction.PromptMessage = MLString.ml_string(4453, "Are you sure you want to do this?")
            ' Converts the list's current index to text, such as "0" after InitializeLists has
            ' run.
            ctlAction.DataToSend = CType(list.SelectedIndex, String)
        Next
    End Sub

    Private Sub InitializeLists()
        For i = 1 To AppCommonBinaryPoints.OutputBits.Count
            Dim ctlName As String = String.Format("Output{0}ActionList", i)
            Dim ctl As BaslerComboBox = CType(_controls(ctlName), BaslerComboBox)

            Dim workObjectItem As ScreenObjectItem = App.GetScreenObject(Me.View, ctl, SettingCollectionTypeEnum.DataFile)
            SetupBaslerComboBoxForControlScreen(workObjectItem, ctl)
            ctl.SelectedIndex = 0
        Next
    End Sub

    Private Sub SetActionButtonValue(ByVal comboName As String, ByVal value As String)
        Dim ctlName As String = comboName.Replace("ActionList", "ActionButton")

        CType(_controls(ctlName), BaslerButton).DataToSend = value
    End Sub

    Private Sub UpdateButtons()
        For i = 1 To AppCommonBinaryPoints.OutputBits.Count
            UpdateOverrideButton(String.Format("Output{0}Control", i), i)
        Next
    End Sub

    Private Sub UpdateOverrideButton(ByVal buttonControlName As String, ByVal outputNumber As Integer)
        Dim ctlBut As BaslerButton = CType(_controls(buttonControlName), BaslerButton)

        ' Override enable bits are zero-based, so output 1 reads element 0.
        Dim bitNumberState As Integer = GetBpiValue(AppCommonBinaryPoints.LogicOverrideControlEnable(outputNumber - 1))

        ' While disabled, enabling asks for the warning confirmation and the action list and
        ' button are hidden; once enabled, they are shown and no prompt is given.
        If bitNumberState = 0 Then
            ctlBut.Text = MLString.ml_string(136, "Disabled")
            ctlBut.PromptOnClick = True
            SetActionControlStates(outputNumber, False)
        Else
            ctlBut.Text = MLString.ml_string(137, "Enabled")
            ctlBut.PromptOnClick = False
            SetActionControlStates(outputNumber, True)
        End If

        ctlBut.DataToSend = Toggle(bitNumberState)
    End Sub

    Private Sub SetActionControlStates(ByVal outputNumber As Integer, ByVal state As Boolean)
        Dim listName As String = String.Format("Output{0}ActionList", outputNumber)
        Dim buttonName As String = String.Format("Output{0}ActionButton", outputNumber)

        Dim cbx As BaslerComboBox = CType(_controls(listName), BaslerComboBox)
        ' Visible is only assigned when it differs, so unchanged controls are left alone on every
        ' update.
        If cbx.Visible <> state Then
            cbx.Visible = state
        End If

        Dim btn As BaslerButton = CType(_controls(buttonName), BaslerButton)
        If btn.Visible <> state Then
            btn.Visible = state
        End If
    End Sub

    Private Sub UpdateStyleOptions()
        Dim styleNo As String
        ' The meter's style is used while comms are valid; otherwise the data file's style.
        If App.ServiceManager.IsValidComms Then
            styleNo = App.StyleNumber(SettingCollectionTypeEnum.Meter)
        Else
            styleNo = App.StyleNumber(SettingCollectionTypeEnum.DataFile)
        End If
        ' A style number shorter than 15 characters throws IndexOutOfRangeException here.
        Me.caseOption = styleNo(13)
        Me.contactIoOption = styleNo(14)
    End Sub

#End Region

#Region "Delegates"

    ''' <summary>
    ''' Matches the ControlsUpdated handler signature so it can be passed to Invoke.
    ''' </summary>
    Private Delegate Sub ControlsUpdateDelegate(ByVal initializedState As Boolean)
#End Region
End Class
