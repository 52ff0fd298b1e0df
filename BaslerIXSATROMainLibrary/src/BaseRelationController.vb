Imports Basler.IXSATRO.DataLibrary

Public MustInherit Class BaseRelationController
    Inherits BaseSettingsController

    ''' <summary>
    ''' Relation values keyed by relation name, as they were when the controls were built. These are
    ''' the divisors of every scale factor.
    ''' </summary>
    Private _initialValues As New SortedList(Of String, Double)
    ''' <summary>
    ''' Relation values as of the last save. It must hold every key of _initialValues, or the lookup
    ''' in UpdateRelationSettingValues throws.
    ''' </summary>
    Private _currentValues As New SortedList(Of String, Double)
    Private _relationDS As New DataSet

    ''' <summary>
    ''' Each member's name is used as a column name, and its ordinal as the column index, so the
    ''' order must match the table's columns. The enum's type name is also used as the table name.
    ''' </summary>
    Private Enum ControlSettingRelations
        ControlSettingRelationID
        ControlRelationName
        AffectedSetting
        SettingDependency
        SettingDependencyValues
    End Enum

    ''' <summary>
    ''' Same rule as above: member order gives column indices, and the type name gives the table
    ''' name.
    ''' </summary>
    Private Enum ControlRelations
        ControlRelationName
        ControlDependencies
    End Enum

    Protected MustOverride Sub UpdateRelationValues(ByVal relationValues As SortedList(Of String, Double))

    Protected Sub New()
        MyBase.New()
    End Sub

#Region "Methods"


    ''' <summary>
    ''' Relations are loaded before the subclass supplies the initial values, so the table is in
    ''' place by the time any comparison runs.
    ''' </summary>
    Private Sub BaseRelationController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        LoadControlRelations()
        UpdateRelationValues(_initialValues)
    End Sub

    ''' <summary>
    ''' The current values are refreshed before the base save handling runs, so later comparisons
    ''' see the values just saved.
    ''' </summary>
    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateRelationValues(_currentValues)
        MyBase.ControlSaved(sender, e)
    End Sub

    ''' <summary>
    ''' Reads a whole table into a DataTable named after the table. It sets the column at
    ''' primaryKeyIndex as the key, which Rows.Find later relies on, and then registers the table in
    ''' _relationDS.
    ''' </summary>
    Private Function CreateDataTable(ByVal db As MainDatabase, ByVal tableName As String, ByVal primaryKeyIndex As Integer) As DataTable
        Dim dbCmdTxt As String = db.ReadAllDataFromTableCommand(tableName)
        Dim dt = New DataTable(tableName)
        dt.Load(db.ReadData(dbCmdTxt))
        dt.PrimaryKey = New DataColumn() {dt.Columns(primaryKeyIndex)}
        _relationDS.Tables.Add(dt)
        Return dt
    End Function

    ' retrieves the ScreenObjectItem linked to the given settName
    Private Function GetScreenObjectItem(ByVal settingName As String) As ScreenObjectCollection.ScreenObjectItem
        Dim objId = App.Dac.SettingNames.Item(settingName).ObjectId
        Return App.Dac.ScreenObjects.Item(objId, App.ActiveCCData)
    End Function

    Private Sub LoadControlRelations()

        ' The parent column is ControlRelations.ControlRelationName and the child column is
        ' ControlSettingRelations.ControlRelationName. DataSet.Relations.Add by default also adds
        ' a unique constraint on the parent column and a foreign key on the child column.
        Using db As New MainDatabase(App.DatabaseFileNamenPath)
            Dim controlRelationsDT = CreateDataTable(db, GetType(ControlRelations).Name, ControlRelations.ControlRelationName)
            Dim controlSettingRelationsDT = CreateDataTable(db, GetType(ControlSettingRelations).Name, ControlSettingRelations.ControlSettingRelationID)

            _relationDS.Relations.Add(controlRelationsDT.Columns(ControlRelations.ControlRelationName), _
                                      controlSettingRelationsDT.Columns(ControlSettingRelations.ControlRelationName))

        End Using
    End Sub

    ' return true or false to cancel the save command 
    ' if this function returns True 
    '   the control data is saved by the caller 
    '   and the overrides which return false are called. 
    ' if this function returns False 
    '   the control data is NOT saved by the caller 
    '   and the overrides which return false will NOT be called. 
    Public Function UpdateRelationSettingValues() As Boolean
        Dim ret = True
        ' With no current values there is nothing to compare, so the method returns True and the
        ' save goes ahead.
        If _currentValues.Count > 0 Then
            Dim changedSettings As New List(Of DevExpress.XtraEditors.Controls.CheckedListBoxItem)

            For Each controlSetting In _initialValues
                If controlSetting.Value <> _currentValues(controlSetting.Key) Then
                    ' A relation whose initial value is zero is skipped. Its scale factor would
                    ' divide by zero.
                    If controlSetting.Value <> 0 Then
                        ' Single quotes in the key are doubled so the filter expression stays
                        ' valid. For example, O'Neil becomes O''Neil.
                        Dim userControlsOnCurrDTab = _relationDS.Tables(GetType(ControlSettingRelations).Name).Select(ControlSettingRelations.ControlRelationName.ToString + " = '" + controlSetting.Key.Replace("'", "''") + "'")
                        For Each currUserControlRow In userControlsOnCurrDTab
                            ' determine linked setting name
                            Dim settName = currUserControlRow(ControlSettingRelations.AffectedSetting).ToString
                            Dim friendlySettName = App.Dac.ScreenObjects.GetUserSettingName(settName)
                            Dim screenObj = GetScreenObjectItem(settName)
                            ' determine if any setting dependencies
                            Dim isUserControlEnabled = False
                            If currUserControlRow(ControlSettingRelations.SettingDependency).ToString <> String.Empty Then
                                ' determine value of dependency setting
                                Dim settNameDpcy = currUserControlRow(ControlSettingRelations.SettingDependency).ToString
                                Dim settValueDpcy = App.GetSettingValue(settNameDpcy)
                                ' The allowed values are a comma-separated list, compared exactly
                                ' with no trimming. For example, "1,3" enables the control when
                                ' the dependency setting reads "3", but "1, 3" would not.
                                Dim settValueAllowed = currUserControlRow(ControlSettingRelations.SettingDependencyValues).ToString.Split(",")
                                ' if it matches then the usercontrol is visible otherwise it is not visible
                                isUserControlEnabled = Array.IndexOf(Of String)(settValueAllowed, settValueDpcy) <> -1
                            Else ' the usercontrol is visible
                                isUserControlEnabled = True
                            End If
                            If isUserControlEnabled Then
                                ' The item's value is the relation row ID, which is later used to
                                ' find the row again by primary key. The description shown to the
                                ' user is the friendly setting name.
                                changedSettings.Add(New DevExpress.XtraEditors.Controls.CheckedListBoxItem(currUserControlRow(ControlSettingRelations.ControlSettingRelationID).ToString, friendlySettName))
                            End If
                        Next
                    End If
                End If
            Next

            If (changedSettings.Count > 0) Then

                Dim isOkToSave As DialogResult

                Using wndAdjust As New SettingChangeDialog()
                wndAdjust.uiSettingsList.Items.AddRange(changedSettings.ToArray)
                ' Every item starts checked. Items the user unchecks keep their old value but
                ' still go through the limit check and the rounding.
                wndAdjust.uiSettingsList.CheckAll()
                isOkToSave = wndAdjust.ShowDialog()

                If (isOkToSave = Windows.Forms.DialogResult.OK) Then
                    ' get all affected settings
                    Dim changedVals = New ArrayList()
                    Dim changedKeys = New ArrayList()

                    Dim limitedSettingsMessage = New Text.StringBuilder()

                    For Each currSetting As DevExpress.XtraEditors.Controls.CheckedListBoxItem In wndAdjust.uiSettingsList.Items
                        Dim changedSettingRow = _relationDS.Tables(GetType(ControlSettingRelations).Name).Rows.Find(currSetting.Value)
                        Dim settName = changedSettingRow(ControlSettingRelations.AffectedSetting).ToString
                        Dim objID = App.GetSettingObjectID(settName)
                        Dim screenObj = App.Dac.ScreenObjects.Item(objID, App.ActiveCCData)
                        Dim configMembership = App.GetConfigurationMembership(settName, screenObj.ElementAttributeName)
                        Dim elementAttri = screenObj.ElementAttributes.Where(Function(attr) attr.ConfigurationMembership = configMembership).FirstOrDefault

                        ' get setting value and current unit
                        Dim settingValue As Double = 0
                        Dim modPointValue As Double = 0
                        Dim convertedValue As Double = 0
                        Dim multiplier As Double = 1
                        settingValue = App.GetSettingValue(settName)
                        multiplier = elementAttri.Unit.GetMultiplier

                        ' adjust setting as required
                        If currSetting.CheckState = CheckState.Checked Then
                            ' The new value is the setting value times the ratio of current to
                            ' initial relation value. For example, an initial value of 100, a
                            ' current value of 150 and a setting of 20 give a factor of 1.5 and a
                            ' new value of 30.
                            Dim iniRelationValue As Double = _initialValues.Item(changedSettingRow(ControlSettingRelations.ControlRelationName).ToString)
                            Dim currRelationValue As Double = _currentValues.Item(changedSettingRow(ControlSettingRelations.ControlRelationName).ToString)
                            Dim factor As Double = currRelationValue / iniRelationValue
                            modPointValue = settingValue * factor
                        Else
                            modPointValue = settingValue
                        End If

                        ' verify limits
                        If modPointValue < elementAttri.Minimum.Value Then
                            modPointValue = elementAttri.Minimum.Value
                            Dim limitVal = Utilities.FormatUtils.Format(modPointValue / multiplier, elementAttri.NumFormat, "0")
                            limitedSettingsMessage.AppendLine(String.Format(MLString.ml_string(5003, "{0} has been limited to its Minimum value of {1}"), currSetting.Description, limitVal))
                        ElseIf modPointValue > elementAttri.Maximum.Value Then
                            modPointValue = elementAttri.Maximum.Value
                            Dim limitVal = Utilities.FormatUtils.Format(modPointValue / multiplier, elementAttri.NumFormat, "0")
                            limitedSettingsMessage.AppendLine(String.Format(MLString.ml_string(5004, "{0} has been limited to its Maximum value of {1}"), currSetting.Description, limitVal))
                        End If

                        ' convert Mod Point to Units
                        convertedValue = Utilities.FormatUtils.Format(modPointValue / multiplier, elementAttri.NumFormat, "0")
                        ' convert Units to Mod Point
                        convertedValue = convertedValue * multiplier

                        ' changedVals and changedKeys are filled in step, so index i of one
                        ' matches index i of the other.
                        changedVals.Add(Utilities.FormatUtils.UnsetDecimalSeparator(convertedValue.ToString))
                        changedKeys.Add(App.GetSettingKey(settName))
                    Next

                    If limitedSettingsMessage.Length > 0 Then
                        Dim msg = MLString.ml_string(5005, "The following settings will be limited to their Minimum or Maximum value.  Please verify these settings are still acceptable.")
                        Dim cap = MLString.ml_string(5006, "Setting warnings")
                        ' If the user cancels the limit warning, the method returns False and
                        ' nothing is saved.
                        Dim limitRes = Utilities.CustomMessageBoxController.ShowMessage(msg, limitedSettingsMessage.ToString, cap, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, False, True)
                        If limitRes <> Windows.Forms.DialogResult.OK Then
                            Return False
                        End If
                    End If

                    ' save settings
                    SaveAndSendDataToDevice(changedVals, changedKeys, True, False)
                    Return True
                Else
                    ' If the checklist dialog is closed with anything other than OK, the method
                    ' returns False and the caller does not save.
                    Return False
                End If
                End Using

            End If
        End If
        ' This is reached only when there were no current values, or when no related setting was
        ' affected. Both cases allow the save.
        Return ret
    End Function

#End Region

End Class
