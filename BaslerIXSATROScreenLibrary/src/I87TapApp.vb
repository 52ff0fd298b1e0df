Imports System.Windows.Forms

''' <summary>
''' Contract for tap calculation. CalculateTaps gets the calling container as owner and a delegate
''' for sending and saving.
''' </summary>
Public Interface I87TapApp

  ''' <summary>
  ''' Prompts the user to enter (1) Rated Current, (2) Rated Voltage, (3) Number of Wdgs
  ''' </summary>
  Function CalculateTaps(owner As ContainerControl, _
                         sendandSaveDel As MainLibrary.BaseDomain.SendAndSaveDelegate) As Boolean

End Interface
