''' <summary>
''' BaseView as the generated view its controllers reach through AutoGenView (TryCast(View, IView) in
''' BaseSettingsController and BaseMeterController): the form's own members under IView's names.
''' </summary>
Partial Public MustInherit Class BaseView
    Implements IView

    ''' <summary>
    ''' Each IView member here is a Private explicit implementation, reachable only through an IView
    ''' reference such as the TryCast(View, IView) result. Each forwards to this form's member of
    ''' the same name, so reads and writes through either path touch the same state.
    ''' </summary>
    Private Property IView_Name As String Implements IView.Name
        Get
            Return Name
        End Get
        Set(value As String)
            Name = value
        End Set
    End Property

    Private Property IView_ControlTable As AutoGenLibrary.ControlTable Implements IView.ControlTable
        Get
            Return ControlTable
        End Get
        Set(value As AutoGenLibrary.ControlTable)
            ControlTable = value
        End Set
    End Property

    Private Property IView_ShowIcon As Boolean Implements IView.ShowIcon
        Get
            Return ShowIcon
        End Get
        Set(value As Boolean)
            ShowIcon = value
        End Set
    End Property

    Private Property IView_AutoScroll As Boolean Implements IView.AutoScroll
        Get
            Return AutoScroll
        End Get
        Set(value As Boolean)
            AutoScroll = value
        End Set
    End Property

    Private Property IView_AutoSize As Boolean Implements IView.AutoSize
        Get
            Return AutoSize
        End Get
        Set(value As Boolean)
            AutoSize = value
        End Set
    End Property

    ''' <summary>
    ''' WinForms honours AutoSizeMode only while AutoSize is True, so setting it alone through IView
    ''' does not resize the form.
    ''' </summary>
    Private Property IView_AutoSizeMode As AutoSizeMode Implements IView.AutoSizeMode
        Get
            Return AutoSizeMode
        End Get
        Set(value As AutoSizeMode)
            AutoSizeMode = value
        End Set
    End Property

    Private Property IView_ControlBox As Boolean Implements IView.ControlBox
        Get
            Return ControlBox
        End Get
        Set(value As Boolean)
            ControlBox = value
        End Set
    End Property

    Private Property IView_FormBorderStyle As FormBorderStyle Implements IView.FormBorderStyle
        Get
            Return FormBorderStyle
        End Get
        Set(value As FormBorderStyle)
            FormBorderStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the form modally; the call returns only when the form closes, with the DialogResult it
    ''' closed with.
    ''' </summary>
    Private Function IView_ShowDialog() As DialogResult Implements IView.ShowDialog
        Return ShowDialog()
    End Function

End Class
