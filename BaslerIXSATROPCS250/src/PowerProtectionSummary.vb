''' <summary>
''' Declares a public class with no fields, properties, methods or behavior.
''' </summary>
Public Class PowerProtectionSummary

End Class
