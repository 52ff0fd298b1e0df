' Wraps a background thread, built in the constructor with the selected UI culture, that runs a
' subclass's DoTask; Start launches it and IsCompleted reports when DoTask has returned.
Imports System.Threading

Public Class CustomThreading

   Public MustInherit Class ThreadWrapperBase

      Public ReadOnly ThisThread As Thread

      Public Sub New()
         ThisThread = New Thread(New ThreadStart(AddressOf Me.StartTask))
         ThisThread.CurrentUICulture = SelectedLanguage.SelectedCulture
         ThisThread.IsBackground = True
      End Sub

      Private _isCompleted As Boolean
      Public ReadOnly Property IsCompleted As Boolean
         Get
            Return _isCompleted
         End Get
      End Property

      Private Sub StartTask()
         _isCompleted = False
         DoTask()
         ' Reached only if DoTask returns normally; an exception leaves this False.
         _isCompleted = True
      End Sub

      Public Overridable Sub Start()
         ThisThread.Start()
      End Sub

      Public MustOverride Sub DoTask()
      Public MustOverride Function StopTask() As Boolean

   End Class

End Class
