Imports System.ComponentModel
Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' A DockPanel that asks before another document becomes the active one. When a document is
''' activated, BeforeActiveDocumentChange is raised while ActiveDocument still returns the document
''' that was active; if a handler cancels, that document is activated again and ActiveDocumentChanged
''' is not raised for the refused change.
''' </summary>
Public Class ValidatingDockPanel
    Inherits DockPanel

    Public Event BeforeActiveDocumentChange As CancelEventHandler

    Private _lastActive As IDockContent
    Private _asking As Boolean
    Private _restoring As Boolean

    Public Sub New()
        MyBase.New()
        Theme = New PlainDockTheme()
    End Sub

    Public Shadows ReadOnly Property ActiveDocument As IDockContent
        Get
            If _asking Then Return _lastActive
            Return MyBase.ActiveDocument
        End Get
    End Property

    Protected Overrides Sub OnActiveDocumentChanged(ByVal e As EventArgs)
        Dim current As IDockContent = MyBase.ActiveDocument
        If _restoring OrElse current Is _lastActive Then
            MyBase.OnActiveDocumentChanged(e)
            Return
        End If

        Dim args As New CancelEventArgs()
        ' A document being disposed (closed; its close or the file's close has asked already) is not asked about again.
        If _lastActive IsNot Nothing AndAlso Contents.Contains(_lastActive) AndAlso Not _lastActive.DockHandler.Form.IsDisposed Then
            _asking = True
            Try
                RaiseEvent BeforeActiveDocumentChange(Me, args)
            Finally
                _asking = False
            End Try
        End If

        If args.Cancel Then
            ' Asked while the pane is still showing the refused document and hiding the kept one: the kept one is
            ' activated again once the pane is done, so the panel sees it shown and takes it as ActiveDocument again.
            BeginInvoke(New MethodInvoker(Sub()
                                              _restoring = True
                                              Try
                                                  _lastActive.DockHandler.Activate()
                                              Finally
                                                  _restoring = False
                                              End Try
                                          End Sub))
            Return
        End If

        _lastActive = current
        MyBase.OnActiveDocumentChanged(e)
    End Sub

    ''' <summary>
    ''' The panel learns that another document got the focus from a Windows message hook, which Mono lacks: there a
    ''' second document shown or its tab clicked never became ActiveDocument. The pane makes a document brought to the
    ''' front its ActiveContent first, then shows it and hides the one that was in front (under Mono a document whose
    ''' window already exists raises no VisibleChanged when shown), so the panel re-reads the active document (its
    ''' focus tracking resumed) whenever one of its documents is shown or hidden.
    ''' </summary>
    Protected Overrides Sub OnContentAdded(ByVal e As DockContentEventArgs)
        MyBase.OnContentAdded(e)
        AddHandler e.Content.DockHandler.Form.VisibleChanged, AddressOf ContentVisibleChanged
    End Sub

    Private Sub ContentVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        SuspendLayout(True)
        ResumeLayout(True, True)
    End Sub

End Class
