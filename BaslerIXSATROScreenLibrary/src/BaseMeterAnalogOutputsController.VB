Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms

Public MustInherit Class BaseMeterAnalogOutputsController
    Inherits BaseMeterController

    Private _aem As IAEM


#Region "Initialization"

    Protected Sub New()
    End Sub


    ' @Overrides BaseScreenController.initialize
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' get a reference to the AEM interface, so we can determine if programmable labels are supported
        _aem = CType(app, IAEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    '- @Override 
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As Control)
        ' always disable controls if we are not in configure mode.
        If Not _aem.AemEnabled() Then
            ctl.Enabled = False
        Else
            MyBase.SetCtlEnabledState_Handler(ctl)
        End If

    End Sub


#End Region


#Region "Programmable Label Methods"

    Protected MustOverride Sub SetProgrammableLabel(ByVal outputName As String, ByVal label As String)

    ''' <summary>
    ''' Set the name of the programmable label for each control
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub SetProgrammableLabels(ByVal labels() As String)
        For i As Integer = 0 To labels.Length - 1
            SetProgrammableLabel(String.Format("Output{0}", 1 + i), labels(i))
        Next
    End Sub
#End Region


#Region "Event Handlers"

    Private Sub MeterAnalogOutputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetProgrammableLabels(_aem.RemoteAnalogOutputLabels)
    End Sub

#End Region


End Class
