''' <summary>
''' The plain dialog form that plug-in dialogs (BaslerIXSATROBE111 _49TCCopyCurveToView) inherit from.
''' </summary>
Public Class BaseForm
    Inherits System.Windows.Forms.Form
End Class
