''' <summary>
''' Reports which of four power system types applies: system controller, genset controller, genset
''' controller with utility, or other.
''' </summary>
Public Interface IPowerSystemTypeApp

#Region " Properties "

  ReadOnly Property PowerSystemType() As Type

#End Region 'Properties

#Region " Enumerations "

  Enum Type
    SystemController
    GensetController
    GensetControllerWithUtility
    Other
  End Enum

#End Region 'Enumerations

End Interface
