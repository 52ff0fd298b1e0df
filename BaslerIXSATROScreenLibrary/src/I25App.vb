' Extends the function-disabled application contract with one read-only string array,
' _25EnableList.
Imports System.Windows.Forms

Public Interface I25App : Inherits MainLibrary.IFunctionDisabledApp

#Region " Properties "

#End Region 'Properties

#Region " Methods "

#End Region 'Methods

#Region " Variables "

  ReadOnly Property _25EnableList As String()

#End Region 'Variables

End Interface
