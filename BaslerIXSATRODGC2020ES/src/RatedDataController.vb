' Shows the generator rated data in one of two ways: embedded with an Edit button, or as a modal
' dialog opened from that button. Rated values and derived quantities (kVA, kvar, phase amps,
' secondary amps and volts) come from PerUnitConversionHelper, which recomputes them from device
' settings on every read. In the dialog, setting values are snapshotted at initialization so
' Cancel can write them back. OK validates, rewrites the style number from the CT selection and
' then commits the relation settings. ShowDialog must set its fields before calling Initialize,
' because Initialize chooses buttons and enabled state from them.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Generator Config Rated Data window controller.
''' </summary>
Public Class RatedDataController
	Inherits BaseRelationController
	Private WithEvents cancelButton As New BaslerButton
	Private WithEvents editButton As New BaslerButton
	Private WithEvents okButton As New BaslerButton

	''' <summary>
	''' Maps setting name to value as captured by ReadControlValues; the Cancel handler writes every
	''' entry back.
	''' </summary>
	Private _originalValues As New SortedList(Of String, String)
	Private _helper As PerUnitConversionHelper
	Private _dgc2020 As IDGC2020ES
	Private _isDialog As Boolean
	''' <summary>
	''' -1 means no CT index was requested; any other value is selected into STGenCtType once the
	''' view finishes initializing.
	''' </summary>
	Private _requestedCT As Integer = -1

	Friend Property Dgc2020() As IDGC2020ES
		Get
			Return _dgc2020
		End Get
		Set(ByVal value As IDGC2020ES)
			_dgc2020 = value
		End Set
	End Property

	Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal useSettingGroups As Boolean, ByVal viewName As String, ByVal controllerName As String)
		' TryCast leaves _dgc2020 as Nothing if app lacks IDGC2020ES, whereas the helper's
		' constructor uses CType and throws instead.
		_dgc2020 = TryCast(app, IDGC2020ES)
		_helper = New PerUnitConversionHelper(app)

		MyBase.Initialize(app, viewNameSuffix, viewText, useSettingGroups, viewName, controllerName)
		' Buttons can be on the screen two different ways: when you click on Edit, it opens up a dialog for you to edit
		' settings, at which point you can either cancel or apply those settings.
		If _isDialog Then
			' Live and connected gives only a Close button, which runs the Cancel handler and so
			' still restores the snapshot; otherwise OK and Cancel sit at 420 and 500.
			If app.IsLiveMode AndAlso app.IsConnected Then
				AddButton(cancelButton, MLString.ml_string(101, "Close"), 500)
			Else
				AddButton(okButton, MLString.ml_string(5134, "OK"), 420)
				AddButton(cancelButton, MLString.ml_string(99, "Cancel"), 500)
			End If
		Else
			' The embedded view gets a single Edit button at the same position as Close/Cancel.
			AddButton(editButton, MLString.ml_string(420, "Edit"), 500)
		End If

		' Settings are editable only inside the dialog, and only when offline or outside live
		' mode; the CT type additionally requires being disconnected.
		SetEnabled("MainPanel", (_isDialog AndAlso (app.IsConnected = False OrElse app.IsLiveMode = False)))
		SetEnabled("STGenCtType", (_isDialog AndAlso app.IsConnected = False))

		' Runs in both modes, but only the dialog's Cancel handler uses the snapshot.
		ReadControlValues()
	End Sub

	''' <summary>
	''' Every control is printed, regardless of its state.
	''' </summary>
	Public Overrides Function IsControlAlwaysPrinted(ByVal ctl As Windows.Forms.Control) As Boolean
		Return True
	End Function

	Protected Overrides Sub UpdateRelationValues(ByVal values As SortedList(Of String, Double))
		' Overwrites each key with a value recomputed from current settings, then refreshes the
		' derived text boxes so they match.
		values("BatteryVoltage") = _helper.BatteryVoltage
		values("RatedFrequency") = _helper.RatedFrequency
		values("RatedKva") = _helper.RatedKva
		values("RatedKvar") = _helper.RatedKvar
		values("RatedKw") = _helper.RatedKw
		values("RatedPf") = _helper.RatedPf
		values("RatedPhaseAmps") = _helper.RatedPhaseAmps
		values("RatedRpm") = _helper.RatedRpm
		values("RatedVolts") = _helper.RatedVolts
		values("RatedSecondaryPhaseAmps") = _helper.RatedSecondaryPhaseAmps
		values("RatedSecondaryVolts") = _helper.RatedSecondaryVolts
		UpdateNumericControls()
	End Sub

	Public Sub ShowDialog(ByVal app As IApplication, Optional ByVal newCtIndex As Integer = -1)
		Dim textSuffix As String = MLString.ml_string(5039, "Rated Data")
		If app.IsLiveMode AndAlso app.IsConnected Then
			textSuffix &= MLString.ml_string(5049, " - Disabled in Live Mode")
		End If

		' Both fields must be set before Initialize: it reads _isDialog to pick buttons, and
		' _requestedCT is read when the view finishes initializing.
		_isDialog = True
		_requestedCT = newCtIndex
		Initialize(app, "", textSuffix, False, "RatedDataView", "RatedDataController")

		AutoGenView.ShowIcon = False
		AutoGenView.AutoScroll = False
		AutoGenView.AutoSize = True
		AutoGenView.ControlBox = False
		AutoGenView.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
		ViewActive = True
		AutoGenView.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
		AutoGenView.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

		' Modal call: it returns only after the form has been closed.
		AutoGenView.ShowDialog()
	End Sub

	Private Sub AddButton(ByVal btn As BaslerButton, ByVal text As String, ByVal leftPosition As Integer)
		btn.Text = text
		' Fixed top offset of 15; the caller supplies the horizontal position.
		btn.Top = 15
		btn.Left = leftPosition
		btn.ForceResize()
		CType(View, Windows.Forms.Control).Controls.Add(btn)
		' Registering the button in ControlTable as well lets it be looked up by name, like the
		' generated controls.
		View.ControlTable.Add(btn)
	End Sub

	Private Sub OpenDialog()
		' Deactivates the embedded view while a fresh controller runs the modal dialog with no CT
		' preselected. Afterwards it refreshes the view from settings the dialog may have changed,
		' then reactivates it.
		ViewActive = False
		Dim dlg As New RatedDataController
		dlg.ShowDialog(App, -1)
		UpdateViewControls()
		ViewActive = True
	End Sub

	Private Sub UpdateNumericControl(ByVal ctrlName As String, ByVal value As String)
		' The named control must implement INumericControl; otherwise the cast throws.
		CType(View.ControlTable(ctrlName), INumericControl).Text = value
	End Sub

	''' <summary>
	''' Update numeric bypass controls, useful when combining the "Generator Type" and "Primary AC CT" values
	''' </summary>
	Private Sub UpdateNumericControls()
		' N0 rounds to whole numbers with group separators (e.g. 1250.4 becomes 1,250 in an
		' English culture); secondary amps keep two decimals (e.g. 3.7608 becomes 3.76).
		UpdateNumericControl("RatedPhaseAmps", _helper.RatedPhaseAmps.ToString("N0"))
		UpdateNumericControl("RatedKva", _helper.RatedKva.ToString("N0"))
		UpdateNumericControl("RatedKvar", _helper.RatedKvar.ToString("N0"))
		UpdateNumericControl("RatedSecondaryPhaseAmps", _helper.RatedSecondaryPhaseAmps.ToString("N2"))
		UpdateNumericControl("RatedSecondaryVolts", _helper.RatedSecondaryVolts.ToString("N0"))
	End Sub

	Private Sub UpdateStyleNumber()
		' Based on the "Generator Type" the last character of the style number will need to be different.
		Dim sn As Char() = App.StyleNumber().ToCharArray()
		' Replaces the twelfth character (index 11), so the style number needs at least 12
		' characters; only the first digit of the CT's integer value is kept.
		sn(11) = CType(_dgc2020.CT, Integer).ToString()(0)

		App.StyleNumber() = New String(sn)
	End Sub

	Private Sub ReadControlValues()
		For Each ctrl As Windows.Forms.Control In View.ControlTable.Items
			Dim soi As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(CType(View, Windows.Forms.Form).Name, ctrl.Name, View.ViewNameSuffix)
			If soi IsNot Nothing Then
				' Captures only controls backed by a valid setting whose CC field applies to the
				' active CC data; SortedList.Add throws if two controls share a setting name.
				If soi.HasValidSettingItem() AndAlso App.CustomAppRules.CCIsIncludedInCCField(soi.CCField, App.ActiveCCData, "") Then
					_originalValues.Add(soi.SettingName, App.GetSettingValue(soi.SettingName))
				End If
			End If
		Next
	End Sub

	Private Sub cancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cancelButton.Click
		For Each kv As KeyValuePair(Of String, String) In _originalValues
			' Restores every captured value before closing, undoing anything saved while the
			' dialog was open.
			App.SaveSetting(kv.Key, kv.Value)
		Next

		CType(View, Windows.Forms.Form).Close()
	End Sub

	Private Sub editButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editButton.Click
		OpenDialog()
	End Sub

	Private Sub okButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles okButton.Click
		' Validating the container checks the focused control's pending edit before anything is
		' saved.
		CType(View, Windows.Forms.ContainerControl).Validate()
		' Call UpdateStyleNumber BEFORE UpdateRelationSettingValues because of event chains that will update the settings collection
		UpdateStyleNumber()
		' The dialog stays open when the update reports failure.
		If UpdateRelationSettingValues() Then
			CType(View, Windows.Forms.Form).Close()
		End If
	End Sub

	Private Sub View_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
		' Keeps the derived read-only values in step with every control change.
		UpdateNumericControls()
	End Sub

	Private Sub View_InitViewUpdated() Handles Me.InitViewUpdated
		' Runs after the view is initialized, so the requested CT index replaces whatever the view
		' was initialized with.
		If _requestedCT <> -1 Then
			SetSelectedIndex("STGenCtType", _requestedCT)
		End If
	End Sub
End Class

''' <summary>
''' Computes rated quantities from device settings on every property read, with no caching. Its
''' conversions turn per-unit values into display values by multiplying by the matching base, and
''' divide by that base when undoing.
''' </summary>
Public Class PerUnitConversionHelper
	Private _app As IApplication
	Private _dgc2020 As IDGC2020ES

	Public Sub New(ByVal app As IApplication)
		_app = app
		' CType throws if app does not implement IDGC2020ES.
		_dgc2020 = CType(app, IDGC2020ES)
	End Sub

	Public ReadOnly Property GenPrimaryCT() As Double
		Get
			Return CType(_app.GetSettingValueByKey("458773"), Double)
		End Get
	End Property

	Public ReadOnly Property CtRatio() As Double
		Get
			' Divides the primary CT rating by the integer value of the device CT selection;
			' RatedSecondaryPhaseAmps divides by this ratio.
			Return (CType(GenPrimaryCT, Double) / CType(_dgc2020.CT, Integer))
		End Get
	End Property

	Public ReadOnly Property VtRatio() As Double
		Get
			Dim primary As String = _app.GetSettingValueByKey("458771")
			Dim secondary As String = _app.GetSettingValueByKey("458772")
			' Primary over secondary VT voltage, e.g. 4160 / 120 ≈ 34.67; RatedSecondaryVolts then
			' gives 4160 / 34.67 ≈ 120.
			Return (CType(primary, Double) / CType(secondary, Double))
		End Get
	End Property

	Public ReadOnly Property BusVtRatio() As Double
		Get
			Dim primary As String = _app.GetSettingValueByKey("458774")
			Dim secondary As String = _app.GetSettingValueByKey("458775")
			Return (CType(primary, Double) / CType(secondary, Double))
		End Get
	End Property

	Public ReadOnly Property BatteryVoltage() As Double
		Get
			Dim res As Integer = CInt(_app.GetSettingValueByKey("458756"))
			' A setting value of 0 selects a 12 V system; any other value is treated as 24 V.
			If res = 0 Then Return 12
			Return 24
		End Get
	End Property

	Public ReadOnly Property RatedFrequency() As Double
		Get
			Dim real As Double = CType(_dgc2020.RatedFrequency(), Double)
			' Returns 50 only for the 50Hz enum value; every other value maps to 60.
			If real = IDGC2020ES.RatedFrequencies._50Hz Then Return 50
			Return 60
		End Get
	End Property

	Public ReadOnly Property RatedKva() As Double
		Get
			' Apparent power from real power and power factor, e.g. 100 kW / 0.8 = 125 kVA.
			Return (RatedKw / RatedPf)
		End Get
	End Property

	Public ReadOnly Property RatedKvar() As Double
		Get
			' Reactive power from the power triangle, e.g. sqrt(125² − 100²) = 75 kvar for the
			' values above.
			Return Math.Sqrt(Math.Pow(RatedKva, 2) - Math.Pow(RatedKw, 2))
		End Get
	End Property

	Public ReadOnly Property RatedKw() As Double
		Get
			Return CType(_app.GetSettingValueByKey("458784"), Double)
		End Get
	End Property

	Public ReadOnly Property RatedPf() As Double
		Get
			Return CType(_app.GetSettingValueByKey("458816"), Double)
		End Get
	End Property

	Public ReadOnly Property RatedPhaseAmps() As Double
		Get
			' Single phase AB uses 1000·kVA / V, e.g. 1000·125 / 240 ≈ 520.8 A. Every other
			' connection is treated as three phase, e.g. 1000·125 / (480·√3) ≈ 150.4 A.
			If _dgc2020.GeneratorConnection() = IDGC2020ES.GeneratorConnectionModes._1PhaseAB Then
				Return (1000 * RatedKva / RatedVolts)
			Else
				Return (1000 * RatedKva / (RatedVolts * Math.Sqrt(3)))
			End If
		End Get
	End Property

	Public ReadOnly Property RatedRpm() As Double
		Get
			Return CType(_app.GetSettingValueByKey("458785"), Double)
		End Get
	End Property

	Public ReadOnly Property RatedVolts() As Double
		Get
			Return CType(_app.GetSettingValueByKey("458753"), Double)
		End Get
	End Property

	Public ReadOnly Property RatedSecondaryPhaseAmps() As Double
		Get
			Return RatedPhaseAmps / CtRatio
		End Get
	End Property

	Public ReadOnly Property RatedSecondaryVolts() As Double
		Get
			Return RatedVolts / VtRatio
		End Get
	End Property

	''' <summary>
	''' Undo turns a display value back into per unit by dividing by the base; otherwise the
	''' per-unit value is scaled up. For example, 0.5 on a 24 V system shows as 12 V, and 12 V
	''' undoes to 0.5. The conversions below follow the same pattern, each with its own base.
	''' </summary>
	Public Function BatteryVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / BatteryVoltage)
		Else
			Return (BatteryVoltage * e.Value)
		End If
	End Function

	Public Function RatedFrequencyConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedFrequency)
		Else
			Return (RatedFrequency * e.Value)
		End If
	End Function

	Public Function RatedKvaConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedKva)
		Else
			Return (RatedKva * e.Value)
		End If
	End Function

	Public Function RatedKvarConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedKvar)
		Else
			Return (RatedKvar * e.Value)
		End If
	End Function

	Public Function RatedKwConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedKw)
		Else
			Return (RatedKw * e.Value)
		End If
	End Function

	Public Function RatedPfConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedPf)
		Else
			Return (RatedPf * e.Value)
		End If
	End Function

	Public Function RatedPhaseAmpsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedPhaseAmps)
		Else
			Return (RatedPhaseAmps * e.Value)
		End If
	End Function

	Public Function RatedRpmConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedRpm)
		Else
			Return (RatedRpm * e.Value)
		End If
	End Function

	Public Function RatedVoltsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedVolts)
		Else
			Return (RatedVolts * e.Value)
		End If
	End Function

	Public Function RatedSecondaryPhaseAmpsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedSecondaryPhaseAmps)
		Else
			Return (RatedSecondaryPhaseAmps * e.Value)
		End If
	End Function

	Public Function RatedSecondaryVoltsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
		If (e.Undo) Then
			Return (e.Value / RatedSecondaryVolts)
		Else
			Return (RatedSecondaryVolts * e.Value)
		End If
	End Function
End Class
