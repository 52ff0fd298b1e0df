Friend Class LogicGateSelector

#Region " Members "

    ''' <summary>
    ''' Holds the type's default value until a matching button is added or the user clicks one.
    ''' </summary>
    Private _selectedState As LogicComponents.LogicGate.LogicGateType
    Private _startState As LogicComponents.LogicGate.LogicGateType

#End Region

#Region " Properties "

    Public ReadOnly Property selectedState() As LogicComponents.LogicGate.LogicGateType
        Get
            Return _selectedState
        End Get
    End Property

    ''' <summary>
    ''' Setting this after AddGateType calls does not recheck any button. It must be set before the
    ''' gate types are added.
    ''' </summary>
    Public WriteOnly Property startState() As LogicComponents.LogicGate.LogicGateType
        Set(ByVal value As LogicComponents.LogicGate.LogicGateType)
            _startState = value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="startState">Current state of the logic gate</param>
    Public Sub New(ByVal startState As LogicComponents.LogicGate.LogicGateType)

        InitializeComponent()

        _startState = startState

    End Sub

    ''' <summary>
    ''' Adds a gate type to the list
    ''' </summary>
    ''' <param name="gateType">Type of logic gate to add to the list</param>
    ''' <param name="optionText">Text of nice string to show the user</param>
    Public Sub AddGateType(ByVal gateType As LogicComponents.LogicGate.LogicGateType, ByVal optionText As String, ByVal enabledState As Boolean)

        Dim btn As New RadioButton
        btn.Text = optionText
        btn.Tag = gateType
        btn.AutoSize = True

        If _startState = gateType Then

            btn.Checked = True
            _selectedState = gateType

        End If

        ' Checked is set before Enabled, so a disabled option can still be the preselected one.
        btn.Enabled = enabledState

        uiFlowLayoutPanel.Controls.Add(btn)

        ' The handler is on Click rather than CheckedChanged, so the programmatic check above
        ' never updates the selection.
        AddHandler btn.Click, AddressOf uiGateSelected_Click

    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Closes form and sets result to cancel
    ''' </summary>
    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Close()

    End Sub

    ''' <summary>
    ''' Closes form and sets result to ok
    ''' </summary>
    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click

        ' Choosing the starting type again reports Cancel, so callers can treat OK as meaning the
        ' type changed.
        If _startState <> _selectedState Then

            Me.DialogResult = DialogResult.OK

        Else

            Me.DialogResult = DialogResult.Cancel

        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' User has selected one of the gate types
    ''' </summary>
    Private Sub uiGateSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim btn As RadioButton = DirectCast(sender, RadioButton)

        ' Tag holds the gate type stored in AddGateType.
        _selectedState = DirectCast(btn.Tag, LogicComponents.LogicGate.LogicGateType)

    End Sub

#End Region

End Class
