''' <summary>
''' Unit subtype adding a UseBaseUnitAbbreviation flag, which the constructor sets to False.
''' </summary>
Public Class CustomUnit
    Inherits Unit

#Region " Constructors "

    Public Sub New()
        Me.UseBaseUnitAbbreviation = False
    End Sub

#End Region

#Region " Methods "

#End Region

#Region " Properties "

    Public Property UseBaseUnitAbbreviation As Boolean

#End Region

End Class
