' Lets callers work with BE1_11Style and BE1_11StyleCategory enum values on top of the
' integer-based base helper. Each overload casts its enum arguments to Integer, or back from
' Integer for results, and forwards to the matching Base* method, so all selection state stays in
' the base class. The one method with its own logic restyles the info panels so the ones for
' selected styles stand out.
Imports Basler.IXSATRO.ScreenLibrary

Friend Class BE1_11BaseStyleNumberControllerHelper
    Inherits BaseStyleNumberControllerHelper

#Region "Methods"

    Public Sub New(view As StyleNumber, styleType As System.Type, styleCategoryType As System.Type)
        MyBase.New(view, styleType, styleCategoryType)
    End Sub

    ''' <summary>
    ''' Turns each enum value into its underlying integer. An empty input returns a new empty array
    ''' without calling ConvertAll.
    ''' </summary>
    Private Shared Function ToIntArray(style() As BE1_11Style) As Integer()
        If style.Length > 0 Then
            Return Array.ConvertAll(style, Function(n As BE1_11Style) CInt(n))
        Else
            Return {}
        End If
    End Function

    Overloads Sub SetAllAvailableOptions(category As BE1_11StyleCategory)
        MyBase.BaseSetAvailableOptions(CInt(category))
    End Sub

    Overloads Sub SetAvailableOptions(category As BE1_11StyleCategory, ParamArray style() As BE1_11Style)
        MyBase.BaseSetAvailableOptions(CInt(category), ToIntArray(style))
    End Sub

    Overloads Function IsCategory(ctl As System.Windows.Forms.Control, category As BE1_11StyleCategory) As Boolean
        Return MyBase.BaseIsCategory(ctl, CInt(category))
    End Function

    Overloads Sub RemoveOption(style As BE1_11Style)
        MyBase.BaseRemoveOption(CInt(style))
    End Sub

    Overloads Sub AddOption(style As BE1_11Style)
        MyBase.BaseAddOption(CInt(style))
    End Sub

    Overloads Sub ShowIdentifier(style As BE1_11Style)
        MyBase.BaseShowIdentifier(CInt(style), True)
    End Sub

    ''' <summary>
    ''' Hiding uses the same base call as showing, with the flag set to False.
    ''' </summary>
    Overloads Sub HideIdentifier(style As BE1_11Style)
        MyBase.BaseShowIdentifier(CInt(style), False)
    End Sub

    Overloads Function IsOptionSelected(style As BE1_11Style) As Boolean
        Return MyBase.BaseIsOptionSelected(CInt(style))
    End Function

    Overloads Function IsAnyOptionSelected(ParamArray style() As BE1_11Style) As Boolean
        Return MyBase.BaseIsAnyOptionSelected(ToIntArray(style))
    End Function

    Overloads Function AreAllOptionSelected(ParamArray style() As BE1_11Style) As Boolean
        Return MyBase.BaseAreAllOptionsSelected(ToIntArray(style))
    End Function

    Overloads Function IsStyle(ctl As System.Windows.Forms.Control, style As BE1_11Style) As Boolean
        ' True only when the integer the base reports for this control equals the cast style
        ' value.
        Return MyBase.BaseGetSelectedStyle(ctl) = CInt(style)
    End Function

    ''' <summary>
    ''' Stops at the first style that matches. An empty styles list returns False.
    ''' </summary>
    Overloads Function IsAnyStyle(ctl As System.Windows.Forms.Control, ParamArray styles() As BE1_11Style) As Boolean
        For Each index As BE1_11Style In styles
            If IsStyle(ctl, index) Then
                Return True
            End If
        Next
        Return False
    End Function

    Overloads Function GetSelectedStyles() As List(Of BE1_11Style)
        Dim result As List(Of BE1_11Style) = New List(Of BE1_11Style)
        ' Casts each integer from the base back to BE1_11Style. A value with no named enum member
        ' is still cast without error.
        result.AddRange(Array.ConvertAll(Of Integer, BE1_11Style)(BaseGetSelectedStyles(), Function(n As Integer) CType(n, BE1_11Style)))
        Return result
    End Function

    ''' <summary>
    ''' Checks each requested style against the list and returns at the first hit. With no styles
    ''' given, the result is False.
    ''' </summary>
    Overloads Function ListContainsAny(lst As List(Of BE1_11Style), ParamArray styles() As BE1_11Style) As Boolean
        For Each index As BE1_11Style In styles
            If lst.Contains(index) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs in two passes, and the order matters. The first pass sets every info panel to regular
    ''' text and narrows by 10 any panel that had bold text. The second pass bolds the selected
    ''' panels and widens each by 10. So a panel that was bold and stays selected ends at its old
    ''' width (-10 then +10), and a newly selected panel grows by 10.
    ''' </summary>
    Overloads Sub BoldSelectedStylePanelText()

        For Each pnl As Windows.Forms.Panel In GetAllInfoPanels()
            Dim needsWidthCorrection As Boolean = False
            For Each ctl As Windows.Forms.Control In pnl.Controls
                ' The bold check has to come before the font is replaced on the next line, or the
                ' earlier bold state would be lost.
                needsWidthCorrection = needsWidthCorrection OrElse ctl.Font.Bold
                ctl.Font = New Drawing.Font(ctl.Font, Drawing.FontStyle.Regular)
                ctl.Invalidate()
                ctl.Refresh()
            Next

            If needsWidthCorrection Then
                pnl.Width -= 10
            End If
        Next

        For Each pnl As Windows.Forms.Panel In GetSelectedInfoPanels()
            For Each ctl As Windows.Forms.Control In pnl.Controls
                ctl.Font = New Drawing.Font(ctl.Font, Drawing.FontStyle.Bold)
                ctl.Invalidate()
                ctl.Refresh()
            Next

            pnl.Width += 10
        Next


    End Sub

    ''' <summary>
    ''' Passes straight through to the base default-selection call.
    ''' </summary>
    Overloads Sub SetToDefaults()
        MyBase.BaseSetToFirstItemIfNotSelected()
    End Sub

#End Region

End Class
