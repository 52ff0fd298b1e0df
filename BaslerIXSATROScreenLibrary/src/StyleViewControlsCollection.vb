' Keeps, for each option id, the option's two combo boxes, its identifier-to-text map and its
' identifier-to-panel map, and answers lookups over these records. Add stores one record under its
' id. The getters find records by id or by name. GetSelectedPanel turns the top combo's current
' text back into an identifier, then into that identifier's panel.
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls

Public Class StyleViewControlsCollection


#Region " Methods "
    ''' <summary>
    ''' Constructor is used to specify the number of members for the dictionary if known
    ''' </summary>
    ''' <param name="size">Dictionary capacity</param>
    Public Sub New(ByVal size As Integer)
        Me.OptionControls = New Dictionary(Of Integer, OptionViewControls)(size)
    End Sub
    Public Sub Add(ByVal optionName As String, ByVal optionNameId As Integer, ByVal topcbo As IComboBox, ByVal sidecbo As IComboBox, ByVal identifierkeyvalues As Dictionary(Of Integer, String), ByVal infoPanelItems As Dictionary(Of Integer, Panel))
        Dim tempOptionName As New OptionViewControls
        With tempOptionName
            .OptionName = optionName
            .OptionNameId = optionNameId
            .TopCbo = topcbo
            .SideCbo = sidecbo
            .InfoPanelItems = infoPanelItems
            .IdentifierKeyValues = identifierkeyvalues
        End With
        ' Dictionary.Add throws if optionNameId is already present, so each id can be added only
        ' once.
        Me.OptionControls.Add(optionNameId, tempOptionName)
    End Sub
    Public Function GetComboBoxes(ByVal optionNameid As Integer) As List(Of IComboBox)
        ' The indexer throws for an id that was never added; the same holds in
        ' GetOptionControlsByOptionNameId.
        Dim currentData As OptionViewControls = Me.OptionControls(optionNameid)
        Return New List(Of IComboBox) From {currentData.TopCbo, currentData.SideCbo}
    End Function
    Public Function GetOptionControlsByOptionName(ByVal optionName As String) As OptionViewControls
        ' Returns Nothing when no record has this name; if names repeat, the first record in
        ' dictionary enumeration order wins.
        Return (From n As OptionViewControls In Me.OptionControls.Values
             Where n.OptionName = optionName).FirstOrDefault()
    End Function
    Public Function GetOptionControlsByOptionNameId(ByVal optionNameId As Integer) As OptionViewControls
        Return Me.OptionControls(optionNameId)
    End Function
    Public Function GetInfoPanel(ByVal IdentifierId As Integer) As Panel
        Try
            For Each optionNameData As OptionViewControls In Me.OptionControls.Values
                ' The first option whose panel map holds the identifier supplies the panel. Any
                ' exception, such as a record with no panel map, is swallowed and the method
                ' returns Nothing.
                If optionNameData.InfoPanelItems.ContainsKey(IdentifierId) Then Return optionNameData.InfoPanelItems(IdentifierId)
            Next
        Catch
            'do nothing
        End Try
        Return Nothing
    End Function
    Public Sub ShowAllPanels(ByVal optionNameId As Integer)
        For Each optionNameData As OptionViewControls In Me.OptionControls.Values
            ' Scans every record instead of indexing, so an unknown id simply shows nothing.
            If optionNameData.OptionNameId = optionNameId Then
                For Each panel As Panel In optionNameData.InfoPanelItems.Values
                    panel.Visible = True
                Next
            End If
        Next
    End Sub
    Public Function GetSelectedPanel(ByVal optionNameId As Integer) As Panel
        Try
            Dim selectedOptionNameId As OptionViewControls = Me.OptionControls(optionNameId)
            Dim topComboText As String = selectedOptionNameId.TopCbo.Text
            ' When no text matches, FirstOrDefault yields a default pair whose Key is 0. For
            ' example, top text absent from the map returns the panel stored under identifier 0,
            ' if there is one.
            Dim identifierKeyValue As Integer = (From keyvalue In selectedOptionNameId.IdentifierKeyValues
                                                 Where keyvalue.Value = topComboText).FirstOrDefault().Key
            ' A missing key throws, and the Catch returns Nothing, as it does for an unknown
            ' option id.
            Return selectedOptionNameId.InfoPanelItems(identifierKeyValue)
        Catch
            'do nothing
        End Try
        Return Nothing
    End Function
#End Region

#Region " Fields "
    Public ReadOnly OptionControls As Dictionary(Of Integer, OptionViewControls)
#End Region

#Region " Classes "
    Public Class OptionViewControls
        Public OptionName As String
        Public OptionNameId As Integer
        Public IdentifierKeyValues As Dictionary(Of Integer, String)
        Public TopCbo As IComboBox
        Public SideCbo As IComboBox
        Public InfoPanelItems As Dictionary(Of Integer, Panel)
    End Class
#End Region

End Class
