' Adjusts the style number editor for this device. It swaps the Modem options on offer according
' to a device setting, and asks for confirmation before some style options change. It also opens
' the rated data dialog when the CT or generator frequency option changes. GenerateView must run
' before ControlsUpdatedSpecialCases, because it creates the helper that saves, replaces and
' restores the combo selections.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.ComponentModel

Public Class StyleNumberController : Inherits BaseStyleNumberController
#Region "Declarations"

#End Region

    ''' <summary>
    ''' This is Nothing until GenerateView has run.
    ''' </summary>
    Private _styleHelper As DGC2020StyleNumberControllerHelper

#Region "Public methods"

    Protected Overrides ReadOnly Property StyleNumberFirstIndex() As Integer
        Get
            Return 9
        End Get
    End Property

    Protected Overrides Sub ControlsUpdatedSpecialCases()
        ' The state is saved before the Modem option set is replaced, and paired with RestoreState
        ' at the end of the method.
        _styleHelper.SaveState()

        If (App Is Nothing) Then Return

        ' The device setting is compared against BEPC2Q3. A value below it offers the N and M
        ' modem options, and any other value offers X and R.
        If (DirectCast(App, IDGC2020)(SettingsCollection.SettingCollectionTypeEnum.DeviceSettings) _
            < IDGC2020.DeviceOptionType.BEPC2Q3) Then

            _styleHelper.SetAvailableOptions(IDGC2020.StyleNumberPart.Modem,
                IDGC2020.StyleNumberOption.Modem_N_No,
                IDGC2020.StyleNumberOption.Modem_M_Internal)
        Else

            _styleHelper.SetAvailableOptions(IDGC2020.StyleNumberPart.Modem,
                IDGC2020.StyleNumberOption.Modem_X_Excludes,
                IDGC2020.StyleNumberOption.Modem_R_RS232)
        End If
        _styleHelper.RestoreState()

    End Sub

    Protected Overrides Sub GenerateView()

        MyBase.GenerateView()

        ' The helper needs the View that the base GenerateView has just built, so it is created
        ' afterwards.
        _styleHelper = New DGC2020StyleNumberControllerHelper(View,
            GetType(IDGC2020.StyleNumberOption),
            GetType(IDGC2020.StyleNumberPart))

    End Sub
#End Region

#Region "Private methods"

    Protected Overrides Sub StyleComboIndexChanged(ByVal workControl As StyleOptionComboBox, ByVal e As CancelEventArgs)


        Try
            ' An empty message means no confirmation box is shown. Only the RS485, Modem,
            ' GenProtection and AutoSync cases fill it.
            Dim message As String = String.Empty
            Dim warningTitle As String = String.Empty
            Dim warningStyle As MessageBoxButtons = MessageBoxButtons.YesNo

            Select Case workControl.OptionName

                Case "RS485"
                    message = ml_string(1264, "Changing this style option will affect Modbus communications. Verify these settings are still acceptable.")
                    warningTitle = ml_string(1265, "Internal RS485 Port Change")
                Case "Modem"
                    message = ml_string(1266, "Changing this style option will affect the Dialout Modem settings.  Verify these settings are still acceptable.")
                    warningTitle = ml_string(1267, "Internal Dial-Out Modem Port Change")
                Case "GenProtection"
                    message = ml_string(4673, "Changing this style option will affect the Overcurrent, Phase Imbalance, and Loss of Mains protection settings.  Verify these settings are still acceptable.")
                    warningTitle = ml_string(1269, "Generator Protection Change")
                Case "AutoSync"
                    message = ml_string(1270, "Changing this style option will affect the Synchronizer settings. Verify these settings are still acceptable")
                    warningTitle = ml_string(1271, "Automatic Synchronizer Change")
                Case "CT"
                    ' The other argument is -1, so only the index of the combo that changed is
                    ' passed on.
                    OpenRatedDataView(DirectCast(workControl, BaslerComboBox).SelectedIndex, -1)
                Case "GenFrequency"
                    OpenRatedDataView(-1, DirectCast(workControl, BaslerComboBox).SelectedIndex)

            End Select

            If message <> String.Empty Then
                Dim resp As DialogResult = MessageBox.Show(StyleView, message, warningTitle, warningStyle, MessageBoxIcon.Exclamation)
                ' Answering No sets e.Cancel, which rejects the new selection. For example,
                ' picking another RS485 option and answering No keeps the old one.
                If warningStyle = MessageBoxButtons.YesNo AndAlso resp = DialogResult.No Then
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception
            ' Errors are logged and swallowed, so the change goes ahead unless e.Cancel was
            ' already set.
            Log.Error(ex)
        End Try

    End Sub

    Protected Overrides Sub StyleNumberController_ControlsUpdated(ByVal initializedState As Boolean)

        MyBase.StyleNumberController_ControlsUpdated(initializedState)

    End Sub

    ''' <summary>
    ''' When the connection is destroyed, the controls are refreshed using the current Initialized
    ''' flag.
    ''' </summary>
    Private Sub App_ConnectionDestroyed() Handles MyBase.AppConnectionDestroyed

        StyleNumberController_ControlsUpdated(Initialized)

    End Sub

    ''' <summary>
    ''' ViewActive stays False while the modal dialog is open. It is set again only after
    ''' UpdateViewControls has reloaded the controls.
    ''' </summary>
    Private Sub OpenRatedDataView(ByVal newCtIndex As Integer, ByVal newFreqIndex As Integer)

        ViewActive = False
        Dim ratedData As New RatedDataController
        ratedData.ShowDialog(App, CType(newCtIndex, IDGC2020.CTConstants), CType(newFreqIndex, IDGC2020.VFrequencyOptions))

        UpdateViewControls()

        ViewActive = True
    End Sub

#End Region

End Class


''' <summary>
''' Gives the base helper a typed front; it is built with the option and category enum types.
''' </summary>
Friend Class DGC2020StyleNumberControllerHelper : Inherits BaseStyleNumberControllerHelper
    Public Sub New(view As StyleNumber, styleType As Type, styleCategoryType As Type)
        MyBase.New(view, styleType, styleCategoryType)
    End Sub

    ''' <summary>
    ''' Accepts enum values such as (Modem, Modem_N_No, Modem_M_Internal) and hands the base method
    ''' the category plus their integer values.
    ''' </summary>
    Public Sub SetAvailableOptions(category As IDGC2020.StyleNumberPart, ParamArray [style] As IDGC2020.StyleNumberOption())
        BaseSetAvailableOptions(category, ToIntArray([style]))
    End Sub

    Private Function ToIntArray(style() As IDGC2020.StyleNumberOption) As Integer()
        ' An empty argument list yields an empty Integer array rather than Nothing.
        If style.Length > 0 Then
            Return Array.ConvertAll(style, Function(n As IDGC2020.StyleNumberOption) CInt(n))
        Else
            Return New Integer() {}
        End If
    End Function
End Class
