' Builds and runs a dialog for renaming logic layers whose names the user may change, with one
' label and text box row per layer. On load it adds the rows, then places the buttons, the note
' and the form size from the last row's position. Each text box is named by its layer identifier,
' and `_textBoxNames` keeps those names, so `Me.Controls` and `_layerData` can both be looked up
' by the same key. When a box loses focus, its effective name (typed text, or the default-name
' prompt when blank) is checked for a duplicate. Save writes the values back only after that check
' has not flagged a blank-box conflict.
Imports DevExpress.XtraEditors
Imports System.Windows.Forms

Friend Class LogicLayerNameEditor

    Private Const INITIAL_X As Integer = 12 'Starting position for the first control
    Private Const INITIAL_Y As Integer = 12
    Private Const ROWGAPSIZE As Integer = 8 'Gap between each row
    Private Const COLUMNGAPSIZE As Integer = 8
    Private Const TEXTBOXWIDTH As Integer = 200  'Control widths
    Private _rowCount As Integer
    Private _controlHeight As Integer
    Private _maxLabelWidth As Integer
    Private _lastTextBox As TextEdit
    Private _textBoxNames As List(Of String)
    Private _validationError As Boolean
    Private ReadOnly _layerData As Basler.IXSATRO.LogicLibrary2.DiagramData.LogicLayers


    Public Sub New(ByVal layerData As Basler.IXSATRO.LogicLibrary2.DiagramData.LogicLayers)
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _layerData = layerData
        _textBoxNames = New List(Of String)
    End Sub

    ''' <summary>
    ''' At least one layer must have a user-changeable name, because AdjustButtons and
    ''' AdjustNoteLabel read `_lastTextBox`. The order of the three calls matters: the note width
    ''' depends on where Save was placed, and the form height depends on where Cancel was placed.
    ''' </summary>
    Private Sub LogicLayerNameEditor_Load(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles Me.Load

        ' in this method, we call AddControls once for every user changeable layer found 
        For Each layer As BaslerMarkers.LayerMarker In _layerData.LayersSorted
            If layer.HasUserChangeableName Then
                AddControls(layer)
            End If
        Next
        AdjustButtons()
        AdjustNoteLabel()
        AdjustFormSize()
    End Sub

    Private Sub uiCancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                     Handles uiCancelButton.Click
        RemoveEventHandlers()
        Me.Hide()
    End Sub

    Private Sub uiSaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                   Handles uiSaveButton.Click

        ' Validating runs before Click when focus leaves a text box. A conflict on a blank box
        ' sets this flag instead of cancelling, so the first Save click is swallowed and the flag
        ' is cleared, and the user must click again.
        If _validationError Then
            _validationError = False
            Return
        End If

        ' Only Validating handlers are detached, so no duplicate check runs while values are
        ' written and the form closes.
        RemoveEventHandlers()
        For Each textBoxName As String In _textBoxNames
            Dim editBox As TextEdit = CType(Me.Controls(textBoxName), TextEdit)
            ' An empty box reverts the layer to its default display name and clears any stored
            ' user name.
            If (editBox.Text = "") Then
                _layerData(textBoxName).UseDefaultDisplayName = True
                _layerData(textBoxName).UserDisplayName = ""
            Else
                _layerData(textBoxName).UseDefaultDisplayName = False
                _layerData(textBoxName).UserDisplayName = editBox.Text
            End If
        Next
        Me.Close()
    End Sub
    Private Sub AddControls(ByVal layerMarker As BaslerMarkers.LayerMarker)
        Dim currentLabel As New Label()
        Dim currentTextBox As TextEdit
        ' The count goes up before positioning, so the first row is at y = 12 + (height + 8) * 1.
        ' Row 0 is left free above the rows.
        _rowCount += 1

        'Label code
        With currentLabel
            .AutoSize = True
            .TextAlign = Drawing.ContentAlignment.MiddleLeft
            .Text = layerMarker.DisplayName
            _controlHeight = .Height
            ' The widest label seen so far is kept for AdjustFormSize.
            _maxLabelWidth = Math.Max(_maxLabelWidth, .Width)
            .Location = New Point(INITIAL_X, INITIAL_Y + (_controlHeight + ROWGAPSIZE) * _rowCount)
        End With
        Me.Controls.Add(currentLabel)

        'Text Box code
        currentTextBox = New TextEdit
        With currentTextBox
            ' The layer identifier becomes the control name, which is the key used later for
            ' `Me.Controls(...)` and `_layerData(...)` lookups.
            .Name = layerMarker.LayerIdentifier
            ' The default display name shows as a prompt in an empty box, and Validating also uses
            ' it as that box's effective name.
            .Properties.NullValuePrompt = layerMarker.DisplayName
            .Properties.NullValuePromptShowForEmptyValue = True
            .Tag = layerMarker.LayerIdentifier
            ' The boxes take tab indices 0 to rows - 1, and AdjustButtons gives Save and Cancel
            ' the next two.
            .TabIndex = _rowCount - 1
            .Text = layerMarker.UserDisplayName
            .Width = 220
            .Location = New Point(INITIAL_X + COLUMNGAPSIZE + currentLabel.Width, INITIAL_Y + (_controlHeight + ROWGAPSIZE) * _rowCount)
        End With
        _textBoxNames.Add(currentTextBox.Name)
        Me.Controls.Add(currentTextBox)
        ' Each call reassigns this, so the header label ends up aligned with the last row's text
        ' box.
        uiUserTabLabel.Left = currentTextBox.Left
        _lastTextBox = currentTextBox
        'Attach code to this control's events.
        AddHandler currentTextBox.Enter, AddressOf TextBox_Enter
        AddHandler currentTextBox.Validating, AddressOf TextBox_Validating
    End Sub
    Private Sub AdjustFormSize()
        ' Example: with a widest label of 100, the width is 2 * 12 + 8 + 100 + 220 = 352.
        Dim formWidth As Integer = 2 * INITIAL_X + COLUMNGAPSIZE + _maxLabelWidth + TEXTBOXWIDTH + 20
        Dim formHeight As Integer = uiCancelButton.Bottom + ROWGAPSIZE
        Me.ClientSize = New Size(formWidth, formHeight)
    End Sub

    Private Sub AdjustButtons()
        Dim x As Integer
        Dim y As Integer
        ' Save and Cancel are right-aligned with the last text box. For example, a box ending at x
        ' = 340 and a 75-wide button give x = 265. Save sits two row gaps below the box, and
        ' Cancel sits one gap below Save.
        x = _lastTextBox.Right - uiSaveButton.Width
        y = _lastTextBox.Bottom + 2 * ROWGAPSIZE
        uiSaveButton.Location = New Point(x, y)
        uiSaveButton.TabIndex = _rowCount
        y = uiSaveButton.Bottom + ROWGAPSIZE
        uiCancelButton.Location = New Point(x, y)
        uiCancelButton.TabIndex = _rowCount + 1
    End Sub

    Private Sub AdjustNoteLabel()
        Dim x As Integer
        Dim y As Integer
        x = INITIAL_X
        y = _lastTextBox.Bottom + ROWGAPSIZE
        uiNote.Location = New Point(x, y)
        ' The note stretches from the left margin to one gap short of the Save button.
        uiNote.Width = uiSaveButton.Left - INITIAL_X - ROWGAPSIZE
    End Sub
    ''' <summary>
    ''' Only Validating is detached, and only from TextEdit controls. The Enter handler stays
    ''' attached.
    ''' </summary>
    Private Sub RemoveEventHandlers()
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is TextEdit Then
                RemoveHandler ctl.Validating, AddressOf TextBox_Validating
            End If
        Next
    End Sub
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Get the object from the items collection.
        Dim objTextEdit As TextEdit
        objTextEdit = CType(sender, TextEdit)

        ' Select the text.
        objTextEdit.SelectAll()
    End Sub
    Private Sub TextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Search the entire text box array for a text box with a name or null prompt identical to the one in sender.
        Dim match As Boolean = False '"Match" meaning duplicate value
        Dim enteredTextBox As TextEdit = CType(sender, TextEdit)  'Text Box that triggered validation since it lost focus
        Dim compareTextBox As TextEdit = Nothing
        ' A blank box counts as using its default name. For example, blank layer A with the prompt
        ' "Logic 1" conflicts with layer B typed as "logic 1", because String.Compare is called
        ' with ignoreCase True.
        Dim comparetextboxname As String = If(enteredTextBox.Text = "", enteredTextBox.Properties.NullValuePrompt, enteredTextBox.Text)
        Dim blankTextBox As Boolean = If(enteredTextBox.Text = "", True, False)

        'We are looping through each text box and comparing it to the one that lost focus.
        For Each objname As String In _textBoxNames
            compareTextBox = CType(Me.Controls(objname), TextEdit)
            ' The box that lost focus is skipped by name, so it is never compared with itself.
            If (enteredTextBox.Name <> compareTextBox.Name) Then
                Dim comparenameString As String = If(compareTextBox.Text = "", compareTextBox.Properties.NullValuePrompt, compareTextBox.Text)
                If String.Compare(comparetextboxname, comparenameString, True) = 0 Then
                    match = True
                    Exit For
                End If
            End If
        Next
        If match Then
            ' When the blank box is the one in conflict, the error is placed on the other matching
            ' box and focus moves there. This box's validation is not cancelled; the flag is set
            ' for the Save handler instead.
            If (blankTextBox) Then
                ErrorProvider.SetError(compareTextBox, [String].Format(MLString.ml_string(505, "The tab name '{0}' is already being used on another tab."), comparetextboxname))
                compareTextBox.Focus()
                _validationError = True
            Else
                ErrorProvider.SetError(enteredTextBox, [String].Format(MLString.ml_string(505, "The tab name '{0}' is already being used on another tab."), enteredTextBox.Text))
                ' Cancelling keeps focus in the box with the typed duplicate until it is changed.
                e.Cancel = True
            End If
        Else
            ' Only the box that lost focus is cleared. An error shown earlier on another box stays
            ' until that box validates.
            ErrorProvider.SetError(enteredTextBox, "")
            _validationError = False
        End If
    End Sub
    
End Class
