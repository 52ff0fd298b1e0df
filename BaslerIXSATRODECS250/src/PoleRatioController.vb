' Backs a pole-ratio calculator dialog: text_handler derives and stores the exciter-to-generator
' pole ratio from the two input boxes, and ok_handler validates the inputs, sends the stored ratio
' to the device and closes the view. The generator-poles label switches to motor wording by
' operating group on each control update.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Public Class PoleRatioController
    Inherits AppController
    ''' <summary>
    ''' Becomes OK only when ok_handler passes every check; a failed or abandoned dialog leaves it
    ''' at None.
    ''' </summary>
    Public DialogResult As DialogResult = System.Windows.Forms.DialogResult.None
    Private _view As PoleRatioCalculator
    Private _poleRatio As Double = 0
    Public ReadOnly Property PoleRatio() As Double
        Get
            Return _poleRatio
        End Get
    End Property
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = View
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
    Private Sub PoleRatioController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Select Case Decs250.OperatingGroup
            Case DECS_250.IDECS_250.OperatingGroupMode.Generator
                _view.lblPRGeneratorPoles.Text = MLString.ml_string(244, "Number of Generator Poles")
            Case DECS_250.IDECS_250.OperatingGroupMode.Motor
                _view.lblPRGeneratorPoles.Text = MLString.ml_string(8860, "Number of Motor Poles")
        End Select
    End Sub
    Public Sub text_handler()
        Dim genPoles As String
        Dim excPoles As String
        genPoles = View.ControlTable("uiGeneratorPoles").Text
        excPoles = View.ControlTable("uiExciterPoles").Text
        If IsNumeric(genPoles) And IsNumeric(excPoles) Then
            If CInt(genPoles) <> 0 Then
                ' VB "/" divides as Double, so 10 exciter and 4 generator poles give 2.5,
                ' formatted with the F specifier's default decimals (2.50 under a two-decimal
                ' culture).
                View.ControlTable("uiPoleRatio").Text = _
                     String.Format("{0:F}", CInt(FormatUtils.SetDecimalSeparator(excPoles)) / CInt(FormatUtils.SetDecimalSeparator(genPoles)))
            Else
                ' A zero generator count shows 0 instead of dividing by zero.
                View.ControlTable("uiPoleRatio").Text = "0"
            End If
        End If
        ' Read back from the display box, so the stored ratio keeps the last shown value when an
        ' input was not numeric.
        _poleRatio = CDbl(FormatUtils.SetDecimalSeparator(View.ControlTable("uiPoleRatio").Text))
    End Sub
    Public Sub ok_handler()
        'check for possible errors in the input parameters
        If Not IsNumeric(_view.uiGeneratorPoles.Text) OrElse Not IsNumeric(_view.uiExciterPoles.Text) Then
            MsgBox(MLString.ml_string(4758, "Pole Ratio Error"), MsgBoxStyle.Information, MLString.ml_string(4758, "Pole Ratio Error"))
            Exit Sub
        End If
        If CInt(_view.uiGeneratorPoles.Text) = 0 Then
            MsgBox(MLString.ml_string(7890, "Generator Poles = 0. Cannot divide by 0."), MsgBoxStyle.Information, MLString.ml_string(4758, "Pole Ratio Error"))
            Exit Sub
        End If
        ' Rejecting more generator than exciter poles keeps any accepted ratio at 1 or more.
        If CInt(_view.uiGeneratorPoles.Text) > CInt(_view.uiExciterPoles.Text) Then
            MsgBox(MLString.ml_string(7891, "The Number of Generator Poles is greater than the Number of Exciter Poles"), MsgBoxStyle.Information, MLString.ml_string(4758, "Pole Ratio Error"))
            Exit Sub
        End If
        ' Only ratios strictly above 10 fail: 4 and 40 pass (10), 4 and 44 fail (11).
        If (CInt(_view.uiExciterPoles.Text) / CInt(_view.uiGeneratorPoles.Text)) > 10 Then
            MsgBox(MLString.ml_string(4757, "Pole Ratio is greater than 10. Please try again."), MsgBoxStyle.Information, MLString.ml_string(4758, "Pole Ratio Error"))
            Exit Sub
        End If
        'If no errors found, save data to dataset and close
        DialogResult = System.Windows.Forms.DialogResult.OK
        ' Sends _poleRatio as left by the last text_handler call, not a value recomputed here, so
        ' text_handler must run after the last edit.
        SaveAndSendDataToDevice(_poleRatio, "700027007", True, False)
        Me.View.Close()
    End Sub
End Class
