Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Auxiliary overvoltage screen. It shares the auxiliary undervoltage screen's timing, labels
''' and graph, plotting an over curve.
''' </summary>
Public Class _59XController
    Inherits _27XController

    Protected Overrides ReadOnly Property CurveType() As Utilities.TimeCurve.CurveType
        Get
            Return Utilities.TimeCurve.CurveType.PickupOver
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F59X, ElementNumber)
    End Function

End Class
