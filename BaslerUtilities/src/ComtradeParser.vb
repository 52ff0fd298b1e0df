
Public Class ComtradeParser
    Private data() As String         ' Temporary data string
    Private chrSeps() As Char = vbCr.ToCharArray   ' New line separator
    Private chr() As Char = {","c}          ' Comma separator
    Private _analogVal As String        ' Variable for converting Analog number of channels to integer value
    Private _digitalVal As String       ' Variable for converting Digitial number of channels to integer value
    Private DataConversionVar() As String 'A * X + B
    Private Const _byteLength As Integer = 8    'Data File - Four byte integer
    Public Channel As ChannelInfo
    Public ConfigHeader As ConfigFileHeader
    Public AnalogInfo As AnalogChannelInfo
    Public ConfigInfo As ConfigFileInfo
    Public DigitalInfo As DigitalChannelInfo
    Public DataFile As DataFileInfo
    Public DataFileTable As New DataTable
#Region "Structures"
    'Analog Channel Information Structure
    Public Structure AnalogChannelInfo
        Public AnalogNdx() As String 'Analog channel index
        Public AnalogName() As String 'Analog channel name
        Public AnalogPhase() As String 'Analog channel phase
        Public AnalogCircuit() As String 'Analog channel monitored circuit
        Public AnalogUnits() As String 'Analog channel units
        Public AnalogA() As Double 'Multiply value for data conversion
        Public AnalogB() As Double 'Offset value for data conversion
        Public AnalogSkew() As Double 'Analog channel skew
        Public AnalogMin() As Integer 'Minimum range
        Public AnalogMax() As Integer 'Maximum range
        Public AnalogPrimary() As Double 'CT/PT ratio primary
        Public AnalogSecondary() As Double 'CT/PT ratio secondary
        Public AnalogP_S() As String 'CT/PT ratio primary/secondary
        Public DataConversionVar() As String 'A * X + B
    End Structure

    ' Channel Information Structure
    Public Structure ChannelInfo
        Public TotalChannels As Integer    'Total number of channels
        Public AnalogNum As String          'Total number of Analog channels
        Public DigitalNum As String         'Total number of Digital channels
    End Structure

    'Comtrade Header Structure
    Public Structure ConfigFileHeader
        Public StationName As String
        Public Identification As String
        Public Year As String
        '1999 or later
    End Structure

    Public Structure ConfigFileInfo
        Public LineFrequency As String
        Public SampleRateNum As Integer
        Public SampleRate As Double
        Public LastSample As String
        Public FirstSampleTime As String
        Public FirstSampleDay As String
        Public TriggerDay As String
        Public TriggerTime As String
        Public FileType As String
        Public TimeStampMult As Double
    End Structure

    Public Structure DataFileInfo
        Public SampleNum() As String
        Public TimeStampNum() As String
        Public CompleteAnalog()() As String
        Public CompleteDigital()() As String
    End Structure

    Public Structure DigitalChannelInfo
        Public DigitalNdx() As String
        Public DigitalName() As String
        Public DigitalPhase() As String
        Public DigitalCircuit() As String
        Public DigitalNormalState() As String
    End Structure
#End Region

    'Parse
    Public Sub Parse(ByVal config As String, ByVal data As Byte())
        ParseConfigFile(config)
        ParseDataFile(data)
    End Sub

    'Create data file table
    Private Sub ParseDataFile(ByVal Bytes As Byte())

        Dim sizeTotal As Integer = 8 + CInt(_analogVal) * 2 + Math.Ceiling(CInt(_digitalVal) / 16.0) * 2
        Dim sampleCount(Bytes.Length \ (sizeTotal) - 1) As String       'One entry per sample
        Dim sampleNumByteArray(_byteLength \ 2 - 1) As Byte             'Sample Number Byte Array (4 bytes)
        Dim timeStampByteArray(_byteLength \ 2 - 1) As Byte             'Time Stamp Byte Array (4 bytes)
        Dim analogDataByteArray(CInt(_analogVal) * 2 - 1) As Byte            'Analog Data Byte Array
        Dim digitalDataByteArray(CInt(Math.Ceiling(CInt(_digitalVal) / 16.0)) * 2 - 1) As Byte 'Digital Data Byte Array
        Dim analogValArray(1) As Byte
        Dim analogVal(analogDataByteArray.Length \ 2 - 1) As String     'Analog Value (Byte Array Length / 2 - 1)
        Dim digitalValue(digitalDataByteArray.Length \ 2) As String
        Dim digitalValArray(1) As Byte
        Dim sampleNums(sampleCount.Length - 1) As String              'Sample numbers
        Dim timeStamps(sampleCount.Length - 1) As String              'Time stamps
        Dim analogData(sampleCount.Length - 1)() As String
        Dim digitalData(sampleCount.Length - 1)() As String

        Dim m As Integer = 0    'Byte counter
        For i As Integer = 0 To sampleCount.Length - 1
            'SampleNumByteArray
            For j As Integer = 0 To 3
                sampleNumByteArray(j) = Bytes(m)
                m += 1
            Next

            sampleNums(i) = BinaryUtils.ByteArrayToUInt32(sampleNumByteArray).ToString()

            'timeStampByteArray
            For j As Integer = 0 To 3
                timeStampByteArray(j) = Bytes(m)
                m += 1
            Next

            timeStamps(i) = BinaryUtils.ByteArrayToUInt32(timeStampByteArray).ToString()

            'analogDataByteArray
            If CInt(_analogVal) > 0 Then
                For j As Integer = 0 To analogDataByteArray.Length - 1
                    analogDataByteArray(j) = Bytes(m)
                    m += 1
                Next

                ReDim analogData(i)(analogVal.Length - 1)
                For j As Integer = 0 To analogDataByteArray.Length

                    For k As Integer = 0 To analogVal.Length - 1
                        For l As Integer = 0 To 1
                            analogValArray(l) = analogDataByteArray(j)
                            j += 1
                        Next

                        analogData(i)(k) = BinaryUtils.ByteArrayToInt16(analogValArray).ToString()
                    Next

                Next
            End If

            If CInt(_digitalVal) > 0 Then
                For j As Integer = 0 To digitalDataByteArray.Length - 1
                    digitalDataByteArray(j) = Bytes(m)
                    m += 1
                Next

                ReDim digitalData(i)(digitalValue.Length - 1)
                For j As Integer = 0 To digitalDataByteArray.Length - 1 Step 2
                    Dim z As Integer = j \ 2
                    For l As Integer = 0 To 1
                        If j + l < digitalDataByteArray.Length Then
                            digitalValArray(l) = digitalDataByteArray(j + l)
                        Else
                            digitalValArray(l) = 0
                        End If
                    Next

                    digitalData(i)(z) = ConvertByteToDigitalString(digitalValArray)
                Next


            End If


        Next

        DataFile.SampleNum = sampleNums
        DataFile.TimeStampNum = timeStamps
        DataFile.CompleteAnalog = analogData
        DataFile.CompleteDigital = digitalData

        'Create table
        Dim myDable As DataTable = New DataTable("DAT File")
        Dim column As DataColumn
        Dim row As DataRow

        'Create time stamp column
        column = New DataColumn("Time Stamp")
        column.DataType = System.Type.GetType("System.String")
        myDable.Columns.Add(column)

        For i As Integer = 0 To CInt(_analogVal) - 1
            Dim analogColumn As DataColumn = New DataColumn("Analog Channel " & (i + 1))
            myDable.Columns.Add(analogColumn)
        Next

        For i As Integer = 0 To CInt(_digitalVal) - 1
            myDable.Columns.Add("Digital Channel " & (i + 1))
        Next

        'Create data row
        For i As Integer = 0 To DataFile.SampleNum.Length - 1
            row = myDable.NewRow
            row.Item(column) = DataFile.TimeStampNum(i)

            For j As Integer = 0 To CInt(_analogVal) - 1
                row(j + 1) = DataFile.CompleteAnalog(i)(j)
            Next

            For j As Integer = 0 To CInt(_digitalVal) - 1
                row(j + CInt(_analogVal) + 1) = DataFile.CompleteDigital(i)(j \ 16)
            Next

            myDable.Rows.Add(row)
        Next

        DataFileTable = myDable

    End Sub


    Private Sub ParseConfigFile(ByVal configFile As String)
        Dim j As Integer = 2    'Start at line 3
        ParseHeader(configFile)
        ParseChannelInfo(configFile)
        ParseAnalogInfo(configFile)
        ParseDigitalInfo(configFile)

        'ConfigInfo
        j += Channel.TotalChannels  'Goes to the line after the digital offset
        'Nettfrekvens [Hz]
        data = configFile.Split(chrSeps)
        data = data(j).Split(chr)
        ConfigInfo.LineFrequency = data(0)

        'ConfigINfo
        j += 1  'Goes to the next line
        '3.: Antall prøvepunktshastigheter
        data = configFile.Split(chrSeps)
        data = data(j).Split(chr)
        ConfigInfo.SampleRateNum = FormatUtils.SetDecimalSeparator(data(0))

        'ConfigInfo
        j += 1
        '4.: Samplefrekvens [Hz] og antall samples
        data = configFile.Split(chrSeps)
        data = data(j).Split(chr)
        ConfigInfo.SampleRate = FormatUtils.SetDecimalSeparator(data(0))
        ConfigInfo.LastSample = data(1)

        'ConfigInfo
        j += 1
        '5.: Dato og klokkeslett for første sample
        data = configFile.Split(chrSeps)
        data = data(j).Split(chr)
        ConfigInfo.FirstSampleDay = data(0)
        ConfigInfo.FirstSampleTime = data(1)

        'ConfigInfo
        j += 1
        '6.: Dato og klokkeslett for trigger
        data = configFile.Split(chrSeps)
        data = data(j).Split(chr)
        ConfigInfo.TriggerDay = data(0)
        ConfigInfo.TriggerTime = data(1)

        'ConfigInfo
        j += 1
        '7.: Filtyper for data-filene
        data = configFile.Split(chrSeps)
        data = data(j).Split(chr)
        ConfigInfo.FileType = data(0)

        'ConfigInfo
        j += 1
        '8:: Time stamp multiplication factor
        data = configFile.Split(chrSeps)
        data = data(j).Split(chr)
        ConfigInfo.TimeStampMult = FormatUtils.SetDecimalSeparator(data(0))
    End Sub

    'Parse Comtrade Header
    Private Sub ParseHeader(ByVal comString As String)
        '1.: Stasjonsnavn, Objekt identifikasjon og År
        data = comString.Split(chrSeps)
        data = data(0).Split(chr)
        ConfigHeader.StationName = data(0)
        ConfigHeader.Identification = data(1)
        ConfigHeader.Year = data(2)
    End Sub

    'Parse Channel Information
    Private Sub ParseChannelInfo(ByVal comString As String)
        '2.: Antall kanaler
        data = comString.Split(chrSeps)
        data = data(1).Split(chr)
        Channel.TotalChannels = data(0)
        Channel.AnalogNum = data(1)
        Channel.DigitalNum = data(2)

        'Channel counts must fit the channel lines present in the file
        Dim lineCount As Integer = comString.Split(chrSeps).Length
        Dim analogCount As Integer = CInt(Channel.AnalogNum.TrimEnd("A"c))
        Dim digitalCount As Integer = CInt(Channel.DigitalNum.TrimEnd("D"c))
        If analogCount < 0 OrElse digitalCount < 0 OrElse analogCount > Channel.TotalChannels OrElse digitalCount > Channel.TotalChannels _
            OrElse Channel.TotalChannels > lineCount - 2 OrElse analogCount + digitalCount > lineCount - 2 Then
            Throw New FormatException("Invalid channel count in configuration file.")
        End If
    End Sub

    'Parse Analog Channel Information
    Private Sub ParseAnalogInfo(ByVal comstring As String)
        Dim i As Integer = 0    'File index
        ReDim AnalogInfo.AnalogNdx(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogName(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogPhase(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogCircuit(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogUnits(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogA(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogB(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogSkew(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogMin(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogMax(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogPrimary(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogSecondary(Channel.TotalChannels - 1)
        ReDim AnalogInfo.AnalogP_S(Channel.TotalChannels - 1)

        _analogVal = Channel.AnalogNum.TrimEnd("A")
        If CInt(_analogVal) > 0 Then    'If there are no analog channels, there is no information and therefore won't need to parse config file for analog info
            ReDim DataConversionVar(CInt(_analogVal) - 1)
            For j As Integer = 2 To CInt(_analogVal) + 1    'Add two to n because first two lines are of different ComtradeInfo 
                'Indeks, navn, fase, enhet, multiplikasjonsfaktor, skaleringsfaktor, skjevhet, min maks og primær-/sekundær forhold
                data = comstring.Split(chrSeps)
                data = data(j).Split(chr)
                AnalogInfo.AnalogNdx(i) = data(0)
                AnalogInfo.AnalogName(i) = data(1)
                AnalogInfo.AnalogPhase(i) = data(2)
                AnalogInfo.AnalogCircuit(i) = data(3)
                AnalogInfo.AnalogUnits(i) = data(4)
                AnalogInfo.AnalogA(i) = FormatUtils.SetDecimalSeparator(data(5))
                AnalogInfo.AnalogB(i) = FormatUtils.SetDecimalSeparator(data(6))
                AnalogInfo.AnalogSkew(i) = FormatUtils.SetDecimalSeparator(data(7))
                AnalogInfo.AnalogMin(i) = FormatUtils.SetDecimalSeparator(data(8))
                AnalogInfo.AnalogMax(i) = FormatUtils.SetDecimalSeparator(data(9))
                AnalogInfo.AnalogPrimary(i) = FormatUtils.SetDecimalSeparator(data(10))
                AnalogInfo.AnalogSecondary(i) = FormatUtils.SetDecimalSeparator(data(11))
                AnalogInfo.AnalogP_S(i) = data(12)
                DataConversionVar(i) = ((AnalogInfo.AnalogA(i) * AnalogInfo.AnalogMax(i)) + AnalogInfo.AnalogB(i)).ToString()
                i += 1
            Next

            AnalogInfo.DataConversionVar = DataConversionVar
        End If
    End Sub

    'Parse Digitval Channel Information
    Private Sub ParseDigitalInfo(ByVal comstring As String)
        Dim i As Integer = 0    'File index
        Dim j As Integer = 0
        ReDim DigitalInfo.DigitalName(Channel.TotalChannels - 1)
        ReDim DigitalInfo.DigitalNdx(Channel.TotalChannels - 1)
        ReDim DigitalInfo.DigitalPhase(Channel.TotalChannels - 1)
        ReDim DigitalInfo.DigitalCircuit(Channel.TotalChannels - 1)
        ReDim DigitalInfo.DigitalNormalState(Channel.TotalChannels - 1)

        _digitalVal = Channel.DigitalNum.TrimEnd("D")
        If CInt(_digitalVal) > 0 Then    'If there are no digital channels, there is no information and therefore won't need to parse config file for digital info

            If CInt(_analogVal) = 0 Then
                j = 2
            Else
                j = 2 + CInt(_analogVal)
            End If

            For n As Integer = j To CInt(_digitalVal) + 1 + CInt(_analogVal)
                '8.: Indeks, navn, fase, enhet og normal tilstand
                data = comstring.Split(chrSeps)
                data = data(n).Split(chr)
                DigitalInfo.DigitalNdx(i) = data(0)
                DigitalInfo.DigitalName(i) = data(1)
                DigitalInfo.DigitalPhase(i) = data(2)
                DigitalInfo.DigitalCircuit(i) = data(3)
                DigitalInfo.DigitalNormalState(i) = data(4)
                i += 1
            Next
        End If
    End Sub

    Private Function ConvertByteToDigitalString(ByVal digitalbytes As Byte()) As String

        Dim t As String = BinaryUtils.ByteArrayToHex(digitalbytes, False)
        Dim s As String = BinaryUtils.HexToBinary(t)
        Dim r As String = StrReverse(s.TrimStart("0"))

        Return r

    End Function

End Class
