' Supplies the fuel level sender curve, percent against resistance in ohms, to the base percent
' fuel controller. It does this only by overriding the graph label, axis and column names, the
' file description and the preset key arrays; all curve handling stays in the base class.
Imports Basler.IXSATRO.ScreenLibrary

Public Class PercentFuelController
    Inherits BasePercentFuelController


#Region " Protected Properties "

    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return MLString.ml_string(358, "Fuel Level")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_LBL() As String
        Get
            Return MLString.ml_string(534, "Ohms")
        End Get
    End Property

    Protected Overrides ReadOnly Property DESC() As String
        Get
            Return MLString.ml_string(1233, "Fuel")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_COL_NAME() As String
        Get
            Return MLString.ml_string(536, "Resistance")
        End Get
    End Property

    Protected Overrides ReadOnly Property FILE_DESC As String
        Get
            Return MLString.ml_string(1234, "Fuel Sender files")
        End Get
    End Property

    ''' <summary>
    ''' The X preset keys are percentages and the Y preset keys are ohms, which pair with the labels
    ''' above.
    ''' </summary>
    Protected Overrides ReadOnly Property XKeys As String()
        Get
            Return AppCommonKeys.PercentFuelSendersPercent
        End Get
    End Property

    Protected Overrides ReadOnly Property YKeys As String()
        Get
            Return AppCommonKeys.PercentFuelSendersOhms
        End Get
    End Property

#End Region

End Class
