Imports Basler.IXSATRO.Communications

''' <summary>
''' Connection defaults of the shell itself, for a connection not yet tied to a device plug-in.
''' </summary>
Friend NotInheritable Class CommUtils

    Private Sub New()
    End Sub

    ''' <summary>A new set on every read, since callers change it (e.g. ConnIPPort).</summary>
    Public Shared ReadOnly Property DefaultCommSettings As CommSettings
        Get
            Return New CommSettings()
        End Get
    End Property

End Class
