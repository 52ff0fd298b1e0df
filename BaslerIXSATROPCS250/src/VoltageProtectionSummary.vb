''' <summary>
''' Public class with no members, adding no state or behavior beyond Object.
''' </summary>
Public Class VoltageProtectionSummary

End Class
