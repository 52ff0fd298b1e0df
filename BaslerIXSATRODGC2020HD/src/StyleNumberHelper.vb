' Gives DGC-2020HD screens typed access to the style number helper. Each call takes the device's
' style or category enum and hands it straight to the matching base method.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Friend Class StyleNumberHelper
    Inherits BaseStyleNumberControllerHelper

    Public Sub New(view As StyleNumber, styleType As Type, styleCategoryType As Type)
        MyBase.New(view, styleType, styleCategoryType)
    End Sub

    Public Sub RemoveOption(style As IDGC2020HD.DGC_2020HD_Style)
        MyBase.BaseRemoveOption(style)
    End Sub

    Public Sub AddOption(style As IDGC2020HD.DGC_2020HD_Style)
        MyBase.BaseAddOption(style)
    End Sub

    Public Function IsOptionSelected(style As IDGC2020HD.DGC_2020HD_Style) As Boolean
        Return MyBase.BaseIsOptionSelected(style)
    End Function

    ''' <summary>
    ''' The base method receives an empty integer array along with the category.
    ''' </summary>
    Public Overloads Sub SetAllAvailableOptions(category As IDGC2020HD.StyleNumberPart)
        MyBase.BaseSetAvailableOptions(category, New Integer() {})
    End Sub

    ''' <summary>
    ''' Only a part with no current selection is set to its first item; parts that already have a
    ''' selection are left as they are.
    ''' </summary>
    Public Overloads Sub SetToDefaults()
        MyBase.BaseSetToFirstItemIfNotSelected()
    End Sub
End Class
