' Holds serial port settings (port name, baud, parity, data bits and stop bits, all kept as
' strings) and saves or loads them through a UserConfigurationData helper. Initialize must run
' before Restore, Save or Destroy, because each of those calls through the helper field, which is
' Nothing until then. Save hands the helper this whole instance, and Restore copies the five
' values out of whatever instance the helper loads. Log and event-list messages raised by the
' helper are raised again through this class's own IEventExecutor events, so listeners attach to
' this object and not to the helper.
Imports Basler.Utilities
Imports System.Xml.Serialization

<Serializable()> Public Class RS232UserCommSettings
    Implements IEventExecutor

    ''' <summary>
    ''' XmlIgnore keeps the helper out of the serialized settings, and WithEvents is what makes the
    ''' Handles clauses below forward its events.
    ''' </summary>
    <XmlIgnore()> Private WithEvents _userConfig As UserConfigurationData(Of RS232UserCommSettings)

    Private _portName As String
    Private _baud As String
    Private _parity As String
    Private _dataBits As String
    Private _stopBits As String

    Public Property PortName() As String
        Get
            Return _portName
        End Get
        Set(ByVal Value As String)
            _portName = Value
        End Set
    End Property

    Public Property Baud() As String
        Get
            Return _baud
        End Get
        Set(ByVal Value As String)
            _baud = Value
        End Set
    End Property

    Public Property Parity() As String
        Get
            Return _parity
        End Get
        Set(ByVal Value As String)
            _parity = Value
        End Set
    End Property

    Public Property DataBits() As String
        Get
            Return _dataBits
        End Get
        Set(ByVal Value As String)
            _dataBits = Value
        End Set
    End Property

    Public Property StopBits() As String
        Get
            Return _stopBits
        End Get
        Set(ByVal Value As String)
            _stopBits = Value
        End Set
    End Property

    Public Event AddEventToEventsList(ByVal message As String) Implements IEventExecutor.AddEventToEventsList
    Public Event AddEventToLog(ByVal message As String) Implements IEventExecutor.AddEventToLog
    Public Event AddExceptionToLog(ByVal ex As Exception, ByVal addStackTrace As Boolean) Implements IEventExecutor.AddExceptionToLog

    Private Sub AddEventToEventsList_Handler(ByVal message As String) Handles _userConfig.AddEventToEventsList
        RaiseEvent AddEventToEventsList(message)
    End Sub

    Private Sub AddEventToLog_Handler(ByVal message As String) Handles _userConfig.AddEventToLog
        RaiseEvent AddEventToLog(message)
    End Sub

    Private Sub AddExceptionToLog_Handler(ByVal ex As Exception, ByVal addStackTrace As Boolean) Handles _userConfig.AddExceptionToLog
        RaiseEvent AddExceptionToLog(ex, addStackTrace)
    End Sub

    Public Sub Initialize()
        ' The helper is given this instance plus the application's product and company names from
        ' Windows Forms, so the stored settings belong to the running application.
        _userConfig = New UserConfigurationData(Of RS232UserCommSettings)(Me, _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.Application.CompanyName, _
                    2, False)
    End Sub

    Public Sub Destroy()
        ' A second Destroy, or a Destroy without Initialize, throws a NullReferenceException
        ' because the field is Nothing at that point.
        _userConfig.Destroy()
        _userConfig = Nothing
    End Sub

    Public Function Restore() As Boolean
        Dim restored As Boolean = False
        Dim commSettings As RS232UserCommSettings = Nothing

        ' PortName, Baud, Parity, DataBits and StopBits are taken from the restored object.
        If _userConfig.Restore(commSettings) Then
            ' If the helper reports failure or yields Nothing, the current five values stay as
            ' they were and the function returns False.
            If Not commSettings Is Nothing Then
                With commSettings
                    _portName = .PortName
                    _baud = .Baud
                    _parity = .Parity
                    _dataBits = .DataBits
                    _stopBits = .StopBits
                End With
                restored = True
            End If
        End If
        Return restored
    End Function

    Public Function Save() As Boolean
        ' The helper's own success result is returned unchanged.
        Return _userConfig.Save(Me)
    End Function

End Class
