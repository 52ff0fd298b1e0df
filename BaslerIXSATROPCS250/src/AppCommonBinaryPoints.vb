Imports Basler.TracerX

''' <summary>
''' This class holds BinaryPoint indexes, that are frequently used at runtime BinaryPoints are initialized with app.dac cache when screen is loaded and a screen libray object is passed to this class.
''' </summary>
''' <remarks></remarks>
Public Class AppCommonBinaryPoints
    '''<remarks>Key = _101_1_101TSC, ControlMode = Select, Select, CheckBeforeOp, Operate </remarks>
    Friend Shared _101Trip As Integer
    '''<remarks>Key = _101_1_101CSC, ControlMode = Select, Select, CheckBeforeOp, Operate </remarks>
    Friend Shared _101Close As Integer
    '''<remarks>Key = _101_1_TAGB_STATUS </remarks>
    Friend Shared _101BlockTagStatus As Integer
    '''<remarks>Key = _101_1_TAGI_STATUS </remarks>
    Friend Shared _101InfoTagStatus As Integer
    '''<remarks>Key = _43_1_TAGB_STATUS, _43_2_TAGB_STATUS, _43_3_TAGB_STATUS, _43_4_TAGB_STATUS, _43_5_TAGB_STATUS </remarks>
    Friend Shared _43BlockTagStatuses As List(Of Integer) = New List(Of Integer)
    '''<remarks> Key = _43_1_TAGI_STATUS, _43_2_TAGI_STATUS, _43_3_TAGI_STATUS, _43_4_TAGI_STATUS, _43_5_TAGI_STATUS </remarks>
    Friend Shared _43InfoTagStatuses As List(Of Integer) = New List(Of Integer)
    ''' <remarks> minor note: this list is read into several lists, each packaged to be place in a user control on screen.</remarks>
    Friend Shared InputBits As List(Of Integer) = New List(Of Integer)
    ''' <remarks> minor note: this list is read into several lists, each packaged to be place in a user control on screen.</remarks>
    Friend Shared OutputBits As List(Of Integer) = New List(Of Integer)
    Friend Shared LogicOverrideControlEnable As List(Of Integer) = New List(Of Integer)
    Friend Shared LogicOverrideControlStatus As List(Of Integer) = New List(Of Integer)

    ''' <summary>
    ''' Runs the three lookups in turn. Each one catches and logs its own failure, so a bad key in
    ''' one group still lets the later groups load.
    ''' </summary>
    Friend Shared Sub Initialize(app As MainLibrary.IApplication)
        Init43(app)
        Init101(app)
        InitLocalContacts(app)
    End Sub

    Private Shared Sub Init43(app As MainLibrary.IApplication)
        Try
            ' These lists are shared and this runs on each screen load, so clearing first stops a
            ' second call from appending a duplicate set of indexes.
            _43BlockTagStatuses.Clear()
            _43InfoTagStatuses.Clear()
            ' Position n-1 in each list holds switch n, five entries each, in key order 1 to 5.
            With app.Dac.BinaryPoints
                ' block tags for status
                _43BlockTagStatuses.Add(.GetBPI("_43_1_TAGB_STATUS"))
                _43BlockTagStatuses.Add(.GetBPI("_43_2_TAGB_STATUS"))
                _43BlockTagStatuses.Add(.GetBPI("_43_3_TAGB_STATUS"))
                _43BlockTagStatuses.Add(.GetBPI("_43_4_TAGB_STATUS"))
                _43BlockTagStatuses.Add(.GetBPI("_43_5_TAGB_STATUS"))

                ' info tags for status
                _43InfoTagStatuses.Add(.GetBPI("_43_1_TAGI_STATUS"))
                _43InfoTagStatuses.Add(.GetBPI("_43_2_TAGI_STATUS"))
                _43InfoTagStatuses.Add(.GetBPI("_43_3_TAGI_STATUS"))
                _43InfoTagStatuses.Add(.GetBPI("_43_4_TAGI_STATUS"))
                _43InfoTagStatuses.Add(.GetBPI("_43_5_TAGI_STATUS"))
            End With
        Catch ex As Exception
            ' The error is logged and swallowed, so a failing lookup leaves the lists holding only
            ' the entries added before it.
            Logger.GetLogger("Basler.IXSATRO.PCS-250.AppCommonBinaryPoints").Error(ex)
        End Try
    End Sub
    Private Shared Sub Init101(app As MainLibrary.IApplication)
        Try
            ' Plain fields are overwritten, so no clearing is needed. On failure the fields keep
            ' whatever they held before, which is zero on the first load.
            With app.Dac.BinaryPoints
                ' for trip
                _101Trip = .GetBPI("_101_1_101TSC")

                ' for close
                _101Close = .GetBPI("_101_1_101CSC")

                ' block tags for status
                _101BlockTagStatus = .GetBPI("_101_1_TAGB_STATUS")

                ' info tags for status
                _101InfoTagStatus = .GetBPI("_101_1_TAGI_STATUS")
            End With
        Catch ex As Exception
            Logger.GetLogger("Basler.IXSATRO.PCS-250.AppCommonBinaryPoints").Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' populates the local contact and LogicOverrideControl collections
    ''' </summary>
    ''' <param name="app"></param>
    ''' <remarks></remarks>
    Private Shared Sub InitLocalContacts(app As MainLibrary.IApplication)
        Try
            InputBits.Clear()
            OutputBits.Clear()
            LogicOverrideControlEnable.Clear()
            LogicOverrideControlStatus.Clear()

            With app.Dac.BinaryPoints
                ' IN1 to IN4 land at indexes 0 to 3.
                InputBits.Add(.GetBPI("LOCAL_CONTACTS_IN1"))
                InputBits.Add(.GetBPI("LOCAL_CONTACTS_IN2"))
                InputBits.Add(.GetBPI("LOCAL_CONTACTS_IN3"))
                InputBits.Add(.GetBPI("LOCAL_CONTACTS_IN4"))
                ' the UI user control for outputs is not wired to read a specific bit.. so we must add them in order.
                ' DO Not REORDER!!!
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUTA"))
                ' With OUTA at index 0, OUTn lands at index n; for example, OUT3 is at index 3.
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT1"))
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT2"))
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT3"))
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT4"))
                OutputBits.Add(.GetBPI("LOCAL_CONTACTS_OUT5"))

                ' Same order as OutputBits, with OUTA first, so index i here and index i in
                ' OutputBits name the same output.
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUTA"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT1"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT2"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT3"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT4"))
                LogicOverrideControlEnable.Add(.GetBPI("LOCAL_CONTACTS_OVERRIDECONTROLCONTACTOUTPUT5"))
                ' can see in the DB setup as the LogicOverrideStatusBitLabel column.
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUTAREMOTECONTROL"))
                ' Follows the same A, 1 to 5 order as the enable list, so index i matches the
                ' enable entry at index i.
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT1REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT2REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT3REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT4REMOTECONTROL"))
                LogicOverrideControlStatus.Add(.GetBPI("LOCAL_CONTACTS_CONTACTOUTPUT5REMOTECONTROL"))
            End With
        Catch ex As Exception
            Logger.GetLogger("Basler.IXSATRO.PCS-250.AppCommonBinaryPoints").Error(ex)
        End Try
    End Sub

End Class
