Imports Basler.Utilities

''' <summary>
''' Form used to set the state of the fixed input when place on the editor
''' </summary>
Public Class FixedLogicSelector


    Private _selectedState As LogicInOuts.FixedInput.FixedInputType
    Private _startState As LogicInOuts.FixedInput.FixedInputType

    ''' <summary>
    ''' The returned state of the fixed input
    ''' </summary>
    Public ReadOnly Property SelectedState() As LogicInOuts.FixedInput.FixedInputType
        Get
            ' Only set when OK is clicked. After Cancel it keeps its default value.
            Return _selectedState
        End Get
    End Property


    ''' <summary>
    ''' Sets the state that should be selected when the form loads
    ''' </summary>
    Public WriteOnly Property StartState() As LogicInOuts.FixedInput.FixedInputType
        Set(value As LogicInOuts.FixedInput.FixedInputType)
            _startState = value
        End Set
    End Property

    ''' <summary>
    ''' Set up the radiobutton that will be checked by default
    ''' </summary>
    Private Sub FixedLogicSelector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any start state other than the two logic 1 values checks uiFixed0, including when
        ' StartState was never set.
        If _startState = LogicInOuts.FixedInput.FixedInputType.LOGIC_1 OrElse _startState = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_1 Then
            uiFixed1.Checked = True
        Else
            uiFixed0.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Cancel Button
    ''' </summary>
    Private Sub uiCancel_Click(sender As Object, e As EventArgs) Handles uiCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Accept the state in the selected radiobuton
    ''' </summary>
    Private Sub uiOK_Click(sender As Object, e As EventArgs) Handles uiOK.Click
        If uiFixed0.Checked Then
            ' The auto variant of the start state is kept. Either AUTOLOGIC start yields
            ' AUTOLOGIC_0 or AUTOLOGIC_1, and any other start yields the plain LOGIC value.
            If _startState = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_0 OrElse _startState = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_1 Then
                _selectedState = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_0
            Else
                _selectedState = LogicInOuts.FixedInput.FixedInputType.LOGIC_0
            End If

        Else

            If _startState = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_0 OrElse _startState = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_1 Then
                _selectedState = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_1
            Else
                _selectedState = LogicInOuts.FixedInput.FixedInputType.LOGIC_1
            End If

        End If

        ' OK is returned only when the state changed, so reselecting the current value reports
        ' Cancel. For example, starting at AUTOLOGIC_0 and picking 1 gives AUTOLOGIC_1 and OK,
        ' while picking 0 gives Cancel.
        If (_startState <> _selectedState) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        Me.Close()
    End Sub

End Class
