' Provides a form where a user builds a request packet by hand from key/value entries, sends it
' over an already open protocol connection, and reads back the decoded pairs and raw response
' bytes. Initialize creates and shows the view once, and the view then calls the Friend handlers.
' Those handlers collect entries in _kvpArgs and preview the formatted packet. A send runs
' uiSend_Click, then SendCommand, then RequestPacket, which sends through _proto inside the
' current transaction, collects the reply packets and passes them to HandleResponse for decoding
' and display. DestroyView clears the view and raises ViewClosed, so a later Initialize can build
' a fresh view.
Imports Basler
Imports Basler.Communications
Imports Basler.DeviceDataLibrary
Imports Basler.Utilities

Public Class PacketArchitectController
    Implements ITransaction

#Region " Events "
    ''' <summary>
    ''' Raised only by DestroyView, after _view has already been set to Nothing.
    ''' </summary>
    Public Event ViewClosed()
#End Region

#Region " Properties "
    Public ReadOnly Property View() As PacketArchitectView
        Get
            Return _view
        End Get
    End Property
#End Region

#Region " Member Variables "
    Private _view As PacketArchitectView
    ''' <summary>
    ''' The transaction each send runs in. StartNewTransaction replaces it, and RequestPacket
    ''' signals it complete after every attempt.
    ''' </summary>
    Private _trans As New Transaction(False)
    Private _productInfo As ICommonDeviceData
    Private _isAsciiProtocol As Boolean = False
    Private _proto As BaseBEProtocol
    ''' <summary>
    ''' The entries of the packet being built. The add button appends to them, the new button
    ''' empties them, and RequestPacket clears their values before a read.
    ''' </summary>
    Private _kvpArgs As New SendDataEventArgs
    ''' <summary>
    ''' Starts as GetSetting to match the default selection made in InitViewControls, so that
    ''' initial selection is not treated as a change of command.
    ''' </summary>
    Private _currentCommand As String = CommandPacket.Commands.GetSetting.ToString
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    ''' <param name="productInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal productInfo As ICommonDeviceData, ByVal proto As BaseBEProtocol)
        _productInfo = productInfo
        _proto = proto
    End Sub

    ''' <summary>
    ''' Initialize this object.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize()
        ' Repeated calls reuse the open view. A new view is built only after DestroyView has
        ' cleared _view.
        If _view IsNot Nothing Then
            Exit Sub
        End If

        _view = New PacketArchitectView

        ' The view gets its controller before InitViewControls fills its combo boxes, and it is
        ' shown only after they are filled.
        _view.Initialize(Me)

        InitViewControls()

        _view.Show()
    End Sub
#End Region

#Region " ITransaction Implementation "
    ''' <summary>
    ''' Replaces the current transaction with a new one.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub StartNewTransaction() Implements ITransaction.StartNewTransaction
        _trans = New Transaction(False)
    End Sub

    ''' <summary>
    ''' Returns the current transaction.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Transaction() As Transaction Implements ITransaction.Transaction
        Get
            Return _trans
        End Get
    End Property
#End Region

#Region " Control Event Handlers "
    Friend Sub uiCommand_SelectedIndexChanged()
        Dim selectedCommand As String = _view.uiCommand.SelectedItem.ToString
        ' Prompts only when the selection really differs. Reverting on No makes the selection
        ' equal _currentCommand again, so reaching this handler again does nothing.
        If (_currentCommand <> selectedCommand) Then
            Dim response As DialogResult = CustomMessageBoxController.ShowMessage(_view, _
                                                                                  "You've selected a new command, which requires a new packet.  Do you want to create a new packet and lose any current packet info?", _
                                                                                  "", "Create New Packet?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, False)

            If response = Windows.Forms.DialogResult.No Then
                'Revert selected command back to the original command.
                _view.uiCommand.SelectedItem = _currentCommand
                Exit Sub
            Else
                'Select a new command and clear out the presented fields.
                _currentCommand = selectedCommand
                ' A packet built for the previous command is not reused, so the output, the packet
                ' preview and all collected entries are cleared.
                uiNewButton_Click()

                'Disable the value field if the Read command is selected, otherwise enable it.
                Select Case selectedCommand
                    Case CommandPacket.Commands.GetSetting.ToString
                        _view.uiValue.Enabled = False
                    Case CommandPacket.Commands.EditSetting.ToString
                        _view.uiValue.Enabled = True
                    ' InitViewControls adds only GetSetting and EditSetting, so this branch needs
                    ' other items in the list. By then _currentCommand has already been switched.
                    Case Else
                        CustomMessageBoxController.ShowMessage(_view, String.Format("Command {0} not currently supported by {1} Device Console.", selectedCommand, "IXSATROPlus"), "", "Command Not Supported", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, False)
                End Select
            End If
        End If
    End Sub

    Friend Sub uiKey_SelectedIndexChanged()
        Dim key As String = GetSelectedKey()
        UpdateTypeBasedOnKey(key)
    End Sub

    Friend Sub uiSend_Click()
        ' Checked before the output is touched, so the view keeps its contents when there is no
        ' connection.
        If Not _proto.IsCommsOpen Then
            MessageBox.Show("You must be connected to a device before sending request.", "Not Connected to Device", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            Dim success As Boolean = False

            'Assume no response form device.
            UpdateViewOutput("Waiting for response from device...")
            ' False covers a failed send, missing reply packets or a failed response handler.
            ' Thrown exceptions go to the event log and a message box instead.
            success = SendCommand()

            'Display error if failed to communicate with device.
            If Not success Then
                AppendMessageToViewOutput(ControlChars.CrLf + "There was an error processing your request!" + ControlChars.CrLf + "See Events window for more details.")
            End If
        Catch ex As Exception
            CommUtils.AddExceptionToEventLog(ex, True)
            MessageBox.Show(ex.Message + ControlChars.CrLf + "(See Events for more details.)", "Device Console Exception Occurred!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Friend Sub uiClose_Click()
        _view.Close()
    End Sub

    Friend Sub uiAddKvpButton_Click()
        Dim key As String = GetSelectedKey()
        Dim value As String = _view.uiValue.Text

        UpdateTypeBasedOnKey(key)
        ' The combo index is cast straight to the enum. It matches the enum value only while the
        ' values run 0, 1, 2… in the order Enum.GetNames listed them in InitViewControls.
        Dim dataType As DeviceDataType = _view.uiType.SelectedIndex

        ' Stays 0 if the selection matches neither case. In that case no entry is added, but the
        ' preview is still regenerated.
        Dim cmd As CommandPacket.Commands = 0

        Dim selectedCommand As String = _view.uiCommand.SelectedItem.ToString
        Select Case selectedCommand
            Case CommandPacket.Commands.GetSetting.ToString
                ' Read entries carry an empty value, because only the key and the data type go
                ' into the request.
                _kvpArgs.AddDeviceData("", key, dataType)
                cmd = CommandPacket.Commands.GetSetting
            Case CommandPacket.Commands.EditSetting.ToString
                _kvpArgs.AddDeviceData(value, key, dataType)
                cmd = CommandPacket.Commands.EditSetting
        End Select

        ' The preview is rebuilt from all collected entries on every add, so after two adds both
        ' keys appear in the packet text.
        _view.uiPacketTextBox.Text = BaseBEProtocol.GetFormattedPacket(_kvpArgs, cmd, True)
        UpdateViewOutput(_kvpArgs.AllKeysValuesToString(True))
    End Sub

    Friend Sub uiShowKvpButton_Click()
        UpdateViewOutput(_kvpArgs.AllKeysValuesToString(True))
    End Sub

    Friend Sub uiNewButton_Click()
        _view.uiOutput.Text = ""
        _view.uiPacketTextBox.Text = ""
        ' Only the output, the preview and the entries are cleared. The command, key, value and
        ' type controls keep their selections.
        _kvpArgs.RemoveAllDeviceData()
    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Destroy this view and raise ViewClosed event.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub DestroyView()
        'Destroy the view to free up resources.
        _view = Nothing

        'Trigger any code waiting for view to close.
        RaiseEvent ViewClosed()
    End Sub
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Initailize View controls to settings not set form the view designer.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitViewControls()
        'Add the device data types to the data type combo box.
        Dim dataTypeEnum As Type = GetType(DeviceDataType)
        _view.uiType.Items.Clear()
        For Each tempType As String In [Enum].GetNames(dataTypeEnum)
            _view.uiType.Items.Add(tempType)
        Next
        _view.uiType.SelectedIndex = DeviceDataType.String

        'Add the commands to the Command combo box.
        Dim commandEnum As Type = GetType(CommandPacket.Commands)
        _view.uiCommand.Items.Clear()
        For Each tempCmd As String In [Enum].GetNames(commandEnum)
            Select Case tempCmd
                Case CommandPacket.Commands.EditSetting.ToString, _
                     CommandPacket.Commands.GetSetting.ToString
                    _view.uiCommand.Items.Add(tempCmd)
                Case Else
            End Select
        Next
        'Select the read command by default.
        _view.uiCommand.SelectedItem = CommandPacket.Commands.GetSetting.ToString

        InitKeyControl()
    End Sub

    Private Sub InitKeyControl()
        'Do nothing.
    End Sub

    Private Sub ClearViewControls()
        With _view
            .uiCommand.SelectedIndex = 1
            .uiKey.Text = ""
            .uiValue.Text = ""
            .uiType.SelectedIndex = DeviceDataType.String
            .uiPacketTextBox.Text = ""
            .uiOutput.Text = ""
        End With
    End Sub

    ''' <summary>
    ''' Replaces the output text, whereas AppendMessageToViewOutput adds to it. Refresh repaints at
    ''' once, so the waiting text appears before the synchronous send in uiSend_Click.
    ''' </summary>
    Private Sub UpdateViewOutput(ByVal message As String)
        _view.uiOutput.Text = message + ControlChars.CrLf
        _view.Refresh()
    End Sub

    Private Sub AppendMessageToViewOutput(ByVal message As String)
        _view.uiOutput.Text += (message + ControlChars.CrLf)
        _view.Refresh()
    End Sub

    Private Function SendCommand() As Boolean
        Dim success As Boolean = True

        ' Maps the combo text back to the enum the same way uiAddKvpButton_Click does. An unlisted
        ' item leaves the value 0.
        Dim selectedCommand As CommandPacket.Commands = 0
        Select Case _view.uiCommand.SelectedItem.ToString
            Case CommandPacket.Commands.GetSetting.ToString
                selectedCommand = CommandPacket.Commands.GetSetting
            Case CommandPacket.Commands.EditSetting.ToString
                selectedCommand = CommandPacket.Commands.EditSetting
        End Select

        'Update the device, 
        If Not RequestPacket(selectedCommand) Then
            success = False
        End If

        Return success
    End Function

    Private Sub UpdateTypeBasedOnKey(ByVal key As String)
    End Sub

    Private Function GetSelectedKey() As String
        Dim retKey As String
        Dim selectedKey As String = _view.uiKey.Text
        retKey = ""

        ' Key text of the form "abc ==> label" keeps only the trimmed part before the marker,
        ' giving "abc". Text without the marker is only trimmed.
        If selectedKey.IndexOf("==>") > -1 Then
            retKey = selectedKey.Substring(0, selectedKey.IndexOf("==>")).Trim()
        Else
            retKey = selectedKey.Trim()
        End If

        Return retKey
    End Function

    Private Function GetNewRequestArgs(ByVal request As RequestParameters) As RequestEventArgs
        Dim e As New RequestEventArgs(_trans, _proto.TransList, request, True, _proto.Services.DeviceDescription)

        Return e
    End Function

    Private Function GetDeviceDataType(ByVal value As String) As DeviceDataType
        Return System.Enum.Parse(GetType(DeviceDataType), value)
    End Function

    Private Function RequestPacket(ByVal command As CommandPacket.Commands) As Boolean
        Dim success As Boolean = False
        Dim showTxEvent As Boolean = True

        ' A read sends keys only, so stored values are cleared first and the response can fill
        ' them in.
        If command = CommandPacket.Commands.GetSetting Then
            _kvpArgs.ClearAllValues()
        End If

        ' The wire packet is formatted after the values are cleared, so a read never carries
        ' values that were typed earlier.
        Dim Packet As Parameters = BaseBEProtocol.GetFormattedParams(_kvpArgs, command, True)

        ' Carries every collected entry with a 5000 ms wait and waitUntilFinalPacket set to True,
        ' so the branch below that collects reply packets always runs when the send succeeds.
        Dim p As New RequestParameters(String.Format("RequestPacket({0})", _kvpArgs.AllKeysValuesToString(False)), _kvpArgs.ToDeviceDataArray, 5000, showTxEvent, True, False)
        Dim e As New RequestEventArgs(_trans, _proto.TransList, p, showTxEvent, _proto.Services.DeviceDescription)

        'Wrap order actions around order routines as needed.
        With e
            If command = CommandPacket.Commands.GetSetting Then
                ' Clears the request's own copy of the pairs too, because the response handlers
                ' work on e.Request rather than on _kvpArgs.
                BaseBEProtocol.ClearRequestKvpValues(e.Request)
            End If

            ' A failed send skips collecting packets entirely. The transaction is still signalled
            ' complete further down.
            If Not _proto.SendRequest(Packet, e.Request.Description, .Trans, showTxEvent) Then
                success = False
            Else
                success = True
            End If

            'Check if the packet was returned or if timeout error occurred.
            If success AndAlso .Request.WaitUntilFinalPacket Then
                'Get the response.
                Dim newPackets() As Parameters = _proto.GetPackets(.Trans, .Request)
                ' Nothing here counts as a failure, for example no reply within the wait time, and
                ' HandleResponse is then not called.
                If newPackets Is Nothing Then
                    success = False
                End If

                'Process the response and update the success.
                If success AndAlso Not HandleResponse(command, newPackets, e) Then
                    success = False
                End If
            End If

            'Singal the transaction has completed (whether succeded
            'or not).
            .Trans.SignalComplete()
        End With

        e = Nothing
        p = Nothing
        Packet = Nothing

        Return success
    End Function

    Private Function HandleResponse(ByVal command As CommandPacket.Commands, ByVal packets() As Parameters, ByVal e As RequestEventArgs) As Boolean
        Dim success As Boolean = True
        Select Case command
            Case CommandPacket.Commands.GetSetting
                ' The protocol's read or edit handler decodes the packets into e.Request. A false
                ' result marks failure, but the display below still runs.
                If Not _proto.HandleReadResponse(packets, e) Then
                    success = False
                End If
            Case CommandPacket.Commands.EditSetting
                If Not _proto.HandleEditResponse(packets, e) Then
                    success = False
                End If
        End Select

        ' Runs regardless of the handler result, so whatever pairs and buffers the request holds
        ' are still shown after a failed decode.
        DisplayRequestResponseData(e.Request)

        Return success
    End Function

    Private Sub DisplayRequestResponseData(ByVal request As RequestParameters)
        Dim responseStr As New System.Text.StringBuilder

        ' Show the NLPairs in the response
        Dim kvPairs As SendDataEventArgs.DeviceData() = request.KVPairs
        Dim buf As IEnumerator = request.RxBuffers.GetEnumerator

        responseStr.Append("Response Name-Key-Value Pairs:" + ControlChars.CrLf)
        For Each nl As SendDataEventArgs.DeviceData In kvPairs
            Dim key As String = nl.Key
            Dim nlVal As String = nl.Value
            ' With SimpleBEProtocol this returns an empty string, so a pair with key K and value V
            ' prints as "(,K,V)".
            Dim settingName As String = _proto.GetSettingName(key)

            responseStr.Append(String.Format("({0},{1},{2})", settingName, key, nlVal) + ControlChars.CrLf)
        Next
        responseStr.Append(ControlChars.CrLf)

        ' Show the Response Packets
        responseStr.Append("Response Packets:" + ControlChars.CrLf)
        Do While buf.MoveNext
            ' Each receive buffer is expected to be a Byte array and is printed as one hex line.
            ' An element of another type makes CType throw.
            Dim pBytes() As Byte = CType(buf.Current, Byte())
            Dim pHex As String = BinaryUtils.ByteArrayToHex(pBytes, False)

            responseStr.Append(pHex + ControlChars.CrLf)
        Loop

        ' Replaces the "Waiting for response" text with the full report instead of appending to
        ' it.
        UpdateViewOutput(responseStr.ToString)
    End Sub
#End Region

End Class
