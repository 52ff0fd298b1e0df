' Names the "ProtectionSource" combo key and requests a refresh on every check. It adds no
' list-building logic of its own.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.TracerX

Public Class ProtectionSource
    Inherits BaseCustomComboDataController


    Private Const DB_COMBO_KEY As String = "ProtectionSource"

    ' The log.
    Private ReadOnly log As Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.ProtectionSource")

    ''' <summary>
    ''' Returns the custom combo key.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property CustomComboKeyName() As String
        Get
            Return DB_COMBO_KEY
        End Get
    End Property

    ''' <summary>
    ''' Always True, so cached data is never treated as current.
    ''' </summary>
    Protected Overrides Function IsRefreshRequired() As Boolean
        Return True
    End Function

End Class
