Option Explicit On
Option Strict On
Option Infer On

Imports TableCurveTypeEnum = Basler.IXSATRO.ScreenLibrary.ICustomCurveApp.TableCurveTypeEnum

''' <summary>
''' Pickup curve table screen. The table number comes from the view-name suffix with trailing "P"
''' characters removed, so "3P" gives table 3. A suffix that leaves no number makes CInt throw.
''' </summary>
Public Class CustomCurveControllerPickup
	Inherits BaseCustomCurveController


#Region "Fields"

	Private _curveXAxisRange As ICustomCurveApp.Range
	Private _curveYAxisRange As ICustomCurveApp.Range
	Private _tableNumber As Integer

#End Region

#Region "Overridables"

	Protected Overrides ReadOnly Property TableNumber As Integer
		Get
			Return _tableNumber
		End Get
	End Property

	Protected Overrides ReadOnly Property TableType As TableCurveTypeEnum
		Get
			Return TableCurveTypeEnum._51PickupCurve
		End Get
	End Property
#End Region

#Region "Graph Axises"
	Protected Overrides ReadOnly Property X_AXIS_MAX As Double
		Get
			Return _curveXAxisRange.Maximum
		End Get
	End Property
	Protected Overrides ReadOnly Property X_AXIS_MIN As Double
		Get
			Return _curveXAxisRange.Minimum
		End Get
	End Property
	Protected Overrides ReadOnly Property Y_AXIS_MAX As Double
		Get
			Return _curveYAxisRange.Maximum
		End Get
	End Property
	Protected Overrides ReadOnly Property Y_AXIS_MIN As Double
		Get
			Return _curveYAxisRange.Minimum
		End Get
	End Property

#End Region

#Region "Constructor(s)"

	''' <remarks>This is to bind the app in SettingsPages##.xml to this controller</remarks>
	Public Sub New()
		MyBase.New()

	End Sub

#End Region

#Region "Initialization Method"

	''' <remarks> 
	''' Do NOT put any controller initialization here. 
	''' There is no guarantee the controller has had its IDs set by Settings Pages file. 
	''' Put any initialization into Custom_InitializeController for correct order of events.
	''' </remarks>
	Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
		'remove the P from the name
		_tableNumber = CInt(viewNameSuffix.TrimEnd("P"c))

		' This check runs before the casts below, so an app without custom curves fails with this
		' message instead of an InvalidCastException.
		If Not TypeOf app Is ICustomCurveApp Then
			Throw New Exception("Operation not valid for this device.")
		End If

		' The axis properties return these fields, so they are filled before the base
		' initialization runs.
		_curveXAxisRange = DirectCast(app, ICustomCurveApp).GetAxisRange(Me.TableType, Me.TableNumber, ICustomCurveApp.AxisEnum.XAxis)
		_curveYAxisRange = DirectCast(app, ICustomCurveApp).GetAxisRange(Me.TableType, Me.TableNumber, ICustomCurveApp.AxisEnum.YAxis)

		MyBase.Initialize(app, viewNameSuffix, viewText)

		Me.View.Text = String.Format(ml_string(625, "Table Curve {0} - Pickup"), TableNumber).ToString
		' The tab copies the title, so it is set after View.Text. The view must be a DockContent
		' or this cast throws.
		DirectCast(Me.View, WeifenLuo.WinFormsUI.Docking.DockContent).TabText = Me.View.Text
	End Sub

#End Region


End Class
