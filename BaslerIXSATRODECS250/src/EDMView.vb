Imports Basler.IXSATRO.MainLibrary

Public Class EDMView
    Inherits BaseSettingsView

    Private _controller As EDMController

#Region "Constructors"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Properties"

#End Region

#Region "Methods"

    ''' <inheritdoc />
    Public Overrides Sub Initialize(controller As BaseController)
        ' CType throws InvalidCastException unless the controller is an EDMController.
        _controller = CType(controller, EDMController)
        MyBase.Controller = controller
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub uiCalc_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCalc.Click
        ' Initialize must run first; until then _controller is Nothing and a click throws.
        _controller.uiCalc_Click()
    End Sub

#End Region

#Region "Exposed Properties and Events"

#End Region

End Class
