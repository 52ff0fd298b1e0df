''' <summary>
''' Tells whether a control's text differs from the text last saved for it with SetText.
''' </summary>
Public Class NumericTextBoxStateManager

    ''' <summary>
    ''' Dictionary of controls to previous strings
    ''' </summary>
    ''' <remarks>This is used to maintain the last text</remarks>
    Private _tbDict As New Dictionary(Of Control, String)

    ''' <summary>
    ''' Sets the text state - use this method if you
    ''' want to set the control with text OUTSIDE of KeyUp
    ''' </summary>
    ''' <param name="sender"></param>
    Public Sub SetText(ByVal sender As System.Object)
        Dim ctrl As Control = DirectCast(sender, Control)
        If _tbDict.ContainsKey(ctrl) Then
            _tbDict(ctrl) = ctrl.Text
        Else
            _tbDict.Add(ctrl, ctrl.Text)
        End If
    End Sub

    ''' <summary>
    ''' Determines if a particular control is "dirty" -
    ''' meaning if the SetText method has been used to 
    ''' save off an initial value and is different than
    ''' the value stored in the control.
    ''' </summary>
    ''' <param name="sender">Control you're interested in</param>
    Public Function isDirty(ByVal sender As Object) As Boolean

        Dim strval As String = String.Empty

        Dim ctrl As Control = DirectCast(sender, Control)
        ' A control never passed to SetText always counts as dirty. The comparison is on exact
        ' text, so "1.0" against a stored "1" is dirty.
        If _tbDict.TryGetValue(ctrl, strval) Then
            Return (strval <> ctrl.Text)
        Else
            Return True
        End If

    End Function

End Class 'NumericTextBoxStateManager
