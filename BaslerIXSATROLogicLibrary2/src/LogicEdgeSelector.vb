''' <summary>
''' Dialog for choosing a rising or falling logic edge: the caller sets startState before showing
''' it, the load handler checks the matching option, and OK stores the choice in selectedState,
''' returning OK only when it differs from startState and Cancel otherwise.
''' </summary>
Friend Class LogicEdgeSelector

    Private _selectedState As LogicComponents.LogicEdge.LogicEdgeType
    Private _startState As LogicComponents.LogicEdge.LogicEdgeType

#Region "Form Properties"

    Public ReadOnly Property selectedState() As LogicComponents.LogicEdge.LogicEdgeType
        Get
            Return _selectedState
        End Get
    End Property

    Public WriteOnly Property startState() As LogicComponents.LogicEdge.LogicEdgeType
        Set(ByVal value As LogicComponents.LogicEdge.LogicEdgeType)
            _startState = value
        End Set
    End Property

#End Region

#Region "Form Events"

    ''' <summary>
    ''' This is responsible for setting the starting GUI state
    ''' </summary>
    Private Sub FixedLogicSelector_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Any start state other than RisingEdge, including one never set, shows the falling-edge
        ' option checked.
        If _startState = LogicComponents.LogicEdge.LogicEdgeType.RisingEdge Then
            uiRisingEdge.Checked = True
        Else
            uiFallingEdge.Checked = True
        End If

    End Sub

    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub uiOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiOK.Click

        If Me.uiRisingEdge.Checked Then
            _selectedState = LogicComponents.LogicEdge.LogicEdgeType.RisingEdge
        Else
            _selectedState = Basler.IXSATRO.LogicLibrary2.LogicComponents.LogicEdge.LogicEdgeType.FallingEdge
        End If

        ' An unchanged choice returns Cancel, so callers act only on a real change, though
        ' selectedState is set either way.
        If _startState <> _selectedState Then
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
        Me.Close()
    End Sub

#End Region

End Class
