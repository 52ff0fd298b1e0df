' Extends a DevExpress tree list and a DevExpress drop-down button with project-specific
' behaviour. The tree list turns raw key messages into arrow-key events, turns Enter into a Down
' keystroke, and routes its own and its parent's enabled changes through a compatibility helper
' that decides when to set the base Enabled. Its AllowSorting flag is pushed onto every existing
' column whenever it is assigned. The drop-down button sizes itself to its measured text, padding
' and arrow when ForceResize is called.
Imports Basler.Utilities
Imports DevExpress.XtraEditors

Public Class BaslerDataTree
    Inherits DevExpress.XtraTreeList.TreeList
    Implements ICompatibilityControl, IControlTesting

    '////////////////////////////////////////////////////////////////////////////
#Region "Declarations"
    Public Event EnterPressed()
    Public Event UpPressed()
    Public Event DownPressed()
    Public Event RightPressed()
    Public Event LeftPressed()
    Public Event TabPressed()

    Private _previousCell As DataGridViewCell
    ''' <summary>
    ''' Starts at -1, meaning no row has been recorded; the class only stores and returns this value
    ''' for callers.
    ''' </summary>
    Private _previousRowIndex As Integer = -1
    Private _allowSorting As Boolean = False
    Private _allowUserToResizeRows As Boolean = False
    Private _cellChangeInProcess As Boolean = False
    Private _dataChangeInProcess As Boolean = False
    ''' <summary>
    ''' Gets the base class handlers for enabled and parent-enabled changes, so the overrides below
    ''' can defer to it, and it reports back through its SetEnabled event.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)
#End Region


    '////////////////////////////////////////////////////////////////////////////
#Region "Properties"
    Public Property PreviousCell() As DataGridViewCell
        Get
            Return _previousCell
        End Get

        Set(ByVal value As DataGridViewCell)
            _previousCell = value
        End Set
    End Property

    Public Property PreviousRowIndex() As Integer
        Get
            Return _previousRowIndex
        End Get

        Set(ByVal value As Integer)
            _previousRowIndex = value
        End Set
    End Property

    Public Property AllowSorting() As Boolean
        Get
            Return _allowSorting
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored before the columns are updated because Basler_SetColumnSortMode
            ' reads the field, not the incoming value.
            _allowSorting = Value
            Basler_OnAllowSorting()
        End Set
    End Property

    Public Property AllowUserToResizeRows() As Boolean
        Get
            Return _allowUserToResizeRows
        End Get
        Set(ByVal Value As Boolean)
            _allowUserToResizeRows = Value
            ' Columns.TreeList points back at this control, so this sets node resizing on the tree
            ' list itself.
            MyBase.Columns.TreeList.OptionsBehavior.ResizeNodes = Value
        End Set
    End Property

    Public Property DataChangeInProcess() As Boolean
        Get
            Return _dataChangeInProcess
        End Get
        Set(ByVal Value As Boolean)
            _dataChangeInProcess = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(e As System.EventArgs)
        ' The current base Enabled value goes to the helper together with the event arguments, and
        ' the helper decides what happens next.
        _compatibilityHelper.OnEnabledChanged(e, MyBase.Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' This is the only place in the class where the helper's decision reaches the base Enabled
        ' property.
        MyBase.Enabled = enabled
    End Sub
#End Region

    '////////////////////////////////////////////////////////////////////////////
#Region "Methods"
    Public Sub New()
        MyBase.new()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        MyBase.RootValue = String.Empty
        ' This goes through the property, not the field, so that any columns already present get
        ' AllowSort turned off.
        AllowSorting = False
    End Sub

    ''' <summary>
    ''' Adds a set of values to the table 
    ''' </summary>
    Public Sub AddRows(ByVal evntTable As DataTable)

        ' Begin/EndUnboundLoad wrap both appends so the tree is rebuilt once. The first node uses
        ' parent -1, which makes it a root node, and the column names become the first cell
        ' values.
        BeginUnboundLoad()

        Dim parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = AppendNode(New Object() {evntTable.Columns(0).ToString, "one", "Two"}, -1, 0, 0, -1)
        ' Needs a table with at least two columns. The second node is a child of the node
        ' appended just above.
        AppendNode(New Object() {evntTable.Columns(1).ToString, "2", "two"}, parentNode.Id, 0, 0, -1)
        EndUnboundLoad()

    End Sub

#End Region


#Region " Key Press Handling "
    Public Event KeysPressedForTesting(keyPress As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting

    Private Sub KeyUp_Handler(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        ' The shared helper turns the key event into test options, and nothing is raised when it
        ' finds no test key combination.
        Dim keyPresses As IControlTesting.KeyUpTestOptions = ControlHelpers.CheckTestKeyPresses(e)

        If keyPresses = IControlTesting.KeyUpTestOptions.None Then
            Exit Sub
        End If

        RaiseEvent KeysPressedForTesting(keyPresses)
    End Sub

    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        _previousRowIndex = PreviousRowIndex
        _previousCell = PreviousCell

        ' The base class handles the message first, and its result is returned unchanged, so
        ' raising the arrow events below never marks a key as handled.
        Dim argBool As Boolean = MyBase.ProcessKeyPreview(m)

        Try
            Const WM_KEYDOWN As Integer = &H100
            If m.Msg <> WM_KEYDOWN Then
                Return argBool
            End If
            ' For WM_KEYDOWN, WParam holds the virtual-key code, which matches the Keys enum
            ' values; any other key raises nothing.
            Select Case m.WParam.ToInt32
                Case Keys.Right
                    RaiseEvent RightPressed()
                Case Keys.Left
                    RaiseEvent LeftPressed()
                Case Keys.Up
                    RaiseEvent UpPressed()
                Case Keys.Down
                    RaiseEvent DownPressed()
            End Select

            Return argBool
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keydata As System.Windows.Forms.Keys) As Boolean

        ' Masking with KeyCode removes modifier bits, so Shift+Enter (Return Or Shift) also
        ' matches Return. Returning True stops the base from processing Enter, and the queued Down
        ' key then moves the focus.
        If (keydata And Keys.KeyCode) = Keys.Return Then
            'treat the enter key as a down arrow key
            SendKeys.Send("{DOWN}")
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keydata)
        End If

    End Function


#End Region

#Region "Basler Methods"

    Protected Overridable Sub Basler_OnAllowSorting()


        ' Only columns that exist at this moment are updated, so assign AllowSorting after the
        ' columns have been created.
        If MyBase.Columns.Count > 0 Then


            For i As Integer = 0 To MyBase.Columns.Count - 1
                Basler_SetColumnSortMode(MyBase.Columns(i))
            Next i

        End If


    End Sub

    Protected Overridable Sub Basler_SetColumnSortMode(col As DevExpress.XtraTreeList.Columns.TreeListColumn)


        If (_allowSorting = True) Then
            col.OptionsColumn.AllowSort = True
        Else
            col.OptionsColumn.AllowSort = False
        End If

    End Sub
#End Region


    Private Sub Me_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        ' This keeps the row text in step with the control's Font, because DevExpress row
        ' appearance carries its own font.
        MyBase.Appearance.Row.Font = Me.Font
    End Sub

End Class


Partial Public Class BaslerDropDownButton
    Inherits DropDownButton
    Implements IAutoResizeable

#Region "Constants"
    ''' <summary>
    ''' These are lower bounds for the button size; a larger MinimumSize takes over, because each is
    ''' combined with Math.Max.
    ''' </summary>
    Const MINIMUM_HEIGHT As Integer = 21
    Const MINIMUM_WIDTH As Integer = 20
    Const ARROWPADDING As Integer = 24
#End Region ' Constants


#Region "Constructors"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region 'Constructors

#Region "Methods"
    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        UpdateControlWidth()
    End Sub

    Private Sub UpdateControlWidth()

        ' AutoSize is turned off first so that the control's own auto-sizing does not replace the
        ' size set below.
        Me.AutoSize = False

        Dim minHeight As Integer = Math.Max(MINIMUM_HEIGHT, Me.MinimumSize.Height)
        Dim minWidth As Integer = Math.Max(MINIMUM_WIDTH, Me.MinimumSize.Width)

        Dim status As SizeF
        Using gr As System.Drawing.Graphics = Me.CreateGraphics()
            ' A MaximumSize width of 0 means no limit, so the text is measured on one line.
            ' Otherwise it wraps within the maximum width minus the horizontal padding.
            If Me.MaximumSize.Width = 0 Then
                status = gr.MeasureString(Me.Text, Me.Font)
            Else
                status = gr.MeasureString(Me.Text, Me.Font, Me.MaximumSize.Width - Me.Padding.Left - Me.Padding.Right)
            End If

            ' Example: text 50.4 wide, padding 3 on each side, arrow shown gives 50.4+3+3+24 =
            ' 80.4, which becomes 80 when converted to Integer. The result is then held at no less
            ' than minWidth.
            Dim Width As Integer = status.Width + Me.Padding.Left + Me.Padding.Right + (If(Me.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Hidden, 0, ARROWPADDING))

            Dim Height As Integer = status.Height + Me.Padding.Top + Me.Padding.Bottom
            ' BoundsSpecified.Size means the 0, 0 location arguments are ignored and only width
            ' and height change.
            Me.SetBounds(0, 0, Math.Max(minWidth, Width), Math.Max(minHeight, Height), BoundsSpecified.Size)
        End Using
    End Sub

#End Region 'Methods


End Class
