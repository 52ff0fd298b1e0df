''' <summary>
''' Public class with no members of its own, so it inherits only Object's behaviour.
''' </summary>
Public Class PLCCodeDataViewControl

End Class
