' Supplies DevExpress grid captions, replacing the customization form's Clear button text with a
' localized resource and leaving every other string to the base localizer.
Imports DevExpress.XtraGrid.Localization

Public Class MyGridLocalizer
    Inherits GridLocalizer

    Public Overrides Function GetLocalizedString(ByVal id As GridStringId) As String
        Select Case id
            Case GridStringId.CustomizationFormClearButton
                ' ml_string ignores the "Clear" argument and returns the resource keyed "_204" for
                ' the current UI culture.
                Return MLString.ml_string(204, "Clear")
            Case Else
                Return MyBase.GetLocalizedString(id)
        End Select
    End Function
End Class
