Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports ZedGraph

Public Class _40ZController
    Inherits ProtectionController

#Region "Private Member Variables"

    ''' <summary>
    ''' Cached result of FunctionDisabledCheck, passed to the rules object whenever controls are
    ''' updated.
    ''' </summary>
    Private _functionDisabled As Boolean
    Private _rules As _40ZRules
    Private _ctApp As ICtApp

#End Region

#Region "Properties"

    Private WithEvents _graph As BaslerZedGraphControl
    Private WithEvents _secondaryRadioButton As RadioButton

#End Region

#Region "Public Methods"

    Public Sub New()

    End Sub

#End Region

#Region "Protected Methods"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Try
            _ctApp = app

            MyBase.Initialize(app, viewNameSuffix, viewText)

            ' Splitting on both parentheses turns a view text such as "Name (2)" into "Name " and
            ' "2", giving the title and the element-group caption built from "2". Text without a
            ' parenthesis leaves both empty.
            Dim splitTitle() As String = viewText.Split("()".ToCharArray())
            Dim groupTitle As String = String.Empty
            Dim groupNumber As String = String.Empty
            If (splitTitle.Length > 1) Then
                groupTitle = splitTitle(0)
                groupNumber = String.Format(MLString.ml_string(475, "{0} Element"), splitTitle(1))
            End If
            AutoGenView.ControlTable("Title").Text = groupTitle
            AutoGenView.ControlTable("GroupBox").Text = groupNumber

            _rules.InitGraph()

            ' Refresh the control colors based on the function disabled check.
            EnableGraph(isGraphValid())
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        _functionDisabled = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.enum_UseZ)
        Return _functionDisabled
    End Function

#End Region

#Region "Private Delegates And Event Handlers"

    Private Sub _40ZController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        Try
            _graph = AutoGenView.ControlTable.Item("ZedGraph")
            _graph.IsShowContextMenu = True
            _rules = New _40ZRules(AddressOf SetEnabled,
                     AddressOf GetSelectedIndex,
                     AddressOf GetControlValue,
                     AddressOf GetViewGraphics,
                     AddressOf IsInitialized, _graph)

            _secondaryRadioButton = CType(AutoGenView.ControlTable("Secondary"), RadioButton)
            ' Starting on Secondary makes GetControlValue read the text box values. If the button
            ' was unchecked, this also raises CheckedChanged, and _rules is already set for that
            ' handler.
            _secondaryRadioButton.Checked = True
        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    Private Sub _40ZController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        _40ZControlsUpdated(initializedState)
    End Sub

    Protected Overridable Sub _40ZControlsUpdated(ByVal initializedState As Boolean)

        _rules.ControlsUpdated(_functionDisabled)

        ' Refresh the graph's colors based on the functiondisabled check.
        EnableGraph(isGraphValid())
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking. GetControlValue switches between
    ''' TextBox text and AltText on this button, so the graph is redrawn from the other value set.
    ''' </summary>
    Private Sub _secondaryRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _secondaryRadioButton.CheckedChanged
        ' Refresh the graph to show the graph for the properly selected CT ratio.
        _rules.RefreshGraph()
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim comboSender As Control = sender
        Select Case comboSender.Name
            Case "Mode"
                ' Only the Mode combo is handled here. Its index 0 grays the graph without
                ' considering the function-disabled state that isGraphValid also checks.
                _rules.ModeSelectedIndexChanged()

                ' Eneables/disables the 40Z graph (grayed/colored)
                EnableGraph(CType(comboSender, IComboBox).SelectedIndex <> 0)

                ' This is a temporary fix to allow graph to come back after another item is hidden.
                Me.ResizeAndLayoutScreen()

        End Select

    End Sub

    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim s As String = CType(sender, Control).Name
        Select Case s
            ' Only the circle and blinder settings trigger a redraw.
            Case "Circle1Diameter", "Circle2Diameter", "Circle1Offset", "Circle2Offset", "Blinder"
                _rules.RefreshGraph()
        End Select
    End Sub

#End Region

#Region "Helper Methods"

    Private Function isGraphValid() As Boolean
        Return (CType(View.ControlTable("Mode"), IComboBox).SelectedIndex <> 0) And Not FunctionDisabled
    End Function

    ''' <summary>
    ''' Reads a numeric setting for the rules object: the text box text when Secondary is checked,
    ''' otherwise the control's AltText, converted with CDbl.
    ''' </summary>
    Private Function GetControlValue(ByVal controlName As String) As Double
        Dim value As Double
        Dim numTextBoxLab As NumericTextBoxAndLabel = CType(View.ControlTable(controlName), NumericTextBoxAndLabel)

        If (_secondaryRadioButton.Checked) Then
            value = CDbl(numTextBoxLab.TextBox.Text)
        Else
            value = CDbl((numTextBoxLab.AltText))
        End If

        Return value
    End Function

    Private Function GetViewGraphics() As Graphics
        Return View.CreateGraphics
    End Function

    Private Function IsInitialized() As Boolean
        Return Initialized
    End Function

    ''' <summary>
    ''' Both fills use the same white-based 45 degree gradient. Light steel blue marks enabled and
    ''' gray marks disabled.
    ''' </summary>
    Private Sub EnableGraph(ByVal enable As Boolean)
        Dim fill As Fill
        If enable Then
            fill = New Fill(Color.White, Color.LightSteelBlue, 45.0F)
        Else
            fill = New Fill(Color.White, Color.Gray, 45.0F)
        End If
        ZGphUtils.FormatGraph(_graph, fill, Nothing, True)
    End Sub

    ''' <summary>
    ''' Runs whenever the graph builds its context menu, which is shown because IsShowContextMenu is
    ''' set when the controls are added.
    ''' </summary>
    Private Sub uiGph_ContextMenuBuilder(control As ZedGraphControl, menuStrip As ContextMenuStrip, mousePt As Point, objState As ZedGraphControl.ContextMenuObjectState) Handles _graph.ContextMenuBuilder
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

#End Region

End Class
