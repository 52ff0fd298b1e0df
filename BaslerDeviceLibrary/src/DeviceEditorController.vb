Imports Basler.IXSATRO.Communications
Imports Basler.TracerX

''' <summary>
''' Drives the device console (DeviceEditorView): one Read or Edit request for the key, type and
''' value entered, sent through the application's protocol, with the values and the raw packets the
''' device answered shown in the output. The real-time service is paused while a request runs.
''' </summary>
Public Class DeviceEditorController

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.DeviceLibrary.DeviceEditorController")

    ''' <summary>Asks the owner for the protocol in use now; the one given at construction is kept otherwise.</summary>
    Public Event GetProtocol(ByRef protocol As BaseBEProtocol)
    Public Event GetRealTimeServicePaused(ByRef realTimeServicePaused As Boolean)
    Public Event UpdateRealTimeService(ByVal pause As Boolean)
    Public Event ViewClosed()

    Private _proto As BaseBEProtocol
    Private _view As DeviceEditorView

    Public ReadOnly Property View() As DeviceEditorView
        Get
            Return _view
        End Get
    End Property

    Public Sub New(ByVal proto As BaseBEProtocol)
        _proto = proto
    End Sub

    ''' <summary>Opens the console; while it is open, a second call only brings it to the front.</summary>
    Public Sub Initialize()
        If _view IsNot Nothing Then
            _view.Activate()
            Exit Sub
        End If
        _view = New DeviceEditorView
        _view.Initialize(Me)
        InitViewControls()
        _view.Show()
    End Sub

    Private Sub InitViewControls()
        With _view
            .uiType.Items.Clear()
            For Each name As String In [Enum].GetNames(GetType(DeviceDataType))
                .uiType.Items.Add(name)
            Next
            .uiType.SelectedItem = DeviceDataType.String.ToString
            .uiCommand.Items.Clear()
            .uiCommand.Items.Add(CommandPacket.Commands.Read.ToString)
            .uiCommand.Items.Add(CommandPacket.Commands.Edit.ToString)
            .uiCommand.SelectedIndex = 0
            .uiValue.Enabled = False
        End With
    End Sub

    Friend Sub uiCommand_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' A value is sent only with Edit.
        _view.uiValue.Enabled = (SelectedCommand() = CommandPacket.Commands.Edit)
    End Sub

    Friend Sub uiSend_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent GetProtocol(_proto)
        If _proto Is Nothing OrElse Not _proto.IsCommsOpen Then
            MessageBox.Show(_view, "You must be connected to a device before sending request.", "Not Connected to Device", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim key As String = GetSelectedKey()
        If key.Length = 0 Then
            AppendOutput("Enter a key.")
            Exit Sub
        End If

        Dim wasPaused As Boolean = False
        RaiseEvent GetRealTimeServicePaused(wasPaused)
        If Not wasPaused Then RaiseEvent UpdateRealTimeService(True)
        Try
            If Not _view.uiAppendDataCheckbox.Checked Then _view.uiOutput.Clear()
            AppendOutput("Waiting for response from device...")
            Dim request As RequestParameters = SendRequest(SelectedCommand(), key, SelectedType(), _view.uiValue.Text)
            ShowResponse(request)
        Catch ex As Exception
            log.Error(ex)
            AppendOutput(ex.Message)
        Finally
            If Not wasPaused Then RaiseEvent UpdateRealTimeService(False)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one Read or Edit for the key and returns the request with the device's answer in it;
    ''' an Edit neither saves nor activates.
    ''' </summary>
    Friend Function SendRequest(ByVal command As CommandPacket.Commands, ByVal key As String, ByVal type As DeviceDataType, ByVal value As String) As RequestParameters
        Dim sendValue As String = If(command = CommandPacket.Commands.Edit, value, String.Empty)
        Dim data As New SendDataEventArgs.DeviceData(sendValue, key, type)
        Dim request As New RequestParameters(String.Format("Device Console {0} {1}", command, key), data, 5000, True)
        Dim args As New RequestEventArgs(request, True, _proto.Services.DeviceDescription)
        If command = CommandPacket.Commands.Edit Then
            _proto.RequestEditKey(args, New BaseBEProtocol.RequestSaveArgs())
        Else
            _proto.RequestReadKey(args)
        End If
        Return args.Request
    End Function

    Private Sub ShowResponse(ByVal request As RequestParameters)
        Dim text As New System.Text.StringBuilder
        text.AppendLine(If(request.ResponseHadError, "The device reported an error.", "Response Name-Key-Value Pairs:"))
        For Each pair As SendDataEventArgs.DeviceData In request.KVPairs
            text.AppendLine(String.Format("({0},{1},{2})", _proto.GetSettingName(pair.Key), pair.Key, pair.Value))
        Next
        text.AppendLine("Response Packets:")
        text.AppendLine(_proto.GetRxBuffersAsHex(request))
        AppendOutput(text.ToString())
    End Sub

    Friend Sub uiClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        _view.Close()
    End Sub

    Friend Sub uiClearButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        _view.uiOutput.Clear()
    End Sub

    Friend Sub DestroyView()
        _view = Nothing
        RaiseEvent ViewClosed()
    End Sub

    Private Function SelectedCommand() As CommandPacket.Commands
        If _view.uiCommand.SelectedItem IsNot Nothing AndAlso _view.uiCommand.SelectedItem.ToString = CommandPacket.Commands.Edit.ToString Then
            Return CommandPacket.Commands.Edit
        End If
        Return CommandPacket.Commands.Read
    End Function

    Private Function SelectedType() As DeviceDataType
        If _view.uiType.SelectedItem Is Nothing Then Return DeviceDataType.String
        Return CType([Enum].Parse(GetType(DeviceDataType), _view.uiType.SelectedItem.ToString), DeviceDataType)
    End Function

    ''' <summary>Keys may be picked as "key ==> label"; only the text before the arrow is the key.</summary>
    Private Function GetSelectedKey() As String
        Dim text As String = _view.uiKey.Text
        Dim arrow As Integer = text.IndexOf("==>")
        If arrow > -1 Then text = text.Substring(0, arrow)
        Return text.Trim()
    End Function

    Private Sub AppendOutput(ByVal message As String)
        _view.uiOutput.AppendText(message & ControlChars.CrLf)
        _view.Refresh()
    End Sub

End Class
