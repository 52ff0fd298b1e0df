' Applies setting-dependent rules to the 67N screen through the IApplication passed to the
' constructor. Update67NView greys out two view controls based on the bus PT connection.
' UpdateZeroSequenceMode reapplies the zero-sequence mode setup for non-four-wire connections and
' tells the user about any settings this changed.
Imports System.Text
Imports Basler.IXSATRO
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

Public Class _67NRules

    Private _app As IApplication

    Public Sub New(ByVal app As IApplication)
        _app = app
    End Sub

    Public Sub Update67NView(ByVal view As _67NView)
        ' If single phase voltage connection
        If _app.GetSettingValue("ThreePhaseBus1.PtConnection") <> "8" Then
            view.ui67N_V0IG.Enabled = False
            view.ui67N_V0IN.Enabled = False
        End If
    End Sub

    Public Sub UpdateZeroSequenceMode(ByVal owner As ContainerControl, ByVal is4WireConnection As Boolean)

        If Not is4WireConnection Then
            ' SetupZeroSequenceModes returns the text describing what it changed. An empty builder
            ' means nothing changed, and no message box appears.
            Dim message As StringBuilder = CType(_app.CustomAppRules, AppRules).SetupZeroSequenceModes
            If message.Length > 0 Then
                CustomMessageBoxController.ShowMessage(owner,
                            MLString.ml_string(4237, "Changing the Phase VT Connection affected the following settings."),
                            message.ToString,
                            MLString.ml_string(4238, "Settings Changed"),
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information,
                            False,
                            True)
            End If
        End If

    End Sub

End Class
