Option Strict On
Option Explicit On

Imports System

Imports Basler.IXSATRO.DataLibrary

''' Container for the global CurrentDeviceDomain object. Provides a hook for accessing the single
''' instance of the domain.
Public NotInheritable Class CurrentDomain 

	''' <summary>
	''' Stays Nothing until assigned; readers must allow for that.
	''' </summary>
	Public Shared Domain as BaseDomain

	''' <summary>
	''' Private so this holder can never be instantiated.
	''' </summary>
	Private Sub New()
	End Sub

End Class
