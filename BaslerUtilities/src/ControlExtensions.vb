Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Public Module ControlExtensions

    Private Const WM_SETREDRAW As Integer = 11
    Private Const WM_NCPAINT As Integer = 133

    Private Declare Ansi Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Do inline assignment.
    ''' </summary>
    <Extension()>
    Public Function InlineAssignHelper(Of T)(ByRef target As T, value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' Invoke if necessary
    ''' </summary>
    <Extension()>
    Public Sub InvokeIfNecessary(ByVal target As Control, ByVal action As MethodInvoker)
        If target.InvokeRequired Then
            target.Invoke(action)
        Else
            action.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' Stop the control from redrawing itself - needs to be called when you start updating the controls
    ''' </summary>
    <Extension()>
    Public Sub SuspendDrawing(ByVal target As Control)
        SendMessage(target.Handle, WM_SETREDRAW, 0, 0)
    End Sub

    ''' <summary>
    ''' Causes the control to redraw itself - needs to be called when you finish updating the controls
    ''' </summary>
    <Extension()>
    Public Sub ResumeDrawing(ByVal target As Control)
        ResumeDrawing(target, True)
    End Sub

    ''' <summary>
    ''' Causes the control to redraw itself - needs to be called when you finish updating 
    ''' the controls
    ''' </summary>
    <Extension()>
    Public Sub ResumeDrawing(ByVal target As Control, ByVal redraw As Boolean)
        SendMessage(target.Handle, WM_SETREDRAW, 1, 0)
        If redraw Then
            target.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Call ResumeDrawing(target, false) if you do not want to refresh the client area.
    ''' Use this if the window is going to be maximized or restored after ResumeDrawing is called. 
    ''' If the window is maximized it restores it before sending the 
    ''' SendMessge(..., WM_NCPAINT, ...) message to the window,updating the title bar.
    ''' For a non-maximized window, everything works as expected.
    ''' </summary>
    <Extension()>
    Public Sub ForceTitleBarRefresh(ByVal target As Form)
        SendMessage(target.Handle, WM_NCPAINT, 1, 0)
    End Sub
End Module
