''' <summary>
''' Supplies the port-specific pieces that the base security rules class calls to show and edit
''' per-port access levels: column headers, one list row per port, and the setting keys behind each
''' row. Each port owns two settings, unsecured first and secured second. The flat key list
''' therefore holds twice the port count, while GetSettingKeysForItem returns one port's pair in the
''' same order. Rows are keyed by port index as text, and a selected row is mapped back to that key
''' through the port name in its first column.
''' </summary>
Public Class PortAccessConfigRules
    Inherits BaseSecurityConfigRules

    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
    End Sub

    Public Enum ListColumns
        PortName = 0
        UnsecuredAccessLevel = 1
        SecuredAccessLevel = 2
    End Enum

    Protected Overrides Sub AddColumnsToListView(ByVal listCtl As CustomControls.BaslerListView)
        Dim portList As ListView = listCtl
        ' A width of -1 sizes a column to its longest item, and -2 sizes it to its header text.
        portList.Columns.Add(MLString.ml_string(529, "Port"), -1, HorizontalAlignment.Left)
        portList.Columns.Add(MLString.ml_string(530, "Unsecured Access"), -2, HorizontalAlignment.Center)
        portList.Columns.Add(MLString.ml_string(531, "Secured Access"), -1, HorizontalAlignment.Center)

    End Sub

    Protected Overrides Function CreateListViewItem(ByVal kvItem As KeyValueItemCollection.KeyValueItem) As System.Windows.Forms.ListViewItem
        Dim subItem As System.Windows.Forms.ListViewItem = Nothing

        ' Non-administrators get Nothing, so no row is built for them.
        If Not IsAdmin Then Return subItem

        ' A row is built only when communication is invalid, or valid but not in live mode;
        ' otherwise Nothing is returned.
        If Not _app.ServiceManager.IsValidComms OrElse _
           _app.ServiceManager.IsValidComms And Not _app.IsLiveMode Then
            ' Value 0 is the unsecured level and value 1 the secured level, matching the key order
            ' in GetSettingKeysForItem.
            Dim UnsecuredAccess As DeviceLibrary.ISecurity.AccessLevels = CInt(kvItem.SettingValues(0))
            Dim SecuredAccess As DeviceLibrary.ISecurity.AccessLevels = CInt(kvItem.SettingValues(1))
            ' NoAccessAllowed is displayed as RemoteUser rather than shown as is.
            If UnsecuredAccess = DeviceLibrary.ISecurity.AccessLevels.NoAccessAllowed Then UnsecuredAccess = DeviceLibrary.ISecurity.AccessLevels.RemoteUser
            If SecuredAccess = DeviceLibrary.ISecurity.AccessLevels.NoAccessAllowed Then SecuredAccess = DeviceLibrary.ISecurity.AccessLevels.RemoteUser

            Dim PortName As String = _app.Security.GetPortName(CInt(kvItem.Key))

            subItem = New System.Windows.Forms.ListViewItem(PortName)
            subItem.SubItems.Add(_app.Security.ConvertEnumToString(UnsecuredAccess))
            subItem.SubItems.Add(_app.Security.ConvertEnumToString(SecuredAccess))

        End If

        Return subItem
    End Function

    Protected Overrides Function GetSettingKeys() As String()
        ' With 3 ports the array spans indexes 0 to 5, and port 1 uses index 2 for unsecured and 3
        ' for secured.
        Dim KeyValues(2 * _app.Security.NumofPorts - 1) As String

        For i As Integer = 0 To _app.Security.NumofPorts - 1
            KeyValues(i * 2) = _app.Security.GetUnsecuredAccessKey(i)
            KeyValues(i * 2 + 1) = _app.Security.GetSecuredAccessKey(i)
        Next

        Return KeyValues
    End Function

    Protected Overrides Function GetItemKeyFromSelectedItem(ByVal selectedItem As System.Windows.Forms.ListViewItem) As String
        ' Converts the port name in column 0 back to a port number, giving the same key form that
        ' GetItemKey produces.
        Return CStr(_app.Security.GetPortNumber(selectedItem.SubItems(0).Text()))
    End Function

    Protected Overrides Function IsSecurityColumn(ByVal columnIndex As Integer) As Boolean
        ' Only the port name column holds no access setting.
        Select Case columnIndex
            Case ListColumns.PortName ' Not an access setting
                Return False
            Case Else
                Return True
        End Select
    End Function

    Protected Overrides Function IsUserNameColumn(ByVal columnIndex As Integer) As Boolean
        Return False
    End Function

    Public Function AccessCheck(ByVal owner As System.Windows.Forms.ContainerControl, ByVal userInfo As DeviceLibrary.ISecurity.UserInformation) As Boolean
        Return MyBase.AccessCheck(owner, MLString.ml_string(728, "You will not be able to view or modify any port access levels."), userInfo)
    End Function

    Protected Overrides Function GetSaveFailedMsg() As String
        Return MLString.ml_string(514, "Port Info could not be saved")
    End Function

    Protected Overrides Function ValidateData(ByVal values() As String) As Boolean
        Return True
    End Function

    Protected Overrides Function GetSettingKeysForItem(ByVal itemIndex As Integer) As String()
        Return New String() {_app.Security.GetUnsecuredAccessKey(itemIndex), _app.Security.GetSecuredAccessKey(itemIndex)}
    End Function

    Protected Overrides Function GetSizeOfList() As Integer
        Return _app.Security.NumofPorts
    End Function

    Protected Overrides Function GetItemKey(ByVal itemIndex As Integer) As String
        ' The key is the zero-based port index as text, for example "2" for the third port.
        Return itemIndex.ToString
    End Function

End Class
