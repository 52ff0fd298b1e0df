''' <summary>
''' Lets a user pick a metering screen and then one control on it, leaving both in public fields for
''' the caller. Initialize must run first: it stores the application, lists each valid screen as
''' "name:suffix" and selects the first. That selection builds the meter view and fills a parallel
''' list of its controls, from which the chosen control is read back by index.
''' </summary>
Public Class ControlSelecter
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.ControlSelecter")
    Private _screenObjectCollection As New ArrayList
    Public SelectedScreenControl As New Control
    Public SelectedView As BaseView
    Private _app As IApplication

    Public Sub Initialize(ByVal app As IApplication)
        Try
            _app = app
            Dim tvc As TreeViewCollection = app.Dac.MeteringTreeView
            For i As Integer = 0 To tvc.Values.Count - 1
                Dim key As String = tvc.Values.Item(i).ToString
                Dim tvi As Basler.IXSATRO.MainLibrary.TreeViewCollection.TreeViewItem = tvc.Item(key)

                ' Only tree items that report a valid screen are offered.
                If tvi.IsValidScreen() Then
                    uiController.Items.Add(tvi.ViewName + ":" + tvi.ViewNameSuffix)
                End If
            Next
            tvc = Nothing
            ' Selecting index zero runs uiController_SelectedIndexChanged, which builds the view
            ' and fills the control list.
            uiController.SelectedIndex = 0
            uiScreenObject.SelectedIndex = 0
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub


    Private Sub uiController_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiController.SelectedIndexChanged
        uiScreenObject.Items.Clear()
        _screenObjectCollection.Clear()
        ' For example "Main:2" gives view "Main" with suffix "2"; an entry without a colon yields
        ' only the name.
        Dim views() As String = uiController.SelectedItem.ToString.Split(CType(":", String))
        Dim myView As BaseMeterView = _app.CreateMeterView(views(0))
        If views.Length > 1 Then myView.ViewNameSuffix = views(1)
        For Each ctrl As Control In _app.GetControls(views(0), True)
            ' Both lists are filled in the same order, so an index in uiScreenObject finds the
            ' matching control here.
            _screenObjectCollection.Add(ctrl)
            uiScreenObject.Items.Add(ctrl.Name)
        Next ctrl
        SelectedView = myView
        If uiScreenObject.Items.Count > 0 Then uiScreenObject.SelectedIndex = 0
    End Sub

    Private Sub uiOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOk.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BaslerButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BaslerButton2.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub uiScreenObject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiScreenObject.SelectedIndexChanged
        ' Depends on that shared order.
        SelectedScreenControl = CType(_screenObjectCollection(uiScreenObject.SelectedIndex), Control)
    End Sub
End Class
