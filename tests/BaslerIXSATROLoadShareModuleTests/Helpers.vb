Imports Basler.IXSATRO.Communications

''' <summary>
''' Starts the plug-in's domain on the device database the build made (bin/Data/LoadShareModule.dat), and the
''' device stand-in on 127.0.0.1 with that database.
''' </summary>
Friend Module Lsm

    ''' <summary>A new domain as the shell's File > New makes it (Startup.CreateDomain), on the built database.</summary>
    Friend Function NewDomain() As Domain
        Dim domain As Domain = DirectCast((New Startup).CreateDomain(), Domain)
        domain.DefaultDatabasePath = DataFolder
        Return domain
    End Function

    ''' <summary>The device stand-in as model "Load Share Module", its keys and defaults from the database.</summary>
    Friend Function StartDevice(ParamArray extra() As String) As DeviceSimulator.Simulator
        Return StartSimulator("Load Share Module", "LoadShareModule.dat", extra)
    End Function

    Friend Function DeviceAt(sim As DeviceSimulator.Simulator) As DeviceDirectory
        Return DeviceFor("Load Share Module", sim)
    End Function

End Module
