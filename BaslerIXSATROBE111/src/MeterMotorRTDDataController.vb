Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities


''' <summary>
''' This controller is for the DIR, DIR, DIR, DIR screen
''' </summary>
''' <remarks></remarks>
Public Class MeterMotorRTDDataController
    Inherits BaseMeterController

    ''' <summary>
    ''' Set in Initialize from the app cast. It supplies one label text per RTD group.
    ''' </summary>
    Private _rtdApp As IRTDRemoteModules

#Region " Constructors "

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' Initialize
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <param name="viewName"></param>
    ''' <param name="controllerName"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal viewName As String, ByVal controllerName As String)
        ' Assigned before the base Initialize so _rtdApp is ready before the base setup runs. The
        ' cast throws InvalidCastException if app does not implement IRTDRemoteModules.
        _rtdApp = CType(app, IRTDRemoteModules)
        MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
    End Sub

    ''' <summary>
    ''' function disabled check
    ''' </summary>
    ''' <param name="dataType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' This screen is never disabled by style. The check always returns False.
        Dim functionDisabled As Boolean = False

        Return functionDisabled

    End Function

    ''' <summary>
    ''' Add the EditClicked function handler to the click event of the edit button
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MeterMotorRTDDataController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Runs after the generated controls exist, because the view must already hold a control
        ' named EditButton.
        AddHandler AutoGenView.ControlTable("EditButton").Click, AddressOf Me.EditClicked
    End Sub
    
    ''' <summary>
    ''' Controls Updated Event
    ''' </summary>
    ''' <param name="initializedState">True/False Initialized state of the controls</param>
    ''' <remarks></remarks>
    Private Sub MeterAnalogNumInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Relabels on every update, so the group labels follow a change of the RTD format setting.
        SetTemperatureUnits()
    End Sub

    ''' <summary>
    ''' Correctly sets the temperature units (C or F) for each group
    ''' </summary>
    ''' <remarks>C-,D-,E-,F- now say C or F based on the RTD format settting</remarks>
    Private Sub SetTemperatureUnits()
        ' Entry 0 goes to Group1Lbl, entry 1 to Group2Lbl, and so on. The view needs a GroupNLbl
        ' Label for every entry, or the lookup or cast fails.
        For rtd As Integer = 0 To _rtdApp.RTDGroupLabels.Length - 1
            CType(AutoGenView.ControlTable(String.Format("Group{0}Lbl", rtd + 1)), Label).Text = _rtdApp.RTDGroupLabels(rtd)
        Next
    End Sub

    ''' <summary>
    ''' Handles the click of the edit button.
    ''' </summary>
    ''' <param name="sender">The control the event was raised by</param>
    ''' <param name="e">Click event EventArgs</param>
    ''' <remarks></remarks>
    Private Sub EditClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Open the edit box
        Dim MotorRTDDataEditController As New MotorRTDDataEditController
        ' The editor opens modally, owned by this view, and blocks until it is closed.
        Dim editBoxTitle As String = MLString.ml_string(4435, "Motor RTD Data Editor")
        Call MotorRTDDataEditController.Initialize(App, "", editBoxTitle, False, "MotorRTDDataEdit", "MotorRTDDataEditController")
        Call MotorRTDDataEditController.View.ShowDialog(View)
    End Sub
End Class
