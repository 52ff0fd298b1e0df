' A group box whose Enabled handling goes through a CompatibilityHelper. The helper receives the
' base enable handlers, which the overrides here never call themselves.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.ComponentModel.Design

Public Class BaslerRadioControlContainer
    Inherits BaslerGroupBox
    Implements ICompatibilityControl

#Region "Create BaslerRadioControlContainer"
    ''' <summary>
    ''' Constructs a new BaslerRadioControlContainer
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)
    ''' <summary>
    ''' If set to false, the control and all of its children are disabled in the layout.  Defaults to true.
    ''' </summary>
    <DefaultValue(True)> _
    <Browsable(False)> _
      Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property
    ''' <summary>
    ''' The base handler is not called here; the helper receives the event and the current Enabled
    ''' value.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub
    ''' <summary>
    ''' Sets Enabled when the helper asks. If the value actually changes, EnabledChanged fires and
    ''' comes back to the helper.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub

End Class
