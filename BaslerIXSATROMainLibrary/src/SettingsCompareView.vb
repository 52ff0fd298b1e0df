''' <summary>
''' A form that passes its user events to a SettingsCompareController set by Initialize, which also
''' sets the window title. Filter radio buttons and the include-missing checkbox ask the controller
''' to refresh the filter only once Initialize has run. Focus, close and print events go straight to
''' the controller, so Initialize must come first.
''' </summary>
Public Class SettingsCompareView

    '**************
    '*** Fields ***
    '**************
#Region "Fields"
    Private _controller As SettingsCompareController

    ''' <summary>
    ''' Stays False until Initialize runs, so filter events raised earlier are ignored rather than
    ''' reaching an unset controller.
    ''' </summary>
    Private _intialized As Boolean
#End Region

    '************************************
    '*** Constructor / Initialization ***
    '************************************
#Region "Initialization"

    Public Sub Initialize(ByVal controller As SettingsCompareController)
        Me.Text = String.Format(MLString.ml_string(596, "{0} Settings Compare"), "IXSATROPlus®")
        _controller = controller
        _intialized = True
    End Sub

#End Region

    ''' <summary>
    ''' Called when the user changes the filter radio buttons.
    ''' </summary>
    Private Sub RadioButtonCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiShowDnpDiffs.CheckedChanged, uiShowSettingsDiffs.CheckedChanged, uiShowAllSettings.CheckedChanged, uiShowAllLogic.CheckedChanged, uiShowAllDnp.CheckedChanged, uiShowLogicDiffs.CheckedChanged

        Dim radButton As System.Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)
        If _intialized Then
            ' A selection change raises CheckedChanged on both the button turned off and the one
            ' turned on, so only the checked one refreshes, once per change.
            If radButton.Checked Then
                _controller.RefreshFilter()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Called when user changes the include missing checkbox.
    ''' </summary>
    Private Sub CheckBoxCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiIncludeMissing.CheckedChanged
        ' Both checking and unchecking change the filter, so either state refreshes.
        If _intialized Then
            _controller.RefreshFilter()
        End If

    End Sub

    Private Sub uiSettingsList_FocusedNodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSettingsList.FocusedNodeChanged
        _controller.uiSettingsList_FocusedNodeChanged()
    End Sub

    Private Sub uiClose_Click(sender As Object, e As EventArgs) Handles uiClose.Click
        _controller.uiClose_Click()
    End Sub

    Private Sub uiPrint_Click(sender As Object, e As EventArgs) Handles uiPrint.Click
        _controller.uiPrint_Click()
    End Sub
End Class
