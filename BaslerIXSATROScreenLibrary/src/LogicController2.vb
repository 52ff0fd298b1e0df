Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary2

''' <summary>
''' Settings controller for the logic diagram. Save and dirty state go through the designer
''' controller instead of the standard settings scheme.
''' </summary>
Public Class LogicController2
    Inherits BaseSettingsController
    Implements ILogicController

    Protected _designerController As LogicDesignerController
    Protected _logicRules As IDeviceLogicRules
   
    ''' <summary>
    ''' Reading this before Initialize has created _designerController throws. Setting IsDirty to
    ''' False does not clear it.
    ''' </summary>
    Public Overrides Property IsDirty() As Boolean
        Get
            'get modified flag from diagram
            Return _designerController.IsLogicDiagramModified
        End Get
        Set(ByVal value As Boolean)
            'We cannot set the modified flag on the diagram, so setter
            'is empty.  Getter reads flag from diagram.  SaveLogicDiagram
            'in design controller resets flag.
        End Set
    End Property

    ''' <summary>
    ''' Initializes the settings controller.
    ''' </summary>
    ''' <param name="app">Reference to main application object.</param>
    ''' <param name="viewNameSuffix">Suffix text used to construct view name.</param>
    ''' <param name="viewText">User visible text for delivery device view text.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        'get device logic rules for delivery device
        _logicRules = app.GetDeviceLogicRules()
        ' Throws before the designer controller or the base are initialized, so the controller
        ' stays unusable.
        If _logicRules Is Nothing Then
            Log.Warn("Device Logic Rules are not defined.")
            Throw New Exception("Device Logic Rules are not defined.")
        End If

        'create logic designer controller to control the diagram
        _designerController = New LogicDesignerController(DirectCast(View, LogicView2).uiLogicDesigner, app.MainDatabaseFileHandler, _
                                                            app.DatabaseStrings, _logicRules)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Saves the specified view.  In this case, it calls the save diagram method since
    ''' we don't use the standard settings scheme.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Save()
        ' Replaces the base save, so only the diagram is written.
        SaveLogicDiagram()
    End Sub

    ''' <summary>
    ''' Saves the specified setting view.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub ViewActivated()

        'allow controller to do updates, but do not load diagram from db
        _designerController.ViewActivated()

        ' Redraws after the designer updates and before the base activation logic runs.
        View.Refresh()

        MyBase.ViewActivated()
    End Sub

    ''' <summary>
    ''' Called when the view is closed.  Allows us to do any special cleanup that
    ''' needs to happen.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub ViewClosed()

        MyBase.ViewClosed()

        ' Disposed after the base close. Only Initialize assigns _logicRules again, so the rules
        ' are not usable after this close.
        _logicRules.Dispose()

    End Sub

    ''' <summary>
    ''' Called when the view is closing.  We can cancel it from here if needed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ViewClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        ' A forced close skips validation. A failed validation cancels the close and skips the
        ' designer's ViewClosing.
        If Not _forceClose Then           ' for CR check the status before closing forcibly without being asked to saves
            If Not ValidateSaveStatus() Then
                e.Cancel = True
                Return
            End If
        End If

        'disable anything associated with designer
        _designerController.ViewClosing()

    End Sub

    ''' <summary>
    ''' RereshLogicDiagram is called whenever a logic element (or reference) is changed
    ''' in the database, either directly via a view, or indirectly via a FFL file.
    ''' </summary>
    ''' <param name="logicDataChanged">True if logic data changed.</param>
    ''' <param name="settingsGroupChanged">True if an element was changed which denotes a change 
    ''' to the selected settings group.  This is usually caused by a change on the Settings Group screen.</param>
    ''' <remarks></remarks>
    Public Sub RefreshLogicDiagram(ByVal logicDataChanged As Boolean, ByVal settingsGroupChanged As Boolean) Implements ILogicController.RefreshLogicDiagram

        'check if logic changed
        Dim diagramLoaded As Boolean = False
        ' Diagram positions must be copied into the rules before ReloadLogicData, or the reloaded
        ' elements lose their current locations.
        If logicDataChanged Then

            'check if we have the logic active (and its designer set up: a connection opened with the document
            'refreshes before the designer's set-up, 500 ms after the view's activation, which loads the reloaded data)
            If App.ActiveView Is View AndAlso _designerController.DeviceData IsNot Nothing Then

                'Need to copy graphics properties (current location, thumbnail)
                'from existing diagram elements to new ones.  Copy from active 
                'design controller device data to device logic rules data set. 
                'ReadDatabase() calls will then read current locations from the
                'rules dataset.
                _logicRules.UpdateDeviceLogic(_designerController.DeviceData)
                ' True only when this view is active. LoadLogicData receives it either way.
                diagramLoaded = True
            End If

            'reload logic data.  If we are not active, then currentlogic object will be 
            '  null and will not be used
            _logicRules.ReloadLogicData()

            'if logic controller is not on top, then load diagram from established logic object
            _designerController.LoadLogicData(diagramLoaded)
        End If

        'if the current group changed, we must update our diagram.
        If settingsGroupChanged Then

            'check if we have the logic active
            If App.ActiveView Is View AndAlso _designerController.DeviceData IsNot Nothing Then

                'active diagram is out of date.  Copy current data to logic
                '  objects, update the user descriptions, and save to control
                _logicRules.UpdateDeviceLogic(_designerController.DeviceData)

                ' Descriptions are refreshed from the copied data before the designer state is
                ' reloaded. If both flags are set on the active view, UpdateDeviceLogic runs
                ' twice.
                _designerController.UpdateUserDescriptions()

                'load diagram
                _designerController.UpdateLogicDesignerState(True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Save the current logic diagram.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SaveLogicDiagram()
        ' The designer's save is what resets the modified flag that IsDirty reads.
        _designerController.SaveLogicDiagram()
    End Sub

    ''' <summary>
    ''' Check 'Modified' variable to see if save is necessary.  If so,
    ''' call SaveLogicDiagram to check logic and save to db if necessary.
    ''' </summary>
    ''' <returns>Indicate if save operation was successful.</returns>
    ''' <remarks></remarks>
    Public Overrides Function ValidateSaveStatus() As Boolean

        'Disable anything which is not compatible with running in IXSATRO
        _designerController.DisableSimulationMode()

        'get modified flag from diagram
        If IsDirty Then

            'call save logic method which will do the logic validations
            Return _designerController.ValidateLogicDiagramSaveStatus()
        End If

        ' An unmodified diagram needs no validation or save. Simulation mode has already been
        ' switched off on both paths.
        Return True

    End Function

End Class
