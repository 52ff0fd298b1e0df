''' <summary>
''' Holds an element name and version fixed at construction, plus a settable EnabledStatus that
''' always starts Disabled. The parameterless form uses the name "NA" and version 1.
''' </summary>
Friend Class LogicElementTreeNodeData
  Private ReadOnly _elementName As String = String.Empty

  Private ReadOnly _version As Integer

  Public Sub New()
    _elementName = "NA"
    _version = 1
    EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled
  End Sub

  Public Sub New(elementName As String, version As Integer)
    _elementName = elementName
    _version = version
    EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled
  End Sub

  Public ReadOnly Property ElementName As String
    Get
      Return _elementName
    End Get
  End Property

  Public ReadOnly Property Version As Integer
    Get
      Return _version
    End Get
  End Property

  ''' <summary>
  ''' This is the only member that can change after construction.
  ''' </summary>
  Public Property EnabledStatus As LogicHelpers.EnabledStatusEnum

End Class
