''' <summary>
''' A dialog that lets the user pick or type an object ID, check it against the application's object
''' definitions and return it through ObjectID and DialogResult. The constructor fills the list from
''' the ScreenObjects keys and selects the first one. Choosing a list entry copies it into the text
''' box. OK takes the trimmed text from that box. When _isProductDataObject is True, VerifyData
''' splits the ID into object and element names, which SettingNameSpace then exposes.
''' </summary>
Public Class ObjectIDFinder
    Private Const _NO_ELEMENTS_FOUND As String = "<NO ELEMENTS FOUND>"

    Private _isProductDataObject As Boolean = False
    Private _objectID As String = ""
    Private _app As IApplication
    Private _settingName As ObjectEditorController.SettingNameSpace
    ''' <summary>
    ''' Dialog Result Object ID
    ''' </summary>
    Public Property ObjectID() As String
        Get
            Return _objectID
        End Get
        Set(ByVal Value As String)
            _objectID = Value
        End Set
    End Property

    Public ReadOnly Property SettingNameSpace() As ObjectEditorController.SettingNameSpace
        Get
            Return _settingName
        End Get
    End Property
    ''' <summary>
    ''' ctor
    ''' </summary>
    Public Sub New(ByVal app As IApplication)
        InitializeComponent()
        _app = app
        ' _app must be assigned first, because UpdateFromDatabase reads _app.Dac to fill the list.
        UpdateFromDatabase()
    End Sub
    ''' <summary>
    ''' Returns True when the ID already exists. It checks ScreenObjects.ObjectDefinitions, while
    ''' the list is filled from ScreenObjects.Keys. Passing showResults as False suppresses both
    ''' message boxes.
    ''' </summary>
    Private Function VerifyID(Optional ByVal showResults As Boolean = True) As Boolean
        Dim objID As String = uiSelectedObjectID.Text.Trim
        Dim r As Boolean = False
        Dim message As String

        If _app.Dac.ScreenObjects.ObjectDefinitions.ContainsKey(objID) = True Then
            r = True
            message = "Object ID '" & objID & "' already exists in database."
            If showResults = True Then
                MessageBox.Show(message, "ID Already Exists", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If
        Else
            message = "Object ID '" & objID & "' does not exist in database.  ID may be created."
            If showResults = True Then
                MessageBox.Show(message, "ID Available", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If
        End If

        Return r
    End Function
    ''' <summary>
    ''' Parse objecID into object Name and element Name
    ''' </summary>
    Private Sub VerifyData()
        Dim aVals() As String

        ' The object name is everything before the first dot, and the element name keeps any later
        ' dots. For example, "Panel.Label.Text" gives ObjectName "Panel" and ElementName
        ' Substring(6) = "Label.Text". An ID with no dot leaves both names unchanged.
        If _objectID.IndexOf(".") > -1 Then
            aVals = _objectID.Split(".".ToCharArray)
            If aVals.Length > 1 Then
                _settingName.ObjectName = aVals(0)
                _settingName.ElementName = _objectID.Substring(aVals(0).Length + 1)
            Else
                _isProductDataObject = False
                _settingName.ObjectName = aVals(0)
                _settingName.ElementName = ""
            End If
        Else
            _isProductDataObject = False
        End If
    End Sub
    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click
        ' The result comes from the trimmed text box, not from the list selection, so a typed ID
        ' also works. A blank entry closes the dialog as Cancel.
        _objectID = uiSelectedObjectID.Text.Trim

        If _objectID = "" Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            If _isProductDataObject = True Then
                VerifyData()
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
        Me.Close()
    End Sub

    Private Sub uiVerifyID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiVerifyID.Click
        VerifyID()
    End Sub

    Private Sub uiObjectIDs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiObjectIDs.SelectedIndexChanged
        ' When the list is cleared, the selection drops to -1. This guard stops
        ' SelectedItem.ToString from running on an empty selection.
        If uiObjectIDs.Items.Count > 0 AndAlso uiObjectIDs.SelectedIndex > -1 Then
            uiSelectedObjectID.Text = uiObjectIDs.SelectedItem.ToString
        End If
    End Sub

    Private Sub uiGetFromDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiGetFromDatabase.Click
        UpdateFromDatabase()
    End Sub
    Private Sub UpdateFromDatabase()
        ' Setting SelectedIndex to 0 raises SelectedIndexChanged, which copies the first key into
        ' the text box.
        uiObjectIDs.Items.Clear()
        uiObjectIDs.Items.AddRange(_app.Dac.ScreenObjects.Keys.ToArray)
        If uiObjectIDs.Items.Count > 0 Then
            uiObjectIDs.SelectedIndex = 0
        End If
        _isProductDataObject = False
    End Sub
End Class
