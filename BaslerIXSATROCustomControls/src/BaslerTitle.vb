Imports System.Diagnostics.CodeAnalysis
Imports Basler.Utilities.FormUtils

''' <summary> Text control with a Title flag. Note that titles from resource 
''' files could be used for all but items that must change during runtime </summary>
<SuppressMessage("Microsoft.Design", "CA1038:EnumeratorsShouldBeStronglyTyped")> _
Public Class BaslerTitle

    ''' <summary> Sets up font of this object </summary>
    <DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Keeps the family and size from GetTitleFont and forces only bold, replacing the font
        ' set before this line.
        Me.Font = New Font(GetTitleFont(), FontStyle.Bold)
    End Sub

End Class
