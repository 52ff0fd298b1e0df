Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.TracerX
Imports Basler.Utilities

''' <summary>
''' Adds the DGC-2020ES rules for engine sensing, the special-customer status, CT rated data and
''' the hidden CustomerCode option to the base style number screen.
''' </summary>
Public Class StyleNumberController
    Inherits BaseStyleNumberController

#Region "Member Variables"
    Private _styleHelper As StyleNumberControllerHelper = Nothing
    Private _ignoreIndexChangeCtrl As StyleOptionComboBox = Nothing
    Private _ignoreControlsUpdated As Boolean = False
    ''' <summary>If true, the user is notified to reboot or give a different style if he makes a changes that
    ''' will crete a device reboot.</summary>
    Private _displayMessages As Boolean = True
    Private _dgc2020 As IDGC2020ES = Nothing
#End Region

#Region "BaseStyleNumberController Overrides"

    ''' <summary>
    ''' A fixed value handed to the base class. This class does not use it anywhere else.
    ''' </summary>
    Protected Overrides ReadOnly Property StyleNumberFirstIndex As Integer
        Get
            Return 11
        End Get
    End Property

    Protected Overrides Sub ControlsUpdatedSpecialCases()
        Try
            If _ignoreControlsUpdated Then
                ' We are ignoring this call if we know that we are changing a category in order to 
                ' make changes to another category
                Return
            End If
            With _styleHelper

                ' SaveState pairs with RestoreState below. An exception in between skips
                ' RestoreState and SetToDefaults, because the Catch only logs.
                .SaveState()
                ' Throws if EngineSensing_1 is missing or has no selection. That can happen
                ' while loading, and the Catch logs it.
                Dim engineSense = (CType(View.ControlTable("EngineSensing_1"), StyleOptionComboBox)).SelectedItem.ToString()
                If (_dgc2020.SpecialCustomer) Then
                    ' No rules needed for specialty customers
                    .SetAllAvailableOptions(StyleNumberControllerHelper.DeviceStyleCategory.EngineSensing)
                Else
                    .SetAvailableOptions(StyleNumberControllerHelper.DeviceStyleCategory.EngineSensing,
                     StyleNumberControllerHelper.DeviceStyle.EngineSensing_A,
                     StyleNumberControllerHelper.DeviceStyle.EngineSensing_C)
                End If
                ' Refresh the control selection 
                If (Not _dgc2020.SpecialCustomer AndAlso engineSense = "B") Then
                    ' Anytime engine sensing option 'B' is selected in a standard configuration,
                    ' we replace it form standard 'A' . 
                    ' We switch to code A for non-specialty firmware
                    App.SaveSetting("StyleNumber.EngineSensing", "A")
                    ' The controls are refreshed with the view inactive, the same pattern
                    ' RatedDataClick and RunCustomCboChangeRules use.
                    ViewActive = False
                    UpdateAllControls()
                    ViewActive = True
                End If
                ' Reset all available options
                .RestoreState()
                .SetToDefaults()
            End With
        Catch ex As Exception
            ' ControlsUpdatedSpecialCases  may be called during loading before all controls are set.
            ' If specialty functions occur here, just let them happen later during an explicit called to StyleNumberController_ControlsUpdated
            Log.Error(ex)
        End Try
    End Sub

    Protected Overrides Sub GenerateView()
        MyBase.GenerateView()

        'We call this again because the base classes set it to defaults first so any availables set to false will get set to true
        _styleHelper = New StyleNumberControllerHelper(View, GetType(StyleNumberControllerHelper.DeviceStyle),
                                                        GetType(StyleNumberControllerHelper.DeviceStyleCategory))
        _styleHelper.SetToDefaults()

    End Sub

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        'Save a reference to the application that contains us.
        _dgc2020 = CType(app, IDGC2020ES)
        ' Destroy removes this same handler, so the key buffer stops receiving keys once the
        ' screen is torn down.
        AddHandler View.KeyPress, AddressOf StyleNumber_KeyPress
    End Sub

    Public Overrides Sub Destroy()
        RemoveHandler View.KeyPress, AddressOf StyleNumber_KeyPress
        MyBase.Destroy()
    End Sub

    Protected Overrides Function IsStyleOptionVisible(ByVal styleOption As String) As Boolean
        Dim visible As Boolean = True
        Select Case styleOption
            Case "CustomerCode"
                ' This can run while _dgc2020 is still Nothing, so it falls back to App.
                If _dgc2020 Is Nothing Then
                    _dgc2020 = CType(App, IDGC2020ES)
                End If
                ' CustomerCode stays hidden until the handshake is confirmed. Every other
                ' option is always visible.
                visible = _dgc2020.SecretHandshakeConfirmed
        End Select
        Return visible
    End Function

#Region "Accessing the Special Feature"
    ''' <summary>
    ''' If user types "+DRALERIA+<Enter>" in the style number, reveal special features
    ''' This will make them viewable and settable by the user.  It is up to the
    ''' project to make sure there are appropriate limits and responses in the 
    ''' program that make it impossible to set the special features in bad ways.
    ''' </summary>
    Private Sub StyleNumber_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        ' Static locals in an instance method keep their value per instance between key
        ' presses. The buffer holds the last handshakeLen keys, including the trailing
        ' carriage return, and starts as spaces.
        Static handshakeLen As Integer = ("+DRALERIA+" & vbCr).Length
        Static typedTxt As String = Space(handshakeLen)

        ' Each key shifts the buffer left by one and appends the new key. For example,
        ' "ABCDEFGHIJK" followed by "x" becomes "BCDEFGHIJKx".
        typedTxt = typedTxt.Substring(1, handshakeLen - 1) & e.KeyChar.ToString()
        If (typedTxt = "+DRALERIA+" & vbCr & "") Then
            ' The flag is only ever set here, never cleared. Typing the sequence again only
            ' redraws and refreshes.
            _dgc2020.SecretHandshakeConfirmed = True
            RedrawStyleNumber()
            Me.App.RefreshActiveSettingsScreen(False, False)
        End If

    End Sub

#End Region 'Accessing the special feature

    ''' <summary>
    ''' This function is called if a style option changes and the display messages flag is set to true
    ''' </summary>
    ''' <param name="workControl"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Protected Overrides Sub StyleComboIndexChanged(workControl As StyleOptionComboBox, e As System.ComponentModel.CancelEventArgs)

        ' Avoid unintentional recursive calls
        If Not _ignoreIndexChangeCtrl Is Nothing AndAlso _ignoreIndexChangeCtrl.Name = workControl.Name Then
            Exit Sub
        End If
        Try
            _ignoreIndexChangeCtrl = workControl

            ' When _displayMessages is False, both checks are skipped and the change always
            ' goes ahead.
            If _displayMessages Then
                ' Check whether the change can be made ...
                If Not ValidateCboChange(workControl) Then
                    e.Cancel = True
                    Return
                End If
                ' Now ask the user if the change should be made.
                If Not AskUserToAcceptCboChange(workControl) Then
                    ' If the message box says no, cancel the action
                    e.Cancel = True
                    Return
                End If
            End If

            ' Finally run the more rules for engine sensing and CT's
            RunCustomCboChangeRules(workControl)

        Catch ex As Exception
            ' Exceptions are logged and not rethrown, so e.Cancel keeps whatever value it had.
            Log.Error(ex)
        Finally
            _ignoreIndexChangeCtrl = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' This function runs any delayed rules for style changes
    ''' </summary>
    ''' <param name="workcontrol"></param>
    ''' <remarks></remarks>

    Private Sub RunCustomCboChangeRules(workcontrol As StyleOptionComboBox)
        With _styleHelper

            ' The CT's have no code dependency, but do display a list of CT Ranges the user needs to see
            If .IsCategory(workcontrol, StyleNumberControllerHelper.DeviceStyleCategory.CT) Then
                ViewActive = False
                ' NOTE: For the DGC-2020ES, we need to display either 1A or 5A serialized ratings, so we can't go with
                ' the decision in the 0.17.9 release, as that was only for single-rated devices.
                Dim dlg As New RatedDataController
                ' The CT combo's SelectedIndex is passed so the dialog matches the chosen CT
                ' option.
                dlg.ShowDialog(App, workcontrol.SelectedIndex)
                UpdateViewControls()
                ViewActive = True
            End If

        End With
    End Sub

    Protected Overrides Sub StyleNumberController_ControlsUpdated(ByVal initializedState As Boolean)
        ' The special-customer flag is updated before the base handling runs, so the base and
        ' ControlsUpdatedSpecialCases see the current flag.
        UpdateSpecialCustomerStatus()
        MyBase.StyleNumberController_ControlsUpdated(initializedState)
    End Sub

#End Region 'BaseStyleNumberController Overrides

    Private Sub App_ConnectionDestroyed() Handles MyBase.AppConnectionDestroyed
        ' Force update of the controls when the connection is destroyed
        StyleNumberController_ControlsUpdated(Initialized)
    End Sub

    ''' <summary> If the customer code selects a special customer code, mark the application as serving a special customer 
    ''' </summary>
    ''' <remarks>This method checks and sets the 'SpecialCustomer' property on the application. </remarks>
    Private Sub UpdateSpecialCustomerStatus()
        ' Throws if there is no CustomerCode_1 control. A combo with no selection clears the
        ' special-customer flag.
        Dim customerCodeCtrl = CType(View.ControlTable("CustomerCode_1"), StyleOptionComboBox)
        If customerCodeCtrl.SelectedItem IsNot Nothing AndAlso
            _dgc2020.SpecialCustomerList.Contains(customerCodeCtrl.SelectedItem.ToString().Trim()) Then
            ' The tree views are refreshed only when the flag actually changes.
            If Not _dgc2020.SpecialCustomer Then
                _dgc2020.SpecialCustomer = True
                App.UpdateTreeViews()
            End If
        ElseIf _dgc2020.SpecialCustomer Then
            _dgc2020.SpecialCustomer = False
            App.UpdateTreeViews()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the user prompt for a change to the style number.
    ''' </summary>
    ''' <returns>Boolean: indicates whether the change should be allowed.</returns>
    ''' <remarks>Sets the new warning flag based on where the device has changed from the current setting</remarks>
    Private Function ValidateCboChange(workcontrol As BaslerComboBox) As Boolean
        ' Always True, so StyleComboIndexChanged never cancels a change from this check.
        Return True 'no warnings for this device at this time.
    End Function

    ''' <summary>
    ''' Asks the user to accept the new setting and apply it to all documents
    ''' </summary>
    Private Function AskUserToAcceptCboChange(workControl As BaslerComboBox) As Boolean
        ' Always True, so the user is never asked and the change is never cancelled here.
        Return True 'no warnings for this device at this time.
    End Function
End Class
