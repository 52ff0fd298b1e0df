' Builds a printable report from the application's screens by creating each screen's controller,
' reading values out of its view's controls, and collecting them as PrintingViewItem sections for
' the RichPrinting base. FillReportData walks the settings or metering tree and calls
' FillScreenData for each printable screen, once per setting group where the screen uses groups.
' It then calls FillHeaderData and hands the sorted sections to the base Text property.
' FillScreenData sends each control through FillControlData and UpdateDataList into the per-screen
' _screenData list, while grids, lists, trees and rich text go straight to _screenDataNonObj.
' AddScreenDataToAllData then turns _screenData into setting rows, gathering same-named settings
' into column tables, before the section is keyed into _allData.
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports System.Text
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary

''' <summary>
''' The two per-screen lists are rebuilt by FillScreenData on every call and read by the helpers it
''' calls, so those helpers only make sense inside one FillScreenData pass.
''' </summary>
Public Class BaseRichPrinting
    Inherits RichPrinting

    ''' <summary>
    ''' Longest description or data text kept by AdjustLength; longer text is cut at a word boundary
    ''' within these 51 characters and gets a trailing ellipsis.
    ''' </summary>
    Private Const MAX_STRING_LENGTH As Integer = 51

    ''' <summary>
    ''' Finished report sections in numeric key order. Key 0 is the header; FillScreenData builds
    ''' other keys as band * 1000 plus a running count, so the sort order is the printed order.
    ''' </summary>
    Private _allData As New SortedList(Of Integer, PrintingViewItem)
    ''' <summary>
    ''' Settings of the screen being read, keyed by the zero-padded tab-index path from
    ''' GetPrintIndex so that key order follows the view's tab order.
    ''' </summary>
    Private _screenData As SortedList(Of String, ScreenItemData)
    ''' <summary>
    ''' Rows from grids, list views, trees and rich text of the current screen; they skip matching
    ''' and are appended after the section's settings.
    ''' </summary>
    Private _screenDataNonObj As List(Of PrintingControlItem)
    Private _app As IApplication

    ''' <summary>
    ''' Clears and drops any text the base class holds, so the base only prints what FillReportData
    ''' or the controller overload assigns later.
    ''' </summary>
    Public Sub New(ByVal app As IApplication)
        Me._app = app
        If MyBase.Text IsNot Nothing Then
            MyBase.Text.Clear()
            MyBase.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds the whole report for the settings or metering tree, optionally limited to the tree
    ''' addresses in filter. Returns False if any step threw; the exception is logged rather than
    ''' rethrown. The application's setting group is changed while grouped screens are read and is
    ''' restored before returning, after a failure as well.
    ''' </summary>
    Public Function FillReportData(ByVal treeViewType As TreeViewCollection.TreeViewLoadType, _
                                   Optional ByVal filter() As String = Nothing) As Boolean

        Dim returnVal As Boolean = True
        Dim oldSettingGroup As Integer = _app.SettingGroup

        Dim treeViewItems As IList(Of TreeViewCollection.TreeViewItem) = Nothing
        Dim settingCollection As IApplication.SettingCollectionEnum

        ' Progress dialog sized to one step per tree item; every item, printed or skipped,
        ' advances it by one.
        Dim wait As New WaitView
        Try
            ' Only the Settings and Metering load types are handled. The chosen collection also
            ' decides which data set the application option check below reads.
            Select Case treeViewType
                Case TreeViewCollection.TreeViewLoadType.Settings
                    treeViewItems = _app.Dac.SettingsTreeView.Values
                    settingCollection = IApplication.SettingCollectionEnum.SettingsData
                    Me.ShowSettingGroupHeaders = True  'Use headers with name of setting group when setting groups are enabled for a screen
                Case TreeViewCollection.TreeViewLoadType.Metering
                    treeViewItems = _app.Dac.MeteringTreeView.Values
                    settingCollection = IApplication.SettingCollectionEnum.RealTimeData
            End Select

            wait.Initialize(MLString.ml_string(4817, "Generating Report, Please Wait..."), _
                            MLString.ml_string(4818, "Generating Report"), "*EMPTY*", True, _
                            treeViewItems.Count, 1, True, Nothing, Nothing, False)
            wait.Show()
            wait.Update()

            ' A new list for each report, so the header can take key 0 without a duplicate-key
            ' error on a second run.
            _allData = New SortedList(Of Integer, PrintingViewItem)
            Dim iItemCount As Integer = -1

            Dim el As Integer 'Used to temporarily hold the index value of an element

            ' Maps each tree address to the ' | '-joined names below the top level. Example:
            ' addresses 1, 1.2 and 1.2.3 named Protection, Current, Pickup give 1 -> empty, 1.2 ->
            ' Current and 1.2.3 -> Current | Pickup, so screen 1.2.3 gets parentDesc 'Current' and
            ' screen 1.2 gets an empty one.
            Dim parentTree As New SortedList(Of String, String)
            Dim parentDesc As String = String.Empty

            'Loop through all of the screens
            For el = 0 To treeViewItems.Count - 1

                Dim screen As TreeViewCollection.TreeViewItem = treeViewItems(el)

                'Store parent screen for sub screens
                If screen.TreeAddress.Contains(".") Then
                    ' The parent address must already be in parentTree, so parents have to come
                    ' before their sub screens in the tree order. A missing parent throws, and so
                    ' does a repeated address on Add; either one ends the report through the
                    ' Catch.
                    Dim parentAddress As String = _
                        screen.TreeAddress.Substring(0, screen.TreeAddress.LastIndexOf("."))
                    parentDesc = parentTree(parentAddress)
                    If parentDesc <> String.Empty Then
                        parentTree.Add(screen.TreeAddress, parentDesc & " | " & screen.TreeNodeName)
                    Else
                        parentTree.Add(screen.TreeAddress, screen.TreeNodeName)
                    End If
                Else
                    parentDesc = String.Empty
                    parentTree.Add(screen.TreeAddress, String.Empty)
                End If

                'check if run time option of the screen is enabled
                'if filter is set, check if screen is in list
                Dim printThisScreen As Boolean = True
                ' Without a filter, PrintScreen and the option rule must both pass. With a filter,
                ' only the listed addresses count and those flags are ignored.
                If filter Is Nothing AndAlso _
                    Not (screen.PrintScreen AndAlso _
                    _app.CustomAppRules.ApplicationOptionCheck(_app(settingCollection), screen.ApplicationField)) Then
                    printThisScreen = False
                ElseIf filter IsNot Nothing AndAlso _
                    Array.IndexOf(filter, screen.TreeAddress) = -1 Then
                    printThisScreen = False
                End If

                'Check To Make Sure Screen isn't "not" supported.
                If printThisScreen AndAlso screen.IsScreenReady Then

                    ' Make sure use group 0 for setting groups 
                    _app.SettingGroup = 0

                    'Load The Controller
                    Dim controller As BaseController = _
                        _app.CreateController(screen.ControllerName, treeViewType)
                    ' The controller is destroyed in the Finally even when reading its view
                    ' throws; that exception then reaches the outer Catch.
                    Try

                    'Initialize The Controller
                    _app.InitializeController(screen.ViewNameSuffix, screen.TreeNodeName, _
                                              screen.ViewName, screen.ControllerName, controller, treeViewType)

                    ' FillScreenData uses the form text as the section title.
                    CType(controller.View, Form).Text = screen.TreeNodeName

                    ' Grouped screens are printed once per setting group. Each pass adds a ' |
                    ' Group n' suffix to the parent description and passes its group number, which
                    ' FillScreenData turns into the key band. Group 0 is read as initialized; for
                    ' later groups the application group is switched and the controls are
                    ' refreshed before reading.
                    If screen.UsesSettingGroups Then
                        Dim retValMatch As String = parentDesc & MLString.ml_string(4831, " | Group ")
                        FillScreenData(controller, retValMatch & 0, 0)
                        For groupNumber As Integer = 1 To _app.NUM_SETTING_GROUPS - 1
                            _app.SettingGroup = groupNumber
                            controller.UpdateViewControls()
                            FillScreenData(controller, retValMatch & groupNumber, groupNumber)
                        Next
                    Else
                        ' Ungrouped screens use the default group -1, which puts them in key band
                        ' 0, ahead of every grouped section.
                        FillScreenData(controller, parentDesc)
                    End If

                    Finally
                        controller.Destroy()
                    End Try

                End If

                screen = Nothing
                ' Steps for every tree item, including skipped screens, so the dialog reaches its
                ' Count.
                wait.PerformProgressStep(1)

            Next

            ' The header is added last but keyed 0, so it still prints first.
            FillHeaderData()

            MyBase.Text = _allData.Values

        Catch ex As Exception
            returnVal = False
            _app.Events.AddExceptionEvent(ex.Message, ex.StackTrace)
        Finally
            wait.Close()
            ' Orientation comes from the application setting even when the report failed.
            MyBase.Link.Landscape = _app.PrintInLandscape
        End Try

        ' Runs after success and after a caught failure, restoring the setting group that was
        ' active on entry.
        _app.SettingGroup = oldSettingGroup
        Return returnVal

    End Function

    ''' <summary>
    ''' Prints the single view of an existing controller, without a header. _allData is not cleared
    ''' here, so each call adds its section to those already collected; the default group -1 gives
    ''' key Count + 1.
    ''' </summary>
    Public Sub FillReportData(ByVal controller As BaseController, Optional ByVal metering As Boolean = True)

        FillScreenData(controller)

        MyBase.Text = _allData.Values

    End Sub

    ''' <summary>
    ''' Moves the current screen's _screenData into viewItem. Settings with unrepeated descriptions
    ''' become plain Setting rows. When useListsForMatchedSettings is set, each set of equally named
    ''' settings becomes one MatchData row of '~'-joined values, preceded by MatchColumns rows that
    ''' name the columns (parent descriptions) and the rows (setting descriptions).
    ''' </summary>
    Private Sub AddScreenDataToAllData(ByRef viewItem As PrintingViewItem, _
                                       ByVal useListsForMatchedSettings As Boolean)

        If Not _screenData Is Nothing AndAlso _screenData.Count > 0 Then

            ' Indices already emitted as part of a match group, so later members of that group are
            ' not printed again.
            Dim usedRows As New List(Of Integer)
            Dim MatchedSettings As New List(Of PrintingControlItem)

            ' The column-header pair being filled. Consecutive match groups with the same parent
            ' path and compatible column lists share it and extend its row labels instead of
            ' starting a new table.
            Dim columnParentSetting As PrintingControlItem = Nothing
            Dim columnChildSetting As PrintingControlItem = Nothing

            For i As Integer = 0 To _screenData.Count - 1

                Dim item As ScreenItemData = _screenData.Values(i)

                ' The section counts as enabled once any item is enabled and does not carry the
                ' 'Disable'/'Disabled' text that FillControlData writes for unchecked boxes.
                If Not viewItem.Enable AndAlso item.Enabled AndAlso _
                   item.Data <> "Disabled" AndAlso item.Data <> "Disable" Then
                    'Set Flag if row is enabled
                    viewItem.Enable = True
                End If

                If Not usedRows.Contains(i) Then 'if it has been compared before, skip it.

                    Dim matches As Integer() = Nothing
                    Dim parentDesc As String = Nothing

                    Dim childDesc As String = item.Description

                    Dim sameParentDesc As Boolean = False

                    ' With lists, matches are found by equal description. Otherwise the parent
                    ' descriptions are folded into the label with '~', so same-named settings in
                    ' different containers stay distinct.
                    If useListsForMatchedSettings Then
                        matches = GetMatches(childDesc, parentDesc, sameParentDesc)
                    ElseIf item.ParentDescriptions.Count > 0 Then
                        parentDesc = String.Join("~", item.ParentDescriptions.ToArray(), 0, item.ParentDescriptions.Count)
                        childDesc = parentDesc & "~" & childDesc
                    End If

                    ' A single match, the item itself, is not a group and falls through to a plain
                    ' Setting row with its bare description.
                    If matches IsNot Nothing AndAlso matches.Length > 1 Then

                        Dim matchParentDesc As New StringBuilder
                        Dim matchChildDesc As New StringBuilder
                        Dim matchEnabled As New StringBuilder

                        For m As Integer = 0 To matches.Length - 1
                            Dim match As ScreenItemData = _screenData.Values(matches(m))
                            Dim thisMatchParentDesc As String = String.Empty
                            ' Column headers: when all matches share the parent path, only each
                            ' match's last parent description tells them apart; otherwise the
                            ' whole path is joined with ' - '.
                            If sameParentDesc Then
                                If match.ParentDescriptions.Count > 0 Then
                                    thisMatchParentDesc = match.ParentDescriptions(match.ParentDescriptions.Count - 1)
                                End If
                            Else
                                thisMatchParentDesc = String.Join(" - ", match.ParentDescriptions.ToArray)
                            End If
                            matchParentDesc.Append(thisMatchParentDesc & "~")
                            matchChildDesc.Append(match.Data & "~")
                            matchEnabled.Append(match.Enabled & "~")
                        Next

                        ' Example: 'Pickup' under parents [Element, Phase A], [Element, Phase B]
                        ' and [Element, Phase C] gives parentDesc 'Element', details 'Phase
                        ' A~Phase B~Phase C' and one data row 'v1~v2~v3'.
                        Dim details As String = matchParentDesc.ToString.TrimEnd("~"c)

                        usedRows.AddRange(matches)

                        ' A following group such as 'Delay' with parent 'Element' and the same
                        ' columns reuses the pair: the row labels become 'Pickup~Delay' and only a
                        ' new data row is added. A different parent, or column lists where neither
                        ' is a prefix of the other, starts a new pair.
                        If columnParentSetting IsNot Nothing Then

                            If columnParentSetting.description <> parentDesc _
                                Then GoTo AddDeclaration

                            If details.StartsWith(columnParentSetting.data) _
                                Or columnParentSetting.data.StartsWith(details) Then GoTo UpdateDescriptions

                        End If
AddDeclaration:
                        columnParentSetting = New PrintingControlItem(parentDesc, details, "True", PrintingControlType.MatchColumns, -1, -1)
                        columnChildSetting = New PrintingControlItem(String.Empty, childDesc, "True", PrintingControlType.MatchColumns, -1, -1)

                        MatchedSettings.Add(columnParentSetting)
                        MatchedSettings.Add(columnChildSetting)
                        GoTo AddMatchedData
UpdateDescriptions:
                        ' Keeps the longer of two prefix-compatible column lists, so the header
                        ' covers every row of the table.
                        If details.Length > columnParentSetting.data.Length _
                            Then columnParentSetting.data = details

                        columnChildSetting.data += "~" & childDesc
AddMatchedData:
                        MatchedSettings.Add(New PrintingControlItem(String.Empty, _
                        matchChildDesc.ToString.TrimEnd("~"c), _
                        matchEnabled.ToString.TrimEnd("~"c), PrintingControlType.MatchData, -1, -1))
                    Else
                        ' Unmatched items are added in _screenData key order, which is tab order.
                        Dim controlItem As New PrintingControlItem(childDesc, item.Data, item.Enabled, PrintingControlType.Setting, -1, -1)
                        viewItem.Items.Add(controlItem)
                    End If
                End If

            Next

            ' Matched tables go after all plain settings of the screen, not at the position of
            ' their first member.
            viewItem.Items.AddRange(MatchedSettings)

        End If

    End Sub

    ''' <summary>
    ''' Text longer than MAX_STRING_LENGTH is cut at the last space within its first 51 characters,
    ''' the possibly split word is dropped, and '...' is appended. Example: 60 characters whose last
    ''' space before position 51 is at 45 give the first 45 characters plus '...'. With no space in
    ''' that range the result is just '...'.
    ''' </summary>
    Private Function AdjustLength(ByVal data As String) As String
        If data.Length > MAX_STRING_LENGTH Then
            Dim words() As String = data.Substring(0, MAX_STRING_LENGTH).Split(" ".ToCharArray)
            Dim newData As String = String.Join(" ", words, 0, words.Length - 1)
            Return String.Format("{0}...", newData)
        End If
        Return data
    End Function

    ''' <summary>
    ''' Reads the printable value and label of one control, choosing by the exact runtime type name,
    ''' so any type not named below, including a subclass of a listed control, is skipped. Simple
    ''' controls go through UpdateDataList, where customDescription takes precedence over the
    ''' control's own description; if neither exists, the value is dropped. Grids, trees, list views
    ''' and rich text boxes write their rows straight to _screenDataNonObj.
    ''' </summary>
    Private Sub FillControlData(ByVal ctl As Control, ByVal customDescription As String, ByVal alwaysPrinted As Boolean)

        Dim ctlData As String = Nothing
        Dim ctlDescription As String

        Dim skipDataList As Boolean = False

        ctlDescription = Nothing

        Select Case ctl.GetType.ToString

            Case "Basler.IXSATRO.CustomControls.BaslerCheckBox", _
                "Basler.IXSATRO.CustomControls.BinaryCheckBox"

                ' Checkbox states print as 'Enable'/'Disable', the texts AddScreenDataToAllData
                ' excludes when deciding whether a section is enabled.
                Dim cb As BaslerCheckBox = CType(ctl, BaslerCheckBox)
                If cb.Checked Then
                    ctlData = "Enable"
                Else
                    ctlData = "Disable"
                End If


                ctlDescription = cb.Text

            Case "Basler.IXSATRO.CustomControls.BaslerComboBox", _
                "Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel", _
                "Basler.IXSATRO.CustomControls.StyleOptionComboBox"

                Dim combo As IComboBox = CType(ctl, IComboBox)
                ctlData = combo.Text
                ctlDescription = combo.Description

            Case "Basler.IXSATRO.CustomControls.BaslerLEDAndLabel", _
                 "Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel"

                Dim led As BaslerLEDAndLabel = CType(ctl, BaslerLEDAndLabel)
                ctlDescription = led.Description
                ctlData = led.LEDState.ToString


            Case "Basler.IXSATRO.CustomControls.BaslerMeterValue"

                Dim mv As BaslerMeterValue = CType(ctl, BaslerMeterValue)
                ' The value is refreshed first. An empty reading leaves ctlData Nothing, so the
                ' meter is not printed.
                mv.RefreshValue()
                If mv.Value <> String.Empty Then
                    ctlData = mv.Value
                    ctlDescription = mv.Description
                End If

            Case "Basler.IXSATRO.CustomControls.BaslerRadioControl"

                Dim radioBtn As BaslerRadioControl = CType(ctl, BaslerRadioControl)
                ' Only the checked button of a group produces a row. Its label falls back to the
                ' container's text, such as a group box caption, when the button has no
                ' description.
                If radioBtn.Checked Then

                    ctlData = radioBtn.Text

                    If radioBtn.Description <> String.Empty Then
                        ctlDescription = radioBtn.Description
                    ElseIf Not radioBtn.Parent Is Nothing Then
                        ctlDescription = radioBtn.Parent.Text
                    End If

                End If

            Case "Basler.IXSATRO.CustomControls.BaslerTextBox", _
                   "Basler.IXSATRO.CustomControls.BaslerResizingTextBox", _
                   "Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel"

                ctlData = CType(ctl, ITextBoxControl).DeviceData
                ctlDescription = CType(ctl, IBaseTextBoxControl).Description

            Case "Basler.IXSATRO.CustomControls.IpAddressControl"
                Dim ipAddress As IpAddressControl = CType(ctl, IpAddressControl)
                ctlData = ipAddress.IPAddressText
                ctlDescription = ipAddress.Description

            Case "Basler.IXSATRO.CustomControls.NumericTextBox"

                Dim ntb As NumericTextBox = CType(ctl, NumericTextBox)
                ' The unit follows a space; with an empty unit, the trailing space is removed by
                ' the Trim in UpdateDataList.
                ctlData = ntb.Text & " " & ntb.Unit
                ctlDescription = ntb.Description

            Case "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel"

                Dim ntb As NumericTextBoxAndLabel = CType(ctl, NumericTextBoxAndLabel)
                ctlData = ntb.Text & " " & ntb.BaseUnit
                ctlDescription = ntb.Description

            Case "Basler.IXSATRO.CustomControls.BaslerDataGrid"

                GetGridData(CType(ctl, BaslerDataGrid))
                'description is obtained from header
                skipDataList = True

            Case "Basler.IXSATRO.CustomControls.BaslerDataTree"

                GetTreeData(CType(ctl, BaslerDataTree))
                'description is obtained from property column headers
                skipDataList = True

            Case "Basler.IXSATRO.CustomControls.BaslerListView"

                GetListViewData(CType(ctl, BaslerListView))
                'description is obtained from header
                skipDataList = True

            Case "System.Windows.Forms.RichTextBox"
                GetRichTextData(CType(ctl, System.Windows.Forms.RichTextBox))
                skipDataList = True
            Case Else

                'Skip any other type of control.
                skipDataList = True

        End Select

        ' ctlData stays Nothing when there is nothing to print, as for an unchecked radio button
        ' or an empty meter.
        If Not skipDataList AndAlso Not ctlData Is Nothing Then
            If Not customDescription Is Nothing Then
                UpdateDataList(ctl, ctlData, customDescription, alwaysPrinted)
            ElseIf Not ctlDescription Is Nothing Then
                UpdateDataList(ctl, ctlData, ctlDescription, alwaysPrinted)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the header section from the generation date and time, the settings file details and
    ''' the device version details. It is stored under key 0, which FillScreenData never produces
    ''' because its keys start at 1.
    ''' </summary>
    Private Sub FillHeaderData()

        Dim tmpItem As New PrintingViewItem()
        tmpItem.Enable = True
        tmpItem.Type = PrintingViewType.Header

        With tmpItem.Items

            'Add Date
            .Add(New PrintingControlItem(MLString.ml_string(57, "Date"), _
                                         Format(Now, "yyyy-MM-dd"), "True", PrintingControlType.Setting, -1, -1))

            'Add Time
            .Add(New PrintingControlItem(MLString.ml_string(53, "Time"), _
                                         Format(Now, "HH:mm:ss"), "True", PrintingControlType.Setting, -1, -1))

            ' Add File name
            Dim fileInfo As DataFileInfo = _app.Dac.SettingsFileData.SettingsFileInfo
            ' The free-text file fields are shortened with AdjustLength; the file name is not.
            .Add(New PrintingControlItem(MLString.ml_string(132, "File Name"), _
                                     fileInfo.SettingsFileName, "True", PrintingControlType.Setting, -1, -1))
            .Add(New PrintingControlItem(MLString.ml_string(642, "Additional Info"), _
                                     AdjustLength(fileInfo.AdditionalInfo), _
                                     "True", PrintingControlType.Setting, -1, -1))
            .Add(New PrintingControlItem(MLString.ml_string(643, "File Comments"), _
                                     AdjustLength(fileInfo.FileComments), _
                                     "True", PrintingControlType.Setting, -1, -1))
            fileInfo = Nothing

            ' Add device related items.
            Dim common As ICommonKeys = _app.CommonKeys

            ' Versions go through the version formatter; build, serial and part numbers are
            ' printed as stored.
            Dim appVersion As String = VersionUtils.FormatVerForBasler( _
                _app.GetSettingValueByKey(common.AppVersionInfo), False)
            Dim bootVersion As String = VersionUtils.FormatVerForBasler( _
                _app.GetSettingValueByKey(common.BootVersionInfo), False)
            Dim textBuild As String = _app.GetSettingValueByKey(common.AppBuildInfo)
            Dim textSerialNum As String = _app.GetSettingValueByKey(common.SerialNum)
            Dim textAppPartNum As String = _app.GetSettingValueByKey(common.AppPartNum)
            Dim styleNumber As String = _app.StyleNumber(IApplication.SettingCollectionEnum.SettingsData)

            .Add(New PrintingControlItem(MLString.ml_string(644, "Application Version"), _
                                     appVersion, "True", PrintingControlType.Setting, -1, -1))
            .Add(New PrintingControlItem(MLString.ml_string(645, "Boot Code Version"), _
                                     bootVersion, "True", PrintingControlType.Setting, -1, -1))
            .Add(New PrintingControlItem(MLString.ml_string(646, "Application Build"), _
                                     textBuild, "True", PrintingControlType.Setting, -1, -1))
            .Add(New PrintingControlItem(MLString.ml_string(267, "Serial Number"), _
                                     textSerialNum, "True", PrintingControlType.Setting, -1, -1))
            .Add(New PrintingControlItem(MLString.ml_string(647, "Application Part Number"), _
                                     textAppPartNum, "True", PrintingControlType.Setting, -1, -1))

            ' Without language info the rows still appear with dash placeholders, so the header
            ' keeps the same layout either way.
            If _app.UseLanguageInfo(False) Then
                Dim textLangModVersion As String = _app.GetSettingValueByKey(common.LanguageModuleVersion)
                Dim textLangModPartNum As String = _app.GetSettingValueByKey(common.LanguageModulePartNum)
                .Add(New PrintingControlItem(MLString.ml_string(1257, "Language Module Version"), _
                                         textLangModVersion, "True", PrintingControlType.Setting, -1, -1))
                .Add(New PrintingControlItem(MLString.ml_string(1258, "Language Module Part Number"), _
                                         textLangModPartNum, "True", PrintingControlType.Setting, -1, -1))
            Else
                .Add(New PrintingControlItem(MLString.ml_string(1257, "Language Module Version"), _
                                         "-.--.--", "True", PrintingControlType.Setting, -1, -1))
                .Add(New PrintingControlItem(MLString.ml_string(1258, "Language Module Part Number"), _
                                         "----------", "True", PrintingControlType.Setting, -1, -1))
            End If

            .Add(New PrintingControlItem(MLString.ml_string(4830, "Style Number"), _
                                    styleNumber, "True", PrintingControlType.Setting, -1, -1))

            common = Nothing

        End With

        ' Add throws if key 0 is already present, which is why FillReportData starts from a new
        ' _allData.
        _allData.Add(0, tmpItem)

    End Sub

    ''' <summary>
    ''' Reads one view of controller into a new section and adds it to _allData if it produced any
    ''' rows. Each call replaces _screenData and _screenDataNonObj, so data from the previous screen
    ''' or setting group never carries over. settingGroup -1 marks an ungrouped screen.
    ''' </summary>
    Private Sub FillScreenData(ByVal controller As BaseController, Optional ByVal parentDescription As String = "", _
                               Optional ByVal settingGroup As Integer = -1)

        Dim view As BaseView = controller.View

        If Not view Is Nothing Then

            _screenData = New SortedList(Of String, ScreenItemData)
            _screenDataNonObj = New List(Of PrintingControlItem)

            Dim screenDataItem As New PrintingViewItem(CType(view, Form).Text, _
                                                       parentDescription, _
                                                       settingGroup, _
                                                       controller.GetPrintColumnCount())

            For Each ctl As Control In view.ControlTable.Items

                If controller.IsControlPrintable(ctl) Then

                    Dim alwaysPrinted As Boolean = controller.IsControlAlwaysPrinted(ctl)
                    Dim customPrintData As String = controller.GetCustomPrintData(ctl)
                    Dim customDescription As String = controller.GetCustomPrintDescription(ctl)
                    Dim screenObject As ScreenObjectCollection.ScreenObjectItem = _
                        _app.GetScreenObject(view.Name, ctl.Name, view.ViewNameSuffix)

                    ' Custom print data from the controller takes precedence over the control's
                    ' own value and bypasses the screen object's PrintSetting and CC checks. Its
                    ' label is the custom description, or else the screen object's description.
                    If Not customPrintData Is Nothing Then

                        Dim useDescription As String = Nothing
                        If Not customDescription Is Nothing Then
                            useDescription = customDescription
                        ElseIf Not screenObject Is Nothing Then
                            useDescription = screenObject.Description
                        End If

                        UpdateDataList(ctl, customPrintData, _
                            useDescription, alwaysPrinted)

                    Else

                        ' A control with a screen object is skipped if that object is not marked
                        ' for printing or its CC field excludes the active CC number of the
                        ' settings data. Controls without a screen object are read without these
                        ' checks.
                        If Not screenObject Is Nothing Then
                            If Not screenObject.PrintSetting Then
                                Continue For
                            End If

                            If Not _
                                 _app.CustomAppRules.CCIsIncludedInCCField(screenObject.CCField, _
                                                                           _app.ActiveCCNumber( _
                                                                               IApplication.SettingCollectionEnum.SettingsData).ToString()) Then
                                Continue For
                            End If

                        End If

                        FillControlData(ctl, customDescription, alwaysPrinted)

                    End If

                End If

            Next

            ' Settings are emitted first, then the grid, list, tree and rich-text rows; those rows
            ' also mark the section enabled.
            AddScreenDataToAllData(screenDataItem, controller.UseListsForMatchedSettings())

            If _screenDataNonObj.Count > 0 Then
                screenDataItem.Enable = True 'Set Flag Enable
                screenDataItem.Items.AddRange(_screenDataNonObj)
            End If

            ' Sections with no rows are not stored, so a screen with nothing printable leaves no
            ' entry in the report.
            If screenDataItem.Items.Count > 0 Then

                ' Key bands: ungrouped screens use 0, setting group n uses n+1, DNP uses 100 and
                ' Modbus uses 101, so ungrouped screens print first, then each group, then DNP and
                ' Modbus. Within a band the running count keeps insertion order. Example: a group
                ' 2 section added while _allData holds 5 entries gets key 3 * 1000 + 6 = 3006.
                Dim numericKey As Integer = settingGroup + 1

                ' DNP and Modbus are recognised by text in the parent description, and that
                ' decides the type and band whatever the setting group.
                If parentDescription.Contains("| DNP") Then ' DNP Item 
                    screenDataItem.Type = PrintingViewType.DNP
                    numericKey = 100
                ElseIf parentDescription.Contains("| Modbus") Then 'Modbus Item 
                    screenDataItem.Type = PrintingViewType.Modbus
                    numericKey = 101
                Else
                    screenDataItem.Type = PrintingViewType.Setting
                    numericKey = settingGroup + 1
                End If


                _allData.Add(numericKey * 1000 + _allData.Count + 1, screenDataItem)


            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the _screenData positions of all items whose description equals desc, the item
    ''' itself included, ignoring descriptions containing ' ~ ' and items with no parent list.
    ''' parentDesc receives the matches' parent path without its last element, joined by '~', or
    ''' empty if the matches disagree; sameParentDesc reports which. parentDesc must be Nothing on
    ''' entry, because the first match is not compared.
    ''' </summary>
    Private Function GetMatches(ByVal desc As String, _
                                ByRef parentDesc As String, _
                                ByRef sameParentDesc As Boolean) As Integer()
        Dim returnValue As New List(Of Integer)
        sameParentDesc = True

        For i As Integer = 0 To _screenData.Count - 1
            Dim item As ScreenItemData = _screenData.Values(i)
            If desc = item.Description AndAlso Not item.Description.Contains(" ~ ") AndAlso item.ParentDescriptions IsNot Nothing Then
                returnValue.Add(i)
                Dim itemParentDesc As String = String.Empty
                If item.ParentDescriptions.Count > 0 Then
                    ' Example: parents [Element, Phase A] give 'Element'; a single parent gives an
                    ' empty string, since the last element is left out.
                    itemParentDesc = String.Join("~", item.ParentDescriptions.ToArray(), 0, item.ParentDescriptions.Count - 1)
                End If
                If parentDesc IsNot Nothing AndAlso itemParentDesc <> parentDesc Then
                    sameParentDesc = False
                End If
                parentDesc = itemParentDesc
            End If
        Next

        If Not sameParentDesc Then
            parentDesc = String.Empty
        End If

        Return returnValue.ToArray
    End Function

    ''' <summary>
    ''' Builds the dotted path of tab indexes from the view down to ctl, each part padded to three
    ''' digits so that string order matches tab order. Example: tab index 4 inside a panel with tab
    ''' index 12 on the view gives '012.004'. If the parent chain ends without reaching a BaseView,
    ''' an event is logged and that level contributes an empty string.
    ''' </summary>
    Private Function GetPrintIndex(ByVal ctl As Control) As String

        If ctl.Parent Is Nothing Then
            _app.Events.AddExceptionEvent(String.Format("The view {0} does not inherit from 'BaseView'.", ctl.Name), "")
            Return String.Empty
        End If

        If Not TypeOf ctl.Parent Is BaseView Then
            Return String.Format("{0}.{1:000}", GetPrintIndex(ctl.Parent), ctl.TabIndex)
        Else
            Return ctl.TabIndex.ToString("000")
        End If

    End Function

    ''' <summary>
    ''' Records one setting in _screenData under the control's print index. The row is enabled when
    ''' the control is enabled or the controller marks it as always printed. A description left
    ''' empty after shortening and trimming drops the row, and when two controls map to the same
    ''' index, the first one recorded is kept.
    ''' </summary>
    Private Sub UpdateDataList(ByVal ctl As Control, _
                               ByVal data As String, _
                               ByVal description As String, _
                               ByVal alwaysPrinted As Boolean)

        Dim parentDescriptions As List(Of String) = ScreenUtils.GetParentDescriptions(ctl)

        Dim index As String = GetPrintIndex(ctl)

        Dim isEnabled As Boolean = If(ctl.Enabled OrElse alwaysPrinted, True, False)

        ' Shortening runs before trimming, so leading spaces count toward the 51-character limit.
        description = AdjustLength(description) 'Adjust the length of the description

        description = description.Trim() 'Remove extra spaces from description

        If description <> String.Empty Then

            data = AdjustLength(data) 'Adjust the length of the data

            'Add Setting data to the SortedList.
            Dim Item As New ScreenItemData(parentDescriptions, description, _
                                           data.Trim(), isEnabled)

            If Not _screenData.ContainsKey(index) Then
                _screenData.Add(index, Item)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Emits a ListColumns row with the header texts joined by '~' plus the grid's row and column
    ''' counts, then one ListData row per grid row with cell values in column order. Empty cell
    ''' values print as empty text, and a grid without columns adds nothing.
    ''' </summary>
    Private Sub GetGridData(ByVal list As BaslerDataGrid)

        Dim strHeader As New StringBuilder

        If list.Columns.Count > 0 Then

            For Each col As DataGridViewColumn In list.Columns
                strHeader.Append(col.HeaderText & "~")
            Next

            _screenDataNonObj.Add(New PrintingControlItem(String.Empty, _
                                  strHeader.ToString.TrimEnd("~"c), _
                                  "True", PrintingControlType.ListColumns, _
                                  list.Rows.Count, list.Columns.Count))

            For Each row As DataGridViewRow In list.Rows

                Dim strData As New StringBuilder

                For Each col As DataGridViewColumn In list.Columns
                    strData.Append(Convert.ToString(row.Cells(col.Index).Value) & "~")
                Next

                _screenDataNonObj.Add(New PrintingControlItem(String.Empty, _
                                      strData.ToString.TrimEnd("~"c), _
                                      "True", PrintingControlType.ListData, -1, -1))

            Next

        End If

    End Sub

    ''' <summary>
    ''' Same layout as GetGridData for a list view; each item needs a subitem for every column
    ''' index.
    ''' </summary>
    Private Sub GetListViewData(ByVal list As BaslerListView)

        Dim strHeader As New StringBuilder

        If list.Columns.Count > 0 Then

            For Each col As ColumnHeader In list.Columns
                strHeader.Append(col.Text & "~")
            Next

            _screenDataNonObj.Add(New PrintingControlItem(String.Empty, _
                                  strHeader.ToString.TrimEnd("~"c), _
                                  "True", PrintingControlType.ListColumns, _
                                  list.Items.Count, list.Columns.Count))

            For Each row As ListViewItem In list.Items

                Dim strData As New StringBuilder

                For Each col As ColumnHeader In list.Columns
                    strData.Append(row.SubItems(col.Index).Text & "~")
                Next

                _screenDataNonObj.Add(New PrintingControlItem(String.Empty, _
                                      strData.ToString.TrimEnd("~"c), _
                                      "True", PrintingControlType.ListData, -1, -1))

            Next

        End If

    End Sub

    ''' <summary>
    ''' The whole text of the box becomes one RichTextData row with no description.
    ''' </summary>
    Private Sub GetRichTextData(ByVal ctl As System.Windows.Forms.RichTextBox)

        _screenDataNonObj.Add(New PrintingControlItem(String.Empty, _
                              ctl.Text, _
                              "True", PrintingControlType.RichTextData, -1, -1))


    End Sub

    ''' <summary>
    ''' Over all nodes at any depth, collects each node's column-0 text under a key made of a
    ''' non-empty cell from another column plus that column's field name. It then emits one
    ''' LongSetting row per key, in descending key order. Example: nodes 'Trip' and 'Alarm' whose
    ''' 'Logic' column both read 'Input 1' give the row 'Input 1 Logic' with data 'Trip~Alarm'. Keys
    ''' containing 'Disabled' are marked not enabled.
    ''' </summary>
    Private Sub GetTreeData(ByVal tree As BaslerDataTree)

        Dim sectionData As New SortedList(Of String, StringBuilder)

        For Each firstLevelNode As DevExpress.XtraTreeList.Nodes.TreeListNode In tree.Nodes
            GetTreeNodeData(tree, firstLevelNode, sectionData)
        Next

        For i As Integer = sectionData.Count - 1 To 0 Step -1
            Dim nodeDescription As String = sectionData.Keys(i)
            Dim nodeData As String = sectionData.Values(i).ToString.TrimEnd("~"c)
            Dim tempBoolean As Boolean = Not nodeDescription.Contains("Disabled")
            Dim isEnabled As String = tempBoolean.ToString
            _screenDataNonObj.Add(New PrintingControlItem(nodeDescription, nodeData, isEnabled, PrintingControlType.LongSetting, -1, -1))
        Next


    End Sub

    ''' <summary>
    ''' A node's own cells are recorded before its children's, so within one key the values follow
    ''' parent-before-child order.
    ''' </summary>
    Private Sub GetTreeNodeData(ByVal tree As BaslerDataTree, ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByRef sectionData As SortedList(Of String, StringBuilder))

        Dim data As String = node(tree.Columns(0)).ToString

        For i As Integer = 1 To tree.Columns.Count - 1
            Dim description As String = node(tree.Columns(i)).ToString
            Dim type As String = tree.Columns(i).FieldName

            If description <> String.Empty Then
                Dim index As String = description & " " & type
                If Not sectionData.ContainsKey(index) Then
                    sectionData.Add(index, New StringBuilder)
                End If
                sectionData(index).Append(data & "~")
            End If
        Next

        For Each ctlNode As DevExpress.XtraTreeList.Nodes.TreeListNode In node.Nodes
            GetTreeNodeData(tree, ctlNode, sectionData)
        Next

    End Sub

    ''' <summary>
    ''' One recorded setting: its label, its shortened and trimmed value, its enabled flag, and the
    ''' container descriptions used for matching and for the '~' prefix.
    ''' </summary>
    Public Class ScreenItemData

        Public ParentDescriptions As List(Of String)
        Public Description As String
        Public Data As String
        Public Enabled As Boolean

        Public Sub New(ByVal parentDescriptions As List(Of String), _
                       ByVal description As String, ByVal data As String, ByVal enabled As Boolean)
            Me.ParentDescriptions = parentDescriptions
            Me.Description = description
            Me.Data = data
            Me.Enabled = enabled
        End Sub

    End Class

End Class
