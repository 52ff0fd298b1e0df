' Resolves named binary points from the application's data collection into integer indices once,
' and keeps them in shared fields and lists so other code can address contacts and control-mode
' flags by position instead of by name. Initialize is the single entry point: it fills the local
' contact lists, then the remote (CEM) lists, then the five control-mode indices. Each step has
' its own Try/Catch that logs the exception to the class logger and returns, so a failure in one
' step does not stop the later steps. The lists are shared state and are cleared before they are
' refilled, so calling Initialize again replaces their contents rather than appending to them.
Imports Basler.TracerX
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.AutoComponents
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class AppCommonBinaryPoints

    'Control Mode BPI for Manual/Auto Status
    Friend Shared ManualAutoBPI As Integer
    ''' <summary>
    ''' Each controller-active index is read from its own named point in InitControlMode; until
    ''' Initialize runs, these and ManualAutoBPI hold the Integer default of 0.
    ''' </summary>
    Friend Shared FCRActiveBPI As Integer
    Friend Shared FVRActiveBPI As Integer
    Friend Shared VARActiveBPI As Integer
    Friend Shared PFActiveBPI As Integer

    '---------------------
    ' Local Inputs
    '---------------------
    Friend Shared InputBits As New List(Of Integer)

    '---------------------
    ' Local Outputs
    '---------------------
    Friend Shared OutputBits As New List(Of Integer)

    '---------------------
    ' Remote Inputs
    '---------------------
    Friend Shared CEMInputBits As New List(Of Integer)

    '---------------------
    ' Remote Outputs
    '---------------------
    Friend Shared CEMOutputBits As New List(Of Integer)

    ''' <summary>
    ''' If a lookup throws, the fields assigned before it keep their new values and the rest keep
    ''' whatever they held before, because the catch only logs.
    ''' </summary>
    Private Shared Sub InitControlMode(ByVal app As IApplication)
        Try
            Dim bps As BinaryPointCollection = app.Dac.BinaryPoints

            ManualAutoBPI = bps.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")

            FCRActiveBPI = bps.GetBPI("DECSCONTROL_DECS_FCR_CONTROLLER_ACTIVE")
            FVRActiveBPI = bps.GetBPI("DECSCONTROL_DECS_FVR_CONTROLLER_ACTIVE")
            VARActiveBPI = bps.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")
            PFActiveBPI = bps.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")
        Catch ex As Exception
            Logger.GetLogger("Basler.IXSATRO.DECS-250.AppCommonBinaryPoints").Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The order is fixed: local contacts, then remote contacts, then control mode. Lookup
    ''' exceptions are caught and logged inside each step, so they do not reach the caller, and the
    ''' log is the only sign that a step failed.
    ''' </summary>
    Friend Shared Sub Initialize(ByVal app As IApplication)
        InitLocalContacts(app)
        InitRemoteContacts(app)
        InitControlMode(app)
    End Sub

    Private Shared Sub InitLocalContacts(ByVal app As IApplication)
        Try

            ' Clearing first keeps a repeated Initialize from doubling the lists; if a lookup
            ' below throws, the lists stay filled only up to that point.
            InputBits.Clear()
            OutputBits.Clear()

            ' List position is the contact number minus one: InputBits(0) holds the index for
            ' CONTACTINPUTS_INPUT1 and InputBits(13) holds the index for INPUT14, giving 14
            ' entries. OutputBits follows the same scheme with 11 entries, so OutputBits(10) is
            ' CONTACTOUTPUTS_OUTPUT11.
            Dim bps As BinaryPointCollection = app.Dac.BinaryPoints
            '--------------------------
            ' Contact Inputs (14)
            '--------------------------
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT1"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT2"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT3"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT4"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT5"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT6"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT7"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT8"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT9"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT10"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT11"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT12"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT13"))
            InputBits.Add(bps.GetBPI("CONTACTINPUTS_INPUT14"))

            '--------------------------
            ' Contact Outputs (11)
            '--------------------------
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT1"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT2"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT3"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT4"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT5"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT6"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT7"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT8"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT9"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT10"))
            OutputBits.Add(bps.GetBPI("CONTACTOUTPUTS_OUTPUT11"))

            bps = Nothing
        Catch ex As Exception
            Logger.GetLogger("Basler.IXSATRO.DECS-250.AppCommonBinaryPoints").Error(ex)
        End Try
    End Sub

    Private Shared Sub InitRemoteContacts(ByVal app As IApplication)
        Try

            ' The same clear-then-fill rule applies to the remote lists.
            CEMInputBits.Clear()
            CEMOutputBits.Clear()

            ' CEMInputBits(i) holds CEM_INPUT_(i+1), giving 10 entries, and CEMOutputBits(i) holds
            ' CEM_OUTPUT_(i+1), giving 24 entries; for example, CEMOutputBits(23) is
            ' CEM_OUTPUT_24.
            Dim bps As BinaryPointCollection = app.Dac.BinaryPoints
            '--------------------------
            ' Contact Inputs (10)
            '--------------------------
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_1"))
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_2"))
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_3"))
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_4"))
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_5"))
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_6"))
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_7"))
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_8"))
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_9"))
            CEMInputBits.Add(bps.GetBPI("CEM_INPUT_10"))

            '--------------------------
            ' Contact Outputs (24)
            '--------------------------
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_1"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_2"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_3"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_4"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_5"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_6"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_7"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_8"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_9"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_10"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_11"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_12"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_13"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_14"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_15"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_16"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_17"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_18"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_19"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_20"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_21"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_22"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_23"))
            CEMOutputBits.Add(bps.GetBPI("CEM_OUTPUT_24"))

            bps = Nothing
        Catch ex As Exception
            Logger.GetLogger("Basler.IXSATRO.DECS-250.AppCommonBinaryPoints").Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True as soon as any entry contains the text "Logic Usable" anywhere, since InStr
    ''' gives a 1-based position and 0 when the text is absent. Names are checked in list order and
    ''' the loop stops at the first hit; an empty list returns False.
    ''' </summary>
    Private Shared Function LogicUsable(ByVal attributeNames As List(Of String)) As Boolean
        For Each name As String In attributeNames
            If InStr(name, "Logic Usable") > 0 Then Return True
        Next
        Return False
    End Function
End Class
