' Handles the PSS meter view. Initialize looks up the PSS-active binary point,
' RegisterAdditionalBinaryPoints adds it to the points read for the view, and each control update
' shows it as On or Off. The view is disabled in USB power mode or when the style number disables
' the PSS function. The message shown depends on which of the two causes applies.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class MeterPSSController
    Inherits AppMeterController

    Private _PSSActiveBpi As Integer
    Private _idecs150 As IDECS_150

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Both fields are filled before MyBase.Initialize, so any override the base class calls
        ' afterwards sees them already set.
        _PSSActiveBpi = app.Dac.BinaryPoints.GetBPI("DECSPSSMETER_DECS_PSS_ACTIVE")
        _idecs150 = CType(app, IDECS_150)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub ControlViewController_ControlsUpdated() Handles MyBase.ControlsUpdated
        ' The ActiveStatus control must be a BaslerMeterValue, otherwise the CType throws.
        UpdateBpiMeterStatus(CType(AutoGenView.ControlTable("ActiveStatus"), BaslerMeterValue), _PSSActiveBpi, MLString.ml_string(6864, "On"), MLString.ml_string(121, "Off"))
    End Sub

    
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' Or evaluates both checks every time. The view is disabled if either one is true.
        Return _idecs150.DeviceInUsbPowerMode() Or FDApp.IsFunctionDisabledbyStyle(Basler.IXSATRO.MainLibrary.FunctionListEnum.PSSF)
    End Function

    ''' <summary>
    ''' Register any additional binary points that need a read.
    ''' </summary>
    ''' <param name="binaryPoints">List of Ints. Each item is a DAC binary point that will be read when the view is initialized.</param>
    ''' <remarks></remarks>
    Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As System.Collections.Generic.IList(Of Integer))
        ' The PSS-active point is added ahead of any points the base class registers.
        binaryPoints.Add(_PSSActiveBpi)
        MyBase.RegisterAdditionalBinaryPoints(binaryPoints)

    End Sub


    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim message As String = MLString.ml_string(7927, "This metering view is not available due to the style number in the device.")
        ' USB power mode takes priority. The base message is shown even when the style would also
        ' disable the view, and the style-number message is shown only when USB power mode is off.
        If _idecs150.DeviceInUsbPowerMode Then
            MyBase.DisplayFunctionDisabledMessage()
            Exit Sub
        End If
        View.ShowFunctionDisabledMessage(message, "", False)
    End Sub
End Class
