' Builds and shows a modal dialog that compares two device settings files side by side and lets
' the user filter, inspect and print the result. Initialize drives the whole flow. It narrows each
' file to the settings reachable through the app's screen objects and alarm or target grids, and
' builds extra communication rows for DNP and Modbus apps. It then pairs items by name and appends
' each pair to one shared result list, with logic compared last when it is enabled. RefreshFilter,
' the print handler and the focus handler work only from that list and the view's tree, so they
' depend on Initialize having run first.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

Public Class SettingsCompareController
    ''' <summary>
    ''' One row of the compare grid. LeftSetting and RightSetting hold display text such as "Name =
    ''' value", or an empty string for the side that lacks the item. Sign is EQUALS_SIGN,
    ''' NOT_EQUALS_SIGN or an empty string for a one-sided row, and RefreshFilter counts and filters
    ''' on those three values.
    ''' </summary>
    Public Structure SettingComparison

        ''' <summary> SettingComparison Constructor </summary>
        Sub New(leftSetting As String, rightSetting As String, sign As String, type As SettingType)
            Me.LeftSetting = leftSetting
            Me.RightSetting = rightSetting
            Me.Sign = sign
            Me.Type = type
        End Sub

#Region "Properties"
        ''' <summary> Gets or sets the LeftSetting </summary>
        Public Property LeftSetting() As String

        ''' <summary> Gets or sets the RightSetting </summary>
        Public Property RightSetting() As String

        ''' <summary> Gets or sets the Sign </summary>
        Public Property Sign() As String

        ''' <summary> Gets or sets the Type </summary>
        Public Property Type() As SettingType
#End Region
    End Structure

#Region "Enums"
    ''' <summary>
    ''' Row category. RefreshFilter writes the member name from ToString into the grid filter text,
    ''' so these names must match the Type text seen by that filter. Setting is bracketed because it
    ''' is a keyword, and its ToString is plain Setting.
    ''' </summary>
    Public Enum SettingType
        [Setting]
        Logic
        Communication
    End Enum

#End Region

#Region "Constants"
    ''' <summary>
    ''' Sign for matching rows. CompareSettings uses the same literal "=", and the grid filter
    ''' excludes this sign when only differences are shown.
    ''' </summary>
    Public Const EQUALS_SIGN As String = "="
    ''' <summary>
    ''' Sign for differing rows. RefreshFilter counts differences by this exact character.
    ''' </summary>
    Public Const NOT_EQUALS_SIGN As String = "≠"
    ''' <summary>
    ''' Key of the style number setting. CreateSettingsCompareList falls back to the app's style
    ''' number when a file lacks this key, while CreateCommunicationSettingsCompareList reads it
    ''' with no fallback.
    ''' </summary>
    Public Const STYLE_NUMBER_SETTING_NAME As String = "StyleNumber.StyleNumber"
#End Region

#Region "Private Variables"
    ''' <summary>
    ''' Set by Initialize and used by every comparison helper for screen objects, CC checks and
    ''' app-specific rules.
    ''' </summary>
    Private _app As IApplication
    Private _view As SettingsCompareView
    ''' <summary>
    ''' Overwritten by the caller's files in Initialize. CompareLogic later reads LogicData from
    ''' these two fields.
    ''' </summary>
    Private _leftSettingsFile As New SettingsFileData
    Private _rightSettingsFile As New SettingsFileData
    ''' <summary>
    ''' Shared accumulator: CompareSettings and CompareLogic append to it, Initialize binds it to
    ''' the grid, and RefreshFilter counts from it. CompareSettings sets it to Nothing on any
    ''' exception, and Initialize treats that as a failed compare.
    ''' </summary>
    Private _comparisonResults As New List(Of SettingComparison)
#End Region

#Region "Initialize"
    ''' <summary> Initializes this controller </summary>
    Public Sub Initialize(leftSettingsFile As SettingsFileData, rightSettingsFile As SettingsFileData, leftTitle As String, rightTitle As String,
                          owner As ContainerControl, isLogicEnabled As Boolean, app As IApplication)
        ' Runs the whole compare and then blocks in ShowDialog until the user closes the window,
        ' so the handlers below act on this view only during that call. Setting rows are appended
        ' before communication rows, and logic rows come last. The display order is set later by
        ' sorting on Sign.
        Dim leftListSettings As SettingsCollection
        Dim leftListComSettings As SettingsCollection
        Dim rightListSettings As SettingsCollection
        Dim rightListComSettings As SettingsCollection
        ' Filled through ByRef by CreateSettingsCompareList from each file's AppVersionList. They
        ' are then passed to CompareSettings, so each side's screen objects and list mappings are
        ' resolved with that file's own CC.
        Dim leftCC As DeviceCCData = Nothing
        Dim rightCC As DeviceCCData = Nothing

        _app = app
        ' A new view is made on each call. uiClose_Click sets it to Nothing, so the other handlers
        ' rely on the dialog still being open.
        _view = New SettingsCompareView
        With _view
            .Initialize(Me)

            'Store parameters in member variables
            _leftSettingsFile = leftSettingsFile
            _rightSettingsFile = rightSettingsFile

            'Set the column names in the view
            .uiLeftColumn.Caption = leftTitle
            .uiRightColumn.Caption = rightTitle

            'Read in Settings from the File
            leftListSettings = CreateSettingsCompareList(leftSettingsFile.Settings, leftCC)
            rightListSettings = CreateSettingsCompareList(rightSettingsFile.Settings, rightCC)
            leftListComSettings = CreateCommunicationSettingsCompareList(leftSettingsFile.Settings)
            rightListComSettings = CreateCommunicationSettingsCompareList(rightSettingsFile.Settings)

            'Compare Left and Right Settings from the File
            CompareSettings(leftListSettings, rightListSettings, SettingType.Setting, leftCC, rightCC)
            CompareSettings(leftListComSettings, rightListComSettings, SettingType.Communication, leftCC, rightCC)

            ' The communication radio buttons are enabled only for DNP or Modbus apps. This
            ' matches the only case in which CreateCommunicationSettingsCompareList returns any
            ' rows.
            If TypeOf _app Is IDnpApp OrElse
                    TypeOf _app Is IModbusMappingApp Then
                _view.uiShowAllDnp.Enabled = True
                _view.uiShowDnpDiffs.Enabled = True
            End If

            'if the Compare failed return
            If _comparisonResults Is Nothing Then
                Exit Sub
            End If

            'If Logic is enabled from the settingslist then compare logic
            If isLogicEnabled Then
                ' CompareLogic appends Logic rows to the same list, so it has to run before the
                ' list is bound to the grid.
                CompareLogic(_leftSettingsFile.LogicData, _rightSettingsFile.LogicData)
            Else
                ' Without logic, the logic radio buttons are hidden, so RefreshFilter cannot pick
                ' the Logic type.
                .uiShowAllLogic.Visible = False
                .uiShowLogicDiffs.Visible = False
            End If

            'Switch radiobutton to only show differences
            .uiShowSettingsDiffs.Checked = True

            'Display Left and Right Settings Files
            _view.uiSettingsList.DataSource = _
                _comparisonResults.OrderByDescending(Function(itm) itm.Sign).ToArray
            ' Rows were bound sorted descending on Sign. One-sided rows, which have an empty sign,
            ' end up after all compared rows because an empty string sorts before any non-empty
            ' one.
            .ShowDialog(owner)

        End With
    End Sub
#End Region

#Region "Controls"
    ''' <summary>
    ''' Rebuilds the grid filter and the three count labels from the radio buttons and the
    ''' include-missing box. For example, logic differences with missing rows hidden gives
    ''' [Type]='Logic' AND [Sign]&lt;&gt;'=' AND [Sign]&lt;&gt;''. The counts come from the whole
    ''' result list for the chosen type, not from the filtered grid, so the missing check box never
    ''' changes them.
    ''' </summary>
    Public Sub RefreshFilter()
        ' If no radio button is checked, type keeps its default value, Setting, which is the first
        ' enum member.
        Dim type As SettingType
        Dim strFilter As New Text.StringBuilder
        Dim showDiffs As Boolean = False
        Dim total As Integer
        Dim differences As Integer
        Dim missing As Integer
        Dim totalText As String = MLString.ml_string(4856, "Total")
        Dim differencesText As String = MLString.ml_string(4857, "Differences")
        Dim missingText As String = MLString.ml_string(4858, "Missing")

        'Set the UI filter for the selected display
        'The important thing to model from here is the format
        'for the text string UI Filter as seen below:
        '  ([Type]='Logic' AND [Sign]<>'=')
        If _view.uiShowAllSettings.Checked Then
            type = SettingType.Setting
        ElseIf _view.uiShowSettingsDiffs.Checked Then
            type = SettingType.Setting
            showDiffs = True
        ElseIf _view.uiShowAllLogic.Checked Then
            type = SettingType.Logic
        ElseIf _view.uiShowLogicDiffs.Checked Then
            type = SettingType.Logic
            showDiffs = True
        ElseIf _view.uiShowAllDnp.Checked Then
            type = SettingType.Communication
        ElseIf _view.uiShowDnpDiffs.Checked Then
            type = SettingType.Communication
            showDiffs = True
        End If

        'Filter by type
        strFilter.Append(String.Format("[Type]='{0}'", type.ToString))

        'Create Difference Filter
        If showDiffs Then
            strFilter.Append(" AND [Sign]<>'" & SettingsCompareController.EQUALS_SIGN & "'")
        End If

        'Create Missing Filter
        If Not _view.uiIncludeMissing.Checked Then
            ' Missing rows are the ones with an empty sign, so this clause hides one-sided items.
            strFilter.Append(" AND [Sign]<>''")
        End If

        'Get the Dictionary Counts
        total = _comparisonResults.Where(Function(itm) itm.Type = type).Count
        differences = _comparisonResults.Where(Function(itm) itm.Type = type _
            And itm.Sign = SettingsCompareController.NOT_EQUALS_SIGN).Count
        missing = _comparisonResults.Where(Function(itm) itm.Type = type _
            And itm.Sign = "").Count

        'Set Filters
        _view.uiSettingsList.ActiveFilterString = strFilter.ToString

        'Fill in the Labels with the counts
        _view.uiNumSettings.Text = String.Format("{0} : {1}", _
             totalText, total)
        _view.uiNumSettingsDiffs.Text = String.Format("{0} : {1}", _
            differencesText, differences)
        _view.uiNumSettingsMissing.Text = String.Format("{0} : {1}", _
            missingText, missing)
    End Sub

    ''' <summary>
    ''' Closing the view lets the ShowDialog call in Initialize return. The view reference is
    ''' dropped afterwards, so the other handlers must not run after this.
    ''' </summary>
    Public Sub uiClose_Click()
        'Close the View 
        _view.Close()
        _view = Nothing
    End Sub

    ''' <summary>Creates a report</summary>
    Public Sub uiPrint_Click()
        ' The first report row carries the two column captions and is flagged True, unlike the
        ' value rows. The loop then adds only visible top-level nodes, so the printed report
        ' follows the current filter rather than the full result list.
        With _view
            'Setup Report inputs
            Dim title As String = String.Format( _
                MLString.ml_string(596, "{0} Settings Compare"), _
                _app.ProgramData.DeviceName)
            Dim rb As New ViewReportBuilder(_app, _view, "", -1, 3)
            rb.AddCustomData(.uiLeftColumn.Caption, .uiRightColumn.Caption, True)

            'Add a custom data table for the setting compare list
            For Each setting As DevExpress.XtraTreeList.Nodes.TreeListNode In _view.uiSettingsList.Nodes
                If setting.Visible Then
                    rb.AddCustomData( _
                        setting(.uiLeftColumn).ToString, _
                        setting(.uiRightColumn).ToString, False)
                End If
            Next

            'Create the report
            rb.CreateReportData(True)
            rb.CreateReport(title, True, True)
        End With
    End Sub
    ''' <summary>This event changes the textboxes below the comparelist whenever the user changes the row selected on the comparelist row.</summary>
    Public Sub uiSettingsList_FocusedNodeChanged()
        ' Copies the focused row's left and right column texts into the two boxes below the grid.
        ' When nothing is focused, the boxes keep their previous text.
        With _view
            If .uiSettingsList.FocusedNode IsNot Nothing Then
                CType(.uiLeftSelected, TextBox).Text = .uiSettingsList.FocusedNode(.uiLeftColumn).ToString
                CType(.uiRightSelected, TextBox).Text = .uiSettingsList.FocusedNode(.uiRightColumn).ToString
            End If
        End With
    End Sub
#End Region

#Region "Private"
    ''' <summary>This function will compare Logic Sections and Diagrams</summary>
    ''' <param name="leftLogic">This is the left Logic Data to compare</param>
    ''' <param name="rightLogic">This is the right Logic Data to compare</param>
    Private Sub CompareLogic(leftLogic As LogicDataCollection, rightLogic As LogicDataCollection)
        ' Compares only the first picture file and the first logic item's PLC code from each side,
        ' so each side needs at least one of each. The comparer returns two path lists paired by
        ' index, and each index becomes one Logic row. A row is equal when the two path strings
        ' match exactly.
        Dim logicComparer As New LogicLibrary2.LogicComparer
        Dim paths As List(Of String)
        Dim leftXMLRoot As String
        Dim leftPLCCode As String
        Dim rightXMLRoot As String
        Dim rightPLCCode As String
        Dim comparisons As LogicLibrary2.LogicComparer.PathComparison
        Dim appendResult As String

        'Get the XML Data for the left and right Logic
        Dim leftPaths As List(Of String) = leftLogic.GetPicFiles
        Dim rightPaths As List(Of String) = rightLogic.GetPicFiles

        'Create the temp xml files for the left side
        paths = leftPaths
        leftXMLRoot = paths(0).ToString
        leftPLCCode = leftLogic(0).PLCCode

        'Create the temp xml file for the right side
        paths = rightPaths
        rightXMLRoot = paths(0).ToString
        rightPLCCode = rightLogic(0).PLCCode

        'Compare Logic Paths
        comparisons = logicComparer.Compare2Files( _
            leftPLCCode, _
            rightPLCCode, _
            leftXMLRoot, _
            rightXMLRoot, True)

        'Loop through the results
        For x As Integer = 0 To comparisons.PLC1Paths.Count - 1
            appendResult = NOT_EQUALS_SIGN
            If comparisons.PLC1Paths.Item(x).ToString = comparisons.PLC2Paths.Item(x).ToString Then
                appendResult = EQUALS_SIGN
            End If
            _comparisonResults.Add( _
                New SettingComparison( _
                    comparisons.PLC1Paths.Item(x).ToString, _
                    comparisons.PLC2Paths.Item(x).ToString, _
                    appendResult, SettingType.Logic))
        Next

        'Delete all Temp Files when you are done
        For groupnum As Integer = 0 To leftLogic.NumberOfGroups - 1 Step 1
            System.IO.File.Delete(leftPaths(groupnum).ToString)
        Next groupnum
        For groupnum As Integer = 0 To rightLogic.NumberOfGroups - 1 Step 1
            System.IO.File.Delete(rightPaths(groupnum).ToString)
        Next groupnum

    End Sub

    ''' <summary> This function will compare Settings </summary>
    ''' <param name="leftSettings">This is the left Settings to compare</param>
    ''' <param name="rightSettings">This is the right Settings to compare</param>
    ''' <param name="type">The type of the compared settings</param>
    ''' <param name="leftCC">The control code of the left settings</param>
    ''' <param name="rightCC">The control code of the right settings</param>
    Private Sub CompareSettings(leftSettings As SettingsCollection, rightSettings As SettingsCollection, type As SettingType,
                        leftCC As DeviceCCData, rightCC As DeviceCCData)
        ' Pairs settings by name. For a left item with a same-named right item, it uses the first
        ' display that applies, in this order: custom export data, list mapping (these two only
        ' for numeric values of known settings), a nine-decimal numeric match, then a plain text
        ' match. Left-only and right-only items become rows with an empty sign and an empty
        ' opposite side. Any exception discards every row already in the shared list, including
        ' rows added by earlier calls.
        Try
            Dim tempLeftSetting As String
            Dim tempRightSetting As String
            Dim leftSetting As String
            Dim rightSetting As String
            Dim resultAppend As String

            For Each settingItem As SettingsCollection.SettingItem In leftSettings.SettingItems
                If rightSettings.ContainsKey(settingItem.Name) Then
                    Dim rightItem As SettingsCollection.SettingItem = rightSettings(settingItem.Name)

                    'Format all the window selections to 0.0 to correct format
                    tempLeftSetting = FormatUtils.SetDecimalSeparator(rightItem.Data)
                    tempRightSetting = FormatUtils.SetDecimalSeparator(settingItem.Data)
                    ' The sign starts as different, and each branch switches it to equal only on a
                    ' match.
                    resultAppend = NOT_EQUALS_SIGN

                    'Check for Numeric and Format
                    If IsNumeric(tempRightSetting) AndAlso IsNumeric(tempLeftSetting) Then
                        'Check for Objects that take priority on the way the data is displayed
                        If _app.Dac.SettingNames.ContainsKey(settingItem.Name) AndAlso _
                                _app.Dac.SettingNames.ContainsKey(rightItem.Name) Then

                            ' Each side's custom export text is built from the screen object found
                            ' with that side's own CC. The item is shown this way only when both
                            ' texts are non-empty; otherwise it falls through to the list mapping
                            ' check.
                            Dim LeftCustomSettingData As String = _app.GetCustomSettingExportData(settingItem, _app.Dac.ScreenObjects(_app.GetSettingObjectID(settingItem.Name), leftCC))
                            Dim rightCustomSettingData As String = _app.GetCustomSettingExportData(rightItem, _app.Dac.ScreenObjects(_app.GetSettingObjectID(rightItem.Name), rightCC))
                            If Not String.IsNullOrEmpty(LeftCustomSettingData) AndAlso Not String.IsNullOrEmpty(rightCustomSettingData) Then
                                If LeftCustomSettingData = rightCustomSettingData Then
                                    resultAppend = "="
                                End If

                                'Add the result with formatting from the Object
                                _comparisonResults.Add( _
                                    New SettingComparison( _
                                        String.Format("{0} = {1}", settingItem.Name, LeftCustomSettingData), _
                                        String.Format("{0} = {1}", rightItem.Name, rightCustomSettingData), _
                                        resultAppend, type))
                                Continue For
                            End If

                            'Check for List Mapping
                            leftSetting = GetListMappingValue(leftSettings, settingItem, leftCC)
                            rightSetting = GetListMappingValue(rightSettings, rightItem, rightCC)
                            If Not String.IsNullOrWhiteSpace(leftSetting) _
                                AndAlso Not String.IsNullOrWhiteSpace(rightSetting) Then
                                If leftSetting = rightSetting Then
                                    resultAppend = "="
                                End If

                                'Add the result with formatting from the Object
                                _comparisonResults.Add(
                                    New SettingComparison(
                                        String.Format("{0} = {1}", settingItem.Name, leftSetting),
                                        String.Format("{0} = {1}", rightItem.Name, rightSetting),
                                        resultAppend, type))
                                Continue For
                            End If
                        End If

                        'Check as numeric but format to nine decimals
                        leftSetting = Format((CDbl(tempRightSetting)), "#0.000000000")
                        rightSetting = Format((CDbl(tempLeftSetting)), "#0.000000000")
                        If leftSetting = rightSetting Then
                            resultAppend = "="
                        End If
                    ElseIf settingItem.Data = rightItem.Data Then
                        resultAppend = "="
                    End If

                    'Add the result
                    _comparisonResults.Add( _
                        New SettingComparison( _
                            settingItem.Name & " = " & settingItem.Data, _
                            rightItem.Name & " = " & rightItem.Data, _
                            resultAppend, type))
                Else ' Do not have a corresponding match from the Right Settings
                    ' A left-only item still shows its list text when the setting is known and
                    ' maps to non-blank text. Its empty sign is what RefreshFilter counts as
                    ' missing.
                    Dim mappedValue As String = String.Empty
                    If _app.Dac.SettingNames.ContainsKey(settingItem.Name) Then
                        mappedValue = GetListMappingValue(leftSettings, settingItem, leftCC)
                    End If
                    If Not String.IsNullOrWhiteSpace(mappedValue) Then
                        _comparisonResults.Add( _
                            New SettingComparison( _
                                settingItem.Name & " = " & mappedValue, _
                                "", "", type))
                    Else

                        _comparisonResults.Add( _
                            New SettingComparison( _
                                settingItem.Name & " = " & settingItem.Data, _
                                "", "", type))
                    End If
                End If
            Next

            'Get missing settings in the left and mark those as missing on the right
            For Each setting As SettingsCollection.SettingItem In rightSettings.SettingItems
                ' This second pass adds right-only items with the left side empty. Names present
                ' on both sides were handled in the first pass, so each shared name yields one
                ' row.
                If Not leftSettings.ContainsKey(setting.Name) Then
                    Dim mappedValue As String = String.Empty
                    If _app.Dac.SettingNames.ContainsKey(setting.Name) Then
                        mappedValue = GetListMappingValue(rightSettings, setting, rightCC)
                    End If
                    If Not String.IsNullOrWhiteSpace(mappedValue) Then
                        _comparisonResults.Add( _
                            New SettingComparison( _
                                "", setting.Name & " = " & mappedValue, "", type))
                    Else
                        _comparisonResults.Add( _
                            New SettingComparison( _
                                "", setting.Name & " = " & setting.Data, "", type))
                    End If
                End If
            Next
        Catch ex As Exception
            ' Shown for any exception raised by the lookups or conversions above, after which the
            ' result list is cleared to Nothing.
            MessageBox.Show("Invalid settings.  Please choose a valid settings file.", "Invalid Settings File.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _comparisonResults = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds rows that are derived from the file rather than copied from it, describing the DNP
    ''' point maps and Modbus register mappings. The collection is empty for other apps, or when the
    ''' style number does not enable the protocol. An app implementing both interfaces gets both
    ''' sets. The CC comes from the file's AppVersionList, so points are filtered as that file's
    ''' device would see them.
    ''' </summary>
    Private Function CreateCommunicationSettingsCompareList(settings As SettingsCollection) As SettingsCollection
        ' Only DNP and Modbus devices have communication settings (and a style number) to compare.
        If Not (TypeOf _app Is IDnpApp OrElse TypeOf _app Is IModbusMappingApp) Then Return New SettingsCollection
        ' Unlike CreateSettingsCompareList, this reads the style number with no fallback, so DNP
        ' and Modbus files are expected to contain it.
        Dim styleNumber As String = settings.Item(STYLE_NUMBER_SETTING_NAME).Data
        Dim comSettings As New DeviceCCData(CInt(settings.Item("AppVersionList").Data))

        Dim dnpApp As IDnpApp = TryCast(_app, IDnpApp)
        Dim modbusApp As IModbusMappingApp = TryCast(_app, IModbusMappingApp)
        Dim comparisonList As New SettingsCollection
        If dnpApp IsNot Nothing Then
            If dnpApp.DnpEnableByStyleNumber(styleNumber) Then
                ' Each InsertDnpSettings call turns one point-map setting into indexed rows. The
                ' binary and analog maps translate each point to a description, while the two
                ' scaling-factor calls pass an identity function so the stored factor itself is
                ' shown. The format string sets the zero padding of the index: D4 for binary
                ' points, D3 or D2 for the others.
                Dim dnpObject As Dnp = dnpApp.Rules.DnpObject

                'Compare Binary Inputs
                InsertDnpSettings(settings, comparisonList, dnpObject.BinaryInputs.Values.ToArray, comSettings, "D4", AddressOf GetBinaryDnpMappingValue, "DNPBinaryPointMap", "DNPNumberOfActiveBIPoints")

                'Compare Analog Inputs
                InsertDnpSettings(settings, comparisonList, dnpObject.AnalogInputs.Values.ToArray, comSettings, "D3", AddressOf GetAnalogDnpMappingValue, "DNPAnalogPointMap", "DNPNumberOfActiveAIpoints")
                ' For example, a scaling-factor entry 2:10 becomes a row whose name ends in [002]
                ' and whose data is 10.
                InsertDnpSettings(settings, comparisonList, dnpObject.AnalogInputs.Values.ToArray, comSettings, "D3", Function(a, b, settingValue) settingValue, "DNPDefaultAIScalingFactor")

                'Compare Analog Outputs
                InsertDnpSettings(settings, comparisonList, dnpObject.AnalogOutputs.Values.ToArray, comSettings, "D2", Function(a, b, settingValue) settingValue, "DNPDefaultAOScalingFactor")
            End If
        End If

        If modbusApp IsNot Nothing Then
            If modbusApp.ModEnableByStyleNumber(styleNumber) Then
                Dim modbusTermCollection As ModbusCollection = modbusApp.ModbusRules.DefaultMappingItems
                Dim modbusItem As ModbusCollection.ModbusItem = Nothing

                ' Each ModbusMappingsTable1 item holds a register number as its data. The text
                ' between the first and second dots of its name is an index that is added to 9875
                ' to name the row, so ModbusMappingsTable1.3 becomes ModbusRegister[9878]. The
                ' query is copied to an array before the loop starts.
                For Each setting As SettingsCollection.SettingItem In (From itm In settings.SettingItems Where DirectCast(itm, SettingsCollection.SettingItem).Name.StartsWith("ModbusMappingsTable1")).ToArray
                    Dim modbusRegister As Integer = CInt(setting.Data)
                    Dim newSettingName As New SettingsCollection.SettingItem()
                    Dim tempArray As String() = setting.Name.Split("."c)

                    newSettingName.Name = String.Format("ModbusRegister[{0}]", 9875 + CInt(tempArray(1)))
                    ' A stored register of 9874 is shown as the localized Empty text instead of
                    ' being looked up.
                    If modbusRegister = 9874 Then
                        Dim emptyText As String = MLString.ml_string(4837, "Empty")

                        newSettingName.Data = String.Format("[{0}]", emptyText)
                        modbusItem = Nothing
                    Else
                        ' Looks for a default mapping item with this register whose CC fits the
                        ' file's CC. SingleOrDefault gives Nothing when none matches, and the row
                        ' then shows only the register number. It throws when more than one item
                        ' matches, and that exception is not caught here.
                        Dim items = From itm As ModbusCollection.ModbusItem In modbusTermCollection.Values
                                    Where itm.Register = modbusRegister AndAlso
                                    _app.CustomAppRules.CCIsIncludedInCCField(itm.CC,
                                                                              comSettings,
                                                                              "")
                                    Select itm
                        Dim finalItem = items.SingleOrDefault

                        modbusItem = finalItem

                        If modbusItem IsNot Nothing Then
                            newSettingName.Data = String.Format("{0} - {1}", setting.Data, modbusItem.Description)
                        Else
                            newSettingName.Data = setting.Data
                        End If
                    End If

                    comparisonList.Add(newSettingName)
                Next
            End If
        End If

        Return comparisonList
    End Function

    ''' <summary>
    ''' Selects which of a file's settings take part in the compare, and returns that file's CC
    ''' through the ByRef parameter. Alarm and target grid settings are added first when the app
    ''' supports them. Then come settings reachable through single screen objects whose views pass
    ''' the application option check. Any other setting in the file is left out of the comparison.
    ''' </summary>
    Private Function CreateSettingsCompareList(settings As SettingsCollection, ByRef CC As DeviceCCData) As SettingsCollection
        ' A device without a style number setting (RTD Module, Load Share Module) has the one its domain gives.
        Dim styleNumber As String = If(settings.ContainsKey(STYLE_NUMBER_SETTING_NAME), settings.Item(STYLE_NUMBER_SETTING_NAME).Data, _app.StyleNumber)
        ' AppVersionList is parsed as an integer to build the CC, which is handed to the ByRef
        ' parameter before any other work.
        Dim theCurrentCC As New DeviceCCData(CInt(settings.Item("AppVersionList").Data))
        CC = theCurrentCC

        Dim applicationOption As String = _app.ApplicationOption(styleNumber)
        Dim comparisonList As New SettingsCollection
        ' The typed sequence and the object definitions are fetched once and reused by the grid
        ' queries and by every tree view pass below.
        Dim settingItems As IEnumerable(Of SettingsCollection.SettingItem) = settings.SettingItems.Cast(Of SettingsCollection.SettingItem)()
        Dim objectDefinitions As IEnumerable(Of ScreenObjectCollection.ObjectDefinition) = _app.Dac.ScreenObjects.ObjectDefinitions.Values

        'Compare Alarms
        If GetType(IAlarmListApp).IsAssignableFrom(_app.GetType) Then
            ' Only DynamicAlarms. items that the alarm grid rules report as available for this
            ' style number and CC are included. The target block below follows the same rule with
            ' DynamicTargets. items.
            Dim gridSettingsRules As GridSettingsRules = DirectCast(_app, IAlarmListApp).AlarmRules
            Dim alarmSettings = From item As SettingsCollection.SettingItem In settingItems _
                                Where _
                                    item.Name.StartsWith("DynamicAlarms.") _
                                    AndAlso _
                                    gridSettingsRules.IsSettingAvailable(item.Name, styleNumber, theCurrentCC) _
                                Select item

            For Each foundItem In alarmSettings
                comparisonList.Add(foundItem)
            Next
        End If

        'Compare Targets
        If GetType(ITargetListApp).IsAssignableFrom(_app.GetType) Then
            Dim gridSettingsRules As GridSettingsRules = DirectCast(_app, ITargetListApp).TargetRules
            Dim targetSettings = From item As SettingsCollection.SettingItem In settingItems _
                                 Where _
                                     item.Name.StartsWith("DynamicTargets.") _
                                     AndAlso _
                                     gridSettingsRules.IsSettingAvailable(item.Name, styleNumber, theCurrentCC) _
                                 Select item

            For Each foundItem In targetSettings
                comparisonList.Add(foundItem)
            Next
        End If

        'Compare the single objects
        For Each objTree As TreeViewCollection.TreeViewItem In _app.Dac.SettingsTreeView.Values
            ' Each tree view entry's objects are found by an ObjectID prefix. The prefix is the
            ' view name padded with underscores or cut to exactly 15 characters, plus the suffix
            ' unless the suffix is NA. For example, view Voltage with suffix NA gives Voltage
            ' followed by eight underscores.
            If _app.CustomAppRules.ApplicationOptionCheck(applicationOption, objTree.ApplicationField) Then
                Dim objectTypes As Integer() = New Integer() {2, 3}
                Dim prefixName As String = objTree.ViewName.ToString.PadRight(15, "_"c).Substring(0, 15) 'Pad or cut the view name to 15 characters
                If objTree.ViewNameSuffix <> "NA" Then
                    prefixName &= objTree.ViewNameSuffix
                End If
                'Find Objects with matching names (Prefixes)
                'Compare the Object types 2 and 3 which are single objects.  Ignore tables.
                Dim foundItems = From obj As ScreenObjectCollection.ObjectDefinition _
                                 In objectDefinitions _
                                 Where _
                                     obj.ObjectID.StartsWith(prefixName) _
                                     AndAlso _
                                     objectTypes.Contains(CInt(obj.ObjectType)) _
                                     AndAlso _
                                     _app.CustomAppRules.CCIsIncludedInCCField(obj.CCField, theCurrentCC, applicationOption)

                For Each objectItem In foundItems
                    ' An object may list several comma-separated setting keys, and each one is
                    ' mapped to its setting name.
                    Dim keys() As String = objectItem.SettingKey.Split(","c)
                    For Each key In keys
                        Dim settingName As String = _app.GetSettingName(key)
                        ' noCompare is True when NO_COMPARE is absent from ControlSpecificData,
                        ' because InStr returns 0 when the text is not found. Objects marked
                        ' NO_COMPARE therefore add nothing.
                        Dim noCompare As Boolean = InStr(objectItem.ControlSpecificData, "NO_COMPARE") = 0
                        ' The ContainsKey check on the result keeps each setting only once. This
                        ' holds even when several objects, or the alarm and target passes above,
                        ' reach the same name.
                        If settings.ContainsKey(settingName) AndAlso Not comparisonList.ContainsKey(settingName) Then
                            If noCompare Then comparisonList.Add(settings(settingName))
                        End If
                    Next
                Next
            End If
        Next

        Return comparisonList
    End Function

    ''' <summary>
    ''' Treats the point's value as an index into the analog items. It returns that item's
    ''' description when the index is below the array length and the item's CC fits the app's active
    ''' settings CC, not the file's CC. Otherwise it returns Nothing, which makes InsertDnpSettings
    ''' skip the point.
    ''' </summary>
    Private Function GetAnalogDnpMappingValue(settings As SettingsCollection, _
                                              dnpItems As Dnp.DnpItem(), _
                                              settingValue As String) As String
        Dim dnpIndex As Integer = CInt(settingValue)
        If dnpIndex < dnpItems.Length AndAlso _
                _app.CustomAppRules.CCIsIncludedInCCField(dnpItems(dnpIndex).CC, _
                                                          _app.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings), _
                                                          "") Then
            Return dnpItems(dnpIndex).Description
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Uses the same index and CC rules as the analog lookup. For binary points it prefers a custom
    ''' label that the DNP app finds in this file's settings for the point's BPI, and falls back to
    ''' the description. The items passed in must be BinaryItem instances for the cast to succeed.
    ''' </summary>
    Private Function GetBinaryDnpMappingValue(settings As SettingsCollection, _
                                              dnpItems As Dnp.DnpItem(), _
                                              settingValue As String) As String
        Dim dnpIndex As Integer = CInt(settingValue)
        If dnpIndex < dnpItems.Length AndAlso _
                _app.CustomAppRules.CCIsIncludedInCCField(dnpItems(dnpIndex).CC, _
                                                          _app.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings), _
                                                          "") Then
            Dim iApp As IDnpApp = DirectCast(_app, IDnpApp)
            Dim dnpBinaryItem As Dnp.BinaryItem = DirectCast(dnpItems(dnpIndex), Dnp.BinaryItem)
            Dim customLabel As String = Nothing
            If iApp.GetCustomBinaryPointLabel(settings, dnpBinaryItem.BPI, customLabel) Then
                Return customLabel
            Else
                Return DirectCast(dnpBinaryItem, Dnp.DnpItem).Description
            End If
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Translates a stored value to its list text. It finds the first position where
    ''' ComboDeviceData equals the value and returns ComboProgramData at the same position, so the
    ''' two arrays are read in parallel. It returns an empty string when there is no screen object,
    ''' no list or no match. The setting name must be a key of Dac.SettingNames, which the callers
    ''' check first.
    ''' </summary>
    Private Function GetListMappingValue(settings As SettingsCollection, _
                                         setting As SettingsCollection.SettingItem, _
                                         ccValue As DeviceCCData) As String
        Dim screenItem As ScreenObjectCollection.ScreenObjectItem = Nothing
        'Get List Mapping for each setting data
        screenItem = _app.Dac.GetWorkObject( _
            _app.Dac.SettingNames(setting.Name).SettingKey, ccValue)
        Dim listset As String = String.Empty
        If screenItem IsNot Nothing AndAlso screenItem.ComboDeviceData IsNot Nothing Then
            'Get List Mapping Value
            For i As Integer = 0 To screenItem.ComboDeviceData.Length - 1
                If screenItem.ComboDeviceData(i) = setting.Data Then
                    'Assign List Mapping
                    listset = screenItem.ComboProgramData(i)
                    Exit For
                End If
            Next
            ' A list text wrapped in double asterisks names another setting whose value is shown
            ' instead; for example, **Other** looks up Other in the same file. Every asterisk is
            ' removed, not only the outer ones. If that setting is absent, the wrapped text is
            ' returned as it is.
            If listset.StartsWith("**") AndAlso listset.EndsWith("**") AndAlso settings.ContainsKey(listset.Replace("*", "")) Then
                listset = settings(listset.Replace("*", "")).Data
            End If
        End If
        Return listset
    End Function

    ''' <summary>
    ''' Expands one point-map setting, a comma list of index:value pairs, into rows named after the
    ''' setting with the zero-padded index. When an active-points setting is given, only that many
    ''' leading pairs are read; otherwise all pairs are read. A pair is kept only if its index is
    ''' inside dnpItems, that item's CC fits ccData, and getSettingData returns a value that is not
    ''' Nothing. For example, with format D4 the pair 3:12 yields a row ending in [0003] whose data
    ''' is the getter's result for 12.
    ''' </summary>
    Public Sub InsertDnpSettings(settings As SettingsCollection,
                                 comsettings As SettingsCollection,
                                 dnpItems As Dnp.DnpItem(),
                                 ccData As DeviceCCData,
                                 format As String,
                                 getSettingData As Func(Of SettingsCollection, Dnp.DnpItem(), String, String),
                                 dnpSetting As String,
                                 Optional dnpActivePointsSetting As String = "")
        Dim dnpSettings As SettingsCollection.SettingItem = settings(dnpSetting)
        ' A blank map adds nothing, so an empty string never reaches the split and the integer
        ' conversions below.
        If dnpSettings.Data.Trim <> String.Empty Then
            Dim points As String() = dnpSettings.Data.Split(","c)
            Dim numPointsToRead As Integer
            If dnpActivePointsSetting <> String.Empty Then
                numPointsToRead = CInt(settings(dnpActivePointsSetting).Data)
            Else
                numPointsToRead = points.Length
            End If

            For index As Integer = 0 To numPointsToRead - 1
                ' Only the first two colon-separated parts are read, and the part before the first
                ' colon must be numeric.
                Dim activePoint As String() = points(index).Split(":"c)
                Dim dnpIndex As Integer = CInt(activePoint(0))
                If dnpIndex < dnpItems.Length AndAlso _
                        _app.CustomAppRules.CCIsIncludedInCCField(dnpItems(dnpIndex).CC, _
                                                  ccData, _
                                                  "") Then

                    ' The value part goes to the getter, which may apply its own CC check against
                    ' the app's active CC on top of the ccData check above.
                    Dim result As String = getSettingData(settings, dnpItems, activePoint(1))
                    If result IsNot Nothing Then
                        Dim settingItem As New SettingsCollection.SettingItem()
                        settingItem.Name = String.Format("{0}[{1}]", dnpSettings.Name, CInt(activePoint(0)).ToString(format))
                        settingItem.Data = result
                        comsettings.Add(settingItem)
                    End If
                End If
            Next
        End If
    End Sub

#End Region

End Class
