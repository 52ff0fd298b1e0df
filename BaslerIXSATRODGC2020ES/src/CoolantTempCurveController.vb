' Configures the coolant temperature sender-curve screen by supplying its localized labels, its
' degree and ohm setting keys, and an X-axis minimum read from the auto-gen screen definition.
' Initialize records that minimum before the base setup runs. FunctionDisabledCheck and
' DisplayFunctionDisabledMessage later compare the live minimum against the recorded one and also
' check the style number. Initialize then takes the ZedGraph control from the view, and its
' context-menu event is limited to print, copy and save.
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.AutoGenLibrary
Imports ZedGraph

Public Class CoolantTempCurveController
    Inherits BaseCoolantTempCurveController

#Region "Constructor"

    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region "Fields"

    ''' <summary>
    ''' Holds -1 until Initialize stores the X_MIN value read when the screen opened; later calls
    ''' compare against it to detect that the auto-gen minimum has changed.
    ''' </summary>
    Private _intial_X_MIN As Integer = -1

#End Region

#Region "Overridables"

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
            '-the DGC-2020ES uses a differnt X-min value than the other Gen-IV Gensets
            '-but the reason we don't check the product type is because, in general, 
            ' we want any changes in what is being checked that will cause any part
            ' of the logic to change, so we'll only override the min-point with what
            ' is present in the auto-gen file, so that there is only one point of change
            Return CInt(Me.App.GetScreenObject("SenderCurveView", "senderCoolantValueIdx0", "CT").ElementAttribute().Minimum)
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Dim functionDisabled As Boolean = False
        ' The screen is disabled when the minimum no longer matches the captured value (for
        ' example 32 captured, 0 read now) or when the trimmed EngineSensing style character is
        ' "C"; both operands are evaluated because Or does not short-circuit.
        If Not (X_MIN = _intial_X_MIN) Or (Me.App.GetSettingValue("StyleNumber.EngineSensing").Trim() = "C") Then
            functionDisabled = True
        End If
        Return functionDisabled
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' A style-number restriction takes priority; a changed minimum is reported only if the
        ' style does not disable the function, and any other case falls back to the base message.
        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.CoolantTempSenderCurves, "", SettingsCollection.SettingCollectionTypeEnum.Main) Then
            Dim message As String = MLString.ml_string(5196, "This function is disabled by the current style number.")
            Me.View.ShowFunctionDisabledMessage(message, "", True)
        ElseIf Not (X_MIN = _intial_X_MIN) Then
            Dim lbl As String = MLString.ml_string(5278, "Minimum value for coolant temperature has changed.")
            Dim [partial] As String = MLString.ml_string(5279, "Please close and re-open the screen.")
            ' The label and the instruction are joined with a CR/LF so they appear on separate
            ' lines.
            Dim message As String = String.Format("{0}{1}{2}", lbl, vbCrLf, [partial])
            Me.View.ShowFunctionDisabledMessage(message, Me.App.ProgramData.DeviceName, True)
        Else
            MyBase.DisplayFunctionDisabledMessage()
        End If
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Captured before MyBase.Initialize, so any disabled check made during base initialization
        ' compares against the real starting minimum rather than the -1 default.
        _intial_X_MIN = X_MIN
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' Fetched after base initialization has run; CType throws if the table entry is some other
        ' type.
        _graphControl = CType(Me.View.ControlTable("uiZedgraphControl"), ZedGraphControl)
        With _graphControl
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

    End Sub

    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraphControl, ByVal menuStrip As ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ' Whenever ZedGraph builds its right-click menu, this handler limits that menu to the
        ' print, copy and save items.
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Declared WithEvents so that assigning it in Initialize wires up the ContextMenuBuilder
    ''' handler.
    ''' </summary>
    Private WithEvents _graphControl As ZedGraphControl

#End Region

End Class
