''' <summary>
''' Declares a public class whose body here holds no members or logic.
''' </summary>
Public Class MotorStartDataEdit

End Class
