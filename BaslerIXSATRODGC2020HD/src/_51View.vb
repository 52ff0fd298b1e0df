' Declares the public class _51View, whose body defines no members.
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms

Public Class _51View

End Class
