' Declares an edit form that adds no behavior of its own to BaseEditForm.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class RTDInputEditor
    Inherits BaseEditForm

#Region "Form Loading/Closing"


#End Region

End Class
