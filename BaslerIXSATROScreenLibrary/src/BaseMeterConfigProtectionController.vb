' Sets up a protection status screen that lights one LED per protection bit and names each element
' from device-supplied labels. The application is read as an IConfigProtect during initialization.
' When the generated controls are added, each of eight elements gets its own four-bit block.
' Derived classes decide, through SetInputBitNumbers, how each block is spread over its LED
' containers, usually via SetContainerBitNumbers. After each controls update, the element captions
' are rewritten from the configurable protection labels.
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public MustInherit Class BaseMeterConfigProtectionController
    Inherits BaseMeterController


    ''' <summary>
    ''' Offset of each LED's bit inside a container's four-bit block.
    ''' </summary>
    Private Enum BitOrder
        Over1 = 0
        Over2 = 1
        Under1 = 2
        Under2 = 3
    End Enum

    Private _ConfigProtect As IConfigProtect

#Region " Initialization "

    Protected Sub New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Stored before base initialization so the labels source is ready for base-class work. The
        ' cast throws if the application does not implement IConfigProtect.
        _ConfigProtect = CType(app, IConfigProtect)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region " Tailored sub-classing interface "

    Protected Overridable Sub MeterAnalogInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Each element starts four bits after the previous one: Element1 uses bits 0 to 3 and
        ' Element8 uses bits 28 to 31.
        Me.SetInputBitNumbers("Element1", 0)
        Me.SetInputBitNumbers("Element2", 4)
        Me.SetInputBitNumbers("Element3", 8)
        Me.SetInputBitNumbers("Element4", 12)
        Me.SetInputBitNumbers("Element5", 16)
        Me.SetInputBitNumbers("Element6", 20)
        Me.SetInputBitNumbers("Element7", 24)
        Me.SetInputBitNumbers("Element8", 28)
    End Sub

    Protected Overridable Sub SetContainerBitNumbers(ByVal containerName As String, ByVal startingBitNumber As Integer)
        ' For example, container "Element2" starting at 4 gives Element2Over1 bit 4, Over2 bit 5,
        ' Under1 bit 6 and Under2 bit 7.
        SetLEDBitNumber(String.Format("{0}Over1", containerName), startingBitNumber + BitOrder.Over1)
        SetLEDBitNumber(String.Format("{0}Over2", containerName), startingBitNumber + BitOrder.Over2)
        SetLEDBitNumber(String.Format("{0}Under1", containerName), startingBitNumber + BitOrder.Under1)
        SetLEDBitNumber(String.Format("{0}Under2", containerName), startingBitNumber + BitOrder.Under2)
    End Sub

    Protected Sub SetLEDBitNumber(ByVal controlName As String, ByVal bitNumber As Integer)
        ' The control must already exist in the generated view's table and be a BaslerLEDAndLabel,
        ' or DirectCast fails.
        DirectCast(AutoGenView.ControlTable(controlName), BaslerLEDAndLabel).Bit = bitNumber
    End Sub

    Protected MustOverride Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer)

#End Region

#Region " Programmable Label Methods "
    ''' <summary>
    ''' Set the name of the programmable label for each control
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub SetProgrammableLabels()
        ' Label index i becomes the text of control Element{i+1}, so label 0 names Element1.
        For i As Integer = 0 To GetConfigurableProtectionLabels().Length - 1
            SetProgrammableLabel(String.Format("Element{0}", 1 + i), GetConfigurableProtectionLabels()(i))
        Next
    End Sub

    Private Sub SetProgrammableLabel(ByVal inputName As String, ByVal label As String)
        AutoGenView.ControlTable(inputName).Text = label
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub MeterConfigProtectionController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetProgrammableLabels()
    End Sub

#End Region


#Region "Private Methods"

    Private Function GetConfigurableProtectionLabels() As String()
        Return _ConfigProtect.ConfigurableProtectionLabels
    End Function

#End Region
End Class
