Partial Public Class TakeoverView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView
End Class
