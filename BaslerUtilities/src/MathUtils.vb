''' <summary>
''' Provides common mathematical helper functions.
''' </summary>
Public NotInheritable Class MathUtils
   ''' <summary>
   ''' Private constructor to prevent instantiation.
   ''' </summary>
   Private Sub New()
   End Sub

   ''' <summary>
   ''' Converts an angle in degrees to radians.
   ''' </summary>
   ''' <param name="degree">The angle in degrees.</param>
   ''' <returns>The angle in radians.</returns>
   Public Shared Function DegreesToRadians(ByVal degree As Double) As Double
      Return 0.017453292519943295 * degree
   End Function

End Class
