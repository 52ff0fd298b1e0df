' Resolves named binary points from the application's binary point collection into shared index
' fields: eight contact inputs, two contact outputs and five control-mode points. Initialize must
' run before those fields are read, and it fills the contact lists before the control-mode
' indexes. Lookup errors are logged, not rethrown, so after a failure the values set before the
' failing lookup stay in place.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

Public Class AppCommonBinaryPoints


    ''' <summary>
    ''' Index i holds the point for contact input i + 1; for example, InputBits(0) is
    ''' CONTACTINPUTS_INPUT1.
    ''' </summary>
    Friend Shared InputBits As New List(Of Integer)
    Friend Shared OutputBits As New List(Of Integer)
    Friend Shared ManualAutoBPI As Integer
    Friend Shared FCRActiveBPI As Integer
    Friend Shared FVRActiveBPI As Integer
    Friend Shared VARActiveBPI As Integer
    Friend Shared PFActiveBPI As Integer

    Private Shared Sub InitControlMode(app As IApplication)
        Try

            Dim bpc As BinaryPointCollection = app.Dac.BinaryPoints
            ManualAutoBPI = bpc.GetBPI("DECSCONTROL_DECS_MANUAL_AUTO")
            FCRActiveBPI = bpc.GetBPI("DECSCONTROL_DECS_FCR_CONTROLLER_ACTIVE")
            FVRActiveBPI = bpc.GetBPI("DECSCONTROL_DECS_FVR_CONTROLLER_ACTIVE")
            VARActiveBPI = bpc.GetBPI("DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE")
            PFActiveBPI = bpc.GetBPI("DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE")
        Catch ex As Exception
            Logger.GetLogger("Basler.IXSATRO.DECS-150.AppCommonBinaryPoints").Error(ex)
        End Try
    End Sub

    Friend Shared Sub Initialize(ByVal app As IApplication)
        InitLocalContacts(app)
        InitControlMode(app)
    End Sub

    Private Shared Sub InitLocalContacts(ByVal app As IApplication)

        Try
            ' Clearing first stops repeated Initialize calls from appending a second set of eight
            ' inputs and two outputs.
            InputBits.Clear()
            OutputBits.Clear()

            Dim bpc As BinaryPointCollection = app.Dac.BinaryPoints

            InputBits.Add(bpc.GetBPI("CONTACTINPUTS_INPUT1"))
            InputBits.Add(bpc.GetBPI("CONTACTINPUTS_INPUT2"))
            InputBits.Add(bpc.GetBPI("CONTACTINPUTS_INPUT3"))
            InputBits.Add(bpc.GetBPI("CONTACTINPUTS_INPUT4"))
            InputBits.Add(bpc.GetBPI("CONTACTINPUTS_INPUT5"))
            InputBits.Add(bpc.GetBPI("CONTACTINPUTS_INPUT6"))
            InputBits.Add(bpc.GetBPI("CONTACTINPUTS_INPUT7"))
            InputBits.Add(bpc.GetBPI("CONTACTINPUTS_INPUT8"))

            OutputBits.Add(bpc.GetBPI("CONTACTOUTPUTS_OUTPUT1"))
            OutputBits.Add(bpc.GetBPI("CONTACTOUTPUTS_OUTPUT2"))

            bpc = Nothing
        Catch ex As Exception
            Logger.GetLogger("Basler.IXSATRO.DECS-150.AppCommonBinaryPoints").Error(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True as soon as one name contains the text "Logic Usable". InStr returns 0 when the
    ''' text is absent, and an empty list gives False.
    ''' </summary>
    Private Shared Function LogicUsable(ByVal attributeNames As List(Of String)) As Boolean
        Dim result As Boolean
        For Each s As String In attributeNames
            If InStr(s, "Logic Usable") > 0 Then
                result = True
                Exit For
            End If
        Next
        Return result
    End Function

End Class
