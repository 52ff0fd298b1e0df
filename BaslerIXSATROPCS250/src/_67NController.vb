' Drives a 67N settings screen. On initialization it copies the view text into the title label. It
' refuses a click that would leave all three polarization checkboxes unchecked. It also enables
' the zero-sequence mode group only while the V option is checked, and re-applies that both when
' the V rule fires and after every controls update.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class _67NController
    Inherits BaseSettingsController

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        Dim auxTitle = CType(MyBase.View, _67NView).uiTitle
        CType(auxTitle, Label).Text = viewText
    End Sub

    ''' <summary>
    ''' The test runs after the base handler. If none of Q, V or IG is checked, the sender is forced
    ''' back to checked and the click is cancelled.
    ''' </summary>
    Public Overrides Sub BeforeControlClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.BeforeControlClick(sender, e)

        If Not GetChecked("ui67N_Q") AndAlso Not GetChecked("ui67N_V") AndAlso Not GetChecked("ui67N_IG") Then

            ' Sender is treated as a BaslerCheckBox. OldState is set together with Checked so its
            ' stored state agrees with the restored tick.
            Dim control As BaslerCheckBox = sender

            CType(control, CheckBox).Checked = True
            control.OldState = True

            e.Cancel = True

            Dim msg As String = "At least one 67N Polarization method must be selected."
            Dim caption As String = "67N Selection Message"

            MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._67N)
    End Function

    Private Sub _67NController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("ui67N_V", AddressOf ZeroSequenceOptionChanged)
    End Sub

    ''' <summary>
    ''' Re-applying the rule here keeps the group in line with values loaded into the controls, not
    ''' just with user clicks.
    ''' </summary>
    Private Sub _67NController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ZeroSequenceOptionChanged()
    End Sub

    ''' <summary>
    ''' Every child of the named group box gets the same Enabled value. For example, with V
    ''' unchecked, all zero-sequence mode controls become disabled.
    ''' </summary>
    Private Sub ZeroSequenceOptionChanged()

        Dim groupBox As BaslerGroupBox = Me.View.ControlTable("ui67N_ZeroSequenceModes")
        Dim enabled As Boolean

        If GetChecked("ui67N_V") Then
            enabled = True
        Else
            enabled = False
        End If

        For Each ctrl As Control In groupBox.Controls()
            ctrl.Enabled = enabled
        Next

    End Sub


End Class
