''' <summary>
''' Implementation of BaseCoolantTempCurveController for DGC-2020
''' </summary>
''' <remarks></remarks>
Public Class CoolantTempCurveController
    Inherits ScreenLibrary.BaseCoolantTempCurveController

    'DGC-2020 currently uses the default file extension
    Private _intial_X_MIN As Integer = -1

    Sub New()
        MyBase.New()
    End Sub

    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return MLString.ml_string(533, "Coolant Temperature")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_LBL() As String
        Get
            Return MLString.ml_string(534, "Ohms")
        End Get
    End Property

    Protected Overrides ReadOnly Property DESC() As String
        Get
            Return MLString.ml_string(535, "Cool.")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_COL_NAME() As String
        Get
            Return MLString.ml_string(536, "Resistance")
        End Get
    End Property

    Protected Overrides ReadOnly Property FILE_DESC() As String
        Get
            Return MLString.ml_string(537, "Coolant Sender files")
        End Get
    End Property

    Protected Overrides ReadOnly Property XKeys() As String()
        Get
            Return AppCommonKeys.CoolantTempSendersDegrees
        End Get
    End Property

    Protected Overrides ReadOnly Property YKeys() As String()
        Get
            Return AppCommonKeys.CoolantTempSendersOhms
        End Get
    End Property

    Protected Overrides ReadOnly Property X_MIN() As Integer
        Get
            ' Read live each time from the minimum of the first coolant value element on the
            ' sender curve view, so it follows current data rather than a cached number.
            Return CInt(App.GetScreenObject("SenderCurveView", "senderCoolantValueIdx0", "CT").ElementAttribute().Minimum())
        End Get
    End Property

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' When the minimum differs from the one captured at initialization, this custom message
        ' replaces the base message and the base behaviour is skipped.
        If (Me.FunctionDisabledCheck()) Then
            Dim strMessage As String = MLString.ml_string(5316, "Minimum value for coolant temperature has changed.")
            Dim strClose As String = MLString.ml_string(5317, "Please close and re-open the screen.")
            ' Joins the two sentences with a line break, so the request to close and re-open the
            ' screen appears on its own line.
            Dim strFinalMessage = String.Format("{0}{1}{2}", strMessage, vbCrLf, strClose)
            View.ShowFunctionDisabledMessage(strFinalMessage, App.ProgramData.DeviceName, True)
            Return
        End If

        MyBase.DisplayFunctionDisabledMessage()
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Compares against the value captured in Initialize. The field starts at -1, so before
        ' Initialize runs, any minimum other than -1 counts as changed.
        Return Me.X_MIN <> _intial_X_MIN
    End Function

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Captured before the base Initialize runs, so any check made during base initialization
        ' compares against the screen's starting minimum rather than -1.
        _intial_X_MIN = Me.X_MIN
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

End Class
