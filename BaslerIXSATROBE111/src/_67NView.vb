''' <summary>
''' The 67N (directional ground) screen: CT selection, polarization methods with the zero-sequence
''' modes, the element mode and the 51 load encroachment settings with their R-X graph and legend.
''' Controls and layout live in the designer partial; _67NController drives them.
''' </summary>
Public Class _67NView

End Class
