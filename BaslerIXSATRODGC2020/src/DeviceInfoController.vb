Option Strict On
Option Explicit On
Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.TracerX
Imports Basler.Utilities

Public Class DeviceInfoController

    Inherits AppController


#Region " Members "

    ''' <summary>
    ''' Set from test mode in Initialize and set to True by the Ctrl+Alt drop; nothing here clears
    ''' it.
    ''' </summary>
    Private _showFullVersion As Boolean

    Private Const CTL_MAIN_APP_VERSION_LIST As String = "MainAppVersionList"
    Private Const CTL_MAIN_BOOT_VERSION As String = "MainBootVersion"
    Private Const CTL_MAIN_LANGUAGE_VERSION As String = "MainLanguageVersion"
    Private Const CTL_MAIN_LANGUAGE_PART_NUM As String = "MainLanguagePartNum"
    Private Const CTL_MAIN_HARDWARE_VERSION_LIST As String = "MainHardwareVersionList"
#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Initialization Methods "

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region " Event Handlers "

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Select Case CType(sender, Control).Name
            Case "MainAppVersionList", "MainHardwareVersionList"
                ' Either list change reapplies the CC version rules, refreshes every control, and
                ' then patches the style number for the new main memory version.
                App.CustomAppRules.AppCCVerChangedRules(False)
                UpdateAllControls()
                UpdateStyleNumber()
            Case Else
                ' do nothing 
        End Select
    End Sub
    Public Overrides Function GetPrintColumnCount() As Integer
        Return 2
    End Function

    Public Overrides Sub ViewClosed()
        ' Each RemoveHandler mirrors an AddHandler in DeviceInfoController_AutoGenControlsAdded,
        ' looking the control up again by the same name.
        RemoveHandler View.ControlTable(CTL_MAIN_APP_VERSION_LIST).DragDrop, AddressOf AppVersion_DragDrop
        RemoveHandler View.ControlTable(CTL_MAIN_APP_VERSION_LIST).DragEnter, AddressOf AppVersion_DragEnter

        RemoveHandler View.ControlTable(CTL_MAIN_BOOT_VERSION).MouseMove, AddressOf BootVersion_MouseMove
        MyBase.ViewClosed()

    End Sub

    Private Sub DeviceInfoController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        Dim ctl As Control = View.ControlTable(CTL_MAIN_APP_VERSION_LIST)
        ' Without AllowDrop the list never raises DragEnter or DragDrop.
        ctl.AllowDrop = True
        AddHandler ctl.DragDrop, AddressOf AppVersion_DragDrop
        AddHandler ctl.DragEnter, AddressOf AppVersion_DragEnter

        AddHandler View.ControlTable(CTL_MAIN_BOOT_VERSION).MouseMove, AddressOf BootVersion_MouseMove
    End Sub

    Private Sub DeviceInfoController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
        ' Runs after every control update: enablement is rechecked before the version text is
        ' reformatted.
        CheckConnectionStatus()
        RefreshControls()

        ' If the CC value is 1 then hide the language version 
        If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Working).CCValue = 1 Then
            View.ControlTable(CTL_MAIN_LANGUAGE_VERSION).Visible = False
            View.ControlTable(CTL_MAIN_LANGUAGE_PART_NUM).Visible = False
        Else
            View.ControlTable(CTL_MAIN_LANGUAGE_VERSION).Visible = True
            View.ControlTable(CTL_MAIN_LANGUAGE_PART_NUM).Visible = True
        End If


    End Sub

    Private Sub AppVersion_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Ctrl + Alt
        Dim keys As Integer = 8 Or 32
        ' Every required bit must be set, though extra keys may also be held: KeyState 40 (8+32)
        ' passes, while KeyState 8 gives 8, not 40, and is ignored.
        If (e.KeyState And keys) = keys Then
            _showFullVersion = True
            UpdateViewControls()
        End If
    End Sub

    Private Sub AppVersion_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Right mouse button + Ctrl + Alt
        Dim keys As Integer = 2 Or 8 Or 32
        If (e.KeyState And keys) = keys Then
            ' A drop is accepted only once Copy is set here, so DragDrop also depends on the right
            ' button having been held on entry.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub BootVersion_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The drag starts from the view and offers Copy, the one effect AppVersion_DragEnter
            ' grants; the handlers never read the payload.
            CType(View, Control).DoDragDrop("Test", DragDropEffects.Copy)
        End If
    End Sub

#End Region

#Region " Other Private Methods "

    ''' <summary>
    ''' A list stays enabled when the comms link is invalid or the app is not in live mode, and is
    ''' locked only when both hold.
    ''' </summary>
    Private Sub CheckConnectionStatus()
        'Don't allow the version lists to be modified if we are connected to a device.
        SetEnabled(CTL_MAIN_APP_VERSION_LIST, Not App.ServiceManager.IsValidComms OrElse Not App.IsLiveMode)
        SetEnabled(CTL_MAIN_HARDWARE_VERSION_LIST, Not App.ServiceManager.IsValidComms OrElse Not App.IsLiveMode)
    End Sub

    ''' <summary>
    ''' Formats the received version string into the standard version format.
    ''' </summary>
    Private Sub FormatVersion(ByVal ctl As Control)
        ' Text that is not a valid version is left unchanged.
        If VersionUtils.IsValidVersion(ctl.Text, True) Then
            ctl.Text = VersionUtils.FormatVerForBasler(ctl.Text, True)
        End If
    End Sub

    Private Sub RefreshControls()

        ' Any lookup or formatting failure is logged, and the controls after it in this list are
        ' not formatted.
        Try
            FormatVersion(CType(View.ControlTable("MainAppVersion"), Control))
            FormatVersion(CType(View.ControlTable("MainBootVersion"), Control))
            FormatVersion(CType(View.ControlTable("MainLanguageVersion"), Control))
            FormatVersion(CType(View.ControlTable("LsmAppVersion"), Control))
            FormatVersion(CType(View.ControlTable("LsmBootVersion"), Control))
            FormatVersion(CType(View.ControlTable("CemAppVersion"), Control))
            FormatVersion(CType(View.ControlTable("CemBootVersion"), Control))
            FormatVersion(CType(View.ControlTable("AemAppVersion"), Control))
            FormatVersion(CType(View.ControlTable("AemBootVersion"), Control))

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    Private Sub UpdateStyleNumber()
        ' Update the style number 
        Dim styleChars As Char() = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Working).ToCharArray()
        ' Only the character at index 14 changes, so the style number must have at least 15
        ' characters.
        Dim character As Char = styleChars(14)
        Dim newChar As Char
        ' Memory versions 1 and 2 map X to N and R to M, and version 3 maps them back. For
        ' example, version 3 with M at index 14 gives R. Any other version or character leaves
        ' newChar at its default.
        Select Case Dgc2020.MainMemoryVersion(SettingsCollection.SettingCollectionTypeEnum.Working)
            Case 1, 2
                If character = "X" Then
                    newChar = "N"c
                ElseIf character = "R" Then
                    newChar = "M"c
                End If
            Case 3
                If character = "N" Then
                    newChar = "X"c
                ElseIf character = "M" Then
                    newChar = "R"c
                End If
            Case Else

        End Select

        ' newChar keeps the Char default when no case matched, so the style number is written back
        ' only after a swap.
        If Not newChar = Nothing Then
            styleChars(14) = newChar
            App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Working) = New String(styleChars)
        End If
    End Sub
#End Region

End Class
