Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO

Partial Public Class BaslerDataGrid
    Implements ICompatibilityControl
    Implements IControlTesting

    ''' <summary>
    ''' Set from Dispose before the base disposal runs, so OnCurrentCellChanged can stop raising
    ''' TabPressed while the grid is being torn down.
    ''' </summary>
    Private _disposing As Boolean

    Public Sub New()
        MyBase.New()
        ' The helper must exist before InitializeComponent, because any Enabled change made there
        ' goes through OnEnabledChanged, which calls the helper. It is given the base handlers so
        ' that it can call them itself.
        _compatibilityHelper = New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

        'This call is required by the Component Designer.
        InitializeComponent()

        ' Set after InitializeComponent so that columns already present become NotSortable.
        ' Columns added later get the setting through the ColumnAdded handler.
        AllowSorting = False
    End Sub

    'These are the events that correspond to the
    'corresponding key presses that occur in the 
    'derived curve point grid.
    Public Event EnterPressed()
    Public Event UpPressed()
    Public Event DownPressed()
    Public Event RightPressed()
    Public Event LeftPressed()
    Public Event TabPressed()

    'These variables are used to hold the values of the
    'previous cell and row for the control.  
    Private _previousCell As DataGridViewCell

    Public Property PreviousCell() As DataGridViewCell
        Get
            Return _previousCell
        End Get
        Set(ByVal Value As DataGridViewCell)
            _previousCell = Value
        End Set
    End Property

    ''' <summary>
    ''' -1 means no row has been recorded yet. It is first filled by a key preview.
    ''' </summary>
    Private _previousRowIndex As Integer = -1

    Public Property PreviousRowIndex() As Integer
        Get
            Return _previousRowIndex
        End Get
        Set(ByVal Value As Integer)
            _previousRowIndex = Value
        End Set
    End Property

    'With DataGridView, the user can sort the values by clicking the 
    'column headers.  The users want us
    'to disable this functionality.  In doing this, all we have to do is
    'disable the Sort Mode.  To give us the flexibility to re-enable
    'the sorting, we need to have a public property by which clients
    'can enable or disable sorting.  But, in the base class, because the
    'clients can sort by clicking the header columns, we don't have the 
    'flexibility to enable or disable sorting.  So, we'll do our own disabling 
    'by handling the ColumnAdded event and setting the SortMode to
    'automatic or NotSortable, depending on the value of our new class property
    Private _allowSorting As Boolean

    Public Property AllowSorting() As Boolean
        Get
            Return _allowSorting
        End Get
        Set(ByVal Value As Boolean)
            _allowSorting = Value
            ' Reapplies the setting to existing columns, since changing the flag alone affects
            ' only columns added afterwards.
            Basler_OnAllowSorting()
        End Set
    End Property

    Private _dataChangeInProcess As Boolean

    Public Property DataChangeInProcess() As Boolean
        Get
            Return _dataChangeInProcess
        End Get
        Set(ByVal Value As Boolean)
            _dataChangeInProcess = Value
        End Set
    End Property

#Region "Compatibility Control"

    Private WithEvents _compatibilityHelper As CompatibilityHelper
    ''' <summary>
    ''' Determines whether the control should be enabled.  
    ''' Setting this property will raise the EnabledChanged
    ''' event.
    ''' </summary>
    ''' <value>
    ''' If <b>true</b>, the control should be enabled based on the compatibility
    ''' of the loaded database.  If <b>false</b>, the control should be disabled
    ''' based on this compatibility setting.  If <b>true</b>, the control should 
    ''' be enabled.  If <b>false</b>, the control should be disabled.
    ''' </value>
    ''' <remarks>
    ''' <para>This property is normally updated by the EnableCompatibleControls
    ''' routine.</para>
    ''' </remarks>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    ''' <summary>
    ''' Overrides the default EnabledChanged event to conditionally allow
    ''' or disallow the change.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    ''' <summary>
    ''' Overrides the default ParentEnabledChanged event to conditionally allow
    ''' or disallow the change.
    ''' </summary>
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Actually allows the setting of the enabled state if it is allowed
    ''' by the _compatibilityHelper.
    ''' </summary>
    ''' <param name="enabled"></param>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub

#End Region

#Region "Control Testing Interface Implementation"
    Public Event KeysPressedForTesting(ByVal selectedTests As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting

    Private Sub KeyUp_Handler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim key As IControlTesting.KeyUpTestOptions = ControlHelpers.CheckTestKeyPresses(e)

        If key <> IControlTesting.KeyUpTestOptions.None Then
            RaiseEvent KeysPressedForTesting(key)
        End If
    End Sub


#End Region

    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        'The user can use the arrow keys to navigate through
        'the data grid.  Whenever they right, left, up, or down
        'arrow, the RightPressed, LeftPressed, UpPressed, and
        'DownPressed events need to be raised respectively.
        _previousRowIndex = Me.CurrentRow.Index
        _previousCell = Me.CurrentCell
        ' The previous row and cell are recorded before the base call, so they hold the position
        ' from before this key moved it.
        Dim retValue As Boolean = MyBase.ProcessKeyPreview(m)

        Try
            ' WParam carries the virtual key code. The events fire after the base processing, so
            ' handlers see the cell the key moved to.
            ' Only key-down messages (WM_KEYDOWN) raise the arrow events.
            Select Case If(m.Msg = &H100, m.WParam.ToInt32, 0)
                Case Keys.Right
                    RaiseEvent RightPressed()
                Case Keys.Left
                    RaiseEvent LeftPressed()
                Case Keys.Up
                    RaiseEvent UpPressed()
                Case Keys.Down
                    RaiseEvent DownPressed()
            End Select

            Return retValue
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keydata As System.Windows.Forms.Keys) As Boolean
        ' Masking with KeyCode drops the modifier bits, so Shift+Enter and Ctrl+Enter are treated
        ' the same as Enter.
        If (keydata And Keys.KeyCode) = Keys.Return AndAlso Me.CurrentCell IsNot Nothing Then
            ' On the last row, Tab moves on to the next cell. Otherwise Down moves to the same
            ' column one row lower.
            If Me.CurrentCell.RowIndex = Me.RowCount - 1 Then
                SendKeys.Send("{TAB}")
            Else
                SendKeys.Send("{DOWN}")
            End If
            ' Returning True stops the base grid from also handling Enter.
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keydata)
        End If
    End Function
    'This variable is used to avoid recursions in the OnCurrentCellChanged Method
    Private _cellChangeInProcess As Boolean
    Protected Overrides Sub OnCurrentCellChanged(ByVal e As System.EventArgs)
        'Check to see if the data within the cell has been validated.  If there has
        'been an oustanding change within the cell that is not in focus, then disable
        'the firing of this event so we don't get our handler called with old data.
        If DataChangeInProcess Then
            ' Returns without calling the base, so CurrentCellChanged is not raised at all while a
            ' data change is pending.
            Exit Sub
        End If

        ' During a nested change or disposal, the base event still fires but TabPressed does not.
        If _cellChangeInProcess OrElse _disposing Then
            MyBase.OnCurrentCellChanged(e)
            Exit Sub
        End If
        ' The flag is set before TabPressed so that a handler that moves the current cell
        ' re-enters without raising TabPressed again.
        _cellChangeInProcess = True

        ' Raised on every current-cell change, whether it came from a key, a mouse click or code.
        RaiseEvent TabPressed()

        MyBase.OnCurrentCellChanged(e)
        _cellChangeInProcess = False

    End Sub

    Protected Overridable Sub Basler_OnAllowSorting()
        If Me.Columns.Count > 0 Then
            For i As Integer = 0 To Me.Columns.Count - 1
                Basler_SetColumnSortMode(Me.Columns(i))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so derived grids can decide the sort mode for each column.
    ''' </summary>
    Protected Overridable Sub Basler_SetColumnSortMode(ByVal col As DataGridViewColumn)
        If _allowSorting Then
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Else
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        End If
    End Sub

    ''' <summary>
    ''' Each new column takes the current AllowSorting value.
    ''' </summary>
    Private Sub BaslerDataGrid_ColumnAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Me.ColumnAdded
        Basler_SetColumnSortMode(e.Column)
    End Sub

End Class
