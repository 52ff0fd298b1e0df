''' <summary>
''' A dialog that lets the user pick a logic gate type from radio buttons created at runtime. The
''' caller passes the starting type to the constructor, calls AddGateType once per option, then
''' shows the form. Each button stores its gate type in Tag, and clicking it records that type. OK
''' yields DialogResult.OK only when the choice differs from the starting type. The group box height
''' is sized on activation from the count of options added.
''' </summary>
Public Class LogicGateSelector

#Region " Private Consts & Vars "
    Dim initialX As Integer = 12
    Dim initialY As Integer = 20
    Dim buttonSpacing As Integer = 24
    Dim optionCount As Integer = 0

    Private _selectedState As LogicComponents.LogicGate.LogicGateType
    Private _startState As LogicComponents.LogicGate.LogicGateType
#End Region

#Region " Public Interface "
    Public ReadOnly Property selectedState() As LogicComponents.LogicGate.LogicGateType
        Get
            Return _selectedState
        End Get
    End Property
    Public WriteOnly Property startState() As LogicComponents.LogicGate.LogicGateType
        Set(ByVal value As LogicComponents.LogicGate.LogicGateType)
            _startState = value
        End Set
    End Property

#End Region
  

#Region "Constructor(s) & Overrides"
    Public Sub New(ByVal startState As LogicComponents.LogicGate.LogicGateType)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _startState = startState

    End Sub
#End Region

#Region " Event Handlers "
    Private Sub LogicGateSelector_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Sizes the box to fit every stacked button: with three options, 20 + 3*24 + 4 = 96
        ' pixels.
        uiGroupBox.Height = initialY + optionCount * buttonSpacing + 4
    End Sub
#End Region

#Region " Ok / Cancel Button Handlers "
    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click
        ' Confirming the starting type unchanged reports Cancel, so the caller sees OK only for a
        ' real change.
        If _startState <> _selectedState Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If

        Me.Close()
    End Sub
#End Region

#Region " Miscellaneous Public Interface Functions "
    Public Sub AddGateType(ByVal gateType As LogicComponents.LogicGate.LogicGateType, ByVal optionText As String, ByVal enabledState As Boolean)
        'Dynamically create a radio button and attach it to the groupbox
        Dim rbutton As New RadioButton

        rbutton.Text = optionText
        rbutton.Tag = gateType

        ' Each button sits one spacing below the previous one; the third option (optionCount 2)
        ' lands at y = 20 + 48 = 68.
        rbutton.Location = New Point(initialX, initialY + buttonSpacing * optionCount)
        rbutton.Width = uiGroupBox.Width - 24

        ' Pre-checks the button matching the start state and seeds _selectedState. If no added
        ' type matches, _selectedState keeps its default enum value.
        If (_startState = gateType) Then
            rbutton.Checked = True
            _selectedState = gateType
        End If

        rbutton.Enabled = enabledState

        uiGroupBox.Controls.Add(rbutton)

        'Add a handler to the new button
        AddHandler rbutton.Click, AddressOf uiGateSelected_Click

        ' Advanced after placement because it sets both the next button's position and the box
        ' height.
        optionCount += 1
    End Sub
    Private Sub uiGateSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sourceButton As RadioButton = CType(sender, RadioButton)
        ' Tag holds the gate type stored in AddGateType, so the cast recovers it.
        _selectedState = CType(sourceButton.Tag, LogicComponents.LogicGate.LogicGateType)
    End Sub
#End Region

End Class
