Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls.NumericDisplayUnitAttribute

''' <summary>
''' Base class for all app controllers.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class AppController
    Inherits MainLibrary.BaseSettingsController

#Region " Constants "

    ''' <summary>
    ''' Unit label registered by both per-unit setup helpers. Amps show four decimals, Hz and
    ''' volts three, and anything else five; e.g. "#0.000" shows 1.05 as 1.050.
    ''' </summary>
    Protected Const PU_UNIT As String = "Per Unit"
    Protected Const PU_AMPS_DISPLAY_FORMAT As String = "#0.0000"
    Protected Const PU_HZ_DISPLAY_FORMAT As String = "#0.000"
    Protected Const PU_VOLT_DISPLAY_FORMAT As String = "#0.000"
    Protected Const PU_DEFAULT_DISPLAY_FORMAT As String = "#0.00000"

#End Region

#Region "Member Vars"

    Private _DGC2020ES As IDGC2020ES

    ''' <summary>
    ''' Provides convenient access to the project.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shadows Property Dgc2020ES() As IDGC2020ES
        Get
            Return _DGC2020ES
        End Get
        Set(ByVal value As IDGC2020ES)
            _DGC2020ES = value
        End Set
    End Property

    Private _puHelper As PerUnitConversionHelper
    ''' <summary>
    ''' Provides helper calculations with regards to per unit values.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected ReadOnly Property PerUnitHelper() As PerUnitConversionHelper
        Get
            ' Created on first read and then reused, capturing App at that moment. A later
            ' change to App is not picked up.
            If _puHelper Is Nothing Then
                _puHelper = New PerUnitConversionHelper(App)
            End If
            Return _puHelper
        End Get
    End Property

    ''' <summary>
    ''' Used to pick and choose what aspect of the existing conversion the developer wants
    ''' to change.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private Class PerUnitConversion
        Friend Property Conversion() As SpecialConversionDelegate
        Friend Property DisplayFormat() As String
        Friend Property DisplayUnitIndex() As Integer

    End Class

#End Region

#Region "Base Class Overrides"
    ''' <summary>
    ''' Overrides base class method
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <param name="usesSettingGroups"></param>
    ''' <param name="viewName"></param>
    ''' <param name="controllerName"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, _
        ByVal viewText As String, ByVal usesSettingGroups As Boolean, _
        ByVal viewName As String, ByVal controllerName As String)
        'NOTE: base class method sets this View and Model.  
        Dgc2020es = DirectCast(app, IDGC2020ES)
        ' The cast throws InvalidCastException when app does not implement IDGC2020ES.
        ' Dgc2020es is assigned before the base call, so it is already set while base
        ' initialization runs.
        MyBase.Initialize(app, viewNameSuffix, viewText, usesSettingGroups, viewName, controllerName)
    End Sub

#End Region

    Friend Shared Function GetDisabledByStyleMessage() As String
        Return MLString.ml_string(5196, "This function is disabled by the current style number.")
    End Function

    ''' <summary>
    ''' Every named control must be a NumericTextBoxAndLabel. Otherwise DirectCast throws
    ''' partway through, leaving earlier controls already changed.
    ''' </summary>
    Protected Sub SetAltViewVisibility(ByVal controlNames() As String, ByVal visible As Boolean)
        Dim ntbl As CustomControls.NumericTextBoxAndLabel
        For Each ctlName In controlNames
            ntbl = DirectCast(View.ControlTable(ctlName), CustomControls.NumericTextBoxAndLabel)
            ntbl.ShowAltUnitTextBox = visible
        Next
    End Sub

    ''' <summary>
    ''' Registers PU_UNIT as an extra display unit using the caller's conversion and format.
    ''' </summary>
    Protected Sub SetupPerUnitControls(ByVal controlNames() As String, ByVal specialConversion As SpecialConversionDelegate, _
            ByVal displayFormat As String)
        AddSpecialDisplayUnit(controlNames, PU_UNIT, specialConversion, displayFormat, True)
    End Sub

    Protected Sub SetupPerUnitControl(ByVal ctl As CustomControls.NumericTextBoxAndLabel, _
            ByVal specialConversion As SpecialConversionDelegate, ByVal displayFormat As String)
        AddSpecialDisplayUnit(ctl, PU_UNIT, specialConversion, displayFormat, True)
    End Sub
End Class
