' Declares an empty public class that defines no fields, properties or methods.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.Utilities

Public Class RatedDataEditorView

End Class
