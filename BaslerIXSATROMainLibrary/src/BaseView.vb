' Base form for the docked metering and settings views, tying each view to a controller and its
' application. Loading runs in one of two ways. If Initialize has set a controller before load,
' OnLoad updates fonts, raises ViewOnLoad, then runs Init and LoadView. Otherwise the Load handler
' runs Init and LoadView alone. ViewType decides which controller collection the tab menu and
' close-all actions use, and where OnLayout looks up the device ID for the tab caption. A single
' function-disabled overlay is created, refreshed and disposed through the Show and Hide methods.
Imports System.ComponentModel
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.LogicLibrary2
Public MustInherit Class BaseView

#Region "Constructor and related methods"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

#End Region


    ''' <summary>
    ''' Raised only from OnLoad when a controller is set, before Init and LoadView, so handlers run
    ''' ahead of the subclass setup.
    ''' </summary>
    Public Event ViewOnLoad()

    ''' <summary>
    ''' Set by a view when one of its column containers changes size; its controller lines the
    ''' columns up again and clears it.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ContainerSizeChanged As Boolean
    ''' <summary>
    ''' Note: only applicable for non enhanced versions
    ''' </summary>
    <Obsolete("Note: only applicable for non enhanced versions")> _
    Public Property ScreenLayoutIsDirty() As Boolean

    <DefaultValue(False)> _
    <Category("Basler Properties")> _
    <Description("When True the controller will not force the font (type and size) of each control on the screen.")> _
    Public Property DisableAutoFont() As Boolean = False

    Public Property ApplicationField() As String
    ''' <summary>
    ''' Reference to parent controller
    ''' </summary>
    Public Property Controller As BaseController

    ''' <summary>
    ''' Reference to parent control table
    ''' </summary>
    Public Property ControlTable As New AutoGenLibrary.ControlTable

    ''' <summary>
    ''' Optional: Suffix that can be added to the view name
    ''' </summary>
    Public Property ViewNameSuffix As String = String.Empty
    ''' <summary>
    ''' Third field of the string built by GetPersistString.
    ''' </summary>
    Public Property WorkspaceNameAdder() As String

    ''' <summary>
    ''' Returns Nothing until the overlay is first shown, and again after
    ''' HideFunctionDisabledMessage.
    ''' </summary>
    Public ReadOnly Property FunctionDisabledMessage() As FunctionDisabledMessage
        Get
            Return _funcDisMessageControl
        End Get
    End Property

    ''' <summary>
    ''' Format template whose {0} placeholder receives the device name in the one-argument
    ''' ShowFunctionDisabledMessage.
    ''' </summary>
    Private _functionDisabledDefaultMessage As String = MLString.ml_string(1243, "This function is not available in the {0} device.")
    ''' <summary>
    ''' Last formatted message, copied into the overlay every time it is shown.
    ''' </summary>
    Private _functionDisabledErrorMessage As String
    ''' <summary>
    ''' The one overlay instance: created on first show, reused afterwards, disposed and cleared by
    ''' HideFunctionDisabledMessage.
    ''' </summary>
    Private _funcDisMessageControl As FunctionDisabledMessage

    ''' <summary>
    ''' Returns True only when an overlay existed and was removed and disposed, so a second call in
    ''' a row returns False.
    ''' </summary>
    Public Function HideFunctionDisabledMessage() As Boolean
        Dim success As Boolean = False
        If Not _funcDisMessageControl Is Nothing Then
            Me.Controls.Remove(_funcDisMessageControl)
            success = True
            _funcDisMessageControl.Dispose()
            _funcDisMessageControl = Nothing
        End If
        Return success
    End Function

    ''' <summary>
    ''' With the fallback text shown, device "ABC" gives "This function is not available in the ABC
    ''' device."
    ''' </summary>
    Public Sub ShowFunctionDisabledMessage(ByVal deviceName As String, Optional ByVal showHideButton As Boolean = True)
        _functionDisabledErrorMessage = String.Format(_functionDisabledDefaultMessage, deviceName)
        ShowFunctionDisabledMessage(showHideButton)
    End Sub
    ''' <summary>
    ''' customErrorMessage is used as a format string, so {0} receives deviceName. Any literal
    ''' braces in it must be doubled, or String.Format throws a FormatException.
    ''' </summary>
    Public Sub ShowFunctionDisabledMessage(ByVal customErrorMessage As String, ByVal deviceName As String, Optional ByVal showHideButton As Boolean = True)
        _functionDisabledErrorMessage = String.Format(customErrorMessage, deviceName)
        ShowFunctionDisabledMessage(showHideButton)
    End Sub

    Public Function GetAllFormControls(Optional ByVal ctrlType As Type = Nothing) As List(Of Control)
        Return Utilities.FormUtils.GetAllControls(Me, ctrlType)
    End Function

    ''' <summary>
    ''' Selects the MeterControllers or SettingControllers collection in the tab menu and
    ''' CloseAllButThis. It also decides whether OnLayout may take the device ID from the runtime
    ''' settings.
    ''' </summary>
    Protected Enum ViewTypeEnum
        Metering
        Settings
    End Enum
    ''' <summary>
    ''' Runs before LoadView in both load paths; subclasses set DockAreas here.
    ''' </summary>
    Protected MustOverride Sub Init()
    Protected MustOverride ReadOnly Property ViewType() As ViewTypeEnum

#Region "Logging"
    ' Log for tracing
    Private _log As TracerX.Logger
    Protected ReadOnly Property Log() As TracerX.Logger
        Get
            ' Created lazily on first use and named after the runtime type's full name, so each
            ' subclass logs under its own name.
            If _log Is Nothing Then _log = TracerX.Logger.GetLogger(Me.GetType.FullName)
            Return _log
        End Get
    End Property
#End Region


#Region "Base Form Load, Close, Keydown methods that call the controller methods"
    Private Sub BaseView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '' prevents closing while the controller is busy
        If Me.Controller IsNot Nothing AndAlso Controller.IsBusy Then
            ' Cancelling keeps the form open while the controller works; RequestClose hands the
            ' close over to the controller instead.
            e.Cancel = True
            Controller.RequestClose()
            Return
        End If

    End Sub

    Private Sub BaseView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With a controller set, OnLoad has already run Init and LoadView.
        If Me.Controller Is Nothing Then
            ' In this path fonts are not updated and ViewOnLoad is not raised.
            Init()
            LoadView()
        End If

    End Sub


    Private Sub BaseView_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Keys are forwarded only when a controller is set; otherwise they are ignored.
        If Not Controller Is Nothing Then
            Controller.View_KeyDown(sender, e)
        End If
    End Sub

#End Region

    Private Sub uiCloseMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCloseMenuItem.Click
        Me.Close()
    End Sub

    Private Sub uiCloseAllMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCloseAllMenuItem.Click
        ' The other views of the same type close first, then this one, matching CloseAllButThis,
        ' which skips the current view.
        CloseAllButThis()
        Me.Close()
    End Sub

    Private Sub uiCloseAllButThisMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCloseAllButThisMenuItem.Click
        CloseAllButThis()
    End Sub

    Private Sub uiTabMenuPage_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiTabMenuPage.Opening
        Dim meterControllerCount As Integer
        Dim specControllerCount As Integer

        ' Assumes Controller and Controller.App are set. If there are no controllers of this
        ' view's type, or validation fails, the menu is cancelled. With exactly one controller,
        ' the close-all items are disabled. For example, three metering controllers enable both
        ' items.
        If ViewType = Basler.IXSATRO.MainLibrary.BaseView.ViewTypeEnum.Metering Then
            meterControllerCount = Controller.App.MeterControllers.Count
            If meterControllerCount > 0 AndAlso ValidateCheck() Then
                If meterControllerCount = 1 Then
                    Me.uiCloseAllMenuItem.Enabled = False
                    Me.uiCloseAllButThisMenuItem.Enabled = False
                Else
                    Me.uiCloseAllMenuItem.Enabled = True
                    Me.uiCloseAllButThisMenuItem.Enabled = True
                End If
            Else
                e.Cancel = True
            End If
        Else
            specControllerCount = Controller.App.SettingControllers.Count
            If specControllerCount > 0 AndAlso ValidateCheck() Then
                If specControllerCount = 1 Then
                    Me.uiCloseAllMenuItem.Enabled = False
                    Me.uiCloseAllButThisMenuItem.Enabled = False
                Else
                    Me.uiCloseAllMenuItem.Enabled = True
                    Me.uiCloseAllButThisMenuItem.Enabled = True
                End If
            Else
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' If the validation fails then do not show the popup.
    ''' </summary>
    Private Function ValidateCheck() As Boolean
        ' Views that implement ILogicView use ValidateLogicSaveStatus in place of the form's own
        ' Validate.
        Dim logicValidate As ILogicView = TryCast(Me, ILogicView)
        If Not logicValidate Is Nothing Then
            Return logicValidate.ValidateLogicSaveStatus
        ElseIf Not Me.Validate Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Empty hook, called after Init in both load paths.
    ''' </summary>
    Public Overridable Sub LoadView()

    End Sub

    ''' <summary>
    ''' Must be called before the form loads so that OnLoad takes the controller path.
    ''' </summary>
    Public Overridable Sub Initialize(ByVal controller As BaseController)

        Me.Controller = controller

    End Sub


    Protected Overrides Function GetPersistString() As String
        ' Name "Meter", empty suffix and adder "WS1" give "Meter,,WS1|".
        Return $"{Name},{ViewNameSuffix},{WorkspaceNameAdder}|"
    End Function

    Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)

        MyBase.OnLayout(levent)

        ' Only a view docked as a document gets the device ID in its tab; any other dock state
        ' resets TabText to Text. This branch dereferences Controller, so it needs a controller to
        ' be set.
        If MyBase.DockState = WeifenLuo.WinFormsUI.Docking.DockState.Document Then
            Dim dev As String = String.Empty
            If Not Controller.App Is Nothing Then
                With Controller.App
                    ' The device ID from the settings file is the default.
                    If .Dac.SettingsFileData.Settings.ContainsKey(.DeviceIDSettingName) Then
                        dev = .Dac.SettingsFileData.Settings(.DeviceIDSettingName).Data
                    End If
                    ' A connected metering view uses the runtime device ID instead of the file
                    ' value.
                    If Me.ViewType = ViewTypeEnum.Metering AndAlso
                       .IsConnected AndAlso .Dac.RTSettings.ContainsKey(.DeviceIDSettingName) Then
                        dev = .Dac.RTSettings(.DeviceIDSettingName).Data
                    End If
                End With
            End If

            If Not String.IsNullOrEmpty(dev) Then
                ' Text "Meter" and device "123" give "Meter (123)". An empty ID leaves TabText
                ' unchanged.
                MyBase.TabText = String.Format("{0} ({1})", Me.Text, dev)
            End If
        Else
            MyBase.TabText = Me.Text
        End If

    End Sub


    Protected Overrides Sub OnLoad(e As EventArgs)
        If Me.Controller IsNot Nothing Then

            ' Fonts are not changed at design time.
            If Not Me.DesignMode Then
                UpdateFonts()
            End If

            RaiseEvent ViewOnLoad()

            Init()
            LoadView()

        End If

        ' The base OnLoad runs last, so the Load handler fires after Init and LoadView have
        ' already run, and skips them because a controller is set.
        MyBase.OnLoad(e)
    End Sub

    Protected Overridable Sub UpdateFonts()
        ' Overridable so subclasses can apply their own font.
        Font = Utilities.FormUtils.GetNormalFont

    End Sub

    ''' <summary>
    ''' Close all open views of the same type as this one except this one.
    ''' </summary>
    Private Sub CloseAllButThis()
        Dim controllerCount As Integer
        Dim controllers As BaseControllerCollection
        Dim controllerKeyList As List(Of String)

        ' Takes the count, the collection and a key list from the collection matching this view's
        ' type.
        If Me.ViewType = Basler.IXSATRO.MainLibrary.BaseView.ViewTypeEnum.Metering Then
            controllerCount = Controller.App.MeterControllers.Count
            controllers = Controller.App.MeterControllers
            controllerKeyList = Controller.App.MeterControllers.GetKeys()
        Else
            controllerCount = Controller.App.SettingControllers.Count
            controllers = Controller.App.SettingControllers
            controllerKeyList = Controller.App.SettingControllers.GetKeys()
        End If

        ' Each controller is looked up by key from the list captured before the loop starts.
        For i As Integer = 0 To controllerCount - 1
            Dim viewController As BaseController = controllers(controllerKeyList(i))
            '' Only close views that are not this one because this one will close after the 
            '' method returns.  Closing this one now, causes a syncronization error.
            If viewController.View IsNot Me Then
                viewController.View.Close()
            End If
        Next

    End Sub

    ''' <summary>
    ''' The first call creates the overlay at (12, 50). Child index 0 and BringToFront place it
    ''' above the other controls. Later calls only update the text, re-enable and show it, so
    ''' showHideButton takes effect only at creation.
    ''' </summary>
    Private Sub ShowFunctionDisabledMessage(ByVal showHideButton As Boolean)

        If _funcDisMessageControl Is Nothing Then
            _funcDisMessageControl = New FunctionDisabledMessage(showHideButton)
            _funcDisMessageControl.ErrorMessage = _functionDisabledErrorMessage
            _funcDisMessageControl.Location = New Point(12, 50)
            _funcDisMessageControl.Name = "FuncDisabledMessage"
            Me.Controls.Add(_funcDisMessageControl)
            Me.Controls.SetChildIndex(_funcDisMessageControl, 0)
            _funcDisMessageControl.BringToFront()
            _funcDisMessageControl.Show()
        Else
            _funcDisMessageControl.ErrorMessage = _functionDisabledErrorMessage
            _funcDisMessageControl.Enabled = True
            _funcDisMessageControl.BringToFront()
            _funcDisMessageControl.Show()
        End If
    End Sub

End Class
