Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Base class for all meter controllers - those whose Views host meter controls.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class AppMeterController
    Inherits MainLibrary.BaseMeterController

#Region "Member Vars"
    Private _cem As ICEM
    ''' <summary>
    ''' Provides convenient access to the project.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shadows Property CEM() As ICEM
        Get
            Return _cem
        End Get
        Set(ByVal value As ICEM)
            _cem = value
        End Set
    End Property

    Private _dgc2020ES As IDGC2020ES
    ''' <summary>
    ''' Provides convenient access to the project.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shadows Property DGC2020ES() As IDGC2020ES
        Get
            Return _dgc2020ES
        End Get
        Set(ByVal value As IDGC2020ES)
            _dgc2020ES = value
        End Set
    End Property
#End Region

#Region "Base Class Overrides"
    ''' <summary>
    ''' Overrides the base class method.
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <param name="viewName"></param>
    ''' <param name="controllerName"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, _
        ByVal viewText As String, ByVal viewName As String, ByVal controllerName As String)
        ' Both casts throw if app lacks ICEM or IDGC2020ES. Both properties are set before the
        ' base call so they are usable during it.
        CEM = DirectCast(app, ICEM)
        DGC2020ES = DirectCast(app, IDGC2020ES)
        MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
    End Sub

    Protected Overrides Sub UpdateStringValue(ByVal meterControl As CustomControls.BaslerMeterValue, ByVal data As String)
        ' This check comes first, so a power factor string ending in " F" or " C" never
        ' reaches the temperature branches. Data must hold a space splitting number from text,
        ' e.g. "0.85 LAG" gives "0.85" and "LAG"; without a space, the whole string is the number.
        If DirectCast(meterControl, Control).Name = "uiGenPf" AndAlso data.Length > 0 Then
            App.GetScreenObject(View, DirectCast(meterControl, Control), DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Current)
            'exception in case when Generator PF is too small to be formated correctly (0.0% instead of 0%LAG)
            'it happens when data of string type not in defined format, or even not possible to understand at all
            Dim valueStartsAt As Integer = data.IndexOf(" "c)
            Dim numericPart As String = If(valueStartsAt < 0, data, data.Substring(0, valueStartsAt))
            Dim stringPart As String = If(valueStartsAt < 0, String.Empty, data.Substring(valueStartsAt + 1))

            meterControl.UpdateValue(numericPart, True)

            ' The text part is appended directly after the value UpdateValue stored, followed
            ' by a space and the control's Units.
            meterControl.Value = meterControl.Value & stringPart & " " & meterControl.Units
        ElseIf data.EndsWith(" F") Then
            'change to proper "W" part format per VPS-1305
            meterControl.Value = data.Replace(" F", " °F")
        ElseIf data.EndsWith(" C") Then
            'change to proper "W" part format per VPS-1305
            'added correct degree symbol to Meter Handler Screen
            meterControl.Value = data.Replace(" C", " °C")
        Else
            ' Reached only for data that is not a non-empty uiGenPf value and does not end in
            ' " F" or " C". Those temperature strings skip base formatting and only gain a
            ' degree sign, e.g. "180 F" becomes "180 °F".
            MyBase.UpdateStringValue(meterControl, data)
        End If
    End Sub
#End Region

End Class
