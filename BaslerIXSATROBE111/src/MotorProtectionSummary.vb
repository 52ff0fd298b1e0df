''' <summary>
''' View for the Motor Protection Summary.
''' </summary>
Public Class MotorProtectionSummary

End Class
