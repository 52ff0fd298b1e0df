Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.TracerX
Imports Basler.Utilities


Public Class ProtectFreqViewController
    Inherits AppController
    Private _view As ProtectionFreqView
    Private _dgc2020 As IDGC2020ES

    ' Variables to store the controls selected for per-unit conversions
    ' The conversion itself is identified in UpdateViewControls, and stored in the control.
    ' When changing data, this is not used, instead the dataFixer attribute is used.
    ' When the setting is loaded in BaseSettingsController, the conversion attributes are read from the
    ' design time version of the control
    Private ReadOnly _freqControls As String() =
        {
            "uiPickup81U", "uiPickup81O"
        }

    ''' <summary>
    ''' The frequency pickups and the voltage inhibit use separate lists because each list gets
    ''' its own rated-value conversion in AutoGenControlsAdded.
    ''' </summary>
    Private ReadOnly _voltControls As String() =
        {
            "uiInhibit81"
        }

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _dgc2020 = CType(app, IDGC2020ES)
        _view = CType(Me.View, ProtectionFreqView)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Splitting on both "(" and ")" turns "Title (X)" into "Title ", "X" and "". The title
        ' keeps the trailing space, and the group box reads "X Element". Text with no
        ' parenthesis leaves both labels empty.
        Dim viewTextSplit = viewText.Split("()".ToCharArray)
        Dim groupTitle = String.Empty
        Dim groupText = String.Empty
        If viewTextSplit.Length > 1 Then
            groupTitle = viewTextSplit(0)
            groupText = String.Format(MLString.ml_string(2431, "{0} Element"), viewTextSplit(1))
        End If

        _view.uiTitle.Text = groupTitle
        _view.uiGroupBox1.Text = groupText
    End Sub

    Private Sub ProtectFreqViewController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        ' Both lists are shown to three decimals ("#0.000").
        SetupPerUnitControls(_freqControls, AddressOf PerUnitHelper.RatedFrequencyConversion, "#0.000")
        SetupPerUnitControls(_voltControls, AddressOf PerUnitHelper.RatedSecondaryVoltsConversion, "#0.000")

    End Sub

End Class
