Imports Basler.IXSATRO.CustomControls

Public Class LogicLibraryView

  Private _logicLibraryData As LogicLibraryData

  Public Sub New(ByVal logicLibraryData As LogicLibraryData)
    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    _logicLibraryData = logicLibraryData

  End Sub

  ''' <summary>
  ''' Each library item adds 28 px of height and is stacked 28 px apart from y = 8. For example,
  ''' item 2 sits at y = 64. The width is at least 240.
  ''' </summary>
  Private Sub LogicLibraryView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim maxLabelWidth As Integer
    Dim counter As Integer

    'Enlarge the Parent window for each item in the Library Data
    Me.Height = Me.Height + (_logicLibraryData.LibraryData.Count * 28)

    Dim libraryInfo As LogicLibraryInfo

    'Adjust the Width to accomodate the widest label
    'The smallest acceptable width starts at 240
    maxLabelWidth = 240
    For counter = 0 To _logicLibraryData.LibraryData.Count - 1
      libraryInfo = New LogicLibraryInfo()
      libraryInfo.LabelText = _logicLibraryData.LibraryData(counter).ToString
      maxLabelWidth = Math.Max(maxLabelWidth, libraryInfo.Width)
      libraryInfo.Location = New Point(8, 8 + (28 * counter))
      ' Tag holds the item's index as a string.
      libraryInfo.Tag = counter.ToString
      Me.Controls.Add(libraryInfo)
      AddHandler libraryInfo.Click, AddressOf LibraryInfoItem_Click
    Next

    Me.Width = maxLabelWidth + 22
    uiExit.Left = CType(Me.Width / 2 - uiExit.Width / 2, Integer)

    ' Widths are set after the loop so every item takes the widest label's width.
    Dim ctrl As Control
    For Each ctrl In Me.Controls
      If TypeOf (ctrl) Is LogicLibraryInfo Then
        ctrl.Width = maxLabelWidth
      End If
    Next
  End Sub

  Protected Sub LibraryInfoItem_Click(ByVal sender As Object, ByVal e As LogicInfoEventArgs)
    MsgBox(String.Format("The {0} button was pressed on library item {1}.", e.ButtonType.ToString, e.SelectedItem))
  End Sub

End Class
