Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary


''' <summary>
''' Settings screen whose controls are all enabled or disabled together by DnpEnableByStyleNumber.
''' It also ties the UDP response-port option to its port-number field.
''' </summary>
Public Class DnpMiscSettingsController
    Inherits BaseSettingsController

    Public Enum UdpPortOptions As Integer
        udpPort = 0
    End Enum

    Public Const UDP_PORT_OPTION_CONTROL_NAME As String = "UDPPortForResponsesOption"
    Public Const UDP_PORT_PORTNUM_CONTROL_NAME As String = "UDPPortForResponsesPortNumber"

    ''' <summary>
    ''' Set when an option change writes a default port number. ControlSaved uses it once to move
    ''' focus to that field, then clears it.
    ''' </summary>
    Private _controlToSelect As String = String.Empty

    ''' <summary>
    ''' Tracks the last index seen on the UDP port option combo.
    ''' </summary>
    Private _udpPortOption As New OptionAttributes()

    Private _dnpApp As IDnpApp

#Region " OptionAttributes class "

    Public Class OptionAttributes
        ''' <summary>
        ''' Last handled SelectedIndex. Events that report this same index are ignored, so a value
        ''' written back by SetValue does not apply the default twice.
        ''' </summary>
        Public OldState As Integer
        ''' <summary>
        ''' Indexed by the option combo's SelectedIndex, so the combo must not have more than two
        ''' entries. Index 0 writes "0" and index 1 writes "1024" to the port number.
        ''' </summary>
        Public SettingDefaultValues() As String = New String() {"0", "1024"}
    End Class

#End Region

#Region "Base Controller Override Methods"

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _dnpApp = CType(app, IDnpApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub AutoGenControlsAdded_Handler() Handles Me.AutoGenControlsAdded
        ' Re-evaluates the port number's enabled state whenever the option control changes.
        AddRule(UDP_PORT_OPTION_CONTROL_NAME, AddressOf SetEnabledStates)
    End Sub

    Private Sub DnpMiscSettingsController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
        ' Runs before every control update, so the screen's enabled state always follows the
        ' current style number.
        CheckStyleNumber()
    End Sub

    Private Sub DnpMiscSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        Dim optCtl As BaslerComboBoxAndLabel
        optCtl = CType(AutoGenView.ControlTable(UDP_PORT_OPTION_CONTROL_NAME), BaslerComboBoxAndLabel)

        ' Records the option's current index after each update so that only a real change counts
        ' as a new selection.
        InitUDPPortOption()
    End Sub

    Private Sub InitUDPPortOption()
        Dim portNumCtrl As NumericTextBoxAndLabel
        Dim portOptionCtrl As IComboBox
        portNumCtrl = CType(AutoGenView.ControlTable(UDP_PORT_PORTNUM_CONTROL_NAME), NumericTextBoxAndLabel)
        App.GetScreenObject(View, portNumCtrl, SettingsCollection.SettingCollectionTypeEnum.IED)
        portOptionCtrl = CType(View.ControlTable(UDP_PORT_OPTION_CONTROL_NAME), IComboBox)
        ' This baseline is compared against SelectedIndex in SelectedIndexChanged_Handler.
        _udpPortOption.OldState = portOptionCtrl.SelectedIndex
    End Sub

    Private Sub CheckStyleNumber()
        If _dnpApp.DnpEnableByStyleNumber = False Then
            SetEnabledAllControls(False)
        Else
            SetEnabledAllControls(True)
        End If
    End Sub

    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.ControlSaved(sender, e)
        ' Focus moves only after the base save has run. It is cleared so it happens once per
        ' option change.
        If (_controlToSelect <> String.Empty) Then
            SetFocusToControl(_controlToSelect)
            _controlToSelect = String.Empty
        End If
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.ControlSelectedIndexChanged(sender, e)

        If (TypeOf sender Is IComboBox) Then
            Dim cmbBox As IComboBox = CType(sender, IComboBox)
            ComboBox_SelectedIndexChanged(cmbBox)
        End If

    End Sub

    Private Sub ComboBox_SelectedIndexChanged(ByVal cmbBox As IComboBox)
        Dim name As String = cmbBox.Name
        Select Case name
            Case UDP_PORT_OPTION_CONTROL_NAME
                ' Only the UDP option combo gets extra handling; every other combo goes through
                ' the base handler alone.
                SelectedIndexChanged_Handler(cmbBox, UDP_PORT_PORTNUM_CONTROL_NAME, _udpPortOption)
        End Select
    End Sub

    Public Overrides Function GetPrintFlags() As BaseController.PrintFlags
        Return BaseController.PrintFlags.ExcludeHeader
    End Function

    Private Sub SelectedIndexChanged_Handler(ByVal ctl As CustomControls.IComboBox, ByVal ctlToUpdateName As String, ByVal options As OptionAttributes)
        ' If the new value is the same as what the flag points to
        ' Then a SelectedIndexChanged event called setValue() and flipped the flag back
        '   or the user selected the current value (leading to a pseudo SelectedIndexChanged event).
        If (ctl.SelectedIndex <> options.OldState) Then
            ' If the ctlToUpdate was disabled then a rule ran as a result of ctl
            ' And we set the flag already  
            If CDbl(CType(View.ControlTable(ctlToUpdateName), INumericControl).DeviceData) <> 1 Then
                ' SettingDefaultValue is really using the index of control to disable
                ' as the index to an array of default values
                SetValue(ctlToUpdateName, options.SettingDefaultValues(ctl.SelectedIndex), True, False)
                ' Focus is applied later, in ControlSaved, not here.
                _controlToSelect = ctlToUpdateName
            End If
            ' Updated even when no default was written, so repeating the same selection does
            ' nothing.
            options.OldState = ctl.SelectedIndex
        End If
    End Sub

#End Region

#Region "Rule Methods"

    ''' <summary>
    ''' If the State values of the UDP Port option is enabled (state == 1) then the port number is enabled.
    ''' If the State values of the UDP Port option is disabled (state == 0) then the port number is disabled.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetEnabledStates()
        SetEnabledDependency(UDP_PORT_OPTION_CONTROL_NAME, 0, UDP_PORT_PORTNUM_CONTROL_NAME)
    End Sub

#End Region

End Class
