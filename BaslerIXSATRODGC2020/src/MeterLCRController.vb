Imports Basler.IXSATRO.Definitions
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary

''' <summary>
''' Controller for the inductance, capacitance and resistance metering view. It creates its
''' MeterLCR view once, in Initialize.
''' </summary>
Public Class MeterLCRController
    Inherits AppMeterController

    Private _view As MeterLCR


#Region "'Base' class Overrides / Methods"
    ''' <summary>
    '''     Called once after controller instance created to init View and
    '''     perform other one time initialization.
    ''' </summary>
    Protected Overloads Overrides Sub Initialize(appInstance As IApplication, ByVal viewNameSuffix As String,
                                                 ByVal viewText As String)
        MyBase.App = appInstance
        MyBase.View = New MeterLCR()
        View.ViewNameSuffix = viewNameSuffix
        View.Initialize(Me) ' Call to initialize base view

        ' The cast holds because View was assigned a new MeterLCR just above. Change both
        ' together if the view type changes.
        _view = CType(View, MeterLCR)

        ' The base initialization runs last, once the view is initialized and _view is set; it ends with the refresh.
        MyBase.Initialize(appInstance, viewNameSuffix, viewText)
    End Sub
#End Region

    ''' <summary>
    '''     This function is called when a control within the form is initialized to set its
    '''     enabled state. This function sets the control enabled state. Callers must implement
    '''     the body of this function. If no special handling is required simply call the
    '''     function in the base class.
    ''' </summary>
    ''' <param name="ctl">Control to set enabled state.</param>
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As Control)
        ' Nothing special for this view. simply call the base.
        MyBase.SetCtlEnabledState_Handler(ctl)
    End Sub

    Private Sub CheckInputMode(mode As IDGC2020.InputModes, ctl As Control)

        MyBase.SetCtlEnabledState_Handler(ctl)
    End Sub
End Class
