Module MainStartup
    ''' <summary>
    ''' Returns 0 on success and 1 on any failure, with messages written to standard error.
    ''' </summary>
    Function Main(ByVal args As String()) As Integer
        'Console apps don't use File.Open dialogs.  They specify the filenames as command line arguemnts

        'greater or fewer than 2 params and print error, return 1
        If args.Length <> 2 Then
            Console.Error.WriteLine("Invalid usage.  Required parameters -" + vbCrLf + _
                                    "1) Activation Database filename" + vbCrLf + _
                                    "2) New Activation Database filename")
            Return 1
        End If

        Dim activationDataFilename, newActivationDataFilename As String
        activationDataFilename = args(0)
        newActivationDataFilename = args(1)


        ' Only the source file is checked here. The target is overwritten later.
        If System.IO.File.Exists(activationDataFilename) Then
            Dim ad As New ActivationData
            If Not ad.ReadData(activationDataFilename) Then
                Console.Error.WriteLine("The activation database could not be read.")
                Return 1
            End If
            ' Writing starts only after a complete read, so a failed read leaves any existing
            ' target file untouched.
            If Not ad.WriteData(newActivationDataFilename) Then
                Console.Error.WriteLine("The new activation database could not be written.")
                Return 1
            End If
        Else
            'write to console an error that the original file was not found
            Console.Error.WriteLine("Filename for the activation database was not found.")
            Return 1
        End If

        'no error.  return 0
        Return 0
    End Function
End Module
