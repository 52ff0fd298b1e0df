Public Class AutoExportMetering
    Private _controller As AutoExportMeteringController

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Call this before the form is shown. Every handler below calls through _controller, which
    ''' stays Nothing until this runs.
    ''' </summary>
    Public Sub Initialize(controller As AutoExportMeteringController)
        _controller = controller
        ' The ranges in these texts are only shown to the user. Nothing in this form checks them.
        Dim intro = ml_string(4686, "This will automatically export metering data on a specific interval.")
        Dim intervalTime = ml_string(4669, "Enter an interval time in minutes (5-60) that the export will happen.")
        Dim exportCount = ml_string(4668, "Enter the number of exports to perform (1-300).")
        Dim fileName = ml_string(4667, "Select a base filename and directory.")
        Dim countAppend = ml_string(5017, "The export count will be appended to each file.")
        uiDescritiptionLbl.Text = intro & vbNewLine & intervalTime & vbNewLine & exportCount & vbNewLine & fileName & vbNewLine & countAppend
        uiBaseFileName.Text = "auto_exp"
        ' uiDirectoryName is read-only, so the user cannot type a folder and this default changes
        ' only from code.
        uiDirectoryName.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

    End Sub

    ''' <summary>
    ''' Event received: button to choose a folder was pressed
    ''' </summary>
    ''' <param name="sender">the object sending the message</param>
    ''' <param name="e">the EventArgs with custom information</param>
    ''' <remarks></remarks>
    Private Sub uiFileName_Properties_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles uiChangeDirectory.Click
        _controller.uiFileName_Button_Click()
    End Sub

    ''' <summary>
    ''' Event received: The OK button was pressed
    ''' </summary>
    ''' <param name="sender">the object sending the message</param>
    ''' <param name="e">the EventArgs with custom information</param>
    ''' <remarks></remarks>
    Private Sub uiOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiOK.Click
        _controller.uiOK_Clicked()
    End Sub

    Private Sub uiStart_Click(sender As Object, e As EventArgs) Handles uiStart.Click
        _controller.uiStart_Clicked()
    End Sub

    Private Sub AutoExportMetering_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Passing the FormClosingEventArgs lets the controller set Cancel and keep the dialog
        ' open.
        _controller.ViewClosing(e)
    End Sub

    Private Sub uiUnlimited_CheckedChanged(sender As Object, e As EventArgs) Handles uiUnlimited.CheckedChanged
        _controller.uiUnlimited_Check()
    End Sub

    ''' <summary>
    ''' Both progress bars share one controller method, and sender tells them apart.
    ''' </summary>
    Private Sub uiProgress_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles uiExportProgress.CustomDisplayText
        _controller.uiProgress_CustomDisplay(sender, e)
    End Sub

    Private Sub uiTotalProgress_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles uiTotalProgress.CustomDisplayText
        _controller.uiProgress_CustomDisplay(sender, e)
    End Sub

    Private Sub uiFilter_Click(sender As Object, e As EventArgs) Handles uiFilter.Click
        _controller.UpdateMeteringFilter()
    End Sub
End Class
