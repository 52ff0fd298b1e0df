' Builds shared lookup tables that map each contact point, identified by its position, to the
' integer the application's binary-point collection returns for that point's name. Initialize runs
' the local-contact pass first and the CEM pass second. Each pass empties its own lists and then
' refills them in contact-number order, so index n holds contact n+1. Other code reads the Friend
' Shared lists directly, so they hold entries only after Initialize has been called with a live
' application. A lookup failure is logged and ends only the pass it occurred in, leaving the list
' being filled short and any later lists in that pass empty.
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' All members are Shared, so there is one set of tables for the whole application domain rather
''' than one per instance, and every reader sees the same lists that the most recent Initialize call
''' built.
''' </summary>
Public Class AppCommonBinaryPoints
    ''' <summary>
    ''' The logger is written to only from the two Catch blocks. A failed name lookup is therefore
    ''' recorded here instead of reaching the caller of Initialize.
    ''' </summary>
    Private Shared ReadOnly _log As TracerX.Logger = TracerX.Logger.GetLogger("DGC-2020HD:AppCommonBinaryPoints")
    Friend Const SINGLE_PHASE_OVERRIDE_INPUT_GLBL As Integer = 32

    ''' <summary>
    ''' Holds sixteen entries after a successful local pass. InputBits(0) holds the point for
    ''' CONTACTINPUT1_STATE and InputBits(15) the point for CONTACTINPUT16_STATE, so readers index
    ''' by contact number minus one.
    ''' </summary>
    Friend Shared InputBits As New List(Of Integer)
    ''' <summary>
    ''' Parallel to InputBits: it has the same length and the same position for each contact, but
    ''' holds the _ALARM point. InputAlarmBits(i) and InputBits(i) therefore refer to the same
    ''' contact number.
    ''' </summary>
    Friend Shared InputAlarmBits As New List(Of Integer)
    ''' <summary>
    ''' A third parallel list holding the _PREALARM points for contacts 1 to 16, aligned index for
    ''' index with InputBits and InputAlarmBits.
    ''' </summary>
    Friend Shared InputPreAlarmBits As New List(Of Integer)
    ''' <summary>
    ''' Holds twelve entries, CONTACTOUTPUTS_OUTPUT1 through OUTPUT12. An index from 12 to 15 is
    ''' valid for the input lists but out of range here.
    ''' </summary>
    Friend Shared OutputBits As New List(Of Integer)
    ''' <summary>
    ''' Each of the four CEMnInputBits lists holds ten entries, CEMn_INPUT_1 through CEMn_INPUT_10,
    ''' at indices 0 to 9.
    ''' </summary>
    Friend Shared CEM1InputBits As New List(Of Integer)
    Friend Shared CEM2InputBits As New List(Of Integer)
    Friend Shared CEM3InputBits As New List(Of Integer)
    Friend Shared CEM4InputBits As New List(Of Integer)
    ''' <summary>
    ''' Each of the four CEMnOutputBits lists holds twenty-four entries, so valid indices run from 0
    ''' to 23. The output count differs from the input count of ten, so the two cannot share loop
    ''' bounds.
    ''' </summary>
    Friend Shared CEM1OutputBits As New List(Of Integer)
    Friend Shared CEM2OutputBits As New List(Of Integer)
    Friend Shared CEM3OutputBits As New List(Of Integer)
    Friend Shared CEM4OutputBits As New List(Of Integer)
    ''' <summary>
    ''' Each of the four CEMnInputAlarmBits lists holds ten entries, aligned index for index with
    ''' the matching CEMnInputBits list.
    ''' </summary>
    Friend Shared CEM1InputAlarmBits As New List(Of Integer)
    Friend Shared CEM2InputAlarmBits As New List(Of Integer)
    Friend Shared CEM3InputAlarmBits As New List(Of Integer)
    Friend Shared CEM4InputAlarmBits As New List(Of Integer)
    ''' <summary>
    ''' Each of the four CEMnInputPreAlarmBits lists holds ten entries and follows the same
    ''' alignment as the alarm and input lists for the same CEM number.
    ''' </summary>
    Friend Shared CEM1InputPreAlarmBits As New List(Of Integer)
    Friend Shared CEM2InputPreAlarmBits As New List(Of Integer)
    Friend Shared CEM3InputPreAlarmBits As New List(Of Integer)
    Friend Shared CEM4InputPreAlarmBits As New List(Of Integer)
    ''' <summary>
    ''' Holds sixty-four entries after a successful pass. They are built from four name groups of
    ''' sixteen, and the numbering runs on across the groups, so the index is always the input
    ''' number minus one.
    ''' </summary>
    Friend Shared LCRBits As New List(Of Integer)

    ''' <summary>
    ''' Calling Initialize again rebuilds every list from scratch, because each pass clears its
    ''' lists before adding. Repeated calls therefore do not pile up duplicate entries.
    ''' </summary>
    Friend Shared Sub Initialize(ByVal app As MainLibrary.IApplication)
        ' The two passes write to separate lists and neither reads the other's results. Their
        ' order only decides which set is rebuilt first. Because the local pass catches its own
        ' exceptions, the CEM pass still runs when the local pass fails.
        InitLocalContacts(app)
        InitRemoteContacts(app)
    End Sub

    ''' <summary>
    ''' Fills the five lists for the local contacts: 16 input states, 16 alarms, 16 prealarms, 12
    ''' outputs and 64 LCR inputs. That is 124 name lookups in total, all run in one Try so that the
    ''' first failure stops the rest.
    ''' </summary>
    Private Shared Sub InitLocalContacts(ByVal app As MainLibrary.IApplication)
        Try
            ' All five lists are cleared before the first lookup. If app, Dac or any name lookup
            ' then fails, no entries from a previous call survive, and lists the pass never
            ' reached stay empty.
            InputBits.Clear()
            InputAlarmBits.Clear()
            InputPreAlarmBits.Clear()
            OutputBits.Clear()
            LCRBits.Clear()
            ' The With target is evaluated once, so every .GetBPI call below goes to the same
            ' collection object. If app or app.Dac is Nothing, the exception is raised here and
            ' caught below, and all five freshly cleared lists stay empty.
            With app.Dac.BinaryPoints
                ' The Adds are positional: the order of these lines sets the index of each
                ' contact, so inserting or reordering a line shifts every later index. For
                ' example, CONTACTINPUT3_STATE is the third Add and lands at InputBits(2).
                InputBits.Add(.GetBPI("CONTACTINPUT1_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT2_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT3_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT4_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT5_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT6_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT7_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT8_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT9_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT10_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT11_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT12_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT13_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT14_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT15_STATE"))
                InputBits.Add(.GetBPI("CONTACTINPUT16_STATE"))
                ' Alarm names follow the same 1 to 16 sequence as the state names above, which
                ' keeps InputAlarmBits index-aligned with InputBits. Adding another contact means
                ' adding a line to all three input lists.
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT1_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT2_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT3_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT4_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT5_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT6_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT7_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT8_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT9_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT10_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT11_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT12_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT13_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT14_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT15_ALARM"))
                InputAlarmBits.Add(.GetBPI("CONTACTINPUT16_ALARM"))
                ' The prealarm block repeats the 1 to 16 sequence, so InputPreAlarmBits(i) matches
                ' InputBits(i). For example, index 9 holds CONTACTINPUT10_PREALARM.
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT1_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT2_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT3_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT4_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT5_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT6_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT7_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT8_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT9_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT10_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT11_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT12_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT13_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT14_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT15_PREALARM"))
                InputPreAlarmBits.Add(.GetBPI("CONTACTINPUT16_PREALARM"))
                ' Output names use the CONTACTOUTPUTS_OUTPUT prefix with no underscore before the
                ' number, and the sequence stops at 12. OutputBits(11) is the last entry.
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT1"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT2"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT3"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT4"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT5"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT6"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT7"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT8"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT9"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT10"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT11"))
                OutputBits.Add(.GetBPI("CONTACTOUTPUTS_OUTPUT12"))

                ' The first group uses LCRINPUTS_INPUT_n, with an underscore before the number.
                ' Groups two to four below use LCRINPUTSk_INPUTn without it. Each string must
                ' match the collection's key exactly as written.
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_1"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_2"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_3"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_4"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_5"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_6"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_7"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_8"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_9"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_10"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_11"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_12"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_13"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_14"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_15"))
                LCRBits.Add(.GetBPI("LCRINPUTS_INPUT_16"))
                ' The second group starts at 17 and keeps counting, so LCRBits(16) holds
                ' LCRINPUTS2_INPUT17 and LCRBits(20) holds LCRINPUTS2_INPUT21.
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT17"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT18"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT19"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT20"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT21"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT22"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT23"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT24"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT25"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT26"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT27"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT28"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT29"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT30"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT31"))
                LCRBits.Add(.GetBPI("LCRINPUTS2_INPUT32"))
                ' The third group holds inputs 33 to 48 at indices 32 to 47. For example,
                ' LCRBits(40) holds LCRINPUTS3_INPUT41.
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT33"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT34"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT35"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT36"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT37"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT38"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT39"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT40"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT41"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT42"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT43"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT44"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT45"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT46"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT47"))
                LCRBits.Add(.GetBPI("LCRINPUTS3_INPUT48"))
                ' The fourth group holds inputs 49 to 64 at indices 48 to 63. LCRINPUTS4_INPUT64
                ' is the final Add and ends up at LCRBits(63).
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT49"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT50"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT51"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT52"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT53"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT54"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT55"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT56"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT57"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT58"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT59"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT60"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT61"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT62"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT63"))
                LCRBits.Add(.GetBPI("LCRINPUTS4_INPUT64"))
            End With
        Catch ex As Exception
            ' The exception is logged and swallowed, and Initialize carries on with the CEM pass.
            ' The caller gets no signal, so a list with fewer entries than listed above is the
            ' only sign of failure, and readers should check Count before indexing.
            _log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills sixteen lists, four for each of CEM1 to CEM4: 10 inputs, 24 outputs, 10 alarms and 10
    ''' prealarms. That is 54 lookups per CEM number and 216 in total, all inside one Try.
    ''' </summary>
    Private Shared Sub InitRemoteContacts(ByVal app As MainLibrary.IApplication)
        Try
            ' All sixteen lists are cleared before any lookup. A failure while filling CEM1
            ' therefore leaves the CEM2 to CEM4 lists empty rather than holding values from an
            ' earlier call.
            CEM1InputBits.Clear()
            CEM1OutputBits.Clear()
            CEM1InputAlarmBits.Clear()
            CEM1InputPreAlarmBits.Clear()
            CEM2InputBits.Clear()
            CEM2OutputBits.Clear()
            CEM2InputAlarmBits.Clear()
            CEM2InputPreAlarmBits.Clear()
            CEM3InputBits.Clear()
            CEM3OutputBits.Clear()
            CEM3InputAlarmBits.Clear()
            CEM3InputPreAlarmBits.Clear()
            CEM4InputBits.Clear()
            CEM4OutputBits.Clear()
            CEM4InputAlarmBits.Clear()
            CEM4InputPreAlarmBits.Clear()
            ' As in the local pass, the collection is fetched once for the whole block. A Nothing
            ' app or Dac makes the pass fail before the first Add, leaving all sixteen lists
            ' empty.
            With app.Dac.BinaryPoints
                ' Each CEM number is filled completely, inputs then outputs then alarms then
                ' prealarms, before the next one starts. A failure partway through CEM3 outputs
                ' leaves CEM1 and CEM2 complete, CEM3 inputs full, CEM3 outputs short, and the
                ' rest empty.
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_1"))
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_2"))
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_3"))
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_4"))
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_5"))
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_6"))
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_7"))
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_8"))
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_9"))
                CEM1InputBits.Add(.GetBPI("CEM1_INPUT_10"))

                ' Outputs are numbered 1 to 24, so CEM1OutputBits(0) holds CEM1_OUTPUT_1 and
                ' CEM1OutputBits(23) holds CEM1_OUTPUT_24.
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_1"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_2"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_3"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_4"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_5"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_6"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_7"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_8"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_9"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_10"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_11"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_12"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_13"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_14"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_15"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_16"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_17"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_18"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_19"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_20"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_21"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_22"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_23"))
                CEM1OutputBits.Add(.GetBPI("CEM1_OUTPUT_24"))

                ' Alarm names follow the pattern CEMnCONTACTINPUTm_ALARM, with no underscore after
                ' the CEM number, unlike the CEMn_INPUT_m input names. Both run from 1 to 10, so
                ' CEM1InputAlarmBits(i) aligns with CEM1InputBits(i).
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT1_ALARM"))
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT2_ALARM"))
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT3_ALARM"))
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT4_ALARM"))
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT5_ALARM"))
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT6_ALARM"))
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT7_ALARM"))
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT8_ALARM"))
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT9_ALARM"))
                CEM1InputAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT10_ALARM"))
                ' The prealarm names share the alarm pattern with the _PREALARM suffix, so index 4
                ' holds CEM1CONTACTINPUT5_PREALARM and matches CEM1_INPUT_5.
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT1_PREALARM"))
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT2_PREALARM"))
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT3_PREALARM"))
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT4_PREALARM"))
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT5_PREALARM"))
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT6_PREALARM"))
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT7_PREALARM"))
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT8_PREALARM"))
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT9_PREALARM"))
                CEM1InputPreAlarmBits.Add(.GetBPI("CEM1CONTACTINPUT10_PREALARM"))

                ' The CEM2 block repeats the CEM1 layout with only the prefix changed. The four
                ' blocks are written out separately, so any change to a count or name pattern has
                ' to be made in each.
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_1"))
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_2"))
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_3"))
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_4"))
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_5"))
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_6"))
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_7"))
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_8"))
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_9"))
                CEM2InputBits.Add(.GetBPI("CEM2_INPUT_10"))

                ' CEM2 outputs run from 1 to 24 at indices 0 to 23. For example,
                ' CEM2OutputBits(11) holds CEM2_OUTPUT_12.
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_1"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_2"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_3"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_4"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_5"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_6"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_7"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_8"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_9"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_10"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_11"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_12"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_13"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_14"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_15"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_16"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_17"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_18"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_19"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_20"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_21"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_22"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_23"))
                CEM2OutputBits.Add(.GetBPI("CEM2_OUTPUT_24"))

                ' CEM2 alarms and the prealarms below are numbered 1 to 10, aligned with
                ' CEM2InputBits.
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT1_ALARM"))
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT2_ALARM"))
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT3_ALARM"))
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT4_ALARM"))
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT5_ALARM"))
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT6_ALARM"))
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT7_ALARM"))
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT8_ALARM"))
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT9_ALARM"))
                CEM2InputAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT10_ALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT1_PREALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT2_PREALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT3_PREALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT4_PREALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT5_PREALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT6_PREALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT7_PREALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT8_PREALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT9_PREALARM"))
                CEM2InputPreAlarmBits.Add(.GetBPI("CEM2CONTACTINPUT10_PREALARM"))

                ' The CEM3 block fills its four lists in the same order and with the same counts
                ' as CEM1 and CEM2.
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_1"))
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_2"))
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_3"))
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_4"))
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_5"))
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_6"))
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_7"))
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_8"))
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_9"))
                CEM3InputBits.Add(.GetBPI("CEM3_INPUT_10"))

                ' CEM3 outputs run from 1 to 24. For example, CEM3OutputBits(19) holds
                ' CEM3_OUTPUT_20.
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_1"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_2"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_3"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_4"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_5"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_6"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_7"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_8"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_9"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_10"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_11"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_12"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_13"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_14"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_15"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_16"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_17"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_18"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_19"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_20"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_21"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_22"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_23"))
                CEM3OutputBits.Add(.GetBPI("CEM3_OUTPUT_24"))

                ' CEM3 alarm and prealarm lists hold ten entries each, index-aligned with
                ' CEM3InputBits.
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT1_ALARM"))
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT2_ALARM"))
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT3_ALARM"))
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT4_ALARM"))
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT5_ALARM"))
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT6_ALARM"))
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT7_ALARM"))
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT8_ALARM"))
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT9_ALARM"))
                CEM3InputAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT10_ALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT1_PREALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT2_PREALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT3_PREALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT4_PREALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT5_PREALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT6_PREALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT7_PREALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT8_PREALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT9_PREALARM"))
                CEM3InputPreAlarmBits.Add(.GetBPI("CEM3CONTACTINPUT10_PREALARM"))

                ' CEM4 is filled last, so any failure earlier in this pass leaves all four CEM4
                ' lists empty.
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_1"))
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_2"))
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_3"))
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_4"))
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_5"))
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_6"))
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_7"))
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_8"))
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_9"))
                CEM4InputBits.Add(.GetBPI("CEM4_INPUT_10"))

                ' CEM4 outputs run from 1 to 24. For example, CEM4OutputBits(23) holds
                ' CEM4_OUTPUT_24.
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_1"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_2"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_3"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_4"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_5"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_6"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_7"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_8"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_9"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_10"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_11"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_12"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_13"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_14"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_15"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_16"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_17"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_18"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_19"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_20"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_21"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_22"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_23"))
                CEM4OutputBits.Add(.GetBPI("CEM4_OUTPUT_24"))

                ' CEM4 alarms are numbered 1 to 10 and aligned with CEM4InputBits.
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT1_ALARM"))
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT2_ALARM"))
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT3_ALARM"))
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT4_ALARM"))
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT5_ALARM"))
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT6_ALARM"))
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT7_ALARM"))
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT8_ALARM"))
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT9_ALARM"))
                CEM4InputAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT10_ALARM"))
                ' The CEM4 prealarms are the final lists of the whole Initialize sequence. Once
                ' CEM4InputPreAlarmBits holds ten entries, every lookup in this pass has
                ' succeeded.
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT1_PREALARM"))
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT2_PREALARM"))
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT3_PREALARM"))
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT4_PREALARM"))
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT5_PREALARM"))
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT6_PREALARM"))
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT7_PREALARM"))
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT8_PREALARM"))
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT9_PREALARM"))
                CEM4InputPreAlarmBits.Add(.GetBPI("CEM4CONTACTINPUT10_PREALARM"))
            End With
        Catch ex As Exception
            ' The exception is logged and swallowed, so Initialize returns normally even when some
            ' CEM lists are left short or empty.
            _log.Error(ex)
        End Try
    End Sub
End Class
