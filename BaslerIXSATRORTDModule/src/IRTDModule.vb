''' <summary>
''' Marks the RTD Module domain. No member of it is called, so it declares none.
''' </summary>
Public Interface IRTDModule

End Interface
