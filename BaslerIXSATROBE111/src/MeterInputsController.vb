' Input meter screen that disables some input controls depending on two characters of the device
' style string. UpdateStyleOptions copies those characters into fields, first during Initialize
' and again whenever the CaseSens style number changes. GetControlState reads them for controls
' named Input5 to Input10 and leaves all other controls to the base rules.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterInputsController
    Inherits ScreenLibrary.MeterInputsController

#Region "Fields"
    ''' <summary>
    ''' Style character at index 13, compared with "J".
    ''' </summary>
    Dim caseOption As String
    ''' <summary>
    ''' Style character at index 14, compared with "3" and "4".
    ''' </summary>
    Dim contactIoOption As String
#End Region
#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region "Overrides"

    Public Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal viewName As String, ByVal controllerName As String)
        ' App is assigned here because UpdateStyleOptions reads it, and both run before
        ' MyBase.Initialize so the options are already filled.
        Me.App = app
        Me.UpdateStyleOptions()
        MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        If ctl.Name.Contains("Input5") OrElse _
            ctl.Name.Contains("Input6") OrElse _
            ctl.Name.Contains("Input7") OrElse _
            ctl.Name.Contains("Input8") OrElse _
            ctl.Name.Contains("Input9") OrElse _
            ctl.Name.Contains("Input10") Then

            ' Case "J" disables Input5 to Input7. With contact I/O option 3 or 4 it also disables
            ' Input8 to Input10, so style characters "J" and "3" disable all six. Any other case
            ' leaves all six enabled.
            If Me.caseOption = "J" Then
                If ctl.Name.Contains("Input5") OrElse _
                ctl.Name.Contains("Input6") OrElse _
                ctl.Name.Contains("Input7") Then
                    Return ControlStateEnum.Disable
                End If
            End If

            If Me.caseOption = "J" Then
                If Me.contactIoOption = "3" OrElse Me.contactIoOption = "4" Then
                    If ctl.Name.Contains("Input8") OrElse _
               ctl.Name.Contains("Input9") OrElse _
               ctl.Name.Contains("Input10") Then
                        Return ControlStateEnum.Disable
                    End If
                End If
            End If
            Return ControlStateEnum.Enabled
        Else

            Return MyBase.GetControlState(ctl)

        End If


    End Function

    Private Sub MeterInputsController_AppStyleNumberChanged(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) Handles Me.AppStyleNumberChanged
        If (dataType = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.CaseSens) Then
            UpdateStyleOptions()
        End If

    End Sub

    Private Sub UpdateStyleOptions()
        Dim styleString As String

        ' Get the style from the proper collection.
        If App.ServiceManager.IsValidComms() Then
            styleString = App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.CaseSens)
        Else
            styleString = App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.CaseMem)
        End If

        ' These are zero-based indexes, so the style string must hold at least 15 characters.
        Me.caseOption = styleString(13)
        Me.contactIoOption = styleString(14)

    End Sub
#End Region
End Class
