Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms

''' <summary>
''' Sensing transformers screen. Opens the rated data dialog from its RatedData control.
''' </summary>
Public Class SensingTransformersController
    Inherits AppController

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, _
                                       ByVal viewNameSuffix As String, _
                                       ByVal viewText As String)
        'Call the base class first
        MyBase.Initialize(app, viewNameSuffix, viewText)

        'Add our event handler for the RatedData control
        AddHandler Me.View.ControlTable("RatedData").Click, AddressOf RatedDataClick

    End Sub

    Private Sub RatedDataClick(ByVal sender As Object, ByVal e As EventArgs)
        'Turn off the AppController, so the RatedDataController can use the SendCmd
        'Basically, we need to do this so the RatedDataController can take control of the meter
        Me.ViewActive = False
        Dim rdc As New RatedDataController
        rdc.ShowDialog(App, -1, -1)

        'Update the screen when we get back from the RatedData screen.
        'This will allow the standard Ixsatro standard handling of boolean dependents to correctly display the screen.
        Me.UpdateViewControls()
        Me.ViewActive = True

    End Sub
End Class
