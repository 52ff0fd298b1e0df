' Provides the editor and graph for the RTD bias curve, a quadratic table curve (table 5) that
' plots temperature on X against percent thermal capacity on Y. Initialize reads the device's axis
' ranges in Celsius and derives a Fahrenheit X range from them. X values are kept in Celsius as
' base units and are converted to Fahrenheit for display only while the remembered unit mode is
' English. VerifySystemUnits notices a change of the unit setting, converts the table rows in
' place and rebuilds the curve info. FunctionDisabledCheck stores the disabled-state info that
' DisplayFunctionDisabledMessage later passes on, so it has to run first.
Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary.KeyValue
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.ScreenLibrary.CurveUtils
Imports AxisEnum = Basler.IXSATRO.ScreenLibrary.ICustomCurveApp.AxisEnum
Imports Range = Basler.IXSATRO.ScreenLibrary.ICustomCurveApp.Range
Imports TableCurveTypeEnum = Basler.IXSATRO.ScreenLibrary.ICustomCurveApp.TableCurveTypeEnum
Imports ZedGraph
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.Communications


Public Class RTDBiasCurveController
	Inherits BaseCustomCurveController

	Private _app As Domain
	Private _fdInfo As Domain.FunctionDisabledInfo
	Private _rtdModulesDisabled As Boolean

	''' <summary>
	''' Unit mode that the table's X values are expressed in right now; it can lag behind the live
	''' setting until VerifySystemUnits syncs it.
	''' </summary>
	Private _currentSystemUnits As IApplication.SystemUnitModes
	Private _curveXAxisRangeMetric As ICustomCurveApp.Range
	''' <summary>
	''' Computed in Initialize from the metric range, not read from the device.
	''' </summary>
	Private _curveXAxisRangeEnglish As ICustomCurveApp.Range
	Private _curveYAxisRange As ICustomCurveApp.Range


	Protected Overrides ReadOnly Property AXIS_TYPE() As AxisType
		Get
			Return AxisType.Linear
		End Get
	End Property

	Protected Overrides ReadOnly Property GRAPH_LBL() As String
		Get
			Return ml_string(4462, "RTD Bias Curve")
		End Get
	End Property

	Protected Overrides ReadOnly Property X_COL_WIDTH() As Integer
		Get
			Return 60
		End Get
	End Property


	Protected Overrides ReadOnly Property Y_COL_WIDTH() As Integer
		Get
			Return 60
		End Get
	End Property


	Protected Overrides ReadOnly Property TableNumber() As Integer
		Get
			Return 5
		End Get
	End Property

	Protected Overrides ReadOnly Property TableType() As ICustomCurveApp.TableCurveTypeEnum
		Get
			Return TableCurveTypeEnum.Quadratic
		End Get
	End Property

	Protected Overrides ReadOnly Property X_COL_NAME() As String
		Get
			' Reads the live unit setting rather than _currentSystemUnits, so the header follows
			' the setting straight away.
			If (App.SystemUnits(SettingCollectionTypeEnum.Default) = IApplication.SystemUnitModes.Metric) Then
				Return ml_string(4463, "Deg C")
			Else
				Return ml_string(4464, "Deg F")
			End If
		End Get
	End Property

	Protected Overrides ReadOnly Property Y_COL_NAME() As String
		Get
			Return "%TC"
		End Get
	End Property

	Protected Overrides ReadOnly Property X_AXIS_LBL() As String
		Get
			If (App.SystemUnits(SettingCollectionTypeEnum.Default) = IApplication.SystemUnitModes.Metric) Then
				Return ml_string(4466, "Degrees Celsius")
			Else
				Return ml_string(4467, "Degrees Fahrenheit")
			End If
		End Get
	End Property


	Protected Overrides ReadOnly Property Y_AXIS_LBL() As String
		Get
			Return ml_string(4468, "Thermal Capacity (%TC)")
		End Get
	End Property

	Protected Overrides ReadOnly Property X_AXIS_MAX() As Double
		Get
			If (App.SystemUnits(SettingCollectionTypeEnum.Default) = IApplication.SystemUnitModes.Metric) Then
				' X limits come from whichever precomputed range matches the live setting; Y has
				' one range because %TC does not depend on the unit mode.
				Return _curveXAxisRangeMetric.Maximum
			Else
				Return _curveXAxisRangeEnglish.Maximum
			End If
		End Get
	End Property

	Protected Overrides ReadOnly Property X_AXIS_MIN() As Double
		Get
			If (App.SystemUnits(SettingCollectionTypeEnum.Default) = IApplication.SystemUnitModes.Metric) Then
				Return _curveXAxisRangeMetric.Minimum
			Else
				Return _curveXAxisRangeEnglish.Minimum
			End If
		End Get
	End Property


	Protected Overrides ReadOnly Property Y_AXIS_MAX() As Double
		Get
			Return _curveYAxisRange.Maximum
		End Get
	End Property

	Protected Overrides ReadOnly Property Y_AXIS_MIN() As Double
		Get
			Return _curveYAxisRange.Minimum
		End Get
	End Property

	Protected Overrides ReadOnly Property IsPositiveSlope() As Boolean
		Get
			Return True
		End Get
	End Property

	Protected Overrides ReadOnly Property UseLogInsertPointRoutine() As Boolean
		Get
			Return False
		End Get
	End Property

	Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
		' The cast to Domain below also requires app to be a Domain instance, not only an
		' ICustomCurveApp.
		If (Not (TypeOf app Is ICustomCurveApp)) Then
			Throw New Exception(ml_string(10979, "Operation not valid for this device."))
		Else
			' The ranges are filled before MyBase.Initialize, so the axis properties already hold
			' values during base setup.
			_curveXAxisRangeMetric = CType(app, ICustomCurveApp).GetAxisRange(TableType, TableNumber, AxisEnum.XAxis)
			_curveYAxisRange = CType(app, ICustomCurveApp).GetAxisRange(TableType, TableNumber, AxisEnum.YAxis)
			' For example, a metric range of 0 to 200 becomes 32 to 392, since 0*1.8+32=32 and
			' 200*1.8+32=392.
			_curveXAxisRangeEnglish = New ICustomCurveApp.Range() With {
				.Minimum = ConvertToEnglish(_curveXAxisRangeMetric.Minimum),
				.Maximum = ConvertToEnglish(_curveXAxisRangeMetric.Maximum)
				}
			_app = CType(app, Domain)

			MyBase.Initialize(app, viewNameSuffix, viewText)
			Me.View.Text = ml_string(4462, "RTD Bias Curve")
			View.TabText = Me.View.Text
		End If
	End Sub

	Protected Overrides Sub ConvertToBaseUnits(ByVal ppl As ZedGraph.PointPairList)
		' Only X carries a temperature unit, so only X is converted; in metric mode the list is
		' left unchanged.
		If (_currentSystemUnits = IApplication.SystemUnitModes.English) Then
			For Each pp As PointPair In ppl
				pp.X = ConvertToMetric(pp.X)
			Next
		End If
	End Sub


	Protected Overrides Sub ConvertToSystemUnits(ByVal ppl As ZedGraph.PointPairList)
		If (_currentSystemUnits = IApplication.SystemUnitModes.English) Then
			For Each pp As PointPair In ppl
				pp.X = ConvertToEnglish(pp.X)
			Next
		End If
	End Sub

	Protected Overloads Shared Function ConvertToMetric(ByVal value As Double) As Double
		' Inverse of ConvertToEnglish: 212 gives (212-32)/1.8 = 100.
		value = (value - 32) / 1.8
		Return value
	End Function

	Protected Overloads Shared Function ConvertToEnglish(ByVal value As Double) As Double
		' 100 gives 100*1.8+32 = 212.
		value = value * 1.8 + 32
		Return value
	End Function

	Protected Overrides Sub SetSystemUnits()
		_currentSystemUnits = App.SystemUnits(SettingCollectionTypeEnum.Default)
	End Sub

	Protected Overrides Sub VerifySystemUnits()
		' The rows hold values in the old unit mode, so they must be converted before that mode is
		' overwritten.
		If _currentSystemUnits <> App.SystemUnits(SettingCollectionTypeEnum.Default) Then

			'update the datagridview axis units
			Dim savedSystemUnits As IApplication.SystemUnitModes = _currentSystemUnits
			With _curveInfo
				For idx As Integer = 0 To .Table.Rows.Count - 1
					' Any mode other than English is treated as metric, so the rows go from
					' Fahrenheit to Celsius when leaving English and from Celsius to Fahrenheit
					' otherwise.
					If (savedSystemUnits = IApplication.SystemUnitModes.English) Then
						.Table.Rows(idx)(.XColName) = ConvertToMetric(CDbl(.Table.Rows(idx)(.XColName)))
					Else
						.Table.Rows(idx)(.XColName) = ConvertToEnglish(CDbl(.Table.Rows(idx)(.XColName)))
					End If
				Next
			End With
			' The mode is updated only after the rows are converted, so that ConvertToBaseUnits
			' and ConvertToSystemUnits use the new mode from now on.
			_currentSystemUnits = App.SystemUnits(SettingCollectionTypeEnum.Default)
			SetupCurveInfo()
		End If

		MyBase.VerifySystemUnits()
	End Sub

	Protected Overrides Sub DisplayFunctionDisabledMessage()
		_app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
	End Sub

	Protected Overrides Function FunctionDisabledCheck() As Boolean
		' Caches the result in _fdInfo for DisplayFunctionDisabledMessage.
		_fdInfo = _app.GetFunctionDisabledType(FunctionListEnum.RTDBiasCurve, String.Empty, SettingCollectionTypeEnum.Default)
		' A curve that is only partly disabled by settings is reported as enabled, even if
		' IsDisabled would return True.
		If (_fdInfo.IsPartiallyDisabledBySettings) Then
			Return False
		End If
		Return _fdInfo.IsDisabled()
	End Function

End Class
