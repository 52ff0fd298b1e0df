''' <summary>
''' The base form and all four total fields come from the designer partial.
''' </summary>
Public Class MeterEnergyEditor

	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub

End Class
