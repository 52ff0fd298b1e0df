' Declares the _51View class, whose regions here hold no fields, handlers or methods.
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary

Public Class _51View

#Region "Fields and Properties"


#End Region

#Region "Event Handlers"

#End Region

#Region "Methods"


#End Region

End Class
