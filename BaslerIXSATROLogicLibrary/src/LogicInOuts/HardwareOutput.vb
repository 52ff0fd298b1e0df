' Represents a hardware output point as a block on a Northwoods Go logic diagram, with contact
' images drawn just past the block's right edge. It is built either from a logic variable item
' plus its hardware output entry, or from a saved XML node whose PointName attribute keys both
' lookups. Each constructor copies the contact type and output type from the hardware details
' before calling the base Initialize. The output type picks the color, mnemonic, mnemonic text and
' tooltip. The contact type decides which images DrawOutputContacts adds under the child names
' "NOContact" and "NCContact"; RemoveOutputContacts and UpdateOutputContacts find them again by
' those names.
Imports Basler.Utilities
Imports Northwoods.Go

Namespace LogicInOuts

<Serializable()> _
Public Class HardwareOutput
    Inherits LogicInOutsBase

    ''' <summary>
    ''' Chooses which contact images are drawn: the NO image, the NC image, both stacked, or neither
    ''' for None.
    ''' </summary>
    Public Enum OutputContactType
        None
        NormallyOpen
        NormallyClosed
        NormallyOpenandNormallyClosed
    End Enum

    Public Enum HardwareOutputType
        Physcial
        Remote
        LogicControlRelay
        _61850Protocol
    End Enum

    Private _contactType As OutputContactType
    ''' <summary>
    ''' The Physcial default holds only until a constructor runs, since both constructors overwrite
    ''' it from the hardware item details.
    ''' </summary>
    Private _outputType As HardwareOutputType = HardwareOutputType.Physcial

    Public ReadOnly Property ContactType() As OutputContactType
        Get
            Return _contactType
        End Get
    End Property

    Public ReadOnly Property OutputType() As HardwareOutputType
        Get
            Return _outputType
        End Get
    End Property

#Region " Constructors "
    ''' <summary>
    ''' The minimum box size and both type fields are set before Initialize, so they are already in
    ''' place for anything it does; passing Nothing means no saved XML node is applied.
    ''' </summary>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem, ByVal outputItem As HardwareOutputCollection.HardwareOutputItem)

        LogicBoxMinHeight = 40
        LogicBoxMinWidth = 80
        _contactType = outputItem.HardwareOutputDetails.ContactType
        _outputType = outputItem.HardwareOutputDetails.OutputType
        Initialize(logicVariableItem, Nothing)
    End Sub
    Public Sub New(ByVal node As Xml.XmlNode, _
                   ByVal logicVariableList As DeviceLogicVariableList, _
                   ByVal outputs As HardwareOutputCollection)

        MyBase.New()

        LogicBoxMinHeight = 40
        LogicBoxMinWidth = 80
        ' A node without a PointName attribute yields "*ERROR*", and that name is then used for
        ' both the variable lookup and the hardware output lookup.
        Dim name As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
        Dim item As DeviceLogicVariableList.DeviceLogicVariableItem = logicVariableList.Item(name)
        Dim hardwareItem As HardwareOutputCollection.HardwareOutputItem = outputs(name)
        _contactType = hardwareItem.HardwareOutputDetails.ContactType
        _outputType = hardwareItem.HardwareOutputDetails.OutputType
        Initialize(item, node)
    End Sub

#End Region


#Region " Overridable Properties "
    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
        Get
            ' The 61850 protocol output type is drawn light sky blue; every other output type is
            ' drawn light green.
            If _outputType = HardwareOutputType._61850Protocol Then
                Return System.Drawing.Color.LightSkyBlue
            Else
                Return System.Drawing.Color.LightGreen
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
        Get
            Return True
        End Get
    End Property
    Protected Overrides ReadOnly Property HasInputPort() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
        Get
            Return False
        End Get
    End Property


    Protected Overrides ReadOnly Property HasLockImage() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property IsLockable() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
        Get
            If _outputType = HardwareOutputType.Remote Then
                Return BaslerMarkers.LogicComponentMnemonics.RemoteHardwareOutput
            ElseIf _outputType = HardwareOutputType.LogicControlRelay Then
                Return BaslerMarkers.LogicComponentMnemonics.LCRHardwareOutput
            ElseIf _outputType = HardwareOutputType._61850Protocol Then
                Return BaslerMarkers.LogicComponentMnemonics._61850HardwareOutput
            Else
                ' The Else branch covers Physcial, the only enum value not tested above.
                Return BaslerMarkers.LogicComponentMnemonics.PhysicalHardwareOutput
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
        Get
            If _outputType = HardwareOutputType.Remote Then
                Return "Remote Hardware Output"
            ElseIf _outputType = HardwareOutputType.LogicControlRelay Then
                Return "Logic Control Relay Output"
            ElseIf _outputType = HardwareOutputType._61850Protocol Then
                Return "61850 Protocol Output"
            Else
                Return "Physical Hardware Output"
            End If
        End Get
    End Property
#End Region

#Region " Sub New's and Overrridable Methods "

    Public Overrides Function OnContextClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
        ' Returns True without doing anything else, so a context click on this block gets no
        ' further handling here.
        Return True
    End Function

    ''' <summary>
    ''' Left empty, so an output block adds no entries to the user-changeable settings list.
    ''' </summary>
    Public Overrides Sub GetUserChangeableSettings(ByVal list As System.Collections.Generic.List(Of LogicLibraryUserSetting), ByVal logicDescriptions As LogicDescriptionList)
    End Sub

    Public Overrides Sub RefreshUserStrings(ByVal logicDesciptions As Basler.IXSATRO.LogicLibrary.LogicDescriptionList)
        ' Any exception while looking up or reading the description for _pointName falls back to
        ' the localized "Error - {0}" text showing the point name.
        If HasUserDescriptions Then
            Try
                'Set the user description if user descriptions are on
                RefreshInsideText(logicDesciptions(_pointName).Description)

            Catch ex As Exception
                RefreshInsideText(String.Format(MLString.ml_string(175, "Error - {0}"), _pointName))
            End Try
        End If

        ' Runs whether or not user descriptions are on, so the contact images are moved back to
        ' the LogicBlock's current right edge after any text refresh.
        UpdateOutputContacts()

    End Sub

    Public Overrides ReadOnly Property UserPointName() As String
        Get
            ' Returns the fixed "**ERROR**" text for every output type.
            Return "**ERROR**"
        End Get
    End Property

    Private Sub DrawOutputContacts()

        ' Existing contact images are removed first, so calling this again does not stack
        ' duplicate images.
        RemoveOutputContacts()

        Dim newImage As GoImage
        Dim logicBlock As GoObject = FindChild("LogicBlock")
        ' _width is the distance from the node's left edge to the LogicBlock's right edge, so
        ' Me.Left + _width lands exactly on that edge; for example, Me.Left 100 with a LogicBlock
        ' at Left 110 and Width 80 gives _width 90 and an image X of 190.
        Dim _width As Single = logicBlock.Left + logicBlock.Width - Me.Left

        ' Images are placed just past the right edge of the block, using the LogicBlock child's
        ' right edge.
        If (_contactType = OutputContactType.NormallyOpen) Or (_contactType = OutputContactType.NormallyOpenandNormallyClosed) Then
            newImage = New GoImage
            newImage.Image = ResourceUtilities.GetEmbeddedImage("NOContact.gif")
            ' When both contacts are shown, NO sits at Top + 5 and NC at Top + 20; a single
            ' contact sits at Top + 12. With a block Top of 50 that gives 55 and 70, or 62 alone.
            If _contactType = OutputContactType.NormallyOpenandNormallyClosed Then
                newImage.Position = New System.Drawing.PointF(Me.Left + _width, logicBlock.Top + 5)
            Else
                newImage.Position = New System.Drawing.PointF(Me.Left + _width, logicBlock.Top + 12)
            End If
            ' Not selectable, so a click on the image is not selected as a separate object from
            ' the block.
            newImage.Selectable = False
            Me.Add(newImage)
            ' The registered name is what RemoveOutputContacts and UpdateOutputContacts use to
            ' find this image again.
            AddChildName("NOContact", newImage)
        End If

        If (_contactType = OutputContactType.NormallyClosed) Or (_contactType = OutputContactType.NormallyOpenandNormallyClosed) Then
            newImage = New GoImage
            newImage.Image = ResourceUtilities.GetEmbeddedImage("NCContact.gif")
            If _contactType = OutputContactType.NormallyOpenandNormallyClosed Then
                newImage.Position = New System.Drawing.PointF(Me.Left + _width, logicBlock.Top + 20)
            Else
                newImage.Position = New System.Drawing.PointF(Me.Left + _width, logicBlock.Top + 12)
            End If
            newImage.Selectable = False
            Me.Add(newImage)
            AddChildName("NCContact", newImage)
        End If

    End Sub

    Protected Overrides Function GetInsideText() As String

        ' With user descriptions on this returns PointName, otherwise the Description.
        If HasUserDescriptions Then
            Return PointName
        Else
            Return Description
        End If

    End Function

    Protected Overrides Function GetTitleLines() As String()
        ' A single title line with the localized "Output - {0}" prefix.
        Dim array(0) As String
        array(0) = String.Format(MLString.ml_string(179, "Output - {0}"), PointName)
        Return array
    End Function

    Protected Overrides Function GetToolTipText() As String
        Dim rv As String

        If _outputType = HardwareOutputType.Remote Then
            rv = MLString.ml_string(547, "Remote Hardware Output - {0}")
        ElseIf _outputType = HardwareOutputType.LogicControlRelay Then
            rv = MLString.ml_string(539, "Logic Control Relay Output - {0}")
        ElseIf _outputType = HardwareOutputType._61850Protocol Then
            ' Unlike the other branches, the 61850 tooltip text is used directly without an
            ' MLString lookup.
            rv = "61850 Protocol Output - {0}"
        Else
            rv = MLString.ml_string(548, "Physical Hardware Output - {0}")
        End If
        Return String.Format(rv, PointName)
    End Function

    Protected Overrides Sub InitializeComplete()
        ' Contact images are added here, once initialization is complete.
        DrawOutputContacts()
    End Sub

    Private Sub RemoveOutputContacts()
        ' Each image is removed along with its child name only if it is present, so this does
        ' nothing when no contacts were drawn.
        Dim aContact As GoImage = CType(FindChild("NOContact"), GoImage)
        If aContact IsNot Nothing Then
            Remove(aContact)
            RemoveChildName("NOContact")
        End If
        aContact = CType(FindChild("NCContact"), GoImage)
        If aContact IsNot Nothing Then
            Remove(aContact)
            RemoveChildName("NCContact")
        End If
    End Sub

    Private Sub UpdateOutputContacts()
        ' Moves the existing images without recreating them, using the same right-edge X and the
        ' same Top + 5, + 12 and + 20 offsets as DrawOutputContacts.
        Dim logicBlock As GoObject = FindChild("LogicBlock")

        If (_contactType = OutputContactType.NormallyOpen) Or (_contactType = OutputContactType.NormallyOpenandNormallyClosed) Then
            Dim aContact As GoImage = CType(FindChild("NOContact"), GoImage)

            ' A missing image is skipped, and contact type None skips both blocks, so nothing is
            ' added here.
            If aContact IsNot Nothing Then
                If _contactType = OutputContactType.NormallyOpenandNormallyClosed Then
                    aContact.Position = New System.Drawing.PointF(logicBlock.Left + logicBlock.Width, logicBlock.Top + 5)
                Else
                    aContact.Position = New System.Drawing.PointF(logicBlock.Left + logicBlock.Width, logicBlock.Top + 12)
                End If
            End If

        End If

        If (_contactType = OutputContactType.NormallyClosed) Or (_contactType = OutputContactType.NormallyOpenandNormallyClosed) Then
            Dim aContact As GoImage = CType(FindChild("NCContact"), GoImage)

            If aContact IsNot Nothing Then
                If _contactType = OutputContactType.NormallyOpenandNormallyClosed Then
                    aContact.Position = New System.Drawing.PointF(logicBlock.Left + logicBlock.Width, logicBlock.Top + 20)
                Else
                    aContact.Position = New System.Drawing.PointF(logicBlock.Left + logicBlock.Width, logicBlock.Top + 12)
                End If
            End If
        End If

    End Sub

#End Region

End Class

End Namespace
