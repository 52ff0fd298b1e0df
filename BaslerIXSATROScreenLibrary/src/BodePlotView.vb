' A WinForms window with magnitude and phase graphs that forwards user actions (print, open, save,
' F5, load, close and timer ticks) as argument-free events for outside code to handle. The refresh
' timer is switched on when the form loads and switched off as closing begins, before CloseForm is
' raised. Both graphs share one context-menu builder that adds Import Data and Export Data items.
' Opening a graph's menu records that graph in _impexportCtrl, and the import and export handlers
' later act on whichever graph was recorded last.
Imports System.ComponentModel
Imports ZedGraph
Imports System.IO

Friend Class BodePlotView

#Region " Events "

    ''' <summary>
    ''' None of these events carry data, so listeners must read any state they need from the view or
    ''' keep it themselves.
    ''' </summary>
    Public Event Print()
    Public Event SaveFile()
    Public Event OpenFile()
    Public Event CloseForm()
    Public Event FormLoaded()
    Public Event ExportAll()
    Public Event RefreshData()

#End Region

#Region " Private Variables "

    ''' <summary>
    ''' Graph whose context menu was opened most recently; it stays Nothing until a menu has been
    ''' built.
    ''' </summary>
    Private _impexportCtrl As ZedGraph.ZedGraphControl = Nothing

#End Region

#Region " Events "

    ''' <summary>
    ''' Print button clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiBtnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiBtnPrint.Click
        RaiseEvent Print()

    End Sub
    ''' <summary>
    ''' Open button clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiBtnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uibtnOpen.Click
        RaiseEvent OpenFile()

    End Sub

    ''' <summary>
    ''' Save button clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uibtnSave.Click
        RaiseEvent SaveFile()

    End Sub

    ''' <summary>
    ''' Although named for an exit button, this handles uibtnClose; Close runs the FormClosing
    ''' handler below, so the timer stop and CloseForm happen there.
    ''' </summary>
    Private Sub uiBtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uibtnClose.Click
        Close()

    End Sub

    Private Sub BodePlotView_FormClosing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.FormClosing

        ' Ticks are stopped before CloseForm is raised, so no further RefreshData events are
        ' started by the timer once closing begins.
        uiTmrRefreshData.Enabled = False
        RaiseEvent CloseForm()

    End Sub

    Private Sub BodePlotView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        uiTmrRefreshData.Enabled = True
        RaiseEvent FormLoaded()
    End Sub

    Private Sub uiMagnitudeGraph_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles uiMagnitudeGraph.ContextMenuBuilder
        Call BuildGphMenu(sender, menuStrip)
    End Sub

    Private Sub uiPhaseGraph_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles uiPhaseGraph.ContextMenuBuilder
        Call BuildGphMenu(sender, menuStrip)
    End Sub

    Private Sub BuildGphMenu(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip)

        ' The menu item callbacks take the target graph from this field rather than from their own
        ' sender, so it must be set before the items are added.
        _impexportCtrl = sender

        'Build the GetFilepath Dialog for IMPEXPORT
        Basler.Utilities.ZGphUtils.Menu.AddContextMenu(menuStrip, MLString.ml_string(7910, "Import Data"), AddressOf ImportData, 1, False)
        Basler.Utilities.ZGphUtils.Menu.AddContextMenu(menuStrip, MLString.ml_string(7911, "Export Data"), AddressOf ExportData, 1, False)

    End Sub

    Private Sub ImportData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using opnFile As OpenFileDialog = New OpenFileDialog()

            With opnFile
                ' The first localized piece ends in "|", so joining the two pieces gives a
                ' two-entry filter with text files at FilterIndex 1.
                .Filter = MLString.ml_string(7914, "Text files (*.txt)|*.txt|") + MLString.ml_string(7913, "All files|*.*")

                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    Dim fileName As String = .FileName
                    Basler.Utilities.ZGphUtils.ImportPoints(_impexportCtrl, fileName, String.Empty, String.Empty)
                    ' The import and the scale reset both act on the recorded graph.
                    Basler.Utilities.ZGphUtils.SetScaleToDefault(_impexportCtrl)
                End If
            End With

        End Using

    End Sub
    Private Sub ExportData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using expFile As SaveFileDialog = New SaveFileDialog()

            With expFile
                .Filter = MLString.ml_string(7914, "Text files (*.txt)|*.txt|") + MLString.ml_string(7913, "All files|*.*")

                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    Dim fileName As String = .FileName
                    ' A ".txt" extension is forced only for the text filter: "data.csv" becomes
                    ' "data.csv.txt", while "Data.TXT" is kept because the check is lowercased.
                    ' Under "All files" the name is kept as typed.
                    If (.FilterIndex = 1) Then
                        'Make sure text files 
                        If (New FileInfo(fileName).Extension.ToLower <> ".txt") Then
                            fileName = String.Format("{0}.txt", fileName)
                        End If
                    End If
                    Basler.Utilities.ZGphUtils.ExportPoints(_impexportCtrl, fileName, String.Empty, String.Empty, "curve")
                End If
            End With

        End Using
    End Sub

    Private Sub BodePlotView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F5 is the only key acted on; other keys pass through untouched.
        If e.KeyCode = Keys.F5 Then
            RaiseEvent ExportAll()
        End If
    End Sub

    Private Sub uiTmrRefreshData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTmrRefreshData.Tick
        ' Each tick only signals listeners; the form fetches and holds no data itself.
        RaiseEvent RefreshData()
    End Sub

#End Region

End Class
