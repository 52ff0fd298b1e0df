''' <summary>
''' Extends the standard checked list box with column-layout settings, Enabled handling routed
''' through a CompatibilityHelper, and test key reporting. The helper is built from the base
''' OnEnabledChanged and OnParentEnabledChanged handlers. The overrides forward to it, and its
''' SetEnabled event is answered by assigning Enabled. Key-up events are passed to
''' ControlHelpers.CheckTestKeyPresses, and any nonzero result is raised as KeysPressedForTesting.
''' </summary>
Public Class BaslerCheckedListBox
    Inherits CheckedListBox
    Implements ICompatibilityControl, IColumnControl, IControlTesting

    Private Delegate Sub AutoScrollPositionDelegate(ByVal p As Point)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "ICompatibilityControl Implementation"

    ''' <summary>
    ''' Initialized as a field, ahead of the constructor body and InitializeComponent, so
    ''' OnEnabledChanged can use it during designer setup.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' Passes the current Enabled value; the helper holds the base handler and decides when it
        ' runs.
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' Assigning Enabled raises EnabledChanged when the value differs, which leads back into
        ' OnEnabledChanged and the helper.
        Me.Enabled = enabled
    End Sub

#End Region

#Region "IColumnControl Implementation"

    <ComponentModel.Category("Basler Properties")> _
    <ComponentModel.DefaultValue(1)> _
    <System.ComponentModel.Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Column numbers start at 1, so 0 or negative input is stored as 1.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property
    Dim _columnNumber As Integer = 1

    <ComponentModel.Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' Always False for the checked list box.
            Return False
        End Get
    End Property

#End Region
#Region "IControlTesting Interface Implementation"

    'Declare the event which will be raised when a pressed key is detected.
    Public Event KeysPressedForTesting(ByVal key As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting

    Private Sub KeyUp_Handler(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        'raise the KeysPressedForTesting event if the conditions are met
        Dim keyCode As IControlTesting.KeyUpTestOptions = ControlHelpers.CheckTestKeyPresses(e)
        ' Zero means no test key option matched, so no event is raised.
        If keyCode <> 0 Then
            RaiseEvent KeysPressedForTesting(keyCode)
        End If
    End Sub

#End Region

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <System.ComponentModel.Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property

    Dim _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

End Class
