Public Interface IRS485App

#Region " Methods "

#End Region 'Methods

#Region " Properties "

  Property RS485Mode() As RS485Modes

#End Region 'Properties

#Region " Enumerations "

  ''' <summary>
  ''' Nested in the interface, so outside code writes IRS485App.RS485Modes. N is 0 and R is 1.
  ''' </summary>
  Enum RS485Modes
    ''' <summary>Unknown</summary>
    N
    ''' <summary>Rain Tuner</summary>
    R
    ''' <summary>Port in use as an ASCII serial port: its settings are editable.</summary>
    ASCII_SERIAL_PORT = R
    Mode1 = R
    SerialPort = ASCII_SERIAL_PORT
    ' BaslerIXSATROBE111: its port is always a plain serial port.
    OneWire = R
  End Enum

#End Region 'Enumerations

End Interface
