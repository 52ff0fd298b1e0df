Imports System.Globalization
Imports System.IO

''' <summary>
''' The AVR PID gains a plug-in hands to the PID calculator and gets back when the user applies
''' the calculation (LaunchPIDCalculator in the plug-ins' AppController).
''' </summary>
Public Class PidParams
    ''' <summary>
    ''' Which gain set the values belong to (the button's Tag): a SettingGroup value.
    ''' </summary>
    Public UnitType As SettingGroup
    Public Kp As Single
    Public Ki As Single
    Public Kd As Single
    Public Td As Single
    Public Ka As Single
    ''' <summary>
    ''' Generator (or motor) open-circuit time constant T'do and exciter time constant Te, in
    ''' seconds, the calculation was made from. 0 when unknown.
    ''' </summary>
    Public Tdo As Single
    Public Te As Single
End Class

''' <summary>
''' Controller of the PID calculator (PidCalcView): the user picks the machine's T'do and the
''' exciter's Te, the controller computes Kp, Ki and Kd by pole placement (SwarmUtils.CalPIDGains,
''' exciter field, the design the auto-tune screen uses), and keeps named records of calculations
''' in a file so they can be picked again. Apply hands the gains back in Params with DialogResult
''' OK.
''' </summary>
Public Class BasePidCalcController
    Inherits BaseSettingsController

#Region " Constants "
    ''' <summary>
    ''' CalPIDGains design mode that needs only T'do and Te (pole placement).
    ''' </summary>
    Public Const POLE_PLACEMENT_DESIGN As Integer = 1
    Public Const GAIN_FORMAT As String = "0.00"
    Public Const TIME_FORMAT As String = "0.00"
    ''' <summary>
    ''' T'do choices: 1.0 to 15.0 s in 0.5 s steps. Te choices: 0.05 to 1.00 s in 0.05 s steps.
    ''' </summary>
    Public Const TDO_MIN As Single = 1.0F, TDO_MAX As Single = 15.0F, TDO_STEP As Single = 0.5F
    Public Const TE_MIN As Single = 0.05F, TE_MAX As Single = 1.0F, TE_STEP As Single = 0.05F
    Private Const RECORD_FILE_NAME As String = "PidCalcRecords.txt"
#End Region

#Region " Variables "
    Private _params As New PidParams
    Private _dialogResult As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Private _pidView As PidCalcView
    Private _records As New List(Of PidRecord)
    ''' <summary>
    ''' Set while the controller itself fills the controls, so their change events do not
    ''' recalculate half-filled values.
    ''' </summary>
    Private _filling As Boolean
#End Region

#Region " Properties "
    ''' <summary>
    ''' The gains the calculator starts from; after Apply, the calculated gains.
    ''' </summary>
    Public Property Params() As PidParams
        Get
            Return _params
        End Get
        Set(ByVal value As PidParams)
            _params = value
        End Set
    End Property

    ''' <summary>
    ''' OK after Apply, Cancel otherwise.
    ''' </summary>
    Public ReadOnly Property DialogResult() As System.Windows.Forms.DialogResult
        Get
            Return _dialogResult
        End Get
    End Property

    Public ReadOnly Property Records() As List(Of PidRecord)
        Get
            Return _records
        End Get
    End Property

    ''' <summary>
    ''' The file the records are kept in (in the user's local application data).
    ''' </summary>
    Protected Overridable ReadOnly Property RecordsFilePath() As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
                                GetType(BasePidCalcController).Assembly.GetName().Name, RECORD_FILE_NAME)
        End Get
    End Property
#End Region

#Region " Initialization "
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _pidView = CType(View, PidCalcView)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        _filling = True
        Try
            FillCombo(_pidView.uiTdo, TimeConstantChoices(TDO_MIN, TDO_MAX, TDO_STEP))
            FillCombo(_pidView.uiTe, TimeConstantChoices(TE_MIN, TE_MAX, TE_STEP))
            Dim tdo As Single = If(_params.Tdo > 0, _params.Tdo, 5.0F)
            SelectValue(_pidView.uiTdo, tdo)
            _pidView.uiUseDefaultTe.Checked = (_params.Te <= 0)
            SelectValue(_pidView.uiTe, If(_params.Te > 0, _params.Te, DefaultTe(tdo)))
            _pidView.uiTe.Enabled = Not _pidView.uiUseDefaultTe.Checked
            _pidView.uiTd.Text = Format(_params.Td, GAIN_FORMAT)
            _pidView.uiKa.Text = Format(_params.Ka, GAIN_FORMAT)
        Finally
            _filling = False
        End Try

        LoadRecords()
        Recalculate()
    End Sub
#End Region

#Region " Calculation rules "
    ''' <summary>
    ''' Kp, Ki and Kd for a machine of open-circuit time constant tdo and an exciter of time
    ''' constant te (seconds), by pole placement. A negative Kd is clamped to 0, as on the
    ''' auto-tune screen. False (gains untouched) when either time constant is not positive.
    ''' </summary>
    Public Shared Function CalculateGains(ByVal tdo As Single, ByVal te As Single, ByRef kp As Single, ByRef ki As Single, ByRef kd As Single) As Boolean
        If Not (tdo > 0) OrElse Not (te > 0) Then Return False
        SwarmUtils.CalPIDGains(1.0F, IRegulation.FieldType.ExciterField, POLE_PLACEMENT_DESIGN, tdo, te, kp, ki, kd)
        If kd < 0 Then kd = 0
        Return True
    End Function

    ''' <summary>
    ''' The exciter time constant used when the user has none: one sixth of T'do, to the nearest
    ''' Te choice (e.g. T'do 6 s gives 1.00 s, T'do 3 s gives 0.50 s).
    ''' </summary>
    Public Shared Function DefaultTe(ByVal tdo As Single) As Single
        Dim te As Single = tdo / 6.0F
        te = CSng(Math.Round(te / TE_STEP) * TE_STEP)
        Return Math.Min(TE_MAX, Math.Max(TE_MIN, te))
    End Function

    ''' <summary>
    ''' The values from min to max in steps of stepSize, e.g. (1, 2, 0.5) gives 1, 1.5, 2.
    ''' </summary>
    Public Shared Function TimeConstantChoices(ByVal min As Single, ByVal max As Single, ByVal stepSize As Single) As List(Of Single)
        Dim values As New List(Of Single)
        Dim n As Integer = CInt(Math.Round((max - min) / stepSize))
        For i As Integer = 0 To n
            values.Add(CSng(Math.Round(min + i * stepSize, 4)))
        Next
        Return values
    End Function
#End Region

#Region " View event handlers "
    Public Sub uiTdo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If _filling Then Return
        If _pidView.uiUseDefaultTe.Checked Then
            _filling = True
            SelectValue(_pidView.uiTe, DefaultTe(SelectedValue(_pidView.uiTdo)))
            _filling = False
        End If
        Recalculate()
    End Sub

    Public Sub uiTe_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If _filling Then Return
        Recalculate()
    End Sub

    Public Sub uiUseDefaultTe_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        _pidView.uiTe.Enabled = Not _pidView.uiUseDefaultTe.Checked
        If _filling Then Return
        If _pidView.uiUseDefaultTe.Checked Then
            _filling = True
            SelectValue(_pidView.uiTe, DefaultTe(SelectedValue(_pidView.uiTdo)))
            _filling = False
        End If
        Recalculate()
    End Sub

    ''' <summary>
    ''' Td, Ka or the generator text was edited: the gains do not depend on them, they are
    ''' only taken along into Params and records.
    ''' </summary>
    Public Sub UpdateWorkingFromView(ByVal sender As Object, ByVal e As EventArgs)
        IsDirty = True
    End Sub

    Public Sub uiRecordList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim idx As Integer = _pidView.uiRecordList.SelectedIndex
        If idx < 0 OrElse idx >= _records.Count Then Return
        Dim rec As PidRecord = _records(idx)
        _filling = True
        Try
            _pidView.uiGeneratorInfo.Text = rec.Name
            _pidView.uiUseDefaultTe.Checked = False
            _pidView.uiTe.Enabled = True
            SelectValue(_pidView.uiTdo, rec.Tdo)
            SelectValue(_pidView.uiTe, rec.Te)
            _pidView.uiTd.Text = Format(rec.Td, GAIN_FORMAT)
            _pidView.uiKa.Text = Format(rec.Ka, GAIN_FORMAT)
        Finally
            _filling = False
        End Try
        Recalculate()
    End Sub

    Public Sub uiAddRecord_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim rec As PidRecord = RecordFromView()
        If String.IsNullOrEmpty(rec.Name) Then
            rec.Name = MLString.ml_string(2138, "Generator Information")
        End If
        _records.Add(rec)
        SaveRecords()
        ShowRecords()
        _pidView.uiRecordList.SelectedIndex = _records.Count - 1
    End Sub

    Public Sub uiRemoveRecord_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim idx As Integer = _pidView.uiRecordList.SelectedIndex
        If idx < 0 OrElse idx >= _records.Count Then Return
        _records.RemoveAt(idx)
        SaveRecords()
        ShowRecords()
    End Sub

    ''' <summary>
    ''' Hands the shown calculation back in Params and closes with OK.
    ''' </summary>
    Public Sub uiApply_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim rec As PidRecord = RecordFromView()
        Dim result As New PidParams With {.UnitType = _params.UnitType, .Kp = rec.Kp, .Ki = rec.Ki, .Kd = rec.Kd,
                                          .Td = rec.Td, .Ka = rec.Ka, .Tdo = rec.Tdo, .Te = rec.Te}
        _params = result
        _dialogResult = System.Windows.Forms.DialogResult.OK
        IsDirty = False
        ForceClose()
    End Sub

    Public Sub Close()
        IsDirty = False
        ForceClose()
    End Sub
#End Region

#Region " Helpers "
    Private Sub Recalculate()
        Dim kp, ki, kd As Single
        If CalculateGains(SelectedValue(_pidView.uiTdo), SelectedValue(_pidView.uiTe), kp, ki, kd) Then
            _pidView.uiKp.Text = Format(kp, GAIN_FORMAT)
            _pidView.uiKi.Text = Format(ki, GAIN_FORMAT)
            _pidView.uiKd.Text = Format(kd, GAIN_FORMAT)
        Else
            _pidView.uiKp.Text = String.Empty
            _pidView.uiKi.Text = String.Empty
            _pidView.uiKd.Text = String.Empty
        End If
    End Sub

    Private Function RecordFromView() As PidRecord
        Dim rec As New PidRecord With {.Name = _pidView.uiGeneratorInfo.Text.Trim(),
                                       .Tdo = SelectedValue(_pidView.uiTdo), .Te = SelectedValue(_pidView.uiTe),
                                       .Td = ParseSingle(_pidView.uiTd.Text), .Ka = ParseSingle(_pidView.uiKa.Text)}
        CalculateGains(rec.Tdo, rec.Te, rec.Kp, rec.Ki, rec.Kd)
        Return rec
    End Function

    Private Sub ShowRecords()
        _pidView.uiRecordList.Items.Clear()
        For Each rec As PidRecord In _records
            _pidView.uiRecordList.Items.Add(rec.ToString())
        Next
    End Sub

    Private Sub LoadRecords()
        _records = New List(Of PidRecord)
        Try
            If File.Exists(RecordsFilePath) Then
                For Each line As String In File.ReadAllLines(RecordsFilePath)
                    Dim rec As PidRecord = PidRecord.Parse(line)
                    If rec IsNot Nothing Then _records.Add(rec)
                Next
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
        ShowRecords()
    End Sub

    Private Sub SaveRecords()
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(RecordsFilePath))
            File.WriteAllLines(RecordsFilePath, _records.Select(Function(r) r.ToLine()).ToArray())
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Shared Sub FillCombo(ByVal combo As CustomControls.BaslerComboBoxAndLabel, ByVal values As List(Of Single))
        combo.Items.Clear()
        For Each v As Single In values
            combo.Items.Add(v.ToString(TIME_FORMAT))
        Next
    End Sub

    ''' <summary>
    ''' Selects the choice nearest to value.
    ''' </summary>
    Private Shared Sub SelectValue(ByVal combo As CustomControls.BaslerComboBoxAndLabel, ByVal value As Single)
        Dim best As Integer = -1
        Dim bestDiff As Double = Double.MaxValue
        For i As Integer = 0 To combo.Items.Count - 1
            Dim diff As Double = Math.Abs(ParseSingle(combo.Items(i).ToString()) - value)
            If diff < bestDiff Then
                bestDiff = diff
                best = i
            End If
        Next
        combo.SelectedIndex = best
    End Sub

    Private Shared Function SelectedValue(ByVal combo As CustomControls.BaslerComboBoxAndLabel) As Single
        If combo.SelectedIndex < 0 Then Return 0
        Return ParseSingle(combo.Items(combo.SelectedIndex).ToString())
    End Function

    Private Shared Function ParseSingle(ByVal text As String) As Single
        Dim value As Single
        If Single.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, value) Then Return value
        Return 0
    End Function
#End Region

#Region " PidRecord "
    ''' <summary>
    ''' One named calculation of the record list. Stored one per line, tab-separated, numbers in
    ''' the invariant culture: Name, Kp, Ki, Kd, Td, Ka, T'do, Te.
    ''' </summary>
    Public Class PidRecord
        Public Name As String = ""
        Public Kp, Ki, Kd, Td, Ka, Tdo, Te As Single

        Public Function ToLine() As String
            Dim inv As CultureInfo = CultureInfo.InvariantCulture
            Return String.Join(vbTab, New String() {Name.Replace(vbTab, " "), Kp.ToString(inv), Ki.ToString(inv), Kd.ToString(inv),
                                                     Td.ToString(inv), Ka.ToString(inv), Tdo.ToString(inv), Te.ToString(inv)})
        End Function

        ''' <summary>
        ''' Nothing for a line that is not a record (wrong field count or a number that does not
        ''' parse).
        ''' </summary>
        Public Shared Function Parse(ByVal line As String) As PidRecord
            If line Is Nothing Then Return Nothing
            Dim f() As String = line.Split(CChar(vbTab))
            If f.Length <> 8 Then Return Nothing
            Dim v(6) As Single
            For i As Integer = 0 To 6
                If Not Single.TryParse(f(i + 1), NumberStyles.Float, CultureInfo.InvariantCulture, v(i)) Then Return Nothing
            Next
            Return New PidRecord With {.Name = f(0), .Kp = v(0), .Ki = v(1), .Kd = v(2), .Td = v(3), .Ka = v(4), .Tdo = v(5), .Te = v(6)}
        End Function

        ''' <summary>
        ''' The list line, in the columns of the view's record title (name, Kp, Ki, Kd, Td, Ka,
        ''' T'do, Te).
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim n As String = If(Name.Length > 30, Name.Substring(0, 30), Name)
            Return String.Format("{0,-30} {1,7} {2,7} {3,7} {4,5} {5,7} {6,6} {7,5}", n,
                                 Kp.ToString(GAIN_FORMAT), Ki.ToString(GAIN_FORMAT), Kd.ToString(GAIN_FORMAT),
                                 Td.ToString(GAIN_FORMAT), Ka.ToString(GAIN_FORMAT), Tdo.ToString(TIME_FORMAT), Te.ToString(TIME_FORMAT))
        End Function
    End Class
#End Region

End Class
