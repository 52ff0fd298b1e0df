''' <summary>
''' Forwards each user action on the editor's controls to an ObjectEditorController and keeps no
''' logic of its own. Initialize stores the controller once, and every handler reads it afterwards.
''' Initialize must therefore run before any control event fires, or the handlers dereference
''' Nothing. Most handlers pass the original sender and event arguments on unchanged.
''' </summary>
Public Class ObjectEditorView
    ''' <summary>
    ''' Set only by Initialize. It stays Nothing until then, so a click that arrives earlier throws
    ''' a NullReferenceException.
    ''' </summary>
    Private _controller As ObjectEditorController

    ''' <summary>
    ''' Initializes the View
    ''' </summary>
    ''' <param name="controller">The ObjectEditorController this View is linked to</param>
    Friend Sub Initialize(controller As ObjectEditorController)
        ' Calling this again replaces the link, and later events go to the new controller.
        _controller = controller
    End Sub

#Region "Event Handlers"

#Region "Control Event Handlers"

    Private Sub uiAddNumericAtrtribute_Click(sender As Object, e As EventArgs) Handles uiAddNumericAtrtribute.Click
        _controller.AddNewAttributeButton_Click(sender, e)
    End Sub

    Private Sub uiCancelButton_Click(sender As Object, e As EventArgs) Handles uiCancelButton.Click
        _controller.CancelButton_Click(sender, e)
    End Sub

    Private Sub uiNewButton_Click(sender As Object, e As EventArgs) Handles uiNewButton.Click
        _controller.NewButton_Click(sender, e)
    End Sub

    Private Sub uiSaveButton_Click(sender As Object, e As EventArgs) Handles uiSaveButton.Click
        _controller.SaveButton_Click(sender, e)
    End Sub

    Private Sub uiSettingObject_EditValueChanged(sender As Object, e As EventArgs) Handles uiSettingObject.EditValueChanged
        ' This handler fires on EditValueChanged, yet it calls the controller's method named for a
        ' selection change.
        _controller.uiSettingObject_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub uiGetSettingsParams_Click(sender As Object, e As EventArgs) Handles uiGetSettingsParams.Click
        _controller.uiGetSettingsParams_Click(sender, e)
    End Sub

    Private Sub uiInputCustomData_CheckedChanged(sender As Object, e As EventArgs) Handles uiInputCustomData.CheckedChanged
        _controller.InputCustomData_CheckedChanged(sender, e)
    End Sub

    Private Sub uiObjectID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiObjectID.SelectedIndexChanged
        _controller.ObjectID_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub uiElementAttributesList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiElementAttributesList.SelectedIndexChanged
        _controller.uiElementAttributesList_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveToolStripMenuItem.Click
        _controller.RemoveToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub uiTestButton_Click(sender As Object, e As EventArgs) Handles uiTestButton.Click
        ' Unlike the other handlers, this one passes no sender or event arguments to the
        ' controller.
        _controller.TestButton_Click()
    End Sub

#End Region ' Control Event Handlers

#End Region ' Event Handlers

End Class
