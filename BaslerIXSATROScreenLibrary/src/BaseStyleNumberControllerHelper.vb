' Links a view's style-number controls to two enums: each member of the style enum, named
' category_identifier, becomes an entry tying a category to one selectable identifier. The
' constructor builds those entries, then finds each category's top and side combo boxes and
' per-identifier info panels by control name and registers them in a StyleViewControlsCollection.
' Derived helpers call the Base* methods with enum values to add, remove, filter and query
' options, and each add or remove changes both combo boxes and the matching panel together. One
' category can be marked so updates leave the user's choice alone. SaveState and RestoreState keep
' and reapply each category's top combo text, and the tooltips list the options whose panels are
' visible.
Imports Basler.IXSATRO.CustomControls

Public MustInherit Class BaseStyleNumberControllerHelper

#Region "Private Class"

    ''' <summary>
    ''' Stores the relationship between an option name and its option identifier
    ''' </summary>
    Private Class OptionNameIdentifier
        ''' <summary>
        ''' OptionNameID is the category enum value and OptionIdentifierID the style enum value;
        ''' OptionFullName keeps the whole enum member name.
        ''' </summary>
        Public OptionNameID As Integer
        Public OptionName As String
        Public OptionIdentifierID As Integer
        Public OptionIdentifier As String
        Public OptionFullName As String
    End Class
#End Region
    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.BaseStyleNumberControllerHelper")
    Protected ReadOnly _view As StyleNumber
    ''' <summary>
    ''' Category name to the top combo text captured by SaveState and reapplied by RestoreState.
    ''' </summary>
    Private ReadOnly _state As New Dictionary(Of String, String)
    Private ReadOnly _styleViewCtrls As StyleViewControlsCollection
    Private ReadOnly _optionNameIdentifiers As List(Of OptionNameIdentifier)
    ''' <summary>
    ''' Name of the single category that the add, remove, filter and default-selection methods skip;
    ''' set through IgnoreCategoryUpdates.
    ''' </summary>
    Private _optionNameIgnoreUpdate As String = String.Empty
    Private ReadOnly _styleEnumType As Type
    Private ReadOnly _styleCategoryEnumType As Type

    Public Sub New(view As StyleNumber, styleEnumType As Type, styleCategoryEnumType As Type)
        Try
            _view = view
            _styleEnumType = styleEnumType
            _styleCategoryEnumType = styleCategoryEnumType


            'Load the relationship between Option Name and Option Identifiers
            'Castle Transformer_038 => Option Name (Castle) + Option Identifier (TransFormer) + EnumID
            Dim nms = System.Enum.GetNames(_styleEnumType)
            ' Each style enum member is split on underscores, so "Castle_Transformer" gives
            ' OptionName "Castle" and OptionIdentifier "Transformer"; only the first two parts are
            ' kept.
            _optionNameIdentifiers = New List(Of OptionNameIdentifier)(nms.Length)
            For Each nm In nms
                Dim pts = Split(nm, "_")
                ' Enum.Parse throws when the prefix has no matching category member, so
                ' construction stops at that entry and the error is only logged by the catch
                ' below.
                Dim categoryID As Integer = CInt(System.Enum.Parse(_styleCategoryEnumType, pts(0)))
                Dim enumID As Integer = CInt(System.Enum.Parse(_styleEnumType, nm))
                _optionNameIdentifiers.Add(New OptionNameIdentifier With {.OptionNameID = categoryID, .OptionName = pts(0), .OptionIdentifier = pts(1), .OptionIdentifierID = enumID, .OptionFullName = nm})
            Next

            ' Sized by the number of distinct categories, one slot per category.
            _styleViewCtrls = New StyleViewControlsCollection(_optionNameIdentifiers.GroupBy(Function(n) n.OptionName).Count())

            'NOTE: The previous implementation relied on ALL the view controls to be available
            'for all the StyleNumber implementaitons, so this loop DID NOT have to be based 
            'on numOptionNamesymbols (Number of StyleViews) and could account for ALL view namings
            'In order to support Hybrid/Ultra/IFT style number title changes, only Categories with
            'matching ENUMS will have values.
            For Each optionNm In GetDistinctOptionNames()
                ' Each category's id comes from the category enum, so the category name must also
                ' be a member of that enum.
                Dim styleCategoryId As Integer = CInt(System.Enum.Parse(_styleCategoryEnumType, optionNm))

                Dim cbo1 = GetViewTopCbo(optionNm)
                Dim cbo2 = GetViewSideCbo(optionNm)

                ' All entries of this category, which supply its captions and panel names.
                Dim identifiers = _optionNameIdentifiers.FindAll(
                Function(n)
                    Return n.OptionName = optionNm
                End Function)

                Dim pnls As New Dictionary(Of Integer, Panel)
                Dim captions As New Dictionary(Of Integer, String)
                Dim strs = New List(Of String)

                ' Every identifier gets a caption, but only identifiers whose panel exists in the
                ' view get a panel entry, so the panel map can be smaller than the caption map.
                For Each oni In identifiers
                    Dim pnl As Panel = GetViewPanel(optionNm, oni.OptionIdentifier)
                    If pnl IsNot Nothing Then
                        pnls.Add(oni.OptionIdentifierID, pnl)
                    End If
                    captions.Add(oni.OptionIdentifierID, oni.OptionIdentifier)
                Next
                ' Registers the category's combo boxes, captions and panels as one unit that later
                ' lookups reach by category name or id.
                _styleViewCtrls.Add(optionNm, styleCategoryId, cbo1, cbo2, captions, pnls)

            Next
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Protected Overridable Function GetViewTopCbo(optionName As String) As IComboBox
        ' The top combo box is the control named after the category with suffix "_1", for example
        ' "Castle_1".
        Dim TopCboName As String = String.Format("{0}_1", optionName)
        Dim TopCbo As IComboBox = Nothing

        Try
            ' Any exception from the lookup or the cast is swallowed, so a missing or mismatched
            ' control yields Nothing.
            TopCbo = CType(_view.ControlTable.Item(TopCboName), IComboBox)
        Catch ex As Exception

        End Try

        Return TopCbo
    End Function
    Protected Overridable Function GetViewSideCbo(optionName As String) As IComboBox
        ' The side combo box uses suffix "_2", for example "Castle_2", and is found the same way
        ' as the top one.
        Dim SideCboName As String = String.Format("{0}_2", optionName)
        Dim SideCbo As IComboBox = Nothing

        Try
            SideCbo = CType(_view.ControlTable.Item(SideCboName), IComboBox)
        Catch ex As Exception

        End Try

        Return SideCbo
    End Function
    Protected Overridable Function GetViewPanel(optionName As String, Identifier As String) As Panel
        ' Panels are named "Panel_" plus category and identifier, for example
        ' "Panel_Castle_Transformer".
        Dim cntlName As String = String.Format("Panel_{0}_{1}", optionName, Identifier)
        Dim pnl As Panel = Nothing

        Try
            pnl = CType(_view.ControlTable.Item(cntlName), Panel)
        Catch ex As Exception

        End Try

        Return pnl
    End Function

    Private Function GetOptionName(optionNameId As Integer) As String
        Try
            ' When no entry has this category id, FirstOrDefault returns Nothing, reading
            ' OptionName throws, and the catch turns that into String.Empty.
            Return _optionNameIdentifiers.FirstOrDefault(
            Function(n)
                Return n.OptionNameID = optionNameId
            End Function).OptionName
        Catch ex As Exception

        End Try

        Return String.Empty
    End Function

    Private Function FindByIdentfierId(identifierId As Integer) As OptionNameIdentifier
        Return _optionNameIdentifiers.FirstOrDefault(
            Function(n)
                Return n.OptionIdentifierID = identifierId
            End Function)
    End Function

    Private Function FindByIdentifierName(identifier As String) As OptionNameIdentifier
        Return _optionNameIdentifiers.FirstOrDefault(
            Function(n)
                Return n.OptionIdentifier = identifier
            End Function)
    End Function

    Private Function FindByOptionNameIdentifierName(optionName As String, identifier As String) As OptionNameIdentifier
        Return _optionNameIdentifiers.FirstOrDefault(
      Function(n)
          Return n.OptionName = optionName And n.OptionIdentifier = identifier
      End Function)
    End Function


    Private Function GetDistinctOptionNames() As List(Of String)
        ' Category names in the order they first appear among the enum members, each once.
        Return (From oni In _optionNameIdentifiers
                Select oni.OptionName).Distinct().ToList()
    End Function

    Private Shared Function GetCtrlNameParts(s As String) As String()
        Return Split(s, "_")
    End Function

    Private Function GetIdentifierNames(optionNameId As Integer) As List(Of String)
        ' Identifier names of one category in enum order; an unknown id gives an empty list.
        Return (From oni In _optionNameIdentifiers.FindAll(
                Function(n)
                    Return n.OptionNameID = optionNameId
                End Function)
                Select oni.OptionIdentifier).ToList()
    End Function

    Private Function GetIdentifierIds(optionNameId As Integer) As List(Of Integer)
        Return (From oni In _optionNameIdentifiers.FindAll(
                Function(n)
                    Return n.OptionNameID = optionNameId
                End Function)
                Select oni.OptionIdentifierID).ToList()
    End Function

    ''' <summary>
    ''' Fills remove with items present now but not wanted and add with wanted items not present,
    ''' keeping each input's order; for example current A,B and wanted B,C give remove A and add C.
    ''' </summary>
    Private Shared Sub GetAddRemove(currentList As IEnumerable(Of String), allAvailable As IEnumerable(Of String), add As List(Of String), remove As List(Of String))
        For Each oName In currentList
            If Not allAvailable.Contains(oName) Then
                remove.Add(oName)
            End If
        Next

        For Each oName In allAvailable
            If Not currentList.Contains(oName) Then
                add.Add(oName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Set the Available Options for a given OptionNameId
    ''' </summary>
    Protected Sub BaseSetAvailableOptions(optionNameId As Integer, ParamArray filterdIds() As Integer)

        Dim identifierIds As New List(Of Integer)
        ' No filter ids means every identifier of the category is wanted.
        If filterdIds.Length = 0 Then
            identifierIds.AddRange(GetIdentifierIds(optionNameId).ToArray())
        Else
            identifierIds.AddRange(filterdIds)
        End If

        Dim optionName = GetOptionName(optionNameId)

        ' The ignored category is left exactly as the user set it.
        If _optionNameIgnoreUpdate <> optionName Then
            Dim vctrl = _styleViewCtrls.GetOptionControlsByOptionNameId(optionNameId)
            Dim viewOptions As New List(Of String)
            ' The current top combo items form the present list, and the side combo is assumed to
            ' hold the same items.
            For Each itm In vctrl.TopCbo.Items
                Dim strVal = CType(itm, String)
                viewOptions.Add(strVal)
            Next

            ' we only need the ones defined in our view enums
            ' all options passed in this function are from this enum. Let's add them
            Dim filtered As New List(Of String)
            For Each identifierId In identifierIds
                Dim enumName = FindByIdentfierId(identifierId)
                ' Ids that belong to another category are dropped, so a filter may mix categories
                ' safely.
                If enumName.OptionNameID = optionNameId Then
                    filtered.Add(enumName.OptionIdentifier)
                End If
            Next

            Dim ToRemove As New List(Of String)
            Dim ToAdd As New List(Of String)

            GetAddRemove(viewOptions, filtered, ToAdd, ToRemove)

            ' Removal runs before addition, and both go through BaseRemoveOption and BaseAddOption
            ' so combos and panels change together.
            For Each strRemove In ToRemove
                Dim fname = FindByOptionNameIdentifierName(optionName, strRemove)
                If fname IsNot Nothing Then
                    BaseRemoveOption(fname.OptionIdentifierID)
                End If

            Next

            For Each strAdd In ToAdd
                Dim fname = FindByOptionNameIdentifierName(optionName, strAdd)
                BaseAddOption(fname.OptionIdentifierID)
            Next

            ' All panels are shown first, then the loop below hides each panel whose identifier is
            ' no longer offered in the top combo.
            _styleViewCtrls.ShowAllPanels(optionNameId)

            Dim allIdentifiers = GetIdentifierNames(optionNameId)
            For Each identfierName In allIdentifiers
                If Not vctrl.TopCbo.Items.Contains(identfierName) Then
                    Dim frm = FindByOptionNameIdentifierName(optionName, identfierName)
                    If frm IsNot Nothing Then BaseShowIdentifier(frm.OptionIdentifierID, False)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Remove specified option from list
    ''' </summary>
    ''' <param name="identifierId">Key for each identifier</param>
    Protected Sub BaseRemoveOption(identifierId As Integer)
        ' find the optionNames for the given identifier
        Dim styleName = FindByIdentfierId(identifierId)

        ' leave user selected option alone
        If _optionNameIgnoreUpdate <> styleName.OptionName Then
            ' get the ixsatro controls associated with the option
            Dim viewControl = _styleViewCtrls.GetOptionControlsByOptionNameId(styleName.OptionNameID)

            ' forcing an index change was needed to prevent a right padding accuring on the TopCbo
            viewControl.TopCbo.SelectedIndex = -1
            ' remove the dropdown from the dropdown menu

            If viewControl.TopCbo.Items.Contains(styleName.OptionIdentifier) Then
                viewControl.TopCbo.Items.Remove(styleName.OptionIdentifier)
            End If
            ' The side combo is cleared and trimmed the same way as the top one, keeping both
            ' lists in step.
            viewControl.SideCbo.SelectedIndex = -1
            If viewControl.SideCbo.Items.Contains(styleName.OptionIdentifier) Then
                viewControl.SideCbo.Items.Remove(styleName.OptionIdentifier)
            End If

            ' Hides the identifier's info panel along with removing its entry.
            viewControl.InfoPanelItems.Item(identifierId).Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Returns whether the given option is the one shown in the TopCbo
    ''' </summary>
    Protected Function BaseIsOptionSelected(identifierId As Integer) As Boolean
        ' find the optionNames for the given identifier
        Dim styleName = FindByIdentfierId(identifierId)

        ' Compares the top combo text case-insensitively with the identifier, so "transformer"
        ' matches "Transformer".
        Dim viewControl = _styleViewCtrls.GetOptionControlsByOptionNameId(styleName.OptionNameID)
        Return viewControl.TopCbo.Text.ToLower() = styleName.OptionIdentifier.ToLower()
    End Function


    ''' <summary>
    ''' True as soon as one id is selected; with no ids passed it returns False.
    ''' </summary>
    Protected Function BaseIsAnyOptionSelected(ParamArray vals() As Integer) As Boolean
        For Each val As Integer In vals
            If BaseIsOptionSelected(val) Then Return True
        Next

        Return False
    End Function
    ''' <summary>
    ''' False as soon as one id is not selected; with no ids passed it returns True.
    ''' </summary>
    Protected Function BaseAreAllOptionsSelected(ParamArray vals() As Integer) As Boolean
        For Each val As Integer In vals
            If Not BaseIsOptionSelected(val) Then Return False
        Next

        Return True
    End Function

    ''' <summary>
    ''' Add an option but do not copy or change the text
    ''' </summary>
    Protected Sub BaseAddOption(identifierId As Integer)
        ' find the optionNames for the given identifier
        Dim styleName = FindByIdentfierId(identifierId)

        ' leave user selected option alone
        If _optionNameIgnoreUpdate <> styleName.OptionName Then
            ' get the ixsatro controls associated with the option
            Dim viewControl = _styleViewCtrls.GetOptionControlsByOptionNameId(styleName.OptionNameID)

            Dim cbo1 = viewControl.TopCbo
            ' Items are appended at the end of each list and never duplicated; the current
            ' selection and text are not touched.
            If Not cbo1.Items.Contains(styleName.OptionIdentifier) Then cbo1.Items.Add(styleName.OptionIdentifier)
            Dim cbo2 = viewControl.SideCbo
            If Not cbo2.Items.Contains(styleName.OptionIdentifier) Then cbo2.Items.Add(styleName.OptionIdentifier)

            ' Makes the identifier's info panel visible again, undoing BaseRemoveOption.
            viewControl.InfoPanelItems.Item(identifierId).Visible = True
        End If
    End Sub

    Protected Function BaseIsCategory(ctl As Control, optionNameId As Integer) As Boolean
        ' The category is the part of the control name before the first underscore, so "Castle_1"
        ' matches the id whose name is "Castle".
        Dim pts = GetCtrlNameParts(ctl.Name)
        Dim optionName = pts(0)
        Dim optionNm = GetOptionName(optionNameId)

        Return optionNm = optionName
    End Function
    ''' <summary>
    ''' Returns the Identifier ID for selected TopCbo
    ''' </summary>
    ''' <param name="ctl">Identifier ID</param>
    Protected Function BaseGetSelectedStyle(ctl As Control) As Integer
        ' find the optionNames for the given identifier
        Dim pts = GetCtrlNameParts(ctl.Name)
        ' The control's name gives the category and its text gives the identifier; the text must
        ' be an identifier of that category for an entry to be found.
        Dim optionNm = pts(0)
        Dim identifier = ctl.Text
        Dim styleOpt = FindByOptionNameIdentifierName(optionNm, identifier)

        Return styleOpt.OptionIdentifierID
    End Function
    ''' <summary>
    ''' Returns the Identifier ID for selected TopCbo
    ''' </summary>
    ''' <param name="optionName">OptionName</param>
    Protected Function BaseGetSelectedStyle(optionName As String) As Integer
        ' find the optionNames for the given identifier
        Dim vc = _styleViewCtrls.GetOptionControlsByOptionName(optionName)
        ' Returns -1 when the category has no top combo box.
        If vc.TopCbo IsNot Nothing Then
            Return BaseGetSelectedStyle(CType(vc.TopCbo, Control))
        Else
            Return -1
        End If
    End Function


    ''' <summary>
    ''' For every category except the ignored one, an empty selection on a non-empty list becomes
    ''' the first item, on top and side separately.
    ''' </summary>
    Protected Sub BaseSetToFirstItemIfNotSelected()
        For Each vc In _styleViewCtrls.OptionControls.Values
            ' leave user selected option alone
            If _optionNameIgnoreUpdate <> vc.OptionName Then
                ' if no selection is made
                If vc.TopCbo.SelectedIndex = -1 AndAlso vc.TopCbo.Items.Count > 0 Then
                    vc.TopCbo.SelectedIndex = 0
                End If

                ' if no selection is made
                If vc.SideCbo.SelectedIndex = -1 AndAlso vc.SideCbo.Items.Count > 0 Then
                    vc.SideCbo.SelectedIndex = 0
                End If
            End If
        Next
    End Sub

    Protected Sub BaseShowIdentifier(identifierId As Integer, Optional visible As Boolean = True)
        Dim pnl = _styleViewCtrls.GetInfoPanel(identifierId)
        ' A missing panel is tolerated so identifiers without a panel can be passed.
        If pnl IsNot Nothing Then pnl.Visible = visible
    End Sub


    Protected Function BaseGetSelectedStyles() As Integer()
        Dim ids As New List(Of Integer)

        ' For each enum entry, looks up its category's controls and maps the top combo text back
        ' to an identifier id.
        For Each oni In _optionNameIdentifiers
            Dim vctrl = _styleViewCtrls.GetOptionControlsByOptionNameId(oni.OptionNameID)
            Dim oni2 = FindByOptionNameIdentifierName(oni.OptionName, vctrl.TopCbo.Text)
            ids.Add(oni2.OptionIdentifierID)
        Next
        Return ids.ToArray()
    End Function


    ''' <summary>
    ''' Every registered panel of every category, visible or not.
    ''' </summary>
    Protected Function GetAllInfoPanels() As List(Of Panel)
        Dim result As New List(Of Panel)
        For Each vctrl In _styleViewCtrls.OptionControls.Values
            result.AddRange(vctrl.InfoPanelItems.Values)

        Next

        Return result
    End Function

    Protected Function GetSelectedInfoPanels() As List(Of Panel)
        Dim result As New List(Of Panel)
        For Each vctrl In _styleViewCtrls.OptionControls.Values
            ' At most one panel per category is added, the one the collection reports as selected.
            Dim pnl = _styleViewCtrls.GetSelectedPanel(vctrl.OptionNameId)
            If pnl IsNot Nothing Then result.Add(pnl)
        Next

        Return result
    End Function
#Region "Tooltips"
    Private Function GetOptionsToolTip(optionName As String, options As List(Of BaseStyleNumberController.StyleChartOptionsItem)) As String
        Dim strDesc = String.Empty

        ' Produces one line per option whose panel exists and is visible, such as "Transformer)
        ' description", joined with line breaks.
        For Each opt In options
            Dim styleOpt = FindByOptionNameIdentifierName(optionName, opt.OptionIdentifier)
            Dim pnl = _styleViewCtrls.GetInfoPanel(styleOpt.OptionIdentifierID)
            If pnl IsNot Nothing AndAlso pnl.Visible Then
                If Not String.IsNullOrEmpty(strDesc) Then strDesc &= vbCrLf
                strDesc &= String.Format("{0}) {1}", opt.OptionIdentifier, opt.OptionText)

            End If
        Next

        Return strDesc
    End Function
    ''' <summary>
    ''' For each chart item, the category's top combo gets the item's text as tooltip title and the
    ''' visible options list as tooltip body.
    ''' </summary>
    Public Sub RefreshToolTips(items As Dictionary(Of String, BaseStyleNumberController.StyleChartItem))
        For Each dic In items
            Dim vctrl = _styleViewCtrls.GetOptionControlsByOptionName(dic.Value.OptionName)
            Dim ddTopCbo As StyleOptionComboBox
            ddTopCbo = vctrl.TopCbo

            _view.uiToolTipController.SetTitle(vctrl.TopCbo, dic.Value.OptionText)

            _view.uiToolTipController.SetToolTip(vctrl.TopCbo, GetOptionsToolTip(dic.Value.OptionName, dic.Value.Options))
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Only one category can be held at a time; a later call replaces the earlier one.
    ''' </summary>
    Public Sub IgnoreCategoryUpdates(category As String)
        _optionNameIgnoreUpdate = category
    End Sub

    Public Sub SaveState()
        ' Previous state is discarded, so only the most recent save can be restored.
        _state.Clear()
        For Each optionName In GetDistinctOptionNames()
            Dim vctrl = _styleViewCtrls.GetOptionControlsByOptionName(optionName)
            _state.Add(optionName, vctrl.TopCbo.Text)
        Next
    End Sub

    Public Sub RestoreState()
        For Each optionName In GetDistinctOptionNames()
            Dim vctrl = _styleViewCtrls.GetOptionControlsByOptionName(optionName)
            Dim strId = String.Empty

            ' Categories with no saved text are left unchanged.
            If _state.TryGetValue(optionName, strId) Then
                Dim found = vctrl.TopCbo.Items.IndexOf(strId)
                ' The same index is used for the side combo, relying on both lists being kept in
                ' the same order by the add and remove methods.
                If found >= 0 Then
                    vctrl.TopCbo.SelectedIndex = found
                    vctrl.SideCbo.SelectedIndex = found
                Else
                    ' Text no longer in the list is appended to both combos and the combos are
                    ' flagged as holding an unknown option, so the saved choice still shows.
                    found = vctrl.TopCbo.Items.Add(strId)
                    CType(vctrl.TopCbo, StyleOptionComboBox).ContainsUnkownStyleOption = True
                    vctrl.TopCbo.SelectedIndex = found
                    found = vctrl.SideCbo.Items.Add(strId)
                    CType(vctrl.SideCbo, StyleOptionComboBox).ContainsUnkownStyleOption = True
                    vctrl.SideCbo.SelectedIndex = found
                End If
            End If
        Next
    End Sub


End Class
