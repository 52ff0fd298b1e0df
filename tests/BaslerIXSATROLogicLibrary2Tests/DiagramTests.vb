' Exercises the logic-diagram pipeline on a LogicTestDevice. Tests place inputs, gates and
' outputs, link their ports and call the controller's SaveLogicDiagram, which stores the diagram
' file, the PLC code and its validity. Later steps work on what was stored: PLCCodeVerifier checks
' the code against the PLCVerification attribute, PLCDecoder turns the code into equations,
' VerifyLogicDiagram and DeviceLogicUpdater reload and compile the diagram, LogicComparer compares
' two saved diagrams, and DataFile round-trips a logic library. Tests that copy files create their
' own temp folder and delete it in Finally.
Imports System.IO
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.Utilities
Imports Northwoods.Go

''' <summary>
''' A diagram built on the test device, compiled to PLC code, decoded, checked, compared and kept
''' in a logic library, through the diagram controller the designer uses.
''' </summary>
Public Class DiagramTests

    ''' <summary>IN1 and IN2 into a gate, the gate into OUT1.</summary>
    Private Shared Function BuildTwoInputDiagram(device As LogicTestDevice, gate As GoObject) As GoObject
        ' Builds a complete diagram. Both inputs link to the gate's port named AutoLinkingPort,
        ' and the gate's output feeds OUT1, so every output is wired.
        Dim in1 = device.PlaceInput("IN1", 10, 10)
        Dim in2 = device.PlaceInput("IN2", 10, 80)
        Dim placedGate = device.Place(gate, 150, 40)
        Dim out1 = device.PlaceOutput("OUT1", 300, 40)
        device.Link(LogicTestDevice.OutPort(in1), LogicTestDevice.InPort(placedGate, "AutoLinkingPort"))
        device.Link(LogicTestDevice.OutPort(in2), LogicTestDevice.InPort(placedGate, "AutoLinkingPort"))
        device.Link(LogicTestDevice.OutPort(placedGate), LogicTestDevice.InPort(out1))
        Return placedGate
    End Function

    ''' <summary>
    ''' Splits on CR and LF and drops empty entries, so CRLF line ends give one element per code
    ''' line.
    ''' </summary>
    Private Shared Function Lines(code As String) As String()
        Return code.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub Compile_TwoInputsThroughAndGate_GivesThePLCCodeAndItsVerification()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())

            device.Controller.SaveLogicDiagram(Nothing, False)

            Assert.True(device.SavedCodeValid)
            ' Inputs at BPI 10 and 11 are buffered to 0 and 1 and ANDed, and the result is buffered
            ' out to OUT1 at BPI 20; an output with one connector has no hardware OR gate.
            Assert.Equal({";LOGICTEST Logic Code:1.0;", "BUF:10,11:0,1:;", "AND:0,1:0:;", "BUF:0:20:;"}, Lines(device.SavedCode))
            ' The stored diagram carries the verification of this code, and it checks out.
            Assert.True(PLCCodeVerifier.VerifyPLCCode(device))
            Dim diagram As String = File.ReadAllText(device.XMLPicFile_FileName)
            ' The hash of the saved code must appear as the PLCVerification attribute in the
            ' stored diagram file.
            Assert.Contains(String.Format("PLCVerification=""{0}""", PLCCodeVerifier.GeneratePLCCodeHash(device.SavedCode)), diagram)
        End Using
    End Sub

    <Fact>
    Public Sub Verification_OfAlteredCode_Fails()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)

            ' Rewriting AND to ORG in the code makes it differ from the code the stored hash was
            ' made from.
            device.PLCCode.PLCCode = device.SavedCode.Replace("AND:", "ORG:")

            Assert.False(PLCCodeVerifier.VerifyPLCCode(device))
        End Using
    End Sub

    <Fact>
    Public Sub Decode_OfCompiledCode_GivesItsEquations()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)

            Dim equations As String = device.Controller.PLCDecoder.GenerateEquations(device.SavedCode)

            ' The equations are split on spaces and line breaks and then rejoined with single
            ' spaces, so layout does not matter; AND renders as *.
            Assert.Equal("OUT1 = ( IN1 * IN2 )", String.Join(" ", equations.Split({" "c, vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)))
        End Using
    End Sub

    <Fact>
    Public Sub Decode_OfAGateWithoutItsOutput_GivesTheErrorInPlaceOfEquations()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)

            ' Removing the output field from the AND line makes the decoder run past the line's
            ' fields. GenerateEquations returns the exception's message instead of throwing, and
            ' that message is compared with the framework's default IndexOutOfRangeException text.
            Dim equations As String = device.Controller.PLCDecoder.GenerateEquations(device.SavedCode.Replace("AND:0,1:0:", "AND:0,1"))

            Assert.StartsWith(New IndexOutOfRangeException().Message, equations)
        End Using
    End Sub

    <Fact>
    Public Sub Diagram_WithUnlinkedOutput_IsRefusedAndStoresNoCode()
        Using device As New LogicTestDevice()
            Dim in1 = device.PlaceInput("IN1", 10, 10)
            Dim in2 = device.PlaceInput("IN2", 10, 80)
            Dim gate = device.Place(New OrGate(), 150, 40)
            device.PlaceOutput("OUT1", 300, 40)
            device.Link(LogicTestDevice.OutPort(in1), LogicTestDevice.InPort(gate, "AutoLinkingPort"))
            device.Link(LogicTestDevice.OutPort(in2), LogicTestDevice.InPort(gate, "AutoLinkingPort"))

            ' The OR gate never links to OUT1, so the diagram is invalid. Saving stores empty
            ' code, marks it invalid and writes NA as the verification.
            device.Controller.SaveLogicDiagram(Nothing, False)

            Assert.False(device.Doc.IsValidDiagram(False))
            Assert.False(device.SavedCodeValid)
            Assert.Equal("", device.SavedCode)
            Assert.Contains("PLCVerification=""NA""", File.ReadAllText(device.XMLPicFile_FileName))
        End Using
    End Sub

    <Fact>
    Public Sub Diagram_SavedAndReopened_VerifiesAndIsAcceptedByTheUpdater()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)

            ' Reopening reloads the stored diagram, compiles it and checks the code against its verification.
            Assert.Equal(LogicDiagramController.VerifyResultType.Success, device.Controller.VerifyLogicDiagram(LogicDiagramController.VerifyLevelType.LoadandCompile))
            Dim verificationError As Boolean
            Dim updater As New DeviceLogicUpdater(device, device.DatabaseHandler, device)
            ' Updating reloads the diagram with no verification error and yields the same code
            ' that the save stored.
            Assert.True(updater.UpdateLogic(False, verificationError))
            Assert.False(verificationError)
            Assert.Equal(device.SavedCode, updater.PLCCode)
        End Using
    End Sub

    <Fact>
    Public Sub Updater_AfterASuccessfulUpdate_GivesTheDecodedCode()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)

            Dim updater As New DeviceLogicUpdater(device, device.DatabaseHandler, device)
            Assert.True(updater.UpdateLogic(False))
            ' After a successful update, PLCCode_Decoded holds the equations, normalized as in the
            ' decode test.
            Assert.Equal("OUT1 = ( IN1 * IN2 )", String.Join(" ", updater.PLCCode_Decoded.Split({" "c, vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)))
        End Using
    End Sub

    <Fact>
    Public Sub Diagram_SavedAndReopenedForLoadOnly_Verifies()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)

            ' LoadOnly also succeeds on a diagram that was just saved.
            Assert.Equal(LogicDiagramController.VerifyResultType.Success, device.Controller.VerifyLogicDiagram(LogicDiagramController.VerifyLevelType.LoadOnly))
        End Using
    End Sub

    <Fact>
    Public Sub Diagram_MadeInvalidAfterAValidSave_NoLongerHasValidCode()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)
            Assert.True(device.Doc.ValidPLCCodeGenerated)

            ' An output left unlinked makes the diagram invalid.
            device.PlaceOutput("OUT2", 300, 120)
            ' Saving again with an unlinked OUT2 clears both validity flags that the first save
            ' set.
            device.Controller.SaveLogicDiagram(Nothing, False)

            Assert.False(device.SavedCodeValid)
            Assert.False(device.Doc.ValidPLCCodeGenerated)
        End Using
    End Sub

    ''' <summary>Builds and saves a diagram on a device of its own; returns its PLC code and a copy of its diagram file.</summary>
    Private Shared Function SavedDiagram(gate As GoObject, folder As String, name As String) As Tuple(Of String, String)
        ' Each call uses and disposes its own device, so the diagram file is copied into the
        ' caller's folder first; the copy and the code outlive the device.
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, gate)
            device.Controller.SaveLogicDiagram(Nothing, False)
            Dim copy As String = Path.Combine(folder, name)
            File.Copy(device.XMLPicFile_FileName, copy)
            Return Tuple.Create(device.SavedCode, copy)
        End Using
    End Function

    <Fact>
    Public Sub Compare_DifferentDiagramsDiffer_EqualDiagramsMatch()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "LogicCompare_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Dim andDiagram = SavedDiagram(New AndGate(), folder, "and.xml")
            Dim andAgain = SavedDiagram(New AndGate(), folder, "and2.xml")
            Dim orDiagram = SavedDiagram(New OrGate(), folder, "or.xml")

            Dim different = New LogicComparer().Compare2Files(andDiagram.Item1, orDiagram.Item1, andDiagram.Item2, orDiagram.Item2, True)
            ' Two AND diagrams built the same way must compare equal, while the AND and OR
            ' diagrams must differ.
            Dim equal = New LogicComparer().Compare2Files(andDiagram.Item1, andAgain.Item1, andDiagram.Item2, andAgain.Item2)

            Assert.False(different.isEqual)
            Assert.True(equal.isEqual)
        Finally
            ' The recursive delete removes the copies even when an assertion fails.
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub Compare_GateWhoseOutputIsNotWired_IsCompared()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "LogicCompare_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Dim diagrams As New List(Of Tuple(Of String, String))
            For Each name As String In {"not.xml", "not2.xml"}
                Using device As New LogicTestDevice()
                    ' IN1 into a NOT gate whose output is not wired yet.
                    Dim in1 = device.PlaceInput("IN1", 10, 10)
                    Dim gate = device.Place(New NotGate(), 150, 10)
                    device.Link(LogicTestDevice.OutPort(in1), LogicTestDevice.InPort(gate))
                    device.Controller.SaveLogicDiagram(Nothing, False)
                    Dim copy As String = Path.Combine(folder, name)
                    File.Copy(device.XMLPicFile_FileName, copy)
                    diagrams.Add(Tuple.Create(device.SavedCode, copy))
                End Using
            Next

            ' Two identically built diagrams with an unwired NOT output must still be compared and
            ' found equal.
            Dim result = New LogicComparer().Compare2Files(diagrams(0).Item1, diagrams(1).Item1, diagrams(0).Item2, diagrams(1).Item2, True)

            Assert.True(result.isEqual)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub LogicLibrary_SavedAndReopened_IsUnchanged()
        Using device As New LogicTestDevice()
            ' A page of logic not yet wired to an output (such a diagram is kept, with no code).
            Dim in1 = device.PlaceInput("IN1", 10, 10)
            Dim in2 = device.PlaceInput("IN2", 10, 80)
            Dim gate = device.Place(New XOrGate(), 150, 40)
            device.Link(LogicTestDevice.OutPort(in1), LogicTestDevice.InPort(gate, "AutoLinkingPort"))
            device.Link(LogicTestDevice.OutPort(in2), LogicTestDevice.InPort(gate, "AutoLinkingPort"))
            device.Place(New NotGate(), 150, 150)
            device.Place(New ResetPriorityLatch(), 300, 150)
            device.Place(New PickupTimer(), 450, 150)
            device.Place(New RisingEdge(), 600, 150)
            ' What the designer's Save Logic Library does after its file dialog.
            Dim library As New SettingsFileData()
            library.SettingsFileInfo.DeviceName = device.DeviceName
            ' Passing the library to SaveLogicDiagram fills its LogicData as well as the device's
            ' diagram file.
            device.Controller.SaveLogicDiagram(library, False)
            Dim savedDiagram As String = File.ReadAllText(device.XMLPicFile_FileName)
            Dim fileName As String = device.GetLogicLibraryFileName()
            library.SettingsFileInfo.SetupSaveFile(fileName, False)
            Dim saveFile As New DataFile()
            ' SaveDataFile writes the library as Logic data at the device's library version; on
            ' failure, ErrorMessage becomes the assertion message.
            Assert.True(saveFile.SaveDataFile(library, device.LogicLibraryFileVersion, DataFileInfo.DataFileDataType.Logic, False), saveFile.ErrorMessage)

            ' What the designer's Open Logic Library does after its file dialog.
            Dim openFile As New DataFile()
            Assert.True(openFile.OpenDataFile(fileName, DataFileInfo.DataFileDataType.Logic, device.DeviceName, "", Nothing), openFile.ErrorMessage)
            Dim reopened As String = Path.Combine(device.Folder, "reopened.xml")
            ' The first logic entry holds the diagram compressed, so it is decompressed to a file
            ' that LoadDiagram can read.
            ZipTools.WriteByteArrayToFile(reopened, ZipTools.DecompressByteArray(openFile.SettingsFileData.LogicData(0).LogicPicFile))
            Dim verification As String = String.Empty
            Assert.Equal(LogicDiagramController.XMLPicFileLoadStatus.Success, device.Controller.LoadDiagram(reopened, verification, False))

            Assert.Equal(library.LogicData(0).PLCCode, openFile.SettingsFileData.LogicData(0).PLCCode)
            ' The diagram wires no output, so its code is stored as not valid, and that flag
            ' survives the round trip.
            Assert.False(openFile.SettingsFileData.LogicData(0).PLCCodeValid)
            Assert.Equal(savedDiagram, File.ReadAllText(reopened))
            ' The reopened diagram, stored again, is the diagram that was saved.
            Dim stored As String = Path.Combine(device.Folder, "stored.xml")
            Call New XMLLogicFileRoutines(device.Controller).Store(stored, verification)
            ' Storing the loaded diagram again must give the same text that was first saved, so
            ' loading and storing lose nothing for these components.
            Assert.Equal(savedDiagram, File.ReadAllText(stored))
        End Using
    End Sub

    <Fact>
    Public Sub Verification_OfAlteredCode_FailsWhileTheDiagramIsOpenForReading()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)
            device.PLCCode.PLCCode = device.SavedCode.Replace("AND:", "ORG:")

            ' Another reader has the diagram open and shares it for reading only.
            Using reader As New FileStream(device.XMLPicFile_FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                Assert.False(PLCCodeVerifier.VerifyPLCCode(device))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Diagram_OpenForReadingElsewhere_Loads()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)
            Dim verification As String = String.Empty

            ' Another reader has the diagram open and shares it for reading only.
            Using reader As New FileStream(device.XMLPicFile_FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                ' Loading succeeds while another handle shares the file for reading only, so
                ' LoadDiagram opens it without asking for write access.
                Assert.Equal(LogicDiagramController.XMLPicFileLoadStatus.Success, device.Controller.LoadDiagram(device.XMLPicFile_FileName, verification, False))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Diagram_WhoseFirstPageHasAnotherName_LoadsAsABlankDiagram()
        Using device As New LogicTestDevice()
            BuildTwoInputDiagram(device, New AndGate())
            device.Controller.SaveLogicDiagram(Nothing, False)
            ' The stored diagram names its first page differently from the device.
            Dim diagram As String = File.ReadAllText(device.XMLPicFile_FileName)
            Dim firstName As Integer = diagram.IndexOf("LayerName=""")
            ' Inserting Old right after the first LayerName=" changes the first page's stored
            ' name.
            File.WriteAllText(device.XMLPicFile_FileName, diagram.Insert(firstName + "LayerName=""".Length, "Old "))
            Dim verification As String = String.Empty

            ' The renamed page fails the load and leaves the document without its physical inputs.
            Assert.Equal(LogicDiagramController.XMLPicFileLoadStatus.Failed, device.Controller.LoadDiagram(device.XMLPicFile_FileName, verification, False))
            Assert.Empty(device.Doc.OfType(Of Basler.IXSATRO.LogicLibrary2.LogicInOuts.PhysicalInput)())
        End Using
    End Sub

End Class
