' Thin overrides of the library pickup and reset curve controllers that make the graph axes and
' the Y-value rule follow the active CCValue. Both classes carry the same logic: AXIS_TYPE turns
' log at CCValue 8 or above, Y values may rise and fall only from CCValue 5 upward, and
' SetAxisType applies the axis types to the pane before each refresh and each load from memory.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports ZedGraph

''' <summary>
''' Class for the 51 shapes which handle both pickup and reset
''' </summary>
Public Class CustomCurveControllerPickup
    Inherits Basler.IXSATRO.ScreenLibrary.CustomCurveControllerPickup

    Protected Overrides ReadOnly Property AXIS_TYPE() As ZedGraph.AxisType
        Get
            ' Example: CCValue 7 gives Linear, 8 gives Log; SetAxisType applies this value to the
            ' X axis.
            If Me.App.ActiveCCData.CCValue < 8 Then
                Return ZedGraph.AxisType.Linear
            Else
                Return ZedGraph.AxisType.Log
            End If
        End Get
    End Property

    Protected Overrides Sub CreateGraph()
        MyBase.CreateGraph()
    End Sub

    Protected Overrides ReadOnly Property AllowYValuesToIncreaseAndDecrease() As Boolean
        Get
            ' Below 5 the Y values may not both increase and decrease; from 5 they may, so CCValue
            ' 6 gives a linear axis with free Y direction.
            If Me.App.ActiveCCData.CCValue < 5 Then
                Return False
            Else
                Return True

            End If
        End Get
    End Property

    Protected Overrides Sub RefreshGraph()
        ' The graph is redrawn after the axis change, once inside SetAxisType, once here, and
        ' again by the base refresh.
        SetAxisType()
        Basler.Utilities.ZGphUtils.Refresh(Me._graph)
        MyBase.RefreshGraph()
    End Sub

    Protected Overloads Overrides Sub LoadCurveFromMemory(Optional ByVal tagInfo As String = Nothing)
        SetAxisType()
        MyBase.LoadCurveFromMemory(tagInfo)
    End Sub

    Protected Sub SetAxisType()
        ' Y type comes from the inherited YAXIS_TYPE, X type from the CCValue-based AXIS_TYPE
        ' above.
        Me._curveInfo.GraphPane.YAxis.Type = Me.YAXIS_TYPE
        Me._curveInfo.GraphPane.XAxis.Type = Me.AXIS_TYPE
        Basler.Utilities.ZGphUtils.Refresh(Me._graph)
    End Sub

End Class

''' <summary>
''' Class for the 51 shapes which handle both pickup and reset
''' </summary>
Public Class CustomCurveControllerReset
    Inherits Basler.IXSATRO.ScreenLibrary.CustomCurveControllerReset

    Protected Overrides ReadOnly Property AXIS_TYPE() As ZedGraph.AxisType
        Get
            If Me.App.ActiveCCData.CCValue < 8 Then
                Return ZedGraph.AxisType.Linear
            Else
                Return ZedGraph.AxisType.Log
            End If
        End Get
    End Property

    Protected Overrides Sub CreateGraph()
        MyBase.CreateGraph()
    End Sub

    ''' <summary>
    ''' Same rule as the pickup controller: False below CCValue 5.
    ''' </summary>
    Protected Overrides ReadOnly Property AllowYValuesToIncreaseAndDecrease() As Boolean
        Get
            If Me.App.ActiveCCData.CCValue < 5 Then
                Return False
            Else
                Return True

            End If
        End Get
    End Property

    Protected Overrides Sub RefreshGraph()
        SetAxisType()
        Basler.Utilities.ZGphUtils.Refresh(Me._graph)
        MyBase.RefreshGraph()
    End Sub

    Protected Overloads Overrides Sub LoadCurveFromMemory(Optional ByVal tagInfo As String = Nothing)
        ' Axis types are applied before the base load so the loaded curve is shown on the matching
        ' scale.
        SetAxisType()
        MyBase.LoadCurveFromMemory(tagInfo)
    End Sub

    Protected Sub SetAxisType()
        Me._curveInfo.GraphPane.YAxis.Type = Me.YAXIS_TYPE
        Me._curveInfo.GraphPane.XAxis.Type = Me.AXIS_TYPE
        Basler.Utilities.ZGphUtils.Refresh(Me._graph)
    End Sub

End Class
