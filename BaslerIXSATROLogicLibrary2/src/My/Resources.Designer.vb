Namespace My.Resources

    ''' <summary>
    ''' The project's resources (My/Resources.resx, embedded as Basler.IXSATRO.LogicLibrary2.Resources).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Basler.IXSATRO.LogicLibrary2.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The key (Base64) of the HMAC that PLCCodeVerifier stores with each diagram's PLC code.
        ''' </summary>
        Friend ReadOnly Property plcData() As String
            Get
                Return ResourceManager.GetString("plcData")
            End Get
        End Property

    End Module
End Namespace
