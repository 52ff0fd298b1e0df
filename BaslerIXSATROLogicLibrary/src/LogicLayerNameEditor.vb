''' <summary>
''' One label and text box row is built for each layer whose name the user may change; each text box
''' writes its text back to the layer collection when it is validated.
''' </summary>
Public Class LogicLayerNameEditor

#Region " constants "
  Private Const INITIAL_X As Integer = 12
  Private Const INITIAL_Y As Integer = 12
  Private Const ROWGAPSIZE As Integer = 8
  Private Const COLUMNGAPSIZE As Integer = 8

  Private Const TEXTBOXWIDTH As Integer = 200
#End Region

#Region " variables "
  Private _rowCount As Integer
  Private _controlHeight As Integer
  Private _maxLabelWidth As Integer
  Private _lastTextBox As System.Windows.Forms.TextBox

  Private _layerData As LogicLayersCollection
#End Region

#Region " properties "
#End Region ' properties

#Region " methods "
#Region " constructors "
  Public Sub New(ByVal layerData As LogicLayersCollection)
    'initialize UI components
    InitializeComponent()

    'Store data
    _layerData = layerData
  End Sub
#End Region ' constructors

#Region " event handlers "
  Private Sub LogicLayerNameEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    For Each layerInfo As BaslerMarkers.LayerMarker In _layerData.LogicLayersSorted
      If layerInfo.HasUserChangeableName Then
        AddControls(layerInfo)
      End If
    Next

    ' Order matters: the note label's width runs up to the exit button's left edge, and the form
    ' height comes from the exit button's bottom, so the button is placed first.
    AdjustExitButton()
    AdjustNoteLabel()
    AdjustFormSize()
  End Sub

  Private Sub uiExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiExitButton.Click
    Dim ctrl As Control

    'Validate the focused text box so its text is stored before the handlers are removed
    Me.Validate()

    'Remove the Validated event handler for all controls
    For Each ctrl In Me.Controls
      If TypeOf (ctrl) Is TextBox Then
        RemoveHandler ctrl.Validated, AddressOf TextBox_Validated
      End If
    Next

    Me.Hide()
  End Sub

  Private Sub TextBox_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim myTextBox As TextBox = CType(sender, TextBox)
    ' Tag holds the layer identifier set in AddControls and is the key into the layer collection.
    Dim keyName As String = myTextBox.Tag.ToString

    ' Empty text clears the user name and reverts the layer to its default display name.
    If myTextBox.Text = "" Then
      'Use the default name if no new text has been entered
      _layerData.Item(keyName).UseDefaultDisplayName = True
      _layerData.Item(keyName).UserDisplayName = ""
    Else
      'Set UserText to newly-entered text
      _layerData.Item(keyName).UseDefaultDisplayName = False
      _layerData.Item(keyName).UserDisplayName = myTextBox.Text

    End If

  End Sub

#End Region ' event handlers

#Region " private methods "
  ''' <summary>
  ''' Row n (counted from 1) sits at y = 12 + (height + 8) * n, so row 0's space stays free above
  ''' the first row. With a 13 px label, row 1 lands at 33 and row 2 at 54.
  ''' </summary>
  Private Sub AddControls(ByVal layerMarker As BaslerMarkers.LayerMarker)
    Dim newLabel As System.Windows.Forms.Label

    'Increment Row count
    _rowCount = _rowCount + 1

    'Manufacture necessary label
    newLabel = New System.Windows.Forms.Label
    With newLabel
      .AutoSize = True
      .TextAlign = ContentAlignment.MiddleLeft
      .Text = layerMarker.DisplayName
      _controlHeight = .Height
      ' The widest label sets the form width in AdjustFormSize.
      _maxLabelWidth = Math.Max(_maxLabelWidth, .Width)

      .Location = New System.Drawing.Point(INITIAL_X, _
        INITIAL_Y + ((_controlHeight + ROWGAPSIZE) * _rowCount))
    End With

    Me.Controls.Add(newLabel)

    'Manufacture necessary TextBox control
    Dim newTextBox As System.Windows.Forms.TextBox
    newTextBox = New System.Windows.Forms.TextBox
    With newTextBox
      .MaxLength = 20
      .Tag = CType(layerMarker.LayerIdentifier, Object)
      ' Tab order follows the row order from 0; the exit button then takes _rowCount, after the
      ' last row.
      .TabIndex = _rowCount - 1
      .Text = layerMarker.UserDisplayName
      .Width = TEXTBOXWIDTH + 20
      ' The x position comes from this row's own label width, so text boxes start 8 px after their
      ' own label.
      .Location = New System.Drawing.Point(INITIAL_X + 8 + newLabel.Width, _
        INITIAL_Y + ((_controlHeight + ROWGAPSIZE) * _rowCount))
    End With

    Me.Controls.Add(newTextBox)

    'Adjust the user tab header's left coordinate to match the first user text box
    uiUserTabLabel.Left = newTextBox.Left

    'Save most recent textbox (last control added)
    _lastTextBox = newTextBox
    AddHandler newTextBox.Validated, AddressOf TextBox_Validated

  End Sub

  Private Sub AdjustFormSize()
    Dim xSize As Integer
    Dim ySize As Integer

    ' For a widest label of 100 px: 24 + 100 + 8 + 220 = 352.
    xSize = (2 * INITIAL_X) + _maxLabelWidth + COLUMNGAPSIZE + TEXTBOXWIDTH + 20
    ySize = uiExitButton.Bottom + ROWGAPSIZE

    Me.ClientSize = New Size(xSize, ySize)
  End Sub

  Private Sub AdjustExitButton()
    Dim newX As Integer
    Dim newY As Integer

    ' The button's right edge lines up with the last text box, three row gaps (24 px) below it.
    newX = _lastTextBox.Right - uiExitButton.Width
    newY = _lastTextBox.Bottom + (3 * ROWGAPSIZE)

    uiExitButton.Location = New Point(newX, newY)

    uiExitButton.TabIndex = _rowCount
  End Sub

  Private Sub AdjustNoteLabel()
    Dim newX As Integer
    Dim newY As Integer

    newX = INITIAL_X
    newY = _lastTextBox.Bottom + ROWGAPSIZE

    uiNote.Location = New Point(newX, newY)
    ' The note stops one column gap short of the exit button.
    uiNote.Width = uiExitButton.Left - INITIAL_X - COLUMNGAPSIZE
  End Sub

#End Region ' private methods


#End Region ' methods
End Class
