' Wraps the ZedGraph chart control so that enabled-state changes go through a shared
' CompatibilityHelper. The helper holds the base-class handlers as delegates, and its SetEnabled
' event writes the control's Enabled property back.
Imports ZedGraph
Imports System.ComponentModel

Public Class BaslerZedGraphControl
    Inherits ZedGraphControl
    Implements ICompatibilityControl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    <Browsable(False), DefaultValue(True)> _
    Public Shadows Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Both overrides above rely on this helper to call the base OnEnabledChanged and
    ''' OnParentEnabledChanged delegates; WithEvents lets the handler below receive SetEnabled.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub

End Class
