Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO

''' -----------------------------------------------------------------------------
''' <summary>
''' This Control will represent a Label Control
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class BaslerDataLabel
    Inherits BaslerLabel


    ''' <summary>
    ''' Adds no members. All behaviour comes from BaslerLabel, and this class only provides a
    ''' separate type for data labels.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
