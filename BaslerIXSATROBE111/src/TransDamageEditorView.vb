''' <summary>
''' Class declared with no members, inherited type or implemented interfaces.
''' </summary>
Public Class TransDamageEditorView

End Class
