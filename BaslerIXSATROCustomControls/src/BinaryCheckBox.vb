Imports System.Windows.Forms
Imports System.ComponentModel

''' <summary>
''' Differs from BaslerCheckBox only by using FlatStyle.System.
''' </summary>
Public Class BinaryCheckBox
    Inherits BaslerCheckBox

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
