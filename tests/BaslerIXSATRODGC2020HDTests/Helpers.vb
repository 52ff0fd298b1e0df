Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in's domain on the device database the build made (bin/Data/DGC-2020HD.dat), and the
''' device stand-in on 127.0.0.1 with that database.
''' </summary>
Friend Module Dgc

    ''' <summary>A new domain as the shell's File > New makes it (Startup.CreateDomain), on the built database.</summary>
    Friend Function NewDomain() As Domain
        Dim domain As Domain = DirectCast((New Startup).CreateDomain(), Domain)
        domain.DefaultDatabasePath = DataFolder
        Return domain
    End Function

    ''' <summary>The device stand-in as model "DGC-2020HD", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("DGC-2020HD", "DGC-2020HD.dat", extra)
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return DeviceFor("DGC-2020HD", sim)
    End Function

End Module
