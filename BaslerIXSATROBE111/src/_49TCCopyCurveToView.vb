' Dialog that lets the user choose which of curves 1 to 3 the current curve is copied to. The
' constructor receives the current curve and a curve state. Load disables curves 2 and 3 when the
' state marks curve B or C off, disables the current curve, and pre-checks a default. OK stores
' the chosen number in CopyToSelection and closes with DialogResult.OK.
Imports Basler.IXSATRO.CustomControls

Public Class _49TCCopyCurveToView
    Inherits MainLibrary.BaseForm
    Private _currentSelection As Integer
    Private _state As _49TCCustomCurveController.CurveState
    Private _copyToSelection As Integer

    Public Sub New(ByVal currentSelection As Integer, ByVal state As _49TCCustomCurveController.CurveState)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _currentSelection = currentSelection
        _state = state
    End Sub

    Public ReadOnly Property CopyToSelection() As Integer
        Get
            ' Stays 0 until OK is clicked.
            Return _copyToSelection
        End Get
    End Property

    Private Sub _49TCCopyCurveToView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not _state.CurveBEnabled Then
            uiCurve2.Enabled = False
        End If
        If Not _state.CurveCEnabled Then
            uiCurve3.Enabled = False
        End If

        ' Any selection other than 1 or 2 is treated as curve 3. Starting from curve 1, the
        ' default target is curve 2 if it is enabled, otherwise curve 3.
        If _currentSelection = 1 Then
            uiCurve1.Enabled = False
            If uiCurve2.Enabled Then
                uiCurve2.Checked = True
            Else
                uiCurve3.Checked = True
            End If
        ElseIf _currentSelection = 2 Then
            uiCurve2.Enabled = False
            uiCurve1.Checked = True
        Else
            uiCurve3.Enabled = False
            uiCurve1.Checked = True
        End If
    End Sub

    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click
        If uiCurve2.Checked Then
            _copyToSelection = 2
        ElseIf uiCurve3.Checked Then
            _copyToSelection = 3
        Else
            _copyToSelection = 1
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
