' Runs one of up to four remote contact input screens. Initialize maps the first character of the
' view name suffix to the matching Remote_Contact_Input function, and FunctionDisabledCheck
' reports whether the device style disables that function. While it is enabled, each
' ControlsUpdated locks the ten EngRunOnly checkboxes if the plugin reports a tie breaker
' configured and unlocks them otherwise. A disabled function leaves them untouched.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.DGC_2020HD.MLString
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.TracerX.Logger
Imports WeifenLuo.WinFormsUI.Docking
Public Class RemoteContactInputsController
	Inherits AppController
    Private _Function As FunctionListEnum

    Private ReadOnly _contactRecognitionControls As String()

    Public Sub New()
        MyBase.New()
        _contactRecognitionControls = New String() {"Input01EngRunOnly", "Input02EngRunOnly", "Input03EngRunOnly", "Input04EngRunOnly", "Input05EngRunOnly", _
                                                    "Input06EngRunOnly", "Input07EngRunOnly", "Input08EngRunOnly", "Input09EngRunOnly", "Input10EngRunOnly"}
    End Sub

    Protected Overrides Sub Initialize(app As Basler.IXSATRO.MainLibrary.IApplication, viewNameSuffix As String, viewText As String)

        ' viewNameSuffix needs at least one character, or Substring throws. A character other than
        ' 1 to 4 leaves _Function at its default value. Unlike the analog version, any application
        ' type is accepted.
        Dim num As String = viewNameSuffix.Substring(0, 1)
        If num = 1.ToString Then
            _Function = FunctionListEnum.Remote_Contact_Input_1
        ElseIf num = 2.ToString Then
            _Function = FunctionListEnum.Remote_Contact_Input_2
        ElseIf num = 3.ToString Then
            _Function = FunctionListEnum.Remote_Contact_Input_3
        ElseIf num = 4.ToString Then
            _Function = FunctionListEnum.Remote_Contact_Input_4
        End If
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(_Function)
    End Function

    Private Sub RemoteContactInputsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        If Not FunctionDisabledCheck() Then
            SetEnabled(_contactRecognitionControls, Not Plugin.TieBreakerConfigured)
        End If
    End Sub
End Class
