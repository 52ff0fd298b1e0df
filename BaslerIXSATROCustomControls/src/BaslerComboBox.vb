Imports System.ComponentModel
Imports Basler.TracerX
Public Class BaslerComboBox
    Implements IComboBox, IColumnControl, ICompatibilityControl, IControlTesting

#Region "attributes"
    Private _enterKeyPressed As Boolean
    ''' <summary>
    ''' -1 means no selection, the same value ComboBox uses.
    ''' </summary>
    Private _selectedIndex As Integer = -1
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.CustomControls.BaslerComboBox")
    Private _AutoResize As Boolean
    ''' <summary>
    ''' This must stay equal to the DefaultValue(100) attribute, or the designer will treat the
    ''' default as changed and serialize it.
    ''' </summary>
    Private _ComboBoxMinWidth As Integer = 100
    Private _UserProgrammableDescription As String = String.Empty
    Private _OldState As Integer
    Private _DisabledWhileUpdatingDevice As Boolean
    ''' <summary>
    ''' This must match DefaultValue(1) on ColumnNumber for the same reason.
    ''' </summary>
    Private _columnNumber As Integer = 1
    ''' <summary>
    ''' This must match the "Left" DefaultValue on ColumnAlignment.
    ''' </summary>
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left
    Private _description As String = ""
    ''' <summary>
    ''' The helper holds the base class handlers for the enabled events. The overrides below pass
    ''' those events to the helper instead of calling the base, so the helper decides when the base
    ''' handlers run and what Enabled ends up being.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, _
                                                                       AddressOf MyBase.OnParentEnabledChanged)
#End Region

#Region "IComboBox Events"
    Public Event EnterKeyPressed(ByVal sender As Object, ByVal e As System.EventArgs) Implements Basler.IXSATRO.CustomControls.IComboBox.EnterKeyPressed
    ''' <summary>
    ''' This shadows the base event. Handlers attached through IComboBox or this type get this
    ''' event, which is forwarded from the base event further down.
    ''' </summary>
    Public Shadows Event SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Implements Basler.IXSATRO.CustomControls.IComboBox.SelectedIndexChanged
#End Region

#Region "properties"

    ''' <summary> 
    ''' This will change the width of the combobox based on the max length of 
    ''' the text inside of it (only when AdjustComboBoxWidth is called
    ''' </summary>
    <Browsable(True), DefaultValue(False), System.ComponentModel.Category("Basler Properties"), Description("This will change the width of the combobox based on the max length of the text inside of it (only when AdjustComboBoxWidth is called")> _
    Public Property AutoResize() As Boolean
        Get
            Return _AutoResize
        End Get
        Set(ByVal Value As Boolean)
            _AutoResize = Value
        End Set
    End Property

    ''' <summary>
    ''' Combo Box minimum width
    ''' </summary>
    <DefaultValue(100), System.ComponentModel.Category("Basler Properties"), Description("Combo Box minimum width (only used in AdjustComboBoxWidth with AutoSize = True)")> _
    Public Property ComboBoxMinWidth() As Integer
        Get
            Return _ComboBoxMinWidth
        End Get
        Set(ByVal Value As Integer)
            _ComboBoxMinWidth = Value
        End Set
    End Property


    ''' <summary>
    ''' User programmable description used for printing
    ''' </summary>
    <DefaultValue(""), Description("User programmable description used for printing")> _
    <Localizable(True)> _
    Public Property UserProgrammableDescription() As String Implements IComboBox.UserProgrammableDescription
        Get
            Return _UserProgrammableDescription
        End Get
        Set(ByVal Value As String)
            _UserProgrammableDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the old state of the control. The old state is frequently used in validation to determine if modifications were actually made
    ''' and to return to the previous setting if an error occurs
    ''' </summary>
    <Browsable(False), Description("Stores the old state of the control.")> _
    Public Property OldState() As Integer Implements IComboBox.OldState
        Get
            Return _OldState
        End Get
        Set(ByVal Value As Integer)
            _OldState = Value
        End Set
    End Property

    ''' <summary>
    ''' This detects if the control is currently being updated prior to sending a Set Stationary point verify message
    ''' </summary>
    <Browsable(False), Description("Flag set while control value is sent to device.")> _
    Public Property DisabledWhileUpdatingDevice() As Boolean Implements IComboBox.DisabledWhileUpdatingDevice
        Get
            Return _DisabledWhileUpdatingDevice
        End Get
        Set(ByVal Value As Boolean)
            _DisabledWhileUpdatingDevice = Value
        End Set
    End Property


#End Region

#Region "methods"

    ''' <summary>
    ''' Recalculates the combobox size so that it can fit within the largest string.
    ''' </summary>
    Public Sub AdjustComboBoxWidth() Implements IComboBox.AdjustComboBoxWidth
        ' When AutoResize is False, the call leaves Width untouched.
        If AutoResize Then
            Dim width As Integer
            ' Starting from ComboBoxMinWidth means short items never shrink the box below the
            ' minimum. With an empty list the width is the minimum plus the padding below.
            Dim maxWidth As Integer = ComboBoxMinWidth
            Dim maxString As String = String.Empty
            Using g As Graphics = Me.CreateGraphics()
                For i As Integer = 0 To Me.Items.Count - 1
                    ' MeasureString returns a Single, and CType rounds it to the nearest Integer.
                    width = CType(g.MeasureString(Me.Items(i).ToString(), Me.Font).Width, Integer)
                    If width > maxWidth Then
                        maxWidth = width
                        maxString = Me.Items(i).ToString()
                    End If
                Next
                ' This reserves room for the drop-down's vertical scroll bar, using whichever
                ' system metric is larger.
                Dim vertScrollBarWidth As Integer = Math.Max(SystemInformation.VerticalScrollBarThumbHeight, SystemInformation.VerticalScrollBarWidth)
                ' One "X" adds a character of slack. Example: a minimum of 100, a longest item of
                ' 140, an "X" of 7 and a scroll bar of 17 give a width of 164.
                Me.Width = maxWidth + CType(g.MeasureString("X", Me.Font).Width, Integer) + vertScrollBarWidth
            End Using
        End If
    End Sub

#End Region

#Region "IColoumnControl implementation"

    ''' <summary>
    ''' Column number the control is in.
    ''' </summary>
    <System.ComponentModel.Category("Basler Properties")> _
    <DefaultValue(1)> _
    <Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal Value As Integer)
            ' Values below 1 are clamped, so 0 or -3 become column 1.
            If Value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column alignment left,center,right.  Default is left.
    ''' </summary>
    <System.ComponentModel.Category("Basler Properties")> _
    <DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal Value As ColumnControlAlignment)
            _columnAlignment = Value
        End Set
    End Property
#End Region

#Region "ISpaceForErrorProvider implementation"

    ''' <summary>
    ''' Determines if the control needs space to show an error provider.
    ''' </summary>
    ''' <remarks>This control does not need space for an error provider.</remarks>
    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' This is always False, so column layout reserves no error provider space for this
            ' control.
            Return False
        End Get
    End Property

#End Region

#Region "IComboBox Implementation"

    ''' <summary>The index of the selected combobox item.</summary>
    Public Shadows Property SelectedIndex() As Integer Implements IComboBox.SelectedIndex
        Get
            Return MyBase.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            MyBase.SelectedIndex = value
        End Set
    End Property

    ''' <summary>Suspends drawing of the combobox while items are added.</summary>
    Sub BeginDataUpdate() Implements IComboBox.BeginDataUpdate
        Me.BeginUpdate()
    End Sub

    ''' <summary>Resumes drawing of the combobox.</summary>
    Sub EndDataUpdate() Implements IComboBox.EndDataUpdate
        Me.EndUpdate()
    End Sub


    ''' <summary>Color of the back of the combo box.</summary>
    <System.ComponentModel.Category("Basler Properties")> _
    <Description("Color of the back of the combo box.")> _
    Public Shadows Property BackColor() As System.Drawing.Color Implements IComboBox.BackColor
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property

    <Browsable(True), System.ComponentModel.Category("Basler Properties"), _
    Description("Description for control.")> _
    Public Property Description() As String Implements IComboBox.Description
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    ''' <summary>value that indicates whether the ComboBox Item is dropped down</summary>
    Public Shadows ReadOnly Property DroppedDown() As Boolean Implements IComboBox.DroppedDown
        Get
            Return MyBase.DroppedDown
        End Get
    End Property

    ''' <summary>Strings that may be found in the combobox.</summary>
    Public Shadows ReadOnly Property Items() As BaslerComboBoxObjectCollection Implements IComboBox.Items
        Get
            Return MyBase.Items
        End Get
    End Property

    ''' <summary>Name of the combobox.</summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property Name() As String Implements IComboBox.Name
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property


    ''' <summary>Object that holds combobox data.</summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property Tag() As Object Implements IComboBox.Tag
        Get
            Return MyBase.Tag
        End Get
        Set(ByVal value As Object)
            MyBase.Tag = value
        End Set
    End Property

    ''' <summary>Current text in the combobox or combobox edit box.</summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property Text() As String Implements IComboBox.Text
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Parent() As System.Windows.Forms.Control Implements Basler.IXSATRO.CustomControls.IComboBox.Parent
        Get
            Return MyBase.Parent
        End Get
    End Property

#End Region

#Region "ICompatibiliy implementation"

    ''' <summary>
    ''' Determines if the associated feature is used in the connected device.
    ''' </summary>
    ''' <value>True if the the associated feature is used in the connected device, false otherwise.</value>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal Value As Boolean)
            _compatibilityHelper.IsCompatible = Value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' The current base Enabled value is passed along so the helper can work from the actual
        ' state.
        _compatibilityHelper.OnEnabledChanged(e, MyBase.Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Setting MyBase.Enabled raises OnEnabledChanged when the value changes. That goes back
    ''' through the override above to the helper.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal isEnabled As Boolean) Handles _compatibilityHelper.SetEnabled
        MyBase.Enabled = isEnabled
    End Sub

#End Region

#Region "IControlTesting implemetation"
    ''' <summary>
    ''' Raised when keys are pressed for test mode
    ''' </summary>
    Public Event KeysPressedForTesting As IControlTesting.KeysPressedForTestingEventHandler Implements IControlTesting.KeysPressedForTesting

    Private Sub BaslerComboBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Enter is raised only if a KeyPress of Enter reached this control first. A KeyUp whose
        ' key went down while focus was elsewhere does not raise EnterKeyPressed.
        If e.KeyCode = Keys.Enter AndAlso _enterKeyPressed Then
            RaiseEvent EnterKeyPressed(sender, e)
        End If

        ' This check runs on every KeyUp, Enter or not. A result of 0 means no test combination
        ' was pressed.
        Dim k As IControlTesting.KeyUpTestOptions = ControlHelpers.CheckTestKeyPresses(e)
        If (k <> 0) Then
            RaiseEvent KeysPressedForTesting(k)
        End If

        ' The flag is cleared after every KeyUp, so each Enter needs its own KeyPress before it
        ' counts.
        _enterKeyPressed = False
    End Sub

    Private Sub BaslerComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Chr(13) is the carriage return that the Enter key delivers as KeyChar.
        If e.KeyChar = Chr(13) Then
            _enterKeyPressed = True
        End If
    End Sub
#End Region

    Private Sub BaslerComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged
        ' The cached index is updated before the event is raised, so handlers already see the new
        ' value.
        _selectedIndex = MyBase.SelectedIndex
        RaiseEvent SelectedIndexChanged(sender, e)
    End Sub
End Class
