' Configures access control settings on top of BaseSecurityConfigRules. The constructor hands the
' application to the base class, and the AccessCheck overload adds a fixed notice about the access
' timeout setting before deferring to the base check. The list-view hooks add no columns and
' return Nothing, or the type's default where the body is empty, so this class supplies no list
' items, keys or setting keys.
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.DeviceLibrary

''' <summary>
''' Holds the business rules used to configure the access control settings inside IXSATRO.
''' </summary>
Public Class AccessControlConfigRules
    Inherits BaseSecurityConfigRules

    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
    End Sub

    Public Overloads Function AccessCheck(ByVal owner As ContainerControl, ByVal userInfo As ISecurity.UserInformation) As Boolean
        ' Passes owner and userInfo through unchanged and adds only the multilingual message, id
        ' 1256 with its English text, for the base overload.
        Return AccessCheck(owner, MLString.ml_string(1256, "You will not be able to modify the access timeout setting."), userInfo)
    End Function

    Protected Overrides Sub AddColumnsToListView(ByVal listCtl As BaslerListView)
    End Sub

    Protected Overrides Function CreateListViewItem(ByVal kvItem As KeyValueItemCollection.KeyValueItem) As ListViewItem
        Return Nothing
    End Function

    Protected Overrides Function GetItemKey(ByVal itemIndex As Integer) As String
        Return Nothing
    End Function

    Protected Overrides Function GetItemKeyFromSelectedItem(ByVal selectedItem As ListViewItem) As String
        Return Nothing
    End Function

    Protected Overrides Function GetSaveFailedMsg() As String
        Return Nothing
    End Function

    Protected Overrides Function GetSettingKeys() As String()
        Return Nothing
    End Function

    Protected Overrides Function GetSettingKeysForItem(ByVal itemIndex As Integer) As String()
        Return Nothing
    End Function

    Protected Overrides Function GetSizeOfList() As Integer
    End Function

    Protected Overrides Function IsSecurityColumn(ByVal columnIndex As Integer) As Boolean
    End Function

    Protected Overrides Function IsUserNameColumn(ByVal columnIndex As Integer) As Boolean
    End Function

    Protected Overrides Function ValidateData(ByVal values() As String) As Boolean
    End Function
End Class
