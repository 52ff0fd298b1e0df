' Controls the _101 metering view: it binds the trip, close, block and info LEDs to their binary
' points and sends tag keys to the device. The whole view is enabled only while the _101 mode
' setting is non-zero and communications are valid. That mode is read again on every
' ControlsUpdated, and per-control enabling from the base is replaced by an empty handler.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class _101Controller
    Inherits BaseMeterController
    Private _view As _101MeteringView
    Private Const _SetupViewName As String = "_101View"
    ''' <summary>
    ''' Integer form of the mode setting, refreshed each time Update101ModesAndControlsStates runs.
    ''' </summary>
    Private _mode As Integer


#Region " Required Initializations "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' The cast and LED bit setup happen before the base initialization; the mode check and
        ' control update come after it.
        _view = DirectCast(View, _101MeteringView)

        InitializeBitNumbers()
        MyBase.Initialize(app, viewNameSuffix, viewText)
        Update101ModesAndControlsStates()
        UpdateViewControls()
    End Sub

    ''' <summary>
    ''' Sends one key and value through SaveAndSendDataToDevice with this view; a false result is
    ''' only logged with the same message text.
    ''' </summary>
    Public Sub SendTagKey(ByVal Type As String, ByVal Key As String)

        Dim msg As String = String.Format("Key: {0} = Value: {1}", Key, Type)

        If Not App.SaveAndSendDataToDevice(Type, Key, _view, msg, True, False, False, True, False, True) Then
            Log.InfoFormat("SaveAndSendDataToDevice Failed with {0}", msg)
        End If

    End Sub
    Private Sub Update101ModesAndControlsStates()
        ' The mode value comes from the runtime setting named by the "Mode" screen object of
        ' _101View in the active data.
        Dim id = Basler.IXSATRO.MainLibrary.ScreenUtils.GetObjectID(_SetupViewName, "Mode")
        Dim name = App.Dac.ScreenObjects(id, App.ActiveCCData).SettingName
        _mode = CInt(App.Dac.RTSettings(name).Data)

        ' Example: mode 0, or no valid communications, disables the whole view; mode 2 with valid
        ' communications enables it.
        Dim _101Enabled As Boolean = ((_mode <> 0) And App.ServiceManager.IsValidComms())
        _view.Enabled = _101Enabled


    End Sub

#End Region


    Private Sub _101ControllerControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        Update101ModesAndControlsStates()
    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ctl As Control) Handles MyBase.SetCtlEnabledState

        'Always disabled

    End Sub

    ''' <summary>
    ''' Wires each LED to its own _101 binary point.
    ''' </summary>
    Private Sub InitializeBitNumbers()

        ' Since the view is already shifted, do not shift these.
        _view.uiTripLED.Bit = AppCommonBinaryPoints._101Trip
        _view.uiCloseLED.Bit = AppCommonBinaryPoints._101Close
        _view.uiBlockLED.Bit = AppCommonBinaryPoints._101BlockTagStatus
        _view.uiInfoLED.Bit = AppCommonBinaryPoints._101InfoTagStatus

    End Sub


End Class
