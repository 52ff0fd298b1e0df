' Maps an integer string ID to display text and exposes that lookup through the GetMLString member
' of the IDatabaseStrings interface. Each call enters one Select Case on the ID. Each branch
' either passes a numeric key and an English text to MLString.ml_string and keeps whatever it
' returns, or assigns a fixed literal. The method reads only its argument, so calls are
' independent and can come in any order. The case labels run upward from 0 to 2403, and any other
' value yields the marker text "**ERROR**" without reaching ml_string.
Imports Basler.IXSATRO.DataLibrary
Partial Public Class DatabaseStrings
    Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings

#Region " Methods "

    ''' <summary>
    ''' Gets the string for the given ID.
    ''' </summary>
    Public Function GetMLString(stringID As Integer) As String Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings.GetMLString

        ' Every branch below, Case Else included, assigns this variable exactly once, so it is
        ' never left unassigned when the single Return runs. What it holds for a listed ID is
        ' whatever MLString.ml_string handed back for that branch's key and text.
        Dim mlString As String

        ' Select Case tests the labels in order and runs only the first one that matches, so if a
        ' number were ever listed twice, the later branch would be ignored. The case numbers are
        ' the contract with callers. Renumbering or reusing an ID silently changes the text shown
        ' wherever that ID is passed, so a new entry should take the next unused number rather
        ' than be slotted between existing ones.
        Select Case stringID
			' Worked example: GetMLString(0) passes key 3552 and the text "Ranges" to
			' MLString.ml_string and returns its result. Cases 0 to 4 happen to use consecutive
			' keys 3552 to 3556, but that run is local. Most neighbouring cases use unrelated
			' keys, so a key cannot be computed from a case number and each pair must be kept
			' exactly as written.
			Case 0 : mlString = MLString.ml_string(3552, "Ranges")
			Case 1 : mlString = MLString.ml_string(3553, "Threshold #1")
			Case 2 : mlString = MLString.ml_string(3554, "Threshold #2")
			' The single words Over and Under (cases 3 and 4) are separate entries from longer
			' labels that contain them, such as "Over Trip" at 228 with key 977. This method never
			' joins one text to another, so each full phrase needs its own ID.
			Case 3 : mlString = MLString.ml_string(3555, "Over")
			Case 4 : mlString = MLString.ml_string(3556, "Under")
			Case 5 : mlString = MLString.ml_string(4408, "(- Leading / + Lagging)")
			' Case 6 and case 157 both contain the phrase "Bus Condition" but use keys 44 and
			' 5220. Choosing an ID chooses the wording and the key together, so near-duplicate
			' phrases cannot be swapped freely.
			Case 6 : mlString = MLString.ml_string(44, "Bus Condition Settings")
			Case 7 : mlString = MLString.ml_string(2323, "Bus Stable")
			' Cases 8 to 11 use key = case + 4667. For example, case 10 gives key 4677 for
			' "Underfrequency Settings". This offset holds only inside these four lines.
			Case 8 : mlString = MLString.ml_string(4675, "Overfrequency Settings")
			Case 9 : mlString = MLString.ml_string(4676, "Overvoltage Settings")
			Case 10 : mlString = MLString.ml_string(4677, "Underfrequency Settings")
			Case 11 : mlString = MLString.ml_string(4678, "Undervoltage Settings")
			Case 12 : mlString = MLString.ml_string(4409, "Int Oil Prime")
			Case 13 : mlString = MLString.ml_string(5266, "One Line Diagram")
			Case 14 : mlString = MLString.ml_string(93, "Front Panel Sleep Mode")
			Case 15 : mlString = MLString.ml_string(111, "Name")
			' Nearby keys do not imply nearby cases: 4681 here, 4682 at case 116 and 4683 at case
			' 37 sit far apart in the case list. The two numberings must therefore be maintained
			' independently.
			Case 16 : mlString = MLString.ml_string(4681, "Time Delay")

				' Logic Timer Names
			Case 17 : mlString = MLString.ml_string(109, "Logic Timer 1")
			' Cases 17 to 26 follow the alphabetical order of the text, not timer order. Case 17
			' is timer 1, case 18 is timer 10, and cases 19 to 26 are timers 2 to 9. For timer n
			' from 2 to 9 the ID is n + 17, so timer 5 is case 22, while timer 10 is case 18.
			Case 18 : mlString = MLString.ml_string(113, "Logic Timer 10")
			Case 19 : mlString = MLString.ml_string(114, "Logic Timer 2")
			Case 20 : mlString = MLString.ml_string(115, "Logic Timer 3")
			Case 21 : mlString = MLString.ml_string(116, "Logic Timer 4")
			Case 22 : mlString = MLString.ml_string(117, "Logic Timer 5")
			Case 23 : mlString = MLString.ml_string(118, "Logic Timer 6")
			Case 24 : mlString = MLString.ml_string(119, "Logic Timer 7")
			Case 25 : mlString = MLString.ml_string(120, "Logic Timer 8")
			' Keys in this block are not in timer order either. Timer 1 uses 109, timer 10 uses
			' 113, timers 2 to 8 use 114 to 120, and timer 9 uses 112. Neither the case number nor
			' the key can be derived from the timer index alone.
			Case 26 : mlString = MLString.ml_string(112, "Logic Timer 9")

			' These plural category headings (cases 27 to 29, keys 316, 317 and 440) are distinct
			' from the singular "Alarm", "Pre-Alarm" and "Status Only" entries at 1920 to 1922,
			' which use keys 2443, 2712 and 3359. A caller must pick the ID for the exact wording
			' it needs.
			Case 27 : mlString = MLString.ml_string(316, "Alarms")
			Case 28 : mlString = MLString.ml_string(317, "Pre-Alarms")
			Case 29 : mlString = MLString.ml_string(440, "Status")
			' The configuration headings at cases 30 and 31 (keys 4411, 4412) are separate from
			' the "ECU Setup" and "Speed Setup" entries at 1371 and 1372 (keys 4406, 5048), even
			' though the subjects overlap.
			Case 30 : mlString = MLString.ml_string(4411, "ECU Configuration")
			Case 31 : mlString = MLString.ml_string(4412, "Speed Configuration")
			Case 32 : mlString = MLString.ml_string(5046, "Rated kVA")
			Case 33 : mlString = MLString.ml_string(5047, "Rated kvar")
			' Keys 5035 to 5037 here, 5039 and 5040 at cases 188 and 187, and 5046 and 5047 at
			' cases 32 and 33 are close together, while their cases are spread out. The key order
			' gives no hint of where an entry sits in the case list.
			Case 34 : mlString = MLString.ml_string(5035, "Rated Phase Amps (A)")
			Case 35 : mlString = MLString.ml_string(5036, "Rated Secondary Phase Amps (A)")
			Case 36 : mlString = MLString.ml_string(5037, "Rated Secondary Volts (V L-L)")
			' Cases 37 and 47 put the assignment on its own line instead of after a colon. The
			' effect is the same, since the colon only joins two statements on one line.
			Case 37
				mlString = MLString.ml_string(4683, "ROCOF Protection")
			' Bus PT, Generator CT and Generator PT use keys 229, 227 and 228. The key order
			' differs from the case order even inside a three-entry group.
			Case 38 : mlString = MLString.ml_string(229, "Bus PT")
			Case 39 : mlString = MLString.ml_string(227, "Generator CT")
			Case 40 : mlString = MLString.ml_string(228, "Generator PT")
			' Three separate pairs of speed-adjustment labels exist: 41 and 42 (keys 4336, 4344),
			' 299 and 300 (Lower 5053, Raise 5052), and 1879 and 1880 (keys 4241, 4242). In the
			' middle pair the case order and key order run opposite ways.
			Case 41 : mlString = MLString.ml_string(4336, "Speed Down")
			Case 42 : mlString = MLString.ml_string(4344, "Speed Up")
			Case 43 : mlString = MLString.ml_string(293, "Single Phase Override Sensing")
			' Hours, Minutes and Seconds use keys 431, 430 and 4684. The singular "Hour" and
			' "Minute" at 911 and 912 are separate entries with keys 2096 and 2100. Only the unit
			' word is returned; no number or formatting is added here.
			Case 44 : mlString = MLString.ml_string(431, "Hours")
			Case 45 : mlString = MLString.ml_string(430, "Minutes")
			Case 46 : mlString = MLString.ml_string(4684, "Seconds")
			Case 47
				mlString = MLString.ml_string(4685, "Vector Shift")
			Case 48 : mlString = MLString.ml_string(185, "Single Phase")
			' Cases 49 and 50 both name three-phase wiring but use different wording and keys (4
			' and 5179). A caller gets exactly the spelling tied to the ID it passes.
			Case 49 : mlString = MLString.ml_string(4, "3 Phase")
			Case 50 : mlString = MLString.ml_string(5179, "Three Phase")
			' This heading (key 5241) has no numeric link to the individual constants listed at
			' cases 807 to 812, whose keys lie between 4525 and 5010.
			Case 51 : mlString = MLString.ml_string(5241, "P Curve Constants")

				' Generator Control Parameters
			Case 52 : mlString = MLString.ml_string(11, "High Coolant Temp")
			' The heading comment above also appears before case 187, so these headings label
			' scattered ranges rather than one contiguous block of IDs.
			Case 53 : mlString = MLString.ml_string(17, "Low Coolant Level")
			Case 54 : mlString = MLString.ml_string(16, "Low Fuel Level")
			Case 55 : mlString = MLString.ml_string(14, "Low Oil Pressure")
			Case 56 : mlString = MLString.ml_string(15, "Overspeed")

			Case 57 : mlString = MLString.ml_string(3570, "Auto Config Detection")
			Case 58 : mlString = MLString.ml_string(2296, "Voltage")

			Case 59 : mlString = MLString.ml_string(4413, "var / PF")
			Case 60 : mlString = MLString.ml_string(27, "Generator Breaker Hardware")
			' Case 61 "Dead Bus Close" (key 2799) and case 860 "Dead Bus Close Enable" (key 2756)
			' are independent entries. Case 62 "Dead Gen Close Enable" uses 4679, unrelated to
			' either.
			Case 61 : mlString = MLString.ml_string(2799, "Dead Bus Close")
			Case 62 : mlString = MLString.ml_string(4679, "Dead Gen Close Enable")

			Case 63 : mlString = MLString.ml_string(30, "Mains Breaker Hardware")
			Case 64 : mlString = MLString.ml_string(28, "Gen and Mains Breaker")
			Case 65 : mlString = MLString.ml_string(45, "Bus Sensing")
			Case 66 : mlString = MLString.ml_string(39, "Generator Sensing")

			Case 67 : mlString = MLString.ml_string(4686, "Diesel Particulate Filter (DPF)")
			Case 68 : mlString = MLString.ml_string(4800, "Manual Regeneration")
			Case 69 : mlString = MLString.ml_string(4410, "Trip Reset")
			' The token DRALERIA appears in many texts, for instance here, at 147 to 150 and at
			' 789 to 791. Each occurrence is its own literal with its own key, so a change to that
			' token means editing every such line separately.
			Case 70 : mlString = MLString.ml_string(4926, "DRALERIA (MDEC, ADEC, ECU7/ECU8)")
			Case 71 : mlString = MLString.ml_string(2446, "Volvo Penta")

				'CUSTOM CONFIGURABLE STRINGS
			Case 72 : mlString = MLString.ml_string(2845, "Configurable Element #1")
			' Cases 72 to 79 use case = n + 71 and key = n + 2844 for element n, so element 8 is
			' case 79 with key 2852. The "Configurable Element n" labels without # at 258 to 265
			' (keys 2857 to 2864) and "Element n" at 392 to 399 (keys 2733 to 2740) are separate
			' sets.
			Case 73 : mlString = MLString.ml_string(2846, "Configurable Element #2")
			Case 74 : mlString = MLString.ml_string(2847, "Configurable Element #3")
			Case 75 : mlString = MLString.ml_string(2848, "Configurable Element #4")
			Case 76 : mlString = MLString.ml_string(2849, "Configurable Element #5")
			Case 77 : mlString = MLString.ml_string(2850, "Configurable Element #6")
			Case 78 : mlString = MLString.ml_string(2851, "Configurable Element #7")
			Case 79 : mlString = MLString.ml_string(2852, "Configurable Element #8")

				' Contact Input Names
			Case 80 : mlString = MLString.ml_string(58, "Input #1")
			' Cases 80 to 95 are sorted by text. Case 80 is input 1, cases 81 to 87 are inputs 10
			' to 16, and cases 88 to 95 are inputs 2 to 9. The keys are not in input order either:
			' input 10 uses 66, and input 11 uses 69.
			Case 81 : mlString = MLString.ml_string(66, "Input #10")
			Case 82 : mlString = MLString.ml_string(69, "Input #11")
			Case 83 : mlString = MLString.ml_string(68, "Input #12")
			Case 84 : mlString = MLString.ml_string(71, "Input #13")
			Case 85 : mlString = MLString.ml_string(70, "Input #14")
			Case 86 : mlString = MLString.ml_string(73, "Input #15")
			Case 87 : mlString = MLString.ml_string(72, "Input #16")
			' "#2" sorts after "#16", so input 2 appears here. For inputs 2 to 9 the case is n +
			' 86 (input 5 is case 91), and for inputs 10 to 16 it is n + 71 (input 12 is case 83).
			Case 88 : mlString = MLString.ml_string(59, "Input #2")
			Case 89 : mlString = MLString.ml_string(61, "Input #3")
			Case 90 : mlString = MLString.ml_string(60, "Input #4")
			Case 91 : mlString = MLString.ml_string(63, "Input #5")
			Case 92 : mlString = MLString.ml_string(62, "Input #6")
			Case 93 : mlString = MLString.ml_string(65, "Input #7")
			Case 94 : mlString = MLString.ml_string(64, "Input #8")
			Case 95 : mlString = MLString.ml_string(67, "Input #9")

			' Case 96 "Cool Down" (key 4687) is separate from the requests at 266 and 267 (keys
			' 4422, 4421) and the logic-sourced requests at 1974 and 1975 (keys 4231, 4232).
			Case 96 : mlString = MLString.ml_string(4687, "Cool Down")
			Case 97 : mlString = MLString.ml_string(4690, "Cranking")
			Case 98 : mlString = MLString.ml_string(23, "Continuous")
			Case 99 : mlString = MLString.ml_string(77, "Cycle")
			Case 100 : mlString = MLString.ml_string(4688, "Crank Disconnect")
			Case 101 : mlString = MLString.ml_string(4689, "Pre-Start")
			Case 102 : mlString = MLString.ml_string(5133, "Restart")

			' "Start 1" and "Start 2" (keys 2297, 2298) differ from the bare "Start" at case 235
			' (key 310), although "Stop" here uses key 309, right next to it.
			Case 103 : mlString = MLString.ml_string(2297, "Start 1")

			Case 104 : mlString = MLString.ml_string(2298, "Start 2")
			Case 105 : mlString = MLString.ml_string(309, "Stop")
			' The analog expansion module is named in several separate entries: this heading
			' (3342), "Connected" at 458 (3657), "Comm Fail" at 725 (4052) and "AEM Connected" at
			' 1784 (4786).
			Case 106 : mlString = MLString.ml_string(3342, "Analog Expansion Module")
			Case 107 : mlString = MLString.ml_string(2881, "Contact Expansion Module")

			Case 108 : mlString = MLString.ml_string(89, "Identification")
			Case 109 : mlString = MLString.ml_string(2129, "Load Share Module")

			Case 110 : mlString = MLString.ml_string(2299, "Run with Load")

			' Key 3557 falls between key 3556 (case 4) and the run starting at 3558 (case 119),
			' even though the cases are far apart.
			Case 111 : mlString = MLString.ml_string(3557, "Configurable HMI Summary Settings")

			Case 112 : mlString = MLString.ml_string(2300, "kW")

			Case 113 : mlString = MLString.ml_string(359, "Speed")
			' This text starts with two asterisks like the Case Else marker but is not equal to
			' it. A caller that tests for the exact string "**ERROR**" will not mistake this entry
			' for a failed lookup.
			Case 114 : mlString = MLString.ml_string(4691, "**Note")
			Case 115 : mlString = MLString.ml_string(2844, "Mains Fail Tansfer")
			' Cases 115 and 116 hold closely related phrases under keys 2844 and 4682, and "Mains
			' Fail Transfer" at 1040 uses key 31. Three IDs therefore lead to similar wording.
			Case 116 : mlString = MLString.ml_string(4682, "Mains Fail Transfer Type")
			Case 117 : mlString = MLString.ml_string(250, "Generator Protection")

			Case 118 : mlString = MLString.ml_string(318, "Sender Fail")

			' Cases 119 to 130 use key = case + 3439 without a break. For example, case 124 gives
			' 3563 for "Thermocouple Input Temperatures".
			Case 119 : mlString = MLString.ml_string(3558, "Scaled Analog Inputs")
			Case 120 : mlString = MLString.ml_string(3559, "Raw Analog Inputs")
			Case 121 : mlString = MLString.ml_string(3560, "Calibrate")
			Case 122 : mlString = MLString.ml_string(3561, "RTD Input Temperatures")
			Case 123 : mlString = MLString.ml_string(3562, "Raw RTD Inputs")
			Case 124 : mlString = MLString.ml_string(3563, "Thermocouple Input Temperatures")
			Case 125 : mlString = MLString.ml_string(3564, "Raw Thermocouple Inputs")
			Case 126 : mlString = MLString.ml_string(3565, "Scaled Analog Outputs")
			Case 127 : mlString = MLString.ml_string(3566, "Raw Analog Outputs")
			Case 128 : mlString = MLString.ml_string(3567, "Out of Range Alarms")
			Case 129 : mlString = MLString.ml_string(3568, "Out of Range Pre-Alarms")
			Case 130 : mlString = MLString.ml_string(3569, "Out of Range Status")

			' "Device Info" and "Style Number" take keys 2675 and 2674, which descend as the case
			' rises; "Device ID" below uses 90.
			Case 131 : mlString = MLString.ml_string(2675, "Device Info")
			Case 132 : mlString = MLString.ml_string(2674, "Style Number")
			Case 133 : mlString = MLString.ml_string(90, "Device ID")
			Case 134 : mlString = MLString.ml_string(1747, "ECU Data")
			Case 135 : mlString = MLString.ml_string(351, "ECU Lamp Status")
			Case 136 : mlString = MLString.ml_string(352, "Engine")
			Case 137 : mlString = MLString.ml_string(361, "Engine Configuration")

			' Keys 382 to 384 are split across cases 138, 140 and 142 in the order 383, 382, 384,
			' with other entries between them.
			Case 138 : mlString = MLString.ml_string(383, "Bus Voltage RMS")
			Case 139 : mlString = MLString.ml_string(5171, "Bus Connection")
			Case 140 : mlString = MLString.ml_string(382, "Generator Line Current RMS")

			Case 141 : mlString = MLString.ml_string(395, "Generator Power")
			Case 142 : mlString = MLString.ml_string(384, "Generator Voltage RMS")
			Case 143 : mlString = MLString.ml_string(834, "Generator Connection")
			Case 144 : mlString = MLString.ml_string(4157, "Synchronization")
			Case 145 : mlString = MLString.ml_string(2835, "Generator Network Status")
			Case 146 : mlString = MLString.ml_string(4634, "Logic Control Relay Status")
			' These labels share a prefix with cases 70, 149 and 150, but their keys (4168, 406,
			' 5051, 4295) have no common base.
			Case 147 : mlString = MLString.ml_string(4168, "DRALERIA Alarms")
			Case 148 : mlString = MLString.ml_string(406, "DRALERIA Pre-Alarms")
			Case 149 : mlString = MLString.ml_string(5051, "DRALERIA Engine Data")
			Case 150 : mlString = MLString.ml_string(4295, "DRALERIA Engine Status")
			' Cases 152 to 156 use key = case + 4263, so case 154 gives 4417. The "CAN Bus"
			' heading at 151 uses 4405, outside that run.
			Case 151 : mlString = MLString.ml_string(4405, "CAN Bus")
			Case 152 : mlString = MLString.ml_string(4415, "Diagnostics")
			Case 153 : mlString = MLString.ml_string(4416, "Limits")
			Case 154 : mlString = MLString.ml_string(4417, "NMT Alive Status")
			Case 155 : mlString = MLString.ml_string(4418, "Signal Feedback")
			Case 156 : mlString = MLString.ml_string(4419, "Trip/Fuel")
			' Bus Condition and Generator Condition take keys 5220 and 5219, one apart but in
			' reverse order to their cases.
			Case 157 : mlString = MLString.ml_string(5220, "Bus Condition")
			Case 158 : mlString = MLString.ml_string(5219, "Generator Condition")
				' I/O Module Parameters
			Case 159 : mlString = MLString.ml_string(4626, "IO Module Connected")
			Case 160 : mlString = MLString.ml_string(1724, "Summary")
			Case 161 : mlString = MLString.ml_string(5235, "Dialout Conditions")
			' Outputs are sorted by text here as well. Output 1 is case 162, outputs 10 to 12 are
			' n + 153, and outputs 2 to 9 are n + 164, so output 7 is case 171 with key 1486.
			Case 162 : mlString = MLString.ml_string(1481, "Output #1")
			Case 163 : mlString = MLString.ml_string(1491, "Output #10")
			Case 164 : mlString = MLString.ml_string(1490, "Output #11")
			Case 165 : mlString = MLString.ml_string(1492, "Output #12")
			Case 166 : mlString = MLString.ml_string(1483, "Output #2")
			Case 167 : mlString = MLString.ml_string(1482, "Output #3")
			Case 168 : mlString = MLString.ml_string(1484, "Output #4")
			Case 169 : mlString = MLString.ml_string(1485, "Output #5")
			Case 170 : mlString = MLString.ml_string(1487, "Output #6")
			Case 171 : mlString = MLString.ml_string(1486, "Output #7")
			Case 172 : mlString = MLString.ml_string(1488, "Output #8")
			Case 173 : mlString = MLString.ml_string(1489, "Output #9")

				' Logic inputs names
			Case 174 : mlString = MLString.ml_string(2301, "Engine kW Overload 1")
			' Cases 174 to 176 use key = case + 2127. The similar "Engine KW Over Load" entries at
			' 690 to 692 use keys 2374, 2376 and 2378, and each set is looked up independently.
			Case 175 : mlString = MLString.ml_string(2302, "Engine kW Overload 2")
			Case 176 : mlString = MLString.ml_string(2303, "Engine kW Overload 3")

			' Cases 177 to 184 are alphabetical by text. Their keys 174, 175, 172, 176, 170, 171,
			' 168 and 169 cover 168 to 176 in a scrambled order, so only the shown pairs are
			' valid.
			Case 177 : mlString = MLString.ml_string(174, "Auto Transfer Switch")
			Case 178 : mlString = MLString.ml_string(175, "Battery Charger Fail")
			Case 179 : mlString = MLString.ml_string(172, "Battle Override")
			Case 180 : mlString = MLString.ml_string(176, "Fuel Leak Detect")
			Case 181 : mlString = MLString.ml_string(170, "Grounded Delta Override")
			Case 182 : mlString = MLString.ml_string(171, "Low Line Override")
			Case 183 : mlString = MLString.ml_string(168, "Single Phase AC Override")
			Case 184 : mlString = MLString.ml_string(169, "Single Phase Override")

			' "Battery Volts" (key 286) and "Battery Voltage" at 1123 (key 338) are different
			' entries, and callers pick one by ID.
			Case 185 : mlString = MLString.ml_string(286, "Battery Volts")
			Case 186 : mlString = MLString.ml_string(180, "Frequency")

			'Generator Control Parameters
			Case 187 : mlString = MLString.ml_string(5040, "Miscellaneous")
			Case 188 : mlString = MLString.ml_string(5039, "Rated Data")
			Case 189 : mlString = MLString.ml_string(1792, "Sensing Transformers")

			Case 190 : mlString = MLString.ml_string(4420, "Relay Control")
			' Unlike inputs 1 to 16, inputs 17 to 26 run in numeric order. The case is n + 174 and
			' the key is case + 2828, so input 20 is case 194 with key 3022.
			Case 191 : mlString = MLString.ml_string(3019, "Input #17")
			Case 192 : mlString = MLString.ml_string(3020, "Input #18")
			Case 193 : mlString = MLString.ml_string(3021, "Input #19")
			Case 194 : mlString = MLString.ml_string(3022, "Input #20")
			Case 195 : mlString = MLString.ml_string(3023, "Input #21")
			Case 196 : mlString = MLString.ml_string(3024, "Input #22")
			Case 197 : mlString = MLString.ml_string(3025, "Input #23")
			Case 198 : mlString = MLString.ml_string(3026, "Input #24")
			Case 199 : mlString = MLString.ml_string(3027, "Input #25")
			Case 200 : mlString = MLString.ml_string(3028, "Input #26")

			' Outputs 13 to 36 share the + 2828 key offset used by inputs 17 to 26. The case is n
			' + 188, so output 30 is case 218 with key 3046.
			Case 201 : mlString = MLString.ml_string(3029, "Output #13")
			Case 202 : mlString = MLString.ml_string(3030, "Output #14")
			Case 203 : mlString = MLString.ml_string(3031, "Output #15")
			Case 204 : mlString = MLString.ml_string(3032, "Output #16")
			Case 205 : mlString = MLString.ml_string(3033, "Output #17")
			Case 206 : mlString = MLString.ml_string(3034, "Output #18")
			Case 207 : mlString = MLString.ml_string(3035, "Output #19")
			Case 208 : mlString = MLString.ml_string(3036, "Output #20")
			Case 209 : mlString = MLString.ml_string(3037, "Output #21")
			Case 210 : mlString = MLString.ml_string(3038, "Output #22")
			Case 211 : mlString = MLString.ml_string(3039, "Output #23")
			Case 212 : mlString = MLString.ml_string(3040, "Output #24")
			Case 213 : mlString = MLString.ml_string(3041, "Output #25")
			Case 214 : mlString = MLString.ml_string(3042, "Output #26")
			Case 215 : mlString = MLString.ml_string(3043, "Output #27")
			Case 216 : mlString = MLString.ml_string(3044, "Output #28")
			Case 217 : mlString = MLString.ml_string(3045, "Output #29")
			Case 218 : mlString = MLString.ml_string(3046, "Output #30")
			Case 219 : mlString = MLString.ml_string(3047, "Output #31")
			Case 220 : mlString = MLString.ml_string(3048, "Output #32")
			Case 221 : mlString = MLString.ml_string(3049, "Output #33")
			Case 222 : mlString = MLString.ml_string(3050, "Output #34")
			Case 223 : mlString = MLString.ml_string(3051, "Output #35")
			Case 224 : mlString = MLString.ml_string(3052, "Output #36")
			Case 225 : mlString = MLString.ml_string(1090, "EPS Supplying Load")
			Case 226 : mlString = MLString.ml_string(5189, "Fuel Level Setup")

			' The three trip words use keys 972, 977 and 979, leaving gaps that other cases fill
			' elsewhere.
			Case 227 : mlString = MLString.ml_string(972, "Trip")
			Case 228 : mlString = MLString.ml_string(977, "Over Trip")
			Case 229 : mlString = MLString.ml_string(979, "Under Trip")

			Case 230 : mlString = MLString.ml_string(997, "Set")

			Case 231 : mlString = MLString.ml_string(3572, "ATS")

			' Raise and Lower (keys 991, 993) are separate from the speed-specific pairs at 41 and
			' 42, 299 and 300, and 1879 and 1880.
			Case 232 : mlString = MLString.ml_string(991, "Raise")
			Case 233 : mlString = MLString.ml_string(993, "Lower")

			Case 234 : mlString = MLString.ml_string(2868, "User Name")

			Case 235 : mlString = MLString.ml_string(310, "Start")

			' Open and Close use keys 305 and 101. Mid-list keys like these show that the order of
			' keys says nothing about their age or grouping.
			Case 236 : mlString = MLString.ml_string(305, "Open")

			Case 237 : mlString = MLString.ml_string(101, "Close")

			Case 238 : mlString = MLString.ml_string(1000, "Dialout")

			' "Paralleled" (2424), "Paralleled To Mains" at 288 (2423) and "Parallel To Mains" at
			' 373 (2356) are three distinct entries with different wording.
			Case 239 : mlString = MLString.ml_string(2424, "Paralleled")
			' Cases 241 to 244 use key = case + 5030. The bare "Inhibit" at 240 uses 4927, outside
			' that offset.
			Case 240 : mlString = MLString.ml_string(4927, "Inhibit")
			Case 241 : mlString = MLString.ml_string(5271, "Speed Trim Inhibit")
			Case 242 : mlString = MLString.ml_string(5272, "Stop kvar Ramp")
			Case 243 : mlString = MLString.ml_string(5273, "Stop kW Ramp")
			Case 244 : mlString = MLString.ml_string(5274, "Voltage Trim Inhibit")

			' The protection names in cases 245 to 250 use keys 963 to 966 in a different order:
			' 965, 2305, 2306, 964, 963, 966.
			Case 245 : mlString = MLString.ml_string(965, "Undervoltage")

			Case 246 : mlString = MLString.ml_string(2305, "Reverse Power")

			Case 247 : mlString = MLString.ml_string(2306, "Loss of Excitation")

			Case 248 : mlString = MLString.ml_string(964, "Negative Sequence Overvoltage")

			Case 249 : mlString = MLString.ml_string(963, "Time Overcurrent")

			Case 250 : mlString = MLString.ml_string(966, "Overvoltage")

			' Vector shift appears under three IDs: 47 (4685), here (4700) and "Vector Shift (78)"
			' at 1430 (4856).
			Case 251 : mlString = MLString.ml_string(4700, "Vector Shift Detection")
			Case 252 : mlString = MLString.ml_string(4697, "Alarm Silence")

			Case 253 : mlString = MLString.ml_string(4694, "Alternate Frequency Override")
			' The "From PLC" labels at 254, 257 and 284 (keys 5130, 5129, 5131) have shorter
			' counterparts at 1993, 1994 and 1992 (keys 5211, 5214, 5215).
			Case 254 : mlString = MLString.ml_string(5130, "Automatic Breaker Operation Inhibit From PLC")
			Case 255 : mlString = MLString.ml_string(1084, "Auto Mode")

			Case 256 : mlString = MLString.ml_string(967, "AVR")
			Case 257 : mlString = MLString.ml_string(5129, "Closed Transition Override From PLC")

			Case 258 : mlString = MLString.ml_string(2857, "Configurable Element 1")
			Case 259 : mlString = MLString.ml_string(2858, "Configurable Element 2")
			Case 260 : mlString = MLString.ml_string(2859, "Configurable Element 3")
			Case 261 : mlString = MLString.ml_string(2860, "Configurable Element 4")
			Case 262 : mlString = MLString.ml_string(2861, "Configurable Element 5")
			Case 263 : mlString = MLString.ml_string(2862, "Configurable Element 6")
			Case 264 : mlString = MLString.ml_string(2863, "Configurable Element 7")
			Case 265 : mlString = MLString.ml_string(2864, "Configurable Element 8")

			' The two cool-down requests take keys 4422 and 4421, which fall as the case rises.
			Case 266 : mlString = MLString.ml_string(4422, "Cool Down Request")
			Case 267 : mlString = MLString.ml_string(4421, "Cool Down and Stop Request")
			Case 268 : mlString = MLString.ml_string(4930, "Diesel Particulate Filter Manual Regeneration")
			Case 269 : mlString = MLString.ml_string(4931, "Diesel Particulate Filter Regeneration Inhibit")
			Case 270 : mlString = MLString.ml_string(5267, "Droop Override")
			Case 271 : mlString = MLString.ml_string(3571, "Engine Run")

			' "Emergency Stop" (306) differs from "Emergency Stop Alarm" at 1646 (1178) and
			' "Emergency Shutdown" at 1554 (2526).
			Case 272 : mlString = MLString.ml_string(306, "Emergency Stop")

			Case 273 : mlString = MLString.ml_string(4233, "External Start Delay")
			' The breaker names use small, unrelated keys: Generator Breaker 315, and Mains
			' Breaker at 282 uses 29.
			Case 274 : mlString = MLString.ml_string(315, "Generator Breaker")

			Case 275 : mlString = MLString.ml_string(968, "Governor Control")
			Case 276 : mlString = MLString.ml_string(4699, "Idle Request")
			Case 277 : mlString = MLString.ml_string(4698, "Lamp Test")
			Case 278 : mlString = MLString.ml_string(4696, "Load Take Over")

			Case 279 : mlString = MLString.ml_string(969, "Logic Alarm")

			Case 280 : mlString = MLString.ml_string(970, "Logic Pre-Alarm")

			Case 281 : mlString = MLString.ml_string(5041, "Low Fuel Prealarm")

			Case 282 : mlString = MLString.ml_string(29, "Mains Breaker")

			Case 283 : mlString = MLString.ml_string(4695, "Mains Fail Test")

			Case 284 : mlString = MLString.ml_string(5131, "Mains Fail Transfer Inhibit From PLC")

			Case 285 : mlString = MLString.ml_string(971, "Modem Control")
			Case 286 : mlString = MLString.ml_string(5132, "DRALERIA Cylinder Cutout Disable")
			Case 287 : mlString = MLString.ml_string(1085, "Off Mode")

			Case 288 : mlString = MLString.ml_string(2423, "Paralleled To Mains")

			Case 289 : mlString = MLString.ml_string(4229, "Prestart Output")
			' Both pairs here run in reverse key order. Alarm 1 uses 5191 and alarm 2 uses 5190;
			' prealarm 1 uses 5193 and prealarm 2 uses 5192.
			Case 290 : mlString = MLString.ml_string(5191, "RDP Programmable Alarm 1")
			Case 291 : mlString = MLString.ml_string(5190, "RDP Programmable Alarm 2")

			Case 292 : mlString = MLString.ml_string(5193, "RDP Programmable Prealarm 1")
			Case 293 : mlString = MLString.ml_string(5192, "RDP Programmable Prealarm 2")
			Case 294 : mlString = MLString.ml_string(4461, "Reset")
			Case 295 : mlString = MLString.ml_string(3573, "Run Inhibit")

			Case 296 : mlString = MLString.ml_string(1086, "Run Mode")

			Case 297 : mlString = MLString.ml_string(4228, "Run Output")

			Case 298 : mlString = MLString.ml_string(4935, "Sequenced System Startup")
			Case 299 : mlString = MLString.ml_string(5053, "Speed Lower")
			Case 300 : mlString = MLString.ml_string(5052, "Speed Raise")

			Case 301 : mlString = MLString.ml_string(4230, "Start Delay Bypass")

			Case 302 : mlString = MLString.ml_string(4227, "Start Output")

			Case 303 : mlString = MLString.ml_string(4934, "Test Inhibit")

				' BESTlogic Categories
			Case 304 : mlString = MLString.ml_string(1002, "Input Objects")
			' "Logic 0" and "Logic 1" use keys 1003 and 1005. "Auto Logic 0" at 2230 is a separate
			' entry with key 5524.
			Case 305 : mlString = MLString.ml_string(1003, "Logic 0")
			Case 306 : mlString = MLString.ml_string(1005, "Logic 1")
			Case 307 : mlString = MLString.ml_string(1007, "Physical Inputs")
			' IN1 to IN16 (cases 308 to 323) use key = case + 4227 and case = n + 307. The "Remote
			' Inputs" heading at 324 sits in between, so IN17 to IN26 use case = n + 308 and key =
			' case + 4226. IN20 is case 328 with key 4554.
			Case 308 : mlString = MLString.ml_string(4535, "IN1")
			Case 309 : mlString = MLString.ml_string(4536, "IN2")
			Case 310 : mlString = MLString.ml_string(4537, "IN3")
			Case 311 : mlString = MLString.ml_string(4538, "IN4")
			Case 312 : mlString = MLString.ml_string(4539, "IN5")
			Case 313 : mlString = MLString.ml_string(4540, "IN6")
			Case 314 : mlString = MLString.ml_string(4541, "IN7")
			Case 315 : mlString = MLString.ml_string(4542, "IN8")
			Case 316 : mlString = MLString.ml_string(4543, "IN9")
			Case 317 : mlString = MLString.ml_string(4544, "IN10")
			Case 318 : mlString = MLString.ml_string(4545, "IN11")
			Case 319 : mlString = MLString.ml_string(4546, "IN12")
			Case 320 : mlString = MLString.ml_string(4547, "IN13")
			Case 321 : mlString = MLString.ml_string(4548, "IN14")
			Case 322 : mlString = MLString.ml_string(4549, "IN15")
			Case 323 : mlString = MLString.ml_string(4550, "IN16")
			Case 324 : mlString = MLString.ml_string(404, "Remote Inputs")
			Case 325 : mlString = MLString.ml_string(4551, "IN17")
			Case 326 : mlString = MLString.ml_string(4552, "IN18")
			Case 327 : mlString = MLString.ml_string(4553, "IN19")
			Case 328 : mlString = MLString.ml_string(4554, "IN20")
			Case 329 : mlString = MLString.ml_string(4555, "IN21")
			Case 330 : mlString = MLString.ml_string(4556, "IN22")
			Case 331 : mlString = MLString.ml_string(4557, "IN23")
			Case 332 : mlString = MLString.ml_string(4558, "IN24")
			Case 333 : mlString = MLString.ml_string(4559, "IN25")
			Case 334 : mlString = MLString.ml_string(4560, "IN26")
			' The status names from here to about case 390 are largely alphabetical. Inserting a
			' new one in its alphabetical place would shift every later ID and break callers, so
			' additions must go after the last case instead.
			Case 335 : mlString = MLString.ml_string(1081, "Status Inputs")

			Case 336 : mlString = MLString.ml_string(4701, "Alternate Frequency")

			Case 337 : mlString = MLString.ml_string(2315, "ATS Input")

			Case 338 : mlString = MLString.ml_string(1082, "Audible Horn")
			Case 339 : mlString = MLString.ml_string(2344, "Auto Restart")
			Case 340 : mlString = MLString.ml_string(2319, "Bus Dead")

			Case 341 : mlString = MLString.ml_string(2321, "Bus Fail")

			' The rotation statuses come in two pairs. Bus forward and reverse (342, 343) use 5207
			' and 5208, and generator forward and reverse (353, 354) use 5205 and 5206.
			Case 342 : mlString = MLString.ml_string(5207, "Bus Forward Rotation Status")
			Case 343 : mlString = MLString.ml_string(5208, "Bus Reverse Rotation Status")
			Case 344 : mlString = MLString.ml_string(1087, "Cool Down Timer Active")
			Case 345 : mlString = MLString.ml_string(5118, "CAN Bus Error Passive")
			Case 346 : mlString = MLString.ml_string(5117, "CAN Bus Off")
			Case 347 : mlString = MLString.ml_string(5270, "DPF Lamp Status")
			Case 348 : mlString = MLString.ml_string(2325, "Engine Running")
			Case 349 : mlString = MLString.ml_string(2327, "Fuel Leak")
			Case 350 : mlString = MLString.ml_string(986, "Generator Breaker Status")
			Case 351 : mlString = MLString.ml_string(2329, "Generator Dead")
			Case 352 : mlString = MLString.ml_string(2331, "Generator Fail")
			Case 353 : mlString = MLString.ml_string(5205, "Generator Forward Rotation Status")
			Case 354 : mlString = MLString.ml_string(5206, "Generator Reverse Rotation Status")
			Case 355 : mlString = MLString.ml_string(2334, "Generator Stable")
			Case 356 : mlString = MLString.ml_string(2348, "Generator Test")
			Case 357 : mlString = MLString.ml_string(2346, "Generator Test Loaded")

			Case 358 : mlString = MLString.ml_string(2336, "Global Low Coolant Level")

			Case 359 : mlString = MLString.ml_string(2337, "Ground Delta Override")
			' Cases 360 to 369 cover keys 5119 to 5128 in a scrambled order. For example, "In
			' Ready State" at 367 uses 5128, and "In Pulsing State" at 365 uses 5119.
			Case 360 : mlString = MLString.ml_string(5124, "In Alarm State")
			Case 361 : mlString = MLString.ml_string(5121, "In Connecting State")
			Case 362 : mlString = MLString.ml_string(5122, "In Cooling State")
			Case 363 : mlString = MLString.ml_string(5127, "In Cranking State")
			Case 364 : mlString = MLString.ml_string(5120, "In Disconnect State")
			Case 365 : mlString = MLString.ml_string(5119, "In Pulsing State")
			Case 366 : mlString = MLString.ml_string(5123, "In Prestart State")
			Case 367 : mlString = MLString.ml_string(5128, "In Ready State")
			Case 368 : mlString = MLString.ml_string(5126, "In Resting State")
			Case 369 : mlString = MLString.ml_string(5125, "In Running State")
			Case 370 : mlString = MLString.ml_string(981, "Mains Breaker Status")
			Case 371 : mlString = MLString.ml_string(4938, "Mains Fail Transfer Complete")
			Case 372 : mlString = MLString.ml_string(4234, "Off Mode Cool Down")
			Case 373 : mlString = MLString.ml_string(2356, "Parallel To Mains")
			Case 374 : mlString = MLString.ml_string(4235, "PF Mode Active")
			Case 375 : mlString = MLString.ml_string(1092, "Pre Start Condition In Effect")
			Case 376 : mlString = MLString.ml_string(4431, "Prestart Input")
			Case 377 : mlString = MLString.ml_string(2426, "Reset Active")
			Case 378 : mlString = MLString.ml_string(5116, "Restart Delay Active")

			Case 379 : mlString = MLString.ml_string(4435, "Run Input")

			Case 380 : mlString = MLString.ml_string(2340, "Single Phase AC Sensing Override")

			Case 381 : mlString = MLString.ml_string(2342, "Single Phase Connection Override")

			Case 382 : mlString = MLString.ml_string(4433, "Start Input")
			Case 383 : mlString = MLString.ml_string(1094, "Switch not in Auto")
			Case 384 : mlString = MLString.ml_string(4936, "Sync Active")
			Case 385 : mlString = MLString.ml_string(5011, "Sync Breaker Close OK")
			Case 386 : mlString = MLString.ml_string(5042, "Sync Phase Angle OK")
			Case 387 : mlString = MLString.ml_string(4947, "Sync Slip Frequency OK")
			Case 388 : mlString = MLString.ml_string(4948, "Sync Voltage OK")

			Case 389 : mlString = MLString.ml_string(4438, "var Mode Active")

			Case 390 : mlString = MLString.ml_string(4937, "Unloading State")
			Case 391 : mlString = MLString.ml_string(2836, "Configurable Elements")
			' Cases 392 to 399 use key = case + 2341, so element 5 is case 396 with key 2737.
			Case 392 : mlString = MLString.ml_string(2733, "Element 1")
			Case 393 : mlString = MLString.ml_string(2734, "Element 2")
			Case 394 : mlString = MLString.ml_string(2735, "Element 3")
			Case 395 : mlString = MLString.ml_string(2736, "Element 4")
			Case 396 : mlString = MLString.ml_string(2737, "Element 5")
			Case 397 : mlString = MLString.ml_string(2738, "Element 6")
			Case 398 : mlString = MLString.ml_string(2739, "Element 7")
			Case 399 : mlString = MLString.ml_string(2740, "Element 8")
			Case 400 : mlString = MLString.ml_string(3521, "Configurable Protection")
			' Each protection p has four consecutive cases: case = 401 + 4(p − 1) + k, where k is
			' 0 to 3 for Over 1, Over 2, Under 1 and Under 2. The key is 3590 + 2(case − 401). For
			' example, Protection 5 Under 1 is case 419 with key 3626.
			Case 401 : mlString = MLString.ml_string(3590, "Protection 1 Over 1")
			Case 402 : mlString = MLString.ml_string(3592, "Protection 1 Over 2")
			Case 403 : mlString = MLString.ml_string(3594, "Protection 1 Under 1")
			Case 404 : mlString = MLString.ml_string(3596, "Protection 1 Under 2")
			Case 405 : mlString = MLString.ml_string(3598, "Protection 2 Over 1")
			Case 406 : mlString = MLString.ml_string(3600, "Protection 2 Over 2")
			Case 407 : mlString = MLString.ml_string(3602, "Protection 2 Under 1")
			Case 408 : mlString = MLString.ml_string(3604, "Protection 2 Under 2")
			Case 409 : mlString = MLString.ml_string(3606, "Protection 3 Over 1")
			Case 410 : mlString = MLString.ml_string(3608, "Protection 3 Over 2")
			Case 411 : mlString = MLString.ml_string(3610, "Protection 3 Under 1")
			Case 412 : mlString = MLString.ml_string(3612, "Protection 3 Under 2")
			Case 413 : mlString = MLString.ml_string(3614, "Protection 4 Over 1")
			Case 414 : mlString = MLString.ml_string(3616, "Protection 4 Over 2")
			Case 415 : mlString = MLString.ml_string(3618, "Protection 4 Under 1")
			Case 416 : mlString = MLString.ml_string(3620, "Protection 4 Under 2")
			Case 417 : mlString = MLString.ml_string(3622, "Protection 5 Over 1")
			Case 418 : mlString = MLString.ml_string(3624, "Protection 5 Over 2")
			Case 419 : mlString = MLString.ml_string(3626, "Protection 5 Under 1")
			Case 420 : mlString = MLString.ml_string(3628, "Protection 5 Under 2")
			Case 421 : mlString = MLString.ml_string(3630, "Protection 6 Over 1")
			Case 422 : mlString = MLString.ml_string(3632, "Protection 6 Over 2")
			Case 423 : mlString = MLString.ml_string(3634, "Protection 6 Under 1")
			Case 424 : mlString = MLString.ml_string(3636, "Protection 6 Under 2")
			Case 425 : mlString = MLString.ml_string(3638, "Protection 7 Over 1")
			Case 426 : mlString = MLString.ml_string(3640, "Protection 7 Over 2")
			Case 427 : mlString = MLString.ml_string(3642, "Protection 7 Under 1")
			Case 428 : mlString = MLString.ml_string(3644, "Protection 7 Under 2")
			Case 429 : mlString = MLString.ml_string(3646, "Protection 8 Over 1")
			Case 430 : mlString = MLString.ml_string(3648, "Protection 8 Over 2")
			Case 431 : mlString = MLString.ml_string(3650, "Protection 8 Under 1")
			Case 432 : mlString = MLString.ml_string(3652, "Protection 8 Under 2")

			' Trip keys mostly rise with the case. Cases 433 to 437 use case + 4269, and cases 440
			' to 443 and 445 to 446 use case + 4267. The exceptions are 438 and 439 (2459, 2468)
			' and ROCOF at 444 (4889).
			Case 433 : mlString = MLString.ml_string(4702, "27-1 Under Volt Trip")
			Case 434 : mlString = MLString.ml_string(4703, "27-2 Under Volt Trip")
			Case 435 : mlString = MLString.ml_string(4704, "59-1 Over Volt Trip")

			Case 436 : mlString = MLString.ml_string(4705, "59-2 Over Volt Trip")

			Case 437 : mlString = MLString.ml_string(4706, "32 Reverse Power Trip")

			Case 438 : mlString = MLString.ml_string(2459, "40 Loss of Excitation Trip")
			Case 439 : mlString = MLString.ml_string(2468, "47 Phase Imbalance Trip")

			Case 440 : mlString = MLString.ml_string(4707, "51-1 Over Current Trip")
			Case 441 : mlString = MLString.ml_string(4708, "51-2 Over Current Trip")
			Case 442 : mlString = MLString.ml_string(4709, "51-3 Over Current Trip")
			Case 443 : mlString = MLString.ml_string(4710, "78 Vector Shift Trip")
			Case 444 : mlString = MLString.ml_string(4889, "81 ROCOF Trip")
			Case 445 : mlString = MLString.ml_string(4712, "81 Over Frequency Trip")
			Case 446 : mlString = MLString.ml_string(4713, "81 Under Frequency Trip")
			' The buttons at cases 448 to 457 are alphabetical. Their keys include small values
			' (302, 303, 304, 420) as well as 4453 to 4468, so no offset applies.
			Case 447 : mlString = MLString.ml_string(4450, "Front Panel Buttons")
			Case 448 : mlString = MLString.ml_string(304, "Auto")
			Case 449 : mlString = MLString.ml_string(4453, "Down")
			Case 450 : mlString = MLString.ml_string(420, "Edit")
			Case 451 : mlString = MLString.ml_string(4456, "Lamp")
			Case 452 : mlString = MLString.ml_string(4458, "Left")
			Case 453 : mlString = MLString.ml_string(303, "Off")
			Case 454 : mlString = MLString.ml_string(4463, "Right")
			Case 455 : mlString = MLString.ml_string(302, "Run")
			Case 456 : mlString = MLString.ml_string(4466, "Silence")
			Case 457 : mlString = MLString.ml_string(4468, "Up")
			Case 458 : mlString = MLString.ml_string(3657, "Analog Expansion Module Connected")
			Case 459 : mlString = MLString.ml_string(3514, "Remote Analog Inputs")
			' Each remote analog input n has five consecutive cases: 460 + 5(n − 1) + k, for Over
			' 1, Over 2, Under 1, Under 2 and Out Of Range. The key is 3660 + 2(case − 460). Input
			' 6 Under 2 is case 488 with key 3716.
			Case 460 : mlString = MLString.ml_string(3660, "Input 1 Over 1")
			Case 461 : mlString = MLString.ml_string(3662, "Input 1 Over 2")
			Case 462 : mlString = MLString.ml_string(3664, "Input 1 Under 1")
			Case 463 : mlString = MLString.ml_string(3666, "Input 1 Under 2")
			Case 464 : mlString = MLString.ml_string(3668, "Input 1 Out Of Range")
			Case 465 : mlString = MLString.ml_string(3670, "Input 2 Over 1")
			Case 466 : mlString = MLString.ml_string(3672, "Input 2 Over 2")
			Case 467 : mlString = MLString.ml_string(3674, "Input 2 Under 1")
			Case 468 : mlString = MLString.ml_string(3676, "Input 2 Under 2")
			Case 469 : mlString = MLString.ml_string(3678, "Input 2 Out Of Range")
			Case 470 : mlString = MLString.ml_string(3680, "Input 3 Over 1")
			Case 471 : mlString = MLString.ml_string(3682, "Input 3 Over 2")
			Case 472 : mlString = MLString.ml_string(3684, "Input 3 Under 1")
			Case 473 : mlString = MLString.ml_string(3686, "Input 3 Under 2")
			Case 474 : mlString = MLString.ml_string(3688, "Input 3 Out Of Range")
			Case 475 : mlString = MLString.ml_string(3690, "Input 4 Over 1")
			Case 476 : mlString = MLString.ml_string(3692, "Input 4 Over 2")
			Case 477 : mlString = MLString.ml_string(3694, "Input 4 Under 1")
			Case 478 : mlString = MLString.ml_string(3696, "Input 4 Under 2")
			Case 479 : mlString = MLString.ml_string(3698, "Input 4 Out Of Range")
			Case 480 : mlString = MLString.ml_string(3700, "Input 5 Over 1")
			Case 481 : mlString = MLString.ml_string(3702, "Input 5 Over 2")
			Case 482 : mlString = MLString.ml_string(3704, "Input 5 Under 1")
			Case 483 : mlString = MLString.ml_string(3706, "Input 5 Under 2")
			Case 484 : mlString = MLString.ml_string(3708, "Input 5 Out Of Range")
			Case 485 : mlString = MLString.ml_string(3710, "Input 6 Over 1")
			Case 486 : mlString = MLString.ml_string(3712, "Input 6 Over 2")
			Case 487 : mlString = MLString.ml_string(3714, "Input 6 Under 1")
			Case 488 : mlString = MLString.ml_string(3716, "Input 6 Under 2")
			Case 489 : mlString = MLString.ml_string(3718, "Input 6 Out Of Range")
			Case 490 : mlString = MLString.ml_string(3720, "Input 7 Over 1")
			Case 491 : mlString = MLString.ml_string(3722, "Input 7 Over 2")
			Case 492 : mlString = MLString.ml_string(3724, "Input 7 Under 1")
			Case 493 : mlString = MLString.ml_string(3726, "Input 7 Under 2")
			Case 494 : mlString = MLString.ml_string(3728, "Input 7 Out Of Range")
			Case 495 : mlString = MLString.ml_string(3730, "Input 8 Over 1")
			Case 496 : mlString = MLString.ml_string(3732, "Input 8 Over 2")
			Case 497 : mlString = MLString.ml_string(3734, "Input 8 Under 1")
			Case 498 : mlString = MLString.ml_string(3736, "Input 8 Under 2")
			Case 499 : mlString = MLString.ml_string(3738, "Input 8 Out Of Range")
			Case 500 : mlString = MLString.ml_string(3520, "Remote Analog Outputs")
			' Cases 501 to 504 use key = 3741 + 2(case − 501), so output 4 is key 3747.
			Case 501 : mlString = MLString.ml_string(3741, "Output 1 Out Of Range")
			Case 502 : mlString = MLString.ml_string(3743, "Output 2 Out Of Range")
			Case 503 : mlString = MLString.ml_string(3745, "Output 3 Out Of Range")
			Case 504 : mlString = MLString.ml_string(3747, "Output 4 Out Of Range")
			Case 505 : mlString = MLString.ml_string(3515, "Remote RTD Inputs")
			' The RTD block uses the same five-per-input layout with key = 3750 + 2(case − 506),
			' but only up to case 519. The lines that follow break that rule, so each key has to
			' be read from its own line.
			Case 506 : mlString = MLString.ml_string(3750, "RTD 1 Over 1")
			Case 507 : mlString = MLString.ml_string(3752, "RTD 1 Over 2")
			Case 508 : mlString = MLString.ml_string(3754, "RTD 1 Under 1")
			Case 509 : mlString = MLString.ml_string(3756, "RTD 1 Under 2")
			Case 510 : mlString = MLString.ml_string(3758, "RTD 1 Out Of Range")
			Case 511 : mlString = MLString.ml_string(3760, "RTD 2 Over 1")
			Case 512 : mlString = MLString.ml_string(3762, "RTD 2 Over 2")
			Case 513 : mlString = MLString.ml_string(3764, "RTD 2 Under 1")
			Case 514 : mlString = MLString.ml_string(3766, "RTD 2 Under 2")
			Case 515 : mlString = MLString.ml_string(3768, "RTD 2 Out Of Range")
			Case 516 : mlString = MLString.ml_string(3770, "RTD 3 Over 1")
			Case 517 : mlString = MLString.ml_string(3772, "RTD 3 Over 2")
			Case 518 : mlString = MLString.ml_string(3774, "RTD 3 Under 1")
			Case 519 : mlString = MLString.ml_string(3776, "RTD 3 Under 2")
			' Key 5261 comes from a far range, unlike its 37xx neighbours. An arithmetic rebuild
			' of this block would produce the wrong key here.
			Case 520 : mlString = MLString.ml_string(5261, "RTD 3 Out Of Range")
			' From this case on, the keys sit one below the 3750 + 2(case − 506) formula: 521 uses
			' 3779, not 3780, and 541 uses 3819, not 3820.
			Case 521 : mlString = MLString.ml_string(3779, "RTD 4 Over 1")
			Case 522 : mlString = MLString.ml_string(3781, "RTD 4 Over 2")
			Case 523 : mlString = MLString.ml_string(3783, "RTD 4 Under 1")
			Case 524 : mlString = MLString.ml_string(3785, "RTD 4 Under 2")
			Case 525 : mlString = MLString.ml_string(3787, "RTD 4 Out Of Range")
			Case 526 : mlString = MLString.ml_string(3789, "RTD 5 Over 1")
			Case 527 : mlString = MLString.ml_string(3791, "RTD 5 Over 2")
			Case 528 : mlString = MLString.ml_string(3793, "RTD 5 Under 1")
			Case 529 : mlString = MLString.ml_string(3795, "RTD 5 Under 2")
			' Like case 520, this out-of-range entry takes a key from the 52xx range (5262)
			' instead of continuing the 37xx run.
			Case 530 : mlString = MLString.ml_string(5262, "RTD 5 Out Of Range")
			Case 531 : mlString = MLString.ml_string(3799, "RTD 6 Over 1")
			Case 532 : mlString = MLString.ml_string(3801, "RTD 6 Over 2")
			Case 533 : mlString = MLString.ml_string(3803, "RTD 6 Under 1")
			Case 534 : mlString = MLString.ml_string(3805, "RTD 6 Under 2")
			Case 535 : mlString = MLString.ml_string(3807, "RTD 6 Out Of Range")
			Case 536 : mlString = MLString.ml_string(3809, "RTD 7 Over 1")
			Case 537 : mlString = MLString.ml_string(3811, "RTD 7 Over 2")
			Case 538 : mlString = MLString.ml_string(3813, "RTD 7 Under 1")
			Case 539 : mlString = MLString.ml_string(3815, "RTD 7 Under 2")
			Case 540 : mlString = MLString.ml_string(3817, "RTD 7 Out Of Range")
			Case 541 : mlString = MLString.ml_string(3819, "RTD 8 Over 1")
			Case 542 : mlString = MLString.ml_string(3821, "RTD 8 Over 2")
			Case 543 : mlString = MLString.ml_string(3823, "RTD 8 Under 1")
			Case 544 : mlString = MLString.ml_string(3825, "RTD 8 Under 2")
			Case 545 : mlString = MLString.ml_string(3827, "RTD 8 Out Of Range")
			Case 546 : mlString = MLString.ml_string(3516, "Remote Thermocouple Inputs")
			' Cases 547 to 556 use key = 3830 + 2(case − 547) with no breaks, so thermocouple 2
			' Out Of Range is case 556 with key 3848.
			Case 547 : mlString = MLString.ml_string(3830, "Thermocouple Input 1 Over 1")
			Case 548 : mlString = MLString.ml_string(3832, "Thermocouple Input 1 Over 2")
			Case 549 : mlString = MLString.ml_string(3834, "Thermocouple Input 1 Under 1")
			Case 550 : mlString = MLString.ml_string(3836, "Thermocouple Input 1 Under 2")
			Case 551 : mlString = MLString.ml_string(3838, "Thermocouple Input 1 Out Of Range")
			Case 552 : mlString = MLString.ml_string(3840, "Thermocouple Input 2 Over 1")
			Case 553 : mlString = MLString.ml_string(3842, "Thermocouple Input 2 Over 2")
			Case 554 : mlString = MLString.ml_string(3844, "Thermocouple Input 2 Under 1")
			Case 555 : mlString = MLString.ml_string(3846, "Thermocouple Input 2 Under 2")
			Case 556 : mlString = MLString.ml_string(3848, "Thermocouple Input 2 Out Of Range")

			Case 557 : mlString = MLString.ml_string(3053, "Contact Expansion Module Connected")

			Case 558 : mlString = MLString.ml_string(2350, "Load Share Module AVR Output Limit")
			Case 559 : mlString = MLString.ml_string(2352, "Load Share Module Connected")
			Case 560 : mlString = MLString.ml_string(2354, "Load Share Module Governor Output Limit")

				' Logic Virtual Input Names
			Case 561 : mlString = MLString.ml_string(1072, "Virtual Inputs")
			' Cases 562 to 565 use key = case + 3999, so VIN4 is case 565 with key 4564.
			Case 562 : mlString = MLString.ml_string(4561, "VIN1")
			Case 563 : mlString = MLString.ml_string(4562, "VIN2")
			Case 564 : mlString = MLString.ml_string(4563, "VIN3")
			Case 565 : mlString = MLString.ml_string(4564, "VIN4")

				' Logic Output Names
			Case 566 : mlString = MLString.ml_string(1096, "Output Objects")
			Case 567 : mlString = MLString.ml_string(1097, "Physical Outputs")
			' OUT1 to OUT12 (cases 568 to 579) use key = case + 3997. After the "Remote Outputs"
			' heading at 580, OUT13 to OUT36 use key = case + 3996. OUT30 is case 598 with key
			' 4594.
			Case 568 : mlString = MLString.ml_string(4565, "OUT1")
			Case 569 : mlString = MLString.ml_string(4566, "OUT2")
			Case 570 : mlString = MLString.ml_string(4567, "OUT3")
			Case 571 : mlString = MLString.ml_string(4568, "OUT4")
			Case 572 : mlString = MLString.ml_string(4569, "OUT5")
			Case 573 : mlString = MLString.ml_string(4570, "OUT6")
			Case 574 : mlString = MLString.ml_string(4571, "OUT7")
			Case 575 : mlString = MLString.ml_string(4572, "OUT8")
			Case 576 : mlString = MLString.ml_string(4573, "OUT9")
			Case 577 : mlString = MLString.ml_string(4574, "OUT10")
			Case 578 : mlString = MLString.ml_string(4575, "OUT11")
			Case 579 : mlString = MLString.ml_string(4576, "OUT12")
			Case 580 : mlString = MLString.ml_string(409, "Remote Outputs")
			Case 581 : mlString = MLString.ml_string(4577, "OUT13")
			Case 582 : mlString = MLString.ml_string(4578, "OUT14")
			Case 583 : mlString = MLString.ml_string(4579, "OUT15")
			Case 584 : mlString = MLString.ml_string(4580, "OUT16")
			Case 585 : mlString = MLString.ml_string(4581, "OUT17")
			Case 586 : mlString = MLString.ml_string(4582, "OUT18")
			Case 587 : mlString = MLString.ml_string(4583, "OUT19")
			Case 588 : mlString = MLString.ml_string(4584, "OUT20")
			Case 589 : mlString = MLString.ml_string(4585, "OUT21")
			Case 590 : mlString = MLString.ml_string(4586, "OUT22")
			Case 591 : mlString = MLString.ml_string(4587, "OUT23")
			Case 592 : mlString = MLString.ml_string(4588, "OUT24")
			Case 593 : mlString = MLString.ml_string(4589, "OUT25")
			Case 594 : mlString = MLString.ml_string(4590, "OUT26")
			Case 595 : mlString = MLString.ml_string(4591, "OUT27")
			Case 596 : mlString = MLString.ml_string(4592, "OUT28")
			Case 597 : mlString = MLString.ml_string(4593, "OUT29")
			Case 598 : mlString = MLString.ml_string(4594, "OUT30")
			Case 599 : mlString = MLString.ml_string(4595, "OUT31")
			Case 600 : mlString = MLString.ml_string(4596, "OUT32")
			Case 601 : mlString = MLString.ml_string(4597, "OUT33")
			Case 602 : mlString = MLString.ml_string(4598, "OUT34")
			Case 603 : mlString = MLString.ml_string(4599, "OUT35")
			Case 604 : mlString = MLString.ml_string(4600, "OUT36")


			Case 605 : mlString = MLString.ml_string(1179, "Global Alarm")
			Case 606 : mlString = MLString.ml_string(2372, "Auto Restart Fail")
			' ECU communication loss has three wordings: here (1174), "ECU Comm Failure" at 1272
			' (766) and "Loss of ECU Coms" at 1553 (2441).
			Case 607 : mlString = MLString.ml_string(1174, "ECU Comm Loss")
			Case 608 : mlString = MLString.ml_string(2366, "ECU Shutdown")
			Case 609 : mlString = MLString.ml_string(1170, "Hi Coolant Temp")
			' "Overcrank" uses 1176, and "Overcrank Alarm" at 1647 uses the adjacent key 1177.
			Case 610 : mlString = MLString.ml_string(1176, "Overcrank")
			Case 611 : mlString = MLString.ml_string(5137, "Unexpected Shutdown")

				'  Generator Protection Alarms
			Case 612 : mlString = MLString.ml_string(3851, "Protection  1 Over 1")
			' Cases 613 to 626 use key = case + 4101, so case 620 gives 4721. The exception is
			' ROCOF at 624 (4897). Case 612 above stands apart with key 3851.
			Case 613 : mlString = MLString.ml_string(4714, "27-1 Under Volt Alarm")
			Case 614 : mlString = MLString.ml_string(4715, "27-2 Under Volt Alarm")
			Case 615 : mlString = MLString.ml_string(4716, "59-1 Over Volt Alarm")

			Case 616 : mlString = MLString.ml_string(4717, "59-2 Over Volt Alarm")

			Case 617 : mlString = MLString.ml_string(4718, "32 Reverse Power Alarm")

			Case 618 : mlString = MLString.ml_string(4719, "40 Loss of Excitation Alarm")

			Case 619 : mlString = MLString.ml_string(4720, "47 Phase Imbalance Alarm")

			Case 620 : mlString = MLString.ml_string(4721, "51-1 Over Current Alarm")
			Case 621 : mlString = MLString.ml_string(4722, "51-2 Over Current Alarm")
			Case 622 : mlString = MLString.ml_string(4723, "51-3 Over Current Alarm")

			Case 623 : mlString = MLString.ml_string(4724, "78 Vector Shift Alarm")
			Case 624 : mlString = MLString.ml_string(4897, "81 ROCOF Alarm")

			Case 625 : mlString = MLString.ml_string(4726, "81 Over Frequency Alarm")

			Case 626 : mlString = MLString.ml_string(4727, "81 Under Frequency Alarm")

				' RTD Input Alarm Name
			Case 627 : mlString = MLString.ml_string(3932, "RTD Input 1 Over 1")
			' RTD input alarms come five per input. Inputs 1 and 2 use even keys 3932 to 3950.
			' From input 3 on, each input's first key is 9 above the previous input's (3951, 3960,
			' 3969 and so on), with steps of 2 inside the group. RTD Input 5 Under 1 is case 649
			' with key 3973.
			Case 628 : mlString = MLString.ml_string(3934, "RTD Input 1 Over 2")
			Case 629 : mlString = MLString.ml_string(3936, "RTD Input 1 Under 1")
			Case 630 : mlString = MLString.ml_string(3938, "RTD Input 1 Under 2")
			Case 631 : mlString = MLString.ml_string(3940, "RTD Input 1 Out Of Range")
			Case 632 : mlString = MLString.ml_string(3942, "RTD Input 2 Over 1")
			Case 633 : mlString = MLString.ml_string(3944, "RTD Input 2 Over 2")
			Case 634 : mlString = MLString.ml_string(3946, "RTD Input 2 Under 1")
			Case 635 : mlString = MLString.ml_string(3948, "RTD Input 2 Under 2")
			Case 636 : mlString = MLString.ml_string(3950, "RTD Input 2 Out Of Range")
			Case 637 : mlString = MLString.ml_string(3951, "RTD Input 3 Over 1")
			Case 638 : mlString = MLString.ml_string(3953, "RTD Input 3 Over 2")
			Case 639 : mlString = MLString.ml_string(3955, "RTD Input 3 Under 1")
			Case 640 : mlString = MLString.ml_string(3957, "RTD Input 3 Under 2")
			Case 641 : mlString = MLString.ml_string(3959, "RTD Input 3 Out Of Range")
			Case 642 : mlString = MLString.ml_string(3960, "RTD Input 4 Over 1")
			Case 643 : mlString = MLString.ml_string(3962, "RTD Input 4 Over 2")
			Case 644 : mlString = MLString.ml_string(3964, "RTD Input 4 Under 1")
			Case 645 : mlString = MLString.ml_string(3966, "RTD Input 4 Under 2")
			Case 646 : mlString = MLString.ml_string(3968, "RTD Input 4 Out Of Range")
			Case 647 : mlString = MLString.ml_string(3969, "RTD Input 5 Over 1")
			Case 648 : mlString = MLString.ml_string(3971, "RTD Input 5 Over 2")
			Case 649 : mlString = MLString.ml_string(3973, "RTD Input 5 Under 1")
			Case 650 : mlString = MLString.ml_string(3975, "RTD Input 5 Under 2")
			Case 651 : mlString = MLString.ml_string(3977, "RTD Input 5 Out Of Range")
			Case 652 : mlString = MLString.ml_string(3978, "RTD Input 6 Over 1")
			Case 653 : mlString = MLString.ml_string(3980, "RTD Input 6 Over 2")
			Case 654 : mlString = MLString.ml_string(3982, "RTD Input 6 Under 1")
			Case 655 : mlString = MLString.ml_string(3984, "RTD Input 6 Under 2")
			Case 656 : mlString = MLString.ml_string(3986, "RTD Input 6 Out Of Range")
			Case 657 : mlString = MLString.ml_string(3987, "RTD Input 7 Over 1")
			Case 658 : mlString = MLString.ml_string(3989, "RTD Input 7 Over 2")
			Case 659 : mlString = MLString.ml_string(3991, "RTD Input 7 Under 1")
			Case 660 : mlString = MLString.ml_string(3993, "RTD Input 7 Under 2")
			Case 661 : mlString = MLString.ml_string(3995, "RTD Input 7 Out Of Range")
			Case 662 : mlString = MLString.ml_string(3996, "RTD Input 8 Over 1")
			Case 663 : mlString = MLString.ml_string(3998, "RTD Input 8 Over 2")
			Case 664 : mlString = MLString.ml_string(4000, "RTD Input 8 Under 1")
			Case 665 : mlString = MLString.ml_string(4002, "RTD Input 8 Under 2")
			Case 666 : mlString = MLString.ml_string(4004, "RTD Input 8 Out Of Range")

				'Sender Fail Alarm Name
			Case 667 : mlString = MLString.ml_string(1172, "Global Sender Fail")
			' The individual sender-fail keys 220 to 224 and 2363 are unrelated to "Global Sender
			' Fail" (1172) above them.
			Case 668 : mlString = MLString.ml_string(2363, "Coolant Level Sender Fail")
			Case 669 : mlString = MLString.ml_string(223, "Coolant Temp Sender Fail")
			Case 670 : mlString = MLString.ml_string(221, "Fuel Level Sender Fail")
			Case 671 : mlString = MLString.ml_string(222, "Oil Pressure Sender Fail")
			Case 672 : mlString = MLString.ml_string(224, "Speed Sender Fail")
			Case 673 : mlString = MLString.ml_string(220, "Voltage Sensing Fail")

				' Pre-Alarm Parameters
			Case 674 : mlString = MLString.ml_string(1188, "Global Pre-Alarm")
			' "Checksum Failure" (4183) and "Checksum Fail" at 1912 (4175) are separate entries.
			Case 675 : mlString = MLString.ml_string(4183, "Checksum Failure")

			' Cases 676 to 683 take keys 5296 to 5299 and 5107 to 5112 in mixed order. No offset
			' applies inside this group.
			Case 676 : mlString = MLString.ml_string(5298, "DEF Inducement")
			Case 677 : mlString = MLString.ml_string(5299, "DEF Low Severe")
			Case 678 : mlString = MLString.ml_string(5112, "DEF Fluid Low")
			Case 679 : mlString = MLString.ml_string(5107, "DEF Inducement Override")
			Case 680 : mlString = MLString.ml_string(5109, "DEF Pre-Severe Inducement")
			Case 681 : mlString = MLString.ml_string(5108, "DEF Severe Inducement")
			Case 682 : mlString = MLString.ml_string(5297, "DEF Warning")
			Case 683 : mlString = MLString.ml_string(5296, "DEF Warning Level 2")
			Case 684 : mlString = MLString.ml_string(1186, "Diag Trouble Code")
			Case 685 : mlString = MLString.ml_string(4759, "DPF Regenerate Disabled")
			Case 686 : mlString = MLString.ml_string(4760, "DPF Regenerate Required")
			Case 687 : mlString = MLString.ml_string(5115, "DPF Soot Level High")
			Case 688 : mlString = MLString.ml_string(5114, "DPF Soot Level Moderately High")
			Case 689 : mlString = MLString.ml_string(5113, "DPF Soot Level Severely High")
			Case 690 : mlString = MLString.ml_string(2374, "Engine KW Over Load 1")
			Case 691 : mlString = MLString.ml_string(2376, "Engine KW Over Load 2")
			Case 692 : mlString = MLString.ml_string(2378, "Engine KW Over Load 3")

			' Breaker fail keys descend as the case rises: 4946 to 4944 for the generator breaker
			' here, and 4943 to 4940 for the mains entries at 702 to 705.
			Case 693 : mlString = MLString.ml_string(4946, "Generator Breaker Close Fail")
			Case 694 : mlString = MLString.ml_string(4945, "Generator Breaker Open Fail")
			Case 695 : mlString = MLString.ml_string(4944, "Generator Breaker Sync Fail")

			Case 696 : mlString = MLString.ml_string(159, "High Battery Voltage")

			Case 697 : mlString = MLString.ml_string(4763, "High Exhaust Temperature")

			Case 698 : mlString = MLString.ml_string(166, "High Fuel Level")

			Case 699 : mlString = MLString.ml_string(2391, "Inter Generator Comm Fail")

			Case 700 : mlString = MLString.ml_string(161, "Low Battery Voltage")
			Case 701 : mlString = MLString.ml_string(158, "Low Coolant Temp")

			Case 702 : mlString = MLString.ml_string(4943, "Mains Breaker Close Fail")
			Case 703 : mlString = MLString.ml_string(4942, "Mains Breaker Open Fail")
			Case 704 : mlString = MLString.ml_string(4941, "Mains Breaker Sync Fail")
			Case 705 : mlString = MLString.ml_string(4940, "Mains Fail Transfer Failed")

			Case 706 : mlString = MLString.ml_string(160, "Maintenance Interval")
			Case 707 : mlString = MLString.ml_string(2385, "MPU Fail")
			Case 708 : mlString = MLString.ml_string(2879, "Network ID Missing Error")
			Case 709 : mlString = MLString.ml_string(2877, "Network ID Repeat Error")
			Case 710 : mlString = MLString.ml_string(1183, "Weak Battery")

				' Generator Protection Pre-Alarms
			Case 711 : mlString = MLString.ml_string(4728, "27-1 Under Volt Pre-Alarm")
			' Cases 711 to 724 use key = case + 4017, so case 718 gives 4735. The exception is
			' ROCOF at 722 (4898).
			Case 712 : mlString = MLString.ml_string(4729, "27-2 Under Volt Pre-Alarm")
			Case 713 : mlString = MLString.ml_string(4730, "59-1 Over Volt Pre-Alarm")

			Case 714 : mlString = MLString.ml_string(4731, "59-2 Over Volt Pre-Alarm")

			Case 715 : mlString = MLString.ml_string(4732, "32 Reverse Power Pre-Alarm")

			Case 716 : mlString = MLString.ml_string(4733, "40 Loss of Excitation Pre-Alarm")

			Case 717 : mlString = MLString.ml_string(4734, "47 Phase Imbalance Pre-Alarm")

			Case 718 : mlString = MLString.ml_string(4735, "51-1 Over Current Pre-Alarm")

			Case 719 : mlString = MLString.ml_string(4736, "51-2 Over Current Pre-Alarm")
			Case 720 : mlString = MLString.ml_string(4737, "51-3 Over Current Pre-Alarm")

			Case 721 : mlString = MLString.ml_string(4738, "78 Vector Shift Pre-Alarm")
			Case 722 : mlString = MLString.ml_string(4898, "81 ROCOF Pre-Alarm")

			Case 723 : mlString = MLString.ml_string(4740, "81Over Frequency Pre-Alarm")

			Case 724 : mlString = MLString.ml_string(4741, "81 Under Frequency Pre-Alarm")

				' Logic Event Names
			Case 725 : mlString = MLString.ml_string(4052, "Analog Expansion Module Comm Fail")
			' Each module problem has its own key, and some entries repeat earlier themes: the
			' analog expansion module comm fail here is separate from the entries at 1546 and
			' 1690.
			Case 726 : mlString = MLString.ml_string(4054, "Multiple Analog Expansion Modules Detected")
			Case 727 : mlString = MLString.ml_string(3055, "Contact Expansion Module Comm Fail")
			Case 728 : mlString = MLString.ml_string(3059, "Multiple Contact Expansion Modules Detected")
			Case 729 : mlString = MLString.ml_string(4189, "Contact Expansion Modules Hardware Mismatch")
			Case 730 : mlString = MLString.ml_string(2389, "Load Share Module Comm Fail")
			Case 731 : mlString = MLString.ml_string(3057, "Multiple Load Share Modules Detected")

			Case 732 : mlString = MLString.ml_string(1191, "Senders")
			Case 733 : mlString = MLString.ml_string(4470, "Logic Control Relays")

			'SUMMARY
			Case 734 : mlString = MLString.ml_string(2667, "Inputs")
			' Unlike cases 80 to 95, inputs 1 to 16 here run in numeric order. The case is n + 734
			' and the key is case + 1773, so input 9 is case 743 with key 2516.
			Case 735 : mlString = MLString.ml_string(2508, "Input 1")
			Case 736 : mlString = MLString.ml_string(2509, "Input 2")
			Case 737 : mlString = MLString.ml_string(2510, "Input 3")
			Case 738 : mlString = MLString.ml_string(2511, "Input 4")
			Case 739 : mlString = MLString.ml_string(2512, "Input 5")
			Case 740 : mlString = MLString.ml_string(2513, "Input 6")
			Case 741 : mlString = MLString.ml_string(2514, "Input 7")
			Case 742 : mlString = MLString.ml_string(2515, "Input 8")
			Case 743 : mlString = MLString.ml_string(2516, "Input 9")
			Case 744 : mlString = MLString.ml_string(2517, "Input 10")
			Case 745 : mlString = MLString.ml_string(2518, "Input 11")
			Case 746 : mlString = MLString.ml_string(2519, "Input 12")
			Case 747 : mlString = MLString.ml_string(2520, "Input 13")
			Case 748 : mlString = MLString.ml_string(2521, "Input 14")
			Case 749 : mlString = MLString.ml_string(2522, "Input 15")
			Case 750 : mlString = MLString.ml_string(2523, "Input 16")
			Case 751 : mlString = MLString.ml_string(2668, "Outputs")
			' The keys for outputs 1 to 12 descend: key = 3372 − case. Output 1 is case 752 with
			' key 2620, and output 12 is case 763 with key 2609.
			Case 752 : mlString = MLString.ml_string(2620, "Output 1")
			Case 753 : mlString = MLString.ml_string(2619, "Output 2")
			Case 754 : mlString = MLString.ml_string(2618, "Output 3")
			Case 755 : mlString = MLString.ml_string(2617, "Output 4")
			Case 756 : mlString = MLString.ml_string(2616, "Output 5")
			Case 757 : mlString = MLString.ml_string(2615, "Output 6")
			Case 758 : mlString = MLString.ml_string(2614, "Output 7")
			Case 759 : mlString = MLString.ml_string(2613, "Output 8")
			Case 760 : mlString = MLString.ml_string(2612, "Output 9")
			Case 761 : mlString = MLString.ml_string(2611, "Output 10")
			Case 762 : mlString = MLString.ml_string(2610, "Output 11")
			Case 763 : mlString = MLString.ml_string(2609, "Output 12")
			' Outputs 13 to 16 switch to ascending keys: key = case + 2145, so output 16 is case
			' 767 with key 2912.
			Case 764 : mlString = MLString.ml_string(2909, "Output 13")
			Case 765 : mlString = MLString.ml_string(2910, "Output 14")
			Case 766 : mlString = MLString.ml_string(2911, "Output 15")
			Case 767 : mlString = MLString.ml_string(2912, "Output 16")


			'OTHER
			Case 768 : mlString = MLString.ml_string(1193, "Main Logic")
			Case 769 : mlString = MLString.ml_string(4510, "LCR Outputs")
			Case 770 : mlString = MLString.ml_string(1194, "Main Logic View")
			Case 771 : mlString = MLString.ml_string(1195, "Physical Output Logic")
			Case 772 : mlString = MLString.ml_string(1196, "Remote Output Logic")
			Case 773 : mlString = MLString.ml_string(4511, "Logic Control Relay Output Logic")
			' This model name goes through MLString.ml_string with key 901, while the model names
			' at 1791 and 1792 are fixed literals.
			Case 774 : mlString = MLString.ml_string(901, "DGC-2020")

			Case 775 : mlString = MLString.ml_string(2664, "Generator")
			Case 776 : mlString = MLString.ml_string(2665, "Power")

			Case 777 : mlString = MLString.ml_string(4402, "Bias Control")

			Case 778 : mlString = MLString.ml_string(2666, "Run Statistics")
			Case 779 : mlString = MLString.ml_string(3512, "Contact Inputs")
			Case 780 : mlString = MLString.ml_string(4403, "Remote LSM Inputs")
			Case 781 : mlString = MLString.ml_string(3513, "Remote Contact Inputs")
			Case 782 : mlString = MLString.ml_string(3517, "Remote Analog Input Values")
			Case 783 : mlString = MLString.ml_string(3518, "Contact Outputs")
			Case 784 : mlString = MLString.ml_string(3519, "Remote Contact Outputs")
			Case 785 : mlString = MLString.ml_string(1242, "Event Log")

			' J1939 ECU Category
			Case 786 : mlString = MLString.ml_string(2669, "J1939 ECU")
			Case 787 : mlString = MLString.ml_string(165, "Active DTC")
			Case 788 : mlString = MLString.ml_string(2670, "Previously Active DTC")

			Case 789 : mlString = MLString.ml_string(4167, "DRALERIA")
			Case 790 : mlString = MLString.ml_string(4169, "DRALERIA Fault Codes")
			Case 791 : mlString = MLString.ml_string(4404, "DRALERIA Status")


			Case 792 : mlString = MLString.ml_string(2671, "Control")

			Case 793 : mlString = MLString.ml_string(419, "Real Time Clock")

			Case 794 : mlString = MLString.ml_string(2842, "Generator Sequencing")
			Case 795 : mlString = MLString.ml_string(5295, "Mains Fail Transfer Status")
			' Returns the literal "1" without calling MLString.ml_string, so this entry is the
			' same on every call. The same holds for cases 1791, 1792 and 2001 to 2003.
			Case 796 : mlString = "1"
			Case 797 : mlString = MLString.ml_string(1815, "Low Line Scale Factor")
			Case 798 : mlString = MLString.ml_string(482, "Activation Delay")
			Case 799 : mlString = MLString.ml_string(1797, "Alarm Configuration")
			' "Hysteresis" (2204) is separate from "Single Phase Hysteresis" and "Three Phase
			' Hysteresis" at 1277 and 1278 (keys 2198, 2207).
			Case 800 : mlString = MLString.ml_string(2204, "Hysteresis")
			Case 801 : mlString = MLString.ml_string(625, "Inhibit Frequency")
			Case 802 : mlString = MLString.ml_string(1816, "Pickup")
			Case 803 : mlString = MLString.ml_string(707, "Curve")
			Case 804 : mlString = MLString.ml_string(3430, "Reset Type")
			Case 805 : mlString = MLString.ml_string(754, "Time Dial")
			Case 806 : mlString = MLString.ml_string(8, "Display")
			' The constants A, B, C, N, Q and R use keys 4529, 4526, 4528, 4527, 5010 and 4525.
			' The letter order and key order do not match.
			Case 807 : mlString = MLString.ml_string(4529, "A Constant")
			Case 808 : mlString = MLString.ml_string(4526, "B Constant")
			Case 809 : mlString = MLString.ml_string(4528, "C Constant")
			Case 810 : mlString = MLString.ml_string(4527, "N Constant")
			Case 811 : mlString = MLString.ml_string(5010, "Q Constant")
			Case 812 : mlString = MLString.ml_string(4525, "R Constant")

			' "Inhibit Volts" (899) differs from "Underfrequency (81) Inhibit Volts" at 1537
			' (5240).
			Case 813 : mlString = MLString.ml_string(899, "Inhibit Volts")
			Case 814 : mlString = MLString.ml_string(4794, "Alternate Frequency Scale Factor")
			Case 815 : mlString = MLString.ml_string(677, "Arming Delay")
			Case 816 : mlString = MLString.ml_string(1851, "Threshold")

			Case 817 : mlString = MLString.ml_string(3469, "Low Line Detect Threshold")
			' "Enable" uses key 13, "Disable" at 1753 uses 12, and "Disabled" at 1735 uses 2553.
			Case 818 : mlString = MLString.ml_string(13, "Enable")

			Case 819 : mlString = MLString.ml_string(4326, "Single Phase Detect Generator Connection")


			Case 820 : mlString = MLString.ml_string(3445, "Single Phase Detect Threshold")

			Case 821 : mlString = MLString.ml_string(2243, "Auto Restart Enable")
			Case 822 : mlString = MLString.ml_string(2223, "Auto Restart Attempts")
			Case 823 : mlString = MLString.ml_string(2429, "Auto Restart Interval")

			' The PID gain labels use keys 2769, 2776, 2774, 2765 and 2755, with no ordering
			' between them.
			Case 824 : mlString = MLString.ml_string(2769, "Kd Derivative Gain")
			Case 825 : mlString = MLString.ml_string(2776, "Ki Integral Gain")
			Case 826 : mlString = MLString.ml_string(2774, "Kp Proportional Gain")
			Case 827 : mlString = MLString.ml_string(2765, "Kg Loop Gain")
			Case 828 : mlString = MLString.ml_string(2755, "Td Derivative Filter Constant")
			Case 829 : mlString = MLString.ml_string(5175, "Trim Enable")

			Case 830 : mlString = MLString.ml_string(2234, "Bias Control Contact Type")
			Case 831 : mlString = MLString.ml_string(2217, "Bias Control Output Type")
			' The key happens to equal the case number here. That is not a rule, as every
			' neighbouring line shows.
			Case 832 : mlString = MLString.ml_string(832, "Correction Pulse Interval")
			Case 833 : mlString = MLString.ml_string(708, "Correction Pulse Width")

			Case 834 : mlString = MLString.ml_string(4293, "Control Enable")
			Case 835 : mlString = MLString.ml_string(4366, "Control Mode")
			Case 836 : mlString = MLString.ml_string(4309, "Voltage Droop Gain")
			Case 837 : mlString = MLString.ml_string(2206, "Droop Percentage")
			' The kvar limits use 4345 (Max) and 4280 (Min), and the PF limits below use 4338 and
			' 4369, so Max and Min do not share a key order.
			Case 838 : mlString = MLString.ml_string(4345, "kvar Analog Max")
			Case 839 : mlString = MLString.ml_string(4280, "kvar Analog Min")
			Case 840 : mlString = MLString.ml_string(5275, "Ramp Overshoot Reduction")
			Case 841 : mlString = MLString.ml_string(4285, "kvar Setpoint")
			Case 842 : mlString = MLString.ml_string(4282, "kvar Setpoint Source")
			Case 843 : mlString = MLString.ml_string(4338, "PF Analog Max")
			Case 844 : mlString = MLString.ml_string(4369, "PF Analog Min")
			Case 845 : mlString = MLString.ml_string(4341, "PF Setpoint")
			Case 846 : mlString = MLString.ml_string(4288, "PF Setpoint Source")
			Case 847 : mlString = MLString.ml_string(2753, "Ramp Rate")
			Case 848 : mlString = MLString.ml_string(2225, "Max Output Current")
			Case 849 : mlString = MLString.ml_string(2194, "Max Output Voltage")
			Case 850 : mlString = MLString.ml_string(2220, "Min Output Current")
			Case 851 : mlString = MLString.ml_string(2229, "Min Output Voltage")
			Case 852 : mlString = MLString.ml_string(2212, "Output Type")
			Case 853 : mlString = MLString.ml_string(2768, "Response")
			Case 854 : mlString = MLString.ml_string(837, "Breaker Close Wait Time")
			' Keys 5251 to 5256 are spread over cases 855, 861, 862, 863, 865 and 866, with older
			' keys between them.
			Case 855 : mlString = MLString.ml_string(5251, "Close Attempts")
			Case 856 : mlString = MLString.ml_string(705, "Close Pulse Time")
			Case 857 : mlString = MLString.ml_string(757, "Breaker Closing Time")
			Case 858 : mlString = MLString.ml_string(26, "Configured")
			Case 859 : mlString = MLString.ml_string(21, "Contact Type")
			Case 860 : mlString = MLString.ml_string(2756, "Dead Bus Close Enable")
			Case 861 : mlString = MLString.ml_string(5252, "External Status Change Action")
			Case 862 : mlString = MLString.ml_string(5253, "Breaker Fail Output Configuration")
			Case 863 : mlString = MLString.ml_string(5254, "Open Attempts")
			Case 864 : mlString = MLString.ml_string(711, "Open Pulse Time")
			Case 865 : mlString = MLString.ml_string(5255, "Retry Delay")
			Case 866 : mlString = MLString.ml_string(5256, "Transition Delay")
			Case 867 : mlString = MLString.ml_string(828, "Dead Bus Activation Delay")
			' "Dead Bus Threshold" (656) differs from "Bus Sensing Dead Bus Threshold" at 1470
			' (1893).
			Case 868 : mlString = MLString.ml_string(656, "Dead Bus Threshold")
			Case 869 : mlString = MLString.ml_string(695, "Bus Failed Activation Delay")
			Case 870 : mlString = MLString.ml_string(1832, "Dropout")
			Case 871 : mlString = MLString.ml_string(742, "Bus Stable Activation Delay")
			Case 872 : mlString = MLString.ml_string(4795, "Dead Gen Activation Delay")
			Case 873 : mlString = MLString.ml_string(4796, "Dead Gen Threshold")
			Case 874 : mlString = MLString.ml_string(4797, "Gen Failed Activation Delay")
			Case 875 : mlString = MLString.ml_string(4798, "Gen Stable Activation Delay")
			Case 876 : mlString = MLString.ml_string(4278, "ECU Type")
			Case 877 : mlString = MLString.ml_string(5055, "Engine Parameter Transmit")
			Case 878 : mlString = MLString.ml_string(4799, "Generator Parameter Transmit")
			Case 879 : mlString = MLString.ml_string(5009, "DRALERIA ECU7/ECU8 Module Type")
			Case 880 : mlString = MLString.ml_string(4303, "CAN Rating Switch 1")
			Case 881 : mlString = MLString.ml_string(4349, "CAN Rating Switch 2")
			Case 882 : mlString = MLString.ml_string(4322, "Cylinder Cutout Disable 1")
			Case 883 : mlString = MLString.ml_string(4374, "Cylinder Cutout Disable 2")
			Case 884 : mlString = MLString.ml_string(4308, "Engine Start Prime")
			Case 885 : mlString = MLString.ml_string(5056, "Engine Operating Mode")
			Case 886 : mlString = MLString.ml_string(4335, "Fan Override")
			Case 887 : mlString = MLString.ml_string(4352, "Governor Param Set Select")
			Case 888 : mlString = MLString.ml_string(4319, "Governor Param Switch Over")
			Case 889 : mlString = MLString.ml_string(4299, "Intermittent Oil Prime")
			Case 890 : mlString = MLString.ml_string(4279, "Mode Switch")
			Case 891 : mlString = MLString.ml_string(4275, "MDEC Module Type")
			Case 892 : mlString = MLString.ml_string(4801, "NMT Alive Transmit Rate")
			Case 893 : mlString = MLString.ml_string(4355, "Speed Demand Switch")
			Case 894 : mlString = MLString.ml_string(4342, "Increased Idle")
			' This switch label is separate from the plain frequency options "50 Hz" and "60 Hz"
			' at 1923 and 1924 (keys 2657, 2658).
			Case 895 : mlString = MLString.ml_string(4609, "DRALERIA 50 Hz 60 Hz Switch Setting")
			Case 896 : mlString = MLString.ml_string(4286, "Overspeed Test")
			Case 897 : mlString = MLString.ml_string(4802, "Disable Regeneration")
			Case 898 : mlString = MLString.ml_string(4368, "Trip Information Reset")
			Case 899 : mlString = MLString.ml_string(712, "Accelerator Position")
			Case 900 : mlString = MLString.ml_string(894, "Speed Select")
			Case 901 : mlString = MLString.ml_string(710, "CAN Bus Address")
			Case 902 : mlString = MLString.ml_string(50, "Enable DTC Support")
			Case 903 : mlString = MLString.ml_string(731, "Engine Shut Down")
			Case 904 : mlString = MLString.ml_string(759, "Response Timeout")
			Case 905 : mlString = MLString.ml_string(878, "Settling Time")
			Case 906 : mlString = MLString.ml_string(49, "Enable ECU Support")
			Case 907 : mlString = MLString.ml_string(53, "Output Select")
			Case 908 : mlString = MLString.ml_string(692, "Pulse Cycle Time")
			Case 909 : mlString = MLString.ml_string(51, "Pulsing")
			Case 910 : mlString = MLString.ml_string(5085, "SPN Conversion Method")
			Case 911 : mlString = MLString.ml_string(2096, "Hour")
			Case 912 : mlString = MLString.ml_string(2100, "Minute")
			Case 913 : mlString = MLString.ml_string(5263, "Clock Not Set Warning")
			' The clock field labels at 911 to 920 use keys 2093 to 2103 in scrambled order: for
			' example Hour uses 2096, Month 2103 and Weekday 2095.
			Case 914 : mlString = MLString.ml_string(2101, "DST Configuration")
			Case 915 : mlString = MLString.ml_string(2103, "Month")
			Case 916 : mlString = MLString.ml_string(2098, "Day Of Month")
			Case 917 : mlString = MLString.ml_string(2095, "Weekday")
			Case 918 : mlString = MLString.ml_string(2093, "Occurrence of Day")
			Case 919 : mlString = MLString.ml_string(5264, "Start/End Time Reference")
			Case 920 : mlString = MLString.ml_string(2097, "UTC Offset")
			Case 921 : mlString = MLString.ml_string(1796, "Label Text")
			Case 922 : mlString = MLString.ml_string(3421, "Param Selection")
			Case 923 : mlString = MLString.ml_string(2397, "Contact Recognition")
			Case 924 : mlString = MLString.ml_string(307, "Generator Status")
			Case 925 : mlString = MLString.ml_string(900, "Remote Start")
			Case 926 : mlString = MLString.ml_string(721, "Remote Stop")
			' The virtual input labels alternate Set and Reset. Set for input n is case 925 + 2n,
			' and Reset is case 926 + 2n, so input 4 Reset is case 934. The keys (722, 792, 717,
			' 879 and so on) follow no pattern.
			Case 927 : mlString = MLString.ml_string(722, "Virtual Input 1 Set")
			Case 928 : mlString = MLString.ml_string(792, "Virtual Input 1 Reset")
			Case 929 : mlString = MLString.ml_string(717, "Virtual Input 2 Set")
			Case 930 : mlString = MLString.ml_string(879, "Virtual Input 2 Reset")
			Case 931 : mlString = MLString.ml_string(684, "Virtual Input 3 Set")
			Case 932 : mlString = MLString.ml_string(850, "Virtual Input 3 Reset")
			Case 933 : mlString = MLString.ml_string(812, "Virtual Input 4 Set")
			Case 934 : mlString = MLString.ml_string(744, "Virtual Input 4 Reset")
			' The crank settings use small keys such as 795, 76, 682 and 598 with no common base.
			Case 935 : mlString = MLString.ml_string(795, "Continuous Crank Time")
			Case 936 : mlString = MLString.ml_string(743, "No Load Cool Down Time")
			Case 937 : mlString = MLString.ml_string(4333, "Off Mode Cool Down Enable")
			Case 938 : mlString = MLString.ml_string(76, "Cranking Style")
			Case 939 : mlString = MLString.ml_string(682, "Cycle Crank Time")
			Case 940 : mlString = MLString.ml_string(598, "Number of Crank Cycles")
			Case 941 : mlString = MLString.ml_string(755, "Crank Disconnect Limit")
			Case 942 : mlString = MLString.ml_string(2215, "Oil Pressure Crank Disconnect Enable")
			Case 943 : mlString = MLString.ml_string(2241, "Crank Disconnect Pressure")
			Case 944 : mlString = MLString.ml_string(796, "Pre-crank Delay")
			Case 945 : mlString = MLString.ml_string(629, "Pre Start Contact Config")
			Case 946 : mlString = MLString.ml_string(2227, "Prestart Rest Configuration")
			Case 947 : mlString = MLString.ml_string(5084, "Restart Delay")
			Case 948 : mlString = MLString.ml_string(2218, "Demand Start Stop Enable")
			Case 949 : mlString = MLString.ml_string(2228, "Delayed Start Level 1")
			Case 950 : mlString = MLString.ml_string(2219, "Start Level 1 Timeout")
			Case 951 : mlString = MLString.ml_string(2249, "Delayed Start Level 2")
			Case 952 : mlString = MLString.ml_string(2250, "Start Level 2 Timeout")
			Case 953 : mlString = MLString.ml_string(2196, "Delayed Stop Level")
			Case 954 : mlString = MLString.ml_string(2248, "Stop Timeout")
			' The identification labels from 955 to 965 use keys between 82 and 4181 in no
			' particular order.
			Case 955 : mlString = MLString.ml_string(4181, "Application Build Date")
			Case 956 : mlString = MLString.ml_string(88, "Application Part Number")
			Case 957 : mlString = MLString.ml_string(82, "Application Version")
			Case 958 : mlString = MLString.ml_string(84, "Boot Code Version")
			Case 959 : mlString = MLString.ml_string(87, "Model Number")
			Case 960 : mlString = MLString.ml_string(85, "Serial Number")
			Case 961 : mlString = MLString.ml_string(788, "Unit Name String")
			Case 962 : mlString = MLString.ml_string(770, "Application Version Number")
			Case 963 : mlString = MLString.ml_string(5174, "Hardware Version Number")
			Case 964 : mlString = MLString.ml_string(2055, "Language Module Part Number")
			Case 965 : mlString = MLString.ml_string(2056, "Language Module Version")
			Case 966 : mlString = MLString.ml_string(2211, "Mode")
			Case 967 : mlString = MLString.ml_string(2237, "Run Period Hours")
			Case 968 : mlString = MLString.ml_string(2200, "Run Period Minutes")
			Case 969 : mlString = MLString.ml_string(2242, "Start Day Of Month")
			Case 970 : mlString = MLString.ml_string(2244, "Start Day Of Week")
			Case 971 : mlString = MLString.ml_string(2231, "Start Hour")
			Case 972 : mlString = MLString.ml_string(2247, "Start Minute")
			' The scrolling items are sorted by text. Item 1 is case 973, items 10 to 19 are cases
			' 974 to 983, item 2 is case 984, item 20 is case 985, and items 3 to 9 are cases 986
			' to 992. Item 7 is case 990.
			Case 973 : mlString = MLString.ml_string(3459, "Scrolling Screen Item 1")
			Case 974 : mlString = MLString.ml_string(3423, "Scrolling Screen Item 10")
			Case 975 : mlString = MLString.ml_string(3470, "Scrolling Screen Item 11")
			Case 976 : mlString = MLString.ml_string(3466, "Scrolling Screen Item 12")
			Case 977 : mlString = MLString.ml_string(3450, "Scrolling Screen Item 13")
			Case 978 : mlString = MLString.ml_string(3449, "Scrolling Screen Item 14")
			Case 979 : mlString = MLString.ml_string(3443, "Scrolling Screen Item 15")
			Case 980 : mlString = MLString.ml_string(3439, "Scrolling Screen Item 16")
			Case 981 : mlString = MLString.ml_string(3436, "Scrolling Screen Item 17")
			Case 982 : mlString = MLString.ml_string(3446, "Scrolling Screen Item 18")
			Case 983 : mlString = MLString.ml_string(3440, "Scrolling Screen Item 19")
			Case 984 : mlString = MLString.ml_string(3461, "Scrolling Screen Item 2")
			Case 985 : mlString = MLString.ml_string(3424, "Scrolling Screen Item 20")
			Case 986 : mlString = MLString.ml_string(3460, "Scrolling Screen Item 3")
			Case 987 : mlString = MLString.ml_string(3457, "Scrolling Screen Item 4")
			Case 988 : mlString = MLString.ml_string(3456, "Scrolling Screen Item 5")
			Case 989 : mlString = MLString.ml_string(3458, "Scrolling Screen Item 6")
			Case 990 : mlString = MLString.ml_string(3467, "Scrolling Screen Item 7")
			Case 991 : mlString = MLString.ml_string(3468, "Scrolling Screen Item 8")
			Case 992 : mlString = MLString.ml_string(3462, "Scrolling Screen Item 9")
			Case 993 : mlString = MLString.ml_string(3455, "Scrolling Screen Delay")
			Case 994 : mlString = MLString.ml_string(3454, "Scrolling Screen Enable")
			Case 995 : mlString = MLString.ml_string(4314, "Initializing Message 1")
			Case 996 : mlString = MLString.ml_string(4311, "Initializing Message 2")
			' The language names themselves are at cases 1785 to 1790.
			Case 997 : mlString = MLString.ml_string(2102, "Language Selection")
			Case 998 : mlString = MLString.ml_string(829, "LCD Contrast Value")
			Case 999 : mlString = MLString.ml_string(4277, "Phase Toggle Delay")
			Case 1000 : mlString = MLString.ml_string(5045, "Allow Last Unit Shutdown")
			Case 1001 : mlString = MLString.ml_string(2246, "Max Gen Start Time Sec")
			Case 1002 : mlString = MLString.ml_string(2236, "Max Gen Stop Time Sec")
			Case 1003 : mlString = MLString.ml_string(2770, "Sequencing ID")
			Case 1004 : mlString = MLString.ml_string(4284, "Baseload Analog Max")
			Case 1005 : mlString = MLString.ml_string(4332, "Baseload Analog Min")
			Case 1006 : mlString = MLString.ml_string(2202, "Base Load Level")
			Case 1007 : mlString = MLString.ml_string(4281, "Base Load Level Source")
			Case 1008 : mlString = MLString.ml_string(2245, "Breaker Open Setpoint")
			Case 1009 : mlString = MLString.ml_string(2791, "Speed Droop Gain")
			Case 1010 : mlString = MLString.ml_string(2239, "Load Control Enabled")
			Case 1011 : mlString = MLString.ml_string(5173, "Load Share Interface")
			Case 1012 : mlString = MLString.ml_string(5217, "Remote Speed Bias")
			Case 1013 : mlString = MLString.ml_string(3463, "Speed Trim Setpoint")
			Case 1014 : mlString = MLString.ml_string(292, "Horn")
			Case 1015 : mlString = MLString.ml_string(4611, "Not In Auto Horn Enable")
			' The sequence IDs are also text-sorted. Id 1 is case 1016, ids 10 to 16 are cases
			' 1017 to 1023, and ids 2 to 9 are cases 1024 to 1031, so Id 5 is case 1027 with key
			' 2761.
			Case 1016 : mlString = MLString.ml_string(2758, "Expected Seq Id 1")
			Case 1017 : mlString = MLString.ml_string(2781, "Expected Seq Id 10")
			Case 1018 : mlString = MLString.ml_string(2780, "Expected Seq Id 11")
			Case 1019 : mlString = MLString.ml_string(2779, "Expected Seq Id 12")
			Case 1020 : mlString = MLString.ml_string(2785, "Expected Seq Id 13")
			Case 1021 : mlString = MLString.ml_string(2784, "Expected Seq Id 14")
			Case 1022 : mlString = MLString.ml_string(2783, "Expected Seq Id 15")
			Case 1023 : mlString = MLString.ml_string(2782, "Expected Seq Id 16")
			Case 1024 : mlString = MLString.ml_string(2788, "Expected Seq Id 2")
			Case 1025 : mlString = MLString.ml_string(2757, "Expected Seq Id 3")
			Case 1026 : mlString = MLString.ml_string(2767, "Expected Seq Id 4")
			Case 1027 : mlString = MLString.ml_string(2761, "Expected Seq Id 5")
			Case 1028 : mlString = MLString.ml_string(2759, "Expected Seq Id 6")
			Case 1029 : mlString = MLString.ml_string(2760, "Expected Seq Id 7")
			Case 1030 : mlString = MLString.ml_string(2763, "Expected Seq Id 8")
			Case 1031 : mlString = MLString.ml_string(2764, "Expected Seq Id 9")
			Case 1032 : mlString = MLString.ml_string(2209, "Max Voltage")
			Case 1033 : mlString = MLString.ml_string(2199, "Min Voltage")
			Case 1034 : mlString = MLString.ml_string(5257, "Mains Breaker Open Configuration")
			' The transfer timing labels appear twice: here and at 1042 and 1043 (keys 1457, 1459,
			' 1458), and in shorter form at 1188 to 1190 (keys 5293, 5292, 5291).
			Case 1035 : mlString = MLString.ml_string(1457, "Mains Fail Max Transfer Time")
			Case 1036 : mlString = MLString.ml_string(5276, "Open Transition Delay")
			Case 1037 : mlString = MLString.ml_string(4792, "Max Parallel Time")
			Case 1038 : mlString = MLString.ml_string(4793, "In Phase Monitor")
			Case 1039 : mlString = MLString.ml_string(5225, "Reverse Rotation Inhibit")
			Case 1040 : mlString = MLString.ml_string(31, "Mains Fail Transfer")
			Case 1041 : mlString = MLString.ml_string(5258, "Alarm State Transfer To Mains")
			Case 1042 : mlString = MLString.ml_string(1459, "Mains Fail Transfer Delay")
			Case 1043 : mlString = MLString.ml_string(1458, "Mains Fail Return Delay")
			' Analog inputs 1 to 8 and RTD inputs 1 to 8 (cases 1044 to 1059) all use key = case +
			' 2346. RTD Input 3 is case 1054 with key 3400.
			Case 1044 : mlString = MLString.ml_string(3390, "Analog Input 1")
			Case 1045 : mlString = MLString.ml_string(3391, "Analog Input 2")
			Case 1046 : mlString = MLString.ml_string(3392, "Analog Input 3")
			Case 1047 : mlString = MLString.ml_string(3393, "Analog Input 4")
			Case 1048 : mlString = MLString.ml_string(3394, "Analog Input 5")
			Case 1049 : mlString = MLString.ml_string(3395, "Analog Input 6")
			Case 1050 : mlString = MLString.ml_string(3396, "Analog Input 7")
			Case 1051 : mlString = MLString.ml_string(3397, "Analog Input 8")
			Case 1052 : mlString = MLString.ml_string(3398, "RTD Input 1")
			Case 1053 : mlString = MLString.ml_string(3399, "RTD Input 2")
			Case 1054 : mlString = MLString.ml_string(3400, "RTD Input 3")
			Case 1055 : mlString = MLString.ml_string(3401, "RTD Input 4")
			Case 1056 : mlString = MLString.ml_string(3402, "RTD Input 5")
			Case 1057 : mlString = MLString.ml_string(3403, "RTD Input 6")
			Case 1058 : mlString = MLString.ml_string(3404, "RTD Input 7")
			Case 1059 : mlString = MLString.ml_string(3405, "RTD Input 8")
			' The offset breaks at the two thermal couple entries, which use 3464 and 3452.
			Case 1060 : mlString = MLString.ml_string(3464, "Thermal Couple Input 1")
			Case 1061 : mlString = MLString.ml_string(3452, "Thermal Couple Input 2")
			' The analog outputs use 4891 to 4894. They are distinct from "Remote Analog Output
			' 1–4" at 2179 to 2182 and from the "#n" menu labels at 1403 to 1406.
			Case 1062 : mlString = MLString.ml_string(4891, "Analog Output 1")
			Case 1063 : mlString = MLString.ml_string(4892, "Analog Output 2")
			Case 1064 : mlString = MLString.ml_string(4893, "Analog Output 3")
			Case 1065 : mlString = MLString.ml_string(4894, "Analog Output 4")
			Case 1066 : mlString = MLString.ml_string(4383, "Operating Baseload Level")
			Case 1067 : mlString = MLString.ml_string(4294, "Operating kvar Setpoint")
			Case 1068 : mlString = MLString.ml_string(4377, "Operating PF Setpoint")

				'J1939 ECU Strings
			Case 1069 : mlString = MLString.ml_string(421, "Date")
			' Date and Time use keys 421 and 422.
			Case 1070 : mlString = MLString.ml_string(422, "Time")

			' J1939 ECU Message Names
			Case 1071 : mlString = MLString.ml_string(655, "Accelerator Pedal Position")
			' The J1939 message names from 1071 to 1122 are mostly alphabetical, with keys drawn
			' from several ranges. A new name should not be inserted in alphabetical position,
			' because that would shift later IDs.
			Case 1072 : mlString = MLString.ml_string(728, "Actual Engine Percent Torque")
			Case 1073 : mlString = MLString.ml_string(340, "Air Filter Differential Pressure")
			Case 1074 : mlString = MLString.ml_string(343, "Air Inlet Temperature")
			Case 1075 : mlString = MLString.ml_string(4357, "Alarm Reset Feedback")
			Case 1076 : mlString = MLString.ml_string(344, "Ambient Air Temperature")
			Case 1077 : mlString = MLString.ml_string(4310, "Auxiliary Pressure 1")
			Case 1078 : mlString = MLString.ml_string(4318, "Auxiliary Pressure 2")
			Case 1079 : mlString = MLString.ml_string(345, "Barometric Pressure")
			Case 1080 : mlString = MLString.ml_string(849, "Battery Potential Voltage Switched")
			Case 1081 : mlString = MLString.ml_string(342, "Boost Pressure")
			Case 1082 : mlString = MLString.ml_string(4297, "Charge Air Temperature")
			Case 1083 : mlString = MLString.ml_string(347, "Coolant Level")
			Case 1084 : mlString = MLString.ml_string(348, "Coolant Pressure")
			Case 1085 : mlString = MLString.ml_string(533, "Coolant Temperature")
			Case 1086 : mlString = MLString.ml_string(5083, "DEF Fluid Tank 1 Level")
			Case 1087 : mlString = MLString.ml_string(5082, "DEF Fluid Tank 2 Level")
			Case 1088 : mlString = MLString.ml_string(4306, "ECU Temperature")
			Case 1089 : mlString = MLString.ml_string(773, "Electrical Potential Voltage")
			Case 1090 : mlString = MLString.ml_string(5057, "Engine Coolant Preheated State")
			' The apostrophe in this text is an ordinary character inside the string literal and
			' needs no escaping in VB; only a double quote would.
			Case 1091 : mlString = MLString.ml_string(5058, "Engine's Desired Operating Speed")
			Case 1092 : mlString = MLString.ml_string(5059, "Engine Intercooler Coolant Level")
			Case 1093 : mlString = MLString.ml_string(332, "Engine Intercooler Temperature")
			Case 1094 : mlString = MLString.ml_string(5060, "Engine Intake Manifold #1 Absolute Pressure")
			Case 1095 : mlString = MLString.ml_string(350, "Engine Oil Level")
			Case 1096 : mlString = MLString.ml_string(333, "Engine Oil Temperature")
			Case 1097 : mlString = MLString.ml_string(851, "Engine Run Time")
			Case 1098 : mlString = MLString.ml_string(325, "Engine Speed")
			Case 1099 : mlString = MLString.ml_string(339, "Exhaust Gas Temperature")
			Case 1100 : mlString = MLString.ml_string(4350, "Exhaust Temperature A")
			Case 1101 : mlString = MLString.ml_string(4382, "Exhaust Temperature B")
			Case 1102 : mlString = MLString.ml_string(331, "Fuel Delivery Pressure")
			Case 1103 : mlString = MLString.ml_string(4290, "Fuel Leak Filter 1")
			Case 1104 : mlString = MLString.ml_string(4346, "Fuel Leak Filter 2")
			Case 1105 : mlString = MLString.ml_string(346, "Fuel Rate")
			Case 1106 : mlString = MLString.ml_string(334, "Fuel Temperature")
			Case 1107 : mlString = MLString.ml_string(843, "Injection Control Pressure")
			Case 1108 : mlString = MLString.ml_string(897, "Injector Metering Rail Pressure")
			Case 1109 : mlString = MLString.ml_string(341, "Intake Manifold Temperature")
			Case 1110 : mlString = MLString.ml_string(353, "Oil Pressure")
			Case 1111 : mlString = MLString.ml_string(809, "Percent Load At Current Speed")
			Case 1112 : mlString = MLString.ml_string(4324, "Rated Power")
			Case 1113 : mlString = MLString.ml_string(4302, "Rated RPM")
			Case 1114 : mlString = MLString.ml_string(4370, "Shutdown From ECU")
			Case 1115 : mlString = MLString.ml_string(336, "Total Fuel Used")
			Case 1116 : mlString = MLString.ml_string(4305, "Transmission Oil Pressure")
			Case 1117 : mlString = MLString.ml_string(4348, "Transmission Oil Temperature")
			Case 1118 : mlString = MLString.ml_string(5061, "Trip Average Fuel Rate")
			Case 1119 : mlString = MLString.ml_string(327, "Trip Fuel")
			Case 1120 : mlString = MLString.ml_string(4364, "Winding 1 Temperature")
			Case 1121 : mlString = MLString.ml_string(4296, "Winding 2 Temperature")
			Case 1122 : mlString = MLString.ml_string(4304, "Winding 3 Temperature")
			Case 1123 : mlString = MLString.ml_string(338, "Battery Voltage")
			Case 1124 : mlString = MLString.ml_string(360, "Coolant Temp")
			' The run-time hour and minute labels use keys 3065 to 3070 in mixed order across
			' cases 1125, 1126 and 1238 to 1241.
			Case 1125 : mlString = MLString.ml_string(3070, "Total Engine Run Time Hours")
			Case 1126 : mlString = MLString.ml_string(3068, "Total Engine Run Time Minutes")

			Case 1127 : mlString = MLString.ml_string(356, "ECU Coolant Level")
			Case 1128 : mlString = MLString.ml_string(357, "Engine Load")
			Case 1129 : mlString = MLString.ml_string(358, "Fuel Level")
			Case 1130 : mlString = MLString.ml_string(354, "Hours Until Maintenance")
			Case 1131 : mlString = MLString.ml_string(729, "Gain Of Endspeed Governor")
			' The idle and high-idle points use older keys (689, 688), and points 2 to 5 use 4803
			' to 4806. The torque points at 1145 to 1149 mirror this with 611 and 4807 to 4810.
			Case 1132 : mlString = MLString.ml_string(689, "Speed At Idle Point 1")
			Case 1133 : mlString = MLString.ml_string(4803, "Speed At Point 2")
			Case 1134 : mlString = MLString.ml_string(4804, "Speed At Point 3")
			Case 1135 : mlString = MLString.ml_string(4805, "Speed At Point 4")
			Case 1136 : mlString = MLString.ml_string(4806, "Speed At Point 5")
			Case 1137 : mlString = MLString.ml_string(688, "Speed At High Idle Point 6")
			Case 1138 : mlString = MLString.ml_string(827, "Override Speed Point 7")
			Case 1139 : mlString = MLString.ml_string(643, "Override Time Limit")
			Case 1140 : mlString = MLString.ml_string(363, "Reference Engine Torque")
			Case 1141 : mlString = MLString.ml_string(794, "Speed Lower Limit")
			Case 1142 : mlString = MLString.ml_string(848, "Speed Upper Limit")
			Case 1143 : mlString = MLString.ml_string(764, "Torque Lower Limit")
			Case 1144 : mlString = MLString.ml_string(700, "Torque Upper Limit")
			Case 1145 : mlString = MLString.ml_string(611, "Torque At Idle Point 1")
			Case 1146 : mlString = MLString.ml_string(4807, "Torque At Point 2")
			Case 1147 : mlString = MLString.ml_string(4808, "Torque At Point 3")
			Case 1148 : mlString = MLString.ml_string(4809, "Torque At Point 4")
			Case 1149 : mlString = MLString.ml_string(4810, "Torque At Point 5")

			' Meters
			Case 1150 : mlString = MLString.ml_string(723, "BUS Frequency")
			Case 1151 : mlString = MLString.ml_string(870, "GEN Frequency")

			' The per-phase kVA keys descend (702, 701, 604), and the kvar keys 4283, 4367 and
			' 4312 have no order.
			Case 1152 : mlString = MLString.ml_string(702, "Phase A kVA")
			Case 1153 : mlString = MLString.ml_string(701, "Phase B kVA")
			Case 1154 : mlString = MLString.ml_string(604, "Phase C kVA")
			Case 1155 : mlString = MLString.ml_string(4283, "Phase A kvar")
			Case 1156 : mlString = MLString.ml_string(4367, "Phase B kvar")
			Case 1157 : mlString = MLString.ml_string(4312, "Phase C kvar")
			Case 1158 : mlString = MLString.ml_string(4353, "Total kvar")
			Case 1159 : mlString = MLString.ml_string(683, "Total kVA")

			Case 1160 : mlString = MLString.ml_string(785, "Phase A kW")
			Case 1161 : mlString = MLString.ml_string(847, "Phase B kW")
			Case 1162 : mlString = MLString.ml_string(846, "Phase C kW")
			Case 1163 : mlString = MLString.ml_string(716, "Total kWh")
			Case 1164 : mlString = MLString.ml_string(652, "Total kW")
			Case 1165 : mlString = MLString.ml_string(397, "Power Factor")
			Case 1166 : mlString = MLString.ml_string(391, "IA")
			Case 1167 : mlString = MLString.ml_string(392, "IB")
			Case 1168 : mlString = MLString.ml_string(393, "IC")
			Case 1169 : mlString = MLString.ml_string(4163, "Slip Angle")
			Case 1170 : mlString = MLString.ml_string(696, "Slip Frequency")
			' The voltage meter labels are alphabetical by text, but their keys are 385 (VAN), 388
			' (VAB), 386 (VBN), 389 (VBC), 394 (VBUS), 387 (VCN) and 390 (VCA).
			Case 1171 : mlString = MLString.ml_string(385, "VAN")
			Case 1172 : mlString = MLString.ml_string(388, "VAB")
			Case 1173 : mlString = MLString.ml_string(386, "VBN")
			Case 1174 : mlString = MLString.ml_string(389, "VBC")
			Case 1175 : mlString = MLString.ml_string(394, "VBUS")
			Case 1176 : mlString = MLString.ml_string(387, "VCN")
			Case 1177 : mlString = MLString.ml_string(390, "VCA")
			Case 1178 : mlString = MLString.ml_string(4165, "Voltage Difference")

			' System Manager Status Events
			Case 1179 : mlString = MLString.ml_string(5227, "Number of Units")
			' "Number of Units" uses 5227, and "On Line" uses 5184, even though the two are
			' adjacent cases.
			Case 1180 : mlString = MLString.ml_string(5184, "Number of Units On Line")
			Case 1181 : mlString = MLString.ml_string(5181, "System Total Generated Kvar")
			Case 1182 : mlString = MLString.ml_string(5182, "System Total Generated KW")
			Case 1183 : mlString = MLString.ml_string(5183, "System KW Capacity")
			Case 1184 : mlString = MLString.ml_string(5177, "System Manager")

			' Load Share Module
			Case 1185 : mlString = MLString.ml_string(4358, "Current Input")
			Case 1186 : mlString = MLString.ml_string(4360, "Voltage Input")
			Case 1187 : mlString = MLString.ml_string(5294, "State")

			'MFT
			Case 1188 : mlString = MLString.ml_string(5293, "Max Transfer Time")
			Case 1189 : mlString = MLString.ml_string(5292, "Return Delay")
			Case 1190 : mlString = MLString.ml_string(5291, "Transfer Delay")

			Case 1191 : mlString = MLString.ml_string(4888, "DRALERIA Fault Status")

			Case 1192 : mlString = MLString.ml_string(4385, "Actual Droop")
			Case 1193 : mlString = MLString.ml_string(4307, "Camshaft RPM")
			Case 1194 : mlString = MLString.ml_string(4330, "Charge Air Pressure")
			Case 1195 : mlString = MLString.ml_string(4361, "Cylinder Cutout Code")
			Case 1196 : mlString = MLString.ml_string(4372, "Engine Optimized")
			Case 1197 : mlString = MLString.ml_string(4380, "Engine Power Reserve")
			Case 1198 : mlString = MLString.ml_string(4300, "Injection Quantity")
			Case 1199 : mlString = MLString.ml_string(4334, "Injection Quantity DBR Percent")
			Case 1200 : mlString = MLString.ml_string(4376, "Specified Torque")
			Case 1201 : mlString = MLString.ml_string(4325, "Start Sequence Bit Field")
			Case 1202 : mlString = MLString.ml_string(4321, "Nodes On CAN Bus")
			Case 1203 : mlString = MLString.ml_string(4340, "Lost Nodes On CAN Bus")
			' The bit-field labels here and at 1201 use unrelated keys from the 43xx range.
			Case 1204 : mlString = MLString.ml_string(4375, "Alarm PowerAmp 1 Fail Bit Field")
			Case 1205 : mlString = MLString.ml_string(4323, "Alarm PowerAmp 2 Fail Bit Field")
			Case 1206 : mlString = MLString.ml_string(4347, "Alarm Transistor Out Bit Field")
			Case 1207 : mlString = MLString.ml_string(4363, "Transistor Out Bit Field")
			Case 1208 : mlString = MLString.ml_string(4384, "Charge Air Temperature Limit Hi")
			Case 1209 : mlString = MLString.ml_string(4287, "Coolant Temperature Limit Hi")
			Case 1210 : mlString = MLString.ml_string(4292, "Coolant Temperature Limit Hi Hi")
			Case 1211 : mlString = MLString.ml_string(4313, "Intercooler Temperature Limit Hi")
			Case 1212 : mlString = MLString.ml_string(4378, "ECU Power Supply Volts Lower Limit 1")
			Case 1213 : mlString = MLString.ml_string(4331, "ECU Power Supply Volts Lower Limit 2")
			Case 1214 : mlString = MLString.ml_string(4276, "Lube Oil Pressure Limit Low")
			Case 1215 : mlString = MLString.ml_string(4362, "Lube Oil Pressure Limit Low Low")
			Case 1216 : mlString = MLString.ml_string(4328, "ECU Power Supply Volts Upper Limit 1")
			Case 1217 : mlString = MLString.ml_string(4289, "ECU Power Supply Volts Upper Limit 2")
			' The seven byte labels from 1218 to 1224 share a prefix, but their keys (4327, 4337,
			' 4356, 4359, 4301, 4351, 4365) follow no order.
			Case 1218 : mlString = MLString.ml_string(4327, "DRALERIA Sw Rev Byte")
			Case 1219 : mlString = MLString.ml_string(4337, "DRALERIA Sps Node Byte")
			Case 1220 : mlString = MLString.ml_string(4356, "DRALERIA Sw Ed 1 Byte")
			Case 1221 : mlString = MLString.ml_string(4359, "DRALERIA Sw Ed 2 Byte")
			Case 1222 : mlString = MLString.ml_string(4301, "DRALERIA Sw Mod Byte")
			Case 1223 : mlString = MLString.ml_string(4351, "DRALERIA Sw Type Byte")
			Case 1224 : mlString = MLString.ml_string(4365, "DRALERIA Sw Var Byte")
			Case 1225 : mlString = MLString.ml_string(4379, "Analog Speed Demand Fdbk")
			Case 1226 : mlString = MLString.ml_string(4317, "CAN Bus Speed Demand Fdbk")
			Case 1227 : mlString = MLString.ml_string(4354, "Speed Demand Source")
			Case 1228 : mlString = MLString.ml_string(4329, "Effective Set Speed")
			Case 1229 : mlString = MLString.ml_string(4315, "Frequency Speed Demand")
			Case 1230 : mlString = MLString.ml_string(4371, "Selected Speed Demand")
			Case 1231 : mlString = MLString.ml_string(4343, "Daily Fuel Consumption")
			Case 1232 : mlString = MLString.ml_string(4509, "Day Tank Fill Percent")
			Case 1233 : mlString = MLString.ml_string(4508, "Storage Tank Fill Percent")
			Case 1234 : mlString = MLString.ml_string(4316, "Average Trip Fuel Consumption")
			Case 1235 : mlString = MLString.ml_string(4373, "Trip Operating Time")
			Case 1236 : mlString = MLString.ml_string(4320, "Trip Idle Time")

			Case 1237 : mlString = MLString.ml_string(437, "Commission Date")
			Case 1238 : mlString = MLString.ml_string(3067, "Loaded Run Time Hours")
			Case 1239 : mlString = MLString.ml_string(3065, "Loaded Run Time Minutes")
			Case 1240 : mlString = MLString.ml_string(3066, "Unloaded Run Time Hours")
			Case 1241 : mlString = MLString.ml_string(3069, "Unloaded Run Time Minutes")
			Case 1242 : mlString = MLString.ml_string(429, "Number Of Starts")
			Case 1243 : mlString = MLString.ml_string(859, "Reset Maintenance Interval")

				' Watt Demand Events
			Case 1244 : mlString = MLString.ml_string(726, "Gen Session Total")
			Case 1245 : mlString = MLString.ml_string(435, "Since")
			Case 1246 : mlString = MLString.ml_string(5228, "Start Level")
			Case 1247 : mlString = MLString.ml_string(485, "Time in Seconds")
			Case 1248 : mlString = MLString.ml_string(5229, "Next to Start")
			Case 1249 : mlString = MLString.ml_string(5230, "Stop Level")
			Case 1250 : mlString = MLString.ml_string(5231, "Next to Stop")
			Case 1251 : mlString = MLString.ml_string(5232, "Watt Demand")

				'    Dialout Conditions
			Case 1252 : mlString = MLString.ml_string(5172, "Modem Initialization String")
			Case 1253 : mlString = MLString.ml_string(864, "Inter Dialout Activation Delay")
			Case 1254 : mlString = MLString.ml_string(603, "Modem Offline Delay")
			Case 1255 : mlString = MLString.ml_string(680, "Pager Buffer Limit")
			' Pager ID 1 uses 882, and IDs 2 to 4 use 632, 633 and 630.
			Case 1256 : mlString = MLString.ml_string(882, "Pager ID 1")
			Case 1257 : mlString = MLString.ml_string(632, "Pager ID 2")
			Case 1258 : mlString = MLString.ml_string(633, "Pager ID 3")
			Case 1259 : mlString = MLString.ml_string(630, "Pager ID 4")
			Case 1260 : mlString = MLString.ml_string(857, "Pager Coms Data Format")

			' Dial Out Number 1 uses 762, and numbers 2 to 4 use 685 to 687.
			Case 1261 : mlString = MLString.ml_string(762, "Dial Out Number 1")
			Case 1262 : mlString = MLString.ml_string(685, "Dial Out Number 2")
			Case 1263 : mlString = MLString.ml_string(686, "Dial Out Number 3")
			Case 1264 : mlString = MLString.ml_string(687, "Dial Out Number 4")
			Case 1265 : mlString = MLString.ml_string(650, "Rings for Modem Answer")

			'Alarms
			Case 1266 : mlString = MLString.ml_string(3451, "AEM Comm Failure")
			Case 1267 : mlString = MLString.ml_string(2233, "AVR Bias Output Limit")
			Case 1268 : mlString = MLString.ml_string(5004, "Breaker Close Failure")
			Case 1269 : mlString = MLString.ml_string(5218, "Monitor")
			Case 1270 : mlString = MLString.ml_string(5003, "Breaker Open Failure")
			Case 1271 : mlString = MLString.ml_string(2942, "CEM Comm Failure")
			Case 1272 : mlString = MLString.ml_string(766, "ECU Comm Failure")
			Case 1273 : mlString = MLString.ml_string(2214, "GOV Bias Output Limit")
			' "ID Missing" and "ID Repeat" (2766, 2778) are separate from "Network ID Missing
			' Error" and "Network ID Repeat Error" at 708 and 709 (2879, 2877).
			Case 1274 : mlString = MLString.ml_string(2766, "ID Missing")
			Case 1275 : mlString = MLString.ml_string(2778, "ID Repeat")
			Case 1276 : mlString = MLString.ml_string(2210, "Intergenset Comm Failure")
			' The hysteresis and threshold labels for single and three phase use keys 2198, 2207,
			' 2193 and 2213.
			Case 1277 : mlString = MLString.ml_string(2198, "Single Phase Hysteresis")
			Case 1278 : mlString = MLString.ml_string(2207, "Three Phase Hysteresis")
			Case 1279 : mlString = MLString.ml_string(2193, "Single Phase Threshold")
			Case 1280 : mlString = MLString.ml_string(2213, "Three Phase Threshold")
			Case 1281 : mlString = MLString.ml_string(2235, "LSM Comm Failure")
			Case 1282 : mlString = MLString.ml_string(5213, "Reverse Rotation")
			Case 1283 : mlString = MLString.ml_string(5005, "Synchronizer Failure")
			Case 1284 : mlString = MLString.ml_string(162, "Weak Battery Voltage")
			Case 1285 : mlString = MLString.ml_string(644, "Input")
			Case 1286 : mlString = MLString.ml_string(264, "Generator Frequency")
			Case 1287 : mlString = MLString.ml_string(761, "Rated frequency of the unit")
			Case 1288 : mlString = MLString.ml_string(5062, "Phase Rotation")
			Case 1289 : mlString = MLString.ml_string(725, "Genset KW Rating")
			Case 1290 : mlString = MLString.ml_string(2203, "Rated Power Factor")
			Case 1291 : mlString = MLString.ml_string(720, "Rated Engine RPM")
			Case 1292 : mlString = MLString.ml_string(769, "Rated Volts")
			' The PT primary and secondary labels use keys 787 and 869 for the bus, and 853 and
			' 875 for the generator.
			Case 1293 : mlString = MLString.ml_string(787, "Bus PT Primary Volts")
			Case 1294 : mlString = MLString.ml_string(869, "Bus PT Secondary Volts")
			Case 1295 : mlString = MLString.ml_string(4816, "Gen CT Low Line Scale Factor")
			Case 1296 : mlString = MLString.ml_string(876, "Gen CT Primary Amps")
			Case 1297 : mlString = MLString.ml_string(269, "Current Sensing Input Type")
			Case 1298 : mlString = MLString.ml_string(853, "Gen PT Primary Volts")
			Case 1299 : mlString = MLString.ml_string(875, "Gen PT Secondary Volts")

			Case 1300 : mlString = MLString.ml_string(4291, "Prestart")

			Case 1301 : mlString = MLString.ml_string(3442, "Max Input Current")
			Case 1302 : mlString = MLString.ml_string(3425, "Min Input Current")
			Case 1303 : mlString = MLString.ml_string(3417, "Param Max")
			Case 1304 : mlString = MLString.ml_string(3437, "Param Min")
			Case 1305 : mlString = MLString.ml_string(3438, "Max Input Voltage")
			Case 1306 : mlString = MLString.ml_string(3428, "Min Input Voltage")
			Case 1307 : mlString = MLString.ml_string(3432, "Input Type")
			Case 1308 : mlString = MLString.ml_string(3418, "Out Of Range Alarm Type")
			Case 1309 : mlString = MLString.ml_string(3429, "Out Of Range Activation Delay")
			Case 1310 : mlString = MLString.ml_string(3434, "RTD Type")
			' The three module address labels use 3465, 2936 and 2195.
			Case 1311 : mlString = MLString.ml_string(3465, "AEM J1939 Address")
			Case 1312 : mlString = MLString.ml_string(2936, "CEM J1939 Address")
			Case 1313 : mlString = MLString.ml_string(4182, "CEM Outputs")
			Case 1314 : mlString = MLString.ml_string(5170, "LSM Auxiliary Input Source")
			Case 1315 : mlString = MLString.ml_string(2195, "LSM J1939 Address")
			Case 1316 : mlString = MLString.ml_string(4812, "Open Generator Breaker on Trip")
			Case 1317 : mlString = MLString.ml_string(4813, "Open MAINS Breaker on Trip")

			' The serial settings use neighbouring keys 192, 189 and 190, but "Legacy Modbus Map"
			' between them uses 5290.
			Case 1318 : mlString = MLString.ml_string(192, "Modbus Address")

			Case 1319 : mlString = MLString.ml_string(189, "Baud Rate")

			Case 1320 : mlString = MLString.ml_string(5290, "Legacy Modbus Map")

			Case 1321 : mlString = MLString.ml_string(190, "Parity")

			Case 1322 : mlString = MLString.ml_string(4814, "Current Low Line Scale Factor")
			Case 1323 : mlString = MLString.ml_string(4815, "Voltage Low Line Scale Factor")

			Case 1324 : mlString = MLString.ml_string(5008, "CAN Bus RPM Request")
			Case 1325 : mlString = MLString.ml_string(4298, "Engine RPM")
			Case 1326 : mlString = MLString.ml_string(5007, "Idle RPM")
			Case 1327 : mlString = MLString.ml_string(5006, "RPM Bandwidth")

			' The option labels at 1328 to 1333 and the ordering choices at 1451 to 1468 use keys
			' 231 to 271 in no order, plus 631, 5154, 5155 and 5226.
			Case 1328 : mlString = MLString.ml_string(255, "Automatic Synchronizer")
			Case 1329 : mlString = MLString.ml_string(241, "Battery Backup for RTC")
			Case 1330 : mlString = MLString.ml_string(258, "LCD Heater")
			Case 1331 : mlString = MLString.ml_string(244, "Internal Dial-out Modem")
			Case 1332 : mlString = MLString.ml_string(231, "Output Contacts")
			Case 1333 : mlString = MLString.ml_string(631, "Internal RS-485 Port")

			Case 1334 : mlString = MLString.ml_string(842, "Sync Activation Delay")
			Case 1335 : mlString = MLString.ml_string(800, "Breaker Closing Angle")

			Case 1336 : mlString = MLString.ml_string(855, "Sync Fail Activation Delay")

			' The ">" character is part of the text and is returned unchanged. "Vgen > Vbus" at
			' 1342 uses the neighbouring key 275.
			Case 1337 : mlString = MLString.ml_string(276, "Fgen > Fbus")
			Case 1338 : mlString = MLString.ml_string(5002, "Max Slip Control Limit")
			Case 1339 : mlString = MLString.ml_string(5001, "Min Slip Control Limit")
			Case 1340 : mlString = MLString.ml_string(4818, "Sync Speed Gain")

			Case 1341 : mlString = MLString.ml_string(873, "Sync Type")
			Case 1342 : mlString = MLString.ml_string(275, "Vgen > Vbus")
			Case 1343 : mlString = MLString.ml_string(4819, "Sync Voltage Gain")
			Case 1344 : mlString = MLString.ml_string(4817, "Voltage Window")

			Case 1345 : mlString = MLString.ml_string(799, "EPS Threshold")

			Case 1346 : mlString = MLString.ml_string(5169, "Function")
			Case 1347 : mlString = MLString.ml_string(5168, "Source")
			Case 1348 : mlString = MLString.ml_string(5167, "Maximum Percent")
			Case 1349 : mlString = MLString.ml_string(5166, "Minimum Percent")

			Case 1350 : mlString = MLString.ml_string(289, "NFPA Level")
			Case 1351 : mlString = MLString.ml_string(679, "Number Fly Wheel Teeth")
			Case 1352 : mlString = MLString.ml_string(2787, "Power Up Delay")
			Case 1353 : mlString = MLString.ml_string(798, "Speed Signal Source")
			Case 1354 : mlString = MLString.ml_string(4820, "System Type")
			Case 1355 : mlString = MLString.ml_string(4821, "Metric Pressure Units")
			Case 1356 : mlString = MLString.ml_string(283, "System Units")
			Case 1357 : mlString = MLString.ml_string(5165, "Alternate Underfrequency Knee")
			Case 1358 : mlString = MLString.ml_string(5164, "Alternate Voltage Setpoint")
			Case 1359 : mlString = MLString.ml_string(5289, "CAN Bus Type")
			Case 1360 : mlString = MLString.ml_string(5162, "Field Current Setting for Field Current Regulation Mode")
			Case 1361 : mlString = MLString.ml_string(5161, "Primary Underfrequency Knee")
			Case 1362 : mlString = MLString.ml_string(5160, "Primary Voltage Setpoint")
			Case 1363 : mlString = MLString.ml_string(5159, "Underfrequency Slope")
			Case 1364 : mlString = MLString.ml_string(5158, "Voltage Adjust Bandwidth")

			'Menu Gallery
			Case 1365 : mlString = MLString.ml_string(2672, "General Settings")
			' The menu headings from 1365 on mix keys from the 20xx, 26xx, 40xx, 41xx, 44xx, 50xx
			' and 51xx ranges.
			Case 1366 : mlString = MLString.ml_string(2673, "Front Panel HMI")
			Case 1367 : mlString = MLString.ml_string(2676, "Device Security Setup")
			Case 1368 : mlString = MLString.ml_string(2063, "Clock Setup")
			Case 1369 : mlString = MLString.ml_string(2677, "Communications")
			Case 1370 : mlString = MLString.ml_string(2678, "CAN Bus Setup")
			Case 1371 : mlString = MLString.ml_string(4406, "ECU Setup")
			Case 1372 : mlString = MLString.ml_string(5048, "Speed Setup")
			Case 1373 : mlString = MLString.ml_string(5157, "Voltage Regulator Setup")
			Case 1374 : mlString = MLString.ml_string(2679, "Modem Setup")
			Case 1375 : mlString = MLString.ml_string(2680, "RS485 Setup")
			Case 1376 : mlString = MLString.ml_string(2681, "System Parameters")
			Case 1377 : mlString = MLString.ml_string(2682, "System Settings")
			Case 1378 : mlString = MLString.ml_string(4187, "Remote Module Setup")
			Case 1379 : mlString = MLString.ml_string(2683, "Crank Settings")
			Case 1380 : mlString = MLString.ml_string(2684, "Automatic Restart")
			Case 1381 : mlString = MLString.ml_string(2685, "Exercise Timer")
			Case 1382 : mlString = MLString.ml_string(2686, "Programmable Inputs")
			Case 1383 : mlString = MLString.ml_string(2688, "Programmable Functions")
			' The remote input menu labels at 1384 to 1401 use key = case + 2138, so Remote RTD
			' Input #3 is case 1394 with key 3532.
			Case 1384 : mlString = MLString.ml_string(3522, "Remote Analog Input #1")
			Case 1385 : mlString = MLString.ml_string(3523, "Remote Analog Input #2")
			Case 1386 : mlString = MLString.ml_string(3524, "Remote Analog Input #3")
			Case 1387 : mlString = MLString.ml_string(3525, "Remote Analog Input #4")
			Case 1388 : mlString = MLString.ml_string(3526, "Remote Analog Input #5")
			Case 1389 : mlString = MLString.ml_string(3527, "Remote Analog Input #6")
			Case 1390 : mlString = MLString.ml_string(3528, "Remote Analog Input #7")
			Case 1391 : mlString = MLString.ml_string(3529, "Remote Analog Input #8")
			Case 1392 : mlString = MLString.ml_string(3530, "Remote RTD Input #1")
			Case 1393 : mlString = MLString.ml_string(3531, "Remote RTD Input #2")
			Case 1394 : mlString = MLString.ml_string(3532, "Remote RTD Input #3")
			Case 1395 : mlString = MLString.ml_string(3533, "Remote RTD Input #4")
			Case 1396 : mlString = MLString.ml_string(3534, "Remote RTD Input #5")
			Case 1397 : mlString = MLString.ml_string(3535, "Remote RTD Input #6")
			Case 1398 : mlString = MLString.ml_string(3536, "Remote RTD Input #7")
			Case 1399 : mlString = MLString.ml_string(3537, "Remote RTD Input #8")
			Case 1400 : mlString = MLString.ml_string(3538, "Remote Thermocouple Input #1")
			Case 1401 : mlString = MLString.ml_string(3539, "Remote Thermocouple Input #2")
			Case 1402 : mlString = MLString.ml_string(2689, "Programmable Outputs")
			' After the heading at 1402, the analog output labels use key = case + 2137.
			Case 1403 : mlString = MLString.ml_string(3540, "Remote Analog Output #1")
			Case 1404 : mlString = MLString.ml_string(3541, "Remote Analog Output #2")
			Case 1405 : mlString = MLString.ml_string(3542, "Remote Analog Output #3")
			Case 1406 : mlString = MLString.ml_string(3543, "Remote Analog Output #4")
			Case 1407 : mlString = MLString.ml_string(4852, "Scale Factors")
			' The protection labels 1408 to 1415 use key = case + 2136, so #8 is key 3551. Similar
			' labels exist at 2191 to 2198 (keys 5493 to 5500).
			Case 1408 : mlString = MLString.ml_string(3544, "Configurable Protection #1")
			Case 1409 : mlString = MLString.ml_string(3545, "Configurable Protection #2")
			Case 1410 : mlString = MLString.ml_string(3546, "Configurable Protection #3")
			Case 1411 : mlString = MLString.ml_string(3547, "Configurable Protection #4")
			Case 1412 : mlString = MLString.ml_string(3548, "Configurable Protection #5")
			Case 1413 : mlString = MLString.ml_string(3549, "Configurable Protection #6")
			Case 1414 : mlString = MLString.ml_string(3550, "Configurable Protection #7")
			Case 1415 : mlString = MLString.ml_string(3551, "Configurable Protection #8")
			Case 1416 : mlString = MLString.ml_string(4853, "Horn Configuration")

			'Generator Condition
			Case 1417 : mlString = MLString.ml_string(2692, "Undervoltage (27-1)")

			Case 1418 : mlString = MLString.ml_string(2693, "Undervoltage (27-2)")

			Case 1419 : mlString = MLString.ml_string(2694, "Overvoltage (59-1)")

			Case 1420 : mlString = MLString.ml_string(2695, "Overvoltage (59-2)")

			Case 1421 : mlString = MLString.ml_string(2696, "Phase Imbalance (47)")

			Case 1422 : mlString = MLString.ml_string(2697, "Frequency (81)")

			Case 1423 : mlString = MLString.ml_string(2698, "Current")

			Case 1424 : mlString = MLString.ml_string(2699, "Overcurrent (51-1)")

			Case 1425 : mlString = MLString.ml_string(2700, "Overcurrent (51-2)")

			Case 1426 : mlString = MLString.ml_string(4407, "Overcurrent (51-3)")

			' "Reverse Power (32R)" (4854) differs from "Reverse Power (32)" at 2206 (2701) and
			' "Reverse Power" at 246 (2305).
			Case 1427 : mlString = MLString.ml_string(4854, "Reverse Power (32R)")
			Case 1428 : mlString = MLString.ml_string(2702, "Loss of Excitation (40Q)")
			Case 1429 : mlString = MLString.ml_string(4855, "Loss of MAINS Protection")
			Case 1430 : mlString = MLString.ml_string(4856, "Vector Shift (78)")

			Case 1431 : mlString = MLString.ml_string(4857, "ROCOF (81)")

				' Bus Condition
			Case 1432 : mlString = MLString.ml_string(2703, "Breaker Management")
			Case 1433 : mlString = MLString.ml_string(2704, "Breaker Hardware")
			Case 1434 : mlString = MLString.ml_string(1297, "Mains Fail")
			Case 1435 : mlString = MLString.ml_string(2705, "Bus Condition Detection")
			Case 1436 : mlString = MLString.ml_string(277, "Synchronizer")

				' Bias Control
			Case 1437 : mlString = MLString.ml_string(2706, "Bias Control Settings")
			Case 1438 : mlString = MLString.ml_string(2707, "AVR Bias Control Settings")
			Case 1439 : mlString = MLString.ml_string(2708, "Governor Bias Control Settings")

				'Multigen
			Case 1440 : mlString = MLString.ml_string(2837, "Multigen Management")
			Case 1441 : mlString = MLString.ml_string(2838, "AVR Output")
			Case 1442 : mlString = MLString.ml_string(2839, "Governor Output")
			Case 1443 : mlString = MLString.ml_string(2840, "Load Share Output")
			Case 1444 : mlString = MLString.ml_string(2841, "Demand Start/Stop")
			Case 1445 : mlString = MLString.ml_string(2843, "Network Configuration")

				'Programmable Senders
			Case 1446 : mlString = MLString.ml_string(2709, "Programmable Senders")

			Case 1447 : mlString = MLString.ml_string(1235, "Percent Fuel Level")
			Case 1448 : mlString = MLString.ml_string(4612, "BESTlogic™Plus Programmable Logic")

				'Logic Timers
			Case 1449 : mlString = MLString.ml_string(2711, "Logic Timers")

			Case 1450 : mlString = MLString.ml_string(5156, "Dial-out Modem")

				'Ordering Information Folder
			Case 1451 : mlString = MLString.ml_string(271, "5A CTs")
			' The ordering choices come in pairs whose two keys are usually adjacent but reversed,
			' such as 271 and 270 here, and 267 and 265 below.
			Case 1452 : mlString = MLString.ml_string(270, "1A CTs")
			Case 1453 : mlString = MLString.ml_string(267, "50/60 Hz")
			Case 1454 : mlString = MLString.ml_string(265, "400 Hz")
			Case 1455 : mlString = MLString.ml_string(234, "7 Output Contacts")
			Case 1456 : mlString = MLString.ml_string(232, "15 Output Contacts")
			Case 1457 : mlString = MLString.ml_string(239, "No Internal RS-485 Port")
			Case 1458 : mlString = MLString.ml_string(237, "w/ Internal RS-485 Port")
			Case 1459 : mlString = MLString.ml_string(242, "No Battery")
			Case 1460 : mlString = MLString.ml_string(243, "w/ Battery")

			Case 1461 : mlString = MLString.ml_string(5155, "No Modem")
			Case 1462 : mlString = MLString.ml_string(5154, "Internal Modem")
			Case 1463 : mlString = MLString.ml_string(5226, "Excludes Modem")

			Case 1464 : mlString = MLString.ml_string(253, "Standard Gen Protection")
			Case 1465 : mlString = MLString.ml_string(251, "Enhanced Gen Protection")
			Case 1466 : mlString = MLString.ml_string(257, "No Auto Sync")
			Case 1467 : mlString = MLString.ml_string(256, "w/ Auto Sync")

			Case 1468 : mlString = MLString.ml_string(259, "w/ LCD Heater")


			'Analog Alarms (So we can delete from FP)
			Case 1469
				mlString = MLString.ml_string(1880, "Battery Overvoltage Threshold")
			Case 1470
				mlString = MLString.ml_string(1893, "Bus Sensing Dead Bus Threshold")
			Case 1471
				mlString = MLString.ml_string(1936, "Bus Stable Overfrequency Dropout")
			Case 1472
				mlString = MLString.ml_string(2026, "Bus Stable Overfrequency Pickup")
			Case 1473
				mlString = MLString.ml_string(1972, "Bus Stable Overvoltage Dropout")
			Case 1474
				mlString = MLString.ml_string(1860, "Bus Stable Overvoltage Pickup")
			Case 1475
				mlString = MLString.ml_string(1948, "Bus Stable Underfrequency Dropout")
			Case 1476
				mlString = MLString.ml_string(1938, "Bus Stable Underfrequency Pickup")
			Case 1477
				mlString = MLString.ml_string(1965, "Bus Stable Undervoltage Dropout")
			Case 1478
				mlString = MLString.ml_string(2031, "Bus Stable Undervoltage Pickup")
			Case 1479
				mlString = MLString.ml_string(1874, "Generator Sensing Dead Bus Threshold")
			Case 1480
				mlString = MLString.ml_string(2027, "Gen Stable Overfrequency Dropout")
			Case 1481
				mlString = MLString.ml_string(1942, "Gen Stable Overfrequency Pickup")
			Case 1482
				mlString = MLString.ml_string(2019, "Gen Stable Overvoltage Dropout")
			Case 1483
				mlString = MLString.ml_string(1875, "Gen Stable Overvoltage Pickup")
			Case 1484
				mlString = MLString.ml_string(1906, "Gen Stable Underfrequency Dropout")
			Case 1485
				mlString = MLString.ml_string(1858, "Gen Stable Underfrequency Pickup")
			Case 1486
				mlString = MLString.ml_string(1978, "Gen Stable Undervoltage Dropout")
			Case 1487
				mlString = MLString.ml_string(1981, "Gen Stable Undervoltage Pickup")
			Case 1488
				' Each protection p has four cases starting at 1488 + 4(p − 1), in the order
				' Threshold #1 Over, #2 Over, #1 Under, #2 Under. The first key is 4981 − 4(p −
				' 1), and the following three add −2, +1 and −1 to it. Protection #3 #1 Under is
				' case 1498 with key 4974.
				mlString = MLString.ml_string(4981, "Configurable Protection #1 Threshold #1 Over")
			Case 1489
				mlString = MLString.ml_string(4979, "Configurable Protection #1 Threshold #2 Over")
			Case 1490
				mlString = MLString.ml_string(4982, "Configurable Protection #1 Threshold #1 Under")
			Case 1491
				mlString = MLString.ml_string(4980, "Configurable Protection #1 Threshold #2 Under")
			Case 1492
				mlString = MLString.ml_string(4977, "Configurable Protection #2 Threshold #1 Over")
			Case 1493
				mlString = MLString.ml_string(4975, "Configurable Protection #2 Threshold #2 Over")
			Case 1494
				mlString = MLString.ml_string(4978, "Configurable Protection #2 Threshold #1 Under")
			Case 1495
				mlString = MLString.ml_string(4976, "Configurable Protection #2 Threshold #2 Under")
			Case 1496
				mlString = MLString.ml_string(4973, "Configurable Protection #3 Threshold #1 Over")
			Case 1497
				mlString = MLString.ml_string(4971, "Configurable Protection #3 Threshold #2 Over")
			Case 1498
				mlString = MLString.ml_string(4974, "Configurable Protection #3 Threshold #1 Under")
			Case 1499
				mlString = MLString.ml_string(4972, "Configurable Protection #3 Threshold #2 Under")
			Case 1500
				mlString = MLString.ml_string(4969, "Configurable Protection #4 Threshold #1 Over")
			Case 1501
				mlString = MLString.ml_string(4967, "Configurable Protection #4 Threshold #2 Over")
			Case 1502
				mlString = MLString.ml_string(4970, "Configurable Protection #4 Threshold #1 Under")
			Case 1503
				mlString = MLString.ml_string(4968, "Configurable Protection #4 Threshold #2 Under")
			Case 1504
				mlString = MLString.ml_string(4965, "Configurable Protection #5 Threshold #1 Over")
			Case 1505
				mlString = MLString.ml_string(4963, "Configurable Protection #5 Threshold #2 Over")
			Case 1506
				mlString = MLString.ml_string(4966, "Configurable Protection #5 Threshold #1 Under")
			Case 1507
				mlString = MLString.ml_string(4964, "Configurable Protection #5 Threshold #2 Under")
			Case 1508
				mlString = MLString.ml_string(4961, "Configurable Protection #6 Threshold #1 Over")
			Case 1509
				mlString = MLString.ml_string(4959, "Configurable Protection #6 Threshold #2 Over")
			Case 1510
				mlString = MLString.ml_string(4962, "Configurable Protection #6 Threshold #1 Under")
			Case 1511
				mlString = MLString.ml_string(4960, "Configurable Protection #6 Threshold #2 Under")
			Case 1512
				mlString = MLString.ml_string(4957, "Configurable Protection #7 Threshold #1 Over")
			Case 1513
				mlString = MLString.ml_string(4955, "Configurable Protection #7 Threshold #2 Over")
			Case 1514
				mlString = MLString.ml_string(4958, "Configurable Protection #7 Threshold #1 Under")
			Case 1515
				mlString = MLString.ml_string(4956, "Configurable Protection #7 Threshold #2 Under")
			Case 1516
				mlString = MLString.ml_string(4953, "Configurable Protection #8 Threshold #1 Over")
			Case 1517
				mlString = MLString.ml_string(4951, "Configurable Protection #8 Threshold #2 Over")
			Case 1518
				mlString = MLString.ml_string(4954, "Configurable Protection #8 Threshold #1 Under")
			Case 1519
				mlString = MLString.ml_string(4952, "Configurable Protection #8 Threshold #2 Under")
			Case 1520
				mlString = MLString.ml_string(4991, "Phase Imbalance (47) Pickup")
			Case 1521
				' Each single-phase pickup has a three-phase counterpart whose key is one higher.
				' 51-2 uses 4985 and 4986, and 59-1 uses 4994 and 4995.
				mlString = MLString.ml_string(4985, "Overcurrent (51-2) Single Phase Pickup")
			Case 1522
				mlString = MLString.ml_string(4983, "Overcurrent (51-3) Single Phase Pickup")
			Case 1523
				mlString = MLString.ml_string(4992, "Overvoltage (59-2) Single Phase Pickup")
			Case 1524
				mlString = MLString.ml_string(4994, "Overvoltage (59-1) Single Phase Pickup")
			Case 1525
				' The four inhibit-frequency labels at 1525, 1527, 1533 and 1535 use keys 5236 to
				' 5239 in that case order.
				mlString = MLString.ml_string(5236, "Undervoltage (27-2) Single Phase Inhibit Frequency")
			Case 1526
				mlString = MLString.ml_string(4996, "Undervoltage (27-2) Single Phase Pickup")
			Case 1527
				mlString = MLString.ml_string(5237, "Undervoltage (27-1) Single Phase Inhibit Frequency")
			Case 1528
				mlString = MLString.ml_string(4998, "Undervoltage (27-1) Single Phase Pickup")
			Case 1529
				mlString = MLString.ml_string(4986, "Overcurrent (51-2) 3 Phase Pickup")
			Case 1530
				mlString = MLString.ml_string(4984, "Overcurrent (51-3) 3 Phase Pickup")
			Case 1531
				mlString = MLString.ml_string(4993, "Overvoltage (59-2) 3 Phase Pickup")
			Case 1532
				mlString = MLString.ml_string(4995, "Overvoltage (59-1) 3 Phase Pickup")
			Case 1533
				mlString = MLString.ml_string(5238, "Undervoltage (27-2) 3 Phase Inhibit Frequency")
			Case 1534
				mlString = MLString.ml_string(4997, "Undervoltage (27-2) 3 Phase Pickup")
			Case 1535
				mlString = MLString.ml_string(5239, "Undervoltage (27-1) 3 Phase Inhibit Frequency")
			Case 1536
				mlString = MLString.ml_string(4999, "Undervoltage (27-1) 3 Phase Pickup")
			Case 1537
				mlString = MLString.ml_string(5240, "Underfrequency (81) Inhibit Volts")
			Case 1538
				mlString = MLString.ml_string(1900, "Low Battery Voltage Threshold")
			Case 1539
				mlString = MLString.ml_string(4989, "Overfrequency (81) Pickup")
			Case 1540
				mlString = MLString.ml_string(4987, "Overcurrent (51-1) Single Phase Pickup")
			Case 1541
				mlString = MLString.ml_string(4988, "Overcurrent (51-1) 3 Phase Pickup")
			Case 1542
				mlString = MLString.ml_string(4990, "Underfrequency (81) Pickup")
			Case 1543
				mlString = MLString.ml_string(1923, "Weak Battery Voltage Threshold")
			Case 1544
				' "12V" and "24V" use keys 576 and 566.
				mlString = MLString.ml_string(576, "12V")
			Case 1545
				mlString = MLString.ml_string(566, "24V")

			Case 1546
				' The analog expansion module communication entries have three wordings: here
				' (3414), "AEM Comms Fail" at 1690 (3413) and "AEM Comm Failure" at 1266 (3451).
				mlString = MLString.ml_string(3414, "AEM Comm Fail")
			Case 1547
				mlString = MLString.ml_string(3412, "Duplicate AEM")
			Case 1548
				' Cases 1548 to 1552 use key = case + 1812. These generic threshold words are not
				' tied to any particular input.
				mlString = MLString.ml_string(3360, "Out Of Range")
			Case 1549
				mlString = MLString.ml_string(3361, "Over 1")
			Case 1550
				mlString = MLString.ml_string(3362, "Over 2")
			Case 1551
				mlString = MLString.ml_string(3363, "Under 1")
			Case 1552
				mlString = MLString.ml_string(3364, "Under 2")
			Case 1553
				mlString = MLString.ml_string(2441, "Loss of ECU Coms")
			Case 1554
				mlString = MLString.ml_string(2526, "Emergency Shutdown")
			Case 1555
				mlString = MLString.ml_string(2525, "Transfer Fail")
			Case 1556
				mlString = MLString.ml_string(2432, "Battery Charger Failure")
			Case 1557
				mlString = MLString.ml_string(2524, "Auto Restart Failure")

			Case 1558
				mlString = MLString.ml_string(2457, "Always")
			Case 1559
				mlString = MLString.ml_string(2458, "While Engine Running Only")

			Case 1560
				mlString = MLString.ml_string(3365, "RPM")
			' Single-line "Case n : statement" forms and two-line forms are interchangeable here.
			Case 1561 : mlString = MLString.ml_string(3366, "Gen VAB")
			Case 1562 : mlString = MLString.ml_string(3367, "Gen VBC")
			Case 1563 : mlString = MLString.ml_string(3368, "Gen VCA")
			Case 1564
				mlString = MLString.ml_string(3369, "Gen VAN")
			Case 1565
				mlString = MLString.ml_string(3370, "Gen VBN")
			Case 1566
				mlString = MLString.ml_string(3371, "Gen VCN")
			Case 1567
				mlString = MLString.ml_string(3372, "Bus Freq")
			Case 1568
				mlString = MLString.ml_string(3373, "Bus Volts")
			Case 1569
				mlString = MLString.ml_string(2577, "Gen Freq")
			Case 1570
				mlString = MLString.ml_string(3374, "Gen PF")
			Case 1571
				mlString = MLString.ml_string(3375, "Gen IA")
			Case 1572
				mlString = MLString.ml_string(3376, "Gen IB")
			Case 1573
				mlString = MLString.ml_string(3377, "Gen IC")
			Case 1574
				' Cases 1574 to 1581 use key = case + 1804. The kvar labels after them use
				' descending keys 5015 to 5012.
				mlString = MLString.ml_string(3378, "KW A")
			Case 1575
				mlString = MLString.ml_string(3379, "KW B")
			Case 1576
				mlString = MLString.ml_string(3380, "KW C")
			Case 1577
				mlString = MLString.ml_string(3381, "KW Total")
			Case 1578
				mlString = MLString.ml_string(3382, "KVA A")
			Case 1579
				mlString = MLString.ml_string(3383, "KVA B")
			Case 1580
				mlString = MLString.ml_string(3384, "KVA C")
			Case 1581
				mlString = MLString.ml_string(3385, "KVA Total")
			Case 1582
				mlString = MLString.ml_string(5015, "kvar A")
			Case 1583
				mlString = MLString.ml_string(5014, "kvar B")
			Case 1584
				mlString = MLString.ml_string(5013, "kvar C")
			Case 1585
				mlString = MLString.ml_string(5012, "kvar Total")
			Case 1586
				mlString = MLString.ml_string(5087, "Engine Percent Load")
			Case 1587
				' The bus voltage labels and "KW Load Percent" use 5188 down to 5185 as the case
				' rises.
				mlString = MLString.ml_string(5188, "Bus VAB")
			Case 1588
				mlString = MLString.ml_string(5187, "Bus VBC")
			Case 1589
				mlString = MLString.ml_string(5186, "Bus VCA")
			Case 1590
				mlString = MLString.ml_string(5185, "KW Load Percent")
			Case 1591
				mlString = MLString.ml_string(5268, "DEF Tank 1 Level %")
			Case 1592
				mlString = MLString.ml_string(5269, "DEF Tank 2 Level %")

			Case 1593
				mlString = MLString.ml_string(2723, "Increasing")
			Case 1594
				mlString = MLString.ml_string(2724, "Decreasing")

			'DPF
			Case 1595 : mlString = MLString.ml_string(5244, "Ignore")
			' Cases 1595 to 1599 use key = case + 3649, so "Remove" is key 5248.
			Case 1596 : mlString = MLString.ml_string(5245, "Follow Always")
			Case 1597 : mlString = MLString.ml_string(5246, "Follow In Auto")
			Case 1598 : mlString = MLString.ml_string(5247, "Retain")
			Case 1599 : mlString = MLString.ml_string(5248, "Remove")

			Case 1600
				' "1 phase AB" and "1 phase AC" (2484, 2485) are separate from "A-B" and "A-C" at
				' 1967 and 1968 (295, 294).
				mlString = MLString.ml_string(2484, "1 phase AB")
			Case 1601
				mlString = MLString.ml_string(2485, "1 phase AC")

			Case 1602
				mlString = MLString.ml_string(2904, "CEM Comm Fail")
			Case 1603
				mlString = MLString.ml_string(2905, "Duplicate CEM")
			Case 1604
				mlString = MLString.ml_string(4178, "CEM HW Mismatch")
			Case 1605
				' The output count options use 4179 and 4180.
				mlString = MLString.ml_string(4179, "18 Outputs")
			Case 1606
				mlString = MLString.ml_string(4180, "24 Outputs")


			Case 1607
				' The baud rate halves at each step: baud = 9600 / 2^(case − 1607), and key = case
				' + 871. Case 1610 gives 1200 baud with key 2481.
				mlString = MLString.ml_string(2478, "9600 Baud")
			Case 1608
				mlString = MLString.ml_string(2479, "4800 Baud")
			Case 1609
				mlString = MLString.ml_string(2480, "2400 Baud")
			Case 1610
				mlString = MLString.ml_string(2481, "1200 Baud")


			Case 1611
				' These parity options (2566 to 2568) differ from the combined data-format options
				' at 1898 and 1899 (2643, 2644).
				mlString = MLString.ml_string(2566, "No Parity")
			Case 1612
				mlString = MLString.ml_string(2567, "Odd Parity")
			Case 1613
				mlString = MLString.ml_string(2568, "Even Parity")

			Case 1614
				' "No" and "Yes" use keys 5242 and 5243. No other case produces these two words.
				mlString = MLString.ml_string(5242, "No")
			Case 1615
				mlString = MLString.ml_string(5243, "Yes")

			Case 1616
				' "Pulse" uses key 22, far from the 2731 and 2732 of its neighbours.
				mlString = MLString.ml_string(2731, "Contact")
			Case 1617
				mlString = MLString.ml_string(2732, "Analog")
			Case 1618
				mlString = MLString.ml_string(22, "Pulse")

			Case 1619
				' The weekdays start on Sunday. For day index d with Sunday = 0, the case is 1619
				' + d and the key is 2569 + d, so Saturday is case 1625 with key 2575.
				mlString = MLString.ml_string(2569, "Sunday")
			Case 1620
				mlString = MLString.ml_string(2570, "Monday")
			Case 1621
				mlString = MLString.ml_string(2571, "Tuesday")
			Case 1622
				mlString = MLString.ml_string(2572, "Wednesday")
			Case 1623
				mlString = MLString.ml_string(2573, "Thursday")
			Case 1624
				mlString = MLString.ml_string(2574, "Friday")
			Case 1625
				mlString = MLString.ml_string(2575, "Saturday")

			Case 1626
				' Auxiliary inputs 5 down to 1: case = 1631 − n and key = 2536 − n. Input 2 is
				' case 1629 with key 2534.
				mlString = MLString.ml_string(2531, "Auxiliary Input 5 Closed")
			Case 1627
				mlString = MLString.ml_string(2532, "Auxiliary Input 4 Closed")
			Case 1628
				mlString = MLString.ml_string(2533, "Auxiliary Input 3 Closed")
			Case 1629
				mlString = MLString.ml_string(2534, "Auxiliary Input 2 Closed")
			Case 1630
				mlString = MLString.ml_string(2535, "Auxiliary Input 1 Closed")

			Case 1631
				mlString = MLString.ml_string(2490, "Cooldown Timer Active")

			Case 1632
				mlString = MLString.ml_string(2537, "Scheduled Maintenance Pre-Alarm")

			Case 1633
				mlString = MLString.ml_string(724, "Weak Battery Voltage Pre-Alarm")
			Case 1634
				mlString = MLString.ml_string(861, "Low Battery Voltage Pre-Alarm")
			Case 1635
				mlString = MLString.ml_string(678, "Low Oil Pressure Pre-Alarm")
			Case 1636
				mlString = MLString.ml_string(649, "High Coolant Temp Pre-Alarm")

			Case 1637
				' The overload pre-alarms are split: overload 1 is here (2538), and overloads 3
				' and 2 are at 1707 and 1708 (2634, 2635), in that descending order.
				mlString = MLString.ml_string(2538, "kW Overload 1 Pre-Alarm")
			Case 1638
				mlString = MLString.ml_string(637, "Battery Overvoltage Pre-Alarm")
			Case 1639
				mlString = MLString.ml_string(2383, "Fuel Level Sender Fail Pre-Alarm")
			Case 1640
				mlString = MLString.ml_string(2387, "Oil Pressure Sender Fail Pre-Alarm")
			Case 1641
				mlString = MLString.ml_string(2381, "Coolant Temp Sender Fail Pre-Alarm")
			Case 1642
				mlString = MLString.ml_string(612, "Low Coolant Temp Pre-Alarm")
			Case 1643
				mlString = MLString.ml_string(2539, "High Fuel Pre-Alarm")
			Case 1644
				mlString = MLString.ml_string(2540, "Low Fuel Pre-Alarm")

			Case 1645
				mlString = MLString.ml_string(719, "Overspeed Alarm")
			Case 1646
				mlString = MLString.ml_string(1178, "Emergency Stop Alarm")
			Case 1647
				mlString = MLString.ml_string(1177, "Overcrank Alarm")
			Case 1648
				mlString = MLString.ml_string(2542, "Low Coolant Level Status")

			Case 1649
				mlString = MLString.ml_string(2543, "Low Fuel Alarm")
			Case 1650
				mlString = MLString.ml_string(2544, "Loss of Generator Voltage Sensing Alarm")
			Case 1651
				mlString = MLString.ml_string(2545, "MPU Speed Sender Fail Alarm")
			Case 1652
				mlString = MLString.ml_string(2369, "Fuel Level Sender Fail Alarm")
			Case 1653
				mlString = MLString.ml_string(2370, "Oil Pressure Sender Fail Alarm")
			Case 1654
				mlString = MLString.ml_string(2365, "Coolant Temp Sender Fail Alarm")

			Case 1655
				mlString = MLString.ml_string(651, "Low Oil Pressure Alarm")
			Case 1656
				mlString = MLString.ml_string(2546, "High Coolant Temperature Alarm")

			Case 1657
				' The trip and pre-alarm labels at 1663 to 1674 all use key = case + 921. Cases
				' 1657 to 1659 use a separate offset of + 922.
				mlString = MLString.ml_string(2579, "59-2 Trip Alarm")
			Case 1658
				mlString = MLString.ml_string(2580, "27-2 Trip Alarm")
			Case 1659
				mlString = MLString.ml_string(2581, "51-2 Trip Alarm")

			Case 1660
				mlString = MLString.ml_string(2317, "Battery Charger Fail Status")
			Case 1661
				mlString = MLString.ml_string(2582, "Fuel Leak Detect Status")
			Case 1662
				mlString = MLString.ml_string(2583, "Transfer Fail Alarm")

			Case 1663
				' "81U Trip Pre-Alarm" is case 1663 with key 2584. The six pre-alarms run to 1668,
				' and the matching alarms follow at 1669 to 1674 in the same order.
				mlString = MLString.ml_string(2584, "81U Trip Pre-Alarm")
			Case 1664
				mlString = MLString.ml_string(2585, "81O Trip Pre-Alarm")
			Case 1665
				mlString = MLString.ml_string(2586, "59-1 Trip Pre-Alarm")
			Case 1666
				mlString = MLString.ml_string(2587, "27-1 Trip Pre-Alarm")
			Case 1667
				mlString = MLString.ml_string(2588, "47 Trip Pre-Alarm")
			Case 1668
				mlString = MLString.ml_string(2589, "51-1 Trip Pre-Alarm")

			Case 1669
				mlString = MLString.ml_string(2590, "81U Trip Alarm")
			Case 1670
				mlString = MLString.ml_string(2591, "81O Trip Alarm")
			Case 1671
				mlString = MLString.ml_string(2592, "59-1 Trip Alarm")
			Case 1672
				mlString = MLString.ml_string(2593, "27-1 Trip Alarm")
			Case 1673
				mlString = MLString.ml_string(2594, "47 Trip Alarm")
			Case 1674
				mlString = MLString.ml_string(2595, "51-1 Trip Alarm")

			Case 1675
				mlString = MLString.ml_string(2596, "Loss of ECU Coms Pre-Alarm")
			Case 1676
				mlString = MLString.ml_string(2597, "Loss of ECU Coms Alarm")

			Case 1677
				' Auxiliary inputs 16 down to 6: case = 1693 − n and key = 2614 − n. Input 10 is
				' case 1683 with key 2604.
				mlString = MLString.ml_string(2598, "Auxiliary Input 16 Closed")
			Case 1678
				mlString = MLString.ml_string(2599, "Auxiliary Input 15 Closed")
			Case 1679
				mlString = MLString.ml_string(2600, "Auxiliary Input 14 Closed")
			Case 1680
				mlString = MLString.ml_string(2601, "Auxiliary Input 13 Closed")
			Case 1681
				mlString = MLString.ml_string(2602, "Auxiliary Input 12 Closed")
			Case 1682
				mlString = MLString.ml_string(2603, "Auxiliary Input 11 Closed")
			Case 1683
				mlString = MLString.ml_string(2604, "Auxiliary Input 10 Closed")
			Case 1684
				mlString = MLString.ml_string(2605, "Auxiliary Input 9 Closed")
			Case 1685
				mlString = MLString.ml_string(2606, "Auxiliary Input 8 Closed")
			Case 1686
				mlString = MLString.ml_string(2607, "Auxiliary Input 7 Closed")
			Case 1687
				mlString = MLString.ml_string(2608, "Auxiliary Input 6 Closed")

			Case 1688
				mlString = MLString.ml_string(4273, "51-3 Trip Pre-Alarm")
			Case 1689
				mlString = MLString.ml_string(4274, "51-3 Trip Alarm")
			Case 1690
				mlString = MLString.ml_string(3413, "AEM Comms Fail")
			Case 1691
				mlString = MLString.ml_string(2907, "Duplicate CEM Pre-Alarm")
			Case 1692
				mlString = MLString.ml_string(2908, "CEM Comms Fail")
			Case 1693
				mlString = MLString.ml_string(2906, "Duplicate LSM")
			Case 1694
				' The element statuses run from 8 down to 1: case = 1702 − n and key = 2749 − n,
				' so element 1 is case 1701 with key 2748.
				mlString = MLString.ml_string(2741, "Config Element 8 Status")
			Case 1695
				mlString = MLString.ml_string(2742, "Config Element 7 Status")
			Case 1696
				mlString = MLString.ml_string(2743, "Config Element 6 Status")
			Case 1697
				mlString = MLString.ml_string(2744, "Config Element 5 Status")
			Case 1698
				mlString = MLString.ml_string(2745, "Config Element 4 Status")
			Case 1699
				mlString = MLString.ml_string(2746, "Config Element 3 Status")
			Case 1700
				mlString = MLString.ml_string(2747, "Config Element 2 Status")
			Case 1701
				mlString = MLString.ml_string(2748, "Config Element 1 Status")
			Case 1702
				mlString = MLString.ml_string(2503, "LSM Comms Failure")
			Case 1703
				mlString = MLString.ml_string(2502, "Intergenset Comms Failure")
			Case 1704
				mlString = MLString.ml_string(2501, "GOV Output Limit")
			Case 1705
				mlString = MLString.ml_string(2292, "AVR Output Limit")

			Case 1706
				mlString = MLString.ml_string(2633, "Auto Restart Failure Alarm")

			Case 1707
				mlString = MLString.ml_string(2634, "kW Overload 3 Pre-Alarm")
			Case 1708
				mlString = MLString.ml_string(2635, "kW Overload 2 Pre-Alarm")

			Case 1709
				' Cases 1709 to 1715 use key = case + 927, so "32 Trip Alarm" is case 1715 with
				' key 2642.
				mlString = MLString.ml_string(2636, "40 Trip Pre-Alarm")
			Case 1710
				mlString = MLString.ml_string(2637, "32 Trip Pre-Alarm")
			Case 1711
				mlString = MLString.ml_string(2638, "59-2 Trip Pre-Alarm")
			Case 1712
				mlString = MLString.ml_string(2639, "27-2 Trip Pre-Alarm")
			Case 1713
				mlString = MLString.ml_string(2640, "51-2 Trip Pre-Alarm")

			Case 1714
				mlString = MLString.ml_string(2641, "40 Trip Alarm")
			Case 1715
				mlString = MLString.ml_string(2642, "32 Trip Alarm")
			Case 1716
				' The common labels use 5139 and 5140. "Unexpected Shutdown Alarm" next to them
				' uses 5138, one below "Unexpected Shutdown" at 611 (5137).
				mlString = MLString.ml_string(5139, "Common Pre-Alarm")
			Case 1717
				mlString = MLString.ml_string(5140, "Common Alarm")
			Case 1718 : mlString = MLString.ml_string(5138, "Unexpected Shutdown Alarm")
			Case 1719
				mlString = MLString.ml_string(2367, "ECU Shutdown Alarm")
			Case 1720
				' Cases 1720 to 1728 use key = case + 3368, so the last soot pre-alarm is key
				' 5096.
				mlString = MLString.ml_string(5088, "DEF Inducement Override Pre-Alarm")
			Case 1721
				mlString = MLString.ml_string(5089, "DEF Severe Inducement Pre-Alarm")
			Case 1722
				mlString = MLString.ml_string(5090, "DEF Pre-Severe Inducement Pre-Alarm")
			Case 1723
				mlString = MLString.ml_string(5091, "DEF Engine Derate Pre-Alarm")
			Case 1724
				mlString = MLString.ml_string(5092, "DEF Fluid Empty Pre-Alarm")
			Case 1725
				mlString = MLString.ml_string(5093, "DEF Fluid Low Pre-Alarm")
			Case 1726
				mlString = MLString.ml_string(5094, "DPF Soot Level Severely High Pre-Alarm")
			Case 1727
				mlString = MLString.ml_string(5095, "DPF Soot Level Moderately High Pre-Alarm")
			Case 1728
				mlString = MLString.ml_string(5096, "DPF Soot Level High Pre-Alarm")
			Case 1729
				' These regeneration labels (4887, 4886) are separate from "DPF Regenerate
				' Disabled" and "Required" at 685 and 686 (4759, 4760).
				mlString = MLString.ml_string(4887, "DPF Regeneration Inhibited")
			Case 1730
				mlString = MLString.ml_string(4886, "DPF Regeneration Required")

			'Mains Fail Transfer Timers Events
			Case 1731
				' The durations double at each step (15, 30, 60, 120 seconds), with keys 2651 to
				' 2654.
				mlString = MLString.ml_string(2651, "15 Sec")
			Case 1732
				mlString = MLString.ml_string(2652, "30 Sec")
			Case 1733
				mlString = MLString.ml_string(2653, "60 Sec")
			Case 1734
				mlString = MLString.ml_string(2654, "120 Sec")

			Case 1735
				' These three option words use 2553 to 2555 and have no tie to the bare "Disable"
				' at 1753.
				mlString = MLString.ml_string(2553, "Disabled")
			Case 1736
				mlString = MLString.ml_string(2554, "Floating")
			Case 1737
				mlString = MLString.ml_string(2555, "Fixed")

			Case 1738
				' Local and UTC use keys 2076 and 2075, which fall as the case rises.
				mlString = MLString.ml_string(2076, "Respective to Local Time")
			Case 1739
				mlString = MLString.ml_string(2075, "Respective to UTC Time")

			Case 1740
				' The option list from 1740 to 1747 takes keys 2445, 2447, 4161, 5017, 5016, 4757,
				' 5054 and 5265. The order of these choices is fixed by their case numbers alone.
				mlString = MLString.ml_string(2445, "Standard")
			Case 1741
				mlString = MLString.ml_string(2447, "DRALERIA MDEC")
			Case 1742
				mlString = MLString.ml_string(4161, "DRALERIA ADEC")
			Case 1743
				mlString = MLString.ml_string(5017, "DRALERIA ECU7/ECU8")
			Case 1744
				mlString = MLString.ml_string(5016, "GM/Doosan")
			Case 1745
				mlString = MLString.ml_string(4757, "Cummins")
			Case 1746
				mlString = MLString.ml_string(5054, "DRALERIA Smart Connect")

			Case 1747
				mlString = MLString.ml_string(5265, "Scania")

			Case 1748
				mlString = MLString.ml_string(54, "Fuel Contact")
			Case 1749
				mlString = MLString.ml_string(55, "Pre-start Contact")

			Case 1750
				' The three severity words use consecutive keys 2528 to 2530.
				mlString = MLString.ml_string(2528, "Protect")
			Case 1751
				mlString = MLString.ml_string(2529, "Warning")
			Case 1752
				mlString = MLString.ml_string(2530, "Malfunction")


			Case 1753
				mlString = MLString.ml_string(12, "Disable")

				' Discrete IO Type Events
			Case 1754
				mlString = MLString.ml_string(4900, "Closed")

				' Units
			Case 1755
				' "English" and "Metric" use 285 and 284. "System Units" at 1356 uses 283, right
				' below them.
				mlString = MLString.ml_string(285, "English")
			Case 1756
				mlString = MLString.ml_string(284, "Metric")

				' Logs
			Case 1757
				' "Monthly", "Weekly" and "Daily" use consecutive keys 2661 to 2663.
				mlString = MLString.ml_string(2661, "Monthly")
			Case 1758
				mlString = MLString.ml_string(2662, "Weekly")
			Case 1759
				mlString = MLString.ml_string(2663, "Daily")

			Case 1760
				' "Sender" at 1763 uses 5176, outside the 2487 to 2489 run of its neighbours.
				mlString = MLString.ml_string(2487, "Fuel Lvl")
			Case 1761
				mlString = MLString.ml_string(2488, "Natural Gas")
			Case 1762
				mlString = MLString.ml_string(2489, "Liquid Propane")
			Case 1763
				mlString = MLString.ml_string(5176, "Sender")
			Case 1764
				' The connection types use 2482, 2483 and 2486, with 2484 and 2485 used at 1600
				' and 1601.
				mlString = MLString.ml_string(2482, "Delta")
			Case 1765
				mlString = MLString.ml_string(2483, "Wye")
			Case 1766
				mlString = MLString.ml_string(2486, "Grounded Delta")
			Case 1767
				' Cases 1768 to 1775 use key = case + 692. Case 1776 skips 2468, which belongs to
				' case 439, and uses 2469.
				mlString = MLString.ml_string(4512, "51-3 Overcurrent Trip")
			Case 1768 : mlString = MLString.ml_string(2460, "32 Reverse Overpower Trip")
			Case 1769 : mlString = MLString.ml_string(2461, "59-2 Overvoltage Trip")
			Case 1770 : mlString = MLString.ml_string(2462, "27-2 Undervoltage Trip")
			Case 1771
				mlString = MLString.ml_string(2463, "51-2 Overcurrent Trip")
			Case 1772 : mlString = MLString.ml_string(2464, "81 Underfrequency Trip")
			Case 1773 : mlString = MLString.ml_string(2465, "81 Overfrequency Trip")
			Case 1774 : mlString = MLString.ml_string(2466, "59-1 Overvoltage Trip")
			Case 1775 : mlString = MLString.ml_string(2467, "27-1 Undervoltage Trip")
			Case 1776
				mlString = MLString.ml_string(2469, "51-1 Overcurrent Trip")
			Case 1777
				' "None" (506) and "Blank" at 1778 (3386) are distinct empty-choice labels.
				mlString = MLString.ml_string(506, "None")
			Case 1778
				mlString = MLString.ml_string(3386, "Blank")
			Case 1779
				mlString = MLString.ml_string(3387, "RPM Source")
			Case 1780
				mlString = MLString.ml_string(3388, "Run Time")
			Case 1781
				mlString = MLString.ml_string(3389, "Gen KwH")
			Case 1782
				mlString = MLString.ml_string(4784, "LSM Connected")
			Case 1783
				mlString = MLString.ml_string(4785, "CEM Connected")
			Case 1784
				mlString = MLString.ml_string(4786, "AEM Connected")
			Case 1785
				' The language names use 2476 and 2477, then 5086, 5146, 5259 and 5288.
				mlString = MLString.ml_string(2476, "Chinese")
			Case 1786
				mlString = MLString.ml_string(2477, "Spanish")
			Case 1787
				mlString = MLString.ml_string(5086, "Russian")
			Case 1788
				mlString = MLString.ml_string(5146, "French")
			Case 1789
				mlString = MLString.ml_string(5259, "Portuguese")
			Case 1790
				mlString = MLString.ml_string(5288, "German")

			Case 1791
				' Cases 1791 and 1792 return fixed literals and bypass MLString.ml_string, so they
				' come back exactly as written on every call.
				mlString = "DGC-1000"

			Case 1792
				mlString = "DGC-2000"

			Case 1793
				mlString = MLString.ml_string(5180, "Ethernet")
			Case 1794
				' Cases 1794 to 1809 use case = n + 1793 and key = case + 2971 for relay n, so
				' relay 12 is case 1805 with key 4776.
				mlString = MLString.ml_string(4765, "Logic Control Relay 1")
			Case 1795
				mlString = MLString.ml_string(4766, "Logic Control Relay 2")
			Case 1796
				mlString = MLString.ml_string(4767, "Logic Control Relay 3")
			Case 1797
				mlString = MLString.ml_string(4768, "Logic Control Relay 4")
			Case 1798
				mlString = MLString.ml_string(4769, "Logic Control Relay 5")
			Case 1799
				mlString = MLString.ml_string(4770, "Logic Control Relay 6")
			Case 1800
				mlString = MLString.ml_string(4771, "Logic Control Relay 7")
			Case 1801
				mlString = MLString.ml_string(4772, "Logic Control Relay 8")
			Case 1802
				mlString = MLString.ml_string(4773, "Logic Control Relay 9")
			Case 1803
				mlString = MLString.ml_string(4774, "Logic Control Relay 10")
			Case 1804
				mlString = MLString.ml_string(4775, "Logic Control Relay 11")
			Case 1805
				mlString = MLString.ml_string(4776, "Logic Control Relay 12")
			Case 1806
				mlString = MLString.ml_string(4777, "Logic Control Relay 13")
			Case 1807
				mlString = MLString.ml_string(4778, "Logic Control Relay 14")
			Case 1808
				mlString = MLString.ml_string(4779, "Logic Control Relay 15")
			Case 1809
				mlString = MLString.ml_string(4780, "Logic Control Relay 16")

			Case 1810
				mlString = MLString.ml_string(5178, "Local")


			Case 1811
				mlString = MLString.ml_string(4223, "Predefined")
			Case 1812
				mlString = MLString.ml_string(4224, "Programmable")


			Case 1813
				mlString = MLString.ml_string(5249, "Generator Start")

			    'J1939 Stop Codes
			Case 1814
				mlString = MLString.ml_string(4225, "High ECU Supply Voltage")
			Case 1815
				' "Combined Red" (2470) pairs with "Combined Yellow" at 1848 (2559).
				mlString = MLString.ml_string(2470, "Combined Red")
			Case 1816
				mlString = MLString.ml_string(2471, "Low Fuel Delivery Pressure")
			Case 1817
				mlString = MLString.ml_string(2472, "Low Aftercooler Coolant Level")
			Case 1818
				mlString = MLString.ml_string(2473, "High Coolant Temperature")
			Case 1819
				mlString = MLString.ml_string(2474, "High Oil Temperature")
			Case 1820
				mlString = MLString.ml_string(2475, "High Charge Air Temperature")
			Case 1821
				mlString = MLString.ml_string(4262, "High Fuel Filter Diff Pressure")
			Case 1822
				mlString = MLString.ml_string(4263, "Overspeed Test On")
			Case 1823
				mlString = MLString.ml_string(4264, "High Ambient Temp")
			Case 1824
				' The coil and pressure entries count down: Coil 3 to Coil 1 use 4265 to 4267, and
				' inputs 2 and 1 use 4268 and 4269. The similar coil labels at 2073 to 2075 count
				' up.
				mlString = MLString.ml_string(4265, "High Temp Coil 3")
			Case 1825
				mlString = MLString.ml_string(4266, "High Temp Coil 2")
			Case 1826
				mlString = MLString.ml_string(4267, "High Temp Coil 1")
			Case 1827
				mlString = MLString.ml_string(4268, "High Pressure Input 2")
			Case 1828
				mlString = MLString.ml_string(4269, "High Pressure Input 1")
			Case 1829
				mlString = MLString.ml_string(4243, "Low Storage Tank")
			Case 1830
				mlString = MLString.ml_string(4244, "High Storage Tank")
			Case 1831
				mlString = MLString.ml_string(4245, "Low Day Tank")
			Case 1832
				mlString = MLString.ml_string(4246, "High Day Tank")
			Case 1833
				mlString = MLString.ml_string(4247, "Alternator Winding Temp")
			Case 1834
				mlString = MLString.ml_string(4248, "Idle Speed Low")
			Case 1835
				mlString = MLString.ml_string(4249, "Runup Speed Low")
			Case 1836
				mlString = MLString.ml_string(4250, "Start Speed Low")
			Case 1837
				mlString = MLString.ml_string(4251, "Priming Fault")
			Case 1838
				mlString = MLString.ml_string(4252, "Low Charge Air Coolant Level")
			Case 1839
				mlString = MLString.ml_string(4253, "High Fuel Temp")
			Case 1840
				mlString = MLString.ml_string(4254, "High Exhaust Temp B")
			Case 1841
				mlString = MLString.ml_string(4255, "High Exhaust Temp A")
			Case 1842
				mlString = MLString.ml_string(4256, "Low ECU Supply Voltage")
			Case 1843
				mlString = MLString.ml_string(4257, "Engine Speed Too Low")
			Case 1844
				mlString = MLString.ml_string(4258, "High Voltage Supply")
			Case 1845
				mlString = MLString.ml_string(4259, "Low Voltage Supply")
			Case 1846
				mlString = MLString.ml_string(4260, "Speed Demand Fail")
			Case 1847
				mlString = MLString.ml_string(4261, "ECU Faulty")
			Case 1848
				mlString = MLString.ml_string(2559, "Combined Yellow")
			Case 1849
				mlString = MLString.ml_string(2560, "Low Charge Air Pressure")
			Case 1850
				mlString = MLString.ml_string(2561, "Low Fuel Rail Pressure")
			Case 1851
				mlString = MLString.ml_string(2562, "High Fuel Rail Pressure")
			Case 1852
				mlString = MLString.ml_string(2563, "Shutdown Override")
			Case 1853
				mlString = MLString.ml_string(2564, "High Intercooler Temperature")
			Case 1854
				mlString = MLString.ml_string(2565, "High ECU Temperature")
			Case 1855
				mlString = MLString.ml_string(2453, "CAN Module 201")
			Case 1856
				mlString = MLString.ml_string(2454, "CAN Module 302")
			Case 1857
				mlString = MLString.ml_string(2455, "CAN Module 303")
			Case 1858
				mlString = MLString.ml_string(2456, "CAN Module 304")


			Case 1859
				' Cases 1859 to 1863 use key = case + 688, so "No CAN Demand" is key 2551.
				mlString = MLString.ml_string(2547, "Analog CAN")
			Case 1860
				mlString = MLString.ml_string(2548, "Up Down ECU")
			Case 1861
				mlString = MLString.ml_string(2549, "Up Down CAN")
			Case 1862
				mlString = MLString.ml_string(2550, "Analog ECU")
			Case 1863
				mlString = MLString.ml_string(2551, "No CAN Demand")

			Case 1864
				' For month m from 1 to 12, the case is 1863 + m and the key is 2620 + m. June is
				' case 1869 with key 2626.
				mlString = MLString.ml_string(2621, "January")
			Case 1865
				mlString = MLString.ml_string(2622, "February")
			Case 1866
				mlString = MLString.ml_string(2623, "March")
			Case 1867
				mlString = MLString.ml_string(2624, "April")
			Case 1868
				mlString = MLString.ml_string(2625, "May")
			Case 1869
				mlString = MLString.ml_string(2626, "June")
			Case 1870
				mlString = MLString.ml_string(2627, "July")
			Case 1871
				mlString = MLString.ml_string(2628, "August")
			Case 1872
				mlString = MLString.ml_string(2629, "September")
			Case 1873
				mlString = MLString.ml_string(2630, "October")
			Case 1874
				mlString = MLString.ml_string(2631, "November")
			Case 1875
				mlString = MLString.ml_string(2632, "December")

			Case 1876
				mlString = MLString.ml_string(4240, "ECU Override")
			Case 1877
				mlString = MLString.ml_string(4507, "External Stop Active")
			Case 1878
				mlString = MLString.ml_string(4270, "Speed Demand Fail Mode")
			Case 1879
				mlString = MLString.ml_string(4241, "Speed Increase")
			Case 1880
				mlString = MLString.ml_string(4242, "Speed Decrease")
			Case 1881
				mlString = MLString.ml_string(4237, "Cylinder Cutout")
			Case 1882
				mlString = MLString.ml_string(4505, "Load Gen On")
			Case 1883
				mlString = MLString.ml_string(4239, "Preheat Temp Not Reached")
			Case 1884
				mlString = MLString.ml_string(5260, "Can Mode Feedback")
			Case 1885
				mlString = MLString.ml_string(4506, "Priming Pump On")
			Case 1886
				' These numeric-looking texts ("501", "502") still go through MLString.ml_string
				' with keys 4606 and 4607, unlike the literal "1" at 796.
				mlString = MLString.ml_string(4606, "501")
			Case 1887
				mlString = MLString.ml_string(4607, "502")
			Case 1888
				' "Zero", "One" and "Two" use keys 574, 595 and 558.
				mlString = MLString.ml_string(574, "Zero")
			Case 1889
				mlString = MLString.ml_string(595, "One")
			Case 1890
				mlString = MLString.ml_string(558, "Two")
			Case 1891
				mlString = MLString.ml_string(4219, "On")
			Case 1892
				mlString = MLString.ml_string(3408, "Instantaneous")
			Case 1893
				mlString = MLString.ml_string(3409, "Integrating")
			Case 1894
				' The character limit rises by 40 per case: limit = 80 + 40(case − 1894), and key
				' = case + 610. Case 1896 gives 160 characters with key 2506.
				mlString = MLString.ml_string(2504, "80 Chars")
			Case 1895
				mlString = MLString.ml_string(2505, "120 Chars")
			Case 1896
				mlString = MLString.ml_string(2506, "160 Chars")
			Case 1897
				mlString = MLString.ml_string(2507, "200 Chars")
			Case 1898
				mlString = MLString.ml_string(2643, "8 bit - No Parity")
			Case 1899
				mlString = MLString.ml_string(2644, "7 bit - Even Parity")
			Case 1900
				' Battery overvoltage has several entries: here (5250), the pre-alarm at 1638
				' (637) and the threshold at 1469 (1880).
				mlString = MLString.ml_string(5250, "Battery Overvoltage")
			Case 1901
				mlString = MLString.ml_string(2442, "Maintenance Due")
			Case 1902
				mlString = MLString.ml_string(2440, "Diagnostic Trouble Code")
			Case 1903
				mlString = MLString.ml_string(2439, "Loss of Rem. Module Coms")
			Case 1904
				' Cases 1904 to 1909 use key = 4342 − case, so "Mains Breaker Fail to Open" is key
				' 2433.
				mlString = MLString.ml_string(2438, "Sync Fail at Gen Breaker")
			Case 1905
				mlString = MLString.ml_string(2437, "Gen Breaker Fail to Close")
			Case 1906
				mlString = MLString.ml_string(2436, "Gen Breaker Fail to Open")
			Case 1907
				mlString = MLString.ml_string(2435, "Sync Fail at Mains Breaker")
			Case 1908
				mlString = MLString.ml_string(2434, "Mains Breaker Fail to Close")
			Case 1909
				mlString = MLString.ml_string(2433, "Mains Breaker Fail to Open")
			Case 1910
				' Filter 1 and filter 2 use 4177 and 4176, reversed.
				mlString = MLString.ml_string(4177, "Fuel Filter 1 Leak")
			Case 1911
				mlString = MLString.ml_string(4176, "Fuel Filter 2 Leak")
			Case 1912
				mlString = MLString.ml_string(4175, "Checksum Fail")
			Case 1913
				mlString = MLString.ml_string(4764, "Serial Flash Read Failure")
			Case 1914
				' The rotation entries use 5209, 5210, 5212 and 5213, spread over cases 1914,
				' 1915, 1995 and 1282.
				mlString = MLString.ml_string(5210, "Gen Reverse Rotation")
			Case 1915
				mlString = MLString.ml_string(5209, "Bus Reverse Rotation")
			Case 1916
				mlString = MLString.ml_string(2556, "Off During Rest")
			Case 1917
				mlString = MLString.ml_string(2557, "On During Rest")
			Case 1918
				mlString = MLString.ml_string(2558, "Preheat Before Crank")
			Case 1919
				mlString = MLString.ml_string(278, "Proportional")
			Case 1920
				' These three choices match the plural headings at 27 to 29 in meaning, but their
				' keys differ.
				mlString = MLString.ml_string(2443, "Alarm")
			Case 1921
				mlString = MLString.ml_string(2712, "Pre-Alarm")
			Case 1922
				mlString = MLString.ml_string(3359, "Status Only")
			Case 1923 : mlString = MLString.ml_string(2657, "50 Hz")
			Case 1924 : mlString = MLString.ml_string(2658, "60 Hz")
			Case 1925
				' "Input n" for n = 17 to 26 (cases 1925 to 1934) uses key = case + 969. This set
				' is separate from the "Input #n" labels at 191 to 200.
				mlString = MLString.ml_string(2894, "Input 17")
			Case 1926
				mlString = MLString.ml_string(2895, "Input 18")
			Case 1927
				mlString = MLString.ml_string(2896, "Input 19")
			Case 1928
				mlString = MLString.ml_string(2897, "Input 20")
			Case 1929
				mlString = MLString.ml_string(2898, "Input 21")
			Case 1930
				mlString = MLString.ml_string(2899, "Input 22")
			Case 1931
				mlString = MLString.ml_string(2900, "Input 23")
			Case 1932
				mlString = MLString.ml_string(2901, "Input 24")
			Case 1933
				mlString = MLString.ml_string(2902, "Input 25")
			Case 1934
				mlString = MLString.ml_string(2903, "Input 26")
			Case 1935
				' "Output n" for n = 17 to 36 (cases 1935 to 1954) uses key = case + 978, so
				' output 30 is case 1948 with key 2926.
				mlString = MLString.ml_string(2913, "Output 17")
			Case 1936
				mlString = MLString.ml_string(2914, "Output 18")
			Case 1937
				mlString = MLString.ml_string(2915, "Output 19")
			Case 1938
				mlString = MLString.ml_string(2916, "Output 20")
			Case 1939
				mlString = MLString.ml_string(2917, "Output 21")
			Case 1940
				mlString = MLString.ml_string(2918, "Output 22")
			Case 1941
				mlString = MLString.ml_string(2919, "Output 23")
			Case 1942
				mlString = MLString.ml_string(2920, "Output 24")
			Case 1943
				mlString = MLString.ml_string(2921, "Output 25")
			Case 1944
				mlString = MLString.ml_string(2922, "Output 26")
			Case 1945
				mlString = MLString.ml_string(2923, "Output 27")
			Case 1946
				mlString = MLString.ml_string(2924, "Output 28")
			Case 1947
				mlString = MLString.ml_string(2925, "Output 29")
			Case 1948
				mlString = MLString.ml_string(2926, "Output 30")
			Case 1949
				mlString = MLString.ml_string(2927, "Output 31")
			Case 1950
				mlString = MLString.ml_string(2928, "Output 32")
			Case 1951
				mlString = MLString.ml_string(2929, "Output 33")
			Case 1952
				mlString = MLString.ml_string(2930, "Output 34")
			Case 1953
				mlString = MLString.ml_string(2931, "Output 35")
			Case 1954
				mlString = MLString.ml_string(2932, "Output 36")
			Case 1955
				' The two RTD types use 3410 and 3411.
				mlString = MLString.ml_string(3410, "10 Ohm Copper")
			Case 1956
				mlString = MLString.ml_string(3411, "100 Ohm Platinum")
			Case 1957
				' Cases 1957 to 1962 use key = case + 768.
				mlString = MLString.ml_string(2725, "Staggered Service Time")
			Case 1958
				mlString = MLString.ml_string(2726, "Balanced Service Time")
			Case 1959
				mlString = MLString.ml_string(2727, "Largest Size First")
			Case 1960
				mlString = MLString.ml_string(2728, "Smallest Size First")
			Case 1961
				mlString = MLString.ml_string(2729, "Smallest Unit ID First")
			Case 1962
				mlString = MLString.ml_string(2730, "Adopt System Mode")

			Case 1963
				mlString = MLString.ml_string(4220, "User Setting")

			Case 1964
				mlString = MLString.ml_string(4221, "LSM Analog Input 1")
			Case 1965
				mlString = MLString.ml_string(4789, "Single Generator")
			Case 1966
				mlString = MLString.ml_string(4790, "Multiple Generator")

			Case 1967
				mlString = MLString.ml_string(295, "A-B")
			Case 1968
				mlString = MLString.ml_string(294, "A-C")

			' Connection List Items
			Case 1969
				' The underscore in "MPU_Freq" is part of the text. Its key 2578 skips 2577, which
				' belongs to "Gen Freq" at 1569.
				mlString = MLString.ml_string(2576, "MPU")
			Case 1970
				mlString = MLString.ml_string(2578, "MPU_Freq")

			Case 1971
				mlString = MLString.ml_string(79, "Open After Disconnect")
			Case 1972
				mlString = MLString.ml_string(80, "Closed While Running")
			Case 1973
				mlString = MLString.ml_string(4781, "Lamp Test Active")
			Case 1974
				mlString = MLString.ml_string(4231, "Cool Down Stop Request From Logic")
			Case 1975
				mlString = MLString.ml_string(4232, "Cool Down Request From Logic")


			Case 1976
				' Cases 1976 to 1985 all use key = case + 515, so "Single Phase Override Enabled"
				' is key 2500.
				mlString = MLString.ml_string(2491, "Gen Failed")
			Case 1977
				mlString = MLString.ml_string(2492, "Gen Stable")
			Case 1978
				mlString = MLString.ml_string(2493, "Gen Dead")
			Case 1979
				mlString = MLString.ml_string(2494, "Bus Failed")
			Case 1980
				mlString = MLString.ml_string(2495, "Gen Breaker Status")

			Case 1981
				mlString = MLString.ml_string(2496, "Grounded Delta Override Enabled")
			Case 1982
				mlString = MLString.ml_string(2497, "Battle Override Enabled")
			Case 1983
				mlString = MLString.ml_string(2498, "Low Line Override Enabled")
			Case 1984
				mlString = MLString.ml_string(2499, "Single Phase AC Override Enabled")
			Case 1985
				mlString = MLString.ml_string(2500, "Single Phase Override Enabled")
			Case 1986
				mlString = MLString.ml_string(4787, "Mains Breaker Closed")
			Case 1987
				mlString = MLString.ml_string(4783, "Gen Breaker Closed")
			Case 1988
				' "Dead", "Stable" and "Failed" use 5221, 5223 and 5222.
				mlString = MLString.ml_string(5221, "Dead")
			Case 1989
				mlString = MLString.ml_string(5223, "Stable")
			Case 1990
				mlString = MLString.ml_string(5222, "Failed")
			Case 1991
				mlString = MLString.ml_string(4788, "Mains Fail Test Active")
			Case 1992
				mlString = MLString.ml_string(5215, "Mains Fail Transfer Inhibit")
			Case 1993
				mlString = MLString.ml_string(5211, "Automatic Breaker Operation Inhibit")
			Case 1994
				mlString = MLString.ml_string(5214, "Closed Transition Override")
			Case 1995
				mlString = MLString.ml_string(5212, "Forward Rotation")
			Case 1996
				' "Anticipatory" and "Phase Lock Loop" use consecutive keys 2655 and 2656.
				mlString = MLString.ml_string(2655, "Anticipatory")
			Case 1997
				mlString = MLString.ml_string(2656, "Phase Lock Loop")
			Case 1998
				mlString = MLString.ml_string(5216, "Transitions Only")
			Case 1999
				mlString = MLString.ml_string(4271, "var Control")
			Case 2000
				mlString = MLString.ml_string(4272, "PF Control")

			Case 2001
				' Cases 2001 to 2003 are fixed literals like case 796. They never reach
				' MLString.ml_string, so they come back exactly as written.
				mlString = "Marathon"
			Case 2002
				mlString = "Basler"
			Case 2003
				mlString = "J1939"

			Case 2004
				mlString = MLString.ml_string(2659, "Primary")
			Case 2005
				mlString = MLString.ml_string(2660, "Secondary")
			Case 2006
				' The ordinals at 2006 to 2010 use key = case + 442. "Primary" and "Secondary"
				' above use case + 655.
				mlString = MLString.ml_string(2448, "First")
			Case 2007
				mlString = MLString.ml_string(2449, "Second")
			Case 2008
				mlString = MLString.ml_string(2450, "Third")
			Case 2009
				mlString = MLString.ml_string(2451, "Fourth")
			Case 2010
				mlString = MLString.ml_string(2452, "Last")

			Case 2011
				' Cases 2011 to 2017 use key = case + 3268.
				mlString = MLString.ml_string(5279, "Transition To Disabled")
			Case 2012
				mlString = MLString.ml_string(5280, "Transfer Timer Active")
			Case 2013
				mlString = MLString.ml_string(5281, "Transferring To Gens")
			Case 2014
				mlString = MLString.ml_string(5282, "Power From Gens")
			Case 2015
				mlString = MLString.ml_string(5283, "Return Timer Active")
			Case 2016
				mlString = MLString.ml_string(5284, "Transferring To Mains")
			Case 2017
				mlString = MLString.ml_string(5285, "Power From Mains")
			Case 2018
				' From this case, the key offset changes to case + 3303. Keys 5286 to 5320 do not
				' occur in these lines.
				mlString = MLString.ml_string(5321, "Mains Fail Return Failed")
			Case 2019
				mlString = MLString.ml_string(5322, "Mains Fail Max Return Time")
			Case 2020
				mlString = MLString.ml_string(5323, "Max Return Time")
			Case 2021
				mlString = MLString.ml_string(5324, "Mains Fail Return Fail")
			Case 2022
				mlString = MLString.ml_string(5325, "Trim Deadband")
			Case 2023
				mlString = MLString.ml_string(5326, "Parallel To Mains Gain")
			Case 2024
				mlString = MLString.ml_string(5327, "Rest Time")
			Case 2025
				mlString = MLString.ml_string(5328, "System Total Generated kW Percent")
			Case 2026
				mlString = MLString.ml_string(5329, "System Offline kW Capacity")
			Case 2027 : mlString = MLString.ml_string(5330, "Load Share")

			Case 2028 : mlString = MLString.ml_string(5331, "kvar Demand")
			Case 2029 : mlString = MLString.ml_string(5332, "kvar Error")
			' Cases 2018 to 2053 keep key = case + 3303, so case 2040 gives 5343 for "Speed PID".
			Case 2030 : mlString = MLString.ml_string(5333, "kvar PID")
			Case 2031 : mlString = MLString.ml_string(5334, "kvar Ramp Demand")
			Case 2032 : mlString = MLString.ml_string(5335, "kvar Ramp Status")
			Case 2033 : mlString = MLString.ml_string(5336, "kW Demand")
			Case 2034 : mlString = MLString.ml_string(5337, "kW Error")
			Case 2035 : mlString = MLString.ml_string(5338, "kW PID")
			Case 2036 : mlString = MLString.ml_string(5339, "kW Ramp Demand")
			Case 2037 : mlString = MLString.ml_string(5340, "kW Ramp Status")
			Case 2038 : mlString = MLString.ml_string(5341, "Speed Bias")
			Case 2039 : mlString = MLString.ml_string(5342, "Speed Error")
			Case 2040 : mlString = MLString.ml_string(5343, "Speed PID")
			Case 2041 : mlString = MLString.ml_string(5344, "Volt Bias")
			Case 2042 : mlString = MLString.ml_string(5345, "Volt Error")

			Case 2043 : mlString = MLString.ml_string(5346, "Volt PID")
			Case 2044 : mlString = MLString.ml_string(5347, "kW Total")
			Case 2045 : mlString = MLString.ml_string(5348, "LS Input")
			Case 2046 : mlString = MLString.ml_string(5349, "Rated kW")
			Case 2047 : mlString = MLString.ml_string(5350, "System Generated kvar")
			Case 2048 : mlString = MLString.ml_string(5351, "System Generated kW")
			Case 2049 : mlString = MLString.ml_string(5352, "System Generated kW Percent")
			Case 2050 : mlString = MLString.ml_string(5353, "System Online kW Capacity")
			Case 2051 : mlString = MLString.ml_string(5354, "System Total kW Capacity")
			Case 2052 : mlString = MLString.ml_string(5355, "Regeneration Interlock")
			Case 2053 : mlString = MLString.ml_string(5356, "DPF Outlet Gas Temperature")
			' The run jumps from 5356 to 5359 here. Cases 2054 to 2070 then use key = case + 3305.
			Case 2054 : mlString = MLString.ml_string(5359, "Voltage Trim Setpoint")
			Case 2055 : mlString = MLString.ml_string(5360, "Alternate Voltage Override 1")
			Case 2056 : mlString = MLString.ml_string(5361, "Alternate Voltage Override 2")
			Case 2057 : mlString = MLString.ml_string(5362, "Alternate Voltage Override 3")
			Case 2058 : mlString = MLString.ml_string(5363, "Alternate Voltage Override 4")
			Case 2059 : mlString = MLString.ml_string(5364, "Remote Trim Bias")
			Case 2060 : mlString = MLString.ml_string(5365, "Alternate Voltage 1")
			Case 2061 : mlString = MLString.ml_string(5366, "Alternate Voltage 2")
			Case 2062 : mlString = MLString.ml_string(5367, "Alternate Voltage 3")
			Case 2063 : mlString = MLString.ml_string(5368, "Alternate Voltage 4")
			Case 2064 : mlString = MLString.ml_string(5369, "Setpoint Source")
			Case 2065 : mlString = MLString.ml_string(5370, "Trim Voltage")
			Case 2066 : mlString = MLString.ml_string(5371, "Enable When Gen Breaker Closed")
			Case 2067 : mlString = MLString.ml_string(5372, "Enable Always")
			Case 2068 : mlString = MLString.ml_string(5373, "Rated Voltage")
			Case 2069 : mlString = MLString.ml_string(5374, "Trim Voltage Setting")
			Case 2070 : mlString = MLString.ml_string(5375, "Rated Volts (Low Line Scale Factor)")
			' Another one-key jump (5377 after 5375) moves the offset to + 3306 for cases 2071 to
			' 2098.
			Case 2071 : mlString = MLString.ml_string(5377, "Cylinder Cutout Enable Override")
			Case 2072 : mlString = MLString.ml_string(5378, "DRALERIA Combined Red")
			Case 2073 : mlString = MLString.ml_string(5379, "Coil 1 High Temperature")
			Case 2074 : mlString = MLString.ml_string(5380, "Coil 2 High Temperature")
			Case 2075 : mlString = MLString.ml_string(5381, "Coil 3 High Temperature")
			Case 2076 : mlString = MLString.ml_string(5382, "High Alternator Wiring Temperature")
			Case 2077 : mlString = MLString.ml_string(5383, "High Ambient Temperature")
			Case 2078 : mlString = MLString.ml_string(5384, "High Charge Air Temp DRALERIA Alarm")
			Case 2079 : mlString = MLString.ml_string(5385, "High Charge Air Temp DRALERIA Pre-Alarm")
			Case 2080 : mlString = MLString.ml_string(5386, "High Coolant Temp DRALERIA Alarm")
			Case 2081 : mlString = MLString.ml_string(5387, "High Coolant Temp DRALERIA Pre-Alarm")
			Case 2082 : mlString = MLString.ml_string(5388, "High Day Tank Level")
			Case 2083 : mlString = MLString.ml_string(5389, "High ECU Temp")
			Case 2084 : mlString = MLString.ml_string(5390, "High Oil Temp DRALERIA Alarm")
			Case 2085 : mlString = MLString.ml_string(5391, "High Oil Temp DRALERIA Pre-Alarm")
			Case 2086 : mlString = MLString.ml_string(5392, "High Pressure In 1")
			Case 2087 : mlString = MLString.ml_string(5393, "High Pressure In 2")
			Case 2088 : mlString = MLString.ml_string(5394, "High Storage Tank Level")
			Case 2089 : mlString = MLString.ml_string(5395, "Low After Cooler Coolant Level")
			Case 2090 : mlString = MLString.ml_string(5396, "Low Coolant Level DRALERIA Pre-Alarm")
			Case 2091 : mlString = MLString.ml_string(5397, "Low Day Tank Level")
			Case 2092 : mlString = MLString.ml_string(5398, "Low Fuel Delivery Pressure DRALERIA Alarm")
			Case 2093 : mlString = MLString.ml_string(5399, "Low Fuel Delivery Pressure DRALERIA Pre-Alarm")
			Case 2094 : mlString = MLString.ml_string(5400, "Low Oil Pressure DRALERIA Alarm")
			Case 2095 : mlString = MLString.ml_string(5401, "Low Oil Pressure DRALERIA Pre-Alarm")
			Case 2096 : mlString = MLString.ml_string(5402, "Low Storage Tank Level")
			Case 2097 : mlString = MLString.ml_string(5403, "Run-Up Speed Low")
			Case 2098 : mlString = MLString.ml_string(5404, "Test Overspeed Active")
			' "Threshold 1" and "Threshold 2" (5407, 5408) are separate from "Threshold #1" and
			' "#2" at cases 1 and 2 (3553, 3554).
			Case 2099 : mlString = MLString.ml_string(5407, "Threshold 1")
			Case 2100 : mlString = MLString.ml_string(5408, "Threshold 2")
			Case 2101 : mlString = MLString.ml_string(5409, "Under Activation Delay")
			Case 2102 : mlString = MLString.ml_string(5410, "Over Activation Delay")
			' Cases 2099 to 2106 use key = case + 3308.
			Case 2103 : mlString = MLString.ml_string(5411, "Engine ECU Address")
			Case 2104 : mlString = MLString.ml_string(5412, "CAN Bus Interface")
			Case 2105 : mlString = MLString.ml_string(5413, "Coolant Temperature Source")
			Case 2106 : mlString = MLString.ml_string(5414, "Oil Pressure Source")
			' Older keys reappear here (56, then 52 at 2108), and from 2109 the run resumes at
			' 5415, which is case + 3306.
			Case 2107 : mlString = MLString.ml_string(56, "ECU Contact Control")
			Case 2108 : mlString = MLString.ml_string(52, "ECU Related Time Values")
			Case 2109 : mlString = MLString.ml_string(5415, "Generator Control Communications Configuration")
			Case 2110 : mlString = MLString.ml_string(5416, "Engine Hours Display")
			Case 2111 : mlString = MLString.ml_string(5417, "Overview Screen Type")
			Case 2112 : mlString = MLString.ml_string(5418, "Exhaust Display")
			Case 2113 : mlString = MLString.ml_string(5419, "Exhaust Status Display Screen")
			Case 2114 : mlString = MLString.ml_string(5420, "Battery Charger Display")
			Case 2115 : mlString = MLString.ml_string(5421, "Comms Enabled")
			Case 2116 : mlString = MLString.ml_string(5422, "Config Is Sens")
			Case 2117 : mlString = MLString.ml_string(5423, "Comms Failure")
			Case 2118 : mlString = MLString.ml_string(5424, "Battery Failure")
			Case 2119 : mlString = MLString.ml_string(5425, "Charger Failure")
			Case 2120 : mlString = MLString.ml_string(5426, "AC Off")
			Case 2121 : mlString = MLString.ml_string(5427, "Thermal Limit")
			Case 2122 : mlString = MLString.ml_string(5428, "High DC Volts")
			Case 2123 : mlString = MLString.ml_string(5429, "Low DC Volts")
			Case 2124 : mlString = MLString.ml_string(5430, "Low Cranking Volts")
			Case 2125 : mlString = MLString.ml_string(5431, "Invalid Settings")
			Case 2126 : mlString = MLString.ml_string(5432, "Single Unit Failure")
			Case 2127 : mlString = MLString.ml_string(5433, "Minimum Resistance")
			Case 2128 : mlString = MLString.ml_string(5434, "Maximum Resistance")
			Case 2129 : mlString = MLString.ml_string(5435, "SF Display")
			Case 2130 : mlString = MLString.ml_string(5436, "Number of Cylinders")
			Case 2131 : mlString = MLString.ml_string(5437, "CAN Bus Low Coolant Level")
			Case 2132 : mlString = MLString.ml_string(5438, "Battery Charger 1")
			Case 2133 : mlString = MLString.ml_string(5439, "Battery Charger 2")
			Case 2134 : mlString = MLString.ml_string(5440, "Clear ECU Memory")
			Case 2135 : mlString = MLString.ml_string(5441, "Escape Mode Request")
			Case 2136 : mlString = MLString.ml_string(5442, "Start Mode")
			Case 2137 : mlString = MLString.ml_string(5443, "Cummins ECU Setup")
			Case 2138 : mlString = MLString.ml_string(5444, "Yanmar ECU Setup")
			Case 2139 : mlString = MLString.ml_string(5445, "Sender Inputs")
			Case 2140 : mlString = MLString.ml_string(5446, "Battery Charger #1")
			Case 2141 : mlString = MLString.ml_string(5447, "Battery Charger #2")

			Case 2142
				' Key 3419 interrupts the 54xx run. The next case resumes at 5448, giving an
				' offset of + 3305 through 2165.
				mlString = MLString.ml_string(3419, "Temperature")

			Case 2143 : mlString = MLString.ml_string(5448, "DPF Amber Lamp")
			Case 2144 : mlString = MLString.ml_string(5449, "DPF Green Lamp")
			Case 2145 : mlString = MLString.ml_string(5450, "DPF Mode")
			Case 2146 : mlString = MLString.ml_string(5451, "Regeneration State")
			Case 2147 : mlString = MLString.ml_string(5452, "DPF Regeneration State")
			Case 2148 : mlString = MLString.ml_string(5453, "Manual Regeneration Request State")
			Case 2149 : mlString = MLString.ml_string(5454, "Manual Regeneration Status Annunciation State")
			Case 2150 : mlString = MLString.ml_string(5455, "Manual Regeneration Inhibit Pulse State")
			Case 2151 : mlString = MLString.ml_string(5456, "Regeneration Status")
			Case 2152 : mlString = MLString.ml_string(5457, "DPF Regeneration Mode Status")
			Case 2153 : mlString = MLString.ml_string(5458, "DPF Regeneration Request Flag")
			Case 2154 : mlString = MLString.ml_string(5459, "DPF Regeneration Progress")
			Case 2155 : mlString = MLString.ml_string(5460, "DPF Ash Cleaning Request")
			Case 2156 : mlString = MLString.ml_string(5461, "Regeneration Pre-Alarms")
			Case 2157 : mlString = MLString.ml_string(5462, "EGR Status")
			Case 2158 : mlString = MLString.ml_string(5463, "Time Remaining at Present Inducement Level")
			Case 2159 : mlString = MLString.ml_string(5464, "Pending Inducement Severity")
			Case 2160 : mlString = MLString.ml_string(5465, "Inducement Lamp State")
			Case 2161 : mlString = MLString.ml_string(5466, "Operator Inducement Severity")
			Case 2162 : mlString = MLString.ml_string(5467, "EGR Pre-Alarms")

			' A whole sentence can be an entry. It is returned like any label, with no wrapping or
			' punctuation change.
			Case 2163 : mlString = MLString.ml_string(5468, "Serial communication may require a null modem cable.")
			Case 2164 : mlString = MLString.ml_string(5469, "Rear Port Function")
			Case 2165 : mlString = MLString.ml_string(5470, "Modbus Auto Save")
			' Arming delays here use older keys 1964 and 1883, and activation delays use 5471 and
			' 5472. The offset of the new keys therefore shrinks by one at each interleaved old
			' key.
			Case 2166 : mlString = MLString.ml_string(1964, "High Coolant Temp Arming Delay")
			Case 2167 : mlString = MLString.ml_string(5471, "High Coolant Temp Activation Delay")
			Case 2168 : mlString = MLString.ml_string(1883, "Low Oil Pressure Arming Delay")
			Case 2169 : mlString = MLString.ml_string(5472, "Low Oil Pressure Activation Delay")
			Case 2170 : mlString = MLString.ml_string(1876, "Low Fuel Level Activation Delay")
			' Cases 2171 to 2198 use key = case + 3302, covering the analog input timers, remote
			' outputs, RTD timers and protection labels. Case 2190 gives 5492.
			Case 2171 : mlString = MLString.ml_string(5473, "Analog Input Timer 1")
			Case 2172 : mlString = MLString.ml_string(5474, "Analog Input Timer 2")
			Case 2173 : mlString = MLString.ml_string(5475, "Analog Input Timer 3")
			Case 2174 : mlString = MLString.ml_string(5476, "Analog Input Timer 4")
			Case 2175 : mlString = MLString.ml_string(5477, "Analog Input Timer 5")
			Case 2176 : mlString = MLString.ml_string(5478, "Analog Input Timer 6")
			Case 2177 : mlString = MLString.ml_string(5479, "Analog Input Timer 7")
			Case 2178 : mlString = MLString.ml_string(5480, "Analog Input Timer 8")

			' These labels are the fourth set of analog output names, alongside 1062 to 1065, 1403
			' to 1406, and the "Out Of Range" entries at 501 to 504.
			Case 2179 : mlString = MLString.ml_string(5481, "Remote Analog Output 1")
			Case 2180 : mlString = MLString.ml_string(5482, "Remote Analog Output 2")
			Case 2181 : mlString = MLString.ml_string(5483, "Remote Analog Output 3")
			Case 2182 : mlString = MLString.ml_string(5484, "Remote Analog Output 4")
			Case 2183 : mlString = MLString.ml_string(5485, "Remote RTD Input Timer 1")
			Case 2184 : mlString = MLString.ml_string(5486, "Remote RTD Input Timer 2")
			Case 2185 : mlString = MLString.ml_string(5487, "Remote RTD Input Timer 3")
			Case 2186 : mlString = MLString.ml_string(5488, "Remote RTD Input Timer 4")
			Case 2187 : mlString = MLString.ml_string(5489, "Remote RTD Input Timer 5")
			Case 2188 : mlString = MLString.ml_string(5490, "Remote RTD Input Timer 6")
			Case 2189 : mlString = MLString.ml_string(5491, "Remote RTD Input Timer 7")
			Case 2190 : mlString = MLString.ml_string(5492, "Remote RTD Input Timer 8")
			' Protection n here is case 2190 + n with key 5492 + n. The "#n" set at 1408 to 1415
			' is separate.
			Case 2191 : mlString = MLString.ml_string(5493, "Configurable Protection 1")
			Case 2192 : mlString = MLString.ml_string(5494, "Configurable Protection 2")
			Case 2193 : mlString = MLString.ml_string(5495, "Configurable Protection 3")
			Case 2194 : mlString = MLString.ml_string(5496, "Configurable Protection 4")
			Case 2195 : mlString = MLString.ml_string(5497, "Configurable Protection 5")
			Case 2196 : mlString = MLString.ml_string(5498, "Configurable Protection 6")
			Case 2197 : mlString = MLString.ml_string(5499, "Configurable Protection 7")
			Case 2198 : mlString = MLString.ml_string(5500, "Configurable Protection 8")

			' Cases 2199 to 2205 use key = case + 3302. The next line breaks that run with key
			' 2701.
			Case 2199 : mlString = MLString.ml_string(5501, "Resting")
			Case 2200 : mlString = MLString.ml_string(5502, "Cooling")
			Case 2201 : mlString = MLString.ml_string(5503, "Session Length")
			Case 2202 : mlString = MLString.ml_string(5504, "Session Elapsed Time")
			Case 2203 : mlString = MLString.ml_string(5505, "Time to Next Start")

			Case 2204 : mlString = MLString.ml_string(5506, "Underfrequency (81U)")
			Case 2205 : mlString = MLString.ml_string(5507, "Overfrequency (81O)")
			Case 2206 : mlString = MLString.ml_string(2701, "Reverse Power (32)")

			' Old keys 1885, 1863 and 1950 interleave here. From 2210 the new keys restart at
			' 5508, which is case + 3298.
			Case 2207 : mlString = MLString.ml_string(1885, "Weak Battery Voltage Activation Delay")
			Case 2208 : mlString = MLString.ml_string(1863, "Low Battery Voltage Activation Delay")

			Case 2209 : mlString = MLString.ml_string(1950, "High Fuel Level Activation Delay")
			Case 2210 : mlString = MLString.ml_string(5508, "AVR Bias Output Limit Activation Delay")
			Case 2211 : mlString = MLString.ml_string(5509, "GOV Bias Output Limit Activation Delay")
			Case 2212 : mlString = MLString.ml_string(2024, "Battery Charger Fail Activation Delay")
			Case 2213 : mlString = MLString.ml_string(1951, "Low Coolant Level Activation Delay")
			Case 2214 : mlString = MLString.ml_string(1941, "Fuel Leak Detect Activation Delay")
			Case 2215 : mlString = MLString.ml_string(5510, "Coolant Temp Activation Delay")
			Case 2216 : mlString = MLString.ml_string(5511, "Oil Pressure Activation Delay")
			Case 2217 : mlString = MLString.ml_string(5512, "Fuel Level Activation Delay")
			Case 2218 : mlString = MLString.ml_string(5513, "Voltage Sense Activation Delay")
			Case 2219 : mlString = MLString.ml_string(5514, "Speed Activation Delay")
			Case 2220 : mlString = MLString.ml_string(5515, "Sync Fail Delay")
			' "THRM CPL" (5516, 5517) is one more naming of the two thermocouple inputs, alongside
			' 1060 and 1061 and 1400 and 1401.
			Case 2221 : mlString = MLString.ml_string(5516, "THRM CPL 1")
			Case 2222 : mlString = MLString.ml_string(5517, "THRM CPL 2")
			Case 2223 : mlString = MLString.ml_string(5518, "Block")
			Case 2224 : mlString = MLString.ml_string(5519, "Over Block")
			Case 2225 : mlString = MLString.ml_string(5520, "Under Block")
			Case 2226 : mlString = MLString.ml_string(5521, "Analog Load Share Override")
			Case 2227 : mlString = MLString.ml_string(5522, "ECU Connect Override")
			Case 2228 : mlString = MLString.ml_string(5523, "Rapid Start Override")
			Case 2229 : mlString = MLString.ml_string(5524, "Voltage Droop Override")
			Case 2230 : mlString = MLString.ml_string(5525, "Auto Logic 0")
			Case 2231 : mlString = MLString.ml_string(5526, "Active DTCs Present")
			' The short forms at 2232, 2233 and 2236 (keys 5527, 5528, 5531) sit beside the longer
			' "Failure" forms at 2117, 2119 and 2126 (keys 5423, 5425, 5432).
			Case 2232 : mlString = MLString.ml_string(5527, "Comms Fail")
			Case 2233 : mlString = MLString.ml_string(5528, "Charger Fail")
			Case 2234 : mlString = MLString.ml_string(5529, "High Output Volts")
			Case 2235 : mlString = MLString.ml_string(5530, "Low Output Volts")
			Case 2236 : mlString = MLString.ml_string(5531, "Single Unit Fail")
			Case 2237 : mlString = MLString.ml_string(5532, "ECU Amber Lamp")
			Case 2238 : mlString = MLString.ml_string(5533, "ECU Red Lamp")

			' "Engine Running For 15 Minutes" (5534) is separate from the longer wording at 2358
			' (5653).
			Case 2239 : mlString = MLString.ml_string(5534, "Engine Running For 15 Minutes")
			Case 2240 : mlString = MLString.ml_string(5535, "DPF Manual Regen Request")
			Case 2241 : mlString = MLString.ml_string(5536, "DPF Regen Inhibit Request")
			Case 2242 : mlString = MLString.ml_string(5537, "Regen Completed")
			Case 2243 : mlString = MLString.ml_string(5538, "Regen Confirmation Requested")
			Case 2244 : mlString = MLString.ml_string(5539, "Regen Interlock From ECU")
			Case 2245 : mlString = MLString.ml_string(5540, "Regen Not Completed")
			' Similar inducement wording appears at 681 (5108), here (5541) and at 2387 (5683),
			' each under its own ID.
			Case 2246 : mlString = MLString.ml_string(5541, "Def Severe Inducement")
			Case 2247 : mlString = MLString.ml_string(5542, "Exhaust System Error")
			Case 2248 : mlString = MLString.ml_string(5543, "Isuzu Def Low Refill Def")
			Case 2249 : mlString = MLString.ml_string(5544, "Fail")
			' The "Cannot Regen" texts at 2250 to 2252 have longer variants at 2350 and 2351, and
			' "No Regeneration" forms at 2380 to 2382.
			Case 2250 : mlString = MLString.ml_string(5545, "Cannot Regen - Interlock Fail")
			Case 2251 : mlString = MLString.ml_string(5546, "Cannot Regen - Low Coolant Temp")
			Case 2252 : mlString = MLString.ml_string(5547, "Cannot Regen - Not 50 Hours Since Last Regen")
			Case 2253 : mlString = MLString.ml_string(5548, "DEF Consumption Incorrect")
			Case 2254 : mlString = MLString.ml_string(5549, "DEF Quality Poor")
			Case 2255 : mlString = MLString.ml_string(5550, "DEF Tampering")
			Case 2256 : mlString = MLString.ml_string(5551, "DTC Low Coolant Level")
			Case 2257 : mlString = MLString.ml_string(5552, "EGR Inducement Warning")
			Case 2258 : mlString = MLString.ml_string(5553, "EGR Inducement Level Low")
			Case 2259 : mlString = MLString.ml_string(5554, "EGR Inducement Severe")
			Case 2260 : mlString = MLString.ml_string(5555, "Escape Mode")
			Case 2261 : mlString = MLString.ml_string(5556, "Isuzu Forced Purge Request")
			Case 2262 : mlString = MLString.ml_string(5557, "Isuzu Scr Forced Purge")
			Case 2263 : mlString = MLString.ml_string(5558, "Isuzu Scr Purge")
			Case 2264 : mlString = MLString.ml_string(5559, "Isuzu Service Tool Forced Purge Request")
			Case 2265 : mlString = MLString.ml_string(5560, "Regenerate Active")
			Case 2266 : mlString = MLString.ml_string(5561, "Service Tool Forced Regenerate")
			Case 2267 : mlString = MLString.ml_string(5562, "Switch Forced Regenerate")
			Case 2268 : mlString = MLString.ml_string(5563, "Torque Limit")
			Case 2269 : mlString = MLString.ml_string(5564, "Torque Limit Severe")
			' These pre-alarm labels (5565 to 5573) are separate from the numbered-device
			' pre-alarms at 711 to 724, which use keys 4728 to 4741.
			Case 2270 : mlString = MLString.ml_string(5565, "27-1 Undervoltage Pre-Alarm")
			Case 2271 : mlString = MLString.ml_string(5566, "27-2 Undervoltage Pre-Alarm")
			Case 2272 : mlString = MLString.ml_string(5567, "59-1 Overvoltage Pre-Alarm")
			Case 2273 : mlString = MLString.ml_string(5568, "59-2 Overvoltage Pre-Alarm")
			Case 2274 : mlString = MLString.ml_string(5569, "51-1 Overcurrent Pre-Alarm")
			Case 2275 : mlString = MLString.ml_string(5570, "51-2 Overcurrent Pre-Alarm")
			Case 2276 : mlString = MLString.ml_string(5571, "51-3 Overcurrent Pre-Alarm")
			Case 2277 : mlString = MLString.ml_string(5572, "81 Overfrequency Pre-Alarm")
			Case 2278 : mlString = MLString.ml_string(5573, "81 Underfrequency Pre-Alarm")
			Case 2279 : mlString = MLString.ml_string(5574, "Auto Logic Zero Fixed Bit")
			Case 2280 : mlString = MLString.ml_string(5575, "Battery Charger")
			' Cases 2281 to 2299 are timer headings with key = case + 3295. Case 2290, the bare
			' "Timers", gives 5585.
			Case 2281 : mlString = MLString.ml_string(5576, "Contact Inputs Timers")
			Case 2282 : mlString = MLString.ml_string(5577, "Remote Contact Inputs Timers")
			Case 2283 : mlString = MLString.ml_string(5578, "Remote Analog Inputs Timers")
			Case 2284 : mlString = MLString.ml_string(5579, "Remote RTD Inputs Timers")
			Case 2285 : mlString = MLString.ml_string(5580, "Remote Thermocouple Inputs Timers")
			Case 2286 : mlString = MLString.ml_string(5581, "Configurable Elements Timers")
			Case 2287 : mlString = MLString.ml_string(5582, "Remote Analog Outputs Timers")
			Case 2288 : mlString = MLString.ml_string(5583, "Configurable Protection Status")
			Case 2289 : mlString = MLString.ml_string(5584, "Configurable Protection Timers")
			Case 2290 : mlString = MLString.ml_string(5585, "Timers")
			Case 2291 : mlString = MLString.ml_string(5586, "Generator Protection Timers")
			Case 2292 : mlString = MLString.ml_string(5587, "Pre-Alarm Timers")
			Case 2293 : mlString = MLString.ml_string(5588, "Alarm Timers")
			Case 2294 : mlString = MLString.ml_string(5589, "Sender Fail Timers")
			Case 2295 : mlString = MLString.ml_string(5590, "Cranking Timers")
			Case 2296 : mlString = MLString.ml_string(5591, "Automatic Restart Timers")
			Case 2297 : mlString = MLString.ml_string(5592, "Programmable Functions Timers")
			Case 2298 : mlString = MLString.ml_string(5593, "Synchronizer Timers")
			Case 2299 : mlString = MLString.ml_string(5594, "Exercise Timers")
			Case 2300 : mlString = MLString.ml_string(5595, "Yanmar Status")
			Case 2301 : mlString = MLString.ml_string(5596, "Isuzu Status")
			' Cases 2302 to 2311 use key = case + 3295, in alphabetical order of the condition
			' name.
			Case 2302 : mlString = MLString.ml_string(5597, "AC Off Pre-Alarm Enable")
			Case 2303 : mlString = MLString.ml_string(5598, "Battery Failure Pre-Alarm Enable")
			Case 2304 : mlString = MLString.ml_string(5599, "Charger Failure Pre-Alarm Enable")
			Case 2305 : mlString = MLString.ml_string(5600, "Comms Failure Pre-Alarm Enable")
			Case 2306 : mlString = MLString.ml_string(5601, "High DC Voltage Pre-Alarm Enable")
			Case 2307 : mlString = MLString.ml_string(5602, "Invalid Settings Pre-Alarm Enable")
			Case 2308 : mlString = MLString.ml_string(5603, "Low Cranking Voltage Pre-Alarm Enable")
			Case 2309 : mlString = MLString.ml_string(5604, "Low DC Voltage Pre-Alarm Enable")
			Case 2310 : mlString = MLString.ml_string(5605, "Single Unit Failure Pre-Alarm Enable")
			Case 2311 : mlString = MLString.ml_string(5606, "Thermal Limit Pre-Alarm Enable")
			' "Memory Clear Request" (5607) differs from "Clear ECU Memory" at 2134 (5440).
			Case 2312 : mlString = MLString.ml_string(5607, "Memory Clear Request")
			Case 2313 : mlString = MLString.ml_string(5608, "Cool Down Configuration")
			' The font module labels (5609, 5610) parallel the language module labels at 964 and
			' 965 (2055, 2056).
			Case 2314 : mlString = MLString.ml_string(5609, "Font Module Version")
			Case 2315 : mlString = MLString.ml_string(5610, "Font Module Part Number")
			Case 2316 : mlString = MLString.ml_string(5611, "Coolant Temperature Sender Resistance")
			Case 2317 : mlString = MLString.ml_string(5612, "Fuel Level Sender Resistance")
			Case 2318 : mlString = MLString.ml_string(5613, "Oil Pressure Sender Resistance")
			' "Week Of Month" (5614), "Weekday of Month" at 2343 (5638) and "Occurrence of Day" at
			' 918 (2093) are three separate entries.
			Case 2319 : mlString = MLString.ml_string(5614, "Week Of Month")
			Case 2320 : mlString = MLString.ml_string(5615, "AC Power Line State")
			Case 2321 : mlString = MLString.ml_string(5616, "Battery 1 Temperature")
			Case 2322 : mlString = MLString.ml_string(5617, "Battery 2 Temperature")
			Case 2323 : mlString = MLString.ml_string(5618, "Crankcase Pressure")
			Case 2324 : mlString = MLString.ml_string(5619, "Fuel Filter Differential Pressure")
			Case 2325 : mlString = MLString.ml_string(5620, "Oil Filter Differential Pressure")
			Case 2326 : mlString = MLString.ml_string(5621, "RPM Checksum")
			Case 2327 : mlString = MLString.ml_string(5622, "Remember Speed Adjustments")
			Case 2328 : mlString = MLString.ml_string(5623, "Battery Charger Setup")
			Case 2329 : mlString = MLString.ml_string(5624, "Battery Charger Pre-Alarms")
			Case 2330 : mlString = MLString.ml_string(5625, "Sens Battery Charger Pre-Alarms")
			' "RS232 Setup" (5626) is separate from "RS485 Setup" at 1375 (2680).
			Case 2331 : mlString = MLString.ml_string(5626, "RS232 Setup")
			Case 2332 : mlString = MLString.ml_string(5627, "Only When Loaded")
			Case 2333 : mlString = MLString.ml_string(5628, "Battery Charger 1 Voltage")
			Case 2334 : mlString = MLString.ml_string(5629, "Battery Charger 1 Current")
			Case 2335 : mlString = MLString.ml_string(5630, "Battery Charger 2 Voltage")
			Case 2336 : mlString = MLString.ml_string(5631, "Battery Charger 2 Current")
			Case 2337 : mlString = MLString.ml_string(5632, "Sens")
			Case 2338 : mlString = MLString.ml_string(5633, "Proprietary")
			Case 2339 : mlString = MLString.ml_string(5634, "From ECU")
			Case 2340 : mlString = MLString.ml_string(5635, "From DGC Input")
			Case 2341 : mlString = MLString.ml_string(5636, "Normal")
			Case 2342 : mlString = MLString.ml_string(5637, "Rapid")
			Case 2343 : mlString = MLString.ml_string(5638, "Weekday of Month")
			Case 2344 : mlString = MLString.ml_string(5639, "Inverted")
			Case 2345 : mlString = MLString.ml_string(5640, "All Screens")
			Case 2346 : mlString = MLString.ml_string(5641, "Overview Screen")
			' "Text" and "Symbolic" use consecutive keys 5642 and 5643.
			Case 2347 : mlString = MLString.ml_string(5642, "Text")
			Case 2348 : mlString = MLString.ml_string(5643, "Symbolic")
			Case 2349 : mlString = MLString.ml_string(5644, "Confirm Regeneration")
			Case 2350 : mlString = MLString.ml_string(5645, "Cannot Regen - Low Coolant Temperature")
			Case 2351 : mlString = MLString.ml_string(5646, "Cannot Regen - Less Than 50 Hours Since Last Regen")
			' "Modem" and "Serial" (5647, 5648) are bare option words, unrelated to the modem
			' setup headings earlier.
			Case 2352 : mlString = MLString.ml_string(5647, "Modem")
			Case 2353 : mlString = MLString.ml_string(5648, "Serial")
			Case 2354 : mlString = MLString.ml_string(5649, "RPM Request")
			Case 2355 : mlString = MLString.ml_string(5650, "Governor Bias Request")
			Case 2356 : mlString = MLString.ml_string(5651, "DPF Manual Regen Reqeust")
			Case 2357 : mlString = MLString.ml_string(5652, "Regen Interlock Status from ECU")
			Case 2358 : mlString = MLString.ml_string(5653, "Engine Has Been Running 15 Minutes or More")
			Case 2359 : mlString = MLString.ml_string(5654, "Unknown Regen State")
			' "Passive" and "Assist" start the regeneration state run, which continues to 2382
			' with key = case + 3295.
			Case 2360 : mlString = MLString.ml_string(5655, "Passive")
			Case 2361 : mlString = MLString.ml_string(5656, "Assist")
			Case 2362 : mlString = MLString.ml_string(5657, "Reset Standby Due To Inhibit Switch")
			Case 2363 : mlString = MLString.ml_string(5658, "Reset Standby Due To Low DPF Temperature")
			Case 2364 : mlString = MLString.ml_string(5659, "Stationary By Request Standby")
			Case 2365 : mlString = MLString.ml_string(5660, "Stationary By Request")
			Case 2366 : mlString = MLString.ml_string(5661, "Stationary By EM Standby")
			Case 2367 : mlString = MLString.ml_string(5662, "Stationary By EM")
			Case 2368 : mlString = MLString.ml_string(5663, "Recovery Standby")
			Case 2369 : mlString = MLString.ml_string(5664, "Recovery")
			Case 2370 : mlString = MLString.ml_string(5665, "Inhibit Pulse Asserted")
			Case 2371 : mlString = MLString.ml_string(5666, "Inhibit Pulse Complete")
			' Cases 2372 to 2376 keep the + 3295 offset, so "Request Timed Out" is key 5671.
			Case 2372 : mlString = MLString.ml_string(5667, "Request Pending")
			Case 2373 : mlString = MLString.ml_string(5668, "Awaiting Confirmation")
			Case 2374 : mlString = MLString.ml_string(5669, "Waiting for Stationary Regeneration")
			Case 2375 : mlString = MLString.ml_string(5670, "Aborting Request")
			Case 2376 : mlString = MLString.ml_string(5671, "Request Timed Out")
			' "Regeneration In Progress" and the two completion states here are separate from the
			' shorter "Regen Completed" and "Regen Not Completed" at 2242 and 2245 (5537, 5540).
			Case 2377 : mlString = MLString.ml_string(5672, "Regeneration In Progress")
			Case 2378 : mlString = MLString.ml_string(5673, "Regeneration Not Completed")
			Case 2379 : mlString = MLString.ml_string(5674, "Regeneration Completed")
			Case 2380 : mlString = MLString.ml_string(5675, "No Regeneration Due To Low Temperature")
			Case 2381 : mlString = MLString.ml_string(5676, "No Regeneration Due To Interlock Failure")
			Case 2382 : mlString = MLString.ml_string(5677, "No Regeneration Less Than 50 Hours Since Last Regeneration")

			' The format hint is only text inside the label. This method formats no time value,
			' and the plain "Session Length" at 2201 (5503) carries no hint.
			Case 2383 : mlString = MLString.ml_string(5679, "Session Length (hh:mm:ss)")
			Case 2384 : mlString = MLString.ml_string(5680, "Session Elapsed Time (hh:mm:ss)")

			' This label and the plain "Time to Next Start" at 2203 (5505) are separate entries,
			' and only this one shows the day field in its hint.
			Case 2385 : mlString = MLString.ml_string(5681, "Time to Next Start (dd.hh:mm:ss)")
			' "Low DPF Temp Add Load" (5682) and "Low DPF Temperature Add Load" at 2393 (5689) are
			' separate entries with different wording.
			Case 2386 : mlString = MLString.ml_string(5682, "Low DPF Temp Add Load")
			Case 2387 : mlString = MLString.ml_string(5683, "DEF Sever Inducement")
			Case 2388 : mlString = MLString.ml_string(5684, "Isuzu SCR Purge")
			Case 2389 : mlString = MLString.ml_string(5685, "Isuzu SCR Forced Purge")
			Case 2390 : mlString = MLString.ml_string(5686, "Isuzu Service Tool Forced Purge")
			' These refill pre-alarm and alarm labels (5687, 5688) are separate from the refill
			' label at 2248 (5543).
			Case 2391 : mlString = MLString.ml_string(5687, "Isuzu DEF Low Refill DEF Pre-Alarm")
			Case 2392 : mlString = MLString.ml_string(5688, "Isuzu DEF Low Refill DEF Alarm")
			Case 2393 : mlString = MLString.ml_string(5689, "Low DPF Temperature Add Load")

			' Key 5691 follows 5689 at the previous case, so the offset here is case + 3297.
			Case 2394 : mlString = MLString.ml_string(5691, "Regeneration Completion Progress")
			' The inlet and outlet temperature labels (5692, 5693) are separate from "DPF Outlet
			' Gas Temperature" at 2053 (5356).
			Case 2395 : mlString = MLString.ml_string(5692, "DOC Inlet Temperature")
			Case 2396 : mlString = MLString.ml_string(5693, "DOC Outlet Temperature")
			Case 2397 : mlString = MLString.ml_string(5694, "Heating For Exhaust Regen")
			Case 2398 : mlString = MLString.ml_string(5695, "Heating for Regeneration")
			Case 2399 : mlString = MLString.ml_string(5696, "Reset Standby")
			' The ash and soot percentage labels (5697, 5698) differ from the ash request at 2155
			' and the soot pre-alarms at 1726 to 1728.
			Case 2400 : mlString = MLString.ml_string(5697, "DPF Ash Level Percentage")
			Case 2401 : mlString = MLString.ml_string(5698, "DPF Soot Level Percentage")

			Case 2402 : mlString = MLString.ml_string(5699, "Exhaust Manifold Pressure")
			' Case 2403 is the highest ID, with key 5700. A new entry should become case 2404 and
			' go directly above Case Else, so that no existing ID moves.
			Case 2403 : mlString = MLString.ml_string(5700, "Intake Manifold Pressure")
			' Catches every other Integer, including negatives and anything above 2403. For
			' example, GetMLString(-1) and GetMLString(2404) both return "**ERROR**". No
			' MLString.ml_string call and no exception happen on this path, so callers can detect
			' an unknown ID only by comparing against this marker.
			Case Else
                ' The marker is a fixed literal that is not looked up through MLString.ml_string,
                ' so it is the same string on every call.
                mlString = "**ERROR**"
        End Select

        ' This is the only exit point. Each branch above only assigns, so nothing runs between the
        ' chosen assignment and this return.
        Return mlString

    End Function

#End Region

End Class
