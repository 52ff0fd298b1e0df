' Turns a numeric string ID into one display label. GetMLString runs a single Select Case with one
' branch for each ID from 0 through 2281. Most branches return whatever MLString.ml_string gives
' back for a numeric key and an English text. A smaller set of branches returns a fixed literal
' and never calls ml_string. IDs outside the range fall to Case Else and get "**ERROR**". The
' class keeps no fields, so each call is an independent lookup, and the ID numbering is the
' contract that callers going through IDatabaseStrings rely on.
Partial Public Class DatabaseStrings
    Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings

    ''' <summary>
    ''' Fulfils IDatabaseStrings.GetMLString. Each branch only assigns retStr and then leaves the
    ''' Select, so exactly one branch runs per call and control always reaches the single Return at
    ''' the end. There is no loop, cache or shared field here. The cost of a call is the Select plus
    ''' at most one ml_string call. The only thing that changes the answer for a given stringID is
    ''' what ml_string returns for the key the matching branch passes.
    ''' </summary>
    Public Function GetMLString(ByVal stringID As Integer) As String Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings.GetMLString
        ' This empty start value never reaches the caller unchanged. Every possible stringID
        ' either matches a numbered Case or reaches Case Else, and each of those branches assigns
        ' retStr. The initialiser only gives the variable a defined value before the Select.
        Dim retStr As String = ""

        ' Matching is on exact integer literals only, with no range arithmetic, so a caller must
        ' pass the precise table position. Negative values and values above 2281 fall to Case
        ' Else. Within most runs the key passed to ml_string equals stringID plus a fixed offset.
        ' That relation is the quickest way to check an entry: case 12 passes 12 + 5026 = 5038.
        ' The offset steps down by one each time a branch in a run uses a key from elsewhere or
        ' returns a literal that is not counted.
        Select Case stringID
            ' ID 0 does not follow the run that comes after it. Its key 4931 lies below the
            ' 5027-based keys of IDs 1 through 6, so it cannot be derived from their offset. When
            ' editing this top block, treat ID 0 as a standalone pairing.
            Case 0
                retStr = MLString.ml_string(4931, "General Alarms")
            ' IDs 1 through 6 pass key = ID + 5026. ID 4 gives 5030 and ID 6 gives 5032. An entry
            ' added or moved inside this run should be checked against that sum before the key is
            ' trusted.
            Case 1
                retStr = MLString.ml_string(5027, "Protection Alarms")
            Case 2
                retStr = MLString.ml_string(5028, "Configurable Protection Alarms")
            Case 3
                retStr = MLString.ml_string(5029, "Programmable Alarms")
            Case 4
                retStr = MLString.ml_string(5030, "Data Log Trigger")
            Case 5
                retStr = MLString.ml_string(5031, "Logic 0")
            Case 6
                retStr = MLString.ml_string(5032, "Logic 1")
            ' ID 7 returns a fixed literal and never calls ml_string. Its text is therefore the
            ' same whatever ml_string would do for other IDs. The numbering continues unchanged at
            ' ID 8.
            Case 7
                retStr = "SystemData Sync_Check"
            ' The ID + 5026 run resumes after the literal. ID 8 gives 8 + 5026 = 5034, and the sum
            ' holds through ID 28, which gives 5054. The run covers the device event and limiter
            ' alarm labels.
            Case 8
                retStr = MLString.ml_string(5034, "Firmware Change")
            Case 9
                retStr = MLString.ml_string(5035, "Ethernet Link Lost")
            Case 10
                retStr = MLString.ml_string(5036, "IRIG Lost Sync")
            Case 11
                retStr = MLString.ml_string(5037, "No Logic")
            Case 12
                retStr = MLString.ml_string(5038, "NTP Sync Lost")
            Case 13
                retStr = MLString.ml_string(5039, "Underfrequency VHz")
            Case 14
                retStr = MLString.ml_string(5040, "OEL")
            Case 15
                retStr = MLString.ml_string(5041, "UEL")
            Case 16
                retStr = MLString.ml_string(5042, "Failed To Build Up Alarm")
            Case 17
                retStr = MLString.ml_string(5043, "SCL")
            Case 18
                retStr = MLString.ml_string(5044, "PSS Voltage Unbalanced Alarm")
            Case 19
                retStr = MLString.ml_string(5045, "PSS Current Unbalanced Alarm")
            Case 20
                retStr = MLString.ml_string(5046, "PSS Power Below Threshold Alarm")
            Case 21
                retStr = MLString.ml_string(5047, "PSS Speed Failed Alarm")
            Case 22
                retStr = MLString.ml_string(5048, "PSS Voltage Limit Alarm")
            Case 23
                retStr = MLString.ml_string(5049, "Transfer Watchdog Alarm")
            Case 24
                retStr = MLString.ml_string(5050, "Crowbar Activated")
            Case 25
                retStr = MLString.ml_string(5051, "var Limiter")
            Case 26
                retStr = MLString.ml_string(5052, "Voltage Matching")
            Case 27
                retStr = MLString.ml_string(5053, "IFM Failed")
            Case 28
                retStr = MLString.ml_string(5054, "Phase Rotation Mismatch")
            ' ID 29 passes the low key 205 instead of continuing the run. From here the offset
            ' drops by one, so ID 30 passes 30 + 5025 = 5055.
            Case 29
                retStr = MLString.ml_string(205, "Reset")
            Case 30
                retStr = MLString.ml_string(5055, "Alarm Output")
            ' ID 31 is a literal with no ml_string call. The offset 5025 still applies on both
            ' sides of it: ID 30 gives 5055, and ID 32 gives 32 + 5025 = 5057, through ID 35 at
            ' 5060.
            Case 31
                retStr = "Internal Use DECS START STOP"
            Case 32
                retStr = MLString.ml_string(5057, "Input 1")
            Case 33
                retStr = MLString.ml_string(5058, "Input 2")
            Case 34
                retStr = MLString.ml_string(5059, "Input 3")
            Case 35
                retStr = MLString.ml_string(5060, "Input 4")
            ' Input k is ID 31 + k for all eight inputs, but Input 5 passes the out-of-run key
            ' 4941. The offset therefore drops to 5024 for Inputs 6 to 8: ID 37 gives 37 + 5024 =
            ' 5061.
            Case 36
                retStr = MLString.ml_string(4941, "Input 5")
            Case 37
                retStr = MLString.ml_string(5061, "Input 6")
            Case 38
                retStr = MLString.ml_string(5062, "Input 7")
            Case 39
                retStr = MLString.ml_string(5063, "Input 8")
            ' The Watchdog Output label still uses the 5024 offset: 40 + 5024 = 5064.
            Case 40
                retStr = MLString.ml_string(5064, "Watchdog Output")
            ' Output 1 passes the low key 4940, which pushes the offset down to 5023. IDs 42 and
            ' 43 pass 5065 and 5066.
            Case 41
                retStr = MLString.ml_string(4940, "Output 1")
            Case 42
                retStr = MLString.ml_string(5065, "Output 2")
            Case 43
                retStr = MLString.ml_string(5066, "Breaker Shunt Trip Output")
            ' ID 44 passes 7931, far outside the neighbouring keys. ID 45 then uses the low key
            ' 4943, so neither of these two can be checked by offset.
            Case 44
                retStr = MLString.ml_string(7931, "Exiter Field Current Limit")
            Case 45
                retStr = MLString.ml_string(4943, "Programmable Alarm 1")
            ' Programmable Alarm k sits at ID 44 + k for k from 1 to 16. From k = 2 the key is ID
            ' + 5021: alarm 16 is ID 60 and passes 60 + 5021 = 5081. The 5021 offset then carries,
            ' with only literals breaking it, all the way to ID 409.
            Case 46
                retStr = MLString.ml_string(5067, "Programmable Alarm 2")
            Case 47
                retStr = MLString.ml_string(5068, "Programmable Alarm 3")
            Case 48
                retStr = MLString.ml_string(5069, "Programmable Alarm 4")
            Case 49
                retStr = MLString.ml_string(5070, "Programmable Alarm 5")
            Case 50
                retStr = MLString.ml_string(5071, "Programmable Alarm 6")
            Case 51
                retStr = MLString.ml_string(5072, "Programmable Alarm 7")
            Case 52
                retStr = MLString.ml_string(5073, "Programmable Alarm 8")
            Case 53
                retStr = MLString.ml_string(5074, "Programmable Alarm 9")
            Case 54
                retStr = MLString.ml_string(5075, "Programmable Alarm 10")
            Case 55
                retStr = MLString.ml_string(5076, "Programmable Alarm 11")
            Case 56
                retStr = MLString.ml_string(5077, "Programmable Alarm 12")
            Case 57
                retStr = MLString.ml_string(5078, "Programmable Alarm 13")
            Case 58
                retStr = MLString.ml_string(5079, "Programmable Alarm 14")
            Case 59
                retStr = MLString.ml_string(5080, "Programmable Alarm 15")
            Case 60
                retStr = MLString.ml_string(5081, "Programmable Alarm 16")
            ' Virtual Switch k is ID 60 + k for k from 1 to 6. With the 5021 offset, switch 1
            ' passes 5082 and switch 6 (ID 66) passes 5087.
            Case 61
                retStr = MLString.ml_string(5082, "Virtual Switch 1")
            Case 62
                retStr = MLString.ml_string(5083, "Virtual Switch 2")
            Case 63
                retStr = MLString.ml_string(5084, "Virtual Switch 3")
            Case 64
                retStr = MLString.ml_string(5085, "Virtual Switch 4")
            Case 65
                retStr = MLString.ml_string(5086, "Virtual Switch 5")
            Case 66
                retStr = MLString.ml_string(5087, "Virtual Switch 6")
            ' Preposition n Enable sits at ID 66 + n. IDs 2054 to 2056 return the hyphenated
            ' "Pre-position n Enable" through keys 7112 to 7114. The spelling the caller gets
            ' depends only on which of the two IDs it asks for.
            Case 67
                retStr = MLString.ml_string(5088, "Preposition 1 Enable")
            Case 68
                retStr = MLString.ml_string(5089, "Preposition 2 Enable")
            Case 69
                retStr = MLString.ml_string(5090, "Preposition 3 Enable")
            ' IDs 70 to 92 hold the mode, disable and selection flags, still on key = ID + 5021.
            ' For example, Null Balance at ID 92 passes 5113.
            Case 70
                retStr = MLString.ml_string(5091, "Manual FCR Only")
            Case 71
                retStr = MLString.ml_string(5092, "Internal Tracking Disable")
            Case 72
                retStr = MLString.ml_string(5093, "External Tracking Disable")
            Case 73
                retStr = MLString.ml_string(5094, "OEL Online")
            Case 74
                retStr = MLString.ml_string(5095, "Droop Disable")
            Case 75
                retStr = MLString.ml_string(5096, "Cross Current Disable")
            Case 76
                retStr = MLString.ml_string(5097, "Line Drop Disable")
            Case 77
                retStr = MLString.ml_string(5098, "Voltage Match Disable")
            Case 78
                retStr = MLString.ml_string(5099, "PF/var 52JK Enable")
            Case 79
                retStr = MLString.ml_string(5100, "LOS Transfer Disable")
            Case 80
                retStr = MLString.ml_string(5101, "Parallel Comp")
            Case 81
                retStr = MLString.ml_string(5102, "Secondary DECS")
            ' The secondary-group labels at IDs 82 to 88 share their order with IDs 844 to 850 and
            ' IDs 889 to 895. The order in each block is Soft Start, PSS, OEL, UEL, SCL,
            ' Protection, then the gains/PID entry. So ID 82 + j, 844 + j and 889 + j refer to the
            ' same group for j from 0 to 6. Keeping all three blocks in step avoids mismatched
            ' labels when one block is edited.
            Case 82
                retStr = MLString.ml_string(5103, "Soft Start Secondary Group")
            Case 83
                retStr = MLString.ml_string(5104, "PSS Secondary Group")
            Case 84
                retStr = MLString.ml_string(5105, "OEL Secondary Group")
            Case 85
                retStr = MLString.ml_string(5106, "UEL Secondary Group")
            Case 86
                retStr = MLString.ml_string(5107, "SCL Secondary Group")
            Case 87
                retStr = MLString.ml_string(5108, "Protection Secondary Group")
            Case 88
                retStr = MLString.ml_string(5109, "Gains Secondary Group")
            Case 89
                retStr = MLString.ml_string(5110, "OEL Disabled in Manual Mode")
            Case 90
                retStr = MLString.ml_string(5111, "UEL Disabled in Manual Mode")
            Case 91
                retStr = MLString.ml_string(5112, "var/PF Selection")
            Case 92
                retStr = MLString.ml_string(5113, "Null Balance")
            ' ID 93 returns a literal. Key 5114, which 93 + 5021 would give, is passed by ID 2057
            ' with the hyphenated text. The hyphenated label therefore lives at 2057, and 93 keeps
            ' the literal.
            Case 93
                retStr = "Preposition"
            Case 94
                retStr = MLString.ml_string(5115, "Soft Start Active")
            Case 95
                retStr = MLString.ml_string(5116, "var Limiter Secondary Group")
            ' IDs 96 to 98 return literals. IDs 2058 to 2060 return hyphenated "Pre-position n
            ' Active" labels through keys 7116 to 7118. The run offset is unaffected: ID 99 passes
            ' 99 + 5021 = 5120.
            Case 96
                retStr = "Preposition 1 Active"
            Case 97
                retStr = "Preposition 2 Active"
            Case 98
                retStr = "Preposition 3 Active"
            ' IDs 99 to 109 cover the controller-active and enable flags, on key = ID + 5021. For
            ' example, FCR Active at ID 109 passes 5130.
            Case 99
                retStr = MLString.ml_string(5120, "var Active")
            Case 100
                retStr = MLString.ml_string(5121, "PF Active")
            Case 101
                retStr = MLString.ml_string(5122, "Start Enable")
            Case 102
                retStr = MLString.ml_string(5123, "Stop Enable")
            Case 103
                retStr = MLString.ml_string(5124, "AUTO_START")
            Case 104
                retStr = MLString.ml_string(5125, "Auto Enable")
            Case 105
                retStr = MLString.ml_string(5126, "Manual Enable")
            Case 106
                retStr = MLString.ml_string(5127, "Raise Enable")
            Case 107
                retStr = MLString.ml_string(5128, "Lower Enable")
            Case 108
                retStr = MLString.ml_string(5129, "FVR Active")
            Case 109
                retStr = MLString.ml_string(5130, "FCR Active")
            ' ID 110 returns a literal. Key 5131, which 110 + 5021 would give, is passed by ID
            ' 2153 with its own text. Callers wanting the ml_string form of this label must use
            ' 2153.
            Case 110
                retStr = "Field Flasing In Progress"
            ' The run continues from ID 111 (5132) through ID 143 (5164). It includes the
            ' setpoint-limit and tracking flags before the protection pickup and trip pairs.
            Case 111
                retStr = MLString.ml_string(5132, "Manual Mode Active")
            Case 112
                retStr = MLString.ml_string(5133, "Auto Mode Active")
            Case 113
                retStr = MLString.ml_string(5134, "PSS Output Disable")
            Case 114
                retStr = MLString.ml_string(5135, "Transfer Watchdog Trip")
            Case 115
                retStr = MLString.ml_string(5136, "PSS Motor Control")
            Case 116
                retStr = MLString.ml_string(5137, "PSS Seq Control Enable")
            Case 117
                retStr = MLString.ml_string(5138, "PSS Seq Control Selection")
            Case 118
                retStr = MLString.ml_string(5139, "PSS Active")
            Case 119
                retStr = MLString.ml_string(5140, "PSS Test On")
            Case 120
                retStr = MLString.ml_string(5141, "Setpoint At Lower Limit")
            Case 121
                retStr = MLString.ml_string(5142, "Setpoint At Upper Limit")
            Case 122
                retStr = MLString.ml_string(5143, "Internal Tracking Active")
            Case 123
                retStr = MLString.ml_string(5144, "External Tracking Active")
            ' From ID 124 the protection elements come in Pickup then Trip pairs. Field
            ' overvoltage, field overcurrent and power-input failure sit at 124/125, 126/127 and
            ' 128/129, so Pickup is even here.
            Case 124
                retStr = MLString.ml_string(5145, "Field Over Voltage Pickup")
            Case 125
                retStr = MLString.ml_string(5146, "Field Over Voltage Trip")
            Case 126
                retStr = MLString.ml_string(5147, "Field Over Current Pickup")
            Case 127
                retStr = MLString.ml_string(5148, "Field Over Current Trip")
            Case 128
                retStr = MLString.ml_string(5149, "Power Input Failure Pickup")
            Case 129
                retStr = MLString.ml_string(5150, "Power Input Failure Trip")
            ' The single Block label at ID 130 shifts the pairing: the Loss of Sensing and EDM
            ' pickups land on odd IDs 131 and 133. Code must not decide Pickup versus Trip from ID
            ' parity across this range.
            Case 130
                retStr = MLString.ml_string(5151, "Loss of Sensing Block")
            Case 131
                retStr = MLString.ml_string(5152, "Loss of Sensing Pickup")
            Case 132
                retStr = MLString.ml_string(5153, "Loss of Sensing Trip")
            Case 133
                retStr = MLString.ml_string(5154, "EDM PICKUP")
            Case 134
                retStr = MLString.ml_string(5155, "EDM TRIP")
            ' The single Status label at ID 135 shifts the parity back. The 27P, 59P, 81O and 81U
            ' pickups sit on even IDs 136, 138, 140 and 142, with their trips one above.
            Case 135
                retStr = MLString.ml_string(5156, "25 Status")
            Case 136
                retStr = MLString.ml_string(5157, "27P Pickup")
            Case 137
                retStr = MLString.ml_string(5158, "27P Trip")
            Case 138
                retStr = MLString.ml_string(5159, "59P Pickup")
            Case 139
                retStr = MLString.ml_string(5160, "59P Trip")
            Case 140
                retStr = MLString.ml_string(5161, "81O Pickup")
            Case 141
                retStr = MLString.ml_string(5162, "81O Trip")
            Case 142
                retStr = MLString.ml_string(5163, "81U Pickup")
            Case 143
                retStr = MLString.ml_string(5164, "81U Trip")
            ' IDs 144 and 145 return literals. Key numbering is unaffected: ID 146 resumes with
            ' 146 + 5021 = 5167.
            Case 144
                retStr = "Generator Below 10Hz Pickup"
            Case 145
                retStr = "Generator Below 10Hz Trip"
            ' The Configurable Protection grid gives element n, threshold t its Pickup at ID 146 +
            ' 8(n − 1) + 2(t − 1), with Trip one above. Eight elements times four thresholds times
            ' two states fill IDs 146 to 209. Keys follow ID + 5021.
            Case 146
                retStr = MLString.ml_string(5167, "Configurable Protection 1 Threshold 1 Pickup")
            Case 147
                retStr = MLString.ml_string(5168, "Configurable Protection 1 Threshold 1 Trip")
            Case 148
                retStr = MLString.ml_string(5169, "Configurable Protection 1 Threshold 2 Pickup")
            Case 149
                retStr = MLString.ml_string(5170, "Configurable Protection 1 Threshold 2 Trip")
            Case 150
                retStr = MLString.ml_string(5171, "Configurable Protection 1 Threshold 3 Pickup")
            Case 151
                retStr = MLString.ml_string(5172, "Configurable Protection 1 Threshold 3 Trip")
            Case 152
                retStr = MLString.ml_string(5173, "Configurable Protection 1 Threshold 4 Pickup")
            Case 153
                retStr = MLString.ml_string(5174, "Configurable Protection 1 Threshold 4 Trip")
            Case 154
                retStr = MLString.ml_string(5175, "Configurable Protection 2 Threshold 1 Pickup")
            Case 155
                retStr = MLString.ml_string(5176, "Configurable Protection 2 Threshold 1 Trip")
            Case 156
                retStr = MLString.ml_string(5177, "Configurable Protection 2 Threshold 2 Pickup")
            Case 157
                retStr = MLString.ml_string(5178, "Configurable Protection 2 Threshold 2 Trip")
            Case 158
                retStr = MLString.ml_string(5179, "Configurable Protection 2 Threshold 3 Pickup")
            Case 159
                retStr = MLString.ml_string(5180, "Configurable Protection 2 Threshold 3 Trip")
            Case 160
                retStr = MLString.ml_string(5181, "Configurable Protection 2 Threshold 4 Pickup")
            Case 161
                retStr = MLString.ml_string(5182, "Configurable Protection 2 Threshold 4 Trip")
            ' Worked example for the grid: element 3, threshold 2 gives 146 + 16 + 2 = 164 for
            ' Pickup. Its key is 164 + 5021 = 5185, which matches the branch two lines below this
            ' one.
            Case 162
                retStr = MLString.ml_string(5183, "Configurable Protection 3 Threshold 1 Pickup")
            Case 163
                retStr = MLString.ml_string(5184, "Configurable Protection 3 Threshold 1 Trip")
            Case 164
                retStr = MLString.ml_string(5185, "Configurable Protection 3 Threshold 2 Pickup")
            Case 165
                retStr = MLString.ml_string(5186, "Configurable Protection 3 Threshold 2 Trip")
            Case 166
                retStr = MLString.ml_string(5187, "Configurable Protection 3 Threshold 3 Pickup")
            Case 167
                retStr = MLString.ml_string(5188, "Configurable Protection 3 Threshold 3 Trip")
            Case 168
                retStr = MLString.ml_string(5189, "Configurable Protection 3 Threshold 4 Pickup")
            Case 169
                retStr = MLString.ml_string(5190, "Configurable Protection 3 Threshold 4 Trip")
            Case 170
                retStr = MLString.ml_string(5191, "Configurable Protection 4 Threshold 1 Pickup")
            Case 171
                retStr = MLString.ml_string(5192, "Configurable Protection 4 Threshold 1 Trip")
            Case 172
                retStr = MLString.ml_string(5193, "Configurable Protection 4 Threshold 2 Pickup")
            Case 173
                retStr = MLString.ml_string(5194, "Configurable Protection 4 Threshold 2 Trip")
            Case 174
                retStr = MLString.ml_string(5195, "Configurable Protection 4 Threshold 3 Pickup")
            Case 175
                retStr = MLString.ml_string(5196, "Configurable Protection 4 Threshold 3 Trip")
            Case 176
                retStr = MLString.ml_string(5197, "Configurable Protection 4 Threshold 4 Pickup")
            Case 177
                retStr = MLString.ml_string(5198, "Configurable Protection 4 Threshold 4 Trip")
            ' Element 5 starts at 146 + 8 × 4 = 178. Its four thresholds then take IDs 178 to 185,
            ' with keys 5199 to 5206.
            Case 178
                retStr = MLString.ml_string(5199, "Configurable Protection 5 Threshold 1 Pickup")
            Case 179
                retStr = MLString.ml_string(5200, "Configurable Protection 5 Threshold 1 Trip")
            Case 180
                retStr = MLString.ml_string(5201, "Configurable Protection 5 Threshold 2 Pickup")
            Case 181
                retStr = MLString.ml_string(5202, "Configurable Protection 5 Threshold 2 Trip")
            Case 182
                retStr = MLString.ml_string(5203, "Configurable Protection 5 Threshold 3 Pickup")
            Case 183
                retStr = MLString.ml_string(5204, "Configurable Protection 5 Threshold 3 Trip")
            Case 184
                retStr = MLString.ml_string(5205, "Configurable Protection 5 Threshold 4 Pickup")
            Case 185
                retStr = MLString.ml_string(5206, "Configurable Protection 5 Threshold 4 Trip")
            Case 186
                retStr = MLString.ml_string(5207, "Configurable Protection 6 Threshold 1 Pickup")
            Case 187
                retStr = MLString.ml_string(5208, "Configurable Protection 6 Threshold 1 Trip")
            Case 188
                retStr = MLString.ml_string(5209, "Configurable Protection 6 Threshold 2 Pickup")
            Case 189
                retStr = MLString.ml_string(5210, "Configurable Protection 6 Threshold 2 Trip")
            Case 190
                retStr = MLString.ml_string(5211, "Configurable Protection 6 Threshold 3 Pickup")
            Case 191
                retStr = MLString.ml_string(5212, "Configurable Protection 6 Threshold 3 Trip")
            Case 192
                retStr = MLString.ml_string(5213, "Configurable Protection 6 Threshold 4 Pickup")
            Case 193
                retStr = MLString.ml_string(5214, "Configurable Protection 6 Threshold 4 Trip")
            Case 194
                retStr = MLString.ml_string(5215, "Configurable Protection 7 Threshold 1 Pickup")
            Case 195
                retStr = MLString.ml_string(5216, "Configurable Protection 7 Threshold 1 Trip")
            Case 196
                retStr = MLString.ml_string(5217, "Configurable Protection 7 Threshold 2 Pickup")
            Case 197
                retStr = MLString.ml_string(5218, "Configurable Protection 7 Threshold 2 Trip")
            Case 198
                retStr = MLString.ml_string(5219, "Configurable Protection 7 Threshold 3 Pickup")
            Case 199
                retStr = MLString.ml_string(5220, "Configurable Protection 7 Threshold 3 Trip")
            Case 200
                retStr = MLString.ml_string(5221, "Configurable Protection 7 Threshold 4 Pickup")
            Case 201
                retStr = MLString.ml_string(5222, "Configurable Protection 7 Threshold 4 Trip")
            Case 202
                retStr = MLString.ml_string(5223, "Configurable Protection 8 Threshold 1 Pickup")
            Case 203
                retStr = MLString.ml_string(5224, "Configurable Protection 8 Threshold 1 Trip")
            Case 204
                retStr = MLString.ml_string(5225, "Configurable Protection 8 Threshold 2 Pickup")
            Case 205
                retStr = MLString.ml_string(5226, "Configurable Protection 8 Threshold 2 Trip")
            Case 206
                retStr = MLString.ml_string(5227, "Configurable Protection 8 Threshold 3 Pickup")
            Case 207
                retStr = MLString.ml_string(5228, "Configurable Protection 8 Threshold 3 Trip")
            Case 208
                retStr = MLString.ml_string(5229, "Configurable Protection 8 Threshold 4 Pickup")
            Case 209
                retStr = MLString.ml_string(5230, "Configurable Protection 8 Threshold 4 Trip")
            ' IDs 210 to 212 hold the AEM connection labels. The out-of-range labels follow with
            ' fixed bases: AEM input n at 212 + n, RTD input n at 220 + n, and AEM output n at 228
            ' + n.
            Case 210
                retStr = MLString.ml_string(5231, "AEM Connected")
            Case 211
                retStr = MLString.ml_string(5232, "AEM Communication Failure")
            Case 212
                retStr = MLString.ml_string(5233, "Duplicate AEM")
            ' AEM input 1 out of range is 212 + 1 = 213 and passes 5234. AEM input 8 ends at 220,
            ' just before RTD input 1 at 221.
            Case 213
                retStr = MLString.ml_string(5234, "AEM Input 1 Out of Range")
            Case 214
                retStr = MLString.ml_string(5235, "AEM Input 2 Out of Range")
            Case 215
                retStr = MLString.ml_string(5236, "AEM Input 3 Out of Range")
            Case 216
                retStr = MLString.ml_string(5237, "AEM Input 4 Out of Range")
            Case 217
                retStr = MLString.ml_string(5238, "AEM Input 5 Out of Range")
            Case 218
                retStr = MLString.ml_string(5239, "AEM Input 6 Out of Range")
            Case 219
                retStr = MLString.ml_string(5240, "AEM Input 7 Out of Range")
            Case 220
                retStr = MLString.ml_string(5241, "AEM Input 8 Out of Range")
            Case 221
                retStr = MLString.ml_string(5242, "RTD Input 1 Out of Range")
            Case 222
                retStr = MLString.ml_string(5243, "RTD Input 2 Out of Range")
            Case 223
                retStr = MLString.ml_string(5244, "RTD Input 3 Out of Range")
            Case 224
                retStr = MLString.ml_string(5245, "RTD Input 4 Out of Range")
            Case 225
                retStr = MLString.ml_string(5246, "RTD Input 5 Out of Range")
            Case 226
                retStr = MLString.ml_string(5247, "RTD Input 6 Out of Range")
            Case 227
                retStr = MLString.ml_string(5248, "RTD Input 7 Out of Range")
            Case 228
                retStr = MLString.ml_string(5249, "RTD Input 8 Out of Range")
            Case 229
                retStr = MLString.ml_string(5250, "AEM Output 1 Out of Range")
            Case 230
                retStr = MLString.ml_string(5251, "AEM Output 2 Out of Range")
            Case 231
                retStr = MLString.ml_string(5252, "AEM Output 3 Out of Range")
            Case 232
                retStr = MLString.ml_string(5253, "AEM Output 4 Out of Range")
            ' The AEM threshold grid uses the same layout as the configurable protection grid.
            ' Input n, threshold t Pickup is at 233 + 8(n − 1) + 2(t − 1), with Trip one above. It
            ' covers IDs 233 to 296, with keys = ID + 5021.
            Case 233
                retStr = MLString.ml_string(5254, "AEM Input 1 Threshold 1 Pickup")
            Case 234
                retStr = MLString.ml_string(5255, "AEM Input 1 Threshold 1 Trip")
            Case 235
                retStr = MLString.ml_string(5256, "AEM Input 1 Threshold 2 Pickup")
            Case 236
                retStr = MLString.ml_string(5257, "AEM Input 1 Threshold 2 Trip")
            Case 237
                retStr = MLString.ml_string(5258, "AEM Input 1 Threshold 3 Pickup")
            Case 238
                retStr = MLString.ml_string(5259, "AEM Input 1 Threshold 3 Trip")
            Case 239
                retStr = MLString.ml_string(5260, "AEM Input 1 Threshold 4 Pickup")
            Case 240
                retStr = MLString.ml_string(5261, "AEM Input 1 Threshold 4 Trip")
            Case 241
                retStr = MLString.ml_string(5262, "AEM Input 2 Threshold 1 Pickup")
            Case 242
                retStr = MLString.ml_string(5263, "AEM Input 2 Threshold 1 Trip")
            Case 243
                retStr = MLString.ml_string(5264, "AEM Input 2 Threshold 2 Pickup")
            Case 244
                retStr = MLString.ml_string(5265, "AEM Input 2 Threshold 2 Trip")
            Case 245
                retStr = MLString.ml_string(5266, "AEM Input 2 Threshold 3 Pickup")
            Case 246
                retStr = MLString.ml_string(5267, "AEM Input 2 Threshold 3 Trip")
            Case 247
                retStr = MLString.ml_string(5268, "AEM Input 2 Threshold 4 Pickup")
            Case 248
                retStr = MLString.ml_string(5269, "AEM Input 2 Threshold 4 Trip")
            Case 249
                retStr = MLString.ml_string(5270, "AEM Input 3 Threshold 1 Pickup")
            Case 250
                retStr = MLString.ml_string(5271, "AEM Input 3 Threshold 1 Trip")
            Case 251
                retStr = MLString.ml_string(5272, "AEM Input 3 Threshold 2 Pickup")
            Case 252
                retStr = MLString.ml_string(5273, "AEM Input 3 Threshold 2 Trip")
            Case 253
                retStr = MLString.ml_string(5274, "AEM Input 3 Threshold 3 Pickup")
            Case 254
                retStr = MLString.ml_string(5275, "AEM Input 3 Threshold 3 Trip")
            Case 255
                retStr = MLString.ml_string(5276, "AEM Input 3 Threshold 4 Pickup")
            Case 256
                retStr = MLString.ml_string(5277, "AEM Input 3 Threshold 4 Trip")
            Case 257
                retStr = MLString.ml_string(5278, "AEM Input 4 Threshold 1 Pickup")
            Case 258
                retStr = MLString.ml_string(5279, "AEM Input 4 Threshold 1 Trip")
            Case 259
                retStr = MLString.ml_string(5280, "AEM Input 4 Threshold 2 Pickup")
            Case 260
                retStr = MLString.ml_string(5281, "AEM Input 4 Threshold 2 Trip")
            Case 261
                retStr = MLString.ml_string(5282, "AEM Input 4 Threshold 3 Pickup")
            Case 262
                retStr = MLString.ml_string(5283, "AEM Input 4 Threshold 3 Trip")
            Case 263
                retStr = MLString.ml_string(5284, "AEM Input 4 Threshold 4 Pickup")
            Case 264
                retStr = MLString.ml_string(5285, "AEM Input 4 Threshold 4 Trip")
            ' Worked example: AEM input 5, threshold 3 Pickup is 233 + 32 + 4 = 269, which passes
            ' 269 + 5021 = 5290. The matching Trip is ID 270.
            Case 265
                retStr = MLString.ml_string(5286, "AEM Input 5 Threshold 1 Pickup")
            Case 266
                retStr = MLString.ml_string(5287, "AEM Input 5 Threshold 1 Trip")
            Case 267
                retStr = MLString.ml_string(5288, "AEM Input 5 Threshold 2 Pickup")
            Case 268
                retStr = MLString.ml_string(5289, "AEM Input 5 Threshold 2 Trip")
            Case 269
                retStr = MLString.ml_string(5290, "AEM Input 5 Threshold 3 Pickup")
            Case 270
                retStr = MLString.ml_string(5291, "AEM Input 5 Threshold 3 Trip")
            Case 271
                retStr = MLString.ml_string(5292, "AEM Input 5 Threshold 4 Pickup")
            Case 272
                retStr = MLString.ml_string(5293, "AEM Input 5 Threshold 4 Trip")
            Case 273
                retStr = MLString.ml_string(5294, "AEM Input 6 Threshold 1 Pickup")
            Case 274
                retStr = MLString.ml_string(5295, "AEM Input 6 Threshold 1 Trip")
            Case 275
                retStr = MLString.ml_string(5296, "AEM Input 6 Threshold 2 Pickup")
            Case 276
                retStr = MLString.ml_string(5297, "AEM Input 6 Threshold 2 Trip")
            Case 277
                retStr = MLString.ml_string(5298, "AEM Input 6 Threshold 3 Pickup")
            Case 278
                retStr = MLString.ml_string(5299, "AEM Input 6 Threshold 3 Trip")
            Case 279
                retStr = MLString.ml_string(5300, "AEM Input 6 Threshold 4 Pickup")
            Case 280
                retStr = MLString.ml_string(5301, "AEM Input 6 Threshold 4 Trip")
            Case 281
                retStr = MLString.ml_string(5302, "AEM Input 7 Threshold 1 Pickup")
            Case 282
                retStr = MLString.ml_string(5303, "AEM Input 7 Threshold 1 Trip")
            Case 283
                retStr = MLString.ml_string(5304, "AEM Input 7 Threshold 2 Pickup")
            Case 284
                retStr = MLString.ml_string(5305, "AEM Input 7 Threshold 2 Trip")
            Case 285
                retStr = MLString.ml_string(5306, "AEM Input 7 Threshold 3 Pickup")
            Case 286
                retStr = MLString.ml_string(5307, "AEM Input 7 Threshold 3 Trip")
            Case 287
                retStr = MLString.ml_string(5308, "AEM Input 7 Threshold 4 Pickup")
            Case 288
                retStr = MLString.ml_string(5309, "AEM Input 7 Threshold 4 Trip")
            Case 289
                retStr = MLString.ml_string(5310, "AEM Input 8 Threshold 1 Pickup")
            Case 290
                retStr = MLString.ml_string(5311, "AEM Input 8 Threshold 1 Trip")
            Case 291
                retStr = MLString.ml_string(5312, "AEM Input 8 Threshold 2 Pickup")
            Case 292
                retStr = MLString.ml_string(5313, "AEM Input 8 Threshold 2 Trip")
            Case 293
                retStr = MLString.ml_string(5314, "AEM Input 8 Threshold 3 Pickup")
            Case 294
                retStr = MLString.ml_string(5315, "AEM Input 8 Threshold 3 Trip")
            Case 295
                retStr = MLString.ml_string(5316, "AEM Input 8 Threshold 4 Pickup")
            Case 296
                retStr = MLString.ml_string(5317, "AEM Input 8 Threshold 4 Trip")
            ' The RTD threshold grid starts at 297 with the same 8-per-input, 2-per-threshold
            ' step. Input n, threshold t Pickup is 297 + 8(n − 1) + 2(t − 1), through ID 360.
            Case 297
                retStr = MLString.ml_string(5318, "RTD Input 1 Threshold 1 Pickup")
            Case 298
                retStr = MLString.ml_string(5319, "RTD Input 1 Threshold 1 Trip")
            Case 299
                retStr = MLString.ml_string(5320, "RTD Input 1 Threshold 2 Pickup")
            Case 300
                retStr = MLString.ml_string(5321, "RTD Input 1 Threshold 2 Trip")
            Case 301
                retStr = MLString.ml_string(5322, "RTD Input 1 Threshold 3 Pickup")
            Case 302
                retStr = MLString.ml_string(5323, "RTD Input 1 Threshold 3 Trip")
            Case 303
                retStr = MLString.ml_string(5324, "RTD Input 1 Threshold 4 Pickup")
            Case 304
                retStr = MLString.ml_string(5325, "RTD Input 1 Threshold 4 Trip")
            Case 305
                retStr = MLString.ml_string(5326, "RTD Input 2 Threshold 1 Pickup")
            Case 306
                retStr = MLString.ml_string(5327, "RTD Input 2 Threshold 1 Trip")
            Case 307
                retStr = MLString.ml_string(5328, "RTD Input 2 Threshold 2 Pickup")
            Case 308
                retStr = MLString.ml_string(5329, "RTD Input 2 Threshold 2 Trip")
            Case 309
                retStr = MLString.ml_string(5330, "RTD Input 2 Threshold 3 Pickup")
            Case 310
                retStr = MLString.ml_string(5331, "RTD Input 2 Threshold 3 Trip")
            Case 311
                retStr = MLString.ml_string(5332, "RTD Input 2 Threshold 4 Pickup")
            Case 312
                retStr = MLString.ml_string(5333, "RTD Input 2 Threshold 4 Trip")
            Case 313
                retStr = MLString.ml_string(5334, "RTD Input 3 Threshold 1 Pickup")
            Case 314
                retStr = MLString.ml_string(5335, "RTD Input 3 Threshold 1 Trip")
            Case 315
                retStr = MLString.ml_string(5336, "RTD Input 3 Threshold 2 Pickup")
            Case 316
                retStr = MLString.ml_string(5337, "RTD Input 3 Threshold 2 Trip")
            Case 317
                retStr = MLString.ml_string(5338, "RTD Input 3 Threshold 3 Pickup")
            Case 318
                retStr = MLString.ml_string(5339, "RTD Input 3 Threshold 3 Trip")
            Case 319
                retStr = MLString.ml_string(5340, "RTD Input 3 Threshold 4 Pickup")
            Case 320
                retStr = MLString.ml_string(5341, "RTD Input 3 Threshold 4 Trip")
            Case 321
                retStr = MLString.ml_string(5342, "RTD Input 4 Threshold 1 Pickup")
            Case 322
                retStr = MLString.ml_string(5343, "RTD Input 4 Threshold 1 Trip")
            ' Worked example: RTD input 4, threshold 2 Pickup is 297 + 24 + 2 = 323 and passes
            ' 5344. Threshold 4 Trip for that input is 323 + 5 = 328.
            Case 323
                retStr = MLString.ml_string(5344, "RTD Input 4 Threshold 2 Pickup")
            Case 324
                retStr = MLString.ml_string(5345, "RTD Input 4 Threshold 2 Trip")
            Case 325
                retStr = MLString.ml_string(5346, "RTD Input 4 Threshold 3 Pickup")
            Case 326
                retStr = MLString.ml_string(5347, "RTD Input 4 Threshold 3 Trip")
            Case 327
                retStr = MLString.ml_string(5348, "RTD Input 4 Threshold 4 Pickup")
            Case 328
                retStr = MLString.ml_string(5349, "RTD Input 4 Threshold 4 Trip")
            Case 329
                retStr = MLString.ml_string(5350, "RTD Input 5 Threshold 1 Pickup")
            Case 330
                retStr = MLString.ml_string(5351, "RTD Input 5 Threshold 1 Trip")
            Case 331
                retStr = MLString.ml_string(5352, "RTD Input 5 Threshold 2 Pickup")
            Case 332
                retStr = MLString.ml_string(5353, "RTD Input 5 Threshold 2 Trip")
            Case 333
                retStr = MLString.ml_string(5354, "RTD Input 5 Threshold 3 Pickup")
            Case 334
                retStr = MLString.ml_string(5355, "RTD Input 5 Threshold 3 Trip")
            Case 335
                retStr = MLString.ml_string(5356, "RTD Input 5 Threshold 4 Pickup")
            Case 336
                retStr = MLString.ml_string(5357, "RTD Input 5 Threshold 4 Trip")
            Case 337
                retStr = MLString.ml_string(5358, "RTD Input 6 Threshold 1 Pickup")
            Case 338
                retStr = MLString.ml_string(5359, "RTD Input 6 Threshold 1 Trip")
            Case 339
                retStr = MLString.ml_string(5360, "RTD Input 6 Threshold 2 Pickup")
            Case 340
                retStr = MLString.ml_string(5361, "RTD Input 6 Threshold 2 Trip")
            Case 341
                retStr = MLString.ml_string(5362, "RTD Input 6 Threshold 3 Pickup")
            Case 342
                retStr = MLString.ml_string(5363, "RTD Input 6 Threshold 3 Trip")
            Case 343
                retStr = MLString.ml_string(5364, "RTD Input 6 Threshold 4 Pickup")
            Case 344
                retStr = MLString.ml_string(5365, "RTD Input 6 Threshold 4 Trip")
            Case 345
                retStr = MLString.ml_string(5366, "RTD Input 7 Threshold 1 Pickup")
            Case 346
                retStr = MLString.ml_string(5367, "RTD Input 7 Threshold 1 Trip")
            Case 347
                retStr = MLString.ml_string(5368, "RTD Input 7 Threshold 2 Pickup")
            Case 348
                retStr = MLString.ml_string(5369, "RTD Input 7 Threshold 2 Trip")
            Case 349
                retStr = MLString.ml_string(5370, "RTD Input 7 Threshold 3 Pickup")
            Case 350
                retStr = MLString.ml_string(5371, "RTD Input 7 Threshold 3 Trip")
            Case 351
                retStr = MLString.ml_string(5372, "RTD Input 7 Threshold 4 Pickup")
            Case 352
                retStr = MLString.ml_string(5373, "RTD Input 7 Threshold 4 Trip")
            Case 353
                retStr = MLString.ml_string(5374, "RTD Input 8 Threshold 1 Pickup")
            Case 354
                retStr = MLString.ml_string(5375, "RTD Input 8 Threshold 1 Trip")
            Case 355
                retStr = MLString.ml_string(5376, "RTD Input 8 Threshold 2 Pickup")
            Case 356
                retStr = MLString.ml_string(5377, "RTD Input 8 Threshold 2 Trip")
            Case 357
                retStr = MLString.ml_string(5378, "RTD Input 8 Threshold 3 Pickup")
            Case 358
                retStr = MLString.ml_string(5379, "RTD Input 8 Threshold 3 Trip")
            Case 359
                retStr = MLString.ml_string(5380, "RTD Input 8 Threshold 4 Pickup")
            Case 360
                retStr = MLString.ml_string(5381, "RTD Input 8 Threshold 4 Trip")
            ' There are only two thermocouples, so this grid spans sixteen IDs, 361 to 376.
            ' Thermocouple n, threshold t Pickup is 361 + 8(n − 1) + 2(t − 1): thermocouple 2,
            ' threshold 4 Pickup is 375.
            Case 361
                retStr = MLString.ml_string(5382, "Thermocouple 1 Threshold 1 Pickup")
            Case 362
                retStr = MLString.ml_string(5383, "Thermocouple 1 Threshold 1 Trip")
            Case 363
                retStr = MLString.ml_string(5384, "Thermocouple 1 Threshold 2 Pickup")
            Case 364
                retStr = MLString.ml_string(5385, "Thermocouple 1 Threshold 2 Trip")
            Case 365
                retStr = MLString.ml_string(5386, "Thermocouple 1 Threshold 3 Pickup")
            Case 366
                retStr = MLString.ml_string(5387, "Thermocouple 1 Threshold 3 Trip")
            Case 367
                retStr = MLString.ml_string(5388, "Thermocouple 1 Threshold 4 Pickup")
            Case 368
                retStr = MLString.ml_string(5389, "Thermocouple 1 Threshold 4 Trip")
            Case 369
                retStr = MLString.ml_string(5390, "Thermocouple 2 Threshold 1 Pickup")
            Case 370
                retStr = MLString.ml_string(5391, "Thermocouple 2 Threshold 1 Trip")
            Case 371
                retStr = MLString.ml_string(5392, "Thermocouple 2 Threshold 2 Pickup")
            Case 372
                retStr = MLString.ml_string(5393, "Thermocouple 2 Threshold 2 Trip")
            Case 373
                retStr = MLString.ml_string(5394, "Thermocouple 2 Threshold 3 Pickup")
            Case 374
                retStr = MLString.ml_string(5395, "Thermocouple 2 Threshold 3 Trip")
            Case 375
                retStr = MLString.ml_string(5396, "Thermocouple 2 Threshold 4 Pickup")
            Case 376
                retStr = MLString.ml_string(5397, "Thermocouple 2 Threshold 4 Trip")
            ' IDs 377 to 379 hold the CEM connection labels, still on ID + 5021. Inputs 9 and 10
            ' follow at IDs 380 and 381.
            Case 377
                retStr = MLString.ml_string(5398, "CEM Connected")
            Case 378
                retStr = MLString.ml_string(5399, "CEM Communications Failure")
            Case 379
                retStr = MLString.ml_string(5400, "Duplicate CEM")
            Case 380
                retStr = MLString.ml_string(5401, "Input 9")
            Case 381
                retStr = MLString.ml_string(5402, "Input 10")
            ' Output k for k from 3 to 24 sits at ID 379 + k. Output 3 is 382 and Output 24 is
            ' 403, with keys 5403 to 5424. Outputs 1 and 2 are the separate IDs 41 and 42 near the
            ' top.
            Case 382
                retStr = MLString.ml_string(5403, "Output 3")
            Case 383
                retStr = MLString.ml_string(5404, "Output 4")
            Case 384
                retStr = MLString.ml_string(5405, "Output 5")
            Case 385
                retStr = MLString.ml_string(5406, "Output 6")
            Case 386
                retStr = MLString.ml_string(5407, "Output 7")
            Case 387
                retStr = MLString.ml_string(5408, "Output 8")
            Case 388
                retStr = MLString.ml_string(5409, "Output 9")
            Case 389
                retStr = MLString.ml_string(5410, "Output 10")
            Case 390
                retStr = MLString.ml_string(5411, "Output 11")
            Case 391
                retStr = MLString.ml_string(5412, "Output 12")
            Case 392
                retStr = MLString.ml_string(5413, "Output 13")
            Case 393
                retStr = MLString.ml_string(5414, "Output 14")
            Case 394
                retStr = MLString.ml_string(5415, "Output 15")
            Case 395
                retStr = MLString.ml_string(5416, "Output 16")
            Case 396
                retStr = MLString.ml_string(5417, "Output 17")
            Case 397
                retStr = MLString.ml_string(5418, "Output 18")
            Case 398
                retStr = MLString.ml_string(5419, "Output 19")
            Case 399
                retStr = MLString.ml_string(5420, "Output 20")
            Case 400
                retStr = MLString.ml_string(5421, "Output 21")
            Case 401
                retStr = MLString.ml_string(5422, "Output 22")
            Case 402
                retStr = MLString.ml_string(5423, "Output 23")
            Case 403
                retStr = MLString.ml_string(5424, "Output 24")
            ' ID 404 passes 5425. The synchronisation labels at 405 to 409 end the long
            ' 5021-offset run: 409 + 5021 = 5430.
            Case 404
                retStr = MLString.ml_string(5425, "CEM Hardware Mismatch")
            Case 405
                retStr = MLString.ml_string(5426, "Dead Bus Close Requested")
            Case 406
                retStr = MLString.ml_string(5427, "Sync Active")
            Case 407
                retStr = MLString.ml_string(5428, "Gen Breaker Sync Fail")
            Case 408
                retStr = MLString.ml_string(5429, "Auto Sync Enabled")
            Case 409
                retStr = MLString.ml_string(5430, "Sync Failed Alarm")
            ' Raise and Lower pass the low keys 107 and 82. That drops the offset by two, so ID
            ' 412 passes 412 + 5019 = 5431.
            Case 410
                retStr = MLString.ml_string(107, "Raise")
            Case 411
                retStr = MLString.ml_string(82, "Lower")
            ' Bus and generator state labels run from 412 to 421 on offset 5019. Generator Breaker
            ' Fail To Close at ID 421 passes 5440.
            Case 412
                retStr = MLString.ml_string(5431, "Bus Dead")
            Case 413
                retStr = MLString.ml_string(5432, "Bus Stable")
            Case 414
                retStr = MLString.ml_string(5433, "Bus Failed")
            Case 415
                retStr = MLString.ml_string(5434, "Gen Dead")
            Case 416
                retStr = MLString.ml_string(5435, "Gen Stable")
            Case 417
                retStr = MLString.ml_string(5436, "Gen Failed")
            Case 418
                retStr = MLString.ml_string(5437, "Gen Breaker Open Command")
            Case 419
                retStr = MLString.ml_string(5438, "Gen Breaker Close Command")
            Case 420
                retStr = MLString.ml_string(5439, "Gen Breaker Fail To Open")
            Case 421
                retStr = MLString.ml_string(5440, "Gen Breaker Fail To Close")
            ' Low keys (4933, 4934, 4932) alternate with run keys in IDs 422 to 426. Each low key
            ' lowers the offset by one: ID 423 passes 423 + 5018 = 5441, ID 425 passes 425 + 5017
            ' = 5442, and ID 427 passes 427 + 5016 = 5443.
            Case 422
                retStr = MLString.ml_string(4933, "PLL Sync Selected")
            Case 423
                retStr = MLString.ml_string(5441, "Gov Contact Type Proportional")
            Case 424
                retStr = MLString.ml_string(4934, "Open Gen Breaker Request")
            Case 425
                retStr = MLString.ml_string(5442, "Close Gen Breaker Request")
            Case 426
                retStr = MLString.ml_string(4932, "Gen Breaker Status")
            Case 427
                retStr = MLString.ml_string(5443, "Network Load Share Disable")
            Case 428
                retStr = MLString.ml_string(5444, "No Network Load Share Data Received")
            Case 429
                retStr = MLString.ml_string(5445, "Unknown Load Share Protocol Version")
            ' Network Load Share Disable LS Unit k is ID 429 + k for units 1 to 16, so unit 16 is
            ' ID 445. The keys are ID + 5016, starting at 430 + 5016 = 5446.
            Case 430
                retStr = MLString.ml_string(5446, "Network Load Share Disable LS Unit 1")
            Case 431
                retStr = MLString.ml_string(5447, "Network Load Share Disable LS Unit 2")
            Case 432
                retStr = MLString.ml_string(5448, "Network Load Share Disable LS Unit 3")
            Case 433
                retStr = MLString.ml_string(5449, "Network Load Share Disable LS Unit 4")
            Case 434
                retStr = MLString.ml_string(5450, "Network Load Share Disable LS Unit 5")
            Case 435
                retStr = MLString.ml_string(5451, "Network Load Share Disable LS Unit 6")
            Case 436
                retStr = MLString.ml_string(5452, "Network Load Share Disable LS Unit 7")
            Case 437
                retStr = MLString.ml_string(5453, "Network Load Share Disable LS Unit 8")
            Case 438
                retStr = MLString.ml_string(5454, "Network Load Share Disable LS Unit 9")
            Case 439
                retStr = MLString.ml_string(5455, "Network Load Share Disable LS Unit 10")
            Case 440
                retStr = MLString.ml_string(5456, "Network Load Share Disable LS Unit 11")
            Case 441
                retStr = MLString.ml_string(5457, "Network Load Share Disable LS Unit 12")
            Case 442
                retStr = MLString.ml_string(5458, "Network Load Share Disable LS Unit 13")
            Case 443
                retStr = MLString.ml_string(5459, "Network Load Share Disable LS Unit 14")
            Case 444
                retStr = MLString.ml_string(5460, "Network Load Share Disable LS Unit 15")
            Case 445
                retStr = MLString.ml_string(5461, "Network Load Share Disable LS Unit 16")
            ' Network Load Share Receiving ID k is ID 445 + k for k from 1 to 16. Receiving ID 1
            ' is 446, which passes 5462, and ID 16 is 461 (5477).
            Case 446
                retStr = MLString.ml_string(5462, "Network Load Share Receiving ID 1")
            Case 447
                retStr = MLString.ml_string(5463, "Network Load Share Receiving ID 2")
            Case 448
                retStr = MLString.ml_string(5464, "Network Load Share Receiving ID 3")
            Case 449
                retStr = MLString.ml_string(5465, "Network Load Share Receiving ID 4")
            Case 450
                retStr = MLString.ml_string(5466, "Network Load Share Receiving ID 5")
            Case 451
                retStr = MLString.ml_string(5467, "Network Load Share Receiving ID 6")
            Case 452
                retStr = MLString.ml_string(5468, "Network Load Share Receiving ID 7")
            Case 453
                retStr = MLString.ml_string(5469, "Network Load Share Receiving ID 8")
            Case 454
                retStr = MLString.ml_string(5470, "Network Load Share Receiving ID 9")
            Case 455
                retStr = MLString.ml_string(5471, "Network Load Share Receiving ID 10")
            Case 456
                retStr = MLString.ml_string(5472, "Network Load Share Receiving ID 11")
            Case 457
                retStr = MLString.ml_string(5473, "Network Load Share Receiving ID 12")
            Case 458
                retStr = MLString.ml_string(5474, "Network Load Share Receiving ID 13")
            Case 459
                retStr = MLString.ml_string(5475, "Network Load Share Receiving ID 14")
            Case 460
                retStr = MLString.ml_string(5476, "Network Load Share Receiving ID 15")
            Case 461
                retStr = MLString.ml_string(5477, "Network Load Share Receiving ID 16")
            ' IDs 462 to 466 carry the load-share mismatch, missing-ID and status 1 to 3 labels,
            ' still on ID + 5016. Status 3 at 466 passes 5482.
            Case 462
                retStr = MLString.ml_string(5478, "Network Load Share Config Mismatch")
            Case 463
                retStr = MLString.ml_string(5479, "Network Load Share ID Missing")
            Case 464
                retStr = MLString.ml_string(5480, "Network Load Share Status 1")
            Case 465
                retStr = MLString.ml_string(5481, "Network Load Share Status 2")
            Case 466
                retStr = MLString.ml_string(5482, "Network Load Share Status 3")
            ' IDs 467 to 471 switch to keys 7051 to 7055, so they cannot be checked by the 5016
            ' offset. That offset returns at ID 472, which passes 472 + 5016 = 5488.
            Case 467
                retStr = MLString.ml_string(7051, "Network Load Share Status 4 11")
            Case 468
                retStr = MLString.ml_string(7052, "Network Load Share Output 1 12")
            Case 469
                retStr = MLString.ml_string(7053, "Network Load Share Output 2")
            Case 470
                retStr = MLString.ml_string(7054, "Network Load Share Output 3 14")
            Case 471
                retStr = MLString.ml_string(7055, "Network Load Share Output 4 15")
            Case 472
                retStr = MLString.ml_string(5488, "Transient Boost Active")
            ' IDs 473 to 475 are one of several var/PF mode label sets. Others sit at 854 to 856,
            ' 953 to 955, 1052 to 1054 and 2137 to 2139, and each set passes different keys or
            ' literals. The ID the caller chooses decides which wording it gets.
            Case 473
                retStr = MLString.ml_string(5489, "VAR_PF_MODE_OFF")
            Case 474
                retStr = MLString.ml_string(5490, "VAR_PF_MODE_VAR")
            Case 475
                retStr = MLString.ml_string(5491, "VAR_PF_MODE_PF")
            Case 476
                retStr = MLString.ml_string(5492, "Shutdown")
            Case 477
                retStr = MLString.ml_string(5493, "UnderfrequencyVHz_Disable")
            ' ConfigElement literals: element n gets OUTPUT at 478 + 3(n − 1), ALARM one above and
            ' INPUT two above. There are twenty-four literals. They occupy exactly as many
            ' positions as the run skips, so ID 502 passes 502 + 5016 = 5518 with the offset
            ' unchanged.
            Case 478
                retStr = "ConfigElement1 OUTPUT"
            Case 479
                retStr = "ConfigElement1 ALARM"
            Case 480
                retStr = "ConfigElement1 INPUT"
            Case 481
                retStr = "ConfigElement2 OUTPUT"
            Case 482
                retStr = "ConfigElement2 ALARM"
            Case 483
                retStr = "ConfigElement2 INPUT"
            Case 484
                retStr = "ConfigElement3 OUTPUT"
            Case 485
                retStr = "ConfigElement3 ALARM"
            Case 486
                retStr = "ConfigElement3 INPUT"
            Case 487
                retStr = "ConfigElement4 OUTPUT"
            Case 488
                retStr = "ConfigElement4 ALARM"
            Case 489
                retStr = "ConfigElement4 INPUT"
            ' Worked example: element 5 OUTPUT is 478 + 12 = 490, ALARM is 491 and INPUT is 492.
            Case 490
                retStr = "ConfigElement5 OUTPUT"
            Case 491
                retStr = "ConfigElement5 ALARM"
            Case 492
                retStr = "ConfigElement5 INPUT"
            Case 493
                retStr = "ConfigElement6 OUTPUT"
            Case 494
                retStr = "ConfigElement6 ALARM"
            Case 495
                retStr = "ConfigElement6 INPUT"
            Case 496
                retStr = "ConfigElement7 OUTPUT"
            Case 497
                retStr = "ConfigElement7 ALARM"
            Case 498
                retStr = "ConfigElement7 INPUT"
            Case 499
                retStr = "ConfigElement8 OUTPUT"
            Case 500
                retStr = "ConfigElement8 ALARM"
            Case 501
                retStr = "ConfigElement8 INPUT"
            ' IDs 502 to 508 resume ml_string calls on ID + 5016. They cover the two shutdown
            ' flags, Threshold #1 to #4 at 504 to 507, and Curve Display.
            Case 502
                retStr = MLString.ml_string(5518, "Hardware Shutdown")
            Case 503
                retStr = MLString.ml_string(5519, "Global Disable")
            ' Threshold #k at 503 + k and Threshold k at 510 + k (511 to 514) are two spellings
            ' with different keys. A caller gets whichever form its ID selects.
            Case 504
                retStr = MLString.ml_string(5520, "Threshold #1")
            Case 505
                retStr = MLString.ml_string(5521, "Threshold #2")
            Case 506
                retStr = MLString.ml_string(5522, "Threshold #3")
            Case 507
                retStr = MLString.ml_string(5523, "Threshold #4")
            Case 508
                retStr = MLString.ml_string(5524, "Curve Display")
            ' Primary and Secondary pass the low keys 200 and 192, lowering the offset to 5014. ID
            ' 511 then passes 511 + 5014 = 5525.
            Case 509
                retStr = MLString.ml_string(200, "Primary")
            Case 510
                retStr = MLString.ml_string(192, "Secondary")
            ' The unnumbered Threshold k labels at 511 to 514 pass keys 5525 to 5528.
            Case 511
                retStr = MLString.ml_string(5525, "Threshold 1")
            Case 512
                retStr = MLString.ml_string(5526, "Threshold 2")
            Case 513
                retStr = MLString.ml_string(5527, "Threshold 3")
            Case 514
                retStr = MLString.ml_string(5528, "Threshold 4")
            ' The three Pre-position labels pass descending keys: key = 631 − ID, so 515 → 116 and
            ' 517 → 114. After them the offset is 5011, and ID 518 passes 5529.
            Case 515
                retStr = MLString.ml_string(116, "Pre-position 1")
            Case 516
                retStr = MLString.ml_string(115, "Pre-position 2")
            Case 517
                retStr = MLString.ml_string(114, "Pre-position 3")
            ' IDs 518 to 531 hold PSS and setting section headers on ID + 5011. Phase Comp - Time
            ' Constants at ID 531 passes 5542.
            Case 518
                retStr = MLString.ml_string(5529, "Supervisory Function")
            Case 519
                retStr = MLString.ml_string(5530, "Software Switch (SSW) Settings")
            Case 520
                retStr = MLString.ml_string(5531, "PSS Model Info..")
            Case 521
                retStr = MLString.ml_string(5532, "PSS Output Limiting")
            Case 522
                retStr = MLString.ml_string(5533, "Stabilizer Gain")
            Case 523
                retStr = MLString.ml_string(5534, "Terminal Voltage Limiter")
            Case 524
                retStr = MLString.ml_string(5535, "Logic Limiter Washout Filter")
            Case 525
                retStr = MLString.ml_string(5536, "Logic Output Limiter")
            Case 526
                retStr = MLString.ml_string(5537, "Low-Pass/Ramp Tracking")
            Case 527
                retStr = MLString.ml_string(5538, "High-Pass Filtering/Integration")
            Case 528
                retStr = MLString.ml_string(5539, "Torsional Filters")
            Case 529
                retStr = MLString.ml_string(5540, "Rotor Freq Calculation")
            Case 530
                retStr = MLString.ml_string(5541, "Power Input")
            Case 531
                retStr = MLString.ml_string(5542, "Phase Comp - Time Constants")
            ' IDs 532 to 538 label the start-up and fault-boost settings on ID + 5011. Clearing
            ' Voltage Delay at ID 538 passes 5549.
            Case 532
                retStr = MLString.ml_string(5543, "PWM Startup Duty Cycle")
            Case 533
                retStr = MLString.ml_string(5544, "Fault Voltage Threshold")
            Case 534
                retStr = MLString.ml_string(5545, "Fault Current Threshold")
            Case 535
                retStr = MLString.ml_string(5546, "Minimum Fault Duration")
            Case 536
                retStr = MLString.ml_string(5547, "Voltage Setpoint Boosting Level")
            Case 537
                retStr = MLString.ml_string(5548, "Clearing Voltage Threshold")
            Case 538
                retStr = MLString.ml_string(5549, "Clearing Voltage Delay")
            ' var and PF pass the low keys 110 and 109, lowering the offset to 5009. ID 541 passes
            ' 5550, through ID 544 at 5553.
            Case 539
                retStr = MLString.ml_string(110, "var")
            Case 540
                retStr = MLString.ml_string(109, "PF")
            Case 541
                retStr = MLString.ml_string(5550, "Gen Freq > Bus Freq")
            Case 542
                retStr = MLString.ml_string(5551, "Access Timeout")
            Case 543
                retStr = MLString.ml_string(5552, "Login Failure")
            Case 544
                retStr = MLString.ml_string(5553, "Telnet Enable (testmode only)")
            ' AVR passes key 112, so ID 546 passes 546 + 5008 = 5554. Auto Tuning (ID 547) then
            ' passes 4950, and AutoTune (ID 548) passes 548 + 5007 = 5555.
            Case 545
                retStr = MLString.ml_string(112, "AVR")
            Case 546
                retStr = MLString.ml_string(5554, "PID Pre-Settings")
            ' IDs 547 and 548 are two near-identical labels with different keys. The run after
            ' them continues on offset 5007 through ID 580 (5587).
            Case 547
                retStr = MLString.ml_string(4950, "Auto Tuning")
            Case 548
                retStr = MLString.ml_string(5555, "AutoTune")
            Case 549
                retStr = MLString.ml_string(5556, "Internal Tracking")
            Case 550
                retStr = MLString.ml_string(5557, "Input Type")
            Case 551
                retStr = MLString.ml_string(5558, "Input Function")
            Case 552
                retStr = MLString.ml_string(5559, "Summing Type")
            Case 553
                retStr = MLString.ml_string(5560, "Auxiliary Gain Settings")
            Case 554
                retStr = MLString.ml_string(5561, "Automatic Voltage Regulator (AVR)")
            Case 555
                retStr = MLString.ml_string(5562, "Field Current Regulator (FCR)")
            ' Configurable Element #k is ID 555 + k, for k from 1 to 8. Elements 1 to 8 therefore
            ' take IDs 556 to 563 and keys 5563 to 5570.
            Case 556
                retStr = MLString.ml_string(5563, "Configurable Element #1")
            Case 557
                retStr = MLString.ml_string(5564, "Configurable Element #2")
            Case 558
                retStr = MLString.ml_string(5565, "Configurable Element #3")
            Case 559
                retStr = MLString.ml_string(5566, "Configurable Element #4")
            Case 560
                retStr = MLString.ml_string(5567, "Configurable Element #5")
            Case 561
                retStr = MLString.ml_string(5568, "Configurable Element #6")
            Case 562
                retStr = MLString.ml_string(5569, "Configurable Element #7")
            Case 563
                retStr = MLString.ml_string(5570, "Configurable Element #8")
            ' Input #k is ID 563 + k, so Input #8 is 571 and passes 5578. These hash-numbered
            ' inputs are separate IDs from the plain Input k labels at 32 to 39.
            Case 564
                retStr = MLString.ml_string(5571, "Input #1")
            Case 565
                retStr = MLString.ml_string(5572, "Input #2")
            Case 566
                retStr = MLString.ml_string(5573, "Input #3")
            Case 567
                retStr = MLString.ml_string(5574, "Input #4")
            Case 568
                retStr = MLString.ml_string(5575, "Input #5")
            Case 569
                retStr = MLString.ml_string(5576, "Input #6")
            Case 570
                retStr = MLString.ml_string(5577, "Input #7")
            Case 571
                retStr = MLString.ml_string(5578, "Input #8")
            ' IDs 572 to 577 label the data-log setup fields: pre-trigger, post-trigger points and
            ' duration, total duration, and log parameters.
            Case 572
                retStr = MLString.ml_string(5579, "Setup")
            Case 573
                retStr = MLString.ml_string(5580, "Pre-Trigger Duration (s)")
            Case 574
                retStr = MLString.ml_string(5581, "Post-Trigger Points")
            Case 575
                retStr = MLString.ml_string(5582, "Post-Trigger Duration (s)")
            Case 576
                retStr = MLString.ml_string(5583, "Total Duration (s)")
            Case 577
                retStr = MLString.ml_string(5584, "Log Parameters")
            ' IDs 578 to 649 name loggable signals, largely in alphabetical order. Exceptions
            ' exist, such as Internal State at 612 between the OEL and Position entries. Inserting
            ' a signal in alphabetical position would renumber every later ID, so new entries go
            ' after the last case instead.
            Case 578
                retStr = MLString.ml_string(5585, "Auxiliary Voltage Input")
            Case 579
                retStr = MLString.ml_string(5586, "AVR Output")
            Case 580
                retStr = MLString.ml_string(5587, "AVR PID Error Signal Input")
            ' Bus Frequency passes 4935. The offset drops to 5006, so Bus Voltage at ID 582 passes
            ' 5588.
            Case 581
                retStr = MLString.ml_string(4935, "Bus Frequency (Hz)")
            Case 582
                retStr = MLString.ml_string(5588, "Bus Voltage")
            Case 583
                retStr = MLString.ml_string(5589, "Comp. Frequency Deviation (pu*1000)")
            Case 584
                retStr = MLString.ml_string(5590, "Control Output")
            Case 585
                retStr = MLString.ml_string(5591, "Cross Current Input")
            Case 586
                retStr = MLString.ml_string(5592, "Droop")
            Case 587
                retStr = MLString.ml_string(5593, "FCR Error")
            Case 588
                retStr = MLString.ml_string(5594, "FCR Output")
            Case 589
                retStr = MLString.ml_string(5595, "FCR State")
            ' Field Current and Field Voltage pass keys 154 and 155. ID 592 then passes 592 + 5004
            ' = 5596.
            Case 590
                retStr = MLString.ml_string(154, "Field Current")
            Case 591
                retStr = MLString.ml_string(155, "Field Voltage")
            Case 592
                retStr = MLString.ml_string(5596, "Frequency Response")
            Case 593
                retStr = MLString.ml_string(5597, "Generator Apparent Power")
            Case 594
                retStr = MLString.ml_string(5598, "Generator Average Current")
            Case 595
                retStr = MLString.ml_string(5599, "Generator Average Voltage")
            Case 596
                retStr = MLString.ml_string(5600, "Generator Current Ia")
            Case 597
                retStr = MLString.ml_string(5601, "Generator Current Ib")
            Case 598
                retStr = MLString.ml_string(5602, "Generator Current Ic")
            Case 599
                retStr = MLString.ml_string(5603, "Generator Frequency (Hz)")
            Case 600
                retStr = MLString.ml_string(5604, "Generator Power Factor")
            Case 601
                retStr = MLString.ml_string(5605, "Generator Reactive Power")
            Case 602
                retStr = MLString.ml_string(5606, "Generator Real Power")
            Case 603
                retStr = MLString.ml_string(5607, "Generator Voltage Vab")
            Case 604
                retStr = MLString.ml_string(5608, "Generator Voltage Vbc")
            Case 605
                retStr = MLString.ml_string(5609, "Generator Voltage Vca")
            ' The sequence-quantity signals sit in pairs: negative sequence current and voltage at
            ' 606/607, and positive sequence current and voltage at 614/615. Keys follow ID +
            ' 5004.
            Case 606
                retStr = MLString.ml_string(5610, "Negative Sequence Current")
            Case 607
                retStr = MLString.ml_string(5611, "Negative Sequence Voltage")
            Case 608
                retStr = MLString.ml_string(5612, "Null Balanced Level")
            Case 609
                retStr = MLString.ml_string(5613, "OEL Controller Output")
            Case 610
                retStr = MLString.ml_string(5614, "OEL Ref")
            Case 611
                retStr = MLString.ml_string(5615, "OEL State")
            ' Internal State passes 5616 = 612 + 5004. It sits among the OEL and Position labels,
            ' which is why this stretch is not strictly alphabetical.
            Case 612
                retStr = MLString.ml_string(5616, "Internal State")
            Case 613
                retStr = MLString.ml_string(5617, "Position Indication (%)")
            Case 614
                retStr = MLString.ml_string(5618, "Positive Sequence Current")
            Case 615
                retStr = MLString.ml_string(5619, "Positive Sequence Voltage")
            Case 616
                retStr = MLString.ml_string(5620, "PSS Electrical Power")
            Case 617
                retStr = MLString.ml_string(5621, "PSS Filtered Mech. Power")
            Case 618
                retStr = MLString.ml_string(5622, "PSS Final Output")
            Case 619
                retStr = MLString.ml_string(5623, "PSS Lead-Lag #1")
            Case 620
                retStr = MLString.ml_string(5624, "PSS Lead-Lag #2")
            Case 621
                retStr = MLString.ml_string(5625, "PSS Lead-Lag #3")
            Case 622
                retStr = MLString.ml_string(5626, "PSS Lead-Lag #4")
            Case 623
                retStr = MLString.ml_string(5627, "PSS Mechanical Power")
            Case 624
                retStr = MLString.ml_string(5628, "PSS Mechanical Power LP #1")
            Case 625
                retStr = MLString.ml_string(5629, "PSS Mechanical Power LP #2")
            Case 626
                retStr = MLString.ml_string(5630, "PSS Mechanical Power LP #3")
            Case 627
                retStr = MLString.ml_string(5631, "PSS Mechanical Power LP #4")
            Case 628
                retStr = MLString.ml_string(5632, "PSS Post-Limit Output")
            Case 629
                retStr = MLString.ml_string(5633, "PSS Power HP #1")
            Case 630
                retStr = MLString.ml_string(5634, "PSS Pre-Limit Output")
            Case 631
                retStr = MLString.ml_string(5635, "PSS Speed HP #1")
            Case 632
                retStr = MLString.ml_string(5636, "PSS Synthesized Speed")
            Case 633
                retStr = MLString.ml_string(5637, "PSS Terminal Voltage")
            Case 634
                retStr = MLString.ml_string(5638, "PSS Torsional Filter #1")
            Case 635
                retStr = MLString.ml_string(5639, "PSS Torsional Filter #2")
            Case 636
                retStr = MLString.ml_string(5640, "PSS Washed Out Power")
            Case 637
                retStr = MLString.ml_string(5641, "PSS Washed Out Speed")
            Case 638
                retStr = MLString.ml_string(5642, "SCL Controller Output")
            Case 639
                retStr = MLString.ml_string(5643, "Scl PF Ref")
            Case 640
                retStr = MLString.ml_string(5644, "Scl Ref")
            Case 641
                retStr = MLString.ml_string(5645, "Scl State")
            Case 642
                retStr = MLString.ml_string(5646, "Terminal Freq. Deviation (pu*1000)")
            Case 643
                retStr = MLString.ml_string(5647, "Time Response Signal")
            Case 644
                retStr = MLString.ml_string(5648, "UEL Controller Output")
            Case 645
                retStr = MLString.ml_string(5649, "Uel Ref")
            Case 646
                retStr = MLString.ml_string(5650, "Uel State")
            Case 647
                retStr = MLString.ml_string(5651, "var PF Error")
            Case 648
                retStr = MLString.ml_string(5652, "var PF Output")
            Case 649
                retStr = MLString.ml_string(5653, "var PF State")
            ' IDs 650 to 657 are screen section headers on ID + 5004. ID 657 passes 5661.
            Case 650
                retStr = MLString.ml_string(5654, "Alarm States")
            Case 651
                retStr = MLString.ml_string(5655, "Relay Outputs")
            Case 652
                retStr = MLString.ml_string(5656, "Contact Inputs")
            Case 653
                retStr = MLString.ml_string(5657, "Data Log Mode Triggers")
            Case 654
                retStr = MLString.ml_string(5658, "Identification")
            Case 655
                retStr = MLString.ml_string(5659, "System Units")
            Case 656
                retStr = MLString.ml_string(5660, "Settings Display Modes")
            Case 657
                retStr = MLString.ml_string(5661, "* IXSATROPlus® Only")
            ' IDs 658 and 659 pass the low keys 4942 and 111. ID 660 then passes 660 + 5003 =
            ' 5663.
            Case 658
                retStr = MLString.ml_string(4942, "Exciter Field Current Limit")
            Case 659
                retStr = MLString.ml_string(111, "FCR")
            Case 660
                retStr = MLString.ml_string(5663, "Field Overcurrent")
            Case 661
                retStr = MLString.ml_string(5664, "Field Overvoltage")
            Case 662
                retStr = MLString.ml_string(5665, "Summing Point OEL Scaling")
            Case 663
                retStr = MLString.ml_string(5666, "Takeover OEL Scaling")
            Case 664
                retStr = MLString.ml_string(5667, "SCL Scaling")
            Case 665
                retStr = MLString.ml_string(5668, "Droop Compensation")
            Case 666
                retStr = MLString.ml_string(5669, "Line Drop Compensation")
            Case 667
                retStr = MLString.ml_string(5670, "Cross Current Compensation")
            Case 668
                retStr = MLString.ml_string(5671, "Aux Input")
            Case 669
                retStr = MLString.ml_string(5672, "Bus Frequency")
            Case 670
                retStr = MLString.ml_string(5673, "Status")
            ' Alarms passes key 159, lowering the offset to 5002. Device Info at ID 672 passes
            ' 5674.
            Case 671
                retStr = MLString.ml_string(159, "Alarms")
            Case 672
                retStr = MLString.ml_string(5674, "Device Info")
            Case 673
                retStr = MLString.ml_string(5675, "Style Number")
            Case 674
                retStr = MLString.ml_string(5676, "Device ID")
            ' Generator Voltage passes key 156, so the offset becomes 5001. ID 676 passes 5677,
            ' through ID 714 at 5715.
            Case 675
                retStr = MLString.ml_string(156, "Generator Voltage")
            Case 676
                retStr = MLString.ml_string(5677, "Generator Line Current")
            Case 677
                retStr = MLString.ml_string(5678, "Cross Current")
            Case 678
                retStr = MLString.ml_string(5679, "Generator Frequency")
            ' Labels from 679 to 714 name metering groups, settings pages and transformer headers,
            ' all on ID + 5001.
            Case 679
                retStr = MLString.ml_string(5680, "Field")
            Case 680
                retStr = MLString.ml_string(5681, "Power Input Voltage")
            Case 681
                retStr = MLString.ml_string(5682, "Control")
            Case 682
                retStr = MLString.ml_string(5683, "Power")
            Case 683
                retStr = MLString.ml_string(5684, "Power Factor")
            Case 684
                retStr = MLString.ml_string(5685, "Watt Hours")
            Case 685
                retStr = MLString.ml_string(5686, "var Hours")
            Case 686
                retStr = MLString.ml_string(5687, "VA Hours")
            Case 687
                retStr = MLString.ml_string(5688, "Edit")
            Case 688
                retStr = MLString.ml_string(5689, "Summary")
            Case 689
                retStr = MLString.ml_string(5690, "Synchronization")
            Case 690
                retStr = MLString.ml_string(5691, "System Status")
            Case 691
                retStr = MLString.ml_string(5692, "Tracking")
            Case 692
                retStr = MLString.ml_string(5693, "Ethernet Settings")
            Case 693
                retStr = MLString.ml_string(5694, "OEL Configuration")
            Case 694
                retStr = MLString.ml_string(5695, "OEL Voltage Dependency")
            Case 695
                retStr = MLString.ml_string(5696, "OEL Shutdown")
            Case 696
                retStr = MLString.ml_string(5697, "Output #1")
            Case 697
                retStr = MLString.ml_string(5698, "Output #2")
            Case 698
                retStr = MLString.ml_string(5699, "Setting Group Logic")
            Case 699
                retStr = MLString.ml_string(5700, "Power Level")
            Case 700
                retStr = MLString.ml_string(5701, "PSS Control")
            Case 701
                retStr = MLString.ml_string(5702, "NS")
            ' IDs 702 to 713 are rated-data and sensing headers. Their keys are 5703 to 5714.
            Case 702
                retStr = MLString.ml_string(5703, "Generator Rated Data")
            Case 703
                retStr = MLString.ml_string(5704, "Field Rated Data")
            Case 704
                retStr = MLString.ml_string(5705, "Bridge Output")
            Case 705
                retStr = MLString.ml_string(5706, "Bus Rated Data")
            Case 706
                retStr = MLString.ml_string(5707, "Operating Power Input")
            Case 707
                retStr = MLString.ml_string(5708, "Stator Current Limiter")
            Case 708
                retStr = MLString.ml_string(5709, "SCL Shutdown")
            Case 709
                retStr = MLString.ml_string(5710, "Generator PT")
            Case 710
                retStr = MLString.ml_string(5711, "Generator CT")
            Case 711
                retStr = MLString.ml_string(5712, "Bus PT")
            Case 712
                retStr = MLString.ml_string(5713, "Sensing Configuration")
            Case 713
                retStr = MLString.ml_string(5714, "Setpoint Configuration")
            Case 714
                retStr = MLString.ml_string(5715, "Mode")
            ' Pickup passes key 206. Soft Start at ID 716 then passes 716 + 5000 = 5716, where the
            ' key equals the ID plus exactly 5000.
            Case 715
                retStr = MLString.ml_string(206, "Pickup")
            Case 716
                retStr = MLString.ml_string(5716, "Soft Start")
            ' Off-Line and On-Line pass keys 199 and 193. The offset drops to 4998, so ID 719
            ' passes 5717.
            Case 717
                retStr = MLString.ml_string(199, "Off-Line")
            Case 718
                retStr = MLString.ml_string(193, "On-Line")
            ' IDs 719 to 725 label the boosting, UEL and V/Hz limiter pages.
            Case 719
                retStr = MLString.ml_string(5717, "Discontinuous Transient Excitation Boosting")
            Case 720
                retStr = MLString.ml_string(5718, "UEL Configuration")
            Case 721
                retStr = MLString.ml_string(5719, "UEL Voltage Dependency")
            Case 722
                retStr = MLString.ml_string(5720, "UEL Shutdown")
            Case 723
                retStr = MLString.ml_string(5721, "Limiter Mode")
            Case 724
                retStr = MLString.ml_string(5722, "Underfrequency Limiter")
            Case 725
                retStr = MLString.ml_string(5723, "Volts/Hz Limiter")
            ' User Programmable Alarm #k is ID 725 + k with key = ID + 4998. Alarm #16 is ID 741
            ' and passes 5739. This is the second numbering of the same alarms, after IDs 45 to
            ' 60.
            Case 726
                retStr = MLString.ml_string(5724, "User Programmable Alarm #1")
            Case 727
                retStr = MLString.ml_string(5725, "User Programmable Alarm #2")
            Case 728
                retStr = MLString.ml_string(5726, "User Programmable Alarm #3")
            Case 729
                retStr = MLString.ml_string(5727, "User Programmable Alarm #4")
            Case 730
                retStr = MLString.ml_string(5728, "User Programmable Alarm #5")
            Case 731
                retStr = MLString.ml_string(5729, "User Programmable Alarm #6")
            Case 732
                retStr = MLString.ml_string(5730, "User Programmable Alarm #7")
            Case 733
                retStr = MLString.ml_string(5731, "User Programmable Alarm #8")
            Case 734
                retStr = MLString.ml_string(5732, "User Programmable Alarm #9")
            Case 735
                retStr = MLString.ml_string(5733, "User Programmable Alarm #10")
            Case 736
                retStr = MLString.ml_string(5734, "User Programmable Alarm #11")
            Case 737
                retStr = MLString.ml_string(5735, "User Programmable Alarm #12")
            Case 738
                retStr = MLString.ml_string(5736, "User Programmable Alarm #13")
            Case 739
                retStr = MLString.ml_string(5737, "User Programmable Alarm #14")
            Case 740
                retStr = MLString.ml_string(5738, "User Programmable Alarm #15")
            Case 741
                retStr = MLString.ml_string(5739, "User Programmable Alarm #16")
            ' IDs 742 to 745 are var/PF control settings. The comma-joined lists start at 746.
            Case 742
                retStr = MLString.ml_string(5740, "Fine Voltage Adjustment Band")
            Case 743
                retStr = MLString.ml_string(5741, "PF Active Power Level")
            Case 744
                retStr = MLString.ml_string(5742, "Reactive Power Control (var)")
            Case 745
                retStr = MLString.ml_string(5743, "Power Factor Control (PF)")
            ' From here some texts are comma-joined lists. The list is returned as one string, and
            ' this method does no splitting. A caller that needs separate items must split on the
            ' commas itself.
            Case 746
                retStr = MLString.ml_string(5744, "Magnitude,Angle")
            Case 747
                retStr = MLString.ml_string(5745, "Vaux,Iaux")
            Case 748
                retStr = MLString.ml_string(5746, "Frequency")
            Case 749
                retStr = MLString.ml_string(5747, "VAB,VBC,VCA,Vavg")
            Case 750
                retStr = MLString.ml_string(5748, "Icc")
            ' The list at ID 751 has six items: phase currents, average, and the two sequence
            ' currents. ID 752 is the matching voltage list.
            Case 751
                retStr = MLString.ml_string(5749, "IA,IB,IC,Iavg,Pos. Seq. Current,Neg. Seq. Current")
            Case 752
                retStr = MLString.ml_string(5750, "VAB,VBC,VCA,Vavg,Pos. Seq. Voltage,Neg. Seq. Voltage")
            Case 753
                retStr = MLString.ml_string(5751, "Vfd,Ifd,EDM Ripple")
            Case 754
                retStr = MLString.ml_string(5752, "Real,Apparent,Reactive")
            Case 755
                retStr = MLString.ml_string(5753, "VAh")
            Case 756
                retStr = MLString.ml_string(5754, "Positive varh,Negative varh")
            Case 757
                retStr = MLString.ml_string(5755, "Positive Wh,Negative Wh")
            Case 758
                retStr = MLString.ml_string(5756, "V")
            Case 759
                retStr = MLString.ml_string(5757, "pu")
            ' ID 760 passes the low key 4936 for an eight-item list. That moves the offset to
            ' 4997, so ID 761 passes 761 + 4997 = 5758.
            Case 760
                retStr = MLString.ml_string(4936, "Active Status,Pos. Seq. Voltage,Pos. Seq. Current,Neg. Seq. Voltage,Neg. Seq. Current,Term. Freq. Dev.,Comp. Freq. Dev.,PSS Output (pu)")
            ' This twenty-five-item list combines generator, power, energy and bus quantities in
            ' one string under one key.
            Case 761
                retStr = MLString.ml_string(5758, "VAB,VBC,VCA,Vavg,IA,IB,IC,Iavg,VI,Icc,Frequency,Real Power,Apparent Power,Reactive Power,PF,Positive Wh,Negative Wh,Positive varh,Negative varh,VAh,Bus VAB,Bus VBC,Bus VCA,Bus Vavg,Bus Frequency")
            ' The list at ID 762 is later repeated at ID 2210 with External Track Status added
            ' before Null Balance Status. The shorter list at 764 is likewise extended at 2211.
            ' Each ID returns its own version.
            Case 762
                retStr = MLString.ml_string(5759, "Vfd,Ifd,EDM Ripple,Power Input Voltage,Control Output,PSS Active Status,Pos. Seq. Voltage,Pos. Seq. Current,Neg. Seq. Voltage,Neg. Seq. Current,Term. Freq. Dev.,Comp. Freq. Dev.,PSS Output (pu),Slip Frequency,Slip Angle,Voltage Difference,Vaux,Iaux,Tracking Error,Internal Track Status,Null Balance Status")
            Case 763
                retStr = MLString.ml_string(5760, "Slip Frequency,Slip Angle,Voltage Difference")
            Case 764
                retStr = MLString.ml_string(5761, "Tracking Error,Internal Track Status,Null Balance Status")
            ' IDs 765 to 810 follow a header-then-items layout. For example, GV Primary at 765 is
            ' followed by the voltage items, GC Primary at 772 by the current items, and so on for
            ' CC, Power, PF, Energy, BV, Field, PSS and Synchronization.
            Case 765
                retStr = MLString.ml_string(5762, "GV Primary")
            Case 766
                retStr = MLString.ml_string(5763, "VAB")
            Case 767
                retStr = MLString.ml_string(5764, "VBC")
            Case 768
                retStr = MLString.ml_string(5765, "VCA")
            Case 769
                retStr = MLString.ml_string(5766, "Vavg")
            Case 770
                retStr = MLString.ml_string(5767, "Positive Sequence")
            Case 771
                retStr = MLString.ml_string(5768, "Negative Sequence")
            ' GC Primary passes 5769 = 772 + 4997. IA to Iavg fill 773 to 776.
            Case 772
                retStr = MLString.ml_string(5769, "GC Primary")
            Case 773
                retStr = MLString.ml_string(5770, "IA")
            Case 774
                retStr = MLString.ml_string(5771, "IB")
            Case 775
                retStr = MLString.ml_string(5772, "IC")
            Case 776
                retStr = MLString.ml_string(5773, "Iavg")
            Case 777
                retStr = MLString.ml_string(5774, "CC Primary")
            Case 778
                retStr = MLString.ml_string(5775, "Power Primary")
            Case 779
                retStr = MLString.ml_string(5776, "Total Watts")
            Case 780
                retStr = MLString.ml_string(5777, "Total vars")
            Case 781
                retStr = MLString.ml_string(5778, "Total VA")
            Case 782
                retStr = MLString.ml_string(5779, "PF Primary")
            Case 783
                retStr = MLString.ml_string(5780, "Total PF")
            ' Energy Primary passes 4938, lowering the offset to 4996. The energy totals at 785 to
            ' 789 pass 5781 to 5785.
            Case 784
                retStr = MLString.ml_string(4938, "Energy Primary")
            Case 785
                retStr = MLString.ml_string(5781, "Positive Watt Hour Total")
            Case 786
                retStr = MLString.ml_string(5782, "Negative Watt Hour Total")
            Case 787
                retStr = MLString.ml_string(5783, "Postive var Hour Total")
            Case 788
                retStr = MLString.ml_string(5784, "Negative var Hour Total")
            Case 789
                retStr = MLString.ml_string(5785, "VA Hour Total")
            Case 790
                retStr = MLString.ml_string(5786, "BV Primary")
            ' Field Primary passes 4937. Vfd at ID 792 then passes 792 + 4995 = 5787.
            Case 791
                retStr = MLString.ml_string(4937, "Field Primary")
            Case 792
                retStr = MLString.ml_string(5787, "Vfd")
            Case 793
                retStr = MLString.ml_string(5788, "Ifd")
            Case 794
                retStr = MLString.ml_string(5789, "EDM")
            Case 795
                retStr = MLString.ml_string(5790, "Control Out")
            Case 796
                retStr = MLString.ml_string(5791, "PSS Primary")
            Case 797
                retStr = MLString.ml_string(5792, "Active Status")
            Case 798
                retStr = MLString.ml_string(5793, "Term. Frequency")
            Case 799
                retStr = MLString.ml_string(5794, "Comp. Frequency")
            Case 800
                retStr = MLString.ml_string(5795, "PSS Output")
            ' Synchronization Primary at 801 heads the slip and tracking items that run to 809,
            ' all on ID + 4995.
            Case 801
                retStr = MLString.ml_string(5796, "Synchronization Primary")
            Case 802
                retStr = MLString.ml_string(5797, "Slip Angle")
            Case 803
                retStr = MLString.ml_string(5798, "Slip Frequency")
            Case 804
                retStr = MLString.ml_string(5799, "Voltage Difference")
            Case 805
                retStr = MLString.ml_string(5800, "Vaux")
            Case 806
                retStr = MLString.ml_string(5801, "Iaux")
            Case 807
                retStr = MLString.ml_string(5802, "Tracking Error")
            Case 808
                retStr = MLString.ml_string(5803, "Internal Track Status")
            Case 809
                retStr = MLString.ml_string(5804, "External Track Status")
            ' Null Balance Status passes key 105. Real Time Clock at ID 811 passes 811 + 4994 =
            ' 5805.
            Case 810
                retStr = MLString.ml_string(105, "Null Balance Status")
            Case 811
                retStr = MLString.ml_string(5805, "Real Time Clock")
            Case 812
                retStr = MLString.ml_string(5806, "Time")
            Case 813
                retStr = MLString.ml_string(5807, "Date")
            ' IDs 814 to 819 are start/stop and extra input labels. Inputs 11 to 14 sit at 805 +
            ' n.
            Case 814
                retStr = MLString.ml_string(5808, "Start Input")
            Case 815
                retStr = MLString.ml_string(5809, "Stop Input")
            Case 816
                retStr = MLString.ml_string(5810, "Input 11")
            Case 817
                retStr = MLString.ml_string(5811, "Input 12")
            Case 818
                retStr = MLString.ml_string(5812, "Input 13")
            Case 819
                retStr = MLString.ml_string(5813, "Input 14")
            Case 820
                retStr = MLString.ml_string(5814, "Contact Outputs")
            ' Open and Close pass keys 69 and 67. The offset drops to 4992, so Enable at ID 823
            ' passes 5815.
            Case 821
                retStr = MLString.ml_string(69, "Open")
            Case 822
                retStr = MLString.ml_string(67, "Close")
            Case 823
                retStr = MLString.ml_string(5815, "Enable")
            Case 824
                retStr = MLString.ml_string(5816, "Block")
            Case 825
                retStr = MLString.ml_string(5817, "Disable")
            ' Off passes key 121, so Trip at ID 827 passes 827 + 4991 = 5818. That offset then
            ' runs, with breaks, up to ID 895.
            Case 826
                retStr = MLString.ml_string(121, "Off")
            Case 827
                retStr = MLString.ml_string(5818, "Trip")
            Case 828
                retStr = MLString.ml_string(5819, "Trigger")
            Case 829
                retStr = MLString.ml_string(5820, "User Name")
            ' IDs 830 to 836 label breaker and governor commands. Generator Breaker Open is 830,
            ' which passes 5821.
            Case 830
                retStr = MLString.ml_string(5821, "Generator Breaker Open")
            Case 831
                retStr = MLString.ml_string(5822, "Generator Breaker Close")
            Case 832
                retStr = MLString.ml_string(5823, "Generator Breaker Status")
            Case 833
                retStr = MLString.ml_string(5824, "Open Generator Breaker Request")
            Case 834
                retStr = MLString.ml_string(5825, "Close Generator Breaker Request")
            Case 835
                retStr = MLString.ml_string(5826, "Governor Raise Command")
            Case 836
                retStr = MLString.ml_string(5827, "Governor Lower Command")
            ' ID 837 passes 5828 on the 4991 offset. ID 838 then breaks the run with key 7097.
            Case 837
                retStr = MLString.ml_string(5828, "27 Block")
            ' After this out-of-run key, ID 839 continues with the same offset as before: 839 +
            ' 4991 = 5830.
            Case 838
                retStr = MLString.ml_string(7097, "Underfrequency VHz Disable")
            Case 839
                retStr = MLString.ml_string(5830, "OEL Online Enable")
            Case 840
                retStr = MLString.ml_string(5831, "Voltage Matching Disable")
            Case 841
                retStr = MLString.ml_string(5832, "PF/var Enable")
            Case 842
                retStr = MLString.ml_string(5833, "Parallel Enable")
            Case 843
                retStr = MLString.ml_string(5834, "Autotransfer Enable")
            ' The secondary-settings enables at 844 to 850 follow the group order of IDs 82 to 88.
            ' Soft Start is at 844, which passes 5835.
            Case 844
                retStr = MLString.ml_string(5835, "Soft Start Secondary Settings Enable")
            Case 845
                retStr = MLString.ml_string(5836, "PSS Secondary Settings Enable")
            Case 846
                retStr = MLString.ml_string(5837, "OEL Secondary Settings Enable")
            Case 847
                retStr = MLString.ml_string(5838, "UEL Secondary Settings Enable")
            Case 848
                retStr = MLString.ml_string(5839, "SCL Secondary Settings Enable")
            Case 849
                retStr = MLString.ml_string(5840, "Protection Secondary Settings Enable")
            Case 850
                retStr = MLString.ml_string(5841, "PID Secondary Settings Enable")
            Case 851
                retStr = MLString.ml_string(5842, "OEL Disabled in Manual Mode Enable")
            Case 852
                retStr = MLString.ml_string(5843, "UEL Disabled in Manual Mode Enable")
            Case 853
                retStr = MLString.ml_string(5844, "var/PF Selection Enable")
            ' The var/PF Mode set sits at 854 to 856. IDs 854 and 856 pass 5845 and 5847 on the
            ' 4991 offset, while ID 855 passes 7098 instead.
            Case 854
                retStr = MLString.ml_string(5845, "var/PF Mode Off")
            Case 855
                retStr = MLString.ml_string(7098, "var/PF Mode VAR")
            Case 856
                retStr = MLString.ml_string(5847, "var/PF Mode PF")
            Case 857
                retStr = MLString.ml_string(5848, "Auto Mode Enable")
            Case 858
                retStr = MLString.ml_string(5849, "Manual Mode Enable")
            Case 859
                retStr = MLString.ml_string(5850, "PSS Motor")
            Case 860
                retStr = MLString.ml_string(5851, "PSS Seq Control_Enabled")
            Case 861
                retStr = MLString.ml_string(5852, "PSS Seq Control")
            Case 862
                retStr = MLString.ml_string(5853, "Alarm Reset")
            ' User Programmable Alarm k Trigger is ID 862 + k for k from 1 to 5. The literal at
            ' 868 pushes triggers 6 to 16 to ID 863 + k. Trigger 6 is therefore 869, not 868.
            Case 863
                retStr = MLString.ml_string(5854, "User Programmable Alarm 1 Trigger")
            Case 864
                retStr = MLString.ml_string(5855, "User Programmable Alarm 2 Trigger")
            Case 865
                retStr = MLString.ml_string(5856, "User Programmable Alarm 3 Trigger")
            Case 866
                retStr = MLString.ml_string(5857, "User Programmable Alarm 4 Trigger")
            Case 867
                retStr = MLString.ml_string(5858, "User Programmable Alarm 5 Trigger")
            ' This literal is counted in the key offset: ID 869 passes 869 + 4991 = 5860. The
            ' trigger run ends at ID 879 (5870).
            Case 868
                retStr = "Programmable Alarm 96"
            Case 869
                retStr = MLString.ml_string(5860, "User Programmable Alarm 6 Trigger")
            Case 870
                retStr = MLString.ml_string(5861, "User Programmable Alarm 7 Trigger")
            Case 871
                retStr = MLString.ml_string(5862, "User Programmable Alarm 8 Trigger")
            Case 872
                retStr = MLString.ml_string(5863, "User Programmable Alarm 9 Trigger")
            Case 873
                retStr = MLString.ml_string(5864, "User Programmable Alarm 10 Trigger")
            Case 874
                retStr = MLString.ml_string(5865, "User Programmable Alarm 11 Trigger")
            Case 875
                retStr = MLString.ml_string(5866, "User Programmable Alarm 12 Trigger")
            Case 876
                retStr = MLString.ml_string(5867, "User Programmable Alarm 13 Trigger")
            Case 877
                retStr = MLString.ml_string(5868, "User Programmable Alarm 14 Trigger")
            Case 878
                retStr = MLString.ml_string(5869, "User Programmable Alarm 15 Trigger")
            Case 879
                retStr = MLString.ml_string(5870, "User Programmable Alarm 16 Trigger")
            ' IDs 880 to 888 label sensing, breaker, governor and transfer inputs, on the 4991
            ' offset apart from the literal at 884.
            Case 880
                retStr = MLString.ml_string(5871, "Loss of sensing block")
            Case 881
                retStr = MLString.ml_string(5872, "Generator Breaker")
            Case 882
                retStr = MLString.ml_string(5873, "Governor Control")
            Case 883
                retStr = MLString.ml_string(5874, "Undervoltage")
            ' ID 884 is a literal. ID 885 passes 885 + 4991 = 5876, so the literal still takes a
            ' key position.
            Case 884
                retStr = "Under Frequency VHz Disable"
            Case 885
                retStr = MLString.ml_string(5876, "PF/var Enable JK")
            Case 886
                retStr = MLString.ml_string(5877, "Loss of Sensing Transfer Disable")
            Case 887
                retStr = MLString.ml_string(5878, "Parallel Enable LM")
            Case 888
                retStr = MLString.ml_string(5879, "Auto Transfer Enable")
            ' Select Secondary Settings at 889 to 895 follows the same group order as IDs 82 to 88
            ' and 844 to 850. The PID entry at 895 passes 5886.
            Case 889
                retStr = MLString.ml_string(5880, "Soft Start Select Secondary Settings")
            Case 890
                retStr = MLString.ml_string(5881, "PSS Select Secondary Settings")
            Case 891
                retStr = MLString.ml_string(5882, "OEL Select Secondary Settings")
            Case 892
                retStr = MLString.ml_string(5883, "UEL Select Secondary Settings")
            Case 893
                retStr = MLString.ml_string(5884, "SCL Select Secondary Settings")
            Case 894
                retStr = MLString.ml_string(5885, "Protect Select Secondary Settings")
            Case 895
                retStr = MLString.ml_string(5886, "PID Select Secondary Settings")
            ' var/PF Mode passes key 120. Start Enable at ID 897 then passes 897 + 4990 = 5887.
            Case 896
                retStr = MLString.ml_string(120, "var/PF Mode")
            Case 897
                retStr = MLString.ml_string(5887, "Start  Enable")
            ' User Programmable Alarm k is ID 897 + k, the third numbering of these alarms, after
            ' 45 to 60 and 726 to 741. Alarm 16 is ID 913 and passes 5903.
            Case 898
                retStr = MLString.ml_string(5888, "User Programmable Alarm 1")
            Case 899
                retStr = MLString.ml_string(5889, "User Programmable Alarm 2")
            Case 900
                retStr = MLString.ml_string(5890, "User Programmable Alarm 3")
            Case 901
                retStr = MLString.ml_string(5891, "User Programmable Alarm 4")
            Case 902
                retStr = MLString.ml_string(5892, "User Programmable Alarm 5")
            Case 903
                retStr = MLString.ml_string(5893, "User Programmable Alarm 6")
            Case 904
                retStr = MLString.ml_string(5894, "User Programmable Alarm 7")
            Case 905
                retStr = MLString.ml_string(5895, "User Programmable Alarm 8")
            Case 906
                retStr = MLString.ml_string(5896, "User Programmable Alarm 9")
            Case 907
                retStr = MLString.ml_string(5897, "User Programmable Alarm 10")
            Case 908
                retStr = MLString.ml_string(5898, "User Programmable Alarm 11")
            Case 909
                retStr = MLString.ml_string(5899, "User Programmable Alarm 12")
            Case 910
                retStr = MLString.ml_string(5900, "User Programmable Alarm 13")
            Case 911
                retStr = MLString.ml_string(5901, "User Programmable Alarm 14")
            Case 912
                retStr = MLString.ml_string(5902, "User Programmable Alarm 15")
            Case 913
                retStr = MLString.ml_string(5903, "User Programmable Alarm 16")
            ' ID 914 passes 5904. The eight CONFELMNT literals at 915 to 922 follow, with element
            ' n at 914 + n.
            Case 914
                retStr = MLString.ml_string(5904, "Loss of Sensing")
            ' The literals take their key positions: ID 923 passes 923 + 4990 = 5913, so the
            ' offset is the same before and after the eight literals.
            Case 915
                retStr = "CONFELMNT1"
            Case 916
                retStr = "CONFELMNT2"
            Case 917
                retStr = "CONFELMNT3"
            Case 918
                retStr = "CONFELMNT4"
            Case 919
                retStr = "CONFELMNT5"
            Case 920
                retStr = "CONFELMNT6"
            Case 921
                retStr = "CONFELMNT7"
            Case 922
                retStr = "CONFELMNT8"
            ' IDs 923 to 924 head the logic-editor input lists. The physical inputs IN1 to IN8
            ' follow.
            Case 923
                retStr = MLString.ml_string(5913, "Input Objects")
            Case 924
                retStr = MLString.ml_string(5914, "Physical Inputs")
            ' IN n is ID 924 + n, so IN8 is 932. Virtual Inputs heads the next list at 933.
            Case 925
                retStr = MLString.ml_string(5915, "IN1")
            Case 926
                retStr = MLString.ml_string(5916, "IN2")
            Case 927
                retStr = MLString.ml_string(5917, "IN3")
            Case 928
                retStr = MLString.ml_string(5918, "IN4")
            Case 929
                retStr = MLString.ml_string(5919, "IN5")
            Case 930
                retStr = MLString.ml_string(5920, "IN6")
            Case 931
                retStr = MLString.ml_string(5921, "IN7")
            Case 932
                retStr = MLString.ml_string(5922, "IN8")
            Case 933
                retStr = MLString.ml_string(5923, "Virtual Inputs")
            ' VIN n is ID 933 + n for n from 1 to 6. VIN1 is 934, which passes 5924.
            Case 934
                retStr = MLString.ml_string(5924, "VIN1")
            Case 935
                retStr = MLString.ml_string(5925, "VIN2")
            Case 936
                retStr = MLString.ml_string(5926, "VIN3")
            Case 937
                retStr = MLString.ml_string(5927, "VIN4")
            Case 938
                retStr = MLString.ml_string(5928, "VIN5")
            Case 939
                retStr = MLString.ml_string(5929, "VIN6")
            ' IDs 940 to 952 are status labels on ID + 4990. Custom LED at ID 952 passes 5942.
            Case 940
                retStr = MLString.ml_string(5930, "Start Status")
            Case 941
                retStr = MLString.ml_string(5931, "var Controller Active")
            Case 942
                retStr = MLString.ml_string(5932, "PF Controller Active")
            Case 943
                retStr = MLString.ml_string(5933, "Preposition Active")
            Case 944
                retStr = MLString.ml_string(5934, "Under Frequency  VHz")
            Case 945
                retStr = MLString.ml_string(5935, "PSS Voltage Unbalanced")
            Case 946
                retStr = MLString.ml_string(5936, "PSS Current Unbalanced")
            Case 947
                retStr = MLString.ml_string(5937, "PSS Power Below Threshold")
            Case 948
                retStr = MLString.ml_string(5938, "PSS Speed Failed")
            Case 949
                retStr = MLString.ml_string(5939, "PSS Voltage Limit")
            Case 950
                retStr = MLString.ml_string(5940, "Transfer Watchdog")
            Case 951
                retStr = MLString.ml_string(5941, "Voltage Matching Active")
            Case 952
                retStr = MLString.ml_string(5942, "Custom LED")
            ' IDs 953 to 955 return literals. Keys 5943 to 5945, which 953 + 4990 would give, are
            ' passed by IDs 2137 to 2139 with their own wording.
            Case 953
                retStr = "Var/Pf mode Off"
            Case 954
                retStr = "Var/Pf mode VAR"
            Case 955
                retStr = "Var/Pf mode PF"
            ' IDs 956 to 969 label the fixed protection statuses, with each Pickup followed by its
            ' Trip. Protection at 956 passes 5946.
            Case 956
                retStr = MLString.ml_string(5946, "Protection")
            Case 957
                retStr = MLString.ml_string(5947, "25-1 Status")
            Case 958
                retStr = MLString.ml_string(5948, "27-1 Under Volt Pickup")
            Case 959
                retStr = MLString.ml_string(5949, "27-1 Under Volt Trip")
            Case 960
                retStr = MLString.ml_string(5950, "59-1 Over Volt Pickup")
            Case 961
                retStr = MLString.ml_string(5951, "59-1 Over Volt Trip")
            Case 962
                retStr = MLString.ml_string(5952, "81 Over Frequency Pickup")
            Case 963
                retStr = MLString.ml_string(5953, "81 Over Frequency Trip")
            Case 964
                retStr = MLString.ml_string(5954, "81 Under Frequency Pickup")
            Case 965
                retStr = MLString.ml_string(5955, "81 Under Frequency Trip")
            Case 966
                retStr = MLString.ml_string(5956, "Gen Below 10Hz Pickup")
            Case 967
                retStr = MLString.ml_string(5957, "Gen Below 10Hz Trip")
            Case 968
                retStr = MLString.ml_string(5958, "EDM Pickup")
            Case 969
                retStr = MLString.ml_string(5959, "EDM Trip")
            ' Configurable Protection at 970 heads the unlabelled threshold grid that follows.
            Case 970
                retStr = MLString.ml_string(5960, "Configurable Protection")
            ' Protection n, threshold t Pickup is at 971 + 8(n − 1) + 2(t − 1), with Trip one
            ' above. The grid fills IDs 971 to 1034 with keys = ID + 4990.
            Case 971
                retStr = MLString.ml_string(5961, "Protection 1 Threshold 1 Pickup")
            Case 972
                retStr = MLString.ml_string(5962, "Protection 1 Threshold 1 Trip")
            Case 973
                retStr = MLString.ml_string(5963, "Protection 1 Threshold 2 Pickup")
            Case 974
                retStr = MLString.ml_string(5964, "Protection 1 Threshold 2 Trip")
            Case 975
                retStr = MLString.ml_string(5965, "Protection 1 Threshold 3 Pickup")
            Case 976
                retStr = MLString.ml_string(5966, "Protection 1 Threshold 3 Trip")
            Case 977
                retStr = MLString.ml_string(5967, "Protection 1 Threshold 4 Pickup")
            Case 978
                retStr = MLString.ml_string(5968, "Protection 1 Threshold 4 Trip")
            Case 979
                retStr = MLString.ml_string(5969, "Protection 2 Threshold 1 Pickup")
            Case 980
                retStr = MLString.ml_string(5970, "Protection 2 Threshold 1 Trip")
            Case 981
                retStr = MLString.ml_string(5971, "Protection 2 Threshold 2 Pickup")
            Case 982
                retStr = MLString.ml_string(5972, "Protection 2 Threshold 2 Trip")
            Case 983
                retStr = MLString.ml_string(5973, "Protection 2 Threshold 3 Pickup")
            Case 984
                retStr = MLString.ml_string(5974, "Protection 2 Threshold 3 Trip")
            Case 985
                retStr = MLString.ml_string(5975, "Protection 2 Threshold 4 Pickup")
            Case 986
                retStr = MLString.ml_string(5976, "Protection 2 Threshold 4 Trip")
            Case 987
                retStr = MLString.ml_string(5977, "Protection 3 Threshold 1 Pickup")
            Case 988
                retStr = MLString.ml_string(5978, "Protection 3 Threshold 1 Trip")
            Case 989
                retStr = MLString.ml_string(5979, "Protection 3 Threshold 2 Pickup")
            Case 990
                retStr = MLString.ml_string(5980, "Protection 3 Threshold 2 Trip")
            Case 991
                retStr = MLString.ml_string(5981, "Protection 3 Threshold 3 Pickup")
            Case 992
                retStr = MLString.ml_string(5982, "Protection 3 Threshold 3 Trip")
            Case 993
                retStr = MLString.ml_string(5983, "Protection 3 Threshold 4 Pickup")
            Case 994
                retStr = MLString.ml_string(5984, "Protection 3 Threshold 4 Trip")
            Case 995
                retStr = MLString.ml_string(5985, "Protection 4 Threshold 1 Pickup")
            Case 996
                retStr = MLString.ml_string(5986, "Protection 4 Threshold 1 Trip")
            Case 997
                retStr = MLString.ml_string(5987, "Protection 4 Threshold 2 Pickup")
            Case 998
                retStr = MLString.ml_string(5988, "Protection 4 Threshold 2 Trip")
            Case 999
                retStr = MLString.ml_string(5989, "Protection 4 Threshold 3 Pickup")
            Case 1000
                retStr = MLString.ml_string(5990, "Protection 4 Threshold 3 Trip")
            Case 1001
                retStr = MLString.ml_string(5991, "Protection 4 Threshold 4 Pickup")
            Case 1002
                retStr = MLString.ml_string(5992, "Protection 4 Threshold 4 Trip")
            Case 1003
                retStr = MLString.ml_string(5993, "Protection 5 Threshold 1 Pickup")
            Case 1004
                retStr = MLString.ml_string(5994, "Protection 5 Threshold 1 Trip")
            Case 1005
                retStr = MLString.ml_string(5995, "Protection 5 Threshold 2 Pickup")
            Case 1006
                retStr = MLString.ml_string(5996, "Protection 5 Threshold 2 Trip")
            Case 1007
                retStr = MLString.ml_string(5997, "Protection 5 Threshold 3 Pickup")
            Case 1008
                retStr = MLString.ml_string(5998, "Protection 5 Threshold 3 Trip")
            Case 1009
                retStr = MLString.ml_string(5999, "Protection 5 Threshold 4 Pickup")
            Case 1010
                retStr = MLString.ml_string(6000, "Protection 5 Threshold 4 Trip")
            Case 1011
                retStr = MLString.ml_string(6001, "Protection 6 Threshold 1 Pickup")
            Case 1012
                retStr = MLString.ml_string(6002, "Protection 6 Threshold 1 Trip")
            Case 1013
                retStr = MLString.ml_string(6003, "Protection 6 Threshold 2 Pickup")
            Case 1014
                retStr = MLString.ml_string(6004, "Protection 6 Threshold 2 Trip")
            Case 1015
                retStr = MLString.ml_string(6005, "Protection 6 Threshold 3 Pickup")
            Case 1016
                retStr = MLString.ml_string(6006, "Protection 6 Threshold 3 Trip")
            Case 1017
                retStr = MLString.ml_string(6007, "Protection 6 Threshold 4 Pickup")
            Case 1018
                retStr = MLString.ml_string(6008, "Protection 6 Threshold 4 Trip")
            Case 1019
                retStr = MLString.ml_string(6009, "Protection 7 Threshold 1 Pickup")
            Case 1020
                retStr = MLString.ml_string(6010, "Protection 7 Threshold 1 Trip")
            Case 1021
                retStr = MLString.ml_string(6011, "Protection 7 Threshold 2 Pickup")
            Case 1022
                retStr = MLString.ml_string(6012, "Protection 7 Threshold 2 Trip")
            Case 1023
                retStr = MLString.ml_string(6013, "Protection 7 Threshold 3 Pickup")
            Case 1024
                retStr = MLString.ml_string(6014, "Protection 7 Threshold 3 Trip")
            Case 1025
                retStr = MLString.ml_string(6015, "Protection 7 Threshold 4 Pickup")
            Case 1026
                retStr = MLString.ml_string(6016, "Protection 7 Threshold 4 Trip")
            ' Worked example: element 8, threshold 1 Pickup is 971 + 56 = 1027, which passes 6017.
            ' The grid's last ID, 1034, is element 8, threshold 4 Trip.
            Case 1027
                retStr = MLString.ml_string(6017, "Protection 8 Threshold 1 Pickup")
            Case 1028
                retStr = MLString.ml_string(6018, "Protection 8 Threshold 1 Trip")
            Case 1029
                retStr = MLString.ml_string(6019, "Protection 8 Threshold 2 Pickup")
            Case 1030
                retStr = MLString.ml_string(6020, "Protection 8 Threshold 2 Trip")
            Case 1031
                retStr = MLString.ml_string(6021, "Protection 8 Threshold 3 Pickup")
            Case 1032
                retStr = MLString.ml_string(6022, "Protection 8 Threshold 3 Trip")
            Case 1033
                retStr = MLString.ml_string(6023, "Protection 8 Threshold 4 Pickup")
            Case 1034
                retStr = MLString.ml_string(6024, "Protection 8 Threshold 4 Trip")
            ' IDs 1035 to 1044 label the logic-editor output objects and fixed bits. OUT1 and OUT2
            ' sit at 1037 and 1038.
            Case 1035
                retStr = MLString.ml_string(6025, "Output Objects")
            Case 1036
                retStr = MLString.ml_string(6026, "Physical Outputs")
            Case 1037
                retStr = MLString.ml_string(6027, "OUT1")
            Case 1038
                retStr = MLString.ml_string(6028, "OUT2")
            Case 1039
                retStr = MLString.ml_string(6029, "Off-Page Objects")
            Case 1040
                retStr = MLString.ml_string(6030, "Off-Page Output")
            Case 1041
                retStr = MLString.ml_string(6031, "Input List")
            Case 1042
                retStr = MLString.ml_string(6032, "Global Alarm")
            Case 1043
                retStr = MLString.ml_string(6033, "Logic Zero Fixed Bit")
            Case 1044
                retStr = MLString.ml_string(6034, "Logic One Fixed Bit")
            ' Virtual Input k is ID 1044 + k for k from 1 to 6. This is a second, spelled-out form
            ' of the VIN n labels at 934 to 939.
            Case 1045
                retStr = MLString.ml_string(6035, "Virtual Input 1")
            Case 1046
                retStr = MLString.ml_string(6036, "Virtual Input 2")
            Case 1047
                retStr = MLString.ml_string(6037, "Virtual Input 3")
            Case 1048
                retStr = MLString.ml_string(6038, "Virtual Input 4")
            Case 1049
                retStr = MLString.ml_string(6039, "Virtual Input 5")
            Case 1050
                retStr = MLString.ml_string(6040, "Virtual Input 6")
            ' PSS Test Mode at 1051 is the last entry before three keys from outside the run.
            Case 1051
                retStr = MLString.ml_string(6041, "PSS Test Mode")
            ' IDs 1052 to 1054 pass keys 7102 to 7104. ID 1055 then resumes on 1055 + 4990 = 6045.
            Case 1052
                retStr = MLString.ml_string(7102, "Var/pf mode Off")
            Case 1053
                retStr = MLString.ml_string(7103, "Var/pf mode VAR")
            Case 1054
                retStr = MLString.ml_string(7104, "Var/pf mode PF")
            ' IDs 1055 to 1061 label generator protection and the off-page list. Exciter Shorted
            ' Diode Pickup and Trip are 1058 and 1059.
            Case 1055
                retStr = MLString.ml_string(6045, "Generator Protection")
            Case 1056
                retStr = MLString.ml_string(6046, "27-2 Under Volt Trip")
            Case 1057
                retStr = MLString.ml_string(6047, "59-2 Over Volt Trip")
            Case 1058
                retStr = MLString.ml_string(6048, "Exciter Shorted Diode Pickup")
            Case 1059
                retStr = MLString.ml_string(6049, "Exciter Shorted Diode Trip")
            Case 1060
                retStr = MLString.ml_string(6050, "Configurable Protection Status Inputs")
            Case 1061
                retStr = MLString.ml_string(6051, "Off-Page Input List")
            ' Logic Page k is ID 1061 + k, and Logic Page k View is ID 1066 + k, for k from 1 to
            ' 4.
            Case 1062
                retStr = MLString.ml_string(6052, "Logic Page 1")
            Case 1063
                retStr = MLString.ml_string(6053, "Logic Page 2")
            Case 1064
                retStr = MLString.ml_string(6054, "Logic Page 3")
            Case 1065
                retStr = MLString.ml_string(6055, "Logic Page 4")
            Case 1066
                retStr = MLString.ml_string(6056, "Remote Outputs")
            Case 1067
                retStr = MLString.ml_string(6057, "Logic Page 1 View")
            Case 1068
                retStr = MLString.ml_string(6058, "Logic Page 2 View")
            Case 1069
                retStr = MLString.ml_string(6059, "Logic Page 3 View")
            Case 1070
                retStr = MLString.ml_string(6060, "Logic Page 4 View")
            Case 1071
                retStr = MLString.ml_string(6061, "Physical Output Logic")
            Case 1072
                retStr = MLString.ml_string(6062, "Remote Output Logic")
            ' IDs 1073 to 1097 are page titles for the metering and report tree. Each plain
            ' section, such as Generator at 1074, is followed by its Primary and Per Unit
            ' variants.
            Case 1073
                retStr = MLString.ml_string(6063, "DECS-150")
            Case 1074
                retStr = MLString.ml_string(6064, "Generator")
            Case 1075
                retStr = MLString.ml_string(6065, "Generator Primary")
            Case 1076
                retStr = MLString.ml_string(6066, "Generator Per Unit")
            Case 1077
                retStr = MLString.ml_string(6067, "Power Per Unit")
            Case 1078
                retStr = MLString.ml_string(6068, "Energy")
            Case 1079
                retStr = MLString.ml_string(6069, "Bus")
            Case 1080
                retStr = MLString.ml_string(6070, "Bus Primary")
            Case 1081
                retStr = MLString.ml_string(6071, "Bus Per Unit")
            Case 1082
                retStr = MLString.ml_string(6072, "Field Per Unit")
            Case 1083
                retStr = MLString.ml_string(6073, "PSS (Power System Stabilizer)")
            Case 1084
                retStr = MLString.ml_string(6074, "PSS Per Unit")
            Case 1085
                retStr = MLString.ml_string(6075, "Synchronization Per Unit")
            ' Control Panel at 1086 is followed by its Primary and Per Unit forms. Summary Primary
            ' and Per Unit sit at 1089 and 1090.
            Case 1086
                retStr = MLString.ml_string(6076, "Control Panel")
            Case 1087
                retStr = MLString.ml_string(6077, "Control Panel Primary")
            Case 1088
                retStr = MLString.ml_string(6078, "Control Panel Per Unit")
            Case 1089
                retStr = MLString.ml_string(6079, "Summary Primary")
            Case 1090
                retStr = MLString.ml_string(6080, "Summary Per Unit")
            Case 1091
                retStr = MLString.ml_string(6081, "Inputs")
            Case 1092
                retStr = MLString.ml_string(6082, "Outputs")
            Case 1093
                retStr = MLString.ml_string(6083, "Configurable Elements")
            ' IDs 1094 to 1103 cover reports and a few synchronisation settings, still on ID +
            ' 4990.
            Case 1094
                retStr = MLString.ml_string(6084, "Reports")
            Case 1095
                retStr = MLString.ml_string(6085, "Sequence of Events")
            Case 1096
                retStr = MLString.ml_string(6086, "Data Log")
            Case 1097
                retStr = MLString.ml_string(6087, "Analysis")
            Case 1098
                retStr = MLString.ml_string(6088, "l")
            Case 1099
                retStr = MLString.ml_string(6089, "Angle Compensation")
            Case 1100
                retStr = MLString.ml_string(6090, "Slip Freq")
            Case 1101
                retStr = MLString.ml_string(6091, "Time Delay")
            Case 1102
                retStr = MLString.ml_string(6092, "Shutdown Enable")
            Case 1103
                retStr = MLString.ml_string(6093, "Voltage Inhibit")
            ' Max Access User k is ID 1104 + k for users 0 to 4.
            Case 1104
                retStr = MLString.ml_string(6094, "Max Access User 0")
            Case 1105
                retStr = MLString.ml_string(6095, "Max Access User 1")
            Case 1106
                retStr = MLString.ml_string(6096, "Max Access User 2")
            Case 1107
                retStr = MLString.ml_string(6097, "Max Access User 3")
            Case 1108
                retStr = MLString.ml_string(6098, "Max Access User 4")
            ' The secured channel labels are in text-sort order, not numeric order: 0, 1, 10 to
            ' 19, then 2 to 9. Channel c is at 1109 + c for c of 0 or 1, at 1101 + c for 10 to 19,
            ' and at 1119 + c for 2 to 9. For example, channel 9 is 1128.
            Case 1109
                retStr = MLString.ml_string(6099, "Max Secured Access Channel 0")
            Case 1110
                retStr = MLString.ml_string(6100, "Max Secured Access Channel 1")
            Case 1111
                retStr = MLString.ml_string(6101, "Max Secured Access Channel 10")
            Case 1112
                retStr = MLString.ml_string(6102, "Max Secured Access Channel 11")
            Case 1113
                retStr = MLString.ml_string(6103, "Max Secured Access Channel 12")
            Case 1114
                retStr = MLString.ml_string(6104, "Max Secured Access Channel 13")
            Case 1115
                retStr = MLString.ml_string(6105, "Max Secured Access Channel 14")
            Case 1116
                retStr = MLString.ml_string(6106, "Max Secured Access Channel 15")
            Case 1117
                retStr = MLString.ml_string(6107, "Max Secured Access Channel 16")
            Case 1118
                retStr = MLString.ml_string(6108, "Max Secured Access Channel 17")
            Case 1119
                retStr = MLString.ml_string(6109, "Max Secured Access Channel 18")
            Case 1120
                retStr = MLString.ml_string(6110, "Max Secured Access Channel 19")
            Case 1121
                retStr = MLString.ml_string(6111, "Max Secured Access Channel 2")
            Case 1122
                retStr = MLString.ml_string(6112, "Max Secured Access Channel 3")
            Case 1123
                retStr = MLString.ml_string(6113, "Max Secured Access Channel 4")
            Case 1124
                retStr = MLString.ml_string(6114, "Max Secured Access Channel 5")
            Case 1125
                retStr = MLString.ml_string(6115, "Max Secured Access Channel 6")
            Case 1126
                retStr = MLString.ml_string(6116, "Max Secured Access Channel 7")
            Case 1127
                retStr = MLString.ml_string(6117, "Max Secured Access Channel 8")
            Case 1128
                retStr = MLString.ml_string(6118, "Max Secured Access Channel 9")
            ' The unsecured channels repeat that order twenty IDs later. Channel c is at 1129 + c
            ' for 0 and 1, at 1121 + c for 10 to 19, and at 1139 + c for 2 to 9. Channel 2 is
            ' 1141.
            Case 1129
                retStr = MLString.ml_string(6119, "Max Unsecured Access Channel 0")
            Case 1130
                retStr = MLString.ml_string(6120, "Max Unsecured Access Channel 1")
            Case 1131
                retStr = MLString.ml_string(6121, "Max Unsecured Access Channel 10")
            Case 1132
                retStr = MLString.ml_string(6122, "Max Unsecured Access Channel 11")
            Case 1133
                retStr = MLString.ml_string(6123, "Max Unsecured Access Channel 12")
            Case 1134
                retStr = MLString.ml_string(6124, "Max Unsecured Access Channel 13")
            Case 1135
                retStr = MLString.ml_string(6125, "Max Unsecured Access Channel 14")
            Case 1136
                retStr = MLString.ml_string(6126, "Max Unsecured Access Channel 15")
            Case 1137
                retStr = MLString.ml_string(6127, "Max Unsecured Access Channel 16")
            Case 1138
                retStr = MLString.ml_string(6128, "Max Unsecured Access Channel 17")
            Case 1139
                retStr = MLString.ml_string(6129, "Max Unsecured Access Channel 18")
            Case 1140
                retStr = MLString.ml_string(6130, "Max Unsecured Access Channel 19")
            Case 1141
                retStr = MLString.ml_string(6131, "Max Unsecured Access Channel 2")
            Case 1142
                retStr = MLString.ml_string(6132, "Max Unsecured Access Channel 3")
            Case 1143
                retStr = MLString.ml_string(6133, "Max Unsecured Access Channel 4")
            Case 1144
                retStr = MLString.ml_string(6134, "Max Unsecured Access Channel 5")
            Case 1145
                retStr = MLString.ml_string(6135, "Max Unsecured Access Channel 6")
            Case 1146
                retStr = MLString.ml_string(6136, "Max Unsecured Access Channel 7")
            Case 1147
                retStr = MLString.ml_string(6137, "Max Unsecured Access Channel 8")
            Case 1148
                retStr = MLString.ml_string(6138, "Max Unsecured Access Channel 9")
            ' Name User k is ID 1149 + k for users 0 to 4, passing keys 6139 to 6143.
            Case 1149
                retStr = MLString.ml_string(6139, "Name User 0")
            Case 1150
                retStr = MLString.ml_string(6140, "Name User 1")
            Case 1151
                retStr = MLString.ml_string(6141, "Name User 2")
            Case 1152
                retStr = MLString.ml_string(6142, "Name User 3")
            Case 1153
                retStr = MLString.ml_string(6143, "Name User 4")
            ' The Days to Expiration labels cover users 0 to 25 in text-sort order. User u is at
            ' 1154 + u for 0 and 1, at 1146 + u for 10 to 19, at 1166 for user 2, at 1147 + u for
            ' 20 to 25, and at 1170 + u for 3 to 9. For example, user 22 is 1169.
            Case 1154
                retStr = MLString.ml_string(6144, "Days to Expiration User 0")
            Case 1155
                retStr = MLString.ml_string(6145, "Days to Expiration User 1")
            Case 1156
                retStr = MLString.ml_string(6146, "Days to Expiration User 10")
            Case 1157
                retStr = MLString.ml_string(6147, "Days to Expiration User 11")
            Case 1158
                retStr = MLString.ml_string(6148, "Days to Expiration User 12")
            Case 1159
                retStr = MLString.ml_string(6149, "Days to Expiration User 13")
            Case 1160
                retStr = MLString.ml_string(6150, "Days to Expiration User 14")
            Case 1161
                retStr = MLString.ml_string(6151, "Days to Expiration User 15")
            Case 1162
                retStr = MLString.ml_string(6152, "Days to Expiration User 16")
            Case 1163
                retStr = MLString.ml_string(6153, "Days to Expiration User 17")
            Case 1164
                retStr = MLString.ml_string(6154, "Days to Expiration User 18")
            Case 1165
                retStr = MLString.ml_string(6155, "Days to Expiration User 19")
            Case 1166
                retStr = MLString.ml_string(6156, "Days to Expiration User 2")
            Case 1167
                retStr = MLString.ml_string(6157, "Days to Expiration User 20")
            Case 1168
                retStr = MLString.ml_string(6158, "Days to Expiration User 21")
            Case 1169
                retStr = MLString.ml_string(6159, "Days to Expiration User 22")
            Case 1170
                retStr = MLString.ml_string(6160, "Days to Expiration User 23")
            Case 1171
                retStr = MLString.ml_string(6161, "Days to Expiration User 24")
            Case 1172
                retStr = MLString.ml_string(6162, "Days to Expiration User 25")
            Case 1173
                retStr = MLString.ml_string(6163, "Days to Expiration User 3")
            Case 1174
                retStr = MLString.ml_string(6164, "Days to Expiration User 4")
            Case 1175
                retStr = MLString.ml_string(6165, "Days to Expiration User 5")
            Case 1176
                retStr = MLString.ml_string(6166, "Days to Expiration User 6")
            Case 1177
                retStr = MLString.ml_string(6167, "Days to Expiration User 7")
            Case 1178
                retStr = MLString.ml_string(6168, "Days to Expiration User 8")
            Case 1179
                retStr = MLString.ml_string(6169, "Days to Expiration User 9")
            ' Psw User k is ID 1180 + k for users 0 to 4. This block has five entries while the
            ' expiration block above has twenty-six.
            Case 1180
                retStr = MLString.ml_string(6170, "Psw User 0")
            Case 1181
                retStr = MLString.ml_string(6171, "Psw User 1")
            Case 1182
                retStr = MLString.ml_string(6172, "Psw User 2")
            Case 1183
                retStr = MLString.ml_string(6173, "Psw User 3")
            Case 1184
                retStr = MLString.ml_string(6174, "Psw User 4")
            ' IDs 1185 to 1187 label the login lockout settings. Delay follows at 1188.
            Case 1185
                retStr = MLString.ml_string(6175, "Login Attempts")
            Case 1186
                retStr = MLString.ml_string(6176, "Login Lockout Time")
            Case 1187
                retStr = MLString.ml_string(6177, "Login Time Window")
            Case 1188
                retStr = MLString.ml_string(6178, "Delay")
            ' IDs 1189 and 1190 pass 6179 and 6180 on the 4990 offset for identifier-style texts.
            ' Low keys begin at 1191.
            Case 1189
                retStr = MLString.ml_string(6179, "ActivateChanges")
            Case 1190
                retStr = MLString.ml_string(6180, "ActiveGraphicsModule")
            ' The gain labels pass low keys 177, 179, 180 and 181. Each lowers the offset: ID 1195
            ' passes 1195 + 4986 = 6181. Then 1196 passes 178, and ID 1197 passes 1197 + 4985 =
            ' 6182.
            Case 1191
                retStr = MLString.ml_string(177, "Ka - Voltage Regulator Gain")
            Case 1192
                retStr = MLString.ml_string(179, "Kd - Derivative Gain")
            Case 1193
                retStr = MLString.ml_string(180, "Ki - Integral Gain")
            Case 1194
                retStr = MLString.ml_string(181, "Kp - Proportional Gain")
            Case 1195
                retStr = MLString.ml_string(6181, "(Recommended Ka)")
            Case 1196
                retStr = MLString.ml_string(178, "Td - Derivative Time Constant")
            Case 1197
                retStr = MLString.ml_string(6182, "Primary Gain Option")
            Case 1198
                retStr = MLString.ml_string(6183, "Secondary Gain Option")
            ' IDs 1199 to 1210 carry identifier-style texts such as BinaryPointNumber and
            ' QueueMode. They go through ml_string like every other label here.
            Case 1199
                retStr = MLString.ml_string(6184, "BinaryPointNumber")
            Case 1200
                retStr = MLString.ml_string(6185, "BinaryPointState")
            Case 1201
                retStr = MLString.ml_string(6186, "Alarm Mode")
            Case 1202
                retStr = MLString.ml_string(6187, "QueueBinaryPointNumber")
            Case 1203
                retStr = MLString.ml_string(6188, "QueueMode")
            Case 1204
                retStr = MLString.ml_string(6189, "Real Time Buffer")
            ' The Rtm parameter index labels are ordinal: the nth one is ID 1204 + n, so the sixth
            ' is 1210.
            Case 1205
                retStr = MLString.ml_string(6190, "RtmFirstParamIndex")
            Case 1206
                retStr = MLString.ml_string(6191, "RtmSecondParamIndex")
            Case 1207
                retStr = MLString.ml_string(6192, "RtmThirdParamIndex")
            Case 1208
                retStr = MLString.ml_string(6193, "RtmForthParamIndex")
            Case 1209
                retStr = MLString.ml_string(6194, "RtmFifthParamIndex")
            Case 1210
                retStr = MLString.ml_string(6195, "RtmSixthParamIndex")
            ' ID 1211 is a three-item comma list returned as one string. The tracking labels
            ' follow at 1212 and 1213.
            Case 1211
                retStr = MLString.ml_string(6196, "Disable, Time Response, Frequency Response")
            Case 1212
                retStr = MLString.ml_string(6197, "Internal Tracking Enabled")
            Case 1213
                retStr = MLString.ml_string(6198, "Traverse Rate")
            Case 1214
                retStr = MLString.ml_string(6199, "All Bits")
            ' The estimate labels alternate descending low keys with run keys: 1215 → 4996, 1217 →
            ' 4995, 1219 → 4994. The run keys step down with them, so 1216 passes 6200 (offset
            ' 4984), 1218 passes 6201 (4983) and 1220 passes 6202 (4982).
            Case 1215
                retStr = MLString.ml_string(4996, "Kd Estimate")
            Case 1216
                retStr = MLString.ml_string(6200, "Kg Estimate")
            Case 1217
                retStr = MLString.ml_string(4995, "Ki Estimate")
            Case 1218
                retStr = MLString.ml_string(6201, "Ki Self Tune Estimate")
            Case 1219
                retStr = MLString.ml_string(4994, "Kp Estimate")
            Case 1220
                retStr = MLString.ml_string(6202, "Kp Self Tune Estimate")
            ' IDs 1221 to 1232 label the tuning settings and the per-mode gains on the 4982
            ' offset. The mode gains run from AVR at 1228 to var at 1232.
            Case 1221
                retStr = MLString.ml_string(6203, "Rising Time")
            Case 1222
                retStr = MLString.ml_string(6204, "Self Tune Mode")
            Case 1223
                retStr = MLString.ml_string(6205, "Setpoint")
            Case 1224
                retStr = MLString.ml_string(6206, "Vr For Rated Volts")
            ' IDs 1225 to 1227 name the tuning design-mode selectors. Their values appear later,
            ' for example Pole Zero Cancellation at 1903.
            Case 1225
                retStr = MLString.ml_string(6207, "PID Design Mode")
            Case 1226
                retStr = MLString.ml_string(6208, "Exciter Gen Mode")
            Case 1227
                retStr = MLString.ml_string(6209, "Power Input Mode")
            Case 1228
                retStr = MLString.ml_string(6210, "AVR (Mode) Gain")
            Case 1229
                retStr = MLString.ml_string(6211, "FCR (Mode) Gain")
            Case 1230
                retStr = MLString.ml_string(6212, "FVR (Mode) Gain")
            Case 1231
                retStr = MLString.ml_string(6213, "PF (Mode) Gain")
            Case 1232
                retStr = MLString.ml_string(6214, "var (Mode) Gain")
            ' IDs 1233 to 1235 are short qualifiers: With Limit, Max and Min.
            Case 1233
                retStr = MLString.ml_string(6215, "With Limit")
            Case 1234
                retStr = MLString.ml_string(6216, "Max")
            Case 1235
                retStr = MLString.ml_string(6217, "Min")
            ' IDs 1236 to 1240 are clock fields in alphabetical order (Day, Hour, Minute, Month,
            ' Second) rather than calendar order. Year comes later at 1253.
            Case 1236
                retStr = MLString.ml_string(6218, "Day")
            Case 1237
                retStr = MLString.ml_string(6219, "Hour")
            Case 1238
                retStr = MLString.ml_string(6220, "Minute")
            Case 1239
                retStr = MLString.ml_string(6221, "Month")
            Case 1240
                retStr = MLString.ml_string(6222, "Second")
            ' IDs 1241 to 1253 label date, daylight-saving, time-sync and zone settings on the
            ' 4982 offset.
            Case 1241
                retStr = MLString.ml_string(6223, "Date Format")
            Case 1242
                retStr = MLString.ml_string(6224, "DST Configuration")
            Case 1243
                retStr = MLString.ml_string(6225, "End Day")
            Case 1244
                retStr = MLString.ml_string(6226, "Start Day")
            Case 1245
                retStr = MLString.ml_string(6227, "Weekday")
            Case 1246
                retStr = MLString.ml_string(6228, "Occurrence of Day")
            Case 1247
                retStr = MLString.ml_string(6229, "Irig Decoding")
            Case 1248
                retStr = MLString.ml_string(6230, "NTP Address")
            Case 1249
                retStr = MLString.ml_string(6231, "Time Format")
            Case 1250
                retStr = MLString.ml_string(6232, "Start/End Time Reference")
            Case 1251
                retStr = MLString.ml_string(6233, "Time Zone Hour Offset")
            Case 1252
                retStr = MLString.ml_string(6234, "Time Zone Minute Offset")
            Case 1253
                retStr = MLString.ml_string(6235, "Year")
            ' IDs 1254 to 1264 label the alarm and contact configuration fields. The same field
            ' names come back per element at 1568 to 1599.
            Case 1254
                retStr = MLString.ml_string(6236, "Arming Delay")
            Case 1255
                retStr = MLString.ml_string(6237, "Hysteresis")
            Case 1256
                retStr = MLString.ml_string(6238, "Label Text")
            Case 1257
                retStr = MLString.ml_string(6239, "Parameter Selection")
            Case 1258
                retStr = MLString.ml_string(6240, "Stop Mode Inhibit")
            Case 1259
                retStr = MLString.ml_string(6241, "Activation Delay")
            Case 1260
                retStr = MLString.ml_string(6242, "Threshold")
            Case 1261
                retStr = MLString.ml_string(6243, "Alarm Configuration")
            Case 1262
                retStr = MLString.ml_string(6244, "Contact Recognition")
            Case 1263
                retStr = MLString.ml_string(6245, "FVR")
            Case 1264
                retStr = MLString.ml_string(6246, "Increment")
            ' IDs 1265 to 1268 label the UEL curve arrays: Primary X and Y, then Secondary X and
            ' Y.
            Case 1265
                retStr = MLString.ml_string(6247, "UEL Primary Curve X values")
            Case 1266
                retStr = MLString.ml_string(6248, "UEL Primary Curve Y values")
            Case 1267
                retStr = MLString.ml_string(6249, "UEL Secondary Curve X values")
            Case 1268
                retStr = MLString.ml_string(6250, "UEL Secondary Curve Y values")
            ' IDs 1269 and 1270 are the Comtrade labels. Parameter k follows at 1270 + k for k
            ' from 1 to 6.
            Case 1269
                retStr = MLString.ml_string(6251, "Comtrade Config")
            Case 1270
                retStr = MLString.ml_string(6252, "Comtrade Data")
            Case 1271
                retStr = MLString.ml_string(6253, "Parameter 1")
            Case 1272
                retStr = MLString.ml_string(6254, "Parameter 2")
            Case 1273
                retStr = MLString.ml_string(6255, "Parameter 3")
            Case 1274
                retStr = MLString.ml_string(6256, "Parameter 4")
            Case 1275
                retStr = MLString.ml_string(6257, "Parameter 5")
            Case 1276
                retStr = MLString.ml_string(6258, "Parameter 6")
            ' IDs 1277 to 1281 label data-log trigger points, interval and level thresholds.
            Case 1277
                retStr = MLString.ml_string(6259, "Pre-Trigger Points")
            Case 1278
                retStr = MLString.ml_string(6260, "Sample Interval")
            Case 1279
                retStr = MLString.ml_string(6261, "Level Trigger Enable")
            Case 1280
                retStr = MLString.ml_string(6262, "Lower Threshold")
            Case 1281
                retStr = MLString.ml_string(6263, "Upper Threshold")
            ' IDs 1282 to 1293 name alarm conditions on the 4982 offset. Field Over Current at
            ' 1293 passes 6275.
            Case 1282
                retStr = MLString.ml_string(6264, "Generator Overvolt")
            Case 1283
                retStr = MLString.ml_string(6265, "Under Freq Limiter")
            Case 1284
                retStr = MLString.ml_string(6266, "Set Point Upper Limit")
            Case 1285
                retStr = MLString.ml_string(6267, "Set Point Lower Limit")
            Case 1286
                retStr = MLString.ml_string(6268, "PSS Volt Unbalanced")
            Case 1287
                retStr = MLString.ml_string(6269, "PSS Speed Failure")
            Case 1288
                retStr = MLString.ml_string(6270, "Generator Undervolt")
            Case 1289
                retStr = MLString.ml_string(6271, "Loss Of Field")
            Case 1290
                retStr = MLString.ml_string(6272, "Loss Of Sensing Voltage")
            Case 1291
                retStr = MLString.ml_string(6273, "Below 10 Hz")
            Case 1292
                retStr = MLString.ml_string(6274, "Field Over Voltage")
            Case 1293
                retStr = MLString.ml_string(6275, "Field Over Current")
            ' Switch k Input is ID 1293 + k for switches 1 to 8.
            Case 1294
                retStr = MLString.ml_string(6276, "Switch1 Input")
            Case 1295
                retStr = MLString.ml_string(6277, "Switch2 Input")
            Case 1296
                retStr = MLString.ml_string(6278, "Switch3 Input")
            Case 1297
                retStr = MLString.ml_string(6279, "Switch4 Input")
            Case 1298
                retStr = MLString.ml_string(6280, "Switch5 Input")
            Case 1299
                retStr = MLString.ml_string(6281, "Switch6 Input")
            Case 1300
                retStr = MLString.ml_string(6282, "Switch7 Input")
            Case 1301
                retStr = MLString.ml_string(6283, "Switch8 Input")
            ' Relay k Output is ID 1301 + k for relays 1 to 3.
            Case 1302
                retStr = MLString.ml_string(6284, "Relay1 Output")
            Case 1303
                retStr = MLString.ml_string(6285, "Relay2 Output")
            Case 1304
                retStr = MLString.ml_string(6286, "Relay3 Output")
            ' IDs 1305 to 1316 name control functions. Test at 1315 passes key 43, so
            ' Underfrequency at ID 1316 passes 1316 + 4981 = 6297.
            Case 1305
                retStr = MLString.ml_string(6287, "Auto Sync")
            Case 1306
                retStr = MLString.ml_string(6288, "Auto/Manual")
            Case 1307
                retStr = MLString.ml_string(6289, "Cross Current Comp.")
            Case 1308
                retStr = MLString.ml_string(6290, "Limiters")
            Case 1309
                retStr = MLString.ml_string(6291, "Line Drop")
            Case 1310
                retStr = MLString.ml_string(6292, "FCR/FVR")
            Case 1311
                retStr = MLString.ml_string(6293, "Network Load Share")
            Case 1312
                retStr = MLString.ml_string(6294, "Power Factor/var")
            Case 1313
                retStr = MLString.ml_string(6295, "PSS")
            Case 1314
                retStr = MLString.ml_string(6296, "Start/Stop")
            Case 1315
                retStr = MLString.ml_string(43, "Test")
            Case 1316
                retStr = MLString.ml_string(6297, "Underfrequency")
            ' IDs 1317 to 1326 label device identification and log actions. The firmware and
            ' serial entries run from 1319 to 1325.
            Case 1317
                retStr = MLString.ml_string(6298, "Report Id")
            Case 1318
                retStr = MLString.ml_string(6299, "Reset Logs")
            Case 1319
                retStr = MLString.ml_string(6300, "Application Build Date")
            Case 1320
                retStr = MLString.ml_string(6301, "Application Part Number")
            Case 1321
                retStr = MLString.ml_string(6302, "Application Version")
            Case 1322
                retStr = MLString.ml_string(6303, "Application Version Number")
            Case 1323
                retStr = MLString.ml_string(6304, "Boot Code Version")
            Case 1324
                retStr = MLString.ml_string(6305, "Model Number")
            Case 1325
                retStr = MLString.ml_string(6306, "Serial Number")
            Case 1326
                retStr = MLString.ml_string(6307, "Thresholds")
            ' Time Dial passes key 196. Timing Mode at ID 1328 then passes 1328 + 4980 = 6308.
            Case 1327
                retStr = MLString.ml_string(196, "Time Dial")
            Case 1328
                retStr = MLString.ml_string(6308, "Timing Mode")
            Case 1329
                retStr = MLString.ml_string(6309, "VerifyUploadedFirmware")
            ' IDs 1330 to 1339 label the analysis test signal fields.
            Case 1330
                retStr = MLString.ml_string(6310, "Max Freq (Hz)")
            Case 1331
                retStr = MLString.ml_string(6311, "Min Freq (Hz)")
            Case 1332
                retStr = MLString.ml_string(6312, "Input")
            Case 1333
                retStr = MLString.ml_string(6313, "Output")
            Case 1334
                retStr = MLString.ml_string(6314, "Frequency (Hz)")
            Case 1335
                retStr = MLString.ml_string(6315, "Magnitude (V)")
            Case 1336
                retStr = MLString.ml_string(6316, "Phase (Degrees)")
            Case 1337
                retStr = MLString.ml_string(6317, "Test Signal Location")
            Case 1338
                retStr = MLString.ml_string(6318, "Time Delay (s)")
            Case 1339
                retStr = MLString.ml_string(6319, "Test Frequency")
            ' IDs 1340 and 1341 are the scale enables. The scaling points follow in pairs.
            Case 1340
                retStr = MLString.ml_string(6320, "OEL Scale Enable")
            Case 1341
                retStr = MLString.ml_string(6321, "SCL Scale Enable")
            ' Point p has its Scale label at 1340 + 2p and its Signal label one above. Point 3
            ' Scale is 1346.
            Case 1342
                retStr = MLString.ml_string(6322, "Point 1 - Scale")
            Case 1343
                retStr = MLString.ml_string(6323, "Point 1 - Signal")
            Case 1344
                retStr = MLString.ml_string(6324, "Point 2 - Scale")
            Case 1345
                retStr = MLString.ml_string(6325, "Point 2 - Signal")
            Case 1346
                retStr = MLString.ml_string(6326, "Point 3 - Scale")
            Case 1347
                retStr = MLString.ml_string(6327, "Point 3 - Signal")
            ' IDs 1348 and 1349 are the compensation gains. Gain alone follows with a low key.
            Case 1348
                retStr = MLString.ml_string(6328, "Cross Current Compensation Gain")
            Case 1349
                retStr = MLString.ml_string(6329, "Reactive Droop Compensation")
            ' Gain passes key 32. Load Share ID at ID 1351 then passes 1351 + 4979 = 6330.
            Case 1350
                retStr = MLString.ml_string(32, "Gain")
            Case 1351
                retStr = MLString.ml_string(6330, "Load Share ID")
            ' The Load Sharing Unit labels are in text-sort order: unit 1 at 1352, units 10 to 16
            ' at 1343 + u, and units 2 to 9 at 1358 + u. For example, unit 5 is 1363.
            Case 1352
                retStr = MLString.ml_string(6331, "Load Sharing Unit 1")
            Case 1353
                retStr = MLString.ml_string(6332, "Load Sharing Unit 10")
            Case 1354
                retStr = MLString.ml_string(6333, "Load Sharing Unit 11")
            Case 1355
                retStr = MLString.ml_string(6334, "Load Sharing Unit 12")
            Case 1356
                retStr = MLString.ml_string(6335, "Load Sharing Unit 13")
            Case 1357
                retStr = MLString.ml_string(6336, "Load Sharing Unit 14")
            Case 1358
                retStr = MLString.ml_string(6337, "Load Sharing Unit 15")
            Case 1359
                retStr = MLString.ml_string(6338, "Load Sharing Unit 16")
            Case 1360
                retStr = MLString.ml_string(6339, "Load Sharing Unit 2")
            Case 1361
                retStr = MLString.ml_string(6340, "Load Sharing Unit 3")
            Case 1362
                retStr = MLString.ml_string(6341, "Load Sharing Unit 4")
            Case 1363
                retStr = MLString.ml_string(6342, "Load Sharing Unit 5")
            Case 1364
                retStr = MLString.ml_string(6343, "Load Sharing Unit 6")
            Case 1365
                retStr = MLString.ml_string(6344, "Load Sharing Unit 7")
            Case 1366
                retStr = MLString.ml_string(6345, "Load Sharing Unit 8")
            Case 1367
                retStr = MLString.ml_string(6346, "Load Sharing Unit 9")
            ' IDs 1368 to 1375 cover PSS washout settings and alarm-reading labels on the 4979
            ' offset.
            Case 1368
                retStr = MLString.ml_string(6347, "Washout Filter Gain")
            Case 1369
                retStr = MLString.ml_string(6348, "Washout Filter Time Constant")
            Case 1370
                retStr = MLString.ml_string(6349, "Trigger Count")
            Case 1371
                retStr = MLString.ml_string(6350, "Name")
            Case 1372
                retStr = MLString.ml_string(6351, "Transfer To Manual")
            Case 1373
                retStr = MLString.ml_string(6352, "Voltage Balanced Level")
            Case 1374
                retStr = MLString.ml_string(6353, "Voltage Unbalanced Level")
            Case 1375
                retStr = MLString.ml_string(6354, "ReadAlarms")
            ' The phasor labels from 1376 mix Angle and Mag items in text-sort order. VAB Angle
            ' comes before VAB Mag, then VAVG Mag.
            Case 1376
                retStr = MLString.ml_string(6355, "VAB Angle")
            Case 1377
                retStr = MLString.ml_string(6356, "VAB Mag")
            Case 1378
                retStr = MLString.ml_string(6357, "VAVG Mag")
            Case 1379
                retStr = MLString.ml_string(6358, "VBC Angle")
            Case 1380
                retStr = MLString.ml_string(6359, "VBC Mag")
            Case 1381
                retStr = MLString.ml_string(6360, "VCA Angle")
            Case 1382
                retStr = MLString.ml_string(6361, "VCA Mag")
            ' Negative and Positive pass keys 164 and 165. IA Angle at ID 1385 then passes 1385 +
            ' 4977 = 6362.
            Case 1383
                retStr = MLString.ml_string(164, "Negative")
            Case 1384
                retStr = MLString.ml_string(165, "Positive")
            ' The current phasors keep text-sort order, which places IC Angle at 1390 before the
            ' Icc entries and IC Mag at 1393.
            Case 1385
                retStr = MLString.ml_string(6362, "IA Angle")
            Case 1386
                retStr = MLString.ml_string(6363, "IA Mag")
            Case 1387
                retStr = MLString.ml_string(6364, "IAVG Mag")
            Case 1388
                retStr = MLString.ml_string(6365, "IB Angle")
            Case 1389
                retStr = MLString.ml_string(6366, "IB Mag")
            Case 1390
                retStr = MLString.ml_string(6367, "IC Angle")
            Case 1391
                retStr = MLString.ml_string(6368, "Icc Angle")
            Case 1392
                retStr = MLString.ml_string(6369, "Icc Mag")
            Case 1393
                retStr = MLString.ml_string(6370, "IC Mag")
            ' IDs 1394 to 1397 are the short sequence symbols. The phase voltage phasors begin at
            ' 1398.
            Case 1394
                retStr = MLString.ml_string(6371, "I2")
            Case 1395
                retStr = MLString.ml_string(6372, "V2")
            Case 1396
                retStr = MLString.ml_string(6373, "I1")
            Case 1397
                retStr = MLString.ml_string(6374, "V1")
            ' The phase voltage phasors come in Angle/Mag pairs for A, B and C at 1398 to 1403.
            Case 1398
                retStr = MLString.ml_string(6375, "VA Angle")
            Case 1399
                retStr = MLString.ml_string(6376, "VA Mag")
            Case 1400
                retStr = MLString.ml_string(6377, "VB Angle")
            Case 1401
                retStr = MLString.ml_string(6378, "VB Mag")
            Case 1402
                retStr = MLString.ml_string(6379, "VC Angle")
            Case 1403
                retStr = MLString.ml_string(6380, "VC Mag")
            ' IDs 1404 and 1405 are the field monitor labels. The power and energy units start at
            ' 1406.
            Case 1404
                retStr = MLString.ml_string(6381, "EDM Ripple")
            Case 1405
                retStr = MLString.ml_string(6382, "Vfd (Vdc)")
            ' IDs 1406 to 1413 are power and energy unit labels. The PSS quantity abbreviations
            ' follow at 1414 to 1420.
            Case 1406
                retStr = MLString.ml_string(6383, "kVA")
            Case 1407
                retStr = MLString.ml_string(6384, "kvar")
            Case 1408
                retStr = MLString.ml_string(6385, "kW")
            Case 1409
                retStr = MLString.ml_string(6386, "Negative kvarh")
            Case 1410
                retStr = MLString.ml_string(6387, "Negative kWh")
            Case 1411
                retStr = MLString.ml_string(6388, "Positive kvarh")
            Case 1412
                retStr = MLString.ml_string(6389, "Positive kWh")
            Case 1413
                retStr = MLString.ml_string(6390, "kVAh")
            Case 1414
                retStr = MLString.ml_string(6391, "Comp. Freq. Dev.")
            Case 1415
                retStr = MLString.ml_string(6392, "Neg. Seq. Current")
            Case 1416
                retStr = MLString.ml_string(6393, "Neg. Seq. Voltage")
            Case 1417
                retStr = MLString.ml_string(6394, "Pos. Seq. Current")
            Case 1418
                retStr = MLString.ml_string(6395, "Pos. Seq. Voltage")
            Case 1419
                retStr = MLString.ml_string(6396, "PSS Output (P.U.)")
            Case 1420
                retStr = MLString.ml_string(6397, "Term. Freq. Dev.")
            ' The bus voltage labels interleave line-to-line and single-letter names in text-sort
            ' order, from Bus VAB at 1421 to Bus VC at 1427.
            Case 1421
                retStr = MLString.ml_string(6398, "Bus VAB")
            Case 1422
                retStr = MLString.ml_string(6399, "Bus VA")
            Case 1423
                retStr = MLString.ml_string(6400, "Bus Vavg")
            Case 1424
                retStr = MLString.ml_string(6401, "Bus VBC")
            Case 1425
                retStr = MLString.ml_string(6402, "Bus VB")
            Case 1426
                retStr = MLString.ml_string(6403, "Bus VCA")
            Case 1427
                retStr = MLString.ml_string(6404, "Bus VC")
            ' The per-phase power labels come in groups of four (PF, VA, var AVG, Phase). The
            ' group for phase index i (0 for A) starts at 1428 + 4i, so phase C's PF is 1436.
            Case 1428
                retStr = MLString.ml_string(6405, "PF A")
            Case 1429
                retStr = MLString.ml_string(6406, "VA A")
            Case 1430
                retStr = MLString.ml_string(6407, "varA AVG")
            Case 1431
                retStr = MLString.ml_string(6408, "Phase A")
            Case 1432
                retStr = MLString.ml_string(6409, "PF B")
            Case 1433
                retStr = MLString.ml_string(6410, "VA B")
            Case 1434
                retStr = MLString.ml_string(6411, "varB AVG")
            Case 1435
                retStr = MLString.ml_string(6412, "Phase B")
            Case 1436
                retStr = MLString.ml_string(6413, "PF C")
            Case 1437
                retStr = MLString.ml_string(6414, "VA C")
            Case 1438
                retStr = MLString.ml_string(6415, "varC AVG")
            Case 1439
                retStr = MLString.ml_string(6416, "Phase C")
            ' IDs 1440 to 1442 are the bare phase voltage names, all on ID + 4977.
            Case 1440
                retStr = MLString.ml_string(6417, "VA")
            Case 1441
                retStr = MLString.ml_string(6418, "VB")
            Case 1442
                retStr = MLString.ml_string(6419, "VC")
            ' IDs 1443 to 1447 label the Ethernet settings, from Unit ID to the DHCP switch.
            Case 1443
                retStr = MLString.ml_string(6420, "Unit ID")
            Case 1444
                retStr = MLString.ml_string(6421, "Gateway Address")
            Case 1445
                retStr = MLString.ml_string(6422, "IP Address")
            Case 1446
                retStr = MLString.ml_string(6423, "Subnet Mask")
            Case 1447
                retStr = MLString.ml_string(6424, "Enable DHCP")
            ' IDs 1448 to 1452 label the OEL enable, mode, delay and dv/dt settings.
            Case 1448
                retStr = MLString.ml_string(6425, "OEL Enable")
            Case 1449
                retStr = MLString.ml_string(6426, "OEL Mode")
            Case 1450
                retStr = MLString.ml_string(6427, "Shutdown Delay")
            Case 1451
                retStr = MLString.ml_string(6428, "dv/dt Enable")
            Case 1452
                retStr = MLString.ml_string(6429, "dv/dt Level")
            ' IDs 1453 to 1455 are PSS switch and power-threshold labels. The numbered switches
            ' follow.
            Case 1453
                retStr = MLString.ml_string(6430, "PssPriSwitch0")
            Case 1454
                retStr = MLString.ml_string(6431, "Power Hysteresis")
            Case 1455
                retStr = MLString.ml_string(6432, "Power-On Threshold")
            ' SSW k is ID 1456 + k for k from 0 to 10. SSW 10 (PSS Output) is therefore 1466.
            Case 1456
                retStr = MLString.ml_string(6433, "SSW 0 - Speed Low Pass Filter")
            Case 1457
                retStr = MLString.ml_string(6434, "SSW 1 - Power Washout Filter #2")
            Case 1458
                retStr = MLString.ml_string(6435, "SSW 2 - PSS Signal")
            Case 1459
                retStr = MLString.ml_string(6436, "SSW 3 - PSS Signal")
            Case 1460
                retStr = MLString.ml_string(6437, "SSW 4 - Torsional Filter 1")
            Case 1461
                retStr = MLString.ml_string(6438, "SSW 5 - Torsional Filter 2")
            Case 1462
                retStr = MLString.ml_string(6439, "SSW 6 - 3rd Lead/Lag Stage")
            Case 1463
                retStr = MLString.ml_string(6440, "SSW 7 - 4th Lead/Lag Stage")
            Case 1464
                retStr = MLString.ml_string(6441, "SSW 8 - Term. Voltage Limiter")
            Case 1465
                retStr = MLString.ml_string(6442, "SSW 9 - Logic Limiter")
            Case 1466
                retStr = MLString.ml_string(6443, "SSW 10 - PSS Output")
            ' IDs 1467 to 1472 are limiter and timing labels used by the PSS settings.
            Case 1467
                retStr = MLString.ml_string(6444, "Lower Limit")
            Case 1468
                retStr = MLString.ml_string(6445, "Upper Limit")
            Case 1469
                retStr = MLString.ml_string(6446, "Ks")
            Case 1470
                retStr = MLString.ml_string(6447, "Time Constant")
            Case 1471
                retStr = MLString.ml_string(6448, "Limit Time")
            Case 1472
                retStr = MLString.ml_string(6449, "Normal Time")
            ' H - Inertia is at 1473. Tw n - Time Const. follows at 1473 + n for n from 1 to 4.
            Case 1473
                retStr = MLString.ml_string(6450, "H - Inertia")
            Case 1474
                retStr = MLString.ml_string(6451, "Tw1 - Time Const.")
            Case 1475
                retStr = MLString.ml_string(6452, "Tw2 - Time Const.")
            Case 1476
                retStr = MLString.ml_string(6453, "Tw3 - Time Const.")
            Case 1477
                retStr = MLString.ml_string(6454, "Tw4 - Time Const.")
            Case 1478
                retStr = MLString.ml_string(6455, "M - Den Exp.")
            Case 1479
                retStr = MLString.ml_string(6456, "N - Num Exp.")
            Case 1480
                retStr = MLString.ml_string(6457, "TI1 - Time Const.")
            Case 1481
                retStr = MLString.ml_string(6458, "TI2 - Time Const.")
            Case 1482
                retStr = MLString.ml_string(6459, "TI3 - Time Const.")
            Case 1483
                retStr = MLString.ml_string(6460, "Tr - Time Const.")
            ' Tn is ID 1483 + n for n from 1 to 8. Odd n are the lead stages and even n the lag
            ' stages, so T6 (3rd lag) is 1489.
            Case 1484
                retStr = MLString.ml_string(6461, "T1 - 1st Phase Lead")
            Case 1485
                retStr = MLString.ml_string(6462, "T2 - 1st Phase Lag")
            Case 1486
                retStr = MLString.ml_string(6463, "T3 - 2nd Phase Lead")
            Case 1487
                retStr = MLString.ml_string(6464, "T4 - 2nd Phase Lag")
            Case 1488
                retStr = MLString.ml_string(6465, "T5 - 3rd Phase Lead")
            Case 1489
                retStr = MLString.ml_string(6466, "T6 - 3rd Phase Lag")
            Case 1490
                retStr = MLString.ml_string(6467, "T7 - 4th Phase Lead")
            Case 1491
                retStr = MLString.ml_string(6468, "T8 - 4th Phase Lag")
            ' IDs 1492 to 1499 are the torsional-filter parameters, Kpe and Xq. The Wn and Zeta
            ' pairs alternate 1 and 2.
            Case 1492
                retStr = MLString.ml_string(6469, "Kpe")
            Case 1493
                retStr = MLString.ml_string(6470, "Quadrature Xq")
            Case 1494
                retStr = MLString.ml_string(6471, "Wn 1")
            Case 1495
                retStr = MLString.ml_string(6472, "Wn 2")
            Case 1496
                retStr = MLString.ml_string(6473, "Zeta Den 1")
            Case 1497
                retStr = MLString.ml_string(6474, "Zeta Den 2")
            Case 1498
                retStr = MLString.ml_string(6475, "Zeta Num 1")
            Case 1499
                retStr = MLString.ml_string(6476, "Zeta Num 2")
            ' IDs 1500 to 1508 label the rated-data fields for the power input, field and
            ' generator.
            Case 1500
                retStr = MLString.ml_string(6477, "Inverter for SCT/PPT")
            Case 1501
                retStr = MLString.ml_string(6478, "Voltage")
            Case 1502
                retStr = MLString.ml_string(6479, "Current - Full Load")
            Case 1503
                retStr = MLString.ml_string(6480, "Current - No Load")
            Case 1504
                retStr = MLString.ml_string(6481, "Rated Field Volt FullLoad")
            Case 1505
                retStr = MLString.ml_string(6482, "Rated Field Volt NoLoad")
            Case 1506
                retStr = MLString.ml_string(6483, "Current")
            Case 1507
                retStr = MLString.ml_string(6484, "PF (Power Factor)")
            Case 1508
                retStr = MLString.ml_string(6485, "Rating")
            Case 1509
                retStr = MLString.ml_string(6486, "Sample Rate")
            ' IDs 1510 to 1513 label the SCL level and timing settings.
            Case 1510
                retStr = MLString.ml_string(6487, "High SCL Level")
            Case 1511
                retStr = MLString.ml_string(6488, "High SCL Time")
            Case 1512
                retStr = MLString.ml_string(6489, "Initial Delay")
            Case 1513
                retStr = MLString.ml_string(6490, "Low SCL Level")
            ' IDs 1514 to 1519 label transformer ratings and connection: the voltages at
            ' 1514/1515, connection and rotation, then the currents at 1518/1519.
            Case 1514
                retStr = MLString.ml_string(6491, "Primary Voltage")
            Case 1515
                retStr = MLString.ml_string(6492, "Secondary Voltage")
            Case 1516
                retStr = MLString.ml_string(6493, "Phase Connection")
            Case 1517
                retStr = MLString.ml_string(6494, "Phase Rotation")
            Case 1518
                retStr = MLString.ml_string(6495, "Primary Current")
            Case 1519
                retStr = MLString.ml_string(6496, "Secondary Current")
            ' IDs 1520 to 1524 cover SER, auto-save and soft-start labels on ID + 4977.
            Case 1520
                retStr = MLString.ml_string(6497, "Read SER New")
            Case 1521
                retStr = MLString.ml_string(6498, "Reset SER")
            Case 1522
                retStr = MLString.ml_string(6499, "Auto Save")
            Case 1523
                retStr = MLString.ml_string(6500, "Soft Start Level")
            Case 1524
                retStr = MLString.ml_string(6501, "Soft Start Time")
            ' IDs 1525 to 1531 label PF limits and per-unit display quantities. Vfd (p.u) at 1531
            ' passes 6508.
            Case 1525
                retStr = MLString.ml_string(6502, "PF - Lagging")
            Case 1526
                retStr = MLString.ml_string(6503, "PF - Leading")
            Case 1527
                retStr = MLString.ml_string(6504, "Ifd (p.u)")
            Case 1528
                retStr = MLString.ml_string(6505, "vars")
            Case 1529
                retStr = MLString.ml_string(6506, "vars (p.u.)")
            Case 1530
                retStr = MLString.ml_string(6507, "Vavg (p.u.)")
            Case 1531
                retStr = MLString.ml_string(6508, "Vfd (p.u)")
            ' Low keys break this block in several places: 1532 → 197, 1534 → 198, 1537 → 195 and
            ' 1538 → 194. The offsets shift with them: 1533 passes 6509 (4976), 1535 passes 6510
            ' (4975), and ID 1539 passes 1539 + 4973 = 6512.
            Case 1532
                retStr = MLString.ml_string(197, "High Level")
            Case 1533
                retStr = MLString.ml_string(6509, "High Time")
            Case 1534
                retStr = MLString.ml_string(198, "Low Level")
            Case 1535
                retStr = MLString.ml_string(6510, "Middle Level")
            Case 1536
                retStr = MLString.ml_string(6511, "Medium Time")
            Case 1537
                retStr = MLString.ml_string(195, "Reset Coefficient")
            Case 1538
                retStr = MLString.ml_string(194, "Reset Method")
            ' IDs 1539 to 1544 are test-signal injection points. The sweep parameters follow from
            ' 1545.
            Case 1539
                retStr = MLString.ml_string(6512, "AVR Summing")
            Case 1540
                retStr = MLString.ml_string(6513, "Signal Input")
            Case 1541
                retStr = MLString.ml_string(6514, "PSS Comp Frequency")
            Case 1542
                retStr = MLString.ml_string(6515, "PSS Electric Power")
            Case 1543
                retStr = MLString.ml_string(6516, "Manual Summing")
            Case 1544
                retStr = MLString.ml_string(6517, "var/PF")
            ' IDs 1545 to 1552 label the frequency-sweep and offset settings.
            Case 1545
                retStr = MLString.ml_string(6518, "Frequency Step")
            Case 1546
                retStr = MLString.ml_string(6519, "Start Freq")
            Case 1547
                retStr = MLString.ml_string(6520, "Stop Freq")
            Case 1548
                retStr = MLString.ml_string(6521, "Sweep Type")
            Case 1549
                retStr = MLString.ml_string(6522, "Duration")
            Case 1550
                retStr = MLString.ml_string(6523, "Magnitude (%)")
            Case 1551
                retStr = MLString.ml_string(6524, "Offset (dc)")
            Case 1552
                retStr = MLString.ml_string(6525, "PSS Derived Speed")
            ' IDs 1553 to 1562 label the PSS power filter and V/Hz limiter settings.
            Case 1553
                retStr = MLString.ml_string(6526, "Real Power Exponent")
            Case 1554
                retStr = MLString.ml_string(6527, "Real Power Filter Time Constant")
            Case 1555
                retStr = MLString.ml_string(6528, "Corner Frequency")
            Case 1556
                retStr = MLString.ml_string(6529, "Corner Frequency 2")
            Case 1557
                retStr = MLString.ml_string(6530, "V/Hz High Limiter")
            Case 1558
                retStr = MLString.ml_string(6531, "V/Hz Low Limiter")
            Case 1559
                retStr = MLString.ml_string(6532, "Minimum Frequency")
            Case 1560
                retStr = MLString.ml_string(6533, "Slope")
            Case 1561
                retStr = MLString.ml_string(6534, "Slope 2")
            Case 1562
                retStr = MLString.ml_string(6535, "V/Hz Time Limiter")
            ' IDs 1563 to 1567 are miscellaneous settings ending with the loop-gain label.
            Case 1563
                retStr = MLString.ml_string(6536, "UpgradeSoftware")
            Case 1564
                retStr = MLString.ml_string(6537, "Band")
            Case 1565
                retStr = MLString.ml_string(6538, "Enabled")
            Case 1566
                retStr = MLString.ml_string(6539, "Gen to Bus PT Match Level")
            Case 1567
                retStr = MLString.ml_string(6540, "Kg - Loop Gain")
            ' Each configurable element has four labels: Alarm Configuration, Contact Recognition,
            ' Label Text and Activation Delay. Element k starts at 1568 + 4(k − 1), so element 3
            ' starts at 1576, and element 8 ends at 1599.
            Case 1568
                retStr = MLString.ml_string(6541, "Element #1 Alarm Configuration")
            Case 1569
                retStr = MLString.ml_string(6542, "Element #1 Contact Recognition")
            Case 1570
                retStr = MLString.ml_string(6543, "Element #1 Label Text")
            Case 1571
                retStr = MLString.ml_string(6544, "Element #1 Activation Delay")
            Case 1572
                retStr = MLString.ml_string(6545, "Element #2 Alarm Configuration")
            Case 1573
                retStr = MLString.ml_string(6546, "Element #2 Contact Recognition")
            Case 1574
                retStr = MLString.ml_string(6547, "Element #2 Label Text")
            Case 1575
                retStr = MLString.ml_string(6548, "Element #2 Activation Delay")
            Case 1576
                retStr = MLString.ml_string(6549, "Element #3 Alarm Configuration")
            Case 1577
                retStr = MLString.ml_string(6550, "Element #3 Contact Recognition")
            Case 1578
                retStr = MLString.ml_string(6551, "Element #3 Label Text")
            Case 1579
                retStr = MLString.ml_string(6552, "Element #3 Activation Delay")
            Case 1580
                retStr = MLString.ml_string(6553, "Element #4 Alarm Configuration")
            Case 1581
                retStr = MLString.ml_string(6554, "Element #4 Contact Recognition")
            Case 1582
                retStr = MLString.ml_string(6555, "Element #4 Label Text")
            Case 1583
                retStr = MLString.ml_string(6556, "Element #4 Activation Delay")
            Case 1584
                retStr = MLString.ml_string(6557, "Element #5 Alarm Configuration")
            Case 1585
                retStr = MLString.ml_string(6558, "Element #5 Contact Recognition")
            Case 1586
                retStr = MLString.ml_string(6559, "Element #5 Label Text")
            Case 1587
                retStr = MLString.ml_string(6560, "Element #5 Activation Delay")
            Case 1588
                retStr = MLString.ml_string(6561, "Element #6 Alarm Configuration")
            Case 1589
                retStr = MLString.ml_string(6562, "Element #6 Contact Recognition")
            Case 1590
                retStr = MLString.ml_string(6563, "Element #6 Label Text")
            Case 1591
                retStr = MLString.ml_string(6564, "Element #6 Activation Delay")
            Case 1592
                retStr = MLString.ml_string(6565, "Element #7 Alarm Configuration")
            Case 1593
                retStr = MLString.ml_string(6566, "Element #7 Contact Recognition")
            Case 1594
                retStr = MLString.ml_string(6567, "Element #7 Label Text")
            Case 1595
                retStr = MLString.ml_string(6568, "Element #7 Activation Delay")
            Case 1596
                retStr = MLString.ml_string(6569, "Element #8 Alarm Configuration")
            Case 1597
                retStr = MLString.ml_string(6570, "Element #8 Contact Recognition")
            Case 1598
                retStr = MLString.ml_string(6571, "Element #8 Label Text")
            Case 1599
                retStr = MLString.ml_string(6572, "Element #8 Activation Delay")
            ' IDs 1600 and 1601 are the field voltage load points. The settings tree headers begin
            ' at 1602.
            Case 1600
                retStr = MLString.ml_string(6573, "Voltage - Full Load")
            Case 1601
                retStr = MLString.ml_string(6574, "Voltage - No Load")
            ' IDs 1602 to 1622 are settings tree headers in menu order. AVR/FCR Setpoints at 1621
            ' passes 6594.
            Case 1602
                retStr = MLString.ml_string(6575, "General Settings")
            Case 1603
                retStr = MLString.ml_string(6576, "Device Security Setup")
            Case 1604
                retStr = MLString.ml_string(6577, "User Name Setup")
            Case 1605
                retStr = MLString.ml_string(6578, "Port Access Setup")
            Case 1606
                retStr = MLString.ml_string(6579, "Access Control")
            Case 1607
                retStr = MLString.ml_string(6580, "Clock Setup")
            Case 1608
                retStr = MLString.ml_string(6581, "Display Units")
            Case 1609
                retStr = MLString.ml_string(6582, "Communications")
            Case 1610
                retStr = MLString.ml_string(6583, "Modbus Setup")
            Case 1611
                retStr = MLString.ml_string(6584, "System Parameters")
            Case 1612
                retStr = MLString.ml_string(6585, "Rated Data")
            Case 1613
                retStr = MLString.ml_string(6586, "Sensing Transformers")
            Case 1614
                retStr = MLString.ml_string(6587, "Report Configuration")
            Case 1615
                retStr = MLString.ml_string(6588, "Data Log Setup")
            Case 1616
                retStr = MLString.ml_string(6589, "Mode Triggers")
            Case 1617
                retStr = MLString.ml_string(6590, "Level Triggers")
            Case 1618
                retStr = MLString.ml_string(6591, "Logic Triggers")
            Case 1619
                retStr = MLString.ml_string(6592, "Operating Settings")
            Case 1620
                retStr = MLString.ml_string(6593, "Setpoint Configure")
            Case 1621
                retStr = MLString.ml_string(6594, "AVR/FCR Setpoints")
            Case 1622
                retStr = MLString.ml_string(6595, "var/PF Setpoints")
            ' Auxiliary Input passes key 153. Parallel/Line Drop Compensation at ID 1624 then
            ' passes 1624 + 4972 = 6596.
            Case 1623
                retStr = MLString.ml_string(153, "Auxiliary Input")
            Case 1624
                retStr = MLString.ml_string(6596, "Parallel/Line Drop Compensation")
            Case 1625
                retStr = MLString.ml_string(6597, "Auto Tracking")
            Case 1626
                retStr = MLString.ml_string(6598, "Startup")
            ' ID 1627 is a comma list returned as one string. The limiter configuration headers
            ' follow it to 1636.
            Case 1627
                retStr = MLString.ml_string(6599, "var, PF, OEL, UEL, SCL")
            Case 1628
                retStr = MLString.ml_string(6600, "OEL Configure")
            Case 1629
                retStr = MLString.ml_string(6601, "OEL Summing Point")
            Case 1630
                retStr = MLString.ml_string(6602, "OEL Takeover")
            Case 1631
                retStr = MLString.ml_string(6603, "UEL Configure")
            Case 1632
                retStr = MLString.ml_string(6604, "UEL Primary Custom Curve")
            Case 1633
                retStr = MLString.ml_string(6605, "UEL Secondary Custom Curve")
            Case 1634
                retStr = MLString.ml_string(6606, "Configure")
            Case 1635
                retStr = MLString.ml_string(6607, "Parameter")
            Case 1636
                retStr = MLString.ml_string(6608, "Output Limiter")
            ' IDs 1637 to 1643 are protection headers. Configurable Protection #k follows at 1643
            ' + k for k from 1 to 8.
            Case 1637
                retStr = MLString.ml_string(6609, "Generator Undervoltage (27)")
            Case 1638
                retStr = MLString.ml_string(6610, "Generator Overvoltage (59)")
            Case 1639
                retStr = MLString.ml_string(6611, "Loss of Sensing (LOS)")
            Case 1640
                retStr = MLString.ml_string(6612, "Frequency (81O)")
            Case 1641
                retStr = MLString.ml_string(6613, "Frequency (81U)")
            Case 1642
                retStr = MLString.ml_string(6614, "Exciter Diode Monitor (EDM)")
            Case 1643
                retStr = MLString.ml_string(6615, "Sync Check (25)")
            ' Configurable Protection #1 is 1644, passing 6616. #8 is 1651, passing 6623.
            Case 1644
                retStr = MLString.ml_string(6616, "Configurable Protection #1")
            Case 1645
                retStr = MLString.ml_string(6617, "Configurable Protection #2")
            Case 1646
                retStr = MLString.ml_string(6618, "Configurable Protection #3")
            Case 1647
                retStr = MLString.ml_string(6619, "Configurable Protection #4")
            Case 1648
                retStr = MLString.ml_string(6620, "Configurable Protection #5")
            Case 1649
                retStr = MLString.ml_string(6621, "Configurable Protection #6")
            Case 1650
                retStr = MLString.ml_string(6622, "Configurable Protection #7")
            Case 1651
                retStr = MLString.ml_string(6623, "Configurable Protection #8")
            ' IDs 1652 to 1658 label programmable inputs, outputs, alarms, logic, timers and
            ' counters.
            Case 1652
                retStr = MLString.ml_string(6624, "Programmable Inputs")
            Case 1653
                retStr = MLString.ml_string(6625, "Programmable Outputs")
            Case 1654
                retStr = MLString.ml_string(6626, "User Programmable Alarms")
            Case 1655
                retStr = MLString.ml_string(6627, "BESTlogic™Plus Programmable Logic")
            Case 1656
                retStr = MLString.ml_string(6628, "Logic Timers (1-8)")
            Case 1657
                retStr = MLString.ml_string(6629, "Logic Timers (9-16)")
            Case 1658
                retStr = MLString.ml_string(6630, "Logic Counters")
            ' IDs 1659 to 1663 label the style and option fields.
            Case 1659
                retStr = MLString.ml_string(6631, "CT Secondary Option")
            Case 1660
                retStr = MLString.ml_string(6632, "Control Option")
            Case 1661
                retStr = MLString.ml_string(6633, "Generator Protection Option")
            Case 1662
                retStr = MLString.ml_string(6634, "USB Mounting Option")
            Case 1663
                retStr = MLString.ml_string(6635, "Mounting Orientation")
            ' The numeric texts here come back as strings, not numbers. "1" at ID 1665 uses key
            ' 75. The offset then becomes 4971, so ID 1666 passes 6637.
            Case 1664
                retStr = MLString.ml_string(6636, "0.5")
            Case 1665
                retStr = MLString.ml_string(75, "1")
            Case 1666
                retStr = MLString.ml_string(6637, "2")
            ' IDs 1667 to 1673 list access levels from Read to Factory, one ID each, on the 4971
            ' offset.
            Case 1667
                retStr = MLString.ml_string(6638, "Read Access")
            Case 1668
                retStr = MLString.ml_string(6639, "Control Access")
            Case 1669
                retStr = MLString.ml_string(6640, "Operator Access")
            Case 1670
                retStr = MLString.ml_string(6641, "Setting Access")
            Case 1671
                retStr = MLString.ml_string(6642, "Design Access")
            Case 1672
                retStr = MLString.ml_string(6643, "Administrator Access")
            Case 1673
                retStr = MLString.ml_string(6644, "Factory Access")
            ' IDs 1674 to 1677 label graphics modules and alarm configuration choices.
            Case 1674
                retStr = MLString.ml_string(6645, "Default Graphics Module")
            Case 1675
                retStr = MLString.ml_string(6646, "Alternate Graphics Module")
            Case 1676
                retStr = MLString.ml_string(6647, "Status Only")
            Case 1677
                retStr = MLString.ml_string(6648, "Alarm")
            ' IDs 1678 to 1710 are metering labels for generator and bus readings. Several are
            ' literals, as marked below.
            Case 1678
                retStr = MLString.ml_string(6649, "Gen VAB")
            Case 1679
                retStr = MLString.ml_string(6650, "Gen VBC")
            Case 1680
                retStr = MLString.ml_string(6651, "Gen VCA")
            Case 1681
                retStr = MLString.ml_string(6652, "Gen V Average")
            Case 1682
                retStr = MLString.ml_string(6653, "Bus Freq")
            Case 1683
                retStr = MLString.ml_string(6654, "Gen Freq")
            Case 1684
                retStr = MLString.ml_string(6655, "Gen PF")
            ' IDs 1685 and 1686 are upper-case literals. The lower-case forms come through
            ' ml_string at IDs 2033 and 2034 with keys 7082 and 7083. The offset is unaffected: ID
            ' 1687 passes 1687 + 4971 = 6658.
            Case 1685
                retStr = "KWH"
            Case 1686
                retStr = "KVARH"
            ' The generator current labels run from 1687 to 1690 on the 4971 offset.
            Case 1687
                retStr = MLString.ml_string(6658, "Gen IA")
            Case 1688
                retStr = MLString.ml_string(6659, "Gen IB")
            Case 1689
                retStr = MLString.ml_string(6660, "Gen IC")
            Case 1690
                retStr = MLString.ml_string(6661, "Gen I Average")
            ' IDs 1691 to 1693 are literals. Keys 6662 to 6664, which 1691 + 4971 would give, are
            ' passed by IDs 2035 to 2037 with lower-case texts in the same order.
            Case 1691
                retStr = "KW Total"
            Case 1692
                retStr = "KVA Total"
            Case 1693
                retStr = "KVAR Total"
            ' IDs 1694 to 1698 label exciter, auxiliary and setpoint readings. They pass keys 6665
            ' to 6669.
            Case 1694
                retStr = MLString.ml_string(6665, "Exciter Field Voltage")
            Case 1695
                retStr = MLString.ml_string(6666, "Exciter Field Current")
            Case 1696
                retStr = MLString.ml_string(6667, "Auxilary Input Voltage")
            Case 1697
                retStr = MLString.ml_string(6668, "Auxilary Input Current")
            Case 1698
                retStr = MLString.ml_string(6669, "Setpoint Position")
            ' These nine per-phase literals map one-to-one onto the ml_string forms at 2038 to
            ' 2046: ID 1699 + j pairs with 2038 + j. Because the literals take their key
            ' positions, ID 1708 passes 1708 + 4971 = 6679.
            Case 1699
                retStr = "KW A"
            Case 1700
                retStr = "KW B"
            Case 1701
                retStr = "KW C"
            Case 1702
                retStr = "KVAR A"
            Case 1703
                retStr = "KVAR B"
            Case 1704
                retStr = "KVAR C"
            Case 1705
                retStr = "KVA A"
            Case 1706
                retStr = "KVA B"
            Case 1707
                retStr = "KVA C"
            ' IDs 1708 to 1710 are the line-to-neutral generator voltages.
            Case 1708
                retStr = MLString.ml_string(6679, "Gen VAN")
            Case 1709
                retStr = MLString.ml_string(6680, "Gen VBN")
            Case 1710
                retStr = MLString.ml_string(6681, "Gen VCN")
            ' IDs 1711 to 1715 name test inputs and loop labels.
            Case 1711
                retStr = MLString.ml_string(6682, "DECS Input")
            Case 1712
                retStr = MLString.ml_string(6683, "PSS Test Input")
            Case 1713
                retStr = MLString.ml_string(6684, "Limiter Scaling")
            Case 1714
                retStr = MLString.ml_string(6685, "Inner Loop")
            Case 1715
                retStr = MLString.ml_string(6686, "Outer Loop")
            ' The baud labels double from 1200 at ID 1716 to 38400 at ID 1721, following 1200 ×
            ' 2^(ID − 1716). ID 1719 gives 9600. The last two, 57600 and 115200, do not follow the
            ' doubling.
            Case 1716
                retStr = MLString.ml_string(6687, "1200 Baud")
            Case 1717
                retStr = MLString.ml_string(6688, "2400 Baud")
            Case 1718
                retStr = MLString.ml_string(6689, "4800 Baud")
            Case 1719
                retStr = MLString.ml_string(6690, "9600 Baud")
            Case 1720
                retStr = MLString.ml_string(6691, "19200 Baud")
            Case 1721
                retStr = MLString.ml_string(6692, "38400 Baud")
            Case 1722
                retStr = MLString.ml_string(6693, "57600 Baud")
            Case 1723
                retStr = MLString.ml_string(6694, "115200 Baud")
            ' IDs 1724 to 1728 are option values for the serial mode, output count and level
            ' trigger.
            Case 1724
                retStr = MLString.ml_string(6695, "Binary")
            Case 1725
                retStr = MLString.ml_string(6696, "ASCII")
            Case 1726
                retStr = MLString.ml_string(6697, "18 Outputs")
            Case 1727
                retStr = MLString.ml_string(6698, "24 Outputs")
            Case 1728
                retStr = MLString.ml_string(6699, "No Level Trigger")
            ' IDs 1729 to 1786 follow a "symbol : description {unit}" pattern for level-trigger
            ' parameters. Each is one string, and this method does not split symbol from
            ' description.
            Case 1729
                retStr = MLString.ml_string(6700, "Vab : PhA-PhB L-L Voltage {p.u}")
            Case 1730
                retStr = MLString.ml_string(6701, "Vbc : PhB-PhC L-L Voltage {p.u}")
            Case 1731
                retStr = MLString.ml_string(6702, "Vca : PhC-PhA L-L Voltage {p.u}")
            Case 1732
                retStr = MLString.ml_string(6703, "Vbus : Bus Voltage {p.u}")
            Case 1733
                retStr = MLString.ml_string(6704, "Ia : Phase A Current {p.u}")
            Case 1734
                retStr = MLString.ml_string(6705, "Ib : Phase B Current {p.u}")
            Case 1735
                retStr = MLString.ml_string(6706, "Ic : Phase C Current {p.u}")
            Case 1736
                retStr = MLString.ml_string(6707, "Vavg : Avg L-L Voltage {p.u}")
            Case 1737
                retStr = MLString.ml_string(6708, "Iavg : Avg Line Current {p.u}")
            Case 1738
                retStr = MLString.ml_string(6709, "Iaux : Cross Current Input {p.u}")
            Case 1739
                retStr = MLString.ml_string(6710, "Vfd : Field Voltage {p.u}")
            Case 1740
                retStr = MLString.ml_string(6711, "Ifd : Field Current {p.u}")
            Case 1741
                retStr = MLString.ml_string(6712, "Vaux : Aux Voltage Input {p.u}")
            ' IDs 1742 to 1745 are power and PF parameters. Their kilo-unit variants appear at
            ' 1831 to 1833.
            Case 1742
                retStr = MLString.ml_string(6713, "W : Real Power {p.u.}")
            Case 1743
                retStr = MLString.ml_string(6714, "var : Reactive Power {p.u.}")
            Case 1744
                retStr = MLString.ml_string(6715, "VA : Total Power {p.u.}")
            Case 1745
                retStr = MLString.ml_string(6716, "PF : Power Factor")
            Case 1746
                retStr = MLString.ml_string(6717, "V1 : Positive Sequence Voltage {p.u.}")
            Case 1747
                retStr = MLString.ml_string(6718, "V2 : Negative Sequence Voltage {p.u.}")
            Case 1748
                retStr = MLString.ml_string(6719, "I1 : Positive Sequence Current {p.u.}")
            Case 1749
                retStr = MLString.ml_string(6720, "I2 : Negative Sequence Current {p.u.}")
            ' IDs 1750 to 1757 are frequency, test-signal and PSS input parameters.
            Case 1750
                retStr = MLString.ml_string(6721, "G Hz : Generator Frequency (Hz)")
            Case 1751
                retStr = MLString.ml_string(6722, "B Hz : Bus Frequency {Hz}")
            Case 1752
                retStr = MLString.ml_string(6723, "Test : Frequency Response Signal {p.u.}")
            Case 1753
                retStr = MLString.ml_string(6724, "Ptest : Time Response Signal {p.u.}")
            Case 1754
                retStr = MLString.ml_string(6725, "TermF : Terminal Frequency Deviation {%}")
            Case 1755
                retStr = MLString.ml_string(6726, "CompF : Compensated Frequency Deviation")
            Case 1756
                retStr = MLString.ml_string(6727, "PssW : PSS Electric Power {p.u.}")
            Case 1757
                retStr = MLString.ml_string(6728, "Vtmag : PSS Term Voltage")
            ' From ID 1758 the PSS internal signals are listed by symbol, through the lead-lag
            ' stages.
            Case 1758
                retStr = MLString.ml_string(6729, "x2 : Speed HP #1")
            Case 1759
                retStr = MLString.ml_string(6730, "WashW : Washed Out Speed {p.u.}")
            Case 1760
                retStr = MLString.ml_string(6731, "x5 : Power HP #1 {p.u.}")
            Case 1761
                retStr = MLString.ml_string(6732, "WashP : Washed Out Power {p.u.}")
            Case 1762
                retStr = MLString.ml_string(6733, "x7 : Mechanical Power {p.u.}")
            Case 1763
                retStr = MLString.ml_string(6734, "x8 : Mechanical Power LP #1")
            Case 1764
                retStr = MLString.ml_string(6735, "x9 : Mechanical Power LP #2")
            Case 1765
                retStr = MLString.ml_string(6736, "x10 : Mechanical Power LP #3")
            Case 1766
                retStr = MLString.ml_string(6737, "x11 : Mechanical Power LP #4")
            Case 1767
                retStr = MLString.ml_string(6738, "MechP : Filtered Mechanical Power {p.u.}")
            Case 1768
                retStr = MLString.ml_string(6739, "Synth : Synthesized Speed {p.u.}")
            Case 1769
                retStr = MLString.ml_string(6740, "Tflt1 : Torsional Filter #1 {p.u.}")
            Case 1770
                retStr = MLString.ml_string(6741, "x29 : Torsional Filter #2 {p.u.}")
            ' The lead-lag parameters are at 1771 to 1774. Their symbols are not consecutive, but
            ' their IDs are.
            Case 1771
                retStr = MLString.ml_string(6742, "x15 : Lead-Lag #1 {p.u.}")
            Case 1772
                retStr = MLString.ml_string(6743, "x16 : Lead-Lag #2 {p.u.}")
            Case 1773
                retStr = MLString.ml_string(6744, "x17 : Lead-Lag #3 {p.u.}")
            Case 1774
                retStr = MLString.ml_string(6745, "x31 : Lead-Lag #4 {p.u.}")
            Case 1775
                retStr = MLString.ml_string(6746, "Prelim : Pre-Limit Output {p.u.}")
            Case 1776
                retStr = MLString.ml_string(6747, "Post : Post-Limit Output {p.u.}")
            Case 1777
                retStr = MLString.ml_string(6748, "POut : Final PSS Output {p.u.}")
            ' IDs 1778 to 1786 are controller output and state parameters.
            Case 1778
                retStr = MLString.ml_string(6749, "CntOp : Control Output {p.u.}")
            Case 1779
                retStr = MLString.ml_string(6750, "TrnOp : Internal State {p.u.}")
            Case 1780
                retStr = MLString.ml_string(6751, "ErrIn : Avr Error Signal")
            Case 1781
                retStr = MLString.ml_string(6752, "OelOutput : OEL Controller Output")
            Case 1782
                retStr = MLString.ml_string(6753, "UelOutput : UEL Controller Output")
            Case 1783
                retStr = MLString.ml_string(6754, "SclOutput : SCL Controller Output")
            Case 1784
                retStr = MLString.ml_string(6755, "NullBalance : Null Balance Level {p.u.}")
            Case 1785
                retStr = MLString.ml_string(6756, "NullState: Null Balance State")
            Case 1786
                retStr = MLString.ml_string(6757, "PositionInd : Position Indication {p.u.}")
            ' IDs 1787 to 1802 are short internal signal names on ID + 4971. PowerInput at 1802
            ' passes 6773.
            Case 1787
                retStr = MLString.ml_string(6758, "AvrOut")
            Case 1788
                retStr = MLString.ml_string(6759, "FcrErr")
            Case 1789
                retStr = MLString.ml_string(6760, "FcrState")
            Case 1790
                retStr = MLString.ml_string(6761, "FcrOut")
            Case 1791
                retStr = MLString.ml_string(6762, "var/PfErr")
            Case 1792
                retStr = MLString.ml_string(6763, "var/PfState")
            Case 1793
                retStr = MLString.ml_string(6764, "var/PfOut")
            Case 1794
                retStr = MLString.ml_string(6765, "OelState")
            Case 1795
                retStr = MLString.ml_string(6766, "UelState")
            Case 1796
                retStr = MLString.ml_string(6767, "SclState")
            Case 1797
                retStr = MLString.ml_string(6768, "RCC")
            Case 1798
                retStr = MLString.ml_string(6769, "OelRef")
            Case 1799
                retStr = MLString.ml_string(6770, "UelRef")
            Case 1800
                retStr = MLString.ml_string(6771, "SclIRef")
            Case 1801
                retStr = MLString.ml_string(6772, "SclPfRef")
            Case 1802
                retStr = MLString.ml_string(6773, "PowerInput")
            ' IDs 1803 to 1808 are option values for contact recognition and output types.
            Case 1803
                retStr = MLString.ml_string(6774, "Always")
            Case 1804
                retStr = MLString.ml_string(6775, "While Engine Running Only")
            Case 1805
                retStr = MLString.ml_string(6776, "Pulse")
            Case 1806
                retStr = MLString.ml_string(6777, "Continuous")
            Case 1807
                retStr = MLString.ml_string(6778, "Continuous Pulse")
            Case 1808
                retStr = MLString.ml_string(6779, "Proportional Pulse")
            ' IDs 1809 to 1811 are data-log mode trigger choices.
            Case 1809
                retStr = MLString.ml_string(6780, "No Trigger")
            Case 1810
                retStr = MLString.ml_string(6781, "Manual Control Trigger")
            Case 1811
                retStr = MLString.ml_string(6782, "AVR Control Trigger")
            ' IDs 1812 and 1813 are the CT secondary ratings. The date format choices follow at
            ' 1814 to 1816.
            Case 1812
                retStr = MLString.ml_string(6783, "1A")
            Case 1813
                retStr = MLString.ml_string(6784, "5A")
            ' The three date formats come back as their pattern strings. This method does no date
            ' formatting with them.
            Case 1814
                retStr = MLString.ml_string(6785, "YYYY-MM-DD")
            Case 1815
                retStr = MLString.ml_string(6786, "MM-DD-YYYY")
            Case 1816
                retStr = MLString.ml_string(6787, "DD-MM-YYYY")
            ' IDs 1817 to 1821 are disabled, direction and daylight-saving date choices.
            Case 1817
                retStr = MLString.ml_string(6788, "Disabled")
            Case 1818
                retStr = MLString.ml_string(6789, "Over")
            Case 1819
                retStr = MLString.ml_string(6790, "Under")
            Case 1820
                retStr = MLString.ml_string(6791, "Floating Dates")
            Case 1821
                retStr = MLString.ml_string(6792, "Fixed Dates")
            ' False and True at 1822 and 1823 are label texts, not Boolean values.
            Case 1822
                retStr = MLString.ml_string(6793, "False")
            Case 1823
                retStr = MLString.ml_string(6794, "True")
            Case 1824
                retStr = MLString.ml_string(6795, "Disabled Trigger")
            Case 1825
                retStr = MLString.ml_string(6796, "Enabled Trigger")
            Case 1826
                retStr = MLString.ml_string(6797, "External Mode")
            Case 1827
                retStr = MLString.ml_string(6798, "Internal Mode")
            ' IDs 1828 to 1830 label phase count and the level-trigger-off choice.
            Case 1828
                retStr = MLString.ml_string(6799, "Single Phase")
            Case 1829
                retStr = MLString.ml_string(6800, "Three Phase")
            Case 1830
                retStr = MLString.ml_string(6801, "NO Level Trigger")
            ' IDs 1831 to 1834 are the kilo-unit forms of the parameters at 1742 to 1744 and 1756.
            Case 1831
                retStr = MLString.ml_string(6802, "KW : Real Power {p.u.}")
            Case 1832
                retStr = MLString.ml_string(6803, "Kvar : Reactive Power {p.u.}")
            Case 1833
                retStr = MLString.ml_string(6804, "KVA : Total Power {p.u.}")
            Case 1834
                retStr = MLString.ml_string(6805, "PssKW : Pss Electric Power {p.u.}")
            ' IDs 1835 and 1836 pass keys 7110 and 7111. The offset 4971 resumes at ID 1837 with
            ' 6808.
            Case 1835
                retStr = MLString.ml_string(7110, "Var/PfErr")
            Case 1836
                retStr = MLString.ml_string(7111, "Var/PfOut")
            ' IDs 1837 to 1846 are numeric option texts returned as strings.
            Case 1837
                retStr = MLString.ml_string(6808, "0.1")
            Case 1838
                retStr = MLString.ml_string(6809, "0.2")
            Case 1839
                retStr = MLString.ml_string(6810, "0.67")
            Case 1840
                retStr = MLString.ml_string(6811, "0.77")
            Case 1841
                retStr = MLString.ml_string(6812, "1.25")
            Case 1842
                retStr = MLString.ml_string(6813, "1.67")
            Case 1843
                retStr = MLString.ml_string(6814, "2.5")
            Case 1844
                retStr = MLString.ml_string(6815, "3.33")
            Case 1845
                retStr = MLString.ml_string(6816, "5")
            Case 1846
                retStr = MLString.ml_string(6817, "10")
            ' Manual passes key 123. Auto at ID 1848 then passes 1848 + 4970 = 6818.
            Case 1847
                retStr = MLString.ml_string(123, "Manual")
            Case 1848
                retStr = MLString.ml_string(6818, "Auto")
            Case 1849
                retStr = MLString.ml_string(6819, "Custom")
            ' IDs 1850 to 1853 are latching and include/exclude choices.
            Case 1850
                retStr = MLString.ml_string(6820, "Latching")
            Case 1851
                retStr = MLString.ml_string(6821, "Non-Latching")
            Case 1852
                retStr = MLString.ml_string(6822, "Exclude")
            Case 1853
                retStr = MLString.ml_string(6823, "Include")
            ' IDs 1854 and 1855 are the rate choices. Four language names follow at 1856 to 1859.
            Case 1854
                retStr = MLString.ml_string(6824, "125 kbps")
            Case 1855
                retStr = MLString.ml_string(6825, "250 kbps")
            ' The language names are plain labels, and this method does not change language
            ' itself.
            Case 1856
                retStr = MLString.ml_string(6826, "English")
            Case 1857
                retStr = MLString.ml_string(6827, "Russian")
            Case 1858
                retStr = MLString.ml_string(6828, "Spanish")
            Case 1859
                retStr = MLString.ml_string(6829, "German")
            ' IDs 1860 to 1862 are the level trigger direction choices.
            Case 1860
                retStr = MLString.ml_string(6830, "Upper Trigger")
            Case 1861
                retStr = MLString.ml_string(6831, "Lower Trigger")
            Case 1862
                retStr = MLString.ml_string(6832, "Upper/Lower Trigger")
            ' The limiter triggers at 1863 to 1870 follow a bit pattern: with j = ID − 1863, UEL
            ' is bit 1, OEL is bit 2 and SCL is bit 4. For example, j = 5 is UEL plus SCL at 1868,
            ' and j = 7 is all three at 1870.
            Case 1863
                retStr = MLString.ml_string(6833, "Limiter Off Trigger")
            Case 1864
                retStr = MLString.ml_string(6834, "Limiter UEL Trigger")
            Case 1865
                retStr = MLString.ml_string(6835, "Limiter OEL Trigger")
            Case 1866
                retStr = MLString.ml_string(6836, "Limiter UEL OEL Trigger")
            Case 1867
                retStr = MLString.ml_string(6837, "Limiter SCL Trigger")
            Case 1868
                retStr = MLString.ml_string(6838, "Limiter UEL SCL Trigger")
            Case 1869
                retStr = MLString.ml_string(6839, "Limiter OEL SCL Trigger")
            Case 1870
                retStr = MLString.ml_string(6840, "Limiter UEL OEL SCL Trigger")
            ' IDs 1871 and 1872 are literals. The key positions still count: ID 1873 passes 1873 +
            ' 4970 = 6843.
            Case 1871
                retStr = "cancel request"
            Case 1872
                retStr = "Send Request to Lower setpoint"
            ' IDs 1873 and 1874 are the FCR trigger and the Metric unit choice.
            Case 1873
                retStr = MLString.ml_string(6843, "FCR Trigger")
            Case 1874
                retStr = MLString.ml_string(6844, "Metric")
            ' Month m is ID 1874 + m. January is 1875 and December is 1886, with keys 6845 to
            ' 6856.
            Case 1875
                retStr = MLString.ml_string(6845, "January")
            Case 1876
                retStr = MLString.ml_string(6846, "February")
            Case 1877
                retStr = MLString.ml_string(6847, "March")
            Case 1878
                retStr = MLString.ml_string(6848, "April")
            Case 1879
                retStr = MLString.ml_string(6849, "May")
            Case 1880
                retStr = MLString.ml_string(6850, "June")
            Case 1881
                retStr = MLString.ml_string(6851, "July")
            Case 1882
                retStr = MLString.ml_string(6852, "August")
            Case 1883
                retStr = MLString.ml_string(6853, "September")
            Case 1884
                retStr = MLString.ml_string(6854, "October")
            Case 1885
                retStr = MLString.ml_string(6855, "November")
            Case 1886
                retStr = MLString.ml_string(6856, "December")
            ' IDs 1887 and 1888 are bit-order choices. The nominal frequencies follow.
            Case 1887
                retStr = MLString.ml_string(6857, "LSB First")
            Case 1888
                retStr = MLString.ml_string(6858, "MSB First")
            ' IDs 1889 and 1890 are the nominal frequency choices.
            Case 1889
                retStr = MLString.ml_string(6859, "50 Hz")
            Case 1890
                retStr = MLString.ml_string(6860, "60 Hz")
            ' IDs 1891 to 1894 are timing curve types and On.
            Case 1891
                retStr = MLString.ml_string(6861, "Inverse")
            Case 1892
                retStr = MLString.ml_string(6862, "Integrating")
            Case 1893
                retStr = MLString.ml_string(6863, "Instantaneous")
            Case 1894
                retStr = MLString.ml_string(6864, "On")
            ' This text is an ordinary label from the method's point of view and goes through
            ' ml_string like any other.
            Case 1895
                retStr = MLString.ml_string(6865, "Used for keys that need to be set to true")
            ' IDs 1896 to 1898 are operating-mode trigger choices.
            Case 1896
                retStr = MLString.ml_string(6866, "Operating Mode Off Trigger")
            Case 1897
                retStr = MLString.ml_string(6867, "Operating Mode PF Trigger")
            Case 1898
                retStr = MLString.ml_string(6868, "Operation Mode var Trigger")
            ' IDs 1899 to 1902 are short connection and rotation codes.
            Case 1899
                retStr = MLString.ml_string(6869, "B")
            Case 1900
                retStr = MLString.ml_string(6870, "CT_ABC")
            Case 1901
                retStr = MLString.ml_string(6871, "CA")
            Case 1902
                retStr = MLString.ml_string(6872, "3W-D")
            ' IDs 1903 to 1906 are tuning design and power input choices.
            Case 1903
                retStr = MLString.ml_string(6873, "Pole Zero Cancellation")
            Case 1904
                retStr = MLString.ml_string(6874, "Pole Placement")
            Case 1905
                retStr = MLString.ml_string(6875, "PMG External")
            Case 1906
                retStr = MLString.ml_string(6876, "Shunt")
            ' IDs 1907 and 1912 are literals between run entries. Both keep their key positions,
            ' so 1908 passes 6878 and 1913 passes 6883, each ID + 4970.
            Case 1907
                retStr = "Send request to go to preposition setpoint"
            Case 1908
                retStr = MLString.ml_string(6878, "Maintain")
            Case 1909
                retStr = MLString.ml_string(6879, "Release")
            Case 1910
                retStr = MLString.ml_string(6880, "Der. Speed")
            Case 1911
                retStr = MLString.ml_string(6881, "Der. Freq/Speed")
            ' IDs 1913 to 1916 are RTD type and trigger choices around the literal at 1912.
            Case 1912
                retStr = "Send Request to raise setpoint"
            Case 1913
                retStr = MLString.ml_string(6883, "10 Ohm Copper")
            Case 1914
                retStr = MLString.ml_string(6884, "100 Ohm Platinum")
            Case 1915
                retStr = MLString.ml_string(6885, "Primary Trigger")
            Case 1916
                retStr = MLString.ml_string(6886, "Secondary Trigger")
            ' Step Response passes key 35, so ID 1918 passes 1918 + 4969 = 6887.
            Case 1917
                retStr = MLString.ml_string(35, "Step Response")
            Case 1918
                retStr = MLString.ml_string(6887, "Find System Loop Gain")
            Case 1919
                retStr = MLString.ml_string(6888, "Update PID Gains")
            ' Diagnostic passes key 141, so ID 1921 passes 1921 + 4968 = 6889.
            Case 1920
                retStr = MLString.ml_string(141, "Diagnostic")
            ' IDs 1921 to 1927 list serial framing choices: data bits, then parity, then stop
            ' bits.
            Case 1921
                retStr = MLString.ml_string(6889, "8 bits/character")
            Case 1922
                retStr = MLString.ml_string(6890, "7 bits/character")
            Case 1923
                retStr = MLString.ml_string(6891, "Even Parity")
            Case 1924
                retStr = MLString.ml_string(6892, "Odd Parity")
            Case 1925
                retStr = MLString.ml_string(6893, "No Parity")
            Case 1926
                retStr = MLString.ml_string(6894, "1 stop bit")
            Case 1927
                retStr = MLString.ml_string(6895, "2 stop bits")
            ' IDs 1928 to 1930 are phase pair choices.
            Case 1928
                retStr = MLString.ml_string(6896, "A-B")
            Case 1929
                retStr = MLString.ml_string(6897, "B-C")
            Case 1930
                retStr = MLString.ml_string(6898, "A-C")
            ' IDs 1931 and 1932 are the soft-start mode choices.
            Case 1931
                retStr = MLString.ml_string(6899, "Soft Start Mode Off")
            Case 1932
                retStr = MLString.ml_string(6900, "Soft Start Mode Active")
            ' IDs 1933 to 1935 are literals. ID 1936 passes 1936 + 4968 = 6904, so they keep their
            ' key positions.
            Case 1933
                retStr = "Do not issue start request"
            Case 1934
                retStr = "Issue start request"
            Case 1935
                retStr = "Do not issue stop request"
            ' IDs 1936 to 1938 are trigger-on-mode choices and None.
            Case 1936
                retStr = MLString.ml_string(6904, "Trigger on stop mode")
            Case 1937
                retStr = MLString.ml_string(6905, "Trigger on start mode")
            Case 1938
                retStr = MLString.ml_string(6906, "None")
            ' IDs 1939 to 1945 are CT, orientation, protection and mounting option values.
            Case 1939
                retStr = MLString.ml_string(6907, "1 Amp")
            Case 1940
                retStr = MLString.ml_string(6908, "5 Amp")
            Case 1941
                retStr = MLString.ml_string(6909, "Vertical")
            Case 1942
                retStr = MLString.ml_string(6910, "Horizontal")
            Case 1943
                retStr = MLString.ml_string(6911, "Standard Generator Protection")
            Case 1944
                retStr = MLString.ml_string(6912, "Rear Mounted")
            Case 1945
                retStr = MLString.ml_string(6913, "Front Mounted")
            ' IDs 1946 to 1949 are the OEL mode and sweep type choices.
            Case 1946
                retStr = MLString.ml_string(6914, "Summing Point")
            Case 1947
                retStr = MLString.ml_string(6915, "Takeover")
            Case 1948
                retStr = MLString.ml_string(6916, "Linear Sweep")
            Case 1949
                retStr = MLString.ml_string(6917, "Log Sweep")
            ' IDs 1950 to 1952 are synchronisation and response type choices.
            Case 1950
                retStr = MLString.ml_string(6918, "Anticipatory")
            Case 1951
                retStr = MLString.ml_string(6919, "Phase Lock Loop")
            Case 1952
                retStr = MLString.ml_string(6920, "Time Response")
            ' IDs 1953 to 1957 are test signal location choices.
            Case 1953
                retStr = MLString.ml_string(6921, "AVR Summing Point")
            Case 1954
                retStr = MLString.ml_string(6922, "PID Block output")
            Case 1955
                retStr = MLString.ml_string(6923, "AVR PID Input")
            Case 1956
                retStr = MLString.ml_string(6924, "PSS Comp Freq")
            Case 1957
                retStr = MLString.ml_string(6925, "Manual PID Input")
            ' IDs 1958 to 1961 are signal type choices.
            Case 1958
                retStr = MLString.ml_string(6926, "Step")
            Case 1959
                retStr = MLString.ml_string(6927, "Sine")
            Case 1960
                retStr = MLString.ml_string(6928, "Sine Swept")
            Case 1961
                retStr = MLString.ml_string(6929, "External")
            ' Primary Units passes 1962 + 4968 = 6930. Per Unit then passes key 4953, lowering the
            ' offset to 4967.
            Case 1962
                retStr = MLString.ml_string(6930, "Primary Units")
            Case 1963
                retStr = MLString.ml_string(4953, "Per Unit")
            ' IDs 1964 to 1975 list twelve interval choices from 200ms to 256sec. Each passes ID +
            ' 4967, so the last one passes 6942.
            Case 1964
                retStr = MLString.ml_string(6931, "200ms")
            Case 1965
                retStr = MLString.ml_string(6932, "400ms")
            Case 1966
                retStr = MLString.ml_string(6933, "1sec")
            Case 1967
                retStr = MLString.ml_string(6934, "2sec")
            Case 1968
                retStr = MLString.ml_string(6935, "4sec")
            Case 1969
                retStr = MLString.ml_string(6936, "8sec")
            Case 1970
                retStr = MLString.ml_string(6937, "12sec")
            Case 1971
                retStr = MLString.ml_string(6938, "16sec")
            Case 1972
                retStr = MLString.ml_string(6939, "32sec")
            Case 1973
                retStr = MLString.ml_string(6940, "64sec")
            Case 1974
                retStr = MLString.ml_string(6941, "128sec")
            Case 1975
                retStr = MLString.ml_string(6942, "256sec")
            ' Weekday d is ID 1976 + d, with Sunday as d = 0 and Saturday as d = 6. Keys are 6943
            ' to 6949.
            Case 1976
                retStr = MLString.ml_string(6943, "Sunday")
            Case 1977
                retStr = MLString.ml_string(6944, "Monday")
            Case 1978
                retStr = MLString.ml_string(6945, "Tuesday")
            Case 1979
                retStr = MLString.ml_string(6946, "Wednesday")
            Case 1980
                retStr = MLString.ml_string(6947, "Thursday")
            Case 1981
                retStr = MLString.ml_string(6948, "Friday")
            Case 1982
                retStr = MLString.ml_string(6949, "Saturday")
            ' IDs 1983 and 1984 are the timing mode choices.
            Case 1983
                retStr = MLString.ml_string(6950, "Definite Timing")
            Case 1984
                retStr = MLString.ml_string(6951, "Inverse Timing")
            ' IDs 1985 to 1992 are rotation, hour-mode, mode and limiter choices.
            Case 1985
                retStr = MLString.ml_string(6952, "ABC")
            Case 1986
                retStr = MLString.ml_string(6953, "ACB")
            Case 1987
                retStr = MLString.ml_string(6954, "12 Hour Mode")
            Case 1988
                retStr = MLString.ml_string(6955, "24 Hour Mode")
            Case 1989
                retStr = MLString.ml_string(6956, "Customized")
            Case 1990
                retStr = MLString.ml_string(6957, "Internal")
            Case 1991
                retStr = MLString.ml_string(6958, "UF Limiter")
            Case 1992
                retStr = MLString.ml_string(6959, "V/Hz Limiter")
            ' IDs 1993 to 1996 are active and VMM trigger choices.
            Case 1993
                retStr = MLString.ml_string(6960, "Inactive Trigger")
            Case 1994
                retStr = MLString.ml_string(6961, "Active Trigger")
            Case 1995
                retStr = MLString.ml_string(6962, "VMM Off Trigger")
            Case 1996
                retStr = MLString.ml_string(6963, "VMM On Trigger")
            ' IDs 1997 to 2000 are the four occurrence-of-day choices.
            Case 1997
                retStr = MLString.ml_string(6964, "First")
            Case 1998
                retStr = MLString.ml_string(6965, "Third")
            Case 1999
                retStr = MLString.ml_string(6966, "Fourth")
            Case 2000
                retStr = MLString.ml_string(6967, "Last")
            ' IDs 2001 to 2004 are IRIG decoding and time-reference choices.
            Case 2001
                retStr = MLString.ml_string(6968, "IRIG without Year")
            Case 2002
                retStr = MLString.ml_string(6969, "IRIG with Year")
            Case 2003
                retStr = MLString.ml_string(6970, "Respective to Local Time")
            Case 2004
                retStr = MLString.ml_string(6971, "Respective to UTC Time")
            ' IDs 2005 to 2007 end the 4967 run: Hours at 2007 passes 6974.
            Case 2005
                retStr = MLString.ml_string(6972, "No")
            Case 2006
                retStr = MLString.ml_string(6973, "Yes")
            Case 2007
                retStr = MLString.ml_string(6974, "Hours")
            ' From ID 2008 the keys jump to ID + 5049, so Set passes 7057. Configurable Element k
            ' Set is ID 2008 + k.
            Case 2008
                retStr = MLString.ml_string(7057, "Set")
            Case 2009
                retStr = MLString.ml_string(7058, "Configurable Element 1 Set")
            Case 2010
                retStr = MLString.ml_string(7059, "Configurable Element 2 Set")
            Case 2011
                retStr = MLString.ml_string(7060, "Configurable Element 3 Set")
            Case 2012
                retStr = MLString.ml_string(7061, "Configurable Element 4 Set")
            Case 2013
                retStr = MLString.ml_string(7062, "Configurable Element 5 Set")
            Case 2014
                retStr = MLString.ml_string(7063, "Configurable Element 6 Set")
            Case 2015
                retStr = MLString.ml_string(7064, "Configurable Element 7 Set")
            Case 2016
                retStr = MLString.ml_string(7065, "Configurable Element 8 Set")
            ' Configurable Element k is ID 2016 + k, and Element k is ID 2024 + k. Both stay on
            ' the 5049 offset up to ID 2032 (7081).
            Case 2017
                retStr = MLString.ml_string(7066, "Configurable Element 1")
            Case 2018
                retStr = MLString.ml_string(7067, "Configurable Element 2")
            Case 2019
                retStr = MLString.ml_string(7068, "Configurable Element 3")
            Case 2020
                retStr = MLString.ml_string(7069, "Configurable Element 4")
            Case 2021
                retStr = MLString.ml_string(7070, "Configurable Element 5")
            Case 2022
                retStr = MLString.ml_string(7071, "Configurable Element 6")
            Case 2023
                retStr = MLString.ml_string(7072, "Configurable Element 7")
            Case 2024
                retStr = MLString.ml_string(7073, "Configurable Element 8")
            ' Element k at 2025 to 2032 is the shortest of the three element label forms.
            Case 2025
                retStr = MLString.ml_string(7074, "Element 1")
            Case 2026
                retStr = MLString.ml_string(7075, "Element 2")
            Case 2027
                retStr = MLString.ml_string(7076, "Element 3")
            Case 2028
                retStr = MLString.ml_string(7077, "Element 4")
            Case 2029
                retStr = MLString.ml_string(7078, "Element 5")
            Case 2030
                retStr = MLString.ml_string(7079, "Element 6")
            Case 2031
                retStr = MLString.ml_string(7080, "Element 7")
            Case 2032
                retStr = MLString.ml_string(7081, "Element 8")
            ' IDs 2033 and 2034 are the ml_string forms paired with the literals at 1685 and 1686.
            Case 2033
                retStr = MLString.ml_string(7082, "kWH")
            Case 2034
                retStr = MLString.ml_string(7083, "kvarH")
            ' IDs 2035 to 2037 pass keys 6662 to 6664, the positions the literals at 1691 to 1693
            ' would take on the 4971 offset.
            Case 2035
                retStr = MLString.ml_string(6662, "kW Total")
            Case 2036
                retStr = MLString.ml_string(6663, "kVA Total")
            Case 2037
                retStr = MLString.ml_string(6664, "kvar Total")
            ' IDs 2038 to 2046 return to the 5049 offset: 2038 + 5049 = 7087. They pair one-to-one
            ' with the literals at 1699 to 1707.
            Case 2038
                retStr = MLString.ml_string(7087, "kW A")
            Case 2039
                retStr = MLString.ml_string(7088, "kW B")
            Case 2040
                retStr = MLString.ml_string(7089, "kW C")
            Case 2041
                retStr = MLString.ml_string(7090, "kvar A")
            Case 2042
                retStr = MLString.ml_string(7091, "kvar B")
            Case 2043
                retStr = MLString.ml_string(7092, "kvar C")
            Case 2044
                retStr = MLString.ml_string(7093, "kVA A")
            Case 2045
                retStr = MLString.ml_string(7094, "kVA B")
            Case 2046
                retStr = MLString.ml_string(7095, "kVA C")
            ' Logic Status k is ID 2046 + k for k from 1 to 6, with key = ID + 5885. Status 6 is
            ' 2052, which passes 7937.
            Case 2047
                retStr = MLString.ml_string(7932, "Logic Status 1")
            Case 2048
                retStr = MLString.ml_string(7933, "Logic Status 2")
            Case 2049
                retStr = MLString.ml_string(7934, "Logic Status 3")
            Case 2050
                retStr = MLString.ml_string(7935, "Logic Status 4")
            Case 2051
                retStr = MLString.ml_string(7936, "Logic Status 5")
            Case 2052
                retStr = MLString.ml_string(7937, "Logic Status 6")
            ' IDs 2053 to 2062 use scattered keys (7123, 7112 to 7114, 5114, 7116 to 7120), so no
            ' single offset checks them.
            Case 2053
                retStr = MLString.ml_string(7123, "Underfrequency V/Hz")
            Case 2054
                retStr = MLString.ml_string(7112, "Pre-position 1 Enable")
            Case 2055
                retStr = MLString.ml_string(7113, "Pre-position 2 Enable")
            Case 2056
                retStr = MLString.ml_string(7114, "Pre-position 3 Enable")
            ' Key 5114 here is 93 + 5021, the position of the literal at ID 93.
            Case 2057
                retStr = MLString.ml_string(5114, "Pre-position")
            Case 2058
                retStr = MLString.ml_string(7116, "Pre-position 1 Active")
            Case 2059
                retStr = MLString.ml_string(7117, "Pre-position 2 Active")
            Case 2060
                retStr = MLString.ml_string(7118, "Pre-position 3 Active")
            ' IDs 2061 and 2062 are the ml_string forms of the literals at 144 and 145.
            Case 2061
                retStr = MLString.ml_string(7119, "Generator Below 10 Hz Pickup")
            Case 2062
                retStr = MLString.ml_string(7120, "Generator Below 10 Hz Trip")
            ' This grid is laid out like the one at 146. Element n, threshold t Pickup is 2063 +
            ' 8(n − 1) + 2(t − 1), with key = ID + 5063. The texts include a marker, and this
            ' method does no substitution on it.
            Case 2063
                retStr = MLString.ml_string(7126, "**ConfigProt1.Label** Threshold 1 Pickup")
            Case 2064
                retStr = MLString.ml_string(7127, "**ConfigProt1.Label** Threshold 1 Trip")
            Case 2065
                retStr = MLString.ml_string(7128, "**ConfigProt1.Label** Threshold 2 Pickup")
            Case 2066
                retStr = MLString.ml_string(7129, "**ConfigProt1.Label** Threshold 2 Trip")
            Case 2067
                retStr = MLString.ml_string(7130, "**ConfigProt1.Label** Threshold 3 Pickup")
            Case 2068
                retStr = MLString.ml_string(7131, "**ConfigProt1.Label** Threshold 3 Trip")
            Case 2069
                retStr = MLString.ml_string(7132, "**ConfigProt1.Label** Threshold 4 Pickup")
            Case 2070
                retStr = MLString.ml_string(7133, "**ConfigProt1.Label** Threshold 4 Trip")
            Case 2071
                retStr = MLString.ml_string(7134, "**ConfigProt2.Label** Threshold 1 Pickup")
            Case 2072
                retStr = MLString.ml_string(7135, "**ConfigProt2.Label** Threshold 1 Trip")
            Case 2073
                retStr = MLString.ml_string(7136, "**ConfigProt2.Label** Threshold 2 Pickup")
            Case 2074
                retStr = MLString.ml_string(7137, "**ConfigProt2.Label** Threshold 2 Trip")
            Case 2075
                retStr = MLString.ml_string(7138, "**ConfigProt2.Label** Threshold 3 Pickup")
            Case 2076
                retStr = MLString.ml_string(7139, "**ConfigProt2.Label** Threshold 3 Trip")
            Case 2077
                retStr = MLString.ml_string(7140, "**ConfigProt2.Label** Threshold 4 Pickup")
            Case 2078
                retStr = MLString.ml_string(7141, "**ConfigProt2.Label** Threshold 4 Trip")
            Case 2079
                retStr = MLString.ml_string(7142, "**ConfigProt3.Label** Threshold 1 Pickup")
            Case 2080
                retStr = MLString.ml_string(7143, "**ConfigProt3.Label** Threshold 1 Trip")
            Case 2081
                retStr = MLString.ml_string(7144, "**ConfigProt3.Label** Threshold 2 Pickup")
            Case 2082
                retStr = MLString.ml_string(7145, "**ConfigProt3.Label** Threshold 2 Trip")
            Case 2083
                retStr = MLString.ml_string(7146, "**ConfigProt3.Label** Threshold 3 Pickup")
            Case 2084
                retStr = MLString.ml_string(7147, "**ConfigProt3.Label** Threshold 3 Trip")
            Case 2085
                retStr = MLString.ml_string(7148, "**ConfigProt3.Label** Threshold 4 Pickup")
            Case 2086
                retStr = MLString.ml_string(7149, "**ConfigProt3.Label** Threshold 4 Trip")
            Case 2087
                retStr = MLString.ml_string(7150, "**ConfigProt4.Label** Threshold 1 Pickup")
            Case 2088
                retStr = MLString.ml_string(7151, "**ConfigProt4.Label** Threshold 1 Trip")
            Case 2089
                retStr = MLString.ml_string(7152, "**ConfigProt4.Label** Threshold 2 Pickup")
            Case 2090
                retStr = MLString.ml_string(7153, "**ConfigProt4.Label** Threshold 2 Trip")
            Case 2091
                retStr = MLString.ml_string(7154, "**ConfigProt4.Label** Threshold 3 Pickup")
            Case 2092
                retStr = MLString.ml_string(7155, "**ConfigProt4.Label** Threshold 3 Trip")
            Case 2093
                retStr = MLString.ml_string(7156, "**ConfigProt4.Label** Threshold 4 Pickup")
            Case 2094
                retStr = MLString.ml_string(7157, "**ConfigProt4.Label** Threshold 4 Trip")
            ' Worked example: element 5 starts at 2063 + 32 = 2095, which passes 7158. Its
            ' threshold 4 Trip is 2102.
            Case 2095
                retStr = MLString.ml_string(7158, "**ConfigProt5.Label** Threshold 1 Pickup")
            Case 2096
                retStr = MLString.ml_string(7159, "**ConfigProt5.Label** Threshold 1 Trip")
            Case 2097
                retStr = MLString.ml_string(7160, "**ConfigProt5.Label** Threshold 2 Pickup")
            Case 2098
                retStr = MLString.ml_string(7161, "**ConfigProt5.Label** Threshold 2 Trip")
            Case 2099
                retStr = MLString.ml_string(7162, "**ConfigProt5.Label** Threshold 3 Pickup")
            Case 2100
                retStr = MLString.ml_string(7163, "**ConfigProt5.Label** Threshold 3 Trip")
            Case 2101
                retStr = MLString.ml_string(7164, "**ConfigProt5.Label** Threshold 4 Pickup")
            Case 2102
                retStr = MLString.ml_string(7165, "**ConfigProt5.Label** Threshold 4 Trip")
            Case 2103
                retStr = MLString.ml_string(7166, "**ConfigProt6.Label** Threshold 1 Pickup")
            Case 2104
                retStr = MLString.ml_string(7167, "**ConfigProt6.Label** Threshold 1 Trip")
            Case 2105
                retStr = MLString.ml_string(7168, "**ConfigProt6.Label** Threshold 2 Pickup")
            Case 2106
                retStr = MLString.ml_string(7169, "**ConfigProt6.Label** Threshold 2 Trip")
            Case 2107
                retStr = MLString.ml_string(7170, "**ConfigProt6.Label** Threshold 3 Pickup")
            Case 2108
                retStr = MLString.ml_string(7171, "**ConfigProt6.Label** Threshold 3 Trip")
            Case 2109
                retStr = MLString.ml_string(7172, "**ConfigProt6.Label** Threshold 4 Pickup")
            Case 2110
                retStr = MLString.ml_string(7173, "**ConfigProt6.Label** Threshold 4 Trip")
            Case 2111
                retStr = MLString.ml_string(7174, "**ConfigProt7.Label** Threshold 1 Pickup")
            Case 2112
                retStr = MLString.ml_string(7175, "**ConfigProt7.Label** Threshold 1 Trip")
            Case 2113
                retStr = MLString.ml_string(7176, "**ConfigProt7.Label** Threshold 2 Pickup")
            Case 2114
                retStr = MLString.ml_string(7177, "**ConfigProt7.Label** Threshold 2 Trip")
            Case 2115
                retStr = MLString.ml_string(7178, "**ConfigProt7.Label** Threshold 3 Pickup")
            Case 2116
                retStr = MLString.ml_string(7179, "**ConfigProt7.Label** Threshold 3 Trip")
            Case 2117
                retStr = MLString.ml_string(7180, "**ConfigProt7.Label** Threshold 4 Pickup")
            Case 2118
                retStr = MLString.ml_string(7181, "**ConfigProt7.Label** Threshold 4 Trip")
            Case 2119
                retStr = MLString.ml_string(7182, "**ConfigProt8.Label** Threshold 1 Pickup")
            Case 2120
                retStr = MLString.ml_string(7183, "**ConfigProt8.Label** Threshold 1 Trip")
            Case 2121
                retStr = MLString.ml_string(7184, "**ConfigProt8.Label** Threshold 2 Pickup")
            Case 2122
                retStr = MLString.ml_string(7185, "**ConfigProt8.Label** Threshold 2 Trip")
            Case 2123
                retStr = MLString.ml_string(7186, "**ConfigProt8.Label** Threshold 3 Pickup")
            Case 2124
                retStr = MLString.ml_string(7187, "**ConfigProt8.Label** Threshold 3 Trip")
            Case 2125
                retStr = MLString.ml_string(7188, "**ConfigProt8.Label** Threshold 4 Pickup")
            Case 2126
                retStr = MLString.ml_string(7189, "**ConfigProt8.Label** Threshold 4 Trip")
            ' Ambient Temperature passes 7938. ID 2128 passes 7121, out of order.
            Case 2127
                retStr = MLString.ml_string(7938, "Ambient Temperature")
            Case 2128
                retStr = MLString.ml_string(7121, "Underfrequency V/Hz Disable")
            ' Data Log Trigger Logic Status k is ID 2128 + k for k from 1 to 6, with key = ID +
            ' 5810. ID 2135 drops the number.
            Case 2129
                retStr = MLString.ml_string(7939, "Data Log Trigger Logic Status 1")
            Case 2130
                retStr = MLString.ml_string(7940, "Data Log Trigger Logic Status 2")
            Case 2131
                retStr = MLString.ml_string(7941, "Data Log Trigger Logic Status 3")
            Case 2132
                retStr = MLString.ml_string(7942, "Data Log Trigger Logic Status 4")
            Case 2133
                retStr = MLString.ml_string(7943, "Data Log Trigger Logic Status 5")
            Case 2134
                retStr = MLString.ml_string(7944, "Data Log Trigger Logic Status 6")
            Case 2135
                retStr = MLString.ml_string(7945, "Data Log Trigger Logic Status")
            ' ID 2136 passes 7122. IDs 2137 to 2139 pass 5943 to 5945, the positions of the
            ' literals at 953 to 955.
            Case 2136
                retStr = MLString.ml_string(7122, "Pre-position Active")
            Case 2137
                retStr = MLString.ml_string(5943, "var/PF mode Off")
            Case 2138
                retStr = MLString.ml_string(5944, "var/PF mode var")
            Case 2139
                retStr = MLString.ml_string(5945, "var/PF mode PF")
            ' IDs 2140 to 2143 pass keys ID + 5806.
            Case 2140
                retStr = MLString.ml_string(7946, "Sample Interval (ms)")
            Case 2141
                retStr = MLString.ml_string(7947, "Breaker Shunt Trip")
            Case 2142
                retStr = MLString.ml_string(7948, "Ambient Temperature is 70 degrees celcius")
            Case 2143
                retStr = MLString.ml_string(7949, "Ambient Temperature is 55 degrees celcius")
            ' GenScaledPF passes 7190. S k follows at 2144 + k.
            Case 2144
                retStr = MLString.ml_string(7190, "GenScaledPF")
            ' S k passes key = ID + 5805, so S6 at 2150 passes 7955. AB and BC continue the same
            ' offset.
            Case 2145
                retStr = MLString.ml_string(7950, "S1 : Logic Status Point 1")
            Case 2146
                retStr = MLString.ml_string(7951, "S2 : Logic Status Point 2")
            Case 2147
                retStr = MLString.ml_string(7952, "S3 : Logic Status Point 3")
            Case 2148
                retStr = MLString.ml_string(7953, "S4 : Logic Status Point 4")
            Case 2149
                retStr = MLString.ml_string(7954, "S5 : Logic Status Point 5")
            Case 2150
                retStr = MLString.ml_string(7955, "S6 : Logic Status Point 6")
            Case 2151
                retStr = MLString.ml_string(7956, "AB")
            Case 2152
                retStr = MLString.ml_string(7957, "BC")
            ' Key 5131 here is 110 + 5021, the position of the literal at ID 110.
            Case 2153
                retStr = MLString.ml_string(5131, "Field Flashing In Progress")
            ' The four field Pickup/Trip labels pass descending keys, key = 10115 − ID: 2154 →
            ' 7961 and 2157 → 7958.
            Case 2154
                retStr = MLString.ml_string(7961, "Field Overvoltage Pickup")
            Case 2155
                retStr = MLString.ml_string(7960, "Field Overvoltage Trip")
            Case 2156
                retStr = MLString.ml_string(7959, "Field Overcurrent Pickup")
            Case 2157
                retStr = MLString.ml_string(7958, "Field Overcurrent Trip")
            ' IDs 2158 to 2166 pass ascending keys again, key = ID + 5804. 2158 gives 7962.
            Case 2158
                retStr = MLString.ml_string(7962, "27 Under Volt Pickup")
            Case 2159
                retStr = MLString.ml_string(7963, "27 Under Volt Trip")
            Case 2160
                retStr = MLString.ml_string(7964, "59 Over Volt Pickup")
            Case 2161
                retStr = MLString.ml_string(7965, "59 Over Volt Trip")
            Case 2162
                retStr = MLString.ml_string(7966, "Phase Angle")
            Case 2163
                retStr = MLString.ml_string(7967, "VI")
            ' IDs 2164 to 2166 follow the symbol-colon-description pattern used at 1729 onward.
            Case 2164
                retStr = MLString.ml_string(7968, "Tvlpf : Terminal Voltage Low-Pass Filter {p.u.}")
            Case 2165
                retStr = MLString.ml_string(7969, "Tvrl : Terminal Voltage Ramp Limiter {p.u.}")
            Case 2166
                retStr = MLString.ml_string(7970, "Llwf : Logic Limiter Washout Filter {p.u.}")
            ' IDs 2167 to 2172 are literals returned unchanged, with no ml_string call.
            Case 2167
                retStr = "SCL PF Ref"
            Case 2168
                retStr = "SCL Ref"
            Case 2169
                retStr = "SCL State"
            Case 2170
                retStr = "UEL Ref"
            Case 2171
                retStr = "UEL State"
            ' ID 2172 returns its literal text as is. Nothing in this method inspects or
            ' transforms it.
            Case 2172
                retStr = "~~@@@"
            ' IDs 2173 and 2174 pass 7972 and 7971, in descending order.
            Case 2173
                retStr = MLString.ml_string(7972, "Medium Level")
            Case 2174
                retStr = MLString.ml_string(7971, "Magnitude")
            ' IDs 2175 to 2177 pass key = ID + 5803.
            Case 2175
                retStr = MLString.ml_string(7978, "Loss of Sensing Alarm Mode")
            Case 2176
                retStr = MLString.ml_string(7979, "Transfer to Manual")
            Case 2177
                retStr = MLString.ml_string(7980, "Power Supply Low Alarm")
            ' NLS Broadcast Status 1 and 2 pass 7999 and 7998. From 2180 the keys are ID + 5820,
            ' running to Output 4 at 2185 (8005).
            Case 2178
                retStr = MLString.ml_string(7999, "NLS Broadcast Status 1")
            Case 2179
                retStr = MLString.ml_string(7998, "NLS Broadcast Status 2")
            Case 2180
                retStr = MLString.ml_string(8000, "NLS Broadcast Status 3")
            Case 2181
                retStr = MLString.ml_string(8001, "NLS Broadcast Status 4")
            Case 2182
                retStr = MLString.ml_string(8002, "NLS Broadcast Output 1")
            Case 2183
                retStr = MLString.ml_string(8003, "NLS Broadcast Output 2")
            Case 2184
                retStr = MLString.ml_string(8004, "NLS Broadcast Output 3")
            Case 2185
                retStr = MLString.ml_string(8005, "NLS Broadcast Output 4")
            ' Network Load Share ID k Enabled is ID 2185 + k with key = ID + 5820. ID 16 is 2201,
            ' which passes 8021.
            Case 2186
                retStr = MLString.ml_string(8006, "Network Load Share ID 1 Enabled")
            Case 2187
                retStr = MLString.ml_string(8007, "Network Load Share ID 2 Enabled")
            Case 2188
                retStr = MLString.ml_string(8008, "Network Load Share ID 3 Enabled")
            Case 2189
                retStr = MLString.ml_string(8009, "Network Load Share ID 4 Enabled")
            Case 2190
                retStr = MLString.ml_string(8010, "Network Load Share ID 5 Enabled")
            Case 2191
                retStr = MLString.ml_string(8011, "Network Load Share ID 6 Enabled")
            Case 2192
                retStr = MLString.ml_string(8012, "Network Load Share ID 7 Enabled")
            Case 2193
                retStr = MLString.ml_string(8013, "Network Load Share ID 8 Enabled")
            Case 2194
                retStr = MLString.ml_string(8014, "Network Load Share ID 9 Enabled")
            Case 2195
                retStr = MLString.ml_string(8015, "Network Load Share ID 10 Enabled")
            Case 2196
                retStr = MLString.ml_string(8016, "Network Load Share ID 11 Enabled")
            Case 2197
                retStr = MLString.ml_string(8017, "Network Load Share ID 12 Enabled")
            Case 2198
                retStr = MLString.ml_string(8018, "Network Load Share ID 13 Enabled")
            Case 2199
                retStr = MLString.ml_string(8019, "Network Load Share ID 14 Enabled")
            Case 2200
                retStr = MLString.ml_string(8020, "Network Load Share ID 15 Enabled")
            Case 2201
                retStr = MLString.ml_string(8021, "Network Load Share ID 16 Enabled")
            ' Active passes key 103. The following run uses ID + 5819.
            Case 2202
                retStr = MLString.ml_string(103, "Active")
            ' Configuration Mismatch passes 2203 + 5819 = 8022. The run continues through ID 2269.
            Case 2203
                retStr = MLString.ml_string(8022, "Configuration Mismatch")
            Case 2204
                retStr = MLString.ml_string(8023, "Missing ID")
            Case 2205
                retStr = MLString.ml_string(8024, "External Tracking (Secondary DECS)")
            Case 2206
                retStr = MLString.ml_string(8025, "NLS Status")
            Case 2207
                retStr = MLString.ml_string(8026, "Enable Status")
            Case 2208
                retStr = MLString.ml_string(8027, "Receiving Status")
            ' Auto Save Settings at 2209 passes 8028.
            Case 2209
                retStr = MLString.ml_string(8028, "Auto Save Settings")
            ' These two lists match 762 and 764 with External Track Status added. Each comes back
            ' as one comma-joined string.
            Case 2210
                retStr = MLString.ml_string(8029, "Vfd,Ifd,EDM Ripple,Power Input Voltage,Control Output,PSS Active Status,Pos. Seq. Voltage,Pos. Seq. Current,Neg. Seq. Voltage,Neg. Seq. Current,Term. Freq. Dev.,Comp. Freq. Dev.,PSS Output (pu),Slip Frequency,Slip Angle,Voltage Difference,Vaux,Iaux,Tracking Error,Internal Track Status,External Track Status,Null Balance Status")
            Case 2211
                retStr = MLString.ml_string(8030, "Tracking Error,Internal Track Status,External Track Status,Null Balance Status")
            ' Disable Unit ID k is ID 2211 + k with key = ID + 5819. Unit 16 is 2227, which passes
            ' 8046.
            Case 2212
                retStr = MLString.ml_string(8031, "Disable Unit ID 1")
            Case 2213
                retStr = MLString.ml_string(8032, "Disable Unit ID 2")
            Case 2214
                retStr = MLString.ml_string(8033, "Disable Unit ID 3")
            Case 2215
                retStr = MLString.ml_string(8034, "Disable Unit ID 4")
            Case 2216
                retStr = MLString.ml_string(8035, "Disable Unit ID 5")
            Case 2217
                retStr = MLString.ml_string(8036, "Disable Unit ID 6")
            Case 2218
                retStr = MLString.ml_string(8037, "Disable Unit ID 7")
            Case 2219
                retStr = MLString.ml_string(8038, "Disable Unit ID 8")
            Case 2220
                retStr = MLString.ml_string(8039, "Disable Unit ID 9")
            Case 2221
                retStr = MLString.ml_string(8040, "Disable Unit ID 10")
            Case 2222
                retStr = MLString.ml_string(8041, "Disable Unit ID 11")
            Case 2223
                retStr = MLString.ml_string(8042, "Disable Unit ID 12")
            Case 2224
                retStr = MLString.ml_string(8043, "Disable Unit ID 13")
            Case 2225
                retStr = MLString.ml_string(8044, "Disable Unit ID 14")
            Case 2226
                retStr = MLString.ml_string(8045, "Disable Unit ID 15")
            Case 2227
                retStr = MLString.ml_string(8046, "Disable Unit ID 16")
            ' IDs 2228 to 2237 are load-share status and measurement labels.
            Case 2228
                retStr = MLString.ml_string(8047, "Load Share Disable")
            Case 2229
                retStr = MLString.ml_string(8048, "NLS Broadcast Output")
            Case 2230
                retStr = MLString.ml_string(8049, "Network Load Share Active")
            Case 2231
                retStr = MLString.ml_string(8050, "Unkown Load Share Protocol Version")
            Case 2232
                retStr = MLString.ml_string(8051, "Network Load Share Status 4")
            Case 2233
                retStr = MLString.ml_string(8052, "External Tracking Enabled")
            ' IDs 2234 to 2237 are load-share error, current and online-count labels.
            Case 2234
                retStr = MLString.ml_string(8053, "Error Percent")
            Case 2235
                retStr = MLString.ml_string(8054, "Reactive Current")
            Case 2236
                retStr = MLString.ml_string(8055, "NLS Average Reactive Current")
            Case 2237
                retStr = MLString.ml_string(8056, "Generators Online")
            ' IDs 2238 to 2250 are option names and selection values.
            Case 2238
                retStr = MLString.ml_string(8057, "Network Load Sharing Option")
            Case 2239
                retStr = MLString.ml_string(8058, "Modbus TCP Option")
            Case 2240
                retStr = MLString.ml_string(8059, "Autotracking Option")
            Case 2241
                retStr = MLString.ml_string(8060, "Gen Scaled PF")
            Case 2242
                retStr = MLString.ml_string(8061, "NLS Error Percent")
            ' The No Param Selected and No Parameter Selected labels at 2243 and 2249 are two IDs
            ' with different keys.
            Case 2243
                retStr = MLString.ml_string(8062, "No Param Selected")
            Case 2244
                retStr = MLString.ml_string(8063, "Internal Autotracking Only")
            Case 2245
                retStr = MLString.ml_string(8064, "Internal/External Autotracking")
            Case 2246
                retStr = MLString.ml_string(8065, "Modbus TCP")
            Case 2247
                retStr = MLString.ml_string(8066, "Network Load Sharing")
            Case 2248
                retStr = MLString.ml_string(8067, "Modbus@TM/TCP Option")
            Case 2249
                retStr = MLString.ml_string(8068, "No Parameter Selected")
            Case 2250
                retStr = MLString.ml_string(8069, "Modbus@TM/TCP")
            ' IDs 2251 to 2257 are alarm, mode, setup and block labels on ID + 5819.
            Case 2251
                retStr = MLString.ml_string(8070, "Alarms Power Supply Low Alarm")
            Case 2252
                retStr = MLString.ml_string(8071, "AVR/Manual")
            Case 2253
                retStr = MLString.ml_string(8072, "27 BLOCK")
            Case 2254
                retStr = MLString.ml_string(8073, "Sequence of Events Setup")
            Case 2255
                retStr = MLString.ml_string(8074, "Field Short Circuit Status")
            Case 2256
                retStr = MLString.ml_string(8075, "Disable Underfrequency and volts per hertz")
            Case 2257
                retStr = MLString.ml_string(8076, "27P Block")
            ' The unnumbered Threshold k labels use Pickup at 2258 + 2(k − 1) and Trip one above.
            ' Threshold 4 Trip is 2265.
            Case 2258
                retStr = MLString.ml_string(8077, "Threshold 1 Pickup")
            Case 2259
                retStr = MLString.ml_string(8078, "Threshold 1 Trip")
            Case 2260
                retStr = MLString.ml_string(8079, "Threshold 2 Pickup")
            Case 2261
                retStr = MLString.ml_string(8080, "Threshold 2 Trip")
            Case 2262
                retStr = MLString.ml_string(8081, "Threshold 3 Pickup")
            Case 2263
                retStr = MLString.ml_string(8082, "Threshold 3 Trip")
            Case 2264
                retStr = MLString.ml_string(8083, "Threshold 4 Pickup")
            Case 2265
                retStr = MLString.ml_string(8084, "Threshold 4 Trip")
            ' ID 2266 passes 8085. IDs 2267 and 2268 carry identifier-style texts.
            Case 2266
                retStr = MLString.ml_string(8085, "Loss of Sensing Enable")
            ' IDs 2267 to 2269 end the 5819 run at 8088.
            Case 2267
                retStr = MLString.ml_string(8086, "DECS_START_STOP")
            Case 2268
                retStr = MLString.ml_string(8087, "DECS_MANUAL_AUTO")
            Case 2269
                retStr = MLString.ml_string(8088, "PSS Secondary Group Active")
            ' IDs 2270 and 2271 pass 8092 and 8093, off the previous run.
            Case 2270
                retStr = MLString.ml_string(8092, "Ethernet Load Sharing Option")
            Case 2271
                retStr = MLString.ml_string(8093, "Ethernet Load Sharing")
            ' IDs 2272 and 2273 pass 8096 and 8097.
            Case 2272
                retStr = MLString.ml_string(8096, "Modbus@R/TCP Option")
            Case 2273
                retStr = MLString.ml_string(8097, "Modbus@R/TCP")
            ' IDs 2274 to 2280 pass descending keys, key = 10378 − ID: 2274 → 8104 and 2280 →
            ' 8098.
            Case 2274
                retStr = MLString.ml_string(8104, "Configuration Mismatch Delay")
            Case 2275
                retStr = MLString.ml_string(8103, "Reset Time")
            Case 2276
                retStr = MLString.ml_string(8102, "Option 6")
            Case 2277
                retStr = MLString.ml_string(8101, "Option 7")
            Case 2278
                retStr = MLString.ml_string(8100, "Option 8")
            Case 2279
                retStr = MLString.ml_string(8099, "Option 9")
            Case 2280
                retStr = MLString.ml_string(8098, "Standard")
            ' 2281 is the highest ID with its own case. A new label needs its own Case above Case
            ' Else, and appending it as 2282 keeps every existing ID's meaning intact.
            Case 2281
                retStr = MLString.ml_string(8109, "Modbus@R TCP")
            ' Any stringID with no numbered case, whether negative or above 2281, lands here. The
            ' caller gets a marker string rather than an exception from the Select.
            Case Else
                retStr = "**ERROR**"

        End Select
        ' The single exit returns whatever the chosen branch assigned.
        Return retStr
    End Function

End Class
