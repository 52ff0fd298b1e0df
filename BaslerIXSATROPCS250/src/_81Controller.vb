' Extends the shared 81 controller in two ways. First, it can show InhibitVoltage in primary
' units, converting through a VT ratio that depends on the Source selection. Second, it trims the
' Mode combo box to a subset of items chosen by the view suffix. When trimming, it stores the kept
' items' original mode numbers in the combo's Tag as a comma list. GetModeIndex then uses that Tag
' to map the visible selection back to an _81Mode, and falls back to the base mapping when Tag is
' Nothing.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms

Public Class _81Controller
    Inherits ScreenLibrary._81Controller
    ''' <summary>
    ''' Holds the application as IConversionHelpers. It is assigned before MyBase.Initialize, so it
    ''' is already set during the base call.
    ''' </summary>
    Dim _conversionApp As IConversionHelpers

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _conversionApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Primary units apply only when the setting is "1" and the visible Mode index is not 0. For
    ''' example, setting "1" with index 0 gives the secondary format and returns False.
    ''' </summary>
    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As INumericControl) As Boolean
        Dim displayMode As String = MyBase.App.GetSettingValue("ThresholdDisplayMode")
        Dim mode As Integer = GetSelectedIndex("Mode")

        If displayMode = "1" AndAlso mode <> 0 Then
            ctl.UnitFormat = ProgramData.PrimaryUnitFormat
            Return True
        Else
            ctl.UnitFormat = ProgramData.SecondaryUnitFormat
            Return False
        End If
    End Function

    Private Sub _81Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        AddSpecialDisplayUnit("InhibitVoltage", "V", AddressOf PrimaryVoltageConversion)
    End Sub

    ''' <summary>
    ''' Source index 1 selects the VX circuit, and any other index uses circuit value 0. e.Value and
    ''' e.Undo are passed straight to the shared conversion.
    ''' </summary>
    Private Function PrimaryVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim VTRatio As Double

        If GetSelectedIndex("Source") = 1 Then
            VTRatio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.VX)
        Else
            VTRatio = _conversionApp.GetVTRatio(CType(0, IConversionHelpers.VTCircuit))
        End If

        Return SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, VTRatio, e.Undo)
    End Function

    Private Sub SetModeComboBox()
        DefaultModeComboBox()
    End Sub

    ''' <summary>
    ''' Reloads the items with the current mode selected, then clears Tag so GetModeIndex uses the
    ''' base mapping again.
    ''' </summary>
    Private Sub DefaultModeComboBox()
        Me.ResetComboBoxItems("Mode", CInt(GetModeIndex()))
        Me.View.ControlTable("Mode").Tag = Nothing
    End Sub

    ''' <summary>
    ''' Suffixes 1–4 give the under-frequency set, 5–6 the over set and 7–8 the rate-of-change set.
    ''' Any other suffix leaves the items as they are.
    ''' </summary>
    Private Sub SetupFIGTComboBox()
        Select Case _viewSuffix
            Case "1", "2", "3", "4"
                ModeUnder()
            Case "5", "6"
                ModeOver()
            Case "7", "8"
                ModeROC()
        End Select
    End Sub

    Private Sub SetupMComboBox()
        Select Case _viewSuffix
            Case "1", "2"
                ModeUnder()
            Case "3"
                ModeOver()
            Case "4"
                ModeROC()
        End Select
    End Sub

    ''' <summary>
    ''' The current mode is read before any removal, while Tag and the selection still describe the
    ''' old list. Items are removed from the highest index down so earlier removals do not shift
    ''' later ones, which requires at least six items. Original items 0 and 2 remain, hence Tag
    ''' "0,2"; PickupDropout becomes visible index 1.
    ''' </summary>
    Private Sub ModeUnder()
        Dim imode As _81Mode = GetModeIndex()
        Dim ctlMode As IComboBox = CType(Me.View.ControlTable("Mode"), IComboBox)
        ctlMode.Items.RemoveAt(5)
        ctlMode.Items.RemoveAt(4)
        ctlMode.Items.RemoveAt(3)
        ctlMode.Items.RemoveAt(1)
        ctlMode.Tag = "0,2"
        If imode = _81Mode.PickupDropout Then
            ctlMode.SelectedIndex = 1
        Else
            ctlMode.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Keeps original items 0 and 1, so Tripping maps to visible index 1 and everything else to 0.
    ''' </summary>
    Private Sub ModeOver()
        Dim imode As _81Mode = GetModeIndex()
        Dim ctlMode As IComboBox = CType(Me.View.ControlTable("Mode"), IComboBox)
        ctlMode.Items.RemoveAt(5)
        ctlMode.Items.RemoveAt(4)
        ctlMode.Items.RemoveAt(3)
        ctlMode.Items.RemoveAt(2)
        ctlMode.Tag = "0,1"
        If imode = _81Mode.Tripping Then
            ctlMode.SelectedIndex = 1
        Else
            ctlMode.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Removing items 2 and 1 leaves originals 0, 3, 4 and 5 at visible indices 0 to 3, which the
    ''' Select below targets.
    ''' </summary>
    Private Sub ModeROC()
        Dim imode As _81Mode = GetModeIndex()
        Dim ctlMode As IComboBox = CType(Me.View.ControlTable("Mode"), IComboBox)
        ctlMode.Items.RemoveAt(2)
        ctlMode.Items.RemoveAt(1)

        ctlMode.Tag = "0,3,4,5"

        Select Case imode
            Case _81Mode.Latching
                ctlMode.SelectedIndex = 3
            Case _81Mode.FrequencyDecay
                ctlMode.SelectedIndex = 2
            Case _81Mode.FrequencyTracking
                ctlMode.SelectedIndex = 1
            Case Else
                ctlMode.SelectedIndex = 0
        End Select

    End Sub

    ''' <summary>
    ''' Visible index i selects Tag entry i. For example, with Tag "0,3,4,5" and index 2, the result
    ''' is _81Mode 4. A negative or too-large index returns Disabled.
    ''' </summary>
    Protected Overrides Function GetModeIndex() As _81Mode
        Dim ctlMode As BaslerComboBoxAndLabel = CType(Me.View.ControlTable("Mode"), BaslerComboBoxAndLabel)

        If Not ctlMode.Tag Is Nothing Then
            If ctlMode.SelectedIndex >= 0 And ctlMode.SelectedIndex < ctlMode.Tag.ToString.Split(",").Length Then
                Return CType(CInt(ctlMode.Tag.ToString().Split(",")(ctlMode.SelectedIndex)), _81Mode)
            Else
                Return _81Mode.Disabled
            End If
        Else
            Return MyBase.GetModeIndex()
        End If

    End Function


End Class
