' A settings view that answers the logic-diagram questions of ILogicView by passing each one to
' the LogicController2 it keeps from Initialize.
Imports Basler.IXSATRO.MainLibrary

Public Class LogicView2
    Inherits BaseSettingsView
    Implements ILogicView

#Region "Private Fields"

    Private _controller As LogicController2

#End Region

#Region "Public Constructors"

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Public Methods"

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        MyBase.Initialize(controller)
        ' CType throws InvalidCastException when the controller passed in is not a
        ' LogicController2.
        _controller = CType(controller, LogicController2)
    End Sub

#End Region

    ''' <summary>
    ''' Every ILogicView member reads _controller, so Initialize must run first or these calls hit a
    ''' null reference.
    ''' </summary>
    Public ReadOnly Property IsLogicDiagramModified As Boolean Implements ILogicView.IsLogicDiagramModified
        Get
            Return _controller.IsDirty
        End Get
    End Property

    Public Sub SaveLogicDiagram() Implements ILogicView.SaveLogicDiagram
        _controller.SaveLogicDiagram()
    End Sub

    Public Function ValidateLogicSaveStatus() As Boolean Implements ILogicView.ValidateLogicSaveStatus
        Return _controller.ValidateSaveStatus()
    End Function
End Class
