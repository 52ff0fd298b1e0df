''' <summary>
''' Data class for the input/outputs tree node of the logic form
''' </summary>
''' <remarks></remarks>
Public Class LogicIOTreeNodeData

  ''' <summary>
  ''' Every field except _enabledStatus is ReadOnly and fixed at construction. Only the enabled
  ''' status can change afterwards.
  ''' </summary>
  Private ReadOnly _description As String
  ''' <summary>
  ''' Holds the type name string used when the point is placed on the diagram, not a diagram object
  ''' itself.
  ''' </summary>
  Private ReadOnly _goDiagramObject As String
  Private _enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum
  Private ReadOnly _pointName As String
  Private ReadOnly _userChangableDescription As Boolean

  ''' <summary>
  ''' Description from the point list
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property Description() As String
    Get
      Return _description
    End Get
  End Property

  ''' <summary>
  ''' Generate the object for a new chart instance in the logic diagram.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property GoDiagramObject() As String
    Get
      Return _goDiagramObject
    End Get
  End Property

  ''' <summary>
  ''' Give feedback to the user about the availability of the In/Out selected.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property EnabledStatus() As LogicHelpers.LogicElementEnabledStatusEnum
    Get
      Return _enabledStatus
    End Get
    Set(ByVal value As LogicHelpers.LogicElementEnabledStatusEnum)
      ' There is no check here, so any enum value is stored as given.
      _enabledStatus = value
    End Set
  End Property

  ''' <summary>
  ''' Name from the point list
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property PointName() As String
    Get
      Return _pointName
    End Get
  End Property

  ''' <summary>
  ''' True if the description can be changed by the user (per the point list).
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property UserChangeableDescription() As Boolean
    Get
      Return _userChangableDescription
    End Get
  End Property

  ''' <summary>
  ''' Creates the one and only constructor for this class.
  ''' </summary>
  ''' <param name="pointName">The point this data describes.</param>
  ''' <param name="description">Description of the point, from the point list.</param>
  ''' <param name="goDiagramObject">The string identifying go diagram object type (used when placed onto the diagram surface.</param>
  ''' <remarks></remarks>
  Public Sub New(ByVal pointName As String, ByVal description As String, ByVal goDiagramObject As String, ByVal userChangeableDescription As Boolean)
    ' Arguments are stored as given, with no Nothing or empty check.
    _pointName = pointName
    _description = description
    _goDiagramObject = goDiagramObject
    ' The field is spelled _userChangable but is exposed as UserChangeableDescription.
    _userChangableDescription = userChangeableDescription
  End Sub

End Class
