Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Adds no members; all behavior comes from BaseMainMDIViewController.
''' </summary>
Public Class MainMDIViewController

  Inherits BaseMainMDIViewController

End Class
