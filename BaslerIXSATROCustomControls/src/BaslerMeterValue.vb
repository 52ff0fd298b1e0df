' A WinForms composite control that shows a value label with a description label placed to its
' right, and turns raw numeric strings into display text. Element attributes are kept per
' configuration membership string. UpdateValue parses the data and picks the first display range
' of the active attribute that contains it. It then applies unit conversion, multiplier and adder,
' formats the result, and can append units, falling back to OutOfRangeValue when no range matches.
' Calls from other threads are marshaled to the UI thread with Invoke, and _oldValue plus
' _updateRequired let repeated updates be skipped. Changes to the description, value length, font,
' Value setter and UseDescription run ResizeControl, which can be limited to growing only.
Imports System.ComponentModel
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports Basler.TracerX

Public Class BaslerMeterValue
    Implements IColumnControl
    Implements ICompatibilityControl
    Implements IAutoResizeable
    Implements IGrowOnly

    ''' <summary>
    ''' Lets SetDescription re-run itself on the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub SetDescriptionDelegate(ByVal Value As String)

    Public Const VALUE_DESCRIPTION_SPACING As Integer = 8
    Public Const ValueDescSpacingConst As Integer = 8

    Public ReadOnly Property ValueDescSpacing As Integer
        Get
            ' Scales the fixed spacing by the screen DPI factor, so a factor of 1.5 gives 12
            ' pixels.
            Return CInt(FormUtils.GetScreenDPIScaleFactor(Me) * VALUE_DESCRIPTION_SPACING)
        End Get
    End Property

    ' Mainly for Grid Control
    Private ReadOnly _elementAttributes As New SortedList(Of String, ElementAttribute)
    ''' <summary>
    ''' Exposed only through ListMappings, with integer keys kept in ascending order.
    ''' </summary>
    Private ReadOnly _listMappings As New SortedList(Of Integer, String)

    ''' <summary>
    ''' Last raw data string given to UpdateValue or SetValue. UpdateValue compares against it to
    ''' skip repeats, and RefreshValue replays it.
    ''' </summary>
    Private _oldValue As String = ""
    ''' <summary>
    ''' Set when Units or the configuration membership changes, so the next UpdateValue reformats
    ''' even when the data string is unchanged.
    ''' </summary>
    Private _updateRequired As Boolean = False
    ''' <summary>
    ''' Records whether the last UpdateValue appended units to the value text.
    ''' </summary>
    Private _unitsAreDisplayed As Boolean = False

    ''' <summary>
    ''' Unit abbreviation of the most recently matched display range. When UseDisplayRangeUnits is
    ''' on, UpdateValue copies it into _units.
    ''' </summary>
    Private _displayRangeUnits As String = ""

    'Logger for this control
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.CustomControls.BaslerMeterValue")

    <Category("Basler Properties"), Browsable(True)> _
    <DefaultValue(False)> Public Property GrowOnlyWidth As Boolean = False Implements IGrowOnly.GrowOnlyWidth
    <Category("Basler Properties"), Browsable(True)> _
    <DefaultValue(False)> Public Property GrowOnlyHeight As Boolean = False Implements IGrowOnly.GrowOnlyHeight

#Region "Public Properties"
    <Category("Basler Properties"), _
    Description("Description for Label"), _
    DefaultValue("#description"), _
    Localizable(True)> _
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal Value As String)
            ' Routed through SetDescription so cross-thread calls are marshaled and the layout is
            ' resized.
            SetDescription(Value)
        End Set

    End Property
    Private _description As String = ""

    <Category("Basler Properties"), _
     Description("Units for Label"), _
     DefaultValue("#units")> _
    Public Property Units() As String
        Get
            Return _units
        End Get
        Set(ByVal Value As String)
            ' Only flags a pending update; the new units appear on the next UpdateValue, where
            ' display-range units may replace them.
            If _units <> Value Then
                _units = Value
                _updateRequired = True
            End If
        End Set
    End Property
    Private _units As String = ""

    <Category("Basler Properties"), _
    Description("Boolean which determines whether description is used"), _
    DefaultValue(True)> _
    Public Property UseDescription() As Boolean
        Get
            Return _useDescription
        End Get
        Set(ByVal value As Boolean)
            ' Toggling this shows or blanks the caption label's text and changes the layout width.
            _useDescription = value
            uiDescription.Text = If(value, _description, String.Empty)
            ResizeControl()
        End Set
    End Property
    Private _useDescription As Boolean = True

    <Category("Basler Properties"), _
    Description("Item Value.  Run-time method 'UpdateValue()' is available for optional formatting."), _
     DefaultValue("#value")> _
    Public Property Value() As String
        Get
            ' Returns the label text, so after UpdateValue it holds the formatted value with any
            ' units, e.g. "12.50 kV".
            Return Me.uiValue.Text
        End Get
        Set(ByVal value As String)
            ' Shows the string as given, with no range lookup or unit formatting.
            SetValue(value)
        End Set
    End Property

    <Category("Basler Properties"), DefaultValue(100), _
    Description("Sets the length of the value displayed on the screen and updates the control size accordingly")> _
    Public Property ValueLength() As Integer
        Get
            Return Me.uiValue.Width
        End Get
        Set(ByVal value As Integer)
            ' The value label's width feeds GetInternalWidth and the description's left position.
            Me.uiValue.Width = value
            ResizeControl()
        End Set
    End Property

    Private _Strings As ICollection
    <EditorAttribute(GetType(System.ComponentModel.Design.CollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property Strings() As ICollection
        Get
            Return _Strings
        End Get
        Set(ByVal value As ICollection)
            _Strings = value
        End Set
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ActiveElementAttribute() As ElementAttribute
        Get
            Dim attr As ElementAttribute
            ' The active attribute is the entry whose key equals ConfigurationMembership.
            If ElementAttributes IsNot Nothing Then
                ' TryGetValue yields Nothing when the membership key has no entry.
                ElementAttributes.TryGetValue(ConfigurationMembership, attr)
            Else
                attr = Nothing
            End If
            Return attr
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ListMappings As SortedList(Of Integer, String)
        Get
            Return _listMappings
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ElementAttributes() As SortedList(Of String, ElementAttribute)
        Get
            Return _elementAttributes
        End Get
    End Property

    Public ReadOnly Property ConfigurationMembership() As String
        Get
            Return _configurationMembership
        End Get

    End Property
    Private _configurationMembership As String = String.Empty

    ''' <summary>
    ''' Switching membership selects a different ElementAttribute and flags an update, so a later
    ''' RefreshValue reformats the last data with the new ranges.
    ''' </summary>
    Public Sub SetConfigurationMembership(ByVal value As String)
        If _configurationMembership <> value Then
            _configurationMembership = value
            _updateRequired = True
        End If
    End Sub

    <Category("Basler Properties"), _
    Description("String to display if the value is not within any valid display range"), _
    DefaultValue("---")> _
    Public Property OutOfRangeValue() As String
        Get
            Return _OutOfRangeValue
        End Get
        Set(ByVal value As String)
            _OutOfRangeValue = value
        End Set
    End Property
    ''' <summary>
    ''' Shown when no display range or no active attribute matches. UpdateValue compares against it
    ''' to decide whether to append units.
    ''' </summary>
    Private _OutOfRangeValue As String = "---"

    <Category("Basler Properties"), _
    Description("Sets the alignment of the value displayed on the screen"), _
    DefaultValue(ContentAlignment.MiddleCenter)> _
    Public Overloads Property TextAlign() As ContentAlignment
        Get
            Return Me.uiValue.TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            Me.uiValue.TextAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the value label's height equal to the control's height whenever the height is set
    ''' through this property.
    ''' </summary>
    Public Overloads Property Height() As Integer
        Get
            Return MyBase.Height
        End Get
        Set(ByVal value As Integer)
            MyBase.Height = value
            Me.uiValue.Height = value
        End Set
    End Property

    <Category("Basler Properties"), _
    Description("Minimum height of the control"), _
    DefaultValue(0)> _
    Public Property MinHeight() As Integer = 0

    <Browsable(False)> _
    Public Property MeterGridColumnName() As String
        Get
            Return _MeterGridColumnName
        End Get
        Set(ByVal value As String)
            _MeterGridColumnName = value
        End Set
    End Property
    Private _MeterGridColumnName As String


    <Category("Basler Properties"), _
       Description("Use units from the control's display range attribute"), _
       DefaultValue(True)> _
    Public Property UseDisplayRangeUnits() As Boolean = True


#End Region

#Region "Control Properties"


#Region "IColumnControl Members"
    <Category("Basler Properties"), _
     Description("Column number the control is in."), _
    DefaultValue(1)> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Values below 1 are clamped, so 0 or -3 become column 1.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property

    <Category("Basler Properties"), _
    Description("Column alignment (left,center,right) default is left"), _
    DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property
    Private _columnNumber As Integer = 1
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

    <Browsable(False)> Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            Return False
        End Get
    End Property
#End Region

#Region "ICompatibilityControl Members"

    ''' <summary>
    ''' The helper is given the base-class enable handlers so it can decide when to pass enable
    ''' changes on. It raises SetEnabled to push a state back.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    <Browsable(False), DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' Enabled changes go through the helper instead of straight to the base class.
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub


    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        ' Overriden to keep parent "Enable" property from propagating to this control
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' Applies the enabled state chosen by the compatibility helper.
        Me.Enabled = enabled
    End Sub

#End Region

#End Region

#Region "Methods"
    'Method to resize control
    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        ResizeControl()
    End Sub

    'Read only access to the control text
    Public Overrides Property Text() As String
        Get
            Return uiDescription.Text
        End Get
        Set(ByVal Value As String)
            ' Text is read-only here; the caption text comes from Description.
            Throw New Exception(MLString.ml_string(19, "Text property is Read-Only!  Use Description property to set Text."))
        End Set
    End Property

    'Method to create a tooltip for a control
    Public Sub CreateToolTip(ByRef thisToolTip As ToolTip, ByVal caption As String)
        ' The tooltip is attached only to the value label, not the description.
        Dim valueControl As Control = Me.uiValue
        thisToolTip.SetToolTip(valueControl, caption)
    End Sub

    Public Sub RefreshValue()

        ' Only refresh if we've already set up before, otherwise don't 
        If IsNumeric(_oldValue) AndAlso ActiveElementAttribute IsNot Nothing Then
            ' Uses the default showUnits of True. If no update is flagged, UpdateValue returns
            ' early because the data matches _oldValue.
            UpdateValue(_oldValue)
        End If
    End Sub

    Public Delegate Sub UpdateValueDelegate(ByVal data As String, ByVal showUnits As Boolean)

    Public Sub UpdateValue(ByVal data As String, Optional ByVal showUnits As Boolean = True)
        ' Returns when the data is unchanged and nothing is pending. This check runs before
        ' marshaling, on the caller's thread.
        If _oldValue = data And Not _updateRequired Then
            Return
        End If

        If Me.InvokeRequired Then
            ' Invoke blocks the caller until the UI thread has finished the update.
            Me.Invoke(New UpdateValueDelegate(AddressOf UpdateValue), data, showUnits)
            Return
        End If

        ' Flags are reset before formatting, so a change flagged after this point is kept for the
        ' next call.
        _unitsAreDisplayed = False
        _updateRequired = False

        Dim doubleValue As Double = FormatUtils.SetDecimalSeparator(data)

        If showUnits Then
            Dim formattedStr As String = GetFormatedValue(doubleValue)
            ' Out-of-range text is shown alone, without units.
            If formattedStr = OutOfRangeValue Then
                uiValue.Text = formattedStr
            Else
                ' With the default UseDisplayRangeUnits, the matched range's abbreviation
                ' overwrites any Units value. For example, "12.50" with "kV" becomes "12.50 kV".
                If UseDisplayRangeUnits Then _units = _displayRangeUnits

                uiValue.Text = String.Format("{0} {1}", formattedStr, _units)
                _unitsAreDisplayed = True
            End If
        Else
            ' Without units, only the formatted number or fallback text is shown, though
            ' _displayRangeUnits is still refreshed.
            uiValue.Text = GetFormatedValue(doubleValue)
        End If

        ' Stores the raw input, not the formatted text, so RefreshValue can reformat it.
        _oldValue = data
    End Sub

    Public Sub SetValidTextColor()
        uiValue.ForeColor = System.Drawing.Color.Lime
    End Sub

    Public Sub SetInvalidTextColor()
        uiValue.ForeColor = System.Drawing.Color.Red
    End Sub

#Region " Reszing Routines "

    Private Sub BaslerMeterValue_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        uiDescription.Font = Me.Font
        ' The value label keeps its own font family but takes the control's size and is always
        ' bold.
        uiValue.Font = New Font(uiValue.Font.Name, Me.Font.Size, FontStyle.Bold)
        ResizeControl()
    End Sub

    ''' <summary>
    ''' Looks up the display range for the value, converts it, and formats it. Returns
    ''' OutOfRangeValue when nothing matches.
    ''' </summary>
    Private Function GetFormatedValue(ByVal value As Double) As String
        ' Get the display range attribute for the current value
        Dim meterRangeAttribute As DisplayRangeAttribute = GetActiveDisplayRangeAttribute(value, ActiveElementAttribute)

        Dim formattedString As String = ""
        If meterRangeAttribute IsNot Nothing Then
            Dim dblValue As Double = value
            Dim formatString As String = meterRangeAttribute.DisplayFormats

            ' Recorded before formatting, so it updates even for a range marked OutOfRange.
            _displayRangeUnits = meterRangeAttribute.Unit.Abbreviation

            ' Convert the value to the correct units
            If ActiveElementAttribute.Unit.Conversion IsNot Nothing Then
                ' The range was chosen from the unconverted value. Conversion is applied after
                ' that, followed by the range's multiplier and adder.
                dblValue = ActiveElementAttribute.Unit.Conversion.GetConvertedValue(dblValue)
            End If

            ' For example, a converted value of 10 with multiplier 2 and adder 5 gives 25.
            dblValue *= meterRangeAttribute.ConversionMultiplier
            dblValue += meterRangeAttribute.ConversionAdder

            ' Format the value
            If Not meterRangeAttribute.OutOfRange Then
                ' In-range values are formatted with the range's DisplayFormats string.
                formattedString = FormatUtils.Format(dblValue, formatString, "0")
            Else
                ' A range marked OutOfRange shows its DisplayFormats text in place of a number,
                ' and UpdateValue still appends units to it.
                formattedString = formatString
            End If
        Else
            formattedString = OutOfRangeValue
        End If
        Return formattedString
    End Function

    ''' <summary>
    ''' The first range in enumeration order that contains the value wins, so order decides between
    ''' overlapping ranges. With minimum 0 inclusive and maximum 10 exclusive, 0 matches and 10 does
    ''' not.
    ''' </summary>
    Private Function GetActiveDisplayRangeAttribute(ByVal value As Double, ByVal element As ElementAttribute) As DisplayRangeAttribute
        If element IsNot Nothing Then
            For Each rangeAttr In element.DisplayRangeAttributes
                Dim lowerCheck As Boolean = If(rangeAttr.MinimumInclusive = True, IIf(value >= rangeAttr.MinimumValue, True, False), IIf(value > rangeAttr.MinimumValue, True, False))
                Dim upperCheck As Boolean = If(rangeAttr.MaximumInclusive = True, IIf(value <= rangeAttr.MaximumValue, True, False), IIf(value < rangeAttr.MaximumValue, True, False))
                If lowerCheck And upperCheck Then
                    Return rangeAttr
                End If
            Next
        End If
        ' Reached when there is no active element or no range contains the value. A NaN value
        ' fails every comparison and also ends here.
        Return Nothing
    End Function

    Private Delegate Sub SetValueDelegate(ByVal value As String)
    Private Sub SetValue(ByVal value As String)
        If Me.InvokeRequired Then
            Me.Invoke(New SetValueDelegate(AddressOf SetValue), value)
            Return
        End If

        ' An identical string causes no work, so no resize happens either.
        If uiValue.Text <> value Then
            uiValue.Text = value
            ' Updating _oldValue means a later UpdateValue with the same string is skipped unless
            ' an update is flagged.
            _oldValue = value

            ' Size the control for the new string length
            ResizeControl()
        End If
    End Sub

    Private Sub ResizeControl()
        Try
            ' Places the description to the right of the value label, after the fixed spacing.
            uiDescription.Left = uiValue.Width + VALUE_DESCRIPTION_SPACING
            ' Size the control for the new values
            Dim newSize As Size = Me.Size
            Dim widthAdjusted As Boolean = False
            Dim heightAdjusted As Boolean = False

            Dim internalWidth As Integer = GetInternalWidth()
            ' Grow-only keeps a larger current size. A width of 300 with an internal width of 250
            ' stays 300; otherwise it becomes exactly 250.
            If GrowOnlyWidth Then
                If Me.Width < internalWidth Then
                    newSize.Width = internalWidth
                    widthAdjusted = True
                End If
            Else
                If Not Me.Width.Equals(internalWidth) Then
                    newSize.Width = internalWidth
                    widthAdjusted = True
                End If
            End If

            Dim internalHeight As Integer = GetInternalHeight()
            If GrowOnlyHeight Then
                If Me.Height < internalHeight Then
                    newSize.Height = internalHeight
                    heightAdjusted = True
                End If
            Else
                If Not Me.Height.Equals(internalHeight) Then
                    newSize.Height = internalHeight
                    heightAdjusted = True
                End If
            End If

            If widthAdjusted OrElse heightAdjusted Then
                ' BoundsSpecified.Size changes only width and height, so the zero location
                ' arguments are ignored.
                Me.SetBounds(0, 0, newSize.Width, newSize.Height, BoundsSpecified.Size)

                ' If only the width changed, don't autosize the value label.
                ' If the height changed, autosize the value label, BUT make sure that the
                ' description fits by giving the value label the self.height, rather than the height necessary
                ' to display the value text.
                uiValue.SetBounds(0, 0, 0, newSize.Height, BoundsSpecified.Height)
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Function GetInternalWidth() As Integer
        ' For example, value width 100 + spacing 8 + description width 60 gives 168. Without a
        ' description, only the value width counts.
        If _useDescription Then
            Return uiValue.Width + VALUE_DESCRIPTION_SPACING + uiDescription.Width
        Else
            Return uiValue.Width
        End If
    End Function

    Private Function GetInternalHeight() As Integer
        ' Find the height needed to display the text in the value label
        Dim valueHeight As Integer
        ' Measures the current value text wrapped to the label width, adds vertical padding, and
        ' floors it at MinHeight. For example, 15.6 + 2 + 2 rounds to 20, and MinHeight 24 then
        ' gives 24.
        Using g As Graphics = Me.CreateGraphics()
            valueHeight = Math.Max(CInt(g.MeasureString(Value, uiValue.Font, uiValue.Width).Height + uiValue.Padding.Top + uiValue.Padding.Bottom), Me.MinHeight)
        End Using

        ' The height of this control is the max of the height of the description label
        ' and the height necessary to display the value.
        Return Math.Max(uiDescription.Height, valueHeight)
    End Function

    Private Sub SetDescription(ByVal Value As String)
        ' An unchanged description is a no-op, checked before marshaling.
        If Value <> _description Then
            If Me.InvokeRequired Then
                Me.Invoke(New SetDescriptionDelegate(AddressOf SetDescription), Value)
                Return
            End If

            _description = Value
            ' The stored text is kept even when hidden, so turning UseDescription back on shows it
            ' again.
            If _useDescription Then
                uiDescription.Text = _description
            Else
                uiDescription.Text = String.Empty
            End If

            ResizeControl()
        End If
    End Sub

#End Region

#End Region

End Class
