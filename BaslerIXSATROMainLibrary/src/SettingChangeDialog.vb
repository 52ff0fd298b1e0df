' Modal dialog showing a caption and a checklist of settings; callers set Caption, fill the list
' with AddItems, show the dialog, then read GetCheckedItems when it returns OK.
Imports System.Collections.Generic

Public Class SettingChangeDialog

    Public Property Caption() As String
        Get
            Return uiSettingsLabel.Text
        End Get
        Set(value As String)
            uiSettingsLabel.Text = value
        End Set
    End Property

    Public Sub AddItems(items As List(Of DevExpress.XtraEditors.Controls.CheckedListBoxItem), Optional defaultCheckedState As Boolean = True)
        uiSettingsList.Items.AddRange(items.ToArray)
        ' True checks every item in the list, including any added by earlier calls; False leaves
        ' each item's existing check state unchanged.
        If (defaultCheckedState) Then uiSettingsList.CheckAll()
    End Sub

    Public Function GetCheckedItems() As DevExpress.XtraEditors.BaseCheckedListBoxControl.CheckedItemCollection
        Return uiSettingsList.CheckedItems
    End Function

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult makes ShowDialog return OK.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
