''' <summary>
''' Declares a public class that currently defines no members or behavior.
''' </summary>
Public Class _60FLView

End Class
