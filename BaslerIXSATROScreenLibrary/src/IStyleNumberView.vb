' A window (IWin32Window) exposing its style-number combo boxes as an untyped ArrayList.
Imports System.Windows.Forms

Public Interface IStyleNumberView : Inherits IWin32Window

  Property StyleNumberComboBoxes() As ArrayList

End Interface
