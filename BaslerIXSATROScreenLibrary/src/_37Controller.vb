Imports System.Drawing
Imports ZedGraph
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities

''' <summary>
''' Undercurrent screen. When the pickup's configuration membership changes in a setting group,
''' Pickup and InhibitLevel are zeroed and focus returns to Pickup.
''' </summary>
Public Class _37Controller
    Inherits ProtectionController

#Region " ENUMERATIONS "
    Protected Enum Modes ' synchronize with ComboStrings!
        Disable
        _3Phase
    End Enum

    ''' <summary>
    ''' Indexed by the Mode combo index, so it needs one entry per combo item, in Modes order.
    ''' </summary>
    Public Shared ModeStrings() As String = {"~", "P"}

    Protected Enum CTSource
        CT1
        CT2
    End Enum

    Private Enum PickupAttribute
        _5A
        _1A
    End Enum
#End Region

#Region " MEMBER VARIABLES "

    Private _ctApp As ICtApp
    Protected _mode As String = String.Empty
    Private _controlToSelect As String = String.Empty
    Private _elementNumber As String = String.Empty

    ' Arrays to hold the data version of the data attributes we have for pickup/inhibit
    Private _pickupAttributeOld As List(Of String)
    ''' <summary>
    ''' One slot per setting group, where "-1" means no membership has been recorded yet.
    ''' </summary>
    Private _inhibitAttributeOld As List(Of String)


#End Region
#Region "CONSTRUCTION AND INITIALIZATION"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Derived screens with a CT source control return True so the CT selection is updated
    ''' before the pickup membership is read.
    ''' </summary>
    Protected Overridable ReadOnly Property HasCTSourceControl As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Initializes the Controller, unless a catestrophic error makes this screen's loading impossible.
    ''' </summary>
    ''' <param name="app">The application that the controller belongs to.</param>
    ''' <param name="viewNameSuffix">The suffix for the screen name/value for tracing and logging purposes.</param>
    ''' <param name="viewText">The text on the view (Tab).</param>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _ctApp = CType(app, ICtApp)

        'initialize empty datastore
        _pickupAttributeOld = New List(Of String)(app.NUM_SETTING_GROUPS)
        _inhibitAttributeOld = New List(Of String)(app.NUM_SETTING_GROUPS)
        ' Seeding with "-1" lets the first UpdatePickupAttribute call per group record the
        ' membership without zeroing anything.
        For group As Integer = 0 To app.NUM_SETTING_GROUPS - 1
            _pickupAttributeOld.Add("-1")
            _inhibitAttributeOld.Add("-1")
        Next

        Dim split As String() = viewText.Split("()".ToCharArray())
        If split.Length > 1 Then
            _elementNumber = split(1)
        End If

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' If old pickup setting is selected (can happen on Mode switch), and the control that was being edited was saved, then ControlSaved will
    ''' be triggered.  Select this control, because another control was selected, but we still want our control to have the focus in this case.
    ''' </summary>
    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlSaved(sender, e)

        ' Restores focus to Pickup after the save that a mode or source switch triggered moved
        ' it elsewhere.
        If _controlToSelect <> String.Empty Then
            SetFocusToControl(_controlToSelect)
            _controlToSelect = String.Empty
        End If
    End Sub

#End Region
#Region "METHODS"
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Name As String = CType(sender, Windows.Forms.Control).Name
        Select Case Name
            Case "Source"
                ' A source change can change the pickup membership, so it is checked before
                ' the base handles the selection.
                UpdatePickupAttribute()
        End Select
        MyBase.ControlSelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Check whether a specific group of functions in the settings collection are disabled based on device style and/or ordering option.
    ''' </summary>
    ''' <remarks>
    ''' Don't access the App until the Initialize function is called, because the app isn't set until then (the controller is constructed first).
    ''' </remarks>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Undercurrent, _elementNumber)
    End Function

    Protected Overrides Sub ModeChanged()
        MyBase.ModeChanged()
        ' Skips when no mode is selected, since -1 cannot index ModeStrings.
        If GetSelectedIndex("Mode") >= 0 Then
            _mode = ModeStrings(GetSelectedIndex("Mode"))
            RenameGroupBox()
            UpdatePickupAttribute()
        End If


    End Sub

    Private Sub _37Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        If GetSelectedIndex("Mode") >= 0 Then
            _mode = ModeStrings(GetSelectedIndex("Mode"))
        End If
        RenameGroupBox()
    End Sub

    ''' <summary>
    ''' Select the correct Current transformer in the GUI
    ''' </summary>
    Protected Overridable Sub UpdateCTSourceSelection()

    End Sub

    Private Sub RenameGroupBox()
        Dim groupBoxName As String = String.Format(MLString.ml_string(475, "{0} Element"), _elementNumber)
        AutoGenView.ControlTable("GroupBox").Text = groupBoxName
    End Sub

    Private Sub UpdatePickupAttribute()

        If HasCTSourceControl Then
            UpdateCTSourceSelection()
        End If
        Dim neutralAttribute As String = CType(View.ControlTable("Pickup"), INumericControl).ConfigurationMembership

        ' Zeroes only when this group has a recorded membership, the membership differs from
        ' it, and Pickup is nonzero. For example, recorded 5A, now 1A, Pickup 2.0 gives Pickup
        ' 0 and InhibitLevel 0.
        If Not _pickupAttributeOld(App.SettingGroup) = "-1" AndAlso Not neutralAttribute = _pickupAttributeOld(App.SettingGroup) AndAlso 0.0# <> CDbl(CType(View.ControlTable("Pickup"), INumericControl).DeviceData) Then
            'changing pickup band, so set it and inhibit level to 0 for safety
            SetValue("Pickup", "0", True)
            SetValue("InhibitLevel", "0", True)
            _controlToSelect = "Pickup"
        End If
        ' Recorded per setting group, so switching groups compares against that group's own
        ' last membership.
        _pickupAttributeOld(App.SettingGroup) = neutralAttribute
        _inhibitAttributeOld(App.SettingGroup) = neutralAttribute

    End Sub

#End Region
End Class
