Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in's domain on the device database the build made (bin/Data/BE1-11.dat), and the
''' device stand-in on 127.0.0.1 with that database.
''' </summary>
Friend Module Be111

    ''' <summary>A new domain as the shell's File > New makes it (Startup.CreateDomain), on the built database.</summary>
    Friend Function NewDomain() As Domain
        Dim domain As Domain = DirectCast((New Startup).CreateDomain(), Domain)
        domain.DefaultDatabasePath = DataFolder
        Return domain
    End Function

    ''' <summary>The device stand-in as model "BE1-11", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("BE1-11", "BE1-11.dat", extra)
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return DeviceFor("BE1-11", sim)
    End Function

    ''' <summary>The live bit field (600 bytes, as in the database) with the given binary points set.</summary>
    Friend Function BitsWith(ParamArray bpis As Integer()) As String
        Dim bytes(599) As Byte
        For Each bpi In bpis
            BinaryUtils.ToggleBitInByteArray(bytes, bpi)
        Next
        Return BinaryUtils.ByteArrayToHex(bytes)
    End Function

End Module
