' Shows the modem dial-out conditions as a checked list and writes each tick or untick back to the
' device. Each dial-out object id holds a 32-bit setting value. UpdateDialOutConditions builds a
' bit-to-label table from the objects' combo data and fills the list from the current bits, with a
' loading flag that keeps ItemCheck from saving meanwhile. On a check, SaveListBox rebuilds the
' bytes, toggles the matching bit, splits them back into one decimal value per key and saves them,
' and a failed save reverts the check.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class ModemSettingsController
    Inherits BaseSettingsController

    Private WithEvents _dialoutListControl As BaslerCheckedListBox
    Private _dialoutConditions() As BitMaskItem
    Private _dialoutObjIds() As String
    Private _isDialoutListLoading As Boolean = False
    Private _modem As IModem

    ''' <summary>
    ''' _modem is set before the base initialization runs; the implicit conversion requires app to
    ''' implement IModem.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _modem = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub ControlValidating(sender As Object, e As ValidatingEventArgs)
        Dim ctrl = CType(sender, Windows.Forms.Control)
        ' Only controls whose names start with Phone or Pager are touched, and a blank or
        ' whitespace-only entry becomes 0 rather than an empty value.
        If ctrl.Name.StartsWith("Phone") OrElse ctrl.Name.StartsWith("Pager") Then
            If ctrl.Text.Trim = String.Empty Then
                ctrl.Text = "0"
            End If
        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return _modem.Modem = IModem.ModemModes.N OrElse _modem.Modem = IModem.ModemModes.X
    End Function

    Private Sub DialoutListControl_ItemCheck(sender As Object, e As Windows.Forms.ItemCheckEventArgs) Handles _dialoutListControl.ItemCheck
        If Not _isDialoutListLoading Then               'we don't want to try saving while filling in items
            If Not SaveListBox() Then
                ' Setting NewValue back to CurrentValue cancels the change, so after a failed save
                ' the list still shows the bits the device holds.
                e.NewValue = e.CurrentValue   'undo what the user tried to do
            End If
        End If
    End Sub

    Private Sub ModemSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' The list box is found by its generated control name, and its ItemCheck events reach the
        ' handler only once this WithEvents field is assigned.
        _dialoutListControl = CType(View.ControlTable.Item("DialoutConditions"), BaslerCheckedListBox)
    End Sub

    'this is here to set disabled/enabled states
    Private Sub ModemSettingsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateDialOutConditions()
    End Sub

    Private Sub AddByteInformationToArrayList(bytesArray As Byte(), values As ArrayList, startIndex As Integer)
        'get the decimal (string) representation of the number
        Dim num = GetUInt32ValueFromByteArray(bytesArray, startIndex)
        values.Add(num)     'add the string representation to the values in order to save
    End Sub

    Private Sub AddDialoutConditions(ByRef list() As BitMaskItem)
        ' Allocates 32 slots per object id, one for each bit of its value; a slot with no combo
        ' entry keeps a Nothing Value and is skipped when the list is filled.
        Dim big(32 * _dialoutObjIds.Length() - 1) As BitMaskItem
        For i As Integer = 0 To _dialoutObjIds.Length() - 1
            AddDialoutConditionsHelper(big, _dialoutObjIds(i), 32 * i)
        Next
        list = big
    End Sub

    Private Sub AddDialoutConditionsHelper(ByRef list() As BitMaskItem, ByVal objId As String, ByVal startIndex As Integer)
        Dim screenObject = App.Dac.ScreenObjects(objId, App.ActiveCCData)
        Dim val() As String = screenObject.ComboProgramData()
        Dim col() As String = screenObject.ComboDeviceData()
        For i = val.Length() - 1 To 0 Step -1         'go in reverse since the start bit is higher and push down to 0
            Dim item As New BitMaskItem
            'these values go in reverse.  The high value goes in close to 0
            item.Bit = CInt(col(i)) + startIndex
            item.Value = val(i).Trim()
            ' For device bit 0 on the second object (startIndex 32), Bit is 32 and the slot is 31
            ' - 0 + 32 = 63, so each block lists its highest bit first.
            list(31 - CInt(col(i)) + startIndex) = item
        Next
    End Sub

    Private Function AppendDataToByteArray(objId As String, ByVal byteArray As Byte()) As Byte()
        Dim dataName = App.Dac.ScreenObjects(objId, App.ActiveCCData).SettingName
        BinaryUtils.AppendDataToByteArray(BinaryUtils.ConvertAsciiToByteArray(
                App.GetSettingValue(dataName), DeviceDataType.Long), byteArray)
        Return byteArray
    End Function

    Private Function GetUInt32ValueFromByteArray(bytesArray As Byte(), byteStartIndex As Integer) As String

        Dim bytes As Byte() = New Byte(3) {}
        ' Takes the four bytes at byteStartIndex and reverses their order before BinaryUtils
        ' converts them, giving the value of the object whose bytes were appended at that offset.
        Array.Copy(bytesArray, byteStartIndex, bytes, 0, 4)
        Array.Reverse(bytes)

        Return (BinaryUtils.ByteArrayToUInt32(bytes)).ToString
    End Function

    Private Function SaveListBox() As Boolean
        Try
            Dim values As New ArrayList
            ' Starts empty, and each object's current setting is appended as a Long; the later
            ' split at 4 * i expects four bytes per object.
            Dim byteArray(-1) As Byte

            For Each row In _dialoutObjIds
                byteArray = AppendDataToByteArray(row, byteArray)
            Next

            Dim changedItem As New BitMaskItem    'changedItem
            ' The changed item is found by matching the list box's selected text against the
            ' condition labels, and the first match wins.
            For i = 0 To _dialoutConditions.Length() - 1
                changedItem = _dialoutConditions(i)
                If changedItem.Value = _dialoutListControl.SelectedItem.ToString Then
                    Exit For
                End If
            Next

            ' Only the bit of the changed condition is flipped, and every other bit is saved again
            ' with its current value.
            byteArray = BinaryUtils.ToggleBitInByteArray(byteArray, changedItem.Bit)

            Dim val As New ArrayList
            Dim temp As New ArrayList
            For i = 0 To _dialoutObjIds.Length() - 1
                AddByteInformationToArrayList(byteArray, val, 4 * i)
                ' Values and keys are paired by index, so ModemDialOutConditionKeys must be in the
                ' same order as ModemDialOutConditionIds.
                temp.Add(_modem.ModemDialOutConditionKeys(i))
            Next

            ' This result decides whether ItemCheck keeps or reverts the user's change, and an
            ' exception is logged and also yields False.
            Return SaveAndSendDataToDevice(val, temp)

        Catch ex As Exception
            Log.Error(ex)
        End Try
        Return False

    End Function

    Private Sub UpdateDialOutConditions()
        ' The flag stays set while the list is cleared and refilled, so any ItemCheck raised
        ' during filling does not save.
        _isDialoutListLoading = True
        _dialoutObjIds = _modem.ModemDialOutConditionIds
        AddDialoutConditions(_dialoutConditions)
        UpdateListBox()
        _isDialoutListLoading = False
    End Sub

    Private Sub UpdateListBox()
        Try
            _dialoutListControl.Items.Clear()
            'get the byte array from the data
            Dim values As New ArrayList
            Dim byteArray(-1) As Byte

            For Each row In _dialoutObjIds
                byteArray = AppendDataToByteArray(row, byteArray)
            Next
            For Each row In _dialoutConditions
                If row.Value IsNot Nothing Then
                    ' The checked state is read from the same Bit index that SaveListBox toggles.
                    Dim isChecked = BinaryUtils.GetBitFromByteArray(byteArray, row.Bit)
                    If isChecked Then
                        System.Console.WriteLine()
                    End If
                    _dialoutListControl.Items.Add(row.Value, isChecked)
                End If
            Next
        Catch e As Exception
            Log.Error(e)
        End Try

    End Sub


    ''' <summary>
    '''  Struct used to store bit mask items
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure BitMaskItem
        Public Bit As Integer
        Public Value As String
    End Structure

End Class
