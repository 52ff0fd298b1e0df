Public Class CustomCurveControllerPickup
    Inherits ScreenLibrary.CustomCurveControllerPickup

    ''' <summary>
    ''' Displays a message box explaining why the controls are disabled
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' One generic style message is shown, whichever function made the disabled check true.
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    ''' <summary>
    ''' Checks the function disabled by style, tie breaker disabled, both/or disabled
    ''' </summary>
    ''' <returns>returns true if tag is not disabled</returns>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        'item1 is curve shape, item2 is custom curve type, item3 is custom curve points
        Dim funDisabledTuple = GetClassSpecificFunctionDisabledObjects().Item1
        ' The inner tuple's Item2 is the style function number checked for this curve class.
        Return FDApp.IsFunctionDisabledbyStyle(funDisabledTuple.Item2)
    End Function

    ''' <summary>
    ''' The style functions this curve class checks; Item1 (the curve shape) carries the
    ''' curve-controller function, the one the reset curve screen checks too.
    ''' </summary>
    Private Shared Function GetClassSpecificFunctionDisabledObjects() As Tuple(Of Tuple(Of String, FunctionListEnum))
        Return Tuple.Create(Tuple.Create("CurveShape", FunctionListEnum.CurveControllerFunction))
    End Function

    ''' <summary>
    ''' Get the disabled by style message
    ''' </summary>
    ''' <returns>The string to set</returns>
    ''' <remarks></remarks>
    Private Shared Function GetDisabledByStyleMessage() As String
        'Passing back a generic message only
        Return MLString.ml_string(5195, "This function is disabled by the current style number.")
    End Function
End Class
