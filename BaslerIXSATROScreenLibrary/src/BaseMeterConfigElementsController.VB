Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public MustInherit Class BaseMeterConfigElementsController
    Inherits BaseMeterController

    Protected ConfigElement As IConfigElement


#Region " Initialization "

    Protected Sub New()
        AddHandler AutoGenControlsAdded, AddressOf MeterConfigElementsController_AutoGenControlsAdded
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ConfigElement = CType(app, IConfigElement)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region


#Region " Tailored sub-classing interface "

    Protected MustOverride Sub MeterConfigElementsController_AutoGenControlsAdded()

#End Region


#Region " Public Helper Methods "

    ''' <summary>
    ''' Sets the controls description to its programmable label
    ''' </summary>
    ''' <param name="elementNum"></param>
    ''' <remarks></remarks>
    Protected MustOverride Sub SetConfigurableElementDescription(ByVal elementNum As Integer)

    Protected Sub SetDescription(ByVal controlName As String, ByVal outputNum As Integer, ByVal labelArray() As String)
        DirectCast(AutoGenView.ControlTable(controlName), BaslerLEDAndLabel).Description = labelArray(outputNum)
    End Sub

    Protected Sub SetActiveColorToRed(ByVal controlName As String)
        DirectCast(AutoGenView.ControlTable(controlName), BaslerLEDAndLabel).LEDState2ColorScheme = LEDState.ColorScheme.Red
    End Sub

#End Region


#Region " Event Handlers "

    Private Sub MeterInputsController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        For i As Integer = 0 To ConfigElement.ConfigurableElementLabels.Length - 1
            SetConfigurableElementDescription(i)
        Next
    End Sub

#End Region

End Class
