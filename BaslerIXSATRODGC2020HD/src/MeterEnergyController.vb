Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
''' <summary> The controller for the Metered Energy screen </summary>
Public Class MeterEnergyController
    Inherits AppMeterController

    ''' <summary> Function initializes the view </summary>
    ''' <param name="app">IApplication: is the model</param>
    ''' <param name="viewNameSuffix">String:  pull name for view</param>
    ''' <param name="viewText">String: text used for title of the view</param>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As [String], viewText As [String])

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    ''' <summary> Disable the Bus 2 source CBs if the Bus2 Input style is set to Basic </summary>
    Protected Overrides Function GetControlState(ctl As Control) As BaseMeterController.ControlStateEnum
        Select Case ctl.Name
            Case "Bus2"
                ' Only the "Bus2" group box is checked here. When the Bus2 style is Basic it is
                ' disabled; every other control or style falls through to the base rule.
                If Plugin.BusInputStyle(SettingsCollection.SettingCollectionTypeEnum.rt) = IDGC2020HD.BusInputs.Basic Then
                    Return BaseMeterController.ControlStateEnum.Disabled
                End If
        End Select
        Return MyBase.GetControlState(ctl)
    End Function

    ''' <summary> Meter the energy </summary>
    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        ' These handlers must be removed in Destroy with the same AddressOf targets, or the
        ' controls keep references to this controller.
        AddHandler AutoGenView.ControlTable("GenEdit").Click, AddressOf GenEditButtonClicked
        AddHandler AutoGenView.ControlTable("Bus1Edit").Click, AddressOf Bus1EditButtonClicked
        AddHandler AutoGenView.ControlTable("Bus2Edit").Click, AddressOf Bus2EditButtonClicked
    End Sub

    ''' <summary> update the group box titles </summary>
    Private Sub MeterEnergyController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetGroupBoxTitles()
    End Sub

    Public Overrides Sub Destroy()
        ' A failed removal is logged rather than thrown, so MyBase.Destroy still runs.
        Try
            RemoveHandler AutoGenView.ControlTable("GenEdit").Click, AddressOf GenEditButtonClicked
            RemoveHandler AutoGenView.ControlTable("Bus1Edit").Click, AddressOf Bus1EditButtonClicked
            RemoveHandler AutoGenView.ControlTable("Bus2Edit").Click, AddressOf Bus2EditButtonClicked
        Catch ex As Exception
            Log.Error(ex)
        End Try
        MyBase.Destroy()
    End Sub

    ''' <summary> Initialize, register, and display the meter energy editor for the bus1 screen </summary>
    Private Sub Bus1EditButtonClicked(sender As Object, e As EventArgs)
        OpenEditor("Bus1")
    End Sub

    ''' <summary> Initialize, register, and display the meter energy editor for the bus2 screen </summary>
    Private Sub Bus2EditButtonClicked(sender As Object, e As EventArgs)
        OpenEditor("Bus2")
    End Sub

    ''' <summary> Initialize, register, and display the meter energy editor for the gen screen </summary>
    Private Sub GenEditButtonClicked(sender As Object, e As EventArgs)
        OpenEditor("Gen")
    End Sub

    ''' <summary> Helper function to initialize, register, and display the meter energy editor for a single suffix </summary>
    Private Sub OpenEditor(viewNameSuffix As String)
        ' Each click builds a new editor controller. ShowDialog blocks until the editor closes,
        ' with this view as its owner.
        Dim c As New MeterEnergyEditorController
        Dim caption As String = MLString.ml_string(11079, "Meter Energy Editor")
        ' The suffix ("Gen", "Bus1" or "Bus2") tells the editor which source it edits.
        c.Initialize(App, viewNameSuffix, caption, False, "MeterEnergyEditor", "MeterEnergyEditorController")
        CType(CType(c, BaseController).View, Form).ShowDialog(CType(Me.View, IWin32Window))
        CType(CType(c, BaseController).View, Form).Dispose()
    End Sub

    ''' <summary> Set the titles for the generator, bus1, and bus2 group boxes in this screen </summary>
    Private Sub SetGroupBoxTitles()
        ' Keys 600330000, 600330001 and 600330002 supply the generator, bus 1 and bus 2 names. The
        ' Mains screen and the generator name label use the same keys.
        CType(AutoGenView.ControlTable("Gen"), GroupBox).Text = GetDeviceOrFileSettingValueByKey("600330000")
        CType(AutoGenView.ControlTable("Bus1"), GroupBox).Text = GetDeviceOrFileSettingValueByKey("600330001")
        CType(AutoGenView.ControlTable("Bus2"), GroupBox).Text = GetDeviceOrFileSettingValueByKey("600330002")
    End Sub

End Class
