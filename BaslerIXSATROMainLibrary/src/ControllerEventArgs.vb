' Event data a controller hands to its handlers. Through it, handlers can see which screen item is
' involved, request cancellation, choose between restoring old data and saving new data, and
' gather data to send to the device. A new instance defaults to restoring old data and not saving
' new data.
Imports System.ComponentModel

Public Class ControllerEventArgs
    Inherits EventArgs

#Region " Private Data Members "

    Private _sender As Object
    ''' <summary>
    ''' Stays Nothing until a caller assigns one. No CancelEventArgs is created by default.
    ''' </summary>
    Private _cancelArgs As CancelEventArgs
    Private _restoreOldData As Boolean
    Private _saveNewData As Boolean
    Private _workObject As ScreenObjectCollection.ScreenObjectItem
    Private _sendArgs As Communications.SendDataEventArgs

#End Region

#Region " Public Properties "

    Public Property Sender() As Object
        Get
            Return _sender
        End Get
        Set(ByVal value As Object)
            _sender = value
        End Set
    End Property

    Public Property CancelArgs() As CancelEventArgs
        Get
            Return _cancelArgs
        End Get
        Set(ByVal value As CancelEventArgs)
            _cancelArgs = value
        End Set
    End Property

    Public Property RestoreOldData() As Boolean
        Get
            Return _restoreOldData
        End Get
        Set(ByVal value As Boolean)
            _restoreOldData = value
        End Set
    End Property

    Public Property SaveNewData() As Boolean
        Get
            Return _saveNewData
        End Get
        Set(ByVal value As Boolean)
            _saveNewData = value
        End Set
    End Property

    Public Property WorkObject() As ScreenObjectCollection.ScreenObjectItem
        Get
            Return _workObject
        End Get
        Set(ByVal value As ScreenObjectCollection.ScreenObjectItem)
            _workObject = value
        End Set
    End Property

    ''' <summary>
    ''' The reference is fixed at construction. Callers can change the object's contents but cannot
    ''' swap in another instance.
    ''' </summary>
    Public ReadOnly Property SendArgs() As Communications.SendDataEventArgs
        Get
            Return _sendArgs
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Defaults: restore old data, do not save new data, no work object, and a new empty
    ''' SendDataEventArgs.
    ''' </summary>
    Public Sub New()

        _sendArgs = New Communications.SendDataEventArgs
        _restoreOldData = True
        _saveNewData = False
        _workObject = Nothing

    End Sub

End Class
