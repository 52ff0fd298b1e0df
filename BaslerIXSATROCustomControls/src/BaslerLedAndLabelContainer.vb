' A BaslerGroupBox with no members of its own.
Imports Basler.IXSATRO.DataLibrary

Public Class BaslerLedAndLabelContainer
    Inherits BaslerGroupBox

End Class
