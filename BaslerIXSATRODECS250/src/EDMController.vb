Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Controller for EDMView
''' </summary>
Public Class EDMController
    Inherits IXSATRO.DECS_250.AppController

    Private _view As EDMView
    Private _poleRatioCalculator As PoleRatioCalculator

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = CType(View, EDMView)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        'overriding base to remove () from title string to put on form and groupbox titles
        Dim delims As Char() = "()".ToCharArray()
        Dim splits As String() = viewText.Split(delims)
        Dim tabname As String = viewText
        Dim groupName As String = String.Empty
        If (splits.Length > 1) Then
            tabname = splits(0)
            groupName = String.Format(ml_string(4741, "{0} Element"), splits(1))
        End If
        _view.uiTitle.Text = tabname
        _view.uiGroupBox1.Text = groupName
    End Sub

    Private Sub EDMController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        Me.AddRule("uiOptionOD", AddressOf ODModeChanged)
        Me.AddRule("uiOptionSD", AddressOf SDModeChanged)

    End Sub

#Region "Rules"

    ''' <summary>
    ''' Enables/disables OD mode controls based on whether
    ''' user has selected OD mode. (Clicking the radio buttons is taken
    ''' care of automagically). 
    ''' </summary>
    Private Sub ODModeChanged()
        Me.SetEnabledDependency("uiOptionOD", 0, New String() {"uiPickupOD", "uiDisableOD", "uiDelayOD"}) '0 is a workaround for using zero as false
    End Sub

    ''' <summary>
    ''' Enables/disables SD mode controls based on whether
    ''' user has selected SD mode. (Clicking the radio buttons is taken
    ''' care of automagically). 
    ''' </summary>
    Private Sub SDModeChanged()
        Me.SetEnabledDependency("uiOptionSD", 0, New String() {"uiPickupSD", "uiDelaySD"}) '0 is a workaround for using zero as false
    End Sub


#End Region

    Public Sub uiCalc_Click()
        LaunchPoleRatioCalculator("uiPoleRatio")
    End Sub

End Class
