''' <summary>
''' Bit flags for mouse buttons and modifier keys, combinable with Or.
''' </summary>
Public Class DragDropUtils

   <Flags()>
   Public Enum KeyStateValues As Integer
      LeftMouseButton = 1
      RightMouseButton = 2
      ShiftKey = 4
      ControlKey = 8
      MiddleMouseButton = 16
      AltKey = 32
   End Enum

End Class
