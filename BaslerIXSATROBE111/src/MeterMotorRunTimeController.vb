Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' This controller is for the DIR screen
''' </summary>
''' <remarks></remarks>
Public Class MeterMotorRunTimeController
    Inherits BaseMeterController

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' function disabled check
    ''' </summary>
    ''' <param name="dataType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' Despite the variable name, True means motor running time is disabled for the current
        ' style.
        Dim enabled As Boolean = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.MotorRunningTime)

        Return enabled
    End Function

    ''' <summary>
    ''' RTD Inputs Controller Controls Added Event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MeterRTDInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Wired only after the generated controls are added, because EditButton must already exist
        ' in the view.
        AddHandler AutoGenView.ControlTable("EditButton").Click, AddressOf Me.EditClicked

    End Sub

    ''' <summary>
    ''' Edit Button Clicked - Displays the Motor Running Time Edit controller
    ''' </summary>
    ''' <param name="sender">Event object</param>
    ''' <param name="e">Event Args</param>
    ''' <remarks></remarks>
    Private Sub EditClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Open the edit box
        Dim motorRunningTimeEditController As New BaseEditController
        Dim editBoxTitle As String = MLString.ml_string(314, "Edit Motor Running Time")
        ' A generic BaseEditController is used here. The view and controller names are what select
        ' the running time editor.
        Call motorRunningTimeEditController.Initialize(App, "", editBoxTitle, False, "MotorRunningTimeEdit", "MotorRunningTimeEditController")
        ' Modal dialog owned by this view. It blocks until the user closes it.
        Call motorRunningTimeEditController.View.ShowDialog(View)
    End Sub

End Class
