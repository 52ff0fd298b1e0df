' Combines an enabled state with a compatibility flag and reports the result through the
' SetEnabled event. The constructor takes the routines that OnEnabledChanged and
' OnParentEnabledChanged forward to, and the owner routes both notifications through them. A
' parent change stops SetEnabled for the next OnEnabledChanged call only, because that call clears
' the flag.
Imports System.Drawing.Design

Friend Class CompatibilityHelper

    Public Delegate Sub EventArgRoutine(ByVal e As EventArgs)
    Public Delegate Sub SetEnabledEventHandler(ByVal enabled As Boolean)

    Private _parentEnabledChanged As Boolean = False
    Private _isCompatible As Boolean = True
    Private _onEnabledChanged As EventArgRoutine
    Private _onParentEnabledChanged As EventArgRoutine

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.CustomControls.CompatibilityHelper")

    Public Event SetEnabled As SetEnabledEventHandler


    Public Sub OnEnabledChanged(ByVal e As System.EventArgs, ByVal enabled As Boolean)
        _onEnabledChanged(e)
        If Not _parentEnabledChanged Then
            ' Enabled but incompatible gives False: enabled True with _isCompatible False raises
            ' SetEnabled(False).
            RaiseEvent SetEnabled(enabled AndAlso _isCompatible)
        End If
        _parentEnabledChanged = False

    End Sub

    Public Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _parentEnabledChanged = True
        _onParentEnabledChanged(e)
    End Sub


    Public Property IsCompatible() As Boolean
        Get
            Return _isCompatible
        End Get
        Set(ByVal value As Boolean)
            If value <> _isCompatible Then
                _isCompatible = value
                ' Raises only on a real change, and passes the flag alone without the current
                ' enabled state.
                RaiseEvent SetEnabled(_isCompatible)
            End If
        End Set
    End Property

    Public Sub New(ByVal onEnabledChanged As EventArgRoutine, ByVal onParentEnabledChanged As EventArgRoutine)
        _onEnabledChanged = onEnabledChanged
        _onParentEnabledChanged = onParentEnabledChanged
    End Sub
End Class
