''' <summary>
''' Supplies the read-only labels of an application's configurable elements.
''' </summary>
Public Interface IConfigElement

#Region " Properties "

  ReadOnly Property ConfigurableElementLabels() As String()

#End Region 'Properties

End Interface
