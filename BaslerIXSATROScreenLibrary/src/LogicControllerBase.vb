' Controls a logic designer view that never shows in the view tree but is still selected through
' the settings-controller machinery. The first activation reinitializes the logic rules, takes the
' library proxy, updates device logic and initializes the designer at the stored view number; a
' failure is logged and the initializing label shows an error. Later activations resynchronize the
' compiler version, update device logic, refresh the designer and reset the stored view number.
' RefreshLogicDiagram reloads or refreshes the designer when logic data or the settings group
' changes.
Imports Basler.IXSATRO.LogicLibrary
Imports Basler.IXSATRO.MainLibrary
Public MustInherit Class LogicControllerBase
    Inherits BaseSettingsController
    Implements ILogicController

#Region "Member Variables"

    'The Logic View is not shown in the View Tree, but LogicControllerBase was derived from 
    'BaseSettingsController so the App.SelectView(_viewTreeNode) method would work properly.
    Private _selectViewNumber As Integer = 1

    ''' <summary>
    ''' Becomes true only when the whole setup block completes without an exception, so every
    ''' activation after a failure retries the full setup.
    ''' </summary>
    Private _logicSetupInitialized As Boolean = False
    ''' <summary>
    ''' Taken during the first successful activation and reused later for user description updates,
    ''' so later activations and settings-group refreshes depend on that first setup having run.
    ''' </summary>
    Private _logicLibraryProxy As LogicLibraryProxy

#End Region

#Region "View Events"

    Public Overrides Sub ViewActivated()

        App.LogicRules.ReInitialize()

        Dim logicView As LogicView = CType(Me.View, LogicView)

        If _logicSetupInitialized = False Then
            logicView.uiLogicDesigner.Visible = False
            Try
                _logicLibraryProxy = App.LogicRules.LogicLibraryProxy
                App.LogicRules.UpdateDeviceLogic()
                logicView.uiLogicDesigner.Initialize(App.LogicRules.LogicSetup, _selectViewNumber, _logicLibraryProxy)
                logicView.uiLogicDesigner.Visible = True
                logicView.uiInitializing.Visible = False
                _logicSetupInitialized = True
            Catch ex As Exception
                ' The flag stays false here, so the designer stays hidden and the error text
                ' replaces the initializing message until a later activation succeeds.
                Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
                logicView.uiInitializing.Text = MLString.ml_string(4186, "Error loading logic file.")
            End Try
        Else
            Const force As Boolean = False
            Dim compilerVersion As ILogicCompiler.CompilerVersion
            compilerVersion = App.LogicRules.GetCompilerVersion()
            ' Reads the stored version without forcing and, only if it differs from the version
            ' the compiler reports, writes it back with force set.
            If App.LogicRules.CompilerVersion(force) <> compilerVersion Then
                App.LogicRules.CompilerVersion(True) = compilerVersion
            End If
            App.LogicRules.UpdateDeviceLogic()
            logicView.uiLogicDesigner.ActivateViewNumber(_selectViewNumber)
            logicView.uiLogicDesigner.CheckLogicPLCCodeVersions()
            _logicLibraryProxy.UpdateUserDescriptions()
            logicView.uiLogicDesigner.UpdateLogicDesignerState(True)
            logicView.uiLogicDesigner.UpdateToolBarButtonsState()
            ' Only this branch resets the number, so later activations pass -1 to
            ' ActivateViewNumber unless SetSelectViewNumber is called first.
            _selectViewNumber = -1
        End If

        MyBase.ViewActivated()

    End Sub

    Public Overrides Sub ViewClosed()
        MyBase.ViewClosed()
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Sets the view number the designer opens at on the next activation.
    ''' </summary>
    Public Sub SetSelectViewNumber(ByVal viewNumber As Integer)
        _selectViewNumber = viewNumber
    End Sub

    Public Sub RefreshLogicDiagram(ByVal logicDataChanged As Boolean, ByVal settingsGroupChanged As Boolean) Implements Basler.IXSATRO.MainLibrary.ILogicController.RefreshLogicDiagram
        If logicDataChanged Then
            Dim updateDeviceLogic As Boolean
            updateDeviceLogic = False
            App.LogicRules.ReInitialize()
            ' Device logic is updated only while this view is active, and LoadLogicData is told
            ' whether that happened.
            If App.ActiveView Is Me.View Then
                App.LogicRules.UpdateDeviceLogic()
                updateDeviceLogic = True
            End If
            Dim logicView As LogicView = CType(Me.View, LogicView)
            logicView.uiLogicDesigner.LoadLogicData(updateDeviceLogic)
        End If
        If settingsGroupChanged Then
            ' A settings-group change on an inactive view does nothing here; the next activation
            ' performs the same updates.
            If App.ActiveView Is Me.View Then
                App.LogicRules.UpdateDeviceLogic()
                Dim logicView As LogicView = CType(Me.View, LogicView)
                _logicLibraryProxy.UpdateUserDescriptions()
                logicView.uiLogicDesigner.UpdateLogicDesignerState(True)
            End If
        End If
    End Sub

#End Region

End Class
