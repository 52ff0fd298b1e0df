Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Page of logic timers whose name boxes must never be left empty.
''' </summary>
Public Class LogicTimersController
    Inherits BaseSettingsController
    Private _view As LogicTimersView

    ''' <summary>
    ''' Name written into a timer name box that has been cleared.
    ''' </summary>
    Private Const EMPTY_TIME_NAME As String = "0"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _view = DirectCast(View, LogicTimersView)
        MyBase.Initialize(app, viewNameSuffix, viewText)
       
    End Sub

    ''' <summary>
    '''Handles Time's display name validation.
    ''' </summary>
    ''' <param name="sender">Object being validated</param>
    ''' <param name="e">Cancel Event arguments</param>
    ''' <remarks></remarks>
    Public Sub TimerName_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

        Dim uiTextBox As BaslerTextBox
        ' The cast throws unless the handler is attached only to BaslerTextBox controls.
        uiTextBox = CType(sender, BaslerTextBox)

        ' Ensure the Timer Name exists.
        ' If there is no name use a zero.
        If uiTextBox.Text = "" Then
            uiTextBox.Text = EMPTY_TIME_NAME
            ' Only the substituted name is validated here. Passing e lets that validation cancel
            ' the focus change.
            uiTextBox.ValidateData(e)
        End If

    End Sub

End Class
