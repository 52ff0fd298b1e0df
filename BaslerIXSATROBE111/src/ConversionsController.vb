' Keeps the derived base quantities on the conversions screen in step with the values entered.
' When the controls are added, rules bind MvaBase and the three kV line-to-line fields to handlers
' that recompute base current and line-to-neutral voltage. The derived fields are disabled or
' hidden so they are not edited by hand. Each handler reads the numeric text of its inputs and
' writes formatted text into the derived control.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class ConversionsController
    Inherits BaseSettingsController

    Public Sub New()
    End Sub

    Private Sub ConversionsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        'Rules
        AddRule("MvaBase", AddressOf MvaBaseChanged)
        AddRule("_3PhaseKvllBase", AddressOf _3PhaseKvllBaseChanged)
        AddRule("IgCtKvllBase", AddressOf IgCtKvllBaseChanged)
        AddRule("Vx1VtKvllBase", AddressOf Vx1VtKvllBaseChanged)

        'make sure the Ibase and Vblnbase fields are disabled and grayed out
        AutoGenView.ControlTable("IgCtIbase").Enabled = False
        AutoGenView.ControlTable("_3PhaseIbase").Enabled = False
        AutoGenView.ControlTable("Vx1VtKvlnBase").Enabled = False
        AutoGenView.ControlTable("_3PhaseKvlnBase").Enabled = False

        'these now hidden fields need to be gray not blue since they aren't settings
        AutoGenView.ControlTable("Vx1VtIbase").Hide()
        AutoGenView.ControlTable("IgCtKvlnBase").Hide()

    End Sub

    Private Sub MvaBaseChanged()
        ' MvaBase feeds both current bases, so both are recomputed; the line-to-neutral voltages
        ' do not depend on it.
        UpdateIBase("_3PhaseKvllBase", "_3PhaseIbase")
        UpdateIBase("IgCtKvllBase", "IgCtIbase")
    End Sub
    Private Sub _3PhaseKvllBaseChanged()
        ' The two updates are independent, so their order does not matter.
        UpdateKVLNBase("_3PhaseKvllBase", "_3PhaseKvlnBase")
        UpdateIBase("_3PhaseKvllBase", "_3PhaseIbase")
    End Sub
    Private Sub IgCtKvllBaseChanged()
        UpdateIBase("IgCtKvllBase", "IgCtIbase")
    End Sub
    Private Sub Vx1VtKvllBaseChanged()
        UpdateKVLNBase("Vx1VtKvllBase", "Vx1VtKvlnBase")
    End Sub

    Private Sub UpdateIBase(ByVal llCtlName As String, ByVal iCtlName As String)
        Dim ll As Double = GetNumericText(llCtlName)
        Dim i As String
        ' A zero kV line-to-line writes "0" rather than dividing by zero.
        If ll = 0 Then
            i = "0"
        Else
            ' I = MVA·1000 / (kVLL·√3); for example, 100 and 13.8 give 100000 / 23.902 ≈ 4183.7.
            Dim iValue As Double = GetNumericText("MvaBase") * 1000 / (ll * Math.Sqrt(3))
            Dim iCtl = DirectCast(AutoGenView.ControlTable(llCtlName), CustomControls.INumericControl)
            ' Formatting uses the DeviceFormat and DeviceNumIncrement of the control named by
            ' llCtlName.
            i = FormatUtils.Format(iValue, iCtl.DeviceFormat, iCtl.DeviceNumIncrement)
        End If
        AutoGenView.ControlTable(iCtlName).Text = i
    End Sub
    Private Sub UpdateKVLNBase(ByVal llCtlName As String, ByVal lnCtlName As String)
        Dim kvllBaseValue As Double = GetNumericText(llCtlName)
        Dim kvlnBaseValue As String
        If kvllBaseValue = 0 Then
            kvlnBaseValue = "0"
        Else
            Dim mvaBaseValue As Double = GetNumericText("MvaBase")
            ' kVLN = kVLL / √3; for example, 13.8 gives about 7.967. A zero input writes "0"
            ' instead.
            Dim lnValue As Double = kvllBaseValue / Math.Sqrt(3)
            Dim lnCtlExponent = DirectCast(AutoGenView.ControlTable(llCtlName), CustomControls.INumericControl)
            kvlnBaseValue = FormatUtils.Format(lnValue, lnCtlExponent.DeviceFormat, lnCtlExponent.DeviceNumIncrement)
        End If
        AutoGenView.ControlTable(lnCtlName).Text = kvlnBaseValue
    End Sub

End Class
