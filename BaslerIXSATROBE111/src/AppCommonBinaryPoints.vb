''' <summary>
''' Looks up, through app.Dac.BinaryPoints.GetBPI, the integer for each named binary point the
''' application uses in common, and caches the results in shared fields and lists so other code can
''' index them without repeating the name lookups. Initialize fills them in a fixed order: the five
''' 43 tag-status pairs, then the single 101 trip, close and tag points, then the local and expanded
''' contact inputs, outputs and output-override points. Each step has its own Try block, so an
''' exception is logged and the following steps still run. Because all storage is Shared, every
''' caller sees the values from the latest Initialize call.
''' </summary>
Public Class AppCommonBinaryPoints

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.BE1-11.AppCommonBinaryPoints")
    ''' <summary>
    ''' These scalar point numbers keep their last value until Init101 overwrites them, and stay at
    ''' the Integer default of zero if Init101 never succeeds.
    ''' </summary>
    Friend Shared _101Trip As Integer
    Friend Shared _101Close As Integer
    Friend Shared _101BlockTagStatus As Integer
    Friend Shared _101InfoTagStatus As Integer
    ''' <summary>
    ''' Index k holds the point for 43 element k+1, so index 0 is _43_1; both lists have five
    ''' entries after a complete Init43.
    ''' </summary>
    Friend Shared _43BlockTagStatuses As New List(Of Integer)
    Friend Shared _43InfoTagStatuses As New List(Of Integer)

    ''' <summary>
    ''' Ten inputs: indices 0-3 are the local IN1-IN4 and indices 4-9 are the expanded IN5-IN10.
    ''' </summary>
    Friend Shared InputBits As New List(Of Integer)
    ''' <summary>
    ''' Nine outputs in the order A, 1-5, 6-8, so output n sits at index n and output A at index 0;
    ''' the two override lists below use the same order.
    ''' </summary>
    Friend Shared OutputBits As New List(Of Integer)
    Friend Shared LogicOverrideControlEnable As New List(Of Integer)
    Friend Shared LogicOverrideControlStatus As New List(Of Integer)

    Friend Shared Sub Initialize(app As MainLibrary.IApplication)

        ' Each Init step catches its own exceptions, so a failing lookup in one group does not
        ' stop the later groups from loading.
        Call Init43(app)
        Call Init101(app)


        Call InitLocalContacts(app)
    End Sub

    Private Shared Sub Init43(app As MainLibrary.IApplication)

        Try

            ' Clearing first makes a repeated Initialize replace the entries instead of appending
            ' a second set after the first.
            _43BlockTagStatuses.Clear()
            _43InfoTagStatuses.Clear()

            With app.Dac.BinaryPoints

                ' If GetBPI throws partway, the lists keep only the entries added so far; for
                ' example, a failure on _43_3 leaves two block statuses and no info statuses.
                _43BlockTagStatuses.Add(.GetBPI("_43_1_TAGB_STATUS"))
                _43BlockTagStatuses.Add(.GetBPI("_43_2_TAGB_STATUS"))
                _43BlockTagStatuses.Add(.GetBPI("_43_3_TAGB_STATUS"))
                _43BlockTagStatuses.Add(.GetBPI("_43_4_TAGB_STATUS"))
                _43BlockTagStatuses.Add(.GetBPI("_43_5_TAGB_STATUS"))

                _43InfoTagStatuses.Add(.GetBPI("_43_1_TAGI_STATUS"))
                _43InfoTagStatuses.Add(.GetBPI("_43_2_TAGI_STATUS"))
                _43InfoTagStatuses.Add(.GetBPI("_43_3_TAGI_STATUS"))
                _43InfoTagStatuses.Add(.GetBPI("_43_4_TAGI_STATUS"))
                _43InfoTagStatuses.Add(.GetBPI("_43_5_TAGI_STATUS"))

            End With

        Catch ex As Exception
            ' The exception is logged and swallowed, so Initialize returns normally either way.
            TracerX.Logger.GetLogger("Basler.IXSATRO.BE1-11.AppCommonBinaryPoints").Error(ex)
        End Try


    End Sub

    Private Shared Sub Init101(app As MainLibrary.IApplication)

        Try

            With app.Dac.BinaryPoints

                ' No clearing is needed here; on failure, the fields keep whatever the previous
                ' call, or the zero default, left in them.
                _101Trip = .GetBPI("_101_1_101TSC")
                _101Close = .GetBPI("_101_1_101CSC")
                _101BlockTagStatus = .GetBPI("_101_1_TAGB_STATUS")
                _101InfoTagStatus = .GetBPI("_101_1_TAGI_STATUS")

            End With

        Catch ex As Exception
            TracerX.Logger.GetLogger("Basler.IXSATRO.BE1-11.AppCommonBinaryPoints").Error(ex)
        End Try

    End Sub

    Private Shared Sub InitLocalContacts(app As MainLibrary.IApplication)

        Try

            ' All four lists are cleared before any lookup, so an exception on
            ' EXPANDEDCONTACTINPUTS_IN5, for example, leaves InputBits with four entries and the
            ' other three lists empty.
            InputBits.Clear()
            OutputBits.Clear()
            LogicOverrideControlEnable.Clear()
            LogicOverrideControlStatus.Clear()

            With app.Dac.BinaryPoints

                InputBits.Add(.GetBPI("LOCAL_CONTACTS_IN1"))
                InputBits.Add(.GetBPI("LOCAL_CONTACTS_IN2"))
                InputBits.Add(.GetBPI("LOCAL_CONTACTS_IN3"))
                InputBits.Add(.GetBPI("LOCAL_CONTACTS_IN4"))
                InputBits.Add(.GetBPI("EXPANDEDCONTACTINPUTS_IN5"))
                InputBits.Add(.GetBPI("EXPANDEDCONTACTINPUTS_IN6"))
                InputBits.Add(.GetBPI("EXPANDEDCONTACTINPUTS_IN7"))
                InputBits.Add(.GetBPI("EXPANDEDCONTACTINPUTS_IN8"))
                InputBits.Add(.GetBPI("EXPANDEDCONTACTINPUTS_IN9"))
                InputBits.Add(.GetBPI("EXPANDEDCONTACTINPUTS_IN10"))

                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUTA"))
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT1"))
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT2"))
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT3"))
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT4"))
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT5"))
                OutputBits.Add(.GetBPI("EXPANDEDCONTACTOUTPUTS_OUT6"))
                OutputBits.Add(.GetBPI("EXPANDEDCONTACTOUTPUTS_OUT7"))
                OutputBits.Add(.GetBPI("EXPANDEDCONTACTOUTPUTS_OUT8"))

                ' Index i here refers to the same output as OutputBits(i), and
                ' LogicOverrideControlStatus below follows the same order.
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUTA"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT1"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT2"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT3"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT4"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT5"))
                LogicOverrideControlEnable.Add(.GetBPI("EXPANDEDCONTACTOUTPUTS_OVERRIDECONTROLCONTACTOUTPUT6"))
                LogicOverrideControlEnable.Add(.GetBPI("EXPANDEDCONTACTOUTPUTS_OVERRIDECONTROLCONTACTOUTPUT7"))
                LogicOverrideControlEnable.Add(.GetBPI("EXPANDEDCONTACTOUTPUTS_OVERRIDECONTROLCONTACTOUTPUT8"))

                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUTAREMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT1REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT2REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT3REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT4REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT5REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("EXPANDEDCONTACTOUTPUTS_CONTACTOUTPUT6REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("EXPANDEDCONTACTOUTPUTS_CONTACTOUTPUT7REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("EXPANDEDCONTACTOUTPUTS_CONTACTOUTPUT8REMOTECONTROL"))

            End With

        Catch ex As Exception
            TracerX.Logger.GetLogger("Basler.IXSATRO.BE1-11.AppCommonBinaryPoints").Error(ex)
        End Try

    End Sub

End Class
