' Decides how the extra output controls on the meter outputs screen are blanked, based on two
' characters of the device style number. Those two characters are read into fields when Initialize
' runs, and again whenever the base raises AppStyleNumberChanged for RAM data. GetControlState
' reads the fields each time it is asked about a control and hands every control it does not
' handle to the base.
Imports Basler.IXSATRO.BE1_11
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Namespace Global.Basler.IXSATRO
Namespace BE1_11
Public Class MeterOutputsController
    Inherits Basler.IXSATRO.ScreenLibrary.MeterOutputsController

    Private caseOption As String
    Private contactIoOption As String

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal viewName As String, ByVal controllerName As String)
        ' App is set before UpdateStyleOptions because that method reads the style number through
        ' App, and the base Initialize comes last so the style fields are already filled when it
        ' runs.
        Me.App = app
        UpdateStyleOptions()
        MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As MainLibrary.BaseMeterController.ControlStateEnum
        If ctl.Name.Contains("Output7") OrElse _
           ctl.Name.Contains("Output8") OrElse _
           ctl.Name.Contains("Output9") OrElse _
           ctl.Name.Contains("Output10") OrElse _
           ctl.Name.Contains("Output11") OrElse _
           ctl.Name.Contains("Output12") Then

            ' Example: case option "J" with contact option "1" or "2" gives Output7 to Output9 a
            ' blank drop-down, while Output10 to Output12 still get a blank textbox; any other
            ' case option makes all six blank textboxes.
            If caseOption = "J" Then
                If (contactIoOption = "1" OrElse contactIoOption = "2") AndAlso _
                   (ctl.Name.Contains("Output7") OrElse _
                   ctl.Name.Contains("Output8") OrElse _
                   ctl.Name.Contains("Output9")) Then
                    Return BaseMeterController.ControlStateEnum.BlankDropDown
                End If
            End If
            Return BaseMeterController.ControlStateEnum.BlankTextbox
        End If

        Return MyBase.GetControlState(ctl)

    End Function

    Private Sub MeterInputsController_AppStyleNumberChanged(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) Handles MyBase.AppStyleNumberChanged
        If dataType = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RAM Then
            Call UpdateStyleOptions()
        End If
    End Sub

    Private Sub UpdateStyleOptions()
        Dim styleNumber As String

        'This style option should determine the output count
        If App.ServiceManager.IsValidComms() Then
            styleNumber = App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RAM)
        Else
            styleNumber = App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RAM2)
        End If

        caseOption = styleNumber(13)
        contactIoOption = styleNumber(14)

    End Sub
End Class
End Namespace
End Namespace
