' Edits rated generator and bus data, either as an embedded screen or as a modal dialog opened
' through ShowDialog. In dialog mode the current setting values are captured at initialization so
' Cancel or Close can write them back. OK validates the view, lets RatedDataHelper update
' dependent values, rewrites one style-number character from the CT setting, and closes only on
' success. After every save or controls update, the derived amps, kVA, kvar and secondary values
' are recomputed and written back. Enabled states follow the connection, live mode and bus input
' style, and a requested CT index is applied once the view has updated.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary


Public Class RatedDataEditorController
       Inherits AppController

       #Region " Member Variables "

       ''' <summary>
       ''' True only when opened through ShowDialog; it decides which buttons are visible and
       ''' whether the main panel can be edited.
       ''' </summary>
       Private _isDialog As Boolean
       ''' <summary>
       ''' Setting values captured at initialization, keyed by setting name, which Cancel writes
       ''' back.
       ''' </summary>
       Private _originalValues As SortedList(Of String, String)
       ''' <summary>
       ''' CT type index to preselect on the next view update; -1 means none.
       ''' </summary>
       Private _requestedCT As Integer
       Private _ratedDataHelper As RatedDataHelper
       Private _view As RatedDataEditorView
       Private _viewType As IDGC2020HD.SourceConfiguration

       #End Region

       #Region " Constructors "
       
       Public Sub New
       MyBase.New
       
           _originalValues = New SortedList(Of String, String)
           _requestedCT = - 1
           _viewType = IDGC2020HD.SourceConfiguration.Unknown
       End Sub

       #End Region

       #Region " Baseclass Overrides "

       Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
           ' View must already be a RatedDataEditorView, since the button setup below dereferences
           ' _view.
           _view = TryCast(View, RatedDataEditorView)
           With _view
               ' In dialog mode OK and Cancel appear when offline or not live. Only Close appears
               ' when connected in live mode, where editing is disabled.
               If _isDialog Then
                   .uiCancel.Visible = Not app.IsConnected OrElse Not app.IsLiveMode
                   .uiOK.Visible = Not app.IsConnected OrElse Not app.IsLiveMode
                   .uiClose.Visible = app.IsConnected AndAlso app.IsLiveMode
               Else
                   .uiCancel.Visible = False
                   .uiOK.Visible = False
                   .uiClose.Visible = False
               End If
           End With

           MyBase.Initialize(app, viewNameSuffix, viewText)

           _ratedDataHelper = New RatedDataHelper(app)

           UpdateControlStates()
           SaveOriginalControlValues()
       End Sub

       
       Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
       ' Derived values are refreshed before the base save handling so they reflect the value just
       ' saved.
       UpdateNumericControls()
           MyBase.ControlSaved(sender, e)
       End Sub

       Public Overrides Sub Destroy()
           ' Removal failures are logged and swallowed so the base Destroy still runs.
           Try
               RemoveHandler _view.uiCancel.Click, AddressOf cancelButton_Click
               RemoveHandler _view.uiClose.Click, AddressOf cancelButton_Click
               RemoveHandler _view.uiOK.Click, AddressOf okButton_Click
           Catch ex As Exception
               Log.[Error](ex)
           End Try

           MyBase.Destroy()
       End Sub


       #End Region

       #Region " Public Methods "
       Public Sub ShowDialog(app As MainLibrary.IApplication, Optional newCtIndex As Integer = -1)

           Dim viewText As String = MLString.ml_string(5039, "Rated Data")
           ' The default of -1 leaves the CT type selection untouched.
           _requestedCT = newCtIndex

           ShowDialog(app, String.Empty, viewText)
       End Sub

       Public Sub ShowDialog(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
           If app.IsLiveMode AndAlso app.IsConnected Then
               viewText &= MLString.ml_string(5049, " - Disabled in Live Mode")
           End If

           ' Must be set before Initialize, which reads it for button visibility and control
           ' states.
           _isDialog = True

           Initialize(app, String.Empty, viewText, False, "RatedDataEditorView", "RatedDataEditorController")
           View.ShowIcon = False
           View.AutoScroll = False
           View.AutoSize = True
           View.ControlBox = False
           View.FormBorderStyle = FormBorderStyle.FixedToolWindow
           ViewActive = True

           View.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
           View.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
           View.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
           ' Opens modally with the main view as owner, centred on it, and returns once a button
           ' handler closes the view.
           View.ShowDialog(app.MainView)
       End Sub

       #End Region

       #Region " Private Methods "

       Private Sub SaveOriginalControlValues()
           For Each ctrl As Control In View.ControlTable.Items
               Dim item As MainLibrary.ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View.Name, ctrl.Name, View.ViewNameSuffix)
               ' Captures only controls backed by a valid setting whose CC field is included in
               ' the edited active CC data; SortedList.Add throws if two controls share a setting
               ' name.
               If Not item Is Nothing AndAlso item.HasValidSettingItem AndAlso App.CustomAppRules.CCIsIncludedInCCField(item.CCField, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Edited), "") Then
                   _originalValues.Add(item.SettingName, App.GetSettingValue(item.SettingName))
               End If
           Next
       End Sub

       Private Sub UpdateControlStates()
           ' Editable only as a dialog outside live connected mode, so the embedded screen's main
           ' panel is always disabled.
           SetEnabled("uiMainPanel", _isDialog AndAlso (Not App.IsConnected OrElse Not App.IsLiveMode))

           ' The CT type also stays locked while any connection exists, live or not.
           SetEnabled("uiCTType", Not App.IsConnected And _isDialog)

           ' Bus 2 fields are enabled only when the edited bus input style is Enhanced.
           Dim enhanced As Boolean = Plugin.BusInputStyle(SettingsCollection.SettingCollectionTypeEnum.Edited) = IDGC2020HD.BusInputs.Enhanced
           With _view
               SetEnabled({.uiBus2CTPrimary.Name, .uiBus2kVA.Name, .uiBus2kvar.Name, .uiBus2kW.Name, .uiBus2PF.Name, .uiBus2PrimaryAmps.Name, .uiBus2PTPrimary.Name, .uiBus2PTSecondary.Name, _
                   .uiBus2RatedSecondaryVolts.Name, .uiBus2RatedVolts.Name, .uiBus2SecondaryAmps.Name, .uiBus2STVoltage.Name}, enhanced)
           End With

           
       End Sub

       Private Sub UpdateNumericControl(ctrlName As String, value As String)
           ' The named control must implement INumericControl, or DirectCast throws.
           DirectCast(View.ControlTable.Item(ctrlName), INumericControl).Text = value
       End Sub

       Private Sub UpdateNumericControls()

           ' Primary amps and secondary volts use N0, the others N2; with en-US formatting, 1234.6
           ' shows as "1,235" and 12.3456 as "12.35".
           UpdateNumericControl("uiGenPrimaryAmps", PerUnitHelper.RatedPhaseAmps(IDGC2020HD.SourceConfiguration.Generator).ToString("N0"))
           UpdateNumericControl("uiGenkVA", PerUnitHelper.RatedKva(IDGC2020HD.SourceConfiguration.Generator).ToString("N2"))
           UpdateNumericControl("uiGenkvar", PerUnitHelper.RatedKvar(IDGC2020HD.SourceConfiguration.Generator).ToString("N2"))
           UpdateNumericControl("uiGenSecondaryAmps", PerUnitHelper.RatedSecondaryPhaseAmps(IDGC2020HD.SourceConfiguration.Generator).ToString("N2"))
           UpdateNumericControl("uiGenRatedSecondaryVolts", PerUnitHelper.RatedSecondaryVolts(IDGC2020HD.SourceConfiguration.Generator).ToString("N0"))
           UpdateNumericControl("uiGenSecondaryGroundAmps", PerUnitHelper.RatedSecondaryGroundAmps(IDGC2020HD.SourceConfiguration.Generator).ToString("N2"))

           UpdateNumericControl("uiBus1PrimaryAmps", PerUnitHelper.RatedPhaseAmps(IDGC2020HD.SourceConfiguration.Bus1).ToString("N0"))
           UpdateNumericControl("uiBus1kVA", PerUnitHelper.RatedKva(IDGC2020HD.SourceConfiguration.Bus1).ToString("N2"))
           UpdateNumericControl("uiBus1kvar", PerUnitHelper.RatedKvar(IDGC2020HD.SourceConfiguration.Bus1).ToString("N2"))
           UpdateNumericControl("uiBus1SecondaryAmps", PerUnitHelper.RatedSecondaryPhaseAmps(IDGC2020HD.SourceConfiguration.Bus1).ToString("N2"))
           UpdateNumericControl("uiBus1RatedSecondaryVolts", PerUnitHelper.RatedSecondaryVolts(IDGC2020HD.SourceConfiguration.Bus1).ToString("N0"))
           UpdateNumericControl("uiBus1SecondaryGroundAmps", PerUnitHelper.RatedSecondaryGroundAmps(IDGC2020HD.SourceConfiguration.Bus1).ToString("N2"))

           UpdateNumericControl("uiBus2PrimaryAmps", PerUnitHelper.RatedPhaseAmps(IDGC2020HD.SourceConfiguration.Bus2).ToString("N0"))
           UpdateNumericControl("uiBus2kVA", PerUnitHelper.RatedKva(IDGC2020HD.SourceConfiguration.Bus2).ToString("N2"))
           UpdateNumericControl("uiBus2kvar", PerUnitHelper.RatedKvar(IDGC2020HD.SourceConfiguration.Bus2).ToString("N2"))
           UpdateNumericControl("uiBus2SecondaryAmps", PerUnitHelper.RatedSecondaryPhaseAmps(IDGC2020HD.SourceConfiguration.Bus2).ToString("N2"))
           UpdateNumericControl("uiBus2RatedSecondaryVolts", PerUnitHelper.RatedSecondaryVolts(IDGC2020HD.SourceConfiguration.Bus2).ToString("N0"))
           UpdateNumericControl("uiBus2SecondaryGroundAmps", PerUnitHelper.RatedSecondaryGroundAmps(IDGC2020HD.SourceConfiguration.Bus2).ToString("N2"))
       End Sub

       Private Sub UpdateStyleNumber()
           ' Update the Style Number field for style 11 which represents the number of CTs.
           Dim value As Char() = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Edited).ToCharArray
           ' Replaces the character at index 11 with the first digit of the CT value, so a CT of 4
           ' writes '4'; the style string needs at least 12 characters or the index throws.
           value(11) = CInt(Plugin.CT(SettingsCollection.SettingCollectionTypeEnum.Edited)).ToString.Chars(0)
           App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Edited) = New String(value)
       End Sub

       #Region " Dialog Button Handlers "

       Private Sub cancelButton_Click(sender As Object, e As EventArgs)

           ' Restore original settings.
           For Each setting As KeyValuePair(Of String, String) In _originalValues
               ' Reverts every captured setting, including ones the user never changed; the Close
               ' button shares this handler, so closing in live mode also writes the originals
               ' back.
               App.SaveSetting(setting.Key, setting.Value)
           Next

           View.Close()
       End Sub

       Private Sub okButton_Click(sender As Object, e As EventArgs)
           ' Validates first so a pending edit in the focused control is committed before the
           ' helper reads the view.
           View.Validate()
           ' Update dependent controls.
           If _ratedDataHelper.UpdateDependentControls(View) Then
               ' update the style number if relevant to the change made
               UpdateStyleNumber()
               ' Reached only when the helper reports success; otherwise the dialog stays open and
               ' the style number is untouched.
               View.Close()
           End If

       End Sub

       #End Region

       #Region " Event Handlers "

       Private Sub RatedDataController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
           ' Close shares the cancel handler, and Destroy removes these same three handlers.
           AddHandler _view.uiCancel.Click, AddressOf cancelButton_Click
           AddHandler _view.uiClose.Click, AddressOf cancelButton_Click
           AddHandler _view.uiOK.Click, AddressOf okButton_Click
       End Sub
       
       Private Sub View_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
           Try
               ' Recalculates the derived fields before reapplying enabled states on every
               ' controls update, whatever initializedState is.
               UpdateNumericControls()

               UpdateControlStates()
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Private Sub RatedDataController_ViewUpdated() Handles MyBase.ViewUpdated
           With _view
               ' Only X changes, aligning the button panel's right edge with the main panel's; a
               ' right edge of 600 and a width of 200 give an X of 400.
               .uiButtonPanel.SetBounds(.uiMainPanel.Right - .uiButtonPanel.Width, 0, 0, 0, BoundsSpecified.X)
           End With

           If _requestedCT <> - 1 Then
               SetSelectedIndex("uiCTType", _requestedCT)
               ' Reset so the requested index is applied once and later view updates keep the
               ' user's choice.
               _requestedCT = - 1
           End If
       End Sub
       
       #End Region

       #End Region
   End Class
