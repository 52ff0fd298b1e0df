' Drives a frequency protection screen with under and over pickup boxes and an inhibit-voltage
' box. Initialize splits the view text into the screen title and group caption. Once controls are
' generated, it attaches per-unit conversions: rated frequency for the pickups and rated secondary
' volts for the inhibit box. On each controls update, it sets the pickup range from the generator
' frequency mode and revalidates both pickups.
Imports Basler.IXSATRO
Public Class ProtectFreqViewController
    Inherits AppController

    Private Enum OverFreqRanges
        _400Hz
        _50Hz_60Hz
    End Enum

    Private Enum UnderFreqRanges
        _400Hz
        _50Hz_60Hz
    End Enum

    Private _view As ProtectionFreqView
    Private _dgc2020 As IDGC2020
    Private _freqControls As String() = {"uiPickup81U", "uiPickup81O"}
    Private _voltControls As String() = {"uiInhibit81"}

    Protected Overrides _
        Sub Initialize(ByVal app As MainLibrary.IApplication, _
            ByVal viewNameSuffix As String, _
            ByVal viewText As String)

        _dgc2020 = CType(app, IDGC2020)
        Me._view = CType(Me.View, ProtectionFreqView)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Splitting "Name (X)" at both parentheses gives "Name ", "X" and an empty tail, so the
        ' title becomes "Name " and the group caption "X Element". Text without parentheses leaves
        ' both empty.
        Dim substr As String() = viewText.Split("()".ToCharArray)
        Dim elementTitle As String = String.Empty
        Dim groupTitle As String = String.Empty

        If substr.Length > 1 Then
            elementTitle = substr(0)
            groupTitle = String.Format(MLString.ml_string(2431, "{0} Element"), substr(1))
        End If

        'replace parenthesis
        Me._view.uiTitle.Text = elementTitle
        Me._view.uiGroupBox1.Text = groupTitle
    End Sub

    ''' <summary>
    ''' Leaving the uiPickup81U box revalidates uiPickup81O, not uiPickup81U itself.
    ''' </summary>
    Public Sub uiPickup81U_LostFocus()
        ValidateControl(_view.uiPickup81O)
    End Sub

    ''' <summary>
    ''' ValidateData reports failure through Cancel; the error message is then shown and focus goes
    ''' back to the box. Exceptions are queued, not thrown.
    ''' </summary>
    Private Sub ValidateControl(ByRef numCtl As CustomControls.NumericTextBoxAndLabel)
        Try

            Dim ec As New System.ComponentModel.CancelEventArgs

            numCtl.ValidateData(ec)
            If ec.Cancel Then
                Me.ShowErrorTypeMessage(numCtl)
                numCtl.Control.Select()
            End If
        Catch ex As Exception
            Me.App.AddExceptionToEventQueue(ex, True)
        End Try
    End Sub

    Private Sub ProtectFreqViewController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Dim perConv As New PerUnitConversionHelper(Me.App)
        SetDisplayUnitDelegate(_freqControls, AddressOf perConv.RatedFrequencyConversion, 1)
        SetDisplayUnitDelegate(_voltControls, AddressOf perConv.RatedSecondaryVoltsConversion, 1)
    End Sub

    Private Sub ProtectFreqViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        Try
            ' The range index follows the frequency mode: 400 passes _400Hz (0) and 50/60 passes
            ' _50Hz_60Hz (1), while any other mode keeps the current range. Both pickups are then
            ' checked against the range just set.
            If (Dgc2020.GenFrequency = IDGC2020.GenFrequencyModes._400) Then
                Me.InitRangeAttribute(_freqControls, OverFreqRanges._400Hz)

            ElseIf Dgc2020.GenFrequency = IDGC2020.GenFrequencyModes._5060 Then
                Me.InitRangeAttribute(_freqControls, OverFreqRanges._50Hz_60Hz)

            End If
            InitAltDisplayUnit(_freqControls, 1)
            InitAltDisplayUnit(_voltControls, 1)
            'after max changes based on min, revalidate max
            ValidateControl(_view.uiPickup81U)
            ValidateControl(_view.uiPickup81O)

        Catch ex As Exception
            Me.App.AddExceptionToEventQueue(ex, True)

        End Try
    End Sub

End Class
