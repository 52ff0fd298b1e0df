Imports Basler.IXSATRO.AutoGenLibrary
Imports data = Basler.IXSATRO.DataLibrary

''' -------------------------------------------------------------------------------------------
''' <summary>
''' This is the base class for settings controllers.
''' </summary>
''' -------------------------------------------------------------------------------------------
Public Class BaseSettingsController
    Inherits BaseController

#Region " Protected Fields "

    Protected _controllerName As String
    Private _activeViewIsChanging As Boolean
    Private _initializedCalled As Boolean

#End Region

#Region " Public Events "

    Public Event AutoGenControlsAdded()

#End Region

#Region " Public Constructors "

    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region " Interface Properties "

    Public Overridable Property IsDirty() As Boolean

#End Region

#Region " Base Overrides "

    Public Overrides Sub UpdateViewControls()
        ' Only the three-argument Initialize sets this flag, so calling this method any earlier
        ' always throws.
        If Not _initializedCalled Then
            Throw New Exception("Initialize must be called prior to UpdateViewControls")
        End If

        If Initialized Then
            ' This requires the view to have at least one child control; with none, Controls(0)
            ' throws.
            CType(View, Windows.Forms.ContainerControl).ActiveControl = CType(View, Windows.Forms.Control).Controls(0)
        End If

        Me.UpdateAllControls()

    End Sub

#End Region

#Region " Public Methods "

    Protected _forceClose As Boolean
    Public Sub ForceClose()
        ' Set before Close so ViewClosing skips the save prompt. Nothing in this class clears it
        ' again.
        _forceClose = True
        CType(View, Windows.Forms.Form).Close()
    End Sub

    ''' <param name="app">The main application object.</param>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)

        Dim sw As Stopwatch = StartTimer()

        Dim _viewType As String
        Dim createType As ViewGeneratorFactory.ViewGeneratedType

        ' If the controller name is not registered, AutoGenRules is left unchanged.
        If app.AutoGenControllers.Contains(_controllerName) Then
            AutoGenRules = app.AutoGenControllers.Item(_controllerName).Rules
        End If

        ' When no generated layout matches the view name, the view is treated as hand-built and
        ' gets only an empty ControlTable.
        Dim viewInfo As AutoGenViewCollection.AutoGenView = app.AutoGenViews.GetAutoGenView(CType(View, Windows.Forms.Control).Name)

        If viewInfo IsNot Nothing Then
            _viewType = viewInfo.ViewType
            Me.View.ControlTable = New ControlTable()
            createType = ViewGeneratorFactory.ViewGeneratedType.FullyGeneratedSettingsView

            'autogen views are loaded and generated here
            Dim sw2 As Stopwatch = StartTimer()
            'Setting the view parent is done in ViewGeneratorFactory.Create
            ViewGeneratorFactory.Create(app.AutoGenViews, CType(Me.View, Windows.Forms.Control), createType, _viewType, viewText)
            Me.StopTimer(sw2, "AutoGenCreation")

            IsAutoGen = True
            AutoGenView = TryCast(Me.View, IView)

            ' Init runs after ViewGeneratorFactory.Create so the table sees the generated
            ' controls; the table itself is assigned first.
            Me.View.ControlTable.Init(CType(Me.View, Windows.Forms.Form))
        Else
            Me.View.ControlTable = New ControlTable()
            Me.View.ControlTable.Init(CType(Me.View, Windows.Forms.Form))
        End If

        ' Raised in both branches, after generation and before the controls are first updated.
        RaiseEvent AutoGenControlsAdded()
        ' Must be set before UpdateViewControls below, which throws while this flag is False.
        _initializedCalled = True

        Me.UpdateViewControls()

        Me.StopTimer(sw, "Initialize")

        AddHandler CType(View, Windows.Forms.Form).FormClosing, AddressOf Me.ViewClosing

    End Sub

    ''' <param name="app">The main application object.</param>
    Public Overridable Overloads Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String, useSettingGroups As Boolean,
                             viewName As String, controllerName As String)

        ' The Name is set here because Initialize looks up the generated layout by the view's
        ' control Name.
        View = app.CreateView(viewName)
        CType(View, Windows.Forms.Control).Name = viewName

        Initialize(app, viewNameSuffix, viewText, useSettingGroups, View, controllerName)
    End Sub

    ''' <param name="app">The main application object.</param>
    Public Overridable Overloads Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String, useSettingGroups As Boolean, baseview As BaseView, controllerName As String)
        _controllerName = controllerName

        'Me.App is used in CreateLayoutController
        Me.App = app
        Me.View = baseview

        ' App and View are assigned first because CreateLayoutController reads them.
        Me.CreateLayoutController()

        With View
            .ViewNameSuffix = viewNameSuffix ' e.g. "AIInputs", this is what you want for data binding

            'Note - the & character needs to be escaped this way for display - only actually displays one if there are two
            viewText = viewText.Replace("&", "&&")

            CType(View, Windows.Forms.Form).Text = viewText

            .TabText = viewText

            If app.ApplyDPIFixes Then
                CType(View, Windows.Forms.ContainerControl).AutoScaleDimensions = New Drawing.SizeF(0, 0)
                CType(View, Windows.Forms.ContainerControl).AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
            End If

            .Initialize(Me)
        End With

        FDApp = app
        UsesSettingGroups = useSettingGroups

        ' Runs last, after View, FDApp, UsesSettingGroups and _controllerName are set, since it
        ' reads them.
        Initialize(app, viewNameSuffix, viewText)

    End Sub

    Public Overridable Sub Save()

    End Sub

    Public Overridable Function ValidateSaveStatus() As Boolean
        If IsDirty Then
            Select Case MessageBox.Show(MLString.ml_string(5028, "There are changes made on this view that have not been saved into " _
                                                & "the current settings data.  Would you like to save the changes" _
                                                & " now?"), MLString.ml_string(5029, "Save Changes"),
                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    Save()
                    ' The base Save does nothing, so unless a derived Save clears IsDirty,
                    ' choosing Yes still blocks the close.
                    If IsDirty Then
                        Return False
                    End If
                Case DialogResult.Cancel
                    Return False
            End Select
        End If

        ' A clean view, a No answer, or a save that clears IsDirty all allow the close.
        Return True
    End Function

    Public Overrides Sub ViewActivated()
        Try
            ' The previous controller is marked inactive before this view replaces it as
            ' ActiveView.
            If App.ActiveView IsNot Nothing Then
                App.ActiveView.Controller.ViewActive = False
            End If

            App.ActiveView = View

            If TypeOf View.Controller Is ILogicController Then
                App.LogicController = View.Controller
            End If

            ViewActive = True
            _activeViewIsChanging = False

            ' Sends info for the control that already has focus when the view activates, not only
            ' on later ControlEnter events.
            NotifySettingControlHasFocus(View, View.ActiveControl)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Public Overrides Sub ViewClosed()
        Try
            ' Suppresses focus notifications from ControlEnter and ControlLeave while the view
            ' tears down. ViewActivated clears this flag again.
            Me._activeViewIsChanging = True

            ' The active view is cleared only when it is this view, so closing a background view
            ' leaves another view active.
            If App.ActiveView Is View Then
                App.ActiveView = Nothing
            End If

            If TypeOf View.Controller Is ILogicController AndAlso App.LogicController Is View.Controller Then
                App.LogicController = Nothing
            End If
        Catch ex As Exception
            Log.Error("Error was generated in the BaseSettingsConntoller ViewClosed routine.")
            Log.Error(ex)
        End Try
    End Sub

    Protected Overridable Sub ViewClosing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' A close is cancelled when ValidateSaveStatus returns False, which happens on Cancel or
        ' when Save leaves the view dirty.
        If Not _forceClose AndAlso Not ValidateSaveStatus() Then
            e.Cancel = True
        End If
    End Sub

    Protected Overrides Sub ControlEnter(sender As Object, e As System.EventArgs)
        MyBase.ControlEnter(sender, e)

        If View IsNot Nothing AndAlso Not _activeViewIsChanging Then
            NotifySettingControlHasFocus(Me.View, CType(sender, Control))
        End If
    End Sub

    Protected Friend Overrides Sub ControlLeave(sender As Object, e As System.EventArgs)
        MyBase.ControlLeave(sender, e)

        If View IsNot Nothing AndAlso Not _activeViewIsChanging Then
            ' Passing Nothing sends "N/A" names with empty values, which blanks the information
            ' panel.
            NotifySettingControlHasFocus(Me.View, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Return description of a setting control given the setting ID
    ''' </summary>
    Protected Overrides Function GetDescFromSettingNameRef(settingNameRef As String) As String
        ' Descriptions are always looked up in the commissioning settings collection.
        Return App.GetDescFromSettingNameRef(settingNameRef, data.SettingsCollection.SettingCollectionTypeEnum.CommissioningSetting)
    End Function

    ''' <summary>
    ''' Called from AutoGenController when it initialized a control callback from Event Table
    ''' </summary>
    ''' <remarks> used by Encore settings controllers</remarks>
    Protected Sub UpdateAllControls()
        Dim sw As Stopwatch = StartTimer()
        ' The flags are reset and the timing is logged only when the base update reports True.
        If MyBase.UpdateAllControls() Then
            SettingsChangedSinceLastUpdate = False

            EventHandlersInitialized = True

            Me.StopTimer(sw, "UpdateAllControls")
        End If
    End Sub

    Private Sub InitializeObjEditor_Handler() Handles MyBase.InitializeObjEditor
        Dim ctlr As New ObjectEditorController(App)
        ctlr.Initialize(View, False)

    End Sub

    ''' <summary>
    ''' Used by derived classes to adjust AdjustSettingBasedOnCustomSettingInfo
    ''' </summary>
    Public Overridable Sub UseCustomSettingInfo(ByRef ctl As Basler.IXSATRO.CustomControls.INumericControl, ByRef formattedMin As String, ByRef formattedMax As String, ByRef formattedIncrement As String)
        With ctl
            ' An empty device limit leaves the caller's ByRef value unchanged. From
            ' NotifySettingControlHasFocus that value stays "".
            If .DeviceNumMin <> "" Then
                formattedMin = .GetFormattedValue(.DeviceNumMin)
            End If

            If .DeviceNumMax <> "" Then
                formattedMax = .GetFormattedValue(.DeviceNumMax)
            End If

            ' Formats starting with R, M or C are floating point. Their increment is shown as
            ' varying, with the minimum appended only when it is numeric and nonzero.
            If .DeviceFormat.StartsWith("R") OrElse .DeviceFormat.StartsWith("M") OrElse .DeviceFormat.StartsWith("C") Then
                'for floating point, we have variable increment based on 7 leading digits (first significant digit through next 6)
                If IsNumeric(.DeviceNumIncrement) AndAlso .DeviceNumIncrement <> "0" Then
                    formattedIncrement = String.Format(MLString.ml_string(4863, "Varies (Minimum - {0})"), .DeviceNumIncrement)
                Else
                    formattedIncrement = MLString.ml_string(4864, "Varies")
                End If
            Else 'Use fixed value as set in the utmfx file
                ' For fixed formats, a zero or non-numeric increment leaves formattedIncrement
                ' unchanged.
                If IsNumeric(.DeviceNumIncrement) AndAlso .DeviceNumIncrement <> "0" Then
                    formattedIncrement = .GetFormattedIncrement()
                End If
            End If

        End With
    End Sub

    Protected Friend Sub NotifySettingControlHasFocus(view As BaseView, ctl As Windows.Forms.Control)

        Try
            'At the end of this routine, SettingInfo will be created and passed to the App to change the setting info control
            'SettingInfo members:
            '    NameRef, Desc, CurrValue, NewValue, limits

            'NameRef from XML file is used for both Device and User programmable items

            'May need to add parent controls to NameRef when current control doesn't
            '        have a data bindingq

            'SettingInfoController.SettingInfo Members:
            '   NameRef, Desc, CurrValue, NewValue, ValueType, RangeMin, RangeMax, rangeIncrement, Conditions, ViewSuffix [most probably not used]

            'Currently tested with these types of controls
            '   CheckBox, ComboBox, IntegerTextBox, NumericTextBox for generated settings views

            'Get the view information setup such as the View Title, Setting Contorl Name, Setting Name Reference
            '    Setting Name Reference and ViewSuffix for the view controls

            Dim ViewTitle As String = "N/A"
            ' "N/A" is kept when no view is passed.
            Dim ViewControlName As String = "N/A"
            Dim settingControlName As String = "N/A"
            Dim ViewNameSuffix As String = "N/A"

            If view IsNot Nothing Then
                ViewTitle = CType(view, Windows.Forms.Form).Text
                ViewControlName = CType(view, Windows.Forms.Control).Name
                ViewNameSuffix = view.ViewNameSuffix
            End If

            Dim si As SettingInfoController.SettingInfo
            Dim increment As String
            Dim parentDescriptions As List(Of String)
            Dim settingControlType As String

            If ctl IsNot Nothing Then
                settingControlName = ctl.Name
                settingControlType = ctl.GetType.ToString
                parentDescriptions = ScreenUtils.getParentDescriptions(ctl)

                ' Controls are matched by their exact runtime type name, so a subclass of any
                ' listed control falls through to Case Else and is shown without limits or units.
                Select Case settingControlType
                    Case "Basler.IXSATRO.CustomControls.BaslerCheckBox"
                        Dim checkBoxCtl As CustomControls.BaslerCheckBox = CType(ctl, CustomControls.BaslerCheckBox)
                        ' Check boxes and combo boxes pass only their UserProgrammableDescription;
                        ' limits and increment are empty.
                        si = New SettingInfoController.SettingInfo(
                                ViewTitle, ViewControlName, settingControlName, ViewNameSuffix,
                                checkBoxCtl.UserProgrammableDescription, "", "", "",
                                False, parentDescriptions, "", settingControlType)

                    Case "Basler.IXSATRO.CustomControls.BaslerComboBox",
                         "Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel"
                        Dim comboBoxCtl As CustomControls.IComboBox = CType(ctl, CustomControls.IComboBox)
                        'Need to add codes to retrieve the allowable range min, max and increment for a combo box.
                        'For now, pass in blanks
                        si = New SettingInfoController.SettingInfo(
                                ViewTitle, ViewControlName, settingControlName, ViewNameSuffix,
                                comboBoxCtl.UserProgrammableDescription, "", "", "",
                                False, parentDescriptions, "", settingControlType)

                    Case "Basler.IXSATRO.CustomControls.BaslerTextBox", "Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel", "Basler.IXSATRO.CustomControls.BaslerResizingTextBox" 'For name IDs
                        Dim textBoxCtl As CustomControls.IBaseTextBoxControl = CType(ctl, CustomControls.IBaseTextBoxControl)
                        'Need to add codes to retrieve the allowable range min, max and increment for a text box.
                        'For now, pass in blanks
                        si = New SettingInfoController.SettingInfo(
                                ViewTitle, ViewControlName, settingControlName, ViewNameSuffix,
                                "", "", "", "",
                                False, parentDescriptions, "", settingControlType)

                    Case "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel", "Basler.IXSATRO.CustomControls.NumericTextBox"
                        Dim numericTextBoxCtl As CustomControls.INumericControl = CType(ctl, CustomControls.INumericControl)

                        ' With allowable range min and max, track of Primary and Secondary Units and make sure these units
                        '       are applied correctly.
                        ' Need to apply ASCU3000 Input Transformer conversion rules for
                        '       ASCUVoltageAdjustment to convert to the primary units
                        '       ASCUVoltageOffset to convert to scaling factor and to offset

                        With numericTextBoxCtl

                            Dim devMin As String = ""
                            Dim devMax As String = ""
                            increment = String.Empty

                            If .SpecialConversion Is Nothing Then
                                UseCustomSettingInfo(numericTextBoxCtl, devMin, devMax, increment)
                            Else
                                ' The raw device limits are divided by DeviceScalingFactor before
                                ' the special conversion. For example, DeviceNumMin "100" with a
                                ' factor of 10 passes 10. An empty or non-numeric DeviceNumMin or
                                ' DeviceNumMax throws here; the catch below logs it and the panel
                                ' is not updated. The increment stays empty on this path.
                                Dim args As New CustomControls.SpecialConversionEventArgs(CType(.DeviceNumMin, Double) / .DeviceScalingFactor, True, CustomControls.SpecialConversionType.Output)
                                devMin = numericTextBoxCtl.SpecialConversion(numericTextBoxCtl.ControlName, args).ToString

                                args = New CustomControls.SpecialConversionEventArgs(CType(.DeviceNumMax, Double) / .DeviceScalingFactor, True, CustomControls.SpecialConversionType.Output)
                                devMax = numericTextBoxCtl.SpecialConversion(numericTextBoxCtl.ControlName, args).ToString
                            End If

                            ' Numeric controls are the only case that passes True and a unit.
                            si = New SettingInfoController.SettingInfo(
                                ViewTitle, ViewControlName, settingControlName, ViewNameSuffix,
                                "", devMin, devMax, increment,
                                True, parentDescriptions, .Unit, settingControlType)
                        End With

                    Case Else 'Not implemented yet
                        si = New SettingInfoController.SettingInfo(
                                 ViewTitle, ViewControlName, settingControlName, ViewNameSuffix,
                                 "", "", "", "",
                                 False, parentDescriptions, "", settingControlType)

                End Select

            Else
                ' With no focused control, the type is empty and the parent list is empty but not
                ' Nothing.
                si = New SettingInfoController.SettingInfo(ViewTitle, ViewControlName, settingControlName, ViewNameSuffix,
                                                           "", "", "", "",
                                                           False, New List(Of String), "", "")
            End If

            'Using the App as the middle man to update the setting info control
            App.NotifySettingControlHasFocus(si)

        Catch ex As Exception
            ' Any failure is logged and swallowed, so the panel keeps whatever it showed before.
            Log.Error(ex)
        End Try
    End Sub

#End Region

End Class
