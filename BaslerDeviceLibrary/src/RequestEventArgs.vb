' Carries one device request through an event, along with its options: whether transmit events are
' shown, a device description, a cancel flag, and a nested diagnostics object. The constructor
' copies the show-transmit flag into the request and clears both error stores. Callers then record
' device error codes and free-text errors while the request runs. ShowUnhandledErrors finally
' shows the free-text errors together in one message box.
Imports System.Collections
Imports System.Text
Imports System.Windows.Forms

Imports Basler.IXSATRO.Communications
Imports Basler.Utilities

Public Class RequestEventArgs
    Inherits EventArgs

    Public Sub New(Optional request As RequestParameters = Nothing, _
                Optional showTxEvents As Boolean = True, _
                Optional deviceDesc As String = "*EMPTY*")
        ' The "*EMPTY*" default is a sentinel that is replaced by the localized "Device" text, so
        ' a caller who passes that literal gets the same result.
        If deviceDesc = "*EMPTY*" Then deviceDesc = ml_string(115, "Device")
        ' This keeps the request's own flag in step with this object's flag. Setting ShowTxEvents
        ' later changes only this object, not the request.
        If request IsNot Nothing Then request.ShowTxEvent = showTxEvents
        _request = request
        _ShowTxEvents = showTxEvents
        _deviceDescription = deviceDesc
        ' Each new args object starts with empty device and unhandled error stores.
        _diagnostics.ClearDeviceErrors()
        _diagnostics.ClearUnhandledErrors()
    End Sub

    Private _request As RequestParameters
    Public Property Request() As RequestParameters
        Get
            Return Me._request
        End Get
        Set(value As RequestParameters)
            Me._request = value
        End Set
    End Property

    Private _showTxEvents As Boolean = True
    Public Property ShowTxEvents() As Boolean
        Get
            Return Me._showTxEvents
        End Get
        Set(value As Boolean)
            Me._showTxEvents = value
        End Set
    End Property

    Private _deviceDescription As String
    Public Property DeviceDescription() As String
        Get
            Return Me._deviceDescription
        End Get
        Set(value As String)
            Me._deviceDescription = value
        End Set
    End Property

    Private _cancelled As Boolean = False
    Public Property Cancelled() As Boolean
        Get
            Return Me._cancelled
        End Get
        Set(value As Boolean)
            Me._cancelled = value
        End Set
    End Property

    Private _diagnostics As New RequestDiagnostics
    Public ReadOnly Property Diagnostics() As RequestDiagnostics
        Get
            Return _diagnostics
        End Get
    End Property

    Public Class RequestDiagnostics
        ''' <summary>
        ''' Free-text errors are kept in the order they were added, and duplicates are allowed.
        ''' </summary>
        Private _unhandledErrors As New List(Of String)
        Private _deviceErrors As New ErrorCodeCollection

        Public ReadOnly Property DeviceErrorCount As Integer
            Get
                Return _deviceErrors.Count
            End Get
        End Property

        Public ReadOnly Property DeviceErrorCodes As ICollection
            Get
                Return _deviceErrors.Codes
            End Get
        End Property

        Public ReadOnly Property UnhandledErrorCount As Integer
            Get
                Return _unhandledErrors.Count
            End Get
        End Property

        Public Sub AddDeviceError(ByVal deviceError As ErrorCodeCollection.ErrorCode)
            ' Duplicate codes are ignored, so the first error added with a given code keeps its
            ' name and description.
            If Not _deviceErrors.ContainsKey(deviceError.Code) Then
                _deviceErrors.Add(deviceError.Code, deviceError.Name, deviceError.Description)
            End If
        End Sub

        ''' <summary>
        ''' When isDeviceError is set, the text gets a localized prefix followed by two spaces; for
        ''' example, "Timeout" becomes "Device Error:  Timeout".
        ''' </summary>
        Public Sub AddUnhandledError(errorDescription As String, Optional isDeviceError As Boolean = False)
            Dim sError As String = errorDescription
            If isDeviceError Then
                Dim devError As String = ml_string(768, "Device Error:")
                sError = String.Format("{0}  {1}", devError, errorDescription)
            End If
            _unhandledErrors.Add(sError)
        End Sub

        Public Sub AddUnhandledError(ex As Exception)
            Dim sException As String = ml_string(769, "Application Exception:")
            ' The exception's message and stack trace are folded into one line by
            ' GetExceptionEvent.
            Dim eventDetails As String = GetExceptionEvent(ex.Message, ex.StackTrace)
            _unhandledErrors.Add(String.Format("{0}  {1}", sException, eventDetails))
        End Sub

        Public Sub ClearDeviceErrors()
            _deviceErrors.Clear()
        End Sub

        Public Sub ClearUnhandledErrors()
            _unhandledErrors.Clear()
        End Sub

        Public Sub ShowUnhandledErrors(owner As ContainerControl, caption As String)

            ' When no free-text errors were recorded, no message box appears.
            If _unhandledErrors.Count > 0 Then
                Dim sMsg1 As String = ml_string(770, "The following errors occurred during the device request:")

                Dim sb As New StringBuilder
                ' Each error goes on its own line, and a CRLF follows every entry, including the
                ' last.
                For ndx As Integer = 0 To _unhandledErrors.Count - 1
                    sb.Append(String.Format("{0}{1}", _unhandledErrors(ndx), vbCrLf))
                Next
                Dim sMsg2 As String = sb.ToString()
                sb = Nothing

                ' The fixed header is passed as the main message and the joined error list as the
                ' second text.
                CustomMessageBoxController.ShowMessage(owner, sMsg1, sMsg2, caption, _
                                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)

            End If

        End Sub

        ''' <summary>
        ''' Builds "   ==&gt; message" and, when a stack trace is given, appends a tab and the trace
        ''' with CRLF replaced by semicolons, so the entry stays on one line; for example, "Bad"
        ''' with trace "at A&lt;CRLF&gt;at B" gives "   ==&gt; Bad&lt;tab&gt;at A;at B".
        ''' </summary>
        Private Function GetExceptionEvent(message As String, Optional stackTrace As String = "") As String
            Dim sb As New StringBuilder()
            sb.Append("   ==> ")
            sb.Append(message)
            If stackTrace <> "" Then
                sb.Append(vbTab)
                sb.Append(stackTrace.Replace(vbCrLf, ";"))
            End If
            Return sb.ToString()
        End Function

    End Class


End Class
