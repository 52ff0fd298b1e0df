' Property names that the screens' designer files (and a few controllers) give these controls,
' kept beside the names the controls use today. Each one reads and writes the property it stands
' for; none is shown in the property grid or written by the designer again.

Partial Public Class BaslerGroupBox

    ''' <summary>
    ''' The type is written with its Global namespace path because, inside this class, the bare name
    ''' ContainerLayoutType would mean this property and not the enum.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerLayoutType() As Global.Basler.IXSATRO.CustomControls.ContainerLayoutType
        Get
            ' Reads the current LayoutType, so the old and new names always give the same value.
            Return LayoutType
        End Get
        Set(ByVal value As Global.Basler.IXSATRO.CustomControls.ContainerLayoutType)
            ' Assigning here goes through the LayoutType setter, so it has the same effect as
            ' setting LayoutType directly.
            LayoutType = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerNumberofColumns() As Integer
        Get
            Return NumberOfColumns
        End Get
        Set(ByVal value As Integer)
            NumberOfColumns = value
        End Set
    End Property

    ''' <summary>
    ''' Forwards to MinimumColumnWidth; the value is passed on unchecked, so any range rule is left
    ''' to that property.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerMinimumColumnWidth() As Integer
        Get
            Return MinimumColumnWidth
        End Get
        Set(ByVal value As Integer)
            MinimumColumnWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike ContainerSpacingVertical, this property is a String, matching SpacingHorizontal, so a
    ''' designer file's string is handed over unchanged.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerSpacingHorizontal() As String
        Get
            Return SpacingHorizontal
        End Get
        Set(ByVal value As String)
            SpacingHorizontal = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerSpacingVertical() As Integer
        Get
            Return SpacingVertical
        End Get
        Set(ByVal value As Integer)
            SpacingVertical = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the ContainerIgnoreInvisibleControlSizeType enum of its target, so designer files can
    ''' assign that enum's members directly.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerIgnoreInvisibleControlSize() As ContainerIgnoreInvisibleControlSizeType
        Get
            Return IgnoreInvisibleControlSize
        End Get
        Set(ByVal value As ContainerIgnoreInvisibleControlSizeType)
            IgnoreInvisibleControlSize = value
        End Set
    End Property

End Class

Partial Public Class BaslerPanel

    ''' <summary>
    ''' Carries the same aliases as BaslerGroupBox, plus
    ''' ContainerIgnoreTopPaddingWhenCaptionIsBlank, which the group box does not have.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerLayoutType() As Global.Basler.IXSATRO.CustomControls.ContainerLayoutType
        Get
            Return LayoutType
        End Get
        Set(ByVal value As Global.Basler.IXSATRO.CustomControls.ContainerLayoutType)
            LayoutType = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerNumberofColumns() As Integer
        Get
            Return NumberOfColumns
        End Get
        Set(ByVal value As Integer)
            NumberOfColumns = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerMinimumColumnWidth() As Integer
        Get
            Return MinimumColumnWidth
        End Get
        Set(ByVal value As Integer)
            MinimumColumnWidth = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerSpacingHorizontal() As String
        Get
            Return SpacingHorizontal
        End Get
        Set(ByVal value As String)
            SpacingHorizontal = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerSpacingVertical() As Integer
        Get
            Return SpacingVertical
        End Get
        Set(ByVal value As Integer)
            SpacingVertical = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerIgnoreInvisibleControlSize() As ContainerIgnoreInvisibleControlSizeType
        Get
            Return IgnoreInvisibleControlSize
        End Get
        Set(ByVal value As ContainerIgnoreInvisibleControlSizeType)
            IgnoreInvisibleControlSize = value
        End Set
    End Property

    ''' <summary>
    ''' Only the panel has this alias; it forwards to IgnoreTopPaddingWhenCaptionIsBlank.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerIgnoreTopPaddingWhenCaptionIsBlank() As Boolean
        Get
            Return IgnoreTopPaddingWhenCaptionIsBlank
        End Get
        Set(ByVal value As Boolean)
            IgnoreTopPaddingWhenCaptionIsBlank = value
        End Set
    End Property

End Class

Partial Public Class BaslerComboBox

    ''' <summary>A second tag object the designer files carry; nothing reads it.</summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Tag1() As Object

End Class

Partial Public Class BaslerComboBoxAndLabel

    ''' <summary>
    ''' An auto-implemented property that keeps whatever object the designer file assigns; it starts
    ''' as Nothing.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Tag1() As Object

    ''' <summary>Background colour of the combo box part.</summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ComboBackColor() As Color
        Get
            ' Reads from the inner uiComboBox, so only the combo part's colour is involved, never
            ' the label's; uiComboBox must already exist when a designer file sets this.
            Return uiComboBox.BackColor
        End Get
        Set(ByVal value As Color)
            uiComboBox.BackColor = value
        End Set
    End Property

End Class

Partial Public Class BaslerTextBoxAndLabel

    ''' <summary>
    ''' Uses Me.ReadOnly because ReadOnly is a Visual Basic keyword and cannot stand alone as a
    ''' member name here.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TextBoxReadOnly() As Boolean
        Get
            Return Me.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            Me.ReadOnly = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TextBoxMaxLength() As Integer
        Get
            ' Forwards to this control's MaxLength, so the limit the designer file gives is the
            ' one the text box part uses.
            Return MaxLength
        End Get
        Set(ByVal value As Integer)
            MaxLength = value
        End Set
    End Property

End Class

Partial Public Class NumericTextBoxAndLabel

    ''' <summary>
    ''' Same alias as on BaslerTextBoxAndLabel; Me. is again needed because ReadOnly is a keyword.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TextBoxReadOnly() As Boolean
        Get
            Return Me.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            Me.ReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Display units and ranges the designer files list (always empty there); units and ranges now
    ''' come from the element attributes.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property DisplayUnitCollection() As ArrayList

    ''' <summary>
    ''' Like DisplayUnitCollection, this holds whatever list the designer file assigns and starts as
    ''' Nothing.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property RangeAttributeCollection() As ArrayList

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SelectedDisplayUnitIndex() As Integer

    ''' <summary>
    ''' Starts at -1, while SelectedDisplayUnitIndex and SelectedRangeAttributesIndex start at 0; a
    ''' designer file that never sets it leaves -1.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SelectedAltDisplayUnitIndex() As Integer = -1

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SelectedRangeAttributesIndex() As Integer

    ''' <summary>
    ''' A Private member with Implements, so code holding an INumericControl can show or hide the
    ''' control without a second public Visible that would clash with the inherited one.
    ''' </summary>
    Private Property INumericControl_Visible() As Boolean Implements INumericControl.Visible
        Get
            Return Me.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Forwards INumericControl.Enabled to the control's own Enabled, so the interface and the
    ''' control never disagree.
    ''' </summary>
    Private Property INumericControl_Enabled() As Boolean Implements INumericControl.Enabled
        Get
            Return Me.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.Enabled = value
        End Set
    End Property

    ''' <summary>Gives display unit 0 (the unit the value is shown in) a special conversion.</summary>
    Public Sub AddDisplayUnitDelegate(ByVal index As Integer, ByVal conversion As NumericDisplayUnitAttribute.SpecialConversionDelegate) Implements INumericControl.AddDisplayUnitDelegate
        ' Any index but 0 throws, with the bad index as the actual value: index 1 throws, index 0
        ' goes on.
        If index <> 0 Then Throw New ArgumentOutOfRangeException("index", index, "Only display unit 0 exists.")
        ' Stores the delegate on the element attribute's display unit, replacing any conversion
        ' set before.
        ElementAttributeDisplayUnit.ConversionMethod = conversion
    End Sub

End Class

Partial Public Class NumericTextBox

    ''' <summary>
    ''' The same designer-file lists and indexes as NumericTextBoxAndLabel, without the alternate
    ''' display unit index.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property DisplayUnitCollection() As ArrayList

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property RangeAttributeCollection() As ArrayList

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SelectedDisplayUnitIndex() As Integer

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SelectedRangeAttributesIndex() As Integer

    ''' <summary>
    ''' An incompatible box stays disabled, whatever Enabled its screen sets (CompatibilityHelper).
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    ''' <summary>
    ''' Not marked Hidden like the aliases, so the designer writes it, and DefaultValue(True) means
    ''' that happens only when it is False.
    ''' </summary>
    <Browsable(False), DefaultValue(True)>
    Public Property IsCompatible() As Boolean
        Get
            ' The compatibility flag is kept in the helper, not in this control.
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    ''' <summary>
    ''' Does not call MyBase here; the helper was built with MyBase.OnEnabledChanged and
    ''' MyBase.OnParentEnabledChanged, so raising the event is left to it.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As EventArgs)
        ' Parent enable changes also go through the helper, so a parent cannot switch on a box the
        ' helper keeps disabled.
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Raised by the helper when it decides the box's real state; when the value changes, Windows
    ''' Forms calls OnEnabledChanged again, which comes back to the helper through the override
    ''' above.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        MyBase.Enabled = enabled
    End Sub

End Class

Partial Public Class BaslerMeterValue

    ''' <summary>
    ''' An auto-implemented ArrayList that starts as Nothing and holds whatever ranges the designer
    ''' file assigns.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property DisplayRangesCollection() As ArrayList

End Class
