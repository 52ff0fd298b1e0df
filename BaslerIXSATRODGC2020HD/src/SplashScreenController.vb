' Manages the splash screen image view. When the view raises GetImageFile, the user picks a file
' in a dialog and the file is validated. A valid image is shown in the view and written into the
' device settings, with the real-time service paused during the write if the device is connected
' and live. On each controls refresh, the stored image is reloaded if CCValue is at least 5 and
' the style does not disable the function; otherwise the controls are disabled and the image is
' cleared. The handler attached in Initialize must be removed in Destroy.
Option Strict On
Option Explicit On

Imports Basler.IXSATRO.MainLibrary
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.IO
Imports Basler.Utilities

Public Class SplashScreenController
    Inherits AppController
    Implements System.IDisposable

#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls
#End Region

#Region " Member Variables "
    Private _view As SplashScreen
#End Region

#Region " Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Overrides "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast runs before the base initialization. The GetImageFile handler is attached only
        ' when the view really is a SplashScreen.
        _view = TryCast(Me.View, SplashScreen)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        If _view IsNot Nothing Then
            AddHandler Me._view.GetImageFile, AddressOf Me.View_GetImageFile
        End If
    End Sub

    ''' <summary>
    ''' Detaches the handler that Initialize attached, so a destroyed controller stops reacting to
    ''' the view.
    ''' </summary>
    Public Overrides Sub Destroy()
        If Me._view IsNot Nothing Then
            RemoveHandler Me._view.GetImageFile, AddressOf Me.View_GetImageFile
        End If
        MyBase.Destroy()
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return Me.IsFunctionDisabled
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Me.View.ShowFunctionDisabledMessage(AppController.DisabledByStyleMessage, String.Empty, True)
    End Sub

#End Region

#Region " Methods "

    Private Function IsFunctionDisabled() As Boolean
        Return Me.FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.HMI_SPLASH_SCREEN)
    End Function

    Private Sub LoadImage()
        Using Me.Log.VerboseCall
            ' Builds a two-entry dialog filter, image types first and then all files, joined by
            ' "|".
            Dim filter As New System.Text.StringBuilder(MLString.ml_string(17618, "Image Files(*.BMP;*.JPG;*.PNG;*.GIF)|*.BMP;*.JPG;*.PNG;*.GIF"))
            filter.Append("|")
            filter.Append(MLString.ml_string(17615, "All files (*.*)|*.*"))
            Using dlg As New OpenFileDialog() With {.Filter = filter.ToString()}
                If (dlg.ShowDialog() = DialogResult.OK) Then
                    Dim errorMessage As String = String.Empty
                    ' An invalid file stops here with an error box, before it is ever opened.
                    ' Neither the view nor the settings are touched.
                    If Not SplashScreenImageUtils.IsValid(dlg.FileName, errorMessage) Then
                        Dim caption As String = MLString.ml_string(17616, "Invalid Bitmap")
                        CustomMessageBoxController.ShowMessage(Me.View, errorMessage, "", caption, MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
                        Exit Sub
                    End If
                    Using imgStream As New FileStream(dlg.FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                        _view.LoadImage(imgStream)
                        ' Rewinds the stream after the view's read, so Image.FromStream decodes
                        ' from the first byte.
                        imgStream.Position = 0
                        Using bm As Image = Image.FromStream(imgStream)
                            ' Keeps the caller's pause state so that the Finally block restores it
                            ' even if the save throws.
                            Dim paused As Boolean = Me.App.ServiceManager.PauseRealTimeService
                            Try
                                ' The service is paused only while connected and in live mode.
                                ' Otherwise the pause flag is left as it was.
                                If Me.App.IsConnected AndAlso Me.App.IsLiveMode Then
                                    Me.App.ServiceManager.PauseRealTimeService = True
                                End If
                                DirectCast(Me.App, Domain).SaveImageToSettings(DirectCast(bm, Bitmap), True)
                            Finally
                                Me.App.ServiceManager.PauseRealTimeService = paused
                            End Try
                        End Using
                    End Using
                End If
            End Using
        End Using
    End Sub

    Private Sub LoadImageFromSettings()
        Using Me.Log.VerboseCall
            Using img As Stream = DirectCast(Me.App, Domain).GetImageFromSettings
                _view.LoadImage(img)
            End Using
        End Using
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub View_GetImageFile(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The Finally block puts the default cursor back even if loading fails.
        Me.View.Cursor = Cursors.WaitCursor
        Try
            Me.LoadImage()
        Finally
            Me.View.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " ControlsUpdated Event Handler "

    Private Sub SplashScreenController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' For example, a CCValue of 4 takes the Else branch even when the function is enabled.
        If Me.App.ActiveCCData.CCValue >= 5 AndAlso Not IsFunctionDisabled() Then
            Me.SetEnabledAllControls(True)
            Me.LoadImageFromSettings()
        Else
            Me.SetEnabledAllControls(False)
            ' Clears any image shown earlier so that nothing stale stays on screen while the
            ' controls are disabled.
            Me._view.ClearImage()
        End If
    End Sub

#End Region

    'Disposal
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the view only once and only on an explicit Dispose, then drops the reference.
        If Not Me.disposedValue Then
            If disposing Then
                If Me._view IsNot Nothing Then
                    Me._view.Dispose()
                    _view = Nothing
                End If
            End If
        End If
        ' Set on every call, so later calls do nothing.
        Me.disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) Method 
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


End Class
