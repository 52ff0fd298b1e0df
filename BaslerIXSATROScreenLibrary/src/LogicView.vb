' Hosts a logic designer control inside a settings view, checks for unsaved diagram changes before
' closing or sending, and passes counter and timer edits to the application's logic rules.
' Initialize must run first, because SelectViewNumber and the counter-timer handler use the
' controller and application it stores.
Imports Basler.IXSATRO.LogicLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class LogicView
    Inherits BaseSettingsView
    Implements ILogicView

    Private _controller As LogicControllerBase
    Private _app As IApplication

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        MyBase.Controller = controller
        ' The controller passed in must also be a LogicControllerBase, or this assignment throws.
        _controller = controller
        _app = controller.App
    End Sub

    Public ReadOnly Property IsLogicDiagramModified() As Boolean Implements ILogicView.IsLogicDiagramModified
        Get
            Return uiLogicDesigner.IsLogicDiagramModified
        End Get
    End Property

    Public Sub SelectViewNumber(ByVal viewNumber As Integer, ByVal isActiveDocument As Boolean)
        ' Only the active document switches the designer directly; otherwise the view number is
        ' handed to the controller.
        If isActiveDocument Then
            uiLogicDesigner.ActivateViewNumber(viewNumber)
        Else
            _controller.SetSelectViewNumber(viewNumber)
        End If
    End Sub

    ''' <summary>
    ''' Saves a modified diagram into the settings before logic is sent. The designer's only public
    ''' save path asks the user first (Yes saves).
    ''' </summary>
    Public Sub SaveLogicDiagram() Implements ILogicView.SaveLogicDiagram
        uiLogicDesigner.ValidateLogicDiagramSaveStatus()
    End Sub

    Public Function ValidateLogicSaveStatus() As Boolean Implements ILogicView.ValidateLogicSaveStatus
        ' An unmodified diagram returns True without prompting.
        Return If(uiLogicDesigner.IsLogicDiagramModified, uiLogicDesigner.ValidateLogicDiagramSaveStatus(), True)
    End Function

    Private Sub LogicView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Unlike ValidateLogicSaveStatus, this checks even an unmodified diagram, and a False
        ' result keeps the view open.
        e.Cancel = Not uiLogicDesigner.ValidateLogicDiagramSaveStatus()
    End Sub

    Private Sub LogicView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Centres the initializing indicator, so an 800-wide view with a 200-wide indicator gives
        ' Left = 300.
        uiInitializing.Left = (Me.Width - uiInitializing.Width) / 2
        uiInitializing.Top = (Me.Height - uiInitializing.Height) / 2
    End Sub

    Private Sub uiLogicDesigner_UpdateCounterTimerUserData(ByVal data As LogicCounterTimerData) Handles uiLogicDesigner.UpdateCounterTimerUserData
        _app.LogicRules.UpdateCounterTimerData(data)
    End Sub
End Class
