' Hooks the RatedData control's click, after base initialization, to open the rated-data dialog
' and refresh the screen once the dialog closes.
Imports Basler.IXSATRO.MainLibrary


Public Class SensingTransformersController
    Inherits AppController

    '---------------------------------------------------------------
    ' Methods
    '---------------------------------------------------------------

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        AddHandler View.ControlTable("RatedData").Click, AddressOf RatedDataClick
    End Sub

    Private Sub RatedDataClick(sender As Object, e As EventArgs)

        ' ViewActive stays False until after UpdateViewControls, so the refresh runs while the
        ' view is marked inactive.
        ViewActive = False

        Dim dlg As New RatedDataController
        dlg.ShowDialog(App, -1)

        UpdateViewControls()

        ViewActive = True

    End Sub
End Class
