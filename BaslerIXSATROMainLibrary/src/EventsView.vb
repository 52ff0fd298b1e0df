' Forwards this form's toolbar and menu clicks to an EventsController, and lets callers change
' real-time settings while the application is disconnected. Initialize must run first. It stores
' the controller that every handler and update function reads through _controller, and it turns on
' the close interception in WndProc. The three Update functions share one pattern: refuse when
' connected, locate the setting, rewrite its Data string, and hand any failure back as a returned
' Exception instead of throwing it.
#Region "Imports directives"
Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
#End Region
Public Class EventsView


    ' Private Variables
    Private _controller As EventsController
    ''' <summary>
    ''' Set only by Initialize, so before that call WndProc passes every message through and the
    ''' window closes normally.
    ''' </summary>
    Private _isEventViewer As Boolean

    Public Sub Initialize(ByVal controller As EventsController)
        _controller = controller
        _isEventViewer = True
    End Sub

    ''' <summary>
    ''' Message &amp;H10 is WM_CLOSE. Once initialized, closing the window only hides it, so the
    ''' form and its controller stay alive and can be shown again. All other messages go to the base
    ''' handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If _isEventViewer AndAlso m.Msg = &H10 Then
            MyBase.Hide()
        Else
            MyBase.WndProc(m)
        End If
    End Sub

    ''' <summary>
    ''' Disposes the output control when the form really closes. While WndProc is intercepting
    ''' WM_CLOSE, closing the window hides the form and does not get here.
    ''' </summary>
    Private Sub EventsView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.uiTextOutput.Dispose()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired only to uiDeviceConsole, and it passes sender and
    ''' args unchanged to the controller.
    ''' </summary>
    Private Sub MainToolbar_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiDeviceConsole.ItemClick
        _controller.MainToolBar_ItemClick(sender, e)
    End Sub

    Private Sub uiDatabaseMenuEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiDatabaseMenuEdit.ItemClick
        _controller.DatabaseEdit()
    End Sub

    Private Sub uiDatabaseMenuMapControl_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiDatabaseMenuMapControl.ItemClick
        _controller.MapControl()
    End Sub

    Private Sub uiDatabaseMenuShowSettingInfo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiDatabaseMenuShowSettingInfo.ItemClick
        _controller.NotifyShowTestSettingInfo()
    End Sub

    Private Sub uiRTServicePause_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiRTServicePause.ItemClick
        ' The button's Checked state is what is sent, so the one item serves as both pause and
        ' resume.
        _controller.PauseRealTimeService(uiRTServicePause.Checked)
    End Sub


    Private Sub uiLogout_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiLogout.ItemClick
        _controller.Logout()
    End Sub


    ''' <summary>
    ''' Walks every meter controller until one has a view named ViewName whose ControlTable holds
    ''' ControlName. It derives the setting ID from that control, resolves it against the active
    ''' real-time settings collection, and writes Value into that setting's Data. It returns Nothing
    ''' on success, or an exception when connected, when nothing matched, or when any step threw.
    ''' </summary>
    Public Function UpdateRTsetting(ByVal ViewName As String, ByVal ControlName As String, ByVal Value As String) As Exception
        Dim err As Exception = Nothing
        Dim app As IApplication = _controller.App

        If app.IsConnected Then
            Return New InvalidOperationException("App is connected. No changes allowed")

        Else
            Try


                Dim cnt As Integer
                Dim keys As List(Of String)
                cnt = app.MeterControllers.Count
                keys = app.MeterControllers.GetKeys

                ' For each device in the project…
                Dim controller As BaseController = Nothing
                Dim scrItem As ScreenObjectCollection.ScreenObjectItem = Nothing
                Dim settingName As String = String.Empty
                ' Controllers are reached by index through the key list taken above, and the loop
                ' stops at the first match that resolves to a screen object.
                For i = 0 To cnt - 1
                    ' Get the controller.
                    controller = app.MeterControllers(keys.Item(i))
                    If controller.View.Name = ViewName AndAlso controller.View.ControlTable.ContainsKey(ControlName) Then
                        settingName = ScreenUtils.GetObjectID(controller.View, controller.View.ControlTable(ControlName), True)

                        scrItem = controller.App.Dac.ScreenObjects(settingName, app.ActiveCCData(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RealTimeSettings))
                        If Not scrItem Is Nothing Then
                            app.dac.RTSettings.Item(scrItem.SettingName).Data = Value
                            Exit For
                        End If
                    End If
                Next
                ' scrItem is still Nothing when no view matched or when every matching lookup
                ' returned Nothing.
                If scrItem Is Nothing Then
                    err = New InvalidOperationException("ControlName or Settings for ControlName not found")
                End If
            Catch ex As Exception
                err = ex
            End Try
        End If
        Return err
    End Function


    ''' <summary>
    ''' Decodes the hex string in the fixed setting AllBitsBitmap to bytes and sets or clears bit
    ''' BinaryPointIndex, counting bit 0 from the right. It re-encodes the bytes as hex and stores
    ''' the result. Failures are caught and returned.
    ''' </summary>
    Public Function UpdateRTbinaryPointSetting(ByVal BinaryPointIndex As Integer, ByVal Value As Boolean) As Exception
        Dim err As Exception = Nothing
        Dim app As IApplication = _controller.App

        If app.IsConnected Then
            Return New InvalidOperationException("App is connected. No changes allowed")

        Else
            Try
                Dim setting As String = "AllBitsBitmap"
                Dim allbits As String = app.Dac.RTSettings(setting).Data
                Dim newBits As String
                Dim ndx As Integer = 0
                newBits = BinaryUtils.ByteArrayToHex(BinaryUtils.SetBitInByteArray(BinaryUtils.HexToByteArray(allbits, ndx), BinaryPointIndex, Value, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight))

                ' The whole bitmap is written back, so every other bit keeps the value it had when
                ' decoded.
                app.Dac.RTSettings(setting).Data = newBits

            Catch ex As Exception
                err = ex
            End Try
        End If
        Return err
    End Function


    ''' <summary>
    ''' Finds the LED control by name in the view named ViewName, works out which setting holds its
    ''' bits, flips the LED's bit inside that setting's value, and stores the re-encoded value.
    ''' </summary>
    Public Function UpdateRTbitMappedLEDsetting(ByVal ViewName As String, ByVal LEDcontrolName As String, ByVal Value As Boolean) As Exception
        Dim err As Exception = Nothing
        Dim app As IApplication = _controller.App

        If app.IsConnected Then
            Return New InvalidOperationException("App is connected. No changes allowed")

        Else
            Try

                Dim cnt As Integer
                Dim keys As List(Of String)
                cnt = app.MeterControllers.Count
                keys = app.MeterControllers.GetKeys

                ' For each device in the project…
                Dim controller As BaseController = Nothing
                Dim scrItem As ScreenObjectCollection.ScreenObjectItem = Nothing
                Dim settingName As String = String.Empty
                Dim containerName As String = String.Empty
                Dim leddAndLbl As BaslerLEDAndLabel

                For i = 0 To cnt - 1
                    ' Get the controller.
                    controller = app.MeterControllers(keys.Item(i))
                    If controller.View.Name = ViewName Then
                        ' A missing key or a control of another type throws here, and the Catch
                        ' below turns that into the returned exception.
                        leddAndLbl = controller.View.ControlTable(LEDcontrolName)

                        ' An LED inside a container is resolved through the container's name, so
                        ' all the LEDs in one container share that container's setting.
                        If TypeOf (leddAndLbl.Parent) Is BaslerLedAndLabelContainer Then
                            'get the setting for the containers name using the viewname
                            scrItem = app.GetScreenObject(controller.View.Name, leddAndLbl.Parent.Name, controller.View.ViewNameSuffix)
                        Else
                            scrItem = app.GetScreenObject(controller.View.Name, leddAndLbl.Name, controller.View.ViewNameSuffix)
                        End If

                        If controller.View.ControlTable.ContainsKey(leddAndLbl.Name) AndAlso Not scrItem Is Nothing Then
                            Dim arBytes() As Byte
                            ' The stored text is decoded according to the setting's own data type
                            ' and re-encoded with the same type, so the stored format stays the
                            ' same.
                            arBytes = BinaryUtils.ConvertAsciiToByteArray(app.Dac.RTSettings(scrItem.SettingName).Data, scrItem.SettingDataType)
                            ' The returned array is ignored, so newValue is built from arBytes as
                            ' it stands after this call.
                            BinaryUtils.SetBitInByteArray(arBytes, leddAndLbl.Bit, Value, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)
                            Dim newValue As String = BinaryUtils.ConvertDeviceDataTypeFromByteArrayToString(arBytes, scrItem.SettingDataType)

                            If Not scrItem Is Nothing Then
                                _controller.App.Dac.RTSettings.Item(scrItem.SettingName).Data = newValue
                                Exit For
                            End If
                        End If
                    End If
                Next
                ' This is reached with an error only when no matching view produced a screen
                ' object.
                If scrItem Is Nothing Then
                    err = New InvalidOperationException("ControlName or Settings for ControlName not found")
                End If
            Catch ex As Exception
                err = ex
            End Try
        End If
        Return err
    End Function
End Class
