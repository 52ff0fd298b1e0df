Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

''' <summary>
''' Edit dialog. Edits are kept as "&lt;setting&gt;_edit" entries in RTSettings, apart from the live
''' values. Only those entries are uploaded. Polling is paused while the dialog is open.
''' </summary>
Public Class BaseEditController
   Inherits BaseSettingsController

   ''' <summary>
   ''' Pause state as it was before this dialog forced it on. It is put back when the form closes.
   ''' </summary>
   Private _rtServiceState As Boolean
   Private uiClose As BaslerButton
   Private uiUpload As BaslerButton

   Private Sub BaseEditController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
      ' FormClosed fires on every way out (Close button, Esc, successful upload, window X), so
      ' polling is always restored.
      AddHandler CType(View, Form).FormClosed, AddressOf EditViewClosing
   End Sub

   Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
      ' The name must stay "uiClose": UpdateScreenDimensions matches buttons by this literal text.
      ' A BaseEditForm brings its own buttons (its designer may place them); other views get new ones.
      Dim editForm As BaseEditForm = TryCast(View, BaseEditForm)
      uiClose = If(editForm IsNot Nothing, editForm.uiClose, New BaslerButton)
      uiClose.Text = ML_String(186, "Close") : uiClose.Name = NameOf(uiClose) : uiClose.Margin = New Padding(0, 10, 0, 10)
      uiClose.ForceResize()
      View.Controls.Add(uiClose)
      AddHandler uiClose.Click, AddressOf ViewClose

      CType(View, Form).CancelButton = uiClose

      uiUpload = If(editForm IsNot Nothing, editForm.uiUpload, New BaslerButton)
      uiUpload.Text = ML_String(206, "Upload Data to Device") : uiUpload.Name = NameOf(uiUpload)
      uiUpload.ForceResize()
      View.Controls.Add(uiUpload)
      AddHandler uiUpload.Click, AddressOf Upload_Click
      CType(View, Form).AcceptButton = uiUpload

      MyBase.Initialize(app, viewNameSuffix, viewText)
   End Sub

   ''' <summary>
   ''' Initializes the controller.
   ''' </summary>
   ''' <param name="app"></param>
   ''' <param name="viewNameSuffix">Suffix to append to the base view name.</param>
   ''' <param name="viewText"></param>
   ''' <param name="useSettingGroups">True to get setting groups.</param>
   ''' <param name="viewName">Alternate view name for the settings groups.</param>
   ''' <param name="controllerName">Controller name.  If this is omitted then the name will be the same as viewName.</param>
   ''' <remarks></remarks>
   Public Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String, useSettingGroups As Boolean, viewName As String, controllerName As String)
      MyBase.Initialize(app, viewNameSuffix, viewText, useSettingGroups, viewName, controllerName)

      ' Read the old state before setting True. Read afterwards it would always be True, and
      ' polling would never resume.
      _rtServiceState = app.ServiceManager.PauseRealTimeService
      app.ServiceManager.PauseRealTimeService = True
   End Sub

   ''' <summary>
   ''' Saves edited setting to RTSettings.
   ''' </summary>
   ''' <param name="settingName">SettingName.</param>
   ''' <param name="newData">The new data.</param>
   ''' <remarks>Setting is appended "_edit".  Scaled data is stored as unscaled primary value.</remarks>
   Protected Overrides Sub SaveSetting(settingName As String, newData As String)
      Dim objId As String

      Dim match As SettingNameCollection.SettingName = Nothing
      ' An unknown setting throws before anything is stored, so objId is always set below.
      If App.Dac.SettingNames.TryGetValue(settingName, match) Then
         'Found it.
         objId = match.ObjectId
      Else
         'Not translated because it should not happen (test case only).
         Throw New Exception(String.Format("Setting {0} not found.", settingName))
      End If

      Dim screenObj As ScreenObjectCollection.ScreenObjectItem = App.Dac.ScreenObjects(objId, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings))
      Dim editName As String = String.Format("{0}_edit", settingName)

      Dim dataType As DeviceDataType
      dataType = screenObj.ElementAttribute("").DataType
      Select Case dataType
         ' The first save goes through FormatUtils.UnsetDecimalSeparator and later saves through
         ' SaveNumericSetting. Both must leave a form that GetNumericSetting reads back.
         Case DeviceDataType.ddtFloat, DeviceDataType.ddtSingle
            'If the data is scaled, saving the setting unscaled primary value. In this case, the user input is the scaled 
            'secondary data and needs to be converted to primary. For other data types there is noe need to to convert since
            'they are already stored as primary value.
            If App.Dac.RTSettings.ContainsKey(editName) Then
               App.Dac.RTSettings.SaveNumericSetting(editName, newData)
            Else
               App.Dac.RTSettings.Add(editName, FormatUtils.UnsetDecimalSeparator(newData))
            End If

         Case Else
            If App.Dac.RTSettings.ContainsKey(editName) Then
               App.Dac.RTSettings.SaveSetting(editName, newData)
            Else
               App.Dac.RTSettings.Add(editName, newData)
            End If
      End Select
   End Sub

   Private Sub Upload_Click(sender As Object, e As EventArgs)
      ' Starts as success. Every failure path clears it so the dialog stays open with the edits
      ' kept.
      Dim closeVEdit As Boolean = True

      Try
         If App.IsConnected Then
            'Send values to device makes call to calculate the selected voltage values for the transformer tap
            Dim values As New ArrayList
            Dim keys As New ArrayList

            'Disable the view while other stuff happens.
            View.Enabled = False

            ' Only controls whose "_edit" entry exists, meaning ones SaveSetting has stored, are
            ' sent. values and keys grow together, so their indexes line up.
            For Each ctlKey As Control In View.ControlTable.Items
               Dim currScrObj As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View.Name, ctlKey.Name, View.ViewNameSuffix)
               If Not currScrObj Is Nothing Then
                  'Get the edit control used as a backing store and add its value.
                  Dim settingName As String = $"{currScrObj.SettingName}_edit"
                  If App.Dac.RTSettings.ContainsKey(settingName) Then
                     values.Add(GetSettingValue(settingName, currScrObj.ElementAttribute("").DataType))
                     keys.Add(currScrObj.SettingKey)
                  End If
               End If
            Next

            ' With no edits nothing is sent and the dialog closes as if the upload succeeded.
            If keys.Count > 0 AndAlso Not App.SaveAndSendDataToDevice(values, keys, View, ML_String(1207, "Sending Setting to Device, Please Wait..."), True, False, False, True, True, False) Then
               CustomMessageBoxController.ShowMessage(View, ML_String(533, "An error occur while trying to upload settings"), "", ML_String(534, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
               closeVEdit = False
            End If
         Else
            CustomMessageBoxController.ShowMessage(View, ML_String(1204, "Settings cannot be uploaded because the connection with the device has been lost."), "", ML_String(534, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
            closeVEdit = False
         End If

      Catch ex As Exception
         ' The exception is only logged. The dialog stays open without a message.
         Log.Error(ex)
         closeVEdit = False
      Finally
         'Restore the view.
         View.Enabled = True
         ' Runs after the view is re-enabled, on success only.
         If closeVEdit Then
            CType(View, Form).Close()
         End If
      End Try

   End Sub

   ''' <summary>
   ''' Disposes the view.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Sub ViewClose(sender As Object, e As EventArgs)
      RemoveHandler uiUpload.Click, AddressOf Upload_Click
      RemoveHandler uiClose.Click, AddressOf ViewClose

      CType(View, Form).Close()
   End Sub

   Private Sub EditViewClosing(sender As System.Object, e As EventArgs)
      ' Restore back to original state.
      App.ServiceManager.PauseRealTimeService = _rtServiceState
   End Sub

   ''' <summary>
   ''' Resize view to fit auto-generated controls.
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub BaseEditController_ViewUpdated() Handles MyBase.ViewUpdated
      UpdateScreenDimensions()
   End Sub

   ''' <summary>
   ''' Width is the largest of the title text, the right edges of the other controls and the button
   ''' widths. Height is the lowest bottom edge plus 10, then each button's height and vertical
   ''' margins. For example, bottom 300, Upload 23 high with margins 3+3, Close 23 with 10+10: 310 +
   ''' 29 + 43 = 382.
   ''' </summary>
   Private Sub UpdateScreenDimensions()
      'Determine screen size.
      Dim width As Integer = FormUtils.MeasureTextWidth(View, View.Text)
      Dim height As Integer = 0

      For Each c As Control In View.Controls
         If c.Visible Then
            'Exclude hidden controls.
            If c.Name = "uiUpload" OrElse c.Name = "uiClose" Then
               'upload button controls this width.
               width = Math.Max(width, c.Width)
            Else
               width = Math.Max(width, c.Left + c.Width)
               height = Math.Max(height, c.Top + c.Height)
            End If
         End If
      Next

      'Provide spacing between controls and bottom.
      height += 10

      'Set screen height.
      Dim newHeight As Integer = height

      'Add in upload button and close button.
      For Each buttonName As String In {NameOf(uiUpload), NameOf(uiClose)}
         Dim c As Control = View.ControlTable(buttonName)
         newHeight += c.Height + c.Margin.Top + c.Margin.Bottom
      Next

      CType(View, Form).ClientSize = New Size(width + 20, newHeight)

      'Center the buttons.
      For Each buttonName As String In {NameOf(uiUpload), NameOf(uiClose)}
         Dim c As Control = View.ControlTable(buttonName)
         ' For example, form 400 wide and button 150: left = 200 - 75 = 125. Buttons stack from
         ' the content bottom plus 10, Upload first.
         Dim leftBtm As Integer = CInt((CType(View, Control).Width / 2))
         Dim leftBtn As Integer = CInt((c.Width / 2))
         c.SetBounds(leftBtm - leftBtn, height, 0, 0, BoundsSpecified.Location)
         height += c.Height + c.Margin.Top + c.Margin.Bottom
      Next

      CType(View, Form).AutoScroll = False
   End Sub

   Private Function GetSettingValue(settingName As String, dataType As DeviceDataType) As String
      Dim sValue As String = String.Empty

      'Use BaseSettingsCntl.Dac's RTSetting instead of Application's.
      Dim rts As SettingsCollection = SettingsCollection.Synchronized(App.Dac.RTSettings)
      Select Case dataType
         Case DeviceDataType.ddtFloat, DeviceDataType.ddtSingle
            ' Only called for keys that Upload_Click has already found in RTSettings.
            sValue = rts.GetNumericSetting(settingName, "*EMPTY*")

         Case Else
            sValue = rts.GetSetting(settingName)

      End Select

      Return sValue
   End Function
End Class
