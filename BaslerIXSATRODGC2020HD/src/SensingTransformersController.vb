''' <summary>
''' Sensing Transformers controller
''' </summary>
Public Class SensingTransformersController
    Inherits AppController

    ''' <summary>
    ''' Hooks the Edit button once the generated controls exist; Destroy removes this same handler.
    ''' </summary>
    Private Sub SensingTransformersController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("Edit").Click, AddressOf EditButtonClicked
    End Sub

    Private Sub SensingTransformersController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The Bus1, Bus2, Gen and IG groups are disabled on every update, whatever the connection
        ' state.
        SetEnabled(New String() {"Bus1", "Bus2", "Gen", "IG"}, False)
        ' While connected in live mode, Edit is disabled and the Aux CT enable states are left as
        ' they are; otherwise Edit is enabled and CheckCTStyle runs.
        If App.IsConnected AndAlso App.IsLiveMode Then
            SetEnabled("Edit", False)
        Else
            SetEnabled("Edit", True)
            CheckCTStyle()
        End If

        ' The group captions are read from settings by key on every update, so they follow any
        ' change to those settings.
        DirectCast(AutoGenView.ControlTable("Gen"), GroupBox).Text = App.GetSettingValueByKey("600330000")
        DirectCast(AutoGenView.ControlTable("Bus1"), GroupBox).Text = App.GetSettingValueByKey("600330001")
        DirectCast(AutoGenView.ControlTable("Bus2"), GroupBox).Text = App.GetSettingValueByKey("600330002")
    End Sub

    Public Overrides Sub Destroy()
        Try
            ' A failing removal is logged, so the base Destroy still runs.
            RemoveHandler AutoGenView.ControlTable("Edit").Click, AddressOf EditButtonClicked
        Catch ex As Exception
            Log.Error(ex)
        End Try
        MyBase.Destroy()
    End Sub

    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim ratedDataController As New RatedDataEditorController()
        ' Passes -1 rather than a selected CT index, then refreshes all controls after ShowDialog
        ' returns.
        ratedDataController.ShowDialog(App, -1)
        UpdateAllControls()
    End Sub

    ''' <summary>
    ''' Enable/disable Aux CT Inputs based on the CT style used
    ''' </summary>
    Private Sub CheckCTStyle()
        ' AuxCT2 to AuxCT4 are enabled only when the bus input style is Enhanced.
        SetEnabled(New String() {"AuxCT2", "AuxCT3", "AuxCT4"}, (Plugin.BusInputStyle = IDGC2020HD.BusInputs.Enhanced))
    End Sub
End Class
