''' <summary>
''' Groups the events a numeric control raises for key presses, its child's focus and validation,
''' and spin-button changes. ValidatingChild carries CancelEventArgs so a handler can cancel, and
''' OnSpinChangeValidating takes the same argument type as SpinChangeValidating.
''' </summary>
Public Interface INumericControlEvents

    Event EnterKeyPressed(ByVal sender As Object, ByVal e As EventArgs)
    Event KeyDownError(ByVal sender As Object, ByVal e As EventArgs)
    Event EnterChild(ByVal sender As Object, ByVal e As EventArgs)
    Event LeaveChild(ByVal sender As Object, ByVal e As EventArgs)
    Event ValidatingChild(ByVal sender As Object, ByVal e As ComponentModel.CancelEventArgs)
    Event ValidatedChild(ByVal sender As Object, ByVal e As EventArgs)
    Event SpinButtonChange(ByVal sender As Object, ByVal e As EventArgs)
    Event SpinChangeValidating(ByVal sender As Object, ByVal e As SpinChangeValidatingEventArgs)

    Sub OnSpinChangeValidating(e As SpinChangeValidatingEventArgs)

End Interface
