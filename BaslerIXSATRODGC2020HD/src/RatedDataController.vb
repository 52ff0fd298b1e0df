Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports BusInputs = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.BusInputs
Imports SourceConfiguration = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.SourceConfiguration
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Read-only view of the rated values for the generator, Bus1 or Bus2. MainPanel stays disabled,
''' and values change only through the Edit dialog.
''' </summary>
Public Class RatedDataController
    Inherits AppController

    Private _viewType As SourceConfiguration

    Public Sub New()
        ' This stays Unknown when the suffix is blank or not one of Gen, Bus1 or Bus2. In that
        ' case no title is set and FunctionDisabledCheck returns False.
        _viewType = SourceConfiguration.Unknown
    End Sub

#Region "Overrides"

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        If Not String.IsNullOrWhiteSpace(viewNameSuffix) Then
            ' After trimming, the match is case-sensitive. For example, "gen" leaves the view
            ' Unknown.
            Select Case viewNameSuffix.Trim()
                Case "Gen"
                    _viewType = SourceConfiguration.Generator
                Case "Bus1"
                    _viewType = SourceConfiguration.Bus1
                Case "Bus2"
                    _viewType = SourceConfiguration.Bus2
            End Select
        End If

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Handler for the ControlSaved event of the View object.
    ''' This event occurs when control on a screen page is saved.
    ''' </summary>
    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The displayed values are recomputed from the saved settings before the base save
        ' handling runs.
        UpdateNumericControls()

        MyBase.ControlSaved(sender, e)
    End Sub

    ''' <summary>
    ''' Occurs when application requests to detach view from 
    ''' controller and free any resources in use.
    ''' </summary>
    Public Overrides Sub Destroy()
        Try
            ' This removes the handler added in AutoGenControlsAdded. A failure is only logged, so
            ' MyBase.Destroy still runs.
            RemoveHandler View.ControlTable("Edit").Click, AddressOf editButton_Click
        Catch ex As Exception
            Log.Error(ex)
        End Try

        MyBase.Destroy()
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage, String.Empty)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        'only check the Bus2 tabs for being in basic input style when bus2 is excluded
        Return _viewType = SourceConfiguration.Bus2 AndAlso Plugin.BusInputStyle = BusInputs.Basic

    End Function

    Public Overrides Function IsControlAlwaysPrinted(ctl As System.Windows.Forms.Control) As Boolean
        Return True
    End Function

#End Region

#Region "Private Methods"

    Private Sub OpenDialog()

        ' The view stays inactive while the modal dialog is open. Its controls are refreshed from
        ' the edited settings before it becomes active again.
        ViewActive = False
        Dim controller = New RatedDataEditorController
        controller.ShowDialog(App, View.ViewNameSuffix, ml_string(5039, "Rated Data"))
        UpdateViewControls()
        ViewActive = True

    End Sub

    Private Sub UpdateNumericControl(ctrlName As String, value As String)

        DirectCast(View.ControlTable(ctrlName), INumericControl).Text = value

    End Sub

    Private Sub UpdateNumericControls()

        ' N0 shows whole numbers and N2 shows two decimals, both with group separators in the
        ' current culture. For example, 1041.7 shows as "1,042" under N0.
        UpdateNumericControl("RatedPhaseAmps", PerUnitHelper.RatedPhaseAmps(_viewType).ToString("N0"))
        UpdateNumericControl("RatedKva", PerUnitHelper.RatedKva(_viewType).ToString("N2"))
        UpdateNumericControl("RatedKvar", PerUnitHelper.RatedKvar(_viewType).ToString("N2"))

        UpdateNumericControl("RatedSecondaryPhaseAmps", PerUnitHelper.RatedSecondaryPhaseAmps(_viewType).ToString("N2"))
        UpdateNumericControl("RatedSecondaryGroundAmps", PerUnitHelper.RatedSecondaryGroundAmps(_viewType).ToString("N2"))
        UpdateNumericControl("RatedSecondaryVolts", PerUnitHelper.RatedSecondaryVolts(_viewType).ToString("N0"))

    End Sub

    Private Sub UpdateStyleNumber()
        ' Character at index 11 is the ct type. the rated phase amps, secondary amps and secondary ground amps are all dependent 
        ' on whether it's 5 or 15 amp


        Dim styleArray As Char() = App.StyleNumber.ToCharArray

        ' This takes the first digit of the CT value's integer text: 5 gives '5' and 15 gives '1'.
        ' StyleNumber must have at least 12 characters, or this throws.
        styleArray(11) = CType(Plugin.CT, Integer).ToString()(0)

        App.StyleNumber = New String(styleArray)
    End Sub

#End Region

#Region "Event handlers"

    Private Sub editButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        OpenDialog()

    End Sub

    Private Sub RatedDataController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        AddHandler View.ControlTable("Edit").Click, AddressOf editButton_Click

    End Sub

    Private Sub View_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        Try
            UpdateNumericControls()

            ' Disable the main panel
            SetEnabled("MainPanel", False)

            'disable the "Edit" button when connected or when in live mode, enable otherwise.
            If Not FunctionDisabledCheck() Then
                SetEnabled("Edit", Not (App.IsConnected() And App.IsLiveMode))
            End If

            ' The title reads as the source name setting followed by "Rated Data". When the view
            ' type is Unknown, the title is left unchanged.
            Dim editStr As String = ml_string(5039, "Rated Data")

            'title is bus or generator name then "Rated Data"
            Select Case _viewType
                Case SourceConfiguration.Bus1
                    DirectCast(AutoGenView.ControlTable("Title"), Label).Text = String.Format("{0} {1}", App.GetSettingValueByKey("600330001"), editStr)
                Case SourceConfiguration.Bus2
                    DirectCast(AutoGenView.ControlTable("Title"), Label).Text = String.Format("{0} {1}", App.GetSettingValueByKey("600330002"), editStr)
                Case SourceConfiguration.Generator
                    DirectCast(AutoGenView.ControlTable("Title"), Label).Text = String.Format("{0} {1}", App.GetSettingValueByKey("600330000"), editStr)
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
