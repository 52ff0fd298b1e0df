Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary


Public Class MeterConfigProtectionController
  Inherits BaseMeterConfigProtectionController

#Region "Overloaded Methods"

#Region "Constructors"
  Public Sub New()
    MyBase.New
  End Sub
#End Region

#Region "Overloaded Methods"
#End Region
#End Region
  
#Region "Subroutines"


  Protected Overrides Sub MeterAnalogInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    ' ElementN is paired with the threshold-1 trip point of CONFIGPROTN; the other three
    ' thresholds are derived from this base rather than looked up.
    SetInputBitNumbers("Element1", App.Dac.BinaryPoints.GetBPI("CONFIGPROT1_CONFPROTTHRESH1TRIP"))
    SetInputBitNumbers("Element2", App.Dac.BinaryPoints.GetBPI("CONFIGPROT2_CONFPROTTHRESH1TRIP"))
    SetInputBitNumbers("Element3", App.Dac.BinaryPoints.GetBPI("CONFIGPROT3_CONFPROTTHRESH1TRIP"))
    SetInputBitNumbers("Element4", App.Dac.BinaryPoints.GetBPI("CONFIGPROT4_CONFPROTTHRESH1TRIP"))
    SetInputBitNumbers("Element5", App.Dac.BinaryPoints.GetBPI("CONFIGPROT5_CONFPROTTHRESH1TRIP"))
    SetInputBitNumbers("Element6", App.Dac.BinaryPoints.GetBPI("CONFIGPROT6_CONFPROTTHRESH1TRIP"))
    SetInputBitNumbers("Element7", App.Dac.BinaryPoints.GetBPI("CONFIGPROT7_CONFPROTTHRESH1TRIP"))
    SetInputBitNumbers("Element8", App.Dac.BinaryPoints.GetBPI("CONFIGPROT8_CONFPROTTHRESH1TRIP"))
  End Sub

  Protected Overrides Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer)
    ' Formatting with {0} passes inputName through unchanged, so Element3 yields the LEDs
    ' Element3Threshold1 to Element3Threshold4.
    SetContainerBitNumbers(String.Format("{0}", inputName), startingBitNumber)
  End Sub

  Protected Overrides Sub SetContainerBitNumbers(ByVal containerName As String, ByVal startingBitNumber As Integer)
      ' The offsets are 0, 2, 4 and 6; for example, a base of 40 gives bits 40, 42, 44 and 46.
      SetLEDBitNumber(String.Format("{0}Threshold1", containerName), startingBitNumber + 0)
      SetLEDBitNumber(String.Format("{0}Threshold2", containerName), startingBitNumber + 2)
      SetLEDBitNumber(String.Format("{0}Threshold3", containerName), startingBitNumber + 4)
      SetLEDBitNumber(String.Format("{0}Threshold4", containerName), startingBitNumber + 6)
  End Sub

#End Region

End Class
