Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Base for analog-input metering screens. Alarm LEDs and input labels are looked up by control
''' name.
''' </summary>
Public MustInherit Class BaseMeterAnalogController
   Inherits BaseMeterController

#Region "Constructors"

   Protected Sub New()    'Added to allow IntelliSense to work in the class
   End Sub
#End Region

#Region "Protected Variables"
   Protected Aem As IAEM
#End Region

#Region "Protected Methods"

   ''' <summary>
   ''' Initializes the controller.
   ''' </summary>
   ''' <param name="app"></param>
   ''' <param name="viewNameSuffix">Suffix to append to the base view name.</param>
   ''' <param name="viewText"></param>
   ''' <remarks></remarks>
   Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
      ' Set before base initialization so Aem is ready for IsEnabled. Throws if app is not an
      ' IAEM.
      Aem = CType(app, IAEM)
      MyBase.Initialize(app, viewNameSuffix, viewText)
   End Sub

   ''' <summary>
   ''' Each block uses five consecutive bits from startingBitNumber, in BitOrder. For example, start
   ''' 16 gives OutOfRange 16, Over1 17 … Under2 20. With hasOutOfRange False, offset 0 is simply
   ''' skipped.
   ''' </summary>
   Protected Overridable Sub SetContainerBitNumbers(containerName As String, startingBitNumber As Integer, Optional hasOutOfRange As Boolean = True)
      If hasOutOfRange Then
         'Set the bit number for the out of range LED.
         SetLEDBitNumber(containerName & "OutOfRange", CInt(BitOrder.OutOfRange + startingBitNumber))
      End If

      SetLEDBitNumber(containerName & "Over1", CInt(BitOrder.Over1 + startingBitNumber))
      SetLEDBitNumber(containerName & "Over2", CInt(BitOrder.Over2 + startingBitNumber))
      SetLEDBitNumber(containerName & "Under1", CInt(BitOrder.Under1 + startingBitNumber))
      SetLEDBitNumber(containerName & "Under2", CInt(BitOrder.Under2 + startingBitNumber))
   End Sub

   ''' <summary>
   ''' Gets the call back function for Aem setting collection 
   ''' </summary>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Protected Overridable Function IsEnabled() As Boolean
      Return Aem.AemEnabled(SettingsCollection.SettingCollectionTypeEnum.Settings)
   End Function

   ''' <summary>
   ''' Sets the bit number for a LED control.
   ''' </summary>
   ''' <param name="controlName"></param>
   ''' <param name="bitNumber"></param>
   ''' <remarks></remarks>
   Protected Sub SetLEDBitNumber(controlName As String, bitNumber As Integer)
      ' Throws if the control is missing or is not a BaslerLEDAndLabel.
      DirectCast(AutoGenView.ControlTable(controlName), BaslerLEDAndLabel).Bit = bitNumber
   End Sub

   ''' <summary>
   ''' Set the programmable label on the Inputs 1:8 tab on the Analog Inputs display.
   ''' </summary>
   ''' <param name="labels"></param>
   ''' <remarks></remarks>
   Protected Sub SetProgrammableLabels(labels() As String)
      ' labels(0) goes to Input1. Both InputN and InputNValue must exist for each label. An empty
      ' array changes nothing.
      For i = 0 To labels.Length - 1
         SetProgrammableLabel($"Input{1 + i}", labels(i))
      Next
   End Sub

   Private Sub SetProgrammableLabel(inputName As String, label As String)
      DirectCast(AutoGenView.ControlTable(String.Format("{0}Value", inputName)), BaslerMeterValue).Description = label
      AutoGenView.ControlTable(inputName).Text = label
   End Sub

#End Region

#Region "Event Handlers"

   Protected Overrides Sub SetCtlEnabledState_Handler(ctl As Windows.Forms.Control)
      'Display all details (e.g. warning message).
      If IsEnabled() Then
         MyBase.SetCtlEnabledState_Handler(ctl)
      Else
         ctl.Enabled = False
      End If
   End Sub
#End Region

   ''' <summary>
   ''' Values are bit offsets. Reordering them remaps every alarm LED.
   ''' </summary>
   Private Enum BitOrder
      OutOfRange = 0
      Over1
      Over2
      Under1
      Under2
   End Enum
End Class
