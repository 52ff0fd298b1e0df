''' <summary>
''' An LED that shows one bit of a bit-mapped metering value: its Bit numbers the bit, and the meter
''' screens set its state from that bit of the value of its container (or of its own setting).
''' </summary>
Public Class BaslerBitmappedLEDAndLabel
    Inherits BaslerLEDAndLabel
End Class
