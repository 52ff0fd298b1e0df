' Meter current screen that tags both of its group boxes with the current transformer set that the
' view shows.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Public Class MeterCurrentController
    Inherits BaseMeterCurrentController
    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Base initialization runs first because View and its control table are read right after
        ' it.
        MyBase.Initialize(app, viewNameSuffix, viewText)
        Dim groupBox As GroupBox = DirectCast(Me.View.ControlTable("Group"), GroupBox)

        Dim auxGroupBox As GroupBox = DirectCast(Me.View.ControlTable("AuxGroup"), GroupBox)

        ' Any "2" in the suffix selects CT2, and every other suffix, including an empty one, gets
        ' CT1. With the default format, a group titled "Current" becomes "Current (CT2)".
        If viewNameSuffix.Contains("2") Then
            groupBox.Text = String.Format(MLString.ml_string(10975, "{0} (CT2)"), groupBox.Text)
            auxGroupBox.Text = String.Format(MLString.ml_string(10975, "{0} (CT2)"), auxGroupBox.Text)
        Else
            groupBox.Text = String.Format(MLString.ml_string(10976, "{0} (CT1)"), groupBox.Text)
            auxGroupBox.Text = String.Format(MLString.ml_string(10976, "{0} (CT1)"), auxGroupBox.Text)
        End If
    End Sub

End Class
