Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Overvoltage screen. It shares the undervoltage screen's timing, labels and graph, plotting
''' an over curve.
''' </summary>
Public Class _59Controller
    Inherits _27Controller

    Protected Overrides ReadOnly Property CurveType() As Utilities.TimeCurve.CurveType
        Get
            Return Utilities.TimeCurve.CurveType.PickupOver
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F59P, ElementNumber)
    End Function

End Class
