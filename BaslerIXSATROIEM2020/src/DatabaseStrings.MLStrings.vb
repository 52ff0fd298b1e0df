' Maps an integer string ID to display text through one Select Case in GetMLString, the
' IDatabaseStrings member this partial class supplies. Most IDs pass a numeric key and an English
' text to MLString.ml_string and return its result unchanged. The tag IDs IN1 to IN26, VIN1 to
' VIN4 and OUT1 to OUT36 return fixed literals, and any unlisted ID returns "**ERROR**". No state
' is kept or read, so calls need no set order and the same ID always takes the same branch. IDs
' run from 0 to 2521 with unused stretches, and related entries often sit in runs whose keys keep
' a fixed offset from the ID.
Imports Basler.IXSATRO.DataLibrary

Partial Public Class DatabaseStrings
    Implements IDatabaseStrings

    ''' <summary>
    ''' Takes any Integer, negative or above 2521 included, and does no range check of its own; the
    ''' result depends only on which Case matches. On ml_string paths the value returned is exactly
    ''' what ml_string gives back for that key and text, with no trimming, caching or null check
    ''' added here, so any handling of an unknown key lives in ml_string.
    ''' </summary>
    Public Function GetMLString(stringID As Integer) As String Implements IDatabaseStrings.GetMLString
        ' Each Case names one constant and each constant appears once, so the order of the blocks
        ' changes no result. A new entry must take an unused ID: Select Case stops at the first
        ' match, so a repeated constant further down would never be reached and its text would go
        ' unused.
        Select Case stringID
            ' IDs 0 to 4 take keys 3552 to 3556 in step with the ID, and the same ascending key
            ' run picks up again at ID 71 (3557) and at IDs 73 to 84 (3558 to 3569). ID 72 breaks
            ' that run, so when extending either block check the key against its neighbours rather
            ' than assume an offset.
            Case 0
                Return MLString.ml_string(3552, "Ranges")
            Case 1
                Return MLString.ml_string(3553, "Threshold #1")
            Case 2
                Return MLString.ml_string(3554, "Threshold #2")
            Case 3
                Return MLString.ml_string(3555, "Over")
            Case 4
                Return MLString.ml_string(3556, "Under")
            ' IDs 5 and 6 use keys 4409 and 4410, and IDs 23 and 24 continue that run with 4411
            ' and 4412, so key order and ID order diverge and the two have to be looked up
            ' together when a text is moved.
            Case 5
                Return MLString.ml_string(4409, "Int Oil Prime")
            Case 6
                Return MLString.ml_string(4410, "Trip Reset")
            ' IDs 7 to 9 mix low keys (93, 111) with 4557; keys 4557 to 4560 are given out one
            ' each to IDs 9, 35, 36 and 72, which shows that a key belongs to a text and is not
            ' derived from its ID.
            Case 7
                Return MLString.ml_string(93, "Front Panel Sleep Mode")
            Case 8
                Return MLString.ml_string(111, "Name")
            Case 9
                Return MLString.ml_string(4557, "Time Delay")
            ' The ten logic timer names are ordered as text sorts, not by number: ID 10 is timer
            ' 1, ID 11 is timer 10, and IDs 12 to 19 are timers 2 to 9. For timer n from 2 to 9
            ' the ID is n + 10, so timer 5 is ID 15 with key 117; timer 9 at ID 19 takes key 112,
            ' below the 113 of timer 10.
            Case 10
                Return MLString.ml_string(109, "Logic Timer 1")
            Case 11
                Return MLString.ml_string(113, "Logic Timer 10")
            Case 12
                Return MLString.ml_string(114, "Logic Timer 2")
            Case 13
                Return MLString.ml_string(115, "Logic Timer 3")
            Case 14
                Return MLString.ml_string(116, "Logic Timer 4")
            Case 15
                Return MLString.ml_string(117, "Logic Timer 5")
            Case 16
                Return MLString.ml_string(118, "Logic Timer 6")
            Case 17
                Return MLString.ml_string(119, "Logic Timer 7")
            Case 18
                Return MLString.ml_string(120, "Logic Timer 8")
            Case 19
                Return MLString.ml_string(112, "Logic Timer 9")
            ' IDs 20 to 22 are the plain category words Alarms, Pre-Alarms and Status; IDs 85 to
            ' 87 give a prefixed set under their own keys, so a caller gets the prefixed wording
            ' by choosing those IDs, not by joining text.
            Case 20
                Return MLString.ml_string(316, "Alarms")
            Case 21
                Return MLString.ml_string(317, "Pre-Alarms")
            Case 22
                Return MLString.ml_string(440, "Status")
            Case 23
                Return MLString.ml_string(4411, "ECU Configuration")
            Case 24
                Return MLString.ml_string(4412, "Speed Configuration")
            ' IDs 25 to 30 carry keys 165, 159, 766, 160, 17 and 14, so adjacent IDs can point at
            ' far-apart keys; read each key from its own line rather than from a neighbour.
            Case 25
                Return MLString.ml_string(165, "Active DTC")
            Case 26
                Return MLString.ml_string(159, "Battery Overvoltage")
            Case 27
                Return MLString.ml_string(766, "ECU Coms Fail")
            Case 28
                Return MLString.ml_string(160, "Maintenance Interval")
            Case 29
                Return MLString.ml_string(17, "Low Coolant Level")
            Case 30
                Return MLString.ml_string(14, "Low Oil Pressure")
            ' Refresh and the two speed step words at IDs 31 to 33 take keys 2130, 4336 and 4344;
            ' Speed Raise and Speed Lower at IDs 2235 and 2236 are separate entries under other
            ' keys, so editing one pair leaves the other as it is.
            Case 31
                Return MLString.ml_string(2130, "Refresh")
            Case 32
                Return MLString.ml_string(4336, "Speed Down")
            Case 33
                Return MLString.ml_string(4344, "Speed Up")
            ' Hours, Minutes and Seconds at IDs 34 to 36 use keys 431, 4558 and 4559. The same
            ' text Minutes is also passed at ID 1595 with key 430, so two IDs share a text
            ' argument yet hand ml_string different keys.
            Case 34
                Return MLString.ml_string(431, "Hours")
            Case 35
                Return MLString.ml_string(4558, "Minutes")
            Case 36
                Return MLString.ml_string(4559, "Seconds")
            ' The two sensing labels at IDs 37 and 38 take keys 45 and 39, the reverse of their ID
            ' order.
            Case 37
                Return MLString.ml_string(45, "Bus Sensing")
            Case 38
                Return MLString.ml_string(39, "Generator Sensing")
            ' ID 39 gives the combined MDEC, ADEC and ECU7 heading under key 4414; ID 2225 adds
            ' ECU8 to the same wording under key 4950. Both stay in the table, so which heading a
            ' screen shows depends only on the ID it passes.
            Case 39
                Return MLString.ml_string(4414, "DRALERIA (MDEC, ADEC, ECU7)")
            Case 40
                Return MLString.ml_string(2446, "Volvo Penta")
            ' Configurable Element #1 to #8 use key = ID + 2804, so element 5 is ID 45 with key
            ' 2849. Two more label sets name the same eight elements under other keys: IDs 205 to
            ' 212 without the # sign (key = ID + 2652) and IDs 311 to 318 as Element 1 to 8 (key =
            ' ID + 2422).
            Case 41
                Return MLString.ml_string(2845, "Configurable Element #1")
            Case 42
                Return MLString.ml_string(2846, "Configurable Element #2")
            Case 43
                Return MLString.ml_string(2847, "Configurable Element #3")
            Case 44
                Return MLString.ml_string(2848, "Configurable Element #4")
            Case 45
                Return MLString.ml_string(2849, "Configurable Element #5")
            Case 46
                Return MLString.ml_string(2850, "Configurable Element #6")
            Case 47
                Return MLString.ml_string(2851, "Configurable Element #7")
            Case 48
                Return MLString.ml_string(2852, "Configurable Element #8")
            ' The sixteen Input # labels are in text sort order: ID 49 is input 1, IDs 50 to 56
            ' are inputs 10 to 16, and IDs 57 to 64 are inputs 2 to 9. So for n from 2 to 9 the ID
            ' is n + 55 and for n from 10 to 16 it is n + 40 (input 12 is ID 52, key 68). Keys
            ' swap in pairs, so they cannot stand in for the input number.
            Case 49
                Return MLString.ml_string(58, "Input #1")
            Case 50
                Return MLString.ml_string(66, "Input #10")
            Case 51
                Return MLString.ml_string(69, "Input #11")
            Case 52
                Return MLString.ml_string(68, "Input #12")
            Case 53
                Return MLString.ml_string(71, "Input #13")
            Case 54
                Return MLString.ml_string(70, "Input #14")
            Case 55
                Return MLString.ml_string(73, "Input #15")
            Case 56
                Return MLString.ml_string(72, "Input #16")
            Case 57
                Return MLString.ml_string(59, "Input #2")
            Case 58
                Return MLString.ml_string(61, "Input #3")
            Case 59
                Return MLString.ml_string(60, "Input #4")
            Case 60
                Return MLString.ml_string(63, "Input #5")
            Case 61
                Return MLString.ml_string(62, "Input #6")
            Case 62
                Return MLString.ml_string(65, "Input #7")
            Case 63
                Return MLString.ml_string(64, "Input #8")
            Case 64
                Return MLString.ml_string(67, "Input #9")
            ' Continuous and Cycle at IDs 65 and 66 take keys 23 and 77; Cranking Style at ID 1541
            ' uses 76, just below Cycle.
            Case 65
                Return MLString.ml_string(23, "Continuous")
            Case 66
                Return MLString.ml_string(77, "Cycle")
            ' IDs 67 to 70 name the three expansion and share modules plus Identification; the
            ' module names come back in longer forms at the Connected texts (330 to 332) and the
            ' Status Inputs headings (654 to 659), each under its own key.
            Case 67
                Return MLString.ml_string(3342, "Analog Expansion Module")
            Case 68
                Return MLString.ml_string(2881, "Contact Expansion Module")
            Case 69
                Return MLString.ml_string(89, "Identification")
            Case 70
                Return MLString.ml_string(2129, "Load Share Module")
            Case 71
                Return MLString.ml_string(3557, "Configurable HMI Summary Settings")
            Case 72
                Return MLString.ml_string(4560, "**Note")
            ' From ID 73 to 84 the key is ID + 3485 without a break, e.g. ID 80 gives 3565. The
            ' list runs scaled, raw and calibrate for analog inputs, then RTD, thermocouple and
            ' analog output pairs, each named form followed by its raw form, and ends with the
            ' three out-of-range category texts.
            Case 73
                Return MLString.ml_string(3558, "Scaled Analog Inputs")
            Case 74
                Return MLString.ml_string(3559, "Raw Analog Inputs")
            Case 75
                Return MLString.ml_string(3560, "Calibrate")
            Case 76
                Return MLString.ml_string(3561, "RTD Input Temperatures")
            Case 77
                Return MLString.ml_string(3562, "Raw RTD Inputs")
            Case 78
                Return MLString.ml_string(3563, "Thermocouple Input Temperatures")
            Case 79
                Return MLString.ml_string(3564, "Raw Thermocouple Inputs")
            Case 80
                Return MLString.ml_string(3565, "Scaled Analog Outputs")
            Case 81
                Return MLString.ml_string(3566, "Raw Analog Outputs")
            Case 82
                Return MLString.ml_string(3567, "Out of Range Alarms")
            Case 83
                Return MLString.ml_string(3568, "Out of Range Pre-Alarms")
            Case 84
                Return MLString.ml_string(3569, "Out of Range Status")
            ' IDs 85 to 87 are DRALERIA category headings. Their keys are not in sequence: 4168,
            ' then 406, then 4295.
            Case 85
                Return MLString.ml_string(4168, "DRALERIA Alarms")
            Case 86
                Return MLString.ml_string(406, "DRALERIA Pre-Alarms")
            Case 87
                Return MLString.ml_string(4295, "DRALERIA Engine Status")
            ' IDs 88 to 94 are page words; from ID 89 to 92 the key is ID + 4326 (Limits at 90 is
            ' 4416), ID 93 takes the older key 359 for Speed, and ID 94 returns to that
            ' neighbourhood with 4419.
            Case 88
                Return MLString.ml_string(4405, "CAN Bus")
            Case 89
                Return MLString.ml_string(4415, "Diagnostics")
            Case 90
                Return MLString.ml_string(4416, "Limits")
            Case 91
                Return MLString.ml_string(4417, "NMT Alive Status")
            Case 92
                Return MLString.ml_string(4418, "Signal Feedback")
            Case 93
                Return MLString.ml_string(359, "Speed")
            Case 94
                Return MLString.ml_string(4419, "Trip/Fuel")
            ' Output #1 to #12 follow text sort order: ID 95 is output 1, IDs 96 to 98 outputs 10
            ' to 12, IDs 99 to 106 outputs 2 to 9, so for n from 2 to 9 the ID is n + 97. Keys
            ' span 1481 to 1492 but not in output order: output 2 (ID 99) has 1483 while output 3
            ' (ID 100) has 1482.
            Case 95
                Return MLString.ml_string(1481, "Output #1")
            Case 96
                Return MLString.ml_string(1491, "Output #10")
            Case 97
                Return MLString.ml_string(1490, "Output #11")
            Case 98
                Return MLString.ml_string(1492, "Output #12")
            Case 99
                Return MLString.ml_string(1483, "Output #2")
            Case 100
                Return MLString.ml_string(1482, "Output #3")
            Case 101
                Return MLString.ml_string(1484, "Output #4")
            Case 102
                Return MLString.ml_string(1485, "Output #5")
            Case 103
                Return MLString.ml_string(1487, "Output #6")
            Case 104
                Return MLString.ml_string(1486, "Output #7")
            Case 105
                Return MLString.ml_string(1488, "Output #8")
            Case 106
                Return MLString.ml_string(1489, "Output #9")
            ' IDs 107 to 112 are condition names that each have a longer pre-alarm text later,
            ' under a different key: Low Battery Voltage here uses 161 and Low Battery Voltage
            ' Pre-Alarm at ID 907 uses 861.
            Case 107
                Return MLString.ml_string(11, "High Coolant Temp")
            Case 108
                Return MLString.ml_string(166, "High Fuel Level")
            Case 109
                Return MLString.ml_string(161, "Low Battery Voltage")
            Case 110
                Return MLString.ml_string(158, "Low Coolant Temp")
            Case 111
                Return MLString.ml_string(16, "Low Fuel Level")
            Case 112
                Return MLString.ml_string(162, "Weak Battery Voltage")
            ' IDs 113 to 116 are the four fixed function inputs; the same names come back as input
            ' setting fields at IDs 2040 to 2051 and as status texts at IDs 586 to 590, all under
            ' separate keys.
            Case 113
                Return MLString.ml_string(174, "Auto Transfer Switch")
            Case 114
                Return MLString.ml_string(175, "Battery Charger Fail")
            Case 115
                Return MLString.ml_string(172, "Battle Override")
            Case 116
                Return MLString.ml_string(176, "Fuel Leak Detect")
            ' IDs 117 to 150 form one unbroken run with key = ID + 2902: inputs #17 to #26 at 117
            ' to 126, then outputs #13 to #36 at 127 to 150. Unlike the lower numbers these are in
            ' numeric order, so input n is ID n + 100 and output n is ID n + 114 (output 20 is ID
            ' 134, key 3036).
            Case 117
                Return MLString.ml_string(3019, "Input #17")
            Case 118
                Return MLString.ml_string(3020, "Input #18")
            Case 119
                Return MLString.ml_string(3021, "Input #19")
            Case 120
                Return MLString.ml_string(3022, "Input #20")
            Case 121
                Return MLString.ml_string(3023, "Input #21")
            Case 122
                Return MLString.ml_string(3024, "Input #22")
            Case 123
                Return MLString.ml_string(3025, "Input #23")
            Case 124
                Return MLString.ml_string(3026, "Input #24")
            Case 125
                Return MLString.ml_string(3027, "Input #25")
            Case 126
                Return MLString.ml_string(3028, "Input #26")
            Case 127
                Return MLString.ml_string(3029, "Output #13")
            Case 128
                Return MLString.ml_string(3030, "Output #14")
            Case 129
                Return MLString.ml_string(3031, "Output #15")
            Case 130
                Return MLString.ml_string(3032, "Output #16")
            Case 131
                Return MLString.ml_string(3033, "Output #17")
            Case 132
                Return MLString.ml_string(3034, "Output #18")
            Case 133
                Return MLString.ml_string(3035, "Output #19")
            Case 134
                Return MLString.ml_string(3036, "Output #20")
            Case 135
                Return MLString.ml_string(3037, "Output #21")
            Case 136
                Return MLString.ml_string(3038, "Output #22")
            Case 137
                Return MLString.ml_string(3039, "Output #23")
            Case 138
                Return MLString.ml_string(3040, "Output #24")
            Case 139
                Return MLString.ml_string(3041, "Output #25")
            Case 140
                Return MLString.ml_string(3042, "Output #26")
            Case 141
                Return MLString.ml_string(3043, "Output #27")
            Case 142
                Return MLString.ml_string(3044, "Output #28")
            Case 143
                Return MLString.ml_string(3045, "Output #29")
            Case 144
                Return MLString.ml_string(3046, "Output #30")
            Case 145
                Return MLString.ml_string(3047, "Output #31")
            Case 146
                Return MLString.ml_string(3048, "Output #32")
            Case 147
                Return MLString.ml_string(3049, "Output #33")
            Case 148
                Return MLString.ml_string(3050, "Output #34")
            Case 149
                Return MLString.ml_string(3051, "Output #35")
            Case 150
                Return MLString.ml_string(3052, "Output #36")
            ' Relay Control heads a group whose short verbs at IDs 152 to 155 (keys 991, 993, 997,
            ' 1000) interleave with the full command texts at IDs 162 to 166 (keys 995, 996, 998,
            ' 999, 1001): Raise is 991 and Governor Raise Command is 995, so the short and long
            ' forms of one command are distinct entries.
            Case 151
                Return MLString.ml_string(4420, "Relay Control")
            Case 152
                Return MLString.ml_string(991, "Raise")
            Case 153
                Return MLString.ml_string(993, "Lower")
            Case 154
                Return MLString.ml_string(997, "Set")
            Case 155
                Return MLString.ml_string(1000, "Dialout")
            ' User Name (2868) sits inside the key run 2865 to 2876 that otherwise belongs to the
            ' generator mode commands at IDs 167 to 169 and the element Set texts at odd IDs 171
            ' to 185.
            Case 156
                Return MLString.ml_string(2868, "User Name")
            ' Start, Stop and Run at IDs 157, 158 and 160 use the low keys 310, 309 and 302, while
            ' ATS and Exercise use 3572 and 3587. Exercise takes the one key skipped by the input
            ' texts at IDs 186 to 190, which use 3583 to 3586 and then 3588.
            Case 157
                Return MLString.ml_string(310, "Start")
            Case 158
                Return MLString.ml_string(309, "Stop")
            Case 159
                Return MLString.ml_string(3572, "ATS")
            Case 160
                Return MLString.ml_string(302, "Run")
            Case 161
                Return MLString.ml_string(3587, "Exercise")
            Case 162
                Return MLString.ml_string(995, "Governor Raise Command")
            Case 163
                Return MLString.ml_string(996, "Governor Lower Command")
            Case 164
                Return MLString.ml_string(998, "Logic Alarm Set")
            Case 165
                Return MLString.ml_string(999, "Logic Pre-Alarm Set")
            Case 166
                Return MLString.ml_string(1001, "Modem Dialout Command")
            ' The three generator mode commands at IDs 167 to 169 use keys 2865 to 2867 in Off,
            ' Auto, Run order, the same order as the mode headings at IDs 202 to 204.
            Case 167
                Return MLString.ml_string(2865, "Set Generator Mode to OFF")
            Case 168
                Return MLString.ml_string(2866, "Set Generator Mode to AUTO")
            Case 169
                Return MLString.ml_string(2867, "Set Generator Mode to RUN")
            ' Each configurable element has a User Name then a Set text: for element n the User
            ' Name is ID 168 + 2n with key 3574 + n and the Set is ID 169 + 2n with key 2868 + n.
            ' Element 6 therefore gives ID 180 (3580) and ID 181 (2874).
            Case 170
                Return MLString.ml_string(3575, "Configurable Element 1 User Name")
            Case 171
                Return MLString.ml_string(2869, "Configurable Element 1 Set")
            Case 172
                Return MLString.ml_string(3576, "Configurable Element 2 User Name")
            Case 173
                Return MLString.ml_string(2870, "Configurable Element 2 Set")
            Case 174
                Return MLString.ml_string(3577, "Configurable Element 3 User Name")
            Case 175
                Return MLString.ml_string(2871, "Configurable Element 3 Set")
            Case 176
                Return MLString.ml_string(3578, "Configurable Element 4 User Name")
            Case 177
                Return MLString.ml_string(2872, "Configurable Element 4 Set")
            Case 178
                Return MLString.ml_string(3579, "Configurable Element 5 User Name")
            Case 179
                Return MLString.ml_string(2873, "Configurable Element 5 Set")
            Case 180
                Return MLString.ml_string(3580, "Configurable Element 6 User Name")
            Case 181
                Return MLString.ml_string(2874, "Configurable Element 6 Set")
            Case 182
                Return MLString.ml_string(3581, "Configurable Element 7 User Name")
            Case 183
                Return MLString.ml_string(2875, "Configurable Element 7 Set")
            Case 184
                Return MLString.ml_string(3582, "Configurable Element 8 User Name")
            Case 185
                Return MLString.ml_string(2876, "Configurable Element 8 Set")
            ' IDs 186 to 190 take keys 3583 to 3588 except 3587, which ID 161 uses. Starting at ID
            ' 191, seven long texts ending in Set or Input use key = ID + 4233, so Cool Down
            ' Request Input at 195 has 4428.
            Case 186
                Return MLString.ml_string(3583, "Engine Run Start Input")
            Case 187
                Return MLString.ml_string(3584, "Engine Run Stop Input")
            Case 188
                Return MLString.ml_string(3585, "Automatic Transfer Swicth Function")
            Case 189
                Return MLString.ml_string(3586, "Engine Run Inhibit Input")
            Case 190
                Return MLString.ml_string(3588, "Exercise Inhibit Input")
            Case 191
                Return MLString.ml_string(4424, "Prestart Output Set")
            Case 192
                Return MLString.ml_string(4425, "Start Output Set")
            Case 193
                Return MLString.ml_string(4426, "Run Output Set")
            Case 194
                Return MLString.ml_string(4427, "Cool Down and Stop Request Input")
            Case 195
                Return MLString.ml_string(4428, "Cool Down Request Input")
            Case 196
                Return MLString.ml_string(4429, "External Start Delay Input")
            Case 197
                Return MLString.ml_string(4430, "Start Delay Bypass Input")
            ' IDs 198 to 204 are the headings for the commands at 162 to 169: Governor Control
            ' covers both governor commands, and the three mode headings follow. Their keys are
            ' 968 to 971 and then 1085, 1084, 1086, so Auto Mode's key sits below Off Mode's.
            Case 198
                Return MLString.ml_string(968, "Governor Control")
            Case 199
                Return MLString.ml_string(969, "Logic Alarm")
            Case 200
                Return MLString.ml_string(970, "Logic Pre-Alarm")
            Case 201
                Return MLString.ml_string(971, "Modem Control")
            Case 202
                Return MLString.ml_string(1085, "Off Mode")
            Case 203
                Return MLString.ml_string(1084, "Auto Mode")
            Case 204
                Return MLString.ml_string(1086, "Run Mode")
            ' Elements 1 to 8 again, here with key = ID + 2652 (ID 209 is element 5, key 2861);
            ' these keys lie just below the 2865 run of mode commands.
            Case 205
                Return MLString.ml_string(2857, "Configurable Element 1")
            Case 206
                Return MLString.ml_string(2858, "Configurable Element 2")
            Case 207
                Return MLString.ml_string(2859, "Configurable Element 3")
            Case 208
                Return MLString.ml_string(2860, "Configurable Element 4")
            Case 209
                Return MLString.ml_string(2861, "Configurable Element 5")
            Case 210
                Return MLString.ml_string(2862, "Configurable Element 6")
            Case 211
                Return MLString.ml_string(2863, "Configurable Element 7")
            Case 212
                Return MLString.ml_string(2864, "Configurable Element 8")
            ' IDs 213 to 222 are short names for the longer input and output texts above. For IDs
            ' 216 to 222 the long form is exactly 25 IDs earlier: Prestart Output at 216 pairs
            ' with Prestart Output Set at 191 and Start Delay Bypass at 222 with Start Delay
            ' Bypass Input at 197. Their keys come from 4227 to 4233 and 4421 to 4422 in no ID
            ' order.
            Case 213
                Return MLString.ml_string(3571, "Engine Run")
            Case 214
                Return MLString.ml_string(3573, "Run Inhibit")
            Case 215
                Return MLString.ml_string(3574, "Exercise Inhibit")
            Case 216
                Return MLString.ml_string(4229, "Prestart Output")
            Case 217
                Return MLString.ml_string(4227, "Start Output")
            Case 218
                Return MLString.ml_string(4228, "Run Output")
            Case 219
                Return MLString.ml_string(4421, "Cool Down and Stop Request")
            Case 220
                Return MLString.ml_string(4422, "Cool Down Request")
            Case 221
                Return MLString.ml_string(4233, "External Start Delay")
            Case 222
                Return MLString.ml_string(4230, "Start Delay Bypass")
            ' Input Objects (1002), Logic 0 (1003), Logic 1 (1005) and Physical Inputs (1007) skip
            ' every other key; the skipped 1004 and 1006 belong to the fixed-bit texts at IDs 572
            ' and 573, the long forms of Logic 0 and Logic 1.
            Case 223
                Return MLString.ml_string(1002, "Input Objects")
            Case 224
                Return MLString.ml_string(1003, "Logic 0")
            Case 225
                Return MLString.ml_string(1005, "Logic 1")
            Case 226
                Return MLString.ml_string(1007, "Physical Inputs")
            ' IDs 227 to 242 return the tags IN1 to IN16 as literals, with ID = 226 + n; they
            ' never pass through ml_string, so they come back the same whatever ml_string would
            ' return, and there is no key to keep in step.
            Case 227
                Return "IN1"
            Case 228
                Return "IN2"
            Case 229
                Return "IN3"
            Case 230
                Return "IN4"
            Case 231
                Return "IN5"
            Case 232
                Return "IN6"
            Case 233
                Return "IN7"
            Case 234
                Return "IN8"
            Case 235
                Return "IN9"
            Case 236
                Return "IN10"
            Case 237
                Return "IN11"
            Case 238
                Return "IN12"
            Case 239
                Return "IN13"
            Case 240
                Return "IN14"
            Case 241
                Return "IN15"
            Case 242
                Return "IN16"
            ' Remote Inputs at ID 243 sits between IN16 and IN17, so the remote tags shift by one:
            ' IN17 to IN26 are IDs 244 to 253, ID = 227 + n. A formula for tag IDs has to step
            ' over this heading.
            Case 243
                Return MLString.ml_string(404, "Remote Inputs")
            Case 244
                Return "IN17"
            Case 245
                Return "IN18"
            Case 246
                Return "IN19"
            Case 247
                Return "IN20"
            Case 248
                Return "IN21"
            Case 249
                Return "IN22"
            Case 250
                Return "IN23"
            Case 251
                Return "IN24"
            Case 252
                Return "IN25"
            Case 253
                Return "IN26"
            ' Virtual Inputs (key 1072) is followed by the literals VIN1 to VIN4 at IDs 255 to
            ' 258, ID = 254 + n; the long names Virtual Input 1 to 4 are at IDs 574 to 577.
            Case 254
                Return MLString.ml_string(1072, "Virtual Inputs")
            Case 255
                Return "VIN1"
            Case 256
                Return "VIN2"
            Case 257
                Return "VIN3"
            Case 258
                Return "VIN4"
            ' Status Inputs (1081) heads the short status names at IDs 260 to 276. Most have a
            ' longer Status form at IDs 578 to 599, often with a key one higher: ATS Input is 265
            ' (2315) and ATS Input Status is 586 (2316). The pattern does not hold for every pair,
            ' e.g. Emergency Stop is 262 (306) while its status form at 583 uses 1089.
            Case 259
                Return MLString.ml_string(1081, "Status Inputs")
            Case 260
                Return MLString.ml_string(1082, "Audible Horn")
            Case 261
                Return MLString.ml_string(1087, "Cool Down Timer Active")
            Case 262
                Return MLString.ml_string(306, "Emergency Stop")
            Case 263
                Return MLString.ml_string(1092, "Pre Start Condition In Effect")
            Case 264
                Return MLString.ml_string(1094, "Switch not in Auto")
            Case 265
                Return MLString.ml_string(2315, "ATS Input")
            Case 266
                Return MLString.ml_string(2325, "Engine Running")
            Case 267
                Return MLString.ml_string(2327, "Fuel Leak")
            Case 268
                Return MLString.ml_string(2336, "Global Low Coolant Level")
            Case 269
                Return MLString.ml_string(2344, "Auto Restart")
            Case 270
                Return MLString.ml_string(4591, "Exercise Test Loaded")
            Case 271
                Return MLString.ml_string(4592, "Exercise Test")
            Case 272
                Return MLString.ml_string(2426, "Reset Active")
            Case 273
                Return MLString.ml_string(4431, "Prestart Input")
            Case 274
                Return MLString.ml_string(4433, "Start Input")
            Case 275
                Return MLString.ml_string(4438, "VAR Mode Active")
            Case 276
                Return MLString.ml_string(4234, "Off Mode Cool Down")
            ' Configurable Protection (3521) heads 32 trip texts, four per protection in Over 1,
            ' Over 2, Under 1, Under 2 order. For protection p and slot k from 0 to 3, ID = 278 +
            ' 4(p - 1) + k and key = 3590 + 2(4(p - 1) + k), so protection 5 Under 1 is ID 296
            ' with key 3626. The odd keys in between serve the matching status inputs at IDs 601
            ' to 632.
            Case 277
                Return MLString.ml_string(3521, "Configurable Protection")
            Case 278
                Return MLString.ml_string(3590, "Protection 1 Over 1")
            Case 279
                Return MLString.ml_string(3592, "Protection 1 Over 2")
            Case 280
                Return MLString.ml_string(3594, "Protection 1 Under 1")
            Case 281
                Return MLString.ml_string(3596, "Protection 1 Under 2")
            Case 282
                Return MLString.ml_string(3598, "Protection 2 Over 1")
            Case 283
                Return MLString.ml_string(3600, "Protection 2 Over 2")
            Case 284
                Return MLString.ml_string(3602, "Protection 2 Under 1")
            Case 285
                Return MLString.ml_string(3604, "Protection 2 Under 2")
            Case 286
                Return MLString.ml_string(3606, "Protection 3 Over 1")
            Case 287
                Return MLString.ml_string(3608, "Protection 3 Over 2")
            Case 288
                Return MLString.ml_string(3610, "Protection 3 Under 1")
            Case 289
                Return MLString.ml_string(3612, "Protection 3 Under 2")
            Case 290
                Return MLString.ml_string(3614, "Protection 4 Over 1")
            Case 291
                Return MLString.ml_string(3616, "Protection 4 Over 2")
            Case 292
                Return MLString.ml_string(3618, "Protection 4 Under 1")
            Case 293
                Return MLString.ml_string(3620, "Protection 4 Under 2")
            Case 294
                Return MLString.ml_string(3622, "Protection 5 Over 1")
            Case 295
                Return MLString.ml_string(3624, "Protection 5 Over 2")
            Case 296
                Return MLString.ml_string(3626, "Protection 5 Under 1")
            Case 297
                Return MLString.ml_string(3628, "Protection 5 Under 2")
            Case 298
                Return MLString.ml_string(3630, "Protection 6 Over 1")
            Case 299
                Return MLString.ml_string(3632, "Protection 6 Over 2")
            Case 300
                Return MLString.ml_string(3634, "Protection 6 Under 1")
            Case 301
                Return MLString.ml_string(3636, "Protection 6 Under 2")
            Case 302
                Return MLString.ml_string(3638, "Protection 7 Over 1")
            Case 303
                Return MLString.ml_string(3640, "Protection 7 Over 2")
            Case 304
                Return MLString.ml_string(3642, "Protection 7 Under 1")
            Case 305
                Return MLString.ml_string(3644, "Protection 7 Under 2")
            Case 306
                Return MLString.ml_string(3646, "Protection 8 Over 1")
            Case 307
                Return MLString.ml_string(3648, "Protection 8 Over 2")
            Case 308
                Return MLString.ml_string(3650, "Protection 8 Under 1")
            Case 309
                Return MLString.ml_string(3652, "Protection 8 Under 2")
            ' Configurable Elements (2836) heads Element 1 to 8 at IDs 311 to 318, key = ID +
            ' 2422; the Config Element n Status texts at IDs 1211 to 1218 number the same elements
            ' in the opposite direction.
            Case 310
                Return MLString.ml_string(2836, "Configurable Elements")
            Case 311
                Return MLString.ml_string(2733, "Element 1")
            Case 312
                Return MLString.ml_string(2734, "Element 2")
            Case 313
                Return MLString.ml_string(2735, "Element 3")
            Case 314
                Return MLString.ml_string(2736, "Element 4")
            Case 315
                Return MLString.ml_string(2737, "Element 5")
            Case 316
                Return MLString.ml_string(2738, "Element 6")
            Case 317
                Return MLString.ml_string(2739, "Element 7")
            Case 318
                Return MLString.ml_string(2740, "Element 8")
            ' Front Panel Buttons (4450) heads ten button names at IDs 320 to 329, sorted by text.
            ' The status texts at IDs 643 to 653 list eleven buttons, adding Run between Right and
            ' Silence, so from Silence onward the status ID is the button ID plus 324 rather than
            ' 323 (Up: 329 and 653).
            Case 319
                Return MLString.ml_string(4450, "Front Panel Buttons")
            ' Auto (304), Edit (420) and Off (303) reuse older keys, while the other button names
            ' come from 4453 to 4468 and interleave with the status keys, e.g. Down is 4453 and
            ' Front Panel Down Button Status Input is 4454.
            Case 320
                Return MLString.ml_string(304, "Auto")
            Case 321
                Return MLString.ml_string(4453, "Down")
            Case 322
                Return MLString.ml_string(420, "Edit")
            Case 323
                Return MLString.ml_string(4456, "Lamp")
            Case 324
                Return MLString.ml_string(4458, "Left")
            Case 325
                Return MLString.ml_string(303, "Off")
            Case 326
                Return MLString.ml_string(4461, "Reset")
            Case 327
                Return MLString.ml_string(4463, "Right")
            Case 328
                Return MLString.ml_string(4466, "Silence")
            Case 329
                Return MLString.ml_string(4468, "Up")
            ' The three Connected texts use keys 2352, 3053 and 3657, and each Connected Status
            ' text at IDs 655, 657 and 659 uses the next key up. The short LSM, CEM and AEM
            ' Connected texts at IDs 1416 to 1418 carry separate keys 4690 to 4692.
            Case 330
                Return MLString.ml_string(2352, "Load Share Module Connected")
            Case 331
                Return MLString.ml_string(3053, "Contact Expansion Module Connected")
            Case 332
                Return MLString.ml_string(3657, "Analog Expansion Module Connected")
            ' Remote Analog Inputs (3514) heads eight inputs with five texts each: Over 1, Over 2,
            ' Under 1, Under 2 and Out Of Range. For input n and slot k from 0 to 4, ID = 334 +
            ' 5(n - 1) + k and key = 3660 + 2(5(n - 1) + k); input 4 Out Of Range is ID 353 with
            ' key 3698. The odd keys between them go to the status inputs at IDs 661 to 700.
            Case 333
                Return MLString.ml_string(3514, "Remote Analog Inputs")
            Case 334
                Return MLString.ml_string(3660, "Input 1 Over 1")
            Case 335
                Return MLString.ml_string(3662, "Input 1 Over 2")
            Case 336
                Return MLString.ml_string(3664, "Input 1 Under 1")
            Case 337
                Return MLString.ml_string(3666, "Input 1 Under 2")
            Case 338
                Return MLString.ml_string(3668, "Input 1 Out Of Range")
            Case 339
                Return MLString.ml_string(3670, "Input 2 Over 1")
            Case 340
                Return MLString.ml_string(3672, "Input 2 Over 2")
            Case 341
                Return MLString.ml_string(3674, "Input 2 Under 1")
            Case 342
                Return MLString.ml_string(3676, "Input 2 Under 2")
            Case 343
                Return MLString.ml_string(3678, "Input 2 Out Of Range")
            Case 344
                Return MLString.ml_string(3680, "Input 3 Over 1")
            Case 345
                Return MLString.ml_string(3682, "Input 3 Over 2")
            Case 346
                Return MLString.ml_string(3684, "Input 3 Under 1")
            Case 347
                Return MLString.ml_string(3686, "Input 3 Under 2")
            Case 348
                Return MLString.ml_string(3688, "Input 3 Out Of Range")
            Case 349
                Return MLString.ml_string(3690, "Input 4 Over 1")
            Case 350
                Return MLString.ml_string(3692, "Input 4 Over 2")
            Case 351
                Return MLString.ml_string(3694, "Input 4 Under 1")
            Case 352
                Return MLString.ml_string(3696, "Input 4 Under 2")
            Case 353
                Return MLString.ml_string(3698, "Input 4 Out Of Range")
            Case 354
                Return MLString.ml_string(3700, "Input 5 Over 1")
            Case 355
                Return MLString.ml_string(3702, "Input 5 Over 2")
            Case 356
                Return MLString.ml_string(3704, "Input 5 Under 1")
            Case 357
                Return MLString.ml_string(3706, "Input 5 Under 2")
            Case 358
                Return MLString.ml_string(3708, "Input 5 Out Of Range")
            Case 359
                Return MLString.ml_string(3710, "Input 6 Over 1")
            Case 360
                Return MLString.ml_string(3712, "Input 6 Over 2")
            Case 361
                Return MLString.ml_string(3714, "Input 6 Under 1")
            Case 362
                Return MLString.ml_string(3716, "Input 6 Under 2")
            Case 363
                Return MLString.ml_string(3718, "Input 6 Out Of Range")
            Case 364
                Return MLString.ml_string(3720, "Input 7 Over 1")
            Case 365
                Return MLString.ml_string(3722, "Input 7 Over 2")
            Case 366
                Return MLString.ml_string(3724, "Input 7 Under 1")
            Case 367
                Return MLString.ml_string(3726, "Input 7 Under 2")
            Case 368
                Return MLString.ml_string(3728, "Input 7 Out Of Range")
            Case 369
                Return MLString.ml_string(3730, "Input 8 Over 1")
            Case 370
                Return MLString.ml_string(3732, "Input 8 Over 2")
            Case 371
                Return MLString.ml_string(3734, "Input 8 Under 1")
            Case 372
                Return MLString.ml_string(3736, "Input 8 Under 2")
            Case 373
                Return MLString.ml_string(3738, "Input 8 Out Of Range")
            ' Remote Analog Outputs (3520) has four Out Of Range texts at IDs 375 to 378 with odd
            ' keys 3741 to 3747; the even keys 3742 to 3748 are their status forms at IDs 702 to
            ' 705.
            Case 374
                Return MLString.ml_string(3520, "Remote Analog Outputs")
            Case 375
                Return MLString.ml_string(3741, "Output 1 Out Of Range")
            Case 376
                Return MLString.ml_string(3743, "Output 2 Out Of Range")
            Case 377
                Return MLString.ml_string(3745, "Output 3 Out Of Range")
            Case 378
                Return MLString.ml_string(3747, "Output 4 Out Of Range")
            ' Remote RTD Inputs (3515) heads RTD texts with the same five-slot pattern, except
            ' that RTD 3 has four (IDs 390 to 393, no Out Of Range). So RTD 1 and 2 start at 380
            ' and 385, RTD 3 at 390, and RTD 4 to 8 at 394 + 5(n - 4). Keys step by two from 3750
            ' up to 3776 at ID 393.
            Case 379
                Return MLString.ml_string(3515, "Remote RTD Inputs")
            Case 380
                Return MLString.ml_string(3750, "RTD 1 Over 1")
            Case 381
                Return MLString.ml_string(3752, "RTD 1 Over 2")
            Case 382
                Return MLString.ml_string(3754, "RTD 1 Under 1")
            Case 383
                Return MLString.ml_string(3756, "RTD 1 Under 2")
            Case 384
                Return MLString.ml_string(3758, "RTD 1 Out Of Range")
            Case 385
                Return MLString.ml_string(3760, "RTD 2 Over 1")
            Case 386
                Return MLString.ml_string(3762, "RTD 2 Over 2")
            Case 387
                Return MLString.ml_string(3764, "RTD 2 Under 1")
            Case 388
                Return MLString.ml_string(3766, "RTD 2 Under 2")
            Case 389
                Return MLString.ml_string(3768, "RTD 2 Out Of Range")
            Case 390
                Return MLString.ml_string(3770, "RTD 3 Over 1")
            Case 391
                Return MLString.ml_string(3772, "RTD 3 Over 2")
            Case 392
                Return MLString.ml_string(3774, "RTD 3 Under 1")
            Case 393
                Return MLString.ml_string(3776, "RTD 3 Under 2")
            ' The key pattern shifts here: RTD 4 Over 1 takes 3779 after ID 393's 3776, because
            ' 3778 belongs to the RTD 3 Out Of Range status input at ID 721. From 394 to 418 the
            ' key is 3779 + 2(ID - 394), so RTD 7 Under 1 at ID 411 is 3813.
            Case 394
                Return MLString.ml_string(3779, "RTD 4 Over 1")
            Case 395
                Return MLString.ml_string(3781, "RTD 4 Over 2")
            Case 396
                Return MLString.ml_string(3783, "RTD 4 Under 1")
            Case 397
                Return MLString.ml_string(3785, "RTD 4 Under 2")
            Case 398
                Return MLString.ml_string(3787, "RTD 4 Out Of Range")
            Case 399
                Return MLString.ml_string(3789, "RTD 5 Over 1")
            Case 400
                Return MLString.ml_string(3791, "RTD 5 Over 2")
            Case 401
                Return MLString.ml_string(3793, "RTD 5 Under 1")
            Case 402
                Return MLString.ml_string(3795, "RTD 5 Under 2")
            ' The text for ID 403 reads "RTD 5" and its key 3797 falls between RTD 5 Under
            ' 2 (3795) and RTD 6 Over 1 (3799), the slot the five-per-RTD pattern gives to RTD
            ' 5 Out Of Range.
            Case 403
                Return MLString.ml_string(3797, "RTD 5 Out Of Range")
            Case 404
                Return MLString.ml_string(3799, "RTD 6 Over 1")
            Case 405
                Return MLString.ml_string(3801, "RTD 6 Over 2")
            Case 406
                Return MLString.ml_string(3803, "RTD 6 Under 1")
            Case 407
                Return MLString.ml_string(3805, "RTD 6 Under 2")
            Case 408
                Return MLString.ml_string(3807, "RTD 6 Out Of Range")
            Case 409
                Return MLString.ml_string(3809, "RTD 7 Over 1")
            Case 410
                Return MLString.ml_string(3811, "RTD 7 Over 2")
            Case 411
                Return MLString.ml_string(3813, "RTD 7 Under 1")
            Case 412
                Return MLString.ml_string(3815, "RTD 7 Under 2")
            Case 413
                Return MLString.ml_string(3817, "RTD 7 Out Of Range")
            Case 414
                Return MLString.ml_string(3819, "RTD 8 Over 1")
            Case 415
                Return MLString.ml_string(3821, "RTD 8 Over 2")
            Case 416
                Return MLString.ml_string(3823, "RTD 8 Under 1")
            Case 417
                Return MLString.ml_string(3825, "RTD 8 Under 2")
            Case 418
                Return MLString.ml_string(3827, "RTD 8 Out Of Range")
            ' Remote Thermocouple Inputs (3516) heads two inputs of five texts each at IDs 420 to
            ' 429, key = 3830 + 2(ID - 420); thermocouple 2 Under 2 is ID 428 with key 3846. The
            ' odd keys 3831 to 3849 are the status forms at IDs 748 to 757.
            Case 419
                Return MLString.ml_string(3516, "Remote Thermocouple Inputs")
            Case 420
                Return MLString.ml_string(3830, "Thermocouple Input 1 Over 1")
            Case 421
                Return MLString.ml_string(3832, "Thermocouple Input 1 Over 2")
            Case 422
                Return MLString.ml_string(3834, "Thermocouple Input 1 Under 1")
            Case 423
                Return MLString.ml_string(3836, "Thermocouple Input 1 Under 2")
            Case 424
                Return MLString.ml_string(3838, "Thermocouple Input 1 Out Of Range")
            Case 425
                Return MLString.ml_string(3840, "Thermocouple Input 2 Over 1")
            Case 426
                Return MLString.ml_string(3842, "Thermocouple Input 2 Over 2")
            Case 427
                Return MLString.ml_string(3844, "Thermocouple Input 2 Under 1")
            Case 428
                Return MLString.ml_string(3846, "Thermocouple Input 2 Under 2")
            Case 429
                Return MLString.ml_string(3848, "Thermocouple Input 2 Out Of Range")
            ' Output Objects (1096) and Physical Outputs (1097) head the literal tags OUT1 to
            ' OUT12 at IDs 432 to 443, ID = 431 + n. Like the IN tags they bypass ml_string and
            ' have no key.
            Case 430
                Return MLString.ml_string(1096, "Output Objects")
            Case 431
                Return MLString.ml_string(1097, "Physical Outputs")
            Case 432
                Return "OUT1"
            Case 433
                Return "OUT2"
            Case 434
                Return "OUT3"
            Case 435
                Return "OUT4"
            Case 436
                Return "OUT5"
            Case 437
                Return "OUT6"
            Case 438
                Return "OUT7"
            Case 439
                Return "OUT8"
            Case 440
                Return "OUT9"
            Case 441
                Return "OUT10"
            Case 442
                Return "OUT11"
            Case 443
                Return "OUT12"
            ' Remote Outputs (409) sits between OUT12 and OUT13, so OUT13 to OUT36 are IDs 445 to
            ' 468, ID = 432 + n; OUT20, for example, is ID 452.
            Case 444
                Return MLString.ml_string(409, "Remote Outputs")
            Case 445
                Return "OUT13"
            Case 446
                Return "OUT14"
            Case 447
                Return "OUT15"
            Case 448
                Return "OUT16"
            Case 449
                Return "OUT17"
            Case 450
                Return "OUT18"
            Case 451
                Return "OUT19"
            Case 452
                Return "OUT20"
            Case 453
                Return "OUT21"
            Case 454
                Return "OUT22"
            Case 455
                Return "OUT23"
            Case 456
                Return "OUT24"
            Case 457
                Return "OUT25"
            Case 458
                Return "OUT26"
            Case 459
                Return "OUT27"
            Case 460
                Return "OUT28"
            Case 461
                Return "OUT29"
            Case 462
                Return "OUT30"
            Case 463
                Return "OUT31"
            Case 464
                Return "OUT32"
            Case 465
                Return "OUT33"
            Case 466
                Return "OUT34"
            Case 467
                Return "OUT35"
            Case 468
                Return "OUT36"
            ' IDs 469 to 482 are short alarm names. Most have a full Alarm form at IDs 758 to 776,
            ' e.g. Overcrank at 473 (1176) and Overcrank Alarm at 764 (1177). Some short forms use
            ' much lower keys, such as Coolant Temp Sender Fail at 476 with 223, whose full form
            ' at 768 uses 2365.
            Case 469
                Return MLString.ml_string(15, "Overspeed")
            Case 470
                Return MLString.ml_string(1170, "Hi Coolant Temp")
            Case 471
                Return MLString.ml_string(1172, "Global Sender Fail")
            Case 472
                Return MLString.ml_string(1174, "ECU Comm Loss")
            Case 473
                Return MLString.ml_string(1176, "Overcrank")
            Case 474
                Return MLString.ml_string(1179, "Global Alarm")
            Case 475
                Return MLString.ml_string(2363, "Coolant Level Sender Fail")
            Case 476
                Return MLString.ml_string(223, "Coolant Temp Sender Fail")
            Case 477
                Return MLString.ml_string(2366, "ECU Shutdown")
            Case 478
                Return MLString.ml_string(221, "Fuel Level Sender Fail")
            Case 479
                Return MLString.ml_string(222, "Oil Pressure Sender Fail")
            Case 480
                Return MLString.ml_string(224, "Speed Sender Fail")
            Case 481
                Return MLString.ml_string(220, "Voltage Sensing Fail")
            Case 482
                Return MLString.ml_string(2372, "Auto Restart Fail")
            ' ID 483 is the one Protection entry in this stretch; its key 3851 falls between the
            ' 3850 of the protection alarms heading at ID 777 and the 3852 of the first protection
            ' alarm at ID 778.
            Case 483
                Return MLString.ml_string(3851, "Protection  1 Over 1")
            ' RTD Input 1 to 8 give five texts each at IDs 484 to 523, ID = 484 + 5(n - 1) + k.
            ' Their keys share the 3932 to 4004 range with the remote RTD alarms at IDs 858 to
            ' 890: RTD Input 3 Over 1 is 3951 and Remote RTD Input 3 Over 1 Alarm is 3952. Input 1
            ' uses even keys 3932 to 3940 and input 2 even keys 3942 to 3950.
            Case 484
                Return MLString.ml_string(3932, "RTD Input 1 Over 1")
            Case 485
                Return MLString.ml_string(3934, "RTD Input 1 Over 2")
            Case 486
                Return MLString.ml_string(3936, "RTD Input 1 Under 1")
            Case 487
                Return MLString.ml_string(3938, "RTD Input 1 Under 2")
            Case 488
                Return MLString.ml_string(3940, "RTD Input 1 Out Of Range")
            Case 489
                Return MLString.ml_string(3942, "RTD Input 2 Over 1")
            Case 490
                Return MLString.ml_string(3944, "RTD Input 2 Over 2")
            Case 491
                Return MLString.ml_string(3946, "RTD Input 2 Under 1")
            Case 492
                Return MLString.ml_string(3948, "RTD Input 2 Under 2")
            Case 493
                Return MLString.ml_string(3950, "RTD Input 2 Out Of Range")
            ' From RTD Input 3 on, each input's five keys start nine above the previous input's
            ' start (3951, 3960, 3969 and so on up to 3996 for input 8), alternating odd and even,
            ' because the alarm run for each of these inputs takes only four of the nine values.
            Case 494
                Return MLString.ml_string(3951, "RTD Input 3 Over 1")
            Case 495
                Return MLString.ml_string(3953, "RTD Input 3 Over 2")
            Case 496
                Return MLString.ml_string(3955, "RTD Input 3 Under 1")
            Case 497
                Return MLString.ml_string(3957, "RTD Input 3 Under 2")
            Case 498
                Return MLString.ml_string(3959, "RTD Input 3 Out Of Range")
            Case 499
                Return MLString.ml_string(3960, "RTD Input 4 Over 1")
            Case 500
                Return MLString.ml_string(3962, "RTD Input 4 Over 2")
            Case 501
                Return MLString.ml_string(3964, "RTD Input 4 Under 1")
            Case 502
                Return MLString.ml_string(3966, "RTD Input 4 Under 2")
            Case 503
                Return MLString.ml_string(3968, "RTD Input 4 Out Of Range")
            Case 504
                Return MLString.ml_string(3969, "RTD Input 5 Over 1")
            Case 505
                Return MLString.ml_string(3971, "RTD Input 5 Over 2")
            Case 506
                Return MLString.ml_string(3973, "RTD Input 5 Under 1")
            Case 507
                Return MLString.ml_string(3975, "RTD Input 5 Under 2")
            Case 508
                Return MLString.ml_string(3977, "RTD Input 5 Out Of Range")
            Case 509
                Return MLString.ml_string(3978, "RTD Input 6 Over 1")
            Case 510
                Return MLString.ml_string(3980, "RTD Input 6 Over 2")
            Case 511
                Return MLString.ml_string(3982, "RTD Input 6 Under 1")
            Case 512
                Return MLString.ml_string(3984, "RTD Input 6 Under 2")
            Case 513
                Return MLString.ml_string(3986, "RTD Input 6 Out Of Range")
            Case 514
                Return MLString.ml_string(3987, "RTD Input 7 Over 1")
            Case 515
                Return MLString.ml_string(3989, "RTD Input 7 Over 2")
            Case 516
                Return MLString.ml_string(3991, "RTD Input 7 Under 1")
            Case 517
                Return MLString.ml_string(3993, "RTD Input 7 Under 2")
            Case 518
                Return MLString.ml_string(3995, "RTD Input 7 Out Of Range")
            Case 519
                Return MLString.ml_string(3996, "RTD Input 8 Over 1")
            Case 520
                Return MLString.ml_string(3998, "RTD Input 8 Over 2")
            Case 521
                Return MLString.ml_string(4000, "RTD Input 8 Under 1")
            Case 522
                Return MLString.ml_string(4002, "RTD Input 8 Under 2")
            Case 523
                Return MLString.ml_string(4004, "RTD Input 8 Out Of Range")
            ' IDs 524 to 535 are short pre-alarm and module fault names. Most pair with a
            ' Pre-Alarm form at IDs 908 to 963 whose key is one higher, e.g. Weak Battery 1183
            ' with Weak Battery Pre-Alarm 1184 at ID 908, and MPU Fail 2385 with 2386 at ID 918.
            ' Checksum Failure at 528 (4183) pairs instead with 4188 at ID 920.
            Case 524
                Return MLString.ml_string(1183, "Weak Battery")
            Case 525
                Return MLString.ml_string(1186, "Diag Trouble Code")
            Case 526
                Return MLString.ml_string(1188, "Global Pre-Alarm")
            Case 527
                Return MLString.ml_string(2385, "MPU Fail")
            Case 528
                Return MLString.ml_string(4183, "Checksum Failure")
            Case 529
                Return MLString.ml_string(2389, "Load Share Module Comm Fail")
            Case 530
                Return MLString.ml_string(3057, "Multiple Load Share Modules Detected")
            Case 531
                Return MLString.ml_string(3055, "Contact Expansion Module Comm Fail")
            Case 532
                Return MLString.ml_string(3059, "Multiple Contact Expansion Modules Detected")
            Case 533
                Return MLString.ml_string(4189, "Contact Expansion Modules Hardware Mismatch")
            Case 534
                Return MLString.ml_string(4052, "Analog Expansion Module Comm Fail")
            Case 535
                Return MLString.ml_string(4054, "Multiple Analog Expansion Modules Detected")
            ' Senders, Logic Control Relays and Inputs head the lists that follow; Inputs at 538
            ' (2667) and Outputs at 555 (2668) use adjacent keys though they are seventeen IDs
            ' apart.
            Case 536
                Return MLString.ml_string(1191, "Senders")
            Case 537
                Return MLString.ml_string(4470, "Logic Control Relays")
            Case 538
                Return MLString.ml_string(2667, "Inputs")
            ' Input 1 to 16 here, without the # sign, use key = ID + 1969, so ID 545 is Input 7
            ' with key 2514. Inputs 17 to 26 in this style are at IDs 1386 to 1395 under another
            ' offset.
            Case 539
                Return MLString.ml_string(2508, "Input 1")
            Case 540
                Return MLString.ml_string(2509, "Input 2")
            Case 541
                Return MLString.ml_string(2510, "Input 3")
            Case 542
                Return MLString.ml_string(2511, "Input 4")
            Case 543
                Return MLString.ml_string(2512, "Input 5")
            Case 544
                Return MLString.ml_string(2513, "Input 6")
            Case 545
                Return MLString.ml_string(2514, "Input 7")
            Case 546
                Return MLString.ml_string(2515, "Input 8")
            Case 547
                Return MLString.ml_string(2516, "Input 9")
            Case 548
                Return MLString.ml_string(2517, "Input 10")
            Case 549
                Return MLString.ml_string(2518, "Input 11")
            Case 550
                Return MLString.ml_string(2519, "Input 12")
            Case 551
                Return MLString.ml_string(2520, "Input 13")
            Case 552
                Return MLString.ml_string(2521, "Input 14")
            Case 553
                Return MLString.ml_string(2522, "Input 15")
            Case 554
                Return MLString.ml_string(2523, "Input 16")
            ' Output 1 to 12 count down in key while counting up in ID: output n is ID 555 + n
            ' with key 2621 - n, so output 5 is ID 560 with 2616. Outputs 13 to 16 switch to
            ' ascending keys 2909 to 2912, which IDs 1396 to 1415 carry on from 2913 for outputs
            ' 17 to 36.
            Case 555
                Return MLString.ml_string(2668, "Outputs")
            Case 556
                Return MLString.ml_string(2620, "Output 1")
            Case 557
                Return MLString.ml_string(2619, "Output 2")
            Case 558
                Return MLString.ml_string(2618, "Output 3")
            Case 559
                Return MLString.ml_string(2617, "Output 4")
            Case 560
                Return MLString.ml_string(2616, "Output 5")
            Case 561
                Return MLString.ml_string(2615, "Output 6")
            Case 562
                Return MLString.ml_string(2614, "Output 7")
            Case 563
                Return MLString.ml_string(2613, "Output 8")
            Case 564
                Return MLString.ml_string(2612, "Output 9")
            Case 565
                Return MLString.ml_string(2611, "Output 10")
            Case 566
                Return MLString.ml_string(2610, "Output 11")
            Case 567
                Return MLString.ml_string(2609, "Output 12")
            Case 568
                Return MLString.ml_string(2909, "Output 13")
            Case 569
                Return MLString.ml_string(2910, "Output 14")
            Case 570
                Return MLString.ml_string(2911, "Output 15")
            Case 571
                Return MLString.ml_string(2912, "Output 16")
            Case 572
                Return MLString.ml_string(1004, "Logic Zero Fixed Bit")
            Case 573
                Return MLString.ml_string(1006, "Logic One Fixed Bit")
            ' Virtual Input 1 to 4 use keys 1074, 1076, 1078 and 1080, i.e. 1072 + 2n; the Set,
            ' Reset and Status fields for the same four inputs are at IDs 1528 to 1539 under
            ' unrelated keys.
            Case 574
                Return MLString.ml_string(1074, "Virtual Input 1")
            Case 575
                Return MLString.ml_string(1076, "Virtual Input 2")
            Case 576
                Return MLString.ml_string(1078, "Virtual Input 3")
            Case 577
                Return MLString.ml_string(1080, "Virtual Input 4")
            ' IDs 578 to 599 are the long Status forms of the short names at IDs 260 to 276, plus
            ' mode statuses. The mode statuses at 579 to 581 run Auto, Off, Run (keys 768, 872,
            ' 854), whereas the mode headings at 202 to 204 run Off, Auto, Run, so one index
            ' cannot serve both lists.
            Case 578
                Return MLString.ml_string(1083, "Audible Horn Status")
            Case 579
                Return MLString.ml_string(768, "Auto Mode Status")
            Case 580
                Return MLString.ml_string(872, "Off Mode Status")
            Case 581
                Return MLString.ml_string(854, "Run Mode Status")
            Case 582
                Return MLString.ml_string(1088, "Cool Down Timer Active Status")
            Case 583
                Return MLString.ml_string(1089, "Emergency Stop Status")
            Case 584
                Return MLString.ml_string(1093, "Pre Start Condition In Effect Status")
            Case 585
                Return MLString.ml_string(1095, "Switch not in Auto Status")
            ' IDs 587 and 588 add status forms for Battery Charger Fail and Battle Override, which
            ' have no short name in the 260 to 276 list; their short counterparts are the function
            ' inputs at IDs 114 and 115.
            Case 586
                Return MLString.ml_string(2316, "ATS Input Status")
            Case 587
                Return MLString.ml_string(2317, "Battery Charger Fail Status")
            Case 588
                Return MLString.ml_string(2318, "Battle Override Status")
            Case 589
                Return MLString.ml_string(2326, "Engine Running Status")
            Case 590
                Return MLString.ml_string(2328, "Fuel Leak Status")
            Case 591
                Return MLString.ml_string(2333, "Global Low Coolant Level Status")
            Case 592
                Return MLString.ml_string(2345, "Auto Restart Status")
            ' Exercise Test Loaded and Exercise Test Status at 593 and 594 use 4629 and 4630, not
            ' the keys one above their short forms at 270 and 271 (4591, 4592).
            Case 593
                Return MLString.ml_string(4629, "Exercise Test Loaded Status")
            Case 594
                Return MLString.ml_string(4630, "Exercise Test Status")
            ' From ID 595 the suffix becomes Status Input and the key is again one above the short
            ' form: Reset Active is 2426 at 272 and 2427 here, Prestart Input 4431 and its status
            ' 4432 at 596.
            Case 595
                Return MLString.ml_string(2427, "Reset Active Status Input")
            Case 596
                Return MLString.ml_string(4432, "Prestart Status Input")
            Case 597
                Return MLString.ml_string(4434, "Start Status Input")
            Case 598
                Return MLString.ml_string(4439, "Var Mode Active Status Input")
            Case 599
                Return MLString.ml_string(4440, "Off Mode Cool Down Status Input")
            ' Configurable Protection Status Inputs (3589) precedes 32 status texts in the same
            ' protection and slot order as IDs 278 to 309, offset by 323: ID = 601 + 4(p - 1) + k
            ' and key = 3591 + 2(4(p - 1) + k). Protection 3 Over 2 Status Input is ID 610 with
            ' key 3609, one above the 3608 of ID 287.
            Case 600
                Return MLString.ml_string(3589, "Configurable Protection Status Inputs")
            Case 601
                Return MLString.ml_string(3591, "Configurable Protection 1 Over 1 Status Input")
            Case 602
                Return MLString.ml_string(3593, "Configurable Protection 1 Over 2 Status Input")
            Case 603
                Return MLString.ml_string(3595, "Configurable Protection 1 Under 1 Status Input")
            Case 604
                Return MLString.ml_string(3597, "Configurable Protection 1 Under 2 Status Input")
            Case 605
                Return MLString.ml_string(3599, "Configurable Protection 2 Over 1 Status Input")
            Case 606
                Return MLString.ml_string(3601, "Configurable Protection 2 Over 2 Status Input")
            Case 607
                Return MLString.ml_string(3603, "Configurable Protection 2 Under 1 Status Input")
            Case 608
                Return MLString.ml_string(3605, "Configurable Protection 2 Under 2 Status Input")
            Case 609
                Return MLString.ml_string(3607, "Configurable Protection 3 Over 1 Status Input")
            Case 610
                Return MLString.ml_string(3609, "Configurable Protection 3 Over 2 Status Input")
            Case 611
                Return MLString.ml_string(3611, "Configurable Protection 3 Under 1 Status Input")
            Case 612
                Return MLString.ml_string(3613, "Configurable Protection 3 Under 2 Status Input")
            Case 613
                Return MLString.ml_string(3615, "Configurable Protection 4 Over 1 Status Input")
            Case 614
                Return MLString.ml_string(3617, "Configurable Protection 4 Over 2 Status Input")
            Case 615
                Return MLString.ml_string(3619, "Configurable Protection 4 Under 1 Status Input")
            Case 616
                Return MLString.ml_string(3621, "Configurable Protection 4 Under 2 Status Input")
            Case 617
                Return MLString.ml_string(3623, "Configurable Protection 5 Over 1 Status Input")
            Case 618
                Return MLString.ml_string(3625, "Configurable Protection 5 Over 2 Status Input")
            Case 619
                Return MLString.ml_string(3627, "Configurable Protection 5 Under 1 Status Input")
            Case 620
                Return MLString.ml_string(3629, "Configurable Protection 5 Under 2 Status Input")
            Case 621
                Return MLString.ml_string(3631, "Configurable Protection 6 Over 1 Status Input")
            Case 622
                Return MLString.ml_string(3633, "Configurable Protection 6 Over 2 Status Input")
            Case 623
                Return MLString.ml_string(3635, "Configurable Protection 6 Under 1 Status Input")
            Case 624
                Return MLString.ml_string(3637, "Configurable Protection 6 Under 2 Status Input")
            Case 625
                Return MLString.ml_string(3639, "Configurable Protection 7 Over 1 Status Input")
            Case 626
                Return MLString.ml_string(3641, "Configurable Protection 7 Over 2 Status Input")
            Case 627
                Return MLString.ml_string(3643, "Configurable Protection 7 Under 1 Status Input")
            Case 628
                Return MLString.ml_string(3645, "Configurable Protection 7 Under 2 Status Input")
            Case 629
                Return MLString.ml_string(3647, "Configurable Protection 8 Over 1 Status Input")
            Case 630
                Return MLString.ml_string(3649, "Configurable Protection 8 Over 2 Status Input")
            Case 631
                Return MLString.ml_string(3651, "Configurable Protection 8 Under 1 Status Input")
            Case 632
                Return MLString.ml_string(3653, "Configurable Protection 8 Under 2 Status Input")
            ' Element status texts use key = ID + 3808, from 4441 for the heading to 4449 for
            ' element 8 at ID 641; element n is ID 633 + n.
            Case 633
                Return MLString.ml_string(4441, "Configurable Elements Status Inputs")
            Case 634
                Return MLString.ml_string(4442, "Configurable Element 1 Status Input")
            Case 635
                Return MLString.ml_string(4443, "Configurable Element 2 Status Input")
            Case 636
                Return MLString.ml_string(4444, "Configurable Element 3 Status Input")
            Case 637
                Return MLString.ml_string(4445, "Configurable Element 4 Status Input")
            Case 638
                Return MLString.ml_string(4446, "Configurable Element 5 Status Input")
            Case 639
                Return MLString.ml_string(4447, "Configurable Element 6 Status Input")
            Case 640
                Return MLString.ml_string(4448, "Configurable Element 7 Status Input")
            Case 641
                Return MLString.ml_string(4449, "Configurable Element 8 Status Input")
            ' The front panel status heading and its eleven entries take keys 4451 to 4469; Auto,
            ' Edit, Off and Run here get 4452, 4455, 4460 and 4465 from that range even though
            ' their short names use older keys or have no short name.
            Case 642
                Return MLString.ml_string(4451, "Front Panel Buttons Status Inputs")
            Case 643
                Return MLString.ml_string(4452, "Front Panel Auto Button Status Input")
            Case 644
                Return MLString.ml_string(4454, "Front Panel Down Button Status Input")
            Case 645
                Return MLString.ml_string(4455, "Front Panel Edit Button Status Input")
            Case 646
                Return MLString.ml_string(4457, "Front Panel Lamp Button Status Input")
            Case 647
                Return MLString.ml_string(4459, "Front Panel Left Button Status Input")
            Case 648
                Return MLString.ml_string(4460, "Front Panel Off Button Status Input")
            Case 649
                Return MLString.ml_string(4462, "Front Panel Reset Button Status Input")
            Case 650
                Return MLString.ml_string(4464, "Front Panel Right Button Status Input")
            Case 651
                Return MLString.ml_string(4465, "Front Panel Run Button Status Input")
            Case 652
                Return MLString.ml_string(4467, "Front Panel Silence Button Status Input")
            Case 653
                Return MLString.ml_string(4469, "Front Panel Up Button Status Input")
            ' The three module status headings at 654, 656 and 658 take keys 3654 to 3656 in
            ' order, each followed by one Connected Status text.
            Case 654
                Return MLString.ml_string(3654, "Load Share Module Status Inputs")
            Case 655
                Return MLString.ml_string(2353, "Load Share Module Connected Status")
            Case 656
                Return MLString.ml_string(3655, "Contact Expansion Module Status Inputs")
            Case 657
                Return MLString.ml_string(3054, "Contact Expansion Module Connected Status")
            Case 658
                Return MLString.ml_string(3656, "Analog Expansion Module Status Inputs")
            Case 659
                Return MLString.ml_string(3658, "Analog Expansion Module Connected Status")
            ' Remote Analog Input Status Inputs (3659) heads 40 texts laid out like IDs 334 to 373
            ' but 327 IDs later, with key = 3661 + 2(ID - 661): input 6 Under 1 Status Input is ID
            ' 688 with key 3715, one above the 3714 of ID 361.
            Case 660
                Return MLString.ml_string(3659, "Remote Analog Input Status Inputs")
            Case 661
                Return MLString.ml_string(3661, "Remote Analog Input 1 Over 1 Status Input")
            Case 662
                Return MLString.ml_string(3663, "Remote Analog Input 1 Over 2 Status Input")
            Case 663
                Return MLString.ml_string(3665, "Remote Analog Input 1 Under 1 Status Input")
            Case 664
                Return MLString.ml_string(3667, "Remote Analog Input 1 Under 2 Status Input")
            Case 665
                Return MLString.ml_string(3669, "Remote Analog Input 1 Out Of Range Status Input")
            Case 666
                Return MLString.ml_string(3671, "Remote Analog Input 2 Over 1 Status Input")
            Case 667
                Return MLString.ml_string(3673, "Remote Analog Input 2 Over 2 Status Input")
            Case 668
                Return MLString.ml_string(3675, "Remote Analog Input 2 Under 1 Status Input")
            Case 669
                Return MLString.ml_string(3677, "Remote Analog Input 2 Under 2 Status Input")
            Case 670
                Return MLString.ml_string(3679, "Remote Analog Input 2 Out Of Range Status Input")
            Case 671
                Return MLString.ml_string(3681, "Remote Analog Input 3 Over 1 Status Input")
            Case 672
                Return MLString.ml_string(3683, "Remote Analog Input 3 Over 2 Status Input")
            Case 673
                Return MLString.ml_string(3685, "Remote Analog Input 3 Under 1 Status Input")
            Case 674
                Return MLString.ml_string(3687, "Remote Analog Input 3 Under 2 Status Input")
            Case 675
                Return MLString.ml_string(3689, "Remote Analog Input 3 Out Of Range Status Input")
            Case 676
                Return MLString.ml_string(3691, "Remote Analog Input 4 Over 1 Status Input")
            Case 677
                Return MLString.ml_string(3693, "Remote Analog Input 4 Over 2 Status Input")
            Case 678
                Return MLString.ml_string(3695, "Remote Analog Input 4 Under 1 Status Input")
            Case 679
                Return MLString.ml_string(3697, "Remote Analog Input 4 Under 2 Status Input")
            Case 680
                Return MLString.ml_string(3699, "Remote Analog Input 4 Out Of Range Status Input")
            Case 681
                Return MLString.ml_string(3701, "Remote Analog Input 5 Over 1 Status Input")
            Case 682
                Return MLString.ml_string(3703, "Remote Analog Input 5 Over 2 Status Input")
            Case 683
                Return MLString.ml_string(3705, "Remote Analog Input 5 Under 1 Status Input")
            Case 684
                Return MLString.ml_string(3707, "Remote Analog Input 5 Under 2 Status Input")
            Case 685
                Return MLString.ml_string(3709, "Remote Analog Input 5 Out Of Range Status Input")
            Case 686
                Return MLString.ml_string(3711, "Remote Analog Input 6 Over 1 Status Input")
            Case 687
                Return MLString.ml_string(3713, "Remote Analog Input 6 Over 2 Status Input")
            Case 688
                Return MLString.ml_string(3715, "Remote Analog Input 6 Under 1 Status Input")
            Case 689
                Return MLString.ml_string(3717, "Remote Analog Input 6 Under 2 Status Input")
            Case 690
                Return MLString.ml_string(3719, "Remote Analog Input 6 Out Of Range Status Input")
            Case 691
                Return MLString.ml_string(3721, "Remote Analog Input 7 Over 1 Status Input")
            Case 692
                Return MLString.ml_string(3723, "Remote Analog Input 7 Over 2 Status Input")
            Case 693
                Return MLString.ml_string(3725, "Remote Analog Input 7 Under 1 Status Input")
            Case 694
                Return MLString.ml_string(3727, "Remote Analog Input 7 Under 2 Status Input")
            Case 695
                Return MLString.ml_string(3729, "Remote Analog Input 7 Out Of Range Status Input")
            Case 696
                Return MLString.ml_string(3731, "Remote Analog Input 8 Over 1 Status Input")
            Case 697
                Return MLString.ml_string(3733, "Remote Analog Input 8 Over 2 Status Input")
            Case 698
                Return MLString.ml_string(3735, "Remote Analog Input 8 Under 1 Status Input")
            Case 699
                Return MLString.ml_string(3737, "Remote Analog Input 8 Under 2 Status Input")
            Case 700
                Return MLString.ml_string(3739, "Remote Analog Input 8 Out Of Range Status Input")
            ' The four output status texts at 702 to 705 use even keys 3742 to 3748, each one
            ' above the matching Out Of Range text at IDs 375 to 378.
            Case 701
                Return MLString.ml_string(3740, "Remote Analog Output Status Inputs")
            Case 702
                Return MLString.ml_string(3742, "Remote Analog Output 1 Out Of Range Status Input")
            Case 703
                Return MLString.ml_string(3744, "Remote Analog Output 2 Out Of Range Status Input")
            Case 704
                Return MLString.ml_string(3746, "Remote Analog Output 3 Out Of Range Status Input")
            Case 705
                Return MLString.ml_string(3748, "Remote Analog Output 4 Out Of Range Status Input")
            ' Remote RTD status texts give all eight RTDs five entries each (IDs 707 to 746, ID =
            ' 707 + 5(n - 1) + k), so this list has an RTD 3 Out Of Range entry at 721 where the
            ' sensor list at 390 to 393 has none. Keys are odd 3751 to 3777 up to ID 720, then
            ' 3778 at 721, then even 3780 to 3828.
            Case 706
                Return MLString.ml_string(3749, "Remote RTD Input Status Inputs")
            Case 707
                Return MLString.ml_string(3751, "Remote RTD Input 1 Over 1 Status Input")
            Case 708
                Return MLString.ml_string(3753, "Remote RTD Input 1 Over 2 Status Input")
            Case 709
                Return MLString.ml_string(3755, "Remote RTD Input 1 Under 1 Status Input")
            Case 710
                Return MLString.ml_string(3757, "Remote RTD Input 1 Under 2 Status Input")
            Case 711
                Return MLString.ml_string(3759, "Remote RTD Input 1 Out Of Range Status Input")
            Case 712
                Return MLString.ml_string(3761, "Remote RTD Input 2 Over 1 Status Input")
            Case 713
                Return MLString.ml_string(3763, "Remote RTD Input 2 Over 2 Status Input")
            Case 714
                Return MLString.ml_string(3765, "Remote RTD Input 2 Under 1 Status Input")
            Case 715
                Return MLString.ml_string(3767, "Remote RTD Input 2 Under 2 Status Input")
            Case 716
                Return MLString.ml_string(3769, "Remote RTD Input 2 Out Of Range Status Input")
            Case 717
                Return MLString.ml_string(3771, "Remote RTD Input 3 Over 1 Status Input")
            Case 718
                Return MLString.ml_string(3773, "Remote RTD Input 3 Over 2 Status Input")
            Case 719
                Return MLString.ml_string(3775, "Remote RTD Input 3 Under 1 Status Input")
            Case 720
                Return MLString.ml_string(3777, "Remote RTD Input 3 Under 2 Status Input")
            Case 721
                Return MLString.ml_string(3778, "Remote RTD Input 3 Out Of Range Status Input")
            Case 722
                Return MLString.ml_string(3780, "Remote RTD Input 4 Over 1 Status Input")
            Case 723
                Return MLString.ml_string(3782, "Remote RTD Input 4 Over 2 Status Input")
            Case 724
                Return MLString.ml_string(3784, "Remote RTD Input 4 Under 1 Status Input")
            Case 725
                Return MLString.ml_string(3786, "Remote RTD Input 4 Under 2 Status Input")
            Case 726
                Return MLString.ml_string(3788, "Remote RTD Input 4 Out Of Range Status Input")
            Case 727
                Return MLString.ml_string(3790, "Remote RTD Input 5 Over 1 Status Input")
            Case 728
                Return MLString.ml_string(3792, "Remote RTD Input 5 Over 2 Status Input")
            Case 729
                Return MLString.ml_string(3794, "Remote RTD Input 5 Under 1 Status Input")
            Case 730
                Return MLString.ml_string(3796, "Remote RTD Input 5 Under 2 Status Input")
            Case 731
                Return MLString.ml_string(3798, "Remote RTD Input 5 Out Of Range Status Input")
            Case 732
                Return MLString.ml_string(3800, "Remote RTD Input 6 Over 1 Status Input")
            Case 733
                Return MLString.ml_string(3802, "Remote RTD Input 6 Over 2 Status Input")
            Case 734
                Return MLString.ml_string(3804, "Remote RTD Input 6 Under 1 Status Input")
            Case 735
                Return MLString.ml_string(3806, "Remote RTD Input 6 Under 2 Status Input")
            Case 736
                Return MLString.ml_string(3808, "Remote RTD Input 6 Out Of Range Status Input")
            Case 737
                Return MLString.ml_string(3810, "Remote RTD Input 7 Over 1 Status Input")
            Case 738
                Return MLString.ml_string(3812, "Remote RTD Input 7 Over 2 Status Input")
            Case 739
                Return MLString.ml_string(3814, "Remote RTD Input 7 Under 1 Status Input")
            Case 740
                Return MLString.ml_string(3816, "Remote RTD Input 7 Under 2 Status Input")
            Case 741
                Return MLString.ml_string(3818, "Remote RTD Input 7 Out Of Range Status Input")
            Case 742
                Return MLString.ml_string(3820, "Remote RTD Input 8 Over 1 Status Input")
            Case 743
                Return MLString.ml_string(3822, "Remote RTD Input 8 Over 2 Status Input")
            Case 744
                Return MLString.ml_string(3824, "Remote RTD Input 8 Under 1 Status Input")
            Case 745
                Return MLString.ml_string(3826, "Remote RTD Input 8 Under 2 Status Input")
            Case 746
                Return MLString.ml_string(3828, "Remote RTD Input 8 Out Of Range Status Input")
            ' Thermocouple status texts: IDs 748 to 757, key = 3831 + 2(ID - 748), five for each
            ' of the two inputs.
            Case 747
                Return MLString.ml_string(3829, "Remote Thermocouple Input Status Inputs")
            Case 748
                Return MLString.ml_string(3831, "Remote Thermocouple Input 1 Over 1 Status Input")
            Case 749
                Return MLString.ml_string(3833, "Remote Thermocouple Input 1 Over 2 Status Input")
            Case 750
                Return MLString.ml_string(3835, "Remote Thermocouple Input 1 Under 1 Status Input")
            Case 751
                Return MLString.ml_string(3837, "Remote Thermocouple Input 1 Under 2 Status Input")
            Case 752
                Return MLString.ml_string(3839, "Remote Thermocouple Input 1 Out Of Range Status Input")
            Case 753
                Return MLString.ml_string(3841, "Remote Thermocouple Input 2 Over 1 Status Input")
            Case 754
                Return MLString.ml_string(3843, "Remote Thermocouple Input 2 Over 2 Status Input")
            Case 755
                Return MLString.ml_string(3845, "Remote Thermocouple Input 2 Under 1 Status Input")
            Case 756
                Return MLString.ml_string(3847, "Remote Thermocouple Input 2 Under 2 Status Input")
            Case 757
                Return MLString.ml_string(3849, "Remote Thermocouple Input 2 Out Of Range Status Input")
            ' IDs 758 to 776 are the full alarm names. Their keys jump between ranges (719, 1171,
            ' 651, 673, 1173 and so on), so the key of one entry says nothing about the next.
            Case 758
                Return MLString.ml_string(719, "Overspeed Alarm")
            Case 759
                Return MLString.ml_string(1171, "Hi Coolant Temperature Alarm")
            Case 760
                Return MLString.ml_string(651, "Low Oil Pressure Alarm")
            Case 761
                Return MLString.ml_string(673, "Low Fuel Level Alarm")
            Case 762
                Return MLString.ml_string(1173, "Global Sender Fail Alarm")
            Case 763
                Return MLString.ml_string(1175, "Loss of ECU Communications Alarm")
            Case 764
                Return MLString.ml_string(1177, "Overcrank Alarm")
            Case 765
                Return MLString.ml_string(1178, "Emergency Stop Alarm")
            ' From 766 to 776 most keys run 2362 to 2373 in ID order, broken by Low Coolant Level
            ' Alarm (1878) at 772 and Speed Sender Fail Alarm (1192) at 774.
            Case 766
                Return MLString.ml_string(2362, "Battery Charger Fail Alarm")
            Case 767
                Return MLString.ml_string(2364, "Coolant Level Sender Fail Alarm")
            Case 768
                Return MLString.ml_string(2365, "Coolant Temp Sender Fail Alarm")
            Case 769
                Return MLString.ml_string(2367, "ECU Shutdown Alarm")
            Case 770
                Return MLString.ml_string(2368, "Fuel Leak Alarm")
            Case 771
                Return MLString.ml_string(2369, "Fuel Level Sender Fail Alarm")
            Case 772
                Return MLString.ml_string(1878, "Low Coolant Level Alarm")
            Case 773
                Return MLString.ml_string(2370, "Oil Pressure Sender Fail Alarm")
            Case 774
                Return MLString.ml_string(1192, "Speed Sender Fail Alarm")
            Case 775
                Return MLString.ml_string(2371, "Voltage Sensing Fail Alarm")
            Case 776
                Return MLString.ml_string(2373, "Auto Restart Fail Alarm")
            ' Configurable Protection Alarms (3850) heads 32 alarms in the usual protection and
            ' slot order with consecutive keys: ID = 778 + 4(p - 1) + k and key = ID + 3074, so
            ' protection 8 Under 2 is ID 809 with 3883. The 3074 offset holds without a break from
            ' ID 778 through ID 857.
            Case 777
                Return MLString.ml_string(3850, "Configurable Protection Alarms")
            Case 778
                Return MLString.ml_string(3852, "Configurable Protection 1 Over 1 Alarm")
            Case 779
                Return MLString.ml_string(3853, "Configurable Protection 1 Over 2 Alarm")
            Case 780
                Return MLString.ml_string(3854, "Configurable Protection 1 Under 1 Alarm")
            Case 781
                Return MLString.ml_string(3855, "Configurable Protection 1 Under 2 Alarm")
            Case 782
                Return MLString.ml_string(3856, "Configurable Protection 2 Over 1 Alarm")
            Case 783
                Return MLString.ml_string(3857, "Configurable Protection 2 Over 2 Alarm")
            Case 784
                Return MLString.ml_string(3858, "Configurable Protection 2 Under 1 Alarm")
            Case 785
                Return MLString.ml_string(3859, "Configurable Protection 2 Under 2 Alarm")
            Case 786
                Return MLString.ml_string(3860, "Configurable Protection 3 Over 1 Alarm")
            Case 787
                Return MLString.ml_string(3861, "Configurable Protection 3 Over 2 Alarm")
            Case 788
                Return MLString.ml_string(3862, "Configurable Protection 3 Under 1 Alarm")
            Case 789
                Return MLString.ml_string(3863, "Configurable Protection 3 Under 2 Alarm")
            Case 790
                Return MLString.ml_string(3864, "Configurable Protection 4 Over 1 Alarm")
            Case 791
                Return MLString.ml_string(3865, "Configurable Protection 4 Over 2 Alarm")
            Case 792
                Return MLString.ml_string(3866, "Configurable Protection 4 Under 1 Alarm")
            Case 793
                Return MLString.ml_string(3867, "Configurable Protection 4 Under 2 Alarm")
            Case 794
                Return MLString.ml_string(3868, "Configurable Protection 5 Over 1 Alarm")
            Case 795
                Return MLString.ml_string(3869, "Configurable Protection 5 Over 2 Alarm")
            Case 796
                Return MLString.ml_string(3870, "Configurable Protection 5 Under 1 Alarm")
            Case 797
                Return MLString.ml_string(3871, "Configurable Protection 5 Under 2 Alarm")
            Case 798
                Return MLString.ml_string(3872, "Configurable Protection 6 Over 1 Alarm")
            Case 799
                Return MLString.ml_string(3873, "Configurable Protection 6 Over 2 Alarm")
            Case 800
                Return MLString.ml_string(3874, "Configurable Protection 6 Under 1 Alarm")
            Case 801
                Return MLString.ml_string(3875, "Configurable Protection 6 Under 2 Alarm")
            Case 802
                Return MLString.ml_string(3876, "Configurable Protection 7 Over 1 Alarm")
            Case 803
                Return MLString.ml_string(3877, "Configurable Protection 7 Over 2 Alarm")
            Case 804
                Return MLString.ml_string(3878, "Configurable Protection 7 Under 1 Alarm")
            Case 805
                Return MLString.ml_string(3879, "Configurable Protection 7 Under 2 Alarm")
            Case 806
                Return MLString.ml_string(3880, "Configurable Protection 8 Over 1 Alarm")
            Case 807
                Return MLString.ml_string(3881, "Configurable Protection 8 Over 2 Alarm")
            Case 808
                Return MLString.ml_string(3882, "Configurable Protection 8 Under 1 Alarm")
            Case 809
                Return MLString.ml_string(3883, "Configurable Protection 8 Under 2 Alarm")
            ' Analog Expansion Module Alarms (3884) and Remote Analog Input Alarms (3885) are two
            ' stacked headings; after them each remote input has five alarms in slot order, ID =
            ' 812 + 5(n - 1) + k, still on the ID + 3074 keys (input 3 Out Of Range Alarm: ID 826,
            ' key 3900).
            Case 810
                Return MLString.ml_string(3884, "Analog Expansion Module Alarms")
            Case 811
                Return MLString.ml_string(3885, "Remote Analog Input Alarms")
            Case 812
                Return MLString.ml_string(3886, "Remote Analog Input 1 Over 1 Alarm")
            Case 813
                Return MLString.ml_string(3887, "Remote Analog Input 1 Over 2 Alarm")
            Case 814
                Return MLString.ml_string(3888, "Remote Analog Input 1 Under 1 Alarm")
            Case 815
                Return MLString.ml_string(3889, "Remote Analog Input 1 Under 2 Alarm")
            Case 816
                Return MLString.ml_string(3890, "Remote Analog Input 1 Out Of Range Alarm")
            Case 817
                Return MLString.ml_string(3891, "Remote Analog Input 2 Over 1 Alarm")
            Case 818
                Return MLString.ml_string(3892, "Remote Analog Input 2 Over 2 Alarm")
            Case 819
                Return MLString.ml_string(3893, "Remote Analog Input 2 Under 1 Alarm")
            Case 820
                Return MLString.ml_string(3894, "Remote Analog Input 2 Under 2 Alarm")
            Case 821
                Return MLString.ml_string(3895, "Remote Analog Input 2 Out Of Range Alarm")
            Case 822
                Return MLString.ml_string(3896, "Remote Analog Input 3 Over 1 Alarm")
            Case 823
                Return MLString.ml_string(3897, "Remote Analog Input 3 Over 2 Alarm")
            Case 824
                Return MLString.ml_string(3898, "Remote Analog Input 3 Under 1 Alarm")
            Case 825
                Return MLString.ml_string(3899, "Remote Analog Input 3 Under 2 Alarm")
            Case 826
                Return MLString.ml_string(3900, "Remote Analog Input 3 Out Of Range Alarm")
            Case 827
                Return MLString.ml_string(3901, "Remote Analog Input 4 Over 1 Alarm")
            Case 828
                Return MLString.ml_string(3902, "Remote Analog Input 4 Over 2 Alarm")
            Case 829
                Return MLString.ml_string(3903, "Remote Analog Input 4 Under 1 Alarm")
            Case 830
                Return MLString.ml_string(3904, "Remote Analog Input 4 Under 2 Alarm")
            Case 831
                Return MLString.ml_string(3905, "Remote Analog Input 4 Out Of Range Alarm")
            Case 832
                Return MLString.ml_string(3906, "Remote Analog Input 5 Over 1 Alarm")
            Case 833
                Return MLString.ml_string(3907, "Remote Analog Input 5 Over 2 Alarm")
            Case 834
                Return MLString.ml_string(3908, "Remote Analog Input 5 Under 1 Alarm")
            Case 835
                Return MLString.ml_string(3909, "Remote Analog Input 5 Under 2 Alarm")
            Case 836
                Return MLString.ml_string(3910, "Remote Analog Input 5 Out Of Range Alarm")
            Case 837
                Return MLString.ml_string(3911, "Remote Analog Input 6 Over 1 Alarm")
            Case 838
                Return MLString.ml_string(3912, "Remote Analog Input 6 Over 2 Alarm")
            Case 839
                Return MLString.ml_string(3913, "Remote Analog Input 6 Under 1 Alarm")
            Case 840
                Return MLString.ml_string(3914, "Remote Analog Input 6 Under 2 Alarm")
            Case 841
                Return MLString.ml_string(3915, "Remote Analog Input 6 Out Of Range Alarm")
            Case 842
                Return MLString.ml_string(3916, "Remote Analog Input 7 Over 1 Alarm")
            Case 843
                Return MLString.ml_string(3917, "Remote Analog Input 7 Over 2 Alarm")
            Case 844
                Return MLString.ml_string(3918, "Remote Analog Input 7 Under 1 Alarm")
            Case 845
                Return MLString.ml_string(3919, "Remote Analog Input 7 Under 2 Alarm")
            Case 846
                Return MLString.ml_string(3920, "Remote Analog Input 7 Out Of Range Alarm")
            Case 847
                Return MLString.ml_string(3921, "Remote Analog Input 8 Over 1 Alarm")
            Case 848
                Return MLString.ml_string(3922, "Remote Analog Input 8 Over 2 Alarm")
            Case 849
                Return MLString.ml_string(3923, "Remote Analog Input 8 Under 1 Alarm")
            Case 850
                Return MLString.ml_string(3924, "Remote Analog Input 8 Under 2 Alarm")
            Case 851
                Return MLString.ml_string(3925, "Remote Analog Input 8 Out Of Range Alarm")
            ' Remote Analog Output Alarms (3926) and its four Out Of Range alarms at 853 to 856
            ' keep the ID + 3074 keys; Remote RTD Input Alarms at 857 (3931) is the last entry on
            ' that offset.
            Case 852
                Return MLString.ml_string(3926, "Remote Analog Output Alarms")
            Case 853
                Return MLString.ml_string(3927, "Remote Analog Output 1 Out Of Range Alarm")
            Case 854
                Return MLString.ml_string(3928, "Remote Analog Output 2 Out Of Range Alarm")
            Case 855
                Return MLString.ml_string(3929, "Remote Analog Output 3 Out Of Range Alarm")
            Case 856
                Return MLString.ml_string(3930, "Remote Analog Output 4 Out Of Range Alarm")
            Case 857
                Return MLString.ml_string(3931, "Remote RTD Input Alarms")
            ' Remote RTD alarms give RTD 1 five entries (858 to 862) and RTDs 2 to 8 four each
            ' with no Out Of Range, so for n from 2 to 8 the alarms start at 863 + 4(n - 2): RTD 5
            ' Over 1 Alarm is ID 875. The keys fill the gaps left by the RTD Input texts at 484 to
            ' 523, and from RTD 3 the starting key moves up by nine per RTD (3952, 3961 and on).
            Case 858
                Return MLString.ml_string(3933, "Remote RTD Input 1 Over 1 Alarm")
            Case 859
                Return MLString.ml_string(3935, "Remote RTD Input 1 Over 2 Alarm")
            Case 860
                Return MLString.ml_string(3937, "Remote RTD Input 1 Under 1 Alarm")
            Case 861
                Return MLString.ml_string(3939, "Remote RTD Input 1 Under 2 Alarm")
            Case 862
                Return MLString.ml_string(3941, "Remote RTD Input 1 Out Of Range Alarm")
            Case 863
                Return MLString.ml_string(3943, "Remote RTD Input 2 Over 1 Alarm")
            Case 864
                Return MLString.ml_string(3945, "Remote RTD Input 2 Over 2 Alarm")
            Case 865
                Return MLString.ml_string(3947, "Remote RTD Input 2 Under 1 Alarm")
            Case 866
                Return MLString.ml_string(3949, "Remote RTD Input 2 Under 2 Alarm")
            Case 867
                Return MLString.ml_string(3952, "Remote RTD Input 3 Over 1 Alarm")
            Case 868
                Return MLString.ml_string(3954, "Remote RTD Input 3 Over 2 Alarm")
            Case 869
                Return MLString.ml_string(3956, "Remote RTD Input 3 Under 1 Alarm")
            Case 870
                Return MLString.ml_string(3958, "Remote RTD Input 3 Under 2 Alarm")
            Case 871
                Return MLString.ml_string(3961, "Remote RTD Input 4 Over 1 Alarm")
            Case 872
                Return MLString.ml_string(3963, "Remote RTD Input 4 Over 2 Alarm")
            Case 873
                Return MLString.ml_string(3965, "Remote RTD Input 4 Under 1 Alarm")
            Case 874
                Return MLString.ml_string(3967, "Remote RTD Input 4 Under 2 Alarm")
            Case 875
                Return MLString.ml_string(3970, "Remote RTD Input 5 Over 1 Alarm")
            Case 876
                Return MLString.ml_string(3972, "Remote RTD Input 5 Over 2 Alarm")
            Case 877
                Return MLString.ml_string(3974, "Remote RTD Input 5 Under 1 Alarm")
            Case 878
                Return MLString.ml_string(3976, "Remote RTD Input 5 Under 2 Alarm")
            Case 879
                Return MLString.ml_string(3979, "Remote RTD Input 6 Over 1 Alarm")
            Case 880
                Return MLString.ml_string(3981, "Remote RTD Input 6 Over 2 Alarm")
            Case 881
                Return MLString.ml_string(3983, "Remote RTD Input 6 Under 1 Alarm")
            Case 882
                Return MLString.ml_string(3985, "Remote RTD Input 6 Under 2 Alarm")
            Case 883
                Return MLString.ml_string(3988, "Remote RTD Input 7 Over 1 Alarm")
            Case 884
                Return MLString.ml_string(3990, "Remote RTD Input 7 Over 2 Alarm")
            Case 885
                Return MLString.ml_string(3992, "Remote RTD Input 7 Under 1 Alarm")
            Case 886
                Return MLString.ml_string(3994, "Remote RTD Input 7 Under 2 Alarm")
            Case 887
                Return MLString.ml_string(3997, "Remote RTD Input 8 Over 1 Alarm")
            Case 888
                Return MLString.ml_string(3999, "Remote RTD Input 8 Over 2 Alarm")
            Case 889
                Return MLString.ml_string(4001, "Remote RTD Input 8 Under 1 Alarm")
            Case 890
                Return MLString.ml_string(4003, "Remote RTD Input 8 Under 2 Alarm")
            ' Thermocouple alarms run with key = ID + 3114, from the heading (4005) at 891 to TC 2
            ' Out Of Range Alarm (4015) at 901, five per input.
            Case 891
                Return MLString.ml_string(4005, "Remote Thermocouple Input Alarms")
            Case 892
                Return MLString.ml_string(4006, "Remote Thermocouple Input 1 Over 1 Alarm")
            Case 893
                Return MLString.ml_string(4007, "Remote Thermocouple Input 1 Over 2 Alarm")
            Case 894
                Return MLString.ml_string(4008, "Remote Thermocouple Input 1 Under 1 Alarm")
            Case 895
                Return MLString.ml_string(4009, "Remote Thermocouple Input 1 Under 2 Alarm")
            Case 896
                Return MLString.ml_string(4010, "Remote Thermocouple Input 1 Out Of Range Alarm")
            Case 897
                Return MLString.ml_string(4011, "Remote Thermocouple Input 2 Over 1 Alarm")
            Case 898
                Return MLString.ml_string(4012, "Remote Thermocouple Input 2 Over 2 Alarm")
            Case 899
                Return MLString.ml_string(4013, "Remote Thermocouple Input 2 Under 1 Alarm")
            Case 900
                Return MLString.ml_string(4014, "Remote Thermocouple Input 2 Under 2 Alarm")
            Case 901
                Return MLString.ml_string(4015, "Remote Thermocouple Input 2 Out Of Range Alarm")
            ' IDs 902 to 920 are the full pre-alarm names for fixed conditions. Some pair with
            ' short names by key + 1, e.g. Diag Trouble Code (1186 at ID 525) and Diagnostic
            ' Trouble Code Pre-Alarm (1187 at ID 912); others do not, such as High Coolant
            ' Temperature Pre-Alarm here with 1180 while High Coolant Temp at 107 uses 11.
            Case 902
                Return MLString.ml_string(1180, "High Coolant Temperature Pre-Alarm")
            Case 903
                Return MLString.ml_string(678, "Low Oil Pressure Pre-Alarm")
            Case 904
                Return MLString.ml_string(640, "Low Fuel Level Pre-Alarm")
            Case 905
                Return MLString.ml_string(676, "High Fuel Level Pre-Alarm")
            Case 906
                Return MLString.ml_string(1182, "Low Coolant Temperature Pre-Alarm")
            Case 907
                Return MLString.ml_string(861, "Low Battery Voltage Pre-Alarm")
            Case 908
                Return MLString.ml_string(1184, "Weak Battery Pre-Alarm")
            Case 909
                Return MLString.ml_string(637, "Battery Overvoltage Pre-Alarm")
            Case 910
                Return MLString.ml_string(694, "Maintenance Interval Pre-Alarm")
            Case 911
                Return MLString.ml_string(1185, "Loss of ECU Communications Pre-Alarm")
            Case 912
                Return MLString.ml_string(1187, "Diagnostic Trouble Code Pre-Alarm")
            ' From 913 to 919 the keys run 2380 to 2387 in ID order except that 2385 is skipped;
            ' ID 527 (MPU Fail) holds it, and MPU Fail Pre-Alarm at 918 takes 2386.
            Case 913
                Return MLString.ml_string(2380, "Battery Charger Fail Pre-Alarm")
            Case 914
                Return MLString.ml_string(2381, "Coolant Temp Sender Fail Pre-Alarm")
            Case 915
                Return MLString.ml_string(2382, "Fuel Leak Pre-Alarm")
            Case 916
                Return MLString.ml_string(2383, "Fuel Level Sender Fail Pre-Alarm")
            Case 917
                Return MLString.ml_string(2384, "Low Coolant Level Pre-Alarm")
            Case 918
                Return MLString.ml_string(2386, "MPU Fail Pre-Alarm")
            Case 919
                Return MLString.ml_string(2387, "Oil Pressure Sender Fail Pre-Alarm")
            Case 920
                Return MLString.ml_string(4188, "Checksum Failure Pre-Alarm")
            ' Protection pre-alarms use key = ID + 3095 from the heading (4016) to protection 8
            ' Under 2 (ID 953, 4048), with ID = 922 + 4(p - 1) + k; the same offset also covers
            ' the Load Share Module Pre-Alarms heading at 954 (4049).
            Case 921
                Return MLString.ml_string(4016, "Configurable Protection Pre-Alarms")
            Case 922
                Return MLString.ml_string(4017, "Configurable Protection 1 Over 1 Pre-Alarm")
            Case 923
                Return MLString.ml_string(4018, "Configurable Protection 1 Over 2 Pre-Alarm")
            Case 924
                Return MLString.ml_string(4019, "Configurable Protection 1 Under 1 Pre-Alarm")
            Case 925
                Return MLString.ml_string(4020, "Configurable Protection 1 Under 2 Pre-Alarm")
            Case 926
                Return MLString.ml_string(4021, "Configurable Protection 2 Over 1 Pre-Alarm")
            Case 927
                Return MLString.ml_string(4022, "Configurable Protection 2 Over 2 Pre-Alarm")
            Case 928
                Return MLString.ml_string(4023, "Configurable Protection 2 Under 1 Pre-Alarm")
            Case 929
                Return MLString.ml_string(4024, "Configurable Protection 2 Under 2 Pre-Alarm")
            Case 930
                Return MLString.ml_string(4025, "Configurable Protection 3 Over 1 Pre-Alarm")
            Case 931
                Return MLString.ml_string(4026, "Configurable Protection 3 Over 2 Pre-Alarm")
            Case 932
                Return MLString.ml_string(4027, "Configurable Protection 3 Under 1 Pre-Alarm")
            Case 933
                Return MLString.ml_string(4028, "Configurable Protection 3 Under 2 Pre-Alarm")
            Case 934
                Return MLString.ml_string(4029, "Configurable Protection 4 Over 1 Pre-Alarm")
            Case 935
                Return MLString.ml_string(4030, "Configurable Protection 4 Over 2 Pre-Alarm")
            Case 936
                Return MLString.ml_string(4031, "Configurable Protection 4 Under 1 Pre-Alarm")
            Case 937
                Return MLString.ml_string(4032, "Configurable Protection 4 Under 2 Pre-Alarm")
            Case 938
                Return MLString.ml_string(4033, "Configurable Protection 5 Over 1 Pre-Alarm")
            Case 939
                Return MLString.ml_string(4034, "Configurable Protection 5 Over 2 Pre-Alarm")
            Case 940
                Return MLString.ml_string(4035, "Configurable Protection 5 Under 1 Pre-Alarm")
            Case 941
                Return MLString.ml_string(4036, "Configurable Protection 5 Under 2 Pre-Alarm")
            Case 942
                Return MLString.ml_string(4037, "Configurable Protection 6 Over 1 Pre-Alarm")
            Case 943
                Return MLString.ml_string(4038, "Configurable Protection 6 Over 2 Pre-Alarm")
            Case 944
                Return MLString.ml_string(4039, "Configurable Protection 6 Under 1 Pre-Alarm")
            Case 945
                Return MLString.ml_string(4040, "Configurable Protection 6 Under 2 Pre-Alarm")
            Case 946
                Return MLString.ml_string(4041, "Configurable Protection 7 Over 1 Pre-Alarm")
            Case 947
                Return MLString.ml_string(4042, "Configurable Protection 7 Over 2 Pre-Alarm")
            Case 948
                Return MLString.ml_string(4043, "Configurable Protection 7 Under 1 Pre-Alarm")
            Case 949
                Return MLString.ml_string(4044, "Configurable Protection 7 Under 2 Pre-Alarm")
            Case 950
                Return MLString.ml_string(4045, "Configurable Protection 8 Over 1 Pre-Alarm")
            Case 951
                Return MLString.ml_string(4046, "Configurable Protection 8 Over 2 Pre-Alarm")
            Case 952
                Return MLString.ml_string(4047, "Configurable Protection 8 Under 1 Pre-Alarm")
            Case 953
                Return MLString.ml_string(4048, "Configurable Protection 8 Under 2 Pre-Alarm")
            ' The three module pre-alarm headings at 954, 957 and 961 use 4049, 4050 and 4051, and
            ' each is followed only by its own module's fault texts: two for the load share
            ' module, three for the contact module and two for the analog module.
            Case 954
                Return MLString.ml_string(4049, "Load Share Module Pre-Alarms")
            Case 955
                Return MLString.ml_string(2390, "Load Share Module Comm Fail Pre-Alarm")
            Case 956
                Return MLString.ml_string(3058, "Multiple Load Share Modules Detected Pre-Alarm")
            Case 957
                Return MLString.ml_string(4050, "Contact Expansion Module Pre-Alarms")
            Case 958
                Return MLString.ml_string(3056, "Contact Expansion Module Comm Fail Pre-Alarm")
            Case 959
                Return MLString.ml_string(3060, "Multiple Contact Expansion Modules Detected Pre-Alarm")
            Case 960
                Return MLString.ml_string(4190, "Contact Expansion Modules Hardware Mismatch Pre-Alarm")
            Case 961
                Return MLString.ml_string(4051, "Analog Expansion Module Pre-Alarms")
            Case 962
                Return MLString.ml_string(4053, "Analog Expansion Module Comm Fail Pre-Alarm")
            Case 963
                Return MLString.ml_string(4055, "Multiple Analog Expansion Modules Detected Pre-Alarm")
            ' From the Remote Analog Input Pre-Alarms heading at 964 to the last thermocouple
            ' pre-alarm at 1060 the key is ID + 3092 throughout. Input 2 has only four pre-alarms
            ' (970 to 973, no Out Of Range), so input 1 starts at 965 and inputs 3 to 8 at 964 +
            ' 5(n - 1): input 5 Over 1 Pre-Alarm is ID 984, key 4076.
            Case 964
                Return MLString.ml_string(4056, "Remote Analog Input Pre-Alarms")
            Case 965
                Return MLString.ml_string(4057, "Remote Analog Input 1 Over 1 Pre-Alarm")
            Case 966
                Return MLString.ml_string(4058, "Remote Analog Input 1 Over 2 Pre-Alarm")
            Case 967
                Return MLString.ml_string(4059, "Remote Analog Input 1 Under 1 Pre-Alarm")
            Case 968
                Return MLString.ml_string(4060, "Remote Analog Input 1 Under 2 Pre-Alarm")
            Case 969
                Return MLString.ml_string(4061, "Remote Analog Input 1 Out Of Range Pre-Alarm")
            Case 970
                Return MLString.ml_string(4062, "Remote Analog Input 2 Over 1 Pre-Alarm")
            Case 971
                Return MLString.ml_string(4063, "Remote Analog Input 2 Over 2 Pre-Alarm")
            Case 972
                Return MLString.ml_string(4064, "Remote Analog Input 2 Under 1 Pre-Alarm")
            Case 973
                Return MLString.ml_string(4065, "Remote Analog Input 2 Under 2 Pre-Alarm")
            Case 974
                Return MLString.ml_string(4066, "Remote Analog Input 3 Over 1 Pre-Alarm")
            Case 975
                Return MLString.ml_string(4067, "Remote Analog Input 3 Over 2 Pre-Alarm")
            Case 976
                Return MLString.ml_string(4068, "Remote Analog Input 3 Under 1 Pre-Alarm")
            Case 977
                Return MLString.ml_string(4069, "Remote Analog Input 3 Under 2 Pre-Alarm")
            Case 978
                Return MLString.ml_string(4070, "Remote Analog Input 3 Out Of Range Pre-Alarm")
            Case 979
                Return MLString.ml_string(4071, "Remote Analog Input 4 Over 1 Pre-Alarm")
            Case 980
                Return MLString.ml_string(4072, "Remote Analog Input 4 Over 2 Pre-Alarm")
            Case 981
                Return MLString.ml_string(4073, "Remote Analog Input 4 Under 1 Pre-Alarm")
            Case 982
                Return MLString.ml_string(4074, "Remote Analog Input 4 Under 2 Pre-Alarm")
            Case 983
                Return MLString.ml_string(4075, "Remote Analog Input 4 Out Of Range Pre-Alarm")
            Case 984
                Return MLString.ml_string(4076, "Remote Analog Input 5 Over 1 Pre-Alarm")
            Case 985
                Return MLString.ml_string(4077, "Remote Analog Input 5 Over 2 Pre-Alarm")
            Case 986
                Return MLString.ml_string(4078, "Remote Analog Input 5 Under 1 Pre-Alarm")
            Case 987
                Return MLString.ml_string(4079, "Remote Analog Input 5 Under 2 Pre-Alarm")
            Case 988
                Return MLString.ml_string(4080, "Remote Analog Input 5 Out Of Range Pre-Alarm")
            Case 989
                Return MLString.ml_string(4081, "Remote Analog Input 6 Over 1 Pre-Alarm")
            Case 990
                Return MLString.ml_string(4082, "Remote Analog Input 6 Over 2 Pre-Alarm")
            Case 991
                Return MLString.ml_string(4083, "Remote Analog Input 6 Under 1 Pre-Alarm")
            Case 992
                Return MLString.ml_string(4084, "Remote Analog Input 6 Under 2 Pre-Alarm")
            Case 993
                Return MLString.ml_string(4085, "Remote Analog Input 6 Out Of Range Pre-Alarm")
            Case 994
                Return MLString.ml_string(4086, "Remote Analog Input 7 Over 1 Pre-Alarm")
            Case 995
                Return MLString.ml_string(4087, "Remote Analog Input 7 Over 2 Pre-Alarm")
            Case 996
                Return MLString.ml_string(4088, "Remote Analog Input 7 Under 1 Pre-Alarm")
            Case 997
                Return MLString.ml_string(4089, "Remote Analog Input 7 Under 2 Pre-Alarm")
            Case 998
                Return MLString.ml_string(4090, "Remote Analog Input 7 Out Of Range Pre-Alarm")
            Case 999
                Return MLString.ml_string(4091, "Remote Analog Input 8 Over 1 Pre-Alarm")
            Case 1000
                Return MLString.ml_string(4092, "Remote Analog Input 8 Over 2 Pre-Alarm")
            Case 1001
                Return MLString.ml_string(4093, "Remote Analog Input 8 Under 1 Pre-Alarm")
            Case 1002
                Return MLString.ml_string(4094, "Remote Analog Input 8 Under 2 Pre-Alarm")
            Case 1003
                Return MLString.ml_string(4095, "Remote Analog Input 8 Out Of Range Pre-Alarm")
            Case 1004
                Return MLString.ml_string(4096, "Remote Analog Output Pre-Alarms")
            Case 1005
                Return MLString.ml_string(4097, "Remote Analog Output 1 Out Of Range Pre-Alarm")
            Case 1006
                Return MLString.ml_string(4098, "Remote Analog Output 2 Out Of Range Pre-Alarm")
            Case 1007
                Return MLString.ml_string(4099, "Remote Analog Output 3 Out Of Range Pre-Alarm")
            Case 1008
                Return MLString.ml_string(4100, "Remote Analog Output 4 Out Of Range Pre-Alarm")
            ' Unlike the alarm list, remote RTD pre-alarms give all eight RTDs five entries (1010
            ' to 1049), RTD n starting at 1010 + 5(n - 1), so RTD 3 Out Of Range Pre-Alarm exists
            ' here at ID 1024.
            Case 1009
                Return MLString.ml_string(4101, "Remote RTD Input Pre-Alarms")
            Case 1010
                Return MLString.ml_string(4102, "Remote RTD Input 1 Over 1 Pre-Alarm")
            Case 1011
                Return MLString.ml_string(4103, "Remote RTD Input 1 Over 2 Pre-Alarm")
            Case 1012
                Return MLString.ml_string(4104, "Remote RTD Input 1 Under 1 Pre-Alarm")
            Case 1013
                Return MLString.ml_string(4105, "Remote RTD Input 1 Under 2 Pre-Alarm")
            Case 1014
                Return MLString.ml_string(4106, "Remote RTD Input 1 Out Of Range Pre-Alarm")
            Case 1015
                Return MLString.ml_string(4107, "Remote RTD Input 2 Over 1 Pre-Alarm")
            Case 1016
                Return MLString.ml_string(4108, "Remote RTD Input 2 Over 2 Pre-Alarm")
            Case 1017
                Return MLString.ml_string(4109, "Remote RTD Input 2 Under 1 Pre-Alarm")
            Case 1018
                Return MLString.ml_string(4110, "Remote RTD Input 2 Under 2 Pre-Alarm")
            Case 1019
                Return MLString.ml_string(4111, "Remote RTD Input 2 Out Of Range Pre-Alarm")
            Case 1020
                Return MLString.ml_string(4112, "Remote RTD Input 3 Over 1 Pre-Alarm")
            Case 1021
                Return MLString.ml_string(4113, "Remote RTD Input 3 Over 2 Pre-Alarm")
            Case 1022
                Return MLString.ml_string(4114, "Remote RTD Input 3 Under 1 Pre-Alarm")
            Case 1023
                Return MLString.ml_string(4115, "Remote RTD Input 3 Under 2 Pre-Alarm")
            Case 1024
                Return MLString.ml_string(4116, "Remote RTD Input 3 Out Of Range Pre-Alarm")
            Case 1025
                Return MLString.ml_string(4117, "Remote RTD Input 4 Over 1 Pre-Alarm")
            Case 1026
                Return MLString.ml_string(4118, "Remote RTD Input 4 Over 2 Pre-Alarm")
            Case 1027
                Return MLString.ml_string(4119, "Remote RTD Input 4 Under 1 Pre-Alarm")
            Case 1028
                Return MLString.ml_string(4120, "Remote RTD Input 4 Under 2 Pre-Alarm")
            Case 1029
                Return MLString.ml_string(4121, "Remote RTD Input 4 Out Of Range Pre-Alarm")
            Case 1030
                Return MLString.ml_string(4122, "Remote RTD Input 5 Over 1 Pre-Alarm")
            Case 1031
                Return MLString.ml_string(4123, "Remote RTD Input 5 Over 2 Pre-Alarm")
            Case 1032
                Return MLString.ml_string(4124, "Remote RTD Input 5 Under 1 Pre-Alarm")
            Case 1033
                Return MLString.ml_string(4125, "Remote RTD Input 5 Under 2 Pre-Alarm")
            Case 1034
                Return MLString.ml_string(4126, "Remote RTD Input 5 Out Of Range Pre-Alarm")
            Case 1035
                Return MLString.ml_string(4127, "Remote RTD Input 6 Over 1 Pre-Alarm")
            Case 1036
                Return MLString.ml_string(4128, "Remote RTD Input 6 Over 2 Pre-Alarm")
            Case 1037
                Return MLString.ml_string(4129, "Remote RTD Input 6 Under 1 Pre-Alarm")
            Case 1038
                Return MLString.ml_string(4130, "Remote RTD Input 6 Under 2 Pre-Alarm")
            Case 1039
                Return MLString.ml_string(4131, "Remote RTD Input 6 Out Of Range Pre-Alarm")
            Case 1040
                Return MLString.ml_string(4132, "Remote RTD Input 7 Over 1 Pre-Alarm")
            Case 1041
                Return MLString.ml_string(4133, "Remote RTD Input 7 Over 2 Pre-Alarm")
            Case 1042
                Return MLString.ml_string(4134, "Remote RTD Input 7 Under 1 Pre-Alarm")
            Case 1043
                Return MLString.ml_string(4135, "Remote RTD Input 7 Under 2 Pre-Alarm")
            Case 1044
                Return MLString.ml_string(4136, "Remote RTD Input 7 Out Of Range Pre-Alarm")
            Case 1045
                Return MLString.ml_string(4137, "Remote RTD Input 8 Over 1 Pre-Alarm")
            Case 1046
                Return MLString.ml_string(4138, "Remote RTD Input 8 Over 2 Pre-Alarm")
            Case 1047
                Return MLString.ml_string(4139, "Remote RTD Input 8 Under 1 Pre-Alarm")
            Case 1048
                Return MLString.ml_string(4140, "Remote RTD Input 8 Under 2 Pre-Alarm")
            Case 1049
                Return MLString.ml_string(4141, "Remote RTD Input 8 Out Of Range Pre-Alarm")
            ' Thermocouple pre-alarms at 1051 to 1060 close the ID + 3092 run, five per input in
            ' the usual slot order.
            Case 1050
                Return MLString.ml_string(4142, "Remote Thermocouple Input Pre-Alarms")
            Case 1051
                Return MLString.ml_string(4143, "Remote Thermocouple Input 1 Over 1 Pre-Alarm")
            Case 1052
                Return MLString.ml_string(4144, "Remote Thermocouple Input 1 Over 2 Pre-Alarm")
            Case 1053
                Return MLString.ml_string(4145, "Remote Thermocouple Input 1 Under 1 Pre-Alarm")
            Case 1054
                Return MLString.ml_string(4146, "Remote Thermocouple Input 1 Under 2 Pre-Alarm")
            Case 1055
                Return MLString.ml_string(4147, "Remote Thermocouple Input 1 Out Of Range Pre-Alarm")
            Case 1056
                Return MLString.ml_string(4148, "Remote Thermocouple Input 2 Over 1 Pre-Alarm")
            Case 1057
                Return MLString.ml_string(4149, "Remote Thermocouple Input 2 Over 2 Pre-Alarm")
            Case 1058
                Return MLString.ml_string(4150, "Remote Thermocouple Input 2 Under 1 Pre-Alarm")
            Case 1059
                Return MLString.ml_string(4151, "Remote Thermocouple Input 2 Under 2 Pre-Alarm")
            Case 1060
                Return MLString.ml_string(4152, "Remote Thermocouple Input 2 Out Of Range Pre-Alarm")
            ' Logic control relay inputs and outputs share one offset, key = ID + 3410, from the
            ' inputs heading (4471) to output 16 (ID 1094, 4504). Relay n has its input at 1061 +
            ' n and its output at 1078 + n; its plain relay name is at 1318 + n.
            Case 1061
                Return MLString.ml_string(4471, "Logic Control Relay Inputs")
            Case 1062
                Return MLString.ml_string(4472, "Logic Control Relay Input 1")
            Case 1063
                Return MLString.ml_string(4473, "Logic Control Relay Input 2")
            Case 1064
                Return MLString.ml_string(4474, "Logic Control Relay Input 3")
            Case 1065
                Return MLString.ml_string(4475, "Logic Control Relay Input 4")
            Case 1066
                Return MLString.ml_string(4476, "Logic Control Relay Input 5")
            Case 1067
                Return MLString.ml_string(4477, "Logic Control Relay Input 6")
            Case 1068
                Return MLString.ml_string(4478, "Logic Control Relay Input 7")
            Case 1069
                Return MLString.ml_string(4479, "Logic Control Relay Input 8")
            Case 1070
                Return MLString.ml_string(4480, "Logic Control Relay Input 9")
            Case 1071
                Return MLString.ml_string(4481, "Logic Control Relay Input 10")
            Case 1072
                Return MLString.ml_string(4482, "Logic Control Relay Input 11")
            Case 1073
                Return MLString.ml_string(4483, "Logic Control Relay Input 12")
            Case 1074
                Return MLString.ml_string(4484, "Logic Control Relay Input 13")
            Case 1075
                Return MLString.ml_string(4485, "Logic Control Relay Input 14")
            Case 1076
                Return MLString.ml_string(4486, "Logic Control Relay Input 15")
            Case 1077
                Return MLString.ml_string(4487, "Logic Control Relay Input 16")
            Case 1078
                Return MLString.ml_string(4488, "Logic Control Relay Outputs")
            Case 1079
                Return MLString.ml_string(4489, "Logic Control Relay Output 1")
            Case 1080
                Return MLString.ml_string(4490, "Logic Control Relay Output 2")
            Case 1081
                Return MLString.ml_string(4491, "Logic Control Relay Output 3")
            Case 1082
                Return MLString.ml_string(4492, "Logic Control Relay Output 4")
            Case 1083
                Return MLString.ml_string(4493, "Logic Control Relay Output 5")
            Case 1084
                Return MLString.ml_string(4494, "Logic Control Relay Output 6")
            Case 1085
                Return MLString.ml_string(4495, "Logic Control Relay Output 7")
            Case 1086
                Return MLString.ml_string(4496, "Logic Control Relay Output 8")
            Case 1087
                Return MLString.ml_string(4497, "Logic Control Relay Output 9")
            Case 1088
                Return MLString.ml_string(4498, "Logic Control Relay Output 10")
            Case 1089
                Return MLString.ml_string(4499, "Logic Control Relay Output 11")
            Case 1090
                Return MLString.ml_string(4500, "Logic Control Relay Output 12")
            Case 1091
                Return MLString.ml_string(4501, "Logic Control Relay Output 13")
            Case 1092
                Return MLString.ml_string(4502, "Logic Control Relay Output 14")
            Case 1093
                Return MLString.ml_string(4503, "Logic Control Relay Output 15")
            Case 1094
                Return MLString.ml_string(4504, "Logic Control Relay Output 16")
            ' Logic view titles: Main Logic View, Physical Output Logic and Remote Output Logic
            ' take keys 1194 to 1196, with the LCR output view at 4511; the shorter Main Logic
            ' (1193) and LCR Outputs (4510) at IDs 2191 and 2192 each use the key one below their
            ' longer partner.
            Case 1095
                Return MLString.ml_string(1194, "Main Logic View")
            Case 1096
                Return MLString.ml_string(1195, "Physical Output Logic")
            Case 1097
                Return MLString.ml_string(1196, "Remote Output Logic")
            Case 1098
                Return MLString.ml_string(4511, "Logic Control Relay Output Logic")
            Case 1099
                Return MLString.ml_string(4631, "IEM-2020")
            ' IDs 1100 to 1118 are page and section titles. Keys 3512 to 3520 are shared between
            ' these titles (1102 and 1104 to 1107) and the remote channel headings at 333, 374,
            ' 379 and 419, while 4403 and 4404 belong to 1103 and 1115.
            Case 1100
                Return MLString.ml_string(352, "Engine")
            Case 1101
                Return MLString.ml_string(2666, "Run Statistics")
            Case 1102
                Return MLString.ml_string(3512, "Contact Inputs")
            Case 1103
                Return MLString.ml_string(4403, "Remote LSM Inputs")
            Case 1104
                Return MLString.ml_string(3513, "Remote Contact Inputs")
            Case 1105
                Return MLString.ml_string(3517, "Remote Analog Input Values")
            Case 1106
                Return MLString.ml_string(3518, "Contact Outputs")
            Case 1107
                Return MLString.ml_string(3519, "Remote Contact Outputs")
            Case 1108
                Return MLString.ml_string(1242, "Event Log")
            Case 1109
                Return MLString.ml_string(2669, "J1939 ECU")
            Case 1110
                Return MLString.ml_string(1747, "ECU Data")
            Case 1111
                Return MLString.ml_string(361, "Engine Configuration")
            Case 1112
                Return MLString.ml_string(2670, "Previously Active DTC")
            Case 1113
                Return MLString.ml_string(4167, "DRALERIA")
            Case 1114
                Return MLString.ml_string(4169, "DRALERIA Fault Codes")
            Case 1115
                Return MLString.ml_string(4404, "DRALERIA Status")
            Case 1116
                Return MLString.ml_string(1724, "Summary")
            Case 1117
                Return MLString.ml_string(2671, "Control")
            Case 1118
                Return MLString.ml_string(419, "Real Time Clock")
            ' ID 1119 passes the single character 1 as its text with key 4961, one above the 4960
            ' used by ID 2215 where the descending key run of the later IDs starts.
            Case 1119
                Return MLString.ml_string(4961, "1")
            ' Disable and Enable use keys 12 and 13. Disabled at ID 1146 has its own key 2553, so
            ' the verb and the adjective are separate entries.
            Case 1120
                Return MLString.ml_string(12, "Disable")
            Case 1121
                Return MLString.ml_string(13, "Enable")
            ' IDs 1122 to 1128 are ECU type choices. The DRALERIA variants have both short names
            ' here and a combined name at ID 39.
            Case 1122
                Return MLString.ml_string(2445, "Standard")
            Case 1123
                Return MLString.ml_string(2447, "DRALERIA MDEC")
            Case 1124
                Return MLString.ml_string(4161, "DRALERIA ADEC")
            Case 1125
                Return MLString.ml_string(4222, "DRALERIA ECU7")
            Case 1126
                Return MLString.ml_string(4632, "GM")
            Case 1127
                Return MLString.ml_string(4633, "501")
            Case 1128
                Return MLString.ml_string(4634, "502")
            ' On (4219) stands alone; Off is ID 325 with key 303. IDs 1130 to 1133 list the CAN
            ' module choices with key = ID + 1323.
            Case 1129
                Return MLString.ml_string(4219, "On")
            Case 1130
                Return MLString.ml_string(2453, "CAN Module 201")
            Case 1131
                Return MLString.ml_string(2454, "CAN Module 302")
            Case 1132
                Return MLString.ml_string(2455, "CAN Module 303")
            Case 1133
                Return MLString.ml_string(2456, "CAN Module 304")
            ' The four speed demand choices at 1134 to 1137 take keys 2547 to 2550 in ID order,
            ' Analog CAN first and Analog ECU last; No CAN Demand at 1139 takes the next key 2551
            ' after Frequency at 1138 breaks in with 180.
            Case 1134
                Return MLString.ml_string(2547, "Analog CAN")
            Case 1135
                Return MLString.ml_string(2548, "Up Down ECU")
            Case 1136
                Return MLString.ml_string(2549, "Up Down CAN")
            Case 1137
                Return MLString.ml_string(2550, "Analog ECU")
            Case 1138
                Return MLString.ml_string(180, "Frequency")
            Case 1139
                Return MLString.ml_string(2551, "No CAN Demand")
            ' Keys 2657 to 2663 run across two option pairs and a triple: 50 Hz and 60 Hz at 1140
            ' and 1141, Primary and Secondary at 1142 and 1143, and Monthly, Weekly and Daily at
            ' 1255 to 1257.
            Case 1140
                Return MLString.ml_string(2657, "50 Hz")
            Case 1141
                Return MLString.ml_string(2658, "60 Hz")
            Case 1142
                Return MLString.ml_string(2659, "Primary")
            Case 1143
                Return MLString.ml_string(2660, "Secondary")
            ' Fuel and preheat relay control titles (578, 587) are followed by three mode words at
            ' 1146 to 1148 with keys 2553 to 2555; keys 2556 to 2558 continue at IDs 1252 to 1254
            ' for the rest and preheat choices.
            Case 1144
                Return MLString.ml_string(578, "Fuel Relay Controls")
            Case 1145
                Return MLString.ml_string(587, "Preheat Relay Controls")
            Case 1146
                Return MLString.ml_string(2553, "Disabled")
            Case 1147
                Return MLString.ml_string(2554, "Floating")
            Case 1148
                Return MLString.ml_string(2555, "Fixed")
            ' Month names run January to December at IDs 1149 to 1160, so ID = 1148 + month and
            ' key = ID + 1472: September is month 9, ID 1157, key 2629. A month outside 1 to 12
            ' added to 1148 lands on a neighbouring entry (1148 is Fixed, 1161 is Sunday), not on
            ' Case Else.
            Case 1149
                Return MLString.ml_string(2621, "January")
            Case 1150
                Return MLString.ml_string(2622, "February")
            Case 1151
                Return MLString.ml_string(2623, "March")
            Case 1152
                Return MLString.ml_string(2624, "April")
            Case 1153
                Return MLString.ml_string(2625, "May")
            Case 1154
                Return MLString.ml_string(2626, "June")
            Case 1155
                Return MLString.ml_string(2627, "July")
            Case 1156
                Return MLString.ml_string(2628, "August")
            Case 1157
                Return MLString.ml_string(2629, "September")
            Case 1158
                Return MLString.ml_string(2630, "October")
            Case 1159
                Return MLString.ml_string(2631, "November")
            Case 1160
                Return MLString.ml_string(2632, "December")
            ' Weekdays start with Sunday: ID = 1160 + day with Sunday as 1, and key = ID + 1408,
            ' so Wednesday is ID 1164 with 2572. A zero-based day number with Sunday as 0 needs
            ' 1161 + day instead.
            Case 1161
                Return MLString.ml_string(2569, "Sunday")
            Case 1162
                Return MLString.ml_string(2570, "Monday")
            Case 1163
                Return MLString.ml_string(2571, "Tuesday")
            Case 1164
                Return MLString.ml_string(2572, "Wednesday")
            Case 1165
                Return MLString.ml_string(2573, "Thursday")
            Case 1166
                Return MLString.ml_string(2574, "Friday")
            Case 1167
                Return MLString.ml_string(2575, "Saturday")
            ' Occurrence words First to Fourth and Last at 1168 to 1172 use key = ID + 1280, with
            ' Last in the slot after Fourth.
            Case 1168
                Return MLString.ml_string(2448, "First")
            Case 1169
                Return MLString.ml_string(2449, "Second")
            Case 1170
                Return MLString.ml_string(2450, "Third")
            Case 1171
                Return MLString.ml_string(2451, "Fourth")
            Case 1172
                Return MLString.ml_string(2452, "Last")
            ' Local Time and UTC Time use keys 2087 and 2089; the longer Respective to Local Time
            ' and Respective to UTC Time at 2512 and 2513 use 2076 and 2075, in reverse key order.
            Case 1173
                Return MLString.ml_string(2087, "Local Time")
            Case 1174
                Return MLString.ml_string(2089, "UTC Time")
            ' Auxiliary Input n Closed is listed from 5 down to 1 at IDs 1175 to 1179 with keys
            ' rising 2531 to 2535, so for n from 1 to 5 the ID is 1180 - n and the key 2536 - n:
            ' input 2 is ID 1178 with 2534.
            Case 1175
                Return MLString.ml_string(2531, "Auxiliary Input 5 Closed")
            Case 1176
                Return MLString.ml_string(2532, "Auxiliary Input 4 Closed")
            Case 1177
                Return MLString.ml_string(2533, "Auxiliary Input 3 Closed")
            Case 1178
                Return MLString.ml_string(2534, "Auxiliary Input 2 Closed")
            Case 1179
                Return MLString.ml_string(2535, "Auxiliary Input 1 Closed")
            ' IDs 1180 to 1194 are alternative wordings of conditions named elsewhere, such as Low
            ' Fuel Pre-Alarm at 1186 beside Low Fuel Level Pre-Alarm at 904; each wording has its
            ' own key, so changing one leaves the other as it is.
            Case 1180
                Return MLString.ml_string(2490, "Cooldown Timer Active")
            Case 1181
                Return MLString.ml_string(2537, "Scheduled Maintenance Pre-Alarm")
            Case 1182
                Return MLString.ml_string(724, "Weak Battery Voltage Pre-Alarm")
            Case 1183
                Return MLString.ml_string(649, "High Coolant Temp Pre-Alarm")
            Case 1184
                Return MLString.ml_string(612, "Low Coolant Temp Pre-Alarm")
            Case 1185
                Return MLString.ml_string(2539, "High Fuel Pre-Alarm")
            Case 1186
                Return MLString.ml_string(2540, "Low Fuel Pre-Alarm")
            Case 1187
                Return MLString.ml_string(2541, "Emerency Stop Alarm")
            Case 1188
                Return MLString.ml_string(2542, "Low Coolant Level Status")
            Case 1189
                Return MLString.ml_string(2543, "Low Fuel Alarm")
            Case 1190
                Return MLString.ml_string(2545, "MPU Speed Sender Fail Alarm")
            Case 1191
                Return MLString.ml_string(2546, "High Coolant Temperature Alarm")
            Case 1192
                Return MLString.ml_string(2582, "Fuel Leak Detect Status")
            Case 1193
                Return MLString.ml_string(2596, "Loss of ECU Coms Pre-Alarm")
            Case 1194
                Return MLString.ml_string(2597, "Loss of ECU Coms Alarm")
            ' For auxiliary inputs 6 to 16 the ID is 1211 - n and the key 2614 - n: input 16 is ID
            ' 1195 with 2598 and input 6 is ID 1205 with 2608. Inputs 1 to 5 use another pair of
            ' offsets, so one formula does not cover all sixteen.
            Case 1195
                Return MLString.ml_string(2598, "Auxiliary Input 16 Closed")
            Case 1196
                Return MLString.ml_string(2599, "Auxiliary Input 15 Closed")
            Case 1197
                Return MLString.ml_string(2600, "Auxiliary Input 14 Closed")
            Case 1198
                Return MLString.ml_string(2601, "Auxiliary Input 13 Closed")
            Case 1199
                Return MLString.ml_string(2602, "Auxiliary Input 12 Closed")
            Case 1200
                Return MLString.ml_string(2603, "Auxiliary Input 11 Closed")
            Case 1201
                Return MLString.ml_string(2604, "Auxiliary Input 10 Closed")
            Case 1202
                Return MLString.ml_string(2605, "Auxiliary Input 9 Closed")
            Case 1203
                Return MLString.ml_string(2606, "Auxiliary Input 8 Closed")
            Case 1204
                Return MLString.ml_string(2607, "Auxiliary Input 7 Closed")
            Case 1205
                Return MLString.ml_string(2608, "Auxiliary Input 6 Closed")
            ' Module fault texts come in several near-identical wordings with separate keys: AEM
            ' Comms Fail here (3413), AEM Comm Fail at 1282 (3414) and AEM Comm Failure at 1768
            ' (3451); the CEM and LSM texts follow the same spread.
            Case 1206
                Return MLString.ml_string(3412, "Duplicate AEM")
            Case 1207
                Return MLString.ml_string(3413, "AEM Comms Fail")
            Case 1208
                Return MLString.ml_string(2905, "Duplicate CEM")
            Case 1209
                Return MLString.ml_string(2908, "CEM Comms Fail")
            Case 1210
                Return MLString.ml_string(2906, "Duplicate LSM")
            ' Config Element n Status runs from element 8 down to 1, ID = 1219 - n and key = 2749
            ' - n, so element 3 is ID 1216 with 2746.
            Case 1211
                Return MLString.ml_string(2741, "Config Element 8 Status")
            Case 1212
                Return MLString.ml_string(2742, "Config Element 7 Status")
            Case 1213
                Return MLString.ml_string(2743, "Config Element 6 Status")
            Case 1214
                Return MLString.ml_string(2744, "Config Element 5 Status")
            Case 1215
                Return MLString.ml_string(2745, "Config Element 4 Status")
            Case 1216
                Return MLString.ml_string(2746, "Config Element 3 Status")
            Case 1217
                Return MLString.ml_string(2747, "Config Element 2 Status")
            Case 1218
                Return MLString.ml_string(2748, "Config Element 1 Status")
            Case 1219
                Return MLString.ml_string(2503, "LSM Comms Failure")
            Case 1220
                Return MLString.ml_string(2633, "Auto Restart Failure Alarm")
            ' IDs 1221 to 1225 are short measurement names with older keys (353, 360, 286, 3365,
            ' 358). IDs 1226 to 1243 have no Case and return "**ERROR**".
            Case 1221
                Return MLString.ml_string(353, "Oil Pressure")
            Case 1222
                Return MLString.ml_string(360, "Coolant Temp")
            Case 1223
                Return MLString.ml_string(286, "Battery Volts")
            Case 1224
                Return MLString.ml_string(3365, "RPM")
            Case 1225
                Return MLString.ml_string(358, "Fuel Level")
            ' The four alarm-type choices None, Alarm, Pre-Alarm and Status Only follow the unused
            ' IDs; their keys (506, 2443, 2712, 3359) share no pattern.
            Case 1244
                Return MLString.ml_string(506, "None")
            Case 1245
                Return MLString.ml_string(2443, "Alarm")
            Case 1246
                Return MLString.ml_string(2712, "Pre-Alarm")
            Case 1247
                Return MLString.ml_string(3359, "Status Only")
            ' Always and While Engine Running Only use adjacent keys 2457 and 2458, right after
            ' the CAN module run that ends at 2456.
            Case 1248
                Return MLString.ml_string(2457, "Always")
            Case 1249
                Return MLString.ml_string(2458, "While Engine Running Only")
            ' Open After Disconnect and Closed While Running take the low keys 79 and 80.
            Case 1250
                Return MLString.ml_string(79, "Open After Disconnect")
            Case 1251
                Return MLString.ml_string(80, "Closed While Running")
            Case 1252
                Return MLString.ml_string(2556, "Off During Rest")
            Case 1253
                Return MLString.ml_string(2557, "On During Rest")
            Case 1254
                Return MLString.ml_string(2558, "Preheat Before Crank")
            Case 1255
                Return MLString.ml_string(2661, "Monthly")
            Case 1256
                Return MLString.ml_string(2662, "Weekly")
            Case 1257
                Return MLString.ml_string(2663, "Daily")
            ' Summary item choices: Blank, RPM Source and Run Time at 1258 to 1260 use key = ID +
            ' 2128, then from Analog Input 1 at 1261 to Thermocouple 2 at 1278 the key is ID +
            ' 2129, so RTD Input 4 at ID 1272 has 3401.
            Case 1258
                Return MLString.ml_string(3386, "Blank")
            Case 1259
                Return MLString.ml_string(3387, "RPM Source")
            Case 1260
                Return MLString.ml_string(3388, "Run Time")
            Case 1261
                Return MLString.ml_string(3390, "Analog Input 1")
            Case 1262
                Return MLString.ml_string(3391, "Analog Input 2")
            Case 1263
                Return MLString.ml_string(3392, "Analog Input 3")
            Case 1264
                Return MLString.ml_string(3393, "Analog Input 4")
            Case 1265
                Return MLString.ml_string(3394, "Analog Input 5")
            Case 1266
                Return MLString.ml_string(3395, "Analog Input 6")
            Case 1267
                Return MLString.ml_string(3396, "Analog Input 7")
            Case 1268
                Return MLString.ml_string(3397, "Analog Input 8")
            Case 1269
                Return MLString.ml_string(3398, "RTD Input 1")
            Case 1270
                Return MLString.ml_string(3399, "RTD Input 2")
            Case 1271
                Return MLString.ml_string(3400, "RTD Input 3")
            Case 1272
                Return MLString.ml_string(3401, "RTD Input 4")
            Case 1273
                Return MLString.ml_string(3402, "RTD Input 5")
            Case 1274
                Return MLString.ml_string(3403, "RTD Input 6")
            Case 1275
                Return MLString.ml_string(3404, "RTD Input 7")
            Case 1276
                Return MLString.ml_string(3405, "RTD Input 8")
            Case 1277
                Return MLString.ml_string(3406, "Thermocouple 1")
            Case 1278
                Return MLString.ml_string(3407, "Thermocouple 2")
            ' Language names English, Chinese and Spanish use keys 285, 2476 and 2477; English
            ' sits just above the unit keys 283 and 284 used by System Units and Metric.
            Case 1279
                Return MLString.ml_string(285, "English")
            Case 1280
                Return MLString.ml_string(2476, "Chinese")
            Case 1281
                Return MLString.ml_string(2477, "Spanish")
            ' IDs 1282 to 1310 are fault names whose keys come from several older runs (2432 to
            ' 2442, 2524 to 2527, 2292 to 2303) interleaved, so ID order gives no clue to key
            ' order.
            Case 1282
                Return MLString.ml_string(3414, "AEM Comm Fail")
            Case 1283
                Return MLString.ml_string(2524, "Auto Restart Failure")
            Case 1284
                Return MLString.ml_string(2432, "Battery Charger Failure")
            Case 1285
                Return MLString.ml_string(2525, "Transfer Fail")
            Case 1286
                Return MLString.ml_string(2526, "Emergency Shutdown")
            Case 1287
                Return MLString.ml_string(2441, "Loss of ECU Coms")
            Case 1288
                Return MLString.ml_string(2904, "CEM Comm Fail")
            Case 1289
                Return MLString.ml_string(4178, "CEM HW Mismatch")
            Case 1290
                Return MLString.ml_string(2292, "AVR Output Limit")
            Case 1291
                Return MLString.ml_string(2501, "GOV Output Limit")
            Case 1292
                Return MLString.ml_string(2502, "Intergenset Comms Failure")
            Case 1293
                Return MLString.ml_string(2766, "ID Missing")
            Case 1294
                Return MLString.ml_string(2778, "ID Repeat")
            Case 1295
                Return MLString.ml_string(4175, "Checksum Fail")
            Case 1296
                Return MLString.ml_string(4176, "Fuel Filter 2 Leak")
            Case 1297
                Return MLString.ml_string(4177, "Fuel Filter 1 Leak")
            ' The Engine kW Overload levels are split: level 3 at 1298 (2303), level 2 at 1299
            ' (2302) and level 1 at 1307 (2301). Level n maps to key 2300 + n, but the IDs follow
            ' no such rule.
            Case 1298
                Return MLString.ml_string(2303, "Engine kW Overload 3")
            Case 1299
                Return MLString.ml_string(2302, "Engine kW Overload 2")
            Case 1300
                Return MLString.ml_string(2433, "Mains Breaker Fail to Open")
            Case 1301
                Return MLString.ml_string(2434, "Mains Breaker Fail to Close")
            Case 1302
                Return MLString.ml_string(2435, "Sync Fail at Mains Breaker")
            Case 1303
                Return MLString.ml_string(2436, "Gen Breaker Fail to Open")
            Case 1304
                Return MLString.ml_string(2437, "Gen Breaker Fail to Close")
            Case 1305
                Return MLString.ml_string(2438, "Sync Fail at Gen Breaker")
            Case 1306
                Return MLString.ml_string(2439, "Loss of Rem. Module Coms")
            Case 1307
                Return MLString.ml_string(2301, "Engine kW Overload 1")
            Case 1308
                Return MLString.ml_string(2440, "Diagnostic Trouble Code")
            Case 1309
                Return MLString.ml_string(2442, "Maintenance Due")
            Case 1310
                Return MLString.ml_string(2527, "Generator Voltage")
            ' The generic range words list Out Of Range first (3360), then Over 1 to Under 2 (3361
            ' to 3364), whereas the per-channel texts put Out Of Range last; a slot index from one
            ' list cannot index the other without reordering.
            Case 1311
                Return MLString.ml_string(3360, "Out Of Range")
            Case 1312
                Return MLString.ml_string(3361, "Over 1")
            Case 1313
                Return MLString.ml_string(3362, "Over 2")
            Case 1314
                Return MLString.ml_string(3363, "Under 1")
            Case 1315
                Return MLString.ml_string(3364, "Under 2")
            ' Protect, Warning and Malfunction at 1316 to 1318 use key = ID + 1212, the keys right
            ' after Generator Voltage at 1310 (2527).
            Case 1316
                Return MLString.ml_string(2528, "Protect")
            Case 1317
                Return MLString.ml_string(2529, "Warning")
            Case 1318
                Return MLString.ml_string(2530, "Malfunction")
            ' Logic Control Relay 1 to 16 use key = ID + 3355, so relay 16 is ID 1334 with 4689.
            Case 1319
                Return MLString.ml_string(4674, "Logic Control Relay 1")
            Case 1320
                Return MLString.ml_string(4675, "Logic Control Relay 2")
            Case 1321
                Return MLString.ml_string(4676, "Logic Control Relay 3")
            Case 1322
                Return MLString.ml_string(4677, "Logic Control Relay 4")
            Case 1323
                Return MLString.ml_string(4678, "Logic Control Relay 5")
            Case 1324
                Return MLString.ml_string(4679, "Logic Control Relay 6")
            Case 1325
                Return MLString.ml_string(4680, "Logic Control Relay 7")
            Case 1326
                Return MLString.ml_string(4681, "Logic Control Relay 8")
            Case 1327
                Return MLString.ml_string(4682, "Logic Control Relay 9")
            Case 1328
                Return MLString.ml_string(4683, "Logic Control Relay 10")
            Case 1329
                Return MLString.ml_string(4684, "Logic Control Relay 11")
            Case 1330
                Return MLString.ml_string(4685, "Logic Control Relay 12")
            Case 1331
                Return MLString.ml_string(4686, "Logic Control Relay 13")
            Case 1332
                Return MLString.ml_string(4687, "Logic Control Relay 14")
            Case 1333
                Return MLString.ml_string(4688, "Logic Control Relay 15")
            Case 1334
                Return MLString.ml_string(4689, "Logic Control Relay 16")
            ' IDs 1335 to 1385 are fault and condition names in sub-runs with their own offsets:
            ' 1336 to 1341 use key = ID + 1134, 1342 to 1360 use ID + 2901, 1361 to 1367 use ID +
            ' 1198 and 1368 to 1375 use ID + 2894. For example High Day Tank at 1345 has 4246; ID
            ' 1335 itself uses 4225.
            Case 1335
                Return MLString.ml_string(4225, "High ECU Supply Voltage")
            Case 1336
                Return MLString.ml_string(2470, "Combined Red")
            Case 1337
                Return MLString.ml_string(2471, "Low Fuel Delivery Pressure")
            Case 1338
                Return MLString.ml_string(2472, "Low Aftercooler Coolant Level")
            Case 1339
                Return MLString.ml_string(2473, "High Coolant Temperature")
            Case 1340
                Return MLString.ml_string(2474, "High Oil Temperature")
            Case 1341
                Return MLString.ml_string(2475, "High Charge Air Temperature")
            Case 1342
                Return MLString.ml_string(4243, "Low Storage Tank")
            Case 1343
                Return MLString.ml_string(4244, "High Storage Tank")
            Case 1344
                Return MLString.ml_string(4245, "Low Day Tank")
            Case 1345
                Return MLString.ml_string(4246, "High Day Tank")
            Case 1346
                Return MLString.ml_string(4247, "Alternator Winding Temp")
            Case 1347
                Return MLString.ml_string(4248, "Idle Speed Low")
            Case 1348
                Return MLString.ml_string(4249, "Runup Speed Low")
            Case 1349
                Return MLString.ml_string(4250, "Start Speed Low")
            Case 1350
                Return MLString.ml_string(4251, "Priming Fault")
            Case 1351
                Return MLString.ml_string(4252, "Low Charge Air Coolant Level")
            Case 1352
                Return MLString.ml_string(4253, "High Fuel Temp")
            Case 1353
                Return MLString.ml_string(4254, "High Exhaust Temp B")
            Case 1354
                Return MLString.ml_string(4255, "High Exhaust Temp A")
            Case 1355
                Return MLString.ml_string(4256, "Low ECU Supply Voltage")
            Case 1356
                Return MLString.ml_string(4257, "Engine Speed Too Low")
            Case 1357
                Return MLString.ml_string(4258, "High Voltage Supply")
            Case 1358
                Return MLString.ml_string(4259, "Low Voltage Supply")
            Case 1359
                Return MLString.ml_string(4260, "Speed Demand Fail")
            Case 1360
                Return MLString.ml_string(4261, "ECU Faulty")
            ' Combined Yellow at 1361 opens its sub-run as Combined Red at 1336 opens the first
            ' one, each followed by pressure and temperature condition texts.
            Case 1361
                Return MLString.ml_string(2559, "Combined Yellow")
            Case 1362
                Return MLString.ml_string(2560, "Low Charge Air Pressure")
            Case 1363
                Return MLString.ml_string(2561, "Low Fuel Rail Pressure")
            Case 1364
                Return MLString.ml_string(2562, "High Fuel Rail Pressure")
            Case 1365
                Return MLString.ml_string(2563, "Shutdown Override")
            Case 1366
                Return MLString.ml_string(2564, "High Intercooler Temperature")
            Case 1367
                Return MLString.ml_string(2565, "High ECU Temperature")
            Case 1368
                Return MLString.ml_string(4262, "High Fuel Filter Diff Pressure")
            Case 1369
                Return MLString.ml_string(4263, "Overspeed Test On")
            Case 1370
                Return MLString.ml_string(4264, "High Ambient Temp")
            Case 1371
                Return MLString.ml_string(4265, "High Temp Coil 3")
            Case 1372
                Return MLString.ml_string(4266, "High Temp Coil 2")
            Case 1373
                Return MLString.ml_string(4267, "High Temp Coil 1")
            Case 1374
                Return MLString.ml_string(4268, "High Pressure Input 2")
            Case 1375
                Return MLString.ml_string(4269, "High Pressure Input 1")
            ' From 1376 to 1385 the keys mix 4237 to 4242, 4505 to 4507 and 4270, in no relation
            ' to the IDs.
            Case 1376
                Return MLString.ml_string(4237, "Cylinder Cutout")
            Case 1377
                Return MLString.ml_string(4505, "Load Gen On")
            Case 1378
                Return MLString.ml_string(4239, "Preheat Temp Not Reached")
            Case 1379
                Return MLString.ml_string(4506, "Priming Pump On")
            Case 1380
                Return MLString.ml_string(4226, "CAN Mode Feedback")
            Case 1381
                Return MLString.ml_string(4240, "ECU Override")
            Case 1382
                Return MLString.ml_string(4507, "External Stop Active")
            Case 1383
                Return MLString.ml_string(4241, "Speed Increase")
            Case 1384
                Return MLString.ml_string(4242, "Speed Decrease")
            Case 1385
                Return MLString.ml_string(4270, "Speed Demand Fail Mode")
            ' Input 17 to 26 without the # sign: ID = 1369 + n and key = ID + 1508, so input 20 is
            ' ID 1389 with 2897. Together with IDs 539 to 554 they give one such label per input 1
            ' to 26.
            Case 1386
                Return MLString.ml_string(2894, "Input 17")
            Case 1387
                Return MLString.ml_string(2895, "Input 18")
            Case 1388
                Return MLString.ml_string(2896, "Input 19")
            Case 1389
                Return MLString.ml_string(2897, "Input 20")
            Case 1390
                Return MLString.ml_string(2898, "Input 21")
            Case 1391
                Return MLString.ml_string(2899, "Input 22")
            Case 1392
                Return MLString.ml_string(2900, "Input 23")
            Case 1393
                Return MLString.ml_string(2901, "Input 24")
            Case 1394
                Return MLString.ml_string(2902, "Input 25")
            Case 1395
                Return MLString.ml_string(2903, "Input 26")
            ' Output 17 to 36: ID = 1379 + n and key = 2896 + n, continuing the 2909 to 2912 keys
            ' of outputs 13 to 16 at IDs 568 to 571; output 25 is ID 1404 with 2921.
            Case 1396
                Return MLString.ml_string(2913, "Output 17")
            Case 1397
                Return MLString.ml_string(2914, "Output 18")
            Case 1398
                Return MLString.ml_string(2915, "Output 19")
            Case 1399
                Return MLString.ml_string(2916, "Output 20")
            Case 1400
                Return MLString.ml_string(2917, "Output 21")
            Case 1401
                Return MLString.ml_string(2918, "Output 22")
            Case 1402
                Return MLString.ml_string(2919, "Output 23")
            Case 1403
                Return MLString.ml_string(2920, "Output 24")
            Case 1404
                Return MLString.ml_string(2921, "Output 25")
            Case 1405
                Return MLString.ml_string(2922, "Output 26")
            Case 1406
                Return MLString.ml_string(2923, "Output 27")
            Case 1407
                Return MLString.ml_string(2924, "Output 28")
            Case 1408
                Return MLString.ml_string(2925, "Output 29")
            Case 1409
                Return MLString.ml_string(2926, "Output 30")
            Case 1410
                Return MLString.ml_string(2927, "Output 31")
            Case 1411
                Return MLString.ml_string(2928, "Output 32")
            Case 1412
                Return MLString.ml_string(2929, "Output 33")
            Case 1413
                Return MLString.ml_string(2930, "Output 34")
            Case 1414
                Return MLString.ml_string(2931, "Output 35")
            Case 1415
                Return MLString.ml_string(2932, "Output 36")
            Case 1416
                Return MLString.ml_string(4690, "LSM Connected")
            Case 1417
                Return MLString.ml_string(4691, "CEM Connected")
            Case 1418
                Return MLString.ml_string(4692, "AEM Connected")
            ' The two logic request texts and PF Mode Active take 4231, 4232 and 4235, keys not
            ' used by the short names at 216 to 222 or by Off Mode Cool Down at 276 (4234). The
            ' wordings at IDs 2370 to 2372 use other keys.
            Case 1419
                Return MLString.ml_string(4231, "Cool Down Stop Request From Logic")
            Case 1420
                Return MLString.ml_string(4232, "Cool Down Request From Logic")
            Case 1421
                Return MLString.ml_string(4235, "PF Mode Active")
            ' Generator and bus state words: the Gen states use 2491 to 2493 in Failed, Stable,
            ' Dead order and Bus Failed continues with 2494, but Bus Stable and Bus Dead use 2323
            ' and 2319.
            Case 1422
                Return MLString.ml_string(2491, "Gen Failed")
            Case 1423
                Return MLString.ml_string(2492, "Gen Stable")
            Case 1424
                Return MLString.ml_string(2493, "Gen Dead")
            Case 1425
                Return MLString.ml_string(2494, "Bus Failed")
            Case 1426
                Return MLString.ml_string(2323, "Bus Stable")
            Case 1427
                Return MLString.ml_string(2319, "Bus Dead")
            ' Breaker status and override-enabled texts at 1428 to 1434 use consecutive keys 2495
            ' to 2500 apart from Mains Breaker Status at 981.
            Case 1428
                Return MLString.ml_string(2495, "Gen Breaker Status")
            Case 1429
                Return MLString.ml_string(981, "Mains Breaker Status")
            Case 1430
                Return MLString.ml_string(2496, "Grounded Delta Override Enabled")
            Case 1431
                Return MLString.ml_string(2497, "Battle Override Enabled")
            Case 1432
                Return MLString.ml_string(2498, "Low Line Override Enabled")
            Case 1433
                Return MLString.ml_string(2499, "Single Phase AC Override Enabled")
            Case 1434
                Return MLString.ml_string(2500, "Single Phase Override Enabled")
            Case 1435
                Return MLString.ml_string(1090, "EPS Supplying Load")
            ' Numeric choice texts are stored as strings, not built from numbers: 15, 30, 60 and
            ' 120 Sec at 1436 to 1439 use key = ID + 1215, and 80 to 200 Chars at 1440 to 1443 use
            ' key = ID + 1064. A new value needs a new Case.
            Case 1436
                Return MLString.ml_string(2651, "15 Sec")
            Case 1437
                Return MLString.ml_string(2652, "30 Sec")
            Case 1438
                Return MLString.ml_string(2653, "60 Sec")
            Case 1439
                Return MLString.ml_string(2654, "120 Sec")
            Case 1440
                Return MLString.ml_string(2504, "80 Chars")
            Case 1441
                Return MLString.ml_string(2505, "120 Chars")
            Case 1442
                Return MLString.ml_string(2506, "160 Chars")
            Case 1443
                Return MLString.ml_string(2507, "200 Chars")
            ' The two data format choices use 2643 and 2644; the standalone parity words at 1456
            ' to 1458 are separate entries under 2566 to 2568.
            Case 1444
                Return MLString.ml_string(2643, "8 bit - No Parity")
            Case 1445
                Return MLString.ml_string(2644, "7 bit - Even Parity")
            ' Voltage and Current (2296, 2698) are the signal type words; the two RTD element
            ' choices follow at 1448 and 1449, then the 18 and 24 Outputs choices with 4179 and
            ' 4180.
            Case 1446
                Return MLString.ml_string(2296, "Voltage")
            Case 1447
                Return MLString.ml_string(2698, "Current")
            Case 1448
                Return MLString.ml_string(3410, "10 Ohm Copper")
            Case 1449
                Return MLString.ml_string(3411, "100 Ohm Platinum")
            Case 1450
                Return MLString.ml_string(4179, "18 Outputs")
            Case 1451
                Return MLString.ml_string(4180, "24 Outputs")
            ' Baud rates are listed from fastest to slowest while their keys rise, key = ID +
            ' 1026: 2400 Baud is ID 1454 with 2480.
            Case 1452
                Return MLString.ml_string(2478, "9600 Baud")
            Case 1453
                Return MLString.ml_string(2479, "4800 Baud")
            Case 1454
                Return MLString.ml_string(2480, "2400 Baud")
            Case 1455
                Return MLString.ml_string(2481, "1200 Baud")
            Case 1456
                Return MLString.ml_string(2566, "No Parity")
            Case 1457
                Return MLString.ml_string(2567, "Odd Parity")
            Case 1458
                Return MLString.ml_string(2568, "Even Parity")
            ' 12V and 24V have keys 576 and 566, so the lower voltage has the higher key.
            Case 1459
                Return MLString.ml_string(576, "12V")
            Case 1460
                Return MLString.ml_string(566, "24V")
            ' Fuel choices Fuel Lvl, Natural Gas and Liquid Propane also use key = ID + 1026 (2487
            ' to 2489), the same offset as the baud rates in a separate run.
            Case 1461
                Return MLString.ml_string(2487, "Fuel Lvl")
            Case 1462
                Return MLString.ml_string(2488, "Natural Gas")
            Case 1463
                Return MLString.ml_string(2489, "Liquid Propane")
            ' Predefined and Programmable use 4223 and 4224, next to the 4222 of ID 1125.
            Case 1464
                Return MLString.ml_string(4223, "Predefined")
            Case 1465
                Return MLString.ml_string(4224, "Programmable")
            ' Metric (284) is one key above System Units (283, ID 1810); Bar and kPa at 2375 and
            ' 2376 and Metric Pressure Units at 2428 are separate entries.
            Case 1466
                Return MLString.ml_string(284, "Metric")
            ' Firmware Upload, Verify and Reboot at 1467 to 1469 are the generic actions; the
            ' per-processor forms at 1596 to 1598 and 1601 have their own keys.
            Case 1467
                Return MLString.ml_string(2937, "Firmware Upload")
            Case 1468
                Return MLString.ml_string(2933, "Firmware Verify")
            Case 1469
                Return MLString.ml_string(2946, "Reboot")
            ' IDs 1470 to 1477 are bare field names (Temperature, Arming Delay, Threshold, Coolant
            ' Level, Activation Delay) followed by the three auto restart fields.
            Case 1470
                Return MLString.ml_string(3419, "Temperature")
            Case 1471
                Return MLString.ml_string(677, "Arming Delay")
            Case 1472
                Return MLString.ml_string(1851, "Threshold")
            Case 1473
                Return MLString.ml_string(347, "Coolant Level")
            Case 1474
                Return MLString.ml_string(482, "Activation Delay")
            Case 1475
                Return MLString.ml_string(2243, "Auto Restart Enable")
            Case 1476
                Return MLString.ml_string(2223, "Auto Restart Attempts")
            Case 1477
                Return MLString.ml_string(2429, "Auto Restart Interval")
            ' ECU Type is 4278 and the DRALERIA ECU7 module type is 4635, while the ECU7/ECU8
            ' module type at 2378 uses 4804 and the MDEC module type at 1491 uses 4275. Keys in
            ' 1480 to 1497 fall mostly between 4279 and 4381 in no ID order.
            Case 1478
                Return MLString.ml_string(4278, "ECU Type")
            Case 1479
                Return MLString.ml_string(4635, "DRALERIA ECU7 Module Type")
            Case 1480
                Return MLString.ml_string(4303, "CAN Rating Switch 1")
            Case 1481
                Return MLString.ml_string(4349, "CAN Rating Switch 2")
            Case 1482
                Return MLString.ml_string(4322, "Cylinder Cutout Disable 1")
            Case 1483
                Return MLString.ml_string(4374, "Cylinder Cutout Disable 2")
            Case 1484
                Return MLString.ml_string(4308, "Engine Start Prime")
            Case 1485
                Return MLString.ml_string(4335, "Fan Override")
            Case 1486
                Return MLString.ml_string(4352, "Governor Param Set Select")
            Case 1487
                Return MLString.ml_string(4319, "Governor Param Switch Over")
            Case 1488
                Return MLString.ml_string(4299, "Intermittent Oil Prime")
            Case 1489
                Return MLString.ml_string(4279, "Mode Switch")
            Case 1490
                Return MLString.ml_string(4368, "Trip Information Reset")
            Case 1491
                Return MLString.ml_string(4275, "MDEC Module Type")
            Case 1492
                Return MLString.ml_string(4381, "Speed Demand Limit")
            Case 1493
                Return MLString.ml_string(4355, "Speed Demand Switch")
            Case 1494
                Return MLString.ml_string(4298, "Engine RPM")
            Case 1495
                Return MLString.ml_string(4342, "Increased Idle")
            Case 1496
                Return MLString.ml_string(4636, "DRALERIA 50 Hz 60 Hz Switch Setting")
            Case 1497
                Return MLString.ml_string(4286, "Overspeed Test")
            ' From 1498 to 1508 the ECU support fields use low keys (49 to 894); Enable ECU
            ' Support (49) and Enable DTC Support (50) are adjacent in key but six IDs apart.
            Case 1498
                Return MLString.ml_string(712, "Accelerator Position")
            Case 1499
                Return MLString.ml_string(894, "Speed Select")
            Case 1500
                Return MLString.ml_string(710, "CAN Bus Address")
            Case 1501
                Return MLString.ml_string(50, "Enable DTC Support")
            Case 1502
                Return MLString.ml_string(731, "Engine Shut Down")
            Case 1503
                Return MLString.ml_string(1853, "Output Relay")
            Case 1504
                Return MLString.ml_string(797, "Pulsing of the ECU")
            Case 1505
                Return MLString.ml_string(759, "Response Timeout")
            Case 1506
                Return MLString.ml_string(878, "Settling Time")
            Case 1507
                Return MLString.ml_string(49, "Enable ECU Support")
            Case 1508
                Return MLString.ml_string(692, "Pulse Cycle Time")
            ' Clock fields Hour, Minute, DST Configuration, Month, Day Of Month, Weekday,
            ' Occurrence of Day, DST Respect and UTC Offset use keys 2093 to 2103 scattered over
            ' IDs 1509 to 1517; the detailed DST fields at 1821 to 1834 use 2104 to 2127.
            Case 1509
                Return MLString.ml_string(2096, "Hour")
            Case 1510
                Return MLString.ml_string(2100, "Minute")
            Case 1511
                Return MLString.ml_string(2101, "DST Configuration")
            Case 1512
                Return MLString.ml_string(2103, "Month")
            Case 1513
                Return MLString.ml_string(2098, "Day Of Month")
            Case 1514
                Return MLString.ml_string(2095, "Weekday")
            Case 1515
                Return MLString.ml_string(2093, "Occurrence of Day")
            Case 1516
                Return MLString.ml_string(2094, "DST Respect to UTC or Local")
            Case 1517
                Return MLString.ml_string(2097, "UTC Offset")
            ' Modem Dialout Conditions (147) here and Dialout Conditions at 2495 (5024) are two
            ' wordings of one title under separate keys.
            Case 1518
                Return MLString.ml_string(147, "Modem Dialout Conditions")
            ' Hysteresis, Label Text, Param Selection, Alarm Configuration and Contact Recognition
            ' are bare field names; Label Text, Alarm Configuration and Contact Recognition come
            ' back as suffixes of the per-element and per-input fields at 1835 to 2095, each full
            ' text under its own key.
            Case 1519
                Return MLString.ml_string(2204, "Hysteresis")
            Case 1520
                Return MLString.ml_string(1796, "Label Text")
            Case 1521
                Return MLString.ml_string(3421, "Param Selection")
            Case 1522
                Return MLString.ml_string(1797, "Alarm Configuration")
            Case 1523
                Return MLString.ml_string(2397, "Contact Recognition")
            ' Estop Latch Status, Engine Status, Remote Start and Remote Stop take keys 890, 4637,
            ' 900 and 721.
            Case 1524
                Return MLString.ml_string(890, "Estop Latch Status")
            Case 1525
                Return MLString.ml_string(4637, "Engine Status")
            Case 1526
                Return MLString.ml_string(900, "Remote Start")
            Case 1527
                Return MLString.ml_string(721, "Remote Stop")
            ' Virtual input fields come three per input in Set, Reset, Status order: ID = 1528 +
            ' 3(n - 1) + k with k = 0, 1, 2, so Virtual Input 3 Reset is ID 1535 with key 850. The
            ' keys follow no rule and must be taken line by line.
            Case 1528
                Return MLString.ml_string(722, "Virtual Input 1 Set")
            Case 1529
                Return MLString.ml_string(792, "Virtual Input 1 Reset")
            Case 1530
                Return MLString.ml_string(833, "Virtual Input 1 Status")
            Case 1531
                Return MLString.ml_string(717, "Virtual Input 2 Set")
            Case 1532
                Return MLString.ml_string(879, "Virtual Input 2 Reset")
            Case 1533
                Return MLString.ml_string(839, "Virtual Input 2 Status")
            Case 1534
                Return MLString.ml_string(684, "Virtual Input 3 Set")
            Case 1535
                Return MLString.ml_string(850, "Virtual Input 3 Reset")
            Case 1536
                Return MLString.ml_string(642, "Virtual Input 3 Status")
            Case 1537
                Return MLString.ml_string(812, "Virtual Input 4 Set")
            Case 1538
                Return MLString.ml_string(744, "Virtual Input 4 Reset")
            Case 1539
                Return MLString.ml_string(895, "Virtual Input 4 Status")
            ' Crank settings at 1540 to 1549 have keys below 800 except Oil Pressure Crank
            ' Disconnect Enable (2215), Crank Disconnect Pressure (2241) and Prestart Rest
            ' Configuration (2227).
            Case 1540
                Return MLString.ml_string(795, "Continuous Crank Time")
            Case 1541
                Return MLString.ml_string(76, "Cranking Style")
            Case 1542
                Return MLString.ml_string(682, "Cycle Crank Time")
            Case 1543
                Return MLString.ml_string(598, "Number of Crank Cycles")
            Case 1544
                Return MLString.ml_string(755, "Crank Disconnect Limit")
            Case 1545
                Return MLString.ml_string(2215, "Oil Pressure Crank Disconnect Enable")
            Case 1546
                Return MLString.ml_string(2241, "Crank Disconnect Pressure")
            Case 1547
                Return MLString.ml_string(796, "Pre-crank Delay")
            Case 1548
                Return MLString.ml_string(629, "Pre Start Contact Config")
            Case 1549
                Return MLString.ml_string(2227, "Prestart Rest Configuration")
            ' Main unit information fields: build date 4181, part number 88, version 82, boot
            ' version 84, model 87, serial 85. The expansion modules have their own sets at 1931
            ' to 1948, and plain Part Number, Version Number Info and Boot Version Info are at
            ' 1949 to 1951.
            Case 1550
                Return MLString.ml_string(4181, "Application Build Date")
            Case 1551
                Return MLString.ml_string(88, "Application Part Number")
            Case 1552
                Return MLString.ml_string(82, "Application Version")
            Case 1553
                Return MLString.ml_string(84, "Boot Code Version")
            Case 1554
                Return MLString.ml_string(87, "Model Number")
            Case 1555
                Return MLString.ml_string(85, "Serial Number")
            Case 1556
                Return MLString.ml_string(788, "Unit Name String")
            Case 1557
                Return MLString.ml_string(770, "Application Version Number")
            Case 1558
                Return MLString.ml_string(2055, "Language Module Part Number")
            Case 1559
                Return MLString.ml_string(2056, "Language Module Version")
            ' Exercise timer fields Mode, Run Period Hours and Minutes, and Start Day, Hour and
            ' Minute use keys 2200 to 2247 in no ID order.
            Case 1560
                Return MLString.ml_string(2211, "Mode")
            Case 1561
                Return MLString.ml_string(2237, "Run Period Hours")
            Case 1562
                Return MLString.ml_string(2200, "Run Period Minutes")
            Case 1563
                Return MLString.ml_string(2242, "Start Day Of Month")
            Case 1564
                Return MLString.ml_string(2244, "Start Day Of Week")
            Case 1565
                Return MLString.ml_string(2231, "Start Hour")
            Case 1566
                Return MLString.ml_string(2247, "Start Minute")
            Case 1567
                Return MLString.ml_string(2099, "Language Compatibility Version")
            ' Scrolling Screen Item labels are in text order: 1, 10 to 19, 2, 20, 3 to 9. Item 1
            ' is 1568, items 10 to 19 are 1559 + n, item 2 is 1579, item 20 is 1580, and items 3
            ' to 9 are 1578 + n (item 7 is 1585, key 3467). The long descriptions at 1952 to 1971
            ' follow the same order exactly 384 IDs later.
            Case 1568
                Return MLString.ml_string(3459, "Scrolling Screen Item 1")
            Case 1569
                Return MLString.ml_string(3423, "Scrolling Screen Item 10")
            Case 1570
                Return MLString.ml_string(3470, "Scrolling Screen Item 11")
            Case 1571
                Return MLString.ml_string(3466, "Scrolling Screen Item 12")
            Case 1572
                Return MLString.ml_string(3450, "Scrolling Screen Item 13")
            Case 1573
                Return MLString.ml_string(3449, "Scrolling Screen Item 14")
            Case 1574
                Return MLString.ml_string(3443, "Scrolling Screen Item 15")
            Case 1575
                Return MLString.ml_string(3439, "Scrolling Screen Item 16")
            Case 1576
                Return MLString.ml_string(3436, "Scrolling Screen Item 17")
            Case 1577
                Return MLString.ml_string(3446, "Scrolling Screen Item 18")
            Case 1578
                Return MLString.ml_string(3440, "Scrolling Screen Item 19")
            Case 1579
                Return MLString.ml_string(3461, "Scrolling Screen Item 2")
            Case 1580
                Return MLString.ml_string(3424, "Scrolling Screen Item 20")
            Case 1581
                Return MLString.ml_string(3460, "Scrolling Screen Item 3")
            Case 1582
                Return MLString.ml_string(3457, "Scrolling Screen Item 4")
            Case 1583
                Return MLString.ml_string(3456, "Scrolling Screen Item 5")
            Case 1584
                Return MLString.ml_string(3458, "Scrolling Screen Item 6")
            Case 1585
                Return MLString.ml_string(3467, "Scrolling Screen Item 7")
            Case 1586
                Return MLString.ml_string(3468, "Scrolling Screen Item 8")
            Case 1587
                Return MLString.ml_string(3462, "Scrolling Screen Item 9")
            ' Scrolling delay and enable use 3455 and 3454; ID 1972 holds a sentence-long
            ' description of the interval with 3493 and ID 2387 a short Scrolling Interval with
            ' 4795.
            Case 1588
                Return MLString.ml_string(3455, "Scrolling Screen Delay")
            Case 1589
                Return MLString.ml_string(3454, "Scrolling Screen Enable")
            ' The two initializing messages use 4314 and 4311, message 2 under the lower key.
            Case 1590
                Return MLString.ml_string(4314, "Initializing Message 1")
            Case 1591
                Return MLString.ml_string(4311, "Initializing Message 2")
            Case 1592
                Return MLString.ml_string(2102, "Language Selection")
            Case 1593
                Return MLString.ml_string(829, "LCD Contrast Value")
            ' Total Run Hours (693) is followed by its minutes field at 1595, a bare Minutes text
            ' under key 430.
            Case 1594
                Return MLString.ml_string(693, "Total Run Hours")
            Case 1595
                Return MLString.ml_string(430, "Minutes")
            ' Per-processor firmware actions: upload for processor 2 (2268) comes before processor
            ' 1 (2253), and verify for processor 2 sits apart at 1601 (2754) among the network
            ' fields.
            Case 1596
                Return MLString.ml_string(2268, "Firmware Upload Processor 2")
            Case 1597
                Return MLString.ml_string(2253, "Firmware Upload Processor 1")
            Case 1598
                Return MLString.ml_string(2240, "Firmware Verify Processor 1")
            ' Network fields for gateway, static address, subnet mask and DHCP are split by the
            ' processor 2 verify entry at 1601; their keys fall between 2751 and 2789.
            Case 1599
                Return MLString.ml_string(2752, "Gateway IP Address")
            Case 1600
                Return MLString.ml_string(2777, "Static IP Address")
            Case 1601
                Return MLString.ml_string(2754, "Firmware Verify Processor 2")
            Case 1602
                Return MLString.ml_string(2751, "Subnet Mask")
            Case 1603
                Return MLString.ml_string(2789, "DHCP enabled")
            ' Submask and bit-field labels. The AEM sub masks come as Alarm, Prealarm, Status
            ' triples for 1 to 3 at 1608 to 1616, followed by the two thermal couple inputs at
            ' 1617 and 1618 before AEM Alarm 4 at 1619, which has no prealarm or status partner in
            ' this list.
            Case 1604
                Return MLString.ml_string(3471, "Analog Expansion Module Alarm Submask")
            Case 1605
                Return MLString.ml_string(2943, "Contact Expansion Module Alarm Submask")
            Case 1606
                Return MLString.ml_string(2201, "LSM Alarm Submask")
            Case 1607
                Return MLString.ml_string(718, "Sender Fail Bits")
            Case 1608
                Return MLString.ml_string(3416, "AEM Alarm 1 Sub Mask")
            Case 1609
                Return MLString.ml_string(3444, "AEM Prealarm 1 Sub Mask")
            Case 1610
                Return MLString.ml_string(3453, "AEM Status 1 Sub Mask")
            Case 1611
                Return MLString.ml_string(3422, "AEM Alarm 2 Sub Mask")
            Case 1612
                Return MLString.ml_string(3447, "AEM Prealarm 2 Sub Mask")
            Case 1613
                Return MLString.ml_string(3441, "AEM Status 2 Sub Mask")
            Case 1614
                Return MLString.ml_string(3426, "AEM Alarm 3 Sub Mask")
            Case 1615
                Return MLString.ml_string(3427, "AEM Prealarm 3 Sub Mask")
            Case 1616
                Return MLString.ml_string(3435, "AEM Status 3 Sub Mask")
            Case 1617
                Return MLString.ml_string(3464, "Thermal Couple Input 1")
            Case 1618
                Return MLString.ml_string(3452, "Thermal Couple Input 2")
            Case 1619
                Return MLString.ml_string(3448, "AEM Alarm 4 Sub Mask")
            Case 1620
                Return MLString.ml_string(421, "Date")
            Case 1621
                Return MLString.ml_string(422, "Time")
            Case 1622
                Return MLString.ml_string(2771, "Config Element Alarm Bits")
            Case 1623
                Return MLString.ml_string(2786, "Config Element Prealarm Bits")
            Case 1624
                Return MLString.ml_string(2773, "Config Element Status Bits")
            Case 1625
                Return MLString.ml_string(3431, "Conf Prot Alarm 1 Sub Mask")
            Case 1626
                Return MLString.ml_string(3420, "Conf Prot Prealarm 1 Sub Mask")
            Case 1627
                Return MLString.ml_string(3433, "Conf Prot Status 1 Sub Mask")
            Case 1628
                Return MLString.ml_string(4357, "Alarm Reset Feedback")
            Case 1629
                Return MLString.ml_string(4310, "Auxiliary Pressure 1")
            Case 1630
                Return MLString.ml_string(4318, "Auxiliary Pressure 2")
            Case 1631
                Return MLString.ml_string(4297, "Charge Air Temperature")
            Case 1632
                Return MLString.ml_string(4306, "ECU Temperature")
            Case 1633
                Return MLString.ml_string(4350, "Exhaust Temperature A")
            Case 1634
                Return MLString.ml_string(4382, "Exhaust Temperature B")
            Case 1635
                Return MLString.ml_string(4290, "Fuel Leak Filter 1")
            Case 1636
                Return MLString.ml_string(4346, "Fuel Leak Filter 2")
            Case 1637
                Return MLString.ml_string(4324, "Rated Power")
            Case 1638
                Return MLString.ml_string(4302, "Rated RPM")
            Case 1639
                Return MLString.ml_string(4370, "Shutdown From ECU")
            Case 1640
                Return MLString.ml_string(4305, "Transmission Oil Pressure")
            Case 1641
                Return MLString.ml_string(4348, "Transmission Oil Temperature")
            Case 1642
                Return MLString.ml_string(351, "ECU Lamp Status")
            Case 1643
                Return MLString.ml_string(340, "Air Filter Differential Pressure")
            Case 1644
                Return MLString.ml_string(343, "Air Inlet Temperature")
            Case 1645
                Return MLString.ml_string(344, "Ambient Air Temperature")
            Case 1646
                Return MLString.ml_string(345, "Barometric Pressure")
            Case 1647
                Return MLString.ml_string(849, "Battery Potential Voltage Switched")
            Case 1648
                Return MLString.ml_string(342, "Boost Pressure")
            Case 1649
                Return MLString.ml_string(348, "Coolant Pressure")
            Case 1650
                Return MLString.ml_string(533, "Coolant Temperature")
            Case 1651
                Return MLString.ml_string(851, "Engine Run Time")
            Case 1652
                Return MLString.ml_string(325, "Engine Speed")
            Case 1653
                Return MLString.ml_string(339, "Exhaust Gas Temperature")
            Case 1654
                Return MLString.ml_string(331, "Fuel Delivery Pressure")
            Case 1655
                Return MLString.ml_string(346, "Fuel Rate")
            Case 1656
                Return MLString.ml_string(334, "Fuel Temperature")
            Case 1657
                Return MLString.ml_string(336, "Total Fuel Used")
            Case 1658
                Return MLString.ml_string(843, "Injection Control Pressure")
            Case 1659
                Return MLString.ml_string(897, "Injector Metering Rail Pressure")
            Case 1660
                Return MLString.ml_string(773, "Electrical Potential Voltage")
            Case 1661
                Return MLString.ml_string(341, "Intake Manifold Temperature")
            Case 1662
                Return MLString.ml_string(332, "Engine Intercooler Temperature")
            Case 1663
                Return MLString.ml_string(350, "Engine Oil Level")
            Case 1664
                Return MLString.ml_string(333, "Engine Oil Temperature")
            Case 1665
                Return MLString.ml_string(809, "Percent Load At Current Speed")
            Case 1666
                Return MLString.ml_string(728, "Actual Engine Percent Torque")
            Case 1667
                Return MLString.ml_string(655, "Accelerator Pedal Position")
            Case 1668
                Return MLString.ml_string(327, "Trip Fuel")
            Case 1669
                Return MLString.ml_string(4364, "Winding 1 Temperature")
            Case 1670
                Return MLString.ml_string(4296, "Winding 2 Temperature")
            Case 1671
                Return MLString.ml_string(4304, "Winding 3 Temperature")
            Case 1672
                Return MLString.ml_string(338, "Battery Voltage")
            Case 1673
                Return MLString.ml_string(3070, "Total Engine Run Time Hours")
            Case 1674
                Return MLString.ml_string(3068, "Total Engine Run Time Minutes")
            Case 1675
                Return MLString.ml_string(356, "ECU Coolant Level")
            Case 1676
                Return MLString.ml_string(354, "Hours Until Maintenance")
            Case 1677
                Return MLString.ml_string(729, "Gain Of Endspeed Governor")
            Case 1678
                Return MLString.ml_string(689, "Speed At Idle Point 1")
            Case 1679
                Return MLString.ml_string(691, "Speed At Idle Point 2")
            Case 1680
                Return MLString.ml_string(690, "Speed At Idle Point 3")
            Case 1681
                Return MLString.ml_string(891, "Speed At Idle Point 4")
            Case 1682
                Return MLString.ml_string(823, "Speed At Idle Point 5")
            Case 1683
                Return MLString.ml_string(688, "Speed At High Idle Point 6")
            Case 1684
                Return MLString.ml_string(827, "Override Speed Point 7")
            Case 1685
                Return MLString.ml_string(643, "Override Time Limit")
            Case 1686
                Return MLString.ml_string(363, "Reference Engine Torque")
            Case 1687
                Return MLString.ml_string(794, "Speed Lower Limit")
            Case 1688
                Return MLString.ml_string(848, "Speed Upper Limit")
            Case 1689
                Return MLString.ml_string(764, "Torque Lower Limit")
            Case 1690
                Return MLString.ml_string(700, "Torque Upper Limit")
            Case 1691
                Return MLString.ml_string(611, "Torque At Idle Point 1")
            Case 1692
                Return MLString.ml_string(647, "Torque At Idle Point 2")
            Case 1693
                Return MLString.ml_string(645, "Torque At Idle Point 3")
            Case 1694
                Return MLString.ml_string(1852, "Torque At Idle Point 4")
            Case 1695
                Return MLString.ml_string(646, "Torque At Idle Point 5")
            Case 1696
                Return MLString.ml_string(2775, "Configurable Input Alarm Bits")
            Case 1697
                Return MLString.ml_string(2790, "Configurable Input Prealarm Bits")
            Case 1698
                Return MLString.ml_string(784, "Local Input Bits")
            Case 1699
                Return MLString.ml_string(4358, "Current Input")
            Case 1700
                Return MLString.ml_string(4360, "Voltage Input")
            Case 1701
                Return MLString.ml_string(4307, "Camshaft RPM")
            Case 1702
                Return MLString.ml_string(4330, "Charge Air Pressure")
            Case 1703
                Return MLString.ml_string(4361, "Cylinder Cutout Code")
            Case 1704
                Return MLString.ml_string(4385, "Actual Droop")
            Case 1705
                Return MLString.ml_string(4372, "Engine Optimized")
            Case 1706
                Return MLString.ml_string(4334, "Injection Quantity DBR Percent")
            Case 1707
                Return MLString.ml_string(4300, "Injection Quantity")
            Case 1708
                Return MLString.ml_string(4380, "Engine Power Reserve")
            Case 1709
                Return MLString.ml_string(4376, "Specified Torque")
            Case 1710
                Return MLString.ml_string(4325, "Start Sequence Bit Field")
            Case 1711
                Return MLString.ml_string(4321, "Nodes On CAN Bus")
            Case 1712
                Return MLString.ml_string(4340, "Lost Nodes On CAN Bus")
            Case 1713
                Return MLString.ml_string(4375, "Alarm PowerAmp 1 Fail Bit Field")
            Case 1714
                Return MLString.ml_string(4323, "Alarm PowerAmp 2 Fail Bit Field")
            Case 1715
                Return MLString.ml_string(4347, "Alarm Transistor Out Bit Field")
            Case 1716
                Return MLString.ml_string(4363, "Transistor Out Bit Field")
            Case 1717
                Return MLString.ml_string(4384, "Charge Air Temperature Limit Hi")
            Case 1718
                Return MLString.ml_string(4287, "Coolant Temperature Limit Hi")
            Case 1719
                Return MLString.ml_string(4292, "Coolant Temperature Limit Hi Hi")
            Case 1720
                Return MLString.ml_string(4313, "Intercooler Temperature Limit Hi")
            Case 1721
                Return MLString.ml_string(4378, "ECU Power Supply Volts Lower Limit 1")
            Case 1722
                Return MLString.ml_string(4331, "ECU Power Supply Volts Lower Limit 2")
            Case 1723
                Return MLString.ml_string(4276, "Lube Oil Pressure Limit Low")
            Case 1724
                Return MLString.ml_string(4362, "Lube Oil Pressure Limit Low Low")
            Case 1725
                Return MLString.ml_string(4328, "ECU Power Supply Volts Upper Limit 1")
            Case 1726
                Return MLString.ml_string(4289, "ECU Power Supply Volts Upper Limit 2")
            Case 1727
                Return MLString.ml_string(4327, "DRALERIA Sw Rev Byte")
            Case 1728
                Return MLString.ml_string(4337, "DRALERIA Sps Node Byte")
            Case 1729
                Return MLString.ml_string(4356, "DRALERIA Sw Ed 1 Byte")
            Case 1730
                Return MLString.ml_string(4359, "DRALERIA Sw Ed 2 Byte")
            Case 1731
                Return MLString.ml_string(4301, "DRALERIA Sw Mod Byte")
            Case 1732
                Return MLString.ml_string(4351, "DRALERIA Sw Type Byte")
            Case 1733
                Return MLString.ml_string(4365, "DRALERIA Sw Var Byte")
            Case 1734
                Return MLString.ml_string(4379, "Analog Speed Demand Fdbk")
            Case 1735
                Return MLString.ml_string(4317, "CAN Bus Speed Demand Fdbk")
            Case 1736
                Return MLString.ml_string(4354, "Speed Demand Source")
            Case 1737
                Return MLString.ml_string(4329, "Effective Set Speed")
            Case 1738
                Return MLString.ml_string(4315, "Frequency Speed Demand")
            Case 1739
                Return MLString.ml_string(4371, "Selected Speed Demand")
            Case 1740
                Return MLString.ml_string(4343, "Daily Fuel Consumption")
            Case 1741
                Return MLString.ml_string(4509, "Day Tank Fill Percent")
            Case 1742
                Return MLString.ml_string(4508, "Storage Tank Fill Percent")
            Case 1743
                Return MLString.ml_string(4316, "Average Trip Fuel Consumption")
            Case 1744
                Return MLString.ml_string(4373, "Trip Operating Time")
            Case 1745
                Return MLString.ml_string(4320, "Trip Idle Time")
            Case 1746
                Return MLString.ml_string(610, "Local Output Bits")
            Case 1747
                Return MLString.ml_string(2938, "Remote Configurable Input Alarm Bits")
            Case 1748
                Return MLString.ml_string(2944, "Remote Configurable Input Prealarm Bits")
            Case 1749
                Return MLString.ml_string(2947, "Remote Input Bits")
            Case 1750
                Return MLString.ml_string(2948, "Remote Output Bits")
            Case 1751
                Return MLString.ml_string(437, "Commission Date")
            Case 1752
                Return MLString.ml_string(429, "Number Of Starts")
            Case 1753
                Return MLString.ml_string(859, "Reset Maintenance Interval")
            Case 1754
                Return MLString.ml_string(435, "Since")
            Case 1755
                Return MLString.ml_string(864, "Inter Dialout Activation Delay")
            Case 1756
                Return MLString.ml_string(603, "Modem Offline Delay")
            Case 1757
                Return MLString.ml_string(680, "Pager Buffer Limit")
            Case 1758
                Return MLString.ml_string(857, "Pager Coms Data Format")
            Case 1759
                Return MLString.ml_string(882, "Pager ID 1")
            Case 1760
                Return MLString.ml_string(632, "Pager ID 2")
            Case 1761
                Return MLString.ml_string(633, "Pager ID 3")
            Case 1762
                Return MLString.ml_string(630, "Pager ID 4")
            Case 1763
                Return MLString.ml_string(762, "Dial Out Number 1")
            Case 1764
                Return MLString.ml_string(685, "Dial Out Number 2")
            Case 1765
                Return MLString.ml_string(686, "Dial Out Number 3")
            Case 1766
                Return MLString.ml_string(687, "Dial Out Number 4")
            Case 1767
                Return MLString.ml_string(650, "Rings for Modem Answer")
            Case 1768
                Return MLString.ml_string(3451, "AEM Comm Failure")
            Case 1769
                Return MLString.ml_string(2942, "CEM Comm Failure")
            Case 1770
                Return MLString.ml_string(2235, "LSM Comm Failure")
            Case 1771
                Return MLString.ml_string(644, "Input")
            Case 1772
                Return MLString.ml_string(3442, "Max Input Current")
            Case 1773
                Return MLString.ml_string(3425, "Min Input Current")
            Case 1774
                Return MLString.ml_string(3417, "Param Max")
            Case 1775
                Return MLString.ml_string(3437, "Param Min")
            Case 1776
                Return MLString.ml_string(3438, "Max Input Voltage")
            Case 1777
                Return MLString.ml_string(3428, "Min Input Voltage")
            Case 1778
                Return MLString.ml_string(3432, "Input Type")
            Case 1779
                Return MLString.ml_string(3418, "Out Of Range Alarm Type")
            Case 1780
                Return MLString.ml_string(2225, "Max Output Current")
            Case 1781
                Return MLString.ml_string(2220, "Min Output Current")
            Case 1782
                Return MLString.ml_string(2194, "Max Output Voltage")
            Case 1783
                Return MLString.ml_string(2229, "Min Output Voltage")
            Case 1784
                Return MLString.ml_string(2212, "Output Type")
            Case 1785
                Return MLString.ml_string(3429, "Out Of Range Activation Delay")
            Case 1786
                Return MLString.ml_string(3434, "RTD Type")
            Case 1787
                Return MLString.ml_string(3465, "AEM J1939 Address")
            Case 1788
                Return MLString.ml_string(2936, "CEM J1939 Address")
            Case 1789
                Return MLString.ml_string(4182, "CEM Outputs")
            Case 1790
                Return MLString.ml_string(2195, "LSM J1939 Address")
            Case 1791
                Return MLString.ml_string(874, "Device Address")
            Case 1792
                Return MLString.ml_string(654, "Comm Baud Rate")
            Case 1793
                Return MLString.ml_string(793, "Comm Parity")
            Case 1794
                Return MLString.ml_string(241, "Battery Backup for RTC")
            Case 1795
                Return MLString.ml_string(258, "LCD Heater")
            Case 1796
                Return MLString.ml_string(244, "Internal Dial-out Modem")
            Case 1797
                Return MLString.ml_string(4638, "No Option")
            Case 1798
                Return MLString.ml_string(231, "Output Contacts")
            Case 1799
                Return MLString.ml_string(631, "Internal RS-485 Port")
            Case 1800
                Return MLString.ml_string(4639, "Clock Not Set Warning Enable")
            Case 1801
                Return MLString.ml_string(898, "Fuel Level Function")
            Case 1802
                Return MLString.ml_string(292, "Horn")
            Case 1803
                Return MLString.ml_string(4640, "Cool Down Time")
            Case 1804
                Return MLString.ml_string(4641, "Not In Auto Horn Enable")
            Case 1805
                Return MLString.ml_string(679, "Number Fly Wheel Teeth")
            Case 1806
                Return MLString.ml_string(4333, "Off Mode Cool Down Enable")
            Case 1807
                Return MLString.ml_string(2787, "Power Up Delay")
            Case 1808
                Return MLString.ml_string(4291, "Prestart")
            Case 1809
                Return MLString.ml_string(720, "Rated Engine RPM")
            Case 1810
                Return MLString.ml_string(283, "System Units")
            Case 1811
                Return MLString.ml_string(1964, "High Coolant Temp Arming Delay")
            Case 1812
                Return MLString.ml_string(791, "High Coolant Temp Alarm")
            Case 1813
                Return MLString.ml_string(1935, "High Coolant Temp Threshold")
            Case 1814
                Return MLString.ml_string(1869, "Low Coolant Level Threshold")
            Case 1815
                Return MLString.ml_string(1876, "Low Fuel Level Activation Delay")
            Case 1816
                Return MLString.ml_string(1877, "Low Fuel Level Threshold")
            Case 1817
                Return MLString.ml_string(1883, "Low Oil Pressure Arming Delay")
            Case 1818
                Return MLString.ml_string(1868, "Low Oil Pressure Threshold")
            Case 1819
                Return MLString.ml_string(1884, "Overspeed Activation Delay")
            Case 1820
                Return MLString.ml_string(1873, "Overspeed Threshold")
            Case 1821
                Return MLString.ml_string(2106, "DST Hours Offset")
            Case 1822
                Return MLString.ml_string(2114, "DST Minutes Offset")
            Case 1823
                Return MLString.ml_string(2113, "DST End Hour")
            Case 1824
                Return MLString.ml_string(2109, "DST End Minute")
            Case 1825
                Return MLString.ml_string(2126, "DST End Month")
            Case 1826
                Return MLString.ml_string(2111, "DST End Day")
            Case 1827
                Return MLString.ml_string(2107, "DST Start Day")
            Case 1828
                Return MLString.ml_string(2105, "DST End Weekday")
            Case 1829
                Return MLString.ml_string(2110, "DST End Occurrence of Day")
            Case 1830
                Return MLString.ml_string(2112, "DST Start Weekday")
            Case 1831
                Return MLString.ml_string(2104, "DST Start Occurrence of Day")
            Case 1832
                Return MLString.ml_string(2115, "DST Start Hour")
            Case 1833
                Return MLString.ml_string(2108, "DST Start Minute")
            Case 1834
                Return MLString.ml_string(2127, "DST Start Month")
            Case 1835
                Return MLString.ml_string(2798, "Element #1 Alarm Configuration")
            Case 1836
                Return MLString.ml_string(2817, "Element #1 Contact Recognition")
            Case 1837
                Return MLString.ml_string(2823, "Element #1 Label Text")
            Case 1838
                Return MLString.ml_string(2792, "Element #1 Activation Delay")
            Case 1839
                Return MLString.ml_string(2802, "Element #2 Alarm Configuration")
            Case 1840
                Return MLString.ml_string(2795, "Element #2 Contact Recognition")
            Case 1841
                Return MLString.ml_string(2794, "Element #2 Label Text")
            Case 1842
                Return MLString.ml_string(2831, "Element #2 Activation Delay")
            Case 1843
                Return MLString.ml_string(2806, "Element #3 Alarm Configuration")
            Case 1844
                Return MLString.ml_string(2807, "Element #3 Contact Recognition")
            Case 1845
                Return MLString.ml_string(2812, "Element #3 Label Text")
            Case 1846
                Return MLString.ml_string(2834, "Element #3 Activation Delay")
            Case 1847
                Return MLString.ml_string(2833, "Element #4 Alarm Configuration")
            Case 1848
                Return MLString.ml_string(2815, "Element #4 Contact Recognition")
            Case 1849
                Return MLString.ml_string(2816, "Element #4 Label Text")
            Case 1850
                Return MLString.ml_string(2821, "Element #4 Activation Delay")
            Case 1851
                Return MLString.ml_string(2826, "Element #5 Alarm Configuration")
            Case 1852
                Return MLString.ml_string(2825, "Element #5 Contact Recognition")
            Case 1853
                Return MLString.ml_string(2809, "Element #5 Label Text")
            Case 1854
                Return MLString.ml_string(2796, "Element #5 Activation Delay")
            Case 1855
                Return MLString.ml_string(2819, "Element #6 Alarm Configuration")
            Case 1856
                Return MLString.ml_string(2800, "Element #6 Contact Recognition")
            Case 1857
                Return MLString.ml_string(2824, "Element #6 Label Text")
            Case 1858
                Return MLString.ml_string(2801, "Element #6 Activation Delay")
            Case 1859
                Return MLString.ml_string(2805, "Element #7 Alarm Configuration")
            Case 1860
                Return MLString.ml_string(2810, "Element #7 Contact Recognition")
            Case 1861
                Return MLString.ml_string(2797, "Element #7 Label Text")
            Case 1862
                Return MLString.ml_string(2793, "Element #7 Activation Delay")
            Case 1863
                Return MLString.ml_string(2818, "Element #8 Alarm Configuration")
            Case 1864
                Return MLString.ml_string(2832, "Element #8 Contact Recognition")
            Case 1865
                Return MLString.ml_string(2811, "Element #8 Label Text")
            Case 1866
                Return MLString.ml_string(2822, "Element #8 Activation Delay")
            Case 1867
                Return MLString.ml_string(2008, "Input #10 Alarm Configuration")
            Case 1868
                Return MLString.ml_string(2399, "Input #10 Contact Recognition")
            Case 1869
                Return MLString.ml_string(1917, "Input #10 Label Text")
            Case 1870
                Return MLString.ml_string(1892, "Input #10 Activation Delay")
            Case 1871
                Return MLString.ml_string(2009, "Input #11 Alarm Configuration")
            Case 1872
                Return MLString.ml_string(2408, "Input #11 Contact Recognition")
            Case 1873
                Return MLString.ml_string(1916, "Input #11 Label Text")
            Case 1874
                Return MLString.ml_string(1891, "Input #11 Activation Delay")
            Case 1875
                Return MLString.ml_string(2007, "Input #12 Alarm Configuration")
            Case 1876
                Return MLString.ml_string(2400, "Input #12 Contact Recognition")
            Case 1877
                Return MLString.ml_string(1919, "Input #12 Label Text")
            Case 1878
                Return MLString.ml_string(1890, "Input #12 Activation Delay")
            Case 1879
                Return MLString.ml_string(1947, "Input #13 Alarm Configuration")
            Case 1880
                Return MLString.ml_string(2412, "Input #13 Contact Recognition")
            Case 1881
                Return MLString.ml_string(1918, "Input #13 Label Text")
            Case 1882
                Return MLString.ml_string(1889, "Input #13 Activation Delay")
            Case 1883
                Return MLString.ml_string(2005, "Input #14 Alarm Configuration")
            Case 1884
                Return MLString.ml_string(2405, "Input #14 Contact Recognition")
            Case 1885
                Return MLString.ml_string(1913, "Input #14 Label Text")
            Case 1886
                Return MLString.ml_string(1888, "Input #14 Activation Delay")
            Case 1887
                Return MLString.ml_string(2006, "Input #15 Alarm Configuration")
            Case 1888
                Return MLString.ml_string(2415, "Input #15 Contact Recognition")
            Case 1889
                Return MLString.ml_string(1912, "Input #15 Label Text")
            Case 1890
                Return MLString.ml_string(1887, "Input #15 Activation Delay")
            Case 1891
                Return MLString.ml_string(2004, "Input #16 Alarm Configuration")
            Case 1892
                Return MLString.ml_string(2411, "Input #16 Contact Recognition")
            Case 1893
                Return MLString.ml_string(1915, "Input #16 Label Text")
            Case 1894
                Return MLString.ml_string(1886, "Input #16 Activation Delay")
            Case 1895
                Return MLString.ml_string(1990, "Input #1 Alarm Configuration")
            Case 1896
                Return MLString.ml_string(2421, "Input #1 Contact Recognition")
            Case 1897
                Return MLString.ml_string(1914, "Input #1 Label Text")
            Case 1898
                Return MLString.ml_string(2000, "Input #1 Activation Delay")
            Case 1899
                Return MLString.ml_string(1989, "Input #2 Alarm Configuration")
            Case 1900
                Return MLString.ml_string(2402, "Input #2 Contact Recognition")
            Case 1901
                Return MLString.ml_string(1856, "Input #2 Label Text")
            Case 1902
                Return MLString.ml_string(1998, "Input #2 Activation Delay")
            Case 1903
                Return MLString.ml_string(1988, "Input #3 Alarm Configuration")
            Case 1904
                Return MLString.ml_string(2413, "Input #3 Contact Recognition")
            Case 1905
                Return MLString.ml_string(1857, "Input #3 Label Text")
            Case 1906
                Return MLString.ml_string(1999, "Input #3 Activation Delay")
            Case 1907
                Return MLString.ml_string(1987, "Input #4 Alarm Configuration")
            Case 1908
                Return MLString.ml_string(2406, "Input #4 Contact Recognition")
            Case 1909
                Return MLString.ml_string(1909, "Input #4 Label Text")
            Case 1910
                Return MLString.ml_string(1994, "Input #4 Activation Delay")
            Case 1911
                Return MLString.ml_string(1986, "Input #5 Alarm Configuration")
            Case 1912
                Return MLString.ml_string(2403, "Input #5 Contact Recognition")
            Case 1913
                Return MLString.ml_string(1910, "Input #5 Label Text")
            Case 1914
                Return MLString.ml_string(1997, "Input #5 Activation Delay")
            Case 1915
                Return MLString.ml_string(1985, "Input #6 Alarm Configuration")
            Case 1916
                Return MLString.ml_string(2414, "Input #6 Contact Recognition")
            Case 1917
                Return MLString.ml_string(1911, "Input #6 Label Text")
            Case 1918
                Return MLString.ml_string(1993, "Input #6 Activation Delay")
            Case 1919
                Return MLString.ml_string(1984, "Input #7 Alarm Configuration")
            Case 1920
                Return MLString.ml_string(2419, "Input #7 Contact Recognition")
            Case 1921
                Return MLString.ml_string(1855, "Input #7 Label Text")
            Case 1922
                Return MLString.ml_string(1996, "Input #7 Activation Delay")
            Case 1923
                Return MLString.ml_string(1983, "Input #8 Alarm Configuration")
            Case 1924
                Return MLString.ml_string(2409, "Input #8 Contact Recognition")
            Case 1925
                Return MLString.ml_string(1924, "Input #8 Label Text")
            Case 1926
                Return MLString.ml_string(2002, "Input #8 Activation Delay")
            Case 1927
                Return MLString.ml_string(1982, "Input #9 Alarm Configuration")
            Case 1928
                Return MLString.ml_string(2404, "Input #9 Contact Recognition")
            Case 1929
                Return MLString.ml_string(1907, "Input #9 Label Text")
            Case 1930
                Return MLString.ml_string(2003, "Input #9 Activation Delay")
            Case 1931
                Return MLString.ml_string(4186, "AEM Application Build Date")
            Case 1932
                Return MLString.ml_string(3503, "AEM App Part Num")
            Case 1933
                Return MLString.ml_string(3488, "AEM App Version Info")
            Case 1934
                Return MLString.ml_string(3509, "AEM Boot Version Info")
            Case 1935
                Return MLString.ml_string(3492, "AEM Model Num")
            Case 1936
                Return MLString.ml_string(3478, "AEM Serial Num")
            Case 1937
                Return MLString.ml_string(4184, "CEM Application Build Date")
            Case 1938
                Return MLString.ml_string(3476, "CEM Part Number")
            Case 1939
                Return MLString.ml_string(3485, "CEM Version Number Info")
            Case 1940
                Return MLString.ml_string(2945, "CEM Boot Version Info")
            Case 1941
                Return MLString.ml_string(3475, "CEM Model Number")
            Case 1942
                Return MLString.ml_string(3505, "CEM Serial Number")
            Case 1943
                Return MLString.ml_string(4185, "LSM Application Build Date")
            Case 1944
                Return MLString.ml_string(3510, "LSM Part Number")
            Case 1945
                Return MLString.ml_string(3489, "LSM Version Number Info")
            Case 1946
                Return MLString.ml_string(3484, "LSM Boot Version Info")
            Case 1947
                Return MLString.ml_string(3472, "LSM Model Number")
            Case 1948
                Return MLString.ml_string(3502, "LSM Serial Number")
            Case 1949
                Return MLString.ml_string(862, "Part Number")
            Case 1950
                Return MLString.ml_string(732, "Version Number Info")
            Case 1951
                Return MLString.ml_string(893, "Boot Version Info")
            Case 1952
                Return MLString.ml_string(3497, "Configurable Screen Item for the Scrolling Screen 1")
            Case 1953
                Return MLString.ml_string(3473, "Configurable Screen Item for the Scrolling Screen 10")
            Case 1954
                Return MLString.ml_string(3511, "Configurable Screen Item for the Scrolling Screen 11")
            Case 1955
                Return MLString.ml_string(3506, "Configurable Screen Item for the Scrolling Screen 12")
            Case 1956
                Return MLString.ml_string(3487, "Configurable Screen Item for the Scrolling Screen 13")
            Case 1957
                Return MLString.ml_string(3486, "Configurable Screen Item for the Scrolling Screen 14")
            Case 1958
                Return MLString.ml_string(3481, "Configurable Screen Item for the Scrolling Screen 15")
            Case 1959
                Return MLString.ml_string(3479, "Configurable Screen Item for the Scrolling Screen 16")
            Case 1960
                Return MLString.ml_string(3477, "Configurable Screen Item for the Scrolling Screen 17")
            Case 1961
                Return MLString.ml_string(3482, "Configurable Screen Item for the Scrolling Screen 18")
            Case 1962
                Return MLString.ml_string(3480, "Configurable Screen Item for the Scrolling Screen 19")
            Case 1963
                Return MLString.ml_string(3499, "Configurable Screen Item for the Scrolling Screen 2")
            Case 1964
                Return MLString.ml_string(3474, "Configurable Screen Item for the Scrolling Screen 20")
            Case 1965
                Return MLString.ml_string(3498, "Configurable Screen Item for the Scrolling Screen 3")
            Case 1966
                Return MLString.ml_string(3495, "Configurable Screen Item for the Scrolling Screen 4")
            Case 1967
                Return MLString.ml_string(3494, "Configurable Screen Item for the Scrolling Screen 5")
            Case 1968
                Return MLString.ml_string(3496, "Configurable Screen Item for the Scrolling Screen 6")
            Case 1969
                Return MLString.ml_string(3507, "Configurable Screen Item for the Scrolling Screen 7")
            Case 1970
                Return MLString.ml_string(3508, "Configurable Screen Item for the Scrolling Screen 8")
            Case 1971
                Return MLString.ml_string(3500, "Configurable Screen Item for the Scrolling Screen 9")
            Case 1972
                Return MLString.ml_string(3493, "The time interval between each scrolling screen in seconds")
            Case 1973
                Return MLString.ml_string(3490, "Determines the current type of summary screen being shown")
            Case 1974
                Return MLString.ml_string(628, "Timer name #10")
            Case 1975
                Return MLString.ml_string(4642, "Timer setting #10 hours")
            Case 1976
                Return MLString.ml_string(4643, "Timer setting #10 minutes")
            Case 1977
                Return MLString.ml_string(4644, "Timer setting #10 seconds")
            Case 1978
                Return MLString.ml_string(760, "Timer name #1")
            Case 1979
                Return MLString.ml_string(4645, "Timer setting #1 Hours")
            Case 1980
                Return MLString.ml_string(4646, "Timer setting #1 minutes")
            Case 1981
                Return MLString.ml_string(4647, "Timer setting #1 seconds")
            Case 1982
                Return MLString.ml_string(614, "Timer name #2")
            Case 1983
                Return MLString.ml_string(4648, "Timer setting #2 hours")
            Case 1984
                Return MLString.ml_string(4649, "Timer setting #2 minutes")
            Case 1985
                Return MLString.ml_string(4650, "Timer setting #2 seconds")
            Case 1986
                Return MLString.ml_string(606, "Timer name #3")
            Case 1987
                Return MLString.ml_string(4651, "Timer setting #3 hours")
            Case 1988
                Return MLString.ml_string(4652, "Timer setting #3 minutes")
            Case 1989
                Return MLString.ml_string(4653, "Timer setting #3 seconds")
            Case 1990
                Return MLString.ml_string(681, "Timer name #4")
            Case 1991
                Return MLString.ml_string(4654, "Timer setting #4 hours")
            Case 1992
                Return MLString.ml_string(4655, "Timer setting #4 minutes")
            Case 1993
                Return MLString.ml_string(4656, "Timer setting #4 seconds")
            Case 1994
                Return MLString.ml_string(671, "Timer name #5")
            Case 1995
                Return MLString.ml_string(4657, "Timer setting #5 hours")
            Case 1996
                Return MLString.ml_string(4658, "Timer setting #5 minutes")
            Case 1997
                Return MLString.ml_string(4659, "Timer setting #5 seconds")
            Case 1998
                Return MLString.ml_string(844, "Timer name #6")
            Case 1999
                Return MLString.ml_string(4660, "Timer setting #6 hours")
            Case 2000
                Return MLString.ml_string(4661, "Timer setting #6 minutes")
            Case 2001
                Return MLString.ml_string(4662, "Timer setting #6 seconds")
            Case 2002
                Return MLString.ml_string(835, "Timer name #7")
            Case 2003
                Return MLString.ml_string(4663, "Timer setting #7 hours")
            Case 2004
                Return MLString.ml_string(4664, "Timer setting #7 minutes")
            Case 2005
                Return MLString.ml_string(4665, "Timer setting #7 seconds")
            Case 2006
                Return MLString.ml_string(648, "Timer name #8")
            Case 2007
                Return MLString.ml_string(4666, "Timer setting #8 hours")
            Case 2008
                Return MLString.ml_string(4667, "Timer setting #8 minutes")
            Case 2009
                Return MLString.ml_string(4668, "Timer setting #8 seconds")
            Case 2010
                Return MLString.ml_string(638, "Timer name #9")
            Case 2011
                Return MLString.ml_string(4669, "Timer setting #9 hours")
            Case 2012
                Return MLString.ml_string(4670, "Timer setting #9 minutes")
            Case 2013
                Return MLString.ml_string(4671, "Timer setting #9 seconds")
            Case 2014
                Return MLString.ml_string(1861, "Total Cumulative Engine Run Time Hours")
            Case 2015
                Return MLString.ml_string(1969, "Total Cumulative Engine Run Time Minutes")
            Case 2016
                Return MLString.ml_string(1894, "Total Session Engine Run Time Hours")
            Case 2017
                Return MLString.ml_string(1922, "Total Session Engine Run Time Minutes")
            Case 2018
                Return MLString.ml_string(1966, "Output #10 Label Text")
            Case 2019
                Return MLString.ml_string(1921, "Output #11 Label Text")
            Case 2020
                Return MLString.ml_string(1920, "Output #12 Label Text")
            Case 2021
                Return MLString.ml_string(2016, "Output #1 Label Text")
            Case 2022
                Return MLString.ml_string(2014, "Output #2 Label Text")
            Case 2023
                Return MLString.ml_string(2015, "Output #3 Label Text")
            Case 2024
                Return MLString.ml_string(1866, "Output #4 Label Text")
            Case 2025
                Return MLString.ml_string(2013, "Output #5 Label Text")
            Case 2026
                Return MLString.ml_string(2035, "Output #6 Label Text")
            Case 2027
                Return MLString.ml_string(2012, "Output #7 Label Text")
            Case 2028
                Return MLString.ml_string(1879, "Output #8 Label Text")
            Case 2029
                Return MLString.ml_string(2034, "Output #9 Label Text")
            Case 2030
                Return MLString.ml_string(1950, "High Fuel Level Activation Delay")
            Case 2031
                Return MLString.ml_string(1854, "High Fuel Level Threshold")
            Case 2032
                Return MLString.ml_string(1863, "Low Battery Voltage Activation Delay")
            Case 2033
                Return MLString.ml_string(1900, "Low Battery Voltage Threshold")
            Case 2034
                Return MLString.ml_string(1958, "Low Coolant Temp Threshold")
            Case 2035
                Return MLString.ml_string(667, "Coolant Level Pre-Alarm")
            Case 2036
                Return MLString.ml_string(1880, "Battery Overvoltage Threshold")
            Case 2037
                Return MLString.ml_string(2020, "Maintenance Interval Threshold")
            Case 2038
                Return MLString.ml_string(1885, "Weak Battery Voltage Activation Delay")
            Case 2039
                Return MLString.ml_string(1923, "Weak Battery Voltage Threshold")
            Case 2040
                Return MLString.ml_string(2418, "Auto Transfer Switch Contact Recognition")
            Case 2041
                Return MLString.ml_string(1953, "Auto Transfer Switch Input")
            Case 2042
                Return MLString.ml_string(2024, "Battery Charger Fail Activation Delay")
            Case 2043
                Return MLString.ml_string(1954, "Battery Charger Fail Alarm Configuration")
            Case 2044
                Return MLString.ml_string(2416, "Battery Charger Fail Contact Recognition")
            Case 2045
                Return MLString.ml_string(2022, "Battery Charger Fail Input")
            Case 2046
                Return MLString.ml_string(2407, "Battle Override Contact Recognition")
            Case 2047
                Return MLString.ml_string(1870, "Battle Override Input")
            Case 2048
                Return MLString.ml_string(1941, "Fuel Leak Detect Activation Delay")
            Case 2049
                Return MLString.ml_string(1864, "Fuel Leak Detect Alarm Configuration")
            Case 2050
                Return MLString.ml_string(2398, "Fuel Leak Detect Contact Recognition")
            Case 2051
                Return MLString.ml_string(2032, "Fuel Leak Detect Input")
            Case 2052
                Return MLString.ml_string(1951, "Low Coolant Level Activation Delay")
            Case 2053
                Return MLString.ml_string(1897, "Low Coolant Level Alarm Configuration")
            Case 2054
                Return MLString.ml_string(2410, "Low Coolant Level Contact Recognition")
            Case 2055
                Return MLString.ml_string(1979, "Low Coolant Level Input")
            Case 2056
                Return MLString.ml_string(2997, "Input #17 Alarm Configuration")
            Case 2057
                Return MLString.ml_string(2986, "Input #17 Contact Recognition")
            Case 2058
                Return MLString.ml_string(2982, "Input #17 Label Text")
            Case 2059
                Return MLString.ml_string(2993, "Input #17 Activation Delay")
            Case 2060
                Return MLString.ml_string(2961, "Input #18 Alarm Configuration")
            Case 2061
                Return MLString.ml_string(2992, "Input #18 Contact Recognition")
            Case 2062
                Return MLString.ml_string(2973, "Input #18 Label Text")
            Case 2063
                Return MLString.ml_string(3000, "Input #18 Activation Delay")
            Case 2064
                Return MLString.ml_string(2951, "Input #19 Alarm Configuration")
            Case 2065
                Return MLString.ml_string(3008, "Input #19 Contact Recognition")
            Case 2066
                Return MLString.ml_string(2988, "Input #19 Label Text")
            Case 2067
                Return MLString.ml_string(2977, "Input #19 Activation Delay")
            Case 2068
                Return MLString.ml_string(2972, "Input #20 Alarm Configuration")
            Case 2069
                Return MLString.ml_string(2949, "Input #20 Contact Recognition")
            Case 2070
                Return MLString.ml_string(2984, "Input #20 Label Text")
            Case 2071
                Return MLString.ml_string(2974, "Input #20 Activation Delay")
            Case 2072
                Return MLString.ml_string(3005, "Input #21 Alarm Configuration")
            Case 2073
                Return MLString.ml_string(2981, "Input #21 Contact Recognition")
            Case 2074
                Return MLString.ml_string(2989, "Input #21 Label Text")
            Case 2075
                Return MLString.ml_string(2996, "Input #21 Activation Delay")
            Case 2076
                Return MLString.ml_string(2953, "Input #22 Alarm Configuration")
            Case 2077
                Return MLString.ml_string(2968, "Input #22 Contact Recognition")
            Case 2078
                Return MLString.ml_string(2966, "Input #22 Label Text")
            Case 2079
                Return MLString.ml_string(2975, "Input #22 Activation Delay")
            Case 2080
                Return MLString.ml_string(2950, "Input #23 Alarm Configuration")
            Case 2081
                Return MLString.ml_string(3002, "Input #23 Contact Recognition")
            Case 2082
                Return MLString.ml_string(2969, "Input #23 Label Text")
            Case 2083
                Return MLString.ml_string(2954, "Input #23 Activation Delay")
            Case 2084
                Return MLString.ml_string(3001, "Input #24 Alarm Configuration")
            Case 2085
                Return MLString.ml_string(3009, "Input #24 Contact Recognition")
            Case 2086
                Return MLString.ml_string(2963, "Input #24 Label Text")
            Case 2087
                Return MLString.ml_string(3012, "Input #24 Activation Delay")
            Case 2088
                Return MLString.ml_string(2956, "Input #25 Alarm Configuration")
            Case 2089
                Return MLString.ml_string(2980, "Input #25 Contact Recognition")
            Case 2090
                Return MLString.ml_string(2965, "Input #25 Label Text")
            Case 2091
                Return MLString.ml_string(2998, "Input #25 Activation Delay")
            Case 2092
                Return MLString.ml_string(2983, "Input #26 Alarm Configuration")
            Case 2093
                Return MLString.ml_string(2955, "Input #26 Contact Recognition")
            Case 2094
                Return MLString.ml_string(2991, "Input #26 Label Text")
            Case 2095
                Return MLString.ml_string(3006, "Input #26 Activation Delay")
            Case 2096
                Return MLString.ml_string(3004, "Output #13 Label Text")
            Case 2097
                Return MLString.ml_string(2979, "Output #14 Label Text")
            Case 2098
                Return MLString.ml_string(2970, "Output #15 Label Text")
            Case 2099
                Return MLString.ml_string(2999, "Output #16 Label Text")
            Case 2100
                Return MLString.ml_string(2959, "Output #17 Label Text")
            Case 2101
                Return MLString.ml_string(3010, "Output #18 Label Text")
            Case 2102
                Return MLString.ml_string(2958, "Output #19 Label Text")
            Case 2103
                Return MLString.ml_string(2971, "Output #20 Label Text")
            Case 2104
                Return MLString.ml_string(2967, "Output #21 Label Text")
            Case 2105
                Return MLString.ml_string(2987, "Output #22 Label Text")
            Case 2106
                Return MLString.ml_string(3007, "Output #23 Label Text")
            Case 2107
                Return MLString.ml_string(2964, "Output #24 Label Text")
            Case 2108
                Return MLString.ml_string(2978, "Output #25 Label Text")
            Case 2109
                Return MLString.ml_string(2960, "Output #26 Label Text")
            Case 2110
                Return MLString.ml_string(2976, "Output #27 Label Text")
            Case 2111
                Return MLString.ml_string(2995, "Output #28 Label Text")
            Case 2112
                Return MLString.ml_string(2990, "Output #29 Label Text")
            Case 2113
                Return MLString.ml_string(2985, "Output #30 Label Text")
            Case 2114
                Return MLString.ml_string(2952, "Output #31 Label Text")
            Case 2115
                Return MLString.ml_string(2962, "Output #32 Label Text")
            Case 2116
                Return MLString.ml_string(3003, "Output #33 Label Text")
            Case 2117
                Return MLString.ml_string(2994, "Output #34 Label Text")
            Case 2118
                Return MLString.ml_string(3011, "Output #35 Label Text")
            Case 2119
                Return MLString.ml_string(2957, "Output #36 Label Text")
            Case 2120
                Return MLString.ml_string(1925, "Coolant Temp Sender Fail Alarm Configuration")
            Case 2121
                Return MLString.ml_string(1937, "Coolant Temp Sender Fail Activation Delay")
            Case 2122
                Return MLString.ml_string(2001, "Fuel Level Sender Fail Alarm Configuration")
            Case 2123
                Return MLString.ml_string(1934, "Fuel Level Sender Fail Activation Delay")
            Case 2124
                Return MLString.ml_string(1976, "Oil Pressure Sender Fail Alarm Configuration")
            Case 2125
                Return MLString.ml_string(1970, "Oil Pressure Sender Fail Activation Delay")
            Case 2126
                Return MLString.ml_string(1971, "Speed Sender Fail Activation Delay")
            Case 2127
                Return MLString.ml_string(4386, "Relay Control Prestart")
            Case 2128
                Return MLString.ml_string(4396, "Relay Control Run")
            Case 2129
                Return MLString.ml_string(4391, "Relay Control Start")
            Case 2130
                Return MLString.ml_string(2672, "General Settings")
            Case 2131
                Return MLString.ml_string(2673, "Front Panel HMI")
            Case 2132
                Return MLString.ml_string(2674, "Style Number")
            Case 2133
                Return MLString.ml_string(2675, "Device Info")
            Case 2134
                Return MLString.ml_string(2676, "Device Security Setup")
            Case 2135
                Return MLString.ml_string(2063, "Clock Setup")
            Case 2136
                Return MLString.ml_string(2677, "Communications")
            Case 2137
                Return MLString.ml_string(2678, "CAN Bus Setup")
            Case 2138
                Return MLString.ml_string(4406, "ECU Setup")
            Case 2139
                Return MLString.ml_string(2679, "Modem Setup")
            Case 2140
                Return MLString.ml_string(2680, "RS485 Setup")
            Case 2141
                Return MLString.ml_string(2681, "System Parameters")
            Case 2142
                Return MLString.ml_string(2682, "System Settings")
            Case 2143
                Return MLString.ml_string(4187, "Remote Module Setup")
            Case 2144
                Return MLString.ml_string(2683, "Crank Settings")
            Case 2145
                Return MLString.ml_string(2684, "Automatic Restart")
            Case 2146
                Return MLString.ml_string(2685, "Exercise Timer")
            Case 2147
                Return MLString.ml_string(2686, "Programmable Inputs")
            Case 2148
                Return MLString.ml_string(2688, "Programmable Functions")
            Case 2149
                Return MLString.ml_string(3522, "Remote Analog Input #1")
            Case 2150
                Return MLString.ml_string(3523, "Remote Analog Input #2")
            Case 2151
                Return MLString.ml_string(3524, "Remote Analog Input #3")
            Case 2152
                Return MLString.ml_string(3525, "Remote Analog Input #4")
            Case 2153
                Return MLString.ml_string(3526, "Remote Analog Input #5")
            Case 2154
                Return MLString.ml_string(3527, "Remote Analog Input #6")
            Case 2155
                Return MLString.ml_string(3528, "Remote Analog Input #7")
            Case 2156
                Return MLString.ml_string(3529, "Remote Analog Input #8")
            Case 2157
                Return MLString.ml_string(3530, "Remote RTD Input #1")
            Case 2158
                Return MLString.ml_string(3531, "Remote RTD Input #2")
            Case 2159
                Return MLString.ml_string(3532, "Remote RTD Input #3")
            Case 2160
                Return MLString.ml_string(3533, "Remote RTD Input #4")
            Case 2161
                Return MLString.ml_string(3534, "Remote RTD Input #5")
            Case 2162
                Return MLString.ml_string(3535, "Remote RTD Input #6")
            Case 2163
                Return MLString.ml_string(3536, "Remote RTD Input #7")
            Case 2164
                Return MLString.ml_string(3537, "Remote RTD Input #8")
            Case 2165
                Return MLString.ml_string(3538, "Remote Thermocouple Input #1")
            Case 2166
                Return MLString.ml_string(3539, "Remote Thermocouple Input #2")
            Case 2167
                Return MLString.ml_string(2689, "Programmable Outputs")
            Case 2168
                Return MLString.ml_string(3540, "Remote Analog Output #1")
            Case 2169
                Return MLString.ml_string(3541, "Remote Analog Output #2")
            Case 2170
                Return MLString.ml_string(3542, "Remote Analog Output #3")
            Case 2171
                Return MLString.ml_string(3543, "Remote Analog Output #4")
            Case 2172
                Return MLString.ml_string(3544, "Configurable Protection #1")
            Case 2173
                Return MLString.ml_string(3545, "Configurable Protection #2")
            Case 2174
                Return MLString.ml_string(3546, "Configurable Protection #3")
            Case 2175
                Return MLString.ml_string(3547, "Configurable Protection #4")
            Case 2176
                Return MLString.ml_string(3548, "Configurable Protection #5")
            Case 2177
                Return MLString.ml_string(3549, "Configurable Protection #6")
            Case 2178
                Return MLString.ml_string(3550, "Configurable Protection #7")
            Case 2179
                Return MLString.ml_string(3551, "Configurable Protection #8")
            Case 2180
                Return MLString.ml_string(318, "Sender Fail")
            Case 2181
                Return MLString.ml_string(2709, "Programmable Senders")
            Case 2182
                Return MLString.ml_string(1235, "Percent Fuel Level")
            Case 2183
                Return MLString.ml_string(4672, "BESTlogic™Plus Programmable Logic")
            Case 2184
                Return MLString.ml_string(2711, "Logic Timers")
            Case 2185
                Return MLString.ml_string(4435, "Run Input")
            Case 2186
                Return MLString.ml_string(4436, "Run Status Input")
            Case 2187
                Return MLString.ml_string(4693, "NMT Alive Transmit Rate")
            Case 2188
                Return MLString.ml_string(4694, "Auto Start")
            Case 2189
                Return MLString.ml_string(4695, "Auto Start Input")
            Case 2190
                Return MLString.ml_string(4696, "Auto Start Input Status")
            Case 2191
                Return MLString.ml_string(1193, "Main Logic")
            Case 2192
                Return MLString.ml_string(4510, "LCR Outputs")
            Case 2193
                Return MLString.ml_string(4706, "Speed At Point 1")
            Case 2194
                Return MLString.ml_string(4707, "Speed At Point 2")
            Case 2195
                Return MLString.ml_string(4708, "Speed At Point 3")
            Case 2196
                Return MLString.ml_string(4709, "Speed At Point 4")
            Case 2197
                Return MLString.ml_string(4710, "Speed At Point 5")
            Case 2198
                Return MLString.ml_string(4711, "Torque At Point 1")
            Case 2199
                Return MLString.ml_string(4712, "Torque At Point 2")
            Case 2200
                Return MLString.ml_string(4713, "Torque At Point 3")
            Case 2201
                Return MLString.ml_string(4714, "Torque At Point 4")
            Case 2202
                Return MLString.ml_string(4715, "Torque At Point 5")
            Case 2203
                Return MLString.ml_string(4716, "Idle Request")
            Case 2204
                Return MLString.ml_string(4722, "Inhibit")
            Case 2205
                Return MLString.ml_string(4723, "Run Inhibit Input")
            Case 2206
                Return MLString.ml_string(4724, "Test Inhibit Input")
            Case 2207
                Return MLString.ml_string(4725, "Test Inhibit")
            Case 2208
                Return MLString.ml_string(4726, "Analog Output 1")
            Case 2209
                Return MLString.ml_string(4727, "Analog Output 2")
            Case 2210
                Return MLString.ml_string(4728, "Analog Output 3")
            Case 2211
                Return MLString.ml_string(4729, "Analog Output 4")
            Case 2212
                Return MLString.ml_string(192, "Modbus Address")
            Case 2213
                Return MLString.ml_string(189, "Baud Rate")
            Case 2214
                Return MLString.ml_string(190, "Parity")
            Case 2215
                Return MLString.ml_string(4960, "Timer 1")
            Case 2216
                Return MLString.ml_string(4959, "Timer 2")
            Case 2217
                Return MLString.ml_string(4958, "Timer 3")
            Case 2218
                Return MLString.ml_string(4957, "Timer 4")
            Case 2219
                Return MLString.ml_string(4956, "Timer 5")
            Case 2220
                Return MLString.ml_string(4955, "Timer 6")
            Case 2221
                Return MLString.ml_string(4954, "Timer 7")
            Case 2222
                Return MLString.ml_string(4953, "Timer 8")
            Case 2223
                Return MLString.ml_string(4952, "Diesel Particulate Filter (DPF)")
            Case 2224
                Return MLString.ml_string(4951, "Manual Regeneration")
            Case 2225
                Return MLString.ml_string(4950, "DRALERIA (MDEC, ADEC, ECU7/ECU8)")
            Case 2226
                Return MLString.ml_string(4949, "Loop")
            Case 2227
                Return MLString.ml_string(4948, "Show RPM Profile Diagram")
            Case 2228
                Return MLString.ml_string(4947, "RPM Raise Command")
            Case 2229
                Return MLString.ml_string(4946, "RPM Lower Command")
            Case 2230
                Return MLString.ml_string(4945, "Alarm Silence")
            Case 2231
                Return MLString.ml_string(4944, "Lamp Test")
            Case 2232
                Return MLString.ml_string(4943, "Diesel Particulate Filter Manual Regeneration")
            Case 2233
                Return MLString.ml_string(4942, "Diesel Particulate Filter Regeneration Inhibit")
            Case 2234
                Return MLString.ml_string(4941, "Low Fuel Prealarm")
            Case 2235
                Return MLString.ml_string(4940, "Speed Raise")
            Case 2236
                Return MLString.ml_string(4939, "Speed Lower")
            Case 2237
                Return MLString.ml_string(4938, "Idle State Override")
            Case 2238
                Return MLString.ml_string(4937, "Ramp Up 1 Override")
            Case 2239
                Return MLString.ml_string(4936, "Intermediate Override")
            Case 2240
                Return MLString.ml_string(4935, "Ramp Up 2 Override")
            Case 2241
                Return MLString.ml_string(4934, "Running Override")
            Case 2242
                Return MLString.ml_string(4933, "RPM Control")
            Case 2243
                Return MLString.ml_string(4932, "In Ready")
            Case 2244
                Return MLString.ml_string(4931, "In Cranking")
            Case 2245
                Return MLString.ml_string(4930, "In Resting")
            Case 2246
                Return MLString.ml_string(4929, "In Idle")
            Case 2247
                Return MLString.ml_string(4928, "In Ramp Up 1")
            Case 2248
                Return MLString.ml_string(4927, "In Intermediate")
            Case 2249
                Return MLString.ml_string(4926, "In Ramp Up 2")
            Case 2250
                Return MLString.ml_string(4925, "In Running")
            Case 2251
                Return MLString.ml_string(4924, "In Ramp Down")
            Case 2252
                Return MLString.ml_string(4923, "In Alarm")
            Case 2253
                Return MLString.ml_string(4922, "In Prestart")
            Case 2254
                Return MLString.ml_string(4921, "In Cooling")
            Case 2255
                Return MLString.ml_string(4920, "In Connecting")
            Case 2256
                Return MLString.ml_string(4919, "In Disconnect")
            Case 2257
                Return MLString.ml_string(4918, "In Pulsing")
            Case 2258
                Return MLString.ml_string(4917, "Seven Day Timer")
            Case 2259
                Return MLString.ml_string(4916, "Sunday Event Active")
            Case 2260
                Return MLString.ml_string(4915, "Monday Event Active")
            Case 2261
                Return MLString.ml_string(4914, "Tuesday Event Active")
            Case 2262
                Return MLString.ml_string(4913, "Wednesday Event Active")
            Case 2263
                Return MLString.ml_string(4912, "Thursday Event Active")
            Case 2264
                Return MLString.ml_string(4911, "Friday Event Active")
            Case 2265
                Return MLString.ml_string(4910, "Saturday Event Active")
            Case 2266
                Return MLString.ml_string(4909, "Event 1 Active")
            Case 2267
                Return MLString.ml_string(4908, "Event 2 Active")
            Case 2268
                Return MLString.ml_string(4907, "Event 3 Active")
            Case 2269
                Return MLString.ml_string(4906, "Event 4 Active")
            Case 2270
                Return MLString.ml_string(4905, "Event 5 Active")
            Case 2271
                Return MLString.ml_string(4904, "Event 6 Active")
            Case 2272
                Return MLString.ml_string(4903, "Event 7 Active")
            Case 2273
                Return MLString.ml_string(4902, "Event 8 Active")
            Case 2274
                Return MLString.ml_string(4901, "Local Analog Inputs")
            Case 2275
                Return MLString.ml_string(4900, "Voltage Input Over 1")
            Case 2276
                Return MLString.ml_string(4899, "Voltage Input Over 2")
            Case 2277
                Return MLString.ml_string(4898, "Voltage Input Under 1")
            Case 2278
                Return MLString.ml_string(4897, "Voltage Input Under 2")
            Case 2279
                Return MLString.ml_string(4896, "Voltage Input Out Of Range")
            Case 2280
                Return MLString.ml_string(4895, "Current Input Over 1")
            Case 2281
                Return MLString.ml_string(4894, "Current Input Over 2")
            Case 2282
                Return MLString.ml_string(4893, "Current Input Under 1")
            Case 2283
                Return MLString.ml_string(4892, "Current Input Under 2")
            Case 2284
                Return MLString.ml_string(4891, "Current Input Out Of Range")
            Case 2285
                Return MLString.ml_string(4890, "In Ready Status")
            Case 2286
                Return MLString.ml_string(4889, "In Cranking Status")
            Case 2287
                Return MLString.ml_string(4888, "In Resting Status")
            Case 2288
                Return MLString.ml_string(4887, "In Idle Status")
            Case 2289
                Return MLString.ml_string(4886, "In Ramp Up 1 Status")
            Case 2290
                Return MLString.ml_string(4885, "In Intermediate Status")
            Case 2291
                Return MLString.ml_string(4884, "In Ramp Up 2 Status")
            Case 2292
                Return MLString.ml_string(4883, "In Running Status")
            Case 2293
                Return MLString.ml_string(4882, "In Ramp Down Status")
            Case 2294
                Return MLString.ml_string(4881, "In Alarm Status")
            Case 2295
                Return MLString.ml_string(4880, "In Prestart Status")
            Case 2296
                Return MLString.ml_string(4879, "In Cooling Status")
            Case 2297
                Return MLString.ml_string(4878, "In Connecting Status")
            Case 2298
                Return MLString.ml_string(4877, "In Disconnect Status")
            Case 2299
                Return MLString.ml_string(4876, "In Pulsing Status")
            Case 2300
                Return MLString.ml_string(4875, "Seven Day Timer Status Inputs")
            Case 2301
                Return MLString.ml_string(4874, "Sunday Event Active Status")
            Case 2302
                Return MLString.ml_string(4873, "Monday Event Active Status")
            Case 2303
                Return MLString.ml_string(4872, "Tuesday Event Active Status")
            Case 2304
                Return MLString.ml_string(4871, "Wednesday Event Active Status")
            Case 2305
                Return MLString.ml_string(4870, "Thursday Event Active Status")
            Case 2306
                Return MLString.ml_string(4869, "Friday Event Active Status")
            Case 2307
                Return MLString.ml_string(4868, "Saturday Event Active Status")
            Case 2308
                Return MLString.ml_string(4867, "Event 1 Active Status")
            Case 2309
                Return MLString.ml_string(4866, "Event 2 Active Status")
            Case 2310
                Return MLString.ml_string(4865, "Event 3 Active Status")
            Case 2311
                Return MLString.ml_string(4864, "Event 4 Active Status")
            Case 2312
                Return MLString.ml_string(4863, "Event 5 Active Status")
            Case 2313
                Return MLString.ml_string(4862, "Event 6 Active Status")
            Case 2314
                Return MLString.ml_string(4861, "Event 7 Active Status")
            Case 2315
                Return MLString.ml_string(4860, "Event 8 Active Status")
            Case 2316
                Return MLString.ml_string(4859, "Voltage Input Over 1 Status")
            Case 2317
                Return MLString.ml_string(4858, "Voltage Input Over 2 Status")
            Case 2318
                Return MLString.ml_string(4857, "Voltage Input Under 1 Status")
            Case 2319
                Return MLString.ml_string(4856, "Voltage Input Under 2 Status")
            Case 2320
                Return MLString.ml_string(4855, "Voltage Input Out Of Range Status")
            Case 2321
                Return MLString.ml_string(4854, "Current Input Over 1 Status")
            Case 2322
                Return MLString.ml_string(4853, "Current Input Over 2 Status")
            Case 2323
                Return MLString.ml_string(4852, "Current Input Under 1 Status")
            Case 2324
                Return MLString.ml_string(4851, "Current Input Under 2 Status")
            Case 2325
                Return MLString.ml_string(4850, "Current Input Out Of Range Status")
            Case 2326
                Return MLString.ml_string(4849, "Voltage Input Over 1 Alarm")
            Case 2327
                Return MLString.ml_string(4848, "Voltage Input Over 2 Alarm")
            Case 2328
                Return MLString.ml_string(4847, "Voltage Input Under 1 Alarm")
            Case 2329
                Return MLString.ml_string(4846, "Voltage Input Under 2 Alarm")
            Case 2330
                Return MLString.ml_string(4845, "Voltage Input Out Of Range Alarm")
            Case 2331
                Return MLString.ml_string(4844, "Current Input Over 1 Alarm")
            Case 2332
                Return MLString.ml_string(4843, "Current Input Over 2 Alarm")
            Case 2333
                Return MLString.ml_string(4842, "Current Input Under 1 Alarm")
            Case 2334
                Return MLString.ml_string(4841, "Current Input Under 2 Alarm")
            Case 2335
                Return MLString.ml_string(4840, "Current Input Out Of Range Alarm")
            Case 2336
                Return MLString.ml_string(4839, "Voltage Input Over 1 Pre-Alarm")
            Case 2337
                Return MLString.ml_string(4838, "Voltage Input Over 2 Pre-Alarm")
            Case 2338
                Return MLString.ml_string(4837, "Voltage Input Under 1 Pre-Alarm")
            Case 2339
                Return MLString.ml_string(4836, "Voltage Input Under 2 Pre-Alarm")
            Case 2340
                Return MLString.ml_string(4835, "Voltage Input Out Of Range Pre-Alarm")
            Case 2341
                Return MLString.ml_string(4834, "Current Input Over 1 Pre-Alarm")
            Case 2342
                Return MLString.ml_string(4833, "Current Input Over 2 Pre-Alarm")
            Case 2343
                Return MLString.ml_string(4832, "Current Input Under 1 Pre-Alarm")
            Case 2344
                Return MLString.ml_string(4831, "Current Input Under 2 Pre-Alarm")
            Case 2345
                Return MLString.ml_string(4830, "Current Input Out Of Range Pre-Alarm")
            Case 2346
                Return MLString.ml_string(4829, "DRALERIA ECU7/ECU8")
            Case 2347
                Return MLString.ml_string(4828, "GM/Doosan")
            Case 2348
                Return MLString.ml_string(4827, "Cummins")
            Case 2349
                Return MLString.ml_string(4826, "DRALERIA Smart Connect")
            Case 2350
                Return MLString.ml_string(4825, "High Exhaust Temperature")
            Case 2351
                Return MLString.ml_string(4824, "DPF Regeneration Inhibited")
            Case 2352
                Return MLString.ml_string(4823, "DPF Regeneration Required")
            Case 2353
                Return MLString.ml_string(4822, "Engine Percent Load")
            Case 2356
                Return MLString.ml_string(4821, "Engine Load Percent")
            Case 2357
                Return MLString.ml_string(4820, "Operating RPM Setpoint")
            Case 2358
                Return MLString.ml_string(4819, "Operating Param Setpoint")
            Case 2359
                Return MLString.ml_string(278, "Proportional")
            Case 2360
                Return MLString.ml_string(4220, "User Setting")
            Case 2361
                Return MLString.ml_string(4221, "LSM Analog Input 1")
            Case 2362
                Return MLString.ml_string(2731, "Contact")
            Case 2363
                Return MLString.ml_string(4818, "ECU")
            Case 2364
                Return MLString.ml_string(4817, "Parameter")
            Case 2365
                Return MLString.ml_string(4816, "DPF Regenerate Disabled")
            Case 2366
                Return MLString.ml_string(4815, "DPF Regenerate Required")
            Case 2367
                Return MLString.ml_string(4814, "DPF Soot Level High")
            Case 2368
                Return MLString.ml_string(4813, "DPF Soot Level Moderately High")
            Case 2369
                Return MLString.ml_string(4812, "DPF Soot Level Severely High")
            Case 2370
                Return MLString.ml_string(4811, "Off Mode Cooldown")
            Case 2371
                Return MLString.ml_string(4810, "Cooldown Request from Logic")
            Case 2372
                Return MLString.ml_string(4809, "Cooldown and Stop Request from Logic")
            Case 2373
                Return MLString.ml_string(4808, "Alternate Frequency Override")
            Case 2374
                Return MLString.ml_string(4807, "Lamp Test Active")
            Case 2375
                Return MLString.ml_string(5023, "Bar")
            Case 2376
                Return MLString.ml_string(1213, "kPa")
            Case 2377
                Return MLString.ml_string(4805, "Engine Parameter Transmit")
            Case 2378
                Return MLString.ml_string(4804, "DRALERIA ECU7/ECU8 Module Type")
            Case 2379
                Return MLString.ml_string(4803, "Engine Operating Mode")
            Case 2380
                Return MLString.ml_string(4802, "Disable Regeneration")
            Case 2381
                Return MLString.ml_string(4801, "Analog Current")
            Case 2382
                Return MLString.ml_string(4800, "Analog Voltage")
            Case 2383
                Return MLString.ml_string(4799, "Charge Air")
            Case 2384
                Return MLString.ml_string(4798, "Injection Rail Pressure")
            Case 2385
                Return MLString.ml_string(4797, "Parameter Setpoint")
            Case 2386
                Return MLString.ml_string(4796, "RPM Setpoint")
            Case 2387
                Return MLString.ml_string(4795, "Scrolling Interval")
            Case 2388
                Return MLString.ml_string(4794, "System State")
            Case 2389
                Return MLString.ml_string(4793, "Thermal Coupler 1")
            Case 2390
                Return MLString.ml_string(4792, "Thermal Coupler 2")
            Case 2391
                Return MLString.ml_string(21, "Contact Type")
            Case 2392
                Return MLString.ml_string(4791, "Front Panel Up / Down")
            Case 2393
                Return MLString.ml_string(2769, "Kd Derivative Gain")
            Case 2394
                Return MLString.ml_string(2765, "Kg Loop Gain")
            Case 2395
                Return MLString.ml_string(2776, "Ki Integral Gain")
            Case 2396
                Return MLString.ml_string(2774, "Kp Proportional Gain")
            Case 2397
                Return MLString.ml_string(4790, "PID Input Source")
            Case 2398
                Return MLString.ml_string(3501, "Setpoint")
            Case 2399
                Return MLString.ml_string(4789, "Setpoint Analog Max")
            Case 2400
                Return MLString.ml_string(4788, "Setpoint Analog Min")
            Case 2401
                Return MLString.ml_string(4787, "Setpoint Source")
            Case 2402
                Return MLString.ml_string(2755, "Td Derivative Filter Constant")
            Case 2403
                Return MLString.ml_string(4786, "Parameter Deadband")
            Case 2404
                Return MLString.ml_string(4366, "Control Mode")
            Case 2405
                Return MLString.ml_string(4785, "Parameter Up / Down Rate")
            Case 2406
                Return MLString.ml_string(4784, "Pulse Interval")
            Case 2407
                Return MLString.ml_string(4783, "Pulse Width")
            Case 2408
                Return MLString.ml_string(4782, "RPM Bandwidth")
            Case 2409
                Return MLString.ml_string(4781, "RPM Deadband")
            Case 2410
                Return MLString.ml_string(4780, "Max On RPM")
            Case 2411
                Return MLString.ml_string(4779, "RPM Up / Down Rate")
            Case 2412
                Return MLString.ml_string(4778, "Operating Parameter Setpoint")
            Case 2413
                Return MLString.ml_string(4777, "Analog Alarm Sub Mask")
            Case 2414
                Return MLString.ml_string(4776, "Analog Prealarm Sub Mask")
            Case 2415
                Return MLString.ml_string(4775, "Analog Status Sub Mask")
            Case 2416
                Return MLString.ml_string(4774, "Cooldown")
            Case 2417
                Return MLString.ml_string(4773, "Running")
            Case 2418
                Return MLString.ml_string(4772, "Idle")
            Case 2419
                Return MLString.ml_string(4771, "Intermediate")
            Case 2420
                Return MLString.ml_string(4770, "Show Diagram")
            Case 2421
                Return MLString.ml_string(4769, "Cooling")
            Case 2422
                Return MLString.ml_string(4768, "Ramp Down")
            Case 2423
                Return MLString.ml_string(4767, "Ramp Up 1")
            Case 2424
                Return MLString.ml_string(4766, "Ramp Up 2")
            Case 2425
                Return MLString.ml_string(4765, "Analog Inputs")
            Case 2426
                Return MLString.ml_string(4764, "Max Engine RPM")
            Case 2427
                Return MLString.ml_string(4763, "Min Engine RPM")
            Case 2428
                Return MLString.ml_string(4742, "Metric Pressure Units")
            Case 2429
                Return MLString.ml_string(4762, "Speed Control")
            Case 2430
                Return MLString.ml_string(4761, "Overview Settings")
            Case 2431
                Return MLString.ml_string(4760, "Scrolling Screen Settings")
            Case 2432
                Return MLString.ml_string(4759, "RPM Profile Settings")
            Case 2433
                Return MLString.ml_string(4758, "Local Voltage Input")
            Case 2434
                Return MLString.ml_string(4757, "Local Current Input")
            Case 2435
                Return MLString.ml_string(4756, "Horn Configuration")
            Case 2436
                Return MLString.ml_string(4755, "Governor Control Settings")
            Case 2437
                Return MLString.ml_string(4754, "No Analog Inputs")
            Case 2438
                Return MLString.ml_string(234, "7 Output Contacts")
            Case 2439
                Return MLString.ml_string(232, "15 Output Contacts")
            Case 2440
                Return MLString.ml_string(239, "No Internal RS-485 Port")
            Case 2441
                Return MLString.ml_string(237, "w/ Internal RS-485 Port")
            Case 2442
                Return MLString.ml_string(243, "w/ Battery")
            Case 2443
                Return MLString.ml_string(247, "No Internal Modem")
            Case 2444
                Return MLString.ml_string(245, "Internal Modem (US Version)")
            Case 2445
                Return MLString.ml_string(259, "w/ LCD Heater")
            Case 2446
                Return MLString.ml_string(4996, "PID Controller")
            Case 2447
                Return MLString.ml_string(4997, "DRALERIA Cylinder Cutout Disable")
            Case 2448
                Return MLString.ml_string(4998, "In Ready State")
            Case 2449
                Return MLString.ml_string(4999, "In Cranking State")
            Case 2450
                Return MLString.ml_string(5000, "In Resting State")
            Case 2451
                Return MLString.ml_string(5001, "In Idle State")
            Case 2452
                Return MLString.ml_string(5002, "In Ramp Up 1 State")
            Case 2453
                Return MLString.ml_string(5003, "In Intermediate State")
            Case 2454
                Return MLString.ml_string(5004, "In Ramp Up 2 State")
            Case 2455
                Return MLString.ml_string(5005, "In Running State")
            Case 2456
                Return MLString.ml_string(5006, "In Ramp Down State")
            Case 2457
                Return MLString.ml_string(5007, "In Alarm State")
            Case 2458
                Return MLString.ml_string(5008, "In Prestart State")
            Case 2459
                Return MLString.ml_string(5009, "In Cooling State")
            Case 2460
                Return MLString.ml_string(5010, "In Connecting State")
            Case 2461
                Return MLString.ml_string(5018, "In Disconnect State")
            Case 2462
                Return MLString.ml_string(5011, "In Pulsing State")
            Case 2463
                Return MLString.ml_string(5012, "Min RPM Limit")
            Case 2464
                Return MLString.ml_string(5013, "Max RPM Limit")
            Case 2465
                Return MLString.ml_string(5014, "DEF Fluid Low")
            Case 2466
                Return MLString.ml_string(5015, "DEF Fluid Empty")
            Case 2467
                Return MLString.ml_string(5016, "DEF Engine Derate")
            Case 2468
                Return MLString.ml_string(5017, "DEF Pre-Severe Inducement")
            Case 2469
                Return MLString.ml_string(4995, "DEF Severe Inducement")
            Case 2470
                Return MLString.ml_string(4994, "DEF Inducement Override")
            Case 2471
                Return MLString.ml_string(4993, "Min RPM Limit Pre-Alarm")
            Case 2472
                Return MLString.ml_string(4992, "Max RPM Limit Pre-Alarm")
            Case 2473
                Return MLString.ml_string(4991, "DPF Regeneration Required Pre-Alarm")
            Case 2474
                Return MLString.ml_string(4990, "DPF Regeneration Inhibited Pre-Alarm")
            Case 2475
                Return MLString.ml_string(4989, "High Exhaust Temperature Pre-Alarm")
            Case 2476
                Return MLString.ml_string(4988, "DPF Soot Level High Pre-Alarm")
            Case 2477
                Return MLString.ml_string(4987, "DPF Soot Level Moderately High Pre-Alarm")
            Case 2478
                Return MLString.ml_string(4986, "DPF Soot Level Severely High Pre-Alarm")
            Case 2479
                Return MLString.ml_string(4985, "DEF Fluid Low Pre-Alarm")
            Case 2480
                Return MLString.ml_string(4984, "DEF Fluid Empty Pre-Alarm")
            Case 2481
                Return MLString.ml_string(4983, "DEF Engine Derate Pre-Alarm")
            Case 2482
                Return MLString.ml_string(4982, "DEF Pre-Severe Inducement Pre-Alarm")
            Case 2483
                Return MLString.ml_string(4981, "DEF Severe Inducement Pre-Alarm")
            Case 2484
                Return MLString.ml_string(4980, "DEF Inducement Override Pre-Alarm")
            Case 2485
                Return MLString.ml_string(4979, "Maximum RPM Limit")
            Case 2486
                Return MLString.ml_string(4978, "Minimum RPM Limit")
            Case 2487
                Return MLString.ml_string(4977, "SPN Conversion Method")
            Case 2488
                Return MLString.ml_string(4976, "DEF Fluid Tank 1 Level")
            Case 2489
                Return MLString.ml_string(4975, "DEF Fluid Tank 2 Level")
            Case 2490
                Return MLString.ml_string(4974, "DRALERIA Fault Status")
            Case 2491
                Return MLString.ml_string(4973, "RPM Limit")
            Case 2492
                Return MLString.ml_string(4542, "Logic Control Relay Status")
            Case 2493
                Return MLString.ml_string(4535, "IO Module Connected")
            Case 2494
                Return MLString.ml_string(90, "Device ID")
            Case 2495
                Return MLString.ml_string(5024, "Dialout Conditions")
            Case 2512
                Return MLString.ml_string(2076, "Respective to Local Time")
            Case 2513
                Return MLString.ml_string(2075, "Respective to UTC Time")
            Case 2514
                Return MLString.ml_string(5025, "Clock Not Set Warning")
            Case 2515
                Return MLString.ml_string(5026, "Start/End Time Reference")
            Case 2516
                Return MLString.ml_string(54, "Fuel Contact")
            Case 2517
                Return MLString.ml_string(55, "Pre-start Contact")
            Case 2518
                Return MLString.ml_string(53, "Output Select")
            Case 2519
                Return MLString.ml_string(51, "Pulsing")
            Case 2520
                Return MLString.ml_string(5027, "DEF Low Severe")
            Case 2521
                Return MLString.ml_string(5028, "DEF Inducement")
            Case Else
                Return "**ERROR**"
        End Select
    End Function

End Class
