''' <summary>
''' Modal dialog that collects a name for an off-page output, either for a new connector or to
''' rename an existing one tracked in the supplied OffPageTracker. The caller passes the mode and
''' tracker to the constructor and, in Rename mode, sets CurrentOffPageName before the form loads.
''' Load then configures the controls for the mode. The OK handler closes the form with
''' DialogResult.OK only for a non-empty name not already a tracker key, after which the caller
''' reads OffPageName.
''' </summary>
Friend Class OffPageConnectorInfo

	Enum OPCFormMode
		EnterName 'New off-page connector
		Rename	  'Rename or change off-page connector
	End Enum

#Region "Member Variables"
	Private _formMode As OPCFormMode
	Private _offPageTracker As DiagramData.OffPageTracker
	Private _currentOffPageName As String 'Used for labels
#End Region

#Region "Properties"
	''' <summary>
	''' Must be set before the form loads in Rename mode, because Load uses this value as the key
	''' into the tracker.
	''' </summary>
	Public WriteOnly Property CurrentOffPageName() As String
		Set(ByVal value As String)
			_currentOffPageName = value
			uiCurrentName.Text = value
		End Set
	End Property
	Public ReadOnly Property OffPageName() As String
		Get
			Return uiOPName.Text
		End Get
	End Property
#End Region

	Public Sub New(ByVal mode As OPCFormMode, ByVal offPageTracker As DiagramData.OffPageTracker)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		_formMode = mode
		_offPageTracker = offPageTracker

	End Sub

	Private Sub OffPageConnectorInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.F4 AndAlso e.Modifiers = Keys.Alt Then e.Handled = True 'Don't allow Alt+F4 to close dialog
	End Sub

	Private Sub OffPageConnectorInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		If _formMode = OPCFormMode.EnterName Then
			'Form set up for name entry of new off-page connector
			Me.Text = MLString.ml_string(506, "Enter Output Name")
			' In EnterName mode Cancel is hidden, leaving OK with a valid name as the only button
			' that closes the dialog.
			uiCancel.Visible = False
			uiCurrentLabel.Visible = False
			uiCurrentName.Visible = False
			uiDetailsLabel.Visible = False
			uiDetails.Visible = False
			TableLayoutPanel1.SetColumnSpan(uiOK, 2)
			' Centers OK across both columns with integer division: panel width 300 and button
			' width 80 give left and right margins of 110.
			uiOK.Margin = New Padding((TableLayoutPanel1.Width - uiOK.Width) \ 2, uiOK.Margin.Top, (TableLayoutPanel1.Width - uiOK.Width) \ 2, uiOK.Margin.Bottom)
		Else
			'Form set up to change/rename off-page connector
			Me.Text = MLString.ml_string(442, "Rename Output")
			Dim selectedOutput As DiagramData.OffPageTracker.OffPageItem = _offPageTracker(_currentOffPageName)
			uiDetailsLabel.Visible = True
			uiDetails.Visible = True
			' The input count picks the message: 0 gives the unused wording, otherwise the count
			' is shown.
			If selectedOutput.InputCount = 0 Then
				uiDetails.Text = String.Format(MLString.ml_string(434, "Off-Page Output '{0}' is not currently used as an input in logic diagram."), _currentOffPageName)
			Else
				uiDetails.Text = String.Format(MLString.ml_string(435, "Renaming Off-Page Output '{0}' will also rename {1} Off-Page Input(s)."), _currentOffPageName, selectedOutput.InputCount.ToString)
			End If
		End If

	End Sub

	Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCancel.Click

		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	Private Sub uiOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiOK.Click

		'Do some edit verification
		If uiOPName.Text = "" Then
			MessageBox.Show(MLString.ml_string(436, "The Name label cannot be left blank."), MLString.ml_string(437, "Entry Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		ElseIf _offPageTracker.ContainsKey(uiOPName.Text) Then
			MessageBox.Show(String.Format(MLString.ml_string(438, "The name '{0}' is already in use.  Please select another name."), uiOPName.Text), MLString.ml_string(437, "Entry Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
			uiOPName.SelectAll()
		Else
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
			Me.Close()
		End If

	End Sub

End Class
