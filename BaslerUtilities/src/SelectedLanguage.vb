Imports System.Globalization
Imports System.Threading

''' <summary>
''' The UI culture chosen in Select Language. Threads the program starts take it, so the strings
''' they look up come in the same language as the rest of the interface.
''' </summary>
Public Class SelectedLanguage

    Private Shared _selectedCulture As CultureInfo

    ''' <summary>
    ''' Until a language is chosen this is the UI culture of the thread that first reads it.
    ''' Setting it also makes it the UI culture of threads created from then on.
    ''' </summary>
    Public Shared Property SelectedCulture As CultureInfo
        Get
            If _selectedCulture Is Nothing Then
                _selectedCulture = Thread.CurrentThread.CurrentUICulture
            End If
            Return _selectedCulture
        End Get
        Set(value As CultureInfo)
            _selectedCulture = value
            CultureInfo.DefaultThreadCurrentUICulture = value
        End Set
    End Property

End Class
