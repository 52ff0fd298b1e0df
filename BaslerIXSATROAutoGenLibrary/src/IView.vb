Imports System.Windows.Forms
Imports Basler.IXSATRO.AutoGenLibrary

Namespace Global.Basler.IXSATRO.MainLibrary

    ''' <summary>
    ''' A view whose controls the AutoGen library builds (MainLibrary's BaseView): its Name selects
    ''' the AutoGen definition, its ControlTable finds the built controls by name, and a generated
    ''' dialog is shown through the form members below. It lives here, below MainLibrary, so that
    ''' both libraries reach it.
    ''' </summary>
    Public Interface IView
        Property Name As String
        Property ControlTable As ControlTable
        Property ShowIcon As Boolean
        Property AutoScroll As Boolean
        Property AutoSize As Boolean
        Property AutoSizeMode As AutoSizeMode
        Property ControlBox As Boolean
        Property FormBorderStyle As FormBorderStyle
        Function ShowDialog() As DialogResult
    End Interface

End Namespace
