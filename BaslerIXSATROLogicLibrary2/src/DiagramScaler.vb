''' <summary>
''' Keeps one shared scale factor, starting at 1.0, and converts values by multiplying or dividing
''' by it. With factor 2, saved 10 scales to 20 and back to 10.
''' </summary>
Public Class DiagramScaler

    'Scale Factor
    Private Shared _scaleFactor As Single = 1.0
    Public Shared ReadOnly Property ScaleFactor As Single
        Get
            Return _scaleFactor
        End Get
    End Property


    Public Shared Function GetSaveValue(ByVal scaledValue As Single) As Single
        Return scaledValue / ScaleFactor
    End Function

    Public Shared Function GetScaledValue(ByVal value As Single) As Single
        Return value * ScaleFactor
    End Function

    Public Shared Sub SetScaleFactor(ByVal scaleFactor As Single)
        _scaleFactor = scaleFactor
    End Sub

End Class
