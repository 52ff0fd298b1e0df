Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Override the controller for 1-11 to include custom labels
''' </summary>
Public Class DnpBinaryInputMapController
    Inherits DnpBinaryInputMappingController

    ''' <summary>
    ''' Try and get a custom label
    ''' </summary>
    ''' <param name="bpi"></param>
    ''' <param name="label"> the custom label - empty if labeled as "UNUSED"</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetCustomLabel(ByVal bpi As Integer, ByRef label As String) As Boolean
        ' Returns whether a custom label exists for the point. The label is read from the current
        ' settings file data. App must be a Domain for this cast.
        Return DirectCast(App, Domain).GetCustomBinaryPointLabel(App.Dac.SettingsFileData.Settings, bpi, label)
    End Function

End Class
