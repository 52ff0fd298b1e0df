Public Interface IIoGenApp
  Inherits IConfigInputOutputElement

#Region " Properties "

  ' InputLabels, NumInputs, OutputLabels and NumOutputs come from IConfigInputOutputElement.
  ' Counts are separate from the label arrays, and nothing there requires them to match in
  ' length.

#End Region 'Properties

End Interface
