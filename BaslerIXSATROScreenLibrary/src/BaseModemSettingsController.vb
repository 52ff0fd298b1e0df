' Drives the modem settings screen, enabling the phone, pager and timing controls by modem mode.
' It shows dial-out conditions as a checked list whose boxes mirror bits in one or more device
' settings. On each ControlsUpdated it reloads the condition object ids, builds a bit-to-label
' table from each screen object's combo data, reads the setting bytes to set the check states, and
' sizes and places the list. Checking an item toggles its bit and sends each object's four bytes
' as an unsigned integer string. If saving fails, the check is undone.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

#Region "BaseModemSettingsController"
Public Class BaseModemSettingsController
   Inherits BaseSettingsController

#Region "Declarations"

   ''' <summary>
   ''' Pairs a dial-out label with its absolute bit number across all condition objects, counting 32
   ''' bits per object id.
   ''' </summary>
   Structure BitMaskItem
      Public Bit As Integer
      Public Value As String
   End Structure

   Dim _view As ModemSettingsView
   Private _modem As IModem
   Private _dialoutConditions() As BitMaskItem
   ''' <summary>
   ''' This is set True in the constructor, and SaveListBox checks it before any bit is toggled and
   ''' sent.
   ''' </summary>
   Private _isToSave As Boolean
   Private _dialoutObjIds() As String

   Private Const EMPTY_PAGER_ID As String = "0"
   Private Const EMPTY_PHONE_NUM As String = "0"

   Public Sub New()
      MyBase.New()
      _isToSave = True
   End Sub

   Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, _
                                      ByVal viewText As String)
      _view = CType(View, ModemSettingsView)
      _modem = CType(app, IModem)
      MyBase.Initialize(app, viewNameSuffix, viewText)
      _view.uiTitle.Text = viewText
   End Sub

   ''' <summary>
   ''' Despite its name, this receives ItemCheckEventArgs, so SaveListBox can revert the pending
   ''' check state.
   ''' </summary>
   Public Sub uiDialoutList_SelectedIndexChanged(ByVal e As System.Windows.Forms.ItemCheckEventArgs)
      SaveListBox(e)
   End Sub

#End Region

#Region "Events"
   '**************************************************************************************
   ' This event handle the leave event of the control.
   '**************************************************************************************
   Protected Overrides Sub ControlValidating(ByVal sender As Object, ByVal e As ValidatingEventArgs)
      Dim ctrl As Control = CType(sender, Control)
      ' When the control validates, a blank or single-space phone number or pager id is replaced
      ' with "0".
      If ctrl.Name.Contains("uiPhoneNum") OrElse ctrl.Name.Contains("uiPagerId") Then
         If ctrl.Text = "" Or ctrl.Text = " " Then
            ctrl.Text = EMPTY_PHONE_NUM
         End If
      End If
   End Sub

#End Region

#Region "Controls' Functions"
   Private Sub CheckModemMode()
      Dim bEnabled As Boolean

      With _view
         Select Case _modem.Modem
            Case IModem.ModemModes.N
               bEnabled = False
            Case IModem.ModemModes.M, IModem.ModemModes.I
               bEnabled = True

         End Select

         'The Enable/Disable of all these controls will be base on the modem option selected (M, I or N) 
         .uiPhoneNum1.Enabled = bEnabled
         .uiPhoneNum2.Enabled = bEnabled
         .uiPhoneNum3.Enabled = bEnabled
         .uiPhoneNum4.Enabled = bEnabled
         .uiPagerId1.Enabled = bEnabled
         .uiPagerId2.Enabled = bEnabled
         .uiPagerId3.Enabled = bEnabled
         .uiPagerId4.Enabled = bEnabled
         .uiRingsToAnswer.Enabled = bEnabled
         .uiModemOfflnDly.Enabled = bEnabled
         .uiDialoutTmDly.Enabled = bEnabled
         .uiPagerBfrLmt.Enabled = bEnabled
         .uiPagerComDataFmt.Enabled = bEnabled
         .uiDialoutList.Enabled = bEnabled
         .uiDialOutLbl.Enabled = bEnabled

      End With
   End Sub

   Private Sub AddDialoutConditions(ByRef list() As BitMaskItem)
      Dim i As Integer = 0
      ' There are thirty-two slots per object id. Slots that no combo entry fills keep a Nothing
      ' Value and are skipped by UpdateListBox.
      Dim tempList(32 * _dialoutObjIds.Length - 1) As BitMaskItem

      For i = 0 To _dialoutObjIds.Length - 1
         AddDialoutConditionsHelper(tempList, _dialoutObjIds(i), 32 * i)
      Next
      list = tempList
   End Sub

   Private Sub AddDialoutConditionsHelper(ByRef list() As BitMaskItem, ByVal objId As String, ByVal startIndex As Integer)
      Dim screenObjItem As ScreenObjectCollection.ScreenObjectItem
      screenObjItem = App.Dac.ScreenObjects(objId, App.ActiveCCData)

      Dim dipArrays() As String
      Dim valArrays() As String

      ' Program data holds the labels and device data holds the bit numbers, as parallel
      ' comma-separated lists: entry idx of one pairs with entry idx of the other.
      dipArrays = screenObjItem.RawComboProgramData.Split(CChar(","))
      valArrays = screenObjItem.RawComboDeviceData.Split(CChar(","))

      For idx As Integer = dipArrays.Length - 1 To 0 Step -1
         Dim newItem As New BitMaskItem
         ' Bit is absolute across objects, while the slot counts down within the object's block.
         ' For the second object (startIndex 32) and device value 5, Bit is 37 and the item lands
         ' at index 58, so higher bits are listed first.
         newItem.Bit = (CInt(valArrays(idx)) + startIndex)
         newItem.Value = dipArrays(idx).Trim

         list(31 - CInt(valArrays(idx)) + startIndex) = newItem
      Next
   End Sub
#End Region

#Region "List"
   Private Delegate Sub AutoScrollPositionDelegate(ByVal p As Point)

#Region "Controls"
   ' Add events and functions for controls that should not be auto generated by IXSATRO
   Private Sub UpdateListBox()
      Try
         'Since the list changed, clear the items
         _view.uiDialoutList.Items.Clear()

         Dim dialoutList As New ArrayList

         'convert all data to bytes
         Dim dialoutBytes() As Byte = {}
         Dim objId As String

         ' Settings are appended in _dialoutObjIds order, the same order SaveListBox uses when it
         ' slices the bytes back out per key.
         For Each objId In _dialoutObjIds
            dialoutBytes = AppendDataToByteArray(objId, dialoutBytes)
         Next

         For Each item As BitMaskItem In _dialoutConditions
            If item.Value IsNot Nothing Then
               ' Each item's check state is read from its absolute Bit in the combined bytes, with
               ' bit zero at the right.
               Dim bitValue As Boolean = BinaryUtils.GetBitFromByteArray(dialoutBytes, item.Bit, BinaryUtils.BitOrderingEnum.BitZeroRight)
               _view.uiDialoutList.Items.Add(item.Value, bitValue)
            End If
         Next
      Catch ex As Exception
         Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
      End Try
   End Sub

   Private Sub SaveListBox(ByVal e As ItemCheckEventArgs)
      Try
         If _isToSave AndAlso ViewActive Then
            Dim dialoutList As New ArrayList

            'convert all data to bytes
            Dim dialoutBytes() As Byte = {}
            Dim mbatString As String

            For Each mbatString In _dialoutObjIds
               dialoutBytes = AppendDataToByteArray(mbatString, dialoutBytes)
            Next

            'Find the bit that corresponds to the selected item.
            'In order to set the bit properly, we need to know what the
            'item is before the user selected it.
            Dim selectedBit As BitMaskItem = Nothing
            ' The item is matched by label text, so labels are expected to be unique across all
            ' condition objects; the first match wins.
            For i As Integer = 0 To _dialoutConditions.Length - 1
               selectedBit = _dialoutConditions(i)
               If selectedBit.Value = _view.uiDialoutList.SelectedItem.ToString() Then
                  Exit For
               End If
            Next

            'Toggle the bit.  We can expect that the first call to this toggle will
            'set the bit to 1.  The second call will set it to 0 and so on.
            dialoutBytes = BinaryUtils.ToggleBitInByteArray(dialoutBytes, selectedBit.Bit, BinaryUtils.BitOrderingEnum.BitZeroRight)

            Dim values As New ArrayList
            Dim keys As New ArrayList

            'add each item to the result array according to their bit index
            For i As Integer = 0 To _dialoutObjIds.Length - 1
               ' The 32 bits of each object id are taken back as the four bytes at offset 4*i and
               ' paired with the modem key at the same index.
               AddByteInformationToArrayList(dialoutBytes, values, 4 * i)
               keys.Add(_modem.ModemDialOutConditionKeys(i))
            Next

            If SaveAndSendDataToDevice(values, keys, True, False) = False Then
               ' A failed save restores the pending check state, so the list keeps showing the
               ' previous value.
               e.NewValue = e.CurrentValue
            End If
         End If
      Catch ex As Exception
         Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
      End Try
   End Sub

   Private Sub AddByteInformationToArrayList(ByVal bytesArray() As Byte, ByVal values As ArrayList, ByVal startIndex As Integer)
      Dim num As String = Me.GetUInt32ValueFromByteArray(bytesArray, startIndex)
      values.Add(num)
   End Sub

#End Region

#Region "Functions"
   Private Function GetUInt32ValueFromByteArray(ByVal bytesArray() As Byte, ByVal byteStartIndex As Integer) As String
      ' Copies four bytes from byteStartIndex and reverses their order before conversion;
      ' Array.Copy throws if fewer than four bytes remain.
      Dim result(3) As Byte
      Array.Copy(bytesArray, byteStartIndex, result, 0, 4)
      Array.Reverse(result)
      Dim value As String = BinaryUtils.ByteArrayToUInt32(result).ToString()
      Return value
   End Function

   Private Function AppendDataToByteArray(ByVal objId As String, ByVal byteArray() As Byte) As Byte()
      Dim settingName, settingValue As String
      ' The setting name comes from the screen object for the active CC data. Its current value
      ' text is converted to bytes as a decimal value before being appended.
      settingName = App.Dac.ScreenObjects(objId, App.ActiveCCData).SettingName
      settingValue = App.GetSettingValue(settingName)

      Dim bytes() As Byte = Utilities.BinaryUtils.ConvertAsciiToByteArray(settingValue, DeviceDataType.DEC, True)
      Utilities.BinaryUtils.AppendDataToByteArray(bytes, byteArray)

      Return byteArray
   End Function
#End Region

#End Region

#Region "Enter Event"
   Public Sub uiDialoutList_Enter()
      Dim d As New AutoScrollPositionDelegate(AddressOf SetAutoScrollPosition)

      'The delegate invoked on the view is run through the message queue,
      'so it doesn't happen until after the focus is returned to the view.
      'This keeps the scroll position consistent.
      _view.BeginInvoke(d, New Object() {_view.AutoScrollPosition})
   End Sub

   Private Sub SetAutoScrollPosition(ByVal p As Point)
      ' AutoScrollPosition reads back negative offsets but must be set with positive ones, so the
      ' captured point is made absolute first.
      p.X = Math.Abs(p.X)
      p.Y = Math.Abs(p.Y)
      _view.AutoScrollPosition = p
   End Sub

   Private Sub ResizeListBox()
      Dim itemHeight As Integer = _view.uiDialoutList.ItemHeight + 1
      Dim itemCount As Integer = _view.uiDialoutList.Items.Count
      ' The height allows one extra row beyond the items. With 13-pixel items each row takes 14,
      ' so 10 items make the list 154 pixels tall, and IntegralHeight then trims it to whole rows.
      Dim listHeight As Integer = itemCount * itemHeight + itemHeight
      _view.uiDialoutList.Height = listHeight
      _view.uiDialoutList.IntegralHeight = True
   End Sub

#End Region

#Region "Web Controller Stuff"
   '**************************************************************************************
   ' Event raised when the controller Controls are updated.
   '**************************************************************************************
   Private Sub ModemSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
      CheckModemMode()

      ' Initialize list box for Dialout
      _dialoutObjIds = _modem.ModemDialOutConditionIds
      Me.AddDialoutConditions(_dialoutConditions)
      UpdateListBox()
      ResizeListBox()
      _view.uiDialoutList.SelectedIndex = 0

      If _view.ContainerSizeChanged Then
         ' The label and list are placed 16 pixels right of uiPanel1, and the flag is then cleared
         ' so this runs once per size change.
         _view.uiDialOutLbl.Left = _view.uiPanel1.Left + _view.uiPanel1.Width + 16
         _view.uiDialoutList.Left = _view.uiPanel1.Left + _view.uiPanel1.Width + 16

         _view.ContainerSizeChanged = False
      End If
   End Sub

#End Region

End Class
#End Region
