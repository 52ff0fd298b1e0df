Option Explicit On
Option Infer Off
Option Strict On

Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables
Imports System.Xml
Imports System.Drawing

Namespace LogicInOuts
  ''' <summary>
  ''' Constains all functions and definitions for Setting-Group Change objects placed on the Logic canvas.
  ''' </summary>
  ''' <remarks>This is an INPUT ONLY object. It has no output port. It is considered a "Device Digital Input" of type "System".</remarks>
  <Serializable()> Friend Class SettingGroupChange : Inherits LogicInOutsBase

#Region "Variables, Properties, and Constructor"
    ''' <summary>
    ''' No minimum width is set here, unlike most blocks in this folder, so LogicBoxMinWidth keeps
    ''' whatever the base class has.
    ''' </summary>
    Sub New(ByVal logicVariable As DeviceLogicVariable)
      Initialize(logicVariable)
    End Sub
    Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables)
      ' A missing PointName attribute is read as "*ERROR*" and then looked up like any other name.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      Dim logicVariable As DeviceLogicVariable = logicVariables(pointName)
      Initialize(logicVariable, node)
    End Sub

#End Region '"Variables, Properties, and Constructor"

#Region "Public Properties and Functions"

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' With the default format, point name P1 gives "Setting Group Change (P1)". This is the
        ' only text here that carries the point name.
        Return String.Format(ML_STRING(471, "Setting Group Change ({0})"), CObj(PointName))
      End Get
    End Property

#End Region '"Public Properties and Functions"

#Region "Private Overridables"
    Protected Overrides ReadOnly Property BoxColor() As Drawing.Color
      Get
        Return Color.LightSteelBlue
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      ' Fixed text. Together with the "Setting Group" title it labels the block without using the
      ' point name.
      Return ML_STRING(469, "Change")
    End Function
    Protected Overrides Function GetTitleLines() As String()
      Return New String() {ML_STRING(470, "Setting Group")}
    End Function
    Protected Overrides Function GetToolTipText() As String
      ' The tooltip is the point Description, not built from the point name.
      Return Me.Description
    End Function

#End Region '"Private Overridables"
#Region "LogicComponent Properties"
    Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
      Get
        Return BaslerMarkers.LogicComponentMnemonics.SetGroupChange
      End Get
    End Property
    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Setting Group Change"
      End Get
    End Property

#End Region 'LogicComponent Properties

#Region "Device Digital Input Properties"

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

    ''' <summary>
    ''' Input only: there is no input port and no invisible port, and HasBPIFromDevice is True.
    ''' </summary>
    Protected Overrides ReadOnly Property HasInputPort() As Boolean
      Get
        Return False
      End Get
    End Property

#End Region 'Device Digital Input Properties

  End Class
End Namespace
