' A diagram node for one hardware output point, shown as a logic block with contact images on its
' right side. Both constructors read the contact type and output type from the tracker's
' HardwareOutputDetails for the point. The XML constructor first resolves the point through the
' node's PointName attribute. The output type then picks the box colour, the mnemonic, the display
' text, the tooltip and whether the logic state is shown. InitializeComplete creates the contact
' images beside the "LogicBlock" child. RefreshUserStrings only moves images that already exist.
Imports Basler.IXSATRO.LogicLibrary2.Serialization
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Northwoods.Go
Imports System.Drawing
Imports System.Xml
Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary

Namespace LogicInOuts

  <Serializable()>
  Friend Class HardwareOutput
    Inherits LogicInOutsBase

#Region "Constants and Variables"


#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Only _61850Protocol changes the box colour, and only LogicControlRelay hides the logic state
    ''' on the node.
    ''' </summary>
    Public Enum HardwareOutputType
      Physical
      Remote
      LogicControlRelay
      _61850Protocol
    End Enum

    ''' <summary>
    ''' None draws no contact image, and NormallyOpenAndNormallyClosed draws both images stacked.
    ''' </summary>
    Public Enum OutputContactType
      None
      NormallyOpen
      NormallyClosed
      NormallyOpenAndNormallyClosed
    End Enum

#End Region

#Region "Properties"

    Private _contactType As OutputContactType
    ''' <summary>
    ''' The Physical default is overwritten by both constructors from the tracker data.
    ''' </summary>
    Private _outputType As HardwareOutputType = HardwareOutputType.Physical

    Public ReadOnly Property ContactType As OutputContactType
      Get
        Return _contactType
      End Get
    End Property

    Public ReadOnly Property OutputType As HardwareOutputType
      Get
        Return _outputType
      End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByVal logicVariable As DeviceLogicVariables.DeviceLogicVariable, ByVal outputData As HardwareOutputTracker.HardwareOutputData)
      MyBase.New()
      ' The minimum block size is 80 wide by 40 high before DiagramScaler scaling.
      Me.LogicBoxMinHeight = DiagramScaler.GetScaledValue(40)
      Me.LogicBoxMinWidth = DiagramScaler.GetScaledValue(80)

      ' Contact and output type are read only here, so later changes to outputData are not picked
      ' up by this node.
      _contactType = outputData.HardwareOutputDetails.ContactType
      _outputType = outputData.HardwareOutputDetails.OutputType

      ' No XML node exists for a newly placed output, so Initialize receives Nothing.
      Initialize(logicVariable, Nothing)
    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariables As DeviceLogicVariables, ByVal hardwareOutputs As HardwareOutputTracker)
      MyBase.New()
      Me.LogicBoxMinHeight = DiagramScaler.GetScaledValue(40)
      Me.LogicBoxMinWidth = DiagramScaler.GetScaledValue(80)

      ' A missing attribute yields "*ERROR*", and that string is then used as the key for both
      ' lookups below.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")

      Dim logicVariable As DeviceLogicVariables.DeviceLogicVariable = logicVariables(pointName)
      ' The same point name keys both the logic variable collection and the hardware output
      ' tracker.
      Dim outputData As HardwareOutputTracker.HardwareOutputData = hardwareOutputs(pointName)
      _contactType = outputData.HardwareOutputDetails.ContactType
      _outputType = outputData.HardwareOutputDetails.OutputType

      Initialize(logicVariable, node)
    End Sub

#End Region

#Region "Base Class Overriden Properties"

    Protected Overrides ReadOnly Property BoxColor As Color
      Get
        ' The other three output types share the green colour.
        If _outputType = HardwareOutputType._61850Protocol Then
          Return Color.LightSkyBlue
        End If

        Return Color.LightGreen
      End Get
    End Property

    Public Overrides ReadOnly Property HasBPIFromDevice As Boolean
      Get
        Return True
      End Get
    End Property

    Protected Overrides ReadOnly Property HasInputPort As Boolean
      Get
        Return True
      End Get
    End Property

    Public Overrides ReadOnly Property HasInvisibleConnectingPort As Boolean
      Get
        Return False
      End Get
    End Property

    Protected Overrides ReadOnly Property HasLockImage As Boolean
      Get
        Return False
      End Get
    End Property

    Public Overrides ReadOnly Property IsLockable As Boolean
      Get
        Return False
      End Get
    End Property

    Protected Overrides ReadOnly Property LogicCompMnemonic As BaslerMarkers.LogicComponentMnemonics
      Get
        ' Physical is the fall-through result, so any value not tested below maps to
        ' PhysicalHardwareOutput.
        If _outputType = HardwareOutputType.Remote Then
          Return BaslerMarkers.LogicComponentMnemonics.RemoteHardwareOutput
        End If

        If _outputType = HardwareOutputType.LogicControlRelay Then
          Return BaslerMarkers.LogicComponentMnemonics.LCRHardwareOutput
        End If

        If _outputType = HardwareOutputType._61850Protocol Then
          Return BaslerMarkers.LogicComponentMnemonics._61850HardwareOutput
        End If

        Return BaslerMarkers.LogicComponentMnemonics.PhysicalHardwareOutput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText As String
      Get
        If _outputType = HardwareOutputType.Remote Then
          Return "Remote Hardware Output"
        End If

        If _outputType = HardwareOutputType.LogicControlRelay Then
          Return "Logic Control Relay Output"
        End If

        If _outputType = HardwareOutputType._61850Protocol Then
          Return "61850 Protocol Output"
        End If

        Return "Physical Hardware Output"
      End Get
    End Property

#End Region

#Region "Base Class Overridable Methods"

    ''' <summary>
    ''' The node cannot be selected, and OnContextClick reports every context click as handled
    ''' without doing anything else.
    ''' </summary>
    Public Overrides Function CanSelect() As Boolean
      Return False
    End Function

    Public Overrides Function OnContextClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
      Return True
    End Function

    ''' <summary>
    ''' No settings are added, so the caller's list is left as passed.
    ''' </summary>
    Public Overrides Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), ByVal logicUserSettings As LogicUserSettings)

    End Sub

    Public Overrides Sub RefreshUserStrings(ByVal logicUserSettings As LogicUserSettings)
      If HasUserDescription Then
        Try
          ' If resolving the description's string IDs throws, the block shows "Error - " plus the
          ' point name, and the refresh still reaches UpdateOutputContacts.
          RefreshInsideText(Description.ReplaceLogicStringID(logicUserSettings))
        Catch ex As Exception
          RefreshInsideText(String.Format("Error - {0}", _pointName))
        End Try
      End If

      ' Contact positions are refreshed whether or not a user description exists.
      UpdateOutputContacts()
    End Sub

#End Region

#Region "Base Class Overriden Properties"

    Protected Overrides ReadOnly Property ShowLogicStateOnNode As Boolean
      Get
        ' Logic control relay outputs never show state; other types defer to the base rule.
        If _outputType = HardwareOutputType.LogicControlRelay Then
          Return False
        End If

        Return MyBase.ShowLogicStateOnNode
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName As String
      Get
        Return "**ERROR**"
      End Get
    End Property

#End Region

#Region "Private Methods"

    Private Sub DrawOutputContacts()
      ' Existing contact images are removed first, so calling this again does not stack
      ' duplicates.
      RemoveOutputContacts()

      Dim bb As GoObject = FindChild("LogicBlock")
      Dim contactImage As GoImage
      ' contactX is the block's right edge measured from the node's Left, and MyBase.Left is added
      ' back below. For example, Left 100, block Left 110 and width 80 give contactX 90 and an
      ' absolute x of 190.
      Dim contactX As Single = bb.Left + bb.Width - MyBase.Left

      ' A single contact sits at scaled offset 12 below the block top, while a pair is split to
      ' offsets 5 (NO) and 20 (NC).
      If _contactType = OutputContactType.NormallyOpen Or _contactType = OutputContactType.NormallyOpenAndNormallyClosed Then
        contactImage = New GoImage()
        contactImage.Image = ResourceUtilities.GetEmbeddedImage("NOContact.gif")

        If _contactType = OutputContactType.NormallyOpenAndNormallyClosed Then
          contactImage.Position = New PointF(MyBase.Left + contactX, bb.Top + DiagramScaler.GetScaledValue(5))
        Else
          contactImage.Position = New PointF(MyBase.Left + contactX, bb.Top + DiagramScaler.GetScaledValue(12))
        End If

        contactImage.Selectable = False

        Add(contactImage)
        ' Registering the name lets RemoveOutputContacts and UpdateOutputContacts find the image
        ' later.
        AddChildName("NOContact", contactImage)
      End If

      If _contactType = OutputContactType.NormallyClosed Or _contactType = OutputContactType.NormallyOpenAndNormallyClosed Then
        contactImage = New GoImage()
        contactImage.Image = ResourceUtilities.GetEmbeddedImage("NCContact.gif")

        If _contactType = OutputContactType.NormallyOpenAndNormallyClosed Then
          contactImage.Position = New PointF(MyBase.Left + contactX, bb.Top + DiagramScaler.GetScaledValue(20))
        Else
          contactImage.Position = New PointF(MyBase.Left + contactX, bb.Top + DiagramScaler.GetScaledValue(12))
        End If

        contactImage.Selectable = False

        Add(contactImage)
        AddChildName("NCContact", contactImage)
      End If
    End Sub

    Protected Overrides Function GetInsideText() As String
      ' With a user description, the point name shows here, and RefreshUserStrings later replaces
      ' it with the resolved description.
      If HasUserDescription Then
        Return PointName
      End If

      Return Description
    End Function

    Protected Overrides Function GetTitleLines() As String()
      ' ml_string 304 supplies a localized format, with the given English text as its fallback,
      ' and the title is a single line.
      Return {String.Format(MLString.ml_string(304, "Output - {0}"), PointName)}
    End Function

    Protected Overrides Function GetToolTipText() As String
      Dim tempString As String = String.Empty

      ' The Else branch covers Physical and any other value, matching the order used by
      ' LogicCompMnemonicText.
      If _outputType = HardwareOutputType.Remote Then
        tempString = MLString.ml_string(305, "Remote Hardware Output - {0}")
      ElseIf _outputType = HardwareOutputType.LogicControlRelay Then
        tempString = MLString.ml_string(286, "Logic Control Relay Output - {0}")
      ElseIf _outputType = HardwareOutputType._61850Protocol Then
        tempString = MLString.ml_string(186, "61850 Protocol Output - {0}")
      Else
        tempString = MLString.ml_string(306, "Physical Hardware Output - {0}")
      End If

      Return String.Format(tempString, PointName)
    End Function

    Protected Overrides Sub InitializeComplete()
      DrawOutputContacts()
    End Sub

    Private Sub RemoveOutputContacts()
      ' Each image is dropped from both the children and the name registry, and an absent image is
      ' skipped, so this does nothing before the first draw.
      Dim contact As GoImage = CType(FindChild("NOContact"), GoImage)
      If contact IsNot Nothing Then
        Remove(contact)
        RemoveChildName("NOContact")
      End If

      contact = CType(FindChild("NCContact"), GoImage)
      If contact IsNot Nothing Then
        Remove(contact)
        RemoveChildName("NCContact")
      End If
    End Sub

    Private Sub UpdateOutputContacts()
      ' No images are created here, so contacts appear only after DrawOutputContacts has run.
      Dim bb As GoObject = FindChild("LogicBlock")
      Dim contact As GoImage

      If _contactType = OutputContactType.NormallyOpen Or _contactType = OutputContactType.NormallyOpenAndNormallyClosed Then
        contact = CType(FindChild("NOContact"), GoImage)
        If contact IsNot Nothing Then
          If _contactType = OutputContactType.NormallyOpenAndNormallyClosed Then
            ' The x value is the block's right edge, the same as DrawOutputContacts computes, and
            ' the offsets 5, 12 and 20 mirror it too.
            contact.Position = New PointF(bb.Left + bb.Width, bb.Top + DiagramScaler.GetScaledValue(5))
          Else
            contact.Position = New PointF(bb.Left + bb.Width, bb.Top + DiagramScaler.GetScaledValue(12))
          End If
        End If
      End If

      If _contactType = OutputContactType.NormallyClosed Or _contactType = OutputContactType.NormallyOpenAndNormallyClosed Then
        contact = CType(FindChild("NCContact"), GoImage)
        If contact IsNot Nothing Then
          If _contactType = OutputContactType.NormallyOpenAndNormallyClosed Then
            contact.Position = New PointF(bb.Left + bb.Width, bb.Top + DiagramScaler.GetScaledValue(20))
          Else
            contact.Position = New PointF(bb.Left + bb.Width, bb.Top + DiagramScaler.GetScaledValue(12))
          End If
        End If
      End If
    End Sub

#End Region

  End Class

End Namespace
