Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Imports ZedGraph

''' <summary>
''' Reset curve screen for time overvoltage. It draws from curve table Custom_Type_V5, and its
''' axis limits come from that table for the table number parsed out of the view suffix.
''' </summary>
Public Class CustomOverVoltageCurveControllerReset
	Inherits CustomCurveControllerReset

#Region " Member Variables "

	''' <summary>
	''' These ranges are read once in Initialize, and the axis limit properties return them as
	''' stored.
	''' </summary>
	Private _curveXAxisRange As ICustomCurveApp.Range   'These are the Max and MIN for these two Axis
	Private _curveYAxisRange As ICustomCurveApp.Range

	Private _tableNumber As Integer                     'This will store the current Table Number being worked on.

#End Region

#Region " Overrides "

	''' <summary>
	''' Set the graph to use a Linear X-Axis
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property AXIS_TYPE() As AxisType
		Get
			' The X axis is linear while the Y axis is logarithmic.
			Return AxisType.Linear
		End Get
	End Property

	''' <summary>
	''' Overriding the Chart Title
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property GRAPH_LBL() As String
		Get
			Return "Time OverVoltage Characteristic Curves"
		End Get
	End Property

	''' <summary>
	''' All BE1-11 Curves are positive slope 
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property IsPositiveSlope() As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Returns the _tableNumber
	''' </summary>
	''' <value></value>
	''' <returns>_tableNumber</returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property TableNumber() As Integer
		Get
			Return _tableNumber
		End Get
	End Property

	''' <summary>
	''' Return the Curve Type Table used by this Type of Graph
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property TableType() As ICustomCurveApp.TableCurveTypeEnum
		Get
			Return ICustomCurveApp.TableCurveTypeEnum.Custom_Type_V5
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves X-Axis Maximum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property X_AXIS_MAX() As Double
		Get
			Return _curveXAxisRange.Maximum
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves X-Axis Minimum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property X_AXIS_MIN() As Double
		Get
			Return _curveXAxisRange.Minimum
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves Y-Axis Maximum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property Y_AXIS_MAX() As Double
		Get
			Return _curveYAxisRange.Maximum
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves Y-Axis Minimum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property Y_AXIS_MIN() As Double
		Get
			Return _curveYAxisRange.Minimum
		End Get
	End Property

	''' <summary>
	''' Set the YAxis to Log
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property YAXIS_TYPE() As AxisType
		Get
			' A log axis cannot plot zero or negative values, so the table's Y minimum has to
			' be above zero.
			Return AxisType.Log
		End Get
	End Property

	''' <summary>
	''' Override of the Multiple Initialized method
	''' </summary>
	''' <param name="app"></param>
	''' <param name="viewNameSuffix"></param>
	''' <param name="viewText"></param>
	''' <remarks></remarks>
	Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
		' TrimEnd strips any trailing O, V or R characters in any order, so "1OVR" gives 1.
		' CInt throws if nothing numeric is left, for example with an empty suffix. This must
		' run before the GetAxisRange calls, because TableNumber returns this field.
		Me._tableNumber = CInt(viewNameSuffix.TrimEnd("OVR".ToCharArray))

		' The same table type and number select both axis ranges, so X and Y always come from
		' one table.
		Me._curveXAxisRange = CType(app, ICustomCurveApp).GetAxisRange( _
			Me.TableType, _
			Me.TableNumber, _
			ICustomCurveApp.AxisEnum.XAxis)

		Me._curveYAxisRange = CType(app, ICustomCurveApp).GetAxisRange( _
			Me.TableType, _
			Me.TableNumber, _
			ICustomCurveApp.AxisEnum.YAxis)

		' Only the "OV" text is removed here, so "1OVR" reaches the base class as "1R".
		MyBase.Initialize(app, viewNameSuffix.Replace("OV", ""), viewText)
	End Sub

#End Region

End Class

''' <summary>
''' Pickup curve screen for time undervoltage. It reads curve table Custom_Type_V6 with the same
''' per-table axis lookup as the other two classes.
''' </summary>
Public Class CustomUnderVoltageCurveControllerPickup
	Inherits CustomCurveControllerPickup

#Region " Member Variables "

	Private _curveXAxisRange As ICustomCurveApp.Range   'These are the Max and MIN for these two Axis
	Private _curveYAxisRange As ICustomCurveApp.Range

	Private _tableNumber As Integer                     'This will store the current Table Number being worked on.

#End Region

#Region " Overrides "

	''' <summary>
	''' Set the graph to use a Linear X-Axis
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property AXIS_TYPE() As AxisType
		Get
			Return AxisType.Linear
		End Get
	End Property

	''' <summary>
	''' Overriding the Chart Title
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property GRAPH_LBL() As String
		Get
			Return "Time UnderVoltage Characteristic Curves"
		End Get
	End Property

	''' <summary>
	''' All BE1-11 Curves are positive slope 
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property IsPositiveSlope() As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Returns the _tableNumber
	''' </summary>
	''' <value></value>
	''' <returns>_tableNumber</returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property TableNumber() As Integer
		Get
			Return _tableNumber
		End Get
	End Property

	''' <summary>
	''' Return the Curve Type Table used by this Type of Graph
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property TableType() As ICustomCurveApp.TableCurveTypeEnum
		Get
			Return ICustomCurveApp.TableCurveTypeEnum.Custom_Type_V6
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves X-Axis Maximum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property X_AXIS_MAX() As Double
		Get
			Return _curveXAxisRange.Maximum
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves X-Axis Minimum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property X_AXIS_MIN() As Double
		Get
			Return _curveXAxisRange.Minimum
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves Y-Axis Maximum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property Y_AXIS_MAX() As Double
		Get
			Return _curveYAxisRange.Maximum
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves Y-Axis Minimum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property Y_AXIS_MIN() As Double
		Get
			Return _curveYAxisRange.Minimum
		End Get
	End Property

	''' <summary>
	''' Set the YAxis to Log
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property YAXIS_TYPE() As AxisType
		Get
			' A log axis cannot plot zero or negative values, so the table's Y minimum has to
			' be above zero.
			Return AxisType.Log
		End Get
	End Property

	''' <summary>
	''' Override of the Multiple Initialized method
	''' </summary>
	''' <param name="app"></param>
	''' <param name="viewNameSuffix"></param>
	''' <param name="viewText"></param>
	''' <remarks></remarks>
	Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
		' Strips trailing U, V or P characters, so "2UVP" gives 2. CInt throws if no digits
		' remain. It must be set before TableNumber is used below.
		Me._tableNumber = CInt(viewNameSuffix.TrimEnd("UVP".ToCharArray))

		Me._curveXAxisRange = CType(app, ICustomCurveApp).GetAxisRange( _
			Me.TableType, _
			Me.TableNumber, _
			ICustomCurveApp.AxisEnum.XAxis)

		Me._curveYAxisRange = CType(app, ICustomCurveApp).GetAxisRange( _
			Me.TableType, _
			Me.TableNumber, _
			ICustomCurveApp.AxisEnum.YAxis)

		' Only "UV" is removed, so "2UVP" reaches the base class as "2P".
		MyBase.Initialize(app, viewNameSuffix.Replace("UV", ""), viewText)
	End Sub

#End Region

End Class

''' <summary>
''' Reset curve screen for time undervoltage, using curve table Custom_Type_V7. Unlike the two
''' classes above, it does not override IsPositiveSlope, so the base class value applies.
''' </summary>
Public Class CustomUnderVoltageCurveControllerReset
	Inherits CustomCurveControllerReset

#Region " Member Variables "

	Private _curveXAxisRange As ICustomCurveApp.Range   'These are the Max and MIN for these two Axis
	Private _curveYAxisRange As ICustomCurveApp.Range

	Private _tableNumber As Integer                     'This will store the current Table Number being worked on.

#End Region

#Region " Overrides "

	''' <summary>
	''' Set the graph to use a Linear X-Axis
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property AXIS_TYPE() As AxisType
		Get
			Return AxisType.Linear
		End Get
	End Property

	''' <summary>
	''' Overriding the Chart Title
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property GRAPH_LBL() As String
		Get
			Return "Time UnderVoltage Characteristic Curves"
		End Get
	End Property

	''' <summary>
	''' Returns the _tableNumber
	''' </summary>
	''' <value></value>
	''' <returns>_tableNumber</returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property TableNumber() As Integer
		Get
			Return _tableNumber
		End Get
	End Property

	''' <summary>
	''' Return the Curve Type Table used by this Type of Graph
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property TableType() As ICustomCurveApp.TableCurveTypeEnum
		Get
			Return ICustomCurveApp.TableCurveTypeEnum.Custom_Type_V7
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves X-Axis Maximum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property X_AXIS_MAX() As Double
		Get
			Return _curveXAxisRange.Maximum
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves X-Axis Minimum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property X_AXIS_MIN() As Double
		Get
			Return _curveXAxisRange.Minimum
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves Y-Axis Maximum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property Y_AXIS_MAX() As Double
		Get
			Return _curveYAxisRange.Maximum
		End Get
	End Property

	''' <summary>
	''' Variable for the Curves Y-Axis Minimum Values
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property Y_AXIS_MIN() As Double
		Get
			Return _curveYAxisRange.Minimum
		End Get
	End Property

	''' <summary>
	''' Set the YAxis to Log
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides ReadOnly Property YAXIS_TYPE() As AxisType
		Get
			' A log axis cannot plot zero or negative values, so the table's Y minimum has to
			' be above zero.
			Return AxisType.Log
		End Get
	End Property

	''' <summary>
	''' Override of the Multiple Initialized method
	''' </summary>
	''' <param name="app"></param>
	''' <param name="viewNameSuffix"></param>
	''' <param name="viewText"></param>
	''' <remarks></remarks>
	Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
		' Strips trailing U, V or R characters, so "3UVR" gives 3. CInt throws if no digits
		' remain. It must be set before TableNumber is used below.
		Me._tableNumber = CInt(viewNameSuffix.TrimEnd("UVR".ToCharArray))

		Me._curveXAxisRange = CType(app, ICustomCurveApp).GetAxisRange( _
			Me.TableType, _
			Me.TableNumber, _
			ICustomCurveApp.AxisEnum.XAxis)

		Me._curveYAxisRange = CType(app, ICustomCurveApp).GetAxisRange( _
			Me.TableType, _
			Me.TableNumber, _
			ICustomCurveApp.AxisEnum.YAxis)

		' Only "UV" is removed, so "3UVR" reaches the base class as "3R".
		MyBase.Initialize(app, viewNameSuffix.Replace("UV", ""), viewText)
	End Sub

#End Region

End Class
