Namespace LogicCompiler2
    ''' <summary>
    ''' Takes a PLCDiagram and converts it to a PLC Code composed of commands and an indexes. 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class PLCCodeGenerator
        Private _deviceName As String
        Private _logicPLCCodeVersion As String
        Private _plcCode As String
        ''' <summary>
        ''' Gets a string that holds the commands and indexes that make up the PLC code.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PLCCode As String
            Get
                Return _plcCode
            End Get
        End Property

        ''' <summary>
        ''' Constructor for the code generator.
        ''' </summary>
        ''' <param name="deviceName"></param>
        ''' <param name="logicPLCCodeVersion"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal deviceName As String, ByVal logicPLCCodeVersion As String)
            _deviceName = deviceName
            _logicPLCCodeVersion = logicPLCCodeVersion
        End Sub

        ''' <summary>
        ''' Generates the minimum PLC code that the Q can accept.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub GenerateBlankPLCCode()
            ' Same header line as GeneratePLCCode writes; the decoder starts at the third
            ' ';'-separated piece, after the two pieces this header produces.
            _plcCode = String.Format(";{0} Logic Code:{1};{2}", _deviceName, _logicPLCCodeVersion, Environment.NewLine)
        End Sub

        ''' <summary>
        ''' Generates the Logic Symbol PLC code from the supplied PLCDiagram. 
        ''' </summary>
        ''' <param name="plcDiagram">Contains the Logic levels needed to generated the PLC Code.</param>
        ''' <remarks></remarks>
        Public Sub GeneratePLCCode(ByVal plcDiagram As PLCDiagram)
            ' Create a new string builder. 
            Dim plc As New System.Text.StringBuilder
            ' Sets the device name and the Logic Code version.
            plc.AppendLine(String.Format(";{0} Logic Code:{1};", _deviceName, _logicPLCCodeVersion))
            ' Loop through each level in order, build the PLC code for it, and then add it to the PLC code.
            Dim inputLevelPLCCode As String = plcDiagram.InputLevel.ToPLCString
            ' Empty input and output levels are skipped, but every internal level is appended even
            ' when its text is empty.
            If inputLevelPLCCode.Length > 0 Then
                plc.AppendLine(inputLevelPLCCode)
            End If
            ' Order matters: the decoder treats the last ';'-terminated section as the output line
            ' and works backwards from it toward the input level.
            For i As Integer = 0 To plcDiagram.InternalLevels.Count - 1
                plc.AppendLine(plcDiagram.InternalLevels(i).ToPLCString)
            Next
            Dim outputLevelPLCCode As String = plcDiagram.OutputLevel.ToPLCString()
            If outputLevelPLCCode.Length > 0 Then
                plc.AppendLine(outputLevelPLCCode)
            End If
            ' Save the code.
            _plcCode = plc.ToString
        End Sub
    End Class
End Namespace
