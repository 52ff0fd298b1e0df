Imports DevExpress.Printing
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting

Imports Basler.IXSATRO.MainLibrary

Public Class BaseSystemStatusView
  Inherits BaseMeterView
  Implements ISystemStatusView

#Region "Public Events"

  ''' <summary>
  ''' Raised when the operator checks or unchecks the Auto Refresh check box.
  ''' </summary>
  Friend Event AutoRefreshEnableChanged(ByVal sender As Object, _
                                 ByVal e As EventArgs) Implements ISystemStatusView.AutoRefreshEnableChanged

  ''' <summary>
  ''' Raised when the operator selects a different Auto Refresh Rate.
  ''' </summary>
  Friend Event RefreshRateChanged(ByVal sender As Object, _
                           ByVal e As EventArgs) Implements ISystemStatusView.RefreshRateChanged

  ''' <summary>
  ''' Raised when the operator requests that the System Status report be refreshed.
  ''' </summary>
  Friend Event RefreshReport(ByVal sender As Object, _
                      ByVal e As EventArgs) Implements ISystemStatusView.RefreshReport

  ''' <summary>
  ''' Raised from uiCopyAll_ItemClick when the operator picks Copy All.
  ''' </summary>
  Friend Event CopyAll_Click(ByVal sender As Object, _
                      ByVal e As EventArgs) Implements ISystemStatusView.CopyAll_Click

  ''' <summary>
  ''' Raised when the operator clicks the Print Report button on the Options toolbar menu.
  ''' </summary>
  Friend Event Print_Click(ByVal sender As Object, _
                    ByVal e As EventArgs) Implements ISystemStatusView.Print_Click

  ''' <summary>
  ''' Raised when the operator clicks the Save To File button on the Options toolbar menu.
  ''' </summary>
  Friend Event SaveToFile_Click(ByVal sender As Object, _
                         ByVal e As EventArgs) Implements ISystemStatusView.SaveToFile_Click

#End Region ' Public Events

#Region "Underlying Properties"

  ''' <summary>
  ''' Occurrs when the user clicks the "copy all" menu selection within the list control
  ''' </summary>
  Private Sub uiCopyAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCopyAll.ItemClick
    RaiseEvent CopyAll_Click(Me, e)
  End Sub

  ''' <summary>
  ''' Gets or sets whether window automatically refreshes.
  ''' </summary>
  Public Property AutoRefreshEnabled() As Boolean Implements ISystemStatusView.AutoRefreshEnabled
    Get
      Return uiAutoRefreshEnabled.Checked
    End Get
    Set(ByVal value As Boolean)
      ' Changing Checked fires CheckedChanged, so setting this property to a new value raises
      ' AutoRefreshEnableChanged just as an operator click does.
      uiAutoRefreshEnabled.Checked = value
    End Set
  End Property

  ''' <summary>
  ''' Gets or sets an integer value for the refresh rate, specified in seconds.
  ''' </summary>
  Public Property RefreshRate() As Integer Implements ISystemStatusView.RefreshRate
    Get
      ' SelectedValue is the TimeSpan because ValueMember is "Value". With nothing selected, the
      ' Nothing converts to a zero TimeSpan, so the getter returns 0.
      Dim selectedValue As TimeSpan = CType(uiRefreshRate.SelectedValue, TimeSpan)
      Return CType(selectedValue.TotalSeconds, Integer)
    End Get

    Set(value As Integer)
      For iIndex As Integer = 0 To uiRefreshRate.Items.Count - 1
        ' Matches by whole seconds, so 300 selects "5 minutes". A value with no matching entry
        ' leaves the current selection unchanged and raises no error.
        If CInt(CType(uiRefreshRate.Items.Item(iIndex), WindowSize).Value.TotalSeconds) = value Then
          uiRefreshRate.SelectedIndex = iIndex
          Exit For
        End If
      Next
    End Set
  End Property

#End Region ' Underlying Properties

#Region "Initialize Methods"

  ''' <summary>
  ''' Performs operations that must occur after creating this instance
  ''' but before using it.
  ''' </summary>
  ''' <param name="controller">Controller in charge of this view.</param>
  Public Overrides Sub Initialize(
    ByVal controller As BaseController)

    ' Binds the rate list before the base initialization runs, so the drop-down already holds
    ' its choices then.
    InitializeWindowSizeList()

    MyBase.Initialize(controller)
  End Sub

#End Region  ' Initialize Methods

#Region "Private Methods"

  Private Sub uiOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOptions.Click
    ' Opens the Options menu on a click anywhere on the button, not only on its arrow.
    Me.uiOptions.ShowDropDown()
  End Sub

  Private Sub uiPrint_Click(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles uiPrint.ItemClick
    RaiseEvent Print_Click(Me, e)
  End Sub

  Private Sub uiSaveToFile_Click(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles uiSaveToFile.ItemClick
    RaiseEvent SaveToFile_Click(Me, e)
  End Sub

  Private Sub uiRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiRefresh.Click

    ' Immediately update the report.
    RaiseEvent RefreshReport(Me, e)
  End Sub

  Private Sub uiAutoRefreshEnabled_CheckedChanged(ByVal sender As Object,
    ByVal e As EventArgs) Handles uiAutoRefreshEnabled.CheckedChanged

    RaiseEvent AutoRefreshEnableChanged(Me, e)
  End Sub

  ''' <summary>
  ''' Returns a list of available window sizes that are being used to handle the different refresh rate that a user can set.
  ''' </summary>
  Private Function GetWindowSizeList() As List(Of WindowSize)
    ' List order is the drop-down order. Every entry is a whole number of seconds, which the
    ' RefreshRate setter relies on when it compares integers.
    Return New List(Of WindowSize) From {
      New WindowSize(MLString.ml_string(13278, "10 seconds"), TimeSpan.FromSeconds(10)),
      New WindowSize(MLString.ml_string(13279, "20 seconds"), TimeSpan.FromSeconds(20)),
      New WindowSize(MLString.ml_string(13280, "30 seconds"), TimeSpan.FromSeconds(30)),
      New WindowSize(MLString.ml_string(13281, "1 minute"), TimeSpan.FromMinutes(1)),
      New WindowSize(MLString.ml_string(13282, "2 minutes"), TimeSpan.FromMinutes(2)),
      New WindowSize(MLString.ml_string(13283, "5 minutes"), TimeSpan.FromMinutes(5))
    }
  End Function

  ''' <summary>
  ''' Sets up data bindings to the window size drop down list.
  ''' </summary>
  Private Sub InitializeWindowSizeList()
    uiRefreshRate.DataSource = GetWindowSizeList()
    uiRefreshRate.DisplayMember = "Text"
    ' These names must match the WindowSize property names, or binding fails and RefreshRate can
    ' no longer read a TimeSpan.
    uiRefreshRate.ValueMember = "Value"
  End Sub

  ''' <summary>
  ''' SelectionChangeCommitted fires only on operator choices, so setting RefreshRate in code
  ''' never raises RefreshRateChanged.
  ''' </summary>
  Private Sub uiRefreshRate_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles uiRefreshRate.SelectionChangeCommitted
    RaiseEvent RefreshRateChanged(Me, e)
  End Sub

#End Region ' Private Methods

#Region "Nested Types"

  ''' <summary>
  ''' Read-only pairing of a display label with its refresh interval.
  ''' </summary>
  Private Class WindowSize

    Public Sub New(text As String, value As TimeSpan)
      _text = text
      _value = value
    End Sub

    Private _text As String = String.Empty
    Public ReadOnly Property Text As String
      Get
        Return _text
      End Get
    End Property

    Private _value As TimeSpan = TimeSpan.FromMilliseconds(0)
    Public ReadOnly Property Value As TimeSpan
      Get
        Return _value
      End Get
    End Property

    Public Overrides Function ToString() As String
      ' Returns the localized label, so the combo box still shows readable text without
      ' DisplayMember.
      Return _text
    End Function

  End Class

#End Region ' Nested Types

#Region "Virtual Methods"

  ''' <summary>
  ''' This method must be overriden in derived classes to add
  ''' the report to the print document.
  ''' </summary>
  Public Overridable Function AddToReport() As LinkBase Implements ISystemStatusView.AddToReport
    ' This function must be overridden in a derived class
    Throw New NotImplementedException
  End Function

  ''' <summary>
  ''' Throws NotImplementedException unless a derived view overrides it.
  ''' </summary>
  Public Overridable Sub BindData(dt As DataTable, reportName As String) Implements ISystemStatusView.BindData
    ' This function must be overridden in a derived class
    Throw New NotImplementedException
  End Sub

#End Region


End Class
