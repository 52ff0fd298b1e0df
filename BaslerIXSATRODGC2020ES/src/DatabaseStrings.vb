' Turns numeric string IDs into display labels for a generator controller's settings, states and
' alarms, and joins several such labels into one comma-separated string. GetMLString is one Select
' Case whose arms for IDs 0 to 1838 each hand a vocabulary number and an English phrase to
' ml_string and return its result, while any other ID gives the literal **ERROR**.
' GetIndividualComboString walks a comma list of IDs beside a parallel comma list of program data,
' taking the data item where the ID is -999 and GetMLString's text otherwise.
' GetComboProgramDataString, the other interface entry point, presets the **ERROR** marker and
' hands off to that composer only when the marker has been replaced. The class has no fields, so
' calls share no state and need no particular order.
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Holds no fields, so instances are interchangeable and nothing carries over between calls. Two
''' members satisfy IDatabaseStrings: GetMLString, which turns one numeric ID into a label, and
''' GetComboProgramDataString, which gates the private composer GetIndividualComboString. The
''' composer in turn calls GetMLString once for each list entry that is not -999, so every label in
''' a combo string comes from the same table as a single lookup.
''' </summary>
Public Class DatabaseStrings
    Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings

#Region "Retrieve Strings"
#Region "Control Program Data"

    ''' <summary>
    ''' Builds its answer from two locals: returnString is preset to the literal **ERROR** marker
    ''' and bufferString starts empty. The composer runs only when returnString holds anything other
    ''' than that exact marker, and then it reads bufferString as the comma-separated ID list and
    ''' comboProgramData as the parallel value list. While bufferString is empty the check below
    ''' keeps the marker, so the caller gets **ERROR** rather than an empty string. The gate is a
    ''' full text comparison, so a label that merely starts with asterisks, such as **Note at ID 95,
    ''' is not taken for the marker.
    ''' </summary>
    Public Function GetComboProgramDataString(ByVal stringID As Integer, ByVal comboProgramData As String) As String Implements IDatabaseStrings.GetComboProgramDataString

        ' Carries the comma-separated ID list that GetIndividualComboString would split;
        ' String.Empty stands for no special handler having supplied one, which the If below
        ' treats as the no-handler case.
        Dim bufferString As String = String.Empty
        ' Result slot whose value at the gate decides whether composition happens at all; anything
        ' a handler assigns here must differ from the marker text in every character for the
        ' composer call to run.
        Dim returnString As String = String.Empty
        Dim databaseID As Integer = stringID

        'set default return
        returnString = "**ERROR**"

        'look for special handler
        If bufferString = String.Empty Then
            'no special handler exists
            returnString = "**ERROR**"
        End If

        'only fetch the bufferstring if needed
        'if the returned data is from a special handler, there is no bufferstring to retrieve
        If returnString <> "**ERROR**" Then

            ' Passes bufferString as the ID list and comboProgramData unchanged. Both lists are
            ' comma separated and matched by position, so the value list needs an entry at every
            ' position whose ID is -999; for example IDs "-999,3" with values "7,x" compose to
            ' "7," followed by GetMLString(3)'s text, and the "x" is never read.
            returnString = GetIndividualComboString(bufferString, comboProgramData)

        End If

        'return result
        Return returnString

    End Function

    ''' <summary>
    ''' This function will extract many individual strings from Control Program Data using ML_String, but merging them together into one string.
    ''' </summary>
    ''' <param name="stringID">The database strings for the Control Program Data</param>
    ''' <param name="comboProgramData">The Control Program Data</param>
    ''' <returns>The combo string</returns>
    Private Function GetIndividualComboString(ByVal stringID As String, ByVal comboProgramData As String) As String

        'variables
        Dim archiveIDArray() As String
        ' Holds the split program data. Entry idx is read only when archive ID idx is -999, so
        ' values at other positions may be anything, but a missing position throws
        ' IndexOutOfRangeException as soon as its ID is -999.
        Dim ProgramDateArray() As String
        ' Accumulates the output; its Length, not the loop index, decides whether a separator is
        ' written, which ties comma placement to what has already been appended rather than to how
        ' many IDs were processed.
        Dim bufferString As New System.Text.StringBuilder

        'parse archive IDs into array 
        archiveIDArray = stringID.Split(",")
        ' Both splits cut on every comma with no trimming, so spaces stay inside the pieces and an
        ' empty input gives one empty piece. An empty ID list therefore reaches CInt as an empty
        ' string, which throws InvalidCastException instead of producing an empty result. The loop
        ' bound comes only from the ID array, so value entries beyond the last ID are never read.
        ProgramDateArray = comboProgramData.Split(",")

        'loop through strings and compose final string
        For idx As Integer = 0 To archiveIDArray.Length - 1

            'if need be, append comma to previous addition
            If bufferString.Length <> 0 Then
                ' A comma is written only once something has been appended, so the result never
                ' starts with a comma. When an earlier piece was empty the length is still 0: with
                ' IDs "-999,3" and values ",x" the first pass appends "" and the second appends
                ' GetMLString(3)'s text with no comma before it, so the output holds fewer
                ' separators than the ID list.
                bufferString.Append(",")
            End If

            'append latest addition
            If CInt(archiveIDArray(idx)) = -999 Then
                'Number Code Used if the string is an Overface ML_String returns from the ComboProgramData
                bufferString.Append(ProgramDateArray(idx))
            Else

                ' An ID of -999 copies the value at the same position instead of looking up text;
                ' every other number goes through GetMLString, so an ID with no table arm embeds
                ' the literal **ERROR**, e.g. IDs "3,2000" give the text for ID 3, a comma, then
                ' **ERROR**. A non-numeric ID piece makes CInt throw InvalidCastException. A label
                ' whose own text contains commas, such as ID 67, adds extra pieces, so splitting
                ' the result on commas yields more pieces than there were IDs.
                bufferString.Append(GetMLString(CInt(archiveIDArray(idx))))
            End If

        Next

        'return string
        Return bufferString.ToString

    End Function

#End Region

#Region "MLString"

#Region "Translated from 'Vocabulary\DGC-2020ES_V2.e25'"

    ''' <summary>
    ''' Maps one ID to one label through a single Select Case. Each arm passes a vocabulary number
    ''' and an English phrase to ml_string and returns what it gives back, and the Case value and
    ''' the vocabulary number are independent: ID 0 passes 44 and ID 1 passes 2323. IDs 0 through
    ''' 1838 each have exactly one arm, and everything else, negatives included, falls to Case Else.
    ''' </summary>
    Function GetMLString(ByVal stringID As Integer) As String Implements IDatabaseStrings.GetMLString

        ' Every arm, Case Else included, assigns this before the single Return, so no path returns
        ' Nothing.
        Dim returnValue As String
        ' Local copy of the argument used only as the Select Case subject; the argument itself is
        ' not changed.
        Dim databaseID As Integer = stringID

        ' The Case values run from 0 to 1838 in steps of one with no gaps, so a new label can only
        ' go in as 1839 or higher without changing what an existing ID returns. Many runs of
        ' related labels keep fixed offsets, noted at each run below, which makes IDs derivable
        ' arithmetically; renumbering any arm breaks every such derivation past that point.
        Select Case databaseID
            ' The second argument of each call is the only place the English wording appears in
            ' this file, so editing a phrase changes what ml_string receives for that arm but
            ' never which ID reaches it.
            Case 0
                returnValue = ml_string(44, "Bus Condition Settings")
            Case 1
                returnValue = ml_string(2323, "Bus Stable")
            ' IDs 2 to 5 are the four settings headings for overfrequency, overvoltage,
            ' underfrequency and undervoltage, and their vocabulary numbers are consecutive, 4675
            ' to 4678, so within this run the number is the ID plus 4673.
            Case 2
                returnValue = ml_string(4675, "Overfrequency Settings")
            Case 3
                returnValue = ml_string(4676, "Overvoltage Settings")
            Case 4
                returnValue = ml_string(4677, "Underfrequency Settings")
            Case 5
                returnValue = ml_string(4678, "Undervoltage Settings")
            ' IDs 6 to 9 use consecutive vocabulary numbers 3553 to 3556 (ID plus 3547). The plain
            ' Over and Under at IDs 8 and 9 are separate entries from Over 1, Over 2, Under 1 and
            ' Under 2 at IDs 1528 to 1531, which use 3361 to 3364.
            Case 6
                returnValue = ml_string(3553, "Threshold #1")
            Case 7
                returnValue = ml_string(3554, "Threshold #2")
            Case 8
                returnValue = ml_string(3555, "Over")
            Case 9
                returnValue = ml_string(3556, "Under")
            Case 10
                returnValue = ml_string(4409, "Int Oil Prime")
            Case 11
                returnValue = ml_string(24, "Gen Breaker")
            Case 12
                returnValue = ml_string(21, "Contact Type")
            Case 13
                returnValue = ml_string(4679, "Dead Gen Close Enable")
            Case 14
                returnValue = ml_string(4680, "Generator Condition Settings")
            Case 15
                returnValue = ml_string(2334, "Generator Stable")
            Case 16
                returnValue = ml_string(5256, "One Line Diagram")
            Case 17
                returnValue = ml_string(93, "Front Panel Sleep Mode")
            Case 18
                returnValue = ml_string(111, "Name")
            Case 19
                returnValue = ml_string(4681, "Time Delay")
            ' Logic timers are ordered by label text, not by timer number: Logic Timer 1 is ID 20,
            ' Logic Timer 10 is ID 21, and timers 2 to 9 follow as IDs 22 to 29, so timer n for n
            ' from 2 to 9 is ID 20 + n. Vocabulary numbers follow yet another order: timer 1
            ' passes 109, timer 9 passes 112, timer 10 passes 113 and timers 2 to 8 pass 114 to
            ' 120.
            Case 20
                returnValue = ml_string(109, "Logic Timer 1")
            Case 21
                returnValue = ml_string(113, "Logic Timer 10")
            Case 22
                returnValue = ml_string(114, "Logic Timer 2")
            Case 23
                returnValue = ml_string(115, "Logic Timer 3")
            Case 24
                returnValue = ml_string(116, "Logic Timer 4")
            Case 25
                returnValue = ml_string(117, "Logic Timer 5")
            Case 26
                returnValue = ml_string(118, "Logic Timer 6")
            Case 27
                returnValue = ml_string(119, "Logic Timer 7")
            Case 28
                returnValue = ml_string(120, "Logic Timer 8")
            Case 29
                returnValue = ml_string(112, "Logic Timer 9")
            Case 30
                returnValue = ml_string(29, "Mains Breaker")
            ' ID 31 and ID 740 both label the mains fail transfer but pass different vocabulary
            ' numbers, 2844 here and 31 at ID 740, which also shows that case number 31 and
            ' vocabulary number 31 are unrelated. Callers pick one by ID, so changing either text
            ' leaves the other untouched.
            Case 31
                returnValue = ml_string(2844, "Mains Fail Tansfer")
            Case 32
                returnValue = ml_string(4411, "ECU Configuration")
            Case 33
                returnValue = ml_string(4412, "Speed Configuration")
            ' Rated-value labels 34 to 38 form two blocks of vocabulary numbers rather than one:
            ' kVA and kvar use 5046 and 5047, while the three amps and volts labels use 5035 to
            ' 5037.
            Case 34
                returnValue = ml_string(5046, "Rated kVA")
            Case 35
                returnValue = ml_string(5047, "Rated kvar")
            Case 36
                returnValue = ml_string(5035, "Rated Phase Amps (A)")
            Case 37
                returnValue = ml_string(5036, "Rated Secondary Phase Amps (A)")
            Case 38
                returnValue = ml_string(5037, "Rated Secondary Volts (V L-L)")
            Case 39
                returnValue = ml_string(2130, "Refresh")
            ' Sensing transformer labels sorted by text (Bus PT, Generator CT, Generator PT) while
            ' their vocabulary numbers are 229, 227 and 228, so neither order can be inferred from
            ' the other.
            Case 40
                returnValue = ml_string(229, "Bus PT")
            Case 41
                returnValue = ml_string(227, "Generator CT")
            Case 42
                returnValue = ml_string(228, "Generator PT")
            Case 43
                returnValue = ml_string(4336, "Speed Down")
            Case 44
                returnValue = ml_string(4344, "Speed Up")
            ' Single Phase Override Sensing passes 293; the option texts A-C and A-B at IDs 1746
            ' and 1745 pass 294 and 295, so the label and its two option texts sit on adjacent
            ' vocabulary numbers although their IDs are about 1700 apart.
            Case 45
                returnValue = ml_string(293, "Single Phase Override Sensing")
            ' Plural unit words Hours, Minutes and Seconds use 431, 430 and 4684. The singular
            ' Hour and Minute at IDs 790 and 791 are separate arms with numbers 2096 and 2100, so
            ' swapping one ID for the other changes the wording shown.
            Case 46
                returnValue = ml_string(431, "Hours")
            Case 47
                returnValue = ml_string(430, "Minutes")
            Case 48
                returnValue = ml_string(4684, "Seconds")
            Case 49
                returnValue = ml_string(185, "Single Phase")
            Case 50
                returnValue = ml_string(4, "3 Phase")
            ' Short engine alarm names at IDs 51 to 55 pass 11, 17, 16, 14 and 15. Similar wording
            ' recurs under other IDs with other numbers, for example Hi Coolant Temp at ID 431
            ' (1170) and High Coolant Temperature at ID 1637 (2473), so a label has to be chosen
            ' by ID rather than by matching its text.
            Case 51
                returnValue = ml_string(11, "High Coolant Temp")
            Case 52
                returnValue = ml_string(17, "Low Coolant Level")
            Case 53
                returnValue = ml_string(16, "Low Fuel Level")
            Case 54
                returnValue = ml_string(14, "Low Oil Pressure")
            Case 55
                returnValue = ml_string(15, "Overspeed")
            Case 56
                returnValue = ml_string(3570, "Auto Config Detection")
            ' Breaker hardware labels 57 to 59 pass 28, 27 and 30, close to the 24 and 29 used by
            ' Gen Breaker at ID 11 and Mains Breaker at ID 30, while the long Generator Breaker
            ' label at ID 283 uses 315.
            Case 57
                returnValue = ml_string(28, "Gen and Mains Breaker")
            Case 58
                returnValue = ml_string(27, "Generator Breaker Hardware")
            Case 59
                returnValue = ml_string(30, "Mains Breaker Hardware")
            Case 60
                returnValue = ml_string(1297, "Mains Fail")
            Case 61
                returnValue = ml_string(45, "Bus Sensing")
            Case 62
                returnValue = ml_string(39, "Generator Sensing")
            Case 63
                returnValue = ml_string(4686, "Diesel Particulate Filter (DPF)")
            Case 64
                returnValue = ml_string(4800, "Manual Regeneration")
            Case 65
                returnValue = ml_string(5048, "Speed Setup")
            Case 66
                returnValue = ml_string(4410, "Trip Reset")
            ' This default text itself contains two commas. When this ID appears in a list given
            ' to GetIndividualComboString, the joined output gains extra comma-separated pieces,
            ' so splitting that output on commas gives more pieces than there were IDs.
            Case 67
                returnValue = ml_string(4926, "DRALERIA (MDEC, ADEC, ECU7/ECU8)")
            Case 68
                returnValue = ml_string(2446, "Volvo Penta")
            ' Configurable Element #n sits at ID 68 + n with vocabulary number 2844 + n; for #5
            ' that is ID 73 and 2849. The forms without the number sign, Configurable Element n at
            ' IDs 271 to 278 (2857 to 2864) and Element n at IDs 366 to 373 (2733 to 2740), are
            ' separate runs in the same n order.
            Case 69
                returnValue = ml_string(2845, "Configurable Element #1")
            Case 70
                returnValue = ml_string(2846, "Configurable Element #2")
            Case 71
                returnValue = ml_string(2847, "Configurable Element #3")
            Case 72
                returnValue = ml_string(2848, "Configurable Element #4")
            Case 73
                returnValue = ml_string(2849, "Configurable Element #5")
            Case 74
                returnValue = ml_string(2850, "Configurable Element #6")
            Case 75
                returnValue = ml_string(2851, "Configurable Element #7")
            Case 76
                returnValue = ml_string(2852, "Configurable Element #8")
            ' Input #1 to #7 take IDs 77 to 83 in numeric order (ID 76 + n), but their vocabulary
            ' numbers 58, 59, 61, 60, 63, 62 and 65 swap within pairs. Numbering does not continue
            ' at ID 84: Input #8 and #9 are IDs 164 and 165 and Input #10 to #17 are IDs 156 to
            ' 163.
            Case 77
                returnValue = ml_string(58, "Input #1")
            Case 78
                returnValue = ml_string(59, "Input #2")
            Case 79
                returnValue = ml_string(61, "Input #3")
            Case 80
                returnValue = ml_string(60, "Input #4")
            Case 81
                returnValue = ml_string(63, "Input #5")
            Case 82
                returnValue = ml_string(62, "Input #6")
            Case 83
                returnValue = ml_string(65, "Input #7")
            ' IDs 84 to 90 pass 4687, 4690, 23, 77, 4688, 4689 and 5133, so inside this group
            ' vocabulary order and ID order disagree; Continuous and Cycle keep the low numbers 23
            ' and 77.
            Case 84
                returnValue = ml_string(4687, "Cool Down")
            Case 85
                returnValue = ml_string(4690, "Cranking")
            Case 86
                returnValue = ml_string(23, "Continuous")
            Case 87
                returnValue = ml_string(77, "Cycle")
            Case 88
                returnValue = ml_string(4688, "Crank Disconnect")
            Case 89
                returnValue = ml_string(4689, "Pre-Start")
            Case 90
                returnValue = ml_string(5133, "Restart")
            Case 91
                returnValue = ml_string(2881, "Contact Expansion Module")
            Case 92
                returnValue = ml_string(89, "Identification")
            Case 93
                returnValue = ml_string(2299, "Run with Load")
            Case 94
                returnValue = ml_string(3557, "Configurable HMI Summary Settings")
            ' This text begins with two asterisks like the **ERROR** marker from Case Else but is
            ' not equal to it; a full equality test, as in GetComboProgramDataString, keeps the
            ' two apart, whereas a test on a leading asterisk would not.
            Case 95
                returnValue = ml_string(4691, "**Note")
            Case 96
                returnValue = ml_string(316, "Alarms")
            Case 97
                returnValue = ml_string(1440, "Generator Protection")
            Case 98
                returnValue = ml_string(317, "Pre-Alarms")
            Case 99
                returnValue = ml_string(318, "Sender Fail")
            Case 100
                returnValue = ml_string(440, "Status")
            Case 101
                returnValue = ml_string(2675, "Device Info")
            Case 102
                returnValue = ml_string(2674, "Style Number")
            Case 103
                returnValue = ml_string(90, "Device ID")
            Case 104
                returnValue = ml_string(1747, "ECU Data")
            Case 105
                returnValue = ml_string(351, "ECU Lamp Status")
            Case 106
                returnValue = ml_string(352, "Engine")
            Case 107
                returnValue = ml_string(361, "Engine Configuration")
            ' Measured-value headings in text order (Bus Voltage RMS, Generator Line Current RMS,
            ' Generator Power, Generator Voltage RMS) with vocabulary numbers 383, 382, 395 and
            ' 384.
            Case 108
                returnValue = ml_string(383, "Bus Voltage RMS")
            Case 109
                returnValue = ml_string(382, "Generator Line Current RMS")
            Case 110
                returnValue = ml_string(395, "Generator Power")
            Case 111
                returnValue = ml_string(384, "Generator Voltage RMS")
            Case 112
                returnValue = ml_string(4634, "Logic Control Relay Status")
            Case 113
                returnValue = ml_string(4168, "DRALERIA Alarms")
            Case 114
                returnValue = ml_string(406, "DRALERIA Pre-Alarms")
            Case 115
                returnValue = ml_string(5051, "DRALERIA Engine Data")
            Case 116
                returnValue = ml_string(4295, "DRALERIA Engine Status")
            ' CAN Bus passes 4405, and IDs 118 to 123 pass 4415 to 4419 in order except Speed at
            ' ID 122, which breaks the run with 359.
            Case 117
                returnValue = ml_string(4405, "CAN Bus")
            Case 118
                returnValue = ml_string(4415, "Diagnostics")
            Case 119
                returnValue = ml_string(4416, "Limits")
            Case 120
                returnValue = ml_string(4417, "NMT Alive Status")
            Case 121
                returnValue = ml_string(4418, "Signal Feedback")
            Case 122
                returnValue = ml_string(359, "Speed")
            Case 123
                returnValue = ml_string(4419, "Trip/Fuel")
            Case 124
                returnValue = ml_string(5197, "kvar")
            Case 125
                returnValue = ml_string(2300, "kW")
            Case 126
                returnValue = ml_string(5163, "Bus Condition")
            Case 127
                returnValue = ml_string(5164, "Generator Condition")
            Case 128
                returnValue = ml_string(4626, "IO Module Connected")
            Case 129
                returnValue = ml_string(1724, "Summary")
            ' Output #1 to #4 take IDs 130 to 133 with 1481, 1483, 1482 and 1484. For outputs 1 to
            ' 12 the vocabulary number stays near 1480 + n with neighbours swapped, e.g. #2 uses
            ' 1483 and #3 uses 1482; Output #5 to #9 are at IDs 185 to 189 and #10 onwards start
            ' at ID 166.
            Case 130
                returnValue = ml_string(1481, "Output #1")
            Case 131
                returnValue = ml_string(1483, "Output #2")
            Case 132
                returnValue = ml_string(1482, "Output #3")
            Case 133
                returnValue = ml_string(1484, "Output #4")
            ' IDs 134 to 141, and again 142 to 149, list their labels in alphabetical order of
            ' text. That order is positional only: putting a new label into its alphabetical slot
            ' would renumber every later arm and change what existing IDs return.
            Case 134
                returnValue = ml_string(165, "Active DTC")
            Case 135
                returnValue = ml_string(159, "Battery Overvoltage")
            Case 136
                returnValue = ml_string(766, "ECU Coms Fail")
            Case 137
                returnValue = ml_string(166, "High Fuel Level")
            Case 138
                returnValue = ml_string(161, "Low Battery Voltage")
            Case 139
                returnValue = ml_string(158, "Low Coolant Temp")
            Case 140
                returnValue = ml_string(160, "Maintenance Interval")
            Case 141
                returnValue = ml_string(162, "Weak Battery Voltage")
            Case 142
                returnValue = ml_string(174, "Auto Transfer Switch")
            Case 143
                returnValue = ml_string(175, "Battery Charger Fail")
            Case 144
                returnValue = ml_string(172, "Battle Override")
            Case 145
                returnValue = ml_string(306, "Emergency Stop")
            Case 146
                returnValue = ml_string(176, "Fuel Leak Detect")
            Case 147
                returnValue = ml_string(170, "Grounded Delta Override")
            Case 148
                returnValue = ml_string(171, "Low Line Override")
            Case 149
                returnValue = ml_string(169, "Single Phase Override")
            ' IDs 150 to 155 pass 286, 180, 5040, 5039, 1792 and 4420; Miscellaneous and Rated
            ' Data use 5040 and 5039, falling while the ID rises.
            Case 150
                returnValue = ml_string(286, "Battery Volts")
            Case 151
                returnValue = ml_string(180, "Frequency")
            Case 152
                returnValue = ml_string(5040, "Miscellaneous")
            Case 153
                returnValue = ml_string(5039, "Rated Data")
            Case 154
                returnValue = ml_string(1792, "Sensing Transformers")
            Case 155
                returnValue = ml_string(4420, "Relay Control")
            ' Inputs are ordered by label text, so #10 to #17 come before #8 and #9: Input #n for
            ' n from 10 to 17 is ID 146 + n, Input #8 is ID 164 and Input #9 is ID 165. Their
            ' numbers swap in pairs (66, 69, 68, 71, 70, 73, 72 for #10 to #16), while #17 jumps
            ' to 3028.
            Case 156
                returnValue = ml_string(66, "Input #10")
            Case 157
                returnValue = ml_string(69, "Input #11")
            Case 158
                returnValue = ml_string(68, "Input #12")
            Case 159
                returnValue = ml_string(71, "Input #13")
            Case 160
                returnValue = ml_string(70, "Input #14")
            Case 161
                returnValue = ml_string(73, "Input #15")
            Case 162
                returnValue = ml_string(72, "Input #16")
            Case 163
                returnValue = ml_string(3028, "Input #17")
            Case 164
                returnValue = ml_string(64, "Input #8")
            Case 165
                returnValue = ml_string(67, "Input #9")
            ' Outputs follow label text order too: Output #n for n from 10 to 28 is ID 156 + n and
            ' Output #5 to #9 is ID 180 + n. For #13 to #28 the vocabulary number is 3024 + n,
            ' e.g. #20 is ID 176 with 3044; #10 to #12 use 1491, 1490 and 1492.
            Case 166
                returnValue = ml_string(1491, "Output #10")
            Case 167
                returnValue = ml_string(1490, "Output #11")
            Case 168
                returnValue = ml_string(1492, "Output #12")
            Case 169
                returnValue = ml_string(3037, "Output #13")
            Case 170
                returnValue = ml_string(3038, "Output #14")
            Case 171
                returnValue = ml_string(3039, "Output #15")
            Case 172
                returnValue = ml_string(3040, "Output #16")
            Case 173
                returnValue = ml_string(3041, "Output #17")
            Case 174
                returnValue = ml_string(3042, "Output #18")
            Case 175
                returnValue = ml_string(3043, "Output #19")
            Case 176
                returnValue = ml_string(3044, "Output #20")
            Case 177
                returnValue = ml_string(3045, "Output #21")
            Case 178
                returnValue = ml_string(3046, "Output #22")
            Case 179
                returnValue = ml_string(3047, "Output #23")
            Case 180
                returnValue = ml_string(3048, "Output #24")
            Case 181
                returnValue = ml_string(3049, "Output #25")
            Case 182
                returnValue = ml_string(3050, "Output #26")
            Case 183
                returnValue = ml_string(3051, "Output #27")
            Case 184
                returnValue = ml_string(3052, "Output #28")
            Case 185
                returnValue = ml_string(1485, "Output #5")
            Case 186
                returnValue = ml_string(1487, "Output #6")
            Case 187
                returnValue = ml_string(1486, "Output #7")
            Case 188
                returnValue = ml_string(1488, "Output #8")
            Case 189
                returnValue = ml_string(1489, "Output #9")
            Case 190
                returnValue = ml_string(1090, "EPS Supplying Load")
            Case 191
                returnValue = ml_string(972, "Trip")
            Case 192
                returnValue = ml_string(977, "Over Trip")
            Case 193
                returnValue = ml_string(979, "Under Trip")
            Case 194
                returnValue = ml_string(997, "Set")
            Case 195
                returnValue = ml_string(3572, "ATS")
            Case 196
                returnValue = ml_string(2868, "User Name")
            ' Start, Stop, Open and Close use 310, 309, 305 and 101. The words Open and Close also
            ' appear inside the longer breaker request and command labels at IDs 236 to 239 and
            ' 247 to 250, which are separate arms with their own numbers.
            Case 197
                returnValue = ml_string(310, "Start")
            Case 198
                returnValue = ml_string(309, "Stop")
            Case 199
                returnValue = ml_string(305, "Open")
            Case 200
                returnValue = ml_string(101, "Close")
            Case 201
                returnValue = ml_string(4927, "Inhibit")
            ' Protective-function labels keep a fixed prefix order 27, 47, 50, 59, 81 over, 81
            ' under, and the same six-step order repeats at IDs 375 to 380 (Trip), 434 to 439
            ' (Alarm), 475 to 480 (Pre-Alarm) and 573 to 578 (Status Input). The 50 entry is
            ' therefore third in each run: ID 204 here, then 377, 436, 477 and 575.
            Case 202
                returnValue = ml_string(975, "27 Trip Output")
            Case 203
                returnValue = ml_string(974, "47 Trip Output")
            Case 204
                returnValue = ml_string(2307, "50 Trip Output")
            Case 205
                returnValue = ml_string(976, "59 Trip Output")
            Case 206
                returnValue = ml_string(978, "81 Over Frequency Trip Output")
            Case 207
                returnValue = ml_string(980, "81 Under Frequency Trip Output")
            ' IDs 208 to 210 pass 4697, 4694 and 3585; the labels from here to ID 264 are the
            ' function inputs, and most of their numbers sit in the 2865 to 4931 range with a few
            ' older ones such as 986 to 999.
            Case 208
                returnValue = ml_string(4697, "Alarm Silence")
            Case 209
                returnValue = ml_string(4694, "Alternate Frequency Override")
            Case 210
                returnValue = ml_string(3585, "Automatic Transfer Swicth Function")
            ' The three Set Generator Mode labels sit at IDs 252 (OFF), 211 (AUTO) and 256 (RUN),
            ' yet their vocabulary numbers are consecutive in OFF, AUTO, RUN order: 2865, 2866 and
            ' 2867.
            Case 211
                returnValue = ml_string(2866, "Set Generator Mode to AUTO")
            ' Configurable element k (1 to 8) gets a User Name arm at ID 210 + 2k and a Set arm
            ' right after it. User Name numbers run 3574 + k and Set numbers 2868 + k, so element
            ' 5 is ID 220 with 3579 and ID 221 with 2873.
            Case 212
                returnValue = ml_string(3575, "Configurable Element 1 User Name")
            Case 213
                returnValue = ml_string(2869, "Configurable Element 1 Set")
            Case 214
                returnValue = ml_string(3576, "Configurable Element 2 User Name")
            Case 215
                returnValue = ml_string(2870, "Configurable Element 2 Set")
            Case 216
                returnValue = ml_string(3577, "Configurable Element 3 User Name")
            Case 217
                returnValue = ml_string(2871, "Configurable Element 3 Set")
            Case 218
                returnValue = ml_string(3578, "Configurable Element 4 User Name")
            Case 219
                returnValue = ml_string(2872, "Configurable Element 4 Set")
            Case 220
                returnValue = ml_string(3579, "Configurable Element 5 User Name")
            Case 221
                returnValue = ml_string(2873, "Configurable Element 5 Set")
            Case 222
                returnValue = ml_string(3580, "Configurable Element 6 User Name")
            Case 223
                returnValue = ml_string(2874, "Configurable Element 6 Set")
            Case 224
                returnValue = ml_string(3581, "Configurable Element 7 User Name")
            Case 225
                returnValue = ml_string(2875, "Configurable Element 7 Set")
            Case 226
                returnValue = ml_string(3582, "Configurable Element 8 User Name")
            Case 227
                returnValue = ml_string(2876, "Configurable Element 8 Set")
            ' Cool Down Request Input passes 4428 and the and-Stop variant 4427, mirroring IDs 279
            ' and 280 where the plain request labels pass 4422 and 4421; in both pairs the
            ' and-Stop form has the lower number.
            Case 228
                returnValue = ml_string(4428, "Cool Down Request Input")
            Case 229
                returnValue = ml_string(4427, "Cool Down and Stop Request Input")
            Case 230
                returnValue = ml_string(4930, "Diesel Particulate Filter Manual Regeneration")
            Case 231
                returnValue = ml_string(4931, "Diesel Particulate Filter Regeneration Inhibit")
            ' Engine Run Start Input and Engine Run Stop Input use 3583 and 3584, while the plain
            ' Engine Run at ID 281 uses 3571, so the input forms are not derivable from the plain
            ' one.
            Case 232
                returnValue = ml_string(3583, "Engine Run Start Input")
            Case 233
                returnValue = ml_string(3584, "Engine Run Stop Input")
            Case 234
                returnValue = ml_string(4429, "External Start Delay Input")
            ' Generator breaker labels 235 to 239 and mains breaker labels 246 to 250 share one
            ' order: status, open request, close request, open command, close command. Their
            ' numbers are consecutive, so the number equals ID + 751 for the generator run (986 to
            ' 990) and ID + 735 for the mains run (981 to 985).
            Case 235
                returnValue = ml_string(986, "Generator Breaker Status")
            Case 236
                returnValue = ml_string(987, "Open Generator Breaker Request")
            Case 237
                returnValue = ml_string(988, "Close Generator Breaker Request")
            Case 238
                returnValue = ml_string(989, "Generator Breaker Open Command")
            Case 239
                returnValue = ml_string(990, "Generator Breaker Close Command")
            Case 240
                returnValue = ml_string(4699, "Idle Request")
            Case 241
                returnValue = ml_string(4698, "Lamp Test")
            Case 242
                returnValue = ml_string(4696, "Load Take Over")
            ' Logic Alarm Set and Logic Pre-Alarm Set use 998 and 999; the plain Logic Alarm and
            ' Logic Pre-Alarm at IDs 284 and 285 use 969 and 970.
            Case 243
                returnValue = ml_string(998, "Logic Alarm Set")
            Case 244
                returnValue = ml_string(999, "Logic Pre-Alarm Set")
            Case 245
                returnValue = ml_string(5041, "Low Fuel Prealarm")
            Case 246
                returnValue = ml_string(981, "Mains Breaker Status")
            Case 247
                returnValue = ml_string(982, "Open Mains Breaker Request")
            Case 248
                returnValue = ml_string(983, "Close Mains Breaker Request")
            Case 249
                returnValue = ml_string(984, "Mains Breaker Open Command")
            Case 250
                returnValue = ml_string(985, "Mains Breaker Close Command")
            Case 251
                returnValue = ml_string(4695, "Mains Fail Test")
            Case 252
                returnValue = ml_string(2865, "Set Generator Mode to OFF")
            ' Prestart, Start and Run Output Set sit at IDs 253, 263 and 257 with consecutive
            ' numbers 4424, 4425 and 4426. The plain output labels at IDs 289, 298 and 296 use
            ' 4229, 4227 and 4228, so the Set forms and plain forms run in opposite directions.
            Case 253
                returnValue = ml_string(4424, "Prestart Output Set")
            Case 254
                returnValue = ml_string(4461, "Reset")
            Case 255
                returnValue = ml_string(4928, "Run Inhibit Input")
            Case 256
                returnValue = ml_string(2867, "Set Generator Mode to RUN")
            Case 257
                returnValue = ml_string(4426, "Run Output Set")
            Case 258
                returnValue = ml_string(2360, "Run with Load Start")
            Case 259
                returnValue = ml_string(2358, "Run with Load Stop")
            Case 260
                returnValue = ml_string(5053, "Speed Lower")
            Case 261
                returnValue = ml_string(5052, "Speed Raise")
            Case 262
                returnValue = ml_string(4430, "Start Delay Bypass Input")
            Case 263
                returnValue = ml_string(4425, "Start Output Set")
            Case 264
                returnValue = ml_string(4929, "Test Inhibit Input")
            ' IDs 265 to 268 pass 965, 964, 963 and 966: the number falls for the first three as
            ' the ID rises, then jumps.
            Case 265
                returnValue = ml_string(965, "Undervoltage")
            Case 266
                returnValue = ml_string(964, "Negative Sequence Overvoltage")
            Case 267
                returnValue = ml_string(963, "Time Overcurrent")
            Case 268
                returnValue = ml_string(966, "Overvoltage")
            ' The two From PLC labels at IDs 269 and 286 and the cylinder cutout label at ID 287
            ' use consecutive numbers 5130 to 5132. The shorter inhibit labels without From PLC
            ' are separate arms at IDs 1776 and 1777 with 5154 and 5161.
            Case 269
                returnValue = ml_string(5130, "Automatic Breaker Operation Inhibit From PLC")
            Case 270
                returnValue = ml_string(1084, "Auto Mode")
            ' Configurable Element n for n from 1 to 8 is ID 270 + n with number 2856 + n; element
            ' 8 is ID 278 with 2864.
            Case 271
                returnValue = ml_string(2857, "Configurable Element 1")
            Case 272
                returnValue = ml_string(2858, "Configurable Element 2")
            Case 273
                returnValue = ml_string(2859, "Configurable Element 3")
            Case 274
                returnValue = ml_string(2860, "Configurable Element 4")
            Case 275
                returnValue = ml_string(2861, "Configurable Element 5")
            Case 276
                returnValue = ml_string(2862, "Configurable Element 6")
            Case 277
                returnValue = ml_string(2863, "Configurable Element 7")
            Case 278
                returnValue = ml_string(2864, "Configurable Element 8")
            Case 279
                returnValue = ml_string(4422, "Cool Down Request")
            Case 280
                returnValue = ml_string(4421, "Cool Down and Stop Request")
            Case 281
                returnValue = ml_string(3571, "Engine Run")
            Case 282
                returnValue = ml_string(4233, "External Start Delay")
            Case 283
                returnValue = ml_string(315, "Generator Breaker")
            Case 284
                returnValue = ml_string(969, "Logic Alarm")
            Case 285
                returnValue = ml_string(970, "Logic Pre-Alarm")
            Case 286
                returnValue = ml_string(5131, "Mains Fail Transfer Inhibit From PLC")
            Case 287
                returnValue = ml_string(5132, "DRALERIA Cylinder Cutout Disable")
            Case 288
                returnValue = ml_string(1085, "Off Mode")
            Case 289
                returnValue = ml_string(4229, "Prestart Output")
            ' Programmable alarm labels use 5200 and 5201 while the matching prealarm labels at
            ' IDs 292 and 293 use 5198 and 5199, so the prealarms have the lower numbers though
            ' they come later by ID.
            Case 290
                returnValue = ml_string(5200, "RDP Programmable Alarm 1")
            Case 291
                returnValue = ml_string(5201, "RDP Programmable Alarm 2")
            Case 292
                returnValue = ml_string(5198, "RDP Programmable Prealarm 1")
            Case 293
                returnValue = ml_string(5199, "RDP Programmable Prealarm 2")
            Case 294
                returnValue = ml_string(3573, "Run Inhibit")
            Case 295
                returnValue = ml_string(1086, "Run Mode")
            Case 296
                returnValue = ml_string(4228, "Run Output")
            Case 297
                returnValue = ml_string(4230, "Start Delay Bypass")
            Case 298
                returnValue = ml_string(4227, "Start Output")
            Case 299
                returnValue = ml_string(4934, "Test Inhibit")
            ' Logic 0 and Logic 1 pass 1003 and 1005; the longer Logic Zero Fixed Bit and Logic
            ' One Fixed Bit at IDs 517 and 518 pass 1004 and 1006, one above each short form.
            Case 300
                returnValue = ml_string(1002, "Input Objects")
            Case 301
                returnValue = ml_string(1003, "Logic 0")
            Case 302
                returnValue = ml_string(1005, "Logic 1")
            ' IN1 to IN7 are IDs 304 to 310 with 4535 to 4541 (ID + 4231). The Remote Inputs
            ' heading takes ID 311, so IN8 to IN17 shift to IDs 312 to 321 with 4542 to 4551 (ID +
            ' 4230); IN n is ID 303 + n up to 7 and ID 304 + n from 8, while the vocabulary
            ' numbers run on without a gap.
            Case 303
                returnValue = ml_string(1007, "Physical Inputs")
            Case 304
                returnValue = ml_string(4535, "IN1")
            Case 305
                returnValue = ml_string(4536, "IN2")
            Case 306
                returnValue = ml_string(4537, "IN3")
            Case 307
                returnValue = ml_string(4538, "IN4")
            Case 308
                returnValue = ml_string(4539, "IN5")
            Case 309
                returnValue = ml_string(4540, "IN6")
            Case 310
                returnValue = ml_string(4541, "IN7")
            Case 311
                returnValue = ml_string(404, "Remote Inputs")
            Case 312
                returnValue = ml_string(4542, "IN8")
            Case 313
                returnValue = ml_string(4543, "IN9")
            Case 314
                returnValue = ml_string(4544, "IN10")
            Case 315
                returnValue = ml_string(4545, "IN11")
            Case 316
                returnValue = ml_string(4546, "IN12")
            Case 317
                returnValue = ml_string(4547, "IN13")
            Case 318
                returnValue = ml_string(4548, "IN14")
            Case 319
                returnValue = ml_string(4549, "IN15")
            Case 320
                returnValue = ml_string(4550, "IN16")
            Case 321
                returnValue = ml_string(4551, "IN17")
            ' Several status labels in this run have a twin ending in Status at IDs 519 to 561
            ' whose number is one higher, e.g. Bus Dead passes 2319 at ID 327 and Bus Dead Status
            ' passes 2320 at ID 525. The pattern has exceptions: Global Low Coolant Level at ID
            ' 343 uses 2336 while its Status twin at ID 538 uses 2333.
            Case 322
                returnValue = ml_string(1081, "Status Inputs")
            Case 323
                returnValue = ml_string(4701, "Alternate Frequency")
            Case 324
                returnValue = ml_string(1082, "Audible Horn")
            Case 325
                returnValue = ml_string(2315, "ATS Input")
            Case 326
                returnValue = ml_string(2344, "Auto Restart")
            Case 327
                returnValue = ml_string(2319, "Bus Dead")
            Case 328
                returnValue = ml_string(2321, "Bus Fail")
            Case 329
                returnValue = ml_string(5155, "Bus Forward Rotation")
            Case 330
                returnValue = ml_string(5158, "Bus Reverse Rotation")
            Case 331
                returnValue = ml_string(5117, "CAN Bus Bus Off")
            Case 332
                returnValue = ml_string(5118, "CAN Bus Error Passive")
            Case 333
                returnValue = ml_string(1087, "Cool Down Timer Active")
            Case 334
                returnValue = ml_string(5257, "DPF Lamp Status")
            Case 335
                returnValue = ml_string(2325, "Engine Running")
            Case 336
                returnValue = ml_string(2327, "Fuel Leak")
            Case 337
                returnValue = ml_string(2329, "Generator Dead")
            Case 338
                returnValue = ml_string(2331, "Generator Fail")
            Case 339
                returnValue = ml_string(5205, "Generator Forward Rotation Status")
            Case 340
                returnValue = ml_string(5206, "Generator Reverse Rotation Status")
            Case 341
                returnValue = ml_string(2348, "Generator Test")
            Case 342
                returnValue = ml_string(2346, "Generator Test Loaded")
            Case 343
                returnValue = ml_string(2336, "Global Low Coolant Level")
            Case 344
                returnValue = ml_string(2337, "Ground Delta Override")
            ' The ten In ... State labels at IDs 345 to 354 and the In ... Status labels at IDs
            ' 540 to 549 list the same states in the same order, so a state's Status form is its
            ' ID plus 195, e.g. In Ready State at 352 and In Ready Status at 547.
            Case 345
                returnValue = ml_string(5124, "In Alarm State")
            Case 346
                returnValue = ml_string(5121, "In Connecting State")
            Case 347
                returnValue = ml_string(5122, "In Cooling State")
            Case 348
                returnValue = ml_string(5127, "In Cranking State")
            Case 349
                returnValue = ml_string(5120, "In Disconnect State")
            Case 350
                returnValue = ml_string(5123, "In Prestart State")
            Case 351
                returnValue = ml_string(5119, "In Pulsing State")
            Case 352
                returnValue = ml_string(5128, "In Ready State")
            Case 353
                returnValue = ml_string(5126, "In Resting State")
            Case 354
                returnValue = ml_string(5125, "In Running State")
            Case 355
                returnValue = ml_string(4938, "Mains Fail Transfer Complete")
            Case 356
                returnValue = ml_string(4234, "Off Mode Cool Down")
            Case 357
                returnValue = ml_string(4431, "Prestart Input")
            Case 358
                returnValue = ml_string(1092, "Pre Start Condition In Effect")
            Case 359
                returnValue = ml_string(2426, "Reset Active")
            Case 360
                returnValue = ml_string(5116, "Restart Delay Active")
            Case 361
                returnValue = ml_string(4435, "Run Input")
            Case 362
                returnValue = ml_string(2342, "Single Phase Connection Override")
            Case 363
                returnValue = ml_string(4433, "Start Input")
            Case 364
                returnValue = ml_string(1094, "Switch not in Auto")
            ' Element n for n from 1 to 8 is ID 365 + n with number 2732 + n; the Configurable
            ' Elements heading before it uses 2836, and Contact Expansion Module Connected at ID
            ' 374 uses 3053.
            Case 365
                returnValue = ml_string(2836, "Configurable Elements")
            Case 366
                returnValue = ml_string(2733, "Element 1")
            Case 367
                returnValue = ml_string(2734, "Element 2")
            Case 368
                returnValue = ml_string(2735, "Element 3")
            Case 369
                returnValue = ml_string(2736, "Element 4")
            Case 370
                returnValue = ml_string(2737, "Element 5")
            Case 371
                returnValue = ml_string(2738, "Element 6")
            Case 372
                returnValue = ml_string(2739, "Element 7")
            Case 373
                returnValue = ml_string(2740, "Element 8")
            Case 374
                returnValue = ml_string(3053, "Contact Expansion Module Connected")
            ' Trip step of the six-prefix order described at ID 202, with numbers 4702, 2468,
            ' 4707, 4704, 4712 and 4713; the 2468 comes from the range used by the trip option
            ' texts at IDs 1568 to 1572, which skip 2468.
            Case 375
                returnValue = ml_string(4702, "27 Under Volt Trip")
            Case 376
                returnValue = ml_string(2468, "47 Phase Imbalance Trip")
            Case 377
                returnValue = ml_string(4707, "50 Over Current Trip")
            Case 378
                returnValue = ml_string(4704, "59 Over Volt Trip")
            Case 379
                returnValue = ml_string(4712, "81 Over Frequency Trip")
            Case 380
                returnValue = ml_string(4713, "81 Under Frequency Trip")
            ' Button names at IDs 382 to 390 and their status inputs at IDs 580 to 588 use the
            ' same button order (Auto, Back, Down, Edit, Lamp, Off, Run, Silence, Up), so a
            ' button's status input is its ID plus 198, and the headings at 381 and 579 keep the
            ' same offset.
            Case 381
                returnValue = ml_string(4450, "Front Panel Buttons")
            Case 382
                returnValue = ml_string(304, "Auto")
            Case 383
                returnValue = ml_string(5234, "Back")
            Case 384
                returnValue = ml_string(4453, "Down")
            Case 385
                returnValue = ml_string(420, "Edit")
            Case 386
                returnValue = ml_string(4456, "Lamp")
            Case 387
                returnValue = ml_string(303, "Off")
            Case 388
                returnValue = ml_string(302, "Run")
            Case 389
                returnValue = ml_string(4466, "Silence")
            Case 390
                returnValue = ml_string(4468, "Up")
            ' VIN1 to VIN4 are IDs 392 to 395 with 4561 to 4564; the spelled-out Virtual Input 1
            ' to 4 sit 197 IDs later at 589 to 592 with 1074, 1076, 1078 and 1080, stepping by
            ' two.
            Case 391
                returnValue = ml_string(1072, "Virtual Inputs")
            Case 392
                returnValue = ml_string(4561, "VIN1")
            Case 393
                returnValue = ml_string(4562, "VIN2")
            Case 394
                returnValue = ml_string(4563, "VIN3")
            Case 395
                returnValue = ml_string(4564, "VIN4")
            ' Outputs mirror the input layout: OUT1 to OUT4 are IDs 398 to 401 (4565 to 4568), the
            ' Remote Outputs heading is ID 402, and OUT5 to OUT28 are IDs 403 to 426 with 4569 to
            ' 4592. OUT n is thus ID 397 + n up to 4 and ID 398 + n from 5, while the numbers run
            ' on unbroken.
            Case 396
                returnValue = ml_string(1096, "Output Objects")
            Case 397
                returnValue = ml_string(1097, "Physical Outputs")
            Case 398
                returnValue = ml_string(4565, "OUT1")
            Case 399
                returnValue = ml_string(4566, "OUT2")
            Case 400
                returnValue = ml_string(4567, "OUT3")
            Case 401
                returnValue = ml_string(4568, "OUT4")
            Case 402
                returnValue = ml_string(409, "Remote Outputs")
            Case 403
                returnValue = ml_string(4569, "OUT5")
            Case 404
                returnValue = ml_string(4570, "OUT6")
            Case 405
                returnValue = ml_string(4571, "OUT7")
            Case 406
                returnValue = ml_string(4572, "OUT8")
            Case 407
                returnValue = ml_string(4573, "OUT9")
            Case 408
                returnValue = ml_string(4574, "OUT10")
            Case 409
                returnValue = ml_string(4575, "OUT11")
            Case 410
                returnValue = ml_string(4576, "OUT12")
            Case 411
                returnValue = ml_string(4577, "OUT13")
            Case 412
                returnValue = ml_string(4578, "OUT14")
            Case 413
                returnValue = ml_string(4579, "OUT15")
            Case 414
                returnValue = ml_string(4580, "OUT16")
            Case 415
                returnValue = ml_string(4581, "OUT17")
            Case 416
                returnValue = ml_string(4582, "OUT18")
            Case 417
                returnValue = ml_string(4583, "OUT19")
            Case 418
                returnValue = ml_string(4584, "OUT20")
            Case 419
                returnValue = ml_string(4585, "OUT21")
            Case 420
                returnValue = ml_string(4586, "OUT22")
            Case 421
                returnValue = ml_string(4587, "OUT23")
            Case 422
                returnValue = ml_string(4588, "OUT24")
            Case 423
                returnValue = ml_string(4589, "OUT25")
            Case 424
                returnValue = ml_string(4590, "OUT26")
            Case 425
                returnValue = ml_string(4591, "OUT27")
            Case 426
                returnValue = ml_string(4592, "OUT28")
            ' Global Alarm heads short alarm names at IDs 428 to 433. Several have a longer Alarm
            ' twin at IDs 593 to 605 whose number is one higher, e.g. Overcrank 1176 at ID 432 and
            ' Overcrank Alarm 1177 at ID 603.
            Case 427
                returnValue = ml_string(1179, "Global Alarm")
            Case 428
                returnValue = ml_string(2372, "Auto Restart Fail")
            Case 429
                returnValue = ml_string(1174, "ECU Comm Loss")
            Case 430
                returnValue = ml_string(2366, "ECU Shutdown")
            Case 431
                returnValue = ml_string(1170, "Hi Coolant Temp")
            Case 432
                returnValue = ml_string(1176, "Overcrank")
            Case 433
                returnValue = ml_string(5137, "Unexpected Shutdown")
            ' Alarm step of the six-prefix order described at ID 202, with numbers 4714, 4720,
            ' 4721, 4716, 4726 and 4727.
            Case 434
                returnValue = ml_string(4714, "27 Under Volt Alarm")
            Case 435
                returnValue = ml_string(4720, "47 Phase Imbalance Alarm")
            Case 436
                returnValue = ml_string(4721, "50 Over Current Alarm")
            Case 437
                returnValue = ml_string(4716, "59 Over Volt Alarm")
            Case 438
                returnValue = ml_string(4726, "81 Over Frequency Alarm")
            Case 439
                returnValue = ml_string(4727, "81 Under Frequency Alarm")
            ' Global Sender Fail passes 1172 and its twin Global Sender Fail Alarm at ID 606
            ' passes 1173, but the individual senders at 441 to 446 use scattered numbers (2363,
            ' 223, 221, 222, 224, 220) whose Alarm twins do not follow the one-higher pattern,
            ' e.g. Speed Sender Fail 224 against Speed Sender Fail Alarm 1192.
            Case 440
                returnValue = ml_string(1172, "Global Sender Fail")
            Case 441
                returnValue = ml_string(2363, "Coolant Level Sender Fail")
            Case 442
                returnValue = ml_string(223, "Coolant Temp Sender Fail")
            Case 443
                returnValue = ml_string(221, "Fuel Level Sender Fail")
            Case 444
                returnValue = ml_string(222, "Oil Pressure Sender Fail")
            Case 445
                returnValue = ml_string(224, "Speed Sender Fail")
            Case 446
                returnValue = ml_string(220, "Voltage Sensing Fail")
            ' Global Pre-Alarm (1188) heads a pre-alarm run to ID 474. Some names here have
            ' Pre-Alarm twins at IDs 613 to 652 one number higher, e.g. MPU Fail 2385 at ID 470
            ' and MPU Fail Pre-Alarm 2386 at ID 643, but Checksum Failure 4183 pairs with 4188 at
            ' ID 615.
            Case 447
                returnValue = ml_string(1188, "Global Pre-Alarm")
            Case 448
                returnValue = ml_string(4183, "Checksum Failure")
            ' DEF labels at IDs 449 to 456 pass 5288, 5287, 5112, 5107, 5109, 5108, 5258 and 5259,
            ' so no arithmetic link between ID and number holds inside this run.
            Case 449
                returnValue = ml_string(5288, "DEF Inducement")
            Case 450
                returnValue = ml_string(5287, "DEF Low Severe")
            Case 451
                returnValue = ml_string(5112, "DEF Fluid Low")
            Case 452
                returnValue = ml_string(5107, "DEF Inducement Override")
            Case 453
                returnValue = ml_string(5109, "DEF Pre-Severe Inducement")
            Case 454
                returnValue = ml_string(5108, "DEF Severe Inducement")
            Case 455
                returnValue = ml_string(5258, "DEF Warning")
            Case 456
                returnValue = ml_string(5259, "DEF Warning Level 2")
            Case 457
                returnValue = ml_string(1186, "Diag Trouble Code")
            ' DPF labels 458 to 462 pass 4759 and 4760, then 5115, 5114 and 5113, where the
            ' soot-level numbers fall as the IDs rise.
            Case 458
                returnValue = ml_string(4759, "DPF Regenerate Disabled")
            Case 459
                returnValue = ml_string(4760, "DPF Regenerate Required")
            Case 460
                returnValue = ml_string(5115, "DPF Soot Level High")
            Case 461
                returnValue = ml_string(5114, "DPF Soot Level Moderately High")
            Case 462
                returnValue = ml_string(5113, "DPF Soot Level Severely High")
            ' Breaker failure labels put Close before Open for both breakers while their numbers
            ' run the other way: generator close and open use 4946 and 4945 at IDs 463 and 464,
            ' mains close and open use 4943 and 4942 at IDs 467 and 468.
            Case 463
                returnValue = ml_string(4946, "Generator Breaker Close Fail")
            Case 464
                returnValue = ml_string(4945, "Generator Breaker Open Fail")
            Case 465
                returnValue = ml_string(4763, "High Exhaust Temperature")
            Case 466
                returnValue = ml_string(2391, "Inter Generator Comm Fail")
            Case 467
                returnValue = ml_string(4943, "Mains Breaker Close Fail")
            Case 468
                returnValue = ml_string(4942, "Mains Breaker Open Fail")
            Case 469
                returnValue = ml_string(4940, "Mains Fail Transfer Failed")
            Case 470
                returnValue = ml_string(2385, "MPU Fail")
            Case 471
                returnValue = ml_string(1183, "Weak Battery")
            ' Expansion module fault labels 472 to 474 pass 3055, 3059 and 4189; their Pre-Alarm
            ' forms at IDs 646 to 648 pass 3056, 3060 and 4190, each one higher, so the pre-alarm
            ' ID is this ID plus 174.
            Case 472
                returnValue = ml_string(3055, "Contact Expansion Module Comm Fail")
            Case 473
                returnValue = ml_string(3059, "Multiple Contact Expansion Modules Detected")
            Case 474
                returnValue = ml_string(4189, "Contact Expansion Modules Hardware Mismatch")
            ' Pre-Alarm step of the six-prefix order described at ID 202, with numbers 4728, 4734,
            ' 4735, 4730, 4756 and 4741.
            Case 475
                returnValue = ml_string(4728, "27 Under Volt Pre-Alarm")
            Case 476
                returnValue = ml_string(4734, "47 Phase Imbalance Pre-Alarm")
            Case 477
                returnValue = ml_string(4735, "50 Over Current Pre-Alarm")
            Case 478
                returnValue = ml_string(4730, "59 Over Volt Pre-Alarm")
            Case 479
                returnValue = ml_string(4756, "81 Over Frequency Pre-Alarm")
            Case 480
                returnValue = ml_string(4741, "81 Under Frequency Pre-Alarm")
            Case 481
                returnValue = ml_string(1191, "Senders")
            Case 482
                returnValue = ml_string(4470, "Logic Control Relays")
            ' Input n for n from 1 to 16 is ID 483 + n with number 2507 + n, e.g. Input 9 is ID
            ' 492 with 2516. Input 17 continues far away at ID 1731 with 2894.
            Case 483
                returnValue = ml_string(2667, "Inputs")
            Case 484
                returnValue = ml_string(2508, "Input 1")
            Case 485
                returnValue = ml_string(2509, "Input 2")
            Case 486
                returnValue = ml_string(2510, "Input 3")
            Case 487
                returnValue = ml_string(2511, "Input 4")
            Case 488
                returnValue = ml_string(2512, "Input 5")
            Case 489
                returnValue = ml_string(2513, "Input 6")
            Case 490
                returnValue = ml_string(2514, "Input 7")
            Case 491
                returnValue = ml_string(2515, "Input 8")
            Case 492
                returnValue = ml_string(2516, "Input 9")
            Case 493
                returnValue = ml_string(2517, "Input 10")
            Case 494
                returnValue = ml_string(2518, "Input 11")
            Case 495
                returnValue = ml_string(2519, "Input 12")
            Case 496
                returnValue = ml_string(2520, "Input 13")
            Case 497
                returnValue = ml_string(2521, "Input 14")
            Case 498
                returnValue = ml_string(2522, "Input 15")
            Case 499
                returnValue = ml_string(2523, "Input 16")
            ' Output n for n from 1 to 16 is ID 500 + n. Numbers fall for 1 to 12 (2621 - n, so
            ' Output 1 is 2620 and Output 12 is 2609) and rise from 13 (2896 + n, so Output 13 is
            ' 2909); Outputs 17 to 28 keep that rising rule at IDs 1732 to 1743.
            Case 500
                returnValue = ml_string(2668, "Outputs")
            Case 501
                returnValue = ml_string(2620, "Output 1")
            Case 502
                returnValue = ml_string(2619, "Output 2")
            Case 503
                returnValue = ml_string(2618, "Output 3")
            Case 504
                returnValue = ml_string(2617, "Output 4")
            Case 505
                returnValue = ml_string(2616, "Output 5")
            Case 506
                returnValue = ml_string(2615, "Output 6")
            Case 507
                returnValue = ml_string(2614, "Output 7")
            Case 508
                returnValue = ml_string(2613, "Output 8")
            Case 509
                returnValue = ml_string(2612, "Output 9")
            Case 510
                returnValue = ml_string(2611, "Output 10")
            Case 511
                returnValue = ml_string(2610, "Output 11")
            Case 512
                returnValue = ml_string(2609, "Output 12")
            Case 513
                returnValue = ml_string(2909, "Output 13")
            Case 514
                returnValue = ml_string(2910, "Output 14")
            Case 515
                returnValue = ml_string(2911, "Output 15")
            Case 516
                returnValue = ml_string(2912, "Output 16")
            ' The Fixed Bit labels each sit one vocabulary number above the short Logic 0 and
            ' Logic 1 texts at IDs 301 and 302.
            Case 517
                returnValue = ml_string(1004, "Logic Zero Fixed Bit")
            Case 518
                returnValue = ml_string(1006, "Logic One Fixed Bit")
            ' Status twins of labels at IDs 322 to 364: Audible Horn Status 1083 is one above
            ' Audible Horn 1082 at ID 324, but Auto Mode Status 768 has no such link to Auto Mode
            ' 1084 at ID 270, so the twin's number must be read from its own arm.
            Case 519
                returnValue = ml_string(1083, "Audible Horn Status")
            Case 520
                returnValue = ml_string(768, "Auto Mode Status")
            Case 521
                returnValue = ml_string(2316, "ATS Input Status")
            Case 522
                returnValue = ml_string(2345, "Auto Restart Status")
            Case 523
                returnValue = ml_string(2317, "Battery Charger Fail Status")
            Case 524
                returnValue = ml_string(2318, "Battle Override Status")
            Case 525
                returnValue = ml_string(2320, "Bus Dead Status")
            Case 526
                returnValue = ml_string(2322, "Bus Fail Status")
            Case 527
                returnValue = ml_string(2324, "Bus Stable Status")
            Case 528
                returnValue = ml_string(1088, "Cool Down Timer Active Status")
            Case 529
                returnValue = ml_string(1089, "Emergency Stop Status")
            Case 530
                returnValue = ml_string(2326, "Engine Running Status")
            Case 531
                returnValue = ml_string(1091, "EPS Supplying Load Status")
            Case 532
                returnValue = ml_string(2328, "Fuel Leak Status")
            Case 533
                returnValue = ml_string(2330, "Generator Dead Status")
            Case 534
                returnValue = ml_string(2332, "Generator Fail Status")
            Case 535
                returnValue = ml_string(2335, "Generator Stable Status")
            Case 536
                returnValue = ml_string(2349, "Generator Test Status")
            Case 537
                returnValue = ml_string(2347, "Generator Test Loaded Status")
            Case 538
                returnValue = ml_string(2333, "Global Low Coolant Level Status")
            Case 539
                returnValue = ml_string(2338, "Ground Delta Override Status")
            Case 540
                returnValue = ml_string(5102, "In Alarm Status")
            Case 541
                returnValue = ml_string(5099, "In Connecting Status")
            Case 542
                returnValue = ml_string(5100, "In Cooling Status")
            Case 543
                returnValue = ml_string(5105, "In Cranking Status")
            Case 544
                returnValue = ml_string(5098, "In Disconnect Status")
            Case 545
                returnValue = ml_string(5101, "In Prestart Status")
            Case 546
                returnValue = ml_string(5097, "In Pulsing Status")
            Case 547
                returnValue = ml_string(5106, "In Ready Status")
            Case 548
                returnValue = ml_string(5104, "In Resting Status")
            Case 549
                returnValue = ml_string(5103, "In Running Status")
            Case 550
                returnValue = ml_string(2339, "Low Line Override Status")
            Case 551
                returnValue = ml_string(5030, "Mains Fail Transfer Complete Status Input")
            Case 552
                returnValue = ml_string(872, "Off Mode Status")
            Case 553
                returnValue = ml_string(4440, "Off Mode Cool Down Status Input")
            Case 554
                returnValue = ml_string(4432, "Prestart Status Input")
            Case 555
                returnValue = ml_string(1093, "Pre Start Condition In Effect Status")
            Case 556
                returnValue = ml_string(2427, "Reset Active Status Input")
            Case 557
                returnValue = ml_string(4436, "Run Status Input")
            Case 558
                returnValue = ml_string(854, "Run Mode Status")
            Case 559
                returnValue = ml_string(2343, "Single Phase Connection Override Status")
            Case 560
                returnValue = ml_string(4434, "Start Status Input")
            Case 561
                returnValue = ml_string(1095, "Switch not in Auto Status")
            ' The configurable element status-input heading passes 4441, and element k is ID 562 +
            ' k with number 4441 + k, so element 8 is ID 570 with 4449.
            Case 562
                returnValue = ml_string(4441, "Configurable Elements Status Inputs")
            Case 563
                returnValue = ml_string(4442, "Configurable Element 1 Status Input")
            Case 564
                returnValue = ml_string(4443, "Configurable Element 2 Status Input")
            Case 565
                returnValue = ml_string(4444, "Configurable Element 3 Status Input")
            Case 566
                returnValue = ml_string(4445, "Configurable Element 4 Status Input")
            Case 567
                returnValue = ml_string(4446, "Configurable Element 5 Status Input")
            Case 568
                returnValue = ml_string(4447, "Configurable Element 6 Status Input")
            Case 569
                returnValue = ml_string(4448, "Configurable Element 7 Status Input")
            Case 570
                returnValue = ml_string(4449, "Configurable Element 8 Status Input")
            Case 571
                returnValue = ml_string(3655, "Contact Expansion Module Status Inputs")
            Case 572
                returnValue = ml_string(3054, "Contact Expansion Module Connected Status")
            ' Status Input step of the six-prefix order described at ID 202, with numbers 4742,
            ' 4748, 4749, 4744, 4754 and 4755.
            Case 573
                returnValue = ml_string(4742, "27 Under Volt Status Input")
            Case 574
                returnValue = ml_string(4748, "47 Phase Imbalance Status Input")
            Case 575
                returnValue = ml_string(4749, "50 Over Current Status Input")
            Case 576
                returnValue = ml_string(4744, "59 Over Volt Status Input")
            Case 577
                returnValue = ml_string(4754, "81 Over Frequency Status Input")
            Case 578
                returnValue = ml_string(4755, "81 Under Frequency Status Input")
            Case 579
                returnValue = ml_string(4451, "Front Panel Buttons Status Inputs")
            Case 580
                returnValue = ml_string(4452, "Front Panel Auto Button Status Input")
            Case 581
                returnValue = ml_string(5235, "Front Panel Back Button Status Input")
            Case 582
                returnValue = ml_string(4454, "Front Panel Down Button Status Input")
            Case 583
                returnValue = ml_string(4455, "Front Panel Edit Button Status Input")
            Case 584
                returnValue = ml_string(4457, "Front Panel Lamp Button Status Input")
            Case 585
                returnValue = ml_string(4460, "Front Panel Off Button Status Input")
            Case 586
                returnValue = ml_string(4465, "Front Panel Run Button Status Input")
            Case 587
                returnValue = ml_string(4467, "Front Panel Silence Button Status Input")
            Case 588
                returnValue = ml_string(4469, "Front Panel Up Button Status Input")
            Case 589
                returnValue = ml_string(1074, "Virtual Input 1")
            Case 590
                returnValue = ml_string(1076, "Virtual Input 2")
            Case 591
                returnValue = ml_string(1078, "Virtual Input 3")
            Case 592
                returnValue = ml_string(1080, "Virtual Input 4")
            ' Alarm-suffixed labels 593 to 605; several are one number above a short name at IDs
            ' 427 to 433, such as ECU Shutdown 2366 and ECU Shutdown Alarm 2367, or Unexpected
            ' Shutdown 5137 and its Alarm 5138.
            Case 593
                returnValue = ml_string(2373, "Auto Restart Fail Alarm")
            Case 594
                returnValue = ml_string(2362, "Battery Charger Fail Alarm")
            Case 595
                returnValue = ml_string(1175, "Loss of ECU Communications Alarm")
            Case 596
                returnValue = ml_string(2367, "ECU Shutdown Alarm")
            Case 597
                returnValue = ml_string(1178, "Emergency Stop Alarm")
            Case 598
                returnValue = ml_string(2368, "Fuel Leak Alarm")
            Case 599
                returnValue = ml_string(1171, "Hi Coolant Temperature Alarm")
            Case 600
                returnValue = ml_string(1878, "Low Coolant Level Alarm")
            Case 601
                returnValue = ml_string(673, "Low Fuel Level Alarm")
            Case 602
                returnValue = ml_string(651, "Low Oil Pressure Alarm")
            Case 603
                returnValue = ml_string(1177, "Overcrank Alarm")
            Case 604
                returnValue = ml_string(719, "Overspeed Alarm")
            Case 605
                returnValue = ml_string(5138, "Unexpected Shutdown Alarm")
            Case 606
                returnValue = ml_string(1173, "Global Sender Fail Alarm")
            Case 607
                returnValue = ml_string(2364, "Coolant Level Sender Fail Alarm")
            Case 608
                returnValue = ml_string(2365, "Coolant Temp Sender Fail Alarm")
            Case 609
                returnValue = ml_string(2369, "Fuel Level Sender Fail Alarm")
            Case 610
                returnValue = ml_string(2370, "Oil Pressure Sender Fail Alarm")
            Case 611
                returnValue = ml_string(1192, "Speed Sender Fail Alarm")
            Case 612
                returnValue = ml_string(2371, "Voltage Sensing Fail Alarm")
            Case 613
                returnValue = ml_string(2380, "Battery Charger Fail Pre-Alarm")
            Case 614
                returnValue = ml_string(637, "Battery Overvoltage Pre-Alarm")
            Case 615
                returnValue = ml_string(4188, "Checksum Failure Pre-Alarm")
            ' The DEF pre-alarm numbers 5093, 5088, 5090 and 5089 (IDs 616 to 619) and DPF numbers
            ' 4884, 4883, 5096, 5095 and 5094 (IDs 621 to 625) bear no fixed relation to the short
            ' DEF and DPF names at IDs 449 to 462, so each Pre-Alarm twin has to be found by ID.
            Case 616
                returnValue = ml_string(5093, "DEF Fluid Low Pre-Alarm")
            Case 617
                returnValue = ml_string(5088, "DEF Inducement Override Pre-Alarm")
            Case 618
                returnValue = ml_string(5090, "DEF Pre-Severe Inducement Pre-Alarm")
            Case 619
                returnValue = ml_string(5089, "DEF Severe Inducement Pre-Alarm")
            Case 620
                returnValue = ml_string(1187, "Diagnostic Trouble Code Pre-Alarm")
            Case 621
                returnValue = ml_string(4884, "DPF Regenerate Disabled Pre-Alarm")
            Case 622
                returnValue = ml_string(4883, "DPF Regenerate Required Pre-Alarm")
            Case 623
                returnValue = ml_string(5096, "DPF Soot Level High Pre-Alarm")
            Case 624
                returnValue = ml_string(5095, "DPF Soot Level Moderately High Pre-Alarm")
            Case 625
                returnValue = ml_string(5094, "DPF Soot Level Severely High Pre-Alarm")
            Case 626
                returnValue = ml_string(1185, "Loss of ECU Communications Pre-Alarm")
            Case 627
                returnValue = ml_string(2382, "Fuel Leak Pre-Alarm")
            Case 628
                returnValue = ml_string(5024, "Generator Breaker Close Fail Pre-Alarm")
            Case 629
                returnValue = ml_string(5023, "Generator Breaker Open Fail Pre-Alarm")
            Case 630
                returnValue = ml_string(1180, "High Coolant Temperature Pre-Alarm")
            Case 631
                returnValue = ml_string(4885, "High Exhaust Temperature Pre-Alarm")
            Case 632
                returnValue = ml_string(676, "High Fuel Level Pre-Alarm")
            Case 633
                returnValue = ml_string(2392, "Inter Generator Comm Fail Pre-Alarm")
            Case 634
                returnValue = ml_string(861, "Low Battery Voltage Pre-Alarm")
            Case 635
                returnValue = ml_string(2384, "Low Coolant Level Pre-Alarm")
            Case 636
                returnValue = ml_string(1182, "Low Coolant Temperature Pre-Alarm")
            Case 637
                returnValue = ml_string(640, "Low Fuel Level Pre-Alarm")
            Case 638
                returnValue = ml_string(678, "Low Oil Pressure Pre-Alarm")
            Case 639
                returnValue = ml_string(694, "Maintenance Interval Pre-Alarm")
            Case 640
                returnValue = ml_string(5021, "Mains Breaker Close Fail Pre-Alarm")
            Case 641
                returnValue = ml_string(5020, "Mains Breaker Open Fail Pre-Alarm")
            Case 642
                returnValue = ml_string(5018, "Mains Fail Transfer Failed Pre-Alarm")
            Case 643
                returnValue = ml_string(2386, "MPU Fail Pre-Alarm")
            Case 644
                returnValue = ml_string(1184, "Weak Battery Pre-Alarm")
            Case 645
                returnValue = ml_string(4050, "Contact Expansion Module Pre-Alarms")
            Case 646
                returnValue = ml_string(3056, "Contact Expansion Module Comm Fail Pre-Alarm")
            Case 647
                returnValue = ml_string(3060, "Multiple Contact Expansion Modules Detected Pre-Alarm")
            Case 648
                returnValue = ml_string(4190, "Contact Expansion Modules Hardware Mismatch Pre-Alarm")
            Case 649
                returnValue = ml_string(2381, "Coolant Temp Sender Fail Pre-Alarm")
            Case 650
                returnValue = ml_string(2383, "Fuel Level Sender Fail Pre-Alarm")
            Case 651
                returnValue = ml_string(2387, "Oil Pressure Sender Fail Pre-Alarm")
            Case 652
                returnValue = ml_string(2388, "Voltage Sensing Fail Pre-Alarm")
            ' Logic control relay input n (1 to 16) is ID 653 + n with number 4471 + n; the
            ' outputs heading at ID 670 uses 4488 and output n is ID 670 + n with number 4488 + n,
            ' so output 16 is ID 686 with 4504.
            Case 653
                returnValue = ml_string(4471, "Logic Control Relay Inputs")
            Case 654
                returnValue = ml_string(4472, "Logic Control Relay Input 1")
            Case 655
                returnValue = ml_string(4473, "Logic Control Relay Input 2")
            Case 656
                returnValue = ml_string(4474, "Logic Control Relay Input 3")
            Case 657
                returnValue = ml_string(4475, "Logic Control Relay Input 4")
            Case 658
                returnValue = ml_string(4476, "Logic Control Relay Input 5")
            Case 659
                returnValue = ml_string(4477, "Logic Control Relay Input 6")
            Case 660
                returnValue = ml_string(4478, "Logic Control Relay Input 7")
            Case 661
                returnValue = ml_string(4479, "Logic Control Relay Input 8")
            Case 662
                returnValue = ml_string(4480, "Logic Control Relay Input 9")
            Case 663
                returnValue = ml_string(4481, "Logic Control Relay Input 10")
            Case 664
                returnValue = ml_string(4482, "Logic Control Relay Input 11")
            Case 665
                returnValue = ml_string(4483, "Logic Control Relay Input 12")
            Case 666
                returnValue = ml_string(4484, "Logic Control Relay Input 13")
            Case 667
                returnValue = ml_string(4485, "Logic Control Relay Input 14")
            Case 668
                returnValue = ml_string(4486, "Logic Control Relay Input 15")
            Case 669
                returnValue = ml_string(4487, "Logic Control Relay Input 16")
            Case 670
                returnValue = ml_string(4488, "Logic Control Relay Outputs")
            Case 671
                returnValue = ml_string(4489, "Logic Control Relay Output 1")
            Case 672
                returnValue = ml_string(4490, "Logic Control Relay Output 2")
            Case 673
                returnValue = ml_string(4491, "Logic Control Relay Output 3")
            Case 674
                returnValue = ml_string(4492, "Logic Control Relay Output 4")
            Case 675
                returnValue = ml_string(4493, "Logic Control Relay Output 5")
            Case 676
                returnValue = ml_string(4494, "Logic Control Relay Output 6")
            Case 677
                returnValue = ml_string(4495, "Logic Control Relay Output 7")
            Case 678
                returnValue = ml_string(4496, "Logic Control Relay Output 8")
            Case 679
                returnValue = ml_string(4497, "Logic Control Relay Output 9")
            Case 680
                returnValue = ml_string(4498, "Logic Control Relay Output 10")
            Case 681
                returnValue = ml_string(4499, "Logic Control Relay Output 11")
            Case 682
                returnValue = ml_string(4500, "Logic Control Relay Output 12")
            Case 683
                returnValue = ml_string(4501, "Logic Control Relay Output 13")
            Case 684
                returnValue = ml_string(4502, "Logic Control Relay Output 14")
            Case 685
                returnValue = ml_string(4503, "Logic Control Relay Output 15")
            Case 686
                returnValue = ml_string(4504, "Logic Control Relay Output 16")
            ' Main Logic, Main Logic View, Physical Output Logic and Remote Output Logic take 1193
            ' to 1196 in order, interleaved by ID with the two relay-output entries that use 4510
            ' and 4511.
            Case 687
                returnValue = ml_string(1193, "Main Logic")
            Case 688
                returnValue = ml_string(4510, "LCR Outputs")
            Case 689
                returnValue = ml_string(1194, "Main Logic View")
            Case 690
                returnValue = ml_string(1195, "Physical Output Logic")
            Case 691
                returnValue = ml_string(1196, "Remote Output Logic")
            Case 692
                returnValue = ml_string(4511, "Logic Control Relay Output Logic")
            ' IDs 693 to 709 read as section names; Generator, Power and Run Statistics use
            ' consecutive 2664 to 2666, and the contact input and output labels use the two pairs
            ' 3512, 3513 and 3518, 3519.
            Case 693
                returnValue = ml_string(901, "DGC-2020ES")
            Case 694
                returnValue = ml_string(2664, "Generator")
            Case 695
                returnValue = ml_string(2665, "Power")
            Case 696
                returnValue = ml_string(2666, "Run Statistics")
            Case 697
                returnValue = ml_string(3512, "Contact Inputs")
            Case 698
                returnValue = ml_string(3513, "Remote Contact Inputs")
            Case 699
                returnValue = ml_string(3518, "Contact Outputs")
            Case 700
                returnValue = ml_string(3519, "Remote Contact Outputs")
            Case 701
                returnValue = ml_string(1242, "Event Log")
            Case 702
                returnValue = ml_string(2669, "J1939 ECU")
            Case 703
                returnValue = ml_string(2670, "Previously Active DTC")
            Case 704
                returnValue = ml_string(4167, "DRALERIA")
            Case 705
                returnValue = ml_string(4169, "DRALERIA Fault Codes")
            Case 706
                returnValue = ml_string(4404, "DRALERIA Status")
            Case 707
                returnValue = ml_string(2671, "Control")
            Case 708
                returnValue = ml_string(419, "Real Time Clock")
            Case 709
                returnValue = ml_string(5260, "Mains Fail Transfer Status")
            ' The text here is the single digit 1; IDs 1705 and 1706 return the texts 501 and 502
            ' and IDs 1707 to 1709 spell out Zero, One and Two. A numeral inside a returned label
            ' therefore says nothing about the ID that produced it.
            Case 710
                returnValue = ml_string(2139, "1")
            ' Generic protection setting words (Activation Delay, Alarm Configuration, Hysteresis,
            ' Inhibit Frequency, Pickup) sit at IDs 712 to 716; qualified forms such as Single
            ' Phase Pickup at ID 1117 and 3 Phase Pickup at ID 1122 are separate arms.
            Case 711
                returnValue = ml_string(1815, "Low Line Scale Factor")
            Case 712
                returnValue = ml_string(482, "Activation Delay")
            Case 713
                returnValue = ml_string(1797, "Alarm Configuration")
            Case 714
                returnValue = ml_string(2204, "Hysteresis")
            Case 715
                returnValue = ml_string(625, "Inhibit Frequency")
            Case 716
                returnValue = ml_string(1816, "Pickup")
            ' Firmware Upload and Firmware Verify here (2937, 2933) are separate from the
            ' per-processor forms at IDs 882 to 884 and 887.
            Case 717
                returnValue = ml_string(2937, "Firmware Upload")
            Case 718
                returnValue = ml_string(2933, "Firmware Verify")
            Case 719
                returnValue = ml_string(2946, "Reboot")
            Case 720
                returnValue = ml_string(3419, "Temperature")
            Case 721
                returnValue = ml_string(677, "Arming Delay")
            Case 722
                returnValue = ml_string(1851, "Threshold")
            Case 723
                returnValue = ml_string(347, "Coolant Level")
            Case 724
                returnValue = ml_string(3469, "Low Line Detect Threshold")
            Case 725
                returnValue = ml_string(13, "Enable")
            Case 726
                returnValue = ml_string(4326, "Single Phase Detect Generator Connection")
            Case 727
                returnValue = ml_string(3445, "Single Phase Detect Threshold")
            ' Auto restart settings pass 2243, 2223 and 2429, while the status labels Auto Restart
            ' and Auto Restart Status at IDs 326 and 522 pass 2344 and 2345 and the Automatic
            ' Restart heading at ID 1463 passes 2684.
            Case 728
                returnValue = ml_string(2243, "Auto Restart Enable")
            Case 729
                returnValue = ml_string(2223, "Auto Restart Attempts")
            Case 730
                returnValue = ml_string(2429, "Auto Restart Interval")
            ' Close Pulse Time and Open Pulse Time here (705, 711) are generic forms; the
            ' breaker-specific forms at IDs 1133, 1134, 1136 and 1138 carry their own numbers.
            Case 731
                returnValue = ml_string(837, "Breaker Close Wait Time")
            Case 732
                returnValue = ml_string(705, "Close Pulse Time")
            Case 733
                returnValue = ml_string(757, "Breaker Closing Time")
            Case 734
                returnValue = ml_string(711, "Open Pulse Time")
            ' The three mains fail timing labels use consecutive 1457 to 1459. Short forms Max
            ' Transfer Time, Return Delay and Transfer Delay at IDs 1006 to 1008 use 5283, 5281
            ' and 5280, and the return-time labels at IDs 1795 and 1796 use 5293 and 5294.
            Case 735
                returnValue = ml_string(1457, "Mains Fail Max Transfer Time")
            Case 736
                returnValue = ml_string(1458, "Mains Fail Return Delay")
            Case 737
                returnValue = ml_string(1459, "Mains Fail Transfer Delay")
            Case 738
                returnValue = ml_string(4793, "In Phase Monitor")
            Case 739
                returnValue = ml_string(5160, "Reverse Rotation Inhibit")
            Case 740
                returnValue = ml_string(31, "Mains Fail Transfer")
            Case 741
                returnValue = ml_string(4682, "Mains Fail Transfer Type")
            ' Bus-side condition labels at IDs 742, 743, 744 and 747 use 828, 656, 695 and 742,
            ' while the generator-side counterparts at 748 to 751 use consecutive 4795 to 4798 (ID
            ' + 4047).
            Case 742
                returnValue = ml_string(828, "Dead Bus Activation Delay")
            Case 743
                returnValue = ml_string(656, "Dead Bus Threshold")
            Case 744
                returnValue = ml_string(695, "Bus Failed Activation Delay")
            Case 745
                returnValue = ml_string(1832, "Dropout")
            Case 746
                returnValue = ml_string(4794, "Alternate Frequency Scale Factor")
            Case 747
                returnValue = ml_string(742, "Bus Stable Activation Delay")
            Case 748
                returnValue = ml_string(4795, "Dead Gen Activation Delay")
            Case 749
                returnValue = ml_string(4796, "Dead Gen Threshold")
            Case 750
                returnValue = ml_string(4797, "Gen Failed Activation Delay")
            Case 751
                returnValue = ml_string(4798, "Gen Stable Activation Delay")
            ' ECU configuration labels 752 to 777 follow no arithmetic pattern.
            Case 752
                returnValue = ml_string(5008, "CAN Bus RPM Request")
            Case 753
                returnValue = ml_string(4278, "ECU Type")
            Case 754
                returnValue = ml_string(4298, "Engine RPM")
            Case 755
                returnValue = ml_string(5055, "Engine Parameter Transmit")
            Case 756
                returnValue = ml_string(4799, "Generator Parameter Transmit")
            Case 757
                returnValue = ml_string(5007, "Idle RPM")
            Case 758
                returnValue = ml_string(5009, "DRALERIA ECU7/ECU8 Module Type")
            ' Numbered pairs here do not differ by one in vocabulary number: CAN Rating Switch 1
            ' and 2 use 4303 and 4349, Cylinder Cutout Disable 1 and 2 use 4322 and 4374.
            Case 759
                returnValue = ml_string(4303, "CAN Rating Switch 1")
            Case 760
                returnValue = ml_string(4349, "CAN Rating Switch 2")
            Case 761
                returnValue = ml_string(4322, "Cylinder Cutout Disable 1")
            Case 762
                returnValue = ml_string(4374, "Cylinder Cutout Disable 2")
            Case 763
                returnValue = ml_string(4308, "Engine Start Prime")
            Case 764
                returnValue = ml_string(5056, "Engine Operating Mode")
            Case 765
                returnValue = ml_string(4335, "Fan Override")
            Case 766
                returnValue = ml_string(4352, "Governor Param Set Select")
            Case 767
                returnValue = ml_string(4319, "Governor Param Switch Over")
            Case 768
                returnValue = ml_string(4299, "Intermittent Oil Prime")
            Case 769
                returnValue = ml_string(4279, "Mode Switch")
            Case 770
                returnValue = ml_string(4275, "MDEC Module Type")
            Case 771
                returnValue = ml_string(4801, "NMT Alive Transmit Rate")
            Case 772
                returnValue = ml_string(4355, "Speed Demand Switch")
            Case 773
                returnValue = ml_string(4342, "Increased Idle")
            Case 774
                returnValue = ml_string(4609, "DRALERIA 50 Hz 60 Hz Switch Setting")
            Case 775
                returnValue = ml_string(4286, "Overspeed Test")
            Case 776
                returnValue = ml_string(4802, "Disable Regeneration")
            Case 777
                returnValue = ml_string(4368, "Trip Information Reset")
            ' IDs 778 to 789 pass 712, 894, 710, 50, 731, 759, 878, 49, 53, 692, 51 and 5085, so
            ' only the last arm uses a number above 900.
            Case 778
                returnValue = ml_string(712, "Accelerator Position")
            Case 779
                returnValue = ml_string(894, "Speed Select")
            Case 780
                returnValue = ml_string(710, "CAN Bus Address")
            Case 781
                returnValue = ml_string(50, "Enable DTC Support")
            Case 782
                returnValue = ml_string(731, "Engine Shut Down")
            Case 783
                returnValue = ml_string(759, "Response Timeout")
            Case 784
                returnValue = ml_string(878, "Settling Time")
            Case 785
                returnValue = ml_string(49, "Enable ECU Support")
            Case 786
                returnValue = ml_string(53, "Output Select")
            Case 787
                returnValue = ml_string(692, "Pulse Cycle Time")
            Case 788
                returnValue = ml_string(51, "Pulsing")
            Case 789
                returnValue = ml_string(5085, "SPN Conversion Method")
            ' The clock and daylight saving labels at IDs 790 to 799 have their option texts
            ' elsewhere: months at IDs 1683 to 1694, weekdays at 1533 to 1539, occurrences at 1782
            ' to 1786, the modes Disabled, Floating and Fixed at 1540 to 1542 and the time
            ' references at 1543 and 1544.
            Case 790
                returnValue = ml_string(2096, "Hour")
            Case 791
                returnValue = ml_string(2100, "Minute")
            Case 792
                returnValue = ml_string(5241, "Clock Not Set Warning")
            Case 793
                returnValue = ml_string(2101, "DST Configuration")
            Case 794
                returnValue = ml_string(2103, "Month")
            Case 795
                returnValue = ml_string(2098, "Day Of Month")
            Case 796
                returnValue = ml_string(2095, "Weekday")
            Case 797
                returnValue = ml_string(2093, "Occurrence of Day")
            Case 798
                returnValue = ml_string(5242, "Start/End Time Reference")
            Case 799
                returnValue = ml_string(2097, "UTC Offset")
            ' Contact Recognition and Label Text are generic forms; the per-element and per-input
            ' versions start at IDs 1178 and 1179.
            Case 800
                returnValue = ml_string(2397, "Contact Recognition")
            Case 801
                returnValue = ml_string(1796, "Label Text")
            ' IDs 802 to 805 pass 890, 307, 900 and 721, so Remote Start and Remote Stop, though
            ' adjacent by ID, are 179 vocabulary numbers apart.
            Case 802
                returnValue = ml_string(890, "Estop Latch Status")
            Case 803
                returnValue = ml_string(307, "Generator Status")
            Case 804
                returnValue = ml_string(900, "Remote Start")
            Case 805
                returnValue = ml_string(721, "Remote Stop")
            ' Virtual input n (1 to 4) has Set, Reset and Status arms at IDs 803 + 3n, 804 + 3n
            ' and 805 + 3n, so Virtual Input 3 Status is ID 814. Their vocabulary numbers (722,
            ' 792, 833, 717, 879, 839 and so on) follow no pattern, so only the ID formula holds.
            Case 806
                returnValue = ml_string(722, "Virtual Input 1 Set")
            Case 807
                returnValue = ml_string(792, "Virtual Input 1 Reset")
            Case 808
                returnValue = ml_string(833, "Virtual Input 1 Status")
            Case 809
                returnValue = ml_string(717, "Virtual Input 2 Set")
            Case 810
                returnValue = ml_string(879, "Virtual Input 2 Reset")
            Case 811
                returnValue = ml_string(839, "Virtual Input 2 Status")
            Case 812
                returnValue = ml_string(684, "Virtual Input 3 Set")
            Case 813
                returnValue = ml_string(850, "Virtual Input 3 Reset")
            Case 814
                returnValue = ml_string(642, "Virtual Input 3 Status")
            Case 815
                returnValue = ml_string(812, "Virtual Input 4 Set")
            Case 816
                returnValue = ml_string(744, "Virtual Input 4 Reset")
            Case 817
                returnValue = ml_string(895, "Virtual Input 4 Status")
            ' Crank settings 818 to 830 take numbers from 76 to 5084 in no order; Cranking Style
            ' uses 76, one below Cycle (77) at ID 87.
            Case 818
                returnValue = ml_string(795, "Continuous Crank Time")
            Case 819
                returnValue = ml_string(743, "No Load Cool Down Time")
            Case 820
                returnValue = ml_string(4333, "Off Mode Cool Down Enable")
            Case 821
                returnValue = ml_string(76, "Cranking Style")
            Case 822
                returnValue = ml_string(682, "Cycle Crank Time")
            Case 823
                returnValue = ml_string(598, "Number of Crank Cycles")
            Case 824
                returnValue = ml_string(755, "Crank Disconnect Limit")
            Case 825
                returnValue = ml_string(2215, "Oil Pressure Crank Disconnect Enable")
            Case 826
                returnValue = ml_string(2241, "Crank Disconnect Pressure")
            Case 827
                returnValue = ml_string(796, "Pre-crank Delay")
            Case 828
                returnValue = ml_string(629, "Pre Start Contact Config")
            Case 829
                returnValue = ml_string(2227, "Prestart Rest Configuration")
            Case 830
                returnValue = ml_string(5084, "Restart Delay")
            ' Device info labels 831 to 840 pass single low numbers for the main unit, while the
            ' expansion modules get their own six-label runs at IDs 1237 to 1248.
            Case 831
                returnValue = ml_string(4181, "Application Build Date")
            Case 832
                returnValue = ml_string(88, "Application Part Number")
            Case 833
                returnValue = ml_string(82, "Application Version")
            Case 834
                returnValue = ml_string(84, "Boot Code Version")
            Case 835
                returnValue = ml_string(87, "Model Number")
            Case 836
                returnValue = ml_string(85, "Serial Number")
            Case 837
                returnValue = ml_string(788, "Unit Name String")
            Case 838
                returnValue = ml_string(770, "Application Version Number")
            Case 839
                returnValue = ml_string(2055, "Language Module Part Number")
            Case 840
                returnValue = ml_string(2056, "Language Module Version")
            ' Exercise timer labels 841 to 847; the period texts Monthly, Weekly and Daily are at
            ' IDs 1559 to 1561 with 2661 to 2663.
            Case 841
                returnValue = ml_string(2211, "Mode")
            Case 842
                returnValue = ml_string(2237, "Run Period Hours")
            Case 843
                returnValue = ml_string(2200, "Run Period Minutes")
            Case 844
                returnValue = ml_string(2242, "Start Day Of Month")
            Case 845
                returnValue = ml_string(2244, "Start Day Of Week")
            Case 846
                returnValue = ml_string(2231, "Start Hour")
            Case 847
                returnValue = ml_string(2247, "Start Minute")
            Case 848
                returnValue = ml_string(2099, "Language Compatibility Version")
            ' Scrolling screen items are ordered by label text: Item 1 is ID 849, Items 10 to 19
            ' are ID 840 + n, Item 2 is ID 860, Item 20 is ID 861 and Items 3 to 9 are ID 859 + n.
            ' Their vocabulary numbers follow neither order.
            Case 849
                returnValue = ml_string(3459, "Scrolling Screen Item 1")
            Case 850
                returnValue = ml_string(3423, "Scrolling Screen Item 10")
            Case 851
                returnValue = ml_string(3470, "Scrolling Screen Item 11")
            Case 852
                returnValue = ml_string(3466, "Scrolling Screen Item 12")
            Case 853
                returnValue = ml_string(3450, "Scrolling Screen Item 13")
            Case 854
                returnValue = ml_string(3449, "Scrolling Screen Item 14")
            Case 855
                returnValue = ml_string(3443, "Scrolling Screen Item 15")
            Case 856
                returnValue = ml_string(3439, "Scrolling Screen Item 16")
            Case 857
                returnValue = ml_string(3436, "Scrolling Screen Item 17")
            Case 858
                returnValue = ml_string(3446, "Scrolling Screen Item 18")
            Case 859
                returnValue = ml_string(3440, "Scrolling Screen Item 19")
            Case 860
                returnValue = ml_string(3461, "Scrolling Screen Item 2")
            Case 861
                returnValue = ml_string(3424, "Scrolling Screen Item 20")
            Case 862
                returnValue = ml_string(3460, "Scrolling Screen Item 3")
            Case 863
                returnValue = ml_string(3457, "Scrolling Screen Item 4")
            Case 864
                returnValue = ml_string(3456, "Scrolling Screen Item 5")
            Case 865
                returnValue = ml_string(3458, "Scrolling Screen Item 6")
            Case 866
                returnValue = ml_string(3467, "Scrolling Screen Item 7")
            Case 867
                returnValue = ml_string(3468, "Scrolling Screen Item 8")
            Case 868
                returnValue = ml_string(3462, "Scrolling Screen Item 9")
            ' Screen delay and enable pass 3455 and 3454, inside the 3423 to 3470 range used by
            ' the item labels just above.
            Case 869
                returnValue = ml_string(3455, "Scrolling Screen Delay")
            Case 870
                returnValue = ml_string(3454, "Scrolling Screen Enable")
            Case 871
                returnValue = ml_string(4314, "Initializing Message 1")
            Case 872
                returnValue = ml_string(4311, "Initializing Message 2")
            Case 873
                returnValue = ml_string(2102, "Language Selection")
            Case 874
                returnValue = ml_string(829, "LCD Contrast Value")
            Case 875
                returnValue = ml_string(4277, "Phase Toggle Delay")
            ' Horn passes 292 and Not In Auto Horn Enable 4611; the Horn Configuration heading at
            ' ID 1468 uses 4853.
            Case 876
                returnValue = ml_string(292, "Horn")
            Case 877
                returnValue = ml_string(4611, "Not In Auto Horn Enable")
            ' Run hour totals 878 to 881 pass 704, 693, 599 and 613; the split hours and minutes
            ' forms are at IDs 1068 to 1071 and 1314 to 1325.
            Case 878
                returnValue = ml_string(704, "Loaded Run Hours")
            Case 879
                returnValue = ml_string(693, "Total Run Hours")
            Case 880
                returnValue = ml_string(599, "UnLoaded Run Hours")
            Case 881
                returnValue = ml_string(613, "3 Phase Total KW-Minutes")
            ' Firmware and network labels are interleaved: upload for processor 2 comes before
            ' processor 1, and verify for processor 2 comes after the two IP address labels at ID
            ' 887, so neither processor order nor function order is kept.
            Case 882
                returnValue = ml_string(2268, "Firmware Upload Processor 2")
            Case 883
                returnValue = ml_string(2253, "Firmware Upload Processor 1")
            Case 884
                returnValue = ml_string(2240, "Firmware Verify Processor 1")
            Case 885
                returnValue = ml_string(2752, "Gateway IP Address")
            Case 886
                returnValue = ml_string(2777, "Static IP Address")
            Case 887
                returnValue = ml_string(2754, "Firmware Verify Processor 2")
            Case 888
                returnValue = ml_string(2751, "Subnet Mask")
            Case 889
                returnValue = ml_string(2789, "DHCP enabled")
            ' Bit and submask labels 890 to 899; the three Conf Prot submasks at 897 to 899 pass
            ' 3431, 3420 and 3433.
            Case 890
                returnValue = ml_string(2943, "Contact Expansion Module Alarm Submask")
            Case 891
                returnValue = ml_string(718, "Sender Fail Bits")
            ' Date and Time use consecutive 421 and 422, adjacent to Real Time Clock's 419 at ID
            ' 708 and Edit's 420 at ID 385.
            Case 892
                returnValue = ml_string(421, "Date")
            Case 893
                returnValue = ml_string(422, "Time")
            Case 894
                returnValue = ml_string(2771, "Config Element Alarm Bits")
            Case 895
                returnValue = ml_string(2786, "Config Element Prealarm Bits")
            Case 896
                returnValue = ml_string(2773, "Config Element Status Bits")
            Case 897
                returnValue = ml_string(3431, "Conf Prot Alarm 1 Sub Mask")
            Case 898
                returnValue = ml_string(3420, "Conf Prot Prealarm 1 Sub Mask")
            Case 899
                returnValue = ml_string(3433, "Conf Prot Status 1 Sub Mask")
            ' ECU parameter labels 900 to 950 draw their vocabulary numbers from widely separated
            ' ranges, for example 340, 533, 849, 4297 and 5083, so neighbouring IDs say nothing
            ' about neighbouring numbers.
            Case 900
                returnValue = ml_string(655, "Accelerator Pedal Position")
            Case 901
                returnValue = ml_string(728, "Actual Engine Percent Torque")
            Case 902
                returnValue = ml_string(340, "Air Filter Differential Pressure")
            Case 903
                returnValue = ml_string(343, "Air Inlet Temperature")
            Case 904
                returnValue = ml_string(4357, "Alarm Reset Feedback")
            Case 905
                returnValue = ml_string(344, "Ambient Air Temperature")
            Case 906
                returnValue = ml_string(4310, "Auxiliary Pressure 1")
            Case 907
                returnValue = ml_string(4318, "Auxiliary Pressure 2")
            Case 908
                returnValue = ml_string(345, "Barometric Pressure")
            Case 909
                returnValue = ml_string(849, "Battery Potential Voltage Switched")
            Case 910
                returnValue = ml_string(342, "Boost Pressure")
            Case 911
                returnValue = ml_string(4297, "Charge Air Temperature")
            Case 912
                returnValue = ml_string(348, "Coolant Pressure")
            Case 913
                returnValue = ml_string(533, "Coolant Temperature")
            Case 914
                returnValue = ml_string(5083, "DEF Fluid Tank 1 Level")
            Case 915
                returnValue = ml_string(5082, "DEF Fluid Tank 2 Level")
            Case 916
                returnValue = ml_string(4306, "ECU Temperature")
            Case 917
                returnValue = ml_string(773, "Electrical Potential Voltage")
            Case 918
                returnValue = ml_string(5057, "Engine Coolant Preheated State")
            Case 919
                returnValue = ml_string(5058, "Engine's Desired Operating Speed")
            Case 920
                returnValue = ml_string(5059, "Engine Intercooler Coolant Level")
            Case 921
                returnValue = ml_string(332, "Engine Intercooler Temperature")
            Case 922
                returnValue = ml_string(5060, "Engine Intake Manifold #1 Absolute Pressure")
            Case 923
                returnValue = ml_string(350, "Engine Oil Level")
            Case 924
                returnValue = ml_string(333, "Engine Oil Temperature")
            Case 925
                returnValue = ml_string(851, "Engine Run Time")
            Case 926
                returnValue = ml_string(325, "Engine Speed")
            Case 927
                returnValue = ml_string(339, "Exhaust Gas Temperature")
            Case 928
                returnValue = ml_string(4350, "Exhaust Temperature A")
            Case 929
                returnValue = ml_string(4382, "Exhaust Temperature B")
            Case 930
                returnValue = ml_string(331, "Fuel Delivery Pressure")
            Case 931
                returnValue = ml_string(4290, "Fuel Leak Filter 1")
            Case 932
                returnValue = ml_string(4346, "Fuel Leak Filter 2")
            Case 933
                returnValue = ml_string(346, "Fuel Rate")
            Case 934
                returnValue = ml_string(334, "Fuel Temperature")
            Case 935
                returnValue = ml_string(843, "Injection Control Pressure")
            Case 936
                returnValue = ml_string(897, "Injector Metering Rail Pressure")
            Case 937
                returnValue = ml_string(341, "Intake Manifold Temperature")
            Case 938
                returnValue = ml_string(353, "Oil Pressure")
            Case 939
                returnValue = ml_string(809, "Percent Load At Current Speed")
            Case 940
                returnValue = ml_string(4324, "Rated Power")
            Case 941
                returnValue = ml_string(4302, "Rated RPM")
            Case 942
                returnValue = ml_string(4370, "Shutdown From ECU")
            Case 943
                returnValue = ml_string(336, "Total Fuel Used")
            Case 944
                returnValue = ml_string(4305, "Transmission Oil Pressure")
            Case 945
                returnValue = ml_string(4348, "Transmission Oil Temperature")
            Case 946
                returnValue = ml_string(5061, "Trip Average Fuel Rate")
            Case 947
                returnValue = ml_string(327, "Trip Fuel")
            ' Winding 1 to 3 temperatures pass 4364, 4296 and 4304, so number order disagrees with
            ' winding order.
            Case 948
                returnValue = ml_string(4364, "Winding 1 Temperature")
            Case 949
                returnValue = ml_string(4296, "Winding 2 Temperature")
            Case 950
                returnValue = ml_string(4304, "Winding 3 Temperature")
            ' Lamp state words Malfunction, Protect and Warning use 2530, 2528 and 2529: sorted by
            ' text while their numbers run Protect, Warning, Malfunction.
            Case 951
                returnValue = ml_string(2530, "Malfunction")
            Case 952
                returnValue = ml_string(2528, "Protect")
            Case 953
                returnValue = ml_string(2529, "Warning")
            ' Total Engine Run Time Hours and Minutes at IDs 956 and 957 use 3070 and 3068,
            ' separate from the cumulative and session run time forms at IDs 1314 to 1325.
            Case 954
                returnValue = ml_string(338, "Battery Voltage")
            Case 955
                returnValue = ml_string(360, "Coolant Temp")
            Case 956
                returnValue = ml_string(3070, "Total Engine Run Time Hours")
            Case 957
                returnValue = ml_string(3068, "Total Engine Run Time Minutes")
            Case 958
                returnValue = ml_string(356, "ECU Coolant Level")
            Case 959
                returnValue = ml_string(357, "Engine Load")
            Case 960
                returnValue = ml_string(358, "Fuel Level")
            Case 961
                returnValue = ml_string(354, "Hours Until Maintenance")
            ' Speed curve point n (1 to 7) is ID 962 + n and torque point n (1 to 5) is ID 975 +
            ' n. Points 2 to 5 use 4801 + n for speed and 4805 + n for torque, e.g. Torque At
            ' Point 3 is ID 978 with 4808, while points 1, 6 and 7 keep older numbers (689, 688,
            ' 827, 611).
            Case 962
                returnValue = ml_string(729, "Gain Of Endspeed Governor")
            Case 963
                returnValue = ml_string(689, "Speed At Idle Point 1")
            Case 964
                returnValue = ml_string(4803, "Speed At Point 2")
            Case 965
                returnValue = ml_string(4804, "Speed At Point 3")
            Case 966
                returnValue = ml_string(4805, "Speed At Point 4")
            Case 967
                returnValue = ml_string(4806, "Speed At Point 5")
            Case 968
                returnValue = ml_string(688, "Speed At High Idle Point 6")
            Case 969
                returnValue = ml_string(827, "Override Speed Point 7")
            Case 970
                returnValue = ml_string(643, "Override Time Limit")
            Case 971
                returnValue = ml_string(363, "Reference Engine Torque")
            Case 972
                returnValue = ml_string(794, "Speed Lower Limit")
            Case 973
                returnValue = ml_string(848, "Speed Upper Limit")
            Case 974
                returnValue = ml_string(764, "Torque Lower Limit")
            Case 975
                returnValue = ml_string(700, "Torque Upper Limit")
            Case 976
                returnValue = ml_string(611, "Torque At Idle Point 1")
            Case 977
                returnValue = ml_string(4807, "Torque At Point 2")
            Case 978
                returnValue = ml_string(4808, "Torque At Point 3")
            Case 979
                returnValue = ml_string(4809, "Torque At Point 4")
            Case 980
                returnValue = ml_string(4810, "Torque At Point 5")
            ' Connection and frequency labels pair by side: Bus Connection 5188 and BUS Frequency
            ' 723, then Generator Connection 834 and GEN Frequency 870.
            Case 981
                returnValue = ml_string(5188, "Bus Connection")
            Case 982
                returnValue = ml_string(723, "BUS Frequency")
            Case 983
                returnValue = ml_string(834, "Generator Connection")
            Case 984
                returnValue = ml_string(870, "GEN Frequency")
            Case 985
                returnValue = ml_string(683, "Total kVA")
            ' Per-phase kW for A, B and C are IDs 986 to 988 (785, 847, 846); per-phase kVA are
            ' IDs 1056 to 1058 (702, 701, 604) and kvar IDs 1059 to 1061 (4283, 4367, 4312), with
            ' totals at IDs 990, 985 and 1062.
            Case 986
                returnValue = ml_string(785, "Phase A kW")
            Case 987
                returnValue = ml_string(847, "Phase B kW")
            Case 988
                returnValue = ml_string(846, "Phase C kW")
            Case 989
                returnValue = ml_string(716, "Total kWh")
            Case 990
                returnValue = ml_string(652, "Total kW")
            Case 991
                returnValue = ml_string(397, "Power Factor")
            ' IA, IB and IC use 391 to 393, so within this run the number is the ID minus 601.
            Case 992
                returnValue = ml_string(391, "IA")
            Case 993
                returnValue = ml_string(392, "IB")
            Case 994
                returnValue = ml_string(393, "IC")
            ' Voltage labels are grouped by the first phase letter, with VBUS placed among the B
            ' labels, while the numbers give the three labels ending in N 385 to 387, the
            ' two-letter phase pairs 388 to 390, and VBUS 394.
            Case 995
                returnValue = ml_string(385, "VAN")
            Case 996
                returnValue = ml_string(388, "VAB")
            Case 997
                returnValue = ml_string(386, "VBN")
            Case 998
                returnValue = ml_string(389, "VBC")
            Case 999
                returnValue = ml_string(394, "VBUS")
            Case 1000
                returnValue = ml_string(387, "VCN")
            Case 1001
                returnValue = ml_string(390, "VCA")
            ' The remote counterparts of these three bit labels sit exactly 61 IDs later (1063 to
            ' 1065), while Local Output Bits is at ID 1055 and Remote Output Bits at ID 1066.
            Case 1002
                returnValue = ml_string(2775, "Configurable Input Alarm Bits")
            Case 1003
                returnValue = ml_string(2790, "Configurable Input Prealarm Bits")
            Case 1004
                returnValue = ml_string(784, "Local Input Bits")
            ' State, Max Transfer Time, Return Delay and Transfer Delay use 5284, 5283, 5281 and
            ' 5280, falling as the ID rises and skipping 5282.
            Case 1005
                returnValue = ml_string(5284, "State")
            Case 1006
                returnValue = ml_string(5283, "Max Transfer Time")
            Case 1007
                returnValue = ml_string(5281, "Return Delay")
            Case 1008
                returnValue = ml_string(5280, "Transfer Delay")
            ' ECU status labels 1009 to 1019 pass numbers between 4300 and 4888 in no order.
            Case 1009
                returnValue = ml_string(4888, "DRALERIA Fault Status")
            Case 1010
                returnValue = ml_string(4385, "Actual Droop")
            Case 1011
                returnValue = ml_string(4307, "Camshaft RPM")
            Case 1012
                returnValue = ml_string(4330, "Charge Air Pressure")
            Case 1013
                returnValue = ml_string(4361, "Cylinder Cutout Code")
            Case 1014
                returnValue = ml_string(4372, "Engine Optimized")
            Case 1015
                returnValue = ml_string(4380, "Engine Power Reserve")
            Case 1016
                returnValue = ml_string(4300, "Injection Quantity")
            Case 1017
                returnValue = ml_string(4334, "Injection Quantity DBR Percent")
            Case 1018
                returnValue = ml_string(4376, "Specified Torque")
            Case 1019
                returnValue = ml_string(4325, "Start Sequence Bit Field")
            ' CAN node and fault bit field labels 1020 to 1025 pass 4321, 4340, 4375, 4323, 4347
            ' and 4363.
            Case 1020
                returnValue = ml_string(4321, "Nodes On CAN Bus")
            Case 1021
                returnValue = ml_string(4340, "Lost Nodes On CAN Bus")
            Case 1022
                returnValue = ml_string(4375, "Alarm PowerAmp 1 Fail Bit Field")
            Case 1023
                returnValue = ml_string(4323, "Alarm PowerAmp 2 Fail Bit Field")
            Case 1024
                returnValue = ml_string(4347, "Alarm Transistor Out Bit Field")
            Case 1025
                returnValue = ml_string(4363, "Transistor Out Bit Field")
            ' Limit labels are not grouped by quantity: the ECU supply voltage lower limits are
            ' IDs 1030 and 1031 and the upper limits IDs 1034 and 1035, with the lube oil limits
            ' at 1032 and 1033 between them.
            Case 1026
                returnValue = ml_string(4384, "Charge Air Temperature Limit Hi")
            Case 1027
                returnValue = ml_string(4287, "Coolant Temperature Limit Hi")
            Case 1028
                returnValue = ml_string(4292, "Coolant Temperature Limit Hi Hi")
            Case 1029
                returnValue = ml_string(4313, "Intercooler Temperature Limit Hi")
            Case 1030
                returnValue = ml_string(4378, "ECU Power Supply Volts Lower Limit 1")
            Case 1031
                returnValue = ml_string(4331, "ECU Power Supply Volts Lower Limit 2")
            Case 1032
                returnValue = ml_string(4276, "Lube Oil Pressure Limit Low")
            Case 1033
                returnValue = ml_string(4362, "Lube Oil Pressure Limit Low Low")
            Case 1034
                returnValue = ml_string(4328, "ECU Power Supply Volts Upper Limit 1")
            Case 1035
                returnValue = ml_string(4289, "ECU Power Supply Volts Upper Limit 2")
            ' Seven software byte labels 1036 to 1042 pass 4327, 4337, 4356, 4359, 4301, 4351 and
            ' 4365, so nothing relates ID to number here.
            Case 1036
                returnValue = ml_string(4327, "DRALERIA Sw Rev Byte")
            Case 1037
                returnValue = ml_string(4337, "DRALERIA Sps Node Byte")
            Case 1038
                returnValue = ml_string(4356, "DRALERIA Sw Ed 1 Byte")
            Case 1039
                returnValue = ml_string(4359, "DRALERIA Sw Ed 2 Byte")
            Case 1040
                returnValue = ml_string(4301, "DRALERIA Sw Mod Byte")
            Case 1041
                returnValue = ml_string(4351, "DRALERIA Sw Type Byte")
            Case 1042
                returnValue = ml_string(4365, "DRALERIA Sw Var Byte")
            ' Speed demand labels 1043 to 1048 pass 4379, 4317, 4354, 4329, 4315 and 4371; the
            ' matching source option texts are at IDs 1678 to 1682.
            Case 1043
                returnValue = ml_string(4379, "Analog Speed Demand Fdbk")
            Case 1044
                returnValue = ml_string(4317, "CAN Bus Speed Demand Fdbk")
            Case 1045
                returnValue = ml_string(4354, "Speed Demand Source")
            Case 1046
                returnValue = ml_string(4329, "Effective Set Speed")
            Case 1047
                returnValue = ml_string(4315, "Frequency Speed Demand")
            Case 1048
                returnValue = ml_string(4371, "Selected Speed Demand")
            ' Day Tank and Storage Tank fill labels at IDs 1050 and 1051 use 4509 and 4508,
            ' consecutive but reversed against the IDs.
            Case 1049
                returnValue = ml_string(4343, "Daily Fuel Consumption")
            Case 1050
                returnValue = ml_string(4509, "Day Tank Fill Percent")
            Case 1051
                returnValue = ml_string(4508, "Storage Tank Fill Percent")
            Case 1052
                returnValue = ml_string(4316, "Average Trip Fuel Consumption")
            Case 1053
                returnValue = ml_string(4373, "Trip Operating Time")
            Case 1054
                returnValue = ml_string(4320, "Trip Idle Time")
            Case 1055
                returnValue = ml_string(610, "Local Output Bits")
            Case 1056
                returnValue = ml_string(702, "Phase A kVA")
            Case 1057
                returnValue = ml_string(701, "Phase B kVA")
            Case 1058
                returnValue = ml_string(604, "Phase C kVA")
            Case 1059
                returnValue = ml_string(4283, "Phase A kvar")
            Case 1060
                returnValue = ml_string(4367, "Phase B kvar")
            Case 1061
                returnValue = ml_string(4312, "Phase C kvar")
            Case 1062
                returnValue = ml_string(4353, "Total kvar")
            Case 1063
                returnValue = ml_string(2938, "Remote Configurable Input Alarm Bits")
            Case 1064
                returnValue = ml_string(2944, "Remote Configurable Input Prealarm Bits")
            Case 1065
                returnValue = ml_string(2947, "Remote Input Bits")
            Case 1066
                returnValue = ml_string(2948, "Remote Output Bits")
            ' Loaded and unloaded run time hours and minutes at IDs 1068 to 1071 pass 3067, 3065,
            ' 3066 and 3069.
            Case 1067
                returnValue = ml_string(437, "Commission Date")
            Case 1068
                returnValue = ml_string(3067, "Loaded Run Time Hours")
            Case 1069
                returnValue = ml_string(3065, "Loaded Run Time Minutes")
            Case 1070
                returnValue = ml_string(3066, "Unloaded Run Time Hours")
            Case 1071
                returnValue = ml_string(3069, "Unloaded Run Time Minutes")
            Case 1072
                returnValue = ml_string(429, "Number Of Starts")
            Case 1073
                returnValue = ml_string(859, "Reset Maintenance Interval")
            Case 1074
                returnValue = ml_string(726, "Gen Session Total")
            Case 1075
                returnValue = ml_string(435, "Since")
            ' AEM Comm Failure (3451) and CEM Comm Failure (2942) are separated by the breaker
            ' failure and Monitor labels, and Breaker Close and Open Failure use 5004 and 5003.
            Case 1076
                returnValue = ml_string(3451, "AEM Comm Failure")
            Case 1077
                returnValue = ml_string(5004, "Breaker Close Failure")
            Case 1078
                returnValue = ml_string(5218, "Monitor")
            Case 1079
                returnValue = ml_string(5003, "Breaker Open Failure")
            Case 1080
                returnValue = ml_string(2942, "CEM Comm Failure")
            Case 1081
                returnValue = ml_string(5159, "Reverse Rotation")
            ' Input 644 and Inhibit Volts 899 precede the rated-value labels 1084 to 1089, which
            ' pass 761, 5062, 725, 2203, 720 and 769.
            Case 1082
                returnValue = ml_string(644, "Input")
            Case 1083
                returnValue = ml_string(899, "Inhibit Volts")
            Case 1084
                returnValue = ml_string(761, "Rated frequency of the unit")
            Case 1085
                returnValue = ml_string(5062, "Phase Rotation")
            Case 1086
                returnValue = ml_string(725, "Genset KW Rating")
            Case 1087
                returnValue = ml_string(2203, "Rated Power Factor")
            Case 1088
                returnValue = ml_string(720, "Rated Engine RPM")
            Case 1089
                returnValue = ml_string(769, "Rated Volts")
            ' Transformer ratio labels: Bus PT primary and secondary use 787 and 869, Gen PT
            ' primary and secondary at IDs 1095 and 1096 use 853 and 875.
            Case 1090
                returnValue = ml_string(787, "Bus PT Primary Volts")
            Case 1091
                returnValue = ml_string(869, "Bus PT Secondary Volts")
            Case 1092
                returnValue = ml_string(4816, "Gen CT Low Line Scale Factor")
            Case 1093
                returnValue = ml_string(876, "Gen CT Primary Amps")
            ' Current Sensing Input Type uses 269, and its option texts 5A CTs and 1A CTs at IDs
            ' 1483 and 1484 use 271 and 270, so the label and its options share adjacent numbers
            ' although their IDs are far apart.
            Case 1094
                returnValue = ml_string(269, "Current Sensing Input Type")
            Case 1095
                returnValue = ml_string(853, "Gen PT Primary Volts")
            Case 1096
                returnValue = ml_string(875, "Gen PT Secondary Volts")
            Case 1097
                returnValue = ml_string(4291, "Prestart")
            Case 1098
                returnValue = ml_string(2936, "CEM J1939 Address")
            Case 1099
                returnValue = ml_string(4182, "CEM Outputs")
            ' Modbus Address, Baud Rate and Parity use 192, 189 and 190; the baud texts are at IDs
            ' 1519 to 1522 and the parity texts at 1523 to 1525.
            Case 1100
                returnValue = ml_string(192, "Modbus Address")
            Case 1101
                returnValue = ml_string(189, "Baud Rate")
            Case 1102
                returnValue = ml_string(190, "Parity")
            Case 1103
                returnValue = ml_string(5152, "Engine Sensing")
            Case 1104
                returnValue = ml_string(5153, "Mains Failure")
            Case 1105
                returnValue = ml_string(799, "EPS Threshold")
            Case 1106
                returnValue = ml_string(289, "NFPA Level")
            ' Fuel Level Function uses 898; the option texts Fuel Lvl, Natural Gas and Liquid
            ' Propane are at IDs 1562 to 1564 with 2487 to 2489.
            Case 1107
                returnValue = ml_string(898, "Fuel Level Function")
            Case 1108
                returnValue = ml_string(679, "Number Fly Wheel Teeth")
            Case 1109
                returnValue = ml_string(2787, "Power Up Delay")
            Case 1110
                returnValue = ml_string(798, "Speed Signal Source")
            Case 1111
                returnValue = ml_string(4821, "Metric Pressure Units")
            ' System Units uses 283, and the option texts Metric and English at IDs 1558 and 1557
            ' use 284 and 285.
            Case 1112
                returnValue = ml_string(283, "System Units")
            ' Single phase settings 1113 to 1117 and 3 phase settings 1118 to 1122 share the field
            ' order activation delay, alarm configuration, hysteresis, inhibit frequency, pickup,
            ' so a 3 phase field is its single phase ID plus 5.
            Case 1113
                returnValue = ml_string(2256, "Single Phase Activation Delay")
            Case 1114
                returnValue = ml_string(1962, "Single Phase Alarm Configuration")
            Case 1115
                returnValue = ml_string(2198, "Single Phase Hysteresis")
            Case 1116
                returnValue = ml_string(2251, "Single Phase Inhibit Frequency")
            Case 1117
                returnValue = ml_string(1946, "Single Phase Pickup")
            Case 1118
                returnValue = ml_string(2252, "3 Phase Activation Delay")
            Case 1119
                returnValue = ml_string(1932, "3 Phase Alarm Configuration")
            Case 1120
                returnValue = ml_string(2254, "3 Phase Hysteresis")
            Case 1121
                returnValue = ml_string(2258, "3 Phase Inhibit Frequency")
            Case 1122
                returnValue = ml_string(1963, "3 Phase Pickup")
            ' Engine protection settings 1123 to 1131 keep High Coolant Temp Alarm on the low
            ' number 791 while the rest use 1869 to 1964.
            Case 1123
                returnValue = ml_string(791, "High Coolant Temp Alarm")
            Case 1124
                returnValue = ml_string(1964, "High Coolant Temp Arming Delay")
            Case 1125
                returnValue = ml_string(1935, "High Coolant Temp Threshold")
            Case 1126
                returnValue = ml_string(1869, "Low Coolant Level Threshold")
            Case 1127
                returnValue = ml_string(1876, "Low Fuel Level Activation Delay")
            Case 1128
                returnValue = ml_string(1877, "Low Fuel Level Threshold")
            Case 1129
                returnValue = ml_string(1883, "Low Oil Pressure Arming Delay")
            Case 1130
                returnValue = ml_string(1884, "Overspeed Activation Delay")
            Case 1131
                returnValue = ml_string(1873, "Overspeed Threshold")
            ' Generator breaker settings have three arms (1132 to 1134) and mains breaker settings
            ' four (1135 to 1138, with Closing Time added), so no single offset maps one breaker's
            ' field to the other's.
            Case 1132
                returnValue = ml_string(758, "Gen Breaker Contact Type")
            Case 1133
                returnValue = ml_string(1956, "Gen Breaker Close Pulse Time")
            Case 1134
                returnValue = ml_string(2025, "Gen Breaker Open Pulse Time")
            Case 1135
                returnValue = ml_string(616, "Mains Breaker Contact Type")
            Case 1136
                returnValue = ml_string(1901, "Mains Breaker Close Pulse Time")
            Case 1137
                returnValue = ml_string(1940, "Mains Breaker Closing Time")
            Case 1138
                returnValue = ml_string(1904, "Mains Breaker Open Pulse Time")
            ' Bus sensing labels 1139 to 1150 and generator sensing labels 1151 to 1162 use the
            ' same twelve-field order, so a generator field is its bus ID plus 12, e.g. Bus Stable
            ' Overvoltage Pickup at 1145 and Gen Stable Overvoltage Pickup at 1157.
            Case 1139
                returnValue = ml_string(1992, "Bus Sensing Dead Bus Activation Delay")
            Case 1140
                returnValue = ml_string(1893, "Bus Sensing Dead Bus Threshold")
            Case 1141
                returnValue = ml_string(1896, "Bus Sensing Bus Failed Activation Delay")
            Case 1142
                returnValue = ml_string(1936, "Bus Stable Overfrequency Dropout")
            Case 1143
                returnValue = ml_string(2026, "Bus Stable Overfrequency Pickup")
            Case 1144
                returnValue = ml_string(1972, "Bus Stable Overvoltage Dropout")
            Case 1145
                returnValue = ml_string(1860, "Bus Stable Overvoltage Pickup")
            Case 1146
                returnValue = ml_string(1929, "Bus Sensing Bus Stable Activation Delay")
            Case 1147
                returnValue = ml_string(1948, "Bus Stable Underfrequency Dropout")
            Case 1148
                returnValue = ml_string(1938, "Bus Stable Underfrequency Pickup")
            Case 1149
                returnValue = ml_string(1965, "Bus Stable Undervoltage Dropout")
            Case 1150
                returnValue = ml_string(2031, "Bus Stable Undervoltage Pickup")
            Case 1151
                returnValue = ml_string(1973, "Generator Sensing Dead Bus Activation Delay")
            Case 1152
                returnValue = ml_string(1874, "Generator Sensing Dead Bus Threshold")
            Case 1153
                returnValue = ml_string(1895, "Generator Sensing Bus Failed Activation Delay")
            Case 1154
                returnValue = ml_string(2027, "Gen Stable Overfrequency Dropout")
            Case 1155
                returnValue = ml_string(1942, "Gen Stable Overfrequency Pickup")
            Case 1156
                returnValue = ml_string(2019, "Gen Stable Overvoltage Dropout")
            Case 1157
                returnValue = ml_string(1875, "Gen Stable Overvoltage Pickup")
            Case 1158
                returnValue = ml_string(1977, "Generator Sensing Bus Stable Activation Delay")
            Case 1159
                returnValue = ml_string(1906, "Gen Stable Underfrequency Dropout")
            Case 1160
                returnValue = ml_string(1858, "Gen Stable Underfrequency Pickup")
            Case 1161
                returnValue = ml_string(1978, "Gen Stable Undervoltage Dropout")
            Case 1162
                returnValue = ml_string(1981, "Gen Stable Undervoltage Pickup")
            ' Daylight saving start and end fields are interleaved (End Hour 1165, End Minute
            ' 1166, End Month 1167, End Day 1168, Start Day 1169 and so on), so there is no fixed
            ' offset between a start field and its end field; only the month pair shares adjacent
            ' numbers, 2126 and 2127 at IDs 1167 and 1176.
            Case 1163
                returnValue = ml_string(2106, "DST Hours Offset")
            Case 1164
                returnValue = ml_string(2114, "DST Minutes Offset")
            Case 1165
                returnValue = ml_string(2113, "DST End Hour")
            Case 1166
                returnValue = ml_string(2109, "DST End Minute")
            Case 1167
                returnValue = ml_string(2126, "DST End Month")
            Case 1168
                returnValue = ml_string(2111, "DST End Day")
            Case 1169
                returnValue = ml_string(2107, "DST Start Day")
            Case 1170
                returnValue = ml_string(2105, "DST End Weekday")
            Case 1171
                returnValue = ml_string(2110, "DST End Occurrence of Day")
            Case 1172
                returnValue = ml_string(2112, "DST Start Weekday")
            Case 1173
                returnValue = ml_string(2104, "DST Start Occurrence of Day")
            Case 1174
                returnValue = ml_string(2115, "DST Start Hour")
            Case 1175
                returnValue = ml_string(2108, "DST Start Minute")
            ' Element #n (1 to 8) has four arms in the order alarm configuration, contact
            ' recognition, label text, activation delay, at ID 1173 + 4n + k with k from 0 to 3;
            ' Element #3 Label Text is 1173 + 12 + 2 = 1187.
            Case 1176
                returnValue = ml_string(2127, "DST Start Month")
            Case 1177
                returnValue = ml_string(2798, "Element #1 Alarm Configuration")
            Case 1178
                returnValue = ml_string(2817, "Element #1 Contact Recognition")
            Case 1179
                returnValue = ml_string(2823, "Element #1 Label Text")
            Case 1180
                returnValue = ml_string(2792, "Element #1 Activation Delay")
            Case 1181
                returnValue = ml_string(2802, "Element #2 Alarm Configuration")
            Case 1182
                returnValue = ml_string(2795, "Element #2 Contact Recognition")
            Case 1183
                returnValue = ml_string(2794, "Element #2 Label Text")
            Case 1184
                returnValue = ml_string(2831, "Element #2 Activation Delay")
            Case 1185
                returnValue = ml_string(2806, "Element #3 Alarm Configuration")
            Case 1186
                returnValue = ml_string(2807, "Element #3 Contact Recognition")
            Case 1187
                returnValue = ml_string(2812, "Element #3 Label Text")
            Case 1188
                returnValue = ml_string(2834, "Element #3 Activation Delay")
            Case 1189
                returnValue = ml_string(2833, "Element #4 Alarm Configuration")
            Case 1190
                returnValue = ml_string(2815, "Element #4 Contact Recognition")
            Case 1191
                returnValue = ml_string(2816, "Element #4 Label Text")
            Case 1192
                returnValue = ml_string(2821, "Element #4 Activation Delay")
            Case 1193
                returnValue = ml_string(2826, "Element #5 Alarm Configuration")
            Case 1194
                returnValue = ml_string(2825, "Element #5 Contact Recognition")
            Case 1195
                returnValue = ml_string(2809, "Element #5 Label Text")
            Case 1196
                returnValue = ml_string(2796, "Element #5 Activation Delay")
            Case 1197
                returnValue = ml_string(2819, "Element #6 Alarm Configuration")
            Case 1198
                returnValue = ml_string(2800, "Element #6 Contact Recognition")
            Case 1199
                returnValue = ml_string(2824, "Element #6 Label Text")
            Case 1200
                returnValue = ml_string(2801, "Element #6 Activation Delay")
            Case 1201
                returnValue = ml_string(2805, "Element #7 Alarm Configuration")
            Case 1202
                returnValue = ml_string(2810, "Element #7 Contact Recognition")
            Case 1203
                returnValue = ml_string(2797, "Element #7 Label Text")
            Case 1204
                returnValue = ml_string(2793, "Element #7 Activation Delay")
            Case 1205
                returnValue = ml_string(2818, "Element #8 Alarm Configuration")
            Case 1206
                returnValue = ml_string(2832, "Element #8 Contact Recognition")
            Case 1207
                returnValue = ml_string(2811, "Element #8 Label Text")
            ' Input #n (1 to 7) uses the same four-field layout at ID 1205 + 4n + k; Input #5
            ' Activation Delay is 1205 + 20 + 3 = 1228.
            Case 1208
                returnValue = ml_string(2822, "Element #8 Activation Delay")
            Case 1209
                returnValue = ml_string(1990, "Input #1 Alarm Configuration")
            Case 1210
                returnValue = ml_string(2421, "Input #1 Contact Recognition")
            Case 1211
                returnValue = ml_string(1914, "Input #1 Label Text")
            Case 1212
                returnValue = ml_string(2000, "Input #1 Activation Delay")
            Case 1213
                returnValue = ml_string(1989, "Input #2 Alarm Configuration")
            Case 1214
                returnValue = ml_string(2402, "Input #2 Contact Recognition")
            Case 1215
                returnValue = ml_string(1856, "Input #2 Label Text")
            Case 1216
                returnValue = ml_string(1998, "Input #2 Activation Delay")
            Case 1217
                returnValue = ml_string(1988, "Input #3 Alarm Configuration")
            Case 1218
                returnValue = ml_string(2413, "Input #3 Contact Recognition")
            Case 1219
                returnValue = ml_string(1857, "Input #3 Label Text")
            Case 1220
                returnValue = ml_string(1999, "Input #3 Activation Delay")
            Case 1221
                returnValue = ml_string(1987, "Input #4 Alarm Configuration")
            Case 1222
                returnValue = ml_string(2406, "Input #4 Contact Recognition")
            Case 1223
                returnValue = ml_string(1909, "Input #4 Label Text")
            Case 1224
                returnValue = ml_string(1994, "Input #4 Activation Delay")
            Case 1225
                returnValue = ml_string(1986, "Input #5 Alarm Configuration")
            Case 1226
                returnValue = ml_string(2403, "Input #5 Contact Recognition")
            Case 1227
                returnValue = ml_string(1910, "Input #5 Label Text")
            Case 1228
                returnValue = ml_string(1997, "Input #5 Activation Delay")
            Case 1229
                returnValue = ml_string(1985, "Input #6 Alarm Configuration")
            Case 1230
                returnValue = ml_string(2414, "Input #6 Contact Recognition")
            Case 1231
                returnValue = ml_string(1911, "Input #6 Label Text")
            Case 1232
                returnValue = ml_string(1993, "Input #6 Activation Delay")
            Case 1233
                returnValue = ml_string(1984, "Input #7 Alarm Configuration")
            Case 1234
                returnValue = ml_string(2419, "Input #7 Contact Recognition")
            Case 1235
                returnValue = ml_string(1855, "Input #7 Label Text")
            Case 1236
                returnValue = ml_string(1996, "Input #7 Activation Delay")
            ' The AEM labels 1237 to 1242 and CEM labels 1243 to 1248 share the order build date,
            ' part number, version, boot version, model, serial, so a CEM label is its AEM ID plus
            ' 6.
            Case 1237
                returnValue = ml_string(4186, "AEM Application Build Date")
            Case 1238
                returnValue = ml_string(3503, "AEM App Part Num")
            Case 1239
                returnValue = ml_string(3488, "AEM App Version Info")
            Case 1240
                returnValue = ml_string(3509, "AEM Boot Version Info")
            Case 1241
                returnValue = ml_string(3492, "AEM Model Num")
            Case 1242
                returnValue = ml_string(3478, "AEM Serial Num")
            Case 1243
                returnValue = ml_string(4184, "CEM Application Build Date")
            Case 1244
                returnValue = ml_string(3476, "CEM Part Number")
            Case 1245
                returnValue = ml_string(3485, "CEM Version Number Info")
            Case 1246
                returnValue = ml_string(2945, "CEM Boot Version Info")
            Case 1247
                returnValue = ml_string(3475, "CEM Model Number")
            Case 1248
                returnValue = ml_string(3505, "CEM Serial Number")
            Case 1249
                returnValue = ml_string(862, "Part Number")
            Case 1250
                returnValue = ml_string(732, "Version Number Info")
            Case 1251
                returnValue = ml_string(893, "Boot Version Info")
            ' Configurable screen items use the same text order as the scrolling screen items at
            ' IDs 849 to 868, shifted by 403 IDs, so Item 2 is ID 1263 here against 860 there.
            Case 1252
                returnValue = ml_string(3497, "Configurable Screen Item for the Scrolling Screen 1")
            Case 1253
                returnValue = ml_string(3473, "Configurable Screen Item for the Scrolling Screen 10")
            Case 1254
                returnValue = ml_string(3511, "Configurable Screen Item for the Scrolling Screen 11")
            Case 1255
                returnValue = ml_string(3506, "Configurable Screen Item for the Scrolling Screen 12")
            Case 1256
                returnValue = ml_string(3487, "Configurable Screen Item for the Scrolling Screen 13")
            Case 1257
                returnValue = ml_string(3486, "Configurable Screen Item for the Scrolling Screen 14")
            Case 1258
                returnValue = ml_string(3481, "Configurable Screen Item for the Scrolling Screen 15")
            Case 1259
                returnValue = ml_string(3479, "Configurable Screen Item for the Scrolling Screen 16")
            Case 1260
                returnValue = ml_string(3477, "Configurable Screen Item for the Scrolling Screen 17")
            Case 1261
                returnValue = ml_string(3482, "Configurable Screen Item for the Scrolling Screen 18")
            Case 1262
                returnValue = ml_string(3480, "Configurable Screen Item for the Scrolling Screen 19")
            Case 1263
                returnValue = ml_string(3499, "Configurable Screen Item for the Scrolling Screen 2")
            Case 1264
                returnValue = ml_string(3474, "Configurable Screen Item for the Scrolling Screen 20")
            Case 1265
                returnValue = ml_string(3498, "Configurable Screen Item for the Scrolling Screen 3")
            Case 1266
                returnValue = ml_string(3495, "Configurable Screen Item for the Scrolling Screen 4")
            Case 1267
                returnValue = ml_string(3494, "Configurable Screen Item for the Scrolling Screen 5")
            Case 1268
                returnValue = ml_string(3496, "Configurable Screen Item for the Scrolling Screen 6")
            Case 1269
                returnValue = ml_string(3507, "Configurable Screen Item for the Scrolling Screen 7")
            Case 1270
                returnValue = ml_string(3508, "Configurable Screen Item for the Scrolling Screen 8")
            Case 1271
                returnValue = ml_string(3500, "Configurable Screen Item for the Scrolling Screen 9")
            ' These two arms pass whole sentences rather than names; their text is handed to
            ' ml_string like any other.
            Case 1272
                returnValue = ml_string(3493, "The time interval between each scrolling screen in seconds")
            Case 1273
                returnValue = ml_string(3490, "Determines the current type of summary screen being shown")
            ' Timer #10 comes first at IDs 1274 to 1277; timer #n for n from 1 to 9 has its name
            ' at 1274 + 4n and hours, minutes and seconds at the next three IDs, e.g. timer #3
            ' minutes is 1286 + 2 = 1288. The setting numbers run 4822 to 4851 in that ID order
            ' while name numbers are scattered.
            Case 1274
                returnValue = ml_string(628, "Timer name #10")
            Case 1275
                returnValue = ml_string(4822, "Timer setting #10 hours")
            Case 1276
                returnValue = ml_string(4823, "Timer setting #10 minutes")
            Case 1277
                returnValue = ml_string(4824, "Timer setting #10 seconds")
            Case 1278
                returnValue = ml_string(760, "Timer name #1")
            Case 1279
                returnValue = ml_string(4825, "Timer setting #1 Hours")
            Case 1280
                returnValue = ml_string(4826, "Timer setting #1 minutes")
            Case 1281
                returnValue = ml_string(4827, "Timer setting #1 seconds")
            Case 1282
                returnValue = ml_string(614, "Timer name #2")
            Case 1283
                returnValue = ml_string(4828, "Timer setting #2 hours")
            Case 1284
                returnValue = ml_string(4829, "Timer setting #2 minutes")
            Case 1285
                returnValue = ml_string(4830, "Timer setting #2 seconds")
            Case 1286
                returnValue = ml_string(606, "Timer name #3")
            Case 1287
                returnValue = ml_string(4831, "Timer setting #3 hours")
            Case 1288
                returnValue = ml_string(4832, "Timer setting #3 minutes")
            Case 1289
                returnValue = ml_string(4833, "Timer setting #3 seconds")
            Case 1290
                returnValue = ml_string(681, "Timer name #4")
            Case 1291
                returnValue = ml_string(4834, "Timer setting #4 hours")
            Case 1292
                returnValue = ml_string(4835, "Timer setting #4 minutes")
            Case 1293
                returnValue = ml_string(4836, "Timer setting #4 seconds")
            Case 1294
                returnValue = ml_string(671, "Timer name #5")
            Case 1295
                returnValue = ml_string(4837, "Timer setting #5 hours")
            Case 1296
                returnValue = ml_string(4838, "Timer setting #5 minutes")
            Case 1297
                returnValue = ml_string(4839, "Timer setting #5 seconds")
            Case 1298
                returnValue = ml_string(844, "Timer name #6")
            Case 1299
                returnValue = ml_string(4840, "Timer setting #6 hours")
            Case 1300
                returnValue = ml_string(4841, "Timer setting #6 minutes")
            Case 1301
                returnValue = ml_string(4842, "Timer setting #6 seconds")
            Case 1302
                returnValue = ml_string(835, "Timer name #7")
            Case 1303
                returnValue = ml_string(4843, "Timer setting #7 hours")
            Case 1304
                returnValue = ml_string(4844, "Timer setting #7 minutes")
            Case 1305
                returnValue = ml_string(4845, "Timer setting #7 seconds")
            Case 1306
                returnValue = ml_string(648, "Timer name #8")
            Case 1307
                returnValue = ml_string(4846, "Timer setting #8 hours")
            Case 1308
                returnValue = ml_string(4847, "Timer setting #8 minutes")
            Case 1309
                returnValue = ml_string(4848, "Timer setting #8 seconds")
            Case 1310
                returnValue = ml_string(638, "Timer name #9")
            Case 1311
                returnValue = ml_string(4849, "Timer setting #9 hours")
            Case 1312
                returnValue = ml_string(4850, "Timer setting #9 minutes")
            Case 1313
                returnValue = ml_string(4851, "Timer setting #9 seconds")
            ' Run time labels 1314 to 1325 come in hours-then-minutes pairs, in the order total,
            ' loaded, unloaded, first cumulative then session: ID = 1314 + 6s + 2c + m, so session
            ' unloaded minutes is 1314 + 6 + 4 + 1 = 1325.
            Case 1314
                returnValue = ml_string(1861, "Total Cumulative Engine Run Time Hours")
            Case 1315
                returnValue = ml_string(1969, "Total Cumulative Engine Run Time Minutes")
            Case 1316
                returnValue = ml_string(1959, "Cumulative Loaded Run Time Hours")
            Case 1317
                returnValue = ml_string(1898, "Cumulative Loaded Run Time Minutes")
            Case 1318
                returnValue = ml_string(2033, "Cumulative Unloaded Run Time Hours")
            Case 1319
                returnValue = ml_string(1859, "Cumulative Unloaded Run Time Minutes")
            Case 1320
                returnValue = ml_string(1894, "Total Session Engine Run Time Hours")
            Case 1321
                returnValue = ml_string(1922, "Total Session Engine Run Time Minutes")
            Case 1322
                returnValue = ml_string(1944, "Session Loaded Run Time Hours")
            Case 1323
                returnValue = ml_string(1871, "Session Loaded Run Time Minutes")
            Case 1324
                returnValue = ml_string(2018, "Session Unloaded Run Time Hours")
            Case 1325
                returnValue = ml_string(1945, "Session Unloaded Run Time Minutes")
            ' Output #n Label Text is ID 1325 + n for n from 1 to 4, ID 1407 + n for 10 to 28 and
            ' ID 1431 + n for 5 to 9, following text order like the outputs at IDs 130 to 189.
            Case 1326
                returnValue = ml_string(2016, "Output #1 Label Text")
            Case 1327
                returnValue = ml_string(2014, "Output #2 Label Text")
            Case 1328
                returnValue = ml_string(2015, "Output #3 Label Text")
            Case 1329
                returnValue = ml_string(1866, "Output #4 Label Text")
            ' Pre-alarm setting labels 1330 to 1342 group each function's fields together, but
            ' functions have one to three fields, so no stride gives a field's ID.
            Case 1330
                returnValue = ml_string(1880, "Battery Overvoltage Threshold")
            Case 1331
                returnValue = ml_string(649, "High Coolant Temp Pre-Alarm")
            Case 1332
                returnValue = ml_string(1950, "High Fuel Level Activation Delay")
            Case 1333
                returnValue = ml_string(1854, "High Fuel Level Threshold")
            Case 1334
                returnValue = ml_string(1863, "Low Battery Voltage Activation Delay")
            Case 1335
                returnValue = ml_string(1900, "Low Battery Voltage Threshold")
            Case 1336
                returnValue = ml_string(667, "Coolant Level Pre-Alarm")
            Case 1337
                returnValue = ml_string(612, "Low Coolant Temp Pre-Alarm")
            Case 1338
                returnValue = ml_string(1958, "Low Coolant Temp Threshold")
            Case 1339
                returnValue = ml_string(2020, "Maintenance Interval Threshold")
            Case 1340
                returnValue = ml_string(724, "Weak Battery Voltage Pre-Alarm")
            Case 1341
                returnValue = ml_string(1885, "Weak Battery Voltage Activation Delay")
            Case 1342
                returnValue = ml_string(1923, "Weak Battery Voltage Threshold")
            ' Contact input settings vary from two to four fields per function, and Grounded Delta
            ' Override Input at ID 1351 sits apart from its Contact Recognition at ID 1356, so no
            ' stride applies; the Low Fuel Level trio at 1363 to 1365 uses consecutive 5189 to
            ' 5191.
            Case 1343
                returnValue = ml_string(2418, "Auto Transfer Switch Contact Recognition")
            Case 1344
                returnValue = ml_string(1953, "Auto Transfer Switch Input")
            Case 1345
                returnValue = ml_string(2024, "Battery Charger Fail Activation Delay")
            Case 1346
                returnValue = ml_string(1954, "Battery Charger Fail Alarm Configuration")
            Case 1347
                returnValue = ml_string(2416, "Battery Charger Fail Contact Recognition")
            Case 1348
                returnValue = ml_string(2022, "Battery Charger Fail Input")
            Case 1349
                returnValue = ml_string(2407, "Battle Override Contact Recognition")
            Case 1350
                returnValue = ml_string(1870, "Battle Override Input")
            Case 1351
                returnValue = ml_string(2028, "Grounded Delta Override Input")
            Case 1352
                returnValue = ml_string(1941, "Fuel Leak Detect Activation Delay")
            Case 1353
                returnValue = ml_string(1864, "Fuel Leak Detect Alarm Configuration")
            Case 1354
                returnValue = ml_string(2398, "Fuel Leak Detect Contact Recognition")
            Case 1355
                returnValue = ml_string(2032, "Fuel Leak Detect Input")
            Case 1356
                returnValue = ml_string(2417, "Grounded Delta Override Contact Recognition")
            Case 1357
                returnValue = ml_string(2401, "Low Line Override Contact Recognition")
            Case 1358
                returnValue = ml_string(1960, "Low Line Override Input")
            Case 1359
                returnValue = ml_string(1951, "Low Coolant Level Activation Delay")
            Case 1360
                returnValue = ml_string(1897, "Low Coolant Level Alarm Configuration")
            Case 1361
                returnValue = ml_string(2410, "Low Coolant Level Contact Recognition")
            Case 1362
                returnValue = ml_string(1979, "Low Coolant Level Input")
            Case 1363
                returnValue = ml_string(5189, "Low Fuel Level Alarm Configuration")
            Case 1364
                returnValue = ml_string(5190, "Low Fuel Level Contact Recognition")
            Case 1365
                returnValue = ml_string(5191, "Low Fuel Level Input")
            Case 1366
                returnValue = ml_string(2422, "Single Phase Override Contact Recognition")
            Case 1367
                returnValue = ml_string(1882, "Single Phase Override Input")
            ' Frequency settings alternate over and under per field, except Underfrequency Inhibit
            ' Volts at ID 1372, which has no over twin.
            Case 1368
                returnValue = ml_string(1995, "Overfrequency Alarm Configuration")
            Case 1369
                returnValue = ml_string(2029, "Underfrequency Alarm Configuration")
            Case 1370
                returnValue = ml_string(2263, "Overfrequency Hysteresis")
            Case 1371
                returnValue = ml_string(2262, "Underfrequency Hysteresis")
            Case 1372
                returnValue = ml_string(2036, "Underfrequency Inhibit Volts")
            Case 1373
                returnValue = ml_string(1927, "Overfrequency Pickup")
            Case 1374
                returnValue = ml_string(1928, "Underfrequency Pickup")
            Case 1375
                returnValue = ml_string(2011, "Overfrequency Activation Delay")
            Case 1376
                returnValue = ml_string(1865, "Underfrequency Activation Delay")
            ' Remote Input #n for n from 19 to 26 uses the four-field layout at ID 1301 + 4n + k;
            ' Input #22 Label Text is 1301 + 88 + 2 = 1391.
            Case 1377
                returnValue = ml_string(2951, "Input #19 Alarm Configuration")
            Case 1378
                returnValue = ml_string(3008, "Input #19 Contact Recognition")
            Case 1379
                returnValue = ml_string(2988, "Input #19 Label Text")
            Case 1380
                returnValue = ml_string(2977, "Input #19 Activation Delay")
            Case 1381
                returnValue = ml_string(2972, "Input #20 Alarm Configuration")
            Case 1382
                returnValue = ml_string(2949, "Input #20 Contact Recognition")
            Case 1383
                returnValue = ml_string(2984, "Input #20 Label Text")
            Case 1384
                returnValue = ml_string(2974, "Input #20 Activation Delay")
            Case 1385
                returnValue = ml_string(3005, "Input #21 Alarm Configuration")
            Case 1386
                returnValue = ml_string(2981, "Input #21 Contact Recognition")
            Case 1387
                returnValue = ml_string(2989, "Input #21 Label Text")
            Case 1388
                returnValue = ml_string(2996, "Input #21 Activation Delay")
            Case 1389
                returnValue = ml_string(2953, "Input #22 Alarm Configuration")
            Case 1390
                returnValue = ml_string(2968, "Input #22 Contact Recognition")
            Case 1391
                returnValue = ml_string(2966, "Input #22 Label Text")
            Case 1392
                returnValue = ml_string(2975, "Input #22 Activation Delay")
            Case 1393
                returnValue = ml_string(2950, "Input #23 Alarm Configuration")
            Case 1394
                returnValue = ml_string(3002, "Input #23 Contact Recognition")
            Case 1395
                returnValue = ml_string(2969, "Input #23 Label Text")
            Case 1396
                returnValue = ml_string(2954, "Input #23 Activation Delay")
            Case 1397
                returnValue = ml_string(3001, "Input #24 Alarm Configuration")
            Case 1398
                returnValue = ml_string(3009, "Input #24 Contact Recognition")
            Case 1399
                returnValue = ml_string(2963, "Input #24 Label Text")
            Case 1400
                returnValue = ml_string(3012, "Input #24 Activation Delay")
            Case 1401
                returnValue = ml_string(2956, "Input #25 Alarm Configuration")
            Case 1402
                returnValue = ml_string(2980, "Input #25 Contact Recognition")
            Case 1403
                returnValue = ml_string(2965, "Input #25 Label Text")
            Case 1404
                returnValue = ml_string(2998, "Input #25 Activation Delay")
            Case 1405
                returnValue = ml_string(2983, "Input #26 Alarm Configuration")
            Case 1406
                returnValue = ml_string(2955, "Input #26 Contact Recognition")
            Case 1407
                returnValue = ml_string(2991, "Input #26 Label Text")
            Case 1408
                returnValue = ml_string(3006, "Input #26 Activation Delay")
            ' Inputs #17 and #18 come after #26 and follow ID 1341 + 4n + k, so Input #18
            ' Activation Delay is 1341 + 72 + 3 = 1416.
            Case 1409
                returnValue = ml_string(2997, "Input #17 Alarm Configuration")
            Case 1410
                returnValue = ml_string(2986, "Input #17 Contact Recognition")
            Case 1411
                returnValue = ml_string(2982, "Input #17 Label Text")
            Case 1412
                returnValue = ml_string(2993, "Input #17 Activation Delay")
            Case 1413
                returnValue = ml_string(2961, "Input #18 Alarm Configuration")
            Case 1414
                returnValue = ml_string(2992, "Input #18 Contact Recognition")
            Case 1415
                returnValue = ml_string(2973, "Input #18 Label Text")
            Case 1416
                returnValue = ml_string(3000, "Input #18 Activation Delay")
            ' Output labels #10 to #28 continue here; see the ID formulas given at ID 1326.
            Case 1417
                returnValue = ml_string(1966, "Output #10 Label Text")
            Case 1418
                returnValue = ml_string(1921, "Output #11 Label Text")
            Case 1419
                returnValue = ml_string(1920, "Output #12 Label Text")
            Case 1420
                returnValue = ml_string(3004, "Output #13 Label Text")
            Case 1421
                returnValue = ml_string(2979, "Output #14 Label Text")
            Case 1422
                returnValue = ml_string(2970, "Output #15 Label Text")
            Case 1423
                returnValue = ml_string(2999, "Output #16 Label Text")
            Case 1424
                returnValue = ml_string(2959, "Output #17 Label Text")
            Case 1425
                returnValue = ml_string(3010, "Output #18 Label Text")
            Case 1426
                returnValue = ml_string(2958, "Output #19 Label Text")
            Case 1427
                returnValue = ml_string(2971, "Output #20 Label Text")
            Case 1428
                returnValue = ml_string(2967, "Output #21 Label Text")
            Case 1429
                returnValue = ml_string(2987, "Output #22 Label Text")
            Case 1430
                returnValue = ml_string(3007, "Output #23 Label Text")
            Case 1431
                returnValue = ml_string(2964, "Output #24 Label Text")
            Case 1432
                returnValue = ml_string(2978, "Output #25 Label Text")
            Case 1433
                returnValue = ml_string(2960, "Output #26 Label Text")
            Case 1434
                returnValue = ml_string(2976, "Output #27 Label Text")
            Case 1435
                returnValue = ml_string(2995, "Output #28 Label Text")
            Case 1436
                returnValue = ml_string(2013, "Output #5 Label Text")
            Case 1437
                returnValue = ml_string(2035, "Output #6 Label Text")
            Case 1438
                returnValue = ml_string(2012, "Output #7 Label Text")
            Case 1439
                returnValue = ml_string(1879, "Output #8 Label Text")
            Case 1440
                returnValue = ml_string(2034, "Output #9 Label Text")
            ' Sender fail settings give alarm configuration and activation delay for coolant temp,
            ' fuel level, oil pressure and voltage sensing, but speed sender has only an
            ' activation delay at ID 1447.
            Case 1441
                returnValue = ml_string(1925, "Coolant Temp Sender Fail Alarm Configuration")
            Case 1442
                returnValue = ml_string(1937, "Coolant Temp Sender Fail Activation Delay")
            Case 1443
                returnValue = ml_string(2001, "Fuel Level Sender Fail Alarm Configuration")
            Case 1444
                returnValue = ml_string(1934, "Fuel Level Sender Fail Activation Delay")
            Case 1445
                returnValue = ml_string(1976, "Oil Pressure Sender Fail Alarm Configuration")
            Case 1446
                returnValue = ml_string(1970, "Oil Pressure Sender Fail Activation Delay")
            Case 1447
                returnValue = ml_string(1971, "Speed Sender Fail Activation Delay")
            Case 1448
                returnValue = ml_string(1974, "Voltage Sensing Fail Alarm Configuration")
            Case 1449
                returnValue = ml_string(2021, "Voltage Sensing Fail Activation Delay")
            Case 1450
                returnValue = ml_string(5272, "Customer Code")
            ' Section headings 1451 to 1479 mostly use rising numbers from 2672 to 2709, with some
            ' arms taking numbers from other ranges (2063, 4406, 4187, 4853, 2296).
            Case 1451
                returnValue = ml_string(2672, "General Settings")
            Case 1452
                returnValue = ml_string(2673, "Front Panel HMI")
            Case 1453
                returnValue = ml_string(2676, "Device Security Setup")
            Case 1454
                returnValue = ml_string(2063, "Clock Setup")
            Case 1455
                returnValue = ml_string(2677, "Communications")
            Case 1456
                returnValue = ml_string(2678, "CAN Bus Setup")
            Case 1457
                returnValue = ml_string(4406, "ECU Setup")
            Case 1458
                returnValue = ml_string(2680, "RS485 Setup")
            Case 1459
                returnValue = ml_string(2681, "System Parameters")
            Case 1460
                returnValue = ml_string(2682, "System Settings")
            Case 1461
                returnValue = ml_string(4187, "Remote Module Setup")
            Case 1462
                returnValue = ml_string(2683, "Crank Settings")
            Case 1463
                returnValue = ml_string(2684, "Automatic Restart")
            Case 1464
                returnValue = ml_string(2685, "Exercise Timer")
            Case 1465
                returnValue = ml_string(2686, "Programmable Inputs")
            Case 1466
                returnValue = ml_string(2688, "Programmable Functions")
            Case 1467
                returnValue = ml_string(2689, "Programmable Outputs")
            Case 1468
                returnValue = ml_string(4853, "Horn Configuration")
            ' The protection headings carry the same numeric prefixes in parentheses as the trip
            ' and alarm labels, but in the order 27, 59, 47, 81, 50 rather than the 27, 47, 50,
            ' 59, 81 order used at ID 202.
            Case 1469
                returnValue = ml_string(2296, "Voltage")
            Case 1470
                returnValue = ml_string(2692, "Undervoltage (27)")
            Case 1471
                returnValue = ml_string(2694, "Overvoltage (59)")
            Case 1472
                returnValue = ml_string(2696, "Phase Imbalance (47)")
            Case 1473
                returnValue = ml_string(2697, "Frequency (81)")
            Case 1474
                returnValue = ml_string(2698, "Current")
            Case 1475
                returnValue = ml_string(2699, "Overcurrent (50)")
            Case 1476
                returnValue = ml_string(2703, "Breaker Management")
            Case 1477
                returnValue = ml_string(2704, "Breaker Hardware")
            Case 1478
                returnValue = ml_string(2705, "Bus Condition Detection")
            Case 1479
                returnValue = ml_string(2709, "Programmable Senders")
            Case 1480
                returnValue = ml_string(1235, "Percent Fuel Level")
            ' This literal contains a non-ASCII trademark sign, so the source file has to be saved
            ' in an encoding that keeps it or the text passed to ml_string changes.
            Case 1481
                returnValue = ml_string(4612, "BESTlogic™Plus Programmable Logic")
            Case 1482
                returnValue = ml_string(2711, "Logic Timers")
            ' Short option texts 1483 to 1488; the CT options use 271 and 270 next to the Current
            ' Sensing Input Type label at ID 1094.
            Case 1483
                returnValue = ml_string(271, "5A CTs")
            Case 1484
                returnValue = ml_string(270, "1A CTs")
            Case 1485
                returnValue = ml_string(5193, "Analog Senders")
            Case 1486
                returnValue = ml_string(5194, "J1939 CAN Bus")
            Case 1487
                returnValue = ml_string(5273, "Both")
            Case 1488
                returnValue = ml_string(506, "None")
            Case 1489
                returnValue = ml_string(5195, "Mains Failure Detection")
            ' Single phase and 3 phase pickups differ by one in number: overvoltage 4994 and 4995
            ' (IDs 1491, 1494), undervoltage 4998 and 4999 (1493, 1496), undervoltage inhibit
            ' frequency 5239 and 5240 (1492, 1495), overcurrent 4987 and 4988 (1499, 1500).
            Case 1490
                returnValue = ml_string(4991, "Phase Imbalance (47) Pickup")
            Case 1491
                returnValue = ml_string(4994, "Overvoltage (59) Single Phase Pickup")
            Case 1492
                returnValue = ml_string(5239, "Undervoltage (27) Single Phase Inhibit Frequency")
            Case 1493
                returnValue = ml_string(4998, "Undervoltage (27) Single Phase Pickup")
            Case 1494
                returnValue = ml_string(4995, "Overvoltage (59) 3 Phase Pickup")
            Case 1495
                returnValue = ml_string(5240, "Undervoltage (27) 3 Phase Inhibit Frequency")
            Case 1496
                returnValue = ml_string(4999, "Undervoltage (27) 3 Phase Pickup")
            Case 1497
                returnValue = ml_string(5237, "Underfrequency (81) Inhibit Volts")
            Case 1498
                returnValue = ml_string(4989, "Overfrequency (81) Pickup")
            Case 1499
                returnValue = ml_string(4987, "Overcurrent (50) Single Phase Pickup")
            Case 1500
                returnValue = ml_string(4988, "Overcurrent (50) 3 Phase Pickup")
            Case 1501
                returnValue = ml_string(4990, "Underfrequency (81) Pickup")
            Case 1502
                returnValue = ml_string(576, "12V")
            Case 1503
                returnValue = ml_string(566, "24V")
            ' Failure texts 1504 to 1508 pass 2441, 2526, 2525, 2432 and 2524.
            Case 1504
                returnValue = ml_string(2441, "Loss of ECU Coms")
            Case 1505
                returnValue = ml_string(2526, "Emergency Shutdown")
            Case 1506
                returnValue = ml_string(2525, "Transfer Fail")
            Case 1507
                returnValue = ml_string(2432, "Battery Charger Failure")
            Case 1508
                returnValue = ml_string(2524, "Auto Restart Failure")
            Case 1509
                returnValue = ml_string(2457, "Always")
            Case 1510
                returnValue = ml_string(2458, "While Engine Running Only")
            ' Connection texts 1 phase AB and AC use 2484 and 2485, between Delta and Wye (2482,
            ' 2483) and Grounded Delta (2486) at IDs 1565 to 1567, while Three Phase uses 5168.
            Case 1511
                returnValue = ml_string(2484, "1 phase AB")
            Case 1512
                returnValue = ml_string(2485, "1 phase AC")
            Case 1513
                returnValue = ml_string(5168, "Three Phase")
            ' Expansion module texts: CEM Comm Fail and Duplicate CEM use 2904 and 2905, CEM HW
            ' Mismatch 4178, and the output count options at IDs 1517 and 1518 use 4179 and 4180.
            Case 1514
                returnValue = ml_string(2904, "CEM Comm Fail")
            Case 1515
                returnValue = ml_string(2905, "Duplicate CEM")
            Case 1516
                returnValue = ml_string(4178, "CEM HW Mismatch")
            Case 1517
                returnValue = ml_string(4179, "18 Outputs")
            Case 1518
                returnValue = ml_string(4180, "24 Outputs")
            ' Baud texts run from 9600 down to 1200 with numbers 2478 to 2481, so the number is
            ' the ID plus 959.
            Case 1519
                returnValue = ml_string(2478, "9600 Baud")
            Case 1520
                returnValue = ml_string(2479, "4800 Baud")
            Case 1521
                returnValue = ml_string(2480, "2400 Baud")
            Case 1522
                returnValue = ml_string(2481, "1200 Baud")
            ' Parity texts use 2566 to 2568, the ID plus 1043.
            Case 1523
                returnValue = ml_string(2566, "No Parity")
            Case 1524
                returnValue = ml_string(2567, "Odd Parity")
            Case 1525
                returnValue = ml_string(2568, "Even Parity")
            Case 1526
                returnValue = ml_string(25, "NOT Configured")
            Case 1527
                returnValue = ml_string(26, "Configured")
            ' Over 1, Over 2, Under 1 and Under 2 use 3361 to 3364, the ID plus 1833.
            Case 1528
                returnValue = ml_string(3361, "Over 1")
            Case 1529
                returnValue = ml_string(3362, "Over 2")
            Case 1530
                returnValue = ml_string(3363, "Under 1")
            Case 1531
                returnValue = ml_string(3364, "Under 2")
            ' Pulse uses 22, between Contact Type (21, ID 12) and Continuous (23, ID 86).
            Case 1532
                returnValue = ml_string(22, "Pulse")
            ' Weekdays run Sunday to Saturday with numbers 2569 to 2575, so the number is the ID
            ' plus 1036 and the ID minus 1533 counts days from Sunday as 0.
            Case 1533
                returnValue = ml_string(2569, "Sunday")
            Case 1534
                returnValue = ml_string(2570, "Monday")
            Case 1535
                returnValue = ml_string(2571, "Tuesday")
            Case 1536
                returnValue = ml_string(2572, "Wednesday")
            Case 1537
                returnValue = ml_string(2573, "Thursday")
            Case 1538
                returnValue = ml_string(2574, "Friday")
            Case 1539
                returnValue = ml_string(2575, "Saturday")
            ' Disabled, Floating and Fixed use 2553 to 2555.
            Case 1540
                returnValue = ml_string(2553, "Disabled")
            Case 1541
                returnValue = ml_string(2554, "Floating")
            Case 1542
                returnValue = ml_string(2555, "Fixed")
            ' Local and UTC reference texts use 2076 and 2075, reversed against their IDs.
            Case 1543
                returnValue = ml_string(2076, "Respective to Local Time")
            Case 1544
                returnValue = ml_string(2075, "Respective to UTC Time")
            ' ECU type option texts 1545 to 1552 use 2445, 2447, 4161, 5017, 5016, 4757, 5054 and
            ' 5274; the engine label at ID 68 uses 2446, between the first two.
            Case 1545
                returnValue = ml_string(2445, "Standard")
            Case 1546
                returnValue = ml_string(2447, "DRALERIA MDEC")
            Case 1547
                returnValue = ml_string(4161, "DRALERIA ADEC")
            Case 1548
                returnValue = ml_string(5017, "DRALERIA ECU7/ECU8")
            Case 1549
                returnValue = ml_string(5016, "GM/Doosan")
            Case 1550
                returnValue = ml_string(4757, "Cummins")
            Case 1551
                returnValue = ml_string(5054, "DRALERIA Smart Connect")
            Case 1552
                returnValue = ml_string(5274, "Scania")
            ' Output Select (53, ID 786), Fuel Contact (54), Pre-start Contact (55) and ECU
            ' Contact Control (56, ID 1831) hold four consecutive numbers spread over IDs 786,
            ' 1553, 1554 and 1831.
            Case 1553
                returnValue = ml_string(54, "Fuel Contact")
            Case 1554
                returnValue = ml_string(55, "Pre-start Contact")
            ' Disable uses 12 while Enable at ID 725 uses 13.
            Case 1555
                returnValue = ml_string(12, "Disable")
            Case 1556
                returnValue = ml_string(4900, "Closed")
            ' English and Metric use 285 and 284, next to System Units (283) at ID 1112.
            Case 1557
                returnValue = ml_string(285, "English")
            Case 1558
                returnValue = ml_string(284, "Metric")
            Case 1559
                returnValue = ml_string(2661, "Monthly")
            Case 1560
                returnValue = ml_string(2662, "Weekly")
            Case 1561
                returnValue = ml_string(2663, "Daily")
            ' Fuel type texts use 2487 to 2489 in ID order.
            Case 1562
                returnValue = ml_string(2487, "Fuel Lvl")
            Case 1563
                returnValue = ml_string(2488, "Natural Gas")
            Case 1564
                returnValue = ml_string(2489, "Liquid Propane")
            ' Delta and Wye use 2482 and 2483, and Grounded Delta 2486, leaving 2484 and 2485 to
            ' the single phase texts at IDs 1511 and 1512.
            Case 1565
                returnValue = ml_string(2482, "Delta")
            Case 1566
                returnValue = ml_string(2483, "Wye")
            Case 1567
                returnValue = ml_string(2486, "Grounded Delta")
            ' Trip option texts use 2464 to 2467 and 2469; 2468 belongs to the phase imbalance
            ' trip at ID 376.
            Case 1568
                returnValue = ml_string(2464, "81 Underfrequency Trip")
            Case 1569
                returnValue = ml_string(2465, "81 Overfrequency Trip")
            Case 1570
                returnValue = ml_string(2466, "59 Overvoltage Trip")
            Case 1571
                returnValue = ml_string(2467, "27 Undervoltage Trip")
            Case 1572
                returnValue = ml_string(2469, "50 Overcurrent Trip")
            ' Scrolling screen choice texts run from 1573 to 1608; Blank, RPM Source and Run Time
            ' use 3386 to 3388 while RPM uses 3365.
            Case 1573
                returnValue = ml_string(3386, "Blank")
            Case 1574
                returnValue = ml_string(3365, "RPM")
            Case 1575
                returnValue = ml_string(3387, "RPM Source")
            Case 1576
                returnValue = ml_string(3388, "Run Time")
            ' Gen VAB to Gen VCN use 3366 to 3371, the ID plus 1789, and Bus Freq follows with
            ' 3372.
            Case 1577
                returnValue = ml_string(3366, "Gen VAB")
            Case 1578
                returnValue = ml_string(3367, "Gen VBC")
            Case 1579
                returnValue = ml_string(3368, "Gen VCA")
            Case 1580
                returnValue = ml_string(3369, "Gen VAN")
            Case 1581
                returnValue = ml_string(3370, "Gen VBN")
            Case 1582
                returnValue = ml_string(3371, "Gen VCN")
            Case 1583
                returnValue = ml_string(3372, "Bus Freq")
            ' Bus VAB, VBC and VCA use 5177 to 5179; Gen Freq at ID 1587 uses 2577, outside the
            ' 33xx run.
            Case 1584
                returnValue = ml_string(5177, "Bus VAB")
            Case 1585
                returnValue = ml_string(5178, "Bus VBC")
            Case 1586
                returnValue = ml_string(5179, "Bus VCA")
            Case 1587
                returnValue = ml_string(2577, "Gen Freq")
            Case 1588
                returnValue = ml_string(3374, "Gen PF")
            Case 1589
                returnValue = ml_string(3389, "Gen KwH")
            ' Gen IA to IC and the KW and KVA texts at IDs 1590 to 1600 use 3375 to 3385, the ID
            ' plus 1785; Gen PF and Gen KwH before them use 3374 and 3389.
            Case 1590
                returnValue = ml_string(3375, "Gen IA")
            Case 1591
                returnValue = ml_string(3376, "Gen IB")
            Case 1592
                returnValue = ml_string(3377, "Gen IC")
            Case 1593
                returnValue = ml_string(3378, "KW A")
            Case 1594
                returnValue = ml_string(3379, "KW B")
            Case 1595
                returnValue = ml_string(3380, "KW C")
            Case 1596
                returnValue = ml_string(3381, "KW Total")
            Case 1597
                returnValue = ml_string(3382, "KVA A")
            Case 1598
                returnValue = ml_string(3383, "KVA B")
            Case 1599
                returnValue = ml_string(3384, "KVA C")
            Case 1600
                returnValue = ml_string(3385, "KVA Total")
            ' KVAR A, B, C and Total use 5180, 5238, 5182 and 5183, so B breaks the run.
            Case 1601
                returnValue = ml_string(5180, "KVAR A")
            Case 1602
                returnValue = ml_string(5238, "KVAR B")
            Case 1603
                returnValue = ml_string(5182, "KVAR C")
            Case 1604
                returnValue = ml_string(5183, "KVAR Total")
            Case 1605
                returnValue = ml_string(5087, "Engine Percent Load")
            Case 1606
                returnValue = ml_string(5289, "DEF Tank 1 Level %")
            Case 1607
                returnValue = ml_string(5290, "DEF Tank 2 Level %")
            Case 1608
                returnValue = ml_string(5277, "KW Load Percent")
            ' Connected texts for the three modules use 4784 to 4786.
            Case 1609
                returnValue = ml_string(4784, "LSM Connected")
            Case 1610
                returnValue = ml_string(4785, "CEM Connected")
            Case 1611
                returnValue = ml_string(4786, "AEM Connected")
            ' Language texts Spanish, French and German use 2477, 5202 and 5203; Chinese is the
            ' last arm, ID 1838, with 2476.
            Case 1612
                returnValue = ml_string(2477, "Spanish")
            Case 1613
                returnValue = ml_string(5202, "French")
            Case 1614
                returnValue = ml_string(5203, "German")
            ' Logic Control Relay n for n from 1 to 16 is ID 1614 + n with number 4764 + n.
            Case 1615
                returnValue = ml_string(4765, "Logic Control Relay 1")
            Case 1616
                returnValue = ml_string(4766, "Logic Control Relay 2")
            Case 1617
                returnValue = ml_string(4767, "Logic Control Relay 3")
            Case 1618
                returnValue = ml_string(4768, "Logic Control Relay 4")
            Case 1619
                returnValue = ml_string(4769, "Logic Control Relay 5")
            Case 1620
                returnValue = ml_string(4770, "Logic Control Relay 6")
            Case 1621
                returnValue = ml_string(4771, "Logic Control Relay 7")
            Case 1622
                returnValue = ml_string(4772, "Logic Control Relay 8")
            Case 1623
                returnValue = ml_string(4773, "Logic Control Relay 9")
            Case 1624
                returnValue = ml_string(4774, "Logic Control Relay 10")
            Case 1625
                returnValue = ml_string(4775, "Logic Control Relay 11")
            Case 1626
                returnValue = ml_string(4776, "Logic Control Relay 12")
            Case 1627
                returnValue = ml_string(4777, "Logic Control Relay 13")
            Case 1628
                returnValue = ml_string(4778, "Logic Control Relay 14")
            Case 1629
                returnValue = ml_string(4779, "Logic Control Relay 15")
            Case 1630
                returnValue = ml_string(4780, "Logic Control Relay 16")
            Case 1631
                returnValue = ml_string(4223, "Predefined")
            Case 1632
                returnValue = ml_string(4224, "Programmable")
            ' Engine alarm texts 1633 to 1673: 1634 to 1639 use ID + 836 (2470 to 2475) and 1667
            ' to 1673 use ID + 892 (2559 to 2565).
            Case 1633
                returnValue = ml_string(4225, "High ECU Supply Voltage")
            Case 1634
                returnValue = ml_string(2470, "Combined Red")
            Case 1635
                returnValue = ml_string(2471, "Low Fuel Delivery Pressure")
            Case 1636
                returnValue = ml_string(2472, "Low Aftercooler Coolant Level")
            Case 1637
                returnValue = ml_string(2473, "High Coolant Temperature")
            Case 1638
                returnValue = ml_string(2474, "High Oil Temperature")
            Case 1639
                returnValue = ml_string(2475, "High Charge Air Temperature")
            ' IDs 1640 to 1647 use 4262 to 4269 (ID + 2622) while the following run 1648 to 1666
            ' uses 4243 to 4261 (ID + 2595), so the numbers 4243 to 4269 cover both runs in
            ' swapped order.
            Case 1640
                returnValue = ml_string(4262, "High Fuel Filter Diff Pressure")
            Case 1641
                returnValue = ml_string(4263, "Overspeed Test On")
            Case 1642
                returnValue = ml_string(4264, "High Ambient Temp")
            Case 1643
                returnValue = ml_string(4265, "High Temp Coil 3")
            Case 1644
                returnValue = ml_string(4266, "High Temp Coil 2")
            Case 1645
                returnValue = ml_string(4267, "High Temp Coil 1")
            Case 1646
                returnValue = ml_string(4268, "High Pressure Input 2")
            Case 1647
                returnValue = ml_string(4269, "High Pressure Input 1")
            ' Start of the ID + 2595 run that ends at ID 1666 with 4261.
            Case 1648
                returnValue = ml_string(4243, "Low Storage Tank")
            Case 1649
                returnValue = ml_string(4244, "High Storage Tank")
            Case 1650
                returnValue = ml_string(4245, "Low Day Tank")
            Case 1651
                returnValue = ml_string(4246, "High Day Tank")
            Case 1652
                returnValue = ml_string(4247, "Alternator Winding Temp")
            Case 1653
                returnValue = ml_string(4248, "Idle Speed Low")
            Case 1654
                returnValue = ml_string(4249, "Runup Speed Low")
            Case 1655
                returnValue = ml_string(4250, "Start Speed Low")
            Case 1656
                returnValue = ml_string(4251, "Priming Fault")
            Case 1657
                returnValue = ml_string(4252, "Low Charge Air Coolant Level")
            Case 1658
                returnValue = ml_string(4253, "High Fuel Temp")
            Case 1659
                returnValue = ml_string(4254, "High Exhaust Temp B")
            Case 1660
                returnValue = ml_string(4255, "High Exhaust Temp A")
            Case 1661
                returnValue = ml_string(4256, "Low ECU Supply Voltage")
            Case 1662
                returnValue = ml_string(4257, "Engine Speed Too Low")
            Case 1663
                returnValue = ml_string(4258, "High Voltage Supply")
            Case 1664
                returnValue = ml_string(4259, "Low Voltage Supply")
            Case 1665
                returnValue = ml_string(4260, "Speed Demand Fail")
            Case 1666
                returnValue = ml_string(4261, "ECU Faulty")
            Case 1667
                returnValue = ml_string(2559, "Combined Yellow")
            Case 1668
                returnValue = ml_string(2560, "Low Charge Air Pressure")
            Case 1669
                returnValue = ml_string(2561, "Low Fuel Rail Pressure")
            Case 1670
                returnValue = ml_string(2562, "High Fuel Rail Pressure")
            Case 1671
                returnValue = ml_string(2563, "Shutdown Override")
            Case 1672
                returnValue = ml_string(2564, "High Intercooler Temperature")
            Case 1673
                returnValue = ml_string(2565, "High ECU Temperature")
            ' CAN module texts use 2453 to 2456.
            Case 1674
                returnValue = ml_string(2453, "CAN Module 201")
            Case 1675
                returnValue = ml_string(2454, "CAN Module 302")
            Case 1676
                returnValue = ml_string(2455, "CAN Module 303")
            Case 1677
                returnValue = ml_string(2456, "CAN Module 304")
            ' Speed demand option texts use 2547 to 2551.
            Case 1678
                returnValue = ml_string(2547, "Analog CAN")
            Case 1679
                returnValue = ml_string(2548, "Up Down ECU")
            Case 1680
                returnValue = ml_string(2549, "Up Down CAN")
            Case 1681
                returnValue = ml_string(2550, "Analog ECU")
            Case 1682
                returnValue = ml_string(2551, "No CAN Demand")
            ' Months run January to December with numbers 2621 to 2632, the ID plus 938, so the ID
            ' minus 1682 gives the month number, e.g. March is ID 1685.
            Case 1683
                returnValue = ml_string(2621, "January")
            Case 1684
                returnValue = ml_string(2622, "February")
            Case 1685
                returnValue = ml_string(2623, "March")
            Case 1686
                returnValue = ml_string(2624, "April")
            Case 1687
                returnValue = ml_string(2625, "May")
            Case 1688
                returnValue = ml_string(2626, "June")
            Case 1689
                returnValue = ml_string(2627, "July")
            Case 1690
                returnValue = ml_string(2628, "August")
            Case 1691
                returnValue = ml_string(2629, "September")
            Case 1692
                returnValue = ml_string(2630, "October")
            Case 1693
                returnValue = ml_string(2631, "November")
            Case 1694
                returnValue = ml_string(2632, "December")
            ' ECU status texts 1695 to 1704 use numbers from 4226 to 4507 in no order.
            Case 1695
                returnValue = ml_string(4240, "ECU Override")
            Case 1696
                returnValue = ml_string(4507, "External Stop Active")
            Case 1697
                returnValue = ml_string(4270, "Speed Demand Fail Mode")
            Case 1698
                returnValue = ml_string(4241, "Speed Increase")
            Case 1699
                returnValue = ml_string(4242, "Speed Decrease")
            Case 1700
                returnValue = ml_string(4237, "Cylinder Cutout")
            Case 1701
                returnValue = ml_string(4505, "Load Gen On")
            Case 1702
                returnValue = ml_string(4239, "Preheat Temp Not Reached")
            Case 1703
                returnValue = ml_string(4226, "Can Mode Feedback")
            Case 1704
                returnValue = ml_string(4506, "Priming Pump On")
            ' The texts 501 and 502 use 4606 and 4607.
            Case 1705
                returnValue = ml_string(4606, "501")
            Case 1706
                returnValue = ml_string(4607, "502")
            Case 1707
                returnValue = ml_string(574, "Zero")
            Case 1708
                returnValue = ml_string(595, "One")
            Case 1709
                returnValue = ml_string(558, "Two")
            Case 1710
                returnValue = ml_string(4219, "On")
            ' Fault texts 1711 to 1717 use falling numbers 2442, 2440, 2439, 2437, 2436, 2434 and
            ' 2433.
            Case 1711
                returnValue = ml_string(2442, "Maintenance Due")
            Case 1712
                returnValue = ml_string(2440, "Diagnostic Trouble Code")
            Case 1713
                returnValue = ml_string(2439, "Loss of Rem. Module Coms")
            Case 1714
                returnValue = ml_string(2437, "Gen Breaker Fail to Close")
            Case 1715
                returnValue = ml_string(2436, "Gen Breaker Fail to Open")
            Case 1716
                returnValue = ml_string(2434, "Mains Breaker Fail to Close")
            Case 1717
                returnValue = ml_string(2433, "Mains Breaker Fail to Open")
            ' Fuel filter leak and checksum texts use falling 4177, 4176 and 4175.
            Case 1718
                returnValue = ml_string(4177, "Fuel Filter 1 Leak")
            Case 1719
                returnValue = ml_string(4176, "Fuel Filter 2 Leak")
            Case 1720
                returnValue = ml_string(4175, "Checksum Fail")
            Case 1721
                returnValue = ml_string(4764, "Serial Flash Read Failure")
            Case 1722
                returnValue = ml_string(5157, "Gen Reverse Rotation")
            ' Off During Rest, On During Rest and Preheat Before Crank use 2556 to 2558; Prestart
            ' Rest Configuration at ID 829 uses 2227.
            Case 1723
                returnValue = ml_string(2556, "Off During Rest")
            Case 1724
                returnValue = ml_string(2557, "On During Rest")
            Case 1725
                returnValue = ml_string(2558, "Preheat Before Crank")
            ' Alarm, Pre-Alarm and Status Only use 2443, 2712 and 3359.
            Case 1726
                returnValue = ml_string(2443, "Alarm")
            Case 1727
                returnValue = ml_string(2712, "Pre-Alarm")
            Case 1728
                returnValue = ml_string(3359, "Status Only")
            Case 1729
                returnValue = ml_string(2657, "50 Hz")
            Case 1730
                returnValue = ml_string(2658, "60 Hz")
            ' Input 17 and Output 17 to 28 continue the Input and Output runs from IDs 483 to 516:
            ' Output n here is ID 1715 + n with number 2896 + n.
            Case 1731
                returnValue = ml_string(2894, "Input 17")
            Case 1732
                returnValue = ml_string(2913, "Output 17")
            Case 1733
                returnValue = ml_string(2914, "Output 18")
            Case 1734
                returnValue = ml_string(2915, "Output 19")
            Case 1735
                returnValue = ml_string(2916, "Output 20")
            Case 1736
                returnValue = ml_string(2917, "Output 21")
            Case 1737
                returnValue = ml_string(2918, "Output 22")
            Case 1738
                returnValue = ml_string(2919, "Output 23")
            Case 1739
                returnValue = ml_string(2920, "Output 24")
            Case 1740
                returnValue = ml_string(2921, "Output 25")
            Case 1741
                returnValue = ml_string(2922, "Output 26")
            Case 1742
                returnValue = ml_string(2923, "Output 27")
            Case 1743
                returnValue = ml_string(2924, "Output 28")
            ' Generator Voltage uses 2527.
            Case 1744
                returnValue = ml_string(2527, "Generator Voltage")
            ' A-B and A-C use 295 and 294, reversed against their IDs, next to Single Phase
            ' Override Sensing (293) at ID 45.
            Case 1745
                returnValue = ml_string(295, "A-B")
            Case 1746
                returnValue = ml_string(294, "A-C")
            ' MPU and MPU_Freq use 2576 and 2578, with 2577 taken by Gen Freq at ID 1587.
            Case 1747
                returnValue = ml_string(2576, "MPU")
            Case 1748
                returnValue = ml_string(2578, "MPU_Freq")
            Case 1749
                returnValue = ml_string(79, "Open After Disconnect")
            Case 1750
                returnValue = ml_string(80, "Closed While Running")
            ' Logic status texts 1751 to 1778 mix ranges; cooldown and override statuses at 1755
            ' to 1765 form the one regular run.
            Case 1751
                returnValue = ml_string(4781, "Lamp Test Active")
            Case 1752
                returnValue = ml_string(4231, "Cool Down Stop Request From Logic")
            Case 1753
                returnValue = ml_string(4232, "Cool Down Request From Logic")
            Case 1754
                returnValue = ml_string(4235, "PF Mode Active")
            ' IDs 1755 to 1765 use 2490 to 2500, the ID plus 735.
            Case 1755
                returnValue = ml_string(2490, "Cooldown Timer Active")
            Case 1756
                returnValue = ml_string(2491, "Gen Failed")
            Case 1757
                returnValue = ml_string(2492, "Gen Stable")
            Case 1758
                returnValue = ml_string(2493, "Gen Dead")
            Case 1759
                returnValue = ml_string(2494, "Bus Failed")
            Case 1760
                returnValue = ml_string(2495, "Gen Breaker Status")
            Case 1761
                returnValue = ml_string(2496, "Grounded Delta Override Enabled")
            Case 1762
                returnValue = ml_string(2497, "Battle Override Enabled")
            Case 1763
                returnValue = ml_string(2498, "Low Line Override Enabled")
            Case 1764
                returnValue = ml_string(2499, "Single Phase AC Override Enabled")
            Case 1765
                returnValue = ml_string(2500, "Single Phase Override Enabled")
            ' Breaker closed texts use 4787 for mains and 4783 for generator.
            Case 1766
                returnValue = ml_string(4787, "Mains Breaker Closed")
            Case 1767
                returnValue = ml_string(4783, "Gen Breaker Closed")
            Case 1768
                returnValue = ml_string(4438, "var Mode Active")
            Case 1769
                returnValue = ml_string(4788, "Mains Fail Test Active")
            Case 1770
                returnValue = ml_string(2356, "Parallel To Mains")
            Case 1771
                returnValue = ml_string(4936, "Sync Active")
            Case 1772
                returnValue = ml_string(4948, "Sync Voltage OK")
            Case 1773
                returnValue = ml_string(4947, "Sync Slip Frequency OK")
            Case 1774
                returnValue = ml_string(5042, "Sync Phase Angle OK")
            Case 1775
                returnValue = ml_string(5011, "Sync Breaker Close OK")
            Case 1776
                returnValue = ml_string(5154, "Mains Fail Transfer Inhibit")
            Case 1777
                returnValue = ml_string(5161, "Automatic Breaker Operation Inhibit")
            Case 1778
                returnValue = ml_string(5156, "Gen Forward Rotation")
            Case 1779
                returnValue = ml_string(5216, "Transitions Only")
            ' Primary and Secondary use 2659 and 2660.
            Case 1780
                returnValue = ml_string(2659, "Primary")
            Case 1781
                returnValue = ml_string(2660, "Secondary")
            ' First to Last use 2448 to 2452, the ID plus 666.
            Case 1782
                returnValue = ml_string(2448, "First")
            Case 1783
                returnValue = ml_string(2449, "Second")
            Case 1784
                returnValue = ml_string(2450, "Third")
            Case 1785
                returnValue = ml_string(2451, "Fourth")
            Case 1786
                returnValue = ml_string(2452, "Last")
            ' Transfer state texts 1787 to 1793 use 5246 to 5252, the ID plus 3459.
            Case 1787
                returnValue = ml_string(5246, "Transition To Disabled")
            Case 1788
                returnValue = ml_string(5247, "Transfer Timer Active")
            Case 1789
                returnValue = ml_string(5248, "Transferring To Gens")
            Case 1790
                returnValue = ml_string(5249, "Power From Gens")
            Case 1791
                returnValue = ml_string(5250, "Return Timer Active")
            Case 1792
                returnValue = ml_string(5251, "Transferring To Mains")
            Case 1793
                returnValue = ml_string(5252, "Power From Mains")
            ' IDs 1794 to 1798 use 5292 to 5296, the ID plus 3498; Mains Fail Return Failed at
            ' 1794 and Mains Fail Return Fail at 1797 are separate arms.
            Case 1794
                returnValue = ml_string(5292, "Mains Fail Return Failed")
            Case 1795
                returnValue = ml_string(5293, "Mains Fail Max Return Time")
            Case 1796
                returnValue = ml_string(5294, "Max Return Time")
            Case 1797
                returnValue = ml_string(5295, "Mains Fail Return Fail")
            Case 1798
                returnValue = ml_string(5296, "Rest Time")
            ' RPM Bandwidth uses 5006, breaking the ID + 3498 run, and IDs 1800 and 1801 use ID +
            ' 3497.
            Case 1799
                returnValue = ml_string(5006, "RPM Bandwidth")
            Case 1800
                returnValue = ml_string(5297, "Regeneration Interlock")
            Case 1801
                returnValue = ml_string(5298, "DPF Outlet Gas Temperature")
            ' IDs 1802 to 1830 use 5300 to 5328, the ID plus 3498.
            Case 1802
                returnValue = ml_string(5300, "DRALERIA Combined Red")
            Case 1803
                returnValue = ml_string(5301, "Coil 1 High Temperature")
            Case 1804
                returnValue = ml_string(5302, "Coil 2 High Temperature")
            Case 1805
                returnValue = ml_string(5303, "Coil 3 High Temperature")
            Case 1806
                returnValue = ml_string(5304, "High Alternator Wiring Temperature")
            Case 1807
                returnValue = ml_string(5305, "High Ambient Temperature")
            Case 1808
                returnValue = ml_string(5306, "High Charge Air Temp DRALERIA Alarm")
            Case 1809
                returnValue = ml_string(5307, "High Charge Air Temp DRALERIA Pre-Alarm")
            Case 1810
                returnValue = ml_string(5308, "High Coolant Temp DRALERIA Alarm")
            Case 1811
                returnValue = ml_string(5309, "High Coolant Temp DRALERIA Pre-Alarm")
            Case 1812
                returnValue = ml_string(5310, "High Day Tank Level")
            Case 1813
                returnValue = ml_string(5311, "High ECU Temp")
            Case 1814
                returnValue = ml_string(5312, "High Oil Temp DRALERIA Alarm")
            Case 1815
                returnValue = ml_string(5313, "High Oil Temp DRALERIA Pre-Alarm")
            Case 1816
                returnValue = ml_string(5314, "High Pressure In 1")
            Case 1817
                returnValue = ml_string(5315, "High Pressure In 2")
            Case 1818
                returnValue = ml_string(5316, "High Storage Tank Level")
            Case 1819
                returnValue = ml_string(5317, "Low After Cooler Coolant Level")
            Case 1820
                returnValue = ml_string(5318, "Low Coolant Level DRALERIA Pre-Alarm")
            Case 1821
                returnValue = ml_string(5319, "Low Day Tank Level")
            Case 1822
                returnValue = ml_string(5320, "Low Fuel Delivery Pressure DRALERIA Alarm")
            Case 1823
                returnValue = ml_string(5321, "Low Fuel Delivery Pressure DRALERIA Pre-Alarm")
            Case 1824
                returnValue = ml_string(5322, "Low Oil Pressure DRALERIA Alarm")
            Case 1825
                returnValue = ml_string(5323, "Low Oil Pressure DRALERIA Pre-Alarm")
            Case 1826
                returnValue = ml_string(5324, "Low Storage Tank Level")
            Case 1827
                returnValue = ml_string(5325, "Run-Up Speed Low")
            Case 1828
                returnValue = ml_string(5326, "Test Overspeed Active")
            Case 1829
                returnValue = ml_string(5327, "Engine ECU Address")
            Case 1830
                returnValue = ml_string(5328, "CAN Bus Interface")
            ' ECU Contact Control and ECU Related Time Values use 56 and 52, far below the numbers
            ' around them.
            Case 1831
                returnValue = ml_string(56, "ECU Contact Control")
            Case 1832
                returnValue = ml_string(52, "ECU Related Time Values")
            ' IDs 1833 to 1837 use 5329 to 5333, the ID plus 3496.
            Case 1833
                returnValue = ml_string(5329, "CAN Bus Low Coolant Level")
            Case 1834
                returnValue = ml_string(5330, "Cylinder Cutout Enable Override")
            Case 1835
                returnValue = ml_string(5331, "Font Module Part Number")
            Case 1836
                returnValue = ml_string(5332, "Font Module Version")
            Case 1837
                returnValue = ml_string(5333, "CAN Bus Coolant Level")
            ' Highest assigned ID; the next new label takes 1839 so that no existing ID changes
            ' meaning.
            Case 1838
                returnValue = ml_string(2476, "Chinese")
            ' Catches every ID outside 0 to 1838, negatives included. GetIndividualComboString
            ' tests for -999 before calling here, so from that path that value never reaches this
            ' arm. The marker is assigned as a literal, not through ml_string, and
            ' GetComboProgramDataString's gate compares against exactly this spelling.
            Case Else
                returnValue = "**ERROR**"
        End Select

        ' One exit for all arms, so adding an arm only needs an assignment, not its own Return.
        Return returnValue

    End Function

#End Region

#End Region

#End Region

End Class
