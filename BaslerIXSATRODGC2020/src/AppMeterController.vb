' Meter screen base that gives derived controllers typed views of the application and formats text
' readings: power factor has its value split from its unit text, and Fahrenheit and Celsius
' suffixes get a degree sign.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

Public MustInherit Class AppMeterController
    Inherits BaseMeterController

    Protected Sub New()

    End Sub

    Friend Property AEM As ScreenLibrary.IAEM
    Friend Property CEM As ScreenLibrary.ICEM
    Friend Property DGC2020 As IDGC2020

    ''' <summary>
    ''' The typed properties are set before the base initialize runs.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal viewName As String, ByVal controllerName As String)
        AEM = app
        CEM = app
        DGC2020 = app
        MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
    End Sub

    ''' <summary>
    ''' Power factor data without a space is taken whole as the value, with no unit text.
    ''' </summary>
    Protected Overrides Sub UpdateStringValue(meterControl As BaslerMeterValue, data As String)
        ' Special handling for Power Factor
        If meterControl.Name = "uiGenPf" AndAlso data.Length > 0 Then
            App.GetScreenObject(View, meterControl, SettingsCollection.SettingCollectionTypeEnum.ReadScreen)

            ' For example, "0.95 Lag" splits into "0.95" and "Lag", and "Lag", a space and the
            ' control's units are then appended to the shown value.
            Dim delimeterIndex As Integer = data.IndexOf(" "c)
            Dim meterValue = If(delimeterIndex < 0, data, data.Substring(0, delimeterIndex))
            Dim meterUnit = If(delimeterIndex < 0, String.Empty, data.Substring(delimeterIndex + 1))

            meterControl.UpdateValue(meterValue, True)
            meterControl.Value &= meterUnit & " " & meterControl.Units
        Else
            ' A trailing " F" or " C" selects the branch, and Replace then acts on each occurrence
            ' in the string.
            If data.EndsWith(" F") Then
                meterControl.Value = data.Replace(" F", " °F")
            ElseIf data.EndsWith(" C") Then
                meterControl.Value = data.Replace(" C", " °C")
            Else
                MyBase.UpdateStringValue(meterControl, data)
            End If
        End If
    End Sub


End Class
