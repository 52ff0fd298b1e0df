Imports System.ComponentModel
''' <summary>
''' Implementers pair an input control with its caption label. The defaults of SetError's optional
''' parameters are copied into each calling assembly when it is compiled, so changing them here has
''' no effect on already built callers until they are rebuilt.
''' </summary>
Public Interface IControlAndLabel
#Region "Public Variables"
    ''' <summary>
    ''' Gets the actual control.
    ''' </summary>
    ''' <value>The control.</value>
    <Category("Basler Properties"), Browsable(True)> _
    ReadOnly Property Control() As System.Windows.Forms.Control

    ''' <summary>
    ''' Gets the label.
    ''' </summary>
    ''' <value>The label.</value>
    <Category("Basler Properties"), Browsable(True), Description("Label Control")> _
    ReadOnly Property Label() As System.Windows.Forms.Label

    ''' <summary>
    ''' Gets or sets the size of the control.
    ''' </summary>
    ''' <value>The size of the control.</value>
    <Category("Basler Properties"), Description("Get or Set the size of the ComboBox Control"), Browsable(True)> _
    Property ControlSize() As System.Drawing.Size

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Sets the error provider.
    ''' </summary>
    ''' <param name="message">The message.</param>
    ''' <param name="alignment">The alignment.</param>
    ''' <param name="padding">The padding.</param>
    ''' <param name="blinkrate">The blinkrate.</param>
    ''' <param name="style">The style.</param>
    Sub SetError(ByVal message As String, Optional ByVal alignment As System.Windows.Forms.ErrorIconAlignment = System.Windows.Forms.ErrorIconAlignment.MiddleRight, Optional ByVal padding As Integer = 2, Optional ByVal blinkrate As Integer = 500, Optional ByVal style As System.Windows.Forms.ErrorBlinkStyle = System.Windows.Forms.ErrorBlinkStyle.BlinkIfDifferentError)
#End Region

End Interface
