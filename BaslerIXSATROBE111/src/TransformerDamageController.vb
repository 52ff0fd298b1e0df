' A transformer damage meter controller that reports the Rcd_TransformerDamage function as
' disabled by style and, after its generated controls are added, wires EditButton to open a modal
' transformer damage editor.
Imports Basler.IXSATRO.MainLibrary
Public Class TransformerDamageController
    Inherits BaseMeterController

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Rcd_TransformerDamage)
    End Function

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("EditButton").Click, AddressOf EditButtonClicked
    End Sub

    Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim editController As New TransDamageEditorController
        Dim pView As BaseView = Me.View
        Dim TabText As String = "Transformer Damage Editor"
        ' Passes this view's suffix and the TransDamageEditorView name on to the editor, and Using
        ' disposes the form when the dialog returns.
        editController.Initialize(Me.App, Me.View.ViewNameSuffix, TabText, False, "TransDamageEditorView", "TransDamageEditorController")
        Using editForm As Form = editController.View
            editForm.ShowDialog(Me.View)
        End Using
    End Sub

End Class
