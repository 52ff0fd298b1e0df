Option Strict On
Option Explicit On
Option Infer Off

Imports System.Windows.Forms
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' This class is used to access the style numbers and set available options, etc  
''' </summary>
''' <remarks></remarks>
Friend Class StyleNumberControllerHelper
    Inherits BaseStyleNumberControllerHelper

    Private ReadOnly widenedPanels As New List(Of Panel)

    ''' <summary>
    ''' Every wrapper below passes the base class plain integers cast from DeviceStyleCategory and
    ''' DeviceStyle. The order of the members in those enums is therefore part of the contract.
    ''' </summary>
    Public Sub New(ByVal view As StyleNumber, ByVal styleType As Type, ByVal styleCategoryType As Type)
        MyBase.New(view, styleType, styleCategoryType)
    End Sub

    ''' <summary>
    ''' This is the different style categories for the screen
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum DeviceStyleCategory
        ''' <summary>
        ''' Values are positional, 0 to 3. Inserting or reordering members changes the integer sent
        ''' for each category.
        ''' </summary>
        CT
        EngineSensing
        MainsFailure
        CustomerCode
    End Enum

    ''' <summary>
    ''' This is all the possible choices from the style number screen.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum DeviceStyle
        ''' <summary>
        ''' Names follow the Category_Option form, with a prefix matching a DeviceStyleCategory
        ''' member. Values are positional, 0 to 8, so reordering changes which option each integer
        ''' means.
        ''' </summary>
        CT_5
        CT_1
        EngineSensing_A
        EngineSensing_C
        EngineSensing_B
        MainsFailure_1
        MainsFailure_2
        CustomerCode_001
        CustomerCode_002
    End Enum

    Private Shared Function ToIntArray(ByVal style() As DeviceStyle) As Integer()
        ' For example, {CT_1, MainsFailure_2} becomes {1, 6}. An empty ParamArray returns a new
        ' empty array.
        If style.Length > 0 Then
            Return Array.ConvertAll(style, Function(n) CInt(n))
        Else
            Return New Integer() {}
        End If
    End Function

    ''' <summary>
    ''' Sets all the options for a given category
    ''' </summary>
    ''' <param name="category">The category to set the options for</param>
    ''' <remarks></remarks>
    Public Sub SetAllAvailableOptions(ByVal category As DeviceStyleCategory)
        ' An empty style array asks for every option in the category. Calling SetAvailableOptions
        ' with no styles therefore passes the same empty array.
        BaseSetAvailableOptions(CInt(category), New Integer() {})
    End Sub

    ''' <summary>
    ''' Sets the options for a given category
    ''' </summary>
    ''' <param name="category">The category to set the options for</param>
    ''' <param name="style">The actual styles to enable for the specified category</param>
    ''' <remarks></remarks>
    Public Sub SetAvailableOptions(ByVal category As DeviceStyleCategory, ByVal ParamArray style() As DeviceStyle)
        BaseSetAvailableOptions(CInt(category), ToIntArray(style))
    End Sub

    ''' <summary>
    ''' Returns whether the control is in a given category. The control 
    ''' must have the name in the format eg CT_20 where CT is the category
    ''' and 20 is the style option
    ''' </summary>
    ''' <param name="ctl">The control to check</param>
    ''' <param name="category">The category to check against</param>
    ''' <returns>True if the control is in the specified category</returns>
    ''' <remarks></remarks>
    Public Function IsCategory(ByVal ctl As Control, ByVal category As DeviceStyleCategory) As Boolean
        Return BaseIsCategory(ctl, CInt(category))
    End Function

    ''' <summary>
    ''' Removes a given style from the available styles for a radio button
    ''' of the same name.
    ''' </summary>
    ''' <param name="style">The style to remove</param>
    ''' <remarks></remarks>
    Public Sub RemoveOption(ByVal style As DeviceStyle)
        BaseRemoveOption(CInt(style))
    End Sub

    ''' <summary>
    ''' Adds an option for a radio button that contains the same style name
    ''' </summary>
    ''' <param name="style">The style to add</param>
    ''' <remarks></remarks>
    Public Sub AddOption(ByVal style As DeviceStyle)
        BaseAddOption(CInt(style))
    End Sub

    ''' <summary>
    ''' Shows the identifier for a given style in the style number control object
    ''' </summary>
    ''' <param name="style">The style to show the identifier for</param>
    ''' <remarks></remarks>
    Public Sub ShowIdentifier(ByVal style As DeviceStyle)
        BaseShowIdentifier(CInt(style), True)
    End Sub

    ''' <summary>
    ''' Hides the identifier for a given style in the style number control object
    ''' </summary>
    ''' <param name="style">The style to hide the identifier for</param>
    ''' <remarks></remarks>
    Public Sub HideIdentifier(ByVal style As DeviceStyle)
        BaseShowIdentifier(CInt(style), False)
    End Sub

    ''' <summary>
    ''' Returns whether a given style is selected
    ''' </summary>
    ''' <param name="style">The style to check</param>
    ''' <returns>True if selected, False otherwise</returns>
    ''' <remarks></remarks>
    Public Function IsOptionSelected(ByVal style As DeviceStyle) As Boolean
        Return BaseIsOptionSelected(CInt(style))
    End Function

    ''' <summary>
    ''' Returns whether any of the given styles are selected
    ''' </summary>
    ''' <param name="style">The styles to check</param>
    ''' <returns>True if any of the given styles are selected</returns>
    ''' <remarks></remarks>
    Public Function IsAnyOptionSelected(ByVal ParamArray style() As DeviceStyle) As Boolean
        Return BaseIsAnyOptionSelected(ToIntArray(style))
    End Function

    ''' <summary>
    ''' Returns whether all of the given styles are selected
    ''' </summary>
    ''' <param name="style">The styles to check</param>
    ''' <returns>True if all of the given styles are selected</returns>
    ''' <remarks></remarks>
    Public Function AreAllOptionSelected(ByVal ParamArray style() As DeviceStyle) As Boolean
        Return BaseAreAllOptionsSelected(ToIntArray(style))
    End Function

    ''' <summary>
    ''' Returns whether a given control has a given style selected as a setting
    ''' </summary>
    ''' <param name="ctl">The control to check</param>
    ''' <param name="style">The style to check the control for</param>
    ''' <returns>True if the style is in effect for the control</returns>
    ''' <remarks></remarks>
    Public Function IsStyle(ByVal ctl As Control, ByVal style As DeviceStyle) As Boolean
        ' This compares the integer selected for the control with the style's value. For example,
        ' CT_1 matches 1 and CT_5 matches 0.
        Return BaseGetSelectedStyle(ctl) = CInt(style)
    End Function

    ''' <summary>
    ''' Returns whether a given control has a given style selected as a setting
    ''' </summary>
    ''' <param name="ctl">The control to check</param>
    ''' <param name="styles">The style to check the control for</param>
    ''' <returns>True if one of the given styles are in effect for the control</returns>
    ''' <remarks></remarks>
    Public Function IsAnyStyle(ByVal ctl As Control, ByVal ParamArray styles() As DeviceStyle) As Boolean
        ' The loop stops at the first match, and an empty list returns False.
        For Each style As DeviceStyle In styles
            If IsStyle(ctl, style) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns all the select styles
    ''' </summary>
    ''' <returns>List of all selected styles</returns>
    ''' <remarks></remarks>
    Public Function GetSelectedStyles() As List(Of DeviceStyle)
        Dim lst As New List(Of DeviceStyle)
        ' Each integer is cast back to DeviceStyle. For example, 5 becomes MainsFailure_1 and 3
        ' becomes EngineSensing_C.
        lst.AddRange(Array.ConvertAll(BaseGetSelectedStyles(), Function(n) CType(n, DeviceStyle)))
        Return lst
    End Function

    ''' <summary>
    ''' This takes a list such as the one GetSelectedStyles returns and returns True on the first
    ''' style the list contains. It returns False if either list is empty.
    ''' </summary>
    Public Function ListContainsAny(ByVal lst As List(Of DeviceStyle), ByVal ParamArray styles() As DeviceStyle) As Boolean
        For Each style As DeviceStyle In styles
            If lst.Contains(style) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Sets all the info panels and bolds the selected one so that it is easily visible 
    ''' to the user 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BoldSelectedStylePanelText()

        ' All panels are reset to regular first, so a panel that is no longer selected loses its
        ' bold. The second pass then bolds only the selected panels.
        For Each panel As Panel In GetAllInfoPanels()
            If widenedPanels.Remove(panel) Then panel.Width -= 10
            For Each ctl As Control In panel.Controls
                ' Building the new Font from the existing one keeps its family and size and
                ' changes only the style.
                ctl.Font = New Drawing.Font(ctl.Font, Drawing.FontStyle.Regular)
                ctl.Invalidate()
                ctl.Refresh()
            Next
        Next

        ' Each selected panel is widened by 10 pixels. The first pass restores the widths of
        ' panels widened by an earlier call.
        For Each panel As Panel In GetSelectedInfoPanels()
            For Each ctl As Control In panel.Controls
                ctl.Font = New Drawing.Font(ctl.Font, Drawing.FontStyle.Bold)
                ctl.Invalidate()
                ctl.Refresh()
            Next
            ' make sure the panel aligns with the device style number
            panel.Width += 10
            widenedPanels.Add(panel)
        Next

    End Sub

    ''' <summary>
    ''' Sets any unselected categories to the first item(useful for unit testing)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetToDefaults()
        ' Categories that already have a selection are left untouched.
        BaseSetToFirstItemIfNotSelected()
    End Sub

End Class
