''' <summary>
''' Shared base for edit screens; its designer part adds a red notice label.
''' </summary>
Public Class BaseEditForm
    Inherits MainLibrary.BaseSettingsView

End Class
