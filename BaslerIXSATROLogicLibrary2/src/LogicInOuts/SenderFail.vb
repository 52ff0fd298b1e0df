' Builds the Sender Fail block, a device digital input that only feeds links outward: it has no
' input port and no invisible connecting port, and its binary point index comes from the device.
' Both constructors set a scaled minimum width of 100 before Initialize. The XML constructor looks
' the logic variable up by the node's PointName attribute. The remaining overrides give the khaki
' box, a fixed title, the point name inside, the description as tooltip, and the SenderFail
' mnemonic.
Option Explicit On
Option Infer Off
Option Strict On

Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables
Imports System.Xml
Imports System.Drawing

Namespace LogicInOuts

  ''' <summary>
  ''' Constains all functions and definitions for Sender-Fail objects placed on the Logic canvas.
  ''' </summary>
  ''' <remarks>This is an INPUT ONLY object. It has no output port. It is considered a "Device Digital Input" of type "Fail".</remarks>
  <Serializable()> Friend Class SenderFail : Inherits LogicInOutsBase

#Region "Variables, Properties, and Constructor"
    ''' <summary>
    ''' The parameter is the same DeviceLogicVariable type as in the other blocks, written here with
    ''' its full name. The width is set before Initialize so base initialisation already sees it.
    ''' </summary>
    Sub New(ByVal logicVariable As Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables.DeviceLogicVariable)
      LogicBoxMinWidth = DiagramScaler.GetScaledValue(100.0!)
      Initialize(logicVariable)
    End Sub
    ''' <summary>
    ''' The PointName attribute, or "*ERROR*" when it is absent, keys the lookup in logicVariables.
    ''' The node is then passed to Initialize too.
    ''' </summary>
    Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
      LogicBoxMinWidth = DiagramScaler.GetScaledValue(100.0!)
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      Dim logicVariable As DeviceLogicVariable = logicVariables(pointName)
      Initialize(logicVariable, node)
    End Sub

#End Region '"Variables, Properties, and Constructor"

#Region "Public Properties and Functions"

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' Format text 468 places the point name in {0}.
        Return String.Format(ML_STRING(468, "Sender Fail ({0})"), CObj(PointName))
      End Get
    End Property

#End Region '"Public Properties and Functions"

#Region "Private Overridables"
    Protected Overrides ReadOnly Property BoxColor() As Drawing.Color
      Get
        Return Color.Khaki
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return Me.PointName
    End Function
    Protected Overrides Function GetTitleLines() As String()
      ' The single title line is fixed label text 467 and never includes the point name. The point
      ' name appears inside the box instead.
      Return New String() {ML_STRING(467, "Sender Fail")}
    End Function
    Protected Overrides Function GetToolTipText() As String
      ' The tooltip shows the variable's description rather than a formatted label.
      Return Me.Description
    End Function
#End Region '"Private Overridables"

#Region "LogicComponent Properties"
    Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
      Get
        Return BaslerMarkers.LogicComponentMnemonics.SenderFail
      End Get
    End Property
    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Sender Fail"
      End Get
    End Property

#End Region 'LogicComponent Properties

#Region "Device Digital Input Properties"

    ''' <summary>
    ''' These flags mark the block as a pure source: it has no input port and no invisible
    ''' connecting port, and its BPI comes from the device.
    ''' </summary>
    Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
      Get
        Return False
      End Get
    End Property

    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
      Get
        Return True
      End Get
    End Property

    Protected Overrides ReadOnly Property HasInputPort() As Boolean
      Get
        Return False
      End Get
    End Property

#End Region 'Device Digital Input Properties
  End Class
End Namespace
