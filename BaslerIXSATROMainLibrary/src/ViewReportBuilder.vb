' Collects the printable values of a form's controls and turns them into one Report.ViewItem that
' can be shown in a print preview. The controller-based constructor walks the view's control table
' and sends each printable control either straight to UpdateDataList with custom data or through
' AddControlData, then calls CreateReportData. Simple controls become description/data entries in
' _screenData, keyed by their nested tab-order path. Grids, list views, trees, rich text and meter
' list boxes add finished ControlItems to _screenDataNonObj instead. CreateReportData folds both
' collections into _viewItem, grouping same-named settings into match columns, and CreateReport
' wraps that single view item in a Report for preview.
Imports System.Text
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class ViewReportBuilder

    ''' <summary>
    ''' Gets the form and print column count from the controller and then fills the data at once, so
    ''' ViewItem is ready as soon as construction finishes.
    ''' </summary>
    Public Sub New(ByVal app As IApplication, ByVal controller As BaseController, _
                   Optional ByVal parentDescription As String = "", Optional ByVal settingGroup As Integer = -1)

        MyClass.New(app, controller.View, parentDescription, settingGroup, controller.GetPrintColumnCount)
        FillScreenData(controller)

    End Sub

    ''' <summary>
    ''' Sets up empty collections and a view item titled with the form's caption. If view is
    ''' Nothing, none of the fields are created.
    ''' </summary>
    Public Sub New(ByVal app As IApplication, ByVal view As Form, _
                   Optional ByVal parentDescription As String = "", Optional ByVal settingGroup As Integer = -1, _
                   Optional ByVal columnCount As Integer = 3)
        If (view IsNot Nothing) Then

            _app = app
            _screenData = New SortedList(Of String, ScreenItemData)
            _screenDataNonObj = New List(Of Report.ControlItem)
            _viewItem = New Report.ViewItem(view.Text, parentDescription, settingGroup, columnCount)

        End If
    End Sub

#Region "Members"

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.ViewReportBuilder")
    Private _allData As SortedList(Of Integer, Report.ViewItem) = New SortedList(Of Integer, Report.ViewItem)
    ''' <summary>
    ''' Keyed by the dotted print index from GetPrintIndex, so the sorted order follows the nested
    ''' tab order: "002.001" sorts before "003".
    ''' </summary>
    Private _screenData As SortedList(Of String, ScreenItemData)    'List key, text of description, text of setting data, enabled status
    ''' <summary>
    ''' Items that skip print-index ordering and matching. CreateReportData appends them after the
    ''' keyed settings.
    ''' </summary>
    Private _screenDataNonObj As List(Of Report.ControlItem)
    Private _viewItem As Report.ViewItem
    Private _app As IApplication

#End Region

    Public ReadOnly Property ViewItem() As Report.ViewItem
        Get
            Return _viewItem
        End Get
    End Property

#Region "Public Methods"

    ''' <summary>
    ''' Dispatches on the exact runtime type name. A subclass of a listed control falls to Case Else
    ''' and is left out. Simple controls give a data/description pair for UpdateDataList, and
    ''' customDescription takes precedence over the control's own description. Complex controls
    ''' write their own items and set complexData, so nothing more is stored for them.
    ''' </summary>
    Public Sub AddControlData(ByVal ctl As Control, Optional ByVal customDescription As String = Nothing, Optional ByVal alwaysPrinted As Boolean = False, Optional ByVal controller As BaseController = Nothing)
        Dim dataText As String = Nothing
        Dim complexData As Boolean = False
        Dim descriptionText As String = Nothing

        Select Case ctl.GetType.ToString

            ' Records the localized Enable/Disable text. AddScreenDataToAllData compares the data
            ' with "Disable" when it decides whether the view counts as enabled.
            Case "Basler.IXSATRO.CustomControls.BaslerCheckBox", "Basler.IXSATRO.CustomControls.BinaryCheckBox"
                Dim cb As BaslerCheckBox = CType(ctl, BaslerCheckBox)
                If cb.Checked Then
                    dataText = MLString.ml_string(5018, "Enable")
                Else
                    dataText = MLString.ml_string(5019, "Disable")
                End If
                descriptionText = cb.Text

            Case "Basler.IXSATRO.CustomControls.BaslerComboBox", _
                 "Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel", _
                 "Basler.IXSATRO.CustomControls.StyleOptionComboBox"
                Dim cbb As IComboBox = CType(ctl, IComboBox)
                dataText = cbb.Text()
                descriptionText = cbb.Description

            Case "Basler.IXSATRO.CustomControls.BaslerLEDAndLabel", _
                 "Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel"
                Dim led As BaslerLEDAndLabel = CType(ctl, BaslerLEDAndLabel)
                descriptionText = led.Description
                dataText = led.LEDState.ToString

            Case "Basler.IXSATRO.CustomControls.BaslerMeterValue"
                Dim lbl As BaslerMeterValue = CType(ctl, BaslerMeterValue)
                ' Refreshes before reading so the current reading is captured. An empty reading
                ' drops the control from the report.
                lbl.RefreshValue()
                If lbl.Value = String.Empty Then
                    Return
                Else
                    dataText = lbl.Value
                    descriptionText = lbl.Description
                End If

            Case "Basler.IXSATRO.CustomControls.BaslerRadioControl"
                Dim rb As BaslerRadioControl = CType(ctl, BaslerRadioControl)
                ' Only the checked button of a group is reported, so each group gives at most one
                ' entry.
                If Not (rb.Checked) Then
                    Return
                End If

                dataText = rb.Text
                If (rb.Description <> String.Empty) Then
                    descriptionText = rb.Description
                ElseIf (rb.Parent IsNot Nothing) Then
                    ' Without its own description the button is reported under its container.
                    ' Swapping ctl means the print index and parent descriptions also come from
                    ' the container. A second entry for the same container would then hit an
                    ' existing key and be ignored.
                    ctl = rb.Parent
                    descriptionText = rb.Parent.Text
                End If

            Case "Basler.IXSATRO.CustomControls.BaslerTextBox", _
                 "Basler.IXSATRO.CustomControls.BaslerResizingTextBox", _
                 "Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel"
                Dim txt As ITextBoxControl = CType(ctl, ITextBoxControl)
                dataText = txt.DeviceData
                descriptionText = CType(ctl, IBaseTextBoxControl).Description

            Case "Basler.IXSATRO.CustomControls.IpAddressControl"
                Dim ip As IpAddressControl = CType(ctl, IpAddressControl)
                dataText = ip.IPAddressText
                descriptionText = ip.Description

            Case "Basler.IXSATRO.CustomControls.NumericTextBox"
                Dim txt As NumericTextBox = CType(ctl, NumericTextBox)
                ' Gives, for example, "12.5 V". With an empty unit, the trailing space is trimmed
                ' in UpdateDataList.
                dataText = txt.Text & " " & txt.Unit
                descriptionText = txt.Description

            Case "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel"
                Dim txt As NumericTextBoxAndLabel = CType(ctl, NumericTextBoxAndLabel)
                dataText = txt.Text & " " & txt.Unit
                descriptionText = txt.Description

            Case "Basler.IXSATRO.CustomControls.BaslerDataGrid"
                GetGridData(CType(ctl, BaslerDataGrid))
                complexData = True

            Case "Basler.IXSATRO.CustomControls.BaslerDataTree"
                GetTreeData(CType(ctl, BaslerDataTree))
                complexData = True

            Case "Basler.IXSATRO.CustomControls.BaslerListView"
                GetListViewData(CType(ctl, BaslerListView))
                complexData = True

            Case "System.Windows.Forms.RichTextBox"
                GetRichTextData(CType(ctl, RichTextBox))
                complexData = True

            Case "Basler.IXSATRO.CustomControls._43Button"
                Dim btn As _43Button = CType(ctl, _43Button)
                dataText = btn.State.ToString
                descriptionText = btn.Label

            Case "Basler.IXSATRO.CustomControls.BaslerMeterListBox"
                GetMeterListBoxData(CType(ctl, BaslerMeterListBox), controller)
                complexData = True

            Case Else
                ' Unrecognized types are marked complex only so that the storing step below is
                ' skipped.
                complexData = True ' Exclude this control

        End Select

        ' A pair is stored only when there is data and some description. A custom description is
        ' used even when the control has none of its own.
        If Not complexData Then
            If dataText IsNot Nothing Then
                If customDescription IsNot Nothing Then
                    UpdateDataList(ctl, dataText, customDescription, alwaysPrinted)
                ElseIf descriptionText IsNot Nothing Then
                    UpdateDataList(ctl, dataText, descriptionText, alwaysPrinted)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a fixed row outside the sorted, matched settings, always flagged enabled ("True"). Any
    ''' such row also makes the view count as enabled in CreateReportData.
    ''' </summary>
    Public Sub AddCustomData(ByVal description As String, ByVal data As String, Optional ByVal bold As Boolean = False)
        Dim item As Report.ControlItem = New Report.ControlItem(description, data, Boolean.TrueString, Report.ControlType.Setting)

        item.bold = bold
        _screenDataNonObj.Add(item)
    End Sub

    ''' <summary>
    ''' Builds a one-view report from _viewItem alone, so CreateReportData must already have filled
    ''' it. The preview is disposed when ShowPreview returns.
    ''' </summary>
    Public Sub CreateReport(ByVal header As String, Optional ByVal landscape As Boolean = False, Optional ByVal twoColumnFormat As Boolean = False)
        Using preview As Utilities.PrintPreview = New Utilities.PrintPreview
            Dim report As Report = New Report(_app, header)
            Dim items As Generic.List(Of Report.ViewItem) = New Generic.List(Of Report.ViewItem)
            items.Add(_viewItem)
            report.Initialize(items, landscape)
            report.RefreshReport(twoColumnFormat)
            preview.ShowPreview(report.PrintingSystem)
        End Using
    End Sub


    ''' <summary>
    ''' Each call appends to _viewItem.Items again, so call it once per builder.
    ''' </summary>
    Public Sub CreateReportData(Optional ByVal useListsForMatchedSettings As Boolean = True)

        'Add the data for this page to the data for the complete report.
        AddScreenDataToAllData(useListsForMatchedSettings)

        ' Non-keyed items mark the view enabled even when every keyed setting is disabled.
        If _screenDataNonObj.Count > 0 Then
            _viewItem.Enable = True
            _viewItem.Items.AddRange(_screenDataNonObj)
        End If

    End Sub

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Goes through _screenData in key order. With matching on, entries that share a description
    ''' under parent containers are collected into MatchColumns/MatchData rows at the end. Every
    ''' other entry is added at once as a Setting row. With matching off, each entry becomes a
    ''' Setting row whose description is prefixed by its parent path.
    ''' </summary>
    Private Sub AddScreenDataToAllData(ByVal useListsForMatchedSettings As Boolean)

        If _screenData IsNot Nothing AndAlso _screenData.Count > 0 Then

            Dim processedObjs As List(Of Integer) = New List(Of Integer)
            Dim matchedSettingsList As List(Of Report.ControlItem) = New List(Of Report.ControlItem)
            Dim parentDescItem As Report.ControlItem = Nothing
            Dim descItem As Report.ControlItem = Nothing

            For i As Integer = 0 To _screenData.Count - 1
                Dim item As ScreenItemData = _screenData.Values(i)

                'Set the enable flag if the iten is enabled or always printed.
                If (Not _viewItem.Enable) AndAlso _
                    item.Enabled AndAlso item.Data <> "Disabled" AndAlso item.Data <> "Disable" Then
                    _viewItem.Enable = True
                End If

                ' processedObjs holds indices already used by an earlier match group, so each
                ' grouped entry is written only once.
                If Not processedObjs.Contains(i) Then
                    Dim parentDesc As String = Nothing
                    Dim desc As String = item.Description
                    Dim matches As Integer() = Nothing
                    Dim sameParentDesc As Boolean

                    If useListsForMatchedSettings Then
                        ' parentDesc enters as Nothing and comes back as the shared parent path,
                        ' or empty when the matches differ.
                        matches = GetMatches(desc, parentDesc, sameParentDesc)
                    ElseIf item.ParentDescriptions.Count > 0 Then
                        ' For parents ["Module A","Input 1"] and description "Gain", this gives
                        ' "Module A~Input 1~Gain".
                        parentDesc = String.Join("~", item.ParentDescriptions.ToArray, 0, item.ParentDescriptions.Count)
                        desc = parentDesc & "~" & desc
                    End If

                    ' A single match (the entry alone) or no match goes to the ordinary Setting
                    ' branch.
                    If (matches IsNot Nothing) AndAlso (matches.Length > 1) Then
                        ' Matching settings - process these into a list and add it to the list of all report data.
                        Dim parentData As StringBuilder = New StringBuilder()
                        Dim data As StringBuilder = New StringBuilder()
                        Dim enabledFlag As StringBuilder = New StringBuilder()

                        ' Builds three "~"-joined lists in match order: column headings, values
                        ' and enabled flags. Example: "Gain" under ["Protection","Element 1"] with
                        ' 5 and under ["Protection","Element 2"] with 7 share the path
                        ' "Protection". That gives headings "Element 1~Element 2" and data "5~7".
                        For j As Integer = 0 To matches.Length - 1
                            Dim matchData As ScreenItemData = _screenData.Values(matches(j))
                            Dim parentDesc2 As String = String.Empty

                            If sameParentDesc Then
                                If (matchData.ParentDescriptions.Count > 0) Then
                                    parentDesc2 = matchData.ParentDescriptions.Item(matchData.ParentDescriptions.Count - 1)
                                End If
                            Else
                                ' When the paths differ, the heading shows the whole parent chain,
                                ' such as "Protection - Element 1".
                                parentDesc2 = String.Join(" - ", CType(matchData.ParentDescriptions.ToArray, String()))
                            End If

                            parentData.Append(parentDesc2 & "~")
                            data.Append(matchData.Data & "~")
                            ' The Boolean is concatenated as "True" or "False".
                            enabledFlag.Append(matchData.Enabled & "~")
                        Next

                        ' String, because there may be different counts of characters.  List can't be compared for equality unless it has the same count.
                        Dim parentTestString As String = parentData.ToString.TrimEnd(CType("~", Char()))

                        processedObjs.AddRange(matches)
                        ' A new heading/label pair starts when there is no current header, the
                        ' parent path changed, or neither heading string starts with the other.
                        ' Otherwise this description becomes another row label under the current
                        ' header. For example, "Element 1~Element 2" and "Element 1~Element
                        ' 2~Element 3" share the header.
                        If (parentDescItem Is Nothing) OrElse _
                            (parentDescItem.description <> parentDesc) OrElse _
                            (Not (parentTestString.StartsWith(parentDescItem.data) Or _
                                  parentDescItem.data.StartsWith(parentTestString))) Then

                            ' Create a new desc item
                            parentDescItem = New Report.ControlItem(parentDesc, parentTestString, Boolean.TrueString, Report.ControlType.MatchColumns)
                            ' descItem holds the row labels as a "~" list. Each group adds a
                            ' MatchData row after it, so the list order is header, labels, then
                            ' one data row per description.
                            descItem = New Report.ControlItem(String.Empty, desc, Boolean.TrueString, Report.ControlType.MatchColumns)
                            matchedSettingsList.Add(parentDescItem)
                            matchedSettingsList.Add(descItem)
                        Else
                            ' a desc item corresponds to this parentDescItem, add to it
                            ' parentTestString was used for comparison - if it is longer, that overrides, for case of primary then secondary module
                            If parentTestString.Length > parentDescItem.data.Length Then
                                parentDescItem.data = parentTestString
                            End If
                            descItem.data = descItem.data & "~" & desc
                        End If

                        matchedSettingsList.Add(New Report.ControlItem(String.Empty, data.ToString().TrimEnd(CType("~", Char())), enabledFlag.ToString.TrimEnd(CType("~", Char())), Report.ControlType.MatchData))
                    Else
                        ' Non-matching settings
                        Dim dataItem As Report.ControlItem = New Report.ControlItem(desc, item.Data, item.Enabled, Report.ControlType.Setting)
                        _viewItem.Items.Add(dataItem)
                    End If
                End If
            Next

            ' Add the matched settings data into the view item list.
            _viewItem.Items.AddRange(matchedSettingsList)
        End If
    End Sub

    ''' <summary>
    ''' For each control the controller marks printable, the code asks for an always-printed flag,
    ''' custom data and a custom description, and looks up the screen object by view name, control
    ''' name and suffix. Custom data bypasses control reading. Otherwise the control is read only
    ''' when there is no screen object, or when the object is flagged to print and its CC field is
    ''' included in the active device-settings CC data. The method then builds the report data using
    ''' the controller's matching choice.
    ''' </summary>
    Private Sub FillScreenData(ByVal controller As BaseController)
        'get the custom printing data from the view if it is implemented
        Dim view As BaseView = controller.View

        If view IsNot Nothing Then

            For Each ctl As Control In view.ControlTable.Items
                If controller.IsControlPrintable(ctl) Then
                    Dim alwaysPrinted As Boolean = controller.IsControlAlwaysPrinted(ctl)
                    Dim customPrintData As String = controller.GetCustomPrintData(ctl)
                    Dim customPrintDesc As String = controller.GetCustomPrintDescription(ctl)

                    Dim screenObj As ScreenObjectCollection.ScreenObjectItem = _app.GetScreenObject(view.Name, ctl.Name, view.ViewNameSuffix)
                    If customPrintData IsNot Nothing Then
                        ' If custom print description was not obtained, use the AppNet database description.
                        Dim desc As String = Nothing
                        ' Takes the custom description first, then the screen object's
                        ' description.
                        If customPrintDesc IsNot Nothing Then
                            desc = customPrintDesc
                        ElseIf screenObj IsNot Nothing Then
                            desc = screenObj.Description
                        End If
                        UpdateDataList(ctl, customPrintData, desc, alwaysPrinted)

                    ElseIf screenObj Is Nothing OrElse _
                            (screenObj.PrintSetting AndAlso _
                             _app.CustomAppRules.CCIsIncludedInCCField(screenObj.CCField, _
                                                                       _app.ActiveCCData(SettingCollectionTypeEnum.DeviceSettings), "")) Then
                        AddControlData(ctl, customPrintDesc, alwaysPrinted, controller)
                    End If
                End If
            Next

            CreateReportData(controller.UseListsForMatchedSettings)
        End If
    End Sub

    ''' <summary>
    ''' Returns, in key order, the indices of all entries with this exact description that have at
    ''' least one parent and no " ~ " in their description. The current entry is included when it
    ''' qualifies. Each match's path leaves out its last parent: parents ["A","B"] give "A", and
    ''' ["A"] gives an empty path. sameParentDesc stays True only if every match has the same path;
    ''' otherwise parentDesc comes back empty.
    ''' </summary>
    Private Function GetMatches(ByVal desc As String, ByRef parentDesc As String, ByRef sameParentDesc As Boolean) As Integer()
        Dim matches As List(Of Integer) = New List(Of Integer)
        sameParentDesc = True

        For j As Integer = 0 To _screenData.Count - 1
            Dim matchItem As ScreenItemData = _screenData.Values(j)

            If (desc = matchItem.Description) AndAlso (Not matchItem.Description.Contains(" ~ ")) AndAlso (matchItem.ParentDescriptions.Count > 0) Then
                ' Module (or group of modules) is at parent level 1
                Dim p1 As String = String.Join("~", CType(matchItem.ParentDescriptions.ToArray, String()), 0, matchItem.ParentDescriptions.Count - 1)
                matches.Add(j)
                ' The first match only sets parentDesc, because it starts as Nothing. Later
                ' matches compare against it.
                If (parentDesc IsNot Nothing) AndAlso (p1 <> parentDesc) Then
                    sameParentDesc = False
                End If
                parentDesc = p1
            End If
        Next

        If Not sameParentDesc Then
            parentDesc = String.Empty
        End If
        Return matches.ToArray()
    End Function

    ''' <summary>
    ''' Builds a dotted path of three-digit tab indexes from the BaseView down. A control with
    ''' TabIndex 4 inside a container with TabIndex 2 on the view gives "002.004". Zero padding
    ''' keeps string order the same as numeric order up to 999.
    ''' </summary>
    Private Function GetPrintIndex(ByVal ctl As Control) As String
        If ctl.Parent Is Nothing Then
            ' Reaching a control with no parent before a BaseView returns an empty prefix, so the
            ' index starts with ".".
            log.WarnFormat("The view {0} does not inherit from 'BaseView'.", ctl.Name)
            Return String.Empty
        ElseIf Not (TypeOf (ctl.Parent) Is BaseView) Then
            Return String.Format("{0}.{1:000}", GetPrintIndex(ctl.Parent), ctl.TabIndex)
        Else
            Return ctl.TabIndex.ToString("000")
        End If
    End Function

    ''' <summary>
    ''' Stores one keyed entry with the control's parent descriptions. An entry whose description is
    ''' empty after length adjustment and trimming is skipped. The first entry for a print index
    ''' wins, and later ones with the same index are ignored.
    ''' </summary>
    Private Sub UpdateDataList(ByVal ctl As Control, ByVal data As String, ByVal description As String, ByVal alwaysPrinted As Boolean)
        Dim parentDescriptions As List(Of String) = ScreenUtils.GetParentDescriptions(ctl)
        Dim printIndex As String = GetPrintIndex(ctl)
        ' Same as ctl.Enabled OrElse alwaysPrinted: a disabled control still counts as enabled
        ' when it is always printed.
        Dim enabled As Boolean = If(ctl.Enabled, True, alwaysPrinted)

        description = Report.AdjustLength(description).Trim

        If description <> String.Empty Then
            data = Report.AdjustLength(data)

            Dim tmpItem As ScreenItemData = New ScreenItemData(parentDescriptions, description, data.Trim, enabled)
            If Not _screenData.ContainsKey(printIndex) Then _screenData.Add(printIndex, tmpItem)
        End If
    End Sub

    ''' <summary>
    ''' Adds a ListColumns header carrying the row and column counts, then one ListData row per grid
    ''' row with cells joined by "~". Convert.ToString turns Nothing into empty text. A grid without
    ''' columns adds nothing.
    ''' </summary>
    Private Sub GetGridData(ByVal list As BaslerDataGrid)
        Dim line As StringBuilder = New StringBuilder()

        If list.Columns.Count > 0 Then
            For Each colhead As DataGridViewColumn In list.Columns
                line.Append(colhead.HeaderText & "~")
            Next

            _screenDataNonObj.Add(New Report.ControlItem(String.Empty, line.ToString.TrimEnd(CType("~", Char())), Boolean.TrueString, Report.ControlType.ListColumns, list.Rows.Count, list.Columns.Count))

            For Each row As DataGridViewRow In list.Rows
                Dim dataItems As StringBuilder = New StringBuilder()

                For Each col As DataGridViewColumn In list.Columns
                    dataItems.Append(Convert.ToString(row.Cells(col.Index).Value) & "~")
                Next

                _screenDataNonObj.Add(New Report.ControlItem(String.Empty, dataItems.ToString.TrimEnd(CType("~", Char())), Boolean.TrueString, Report.ControlType.ListData))
            Next

        End If
    End Sub

    ''' <summary>
    ''' Same shape as the grid export. Each item must have a sub-item for every column index.
    ''' </summary>
    Private Sub GetListViewData(ByVal list As BaslerListView)
        Dim line As StringBuilder = New StringBuilder()

        If list.Columns.Count > 0 Then

            For Each colhead As ColumnHeader In list.Columns
                line.Append(colhead.Text & "~")
            Next

            _screenDataNonObj.Add(New Report.ControlItem(String.Empty, line.ToString.TrimEnd(CType("~", Char())), Boolean.TrueString, Report.ControlType.ListColumns, list.Items.Count, list.Columns.Count))

            For Each item As ListViewItem In list.Items
                Dim dataItems As StringBuilder = New StringBuilder()

                For Each colhead As ColumnHeader In list.Columns
                    dataItems.Append(item.SubItems(colhead.Index).Text & "~")
                Next

                _screenDataNonObj.Add(New Report.ControlItem(String.Empty, dataItems.ToString.TrimEnd(CType("~", Char())), Boolean.TrueString, Report.ControlType.ListData))
            Next


        End If
    End Sub

    Private Sub GetMeterListBoxData(ByVal ctl As BaslerMeterListBox, ByVal controller As BaseController)
        ' Without a controller, or when it returns Nothing, the meter list box adds nothing.
        If controller IsNot Nothing Then
            Dim items As Report.ControlItem() = controller.GetCustomPrintControlItems(ctl)
            If items IsNot Nothing Then
                _screenDataNonObj.AddRange(items)
            End If
        End If
    End Sub

    Private Sub GetRichTextData(ByVal ctl As Windows.Forms.RichTextBox)
        _screenDataNonObj.Add(New Report.ControlItem(String.Empty, ctl.Text, Boolean.TrueString, Report.ControlType.RichTextData))
    End Sub

    ''' <summary>
    ''' Groups node texts by "value column" keys across the whole tree. Nodes "A" and "B" with
    ''' "Enabled" in column Output give the key "Enabled Output" and data "A~B". Keys are emitted in
    ''' reverse sorted order as LongSetting rows, and a key is flagged disabled when it contains
    ''' "Disabled".
    ''' </summary>
    Private Sub GetTreeData(ByVal tree As BaslerDataTree)
        Dim sectionData As SortedList(Of String, StringBuilder) = New SortedList(Of String, StringBuilder)

        For Each node As TreeListNode In tree.Nodes
            GetTreeNodeData(tree, node, sectionData)
        Next

        For i As Integer = sectionData.Count - 1 To 0 Step -1
            Dim key As String = sectionData.Keys(i)
            Dim data As String = sectionData.Values(i).ToString.TrimEnd(CType("~", Char()))
            Dim isEnabled As Boolean = Not key.Contains("Disabled")

            _screenDataNonObj.Add(New Report.ControlItem(key, data, isEnabled.ToString, Report.ControlType.LongSetting))
        Next
    End Sub

    Private Sub GetTreeNodeData(ByVal tree As BaslerDataTree, ByVal node As TreeListNode, ByRef sectionData As SortedList(Of String, StringBuilder))
        ' The first column supplies the node's name, and each later non-empty column files that
        ' name under its value and field name.
        Dim nodeText As String = node(tree.Columns(0)).ToString

        For i As Integer = 1 To tree.Columns.Count - 1
            Dim valueText As String = node(tree.Columns(i)).ToString
            Dim keyText As String = tree.Columns(i).FieldName

            If valueText <> String.Empty Then
                Dim key As String = valueText & " " & keyText

                If Not sectionData.ContainsKey(key) Then sectionData.Add(key, New StringBuilder)
                sectionData.Item(key).Append(nodeText & "~")
            End If
        Next

        ' Visits depth-first, so a parent's text comes before its children's in each group.
        For Each childnode As TreeListNode In node.Nodes
            GetTreeNodeData(tree, childnode, sectionData)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Holds one keyed screen entry. It stores the given parent-description list reference as
    ''' passed, and all of its fields stay publicly writable.
    ''' </summary>
    Public Class ScreenItemData
        Public Sub New(ByVal parentDescriptions As List(Of String), ByVal description As String, ByVal data As String, ByVal enabled As Boolean)
            Me.ParentDescriptions = parentDescriptions
            Me.Description = description
            Me.Data = data
            Me.Enabled = enabled
        End Sub

        Public ParentDescriptions As List(Of String)
        Public Description As String
        Public Data As String
        Public Enabled As Boolean
    End Class
End Class
