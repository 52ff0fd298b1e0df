' Dialog that lets the user set a fixed input to 0 or 1 while keeping its AUTOLOGIC or LOGIC kind
' from the start state. The caller sets StartState before the form loads, because Load uses it to
' preselect a radio button. After the dialog closes, SelectedState holds the choice. OK returns
' DialogResult.OK only when the choice differs from StartState.
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Friend Class FixedLogicSelector

    Private _selectedState As FixedInput.FixedInputType
    Private _startState As FixedInput.FixedInputType

    Public ReadOnly Property SelectedState As FixedInput.FixedInputType
        Get
            Return _selectedState
        End Get
    End Property

    Public WriteOnly Property StartState As FixedInput.FixedInputType
        Set(value As FixedInput.FixedInputType)
            _startState = value
        End Set
    End Property

    Private Sub FixedLogicSelector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' LOGIC_1 and AUTOLOGIC_1 preselect 1, and every other value, including an unset
        ' StartState, preselects 0.
        If _startState = FixedInput.FixedInputType.LOGIC_1 OrElse _
            _startState = FixedInput.FixedInputType.AUTOLOGIC_1 Then
            uiFixed1.Checked = True
        Else
            uiFixed0.Checked = True
        End If
    End Sub

    Private Sub uiCancel_Click(sender As System.Object, e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub uiOK_Click(sender As System.Object, e As System.EventArgs) Handles uiOK.Click
        If uiFixed0.Checked Then
            ' The user picks only the value, and the kind carries over, so start AUTOLOGIC_1 with
            ' 0 checked gives AUTOLOGIC_0.
            If _startState = FixedInput.FixedInputType.AUTOLOGIC_0 OrElse _
                _startState = FixedInput.FixedInputType.AUTOLOGIC_1 Then
                _selectedState = FixedInput.FixedInputType.AUTOLOGIC_0
            Else
                _selectedState = FixedInput.FixedInputType.LOGIC_0
            End If
        Else
            If _startState = FixedInput.FixedInputType.AUTOLOGIC_0 OrElse _
                _startState = FixedInput.FixedInputType.AUTOLOGIC_1 Then
                _selectedState = FixedInput.FixedInputType.AUTOLOGIC_1
            Else
                _selectedState = FixedInput.FixedInputType.LOGIC_1
            End If
        End If

        ' An unchanged choice reports Cancel, so callers can treat OK as a real edit.
        If Not _startState = _selectedState Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub
End Class
