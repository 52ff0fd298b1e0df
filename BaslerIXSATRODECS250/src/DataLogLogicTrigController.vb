' Adjusts the data log logic-trigger screen on every controls update. The device's datalog-enabled
' setting enables or disables all controls. The first two alarm boxes are relabelled for generator
' or motor operating mode, and alarms 23 to 25 are shown only on the 250E model. Input and output
' check boxes beyond the count the device style supports are hidden. Initialize stores the
' application object under both interfaces, so it has to run before ControlsUpdated reads those
' fields.
Imports Basler.IXSATRO.MainLibrary
Imports System
Imports System.Windows.Forms
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary.IoGenLibrary

Public Class DataLogLogicTrigController
	Inherits AppController

#Region "Member Variables"

	Protected _ioGenApp As IIoGenApp
	''' <summary>
	''' The same application object as _ioGenApp, viewed through the device interface for model,
	''' style counts and operating group.
	''' </summary>
	Protected _decs250 As IDECS_250

#End Region

#Region "Constructor"

	Public Sub New()
		MyBase.New()
	End Sub

#End Region

#Region "Private Methods"

	''' <summary>
	'''     Get a reference to the Iogener Application.
	''' </summary>
	''' <param name="app">Reference to the application object</param>
       Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
           _ioGenApp = app
           ' DirectCast throws if the application does not implement IDECS_250.
           _decs250 = DirectCast(app, IDECS_250)
           ' The fields are set before the base initialization, which may already raise events
           ' that use them.
           MyBase.Initialize(app, viewNameSuffix, viewText)
       End Sub

	Private Sub DataLogLogicTrigController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

		'Get the state of datalog from the device
		Dim state = CInt(App.GetSettingValueByKey(DECS_250_Constants.CT_DATALOG_ENABLED_PROGRAM_DATA_ADDRESS))

		' The integer is tested as a Boolean: any non-zero value enables every control, and zero
		' disables them all.
		If state Then
			SetEnabledAllControls(True)
		Else
			SetEnabledAllControls(False)
		End If

           Dim opMode As IDECS_250.OperatingGroupMode = Decs250.OperatingGroup
           ' In any other operating mode the two alarm labels keep whatever text they already
           ' have.
           If opMode = IDECS_250.OperatingGroupMode.Generator Then
               AutoGenView.ControlTable("DataLogLogicAlarmsAlarm1").Text = MLString.ml_string(5396, "Generator Overvolt")
               AutoGenView.ControlTable("DataLogLogicAlarmsAlarm2").Text = MLString.ml_string(5389, "Generator Undervolt")
           ElseIf opMode = IDECS_250.OperatingGroupMode.Motor Then
               AutoGenView.ControlTable("DataLogLogicAlarmsAlarm1").Text = MLString.ml_string(8841, "Motor Overvolt")
               AutoGenView.ControlTable("DataLogLogicAlarmsAlarm2").Text = MLString.ml_string(8842, "Motor Undervolt")
           End If

           If Me._decs250.Model = IDECS_250.ModelType._250E Then
               Me.AutoGenView.ControlTable("DataLogLogicAlarmsAlarm23").Visible = True
               Me.AutoGenView.ControlTable("DataLogLogicAlarmsAlarm24").Visible = True
               Me.AutoGenView.ControlTable("DataLogLogicAlarmsAlarm25").Visible = True
           Else
               Me.AutoGenView.ControlTable("DataLogLogicAlarmsAlarm23").Visible = False
               Me.AutoGenView.ControlTable("DataLogLogicAlarmsAlarm24").Visible = False
               Me.AutoGenView.ControlTable("DataLogLogicAlarmsAlarm25").Visible = False
           End If

           ' Example: style supports 8 inputs and the application defines 12, so boxes 9 to 12 are
           ' hidden; when the style count is at least the application count, boxes 1 to NumInputs
           ' are all shown.
           If Me._decs250.NumInputsByStyle < Me._ioGenApp.NumInputs Then
               For ii As Integer = _decs250.NumInputsByStyle + 1 To _ioGenApp.NumInputs
                   CType(AutoGenView.ControlTable($"DataLogLogicInputsInput{ii}"), BaslerCheckBox).Visible = False
               Next
           Else
               For ii As Integer = 1 To _ioGenApp.NumInputs
                   CType(AutoGenView.ControlTable($"DataLogLogicInputsInput{ii}"), BaslerCheckBox).Visible = True
               Next
           End If

           ' Same rule as for inputs, using the output counts and the DataLogLogicOutputsOutput
           ' boxes.
           If Me._decs250.NumOutputsByStyle < Me._ioGenApp.NumOutputs Then
               For ii As Integer = _decs250.NumOutputsByStyle + 1 To _ioGenApp.NumOutputs
                   CType(AutoGenView.ControlTable($"DataLogLogicOutputsOutput{ii}"), BaslerCheckBox).Visible = False
               Next
           Else
               For ii As Integer = 1 To _ioGenApp.NumOutputs
                   CType(AutoGenView.ControlTable($"DataLogLogicOutputsOutput{ii}"), BaslerCheckBox).Visible = True
               Next
           End If
       End Sub

#End Region

End Class
