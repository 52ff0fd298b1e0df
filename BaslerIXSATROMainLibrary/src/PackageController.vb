Imports Basler.DeviceLibrary
Imports Basler.Utilities
''' <summary>
''' The class that will do most of the preliminary work to send a Setting file
''' into the device.
''' </summary>
''' <remarks>
''' <history>
''' 9/7/2006 Created 
''' </history>
Public Class PackageController
  Inherits BasePackageController

  '------------------------------------------------------------------------------------------------------
  'DECLARATIONS
  '------------------------------------------------------------------------------------------------------

  '------------------------------------------------------------------------------------------------------
  'INTERFACE VARIABLES (6/18/2007 All variables now part of the IPackageController object)
  '------------------------------------------------------------------------------------------------------
  Private _app As IApplication

  '------------------------------------------------------------------------------------------------------
  'LOCAL VARIABLES
  '------------------------------------------------------------------------------------------------------
  Private _previousRTServiceState As Boolean = True  ' set default to true so that the initialization of false can take place

  '------------------------------------------------------------------------------------------------------
  'FUNCTIONS AND SUBROUTINES
  '------------------------------------------------------------------------------------------------------
  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Initialize our interface with 
  ''' </summary>
  ''' <param name="app"></param>
  ''' <remarks>
  ''' </remarks>
  ''' <history>
  ''' 9/7/2006 Created    
  ''' </history>
  ''' -----------------------------------------------------------------------------
  Public Sub New(ByVal app As IApplication, Optional ByVal mode As PackageModes = PackageModes.FormatPackageToFile)
    ' The base controller receives a new FirmwareManagerEventArgs built from the same
    ' application. Its constructor resets the per-package state.
    MyBase.New(New FirmwareManagerEventArgs(app), mode)

    _app = app


    ' Test mode is copied once, so later changes to ProgramData do not reach this controller.
    _inTestMode = _app.ProgramData.InTestMode

    ' Real-time polling is paused only when the application is connected at construction.
    If _app.IsConnected Then   ' 5/02/2011 Firmware upgrade will come here regardless of the connection status

      ' The current pause state is saved before pausing, so Destroy can restore what was there
      ' before.
      _previousRTServiceState = _app.ServiceManager.PauseRealTimeService

      _app.ServiceManager.PauseRealTimeService = True
    End If

  End Sub

  ''' <summary>
  ''' When the application was not connected at construction, the saved state stays at its default
  ''' of True, and Destroy leaves polling paused.
  ''' </summary>
  Public Overrides Sub Destroy()
    MyBase.Destroy()

    ' Polling is restored only after the base teardown has finished.
    _app.ServiceManager.PauseRealTimeService = _previousRTServiceState

  End Sub

  Protected Overrides Sub UpdatePackageMRUList(ByVal fileName As String)

    ' The application object must be a BaseDomain, or CType throws here.
    CType(_app, BaseDomain).UpdateDeviceMRU(fileName, DeviceMRUList.keyTypes.Package)
  End Sub

End Class
