Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.ComponentModel

Public Class StyleNumberController
    Inherits Basler.IXSATRO.ScreenLibrary.BaseStyleNumberController

    Private _pcs250 As IPCS_250

#Region "Initialize Code"

    ''' <summary>
    ''' Initializes the controller.
    ''' </summary>
    ''' <param name="app">A reference to a IApplication object.</param>
    ''' <remarks>Required by Basler.IXSATRO.MainLibrary.BaseController.</remarks>
    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _pcs250 = DirectCast(app, IPCS_250)

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

#End Region

#Region "Overrides"

    Protected Overrides ReadOnly Property StyleNumberFirstIndex() As Integer
        Get
            Return 8
        End Get
    End Property

    ''' <summary>
    ''' Only the Listing option has side effects here; other options change nothing in this
    ''' override.
    ''' </summary>
    Protected Overrides Sub StyleComboIndexChanged(ByVal workControl As StyleOptionComboBox, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim num As Integer

        Select Case workControl.OptionName
            Case "Listing"
                'it's "U" for .PviGridMonitorView IF the "Listing" combo box has an item called "U" selected

                num = If(CStr(workControl.Text) = "U", 1, 0)

                'override the ConfiguratinoMembership property with the proper enumeration (ListingU or ListingZ) (SPR 3412)'
                Dim configMem As String
                ' Any selection other than "U" is treated as ListingZ.
                If CStr(workControl.Text) = "U" Then
                    configMem = "ListingU"
                Else
                    configMem = "ListingZ"
                End If

                ' Pull each stored threshold into the limits of the selected listing, so a
                ' listing change never leaves a value outside its range.
                UpdateSettingValue("PviGridMonitorView", "OvervoltThresh", configMem)
                UpdateSettingValue("PviGridMonitorView", "UndervoltThresh", configMem)
                UpdateSettingValue("PviGridMonitorView", "OverfreqThresh", configMem)
                UpdateSettingValue("PviGridMonitorView", "UnderfreqThresh", configMem)
                UpdateSettingValue("PviGridMonitorView", "UnderfreqDelay", configMem)

                ' This is written on every Listing change, whatever listing was chosen.
                App.SaveSetting("PVISettings.AntiIslanding_enable", "1")    ' Anti-Islanding is always "on"

        End Select

    End Sub

#End Region

#Region "App Event Handlers"
    ''' <summary>
    ''' When the style number changes, a change must happen.
    ''' </summary>
    ''' <remarks>
    ''' This method is called when the IApplication object fires the AppStyleNumberChanged event.
    ''' UpdateTreeViews is called simply to cause things outside of the controls to refresh.
    ''' </remarks>
    Private Sub StyleNumberController_AppStyleNumberChanged() Handles MyBase.AppStyleNumberChanged

        'The only purpose of this method is to force outside controls to update.
        App.UpdateTreeViews()

    End Sub

#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Clamps a stored setting to the minimum or maximum allowed under the given configuration
    ''' membership. A value already inside the range is not rewritten.
    ''' </summary>
    Public Sub UpdateSettingValue( _
                                ByVal viewName As String, ByVal controlName As String, _
                                ByVal configurationMembership As String)

        Dim screenItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(viewName, controlName, String.Empty)
        Dim settingAttrib As DataLibrary.ElementAttribute = screenItem.ElementAttribute(configurationMembership)

        ' A value below the minimum is raised to it and the method returns, so the maximum
        ' check only runs for values at or above the minimum.
        If App.GetSettingValue(screenItem.SettingName) < settingAttrib.Minimum.Value Then
            App.SaveSetting(screenItem.SettingName, CStr(settingAttrib.Minimum))
            Exit Sub
        End If

        If App.GetSettingValue(screenItem.SettingName) > settingAttrib.Maximum.Value Then
            App.SaveSetting(screenItem.SettingName, CStr(settingAttrib.Maximum))
        End If

    End Sub

#End Region

End Class
