''' <summary>
''' Holds a unit's names, display format and optional conversion factor. GetMultiplier returns
''' ANumerator / ADenominator and GetAdder BNumerator / BDenominator; when Conversion is Nothing
''' they fall back to 1 and 0. The constructor sets Abbreviation to an empty string, not Nothing.
''' </summary>
Public Class Unit

#Region " Constructors "

    Public Sub New()
        Me.Abbreviation = ""
    End Sub

#End Region

#Region " Methods "

    Public Function GetAdder() As Double
        If Me.Conversion IsNot Nothing Then
            Return Me.Conversion.BNumerator / Me.Conversion.BDenominator
        End If
        Return 0
    End Function

    Public Function GetMultiplier() As Double
        If Me.Conversion IsNot Nothing Then
            Return Me.Conversion.ANumerator / Me.Conversion.ADenominator
        End If
        Return 1
    End Function

#End Region

#Region " Properties "

    Public Property Name As String
    Public Property Abbreviation As String
    Public Property UnitBase As String
    Public Property Conversion As Basler.IXSATRO.DataLibrary.ConversionFactor
    Public Property DisplayFormat As String
    Public Property ConversionMethod As Object

#End Region

End Class
