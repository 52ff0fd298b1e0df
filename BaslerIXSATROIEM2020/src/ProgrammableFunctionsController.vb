Public Class ProgrammableFunctionsController
    Inherits AppController

#Region " Constants "

    Public Const SPO_INPUT As String = "SPOInput"
    Public Const ATS_GROUP As String = "AutoStart"

    Public Const BO_GROUP As String = "BO"
    Public Const BATT_CHARGE_GROUP As String = "BattCharge"

    Public Const LO_COOL_GROUP As String = "LoCool"
    Public Const FUEL_LEAK_GROUP As String = "FuelLeak"

#End Region

#Region " Construction "

    Sub New()
    End Sub

#End Region

#Region " Update Control Layout "

    Private Sub Me_InitViewUpdated() Handles MyBase.InitViewUpdated 'The 'InitViewUpdated' event gets raised only once, after all the controls are added
        UpdateLayout()
    End Sub

    ''' <summary>
    ''' Widths are equalized before SetLeft is called. That way the positions taken from
    ''' ATS_GROUP and BO_GROUP use their final widths, with 16 passed as the gap.
    ''' </summary>
    Private Sub UpdateLayout()
        ' Make the left groups all the same width
        SetToMaxWidth(ATS_GROUP, BATT_CHARGE_GROUP)
        ' Make the right groups all the same width
        SetToMaxWidth(BO_GROUP, LO_COOL_GROUP)
        SetToMaxWidth(FUEL_LEAK_GROUP)

        SetLeft(New String() {BO_GROUP, LO_COOL_GROUP}, ATS_GROUP, 16)
        SetLeft(New String() {FUEL_LEAK_GROUP}, BO_GROUP, 16)

    End Sub

#End Region

End Class
