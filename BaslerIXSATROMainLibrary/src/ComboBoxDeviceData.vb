''' <summary>
''' Pulls values and tool tip information from the DAC file for a specific combo-box. The programmer must assign them
''' in the best possible order in the DAC files: Minima, maxima, incremental steps. This class will assign the values AS IS to the combo-box.
''' </summary>
Public Class ComboBoxDeviceData
    ''' <summary>
    ''' Vals and Descriptions are parallel arrays: entry i of one belongs to entry i of the
    ''' other.
    ''' </summary>
    Public Vals() As String
    Public Descriptions() As String
    Public CurrentDescription As String
    Public CurrentValue As String
    ''' <summary>
    ''' This stays -1 when the device value matches no entry. In that case CurrentDescription
    ''' stays Nothing and CurrentValue keeps the raw device value.
    ''' </summary>
    Public CurrentIdx As Integer = -1

    Private _bc As BaseController
    Private _ctrlname As String
    Private _devSetting As Boolean

    ''' <summary>
    ''' Given a liniarly built min max incremental settings build the combo box data properly.
    ''' The min max and increment must be the first three settings and the rest ordered
    ''' </summary>
    ''' <param name="bc">The controller of the View that holds the combo-box</param>
    ''' <param name="ctrlname">The name of the combo-box control as built in the View</param>
    ''' <param name="DeviceSetting">If True, the setting is a device setting otheriwse global</param>
    Public Sub New(ByVal bc As BaseController, ByVal ctrlname As String, Optional ByVal DeviceSetting As Boolean = True)
        _bc = bc
        _ctrlname = ctrlname
        _devSetting = DeviceSetting

        'Pull the values and descriptions
        Descriptions = _bc.GetComboBoxProgramData(_ctrlname)
        Vals = _bc.GetComboBoxDeviceData(_ctrlname)
        CurrentValue = _bc.GetSettingValueFromDevice(_bc.View.Name, _ctrlname, True, _bc.View.ViewNameSuffix)

        'Iterate and try to find the current value
        For i As Integer = 0 To Vals.Length - 1
            ' Only the list entry is trimmed, not the device value. On a match, the untrimmed
            ' entry replaces CurrentValue so it matches what Save sends.
            If CurrentValue = Vals(i).Trim Then
                CurrentDescription = Descriptions(i)
                CurrentValue = Vals(i)
                CurrentIdx = i
                Exit Sub
            End If
        Next
    End Sub


    ''' <summary>
    ''' Save the current setting to memory and device given the description of the setting.
    ''' </summary>
    ''' <param name="desc"></param>
    Public Sub Save(ByVal desc As String)
        For i As Integer = 0 To Descriptions.Length - 1
            ' The first trimmed description that matches wins. An unknown description saves
            ' nothing and leaves the Current fields unchanged.
            If desc = Descriptions(i).Trim Then
                If _devSetting Then
                    _bc.SaveSettingValueToDevice(_bc.View.Name, _ctrlname, Vals(i), _bc.View.ViewNameSuffix, True, False)
                Else
                    _bc.SaveSettingValueToMemory(_bc.View.Name, _ctrlname, Vals(i), _bc.View.ViewNameSuffix)
                End If

                CurrentIdx = i
                CurrentDescription = desc
                CurrentValue = Vals(i)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Destroys data structure
    ''' </summary>
    Public Sub Destroy()
        Try
            ' Array.Clear empties the entries but keeps the arrays. If either array is
            ' Nothing, the exception is swallowed and the later steps, including releasing
            ' _bc, are skipped.
            Array.Clear(Vals, Vals.GetLowerBound(0), Vals.Length)
            Array.Clear(Descriptions, Descriptions.GetLowerBound(0), Descriptions.Length)
            _bc = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
