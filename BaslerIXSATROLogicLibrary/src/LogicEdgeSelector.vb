''' <summary>
''' Dialog form for choosing between a rising and a falling logic edge. The caller sets startState
''' before showing it. Load checks the matching radio button, and OK stores the user's choice in
''' selectedState, which is only assigned on OK. The dialog result reports OK only when the choice
''' differs from the starting state.
''' </summary>
Public Class LogicEdgeSelector
    Private _selectedState As LogicComponents.LogicEdge.LogicEdgeType
    Private _startState As LogicComponents.LogicEdge.LogicEdgeType

    Public ReadOnly Property selectedState() As LogicComponents.LogicEdge.LogicEdgeType
        Get
            Return _selectedState
        End Get
    End Property

    Public WriteOnly Property startState() As LogicComponents.LogicEdge.LogicEdgeType
        Set(ByVal Value As LogicComponents.LogicEdge.LogicEdgeType)
            _startState = Value
        End Set
    End Property

    ''' <summary>
    ''' Any start value other than RisingEdge, including the default, preselects falling edge.
    ''' </summary>
    Private Sub FixedLogicSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _startState = LogicComponents.LogicEdge.LogicEdgeType.RisingEdge Then
            uiRisingEdge.Checked = True
        Else
            uiFallingEdge.Checked = True
        End If
    End Sub

    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click
        If uiRisingEdge.Checked Then
            _selectedState = LogicComponents.LogicEdge.LogicEdgeType.RisingEdge
        Else
            _selectedState = LogicComponents.LogicEdge.LogicEdgeType.FallingEdge
        End If

        ' An unchanged pick returns Cancel, so starting at RisingEdge and pressing OK on rising
        ' edge reports no change.
        If _startState <> _selectedState Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        Me.Close()
    End Sub
End Class
