''' <summary>
''' Declares no members of its own, so all behavior comes from BaseEditForm.
''' </summary>
Public Class DemandCurrentEditor
    Inherits IXSATRO.ScreenLibrary.BaseEditForm
End Class
