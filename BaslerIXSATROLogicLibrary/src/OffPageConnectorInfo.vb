''' <summary>
''' A dialog that collects an off-page connector name, either for a new connector or to rename an
''' existing one. It checks the name against the shared OffPageCollection before closing with OK.
''' The caller picks the mode and passes the collection to the constructor. In Rename mode,
''' CurrentOffPageName must be set before the form loads, because Load looks that name up to report
''' how many off-page inputs the rename affects. After an OK result the entered name is read through
''' OffPageName.
''' </summary>
Public Class OffPageConnectorInfo

    Public Enum OPCFormMode
        EnterName
        Rename
    End Enum

    ''' <summary>
    ''' Set once in the constructor; Load only tests for EnterName and treats any other value as a
    ''' rename.
    ''' </summary>
    Private _formMode       As OPCFormMode              ' flag to determine the form
    ' display mode
    Private _offPageTracker As OffPageCollection        ' contains the collection of off-
    ' page items
    Private _currentOffPageName As String 'contains the name of the offpageconnector being renamed

    ' Constructors ------------------------------------------------------------
    Public Sub New(ByVal mode As OPCFormMode, ByVal offPageTracker As OffPageCollection)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _formMode = mode
        _offPageTracker = offPageTracker
    End Sub

    Public WriteOnly Property CurrentOffPageName() As String
        Set(ByVal value As String)
            ' Kept as the key that Load passes to the collection lookup in Rename mode, and also
            ' shown read-only in uiCurrentName.
            _currentOffPageName = value
            uiCurrentName.Text = value
        End Set
    End Property

    Public ReadOnly Property OffPageName() As String
        Get
            Return uiOPName.Text
        End Get
    End Property

    Private Sub OffPageConnectorInfo_KeyDown(ByVal sender As Object, _
          ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Purpose: This processes KeyDown events

        '----- Ignore any Alt+F4 requests 
        If e.KeyCode = Keys.F4 Then
            ' This only matches when Alt is the sole modifier, so Alt+Shift+F4 is not marked
            ' handled here.
            If e.Modifiers = Keys.Alt Then
                e.Handled = True
            End If
        End If

    End Sub

    ' Form Event Procedures ---------------------------------------------------
    Private Sub OffPageConnectorInfo_Load(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles MyBase.Load
        ' Purpose: perform additional initializations

        Dim offPageItem As OffPageCollection.OffPageItem

        ' EnterName mode compacts the form by moving the fields up, shrinking it to 120 high and
        ' hiding Cancel and the current-name controls, which leaves OK as the only button.
        If _formMode = OPCFormMode.EnterName Then
            uiNameLabel.Location = New Point(12, 8)
            uiOPName.Location = New Point(12, 28)
            uiOK.Location = New Point(64, 56)
            Me.Height = 120
            uiCancel.Visible = False
            uiCurrentLabel.Visible = False
            uiCurrentName.Visible = False
        Else
            offPageItem = _offPageTracker.Item(_currentOffPageName)
            If offPageItem.InputCount = 0 Then
                uiDetails.Text = String.Format(MLString.ml_string(346, "Off-Page Output '{0}' is not currently used as an input in logic diagram."), _currentOffPageName)
            Else
                ' For example, renaming 'A' with InputCount 3 produces "Renaming Off-Page Output
                ' 'A' will also rename 3 Off-Page Input(s)."
                uiDetails.Text = String.Format(MLString.ml_string(347, "Renaming Off-Page Output '{0}' will also rename {1} Off-Page Input(s)."), _
                                              _currentOffPageName, offPageItem.InputCount.ToString)
            End If
        End If
    End Sub

    Private Sub uiCancel_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles uiCancel.Click
        ' Purpose: user cancelled the dialog.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub uiOK_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles uiOK.Click
        ' Purpose: processes the OK button clicks

        '---- Check that a label entered
        If uiOPName.Text = "" Then
            MessageBox.Show(MLString.ml_string(348, "The Name label cannot be left blank."), _
                            MLString.ml_string(349, "Entry Error"), _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The test is against the whole collection, so re-entering the current name unchanged
        ' during a rename is rejected as well, because it is already a key.
        If _offPageTracker.ContainsKey(uiOPName.Text) Then
            MessageBox.Show(String.Format(MLString.ml_string(350, "The name '{0}' is already in use.  Please select another name."), uiOPName.Text), _
                            MLString.ml_String(349, "Entry Error"), _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            Exit Sub
        End If

        ' This is reached only after both the blank check and the duplicate check pass, so an OK
        ' result always carries a non-empty name that is new to the collection.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class
