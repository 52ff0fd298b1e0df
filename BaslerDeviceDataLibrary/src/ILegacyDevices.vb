''' <summary>
''' Data of the older device families. DataParser reports these as not implemented and returns
''' Nothing, so they carry no members.
''' </summary>
Public Interface ILegacyDecs
End Interface

Public Interface ILegacyDgc
End Interface

Public Interface ILegacyRelay
End Interface
